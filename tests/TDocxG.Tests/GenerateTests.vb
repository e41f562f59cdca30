Imports DocumentFormat.OpenXml.Packaging
Imports Dbi.WinControl

''' <summary>
''' Jobs 5 and 8: paging the document, generating the concordance table through the aldaVik
''' stand-in, and creating the index in the document.
''' </summary>
Public Class GenerateTests
    Implements IDisposable

    ''' <summary>
    ''' The page break after the first paragraph makes two pages: "neural network" is on both,
    ''' "training data" only on page 1 and "gradient descent" only on page 2; MakeDocument writes
    ''' each instance's file into a new folder.
    ''' </summary>
    Private ReadOnly document As String = MakeDocument("The neural network is a model. It learns from the training data.", "|page|",
                                                       "A neural network is trained. The gradient descent is slow.")

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    ''' <summary>
    ''' Selects the document and clicks "3. Click to Generate Concordance Table", answering the
    ''' closing message.
    ''' </summary>
    Private Function Generate(subscription As String, Optional documentPath As String = Nothing) As TDocxG.frmMain
        ' Each call opens the form anew; the activity log is cleared so the asserts see only this
        ' run's rows.
        Dim main = OpenMain()
        ' The subscription is set after OpenMain, since OpenMain resets it to the paid one.
        TDocxG.My.MySettings.Default.aldaVikSubscriptionID = subscription
        main.myActivityLogTable.Clear()
        SelectDocument(main, If(documentPath, document))
        main.NumericUpDownKeyPhraseDensity.Value = 5
        ' The closing message blocks inside the click, so its answer is armed before the click.
        AnswerMessageBox("OK")
        main.ButtonProcessPages.PerformClick()
        Return main
    End Function

    <Fact>
    Public Sub WDPagerPagesEachSectionUpToTheLastOnePageSection()
        ' A page break and then a next-page section break give three pages across two sections.
        Dim threePages = MakeDocument("Alpha one.", "|page|", "Alpha two.", "|section|", "Beta three.")
        Dim pager As New TDocxG.WDPager(New Uri(threePages))
        Dim loaded = 0
        AddHandler pager.LoadDocumentComplete, Sub(sender, e) loaded += 1
        ' The load completes asynchronously and is reported through LoadDocumentComplete; the loop
        ' waits in 50 ms steps for the first signal.
        pager.LoadDocument()
        Do Until loaded > 0
            Threading.Thread.Sleep(50)
        Loop

        Using status As New Label
            Dim pages = pager.ProcessPages(status)
            Assert.Equal({1, 2, 3}, pages.Select(Function(p) p.PageNumber))
            ' Form feed and carriage return are trimmed off both ends of each page's text before
            ' comparing.
            Assert.Equal({"Alpha one.", "Alpha two.", "Beta three."}, pages.Select(Function(p) p.PageText.Trim(ChrW(12), ChrW(13))))
        End Using
        ' The load is signalled once, not every second after it.
        Threading.Thread.Sleep(1500)
        Assert.Equal(1, loaded)
    End Sub

    <Fact>
    Public Sub GeneratingSendsEachPageAndMergesItsPhrasesIntoTheTableAndTheLog()
        Dim main As TDocxG.frmMain
        ' The server runs only while Generate runs and is killed when the Using block ends.
        Using New AldaVikServer
            main = Generate(PaidSubscription)
        End Using

        Dim keyPhrases = main.RichTextBoxKeyPhrases.Text
        Dim page2 = keyPhrases.IndexOf(" Page 2 ")
        ' The Page 1 marker must come before the Page 2 marker, and each page's own phrases must
        ' fall on its side of it.
        Assert.InRange(keyPhrases.IndexOf(" Page 1 "), 0, page2)
        Assert.Contains("training data", keyPhrases.Substring(0, page2))
        Assert.Contains("gradient descent", keyPhrases.Substring(page2))
        Assert.Contains("------------------------------ Page: 2 ------------------------------", main.RichTextBoxPagedDocument.Text)
        Assert.Equal("", main.RichTextBoxErrors.Text)
        Assert.True(main.ButtonMerge.Enabled)

        ' The phrase of both pages is one row, its two cells from Index2Print.
        Dim rows = main.DbiListConcordance.Items.Cast(Of dbiNodeItem)().ToList()
        ' "neural network" is returned for both pages but merges into a single row with the same
        ' text in both cells.
        Assert.Equal(1, rows.Where(Function(r) r.GetCellText(0) = "neural network" AndAlso r.GetCellText(1) = "neural network").Count())
        Assert.Contains(rows, Function(r) r.GetCellText(0) = "gradient descent")

        ' The per-page counts are taken in page order from the key phrase text, so they line up
        ' with the log rows compared below.
        Dim counts = Text.RegularExpressions.Regex.Matches(keyPhrases, "KeyPhrase count: (\d+)").Cast(Of Text.RegularExpressions.Match)().Select(Function(m) m.Groups(1).Value).ToList()
        Dim written As New TDocxG.dsActivity
        written.ReadXml(main.activityLogXMLFile)
        ' Each page that succeeds writes one log row, in page order, naming the document path and
        ' its count.
        Assert.Equal({"Document: " & document & " Page-1 returned " & counts(0) & " key phrases",
                      "Document: " & document & " Page-2 returned " & counts(1) & " key phrases"},
                     written.Tables("ActivityLog").Select().Select(Function(r) r("activityDescription")))
    End Sub

    <Fact>
    Public Sub APageWhoseCallFailsIsListedOnTheErrorsTabAndNotLogged()
        Dim unpaid As TDocxG.frmMain
        Using New AldaVikServer
            ' The server accepts only the paid subscription, so each page's call fails with the
            ' inactive-subscription message.
            unpaid = Generate("UNPAID-SUBSCRIPTION")
        End Using
        Assert.Contains("Page: 1 Error Reported: The aldaVik subscription is not active.", unpaid.RichTextBoxErrors.Text)
        Assert.Contains("Page: 2 Error Reported: The aldaVik subscription is not active.", unpaid.RichTextBoxErrors.Text)
        Assert.Equal(0, unpaid.myActivityLogTable.Rows.Count)
        ' Closing the form lets My.Forms give the next OpenMain a new one.
        CloseAll()

        ' With no server running, every page call fails: both pages are listed as errors, and
        ' nothing is logged or added to the table.
        Dim stopped = Generate(PaidSubscription)
        Assert.Contains("Page: 1 Error Reported: ", stopped.RichTextBoxErrors.Text)
        Assert.Contains("Page: 2 Error Reported: ", stopped.RichTextBoxErrors.Text)
        Assert.Equal(0, stopped.myActivityLogTable.Rows.Count)
        Assert.Equal(0, stopped.DbiListConcordance.Items.Count)
    End Sub

    <Fact>
    Public Sub TheMergeWritesTheConcordanceFileAndWordAddsAnIndexWithPagesAtTheEnd()
        ' An upper-case extension names the concordance file as a lower-case one does.
        Dim upperCase = Path.ChangeExtension(document, ".DOCX")
        ' The document is renamed to the upper-case extension, and the concordance file is still
        ' expected under the lower-case name.
        File.Move(document, upperCase)
        Dim main As TDocxG.frmMain
        Using New AldaVikServer
            main = Generate(PaidSubscription, upperCase)
        End Using
        ' The user's own row goes last, so list order differs from alphabetical order.
        main.DbiListConcordance.Items.Add("model;a model")
        ' The list's order is captured here because the concordance table must keep it.
        Dim listed = main.DbiListConcordance.Items.Cast(Of dbiNodeItem)().Select(Function(r) r.GetCellText(0) & "|" & r.GetCellText(1)).ToList()

        ' The merge asks for confirmation, so Yes is armed before the click.
        AnswerMessageBox("Yes")
        main.ButtonMerge.PerformClick()

        ' The concordance file takes the document's base name plus "CnCdnc" with a lower-case
        ' .docx extension, in the same folder.
        Dim concordance = Path.Combine(Path.GetDirectoryName(document), "BookCnCdnc.docx")
        Using written = WordprocessingDocument.Open(concordance, False)
            Dim table = written.MainDocumentPart.Document.Body.Elements(Of DocumentFormat.OpenXml.Wordprocessing.Table)().Single()
            ' The written table has one row per list row, in list order, with each row's cell
            ' texts joined by "|".
            Assert.Equal(listed, table.Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableRow)().Select(Function(r) String.Join("|", r.Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableCell)().Select(Function(c) c.InnerText))))
        End Using

        Dim word = Application.OpenForms.Cast(Of Form)().Single(Function(f) f.Name = "WordDocumentWindow")
        Dim shown = word.Controls.Find("TextBoxDocument", True).Single().Text
        ' The index follows the last page 3 marker, the page added after the two content pages.
        Dim index = shown.Substring(shown.LastIndexOf("----- Page 3 -----"))
        ' "model" occurs only on page 1, "neural network" on pages 1 and 2, and "gradient descent"
        ' only on page 2.
        Assert.Contains("a model, 1" & vbCrLf, index)
        Assert.Contains("neural network, 1, 2" & vbCrLf, index)
        Assert.Contains("gradient descent, 2", index)
        Assert.True(word.Visible)
        Assert.Equal("Complete!", main.LabelMergeStatus.Text)
    End Sub

End Class
