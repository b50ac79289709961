' Stands in for FarPoint Spread: the grid control (painting, scrolling, clicks, tick boxes, column resize, cell editing).
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Linq
Imports System.Windows.Forms
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Namespace FarPoint.Win.Spread
    Public Class CellClickEventArgs : Inherits EventArgs
        Public ReadOnly Row As Integer, Column As Integer, ColumnHeader As Boolean, RowHeader As Boolean
        Public Sub New(row As Integer, column As Integer, columnHeader As Boolean, rowHeader As Boolean)
            Me.Row = row : Me.Column = column : Me.ColumnHeader = columnHeader : Me.RowHeader = rowHeader
        End Sub
    End Class
    Public Class SelectionChangedEventArgs : Inherits EventArgs
        Public ReadOnly Range As CellRange
        Public Sub New(range As CellRange)
            Me.Range = range
        End Sub
    End Class
    Public Class SubEditorOpeningEventArgs : Inherits System.ComponentModel.CancelEventArgs
        Public ReadOnly Row As Integer, Column As Integer
        Public Sub New(row As Integer, column As Integer)
            Me.Row = row : Me.Column = column
        End Sub
    End Class
    Public Class ColumnWidthChangedEventArgs : Inherits EventArgs
    End Class

    Public Class SheetViewCollection : Inherits List(Of SheetView)
        Friend Owner As FpSpread
        Public Shadows Sub AddRange(sheets As SheetView())
            For Each s In sheets
                s.Owner = Owner : Add(s)
            Next
            Owner.Invalidate()
        End Sub
    End Class

    Public Class FpSpread : Inherits Control
        Implements System.ComponentModel.ISupportInitialize
        Public Event CellClick(sender As Object, e As CellClickEventArgs)
        Public Event SubEditorOpening(sender As Object, e As SubEditorOpeningEventArgs)
        Public Event SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Public Event ColumnWidthChanged(sender As Object, e As ColumnWidthChangedEventArgs)

        Public ReadOnly Property Sheets As New SheetViewCollection
        Public Property HorizontalScrollBarPolicy As ScrollBarPolicy
        Public Property VerticalScrollBarPolicy As ScrollBarPolicy
        Public Property ScrollBarTrackPolicy As ScrollBarTrackPolicy
        Public Property SelectionBlockOptions As SelectionBlockOptions
        Public Property EditModeReplace As Boolean
        ''' <summary>
        ''' AutoClipboard and AllowUserZoom are only stored. Nothing here copies or pastes on Ctrl+C
        ''' or Ctrl+V, or zooms on Ctrl+wheel, as Spread does when these are True.
        ''' </summary>
        Public Property AutoClipboard As Boolean = True
        Public Property AllowUserZoom As Boolean = True
        Public Property VisualStyles As VisualStyles
        Public Property CellNoteIndicatorVisible As Boolean = True
        Public Property BorderStyle As BorderStyle = BorderStyle.Fixed3D

        ' TopRow and LeftColumn are the first scrolled row and column; Drag is the column being resized.
        Private ReadOnly HS As New HScrollBar With {.LargeChange = 1}, VS As New VScrollBar With {.LargeChange = 1}
        Private ReadOnly Editor As New TextBox With {.Visible = False, .BorderStyle = BorderStyle.None}
        Private TopRow, LeftColumn, EditRow, EditColumn As Integer, Drag As Integer = -1, DragWidth As Single

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            Sheets.Owner = Me
            Controls.AddRange(New Control() {HS, VS, Editor})
            AddHandler HS.ValueChanged, Sub()
                LeftColumn = HS.Value : Invalidate()
            End Sub
            AddHandler VS.ValueChanged, Sub()
                TopRow = VS.Value : Invalidate()
            End Sub
            AddHandler Editor.Leave, Sub() EndEdit(True)
            AddHandler Editor.KeyDown, Sub(o, e)
                If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Escape Then EndEdit(e.KeyCode = Keys.Enter) : Focus()
            End Sub
            AddHandler Editor.KeyPress, Sub(o, e)
                If TypeOf Editor.Tag Is NumberCellType AndAlso Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) OrElse ".-".Contains(e.KeyChar)) Then e.Handled = True
            End Sub
        End Sub

        Public ReadOnly Property ActiveSheet As SheetView
            Get
                ' Always the first sheet, or Nothing when there are none. This stub has no
                ' ActiveSheetIndex and no setter, unlike Spread, where ActiveSheet is the sheet at
                ' ActiveSheetIndex and can be set.
                Return If(Sheets.Count > 0, Sheets(0), Nothing)
            End Get
        End Property

        ' True while a cell is being edited; set, it starts or ends editing the active cell.
        Public Property EditMode As Boolean
            Get
                Return Editor.Visible
            End Get
            Set(value As Boolean)
                If value Then StartEdit(False) Else EndEdit(True)
            End Set
        End Property

        ''' <summary>
        ''' The row and column viewport arguments are ignored: there is only one viewport, and every
        ''' call moves its left column. Spread sets the left column of the viewport that is named.
        ''' </summary>
        Public Sub SetViewportLeftColumn(rowViewport As Integer, columnViewport As Integer, column As Integer)
            LeftColumn = column : Invalidate()
        End Sub
        ''' <summary>
        ''' Does nothing in this stub. Spread makes the given viewport the active one.
        ''' </summary>
        Public Sub SetActiveViewport(rowViewport As Integer, columnViewport As Integer, x As Integer)
        End Sub
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        ' The shown rows or columns as {index, position, size}: frozen ones first, then from first on.
        Private Shared Function Shown(b As Bands, count As Integer, frozen As Integer, first As Integer, pos As Integer, limit As Integer) As List(Of Integer())
            Dim l As New List(Of Integer())
            For i = 0 To count - 1
                If pos >= limit Then Exit For
                If (i < frozen OrElse i >= first) AndAlso b(i).Visible AndAlso b(i).Width > 0 Then l.Add({i, pos, CInt(b(i).Width)}) : pos += CInt(b(i).Width)
            Next
            Return l
        End Function
        Private Shared Function Total(b As Bands, count As Integer) As Integer
            Return Shown(b, count, 0, 0, 0, Integer.MaxValue).Sum(Function(x) x(2))
        End Function
        Private Function HeaderWidth() As Integer
            Return If(ActiveSheet.RowHeader.Visible, Total(ActiveSheet.RowHeader.Columns, ActiveSheet.RowHeader.ColumnCount), 0)
        End Function
        Private Function HeaderHeight() As Integer
            Return If(ActiveSheet.ColumnHeader.Visible, Total(ActiveSheet.ColumnHeader.Rows, ActiveSheet.ColumnHeader.RowCount), 0)
        End Function
        Private Function ShownColumns() As List(Of Integer())
            Return Shown(ActiveSheet.Columns, ActiveSheet.ColumnCount, ActiveSheet.FrozenColumnCount, LeftColumn, HeaderWidth(), Width - If(VS.Visible, VS.Width, 0))
        End Function
        Private Function ShownRows() As List(Of Integer())
            Return Shown(ActiveSheet.Rows, ActiveSheet.RowCount, 0, TopRow, HeaderHeight(), Height - If(HS.Visible, HS.Height, 0))
        End Function
        Private Shared Function Hit(l As List(Of Integer()), pos As Integer) As Integer
            Dim x = l.Find(Function(k) pos >= k(1) AndAlso pos < k(1) + k(2))
            Return If(x Is Nothing, -1, x(0))
        End Function
        ' The column whose right edge in the column header is under the mouse, or Nothing.
        Private Function Edge(x As Integer, y As Integer) As Integer()
            If ActiveSheet Is Nothing OrElse y >= HeaderHeight() Then Return Nothing
            Return ShownColumns().Find(Function(k) Math.Abs(x - k(1) - k(2)) <= 3 AndAlso ActiveSheet.Columns(k(0)).Resizable)
        End Function

        ' Shows the scroll bars that the policies and the sheet's size call for.
        Private Sub LayoutScrollBars()
            Dim s = ActiveSheet
            VS.Visible = VerticalScrollBarPolicy = ScrollBarPolicy.Always OrElse VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded AndAlso Total(s.Rows, s.RowCount) > Height - HeaderHeight()
            HS.Visible = HorizontalScrollBarPolicy = ScrollBarPolicy.Always OrElse HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded AndAlso Total(s.Columns, s.ColumnCount) > Width - HeaderWidth()
            VS.SetBounds(Width - VS.Width, 0, VS.Width, Height - If(HS.Visible, HS.Height, 0))
            HS.SetBounds(0, Height - HS.Height, Width - If(VS.Visible, VS.Width, 0), HS.Height)
            If Not VS.Visible AndAlso VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded Then TopRow = 0
            If Not HS.Visible AndAlso HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded Then LeftColumn = 0
            VS.Maximum = Math.Max(0, s.RowCount - 1) : TopRow = Math.Max(0, Math.Min(TopRow, VS.Maximum)) : VS.Value = TopRow
            HS.Maximum = Math.Max(0, s.ColumnCount - 1) : HS.Minimum = Math.Min(s.FrozenColumnCount, HS.Maximum)
            LeftColumn = Math.Max(HS.Minimum, Math.Min(LeftColumn, HS.Maximum)) : HS.Value = LeftColumn
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g = e.Graphics, s = ActiveSheet
            If s Is Nothing Then Return
            g.Clear(If(s.GrayAreaBackColor.IsEmpty, SystemColors.ControlDark, s.GrayAreaBackColor))
            LayoutScrollBars()
            Dim cs = ShownColumns(), rs = ShownRows(), hw = HeaderWidth(), hh = HeaderHeight()
            Dim headerRows = Shown(s.ColumnHeader.Rows, s.ColumnHeader.RowCount, 0, 0, 0, hh)
            Dim headerColumns = Shown(s.RowHeader.Columns, s.RowHeader.ColumnCount, 0, 0, 0, hw)
            For Each r In rs
                For Each c In cs
                    PaintCell(g, s, r(0), c(0), New Rectangle(c(1), r(1), c(2), r(2)))
                Next
                For Each c In headerColumns
                    PaintCell(g, s.RowHeader, r(0), c(0), New Rectangle(c(1), r(1), c(2), r(2)))
                Next
            Next
            For Each r In headerRows
                For Each c In cs
                    PaintCell(g, s.ColumnHeader, r(0), c(0), New Rectangle(c(1), r(1), c(2), r(2)))
                Next
            Next
            Using b As New SolidBrush(If(s.SheetCornerStyle.BackColor.IsEmpty, SystemColors.Control, s.SheetCornerStyle.BackColor))
                If hw > 0 AndAlso hh > 0 Then g.FillRectangle(b, 0, 0, hw, hh)
                If HS.Visible AndAlso VS.Visible Then g.FillRectangle(SystemBrushes.Control, VS.Left, HS.Top, VS.Width, HS.Height)
            End Using
            Dim active = CellBounds(s.Row, s.Column)
            If s.OperationMode = OperationMode.Normal AndAlso Not active.IsEmpty Then ControlPaint.DrawFocusRectangle(g, active)
            ' The border is always a thin gray line. Fixed3D and other BorderStyle values are not
            ' drawn in 3D as in Spread.
            If BorderStyle <> BorderStyle.None Then ControlPaint.DrawBorder(g, ClientRectangle, Color.Gray, ButtonBorderStyle.Solid)
        End Sub

        Private Sub PaintCell(g As Graphics, a As SheetArea, r As Integer, c As Integer, rc As Rectangle)
            Dim s = ActiveSheet, header = a IsNot s, x As Cell = Nothing
            a.D.TryGetValue(New Point(c, r), x)
            Dim back = a.Style(r, c, Function(st) st.BackColor), fore = a.Style(r, c, Function(st) st.ForeColor)
            Using b As New SolidBrush(If(back.IsEmpty, If(header, SystemColors.Control, Color.White), back))
                g.FillRectangle(b, rc)
            End Using
            If Not header AndAlso r = s.Row AndAlso (c = s.Column OrElse s.SelectionUnit = SelectionUnit.Row OrElse s.OperationMode <> OperationMode.Normal) Then
                Using b As New SolidBrush(Color.FromArgb(70, SystemColors.Highlight))
                    g.FillRectangle(b, rc)
                End Using
            End If
            Dim noLines = Not header AndAlso s.HorizontalGridLine IsNot Nothing AndAlso s.HorizontalGridLine.Type = GridLineType.None
            Dim pen = If(header, SystemColors.ControlDark, Color.LightGray)
            If Not noLines Then ControlPaint.DrawBorder(g, New Rectangle(rc.X - 1, rc.Y - 1, rc.Width + 1, rc.Height + 1), pen, ButtonBorderStyle.Solid)
            Dim t = a.GetCellType(r, c), v = If(x Is Nothing, Nothing, x.Value), text = If(x Is Nothing, "", x.Text)
            Dim h = a.Style(r, c, Function(st) st.HorizontalAlignment), vt = a.Style(r, c, Function(st) st.VerticalAlignment)
            If h = CellHorizontalAlignment.General Then h = If(header, CellHorizontalAlignment.Center, If(IsNumeric(v) AndAlso Not TypeOf v Is String, CellHorizontalAlignment.Right, CellHorizontalAlignment.Left))
            If TypeOf t Is CheckBoxCellType Then
                Dim left = If(h = CellHorizontalAlignment.Left, rc.X + 3, If(h = CellHorizontalAlignment.Right, rc.Right - 16, rc.X + (rc.Width - 13) \ 2))
                ControlPaint.DrawCheckBox(g, left, rc.Y + (rc.Height - 13) \ 2, 13, 13, If(CheckBoxCellType.Ticked(v), ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
                Return
            End If
            If TypeOf t Is ButtonCellType Then ControlPaint.DrawButton(g, Rectangle.Inflate(rc, -1, -1), ButtonState.Normal)
            If header AndAlso text = "" AndAlso a.AutoText <> HeaderAutoText.Blank Then
                If a Is s.RowHeader Then
                    text = CStr(r + 1)
                ElseIf a.AutoText = HeaderAutoText.Numbers OrElse s.ReferenceStyle = ReferenceStyle.R1C1 Then
                    text = CStr(c + 1)
                Else
                    Dim n = c + 1
                    While n > 0
                        text = ChrW(65 + (n - 1) Mod 26) & text : n = (n - 1) \ 26
                    End While
                End If
            End If
            Dim flags = TextFormatFlags.NoPrefix Or TextFormatFlags.WordBreak Or
                If(h = CellHorizontalAlignment.Center, TextFormatFlags.HorizontalCenter, If(h = CellHorizontalAlignment.Right, TextFormatFlags.Right, TextFormatFlags.Left)) Or
                If(vt = CellVerticalAlignment.Bottom, TextFormatFlags.Bottom, TextFormatFlags.VerticalCenter)
            TextRenderer.DrawText(g, text, If(a.Style(r, c, Function(st) st.Font), Font), Rectangle.Inflate(rc, -2, 0), If(fore.IsEmpty, ForeColor, fore), flags)
        End Sub

        ' Where a data cell is shown, or an empty rectangle.
        Private Function CellBounds(r As Integer, c As Integer) As Rectangle
            Dim rk = ShownRows().Find(Function(k) k(0) = r), ck = ShownColumns().Find(Function(k) k(0) = c)
            If rk Is Nothing OrElse ck Is Nothing Then Return Rectangle.Empty
            Return New Rectangle(ck(1), rk(1), ck(2), rk(2))
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus() : EndEdit(True)
            Dim s = ActiveSheet
            If s Is Nothing Then Return
            Dim k = Edge(e.X, e.Y), r = Hit(ShownRows(), e.Y), c = Hit(ShownColumns(), e.X), rowHeader = e.X < HeaderWidth()
            If e.X >= Width - If(VS.Visible, VS.Width, 0) OrElse e.Y >= Height - If(HS.Visible, HS.Height, 0) Then Return
            If k IsNot Nothing Then
                Drag = k(0) : DragWidth = s.Columns(Drag).Width
            ElseIf e.Y < HeaderHeight() Then
                RaiseEvent CellClick(Me, New CellClickEventArgs(0, c, True, False))
            ElseIf r >= 0 AndAlso (c >= 0 OrElse rowHeader) Then
                ' A row header click makes its row the active one.
                If rowHeader Then c = Math.Max(0, s.Column)
                Dim moved = r <> s.Row OrElse c <> s.Column, x = s.Cells(r, c), old = x.Value
                s.SetActiveCell(r, c)
                RaiseEvent CellClick(Me, New CellClickEventArgs(r, If(rowHeader, 0, c), False, rowHeader))
                ' A click ticks or clears a tick box, unless the CellClick handler has already set its value.
                If Not rowHeader AndAlso TypeOf s.GetCellType(r, c) Is CheckBoxCellType AndAlso s.OperationMode = OperationMode.Normal AndAlso Equals(x.Value, old) Then x.Value = If(CheckBoxCellType.Ticked(old), 0, 1)
                If moved Then RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs(New CellRange(r, c)))
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If Drag >= 0 Then
                Dim k = ShownColumns().Find(Function(x) x(0) = Drag)
                If k IsNot Nothing Then ActiveSheet.Columns(Drag).Width = Math.Max(0, e.X - k(1)) : Invalidate()
            Else
                Cursor = If(Edge(e.X, e.Y) Is Nothing, Cursors.Default, Cursors.VSplit)
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If Drag >= 0 AndAlso ActiveSheet.Columns(Drag).Width <> DragWidth Then RaiseEvent ColumnWidthChanged(Me, New ColumnWidthChangedEventArgs)
            Drag = -1
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            If e.X >= HeaderWidth() AndAlso e.Y >= HeaderHeight() Then StartEdit(False)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            ' Every notch of the wheel scrolls three rows, whatever AllowUserZoom or Ctrl say.
            ' LayoutScrollBars clamps TopRow and resyncs the bar on the next paint.
            If VS.Visible Then TopRow = Math.Max(0, TopRow - Math.Sign(e.Delta) * 3) : Invalidate()
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Return {Keys.Up, Keys.Down, Keys.Left, Keys.Right}.Contains(keyData) OrElse MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            Dim s = ActiveSheet
            If s Is Nothing Then Return
            ' Only the arrows, F2 and F4 are handled. Tab, Enter, Page Up, Page Down, Home and End
            ' do not move the active cell here, as they do in Spread.
            Select Case e.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right
                    Dim r = Math.Max(0, Math.Min(s.RowCount - 1, s.Row + If(e.KeyCode = Keys.Down, 1, If(e.KeyCode = Keys.Up, -1, 0))))
                    Dim c = Math.Max(0, Math.Min(s.ColumnCount - 1, s.Column + If(e.KeyCode = Keys.Right, 1, If(e.KeyCode = Keys.Left, -1, 0))))
                    If r = s.Row AndAlso c = s.Column Then Return
                    s.SetActiveCell(r, c)
                    If r < TopRow Then TopRow = r
                    While TopRow < r AndAlso CellBounds(r, c).Bottom > Height - If(HS.Visible, HS.Height, 0)
                        TopRow += 1
                    End While
                    RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs(New CellRange(r, c)))
                Case Keys.F2
                    StartEdit(False)
                Case Keys.F4
                    Dim a As New SubEditorOpeningEventArgs(s.Row, s.Column)
                    RaiseEvent SubEditorOpening(Me, a)
                    If Not a.Cancel Then StartEdit(False)
            End Select
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If Char.IsControl(e.KeyChar) Then Return
            StartEdit(True)
            If Editor.Visible Then Editor.Text = e.KeyChar : Editor.SelectionStart = 1
        End Sub

        ' Opens the text box on the active cell when the sheet, the cell type and its settings let it be edited.
        Private Sub StartEdit(replace As Boolean)
            Dim s = ActiveSheet
            If s Is Nothing OrElse s.OperationMode <> OperationMode.Normal OrElse s.Row < 0 OrElse s.Row >= s.RowCount OrElse s.Column >= s.ColumnCount Then Return
            Dim t = TryCast(If(s.GetCellType(s.Row, s.Column), New TextCellType), EditBaseCellType), rc = CellBounds(s.Row, s.Column)
            If t Is Nothing OrElse t.ReadOnly OrElse t.Static OrElse rc.IsEmpty Then Return
            EditRow = s.Row : EditColumn = s.Column
            Editor.SetBounds(rc.X + 2, rc.Y + 2, rc.Width - 4, rc.Height - 4)
            Editor.Font = If(s.Style(EditRow, EditColumn, Function(st) st.Font), Font)
            Editor.MaxLength = If(t.MaxLength > 0, t.MaxLength, 32767)
            Editor.Tag = t
            Editor.Text = If(replace, "", s.Cells(EditRow, EditColumn).Text)
            Editor.Visible = True : Editor.Focus()
            If EditModeReplace Then Editor.SelectAll() Else Editor.SelectionStart = Editor.TextLength
        End Sub

        ' Closes the text box, keeping its text in the cell or not.
        Private Sub EndEdit(keep As Boolean)
            If Not Editor.Visible Then Return
            Editor.Visible = False
            If keep Then ActiveSheet.Cells(EditRow, EditColumn).Text = Editor.Text
        End Sub
    End Class
End Namespace
