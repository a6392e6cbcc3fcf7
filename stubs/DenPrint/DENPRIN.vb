' Stand-in for the COM slip printer DENPRINT.DENPRIN: prints the slip's fields plainly (no carrier layout)
' through System.Drawing.Printing. Mono's CreateObject finds it by its ProgId attribute.
Option Strict On
Imports System.Collections.Generic
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

<ProgId("DENPRINT.DENPRIN")> Public Class DENPRIN
    Public yoteituki, yoteihi, hin2, kosu2, soryo, denban, kouza As String

    ' Paper sizes as tab-separated rows "paperno<TAB>papername"; paperno is the 1-based index in PaperSizes.
    Public Function getpapersize(ByVal printername As String, ByVal printerport As String) As String
        Dim ps As PrinterSettings = Settings(printername)
        If ps Is Nothing Then Return ""
        Dim sb As New System.Text.StringBuilder
        For i As Integer = 0 To ps.PaperSizes.Count - 1
            If ps.PaperSizes(i).Width > 0 Then sb.Append(i + 1).Append(vbTab).Append(ps.PaperSizes(i).PaperName).Append(vbCrLf)
        Next
        Return sb.ToString
    End Function

    ' f() holds the 31 text arguments in DenPrint.vb's order. Margins are in millimetres.
    Public Function DenpyoPrint(ByVal dentype As Short, ByVal printer As String, ByVal paperno As Short, ByVal maisu As String, _
                                ByVal left As Short, ByVal top As Short, ByVal ParamArray f() As String) As String
        Dim ps As PrinterSettings = Settings(printer)
        If ps Is Nothing Then Return "プリンタ「" & printer & "」が見つかりません。"
        Dim lines As New List(Of String()) From {New String() {"伝票種別", dentype.ToString}}
        Dim add = Sub(l As String, v As String)
                      If l <> "" AndAlso v IsNot Nothing AndAlso v.Trim <> "" Then lines.Add({l, v})
                  End Sub
        Dim who() As String = If(dentype >= 51 AndAlso dentype <= 55, {"宛先", ""}, {"依頼主", "届け先"})
        Dim k() As String = Split("ID,氏名,〒,住所1,住所2,屋号,TEL", ",")
        For i As Integer = 0 To 13
            add(who(i \ 7) & k(i Mod 7), f(i))
        Next
        k = Split("記事,品名,個数,重量,,,,LCD,RCD,規格,単価,,代表者,会社名,会社〒,会社住所,会社TEL", ",")
        For i As Integer = 14 To 30
            add(k(i - 14), f(i))
        Next
        add("希望日", If((f(18) & f(19) & f(20)).Trim = "", "", f(18) & "/" & f(19) & "/" & f(20)))
        add("発送予定日", If((yoteituki & yoteihi).Trim = "", "", yoteituki & "/" & yoteihi))
        add("品名2", hin2) : add("個数2", kosu2) : add("送料", soryo) : add("伝票番号", denban) : add("口座番号", kouza)

        Dim doc As New PrintDocument
        doc.PrinterSettings = ps
        doc.DocumentName = "denpyo" & dentype
        If paperno >= 1 AndAlso paperno <= ps.PaperSizes.Count Then doc.DefaultPageSettings.PaperSize = ps.PaperSizes(paperno - 1)
        Dim copies As Integer = Math.Max(1, CInt(Val(maisu))), page As Integer = 0
        AddHandler doc.PrintPage, Sub(s As Object, e As PrintPageEventArgs)
                                      ' In points, fonts in World units: Mono places and sizes text right only so. The text shrinks to fit small slips.
                                      e.Graphics.PageUnit = GraphicsUnit.Point
                                      Dim x As Single = left * 72 / 25.4F, y As Single = top * 72 / 25.4F
                                      Dim lh As Single = Math.Max(6, Math.Min(14, (e.PageBounds.Height * 0.72F - y - 14) / lines.Count))
                                      Using fnt As New Font("Noto Sans CJK JP", lh / 1.4F, GraphicsUnit.World)
                                          ' Label and value are drawn apart: digits drawn after a CJK label lose their text (pdftotext) in the PDF.
                                          For i As Integer = 0 To lines.Count - 1
                                              e.Graphics.DrawString(lines(i)(0), fnt, Brushes.Black, x, y + i * lh)
                                              e.Graphics.DrawString(lines(i)(1), fnt, Brushes.Black, x + lh * 5, y + i * lh)
                                          Next
                                      End Using
                                      page += 1
                                      e.HasMorePages = page < copies
                                  End Sub
        Try
            doc.Print()
        Catch ex As Exception
            Return ex.Message
        End Try
        Return "ok"
    End Function

    ' Mono throws on an unknown PrinterName, so the name is checked against the installed printers first.
    Private Shared Function Settings(ByVal name As String) As PrinterSettings
        For Each p As String In PrinterSettings.InstalledPrinters
            If p = name Then Return New PrinterSettings With {.PrinterName = name}
        Next
        Return Nothing
    End Function
End Class
