' Stand-in for the DataWindow library's layout and printing: lays an object's bands out (grid, report, freeform, label),
' draws them and the pages of the preview, and prints the pages through System.Drawing.Printing (DataWindowControl and DataStore).
' Layout attributes read from the definition (pixels at 96 dpi): x, y, width, height, band (header|detail|header.n|trailer.n|
' summary|footer; default detail), visible, header/tag, format, edit, text; <dw label.across= label.down= label.width= label.height=>.
' A page holds PageRows() rows, so Describe's page()/pagecount()/LastRowOnPage agree with what prints.
Namespace Sybase.DataWindow
    ' one object placed in a band; Text is fixed text (labels, headings), Nothing for an item value
    Friend Class DwCell
        Friend O As DwObj, R As Rectangle, Text As String
    End Class
    Friend Class DwBand
        Friend H As Integer
        Friend ReadOnly Cells As New List(Of DwCell)
    End Class
    Friend Structure DwHit
        Friend R As Rectangle, Row As Integer, O As DwObj
    End Structure

    Friend Class DwLayout
        Friend Pres As String, LineH As Integer, W As Integer, Across As Integer = 1, Grid As Boolean
        Friend ReadOnly Bands As New Dictionary(Of String, DwBand)
        Friend ReadOnly Lines As New List(Of KeyValuePair(Of String, Integer)) ' band, row
        Friend ReadOnly LineY As New List(Of Integer), RowLine As New Dictionary(Of Integer, Integer)
        Friend Height As Integer, Font As Font = DwFont, Clip As StringFormatFlags ' printing: a point-size font, no clipping (libgdiplus)
        Private Shared _font As Font

        ' a font that shows Japanese
        Friend Shared ReadOnly Property DwFont As Font
            Get
                If _font Is Nothing Then
                    Dim have As New HashSet(Of String)(New Drawing.Text.InstalledFontCollection().Families.Select(Function(f) f.Name))
                    Dim fam As String = {"MS UI Gothic", "Noto Sans CJK JP", "IPAGothic", "VL Gothic"}.FirstOrDefault(Function(n) have.Contains(n))
                    ' Every object is drawn in this one 12-pixel font, so font attributes in the
                    ' definition change nothing on screen, unlike the DataWindow, which draws each
                    ' object in its own font.
                    _font = New Font(If(fam, FontFamily.GenericSansSerif.Name), 12.0F, GraphicsUnit.Pixel)
                End If
                Return _font
            End Get
        End Property
        Friend Shared Function TextW(s As String) As Integer
            Static g As Graphics = Graphics.FromImage(New Bitmap(1, 1))
            Return CInt(g.MeasureString(If(s, ""), DwFont).Width * 1.1) + 2
        End Function
        Friend Shared Function Editable(o As DwObj, pres As String) As Boolean
            Return o IsNot Nothing AndAlso o.Kind = "column" AndAlso o.Flag("visible", True) AndAlso Not o.Flag("protect") AndAlso
                o.Attr("taborder", "1") <> "0" AndAlso pres <> "report" AndAlso pres <> "label"
        End Function
        Private Shared Function Num(o As DwObj, a As String, dflt As Integer) As Integer
            Dim s As String = o.Attr(a)
            Return If(String.IsNullOrEmpty(s), dflt, CInt(Val(s)))
        End Function
        Private Shared Function BandOf(o As DwObj) As String
            Return o.Attr("band", "detail").ToLower()
        End Function

        Friend Shared Function Build(d As DwData) As DwLayout
            Dim L As New DwLayout, df As DwDef = d.Def, cw As Integer = TextW("0000000000") \ 10
            L.LineH = DwFont.Height + 8
            L.Pres = d.Describe("DataWindow.presentation").ToLower()
            L.Grid = L.Pres = "grid"
            Dim objs As List(Of DwObj) = df.Objs.Values.Where(Function(o) o.Flag("visible", True)).ToList()
            Dim used As New HashSet(Of DwObj)
            Dim det As New DwBand, hdr As New DwBand, x As Integer = 0, y As Integer = 0
            Dim deflt = Function(o As DwObj, wide As Integer) As Integer
                            Dim t As String = o.Attr("coltype", "char(10)").ToLower()
                            If o.Kind = "button" Then Return TextW(o.Attr("text")) + 16
                            If o.Attr("edit", "") = "dddw" OrElse o.Attr("edit", "") = "ddlb" Then Return Math.Max(wide * 3, 120)
                            If t.StartsWith("char") OrElse t.StartsWith("varchar") Then Return Math.Max(4, Math.Min(wide, CInt(Val(t.Substring(t.IndexOf("("c) + 1))))) * cw + 8
                            Return If(t.StartsWith("datetime"), 19, If(t.StartsWith("date"), 11, 12)) * cw + 8
                        End Function
            ' the label of a column: its "<name>_t" text object, else header, tag or name
            Dim label = Function(o As DwObj) As DwObj
                            Dim t As DwObj = Nothing
                            If df.Objs.TryGetValue(o.Name & "_t", t) AndAlso t.Kind = "text" Then used.Add(t) : Return t
                            Return Nothing
                        End Function
            Dim labelText = Function(o As DwObj, t As DwObj) As String
                                If o.Kind = "button" Then Return ""
                                Return If(t IsNot Nothing, t.Attr("text", ""), o.Attr("header", If(o.Kind = "column", o.Attr("tag", o.Name), "")))
                            End Function
            Dim fields As List(Of DwObj) = objs.Where(Function(o) BandOf(o) = "detail" AndAlso o.Kind <> "text").ToList()
            If L.Pres = "freeform" OrElse L.Pres = "label" Then
                Dim lw As Integer = 0
                If L.Pres = "freeform" Then lw = fields.Select(Function(o) TextW(labelText(o, label(o)))).DefaultIfEmpty(0).Max() + 8
                y = 8
                For Each o As DwObj In fields
                    Dim t As DwObj = label(o), w As Integer = Num(o, "width", deflt(o, 40)), h As Integer = Num(o, "height", L.LineH)
                    Dim r As New Rectangle(Num(o, "x", 8 + If(lw > 0, lw + 8, 0)), Num(o, "y", y), w, h)
                    If Not o.A.ContainsKey("y") Then y += h + 6
                    If lw > 0 AndAlso o.Kind <> "button" Then
                        Dim lt As String = labelText(o, t)
                        Dim lr As New Rectangle(r.X - lw - 8, r.Y, lw, L.LineH)
                        If t IsNot Nothing AndAlso t.A.ContainsKey("x") Then lr = New Rectangle(Num(t, "x", 0), Num(t, "y", r.Y), Num(t, "width", TextW(lt) + 4), L.LineH)
                        det.Cells.Add(New DwCell With {.R = lr, .Text = lt})
                    End If
                    det.Cells.Add(New DwCell With {.O = o, .R = r})
                Next
            Else
                For Each o As DwObj In fields
                    Dim ht As String = labelText(o, label(o)), w As Integer = Num(o, "width", Math.Max(deflt(o, 30), TextW(ht) + 8))
                    x = Num(o, "x", x)
                    hdr.Cells.Add(New DwCell With {.O = o, .R = New Rectangle(x, 0, w, L.LineH), .Text = ht})
                    det.Cells.Add(New DwCell With {.O = o, .R = New Rectangle(x, 0, w, Num(o, "height", L.LineH))})
                    x += w
                Next
                If L.Pres <> "grid" Then hdr.Cells.ForEach(Sub(c) c.O = Nothing)
            End If
            ' other objects of each band: at their x/y, else under the column their expression names, else left to right
            For Each o As DwObj In objs
                If used.Contains(o) OrElse (BandOf(o) = "detail" AndAlso o.Kind <> "text") Then Continue For
                Dim bn As String = BandOf(o), b As DwBand = Nothing
                If bn = "header" Then
                    b = hdr
                ElseIf bn = "detail" Then
                    b = det
                ElseIf Not L.Bands.TryGetValue(bn, b) Then
                    b = New DwBand : L.Bands(bn) = b
                End If
                Dim tx As String = If(o.Kind = "text", o.Attr("text", ""), Nothing)
                Dim r As New Rectangle(Num(o, "x", -1), Num(o, "y", -1), Num(o, "width", If(tx Is Nothing, 12 * cw, TextW(tx) + 8)), Num(o, "height", L.LineH))
                If r.X < 0 AndAlso o.Kind = "compute" Then
                    Dim under As DwCell = det.Cells.FirstOrDefault(Function(c) c.O IsNot Nothing AndAlso c.O.Kind = "column" AndAlso
                        Text.RegularExpressions.Regex.IsMatch(o.Attr("expr", ""), "\b" & c.O.Name & "\b", Text.RegularExpressions.RegexOptions.IgnoreCase))
                    If under IsNot Nothing Then r.X = under.R.X : r.Width = under.R.Width
                End If
                If r.X < 0 Then r.X = If(b.Cells.Count = 0 OrElse b Is hdr, 4, b.Cells.Max(Function(c) c.R.Right) + 8)
                If r.Y < 0 Then r.Y = If(b Is hdr, -L.LineH, 0)
                b.Cells.Add(New DwCell With {.O = o, .R = r, .Text = tx})
            Next
            ' a title row of the header band goes above the column headings
            If hdr.Cells.Any(Function(c) c.R.Y < 0) Then
                Dim titled As New List(Of DwCell)
                For Each c As DwCell In hdr.Cells
                    If c.R.Y < 0 Then
                        c.R.Y = 2
                        If titled.Count > 0 Then c.R.X = titled.Max(Function(t) t.R.Right) + 8
                        titled.Add(c)
                    ElseIf c.O Is Nothing OrElse c.O.Kind <> "text" Then
                        c.R.Y += L.LineH + 4
                    End If
                Next
            End If
            L.Bands("header") = hdr : L.Bands("detail") = det
            For Each b As DwBand In L.Bands.Values
                b.H = b.Cells.Select(Function(c) c.R.Bottom).DefaultIfEmpty(0).Max() + If(L.Pres = "freeform" OrElse L.Pres = "label" OrElse (b IsNot det AndAlso b IsNot hdr), 4, 0)
            Next
            det.H = Math.Max(det.H, If(L.Grid OrElse L.Pres = "report", L.LineH, 8))
            If L.Pres = "label" Then
                L.Across = Math.Max(1, CInt(Val(df.Prop("DataWindow.label.across", "1"))))
                det.H = Math.Max(det.H, CInt(Val(df.Prop("DataWindow.label.height", "0"))))
                Dim lw As Integer = Math.Max(det.Cells.Select(Function(c) c.R.Right).DefaultIfEmpty(0).Max() + 8, CInt(Val(df.Prop("DataWindow.label.width", "0"))))
                If d.RowsPerPage = 0 AndAlso df.Prop("DataWindow.rowsperpage") = "" Then d.RowsPerPage = L.Across * Math.Max(1, CInt(Val(df.Prop("DataWindow.label.down", "1"))))
                L.W = lw * L.Across
            Else
                L.W = L.Bands.Values.SelectMany(Function(b) b.Cells).Select(Function(c) c.R.Right).DefaultIfEmpty(0).Max() + 2
            End If
            L.BuildLines(d)
            Return L
        End Function

        ' group headers, detail rows, group trailers and the summary in order, with their tops
        Friend Sub BuildLines(d As DwData)
            Lines.Clear() : LineY.Clear() : RowLine.Clear()
            Dim n As Integer = d.RowCount, g As Integer = If(Pres = "label", 0, d.Def.Groups.Count)
            Dim add = Sub(b As String, r As Integer)
                          If Not Bands.ContainsKey(b) Then Return
                          If b = "detail" Then RowLine(r) = Lines.Count
                          LineY.Add(Height) : Lines.Add(New KeyValuePair(Of String, Integer)(b, r)) : Height += Bands(b).H
                      End Sub
            Height = 0
            For r As Integer = 1 To n Step Across
                For lv As Integer = 1 To g
                    If r = 1 OrElse Not d.SameGroup(lv, r - 1, r) Then add("header." & lv, r)
                Next
                add("detail", r)
                For k As Integer = 1 To Across - 1
                    RowLine(r + k) = Lines.Count - 1
                Next
                For lv As Integer = g To 1 Step -1
                    If r = n OrElse Not d.SameGroup(lv, r, r + 1) Then add("trailer." & lv, r)
                Next
            Next
            If n > 0 Then add("summary", n)
        End Sub

        ' the text shown for an object in a row
        Friend Shared Function CellText(d As DwData, o As DwObj, row As Integer) As String
            Try
                Select Case o.Kind
                    Case "text", "button" : Return o.Attr("text", "")
                    Case "compute" : Return DwData.FormatValue(d.Value(row, o.Name), o.Attr("format"))
                End Select
                If row < 1 OrElse row > d.RowCount OrElse o.Attr("edit", "") = "checkbox" Then Return ""
                Return d.ItemText(row, o.Name)
            Catch ex As Exception
                Return ""
            End Try
        End Function
        ' display text -> data value of a drop-down (dddw child rows or ddlb values "text<tab>value/...")
        Friend Shared Function ListOf(d As DwData, o As DwObj) As List(Of KeyValuePair(Of String, String))
            Dim l As New List(Of KeyValuePair(Of String, String))
            If o.Attr("edit", "") = "dddw" Then
                Try
                    Dim c As DataWindowChild = d.GetChild(o.Name)
                    For r As Integer = 1 To c.RowCount
                        l.Add(New KeyValuePair(Of String, String)(DwData.FormatValue(c.Value(r, o.Attr("display")), Nothing), DwData.ToStr(c.Value(r, o.Attr("data")))))
                    Next
                Catch ex As Exception
                End Try
            Else
                For Each it As String In o.Attr("values", "").Split("/"c)
                    If it = "" Then Continue For
                    Dim p As String() = it.Split(ControlChars.Tab)
                    l.Add(New KeyValuePair(Of String, String)(p(0), p(p.Length - 1)))
                Next
            End If
            Return l
        End Function

        ' draws one band of a row with its top left at (x, y)
        Friend Sub DrawBand(g As Graphics, d As DwData, bn As String, row As Integer, x As Integer, y As Integer, sel As Boolean, hits As List(Of DwHit))
            Dim b As DwBand = Nothing
            If Not Bands.TryGetValue(bn, b) Then Return
            Dim f As Font = Font
            If sel Then g.FillRectangle(SystemBrushes.Highlight, x, y, W, b.H)
            Using sf As New StringFormat(StringFormatFlags.NoWrap Or Clip) With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter}
                For Each c As DwCell In b.Cells
                    Dim r As Rectangle = c.R : r.Offset(x, y)
                    Dim o As DwObj = c.O, head As Boolean = (bn = "header")
                    If hits IsNot Nothing Then hits.Add(New DwHit With {.R = r, .Row = If(head, 0, row), .O = o})
                    If o IsNot Nothing AndAlso o.Kind = "button" AndAlso Not head Then
                        ControlPaint.DrawButton(g, r, ButtonState.Normal)
                        g.DrawString(o.Attr("text", ""), f, Brushes.Black, r, New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
                        Continue For
                    End If
                    If o IsNot Nothing AndAlso Not head AndAlso o.Attr("edit", "") = "checkbox" AndAlso row >= 1 AndAlso row <= d.RowCount Then
                        Dim isOn As Boolean = If(DwData.Cmp(d.Value(row, o.Name), DwData.Conv(o, o.Attr("on", "1"))), 1) = 0
                        ControlPaint.DrawCheckBox(g, r.X + 2, r.Y + (r.Height - 13) \ 2, 13, 13, If(isOn, ButtonState.Checked, ButtonState.Normal))
                    Else
                        If head AndAlso Grid Then g.FillRectangle(SystemBrushes.Control, r)
                        sf.Alignment = If(o IsNot Nothing AndAlso Not head AndAlso o.Kind <> "text" AndAlso o.Type = 1, StringAlignment.Far, If(head AndAlso Grid, StringAlignment.Center, StringAlignment.Near))
                        Dim tr As New RectangleF(r.X + 2, r.Y, r.Width - 4, r.Height)
                        g.DrawString(If(c.Text, CellText(d, o, row)), f, If(sel, SystemBrushes.HighlightText, Brushes.Black), tr, sf)
                    End If
                    If (Grid AndAlso (head OrElse bn = "detail")) OrElse (Pres = "freeform" AndAlso o IsNot Nothing AndAlso o.Kind = "column") Then g.DrawRectangle(Pens.Silver, r.X, r.Y, r.Width - 1, r.Height - 1)
                Next
            End Using
        End Sub
    End Class

    Friend Module DwPrint
        ' paper size (96 dpi pixels): A4, the size of the program's objects, and Orientation (1 landscape)
        Friend Function PageSize(d As DwData) As Size
            ' A4 is the only paper here and only Orientation is read, while the DataWindow control
            ' also honors DataWindow.Print.Paper.Size.
            Dim s As New Size(794, 1123)
            If d.Describe("DataWindow.Print.Orientation") = "1" Then s = New Size(s.Height, s.Width)
            Return s
        End Function

        ' draws page p (1-based) at 96 dpi pixels with 0.4 inch margins, shrunk to fit
        Friend Sub DrawPage(g As Graphics, d As DwData, L As DwLayout, p As Integer, hits As List(Of DwHit), ps As Size)
            ' The margins are fixed at 38 pixels whatever the DataWindow.Print.Margin properties
            ' say, which the DataWindow itself applies.
            Dim m As Integer = 38, pr As Integer = d.PageRows()
            Dim r1 As Integer = d.PageFirst(p), r2 As Integer = d.PageLast(p)
            Dim st As Drawing2D.GraphicsState = g.Save()
            g.TranslateTransform(m, m)
            Dim aw As Single = ps.Width - 2 * m, ah As Single = ps.Height - 2 * m
            If L.Pres = "label" Then
                Dim down As Integer = Math.Max(1, CInt(Math.Ceiling(pr / L.Across))), cw As Single = aw / L.Across, ch As Single = ah / down
                Dim sc As Single = Math.Min(1.0F, Math.Min(cw * L.Across / L.W, ch / L.Bands("detail").H))
                For r As Integer = r1 To r2
                    Dim k As Integer = r - r1, s2 As Drawing2D.GraphicsState = g.Save()
                    g.TranslateTransform((k Mod L.Across) * cw, (k \ L.Across) * ch) : g.ScaleTransform(sc, sc)
                    L.DrawBand(g, d, "detail", r, 0, 0, False, Nothing)
                    g.Restore(s2)
                Next
                g.Restore(st) : Return
            End If
            Dim lines As List(Of Integer) = Enumerable.Range(0, L.Lines.Count).Where(Function(i) L.Lines(i).Value >= r1 AndAlso L.Lines(i).Value <= r2).ToList()
            Dim hh As Integer = L.Bands("header").H, fb As DwBand = Nothing, fh As Integer = If(L.Bands.TryGetValue("footer", fb), fb.H, 0)
            Dim h As Integer = hh + fh + lines.Sum(Function(i) L.Bands(L.Lines(i).Key).H)
            Dim s As Single = Math.Min(1.0F, Math.Min(aw / Math.Max(1, L.W), ah / Math.Max(1, h)))
            g.ScaleTransform(s, s)
            Dim y As Integer = 0, sc2 = Function(rc As Rectangle) New Rectangle(CInt(m + rc.X * s), CInt(m + rc.Y * s), CInt(rc.Width * s), CInt(rc.Height * s))
            Dim local As New List(Of DwHit)
            L.DrawBand(g, d, "header", r1, 0, 0, False, Nothing) : y = hh
            For Each i As Integer In lines
                L.DrawBand(g, d, L.Lines(i).Key, L.Lines(i).Value, 0, y, False, local) : y += L.Bands(L.Lines(i).Key).H
            Next
            If fh > 0 Then L.DrawBand(g, d, "footer", r1, 0, CInt(ah / s) - fh, False, Nothing)
            If hits IsNot Nothing Then hits.AddRange(local.Select(Function(x) New DwHit With {.R = sc2(x.R), .Row = x.Row, .O = x.O}))
            g.Restore(st)
        End Sub

        ' the pages to print: Page.Range ("", "3", "2-5", "1,3-4"), each Copies times, collated or not
        Friend Function PageList(d As DwData) As List(Of Integer)
            Dim n As Integer = d.PageCount(), l As New List(Of Integer)
            Dim rng As String = d.Describe("DataWindow.Print.Page.Range").Trim()
            If rng = "" OrElse rng = "!" Then rng = "1-" & n
            For Each part As String In rng.Split(","c)
                Dim ab As String() = part.Split("-"c)
                Dim a As Integer = CInt(Val(ab(0))), b As Integer = If(ab.Length > 1, If(ab(1).Trim() = "", n, CInt(Val(ab(1)))), a)
                For p As Integer = Math.Max(1, a) To Math.Min(n, b)
                    l.Add(p)
                Next
            Next
            Dim copies As Integer = Math.Max(1, CInt(Val(d.Describe("DataWindow.Print.Copies"))))
            Dim coll As Boolean = d.Describe("DataWindow.Print.Collate").ToLower() <> "no"
            Dim res As New List(Of Integer)
            If coll Then
                For c As Integer = 1 To copies : res.AddRange(l) : Next
            Else
                For Each p As Integer In l : res.AddRange(Enumerable.Repeat(p, copies)) : Next
            End If
            Return res
        End Function

        ''' <summary>
        ''' showCancelDialog is ignored here, while the DataWindow Print method shows a cancel
        ''' dialog when it is true.
        ''' </summary>
        Friend Sub PrintPages(d As DwData, showCancelDialog As Boolean)
            If d.Def Is Nothing Then Return
            Dim L As DwLayout = DwLayout.Build(d), pages As List(Of Integer) = PageList(d), i As Integer = 0
            If pages.Count = 0 Then Return
            L.Font = New Font(DwLayout.DwFont.FontFamily, 9.0F, GraphicsUnit.Point) : L.Clip = StringFormatFlags.NoClip
            Using doc As New Drawing.Printing.PrintDocument
                Dim pn As String = d.Describe("DataWindow.Print.PrinterName").Trim()
                ' an unknown name keeps the default printer (Mono throws on setting one, so it is looked up first)
                If Drawing.Printing.PrinterSettings.InstalledPrinters.Cast(Of String)().Contains(pn) Then doc.PrinterSettings.PrinterName = pn
                Dim ps As Size = PageSize(d), land As Boolean = ps.Width > ps.Height
                ' A4 is asked of the printer in every case, not the paper size set by
                ' DataWindow.Print.Paper.Size.
                Dim want As String = "A4"
                For Each z As Drawing.Printing.PaperSize In doc.PrinterSettings.PaperSizes
                    If z.PaperName = want OrElse z.PaperName = want & " (JIS)" OrElse z.Kind.ToString() = want Then doc.DefaultPageSettings.PaperSize = z : Exit For
                Next
                doc.DefaultPageSettings.Landscape = land
                doc.DocumentName = d.DataWindowObject
                doc.PrintController = New Drawing.Printing.StandardPrintController
                AddHandler doc.PrintPage, Sub(s As Object, e As Drawing.Printing.PrintPageEventArgs)
                                              e.Graphics.PageUnit = GraphicsUnit.Point
                                              e.Graphics.ResetTransform() : e.Graphics.ScaleTransform(0.75F, 0.75F) ' Mono hands each page the same Graphics
                                              Dim pb As Size = e.PageBounds.Size ' Mono reports a landscape page unrotated
                                              If e.PageSettings.Landscape AndAlso pb.Width < pb.Height Then pb = New Size(pb.Height, pb.Width)
                                              DrawPage(e.Graphics, d, L, pages(i), Nothing, New Size(CInt(pb.Width * 0.96), CInt(pb.Height * 0.96)))
                                              i += 1
                                              e.HasMorePages = i < pages.Count
                                          End Sub
                doc.Print()
            End Using
        End Sub
    End Module

    Partial Public Class DataStore
        Private Sub PrintHook(showCancelDialog As Boolean)
            DwPrint.PrintPages(Me, showCancelDialog)
        End Sub
    End Class
End Namespace
