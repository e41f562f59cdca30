' Stand-in for the Dbi.WinControl control suite: the rows and columns of a dbiList.

Namespace Dbi.WinControl

    ''' <summary>
    ''' One row of a dbiList. Its Text holds the cells separated by ";", so "a;b" fills cells 0 and
    ''' 1. Its own Items are shown indented under it.
    ''' </summary>
    Public Class dbiNodeItem
        Private _cells As New Generic.List(Of String) From {""}
        Private ReadOnly _items As dbiNodeItemCollection
        Private _selected As Boolean
        Private _header As Boolean

        ''' <summary>The node whose Items hold this one; Nothing for a top-level row.</summary>
        Friend ParentNode As dbiNodeItem
        ''' <summary>The list whose Items hold this one; set on top-level rows only.</summary>
        Friend ParentList As List.dbiList

        Public Sub New()
            _items = New dbiNodeItemCollection(Me, Nothing)
        End Sub

        Public Sub New(text As String)
            Me.New()
            Me.Text = text
        End Sub

        Public Property Text As String
            Get
                Return String.Join(";", _cells)
            End Get
            Set(value As String)
                _cells = If(value, "").Split(";"c).ToList()
                Refresh()
            End Set
        End Property

        Public Function GetCellText(columnIndex As Integer) As String
            If columnIndex >= 0 AndAlso columnIndex < _cells.Count Then
                Return _cells(columnIndex)
            End If
            Return ""
        End Function

        Public Sub SetCellText(columnIndex As Integer, text As String)
            Do While _cells.Count <= columnIndex
                _cells.Add("")
            Loop
            _cells(columnIndex) = If(text, "")
            Refresh()
        End Sub

        ''' <summary>Any object the caller keeps with the row; the list never reads it.</summary>
        Public Property Cargo As Object

        ''' <summary>
        ''' Setting it to True selects this row in its list and clears the selection of every other
        ''' row.
        ''' </summary>
        Public Property Selected As Boolean
            Get
                Return _selected
            End Get
            Set(value As Boolean)
                Dim list As List.dbiList = OwnerList
                If value AndAlso list IsNot Nothing Then
                    list.ClearSelection()
                End If
                _selected = value
                Refresh()
            End Set
        End Property

        ''' <summary>A header row is drawn bold, across the whole width.</summary>
        Public Property Header As Boolean
            Get
                Return _header
            End Get
            Set(value As Boolean)
                _header = value
                Refresh()
            End Set
        End Property

        Public ReadOnly Property Items As dbiNodeItemCollection
            Get
                Return _items
            End Get
        End Property

        Friend Sub ClearSelected()
            _selected = False
        End Sub

        ''' <summary>The list that shows this row, through its parents; Nothing when not shown.</summary>
        Friend ReadOnly Property OwnerList As List.dbiList
            Get
                Dim node As dbiNodeItem = Me
                Do While node.ParentNode IsNot Nothing
                    node = node.ParentNode
                Loop
                Return node.ParentList
            End Get
        End Property

        ''' <summary>How many parents the row has, for its indent.</summary>
        Friend ReadOnly Property Level As Integer
            Get
                Dim depth As Integer = 0
                Dim node As dbiNodeItem = ParentNode
                Do While node IsNot Nothing
                    depth += 1
                    node = node.ParentNode
                Loop
                Return depth
            End Get
        End Property

        Private Sub Refresh()
            Dim list As List.dbiList = OwnerList
            If list IsNot Nothing Then list.Invalidate()
        End Sub
    End Class

    ''' <summary>
    ''' The rows of a dbiList, or the child rows of a dbiNodeItem.
    ''' </summary>
    Public Class dbiNodeItemCollection
        Implements IEnumerable(Of dbiNodeItem)

        Private ReadOnly _nodes As New Generic.List(Of dbiNodeItem)
        Private ReadOnly _ownerNode As dbiNodeItem
        Private ReadOnly _ownerList As List.dbiList

        Friend Sub New(ownerNode As dbiNodeItem, ownerList As List.dbiList)
            _ownerNode = ownerNode
            _ownerList = ownerList
        End Sub

        Public Function Add(node As dbiNodeItem) As dbiNodeItem
            node.ParentNode = _ownerNode
            node.ParentList = _ownerList
            _nodes.Add(node)
            Changed()
            Return node
        End Function

        ''' <summary>Adds a row made from the text, whose ";" separates the cells.</summary>
        Public Function Add(text As String) As dbiNodeItem
            Return Add(New dbiNodeItem(text))
        End Function

        Public Sub Remove(node As dbiNodeItem)
            If _nodes.Remove(node) Then
                node.ParentNode = Nothing
                node.ParentList = Nothing
                Changed()
            End If
        End Sub

        Public Sub Clear()
            For Each node As dbiNodeItem In _nodes
                node.ParentNode = Nothing
                node.ParentList = Nothing
            Next
            _nodes.Clear()
            Changed()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _nodes.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As dbiNodeItem
            Get
                Return _nodes(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of dbiNodeItem) Implements IEnumerable(Of dbiNodeItem).GetEnumerator
            Return _nodes.GetEnumerator()
        End Function

        Private Function GetObjectEnumerator() As Collections.IEnumerator Implements Collections.IEnumerable.GetEnumerator
            Return _nodes.GetEnumerator()
        End Function

        ''' <summary>Orders the rows by a key, ordinally; rows with equal keys keep their order.</summary>
        Friend Sub SortBy(key As Func(Of dbiNodeItem, String), descending As Boolean)
            Dim sorted As Generic.List(Of dbiNodeItem)
            If descending Then
                sorted = _nodes.OrderByDescending(key, StringComparer.Ordinal).ToList()
            Else
                sorted = _nodes.OrderBy(key, StringComparer.Ordinal).ToList()
            End If
            _nodes.Clear()
            _nodes.AddRange(sorted)
            Changed()
        End Sub

        Private Sub Changed()
            Dim list As List.dbiList = _ownerList
            If list Is Nothing AndAlso _ownerNode IsNot Nothing Then list = _ownerNode.OwnerList
            If list IsNot Nothing Then list.NodesChanged()
        End Sub
    End Class

    ''' <summary>
    ''' A column of a dbiList: its header text and its width in pixels.
    ''' </summary>
    Public Class dbiColumnItem
        Private ReadOnly _format As New dbiColumnFormat

        Public Property Text As String = ""
        Public Property Width As Integer = 100
        Public Property Sortable As Boolean
        Public Property BackColor As Color
        Public Property BackColorTo As Color
        Public Property ForeColor As Color

        Public ReadOnly Property Format As dbiColumnFormat
            Get
                Return _format
            End Get
        End Property
    End Class

    ''' <summary>The cell colours of a column.</summary>
    Public Class dbiColumnFormat
        Public Property BackColor As Color
        Public Property BackColorTo As Color
        Public Property ForeColor As Color
    End Class

    ''' <summary>The columns of a dbiList, left to right.</summary>
    Public Class dbiColumnCollection
        Private ReadOnly _columns As New Generic.List(Of dbiColumnItem)
        Private ReadOnly _ownerList As List.dbiList

        Friend Sub New(ownerList As List.dbiList)
            _ownerList = ownerList
        End Sub

        Public Sub Add(column As dbiColumnItem)
            _columns.Add(column)
            _ownerList.NodesChanged()
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As dbiColumnItem
            Get
                Return _columns(index)
            End Get
        End Property

        Friend ReadOnly Property Count As Integer
            Get
                Return _columns.Count
            End Get
        End Property

        Friend Function IndexOf(column As dbiColumnItem) As Integer
            Return _columns.IndexOf(column)
        End Function
    End Class

End Namespace
