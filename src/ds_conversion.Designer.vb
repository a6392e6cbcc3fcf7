Partial Public Class ds_conversion
    Inherits Global.System.Data.DataSet
    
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
