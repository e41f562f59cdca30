' Stand-in for the Dbi.WinControl control suite: dbiList, an owner-drawn list of rows with cells
' under a title strip and column headers, with a cell editor and printing.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Text

Namespace Dbi.WinControl.List

    Public Enum enumSortDirection
        Ascending
        Descending
    End Enum

    Public Enum enumPrintReportType
        Detail
    End Enum

    ''' <summary>The page layout Print uses.</summary>
    Public Class dbiPageSettings
        Public Property Landscape As Boolean
        Public Property Margins As Margins
    End Class

    Public Class BeforeCellEditEventArgs
        Inherits EventArgs

        Private ReadOnly _columnIndex As Integer
        Private ReadOnly _nodeItem As dbiNodeItem

        Public Sub New(columnIndex As Integer, nodeItem As dbiNodeItem, width As Integer)
            _columnIndex = columnIndex
            _nodeItem = nodeItem
            Me.Width = width
        End Sub

        Public ReadOnly Property ColumnIndex As Integer
            Get
                Return _columnIndex
            End Get
        End Property

        Public ReadOnly Property NodeItem As dbiNodeItem
            Get
                Return _nodeItem
            End Get
        End Property

        ''' <summary>False keeps the editor closed.</summary>
        Public Property AllowEdit As Boolean = True

        ''' <summary>The editor's width in pixels; the column's width unless a handler changes it.</summary>
        Public Property Width As Integer
    End Class

    Public Class AfterCellEditEventArgs
        Inherits EventArgs

        Private ReadOnly _columnIndex As Integer
        Private ReadOnly _nodeItem As dbiNodeItem

        Public Sub New(columnIndex As Integer, nodeItem As dbiNodeItem)
            _columnIndex = columnIndex
            _nodeItem = nodeItem
        End Sub

        Public ReadOnly Property ColumnIndex As Integer
            Get
                Return _columnIndex
            End Get
        End Property

        Public ReadOnly Property NodeItem As dbiNodeItem
            Get
                Return _nodeItem
            End Get
        End Property
    End Class

    Public Class NodeClickEventArgs
        Inherits EventArgs

        Private ReadOnly _button As MouseButtons
        Private ReadOnly _nodeItem As dbiNodeItem

        Public Sub New(button As MouseButtons, nodeItem As dbiNodeItem)
            _button = button
            _nodeItem = nodeItem
        End Sub

        Public ReadOnly Property Button As MouseButtons
            Get
                Return _button
            End Get
        End Property

        Public ReadOnly Property NodeItem As dbiNodeItem
            Get
                Return _nodeItem
            End Get
        End Property
    End Class

    Public Class UserDrawnColumnHeaderEventArgs
        Inherits EventArgs

        Private ReadOnly _columnIndex As Integer

        Public Sub New(columnIndex As Integer)
            _columnIndex = columnIndex
        End Sub

        Public ReadOnly Property ColumnIndex As Integer
            Get
                Return _columnIndex
            End Get
        End Property
    End Class

    ''' <summary>The selected rows of a dbiList, in the order they are shown.</summary>
    Public Class dbiSelectedItems
        Private ReadOnly _ownerList As dbiList

        Friend Sub New(ownerList As dbiList)
            _ownerList = ownerList
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As dbiNodeItem
            Get
                Return _ownerList.Rows.Where(Function(node) node.Selected).ElementAt(index)
            End Get
        End Property

        Public Sub Clear()
            _ownerList.ClearSelection()
            _ownerList.Invalidate()
        End Sub
    End Class

    ''' <summary>
    ''' A list of rows drawn under a title strip (while DisplayTitle) and a row of column headers
    ''' (while DisplayHeader and there are columns). Each row is one line; child rows follow their
    ''' parent, indented. With no columns a row shows its whole Text.
    ''' </summary>
    Public Class dbiList
        Inherits Control

        Private Const IndentWidth As Integer = 20

        Private ReadOnly _items As dbiNodeItemCollection
        Private ReadOnly _columns As dbiColumnCollection
        Private ReadOnly _selectedItems As dbiSelectedItems
        Private ReadOnly _scrollBar As New VScrollBar
        Private _rows As Generic.List(Of dbiNodeItem)
        Private _scrollDirty As Boolean = True
        Private _topRow As Integer
        Private _firstDrawDone As Boolean
        Private _displayTitle As Boolean
        Private _displayHeader As Boolean = True
        Private _titleText As String = ""

        Private _editor As TextBox
        Private _editNode As dbiNodeItem
        Private _editColumn As Integer

        Public Event BeforeCellEdit As EventHandler(Of BeforeCellEditEventArgs)
        Public Event AfterCellEdit As EventHandler(Of AfterCellEditEventArgs)
        Public Event NodeClick As EventHandler(Of NodeClickEventArgs)
        ''' <summary>Raised once, as the list is painted for the first time.</summary>
        Public Event FirstDraw As EventHandler
        ''' <summary>Raised for each column header as it is painted.</summary>
        Public Event UserDrawnColumnHeader As EventHandler(Of UserDrawnColumnHeaderEventArgs)

        Public Sub New()
            _items = New dbiNodeItemCollection(Nothing, Me)
            _columns = New dbiColumnCollection(Me)
            _selectedItems = New dbiSelectedItems(Me)
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = SystemColors.Window
            _scrollBar.Visible = False
            AddHandler _scrollBar.Scroll, Sub(sender As Object, e As ScrollEventArgs) SetTopRow(e.NewValue)
            Controls.Add(_scrollBar)
        End Sub

#Region "Appearance"
        ''' <summary>
        ''' In this stub, nothing reads BorderType, EditAutoSize, HeaderBackColorMiddle,
        ''' HeaderBorder, HeaderDownColor, HeaderOverColor, ItemDragColor, the four PreColumn
        ''' settings, the two PreSelect settings, SelectedBackColorTo or TitleBorder, so setting
        ''' them changes neither the drawing nor the editor, unlike the Dbi.WinControl list, which
        ''' draws by them.
        ''' </summary>
        Public Property BodyForeColor As Color
        Public Property BorderColor As Color
        Public Property BorderType As enumBorderType
        Public Property EditAutoSize As Boolean
        Public Property HeaderBackColor As Color
        Public Property HeaderBackColorMiddle As Color
        Public Property HeaderBackColorTo As Color
        Public Property HeaderBorder As enumBorderType
        Public Property HeaderDownColor As Color
        Public Property HeaderFont As Font
        Public Property HeaderForeColor As Color
        Public Property HeaderOverColor As Color
        Public Property ItemDragColor As Color
        Public Property ItemHeaderForeColor As Color
        Public Property PreColumnBackColor As Color
        Public Property PreColumnBackColorTo As Color
        Public Property PreColumnBorder As enumBorderType
        Public Property PreColumnFillType As enumFillType
        Public Property PreSelectBackColor As Color
        Public Property PreSelectBorder As enumBorderType
        Public Property SelectedBackColor As Color
        Public Property SelectedBackColorTo As Color
        Public Property SelectedForeColor As Color
        Public Property TextAntiAlias As Boolean
        Public Property TitleAlign As ContentAlignment = ContentAlignment.MiddleLeft
        Public Property TitleBackColor As Color
        Public Property TitleBorder As enumBorderType
        Public Property TitleFont As Font
        Public Property TitleForeColor As Color

        ''' <summary>Shows the title strip, with TitleText, above the column headers.</summary>
        Public Property DisplayTitle As Boolean
            Get
                Return _displayTitle
            End Get
            Set(value As Boolean)
                _displayTitle = value
                NodesChanged()
            End Set
        End Property

        Public Property TitleText As String
            Get
                Return _titleText
            End Get
            Set(value As String)
                _titleText = If(value, "")
                Invalidate()
            End Set
        End Property

        ''' <summary>Shows the column headers.</summary>
        Public Property DisplayHeader As Boolean
            Get
                Return _displayHeader
            End Get
            Set(value As Boolean)
                _displayHeader = value
                NodesChanged()
            End Set
        End Property
