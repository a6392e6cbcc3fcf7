Partial Public Class ds_conversion
    Inherits Global.System.Data.DataSet
    
    Private tableHINMEI As HINMEIDataTable
    Private tableHINMEISQL As HINMEISQLDataTable
    Private tableIRAI_NIN As IRAI_NINDataTable
    Private tableIRAI_NINSQL As IRAI_NINSQLDataTable
    Private tableNIUKE_NIN As NIUKE_NINDataTable
    Private tableNIUKE_NINSQL As NIUKE_NINSQLDataTable
    Private tableURIAGE As URIAGEDataTable
    Private tableURIAGESQL As URIAGESQLDataTable

    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    Public ReadOnly Property HINMEI() As HINMEIDataTable
        Get
            Return Me.tableHINMEI
        End Get
    End Property

    Public ReadOnly Property HINMEISQL() As HINMEISQLDataTable
        Get
            Return Me.tableHINMEISQL
        End Get
    End Property

    Public ReadOnly Property IRAI_NIN() As IRAI_NINDataTable
        Get
            Return Me.tableIRAI_NIN
        End Get
    End Property

    Public ReadOnly Property IRAI_NINSQL() As IRAI_NINSQLDataTable
        Get
            Return Me.tableIRAI_NINSQL
        End Get
    End Property

    Public ReadOnly Property NIUKE_NIN() As NIUKE_NINDataTable
        Get
            Return Me.tableNIUKE_NIN
        End Get
    End Property

    Public ReadOnly Property NIUKE_NINSQL() As NIUKE_NINSQLDataTable
        Get
            Return Me.tableNIUKE_NINSQL
        End Get
    End Property

    Public ReadOnly Property URIAGE() As URIAGEDataTable
        Get
            Return Me.tableURIAGE
        End Get
    End Property

    Public ReadOnly Property URIAGESQL() As URIAGESQLDataTable
        Get
            Return Me.tableURIAGESQL
        End Get
    End Property

    Private Sub InitClass()
        Me.DataSetName = "ds_conversion"
        Me.Locale = New Global.System.Globalization.CultureInfo("ja-JP")
        Me.tableHINMEI = New HINMEIDataTable
        MyBase.Tables.Add(Me.tableHINMEI)
        Me.tableHINMEISQL = New HINMEISQLDataTable
        MyBase.Tables.Add(Me.tableHINMEISQL)
        Me.tableIRAI_NIN = New IRAI_NINDataTable
        MyBase.Tables.Add(Me.tableIRAI_NIN)
        Me.tableIRAI_NINSQL = New IRAI_NINSQLDataTable
        MyBase.Tables.Add(Me.tableIRAI_NINSQL)
        Me.tableNIUKE_NIN = New NIUKE_NINDataTable
        MyBase.Tables.Add(Me.tableNIUKE_NIN)
        Me.tableNIUKE_NINSQL = New NIUKE_NINSQLDataTable
        MyBase.Tables.Add(Me.tableNIUKE_NINSQL)
        Me.tableURIAGE = New URIAGEDataTable
        MyBase.Tables.Add(Me.tableURIAGE)
        Me.tableURIAGESQL = New URIAGESQLDataTable
        MyBase.Tables.Add(Me.tableURIAGESQL)
    End Sub

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class HINMEIDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable

        Private columnHINMEI As Global.System.Data.DataColumn
        Private columnKIKAKU As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "HINMEI"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Public ReadOnly Property HINMEIColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHINMEI
            End Get
        End Property

        Public ReadOnly Property KIKAKUColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKIKAKU
            End Get
        End Property

        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        Private Sub InitClass()
            Me.columnHINMEI = New Global.System.Data.DataColumn("HINMEI", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHINMEI)
            Me.columnKIKAKU = New Global.System.Data.DataColumn("KIKAKU", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKIKAKU)
            MyBase.Columns.Add("TANKA", GetType(Decimal))
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New HINMEIRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(HINMEIRow)
        End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class HINMEIRow
        Inherits Global.System.Data.DataRow

        Private tableHINMEI As HINMEIDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableHINMEI = CType(Me.Table,HINMEIDataTable)
        End Sub

        Public Property HINMEI() As String
            Get
                If Me.IsNull(Me.tableHINMEI.HINMEIColumn) Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableHINMEI.HINMEIColumn),String)
            End Get
            Set
                Me(Me.tableHINMEI.HINMEIColumn) = value
            End Set
        End Property

        Public Property KIKAKU() As String
            Get
                If Me.IsNull(Me.tableHINMEI.KIKAKUColumn) Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableHINMEI.KIKAKUColumn),String)
            End Get
            Set
                Me(Me.tableHINMEI.KIKAKUColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class HINMEIRowChangeEvent
        Inherits Global.System.EventArgs
    End Class

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class HINMEISQLDataTable
        Inherits Global.System.Data.DataTable

        Private columnID As Global.System.Data.DataColumn
        Private columnHINMEI_ID As Global.System.Data.DataColumn
        Private columnHINSYU_NAME As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "HINMEISQL"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property

        Public ReadOnly Property HINMEI_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHINMEI_ID
            End Get
        End Property

        Public ReadOnly Property HINSYU_NAMEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHINSYU_NAME
            End Get
        End Property

        Public Overloads Sub AddHINMEISQLRow(ByVal row As HINMEISQLRow)
            Me.Rows.Add(row)
        End Sub

        Public Function NewHINMEISQLRow() As HINMEISQLRow
            Return CType(Me.NewRow,HINMEISQLRow)
        End Function

        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnHINMEI_ID = New Global.System.Data.DataColumn("HINMEI_ID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHINMEI_ID)
            Me.columnHINSYU_NAME = New Global.System.Data.DataColumn("HINSYU_NAME", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHINSYU_NAME)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New HINMEISQLRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(HINMEISQLRow)
        End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class HINMEISQLRow
        Inherits Global.System.Data.DataRow

        Private tableHINMEISQL As HINMEISQLDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableHINMEISQL = CType(Me.Table,HINMEISQLDataTable)
        End Sub

        Public Property ID() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableHINMEISQL.IDColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tableHINMEISQL.IDColumn) = value
            End Set
        End Property

        Public WriteOnly Property HINMEI_ID() As Decimal
            Set
                Me(Me.tableHINMEISQL.HINMEI_IDColumn) = value
            End Set
        End Property

        Public WriteOnly Property HINSYU_NAME() As String
            Set
                Me(Me.tableHINMEISQL.HINSYU_NAMEColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class HINMEISQLRowChangeEvent
        Inherits Global.System.EventArgs
    End Class

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class IRAI_NINDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable


        Public Sub New()
            MyBase.New
            Me.TableName = "IRAI_NIN"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        Private Sub InitClass()
            MyBase.Columns.Add("IRAI_ID", GetType(Decimal))
            For Each c As String In New String() {"IRAI_NAME", "IRAI_KANA", "IRAI_ZIP", "IRAI_ADD1", "IRAI_ADD2", "IRAI_TEL", "IRAI_FAX", "BIKO"}
                MyBase.Columns.Add(c, GetType(String))
            Next
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New IRAI_NINRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(IRAI_NINRow)
        End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class IRAI_NINRow
        Inherits Global.System.Data.DataRow

        Private tableIRAI_NIN As IRAI_NINDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableIRAI_NIN = CType(Me.Table,IRAI_NINDataTable)
        End Sub
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class IRAI_NINRowChangeEvent
        Inherits Global.System.EventArgs
    End Class

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class IRAI_NINSQLDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable

        Private columnID As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "IRAI_NINSQL"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property

        Public Overloads Sub AddIRAI_NINSQLRow(ByVal row As IRAI_NINSQLRow)
            Me.Rows.Add(row)
        End Sub

        Public Function NewIRAI_NINSQLRow() As IRAI_NINSQLRow
            Return CType(Me.NewRow,IRAI_NINSQLRow)
        End Function

        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            MyBase.Columns.Add("OLD_ID", GetType(Decimal))
            For Each c As String In New String() {"IRAI_NAME", "IRAI_KANA", "IRAI_ZIP", "IRAI_ADD1", "IRAI_ADD2", "IRAI_TEL", "IRAI_FAX", "MEMO"}
                MyBase.Columns.Add(c, GetType(String))
            Next
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New IRAI_NINSQLRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(IRAI_NINSQLRow)
        End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class IRAI_NINSQLRow
        Inherits Global.System.Data.DataRow

        Private tableIRAI_NINSQL As IRAI_NINSQLDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableIRAI_NINSQL = CType(Me.Table,IRAI_NINSQLDataTable)
        End Sub

        Public Property ID() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableIRAI_NINSQL.IDColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tableIRAI_NINSQL.IDColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class IRAI_NINSQLRowChangeEvent
        Inherits Global.System.EventArgs
    End Class

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class NIUKE_NINDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable

        Private columnNIUKE_NAME As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "NIUKE_NIN"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Public ReadOnly Property NIUKE_NAMEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNIUKE_NAME
            End Get
        End Property

        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        Private Sub InitClass()
            MyBase.Columns.Add("IRAI_ID", GetType(Decimal))
            Me.columnNIUKE_NAME = New Global.System.Data.DataColumn("NIUKE_NAME", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNIUKE_NAME)
            For Each c As String In New String() {"NIUKE_KANA", "NIUKE_ZIP", "NIUKE_ADD1", "NIUKE_ADD2", "NIUKE_TEL"}
                MyBase.Columns.Add(c, GetType(String))
            Next
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New NIUKE_NINRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(NIUKE_NINRow)
        End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class NIUKE_NINRow
        Inherits Global.System.Data.DataRow

        Private tableNIUKE_NIN As NIUKE_NINDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableNIUKE_NIN = CType(Me.Table,NIUKE_NINDataTable)
        End Sub

        Public Property NIUKE_NAME() As String
            Get
                If Me.IsNull(Me.tableNIUKE_NIN.NIUKE_NAMEColumn) Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableNIUKE_NIN.NIUKE_NAMEColumn),String)
            End Get
            Set
                Me(Me.tableNIUKE_NIN.NIUKE_NAMEColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class NIUKE_NINRowChangeEvent
        Inherits Global.System.EventArgs
    End Class

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class NIUKE_NINSQLDataTable
        Inherits Global.System.Data.DataTable

        Private columnID As Global.System.Data.DataColumn
        Private columnIRAI_ID As Global.System.Data.DataColumn
        Private columnTODOKE_NAME As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "NIUKE_NINSQL"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property

        Public ReadOnly Property IRAI_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIRAI_ID
            End Get
        End Property

        Public ReadOnly Property TODOKE_NAMEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTODOKE_NAME
            End Get
        End Property

        Public Overloads Sub AddNIUKE_NINSQLRow(ByVal row As NIUKE_NINSQLRow)
            Me.Rows.Add(row)
        End Sub

        Public Function NewNIUKE_NINSQLRow() As NIUKE_NINSQLRow
            Return CType(Me.NewRow,NIUKE_NINSQLRow)
        End Function

        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnIRAI_ID = New Global.System.Data.DataColumn("IRAI_ID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIRAI_ID)
            Me.columnTODOKE_NAME = New Global.System.Data.DataColumn("TODOKE_NAME", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTODOKE_NAME)
            For Each c As String In New String() {"TODOKE_KANA", "TODOKE_ZIP", "TODOKE_ADD1", "TODOKE_ADD2", "TODOKE_TEL"}
                MyBase.Columns.Add(c, GetType(String))
            Next
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New NIUKE_NINSQLRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(NIUKE_NINSQLRow)
        End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class NIUKE_NINSQLRow
        Inherits Global.System.Data.DataRow

        Private tableNIUKE_NINSQL As NIUKE_NINSQLDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableNIUKE_NINSQL = CType(Me.Table,NIUKE_NINSQLDataTable)
        End Sub

        Public Property ID() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableNIUKE_NINSQL.IDColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tableNIUKE_NINSQL.IDColumn) = value
            End Set
        End Property

        Public WriteOnly Property IRAI_ID() As Decimal
            Set
                Me(Me.tableNIUKE_NINSQL.IRAI_IDColumn) = value
            End Set
        End Property

        Public WriteOnly Property TODOKE_NAME() As String
            Set
                Me(Me.tableNIUKE_NINSQL.TODOKE_NAMEColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class NIUKE_NINSQLRowChangeEvent
        Inherits Global.System.EventArgs
    End Class

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class URIAGEDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable

        Private columnNIUKE_NAME As Global.System.Data.DataColumn
        Private columnHINMEI As Global.System.Data.DataColumn
        Private columnKIKAKU As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "URIAGE"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Public ReadOnly Property NIUKE_NAMEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNIUKE_NAME
            End Get
        End Property

        Public ReadOnly Property HINMEIColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHINMEI
            End Get
        End Property

        Public ReadOnly Property KIKAKUColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKIKAKU
            End Get
        End Property

        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        Private Sub InitClass()
            MyBase.Columns.Add("IRAI_ID", GetType(Decimal))
            MyBase.Columns.Add("GAPI", GetType(Date))
            Me.columnNIUKE_NAME = New Global.System.Data.DataColumn("NIUKE_NAME", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNIUKE_NAME)
            Me.columnHINMEI = New Global.System.Data.DataColumn("HINMEI", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHINMEI)
            Me.columnKIKAKU = New Global.System.Data.DataColumn("KIKAKU", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKIKAKU)
            MyBase.Columns.Add("JURYO", GetType(Decimal))
            MyBase.Columns.Add("SU", GetType(Decimal))
            MyBase.Columns.Add("TANKA", GetType(Decimal))
            MyBase.Columns.Add("KIN", GetType(Decimal))
            MyBase.Columns.Add("ZEI", GetType(Decimal))
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New URIAGERow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(URIAGERow)
        End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class URIAGERow
        Inherits Global.System.Data.DataRow

        Private tableURIAGE As URIAGEDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableURIAGE = CType(Me.Table,URIAGEDataTable)
        End Sub

        Public Property NIUKE_NAME() As String
            Get
                If Me.IsNull(Me.tableURIAGE.NIUKE_NAMEColumn) Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableURIAGE.NIUKE_NAMEColumn),String)
            End Get
            Set
                Me(Me.tableURIAGE.NIUKE_NAMEColumn) = value
            End Set
        End Property

        Public Property HINMEI() As String
            Get
                If Me.IsNull(Me.tableURIAGE.HINMEIColumn) Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableURIAGE.HINMEIColumn),String)
            End Get
            Set
                Me(Me.tableURIAGE.HINMEIColumn) = value
            End Set
        End Property

        Public Property KIKAKU() As String
            Get
                If Me.IsNull(Me.tableURIAGE.KIKAKUColumn) Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableURIAGE.KIKAKUColumn),String)
            End Get
            Set
                Me(Me.tableURIAGE.KIKAKUColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class URIAGERowChangeEvent
        Inherits Global.System.EventArgs
    End Class

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class URIAGESQLDataTable
        Inherits Global.System.Data.DataTable

        Private columnIRAI_ID As Global.System.Data.DataColumn
        Private columnGAPI As Global.System.Data.DataColumn
        Private columnNIUKE_NAME As Global.System.Data.DataColumn
        Private columnHINMEI As Global.System.Data.DataColumn
        Private columnKIKAKU As Global.System.Data.DataColumn
        Private columnJURYO As Global.System.Data.DataColumn
        Private columnSU As Global.System.Data.DataColumn
        Private columnTANKA As Global.System.Data.DataColumn
        Private columnKIN As Global.System.Data.DataColumn
        Private columnZEI As Global.System.Data.DataColumn
        Private columnUP_FLG As Global.System.Data.DataColumn
        Private columnUP_DAY As Global.System.Data.DataColumn
        Private columnTODOKE_ID As Global.System.Data.DataColumn
        Private columnSYOHIN_ID As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "URIAGESQL"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Public ReadOnly Property IRAI_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIRAI_ID
            End Get
        End Property

        Public ReadOnly Property GAPIColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGAPI
            End Get
        End Property

        Public ReadOnly Property NIUKE_NAMEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNIUKE_NAME
            End Get
        End Property

        Public ReadOnly Property HINMEIColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHINMEI
            End Get
        End Property

        Public ReadOnly Property KIKAKUColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKIKAKU
            End Get
        End Property

        Public ReadOnly Property JURYOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJURYO
            End Get
        End Property

        Public ReadOnly Property SUColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSU
            End Get
        End Property

        Public ReadOnly Property TANKAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTANKA
            End Get
        End Property

        Public ReadOnly Property KINColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKIN
            End Get
        End Property

        Public ReadOnly Property ZEIColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnZEI
            End Get
        End Property

        Public ReadOnly Property UP_FLGColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUP_FLG
            End Get
        End Property

        Public ReadOnly Property UP_DAYColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUP_DAY
            End Get
        End Property

        Public ReadOnly Property TODOKE_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTODOKE_ID
            End Get
        End Property

        Public ReadOnly Property SYOHIN_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSYOHIN_ID
            End Get
        End Property

        Public Overloads Sub AddURIAGESQLRow(ByVal row As URIAGESQLRow)
            Me.Rows.Add(row)
        End Sub

        Public Function NewURIAGESQLRow() As URIAGESQLRow
            Return CType(Me.NewRow,URIAGESQLRow)
        End Function

        Private Sub InitClass()
            Me.columnIRAI_ID = New Global.System.Data.DataColumn("IRAI_ID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIRAI_ID)
            Me.columnGAPI = New Global.System.Data.DataColumn("GAPI", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGAPI)
            Me.columnNIUKE_NAME = New Global.System.Data.DataColumn("NIUKE_NAME", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNIUKE_NAME)
            Me.columnHINMEI = New Global.System.Data.DataColumn("HINMEI", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHINMEI)
            Me.columnKIKAKU = New Global.System.Data.DataColumn("KIKAKU", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKIKAKU)
            Me.columnJURYO = New Global.System.Data.DataColumn("JURYO", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJURYO)
            Me.columnSU = New Global.System.Data.DataColumn("SU", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSU)
            Me.columnTANKA = New Global.System.Data.DataColumn("TANKA", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTANKA)
            Me.columnKIN = New Global.System.Data.DataColumn("KIN", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKIN)
            Me.columnZEI = New Global.System.Data.DataColumn("ZEI", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZEI)
            Me.columnUP_FLG = New Global.System.Data.DataColumn("UP_FLG", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUP_FLG)
            Me.columnUP_DAY = New Global.System.Data.DataColumn("UP_DAY", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUP_DAY)
            Me.columnTODOKE_ID = New Global.System.Data.DataColumn("TODOKE_ID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTODOKE_ID)
            Me.columnSYOHIN_ID = New Global.System.Data.DataColumn("SYOHIN_ID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSYOHIN_ID)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New URIAGESQLRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(URIAGESQLRow)
        End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class URIAGESQLRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableURIAGESQL = CType(Me.Table,URIAGESQLDataTable)
        End Sub

        Public Property IRAI_ID() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableURIAGESQL.IRAI_IDColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tableURIAGESQL.IRAI_IDColumn) = value
            End Set
        End Property

        Public WriteOnly Property TODOKE_ID() As Decimal
            Set
                Me(Me.tableURIAGESQL.TODOKE_IDColumn) = value
            End Set
        End Property

        Public WriteOnly Property SYOHIN_ID() As Decimal
            Set
                Me(Me.tableURIAGESQL.SYOHIN_IDColumn) = value
            End Set
        End Property
    End Class
    
    Partial Public Class URIAGESQLRow
        Inherits Global.System.Data.DataRow
        
        Private tableURIAGESQL As URIAGESQLDataTable
        
        Public Property ZEI() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableURIAGESQL.ZEIColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tableURIAGESQL.ZEIColumn) = value
            End Set
        End Property
        
        Public Property UP_FLG() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableURIAGESQL.UP_FLGColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tableURIAGESQL.UP_FLGColumn) = value
            End Set
        End Property
        
        Public Property UP_DAY() As String
            Get
                Try 
                    Return CType(Me(Me.tableURIAGESQL.UP_DAYColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tableURIAGESQL.UP_DAYColumn) = value
            End Set
        End Property
        
        Public Function IsIRAI_IDNull() As Boolean
            Return Me.IsNull(Me.tableURIAGESQL.IRAI_IDColumn)
        End Function
        
        Public Sub SetIRAI_IDNull()
            Me(Me.tableURIAGESQL.IRAI_IDColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Function IsGAPINull() As Boolean
            Return Me.IsNull(Me.tableURIAGESQL.GAPIColumn)
        End Function
        
        Public Sub SetGAPINull()
            Me(Me.tableURIAGESQL.GAPIColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Function IsNIUKE_NAMENull() As Boolean
            Return Me.IsNull(Me.tableURIAGESQL.NIUKE_NAMEColumn)
        End Function
        
        Public Sub SetNIUKE_NAMENull()
            Me(Me.tableURIAGESQL.NIUKE_NAMEColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Function IsHINMEINull() As Boolean
            Return Me.IsNull(Me.tableURIAGESQL.HINMEIColumn)
        End Function
        
        Public Sub SetHINMEINull()
            Me(Me.tableURIAGESQL.HINMEIColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Function IsKIKAKUNull() As Boolean
            Return Me.IsNull(Me.tableURIAGESQL.KIKAKUColumn)
        End Function
        
        Public Sub SetKIKAKUNull()
            Me(Me.tableURIAGESQL.KIKAKUColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Function IsJURYONull() As Boolean
            Return Me.IsNull(Me.tableURIAGESQL.JURYOColumn)
        End Function
        
        Public Sub SetJURYONull()
            Me(Me.tableURIAGESQL.JURYOColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Function IsSUNull() As Boolean
            Return Me.IsNull(Me.tableURIAGESQL.SUColumn)
        End Function
        
        Public Sub SetSUNull()
            Me(Me.tableURIAGESQL.SUColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Function IsTANKANull() As Boolean
            Return Me.IsNull(Me.tableURIAGESQL.TANKAColumn)
        End Function
        
        Public Sub SetTANKANull()
            Me(Me.tableURIAGESQL.TANKAColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Function IsKINNull() As Boolean
            Return Me.IsNull(Me.tableURIAGESQL.KINColumn)
        End Function
        
        Public Sub SetKINNull()
            Me(Me.tableURIAGESQL.KINColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Function IsZEINull() As Boolean
            Return Me.IsNull(Me.tableURIAGESQL.ZEIColumn)
        End Function
        
        Public Sub SetZEINull()
            Me(Me.tableURIAGESQL.ZEIColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Function IsUP_FLGNull() As Boolean
            Return Me.IsNull(Me.tableURIAGESQL.UP_FLGColumn)
        End Function
        
        Public Sub SetUP_FLGNull()
            Me(Me.tableURIAGESQL.UP_FLGColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Function IsUP_DAYNull() As Boolean
            Return Me.IsNull(Me.tableURIAGESQL.UP_DAYColumn)
        End Function
        
        Public Sub SetUP_DAYNull()
            Me(Me.tableURIAGESQL.UP_DAYColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Public Class URIAGESQLRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As URIAGESQLRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        Public Sub New(ByVal row As URIAGESQLRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        Public ReadOnly Property Row() As URIAGESQLRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    Public Delegate Sub HINMEIRowChangeEventHandler(ByVal sender As Object, ByVal e As HINMEIRowChangeEvent)
    
    Public Delegate Sub HINMEISQLRowChangeEventHandler(ByVal sender As Object, ByVal e As HINMEISQLRowChangeEvent)
    
    Public Delegate Sub IRAI_NINRowChangeEventHandler(ByVal sender As Object, ByVal e As IRAI_NINRowChangeEvent)
    
    Public Delegate Sub IRAI_NINSQLRowChangeEventHandler(ByVal sender As Object, ByVal e As IRAI_NINSQLRowChangeEvent)
    
    Public Delegate Sub NIUKE_NINRowChangeEventHandler(ByVal sender As Object, ByVal e As NIUKE_NINRowChangeEvent)
    
    Public Delegate Sub NIUKE_NINSQLRowChangeEventHandler(ByVal sender As Object, ByVal e As NIUKE_NINSQLRowChangeEvent)
    
    Public Delegate Sub URIAGERowChangeEventHandler(ByVal sender As Object, ByVal e As URIAGERowChangeEvent)
    
    Public Delegate Sub URIAGESQLRowChangeEventHandler(ByVal sender As Object, ByVal e As URIAGESQLRowChangeEvent)
    
End Class
