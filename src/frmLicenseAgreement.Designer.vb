<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLicenseAgreement
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBoxAgreement = New System.Windows.Forms.TextBox()
        Me.ButtonAccept = New System.Windows.Forms.Button()
        Me.ButtonDecline = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TextBoxAgreement
        '
        Me.TextBoxAgreement.BackColor = System.Drawing.Color.White
        Me.TextBoxAgreement.ForeColor = System.Drawing.Color.DarkBlue
        Me.TextBoxAgreement.Location = New System.Drawing.Point(12, 12)
        Me.TextBoxAgreement.Multiline = True
        Me.TextBoxAgreement.Name = "TextBoxAgreement"
        Me.TextBoxAgreement.ReadOnly = True
        Me.TextBoxAgreement.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxAgreement.Size = New System.Drawing.Size(560, 300)
        Me.TextBoxAgreement.TabIndex = 2
        Me.TextBoxAgreement.Text = "The Document Index Generator - License Agreement" & vbCrLf & vbCrLf & _
            "The Document Index Generator is licensed, not sold, to you by Northwind Software. You may install and use it to build indexes for your own documents. You may not copy, resell or redistribute it." & vbCrLf & vbCrLf & _
            "The key phrases of your documents are extracted by the aldaVik service, which needs a subscription of its own. The text of each page is sent to that service." & vbCrLf & vbCrLf & _
            "The Document Index Generator is provided ""as is"", without warranty of any kind. Northwind Software is not liable for any loss arising from its use." & vbCrLf & vbCrLf & _
            "Click Accept to agree to these terms."
        '
        'ButtonAccept
        '
        Me.ButtonAccept.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonAccept.ForeColor = System.Drawing.Color.DarkBlue
        Me.ButtonAccept.Location = New System.Drawing.Point(400, 322)
        Me.ButtonAccept.Name = "ButtonAccept"
        Me.ButtonAccept.Size = New System.Drawing.Size(83, 31)
        Me.ButtonAccept.TabIndex = 0
        Me.ButtonAccept.Text = "Accept"
        Me.ButtonAccept.UseVisualStyleBackColor = True
        '
        'ButtonDecline
        '
        Me.ButtonDecline.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonDecline.ForeColor = System.Drawing.Color.DarkBlue
        Me.ButtonDecline.Location = New System.Drawing.Point(489, 322)
        Me.ButtonDecline.Name = "ButtonDecline"
        Me.ButtonDecline.Size = New System.Drawing.Size(83, 31)
        Me.ButtonDecline.TabIndex = 1
        Me.ButtonDecline.Text = "Decline"
        Me.ButtonDecline.UseVisualStyleBackColor = True
        '
        'frmLicenseAgreement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(584, 365)
        Me.Controls.Add(Me.ButtonDecline)
        Me.Controls.Add(Me.ButtonAccept)
        Me.Controls.Add(Me.TextBoxAgreement)
        Me.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLicenseAgreement"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "The Document Index Generator - License Agreement"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TextBoxAgreement As System.Windows.Forms.TextBox
    Friend WithEvents ButtonAccept As System.Windows.Forms.Button
    Friend WithEvents ButtonDecline As System.Windows.Forms.Button
End Class
