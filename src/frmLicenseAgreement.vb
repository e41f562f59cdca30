Public Class frmLicenseAgreement

    Private Sub ButtonAccept_Click(sender As Object, e As EventArgs) Handles ButtonAccept.Click
        ' Accepting is recorded so that the agreement is not shown again at the next start.
        My.Settings.LicenseAgreement = True
        Me.Close()
    End Sub

    Private Sub ButtonDecline_Click(sender As Object, e As EventArgs) Handles ButtonDecline.Click
        Me.Close()
    End Sub

End Class
