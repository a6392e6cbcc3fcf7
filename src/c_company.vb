Imports System.EnterpriseServices
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports takuhai_f.GetDb

''' <summary>
''' Holds the sender company's details, bank and postal account data, tax rate, lcd and rcd, all
''' read from m_company by SearchKey. Until a search fills them, string properties are Nothing and
''' tax_rate is 0.
''' </summary>
Public Class c_company
    ''' <summary>
    ''' These company fields are written only by SearchKey or by the property setters. Each one
    ''' stays Nothing until a search finds a non-empty value for its column.
    ''' </summary>
    Private company_name_ As String
    Private daihyo_name_ As String
    Private company_zip_ As String
    Private company_add1_ As String
    Private company_add2_ As String
    Private company_tel_ As String
    Private company_fax_ As String

    ''' <summary>
    ''' kinyu_kbn_ is copied as text from the kinyu_kbn column, and nothing in this class reads or
    ''' checks its value.
    ''' </summary>
    Private kinyu_kbn_ As String

    ''' <summary>
    ''' The four bank fields are filled independently, so a row can fill bank_name_ and leave
    ''' bank_kozano_ as it was.
    ''' </summary>
    Private bank_name_ As String
    Private bank_kozameigi_ As String
    Private bank_kozakbn_ As String
    Private bank_kozano_ As String
    ''' <summary>
    ''' The post fields follow the same per-column rule as the bank fields, and neither group
    ''' depends on the other.
    ''' </summary>
    Private post_name_ As String
    Private post_kozaname_ As String
    Private post_kozano_ As String


    ''' <summary>
    ''' lcd_ and rcd_ map to the lcd and rcd columns of the same name, and they are stored as text.
    ''' </summary>
    Private lcd_ As String
    Private rcd_ As String
    ''' <summary>
    ''' Decimal defaults to 0, so tax_rate reads 0 both before any search and when every stored rate
    ''' was NULL or empty.
    ''' </summary>
    Private tax_rate_ As Decimal
    ''' <summary>
    ''' The constructor does no work and runs no query, so a caller must call SearchKey before the
    ''' properties hold table data.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Reads every row of m_company with no WHERE clause. Returns False and leaves all fields
    ''' unchanged when the table has no rows, and True otherwise. Nothing here catches an exception
    ''' thrown by the query.
    ''' </summary>
    Public Function SearchKey() As Boolean

        ' A new GetDb is created on every call, and nothing here closes or disposes it.
        Dim cn As New GetDb
        Dim strSQL As String
        Dim dt As DataRow
        Dim ds As DataSet

        strSQL = _
        " SELECT company_name, daihyo_name, company_zip, company_add1, company_add2, company_tel, " & _
        " company_fax, tax_rate, kinyu_kbn, bank_name, bank_kozameigi, bank_kozakbn,  bank_kozano, " & _
        " post_name, post_kozaname, post_kozano, lcd, rcd  FROM m_company "

        ' Only the first table of the returned DataSet is read below, whatever name is passed
        ' here.
        ds = cn.GetDataSet(strSQL, "m_company")

        '/// 検索処理
        If ds.Tables(0).Rows.Count <= 0 Then
            ' Returning here skips the loop, so an instance that was filled earlier or set through
            ' its properties keeps those values.
            Return False
        End If

        '/// データ表示
        For Each dt In ds.Tables(0).Rows
            ' In VB, comparing a string with Nothing treats Nothing as "". This test therefore
            ' skips both NULL columns, whose ToString() is "", and empty strings. A skipped field
            ' keeps whatever value it held before.
            If dt("company_name").ToString() <> Nothing Then
                company_name_ = dt("company_name").ToString()
            End If
            If dt("daihyo_name").ToString() <> Nothing Then
                daihyo_name_ = dt("daihyo_name").ToString()
            End If
            If dt("company_zip").ToString() <> Nothing Then
                company_zip_ = dt("company_zip").ToString()
            End If
            If dt("company_add1").ToString() <> Nothing Then
                company_add1_ = dt("company_add1").ToString()
            End If
            If dt("company_add2").ToString() <> Nothing Then
                company_add2_ = dt("company_add2").ToString()
            End If
            If dt("company_tel").ToString() <> Nothing Then
                company_tel_ = dt("company_tel").ToString()
            End If
            If dt("company_fax").ToString() <> Nothing Then
                company_fax_ = dt("company_fax").ToString()
            End If
            ' Convert.ToDecimal parses the text with the current culture. Non-numeric text throws
            ' FormatException partway through the loop, and fields assigned before it stay set. A
            ' NULL rate leaves tax_rate at its previous value, which is 0 on a new instance.
            If dt("tax_rate").ToString() <> Nothing Then
                ' The parse runs only after the empty check. The text of an empty or NULL rate
                ' never reaches Convert.ToDecimal.
                tax_rate_ = Convert.ToDecimal(dt("tax_rate").ToString())
            End If
            If dt("kinyu_kbn").ToString() <> Nothing Then
                kinyu_kbn_ = dt("kinyu_kbn").ToString()
            End If
            If dt("bank_name").ToString() <> Nothing Then
                bank_name_ = dt("bank_name").ToString()
            End If
            If dt("bank_kozameigi").ToString() <> Nothing Then
                bank_kozameigi_ = dt("bank_kozameigi").ToString()
            End If
            If dt("bank_kozakbn").ToString() <> Nothing Then
                bank_kozakbn_ = dt("bank_kozakbn").ToString()
            End If
            If dt("bank_kozano").ToString() <> Nothing Then
                bank_kozano_ = dt("bank_kozano").ToString()
            End If
            If dt("post_name").ToString() <> Nothing Then
                post_name_ = dt("post_name").ToString()
            End If
            If dt("post_kozaname").ToString() <> Nothing Then
                post_kozaname_ = dt("post_kozaname").ToString()
            End If
            If dt("post_kozano").ToString() <> Nothing Then
                post_kozano_ = dt("post_kozano").ToString()
            End If
            If dt("lcd").ToString() <> Nothing Then
                lcd_ = dt("lcd").ToString()
            End If
            If dt("rcd").ToString() <> Nothing Then
                rcd_ = dt("rcd").ToString()
            End If
        Next
        ' True only means that at least one row existed. It can be returned with every field still
        ' Nothing when all columns were NULL or empty.
        Return True
    End Function
    ''' <summary>
    ''' The properties are plain pass-throughs with no validation. A value set here survives a later
    ''' SearchKey wherever that column is NULL or empty.
    ''' </summary>
    Public Property company_name() As String
        Get
            Return company_name_
        End Get
        Set(ByVal Value As String)
            company_name_ = Value
        End Set
    End Property
    Public Property daihyo_name() As String
        Get
            Return daihyo_name_
        End Get
        Set(ByVal Value As String)
            daihyo_name_ = Value
        End Set
    End Property
    Public Property company_zip() As String
        Get
            Return company_zip_
        End Get
        Set(ByVal Value As String)
            company_zip_ = Value
        End Set
    End Property
    Public Property company_add1() As String
        Get
            Return company_add1_
        End Get
        Set(ByVal Value As String)
            company_add1_ = Value
        End Set
    End Property
    Public Property company_add2() As String
        Get
            Return company_add2_
        End Get
        Set(ByVal Value As String)
            company_add2_ = Value
        End Set
    End Property
    Public Property company_tel() As String
        Get
            Return company_tel_
        End Get
        Set(ByVal Value As String)
            company_tel_ = Value
        End Set
    End Property
    Public Property company_fax() As String
        Get
            Return company_fax_
        End Get
        Set(ByVal Value As String)
            company_fax_ = Value
        End Set
    End Property
    ''' <summary>
    ''' Any Decimal is accepted, including negative values, and no range is enforced on the rate.
    ''' </summary>
    Public Property tax_rate() As Decimal
        Get
            Return tax_rate_
        End Get
        Set(ByVal Value As Decimal)
            tax_rate_ = Value
        End Set
    End Property

    ''' <summary>
    ''' kinyu_kbn is returned exactly as read or set, with no mapping to other values.
    ''' </summary>
    Public Property kinyu_kbn() As String
        Get
            Return kinyu_kbn_
        End Get
        Set(ByVal Value As String)
            kinyu_kbn_ = Value
        End Set
    End Property
    Public Property bank_name() As String
        Get
            Return bank_name_
        End Get
        Set(ByVal Value As String)
            bank_name_ = Value
        End Set
    End Property
    Public Property bank_kozameigi() As String
        Get
            Return bank_kozameigi_
        End Get
        Set(ByVal Value As String)
            bank_kozameigi_ = Value
        End Set
    End Property
    Public Property bank_kozakbn() As String
        Get
            Return bank_kozakbn_
        End Get
        Set(ByVal Value As String)
            bank_kozakbn_ = Value
        End Set
    End Property
    Public Property bank_kozano() As String
        Get
            Return bank_kozano_
        End Get
        Set(ByVal Value As String)
            bank_kozano_ = Value
        End Set
    End Property
    Public Property post_name() As String
        Get
            Return post_name_
        End Get
        Set(ByVal Value As String)
            post_name_ = Value
        End Set
    End Property
    Public Property post_kozaname() As String
        Get
            Return post_kozaname_
        End Get
        Set(ByVal Value As String)
            post_kozaname_ = Value
        End Set
    End Property
    Public Property post_kozano() As String
        Get
            Return post_kozano_
        End Get
        Set(ByVal Value As String)
            post_kozano_ = Value
        End Set
    End Property
    ''' <summary>
    ''' rcd is declared before lcd, but the two properties are independent, and each reads only its
    ''' own field.
    ''' </summary>
    Public Property rcd() As String
        Get
            Return rcd_
        End Get
        Set(ByVal Value As String)
            rcd_ = Value
        End Set
    End Property
    ''' <summary>
    ''' lcd returns Nothing until SearchKey finds a non-empty lcd column or a caller sets it.
    ''' </summary>
    Public Property lcd() As String
        Get
            Return lcd_
        End Get
        Set(ByVal Value As String)
            lcd_ = Value
        End Set
    End Property

End Class
