' Stand-in for Microsoft Word's interop (Microsoft.Office.Interop.Word): a stretch of a document's
' text, from Start to End.

Namespace Microsoft.Office.Interop.Word

    Public Class Range
        Private _document As Document
        Private _start As Integer
        Private _end As Integer

        Friend Sub New(document As Document, start As Integer, [end] As Integer)
            _document = document
            SetRange(start, [end])
        End Sub

        Public ReadOnly Property Start As Integer
            Get
                Return _start
            End Get
        End Property

        Public ReadOnly Property [End] As Integer
            Get
                Return _end
            End Get
        End Property

        Public ReadOnly Property Text As String
            Get
                Return _document.Text.Substring(_start, _end - _start)
            End Get
        End Property

        ''' <summary>
        ''' wdActiveEndPageNumber: the page of End, the number of page starts at or before it. A
        ''' range that ends where a next-page section break starts a page gives that next page.
        ''' </summary>
        Public ReadOnly Property Information([Type] As WdInformation) As Object
            Get
                If [Type] <> WdInformation.wdActiveEndPageNumber Then Throw New NotSupportedException("The Word stand-in knows only wdActiveEndPageNumber")
                Return _document.PageOf(_end)
            End Get
        End Property

        ''' <summary>
        ''' Positions are kept within the document's text, End not before Start.
        ''' </summary>
        Public Sub SetRange(Start As Integer, [End] As Integer)
            _start = Math.Max(0, Math.Min(Start, _document.Text.Length))
            _end = Math.Max(_start, Math.Min([End], _document.Text.Length))
        End Sub

        ''' <summary>
        ''' GoTo(What:=wdGoToPage, Which:=wdGoToFirst, Count:=n): an empty range where page n
        ''' starts (the last page's start when n is past it).
        ''' </summary>
        Public Function [GoTo](Optional What As Object = Nothing, Optional Which As Object = Nothing, Optional Count As Object = Nothing) As Range
            If CInt(What) <> WdGoToItem.wdGoToPage OrElse CInt(Which) <> WdGoToDirection.wdGoToFirst Then
                Throw New NotSupportedException("The Word stand-in goes only to a page counted from the first")
            End If
            Dim page = If(IsOmitted(Count), 1, CInt(Count))
            Dim position = _document.PageStart(page)
            Return New Range(_document, position, position)
        End Function

        ''' <summary>
        ''' Empties the range at its start (the default) or, with wdCollapseEnd, at its end.
        ''' </summary>
        Public Sub Collapse(Optional Direction As Object = Nothing)
            If Not IsOmitted(Direction) AndAlso
                    CInt(Direction) = WdCollapseDirection.wdCollapseEnd Then
                _start = _end
            Else
                _end = _start
            End If
        End Sub

        ''' <summary>
        ''' Nothing shows a selection here.
        ''' </summary>
        Public Sub [Select]()
        End Sub

        ''' <summary>
        ''' wdPageBreak replaces the range with Chr(12); a new page starts after it, where the
        ''' range is left, empty.
        ''' </summary>
        Public Sub InsertBreak(Optional [Type] As Object = Nothing)
            If Not IsOmitted([Type]) AndAlso
                    CInt([Type]) <> WdBreakType.wdPageBreak Then
                Throw New NotSupportedException("The Word stand-in inserts only page breaks")
            End If
            _document.Replace(_start, _end, Chr(12))
            _document.AddPageStart(_start + 1)
            _start += 1
            _end = _start
        End Sub
    End Class

End Namespace
