' Stand-in for Microsoft Word's interop (Microsoft.Office.Interop.Word): the window in which Word
' would show a document, here a plain form with the document's text.

Imports System.Windows.Forms

Namespace Microsoft.Office.Interop.Word

    ''' <summary>
    ''' A non-modal form named "WordDocumentWindow" holding a read-only multiline TextBox named
    ''' "TextBoxDocument".
    ''' </summary>
    Friend Class DocumentWindow
        Inherits Form

        Private _textBox As New TextBox

        Friend Sub New(title As String)
            Me.Name = "WordDocumentWindow"
            Me.Text = title
            Me.Width = 800
            Me.Height = 600
            _textBox.Name = "TextBoxDocument"
            _textBox.Multiline = True
            _textBox.ReadOnly = True
            _textBox.ScrollBars = ScrollBars.Vertical
            _textBox.Dock = DockStyle.Fill
            Me.Controls.Add(_textBox)
        End Sub

        Friend Sub ShowText(text As String)
            _textBox.Text = text
            _textBox.Select(0, 0)
        End Sub
    End Class

End Namespace
