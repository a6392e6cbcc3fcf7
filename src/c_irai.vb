Imports System.EnterpriseServices
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports takuhai_f.GetDb

''' <summary>
''' Holds one client contact record from m_irainusi, loaded by searchkey for a given id.
''' </summary>
Public Class c_irai
    ''' <summary>
    ''' These fields are Nothing on a new instance. After any completed searchkey call each one
    ''' holds a string, never Nothing, because of the reset below.
    ''' </summary>
    Private irai_name_ As String
    Private irai_kana_ As String
    Private irai_zip_ As String
    Private irai_add1_ As String
    Private irai_add2_ As String
    Private irai_name2_ As String
    Private irai_tel_ As String
    Private irai_fax_ As String
    Private irai_keitai_ As String
    Private irai_email_ As String
    Private memo_ As String
    ''' <summary>
    ''' The constructor loads nothing, so searchkey must run before the properties reflect the
    ''' table.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Loads the row whose id matches. When no row matches, every field is set to "" and the
    ''' function returns False. Otherwise it returns True.
    ''' </summary>
    Public Function searchkey(ByVal id As Long) As Boolean

        ' A fresh GetDb is created per call, and the instance is never shared between calls.
        Dim cn As New GetDb
        Dim strSQL As String
        Dim dt As DataRow
        Dim ds As DataSet

        ' id is a Long, so the text placed inside the quoted literal holds only digits and an
        ' optional minus sign. The id column is compared against a string literal, not a number.
        strSQL = _
        "  SELECT m_irainusi.irai_name, " & _
        " m_irainusi.irai_kana, " & _
        " m_irainusi.irai_zip, " & _
        " m_irainusi.irai_add1, " & _
        " m_irainusi.irai_add2, " & _
        " m_irainusi.irai_name2, " & _
        " m_irainusi.irai_tel, " & _
        " m_irainusi.irai_fax, " & _
        " m_irainusi.irai_keitai, " & _
        " m_irainusi.irai_email, " & _
        " m_irainusi.memo " & _
        " FROM m_irainusi " & _
        " WHERE m_irainusi.id = '" & id.ToString() & "' "

        ' The query runs before the reset. If GetDataSet throws, the fields keep the values from
        ' the previous call.
        ds = cn.GetDataSet(strSQL, "m_irainusi")

        ' Clearing every field first stops data from an earlier id from leaking into this one.
        ' With the empty checks below, this reset is what makes a NULL column read as "".
        irai_name_ = ""
        irai_kana_ = ""
        irai_zip_ = ""
        irai_add1_ = ""
        irai_add2_ = ""
        irai_name2_ = ""
        irai_tel_ = ""
        irai_fax_ = ""
        irai_keitai_ = ""
        irai_email_ = ""
        memo_ = ""

        '/// 検索処理
        If ds.Tables(0).Rows.Count <= 0 Then
            ' At this point all fields are already "", so a caller that ignores the False result
            ' sees empty strings rather than stale data.
            Return False
        End If

        '/// データ表示
        For Each dt In ds.Tables(0).Rows
            ' A NULL or empty irai_name leaves the field at the "" set by the reset.
            If dt("irai_name").ToString() <> Nothing Then
                irai_name_ = dt("irai_name").ToString()
            End If
            If dt("irai_kana").ToString() <> Nothing Then
                irai_kana_ = dt("irai_kana").ToString()
            End If
            If dt("irai_zip").ToString() <> Nothing Then
                irai_zip_ = dt("irai_zip").ToString()
            End If
            If dt("irai_add1").ToString() <> Nothing Then
                irai_add1_ = dt("irai_add1").ToString()
            End If
            If dt("irai_add2").ToString() <> Nothing Then
                irai_add2_ = dt("irai_add2").ToString()
            End If
            If dt("irai_name2").ToString() <> Nothing Then
                irai_name2_ = dt("irai_name2").ToString()
            End If
            If dt("irai_tel").ToString() <> Nothing Then
                irai_tel_ = dt("irai_tel").ToString()
            End If
            If dt("irai_fax").ToString() <> Nothing Then
                irai_fax_ = dt("irai_fax").ToString()
            End If
            If dt("irai_keitai").ToString() <> Nothing Then
                irai_keitai_ = dt("irai_keitai").ToString()
            End If
            If dt("irai_email").ToString() <> Nothing Then
                irai_email_ = dt("irai_email").ToString()
            End If
            If dt("memo").ToString() <> Nothing Then
                memo_ = dt("memo").ToString()
            End If
        Next
        ' True means a row matched, even if every column in it was empty.
        Return True
    End Function
    ''' <summary>
    ''' The properties pass values straight through. A value set here lasts only until the next
    ''' searchkey call, which clears every field.
    ''' </summary>
    Public Property irai_name() As String
        Get
            Return irai_name_
        End Get
        Set(ByVal Value As String)
            irai_name_ = Value
        End Set
    End Property
    Public Property irai_kana() As String
        Get
            Return irai_kana_
        End Get
        Set(ByVal Value As String)
            irai_kana_ = Value
        End Set
    End Property
    Public Property irai_zip() As String
        Get
            Return irai_zip_
        End Get
        Set(ByVal Value As String)
            irai_zip_ = Value
        End Set
    End Property
    Public Property irai_add1() As String
        Get
            Return irai_add1_
        End Get
        Set(ByVal Value As String)
            irai_add1_ = Value
        End Set
    End Property
    Public Property irai_add2() As String
        Get
            Return irai_add2_
        End Get
        Set(ByVal Value As String)
            irai_add2_ = Value
        End Set
    End Property
    Public Property irai_name2() As String
        Get
            Return irai_name2_
        End Get
        Set(ByVal Value As String)
            irai_name2_ = Value
        End Set
    End Property
    Public Property irai_tel() As String
        Get
            Return irai_tel_
        End Get
        Set(ByVal Value As String)
            irai_tel_ = Value
        End Set
    End Property
    Public Property irai_fax() As String
        Get
            Return irai_fax_
        End Get
        Set(ByVal Value As String)
            irai_fax_ = Value
        End Set
    End Property
    Public Property irai_keitai() As String
        Get
            Return irai_keitai_
        End Get
        Set(ByVal Value As String)
            irai_keitai_ = Value
        End Set
    End Property
    Public Property irai_email() As String
        Get
            Return irai_email_
        End Get
        Set(ByVal Value As String)
            irai_email_ = Value
        End Set
    End Property
    ''' <summary>
    ''' memo is filled like the other columns and holds "" after a search when the stored memo is
    ''' NULL or empty.
    ''' </summary>
    Public Property memo() As String
        Get
            Return memo_
        End Get
        Set(ByVal Value As String)
            memo_ = Value
        End Set
    End Property
End Class
