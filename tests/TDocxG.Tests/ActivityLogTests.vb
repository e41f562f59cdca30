''' <summary>
''' Jobs 10 to 12: listing, printing and purging the aldaVik activity log.
''' </summary>
Public Class ActivityLogTests
    Implements IDisposable

    ''' <summary>
    ''' main is the form My.Forms holds, so the constructor and every test here work on that one
    ''' instance; Dispose closes it again through CloseAll.
    ''' </summary>
    Private ReadOnly main As TDocxG.frmMain = OpenMain()
    ''' <summary>
    ''' Date.Today minus one day fewer than its day number gives midnight on the first of this
    ''' month: on the 17th, AddDays(1 - 17) goes back 16 days to the 1st.
    ''' </summary>
    Private ReadOnly firstOfMonth As Date = Date.Today.AddDays(1 - Date.Today.Day)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test starts from these four rows: one
    ''' three days before this month, one on the 1st and two on the 2nd.
    ''' </summary>
    Public Sub New()
        ' The form outlives earlier tests, so rows they left behind are cleared before seeding.
        main.myActivityLogTable.Clear()
        ' This row falls in the previous month, so the month listing must leave it out and the
        ' purge must remove it.
        AddRow(firstOfMonth.AddDays(-3).AddHours(9), "last month")
        AddRow(firstOfMonth.AddHours(10), "first day")
        AddRow(firstOfMonth.AddDays(1).AddHours(9), "second day a")
        AddRow(firstOfMonth.AddDays(1).AddHours(15), "second day b")
        ' AcceptChanges marks the seeded rows Unchanged, so they are treated as rows already held
        ' rather than new edits.
        main.myActivityLogTable.AcceptChanges()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    ''' <summary>
    ''' Every seeded row is flagged as an aldaVik request, and the listing below counts one
    ''' extracted page per such row.
    ''' </summary>
    Private Sub AddRow(at As DateTime, description As String)
        Dim row = main.myActivityLogTable.NewRow
        row("activityDateTime") = at
        row("activityDescription") = description
        row("aldaVikRequest") = True
        main.myActivityLogTable.AddActivityLogRow(row)
    End Sub

    ''' <summary>
    ''' Opens the activity log from the System menu and runs use once its range is set.
    ''' </summary>
    Private Sub WithActivityLog(use As Action(Of TDocxG.frmActivityLog))
        ' The timer is armed before the menu click on the last line, because that click does not
        ' return until the log form closes.
        WhenShown(Function(f) TypeOf f Is TDocxG.frmActivityLog, Sub(f)
                                                                     Dim log = DirectCast(f, TDocxG.frmActivityLog)
                                                                     Dim waited = Stopwatch.StartNew()
                                                                     ' The form sets its From date to the first of the
                                                                     ' month once it has loaded; the loop pumps messages
                                                                     ' until then, and after 10 seconds it goes on so a
                                                                     ' wrong start date fails the asserts instead of
                                                                     ' hanging.
                                                                     Do Until log.DbiDropDateFrom.Date = firstOfMonth OrElse waited.Elapsed.TotalSeconds > 10
                                                                         Application.DoEvents()
                                                                     Loop
                                                                     use(log)
                                                                     ' Closing the log form lets the menu click return to
                                                                     ' WithActivityLog's caller.
                                                                     log.Close()
                                                                 End Sub)
        main.ActivityLogToolStripMenuItem.PerformClick()
    End Sub

    <Fact>
    Public Sub TheLogListsThisMonthByDayWithCountsAndATotal()
        Dim rows As New List(Of String)
        Dim children As New List(Of Integer)
        Dim toAfterInverting As Date
        WithActivityLog(Sub(log)
                            ' Top-level nodes are the day and total lines, and each node's Items
                            ' holds the activity rows listed under it.
                            For Each item As Dbi.WinControl.dbiNodeItem In log.DbiListActivityLog.Items
                                rows.Add(item.Text)
                                children.Add(item.Items.Count)
                            Next
                            ' Moving From two months past the current To checks that the form
                            ' moves To along so that From never ends after To.
                            log.DbiDropDateFrom.Date = firstOfMonth.AddMonths(2)
                            toAfterInverting = log.DbiDropDateTo.Date
                        End Sub)

        ' There is one line per day with activity this month, each counting its own rows (1 on the
        ' 1st, 2 on the 2nd), then a blank, the total of 3 and two blanks; the last-month row is
        ' why the total is 3, not 4.
        Assert.Equal({firstOfMonth.ToString("dddd MMMM dd, yyyy") & " ... aldaVik Activity - 1 pages extracted.",
                      firstOfMonth.AddDays(1).ToString("dddd MMMM dd, yyyy") & " ... aldaVik Activity - 2 pages extracted.",
                      "", "Total aldaVik Activity - 3 pages extracted.", "", ""}, rows)
        ' Only the two day lines have children, matching their page counts; blank and total lines
        ' have none.
        Assert.Equal({1, 2, 0, 0, 0, 0}, children)
        Assert.Equal(firstOfMonth.AddMonths(2), toAfterInverting)
    End Sub

    ''' <summary>
    ''' Starts the tool without the shell so its standard output can be redirected, then reads that
    ''' output until the tool closes it.
    ''' </summary>
    Private Shared Function Run(command As String, arguments As String) As String
        Using tool = Process.Start(New ProcessStartInfo(command, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Return tool.StandardOutput.ReadToEnd()
        End Using
    End Function

    <Fact>
    Public Sub PrintWritesTheTitleRangeAndRowsOnTheDefaultPrinter()
        ' The test expects the default printer to write its output as a PDF into this folder under
        ' the user's documents.
        Dim pdfFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PDF")
        ' Files already present are remembered so that only a PDF made by this print counts; a
        ' missing folder yields an empty list.
        Dim before = If(Directory.Exists(pdfFolder), Directory.GetFiles(pdfFolder, "*.pdf"), {})
        Dim titleShownAfter As Boolean
        WithActivityLog(Sub(log)
                            log.ButtonPrintList.PerformClick()
                            ' The list's title display is read after the print and asserted at the
                            ' end.
                            titleShownAfter = log.DbiListActivityLog.DisplayTitle
                        End Sub)

        Dim printed As String = Nothing
        Dim waited = Stopwatch.StartNew()
        ' Polls every half second, for up to 30 seconds, for a PDF that was not in the earlier
        ' snapshot.
        Do While printed Is Nothing AndAlso waited.Elapsed.TotalSeconds < 30
            Threading.Thread.Sleep(500)
            If Directory.Exists(pdfFolder) Then printed = Directory.GetFiles(pdfFolder, "*.pdf").Except(before).FirstOrDefault()
        Loop
        Assert.NotNull(printed)
        ' The extra second lets the file finish being written before the PDF tools read it.
        Threading.Thread.Sleep(1000)
        ' pdftotext keeps the layout and, given "-" as output, writes the text to standard output;
        ' the path is quoted in case it holds spaces.
        Dim text = Run("pdftotext", "-layout """ & printed & """ -")
        ' pdfinfo reports "Page size: W x H"; the two groups capture the width and the height.
        Dim size = System.Text.RegularExpressions.Regex.Match(Run("pdfinfo", """" & printed & """"), "Page size: +([\d.]+) x ([\d.]+)")
        ' A width greater than the height means the page was printed in landscape.
        Assert.True(Double.Parse(size.Groups(1).Value) > Double.Parse(size.Groups(2).Value), "landscape")
        Assert.Contains("aldaVik Activity", text)
        Assert.Contains("From ", text)
        Assert.Contains("second day b", text)
        Assert.Contains("Total aldaVik Activity - 3 pages extracted.", text)
        Assert.True(titleShownAfter)
    End Sub

    <Fact>
    Public Sub PurgeRemovesTheOlderRecordsFromTheTableAndTheFile()
        Dim said As New List(Of String)
        WithActivityLog(Sub(log)
                            ' The purge form opens modally from the log form, so its answer is
                            ' armed inside the log callback before the Purge Records click.
                            WhenShown(Function(f) TypeOf f Is TDocxG.frmPurgeActivityLog, Sub(f)
                                                                                              Dim purge = DirectCast(f, TDocxG.frmPurgeActivityLog)
                                                                                              ' Purging before the 2nd removes the last-month row
                                                                                              ' and the row on the 1st, which makes the count of 2
                                                                                              ' asserted below, and keeps both rows of the 2nd.
                                                                                              purge.DbiDropDatePurge.Date = firstOfMonth.AddDays(1)
                                                                                              ' The confirmation box blocks inside the Purge
                                                                                              ' click, so its answer must be armed before that
                                                                                              ' click.
                                                                                              AnswerMessageBox("OK", said)
                                                                                              purge.ButtonPurge.PerformClick()
                                                                                              purge.Close()
                                                                                          End Sub)
                            log.PurgeRecordsToolStripMenuItem.PerformClick()
                        End Sub)

        Assert.Equal("2 activity records purged.", said.Single())
        ' Reading the file the form saves into a new dsActivity shows that the purge was written
        ' out, not only applied to the table in memory.
        Dim written As New TDocxG.dsActivity
        written.ReadXml(main.activityLogXMLFile)
        ' The table in memory and the table read back from the file must both hold exactly the two
        ' rows of the 2nd, in that order.
        For Each descriptions In {main.myActivityLogTable.Select().Select(Function(r) r("activityDescription")),
                                  written.Tables("ActivityLog").Select().Select(Function(r) r("activityDescription"))}
            Assert.Equal({"second day a", "second day b"}, descriptions)
        Next
    End Sub

End Class
