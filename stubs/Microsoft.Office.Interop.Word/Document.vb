' Stand-in for Microsoft Word's interop (Microsoft.Office.Interop.Word): one document, read from a
' .docx with DocumentFormat.OpenXml and kept in memory as its text with page and section bounds.

Imports System.IO
Imports System.Text
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing

Namespace Microsoft.Office.Interop.Word

    ''' <summary>
    ''' A document is its text, as Word's Range.Text gives it: each paragraph (body and table cells,
    ''' in order) ends in Chr(13), w:tab is Chr(9), a line break Chr(11) and a page break Chr(12).
    ''' Positions count characters of that text from 0.
    ''' A page ends at an explicit page break (after its Chr(12)), at a w:lastRenderedPageBreak
    ''' (Word's page break of its last save) and at a section break that is not continuous; page n
    ''' starts where page n-1 ends, and the page of a position is the number of page starts at or
    ''' before it. A section ends after each paragraph that holds a w:sectPr; the body's sectPr
    ''' closes the last one. As in the file format, a section's w:type tells how that section
    ''' starts, so the break at the end of a section is continuous when the next section's type is.
    ''' </summary>
    Public Class Document
        Private _application As Application
        Private _name As String = "Document"
        Private _text As String = Chr(13)
        Private _pageStarts As New List(Of Integer) From {0}
        ' Where each section but the last ends; the last ends at the end of the text.
        Private _sectionEnds As New List(Of Integer)
        Private _marks As New List(Of IndexMark)
        Private _indexes As Indexes
        Private _window As DocumentWindow
        Private _closed As Boolean = False

        ''' <summary>
        ''' A blank document: one empty paragraph, one section, one page.
        ''' </summary>
        Public Sub New()
            _indexes = New Indexes(Me)
        End Sub

        Friend Sub New(fileName As String, name As String)
            Me.New()
            _name = name
            Load(fileName)
        End Sub

#Region "Word members"
        Public Sub Activate()
        End Sub

        ''' <summary>
        ''' Pages are fixed when the file is read and when a break is inserted, so there is nothing
        ''' to redo.
        ''' </summary>
        Public Sub Repaginate()
        End Sub

        Public ReadOnly Property Sections As Sections
            Get
                CheckOpen()
                Return New Sections(Me)
            End Get
        End Property

        Public ReadOnly Property Content As Range
            Get
                CheckOpen()
                Return New Range(Me, 0, _text.Length)
            End Get
        End Property

        Public ReadOnly Property Indexes As Indexes
            Get
                CheckOpen()
                Return _indexes
            End Get
        End Property

        ''' <summary>
        ''' Only "Number of Pages" is known.
        ''' </summary>
        Public ReadOnly Property BuiltInDocumentProperties(Index As Object) As DocumentProperty
            Get
                CheckOpen()
                If CStr(Index) = "Number of Pages" Then Return New DocumentProperty(CStr(Index), _pageStarts.Count)
                Throw New ArgumentException("The Word stand-in knows no document property " & CStr(Index))
            End Get
        End Property

        ''' <summary>
        ''' Closes the document and its window. Nothing is written, whatever SaveChanges says.
        ''' </summary>
        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional OriginalFormat As Object = Nothing, Optional RouteDocument As Object = Nothing)
            HideWindow()
            _closed = True
            If _application IsNot Nothing Then _application.Documents.Items.Remove(Me)
            _application = Nothing
        End Sub
#End Region

