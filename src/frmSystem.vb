''' <summary>
''' Lets the user view the application ID and enter the aldaVik subscription ID, both kept in
''' My.Settings. On load the saved ID fills the text box unless it is still the "Not Set"
''' placeholder. Save trims the entry and stores it before closing the form. The link label opens
''' the service's web page with Process.Start.
''' </summary>
Public Class frmSystem

    Private Sub frmSystem_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LabelApplicationID.Text = My.Settings.TDIGApplicationID
        If My.Settings.aldaVikSubscriptionID <> "Not Set" Then
            TextBoxSubscriptionID.Text = My.Settings.aldaVikSubscriptionID
        End If
    End Sub

    Private Sub LinkLabelaldaVik_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelaldaVik.LinkClicked
        Process.Start("http://keyphrases.example/")
    End Sub

    Private Sub ButtonSave_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click
        ' An empty field is refused, so the "Not Set" prompt comes back at the next start.
        If TextBoxSubscriptionID.Text.Trim.Length = 0 Then
            MessageBox.Show("Please enter your aldaVik subscription ID.", "The Document Index Generator aldaVik Set Up")
        Else
            My.Settings.aldaVikSubscriptionID = TextBoxSubscriptionID.Text.Trim
            Me.Close()
        End If
    End Sub

End Class