#End Region

#Region "Rows and columns"
        Public ReadOnly Property Items As dbiNodeItemCollection
            Get
                Return _items
            End Get
        End Property

        Public ReadOnly Property SelectedItems As dbiSelectedItems
            Get
                Return _selectedItems
            End Get
        End Property

        Public ReadOnly Property Columns As dbiColumnCollection
            Get
                Return _columns
            End Get
        End Property

        ''' <summary>Also allows the cell editor to open on a double-click.</summary>
        Public Property LabelEdit As Boolean

        Public Property SortDirection As enumSortDirection

        ''' <summary>
        ''' Orders the top-level rows by the text of one cell, upper-cased and compared ordinally,
        ''' in SortDirection. Rows with the same text keep their order.
        ''' </summary>
        Public Sub Sort(columnIndex As Integer)
            EndEdit(True)
            _items.SortBy(Function(node) node.GetCellText(columnIndex).ToUpper(), SortDirection = enumSortDirection.Descending)
        End Sub

        ''' <summary>Scrolls the list, if needed, so that the row is in view.</summary>
        Public Sub EnsureVisible(node As dbiNodeItem)
            Dim index As Integer = Rows.IndexOf(node)
            If index < 0 Then Return
            If index < _topRow Then
                SetTopRow(index)
            ElseIf index >= _topRow + VisibleRowCount Then
                SetTopRow(index - VisibleRowCount + 1)
            End If
        End Sub

        ''' <summary>Every row as it is shown, each parent followed by its child rows.</summary>
        Friend ReadOnly Property Rows As Generic.List(Of dbiNodeItem)
            Get
                If _rows Is Nothing Then
                    _rows = New Generic.List(Of dbiNodeItem)
                    AddRows(_items)
                End If
                Return _rows
            End Get
        End Property

        Private Sub AddRows(nodes As dbiNodeItemCollection)
            For Each node As dbiNodeItem In nodes
                _rows.Add(node)
                AddRows(node.Items)
            Next
        End Sub

        Friend Sub ClearSelection()
            For Each node As dbiNodeItem In Rows
                node.ClearSelected()
            Next
        End Sub

        ''' <summary>Called whenever rows, columns or the layout change.</summary>
        Friend Sub NodesChanged()
            _rows = Nothing
            _scrollDirty = True
            If _editNode IsNot Nothing AndAlso _editNode.OwnerList IsNot Me Then EndEdit(False)
            Invalidate()
        End Sub
