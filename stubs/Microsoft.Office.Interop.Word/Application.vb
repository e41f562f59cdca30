' Stand-in for Microsoft Word's interop (Microsoft.Office.Interop.Word): Word itself. There is no
' Word and no COM here; each document is read from its .docx with DocumentFormat.OpenXml and kept
' in memory. Nothing is ever written back to a file.

Namespace Microsoft.Office.Interop.Word

    ''' <summary>
    ''' One Word instance. CreateObject("Word.Application") finds this class by its ProgId.
    ''' </summary>
    <System.Runtime.InteropServices.ProgId("Word.Application")>
    Public Class Application
        Private _documents As Documents
        Private _visible As Boolean = False

        Public Sub New()
            _documents = New Documents(Me)
        End Sub

        Public ReadOnly Property Documents As Documents
            Get
                Return _documents
            End Get
        End Property

        ''' <summary>
        ''' Setting True shows each open document in its own window (see Document.ShowWindow);
        ''' False hides them.
        ''' </summary>
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                For Each doc In _documents.Items
                    If value Then doc.ShowWindow() Else doc.HideWindow()
                Next
            End Set
        End Property

        ''' <summary>
        ''' Closes every document without saving, whatever SaveChanges says.
        ''' </summary>
        Public Sub Quit(Optional SaveChanges As Object = Nothing, Optional OriginalFormat As Object = Nothing, Optional RouteDocument As Object = Nothing)
            For Each doc In _documents.Items.ToList()
                doc.Close()
            Next
            _visible = False
        End Sub
    End Class

    ''' <summary>
    ''' The documents open in one Word instance.
    ''' </summary>
    Public Class Documents
        Private _application As Application
        Private _items As New List(Of Document)
        Private _newCount As Integer = 0

        Friend Sub New(application As Application)
            _application = application
        End Sub

        Friend ReadOnly Property Items As List(Of Document)
            Get
                Return _items
            End Get
        End Property

        ''' <summary>
        ''' Loads the file. It is only read, so ReadOnly changes nothing.
        ''' </summary>
        Public Function Open(FileName As Object, Optional ConfirmConversions As Object = Nothing, Optional [ReadOnly] As Object = Nothing) As Document
            Dim path As String = CStr(FileName)
            Return Append(New Document(path, IO.Path.GetFileName(path)))
        End Function

        ''' <summary>
        ''' A new, unsaved document holding the content of the Template file (a blank one without).
        ''' </summary>
        Public Function Add(Optional Template As Object = Nothing, Optional NewTemplate As Object = Nothing, Optional DocumentType As Object = Nothing, Optional Visible As Object = Nothing) As Document
            _newCount += 1
            Dim doc As Document
            If IsOmitted(Template) Then
                doc = New Document()
                doc.Name = "Document" & _newCount.ToString
            Else
                doc = New Document(CStr(Template), "Document" & _newCount.ToString)
            End If
            Return Append(doc)
        End Function

        Private Function Append(doc As Document) As Document
            doc.Application = _application
            _items.Add(doc)
            If _application.Visible Then doc.ShowWindow()
            Return doc
        End Function
    End Class

    Friend Module Arguments
        ''' <summary>
        ''' An optional argument left out, or passed as System.Reflection.Missing.Value.
        ''' </summary>
        Friend Function IsOmitted(value As Object) As Boolean
            Return value Is Nothing OrElse TypeOf value Is System.Reflection.Missing
        End Function
    End Module

End Namespace
