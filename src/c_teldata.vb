' Holds one telephone-directory entry: person/corporation class, phone number, two company names,
' postal code, and an address split into prefecture, two city parts and two town parts, each
' behind a plain read/write property. The class also owns an ArrayList reached through the default
' Item property, so an instance can also serve as a zero-based list. No member here reads from any
' data source; everything is filled and read by callers.
Imports System.Collections
Imports SystemBit.DBETel
Imports SystemBit.DBEZip

Public Class c_teldata

    ''' <summary>
    ''' A caller-assigned number; nothing in this class sets or checks it.
    ''' </summary>
    Private nIndex_ As Long                     ' Index
    Private strKoHoKbn_ As String               ' 個法人区分
    Private strTelNo1_ As String                ' 電話番号（項目なし）
    Private strName1_ As String                ' 第一社名
    Private strName2_ As String                ' 第二社名
    ''' <summary>
    ''' Postal code and address parts are stored exactly as given; no formatting or validation
    ''' happens here.
    ''' </summary>
    Private strZipCode_ As String               ' 郵便番号
    Private strKen_ As String                   ' 都道府県
    Private strCity1_ As String               ' 市町村１
    Private strCity2_ As String               ' 市町村２
    Private strTwn_ As String                 ' 町域
    Private strTwnExt_ As String       ' 町域２
    Private strCode5_ As String                 ' 全国地方公共団体コード地方公共団体コードの上２けた

    ' TEL店名録
    Private teldata_ As New ArrayList

    Public Property Index() As Long
        Get
            Return nIndex_
        End Get
        Set(ByVal Value As Long)
            nIndex_ = Value
        End Set
    End Property
    Public Property KoHoKbn() As String
        Get
            Return strKoHoKbn_
        End Get
        Set(ByVal Value As String)
            strKoHoKbn_ = Value
        End Set
    End Property
    Public Property TelNo1() As String
        Get
            Return strTelNo1_
        End Get
        Set(ByVal Value As String)
            strTelNo1_ = Value
        End Set
    End Property
    Public Property Name1() As String
        Get
            Return strName1_
        End Get
        Set(ByVal Value As String)
            strName1_ = Value
        End Set
    End Property
    Public Property Name2() As String
        Get
            Return strName2_
        End Get
        Set(ByVal Value As String)
            strName2_ = Value
        End Set
    End Property
    Public Property ZipCode() As String
        Get
            Return strZipCode_
        End Get
        Set(ByVal Value As String)
            strZipCode_ = Value
        End Set
    End Property
    Public Property Ken() As String
        Get
            Return strKen_
        End Get
        Set(ByVal Value As String)
            strKen_ = Value
        End Set
    End Property
    Public Property City1() As String
        Get
            Return strCity1_
        End Get
        Set(ByVal Value As String)
            strCity1_ = Value
        End Set
    End Property
    Public Property City2() As String
        Get
            Return strCity2_
        End Get
        Set(ByVal Value As String)
            strCity2_ = Value
        End Set
    End Property
    Public Property Twn() As String
        Get
            Return strTwn_
        End Get
        Set(ByVal Value As String)
            strTwn_ = Value
        End Set
    End Property
    Public Property TwnExt() As String
        Get
            Return strTwnExt_
        End Get
        Set(ByVal Value As String)
            strTwnExt_ = Value
        End Set
    End Property
    Public Property Code5() As String
        Get
            Return strCode5_
        End Get
        Set(ByVal Value As String)
            strCode5_ = Value
        End Set
    End Property
    ''' <summary>
    ''' Default makes obj(i) shorthand for obj.Item(i). The getter returns the element at i straight
    ''' from the ArrayList, so i must lie from 0 to Count minus 1 or ArgumentOutOfRangeException is
    ''' thrown; a new instance starts with an empty list.
    ''' </summary>
    Default Public Property Item(ByVal i As Integer) As Object
        Get
            ' The CType changes nothing, since ArrayList elements are already Object.
            Return CType(teldata_(i), Object)
        End Get
        Set(ByVal Value As Object)
            teldata_.Add(Value)
        End Set
    End Property
End Class
