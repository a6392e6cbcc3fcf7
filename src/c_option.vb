' Loads the settings row of the m_option table into eleven string fields, each exposed through a
' read/write property. A caller creates the object, calls SearchKey, then reads the properties;
' until SearchKey succeeds or a property is set directly, each property returns Nothing. SearchKey
' copies a column into its field only when the column's text is non-empty, so a NULL or blank
' column leaves the field as it was. The properties never touch the database.
Imports System.EnterpriseServices
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports takuhai_f.GetDb

Public Class c_option
    ''' <summary>
    ''' Each field mirrors the m_option column of the same name, except biko1_ to biko3_, which take
    ''' seikyu_biko1 to seikyu_biko3.
    ''' </summary>
    Private cust_siborokomi_kbn_ As String
    Private takuhai_print1_ As String
    Private takuhai_print2_ As String
    Private takuhai_print3_ As String
    Private takuhai_print4_ As String
    Private takuhai_print5_ As String
    Private yubin_print1_ As String
    Private yubin_print2_ As String
    Private biko1_ As String
    Private biko2_ As String
    Private biko3_ As String
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Returns False without touching any field when m_option has no rows; otherwise copies the row
    ''' values and returns True. The query has no WHERE clause, so with several rows each is applied
    ''' in turn and, per column, the last non-empty value wins: takuhai_print1 values "A" then ""
    ''' leave "A".
    ''' </summary>
    Public Function SearchKey() As Boolean

        Dim cn As New GetDb
        Dim strSQL As String
        Dim dt As DataRow
        Dim ds As DataSet

        strSQL = _
        " SELECT cust_siborokomi_kbn, takuhai_print1, takuhai_print2, takuhai_print3, " & _
        " takuhai_print4, takuhai_print5, yubin_print1, yubin_print2, seikyu_biko1, seikyu_biko2, seikyu_biko3 " & _
        " FROM m_option "

        ' Tables(0) is taken to be the result of this query.
        ds = cn.GetDataSet(strSQL, "m_option")

        '/// 検索処理
        If ds.Tables(0).Rows.Count <= 0 Then
            Return False
        End If

        '/// データ表示
        For Each dt In ds.Tables(0).Rows
            ' ToString turns a DBNull column into an empty string, and VB treats Nothing as equal
            ' to the empty string in a string comparison, so this test passes only for text with
            ' at least one character.
            If dt("cust_siborokomi_kbn").ToString() <> Nothing Then
                cust_siborokomi_kbn_ = dt("cust_siborokomi_kbn").ToString()
            End If
            If dt("takuhai_print1").ToString() <> Nothing Then
                takuhai_print1_ = dt("takuhai_print1").ToString()
            End If
            If dt("takuhai_print2").ToString() <> Nothing Then
                takuhai_print2_ = dt("takuhai_print2").ToString()
            End If
            If dt("takuhai_print3").ToString() <> Nothing Then
                takuhai_print3_ = dt("takuhai_print3").ToString()
            End If
            If dt("takuhai_print4").ToString() <> Nothing Then
                takuhai_print4_ = dt("takuhai_print4").ToString()
            End If
            If dt("takuhai_print5").ToString() <> Nothing Then
                takuhai_print5_ = dt("takuhai_print5").ToString()
            End If
            If dt("yubin_print1").ToString() <> Nothing Then
                yubin_print1_ = dt("yubin_print1").ToString()
            End If
            If dt("yubin_print2").ToString() <> Nothing Then
                yubin_print2_ = dt("yubin_print2").ToString()
            End If
            If dt("seikyu_biko1").ToString() <> Nothing Then
                biko1_ = dt("seikyu_biko1").ToString()
            End If
            If dt("seikyu_biko2").ToString() <> Nothing Then
                biko2_ = dt("seikyu_biko2").ToString()
            End If
            If dt("seikyu_biko3").ToString() <> Nothing Then
                biko3_ = dt("seikyu_biko3").ToString()
            End If
        Next
        ' True means at least one row was read, not that every field was filled; fields whose
        ' columns were empty may still be Nothing.
        Return True
    End Function
    ''' <summary>
    ''' Each property only reads or writes the in-memory field; setting one is not saved to
    ''' m_option.
    ''' </summary>
    Public Property cust_siborokomi_kbn() As String
        Get
            Return cust_siborokomi_kbn_
        End Get
        Set(ByVal Value As String)
            cust_siborokomi_kbn_ = Value
        End Set
    End Property
    Public Property takuhai_print1() As String
        Get
            Return takuhai_print1_
        End Get
        Set(ByVal Value As String)
            takuhai_print1_ = Value
        End Set
    End Property
    Public Property takuhai_print2() As String
        Get
            Return takuhai_print2_
        End Get
        Set(ByVal Value As String)
            takuhai_print2_ = Value
        End Set
    End Property
    Public Property takuhai_print3() As String
        Get
            Return takuhai_print3_
        End Get
        Set(ByVal Value As String)
            takuhai_print3_ = Value
        End Set
    End Property
    Public Property takuhai_print4() As String
        Get
            Return takuhai_print4_
        End Get
        Set(ByVal Value As String)
            takuhai_print4_ = Value
        End Set
    End Property
    Public Property takuhai_print5() As String
        Get
            Return takuhai_print5_
        End Get
        Set(ByVal Value As String)
            takuhai_print5_ = Value
        End Set
    End Property
    Public Property yubin_print1() As String
        Get
            Return yubin_print1_
        End Get
        Set(ByVal Value As String)
            yubin_print1_ = Value
        End Set
    End Property
    Public Property yubin_print2() As String
        Get
            Return yubin_print2_
        End Get
        Set(ByVal Value As String)
            yubin_print2_ = Value
        End Set
    End Property
    Public Property biko1() As String
        Get
            Return biko1_
        End Get
        Set(ByVal Value As String)
            biko1_ = Value
        End Set
    End Property
    Public Property biko2() As String
        Get
            Return biko2_
        End Get
        Set(ByVal Value As String)
            biko2_ = Value
        End Set
    End Property
    Public Property biko3() As String
        Get
            Return biko3_
        End Get
        Set(ByVal Value As String)
            biko3_ = Value
        End Set
    End Property
End Class
