''' <summary>
''' Fills the about box's window title and labels from the running application's assembly
''' information when the form loads, and closes the form when OK is clicked.
''' </summary>
Public Class AboutTDIG

    Private Sub AboutTDIG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Every line is read from the assembly attributes through My.Application.Info.
        Me.Text = "About " & My.Application.Info.Title
        Me.LabelProductName.Text = My.Application.Info.ProductName
        ' Version.ToString gives all four parts of the assembly version, such as 1.2.0.0.
        Me.LabelVersion.Text = "Version " & My.Application.Info.Version.ToString
        Me.LabelCopyright.Text = My.Application.Info.Copyright
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class
