Imports Dbi.WinControl.DropDate
Public Class frmPurgeActivityLog

    Private Sub frmPurgeActivityLog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Offers the first of this month, so that the records of earlier months are purged.
        DbiDropDatePurge.Date = Date.Today.AddDays(1 - Date.Today.Day)
    End Sub

    Private Sub ButtonPurge_Click(sender As Object, e As EventArgs) Handles ButtonPurge.Click
        Dim purgeCount As Integer = 0

        ' Rows dated before the chosen day are removed from the log table, then the whole log
        ' file is written again.
        For Each myActivityRecord As DataRow In frmMain.myActivityLogTable.Select()
            If myActivityRecord("activityDateTime") < DbiDropDatePurge.Date Then
                myActivityRecord.Delete()
                purgeCount += 1
            End If
        Next
        frmMain.myActivityLogTable.AcceptChanges()
        frmMain.myActivityLogDataSet.WriteXml(frmMain.activityLogXMLFile)

        MessageBox.Show(purgeCount.ToString("###,###,##0") & " activity records purged.", "The Document Index Generator")
    End Sub

End Class
