<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLicenseActivation
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelTrialDays = New System.Windows.Forms.Label()
        Me.LabelUserName = New System.Windows.Forms.Label()
        Me.TextBoxUserName = New System.Windows.Forms.TextBox()
        Me.LabelLicenseKey = New System.Windows.Forms.Label()
        Me.TextBoxLicenseKey = New System.Windows.Forms.TextBox()
        Me.ButtonActivate = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelTrialDays
        '
        Me.LabelTrialDays.AutoSize = True
        Me.LabelTrialDays.Location = New System.Drawing.Point(20, 20)
        Me.LabelTrialDays.Name = "LabelTrialDays"
        Me.LabelTrialDays.Size = New System.Drawing.Size(200, 13)
        Me.LabelTrialDays.TabIndex = 0
        '
        'LabelUserName
        '
        Me.LabelUserName.AutoSize = True
        Me.LabelUserName.Location = New System.Drawing.Point(20, 55)
        Me.LabelUserName.Name = "LabelUserName"
        Me.LabelUserName.Size = New System.Drawing.Size(75, 13)
        Me.LabelUserName.TabIndex = 1
        Me.LabelUserName.Text = "User Name:"
        '
        'TextBoxUserName
        '
        Me.TextBoxUserName.Location = New System.Drawing.Point(118, 52)
        Me.TextBoxUserName.Name = "TextBoxUserName"
        Me.TextBoxUserName.Size = New System.Drawing.Size(270, 21)
        Me.TextBoxUserName.TabIndex = 2
        '
        'LabelLicenseKey
        '
        Me.LabelLicenseKey.AutoSize = True
        Me.LabelLicenseKey.Location = New System.Drawing.Point(20, 87)
        Me.LabelLicenseKey.Name = "LabelLicenseKey"
        Me.LabelLicenseKey.Size = New System.Drawing.Size(80, 13)
        Me.LabelLicenseKey.TabIndex = 3
        Me.LabelLicenseKey.Text = "License Key:"
        '
        'TextBoxLicenseKey
        '
        Me.TextBoxLicenseKey.Location = New System.Drawing.Point(118, 84)
        Me.TextBoxLicenseKey.Name = "TextBoxLicenseKey"
        Me.TextBoxLicenseKey.Size = New System.Drawing.Size(270, 21)
        Me.TextBoxLicenseKey.TabIndex = 4
        '
        'ButtonActivate
        '
        Me.ButtonActivate.Location = New System.Drawing.Point(301, 120)
        Me.ButtonActivate.Name = "ButtonActivate"
        Me.ButtonActivate.Size = New System.Drawing.Size(87, 25)
        Me.ButtonActivate.TabIndex = 5
        Me.ButtonActivate.Text = "&Activate"
        Me.ButtonActivate.UseVisualStyleBackColor = True
        '
        'FormLicenseActivation
        '
        Me.AcceptButton = Me.ButtonActivate
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(414, 161)
        Me.Controls.Add(Me.LabelTrialDays)
        Me.Controls.Add(Me.LabelUserName)
        Me.Controls.Add(Me.TextBoxUserName)
        Me.Controls.Add(Me.LabelLicenseKey)
        Me.Controls.Add(Me.TextBoxLicenseKey)
        Me.Controls.Add(Me.ButtonActivate)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormLicenseActivation"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Activate License"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelTrialDays As Label
    Friend WithEvents LabelUserName As Label
    Friend WithEvents TextBoxUserName As TextBox
    Friend WithEvents LabelLicenseKey As Label
    Friend WithEvents TextBoxLicenseKey As TextBox
    Friend WithEvents ButtonActivate As Button
End Class