#End Region

#Region "Layout"
        Private ReadOnly Property TitleHeight As Integer
            Get
                If Not _displayTitle Then Return 0
                Return If(TitleFont, Font).Height + 8
            End Get
        End Property

        Private ReadOnly Property HeaderHeight As Integer
            Get
                If Not _displayHeader OrElse _columns.Count = 0 Then Return 0
                Return If(HeaderFont, Font).Height + 8
            End Get
        End Property

        Private ReadOnly Property RowsTop As Integer
            Get
                Return TitleHeight + HeaderHeight
            End Get
        End Property

        Private ReadOnly Property RowHeight As Integer
            Get
                Return Font.Height + 4
            End Get
        End Property

        Private ReadOnly Property VisibleRowCount As Integer
            Get
                Return Math.Max(1, (ClientSize.Height - RowsTop) \ RowHeight)
            End Get
        End Property

        Private ReadOnly Property RowsWidth As Integer
            Get
                SyncScrollBar()
                Return ClientSize.Width - If(_scrollBar.Visible, _scrollBar.Width, 0)
            End Get
        End Property

        Private Function ColumnLeft(columnIndex As Integer) As Integer
            Dim left As Integer = 0
            For i As Integer = 0 To columnIndex - 1
                left += _columns(i).Width
            Next
            Return left
        End Function

        ''' <summary>A column's width; the last one reaches the right edge.</summary>
        Private Function ColumnWidth(columnIndex As Integer) As Integer
            If _columns.Count = 0 Then Return RowsWidth
            If columnIndex = _columns.Count - 1 Then
                Return Math.Max(_columns(columnIndex).Width, RowsWidth - ColumnLeft(columnIndex))
            End If
            Return _columns(columnIndex).Width
        End Function

        Private Function RowAt(y As Integer) As Integer
            If y < RowsTop Then Return -1
            Dim index As Integer = _topRow + (y - RowsTop) \ RowHeight
            If index < Rows.Count Then Return index
            Return -1
        End Function

        Private Function ColumnAt(x As Integer) As Integer
            For i As Integer = 0 To _columns.Count - 1
                If x < ColumnLeft(i) + ColumnWidth(i) Then Return i
            Next
            Return If(_columns.Count = 0, 0, -1)
        End Function

        Private Sub SyncScrollBar()
            If Not _scrollDirty Then Return
            _scrollDirty = False
            Dim count As Integer = Rows.Count
            Dim visible As Integer = VisibleRowCount
            If count > visible Then
                _scrollBar.SetBounds(ClientSize.Width - _scrollBar.Width, RowsTop, _scrollBar.Width, Math.Max(0, ClientSize.Height - RowsTop))
                _scrollBar.Value = 0
                _scrollBar.Maximum = count - 1
                _scrollBar.LargeChange = visible
                _scrollBar.Visible = True
            Else
                _scrollBar.Visible = False
            End If
            SetTopRow(_topRow)
        End Sub

        Private Sub SetTopRow(value As Integer)
            SyncScrollBar()
            value = Math.Max(0, Math.Min(value, Rows.Count - VisibleRowCount))
            If value <> _topRow Then
                EndEdit(True)
                _topRow = value
                Invalidate()
            End If
            If _scrollBar.Visible AndAlso _scrollBar.Value <> value Then _scrollBar.Value = value
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            _scrollDirty = True
            MyBase.OnResize(e)
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            _scrollDirty = True
            MyBase.OnFontChanged(e)
        End Sub
#End Region

#Region "Painting"
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If Not _firstDrawDone Then
                _firstDrawDone = True
                RaiseEvent FirstDraw(Me, EventArgs.Empty)
            End If
            SyncScrollBar()

            Dim g As Graphics = e.Graphics
            g.TextRenderingHint = If(TextAntiAlias, TextRenderingHint.AntiAliasGridFit, TextRenderingHint.SystemDefault)
            g.Clear(BackColor)
            Dim rowsRight As Integer = RowsWidth
            Dim y As Integer = 0

            If _displayTitle Then
                Dim titleBounds As New Rectangle(0, 0, ClientSize.Width, TitleHeight)
                Using back As New SolidBrush(Pick(TitleBackColor, SystemColors.ActiveCaption))
                    g.FillRectangle(back, titleBounds)
                End Using
                titleBounds.Inflate(-4, 0)
                DrawText(g, _titleText, If(TitleFont, Font), Pick(TitleForeColor, SystemColors.ActiveCaptionText), titleBounds, TitleAlign)
                y += TitleHeight
            End If

            If HeaderHeight > 0 Then
                Dim columnFont As Font = If(HeaderFont, Font)
                For i As Integer = 0 To _columns.Count - 1
                    Dim cell As New Rectangle(ColumnLeft(i), y, ColumnWidth(i), HeaderHeight)
                    Using back As New LinearGradientBrush(New Rectangle(cell.X, cell.Y, Math.Max(1, cell.Width), cell.Height),
                                                          Pick(HeaderBackColor, SystemColors.Control), Pick(HeaderBackColorTo, Pick(HeaderBackColor, SystemColors.Control)),
                                                          LinearGradientMode.Vertical)
                        g.FillRectangle(back, cell)
                    End Using
                    g.DrawRectangle(SystemPens.ControlDark, cell.X, cell.Y, cell.Width - 1, cell.Height - 1)
                    cell.Inflate(-4, 0)
                    DrawText(g, _columns(i).Text, columnFont, Pick(HeaderForeColor, ForeColor), cell, ContentAlignment.MiddleLeft)
                    RaiseEvent UserDrawnColumnHeader(Me, New UserDrawnColumnHeaderEventArgs(i))
                Next
                y += HeaderHeight
            End If

            Dim shownRows As Generic.List(Of dbiNodeItem) = Rows
            Dim index As Integer = _topRow
            Do While index < shownRows.Count AndAlso y < ClientSize.Height
                DrawRow(g, shownRows(index), New Rectangle(0, y, rowsRight, RowHeight))
                y += RowHeight
                index += 1
            Loop

            Using border As New Pen(Pick(BorderColor, SystemColors.ControlDark))
                g.DrawRectangle(border, 0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
            End Using
            MyBase.OnPaint(e)
        End Sub

        Private Sub DrawRow(g As Graphics, node As dbiNodeItem, bounds As Rectangle)
            Dim textColor As Color = Pick(BodyForeColor, ForeColor)
            If node.Header Then textColor = Pick(ItemHeaderForeColor, textColor)
            If node.Selected Then
                Using back As New SolidBrush(Pick(SelectedBackColor, SystemColors.Highlight))
                    g.FillRectangle(back, bounds)
                End Using
                textColor = Pick(SelectedForeColor, SystemColors.HighlightText)
            End If
            Dim indent As Integer = node.Level * IndentWidth
            Using rowFont As New Font(Font, If(node.Header, FontStyle.Bold, FontStyle.Regular))
                If _columns.Count = 0 Then
                    DrawText(g, node.Text, rowFont, textColor, New Rectangle(bounds.X + 4 + indent, bounds.Y, bounds.Width - 8 - indent, bounds.Height), ContentAlignment.MiddleLeft)
                Else
                    For i As Integer = 0 To _columns.Count - 1
                        Dim left As Integer = ColumnLeft(i) + 4 + If(i = 0, indent, 0)
                        Dim cell As New Rectangle(left, bounds.Y, ColumnLeft(i) + ColumnWidth(i) - 4 - left, bounds.Height)
                        DrawText(g, node.GetCellText(i), rowFont, textColor, cell, ContentAlignment.MiddleLeft)
                    Next
                End If
            End Using
        End Sub

        Private Shared Sub DrawText(g As Graphics, text As String, font As Font, color As Color, bounds As Rectangle, align As ContentAlignment)
            If String.IsNullOrEmpty(text) OrElse bounds.Width <= 0 Then Return
            Using format As New StringFormat(StringFormatFlags.NoWrap)
                format.Trimming = StringTrimming.EllipsisCharacter
                Select Case align
                    Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                        format.Alignment = StringAlignment.Center
                    Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                        format.Alignment = StringAlignment.Far
                End Select
                Select Case align
                    Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight
                        format.LineAlignment = StringAlignment.Near
                    Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                        format.LineAlignment = StringAlignment.Far
                    Case Else
                        format.LineAlignment = StringAlignment.Center
                End Select
                Using brush As New SolidBrush(color)
                    g.DrawString(text, font, brush, bounds, format)
                End Using
            End Using
        End Sub

        Private Shared Function Pick(color As Color, fallback As Color) As Color
            Return If(color.IsEmpty, fallback, color)
        End Function
#End Region

#Region "Mouse"
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            EndEdit(True)
            Focus()
            Dim index As Integer = RowAt(e.Y)
            If index >= 0 AndAlso e.X < RowsWidth Then Rows(index).Selected = True
            MyBase.OnMouseDown(e)
        End Sub

        ''' <summary>A click on a row, with any button, raises NodeClick.</summary>
        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim index As Integer = RowAt(e.Y)
            If index >= 0 AndAlso e.X < RowsWidth Then
                RaiseEvent NodeClick(Me, New NodeClickEventArgs(e.Button, Rows(index)))
            End If
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            If Not LabelEdit OrElse e.Button <> MouseButtons.Left OrElse e.X >= RowsWidth Then Return
            Dim index As Integer = RowAt(e.Y)
            Dim column As Integer = ColumnAt(e.X)
            If index >= 0 AndAlso column >= 0 Then BeginEdit(Rows(index), column, False)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            SetTopRow(_topRow - (e.Delta \ 120) * 3)
        End Sub
