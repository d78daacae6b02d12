' Stand-in for the FarPoint Spread grid control (FarPoint.Win.Spread.FpSpread), which no package
' registry serves; written from SynSeis's callers. It draws the active sheet as a grid with its
' headers, scroll bars where the policies ask for them and a tab strip to switch sheets, and lets
' the user type into the cells that are editable.

Public Enum ScrollBarPolicy
    AsNeeded
    Always
    Never
End Enum

Public Enum TabStripPolicy
    AsNeeded
    Always
    Never
End Enum

''' <summary>
''' A spread's sheets; Sheets(0) is the first.
''' </summary>
Public Class SheetViewCollection
    Private ReadOnly owner As FpSpread
    Private ReadOnly list As New List(Of SheetView)

    Friend Sub New(ByVal owner As FpSpread)
        Me.owner = owner
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As SheetView
        Get
            Return list(index)
        End Get
    End Property

    ''' <summary>
    ''' Count is Friend in this stub, so only code in this assembly can read it, unlike FarPoint
    ''' Spread, where a SheetViewCollection's Count is public.
    ''' </summary>
    Friend ReadOnly Property Count As Integer
        Get
            Return list.Count
        End Get
    End Property

    Public Sub Add(ByVal sheet As SheetView)
        list.Add(sheet)
        AddHandler sheet.Changed, AddressOf owner.OnSheetChanged
        owner.OnSheetChanged(sheet, EventArgs.Empty)
    End Sub
End Class

''' <summary>
''' The grid control. A click on an editable cell opens it for typing: Enter or Down keeps the
''' text and moves down, Up keeps it and moves up, Escape drops it.
''' </summary>
Public Class FpSpread
    Inherits Control
    Implements ISupportInitialize

    Private Const RowHeaderWidth As Integer = 32
    Private ReadOnly vScroll As New VScrollBar
    Private ReadOnly hScroll As New HScrollBar
    Private ReadOnly editor As New TextBox
    Private ReadOnly tabs As New List(Of Rectangle)   ' Where each sheet's tab was last drawn.
    Private _HorizontalScrollBarPolicy, _VerticalScrollBarPolicy As ScrollBarPolicy
    Private _TabStripPolicy As TabStripPolicy
    Private _TabStripRatio As Double = 0.5
    Private widthZoom As Single = 1                   ' How much the form's scaling widened the control.
    Private vShown, hShown As Boolean                 ' Which scroll bars the last layout showed.
    Private activeIndex As Integer
    Private editRow As Integer = -1                   ' Row of the cell being typed into, or -1.
    Private editColumn As Integer

    Public Sub New()
        Sheets = New SheetViewCollection(Me)
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
        BackColor = SystemColors.Window
        vScroll.Visible = False
        hScroll.Visible = False
        editor.Visible = False
        editor.AutoSize = False
        editor.BorderStyle = BorderStyle.None
        Controls.Add(vScroll)
        Controls.Add(hScroll)
        Controls.Add(editor)
        AddHandler vScroll.ValueChanged, AddressOf Scrolled
        AddHandler hScroll.ValueChanged, AddressOf Scrolled
        AddHandler editor.KeyDown, AddressOf Editor_KeyDown
        AddHandler editor.Leave, Sub() EndEdit(True)
    End Sub

    Public ReadOnly Property Sheets As SheetViewCollection

    Public Property HorizontalScrollBarPolicy As ScrollBarPolicy
        Get
            Return _HorizontalScrollBarPolicy
        End Get
        Set(ByVal value As ScrollBarPolicy)
            _HorizontalScrollBarPolicy = value
            Relayout()
        End Set
    End Property

    Public Property VerticalScrollBarPolicy As ScrollBarPolicy
        Get
            Return _VerticalScrollBarPolicy
        End Get
        Set(ByVal value As ScrollBarPolicy)
            _VerticalScrollBarPolicy = value
            Relayout()
        End Set
    End Property

    Public Property TabStripPolicy As TabStripPolicy
        Get
            Return _TabStripPolicy
        End Get
        Set(ByVal value As TabStripPolicy)
            _TabStripPolicy = value
            Relayout()
        End Set
    End Property

    ''' <summary>
    ''' The share of the bottom strip's width that the tabs take when a horizontal scroll bar
    ''' shares the strip.
    ''' </summary>
    Public Property TabStripRatio As Double
        Get
            Return _TabStripRatio
        End Get
        Set(ByVal value As Double)
            _TabStripRatio = value
            Relayout()
        End Set
    End Property

    ''' <summary>
    ''' Back to the defaults: every sheet reset to its stored model, the first sheet shown, scroll
    ''' bars and tab strip as needed.
    ''' </summary>
    Public Sub Reset()
        EndEdit(False)
        Dim i As Integer
        For i = 0 To Sheets.Count - 1
            Sheets(i).Reset()
        Next i
        activeIndex = 0
        _HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded
        _VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
        _TabStripPolicy = TabStripPolicy.AsNeeded
        _TabStripRatio = 0.5
        vScroll.Value = 0
        hScroll.Value = 0
        Relayout()
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub

    Private ReadOnly Property ActiveSheet As SheetView
        Get
            If Sheets.Count = 0 Then Return Nothing
            Return Sheets(activeIndex)
        End Get
    End Property

    Private ReadOnly Property ShowTabs As Boolean
        Get
            Return _TabStripPolicy = TabStripPolicy.Always OrElse (_TabStripPolicy = TabStripPolicy.AsNeeded AndAlso Sheets.Count > 1)
        End Get
    End Property

    Private Shared Function RowHeight(ByVal sheet As SheetView) As Integer
        Return Math.Max(1, CInt(sheet.Rows.Default.Height))
    End Function

    Private Function ColumnWidth(ByVal sheet As SheetView, ByVal column As Integer) As Integer
        Return CInt(sheet.Columns(column).Width * widthZoom)
    End Function

    ''' <summary>
    ''' The part of the control that shows cells, right of the row header and below the column
    ''' header, less the scroll bars and tab strip.
    ''' </summary>
    Private Function CellArea(ByVal sheet As SheetView, ByVal withVertical As Boolean, ByVal withBottom As Boolean) As Rectangle
        Dim left As Integer = 1 + If(sheet.RowHeader.ColumnCount > 0, CInt(RowHeaderWidth * widthZoom), 0)
        Dim right As Integer = Width - 1 - If(withVertical, SystemInformation.VerticalScrollBarWidth, 0)
        Dim bottom As Integer = Height - 1 - If(withBottom, SystemInformation.HorizontalScrollBarHeight, 0)
        Return Rectangle.FromLTRB(left, 1 + RowHeight(sheet), Math.Max(left, right), Math.Max(1 + RowHeight(sheet), bottom))
    End Function

    Private Function CellArea(ByVal sheet As SheetView) As Rectangle
        Return CellArea(sheet, vShown, hShown OrElse ShowTabs)
    End Function

    ''' <summary>
    ''' Where the cell is drawn, or an empty rectangle where it is scrolled out of sight.
    ''' </summary>
    Private Function CellBounds(ByVal sheet As SheetView, ByVal row As Integer, ByVal column As Integer) As Rectangle
        If row < vScroll.Value OrElse column < hScroll.Value Then Return Rectangle.Empty
        Dim area As Rectangle = CellArea(sheet)
        Dim x As Integer = area.Left
        Dim c As Integer
        For c = hScroll.Value To column - 1
            x += ColumnWidth(sheet, c)
        Next c
        Dim y As Integer = area.Top + (row - vScroll.Value) * RowHeight(sheet)
        If x >= area.Right OrElse y >= area.Bottom Then Return Rectangle.Empty
        Return New Rectangle(x, y, ColumnWidth(sheet, column), RowHeight(sheet))
    End Function

    ''' <summary>
    ''' Shows or hides the scroll bars as their policies and the sheet's size ask, and places them.
    ''' </summary>
    Private Sub Relayout()
        Dim sheet As SheetView = ActiveSheet
        If sheet Is Nothing Then Return
        Dim showV, showH As Boolean
        Dim area As Rectangle
        Dim allWidth As Integer = 0
        Dim i As Integer
        For i = 0 To sheet.ColumnCount - 1
            allWidth += ColumnWidth(sheet, i)
        Next i
        ' Two passes, since one bar can take the room that makes the other one needed.
        For i = 1 To 2
            area = CellArea(sheet, showV, showH OrElse ShowTabs)
            showV = _VerticalScrollBarPolicy = ScrollBarPolicy.Always OrElse (_VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded AndAlso sheet.RowCount * RowHeight(sheet) > area.Height)
            showH = _HorizontalScrollBarPolicy = ScrollBarPolicy.Always OrElse (_HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded AndAlso allWidth > area.Width)
        Next i
        Dim barH As Integer = SystemInformation.HorizontalScrollBarHeight
        Dim barW As Integer = SystemInformation.VerticalScrollBarWidth
        Dim bottom As Integer = If(showH OrElse ShowTabs, barH, 0)
        Dim tabsWidth As Integer = If(ShowTabs, CInt((Width - 2) * If(showH, _TabStripRatio, 1.0)), 0)
        area = CellArea(sheet, showV, showH OrElse ShowTabs)

        vScroll.Bounds = New Rectangle(Width - 1 - barW, 1, barW, Math.Max(0, Height - 2 - bottom))
        vScroll.Maximum = Math.Max(0, sheet.RowCount - 1)
        vScroll.LargeChange = Math.Max(1, area.Height \ RowHeight(sheet))
        vScroll.Value = Math.Min(vScroll.Value, Math.Max(0, vScroll.Maximum - vScroll.LargeChange + 1))
        vScroll.Visible = showV
        vShown = showV
        hScroll.Bounds = New Rectangle(1 + tabsWidth, Height - 1 - barH, Math.Max(0, Width - 2 - tabsWidth - If(showV, barW, 0)), barH)
        hScroll.Maximum = Math.Max(0, sheet.ColumnCount - 1)
        hScroll.LargeChange = 1
        hScroll.Value = Math.Min(hScroll.Value, hScroll.Maximum)
        hScroll.Visible = showH
        hShown = showH
        Invalidate()
    End Sub

    Friend Sub OnSheetChanged(ByVal sender As Object, ByVal e As EventArgs)
        If sender Is ActiveSheet Then Relayout()
    End Sub

    Private Sub Scrolled(ByVal sender As Object, ByVal e As EventArgs)
        EndEdit(True)
        Invalidate()
    End Sub

    ''' <summary>
    ''' The form's scaling to its font widens the columns too.
    ''' </summary>
    Protected Overrides Sub ScaleCore(ByVal dx As Single, ByVal dy As Single)
        widthZoom *= dx
        MyBase.ScaleCore(dx, dy)
        Relayout()
    End Sub

    Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
        MyBase.OnSizeChanged(e)
        Relayout()
    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        EndEdit(True)
        MyBase.OnEnabledChanged(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        Dim sheet As SheetView = ActiveSheet
        g.Clear(BackColor)
        If sheet IsNot Nothing Then PaintSheet(g, sheet)
        tabs.Clear()
        If ShowTabs Then PaintTabs(g)
        ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
    End Sub

    Private Sub PaintSheet(ByVal g As Graphics, ByVal sheet As SheetView)
        Dim area As Rectangle = CellArea(sheet)
        Dim rowH As Integer = RowHeight(sheet)
        Dim textColor As Color = If(Enabled, ForeColor, SystemColors.GrayText)
        Dim box As Rectangle
        Dim r, c, x, y, w As Integer
        Dim value As Object
        Dim column As Column

        g.SetClip(Rectangle.FromLTRB(1, 1, area.Right, area.Bottom))
        x = area.Left
        For c = hScroll.Value To sheet.ColumnCount - 1
            If x >= area.Right Then Exit For
            w = ColumnWidth(sheet, c)
            box = New Rectangle(x, 1, w, rowH)
            g.FillRectangle(SystemBrushes.Control, box)
            g.DrawRectangle(SystemPens.ControlDark, box)
            DrawText(g, sheet.ColumnHeader.Cells(0, c).Text, box, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, textColor)
            x += w
        Next c
        y = area.Top
        For r = vScroll.Value To sheet.RowCount - 1
            If y >= area.Bottom Then Exit For
            If area.Left > 1 Then
                box = New Rectangle(1, y, area.Left - 1, rowH)
                g.FillRectangle(SystemBrushes.Control, box)
                g.DrawRectangle(SystemPens.ControlDark, box)
                DrawText(g, (r + 1).ToString, box, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, textColor)
            End If
            x = area.Left
            For c = hScroll.Value To sheet.ColumnCount - 1
                If x >= area.Right Then Exit For
                column = sheet.Columns(c)
                box = New Rectangle(x, y, ColumnWidth(sheet, c), rowH)
                If Not sheet.Cells(r, c).BackColor.IsEmpty Then
                    Using back As New SolidBrush(sheet.Cells(r, c).BackColor)
                        g.FillRectangle(back, box)
                    End Using
                End If
                g.DrawRectangle(SystemPens.ControlLight, box)
                value = sheet.Cells(r, c).Value
                ' General alignment puts numbers right and text left.
                Dim align As CellHorizontalAlignment = column.HorizontalAlignment
                If align = CellHorizontalAlignment.General Then
                    align = If(value IsNot Nothing AndAlso TypeOf value IsNot String AndAlso IsNumeric(value), CellHorizontalAlignment.Right, CellHorizontalAlignment.Left)
                End If
                DrawText(g, sheet.CellText(r, c), box, align, column.VerticalAlignment, textColor)
                x += box.Width
            Next c
            y += rowH
        Next r
        g.ResetClip()
    End Sub

    Private Sub PaintTabs(ByVal g As Graphics)
        Dim barH As Integer = SystemInformation.HorizontalScrollBarHeight
        Dim strip As Rectangle = Rectangle.FromLTRB(1, Height - 1 - barH, If(hShown, hScroll.Left, Width - 1), Height - 1)
        Dim x As Integer = strip.Left + 4
        Dim i As Integer
        Dim box As Rectangle
        g.FillRectangle(SystemBrushes.Control, strip)
        g.SetClip(strip)
        For i = 0 To Sheets.Count - 1
            box = New Rectangle(x, strip.Top, TextRenderer.MeasureText(Sheets(i).SheetName, Font).Width + 12, strip.Height - 1)
            tabs.Add(box)
            g.FillRectangle(If(i = activeIndex, SystemBrushes.Window, SystemBrushes.Control), box)
            g.DrawRectangle(SystemPens.ControlDark, box)
            DrawText(g, Sheets(i).SheetName, box, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, If(Enabled, ForeColor, SystemColors.GrayText))
            x += box.Width
        Next i
        g.ResetClip()
    End Sub

    Private Sub DrawText(ByVal g As Graphics, ByVal text As String, ByVal box As Rectangle, ByVal horizontal As CellHorizontalAlignment, ByVal vertical As CellVerticalAlignment, ByVal color As Color)
        Dim flags As TextFormatFlags = TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis
        Select Case horizontal
            Case CellHorizontalAlignment.Center
                flags = flags Or TextFormatFlags.HorizontalCenter
            Case CellHorizontalAlignment.Right
                flags = flags Or TextFormatFlags.Right
        End Select
        Select Case vertical
            Case CellVerticalAlignment.Top
                flags = flags Or TextFormatFlags.Top
            Case CellVerticalAlignment.Bottom
                flags = flags Or TextFormatFlags.Bottom
            Case Else
                flags = flags Or TextFormatFlags.VerticalCenter
        End Select
        TextRenderer.DrawText(g, text, Font, box, color, flags)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        EndEdit(True)
        Focus()
        Dim i, r, c As Integer
        For i = 0 To tabs.Count - 1
            If tabs(i).Contains(e.Location) Then
                activeIndex = i
                vScroll.Value = 0
                hScroll.Value = 0
                Relayout()
                Return
            End If
        Next i
        Dim sheet As SheetView = ActiveSheet
        If sheet Is Nothing Then Return
        For r = vScroll.Value To sheet.RowCount - 1
            For c = hScroll.Value To sheet.ColumnCount - 1
                If CellBounds(sheet, r, c).Contains(e.Location) Then
                    BeginEdit(r, c)
                    Return
                End If
            Next c
        Next r
    End Sub

    Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
        MyBase.OnMouseWheel(e)
        If vShown Then
            vScroll.Value = Math.Max(0, Math.Min(vScroll.Value - Math.Sign(e.Delta) * 3, vScroll.Maximum - vScroll.LargeChange + 1))
        End If
    End Sub

    ''' <summary>
    ''' Opens an editable cell for typing, scrolling it into sight first.
    ''' </summary>
    Private Sub BeginEdit(ByVal row As Integer, ByVal column As Integer)
        Dim sheet As SheetView = ActiveSheet
        If Not Enabled OrElse row < 0 OrElse row >= sheet.RowCount OrElse Not sheet.IsEditable(row, column) Then Return
        If row < vScroll.Value Then vScroll.Value = row
        Do While CellBounds(sheet, row, column).IsEmpty AndAlso vScroll.Value < vScroll.Maximum
            vScroll.Value += 1
        Loop
        Dim box As Rectangle = CellBounds(sheet, row, column)
        If box.IsEmpty Then Return
        editRow = row
        editColumn = column
        editor.Bounds = New Rectangle(box.X + 1, box.Y + 1, box.Width - 1, box.Height - 1)
        editor.Text = sheet.CellText(row, column)
        editor.Visible = True
        editor.Focus()
        editor.SelectAll()
    End Sub

    ''' <summary>
    ''' Closes the open cell; with commit, what was typed becomes the cell's value where it fits
    ''' the column's cell type.
    ''' </summary>
    Private Sub EndEdit(ByVal commit As Boolean)
        If editRow < 0 Then Return
        Dim row As Integer = editRow
        editRow = -1
        If commit Then
            Dim sheet As SheetView = ActiveSheet
            Dim type As CellType.BaseCellType = sheet.Columns(editColumn).CellType
            Dim value As Object = Nothing
            If type Is Nothing Then type = New CellType.TextCellType
            If type.TryParse(editor.Text, value) Then sheet.Cells(row, editColumn).Value = value
        End If
        editor.Visible = False
    End Sub

    Private Sub Editor_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim row As Integer = editRow
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down, Keys.Up
                e.Handled = True
                e.SuppressKeyPress = True
                EndEdit(True)
                BeginEdit(If(e.KeyCode = Keys.Up, row - 1, row + 1), editColumn)
            Case Keys.Escape
                e.Handled = True
                EndEdit(False)
        End Select
        If editRow < 0 Then Focus()
    End Sub

End Class
