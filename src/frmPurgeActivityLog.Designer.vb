<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurgeActivityLog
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
        Me.DbiDropDatePurge = New Dbi.WinControl.DropDate.dbiDropDate()
        Me.ButtonPurge = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label1.Location = New System.Drawing.Point(12, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(203, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Purge activity records before"
        '
        'DbiDropDatePurge
        '
        Me.DbiDropDatePurge.BorderColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDatePurge.BorderType = Dbi.enumBorderType.Sunken
        Me.DbiDropDatePurge.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DbiDropDatePurge.ForeColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDatePurge.IncludeDays = True
        Me.DbiDropDatePurge.Location = New System.Drawing.Point(221, 14)
        Me.DbiDropDatePurge.MonthFormat = Dbi.WinControl.DropDate.enumMonthFormat.Name
        Me.DbiDropDatePurge.Name = "DbiDropDatePurge"
        Me.DbiDropDatePurge.Size = New System.Drawing.Size(168, 30)
        Me.DbiDropDatePurge.TabIndex = 1
        '
        'ButtonPurge
        '
        Me.ButtonPurge.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonPurge.ForeColor = System.Drawing.Color.DarkBlue
        Me.ButtonPurge.Location = New System.Drawing.Point(312, 60)
        Me.ButtonPurge.Name = "ButtonPurge"
        Me.ButtonPurge.Size = New System.Drawing.Size(77, 31)
        Me.ButtonPurge.TabIndex = 2
        Me.ButtonPurge.Text = "Purge"
        Me.ButtonPurge.UseVisualStyleBackColor = True
        '
        'frmPurgeActivityLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(404, 103)
        Me.Controls.Add(Me.ButtonPurge)
        Me.Controls.Add(Me.DbiDropDatePurge)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPurgeActivityLog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "The Index Generator - Purge Activity Records"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DbiDropDatePurge As Dbi.WinControl.DropDate.dbiDropDate
    Friend WithEvents ButtonPurge As System.Windows.Forms.Button
End Class
