' Shows the activity log records that fall between two picked dates as a list grouped by day, with
' a time and description under each day and a grand total at the end. Either date change reloads
' the list through GetActivity, which keeps a running parent node per day and lets updateList
' append each day's count. When the list first draws, a timer sets the range to the current month.
' The list can also be printed in landscape, and a purge dialog can be opened from the menu.
Imports Dbi.WinControl
Imports Dbi.WinControl.List
Imports Dbi.WinControl.DropDate
Public Class frmActivityLog
    Private Sub frmActivityLog_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' When From moves past To, To is pulled up to match instead of loading here, so the list
    ''' reloads only if that assignment raises To's own DateChanged.
    ''' </summary>
    Private Sub DbiDropDateFrom_DateChanged(sender As Object, e As EventArgs) Handles DbiDropDateFrom.DateChanged

        If DbiDropDateFrom.Date <= DbiDropDateTo.Date Then
            GetActivity()
        Else
            DbiDropDateTo.Date = DbiDropDateFrom.Date
        End If

    End Sub
    ''' <summary>
    ''' Mirrors the From handler, pulling From back when To is set earlier than it.
    ''' </summary>
    Private Sub DbiDropDateTo_DateChanged(sender As Object, e As EventArgs) Handles DbiDropDateTo.DateChanged

        If DbiDropDateTo.Date >= DbiDropDateFrom.Date Then
            GetActivity()
        Else
            DbiDropDateFrom.Date = DbiDropDateTo.Date
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch, putting one parent node per calendar day in ascending time
    ''' order with one child per record, then adding the grand total in i.
    ''' </summary>
    Private Sub GetActivity()
        Dim i As Integer = 0
        Dim dateCount As Integer = 0
        Dim myCurrentParent As New dbiNodeItem
        Dim myCurrentDate As Date

        DbiListActivityLog.Items.Clear()

        ' The upper bound is midnight after the end date, itself left out, so the whole end day
        ' and no more falls inside the range.
        Dim oActivity = From allActivityRecords As DataRow In frmMain.myActivityLogTable.Rows
                       Where allActivityRecords("activityDateTime") >= DbiDropDateFrom.Date _
                             And allActivityRecords("activityDateTime") < DbiDropDateTo.Date.AddDays(1)
                       Select allActivityRecords Order By allActivityRecords("activityDateTime") Ascending


        If oActivity.Count > 0 Then
            ' Nothing gives Date.MinValue, so the first record always starts a new day group. The
            ' updateList call for the initial empty parent does nothing because that parent has no
            ' items.
            myCurrentDate = Nothing

            For Each myActivityRecord In oActivity
                Dim myTargetDateTime As DateTime = myActivityRecord("activityDateTime")
                Dim myTargetDate As Date = myTargetDateTime.Date

                ' Records are sorted by time, so each day's records are contiguous and a change of
                ' date closes the previous day's group.
                If myCurrentDate <> myTargetDate Then
                    updateList(myCurrentParent, dateCount)
                    myCurrentParent = New dbiNodeItem
                    myCurrentParent.Text = myTargetDate.Date.ToString("dddd MMMM dd, yyyy")
                    DbiListActivityLog.Items.Add(myCurrentParent)
                    myCurrentDate = myTargetDate
                    dateCount = 0
                End If

                Dim myChild As New dbiNodeItem
                myChild.Text = myTargetDateTime.ToString("hh:mm tt") & " - " & myActivityRecord("activityDescription")
                myCurrentParent.Items.Add(myChild)


                dateCount += 1
                i += 1

            Next

            updateList(myCurrentParent, dateCount)

        End If
        DbiListActivityLog.Items.Add("")
        Dim myCurrentTotal As New dbiNodeItem
        ' The ###,###,##0 format adds thousands separators but keeps a zero, so 1234 shows as
        ' "1,234" and 0 as "0".
        myCurrentTotal.Text = "Total aldaVik Activity - " & i.ToString("###,###,##0") & " pages extracted."
        myCurrentTotal.Header = True
        DbiListActivityLog.Items.Add(myCurrentTotal)
        DbiListActivityLog.Items.Add("")
        DbiListActivityLog.Items.Add("")

        DbiListActivityLog.EnsureVisible(myCurrentTotal)
        DbiListActivityLog.Refresh()

    End Sub
    Private Sub ButtonPrintList_Click(sender As Object, e As EventArgs) Handles ButtonPrintList.Click
        DbiListActivityLog.PrintPageTitleText = "aldaVik Activity"

        ' The on-screen title is hidden only while printing and is turned back on after Print
        ' returns.
        DbiListActivityLog.DisplayTitle = False
        DbiListActivityLog.PrintPageSubTitleText = "From " & DbiDropDateFrom.Text & " to " & DbiDropDateTo.Text
        DbiListActivityLog.PrintReportType = enumPrintReportType.Detail
        DbiListActivityLog.PrintPageTitleFont = DbiListActivityLog.TitleFont
        DbiListActivityLog.PrintPageSubTitleFont = DbiListActivityLog.Font
        Dim myPageSettings As New dbiPageSettings
        myPageSettings.Landscape = True
        myPageSettings.Margins = New Drawing.Printing.Margins(10, 10, 10, 10)
        DbiListActivityLog.PrintPageSettings = myPageSettings
        DbiListActivityLog.Print()
        DbiListActivityLog.DisplayTitle = True


    End Sub
    Private Sub DbiListActivityLog_FirstDraw(sender As Object, e As EventArgs) Handles DbiListActivityLog.FirstDraw
        ' ** Bring the active date to today's month
        TimerFirstDraw.Enabled = True

    End Sub

    Private Sub TimerFirstDraw_Tick(sender As Object, e As EventArgs) Handles TimerFirstDraw.Tick
        TimerFirstDraw.Enabled = False
        ' This gives the first of the current month. On 17 March, AddDays(-17) lands on the last
        ' day of February and AddDays(1) gives 1 March, so To becomes 1 April minus one day, 31
        ' March.
        DbiDropDateFrom.Date = Date.Today.AddDays(Date.Today.Day * -1).AddDays(1)
        DbiDropDateTo.Date = DbiDropDateFrom.Date.AddMonths(1).AddDays(-1)

    End Sub
    Private Sub updateList(myCurrentParent As dbiNodeItem, dateCount As Integer)
        ' Only a day with at least one child gets its count appended.
        If myCurrentParent.Items.Count > 0 Then myCurrentParent.Text &= " ... aldaVik Activity - " & dateCount.ToString("###,###,##0") & " pages extracted."

    End Sub

    Private Sub PurgeRecordsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PurgeRecordsToolStripMenuItem.Click
        ' The purge dialog is modal and is disposed when it closes. The list here is not reloaded
        ' afterwards.
        Dim myPurge As New frmPurgeActivityLog
        myPurge.ShowDialog()
        myPurge.Dispose()
    End Sub

    Private Sub DbiDropDateTo_Click(sender As Object, e As EventArgs) Handles DbiDropDateTo.Click

    End Sub
End Class
