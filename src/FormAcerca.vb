' The About dialog of the program.
Public Class FormAcerca
    Inherits System.Windows.Forms.Form

    Friend WithEvents LabelPrograma As System.Windows.Forms.Label

    ''' <summary>
    ''' InitializeComponent creates and places the label, so it exists once the constructor returns.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.LabelPrograma = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LabelPrograma
        '
        Me.LabelPrograma.AutoSize = True
        Me.LabelPrograma.Location = New System.Drawing.Point(24, 24)
        Me.LabelPrograma.Name = "LabelPrograma"
        Me.LabelPrograma.Text = "Programa Mantenimiento DASS"
        '
        'FormAcerca
        '
        Me.ClientSize = New System.Drawing.Size(280, 70)
        Me.Controls.Add(Me.LabelPrograma)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FormAcerca"
        Me.Text = "Acerca de..."
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
