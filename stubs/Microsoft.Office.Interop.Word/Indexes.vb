' Stand-in for Microsoft Word's interop (Microsoft.Office.Interop.Word): index entries and the
' index built from them.

Imports System.Text
Imports System.Text.RegularExpressions
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing

Namespace Microsoft.Office.Interop.Word

    ''' <summary>
    ''' An index entry marked at a position of the document's text (Word's XE field, kept out of
    ''' the text).
    ''' </summary>
    Friend Class IndexMark
        Friend Position As Integer
        Friend Entry As String

        Friend Sub New(position As Integer, entry As String)
            Me.Position = position
            Me.Entry = entry
        End Sub
    End Class

    Public Class Indexes
        Private _document As Document

        Friend Sub New(document As Document)
            _document = document
        End Sub

        ''' <summary>
        ''' Reads the first table of the concordance file. For each row whose first cell has text,
        ''' marks every occurrence of that text in the document, as a whole word and ignoring case,
        ''' with the second cell's text as the entry (the first cell's when the second is empty).
        ''' Cell text is trimmed.
        ''' </summary>
        Public Sub AutoMarkEntries(ConcordanceFileName As String)
            Using docx = WordprocessingDocument.Open(ConcordanceFileName, False)
                Dim table = docx.MainDocumentPart.Document.Body.Descendants(Of W.Table)().FirstOrDefault()
                If table Is Nothing Then Return
                For Each row In table.Elements(Of W.TableRow)()
                    Dim cells = row.Elements(Of W.TableCell)().
                        Select(Function(c) String.Concat(c.Descendants(Of W.Text)().Select(Function(t) t.Text)).Trim()).ToList()
                    If cells.Count = 0 OrElse cells(0) = "" Then Continue For
                    Dim entry = If(cells.Count > 1 AndAlso cells(1) <> "", cells(1), cells(0))
                    Dim pattern = "(?<!\w)" & Regex.Escape(cells(0)) & "(?!\w)"
                    For Each found As Match In Regex.Matches(_document.Text, pattern, RegexOptions.IgnoreCase Or RegexOptions.CultureInvariant)
                        _document.Marks.Add(New IndexMark(found.Index, entry))
                    Next
                Next
            End Using
        End Sub

        ''' <summary>
        ''' Writes the index in place of Range's text and returns it. The other arguments change
        ''' nothing.
        ''' </summary>
        Public Function Add(Range As Range, Optional HeadingSeparator As Object = Nothing, Optional RightAlignPageNumbers As Object = Nothing,
                            Optional [Type] As Object = Nothing, Optional NumberOfColumns As Object = Nothing, Optional AccentedLetters As Object = Nothing,
                            Optional SortBy As Object = Nothing, Optional IndexLanguage As Object = Nothing) As Index
            Dim newIndex As New Index(_document, Range.Start, Range.End)
            newIndex.Update()
            Return newIndex
        End Function
    End Class

    ''' <summary>
    ''' An index written over part of the document's text.
    ''' </summary>
    Public Class Index
        Private _document As Document
        Private _start As Integer
        Private _end As Integer

        Friend Sub New(document As Document, start As Integer, [end] As Integer)
            _document = document
            _start = start
            _end = [end]
        End Sub

        ''' <summary>
        ''' Rewrites the index from the marks: one paragraph per entry, in alphabetical order
        ''' ignoring case, the entry then ", " and its distinct page numbers in ascending order
        ''' joined by ", " (e.g. "neural network, 1, 3"). The page of a mark is the page where its
        ''' text starts. With no marks: "No index entries found.".
        ''' </summary>
        Public Sub Update()
            Dim sb As New StringBuilder
            Dim entries = _document.Marks.GroupBy(Function(m) m.Entry).
                OrderBy(Function(g) g.Key, StringComparer.InvariantCultureIgnoreCase).ThenBy(Function(g) g.Key, StringComparer.Ordinal)
            For Each entry In entries
                Dim pages = entry.Select(Function(m) _document.PageOf(m.Position)).Distinct().OrderBy(Function(p) p)
                sb.Append(entry.Key & ", " & String.Join(", ", pages) & Chr(13))
            Next
            If sb.Length = 0 Then sb.Append("No index entries found." & Chr(13))
            _document.Replace(_start, _end, sb.ToString)
            _end = _start + sb.Length
        End Sub
    End Class

End Namespace