#End Region

#Region "Cell editor"
        ''' <summary>Opens the editor on a cell, after BeforeCellEdit allows it.</summary>
        Public Sub EditCell(node As dbiNodeItem, columnIndex As Integer)
            BeginEdit(node, columnIndex, True)
        End Sub

        ''' <summary>
        ''' Opens the editor on a cell, after BeforeCellEdit allows it; ensureVisible first
        ''' scrolls the row into view.
        ''' </summary>
        Public Sub EditCell(node As dbiNodeItem, column As dbiColumnItem, ensureVisible As Boolean)
            BeginEdit(node, _columns.IndexOf(column), ensureVisible)
        End Sub

        ''' <summary>
        ''' The editor is a TextBox added to the list's Controls over the cell. Enter or the editor
        ''' losing focus stores its text in the cell and raises AfterCellEdit; Escape closes it
        ''' without storing.
        ''' </summary>
        Private Sub BeginEdit(node As dbiNodeItem, columnIndex As Integer, ensureVisible As Boolean)
            EndEdit(True)
            If node Is Nothing OrElse node.OwnerList IsNot Me Then Return
            If columnIndex < 0 OrElse columnIndex >= Math.Max(1, _columns.Count) Then Return

            Dim before As New BeforeCellEditEventArgs(columnIndex, node, ColumnWidth(columnIndex))
            RaiseEvent BeforeCellEdit(Me, before)
            If Not before.AllowEdit Then Return

            If ensureVisible Then Me.EnsureVisible(node)
            Dim left As Integer = If(_columns.Count = 0, 0, ColumnLeft(columnIndex)) + If(columnIndex = 0, node.Level * IndentWidth, 0)
            Dim top As Integer = RowsTop + (Rows.IndexOf(node) - _topRow) * RowHeight

            Dim editor As New TextBox
            editor.BorderStyle = BorderStyle.FixedSingle
            editor.Text = node.GetCellText(columnIndex)
            editor.SetBounds(left, top, before.Width, RowHeight)
            AddHandler editor.PreviewKeyDown, AddressOf Editor_PreviewKeyDown
            AddHandler editor.KeyDown, AddressOf Editor_KeyDown
            AddHandler editor.LostFocus, AddressOf Editor_LostFocus
            _editor = editor
            _editNode = node
            _editColumn = columnIndex
            Controls.Add(editor)
            editor.BringToFront()
            editor.Focus()
            editor.SelectAll()
        End Sub

        Private Sub EndEdit(commit As Boolean)
            Dim editor As TextBox = _editor
            If editor Is Nothing Then Return
            Dim node As dbiNodeItem = _editNode
            Dim columnIndex As Integer = _editColumn
            Dim text As String = editor.Text
            _editor = Nothing
            _editNode = Nothing

            RemoveHandler editor.PreviewKeyDown, AddressOf Editor_PreviewKeyDown
            RemoveHandler editor.KeyDown, AddressOf Editor_KeyDown
            RemoveHandler editor.LostFocus, AddressOf Editor_LostFocus
            Dim hadFocus As Boolean = editor.Focused
            editor.Visible = False
            Controls.Remove(editor)
            ' The editor may be closing from its own KeyDown, so it is disposed afterwards.
            If IsHandleCreated Then
                BeginInvoke(New MethodInvoker(AddressOf editor.Dispose))
            Else
                editor.Dispose()
            End If
            If hadFocus Then Focus()

            If commit Then
                node.SetCellText(columnIndex, text)
                RaiseEvent AfterCellEdit(Me, New AfterCellEditEventArgs(columnIndex, node))
            End If
            Invalidate()
        End Sub

        Private Sub Editor_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs)
            If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Escape Then e.IsInputKey = True
        End Sub

        Private Sub Editor_KeyDown(sender As Object, e As KeyEventArgs)
            If sender IsNot _editor Then Return
            If e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True
                EndEdit(True)
            ElseIf e.KeyCode = Keys.Escape Then
                e.SuppressKeyPress = True
                EndEdit(False)
            End If
        End Sub

        Private Sub Editor_LostFocus(sender As Object, e As EventArgs)
            If sender Is _editor Then EndEdit(True)
        End Sub
