' The dialog that shows the firmware version of the DASS unit, which SetVSoft stores in
' Variables.vsoft just before it opens this form.
Public Class FormVSoft
    Inherits System.Windows.Forms.Form

    Friend WithEvents LabelVersion As System.Windows.Forms.Label
    Friend WithEvents BtAceptar As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.BtAceptar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelVersion
        '
        Me.LabelVersion.AutoSize = True
        Me.LabelVersion.Location = New System.Drawing.Point(24, 24)
        Me.LabelVersion.Name = "LabelVersion"
        '
        'BtAceptar
        '
        Me.BtAceptar.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtAceptar.Location = New System.Drawing.Point(100, 56)
        Me.BtAceptar.Name = "BtAceptar"
        Me.BtAceptar.Text = "Aceptar"
        '
        'FormVSoft
        '
        Me.AcceptButton = Me.BtAceptar
        Me.CancelButton = Me.BtAceptar
        Me.ClientSize = New System.Drawing.Size(280, 92)
        Me.Controls.Add(Me.LabelVersion)
        Me.Controls.Add(Me.BtAceptar)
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
