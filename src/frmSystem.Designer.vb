<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSystem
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelApplicationID = New System.Windows.Forms.Label()
        Me.LinkLabelaldaVik = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxSubscriptionID = New System.Windows.Forms.TextBox()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(145, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "TDIG Application ID:"
        '
        'LabelApplicationID
        '
        Me.LabelApplicationID.AutoSize = True
        Me.LabelApplicationID.ForeColor = System.Drawing.Color.Black
        Me.LabelApplicationID.Location = New System.Drawing.Point(190, 15)
        Me.LabelApplicationID.Name = "LabelApplicationID"
        Me.LabelApplicationID.Size = New System.Drawing.Size(0, 19)
        Me.LabelApplicationID.TabIndex = 1
        '
        'LinkLabelaldaVik
        '
        Me.LinkLabelaldaVik.AutoSize = True
        Me.LinkLabelaldaVik.LinkColor = System.Drawing.Color.DarkBlue
        Me.LinkLabelaldaVik.Location = New System.Drawing.Point(12, 50)
        Me.LinkLabelaldaVik.Name = "LinkLabelaldaVik"
        Me.LinkLabelaldaVik.Size = New System.Drawing.Size(330, 19)
        Me.LinkLabelaldaVik.TabIndex = 2
        Me.LinkLabelaldaVik.TabStop = True
        Me.LinkLabelaldaVik.Text = "Click here to obtain your aldaVik subscription"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label2.Location = New System.Drawing.Point(12, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(172, 19)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "aldaVik Subscription ID:"
        '
        'TextBoxSubscriptionID
        '
        Me.TextBoxSubscriptionID.ForeColor = System.Drawing.Color.DarkBlue
        Me.TextBoxSubscriptionID.Location = New System.Drawing.Point(190, 85)
        Me.TextBoxSubscriptionID.Name = "TextBoxSubscriptionID"
        Me.TextBoxSubscriptionID.Size = New System.Drawing.Size(380, 27)
        Me.TextBoxSubscriptionID.TabIndex = 4
        '
        'ButtonSave
        '
        Me.ButtonSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonSave.ForeColor = System.Drawing.Color.DarkBlue
        Me.ButtonSave.Location = New System.Drawing.Point(493, 128)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(77, 31)
        Me.ButtonSave.TabIndex = 5
        Me.ButtonSave.Text = "Save"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'frmSystem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(584, 171)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.TextBoxSubscriptionID)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LinkLabelaldaVik)
        Me.Controls.Add(Me.LabelApplicationID)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSystem"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "The Document Index Generator - System Dialogue"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelApplicationID As System.Windows.Forms.Label
    Friend WithEvents LinkLabelaldaVik As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSubscriptionID As System.Windows.Forms.TextBox
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
End Class