#Region "Model"
        ''' <summary>
        ''' As in Word, a closed document can no longer be used.
        ''' </summary>
        Private Sub CheckOpen()
            If _closed Then Throw New InvalidOperationException("The document " & _name & " has been closed")
        End Sub

        Friend Property Application As Application
            Get
                Return _application
            End Get
            Set(value As Application)
                _application = value
            End Set
        End Property

        Friend Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = value
            End Set
        End Property

        Friend ReadOnly Property Text As String
            Get
                Return _text
            End Get
        End Property

        Friend ReadOnly Property SectionEnds As List(Of Integer)
            Get
                Return _sectionEnds
            End Get
        End Property

        Friend ReadOnly Property Marks As List(Of IndexMark)
            Get
                Return _marks
            End Get
        End Property

        Friend ReadOnly Property PageCount As Integer
            Get
                Return _pageStarts.Count
            End Get
        End Property

        ''' <summary>
        ''' Where page n starts; past the last page, where the last page starts.
        ''' </summary>
        Friend Function PageStart(n As Integer) As Integer
            Return _pageStarts(Math.Max(1, Math.Min(n, _pageStarts.Count)) - 1)
        End Function

        Friend Function PageOf(position As Integer) As Integer
            Return _pageStarts.Where(Function(p) p <= position).Count()
        End Function

        ''' <summary>
        ''' Replaces the text from start to end. Bounds and marks after it move with their text;
        ''' a page start at start stays, so inserted text joins the page that starts there.
        ''' </summary>
        Friend Sub Replace(start As Integer, [end] As Integer, newText As String)
            Dim delta = newText.Length - ([end] - start)
            _text = _text.Substring(0, start) & newText & _text.Substring([end])
            _pageStarts = _pageStarts.Where(Function(p) p <= start OrElse p >= [end]).
                Select(Function(p) If(p > start, p + delta, p)).ToList()
            _sectionEnds = _sectionEnds.Select(Function(p) If(p <= start, p, Math.Max(start + newText.Length, p + delta))).ToList()
            _marks.RemoveAll(Function(m) m.Position >= start AndAlso m.Position < [end])
            For Each m In _marks
                If m.Position >= [end] Then m.Position += delta
            Next
            If _window IsNot Nothing Then _window.ShowText(DisplayText())
        End Sub

        Friend Sub AddPageStart(position As Integer)
            If Not _pageStarts.Contains(position) Then _pageStarts.Add(position)
            _pageStarts.Sort()
            If _window IsNot Nothing Then _window.ShowText(DisplayText())
        End Sub

        Private Sub Load(fileName As String)
            Dim sb As New StringBuilder
            Dim breaks As New List(Of Integer)
            Dim renderedBreaks As New List(Of Integer)
            Dim sectionTypes As New List(Of W.SectionProperties)

            Using stream As New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Using docx = WordprocessingDocument.Open(stream, False)
                    Dim body = docx.MainDocumentPart.Document.Body
                    ' Paragraphs inside another paragraph (text boxes) are left out.
                    For Each para In body.Descendants(Of W.Paragraph)().Where(Function(p) Not p.Ancestors(Of W.Paragraph)().Any())
                        For Each el In para.Descendants().Where(Function(d) d.Ancestors(Of W.Paragraph)().First() Is para)
                            If TypeOf el Is W.Text Then
                                sb.Append(DirectCast(el, W.Text).Text)
                            ElseIf TypeOf el Is W.TabChar Then
                                sb.Append(Chr(9))
                            ElseIf TypeOf el Is W.CarriageReturn Then
                                sb.Append(Chr(11))
                            ElseIf TypeOf el Is W.Break Then
                                Dim br = DirectCast(el, W.Break)
                                If br.Type IsNot Nothing AndAlso br.Type.Value = W.BreakValues.Page Then
                                    sb.Append(Chr(12))
                                    breaks.Add(sb.Length)
                                Else
                                    sb.Append(Chr(11))
                                End If
                            ElseIf TypeOf el Is W.LastRenderedPageBreak Then
                                renderedBreaks.Add(sb.Length)
                            End If
                        Next
                        sb.Append(Chr(13))
                        If para.ParagraphProperties IsNot Nothing AndAlso para.ParagraphProperties.SectionProperties IsNot Nothing Then
                            _sectionEnds.Add(sb.Length)
                            sectionTypes.Add(para.ParagraphProperties.SectionProperties)
                        End If
                    Next
                    sectionTypes.Add(body.Elements(Of W.SectionProperties)().LastOrDefault())
                End Using
            End Using

            If sb.Length = 0 Then sb.Append(Chr(13))
            _text = sb.ToString

            For i = 0 To _sectionEnds.Count - 1
                If Not IsContinuous(sectionTypes(i + 1)) Then breaks.Add(_sectionEnds(i))
            Next
            For Each p In breaks
                AddPageStart(p)
            Next
            ' Word also records a rendered break where an explicit one starts a page: one that
            ' follows a page start with nothing but paragraph marks between is the same page.
            For Each p In renderedBreaks
                Dim last = _pageStarts.Last(Function(s) s <= p)
                If _text.Substring(last, p - last).Trim(Chr(13)).Length > 0 Then AddPageStart(p)
            Next
        End Sub

        Private Shared Function IsContinuous(sectPr As W.SectionProperties) As Boolean
            If sectPr Is Nothing Then Return False
            Dim sectionType = sectPr.GetFirstChild(Of W.SectionType)()
            Return sectionType IsNot Nothing AndAlso sectionType.Val IsNot Nothing AndAlso
                sectionType.Val.Value = W.SectionMarkValues.Continuous
        End Function
