' Stand-in for the outside phone directory (DBETel) and area-code/postal directory (DBEZip) libraries:
' the called members only, searching the small directory file addrdir.txt shipped beside the program.
Imports System.IO
Imports System.Collections.Generic

Namespace SystemBit
    ' The directory file, split into records by kind (K 県, C 市区町村, T 町域, A 区域, P 電話番号).
    Friend Class DirFile
        Private recs As New Dictionary(Of String, List(Of String()))

        ' Loads the file into db; answers the value of TDB_OPEN_OK (0), _NOTFOUND (1) or _ERROR (2).
        Public Shared Function Open(ByRef db As DirFile) As Integer
            Try
                db = Load()
            Catch
                Return 2
            End Try
            Return If(db Is Nothing, 1, 0)
        End Function

        ' Nothing when the file is missing; an exception when it cannot be read.
        Public Shared Function Load() As DirFile
            Dim f As String = Path.Combine(Path.GetDirectoryName(GetType(DirFile).Assembly.Location), "addrdir.txt")
            If Not File.Exists(f) Then Return Nothing
            Dim d As New DirFile
            For Each k As String In New String() {"K", "C", "T", "A", "P"}
                d.recs(k) = New List(Of String())
            Next
            For Each l As String In File.ReadAllLines(f, System.Text.Encoding.UTF8)
                Dim r() As String = l.Split(ControlChars.Tab)
                If d.recs.ContainsKey(r(0)) Then d.recs(r(0)).Add(r)
            Next
            Return d
        End Function

        Public Function All(ByVal kind As String) As List(Of String())
            Return recs(kind)
        End Function

        Public Function Find(ByVal kind As String, ByVal code As String) As String()
            For Each r As String() In recs(kind)
                If r(1) = code Then Return r
            Next
            Return Nothing
        End Function

        ' Field i of a record, "" when absent.
        Public Shared Function F(ByVal r As String(), ByVal i As Integer) As String
            If r Is Nothing OrElse i >= r.Length Then Return ""
            Return r(i).Trim()
        End Function

        Public Shared Function Digits(ByVal s As String) As String
            Dim b As New System.Text.StringBuilder
            For Each c As Char In If(s, "")
                If c >= "0"c AndAlso c <= "9"c Then b.Append(c)
            Next
            Return b.ToString()
        End Function

        ' A town matches a phone number when the number begins with one of its prefixes
        ' (市外局番 & 市内局番, or the bare 市外局番 when the town lists none). With part True a
        ' shorter number that begins a prefix also matches ("03" finds every 03 town, "" every town).
        Public Function TownMatches(ByVal t As String(), ByVal tel As String, ByVal part As Boolean) As Boolean
            Dim code As String = F(Find("C", F(t, 2)), 3)
            Dim ex() As String = F(t, 5).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            If ex.Length = 0 Then ex = New String() {""}
            Dim n As String = Digits(tel)
            For Each e As String In ex
                Dim p As String = code & e
                If n.StartsWith(p) OrElse (part AndAlso p.StartsWith(n)) Then Return True
            Next
            Return False
        End Function

        Public Function CityMatches(ByVal c As String(), ByVal tel As String, ByVal part As Boolean) As Boolean
            For Each t As String() In recs("T")
                If DirFile.F(t, 2) = c(1) AndAlso TownMatches(t, tel, part) Then Return True
            Next
            Return False
        End Function

        Public Function KenMatches(ByVal k As String(), ByVal tel As String, ByVal part As Boolean) As Boolean
            For Each c As String() In recs("C")
                If DirFile.F(c, 2) = k(1) AndAlso CityMatches(c, tel, part) Then Return True
            Next
            Return False
        End Function

        Public Shared Function SameCode(ByVal code As String, ByVal d As Decimal) As Boolean
            Dim v As Decimal
            Return Decimal.TryParse(code, v) AndAlso v = d
        End Function
    End Class
End Namespace

Namespace SystemBit.DBETel
    Public Enum TdbOpenStatus
        TDB_OPEN_OK = 0
        TDB_OPEN_NOTFOUND = 1
        TDB_OPEN_ERROR = 2
    End Enum

    ' Phone directory: FindTelNo2 finds the entries whose number equals the given one (hyphens and
    ' other non-digits ignored); GetInfo2 reads the i-th (0-based) of them.
    Public Class TelDB
        Private db As DirFile
        Private hits As New List(Of String())

        Public Function Open() As TdbOpenStatus
            Return CType(DirFile.Open(db), TdbOpenStatus)
        End Function

        Public Function FindTelNo2(ByVal telNo As String) As Integer
            hits.Clear()
            Dim n As String = DirFile.Digits(telNo)
            If n = "" Then Return 0
            For Each p As String() In db.All("P")
                If DirFile.Digits(DirFile.F(p, 2)) = n Then hits.Add(p)
            Next
            Return hits.Count
        End Function

        Public Sub GetInfo2(ByVal index As Integer, ByRef koHoKbn As String, ByRef telNo As String, ByRef name1 As String, ByRef name2 As String, ByRef zipCode As String, ByRef ken As String, ByRef city1 As String, ByRef city2 As String, ByRef twn As String, ByRef twnExt As String, ByRef code5 As String)
            Dim p As String() = hits(index)
            Dim t As String() = db.Find("T", DirFile.F(p, 5))
            Dim c As String() = db.Find("C", DirFile.F(t, 2))
            koHoKbn = DirFile.F(p, 1) : telNo = DirFile.F(p, 2)
            name1 = DirFile.F(p, 3) : name2 = DirFile.F(p, 4)
            zipCode = DirFile.F(t, 4)
            ken = DirFile.F(db.Find("K", DirFile.F(c, 2)), 2)
            city1 = DirFile.F(c, 4) : city2 = DirFile.F(c, 5)
            twn = DirFile.F(t, 3) : twnExt = DirFile.F(p, 6)
            code5 = DirFile.F(c, 1)
        End Sub

        Public Sub Close()
            db = Nothing
            hits.Clear()
        End Sub
    End Class
