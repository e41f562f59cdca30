Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the program's main form as My.Forms holds it, answers to the modal
''' dialogs the code under test opens, the aldaVik stand-in server and small Word documents.
''' </summary>
Friend Module TestSupport

    Friend Const PaidSubscription As String = "TEST-PAID-SUBSCRIPTION"

    ''' <summary>
    ''' Opens the main form the way the program does, past the first-run dialogs.
    ''' </summary>
    Friend Function OpenMain() As TDocxG.frmMain
        With TDocxG.My.MySettings.Default
            .LicenseAgreement = True
            .TDIGApplicationID = "TDIGtest"
            .aldaVikSubscriptionID = PaidSubscription
        End With
        Dim main As TDocxG.frmMain = TDocxG.My.MyProject.Forms.frmMain
        main.Show()
        Application.DoEvents()
        Return main
    End Function

    Friend Sub CloseAll()
        For Each openForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            openForm.Close()
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs answer on the first visible form that fits, once it opens. The code under test blocks
    ''' in ShowDialog, so a Forms timer, which ticks inside the dialog's message loop, answers.
    ''' </summary>
    Friend Sub WhenShown(fits As Func(Of Form, Boolean), answer As Action(Of Form))
        Dim answerTimer As New Timer With {.Interval = 100}
        AddHandler answerTimer.Tick, Sub()
                                         Dim shown = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso fits(f))
                                         If shown IsNot Nothing Then
                                             answerTimer.Stop()
                                             answer(shown)
                                         End If
                                     End Sub
        answerTimer.Start()
    End Sub

    ''' <summary>
    ''' Answers the next message box with the button of that text and adds its message to said.
    ''' </summary>
    Friend Sub AnswerMessageBox(buttonText As String, Optional said As List(Of String) = Nothing)
        WhenShown(Function(f) f.GetType().Name = "MessageBoxForm",
                  Sub(box)
                      If said IsNot Nothing Then said.Add(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box).ToString)
                      ButtonOf(box, buttonText).PerformClick()
                  End Sub)
    End Sub

    Friend Function ButtonOf(host As Form, buttonText As String) As Button
        Return host.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = buttonText)
    End Function

    Friend Sub Invoke(target As Object, handlerName As String, ParamArray args As Object())
        target.GetType().GetMethod(handlerName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, args)
    End Sub

    ''' <summary>
    ''' Selects the document as the file dialog does when the user clicks Open.
    ''' </summary>
    Friend Sub SelectDocument(main As TDocxG.frmMain, path As String)
        main.OpenFileDialogDocument2Index.FileName = path
        Invoke(main, "OpenFileDialogDocument2Index_FileOk", main.OpenFileDialogDocument2Index, New ComponentModel.CancelEventArgs)
    End Sub

    ''' <summary>
    ''' Writes a .docx of one paragraph per string: "|page|" puts a page break in the paragraph
    ''' before it, "|section|" ends the section there with a next-page break.
    ''' </summary>
    Friend Function MakeDocument(ParamArray parts As String()) As String
        Dim folder = Path.Combine(Path.GetTempPath(), "tdocxg-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        Dim fileName = Path.Combine(folder, "Book.docx")
        Using doc = WordprocessingDocument.Create(fileName, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
            doc.AddMainDocumentPart()
            Dim body As New Body
            Dim last As Paragraph = Nothing
            For Each part In parts
                If part = "|page|" Then
                    last.AppendChild(New Run(New Break With {.Type = BreakValues.Page}))
                ElseIf part = "|section|" Then
                    last.PrependChild(New ParagraphProperties(New SectionProperties(New SectionType With {.Val = SectionMarkValues.NextPage})))
                Else
                    last = body.AppendChild(New Paragraph(New Run(New Text(part))))
                End If
            Next
            body.AppendChild(New SectionProperties)
            doc.MainDocumentPart.Document = New Document(body)
            doc.MainDocumentPart.Document.Save()
        End Using
        Return fileName
    End Function

    ''' <summary>
    ''' The aldaVik stand-in, started with the paid test subscription; Dispose stops it.
    ''' </summary>
    Friend Class AldaVikServer
        Implements IDisposable

        Private ReadOnly server As Process

        Public Sub New()
            Dim folder = AppDomain.CurrentDomain.BaseDirectory
            Do Until Directory.Exists(Path.Combine(folder, "stubs"))
                folder = Path.GetDirectoryName(folder.TrimEnd(Path.DirectorySeparatorChar))
            Loop
            Dim start As New ProcessStartInfo(Path.Combine(folder, "stubs", "aldaVikService", "bin", "Debug", "net10.0", "aldaVikService"), "--paid " & PaidSubscription) With {
                .UseShellExecute = False, .RedirectStandardOutput = True}
            server = Process.Start(start)
            server.StandardOutput.ReadLine()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            server.Kill()
            server.WaitForExit()
        End Sub
    End Class

End Module
