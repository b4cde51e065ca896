' The dialog that shows the firmware version of the DASS unit, which SetVSoft stores in
' Variables.vsoft just before it opens this form.
Public Class FormVSoft
    Inherits System.Windows.Forms.Form

    Friend WithEvents LabelVersion As System.Windows.Forms.Label

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LabelVersion
        '
        Me.LabelVersion.AutoSize = True
        Me.LabelVersion.Location = New System.Drawing.Point(24, 24)
        Me.LabelVersion.Name = "LabelVersion"
        '
        'FormVSoft
        '
        Me.ClientSize = New System.Drawing.Size(280, 70)
        Me.Controls.Add(Me.LabelVersion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FormVSoft"
        Me.Text = "Version Firmware"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ' The same instance opens again for each check, so the version is read each time it shows.
    Private Sub FormVSoft_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        LabelVersion.Text = "Version Firmware DASS: " & Variables.vsoft
    End Sub

End Class
