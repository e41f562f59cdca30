''' <summary>
''' Jobs 9, 13 and 14: the output boxes' context menu, the About box and the two web links.
''' </summary>
Public Class MenuTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    ''' <summary>
    ''' A right-click reaches the box as WM_CONTEXTMENU, which opens its context menu.
    ''' </summary>
    Private Sub RightClick(box As RichTextBox)
        ' &H7B is WM_CONTEXTMENU, and an lParam of -1 marks it as coming from the keyboard, so no
        ' mouse position is needed; WndProc is protected, hence reflection.
        Invoke(box, "WndProc", Message.Create(box.Handle, &H7B, box.Handle, New IntPtr(-1)))
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub TheContextMenuActsOnTheBoxThatWasRightClicked()
        Dim main = OpenMain()
        ' Both boxes hold text so the test can show that the menu leaves the box that was not
        ' right-clicked untouched.
        main.RichTextBoxPagedDocument.Text = "paged text"
        main.RichTextBoxKeyPhrases.Text = "alpha beta"
        main.RichTextBoxKeyPhrases.Select(0, 5)
        RightClick(main.RichTextBoxKeyPhrases)

        ' With a selection in the clicked box, Copy and the Format submenu are enabled.
        Assert.True(main.CopyToolStripMenuItem.Enabled)
        Assert.True(main.ToolStripMenuItemFormat.Enabled)
        ' Bold applies to the selected "alpha".
        main.BoldToolStripMenuItem.PerformClick()
        Assert.True(main.RichTextBoxKeyPhrases.SelectionFont.Bold)
        main.CopyToolStripMenuItem.PerformClick()
        main.ContextMenuRTB.Close()
        ' Selecting "beta" at index 6 and pasting replaces it with the copied "alpha".
        main.RichTextBoxKeyPhrases.Select(6, 4)
        RightClick(main.RichTextBoxKeyPhrases)
        main.PasteToolStripMenuItem.PerformClick()
        main.ContextMenuRTB.Close()

        Assert.Equal("alpha alpha", main.RichTextBoxKeyPhrases.Text)
        Assert.Equal("paged text", main.RichTextBoxPagedDocument.Text)
    End Sub

    <Fact>
    Public Sub AboutShowsTheProductVersionAndCompany()
        Dim main = OpenMain()
        Dim shown As New List(Of String)
        ' The About box is modal, so the timer reads its labels and then clicks OK to close it.
        WhenShown(Function(f) TypeOf f Is TDocxG.AboutTDIG, Sub(f)
                                                                Dim about = DirectCast(f, TDocxG.AboutTDIG)
                                                                shown.AddRange({about.LabelProductName.Text, about.LabelVersion.Text, about.LabelCompanyName.Text})
                                                                about.OKButton.PerformClick()
                                                            End Sub)
        main.AboutDocumentIndexGeneratorToolStripMenuItem.PerformClick()

        Assert.Equal({"The Document Index Generator", "Version 1.0.0.0", "Northwind Software"}, shown)
    End Sub

    <Fact>
    Public Sub TheLogoAndOnlineHelpOpenTheirAddresses()
        ' test.sh puts a recorder of the addresses opened first on PATH.
        Dim opened = Environment.GetEnvironmentVariable("TDOCXG_OPENED")
        ' An old record file is deleted so that only addresses opened during this test are found.
        If File.Exists(opened) Then File.Delete(opened)
        Dim main = OpenMain()

        main.OnlineHelpToolStripMenuItem.PerformClick()
        Dim logoFailed As Exception = Nothing
        Try
            ' The handler is private, so reflection calls it, and any exception it throws arrives
            ' wrapped in TargetInvocationException.
            Invoke(main, "PictureBoxaldaVik_Click", main.PictureBoxaldaVik, EventArgs.Empty)
        Catch ex As Reflection.TargetInvocationException
            ' Mono 6.8 finds xdg-open for a URL but never runs it.
            logoFailed = ex.InnerException
        End Try

        Dim waited = Stopwatch.StartNew()
        ' Waits up to 20 seconds for the record file, then half a second more so that both
        ' addresses are written.
        Do Until File.Exists(opened) OrElse waited.Elapsed.TotalSeconds > 20
            Threading.Thread.Sleep(100)
        Loop
        Threading.Thread.Sleep(500)
        Dim lines = File.ReadAllLines(opened)
        Assert.Contains("www.onlinehelp.example", lines)
        ' Either the logo's address was recorded, or the logo click failed with a Win32Exception
        ' raised inside Process.Start.
        If logoFailed Is Nothing Then
            Assert.Contains("http://keyphrases.example/", lines)
        Else
            Assert.IsType(Of ComponentModel.Win32Exception)(logoFailed)
            Assert.Contains("at System.Diagnostics.Process.Start (System.String fileName)", logoFailed.StackTrace)
        End If
    End Sub

End Class
