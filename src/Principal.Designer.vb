<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Principal
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TxtYeard As System.Windows.Forms.TextBox
    Friend WithEvents TxtMonth As System.Windows.Forms.TextBox
    Friend WithEvents TxtDay As System.Windows.Forms.TextBox
    Friend WithEvents TxtSecond As System.Windows.Forms.TextBox
    Friend WithEvents TxtMinute As System.Windows.Forms.TextBox
    Friend WithEvents TxtHour As System.Windows.Forms.TextBox
    Friend WithEvents BtPedirFecha As System.Windows.Forms.Button
    Friend WithEvents BtModificarFecha As System.Windows.Forms.Button
    Friend WithEvents DatePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ComboBoxHour As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxMinute As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxSecond As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents btModificarParametro As System.Windows.Forms.Button
    Friend WithEvents btPedirParametro As System.Windows.Forms.Button
    Friend WithEvents txtValorParametro As System.Windows.Forms.TextBox
    Friend WithEvents txtIdParametro As System.Windows.Forms.TextBox
    Friend WithEvents Grafico As ZedGraph.ZedGraphControl
    Friend WithEvents DataGrid As System.Windows.Forms.DataGridView
    Friend WithEvents btGenerarGraficoLn2 As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ConexionMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DatosMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AbrirArchivoMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GenerarArchivoMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AcercaMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AcercaDeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigurarMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigurarFechaMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigurarPulsadoresMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigurarParametrosMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelPuertoMenu As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ConectarMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DesconectarMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelFecha As System.Windows.Forms.Panel
    Friend WithEvents PanelModificarParametro As System.Windows.Forms.Panel
    Friend WithEvents PanelGrafico As System.Windows.Forms.Panel
    Friend WithEvents FolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GraficoMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelLogueo As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents FileSystemWatcher1 As System.IO.FileSystemWatcher
    Friend WithEvents PanelLamparas As System.Windows.Forms.Panel
    Friend WithEvents ComboBoxColor1Lamp1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxConfigLamp1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxColor2Lamp1 As System.Windows.Forms.ComboBox
    Friend WithEvents BtModificarConfLamp As System.Windows.Forms.Button
    Friend WithEvents ComboBoxConfigLamp3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxColor2Lamp3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxColor1Lamp3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxConfigLamp2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxColor2Lamp2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxColor1Lamp2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents BtLeerConfLamp As System.Windows.Forms.Button
    Friend WithEvents ComboBoxConfigLamp4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxColor2Lamp4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxColor1Lamp4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents DataGrid2 As System.Windows.Forms.DataGridView
    Friend WithEvents btGenerarGraficoLn As System.Windows.Forms.Button
    Friend WithEvents btPedirIDtren As System.Windows.Forms.Button
    Friend WithEvents btModificarIDtrenParametro As System.Windows.Forms.Button
    Friend WithEvents txtIdTren As System.Windows.Forms.TextBox
    Friend WithEvents btBorrarEEPROM As System.Windows.Forms.Button
    Friend WithEvents btGenerarGraficoBr As System.Windows.Forms.Button
    Friend WithEvents btGenerarGraficoCr As System.Windows.Forms.Button
    Friend WithEvents btGenerarGraficoBr2 As System.Windows.Forms.Button
    Friend WithEvents btGenerarGraficoCr2 As System.Windows.Forms.Button
    Friend WithEvents FirmwareMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComprobarVersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActualizarFirmwareToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PedirDatosDassMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents btnSendData As System.Windows.Forms.Button
    Friend WithEvents actualizargrid As System.Windows.Forms.Button
    Friend WithEvents txtDataReceived As System.Windows.Forms.TextBox
    Friend WithEvents txtData As System.Windows.Forms.TextBox
    Friend WithEvents txtCntDatos As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btclearcnt As System.Windows.Forms.Button
    Friend WithEvents btnPedirDatos As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btLogin As System.Windows.Forms.Button
    Friend WithEvents mtxtPassword As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtUsuario As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents BorrarDatosDassMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EstadoMenu As System.Windows.Forms.ToolStripMenuItem
End Class