#End Region

#Region "Printing"
        Public Property PrintPageSettings As dbiPageSettings
        Public Property PrintPageTitleText As String
        Public Property PrintPageSubTitleText As String
        Public Property PrintPageTitleFont As Font
        Public Property PrintPageSubTitleFont As Font
        Public Property PrintReportType As enumPrintReportType

        ''' <summary>
        ''' Prints the titles and every row, parents and children, on the default printer.
        ''' </summary>
        Public Sub Print()
            Using document As PrintDocument = CreatePrintDocument()
                document.Print()
            End Using
        End Sub

        ''' <summary>The document Print sends, with PrintPageSettings applied when set.</summary>
        Friend Function CreatePrintDocument() As PrintDocument
            Dim document As New PrintDocument
            document.DocumentName = If(String.IsNullOrEmpty(PrintPageTitleText), Name, PrintPageTitleText)
            If PrintPageSettings IsNot Nothing Then
                document.DefaultPageSettings.Landscape = PrintPageSettings.Landscape
                If PrintPageSettings.Margins IsNot Nothing Then document.DefaultPageSettings.Margins = PrintPageSettings.Margins
            End If
            Dim nextRow As Integer = 0
            AddHandler document.BeginPrint, Sub(sender As Object, e As PrintEventArgs) nextRow = 0
            AddHandler document.PrintPage, Sub(sender As Object, e As PrintPageEventArgs) nextRow = PrintPage(e, nextRow)
            Return document
        End Function

        ''' <summary>Lays out one page from row firstRow on, and returns the row the next page starts with.</summary>
        Private Function PrintPage(e As PrintPageEventArgs, firstRow As Integer) As Integer
            Dim g As Graphics = e.Graphics
            Dim bounds As Rectangle = e.MarginBounds
            Dim y As Single = bounds.Top

            y = PrintTitle(g, PrintPageTitleText, If(PrintPageTitleFont, If(TitleFont, Font)), bounds, y)
            y = PrintTitle(g, PrintPageSubTitleText, If(PrintPageSubTitleFont, Font), bounds, y)
            y += Font.GetHeight(g) / 2

            ' The columns keep their proportions, shrunk to the page width when wider.
            Dim totalWidth As Integer = 0
            For i As Integer = 0 To _columns.Count - 1
                totalWidth += _columns(i).Width
            Next
            Dim scale As Single = If(totalWidth > bounds.Width, CSng(bounds.Width / totalWidth), 1.0F)

            Dim allRows As Generic.List(Of dbiNodeItem) = Rows
            Dim lineHeight As Single = Font.GetHeight(g) + 2
            Dim index As Integer = firstRow
            Using boldFont As New Font(Font, FontStyle.Bold)
                Do While index < allRows.Count
                    If y + lineHeight > bounds.Bottom AndAlso index > firstRow Then
                        e.HasMorePages = True
                        Return index
                    End If
                    Dim node As dbiNodeItem = allRows(index)
                    Dim rowFont As Font = If(node.Header, boldFont, Font)
                    Dim indent As Single = node.Level * IndentWidth
                    If _columns.Count = 0 Then
                        PrintText(g, node.Text, rowFont, bounds.Left + indent, y, bounds.Width - indent)
                    Else
                        Dim x As Single = bounds.Left
                        For i As Integer = 0 To _columns.Count - 1
                            Dim cellIndent As Single = If(i = 0, indent, 0)
                            PrintText(g, node.GetCellText(i), rowFont, x + cellIndent, y, _columns(i).Width * scale - cellIndent)
                            x += _columns(i).Width * scale
                        Next
                    End If
                    y += lineHeight
                    index += 1
                Loop
            End Using
            e.HasMorePages = False
            Return index
        End Function

        ''' <summary>Prints one title line, if there is text, and returns the y below it.</summary>
        Private Shared Function PrintTitle(g As Graphics, text As String, font As Font, bounds As Rectangle, y As Single) As Single
            If String.IsNullOrEmpty(text) Then Return y
            PrintText(g, text, font, bounds.Left, y, bounds.Width)
            Return y + font.GetHeight(g) * 1.3F
        End Function

        ''' <summary>
        ''' Prints one line, trimmed to the width. NoClip because Mono's printer Graphics clips
        ''' text to a box that does not match where it draws it.
        ''' </summary>
        Private Shared Sub PrintText(g As Graphics, text As String, font As Font, x As Single, y As Single, width As Single)
            If String.IsNullOrEmpty(text) OrElse width <= 0 Then Return
            Using format As New StringFormat(StringFormatFlags.NoWrap Or StringFormatFlags.NoClip)
                format.Trimming = StringTrimming.EllipsisCharacter
                g.DrawString(text, font, Brushes.Black, New RectangleF(x, y, width, font.GetHeight(g) * 2), format)
            End Using
        End Sub
#End Region

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then EndEdit(False)
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