End Namespace

Namespace SystemBit.DBEZip
    Public Enum TdbOpenStatus
        TDB_OPEN_OK = 0
        TDB_OPEN_NOTFOUND = 1
        TDB_OPEN_ERROR = 2
    End Enum

    ' Area-code/postal directory. Each Find* lists one level (県, 市区町村, 町域, 区域) under the given
    ' code; kbn 1 keeps only the places whose phone prefixes match tel, kbn 0 lists them all.
    ' part True (the callers' flag) also accepts a tel shorter than the prefix.
    ' The *GetInfo methods read the i-th (0-based) hit; khKbn is "1" (general address) for every row.
    Public Class ZipDB
        Private db As DirFile
        Private hits As New List(Of String())

        Public Function Open() As TdbOpenStatus
            Return CType(DirFile.Open(db), TdbOpenStatus)
        End Function

        Public Function FindKen(ByVal tel As String, ByVal part As Boolean, ByVal kbn As Integer) As Integer
            hits.Clear()
            For Each k As String() In db.All("K")
                If kbn = 0 OrElse db.KenMatches(k, tel, part) Then hits.Add(k)
            Next
            Return hits.Count
        End Function

        Public Sub KenGetInfo(ByVal index As Integer, ByRef kenCd As String, ByRef khKbn As String, ByRef kenName As String)
            kenCd = hits(index)(1) : khKbn = "1" : kenName = DirFile.F(hits(index), 2)
        End Sub

        Public Function FindCity(ByVal tel As String, ByVal part As Boolean, ByVal kenCd As Decimal, ByVal kbn As Integer) As Integer
            hits.Clear()
            For Each c As String() In db.All("C")
                If DirFile.SameCode(DirFile.F(c, 2), kenCd) AndAlso (kbn = 0 OrElse db.CityMatches(c, tel, part)) Then hits.Add(c)
            Next
            Return hits.Count
        End Function

        Public Sub CityGetInfo(ByVal index As Integer, ByRef ctkCd As String, ByRef khKbn As String, ByRef ctkNameKanji As String)
            Dim c As String() = hits(index)
            ctkCd = c(1) : khKbn = "1" : ctkNameKanji = DirFile.F(c, 4) & DirFile.F(c, 5)
        End Sub

        Public Function FindTown(ByVal tel As String, ByVal part As Boolean, ByVal cityCd As Decimal, ByVal kbn As Integer) As Integer
            hits.Clear()
            For Each t As String() In db.All("T")
                If DirFile.SameCode(DirFile.F(t, 2), cityCd) AndAlso (kbn = 0 OrElse db.TownMatches(t, tel, part)) Then hits.Add(t)
            Next
            Return hits.Count
        End Function

        Public Sub TownGetInfo(ByVal index As Integer, ByRef twnCd As String, ByRef khKbn As String, ByRef ctkCd As String, ByRef ytkNameKanji As String, ByRef yubin5 As String)
            Dim t As String() = hits(index)
            twnCd = t(1) : khKbn = "1" : ctkCd = DirFile.F(t, 2)
            ytkNameKanji = DirFile.F(t, 3) : yubin5 = DirFile.F(t, 4)
        End Sub

        ' The 区域 (blocks, offices) of the town named townName in city cityCd, each with its own zip.
        Public Function FindArea(ByVal tel As String, ByVal part As Boolean, ByVal townName As String, ByVal cityCd As Decimal, ByVal kbn As Integer) As Integer
            hits.Clear()
            For Each a As String() In db.All("A")
                Dim t As String() = db.Find("T", DirFile.F(a, 2))
                If t IsNot Nothing AndAlso DirFile.F(t, 3) = townName AndAlso DirFile.SameCode(DirFile.F(t, 2), cityCd) _
                   AndAlso (kbn = 0 OrElse db.TownMatches(t, tel, part)) Then hits.Add(a)
            Next
            Return hits.Count
        End Function

        Public Sub AreaGetInfo(ByVal index As Integer, ByRef areaGroupCd As String, ByRef areaAlpha As String, ByRef areaJisNum As String)
            Dim a As String() = hits(index)
            areaGroupCd = a(1) : areaAlpha = DirFile.F(a, 3) : areaJisNum = DirFile.F(a, 4)
        End Sub

        Public Sub Close()
            db = Nothing
            hits.Clear()
        End Sub
    End Class
End Namespace
