' Looks up one product by id, joining m_syohin to m_hinsyu and m_hinmei so the item and variety
' names come back with the product's grade, form and unit price. The caller calls searchkey with
' an id and then reads the name and price properties filled from the matching row. The three id
' fields are set by the search but have no property of their own.
Imports System.EnterpriseServices
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports takuhai_f.GetDb

Public Class c_syohin
    ''' <summary>
    ''' Keys returned by the join; only searchkey writes them.
    ''' </summary>
    Private hinmei_id_ As Long
    Private hinsyu_id_ As Long
    Private syohin_id_ As Long

    Private hinmei_name_ As String
    Private hinsyu_name_ As String
    Private tokyu_name_ As String
    Private keitai_name_ As String
    Private tanka_ As Long
    Public Sub New()

    End Sub
    ''' <summary>
    ''' A product is found only if one m_hinsyu row matches both its hinsyu_id and its hinmei_id and
    ''' that row's hinmei_id exists in m_hinmei. The Long id is written into the SQL as digits via
    ''' ToString.
    ''' </summary>
    Public Function searchkey(ByVal id As Long) As Boolean

        Dim cn As New GetDb
        Dim strSQL As String
        Dim dt As DataRow
        Dim ds As DataSet

        strSQL = _
        " SELECT m_syohin.hinmei_id, " & _
        " m_syohin.hinsyu_id, " & _
        " m_syohin.id, " & _
        " m_hinmei.hinmei_name, " & _
        " m_hinsyu.hinsyu_name, " & _
        " m_syohin.tokyu_name, " & _
        " m_syohin.keitai_name, " & _
        " m_syohin.tanka " & _
        " FROM m_hinmei, m_hinsyu, m_syohin " & _
        " WHERE m_syohin.hinmei_id = m_hinsyu.hinmei_id and " & _
        " m_syohin.hinsyu_id = m_hinsyu.id and " & _
        " m_hinsyu.hinmei_id = m_hinmei.id and " & _
        " m_syohin.id = " & id.ToString()

        ds = cn.GetDataSet(strSQL, "m_irainusi")

        '/// 検索処理
        If ds.Tables(0).Rows.Count <= 0 Then
            ' With no match the four names are cleared to empty strings, but the ids and tanka_
            ' keep the values from any earlier search on this object.
            hinmei_name_ = ""
            hinsyu_name_ = ""
            tokyu_name_ = ""
            keitai_name_ = ""
            Return False
        End If

        '/// データ表示
        For Each dt In ds.Tables(0).Rows
            If dt("hinmei_id").ToString() <> Nothing Then
                ' Non-empty text is parsed with Convert.ToInt64, which throws for anything but a
                ' whole number within Int64 range, such as "12.5".
                hinmei_id_ = Convert.ToInt64(dt("hinmei_id").ToString())
            End If
            If dt("hinsyu_id").ToString() <> Nothing Then
                hinsyu_id_ = Convert.ToInt64(dt("hinsyu_id").ToString())
            End If
            If dt("id").ToString() <> Nothing Then
                syohin_id_ = Convert.ToInt64(dt("id").ToString())
            End If

            If dt("hinmei_name").ToString() <> Nothing Then
                hinmei_name_ = dt("hinmei_name").ToString()
            End If
            If dt("hinsyu_name").ToString() <> Nothing Then
                hinsyu_name_ = dt("hinsyu_name").ToString()
            End If
            If dt("tokyu_name").ToString() <> Nothing Then
                tokyu_name_ = dt("tokyu_name").ToString()
            End If
            If dt("keitai_name").ToString() <> Nothing Then
                keitai_name_ = dt("keitai_name").ToString()
            End If
            ' A NULL price leaves tanka_ at its previous value, which is 0 on a fresh object.
            If dt("tanka").ToString() <> Nothing Then
                tanka_ = Convert.ToInt64(dt("tanka").ToString())
            End If
        Next
        Return True
    End Function
    Public Property hinmei_name() As String
        Get
            Return hinmei_name_
        End Get
        Set(ByVal Value As String)
            hinmei_name_ = Value
        End Set
    End Property
    Public Property hinsyu_name() As String
        Get
            Return hinsyu_name_
        End Get
        Set(ByVal Value As String)
            hinsyu_name_ = Value
        End Set
    End Property
    Public Property tokyu_name() As String
        Get
            Return tokyu_name_
        End Get
        Set(ByVal Value As String)
            tokyu_name_ = Value
        End Set
    End Property
    Public Property keitai_name() As String
        Get
            Return keitai_name_
        End Get
        Set(ByVal Value As String)
            keitai_name_ = Value
        End Set
    End Property
    Public Property tanka() As Long
        Get
            Return tanka_
        End Get
        Set(ByVal Value As Long)
            tanka_ = Value
        End Set
    End Property
End Class
