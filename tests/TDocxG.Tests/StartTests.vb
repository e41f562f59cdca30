''' <summary>
''' Jobs 1 to 4: the first start, the licence agreement, the aldaVik subscription and the choice
''' of a document.
''' </summary>
Public Class StartTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    <Fact>
    Public Sub FirstStartShowsTheAgreementMakesAnIDAsksForTheSubscriptionAndCreatesTheLog()
        ' The log is deleted so the first start must create it under the application's SystemData
        ' folder.
        Dim log = Path.Combine(TDocxG.My.MyProject.Application.Info.DirectoryPath, "SystemData", "ActivityLog.xml")
        If File.Exists(log) Then File.Delete(log)
        ' The settings are reset to a first start, and the density of 7 checks that the last value
        ' used is restored to the numeric box.
        With TDocxG.My.MySettings.Default
            .LicenseAgreement = False
            .TDIGApplicationID = "Not Set"
            .aldaVikSubscriptionID = "Not Set"
            .LastUsedKeyPhraseDensity = 7
        End With
        Dim agreementShown = False
        Dim shownID = ""
        Dim said As New List(Of String)
        ' Each answer below is armed before Show, because the start opens these dialogs modally.
        WhenShown(Function(f) TypeOf f Is TDocxG.frmLicenseAgreement, Sub(f)
                                                                          agreementShown = True
                                                                          ButtonOf(f, "Accept").PerformClick()
                                                                      End Sub)
        AnswerMessageBox("OK", said)
        ' The system form shows the new application ID; the test records it, enters a subscription
        ' and saves.
        WhenShown(Function(f) TypeOf f Is TDocxG.frmSystem, Sub(f)
                                                                Dim system = DirectCast(f, TDocxG.frmSystem)
                                                                shownID = system.LabelApplicationID.Text
                                                                system.TextBoxSubscriptionID.Text = "SUB-1"
                                                                system.ButtonSave.PerformClick()
                                                            End Sub)

        ' My.Forms is used directly rather than OpenMain, which would overwrite the first-start
        ' settings set above.
        Dim main As TDocxG.frmMain = TDocxG.My.MyProject.Forms.frmMain
        main.Show()

        Assert.True(agreementShown)
        Assert.True(TDocxG.My.MySettings.Default.LicenseAgreement)
        ' The ID is "TDIG" followed by 36 characters of lower-case hex digits and hyphens, the
        ' length of a Guid in its hyphenated form.
        Assert.Matches("^TDIG[0-9a-f-]{36}$", TDocxG.My.MySettings.Default.TDIGApplicationID)
        Assert.Equal(TDocxG.My.MySettings.Default.TDIGApplicationID, shownID)
        Assert.StartsWith("Welcome to The Document Index Generator.", said.Single())
        Assert.Equal("SUB-1", TDocxG.My.MySettings.Default.aldaVikSubscriptionID)
        Assert.True(File.Exists(log))
        Assert.NotNull(main.myActivityLogTable)
        Assert.Equal(7D, main.NumericUpDownKeyPhraseDensity.Value)
        Assert.True(TDocxG.My.MyProject.Application.SaveMySettingsOnExit)
    End Sub

    <Fact>
    Public Sub TheAgreementIsRecordedOnlyWhenAccepted()
        Dim main = OpenMain()
        ' OpenMain marked the agreement as accepted, so the flag is reset before showing the
        ' agreement again.
        TDocxG.My.MySettings.Default.LicenseAgreement = False
        WhenShown(Function(f) TypeOf f Is TDocxG.frmLicenseAgreement, Sub(f) ButtonOf(f, "Decline").PerformClick())
        main.LicenseAgreementToolStripMenuItem.PerformClick()
        Assert.False(TDocxG.My.MySettings.Default.LicenseAgreement)

        WhenShown(Function(f) TypeOf f Is TDocxG.frmLicenseAgreement, Sub(f) ButtonOf(f, "Accept").PerformClick())
        main.LicenseAgreementToolStripMenuItem.PerformClick()
        Assert.True(TDocxG.My.MySettings.Default.LicenseAgreement)
    End Sub

    <Fact>
    Public Sub SetUpRefusesAnEmptySubscriptionAndStoresAGivenOne()
        Dim main = OpenMain()
        Dim said As New List(Of String)
        Dim refusedKept = ""
        WhenShown(Function(f) TypeOf f Is TDocxG.frmSystem, Sub(f)
                                                                Dim system = DirectCast(f, TDocxG.frmSystem)
                                                                ' A subscription of spaces only is refused with a
                                                                ' message, and the stored value stays the paid one
                                                                ' OpenMain set.
                                                                system.TextBoxSubscriptionID.Text = "  "
                                                                AnswerMessageBox("OK", said)
                                                                system.ButtonSave.PerformClick()
                                                                refusedKept = TDocxG.My.MySettings.Default.aldaVikSubscriptionID
                                                                system.TextBoxSubscriptionID.Text = "SUB-42"
                                                                ' The same form stays open after the refusal, so a
                                                                ' second save with a real ID is accepted.
                                                                system.ButtonSave.PerformClick()
                                                            End Sub)
        main.SetUpToolStripMenuItem.PerformClick()

        Assert.Equal("Please enter your aldaVik subscription ID.", said.Single())
        Assert.Equal(PaidSubscription, refusedKept)
        Assert.Equal("SUB-42", TDocxG.My.MySettings.Default.aldaVikSubscriptionID)
    End Sub

    <Fact>
    Public Sub SelectingADocumentShowsItEnablesTheNextStepsClearsResultsAndRemembersTheFolder()
        Dim main = OpenMain()
        ' Stale results are seeded so the test can see that choosing a document clears them and
        ' disables Merge.
        main.DbiListConcordance.Items.Add("old;old")
        main.RichTextBoxKeyPhrases.Text = "old"
        main.ButtonMerge.Enabled = True
        Dim document = MakeDocument("Some text.")

        SelectDocument(main, document)

        Assert.Equal(document, main.LabelSelectedDocument.Text)
        Assert.True(main.NumericUpDownKeyPhraseDensity.Enabled)
        Assert.True(main.ButtonProcessPages.Enabled)
        Assert.False(main.ButtonMerge.Enabled)
        Assert.Equal(0, main.DbiListConcordance.Items.Count)
        Assert.Equal("", main.RichTextBoxKeyPhrases.Text)
        ' The remembered folder ends with a directory separator.
        Dim folder = Path.GetDirectoryName(document) & Path.DirectorySeparatorChar
        Assert.Equal(folder, TDocxG.My.MySettings.Default.LastUsedOpenDirectory)

        ' The next file dialog opens in the folder just used.
        WhenShown(Function(f) f.GetType().Name = "DialogForm", Sub(f) f.Close())
        main.ButtonSelectDocument.PerformClick()
        Assert.Equal(folder, main.OpenFileDialogDocument2Index.InitialDirectory)
    End Sub

End Class
