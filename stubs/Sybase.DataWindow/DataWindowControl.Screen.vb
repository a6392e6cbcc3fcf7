' Stand-in for the DataWindow control's screen side: draws the rows (or the print preview pages), edits the current cell in
' place (text box, drop-down list, check box), and raises the item, row, key, mouse and button events the forms handle.
Namespace Sybase.DataWindow
    ' the in-place text editor; reading Text first follows the current cell (so ItemFocusChanged handlers see the new cell)
    Friend Class DwEditBox
        Inherits TextBox
        Friend Owner As DataWindowControl
        Public Overrides Property Text As String
            Get
                If Owner IsNot Nothing Then Owner.SyncCell()
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
            End Set
        End Property
        Protected Overrides Function IsInputKey(k As Keys) As Boolean
            Return DataWindowControl.IsDwKey(k) OrElse MyBase.IsInputKey(k)
        End Function
    End Class
    Friend Class DwEditCombo
        Inherits ComboBox
        Protected Overrides Function IsInputKey(k As Keys) As Boolean
            Return (k And Keys.KeyCode) = Keys.Tab OrElse (k And Keys.KeyCode) = Keys.Enter OrElse MyBase.IsInputKey(k)
        End Function
    End Class

    Partial Public Class DataWindowControl
        Private WithEvents _box As DwEditBox, _combo As DwEditCombo, _vs As VScrollBar, _hs As HScrollBar
        Private _lay As DwLayout, _hits As New List(Of DwHit), _list As List(Of KeyValuePair(Of String, String))
        Private _edRow, _edCol, _page As Integer, _dirty, _loading, _syncing, _moving, _inKey, _wasPreview, _hooked, _stale As Boolean, _downAt As Date, _edObj As DwRow, _hsp As String = "0"

        Friend Shared Function IsDwKey(k As Keys) As Boolean
            Select Case k And Keys.KeyCode
                Case Keys.Tab, Keys.Enter, Keys.Up, Keys.Down, Keys.PageUp, Keys.PageDown, Keys.Escape : Return True
            End Select
            Return False
        End Function
        Protected Overrides Function IsInputKey(k As Keys) As Boolean
            Return IsDwKey(k) OrElse MyBase.IsInputKey(k)
        End Function

        Private Sub EnsureUi()
            If _box IsNot Nothing Then Return
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.Selectable, True)
            _box = New DwEditBox With {.Owner = Me, .Visible = False, .BorderStyle = Windows.Forms.BorderStyle.None, .Font = DwLayout.DwFont}
            _combo = New DwEditCombo With {.Visible = False, .Font = DwLayout.DwFont, .DropDownStyle = ComboBoxStyle.DropDown}
            _vs = New VScrollBar With {.Visible = False} : _hs = New HScrollBar With {.Visible = False}
            Controls.AddRange(New Control() {_box, _combo, _vs, _hs})
            CurrentEdit.Box = _box
        End Sub
        ' MoveToRow/MoveToColumn and data changes invalidate: the editor follows at once
        Protected Overrides Sub OnInvalidated(e As InvalidateEventArgs)
            MyBase.OnInvalidated(e)
            SyncCell()
        End Sub
        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            EnsureUi()
            MyBase.OnHandleCreated(e)
        End Sub

        Private ReadOnly Property Preview As Boolean
            Get
                Dim v As String = Dw.Describe("DataWindow.Print.Preview").ToLower()
                Return v = "yes" OrElse v = "1" OrElse v = "true"
            End Get
        End Property
        Private ReadOnly Property Zoom As Single
            Get
                Dim z As Double = Val(Dw.Describe("DataWindow.Print.Preview.Zoom"))
                Return CSng(If(z <= 0, 1, Math.Max(0.1, Math.Min(z / 100, 10))))
            End Get
        End Property
        Private Function Lay() As DwLayout
            If Not _hooked Then _hooked = True : AddHandler Dw.Changed, AddressOf DwChanged : AddHandler Dw.RowChanged, AddressOf SyncCell
            If _lay Is Nothing AndAlso Dw.Def IsNot Nothing Then _lay = DwLayout.Build(Dw)
            Return _lay
        End Function
        Private Function EdObj() As DwObj
            If Dw.Def Is Nothing OrElse _edCol < 1 OrElse _edCol > Dw.Def.Cols.Count Then Return Nothing
            Return Dw.Def.Cols(_edCol - 1)
        End Function
        Private Function CanEdit(o As DwObj) As Boolean
            Return Lay() IsNot Nothing AndAlso Not Preview AndAlso DwLayout.Editable(o, _lay.Pres)
        End Function

        ' data, definition or properties changed
        Private Sub DwChanged()
            _lay = Nothing
            Dim pv As Boolean = Preview
            If pv <> _wasPreview Then _wasPreview = pv : _page = 1 : If _vs IsNot Nothing Then _vs.Value = 0
            Dim hp As String = Dw.Describe("DataWindow.HorizontalScrollPosition")
            If hp <> _hsp AndAlso _hs IsNot Nothing Then _hsp = hp : _hs.Value = Math.Max(0, Math.Min(CInt(Val(hp)), _hs.Maximum))
            _stale = True : Invalidate()
        End Sub

        ' follows the current cell (row object and column): an edit left open on the old cell goes into the buffer first
        Friend Sub SyncCell()
            If _syncing OrElse _box Is Nothing Then Return
            Dim row As Integer = Dw.CurrentRow, col As Integer = If(Dw.Def Is Nothing, 0, Dw.CurCol)
            Dim ro As DwRow = If(row >= 1, Dw.B.Primary(row - 1), Nothing), moved As Boolean = ro IsNot _edObj OrElse col <> _edCol
            _edRow = row
            If Not moved AndAlso Not _stale Then Return
            _syncing = True
            Try
                Dim o As DwObj = EdObj(), i As Integer = Dw.B.Primary.IndexOf(_edObj)
                If moved AndAlso _dirty AndAlso o IsNot Nothing AndAlso i >= 0 Then ApplyEditText(i + 1, o.Name, EditorValue())
                If _edCol = 0 AndAlso col > 0 AndAlso Not CanEdit(Dw.Def.Cols(col - 1)) AndAlso TabCols().Count > 0 Then col = TabCols()(0) : Dw.CurCol = col
                _stale = False : _edObj = ro : _edCol = col
                If moved OrElse Not _dirty Then _dirty = False : LoadEditor()
                If moved Then ScrollIntoView(row)
            Finally
                _syncing = False
            End Try
            Invalidate()
        End Sub

        Private Sub LoadEditor()
            If _box Is Nothing Then Return
            Dim o As DwObj = EdObj(), st As String = If(o Is Nothing, "", o.Attr("edit", "edit"))
            _loading = True
            _box.Text = "" : _list = Nothing
            If o IsNot Nothing AndAlso _edRow >= 1 AndAlso _edRow <= RowCount Then
                Dim v As Object = Dw.ColValue(_edRow, o.Index)
                If st = "dddw" OrElse st = "ddlb" Then
                    FillList(o)
                    _combo.DropDownStyle = If(st = "ddlb", ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
                    Dim i As Integer = _list.FindIndex(Function(p) If(DwData.Cmp(DwData.Conv(o, p.Value), v), 1) = 0)
                    _combo.SelectedIndex = i
                    If i < 0 AndAlso st = "dddw" Then _combo.Text = DwData.FormatValue(v, Nothing)
                ElseIf st <> "checkbox" Then
                    _box.Text = If(v Is Nothing, "", If(TypeOf v Is Date, DwData.FormatValue(v, Nothing), DwData.ToStr(v)))
                    _box.TextAlign = If(o.Type = 1, HorizontalAlignment.Right, HorizontalAlignment.Left)
                End If
            End If
            _loading = False
            PlaceEditor()
        End Sub
        Private Sub FillList(o As DwObj)
            _list = DwLayout.ListOf(Dw, o)
            _combo.Items.Clear()
            _combo.Items.AddRange(_list.Select(Function(p) CObj(p.Key)).ToArray())
        End Sub
        ' the form may have added rows to the child since the editor was loaded
        Private Sub Combo_DropDown(sender As Object, e As EventArgs) Handles _combo.DropDown
            If _list Is Nothing OrElse EdObj() Is Nothing OrElse _loading Then Return
            Dim t As String = _combo.Text
            _loading = True : FillList(EdObj())
            _combo.SelectedIndex = _list.FindIndex(Function(p) p.Key = t)
            If _combo.SelectedIndex < 0 AndAlso _combo.DropDownStyle = ComboBoxStyle.DropDown Then _combo.Text = t
            _loading = False
        End Sub
        ' the data value of the open edit
        Private Function EditorValue() As String
            If _list Is Nothing Then Return _box.Text
            Dim i As Integer = If(_combo.SelectedIndex >= 0 AndAlso _combo.Text = _list(_combo.SelectedIndex).Key, _combo.SelectedIndex, _list.FindIndex(Function(p) p.Key = _combo.Text))
            If i >= 0 AndAlso EdObj().Attr("edit", "") = "dddw" Then
                Try
                    Dw.GetChild(EdObj().Name).SetCurrent(i + 1)
                Catch ex As Exception
                End Try
            End If
            Return If(i >= 0, _list(i).Value, _combo.Text)
        End Function
        Private Function Editor() As Control
            If _box Is Nothing OrElse Not CanEdit(EdObj()) OrElse EdObj().Attr("edit", "") = "checkbox" Then Return Nothing
            Return If(_list IsNot Nothing, CType(_combo, Control), _box)
        End Function

        ' the current cell's rectangle on screen (Nothing-like empty when not shown)
        Private Function CellRect(row As Integer, o As DwObj) As Rectangle
            Dim L As DwLayout = Lay(), li As Integer
            If L Is Nothing OrElse Preview OrElse o Is Nothing OrElse Not L.RowLine.TryGetValue(row, li) Then Return Rectangle.Empty
            Dim c As DwCell = L.Bands("detail").Cells.FirstOrDefault(Function(x) x.O Is o)
            If c Is Nothing Then Return Rectangle.Empty
            Dim v As Rectangle = View(), r As Rectangle = c.R
            r.Offset(v.X + Indent() - _hs.Value + If(L.Pres = "label", ((row - 1) Mod L.Across) * (L.W \ L.Across), 0), v.Y + L.Bands("header").H + L.LineY(li) - _vs.Value)
            Return r
        End Function
        Private Sub PlaceEditor()
            If _box Is Nothing Then Return
            Dim ed As Control = Editor(), r As Rectangle = If(ed Is Nothing, Rectangle.Empty, CellRect(_edRow, EdObj()))
            Dim top As Integer = View().Y + If(Lay() Is Nothing, 0, _lay.Bands("header").H)
            Dim ok As Boolean = ed IsNot Nothing AndAlso r.Width > 0 AndAlso r.Y >= top AndAlso r.Bottom <= View().Bottom
            If ok Then
                If ed Is _box Then r.Inflate(-2, -2) : r.Y += (r.Height - _box.PreferredHeight) \ 2 : r.Height = _box.PreferredHeight
                ed.Bounds = r
            End If
            Dim hadFocus As Boolean = ContainsFocus
            For Each c As Control In New Control() {_box, _combo}
                If c IsNot ed OrElse Not ok Then
                    If c.Visible Then c.Visible = False
                ElseIf Not c.Visible Then
                    c.Visible = True
                End If
            Next
            If ok AndAlso hadFocus AndAlso Not ed.Focused Then _moving = True : ed.Focus() : _moving = False
            If hadFocus AndAlso Not ok AndAlso Not Focused Then _moving = True : Focus() : _moving = False
        End Sub
        Private Sub AfterMove()
            SyncCell() : PlaceEditor()
            Dim ed As Control = Editor()
            If ed Is _box AndAlso _box.Visible Then _box.SelectAll()
            Invalidate()
        End Sub

        ' pushes the open edit into the buffer through ItemError/ItemChanged; False keeps the focus on the cell
        Private Function Commit() As Boolean
            SyncCell()
            Dim o As DwObj = EdObj()
            If Not _dirty OrElse o Is Nothing OrElse _edRow < 1 OrElse _edRow > RowCount Then _dirty = False : Return True
            Dim r As Integer = ApplyEditText(_edRow, o.Name, EditorValue())
            ' The warning is this stub's own text, not the DataWindow's own validation message.
            If r = 3 Then MessageBox.Show("'" & o.Attr("tag", o.Name) & "' の入力値が正しくありません。", "DataWindow", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            If r = 1 OrElse r = 3 Then
                Dim ed As Control = Editor()
                If ed IsNot Nothing AndAlso ed.Visible Then ed.Focus() : If ed Is _box Then _box.SelectAll()
                Return False
            End If
            _dirty = False : LoadEditor() : Invalidate()
            Return True
        End Function
        Private Sub AcceptTextHook(ByRef ok As Boolean)
            ok = Commit()
        End Sub

        Private Sub Edit_TextChanged(sender As Object, e As EventArgs) Handles _box.TextChanged, _combo.TextChanged
            If Not _loading Then _dirty = True
        End Sub
        Private Sub Combo_Picked(sender As Object, e As EventArgs) Handles _combo.SelectionChangeCommitted
            If _loading Then Return
            _combo.Text = _list(_combo.SelectedIndex).Key
            _dirty = True : Commit()
        End Sub
        Private Sub ToggleCheck()
            Dim o As DwObj = EdObj()
            If Not CanEdit(o) OrElse o.Attr("edit", "") <> "checkbox" OrElse _edRow < 1 Then Return
            Dim onv As String = o.Attr("on", "1"), isOn As Boolean = If(DwData.Cmp(Dw.ColValue(_edRow, o.Index), DwData.Conv(o, onv)), 1) = 0
            ApplyEditText(_edRow, o.Name, If(isOn, o.Attr("off", "0"), onv))
            Invalidate()
        End Sub

        ' editable columns in tab order
        Private Function TabCols() As List(Of Integer)
            If Lay() Is Nothing Then Return New List(Of Integer)
            Return Dw.Def.Cols.Where(Function(o) CanEdit(o)).OrderBy(Function(o) Val(o.Attr("taborder", "0"))).Select(Function(o) o.Index + 1).ToList()
        End Function
        Private Sub MoveCell(dRow As Integer, dTab As Integer)
            If Not Commit() Then Return
            Dim row As Integer = Dw.CurrentRow, cols As List(Of Integer) = TabCols(), col As Integer = Dw.CurCol
            If dTab <> 0 AndAlso cols.Count > 0 Then
                Dim i As Integer = cols.IndexOf(col) + dTab
                If i < 0 Then If row > 1 Then row -= 1 : i = cols.Count - 1 Else Return
                If i >= cols.Count Then If row < RowCount Then row += 1 : i = 0 Else Return
                col = cols(i)
            End If
            row = Math.Max(1, Math.Min(row + dRow, RowCount))
            If row <> Dw.CurrentRow AndAlso Not MoveToRow(row) Then Return
            MoveToColumn(col)
            AfterMove()
        End Sub

        ' keys from the editor or the control: DataWindowKeyDown, then KeyDown (function keys go to KeyDown only when
        ' nobody handles DataWindowKeyDown), then the control's own moves
        Private Sub DoKey(e As KeyEventArgs)
            RaiseDataWindowKeyDown(e)
            If e.Handled Then Return
            If Not (e.KeyCode >= Keys.F1 AndAlso e.KeyCode <= Keys.F24 AndAlso DataWindowKeyDownEvent IsNot Nothing) Then
                _inKey = True : OnKeyDown(e) : _inKey = False
            End If
            If e.Handled Then Return
            Dim inCombo As Boolean = _combo IsNot Nothing AndAlso _combo.Focused
            Select Case e.KeyCode
                Case Keys.Tab : MoveCell(0, If(e.Shift, -1, 1))
                Case Keys.Enter : Commit()
                Case Keys.Up : If Not inCombo Then MoveCell(-1, 0) Else Return
                Case Keys.Down : If Not inCombo Then MoveCell(1, 0) Else Return
                Case Keys.PageUp, Keys.PageDown
                    MoveCell(If(e.KeyCode = Keys.PageUp, -1, 1) * Math.Max(1, View().Height \ Math.Max(1, Lay().Bands("detail").H) - 1), 0)
                Case Keys.Escape : _dirty = False : LoadEditor()
                Case Keys.Space : If Focused Then ToggleCheck() Else Return
                Case Else : Return
            End Select
            e.Handled = True : e.SuppressKeyPress = True
        End Sub
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If _inKey Then MyBase.OnKeyDown(e) Else DoKey(e)
        End Sub
        Private Sub Edit_KeyDown(sender As Object, e As KeyEventArgs) Handles _box.KeyDown, _combo.KeyDown
            If (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down) AndAlso sender Is _combo AndAlso _combo.DroppedDown Then Return
            DoKey(e)
        End Sub

        ' focus: the control hands it to the editor; the editor's focus counts as the control's
        Protected Overrides Sub OnGotFocus(e As EventArgs)
            If _moving Then Return
            MyBase.OnGotFocus(e)
            AfterMove()
        End Sub
        Private Sub Edit_GotFocus(sender As Object, e As EventArgs) Handles _box.GotFocus, _combo.GotFocus
            If Not _moving Then MyBase.OnGotFocus(e)
        End Sub
        Private Sub Edit_Mouse(sender As Object, e As MouseEventArgs) Handles _box.MouseDown, _combo.MouseDown
            MouseRow = _edRow : MouseObj = EdObj()
            MyBase.OnMouseDown(e)
            ' a double click whose first click opened this editor counts as the control's
            If e.Clicks = 2 OrElse (Date.Now - _downAt).TotalMilliseconds <= SystemInformation.DoubleClickTime Then _downAt = Date.MinValue : OnDoubleClick(e)
        End Sub
        Private Sub Edit_Wheel(sender As Object, e As MouseEventArgs) Handles _box.MouseWheel
            OnMouseWheel(e)
        End Sub
        Private Sub Edit_Click(sender As Object, e As EventArgs) Handles _box.Click
            OnClick(e)
        End Sub

        Private Function HitAt(p As Point) As DwHit
            For i As Integer = _hits.Count - 1 To 0 Step -1
                If _hits(i).R.Contains(p) Then Return _hits(i)
            Next
            Return New DwHit
        End Function
        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            Dim h As DwHit = HitAt(e.Location)
            MouseRow = h.Row : MouseObj = h.O
            MyBase.OnMouseMove(e)
        End Sub
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Dim h As DwHit = HitAt(e.Location)
            MouseRow = h.Row : MouseObj = h.O : _downAt = Date.Now
            If Not ContainsFocus Then _moving = True : Focus() : _moving = False : MyBase.OnGotFocus(e)
            If h.Row > 0 AndAlso e.Button = MouseButtons.Left AndAlso Not Preview AndAlso Commit() AndAlso (h.Row = Dw.CurrentRow OrElse MoveToRow(h.Row)) Then
                If CanEdit(h.O) Then MoveToColumn(h.O.Index + 1)
                AfterMove()
                If CanEdit(h.O) AndAlso h.O.Attr("edit", "") = "checkbox" Then ToggleCheck()
            End If
            If h.Row > 0 AndAlso h.O IsNot Nothing AndAlso h.O.Kind = "button" Then RaiseButtonClicked(h.Row, h.O.Name)
            MyBase.OnMouseDown(e)
        End Sub
        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            If _vs IsNot Nothing AndAlso _vs.Visible Then SetScroll(_vs, _vs.Value - Math.Sign(e.Delta) * 3 * _vs.SmallChange)
            MyBase.OnMouseWheel(e)
        End Sub

        ' ---- scrolling
        Private Sub SetScroll(sb As ScrollBar, v As Integer)
            sb.Value = Math.Max(0, Math.Min(v, sb.Maximum - sb.LargeChange + 1))
            PlaceEditor() : Invalidate()
        End Sub
        Private Sub Scrolled(sender As Object, e As ScrollEventArgs) Handles _vs.Scroll, _hs.Scroll
            If sender Is _hs Then _hsp = e.NewValue.ToString() : Dw.Def.Props("DataWindow.HorizontalScrollPosition") = _hsp
            PlaceEditor() : Invalidate()
        End Sub
        Private Sub ScrollIntoView(row As Integer)
            Dim L As DwLayout = Lay(), li As Integer
            If L Is Nothing OrElse Preview OrElse Not L.RowLine.TryGetValue(row, li) Then Return
            UpdateScrollBars()
            Dim vh As Integer = View().Height - L.Bands("header").H, y As Integer = L.LineY(li), h As Integer = L.Bands("detail").H
            If y < _vs.Value Then
                SetScroll(_vs, y)
            ElseIf y + h > _vs.Value + vh Then
                SetScroll(_vs, y + h - vh)
            End If
        End Sub
        Private Sub ScrollHook(action As ScrollAction)
            If Lay() Is Nothing Then Return
            Dim a As Integer = CInt(action)
            If Preview Then
                _page = Math.Max(1, Math.Min(Dw.PageCount(), If(a = 1324, 1, If(a = 1326, Dw.PageCount(), _page + If(a = 1318, 1, If(a = 1319, -1, 0))))))
                _vs.Value = 0 : Dw.TopRow = Dw.PageFirst(_page)
            Else
                UpdateScrollBars()
                SetScroll(_vs, If(a = 1324, 0, If(a = 1326, Integer.MaxValue, _vs.Value + If(a = 1318, 1, If(a = 1319, -1, 0)) * _vs.LargeChange)))
                Dim i As Integer = _lay.LineY.FindIndex(Function(y) y >= _vs.Value)
                If i >= 0 Then Dw.TopRow = Math.Max(1, _lay.Lines(i).Value)
            End If
            Invalidate()
        End Sub

        ' ---- drawing
        Private Function Indent() As Integer
            Return If(FocusIndicator IsNot Nothing AndAlso Not Preview, FocusIndicator.Width + 2, 0)
        End Function
        ' the area inside border, title bar and scroll bars
        Private Function View() As Rectangle
            Dim b As Integer = If(BorderStyle = DataWindowBorderStyle.None, 0, 2)
            Dim r As New Rectangle(b, b, ClientSize.Width - 2 * b, ClientSize.Height - 2 * b)
            If TitleBar Then r.Y += DwLayout.DwFont.Height + 6 : r.Height -= DwLayout.DwFont.Height + 6
            If _vs IsNot Nothing AndAlso _vs.Visible Then r.Width -= _vs.Width
            If _hs IsNot Nothing AndAlso _hs.Visible Then r.Height -= _hs.Height
            Return r
        End Function
        Private Sub UpdateScrollBars()
            Dim L As DwLayout = Lay()
            If L Is Nothing OrElse _vs Is Nothing Then Return
            Dim ps As Size = DwPrint.PageSize(Dw), z As Single = Zoom
            Dim cw As Integer = If(Preview, CInt(ps.Width * z) + 20, L.W + Indent()), ch As Integer = If(Preview, CInt(ps.Height * z) + 20, L.Height)
            For pass As Integer = 1 To 2
                Dim v As Rectangle = View(), vh As Integer = v.Height - If(Preview, 0, L.Bands("header").H)
                _vs.Visible = (ScrollBars And DataWindowScrollBars.Vertical) <> 0 AndAlso ch > vh
                _hs.Visible = (ScrollBars And DataWindowScrollBars.Horizontal) <> 0 AndAlso cw > v.Width
                v = View() : vh = v.Height - If(Preview, 0, L.Bands("header").H)
                _vs.SetBounds(v.Right, v.Y, SystemInformation.VerticalScrollBarWidth, v.Height)
                _hs.SetBounds(v.X, v.Bottom, v.Width, SystemInformation.HorizontalScrollBarHeight)
                _vs.Maximum = Math.Max(0, ch) : _vs.LargeChange = Math.Max(1, vh) : _vs.SmallChange = L.LineH
                _hs.Maximum = Math.Max(0, cw) : _hs.LargeChange = Math.Max(1, v.Width) : _hs.SmallChange = 20
            Next
            If Not _vs.Visible Then _vs.Value = 0
            If Not _hs.Visible Then _hs.Value = 0
            _vs.Value = Math.Min(_vs.Value, Math.Max(0, _vs.Maximum - _vs.LargeChange + 1))
            _hs.Value = Math.Min(_hs.Value, Math.Max(0, _hs.Maximum - _hs.LargeChange + 1))
        End Sub
        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            UpdateScrollBars() : PlaceEditor() : Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            EnsureUi()
            Dim g As Graphics = e.Graphics
            g.Clear(Color.White)
            _hits.Clear()
            Dim L As DwLayout = Lay()
            If TitleBar Then
                Dim tr As New Rectangle(0, 0, Width, DwLayout.DwFont.Height + 6)
                g.FillRectangle(SystemBrushes.ActiveCaption, tr)
                g.DrawString(Text, DwLayout.DwFont, SystemBrushes.ActiveCaptionText, 4, 3)
            End If
            If L IsNot Nothing Then
                If EnsureVisible Then EnsureVisible = False : ScrollIntoView(CurrentRow)
                UpdateScrollBars()
                Dim v As Rectangle = View()
                g.SetClip(v)
                Try
                    If Preview Then PaintPreview(g, L, v) Else PaintRows(g, L, v)
                Catch ex As Exception
                    Console.Error.WriteLine("DataWindow " & DataWindowObject & ": " & ex.Message)
                End Try
                g.ResetClip()
                If _vs.Visible AndAlso _hs.Visible Then g.FillRectangle(SystemBrushes.Control, v.Right, v.Bottom, _vs.Width, _hs.Height)
            End If
            Select Case BorderStyle
                Case DataWindowBorderStyle.Fixed3D : ControlPaint.DrawBorder3D(g, ClientRectangle, Border3DStyle.Sunken)
            End Select
            MyBase.OnPaint(e)
            SyncCell() : PlaceEditor()
        End Sub
        Private Sub PaintRows(g As Graphics, L As DwLayout, v As Rectangle)
            Dim x As Integer = v.X + Indent() - _hs.Value, hh As Integer = L.Bands("header").H, top As Integer = v.Y + hh
            Dim first As Integer = L.LineY.BinarySearch(_vs.Value)
            If first < 0 Then first = Math.Max(0, (Not first) - 1)
            Dim topRow As Integer = 0
            g.SetClip(New Rectangle(v.X, top, v.Width, v.Height - hh))
            For i As Integer = first To L.Lines.Count - 1
                Dim y As Integer = top + L.LineY(i) - _vs.Value, bn As String = L.Lines(i).Key, r0 As Integer = L.Lines(i).Value
                If y > v.Bottom Then Exit For
                If bn <> "detail" Then L.DrawBand(g, Dw, bn, r0, x, y, False, _hits) : Continue For
                If topRow = 0 Then topRow = r0
                For k As Integer = 0 To L.Across - 1
                    Dim r As Integer = r0 + k
                    If r > RowCount Then Exit For
                    Dim bx As Integer = x + k * (L.W \ L.Across)
                    L.DrawBand(g, Dw, "detail", r, bx, y, Dw.RowAt(r).Selected, _hits)
                    If r = CurrentRow AndAlso FocusIndicator IsNot Nothing Then g.DrawImage(FocusIndicator, v.X, y + (L.Bands("detail").H - FocusIndicator.Height) \ 2)
                Next
            Next
            g.SetClip(v)
            L.DrawBand(g, Dw, "header", Math.Max(1, topRow), x, v.Y, False, _hits)
            Dw.TopRow = Math.Max(1, topRow)
        End Sub
        Private Sub PaintPreview(g As Graphics, L As DwLayout, v As Rectangle)
            _page = Math.Max(1, Math.Min(_page, Dw.PageCount()))
            Dim ps As Size = DwPrint.PageSize(Dw), z As Single = Zoom, ruler As Boolean = Dw.Describe("DataWindow.Print.Preview.Rulers").ToLower() = "yes"
            Dim pr As New Rectangle(v.X + 10 - _hs.Value + If(ruler, 16, 0), v.Y + 10 - _vs.Value + If(ruler, 16, 0), CInt(ps.Width * z), CInt(ps.Height * z))
            g.FillRectangle(Brushes.Gray, v)
            g.FillRectangle(Brushes.DimGray, pr.X + 4, pr.Y + 4, pr.Width, pr.Height)
            g.FillRectangle(Brushes.White, pr) : g.DrawRectangle(Pens.Black, pr)
            Dim st As Drawing2D.GraphicsState = g.Save(), hits As New List(Of DwHit)
            g.TranslateTransform(pr.X, pr.Y) : g.ScaleTransform(z, z)
            DwPrint.DrawPage(g, Dw, L, _page, hits, ps)
            g.Restore(st)
            _hits.AddRange(hits.Select(Function(h) New DwHit With {.R = New Rectangle(pr.X + CInt(h.R.X * z), pr.Y + CInt(h.R.Y * z), CInt(h.R.Width * z), CInt(h.R.Height * z)), .Row = h.Row, .O = h.O}))
            If ruler Then
                g.FillRectangle(SystemBrushes.Control, v.X, v.Y, v.Width, 16) : g.FillRectangle(SystemBrushes.Control, v.X, v.Y, 16, v.Height)
                For cm As Integer = 0 To 60
                    Dim p As Integer = CInt(cm * 37.8 * z)
                    g.DrawLine(Pens.Black, pr.X + p, v.Y + If(cm Mod 5 = 0, 4, 10), pr.X + p, v.Y + 16)
                    g.DrawLine(Pens.Black, v.X + If(cm Mod 5 = 0, 4, 10), pr.Y + p, v.X + 16, pr.Y + p)
                Next
            End If
            Dw.TopRow = Dw.PageFirst(_page)
        End Sub

        Private Sub PrintHook(showCancelDialog As Boolean)
            DwPrint.PrintPages(Dw, showCancelDialog)
        End Sub
    End Class
End Namespace