#End Region

#Region "Window"
        ''' <summary>
        ''' Shows the document in a window named "WordDocumentWindow" (title: name &amp; " - Word"),
        ''' in a read-only TextBox named "TextBoxDocument" that holds DisplayText.
        ''' </summary>
        Friend Sub ShowWindow()
            If _window Is Nothing OrElse _window.IsDisposed Then _window = New DocumentWindow(_name & " - Word")
            _window.ShowText(DisplayText())
            _window.Show()
        End Sub

        Friend Sub HideWindow()
            If _window IsNot Nothing AndAlso Not _window.IsDisposed Then _window.Close()
            _window = Nothing
        End Sub

        ''' <summary>
        ''' The text with a line break for each Chr(13) or Chr(11), no Chr(12), and a line
        ''' "----- Page n -----" where each page after the first starts.
        ''' </summary>
        Friend Function DisplayText() As String
            Dim sb As New StringBuilder
            For i = 0 To _text.Length
                Dim page = _pageStarts.IndexOf(i) + 1
                If page > 1 Then
                    If sb.Length > 0 AndAlso sb(sb.Length - 1) <> vbLf Then sb.Append(vbCrLf)
                    sb.Append("----- Page " & page.ToString & " -----" & vbCrLf)
                End If
                If i = _text.Length Then Exit For
                Select Case _text(i)
                    Case Chr(13), Chr(11)
                        sb.Append(vbCrLf)
                    Case Chr(12)
                    Case Else
                        sb.Append(_text(i))
                End Select
            Next
            Return sb.ToString
        End Function
#End Region

    End Class

    ''' <summary>
    ''' One of Word's built-in document properties.
    ''' </summary>
    Public Class DocumentProperty
        Private _name As String
        Private _value As Object

        Friend Sub New(name As String, value As Object)
            _name = name
            _value = value
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        Public ReadOnly Property Value As Object
            Get
                Return _value
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The sections of a document, in order.
    ''' </summary>
    Public Class Sections
        Implements IEnumerable(Of Section)

        Private _document As Document

        Friend Sub New(document As Document)
            _document = document
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _document.SectionEnds.Count + 1
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of Section) Implements IEnumerable(Of Section).GetEnumerator
            Return Enumerable.Range(1, Count).Select(Function(i) New Section(_document, i)).GetEnumerator()
        End Function

        Private Function GetEnumerator1() As Collections.IEnumerator Implements Collections.IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' Section Index (from 1) runs from the end of the section before it to its own end.
    ''' </summary>
    Public Class Section
        Private _document As Document
        Private _index As Integer

        Friend Sub New(document As Document, index As Integer)
            _document = document
            _index = index
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return _index
            End Get
        End Property

        Public ReadOnly Property Range As Range
            Get
                Dim ends = _document.SectionEnds
                Dim start = If(_index = 1, 0, ends(_index - 2))
                Dim [end] = If(_index > ends.Count, _document.Text.Length, ends(_index - 1))
                Return New Range(_document, start, [end])
            End Get
        End Property
    End Class

End Namespace
