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
        Invoke(box, "WndProc", Message.Create(box.Handle, &H7B, box.Handle, New IntPtr(-1)))
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub TheContextMenuActsOnTheBoxThatWasRightClicked()
        Dim main = OpenMain()
        main.RichTextBoxPagedDocument.Text = "paged text"
        main.RichTextBoxKeyPhrases.Text = "alpha beta"
        main.RichTextBoxKeyPhrases.Select(0, 5)
        RightClick(main.RichTextBoxKeyPhrases)

        Assert.True(main.CopyToolStripMenuItem.Enabled)
        Assert.True(main.ToolStripMenuItemFormat.Enabled)
        main.BoldToolStripMenuItem.PerformClick()
        Assert.True(main.RichTextBoxKeyPhrases.SelectionFont.Bold)
        main.CopyToolStripMenuItem.PerformClick()
        main.ContextMenuRTB.Close()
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
        ' test.sh puts an xdg-open that records its argument first on PATH.
        Dim opened = Environment.GetEnvironmentVariable("TDOCXG_OPENED")
        If File.Exists(opened) Then File.Delete(opened)
        Dim main = OpenMain()

        Invoke(main, "PictureBoxaldaVik_Click", main.PictureBoxaldaVik, EventArgs.Empty)
        main.OnlineHelpToolStripMenuItem.PerformClick()

        Dim waited = Stopwatch.StartNew()
        Do Until File.Exists(opened) AndAlso File.ReadAllLines(opened).Length = 2 OrElse waited.Elapsed.TotalSeconds > 20
            Threading.Thread.Sleep(100)
        Loop
        Assert.Equal({"http://keyphrases.example/", "www.onlinehelp.example"}, File.ReadAllLines(opened).OrderBy(Function(l) l))
    End Sub

End Class
