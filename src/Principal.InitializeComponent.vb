Partial Class Principal
    Inherits System.Windows.Forms.Form

	'''<summary>
	''' Required method for Designer support - do not modify
	''' the contents of this method with the code editor.
	'''</summary>
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Principal))
    Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
    Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
    Me.TxtYeard = New System.Windows.Forms.TextBox()
    Me.TxtMonth = New System.Windows.Forms.TextBox()
    Me.TxtDay = New System.Windows.Forms.TextBox()
    Me.TxtSecond = New System.Windows.Forms.TextBox()
    Me.TxtMinute = New System.Windows.Forms.TextBox()
    Me.TxtHour = New System.Windows.Forms.TextBox()
    Me.BtPedirFecha = New System.Windows.Forms.Button()
    Me.BtModificarFecha = New System.Windows.Forms.Button()
    Me.DatePicker1 = New System.Windows.Forms.DateTimePicker()
    Me.ComboBoxHour = New System.Windows.Forms.ComboBox()
    Me.ComboBoxMinute = New System.Windows.Forms.ComboBox()
    Me.ComboBoxSecond = New System.Windows.Forms.ComboBox()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.Label7 = New System.Windows.Forms.Label()
    Me.Label8 = New System.Windows.Forms.Label()
    Me.Label9 = New System.Windows.Forms.Label()
    Me.Label10 = New System.Windows.Forms.Label()
    Me.Label13 = New System.Windows.Forms.Label()
    Me.Label16 = New System.Windows.Forms.Label()
    Me.Label18 = New System.Windows.Forms.Label()
    Me.btModificarParametro = New System.Windows.Forms.Button()
    Me.btPedirParametro = New System.Windows.Forms.Button()
    Me.txtValorParametro = New System.Windows.Forms.TextBox()
    Me.txtIdParametro = New System.Windows.Forms.TextBox()
    Me.Grafico = New ZedGraph.ZedGraphControl()
    Me.DataGrid = New System.Windows.Forms.DataGridView()
    Me.btGenerarGraficoLn2 = New System.Windows.Forms.Button()
    Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
    Me.ConexionMenu = New System.Windows.Forms.ToolStripMenuItem()
    Me.SelPuertoMenu = New System.Windows.Forms.ToolStripComboBox()
    Me.ConectarMenu = New System.Windows.Forms.ToolStripMenuItem()
    Me.DesconectarMenu = New System.Windows.Forms.ToolStripMenuItem()
    Me.DatosMenu = New System.Windows.Forms.ToolStripMenuItem()
    Me.PedirDatosDassMenu = New System.Windows.Forms.ToolStripMenuItem()
    Me.AbrirArchivoMenu = New System.Windows.Forms.ToolStripMenuItem()
    Me.GenerarArchivoMenu = New System.Windows.Forms.ToolStripMenuItem()
    Me.BorrarDatosDassMenu = New System.Windows.Forms.ToolStripMenuItem()
    Me.GraficoMenu = New System.Windows.Forms.ToolStripMenuItem()
    Me.ConfigurarMenu = New System.Windows.Forms.ToolStripMenuItem()
    Me.ConfigurarFechaMenu = New System.Windows.Forms.ToolStripMenuItem()
    Me.ConfigurarPulsadoresMenu = New System.Windows.Forms.ToolStripMenuItem()
    Me.ConfigurarParametrosMenu = New System.Windows.Forms.ToolStripMenuItem()
    Me.FirmwareMenu = New System.Windows.Forms.ToolStripMenuItem()
    Me.ComprobarVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ActualizarFirmwareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.AcercaMenu = New System.Windows.Forms.ToolStripMenuItem()
    Me.AcercaDeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.EstadoMenu = New System.Windows.Forms.ToolStripMenuItem()
    Me.PanelFecha = New System.Windows.Forms.Panel()
    Me.Label22 = New System.Windows.Forms.Label()
    Me.PanelModificarParametro = New System.Windows.Forms.Panel()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.btnSendData = New System.Windows.Forms.Button()
    Me.actualizargrid = New System.Windows.Forms.Button()
    Me.txtDataReceived = New System.Windows.Forms.TextBox()
    Me.txtData = New System.Windows.Forms.TextBox()
    Me.txtCntDatos = New System.Windows.Forms.TextBox()
    Me.Label11 = New System.Windows.Forms.Label()
    Me.btclearcnt = New System.Windows.Forms.Button()
    Me.btnPedirDatos = New System.Windows.Forms.Button()
    Me.btBorrarEEPROM = New System.Windows.Forms.Button()
    Me.btPedirIDtren = New System.Windows.Forms.Button()
    Me.btModificarIDtrenParametro = New System.Windows.Forms.Button()
    Me.txtIdTren = New System.Windows.Forms.TextBox()
    Me.PanelGrafico = New System.Windows.Forms.Panel()
    Me.Label24 = New System.Windows.Forms.Label()
    Me.Label23 = New System.Windows.Forms.Label()
    Me.btGenerarGraficoCr2 = New System.Windows.Forms.Button()
    Me.btGenerarGraficoBr2 = New System.Windows.Forms.Button()
    Me.btGenerarGraficoCr = New System.Windows.Forms.Button()
    Me.btGenerarGraficoBr = New System.Windows.Forms.Button()
    Me.btGenerarGraficoLn = New System.Windows.Forms.Button()
    Me.DataGrid2 = New System.Windows.Forms.DataGridView()
    Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
    Me.PanelLogueo = New System.Windows.Forms.Panel()
    Me.btLogin = New System.Windows.Forms.Button()
    Me.mtxtPassword = New System.Windows.Forms.MaskedTextBox()
    Me.txtUsuario = New System.Windows.Forms.TextBox()
    Me.Label25 = New System.Windows.Forms.Label()
    Me.Label26 = New System.Windows.Forms.Label()
    Me.FolderBrowser = New System.Windows.Forms.FolderBrowserDialog()
    Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher()
    Me.PanelLamparas = New System.Windows.Forms.Panel()
    Me.ComboBoxConfigLamp4 = New System.Windows.Forms.ComboBox()
    Me.ComboBoxColor2Lamp4 = New System.Windows.Forms.ComboBox()
    Me.ComboBoxColor1Lamp4 = New System.Windows.Forms.ComboBox()
    Me.Label21 = New System.Windows.Forms.Label()
    Me.BtLeerConfLamp = New System.Windows.Forms.Button()
    Me.BtModificarConfLamp = New System.Windows.Forms.Button()
    Me.ComboBoxConfigLamp3 = New System.Windows.Forms.ComboBox()
    Me.ComboBoxColor2Lamp3 = New System.Windows.Forms.ComboBox()
    Me.ComboBoxColor1Lamp3 = New System.Windows.Forms.ComboBox()
    Me.Label20 = New System.Windows.Forms.Label()
    Me.ComboBoxConfigLamp2 = New System.Windows.Forms.ComboBox()
    Me.ComboBoxColor2Lamp2 = New System.Windows.Forms.ComboBox()
    Me.ComboBoxColor1Lamp2 = New System.Windows.Forms.ComboBox()
    Me.Label19 = New System.Windows.Forms.Label()
    Me.ComboBoxConfigLamp1 = New System.Windows.Forms.ComboBox()
    Me.ComboBoxColor2Lamp1 = New System.Windows.Forms.ComboBox()
    Me.ComboBoxColor1Lamp1 = New System.Windows.Forms.ComboBox()
    Me.Label17 = New System.Windows.Forms.Label()
    Me.Label15 = New System.Windows.Forms.Label()
    Me.Label14 = New System.Windows.Forms.Label()
    Me.Label12 = New System.Windows.Forms.Label()
    CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.MenuStrip1.SuspendLayout()
    Me.PanelFecha.SuspendLayout()
    Me.PanelModificarParametro.SuspendLayout()
    Me.PanelGrafico.SuspendLayout()
    CType(Me.DataGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.PanelLogueo.SuspendLayout()
    CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.PanelLamparas.SuspendLayout()
    Me.SuspendLayout()
    '
    'SerialPort1
    '
    Me.SerialPort1.BaudRate = 128000
    Me.SerialPort1.ReadBufferSize = 512
    '
    'Timer1
    '
    Me.Timer1.Enabled = True
    Me.Timer1.Interval = 1
    '
    'TxtYeard
    '
    Me.TxtYeard.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.TxtYeard.BackColor = System.Drawing.SystemColors.MenuBar
    Me.TxtYeard.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.TxtYeard.Location = New System.Drawing.Point(216, 126)
    Me.TxtYeard.Name = "TxtYeard"
    Me.TxtYeard.Size = New System.Drawing.Size(52, 13)
    Me.TxtYeard.TabIndex = 10
    '
    'TxtMonth
    '
    Me.TxtMonth.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.TxtMonth.BackColor = System.Drawing.SystemColors.MenuBar
    Me.TxtMonth.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.TxtMonth.Location = New System.Drawing.Point(158, 126)
    Me.TxtMonth.Name = "TxtMonth"
    Me.TxtMonth.Size = New System.Drawing.Size(52, 13)
    Me.TxtMonth.TabIndex = 11
    '
    'TxtDay
    '
    Me.TxtDay.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.TxtDay.BackColor = System.Drawing.SystemColors.MenuBar
    Me.TxtDay.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.TxtDay.Location = New System.Drawing.Point(100, 126)
    Me.TxtDay.Name = "TxtDay"
    Me.TxtDay.Size = New System.Drawing.Size(52, 13)
    Me.TxtDay.TabIndex = 12
    '
    'TxtSecond
    '
    Me.TxtSecond.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.TxtSecond.BackColor = System.Drawing.SystemColors.MenuBar
    Me.TxtSecond.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.TxtSecond.Location = New System.Drawing.Point(408, 126)
    Me.TxtSecond.Name = "TxtSecond"
    Me.TxtSecond.Size = New System.Drawing.Size(52, 13)
    Me.TxtSecond.TabIndex = 15
    '
    'TxtMinute
    '
    Me.TxtMinute.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.TxtMinute.BackColor = System.Drawing.SystemColors.MenuBar
    Me.TxtMinute.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.TxtMinute.Location = New System.Drawing.Point(350, 126)
    Me.TxtMinute.Name = "TxtMinute"
    Me.TxtMinute.Size = New System.Drawing.Size(52, 13)
    Me.TxtMinute.TabIndex = 14
    '
    'TxtHour
    '
    Me.TxtHour.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.TxtHour.BackColor = System.Drawing.SystemColors.MenuBar
    Me.TxtHour.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.TxtHour.Location = New System.Drawing.Point(292, 126)
    Me.TxtHour.Name = "TxtHour"
    Me.TxtHour.Size = New System.Drawing.Size(52, 13)
    Me.TxtHour.TabIndex = 13
    '
    'BtPedirFecha
    '
    Me.BtPedirFecha.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.BtPedirFecha.Location = New System.Drawing.Point(236, 165)
    Me.BtPedirFecha.Name = "BtPedirFecha"
    Me.BtPedirFecha.Size = New System.Drawing.Size(92, 23)
    Me.BtPedirFecha.TabIndex = 16
    Me.BtPedirFecha.Text = "PedirFecha"
    Me.BtPedirFecha.UseVisualStyleBackColor = True
    '
    'BtModificarFecha
    '
    Me.BtModificarFecha.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.BtModificarFecha.Location = New System.Drawing.Point(236, 308)
    Me.BtModificarFecha.Name = "BtModificarFecha"
    Me.BtModificarFecha.Size = New System.Drawing.Size(92, 23)
    Me.BtModificarFecha.TabIndex = 17
    Me.BtModificarFecha.Text = "ModificarFecha"
    Me.BtModificarFecha.UseVisualStyleBackColor = True
    '
    'DatePicker1
    '
    Me.DatePicker1.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.DatePicker1.CustomFormat = "dd/MM/yy"
    Me.DatePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
    Me.DatePicker1.Location = New System.Drawing.Point(165, 268)
    Me.DatePicker1.Name = "DatePicker1"
    Me.DatePicker1.Size = New System.Drawing.Size(80, 20)
    Me.DatePicker1.TabIndex = 18
    '
    'ComboBoxHour
    '
    Me.ComboBoxHour.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.ComboBoxHour.FormattingEnabled = True
    Me.ComboBoxHour.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
    Me.ComboBoxHour.Location = New System.Drawing.Point(251, 268)
    Me.ComboBoxHour.Name = "ComboBoxHour"
    Me.ComboBoxHour.Size = New System.Drawing.Size(39, 21)
    Me.ComboBoxHour.TabIndex = 19
    '
    'ComboBoxMinute
    '
    Me.ComboBoxMinute.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.ComboBoxMinute.FormattingEnabled = True
    Me.ComboBoxMinute.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59"})
    Me.ComboBoxMinute.Location = New System.Drawing.Point(296, 268)
    Me.ComboBoxMinute.Name = "ComboBoxMinute"
    Me.ComboBoxMinute.Size = New System.Drawing.Size(39, 21)
    Me.ComboBoxMinute.TabIndex = 20
    '
    'ComboBoxSecond
    '
    Me.ComboBoxSecond.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.ComboBoxSecond.FormattingEnabled = True
    Me.ComboBoxSecond.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59"})
    Me.ComboBoxSecond.Location = New System.Drawing.Point(340, 268)
    Me.ComboBoxSecond.Name = "ComboBoxSecond"
    Me.ComboBoxSecond.Size = New System.Drawing.Size(39, 21)
    Me.ComboBoxSecond.TabIndex = 21
    '
    'Label2
    '
    Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(97, 110)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(23, 13)
    Me.Label2.TabIndex = 23
    Me.Label2.Text = "Dia"
    '
    'Label3
    '
    Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(155, 110)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(27, 13)
    Me.Label3.TabIndex = 24
    Me.Label3.Text = "Mes"
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(-28, 59)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(26, 13)
    Me.Label4.TabIndex = 25
    Me.Label4.Text = "Año"
    '
    'Label5
    '
    Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.Label5.AutoSize = True
    Me.Label5.Location = New System.Drawing.Point(289, 110)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(30, 13)
    Me.Label5.TabIndex = 26
    Me.Label5.Text = "Hora"
    '
    'Label6
    '
    Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.Label6.AutoSize = True
    Me.Label6.Location = New System.Drawing.Point(347, 110)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(39, 13)
    Me.Label6.TabIndex = 27
    Me.Label6.Text = "Minuto"
    '
    'Label7
    '
    Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.Label7.AutoSize = True
    Me.Label7.Location = New System.Drawing.Point(410, 110)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(50, 13)
    Me.Label7.TabIndex = 28
    Me.Label7.Text = "Segundo"
    '
    'Label8
    '
    Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.Label8.AutoSize = True
    Me.Label8.Location = New System.Drawing.Point(336, 252)
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.Size(50, 13)
    Me.Label8.TabIndex = 31
    Me.Label8.Text = "Segundo"
    '
    'Label9
    '
    Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.Label9.AutoSize = True
    Me.Label9.Location = New System.Drawing.Point(296, 252)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(39, 13)
    Me.Label9.TabIndex = 30
    Me.Label9.Text = "Minuto"
    '
    'Label10
    '
    Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.Label10.AutoSize = True
    Me.Label10.Location = New System.Drawing.Point(254, 252)
    Me.Label10.Name = "Label10"
    Me.Label10.Size = New System.Drawing.Size(30, 13)
    Me.Label10.TabIndex = 29
    Me.Label10.Text = "Hora"
    '
    'Label13
    '
    Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.Label13.AutoSize = True
    Me.Label13.Location = New System.Drawing.Point(183, 252)
    Me.Label13.Name = "Label13"
    Me.Label13.Size = New System.Drawing.Size(37, 13)
    Me.Label13.TabIndex = 32
    Me.Label13.Text = "Fecha"
    '
    'Label16
    '
    Me.Label16.AutoSize = True
    Me.Label16.Location = New System.Drawing.Point(98, 65)
    Me.Label16.Name = "Label16"
    Me.Label16.Size = New System.Drawing.Size(67, 13)
    Me.Label16.TabIndex = 44
    Me.Label16.Text = "Id Parametro"
    '
    'Label18
    '
    Me.Label18.AutoSize = True
    Me.Label18.Location = New System.Drawing.Point(183, 65)
    Me.Label18.Name = "Label18"
    Me.Label18.Size = New System.Drawing.Size(82, 13)
    Me.Label18.TabIndex = 42
    Me.Label18.Text = "Valor Parametro"
    '
    'btModificarParametro
    '
    Me.btModificarParametro.Location = New System.Drawing.Point(181, 107)
    Me.btModificarParametro.Name = "btModificarParametro"
    Me.btModificarParametro.Size = New System.Drawing.Size(90, 23)
    Me.btModificarParametro.TabIndex = 41
    Me.btModificarParametro.Text = "ModificarParametro"
    Me.btModificarParametro.UseVisualStyleBackColor = True
    '
    'btPedirParametro
    '
    Me.btPedirParametro.Location = New System.Drawing.Point(85, 107)
    Me.btPedirParametro.Name = "btPedirParametro"
    Me.btPedirParametro.Size = New System.Drawing.Size(92, 23)
    Me.btPedirParametro.TabIndex = 40
    Me.btPedirParametro.Text = "PedirParametro"
    Me.btPedirParametro.UseVisualStyleBackColor = True
    '
    'txtValorParametro
    '
    Me.txtValorParametro.Location = New System.Drawing.Point(199, 81)
    Me.txtValorParametro.Name = "txtValorParametro"
    Me.txtValorParametro.Size = New System.Drawing.Size(52, 20)
    Me.txtValorParametro.TabIndex = 36
    '
    'txtIdParametro
    '
    Me.txtIdParametro.Location = New System.Drawing.Point(106, 81)
    Me.txtIdParametro.Name = "txtIdParametro"
    Me.txtIdParametro.Size = New System.Drawing.Size(52, 20)
    Me.txtIdParametro.TabIndex = 34
    '
    'Grafico
    '
    Me.Grafico.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Grafico.Location = New System.Drawing.Point(11, 7)
    Me.Grafico.Name = "Grafico"
    Me.Grafico.ScrollGrace = 0R
    Me.Grafico.ScrollMaxX = 0R
    Me.Grafico.ScrollMaxY = 0R
    Me.Grafico.ScrollMaxY2 = 0R
    Me.Grafico.ScrollMinX = 0R
    Me.Grafico.ScrollMinY = 0R
    Me.Grafico.ScrollMinY2 = 0R
    Me.Grafico.Size = New System.Drawing.Size(1175, 194)
    Me.Grafico.TabIndex = 47
    Me.Grafico.Visible = False
    '
    'DataGrid
    '
    Me.DataGrid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.DataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.DataGrid.Location = New System.Drawing.Point(794, 220)
    Me.DataGrid.Name = "DataGrid"
    Me.DataGrid.Size = New System.Drawing.Size(392, 143)
    Me.DataGrid.TabIndex = 49
    '
    'btGenerarGraficoLn2
    '
    Me.btGenerarGraficoLn2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btGenerarGraficoLn2.Location = New System.Drawing.Point(690, 236)
    Me.btGenerarGraficoLn2.Name = "btGenerarGraficoLn2"
    Me.btGenerarGraficoLn2.Size = New System.Drawing.Size(100, 37)
    Me.btGenerarGraficoLn2.TabIndex = 50
    Me.btGenerarGraficoLn2.Text = "Generar Grafico Lineas"
    Me.btGenerarGraficoLn2.UseVisualStyleBackColor = True
    '
    'MenuStrip1
    '
    Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConexionMenu, Me.DatosMenu, Me.GraficoMenu, Me.ConfigurarMenu, Me.FirmwareMenu, Me.AcercaMenu, Me.EstadoMenu})
    Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
    Me.MenuStrip1.Name = "MenuStrip1"
    Me.MenuStrip1.Size = New System.Drawing.Size(1924, 24)
    Me.MenuStrip1.TabIndex = 51
    Me.MenuStrip1.Text = "MenuStrip1"
    '
    'ConexionMenu
    '
    Me.ConexionMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelPuertoMenu, Me.ConectarMenu, Me.DesconectarMenu})
    Me.ConexionMenu.Enabled = False
    Me.ConexionMenu.Name = "ConexionMenu"
    Me.ConexionMenu.Size = New System.Drawing.Size(64, 20)
    Me.ConexionMenu.Text = "Conexión"
    '
    'SelPuertoMenu
    '
    Me.SelPuertoMenu.Name = "SelPuertoMenu"
    Me.SelPuertoMenu.Size = New System.Drawing.Size(121, 21)
    '
    'ConectarMenu
    '
    Me.ConectarMenu.Name = "ConectarMenu"
    Me.ConectarMenu.Size = New System.Drawing.Size(181, 22)
    Me.ConectarMenu.Text = "Conectar"
    '
    'DesconectarMenu
    '
    Me.DesconectarMenu.Enabled = False
    Me.DesconectarMenu.Name = "DesconectarMenu"
    Me.DesconectarMenu.Size = New System.Drawing.Size(181, 22)
    Me.DesconectarMenu.Text = "Desconectar"
    '
    'DatosMenu
    '
    Me.DatosMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PedirDatosDassMenu, Me.AbrirArchivoMenu, Me.GenerarArchivoMenu, Me.BorrarDatosDassMenu})
    Me.DatosMenu.Enabled = False
    Me.DatosMenu.Name = "DatosMenu"
    Me.DatosMenu.Size = New System.Drawing.Size(47, 20)
    Me.DatosMenu.Text = "Datos"
    '
    'PedirDatosDassMenu
    '
    Me.PedirDatosDassMenu.Name = "PedirDatosDassMenu"
    Me.PedirDatosDassMenu.Size = New System.Drawing.Size(172, 22)
    Me.PedirDatosDassMenu.Text = "Pedir Datos Dass"
    '
    'AbrirArchivoMenu
    '
    Me.AbrirArchivoMenu.Name = "AbrirArchivoMenu"
    Me.AbrirArchivoMenu.Size = New System.Drawing.Size(172, 22)
    Me.AbrirArchivoMenu.Text = "Abrir .csv"
    '
    'GenerarArchivoMenu
    '
    Me.GenerarArchivoMenu.Name = "GenerarArchivoMenu"
    Me.GenerarArchivoMenu.Size = New System.Drawing.Size(172, 22)
    Me.GenerarArchivoMenu.Text = "Generar .csv"
    '
    'BorrarDatosDassMenu
    '
    Me.BorrarDatosDassMenu.Name = "BorrarDatosDassMenu"
    Me.BorrarDatosDassMenu.Size = New System.Drawing.Size(172, 22)
    Me.BorrarDatosDassMenu.Text = "Borrar Datos Dass"
    '
    'GraficoMenu
    '
    Me.GraficoMenu.Enabled = False
    Me.GraficoMenu.Name = "GraficoMenu"
    Me.GraficoMenu.Size = New System.Drawing.Size(53, 20)
    Me.GraficoMenu.Text = "Grafico"
    '
    'ConfigurarMenu
    '
    Me.ConfigurarMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfigurarFechaMenu, Me.ConfigurarPulsadoresMenu, Me.ConfigurarParametrosMenu})
    Me.ConfigurarMenu.Enabled = False
    Me.ConfigurarMenu.Name = "ConfigurarMenu"
    Me.ConfigurarMenu.Size = New System.Drawing.Size(70, 20)
    Me.ConfigurarMenu.Text = "Configurar"
    '
    'ConfigurarFechaMenu
    '
    Me.ConfigurarFechaMenu.Name = "ConfigurarFechaMenu"
    Me.ConfigurarFechaMenu.Size = New System.Drawing.Size(140, 22)
    Me.ConfigurarFechaMenu.Text = "Fecha"
    '
    'ConfigurarPulsadoresMenu
    '
    Me.ConfigurarPulsadoresMenu.Name = "ConfigurarPulsadoresMenu"
    Me.ConfigurarPulsadoresMenu.Size = New System.Drawing.Size(140, 22)
    Me.ConfigurarPulsadoresMenu.Text = "Pulsadores"
    '
    'ConfigurarParametrosMenu
    '
    Me.ConfigurarParametrosMenu.Name = "ConfigurarParametrosMenu"
    Me.ConfigurarParametrosMenu.Size = New System.Drawing.Size(140, 22)
    Me.ConfigurarParametrosMenu.Text = "Parametros"
    '
    'FirmwareMenu
    '
    Me.FirmwareMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ComprobarVersionToolStripMenuItem, Me.ActualizarFirmwareToolStripMenuItem})
    Me.FirmwareMenu.Enabled = False
    Me.FirmwareMenu.Name = "FirmwareMenu"
    Me.FirmwareMenu.Size = New System.Drawing.Size(63, 20)
    Me.FirmwareMenu.Text = "Firmware"
    '
    'ComprobarVersionToolStripMenuItem
    '
    Me.ComprobarVersionToolStripMenuItem.Name = "ComprobarVersionToolStripMenuItem"
    Me.ComprobarVersionToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
    Me.ComprobarVersionToolStripMenuItem.Text = "Comprobar Version"
    '
    'ActualizarFirmwareToolStripMenuItem
    '
    Me.ActualizarFirmwareToolStripMenuItem.Name = "ActualizarFirmwareToolStripMenuItem"
    Me.ActualizarFirmwareToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
    Me.ActualizarFirmwareToolStripMenuItem.Text = "Actualizar Firmware"
    '
    'AcercaMenu
    '
    Me.AcercaMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AcercaDeToolStripMenuItem})
    Me.AcercaMenu.Name = "AcercaMenu"
    Me.AcercaMenu.Size = New System.Drawing.Size(24, 20)
    Me.AcercaMenu.Text = "?"
    '
    'AcercaDeToolStripMenuItem
    '
    Me.AcercaDeToolStripMenuItem.Name = "AcercaDeToolStripMenuItem"
    Me.AcercaDeToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
    Me.AcercaDeToolStripMenuItem.Text = "Acerca de..."
    '
    'EstadoMenu
    '
    Me.EstadoMenu.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.EstadoMenu.Name = "EstadoMenu"
    Me.EstadoMenu.Size = New System.Drawing.Size(69, 20)
    Me.EstadoMenu.Text = "Sin Logear"
    '
    'PanelFecha
    '
    Me.PanelFecha.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.PanelFecha.BackColor = System.Drawing.SystemColors.Control
    Me.PanelFecha.Controls.Add(Me.Label22)
    Me.PanelFecha.Controls.Add(Me.TxtHour)
    Me.PanelFecha.Controls.Add(Me.TxtYeard)
    Me.PanelFecha.Controls.Add(Me.TxtMonth)
    Me.PanelFecha.Controls.Add(Me.TxtDay)
    Me.PanelFecha.Controls.Add(Me.TxtMinute)
    Me.PanelFecha.Controls.Add(Me.TxtSecond)
    Me.PanelFecha.Controls.Add(Me.BtPedirFecha)
    Me.PanelFecha.Controls.Add(Me.Label2)
    Me.PanelFecha.Controls.Add(Me.Label3)
    Me.PanelFecha.Controls.Add(Me.Label4)
    Me.PanelFecha.Controls.Add(Me.Label5)
    Me.PanelFecha.Controls.Add(Me.Label6)
    Me.PanelFecha.Controls.Add(Me.Label7)
    Me.PanelFecha.Controls.Add(Me.Label13)
    Me.PanelFecha.Controls.Add(Me.ComboBoxSecond)
    Me.PanelFecha.Controls.Add(Me.Label8)
    Me.PanelFecha.Controls.Add(Me.BtModificarFecha)
    Me.PanelFecha.Controls.Add(Me.Label9)
    Me.PanelFecha.Controls.Add(Me.DatePicker1)
    Me.PanelFecha.Controls.Add(Me.Label10)
    Me.PanelFecha.Controls.Add(Me.ComboBoxHour)
    Me.PanelFecha.Controls.Add(Me.ComboBoxMinute)
    Me.PanelFecha.Location = New System.Drawing.Point(1310, 73)
    Me.PanelFecha.Name = "PanelFecha"
    Me.PanelFecha.Size = New System.Drawing.Size(530, 381)
    Me.PanelFecha.TabIndex = 52
    Me.PanelFecha.Visible = False
    '
    'Label22
    '
    Me.Label22.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.Label22.AutoSize = True
    Me.Label22.Location = New System.Drawing.Point(213, 110)
    Me.Label22.Name = "Label22"
    Me.Label22.Size = New System.Drawing.Size(26, 13)
    Me.Label22.TabIndex = 33
    Me.Label22.Text = "Año"
    '
    'PanelModificarParametro
    '
    Me.PanelModificarParametro.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.PanelModificarParametro.BackColor = System.Drawing.SystemColors.Control
    Me.PanelModificarParametro.Controls.Add(Me.Label1)
    Me.PanelModificarParametro.Controls.Add(Me.btnSendData)
    Me.PanelModificarParametro.Controls.Add(Me.actualizargrid)
    Me.PanelModificarParametro.Controls.Add(Me.txtDataReceived)
    Me.PanelModificarParametro.Controls.Add(Me.txtData)
    Me.PanelModificarParametro.Controls.Add(Me.txtCntDatos)
    Me.PanelModificarParametro.Controls.Add(Me.Label11)
    Me.PanelModificarParametro.Controls.Add(Me.btclearcnt)
    Me.PanelModificarParametro.Controls.Add(Me.btnPedirDatos)
    Me.PanelModificarParametro.Controls.Add(Me.btBorrarEEPROM)
    Me.PanelModificarParametro.Controls.Add(Me.btPedirIDtren)
    Me.PanelModificarParametro.Controls.Add(Me.btModificarIDtrenParametro)
    Me.PanelModificarParametro.Controls.Add(Me.txtIdTren)
    Me.PanelModificarParametro.Controls.Add(Me.txtValorParametro)
    Me.PanelModificarParametro.Controls.Add(Me.txtIdParametro)
    Me.PanelModificarParametro.Controls.Add(Me.btPedirParametro)
    Me.PanelModificarParametro.Controls.Add(Me.btModificarParametro)
    Me.PanelModificarParametro.Controls.Add(Me.Label18)
    Me.PanelModificarParametro.Controls.Add(Me.Label16)
    Me.PanelModificarParametro.Location = New System.Drawing.Point(770, 476)
    Me.PanelModificarParametro.Name = "PanelModificarParametro"
    Me.PanelModificarParametro.Size = New System.Drawing.Size(401, 458)
    Me.PanelModificarParametro.TabIndex = 53
    Me.PanelModificarParametro.Visible = False
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(33, 279)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(59, 13)
    Me.Label1.TabIndex = 60
    Me.Label1.Text = "Recepción"
    '
    'btnSendData
    '
    Me.btnSendData.Location = New System.Drawing.Point(136, 232)
    Me.btnSendData.Name = "btnSendData"
    Me.btnSendData.Size = New System.Drawing.Size(64, 19)
    Me.btnSendData.TabIndex = 52
    Me.btnSendData.Text = "Envio"
    Me.btnSendData.UseVisualStyleBackColor = True
    '
    'actualizargrid
    '
    Me.actualizargrid.Location = New System.Drawing.Point(377, 333)
    Me.actualizargrid.Name = "actualizargrid"
    Me.actualizargrid.Size = New System.Drawing.Size(96, 29)
    Me.actualizargrid.TabIndex = 59
    Me.actualizargrid.Text = "Actualizar Tabla"
    Me.actualizargrid.UseVisualStyleBackColor = True
    '
    'txtDataReceived
    '
    Me.txtDataReceived.Location = New System.Drawing.Point(17, 295)
    Me.txtDataReceived.MaxLength = 500000
    Me.txtDataReceived.Multiline = True
    Me.txtDataReceived.Name = "txtDataReceived"
    Me.txtDataReceived.Size = New System.Drawing.Size(260, 89)
    Me.txtDataReceived.TabIndex = 53
    '
    'txtData
    '
    Me.txtData.Location = New System.Drawing.Point(71, 232)
    Me.txtData.MaxLength = 300000
    Me.txtData.Name = "txtData"
    Me.txtData.Size = New System.Drawing.Size(59, 20)
    Me.txtData.TabIndex = 54
    '
    'txtCntDatos
    '
    Me.txtCntDatos.Location = New System.Drawing.Point(190, 273)
    Me.txtCntDatos.MaxLength = 5000000
    Me.txtCntDatos.Name = "txtCntDatos"
    Me.txtCntDatos.Size = New System.Drawing.Size(78, 20)
    Me.txtCntDatos.TabIndex = 56
    '
    'Label11
    '
    Me.Label11.AutoSize = True
    Me.Label11.Location = New System.Drawing.Point(190, 257)
    Me.Label11.Name = "Label11"
    Me.Label11.Size = New System.Drawing.Size(81, 13)
    Me.Label11.TabIndex = 58
    Me.Label11.Text = "Contador Datos"
    '
    'btclearcnt
    '
    Me.btclearcnt.Location = New System.Drawing.Point(125, 273)
    Me.btclearcnt.Name = "btclearcnt"
    Me.btclearcnt.Size = New System.Drawing.Size(59, 19)
    Me.btclearcnt.TabIndex = 57
    Me.btclearcnt.Text = "Clear"
    Me.btclearcnt.UseVisualStyleBackColor = True
    '
    'btnPedirDatos
    '
    Me.btnPedirDatos.Location = New System.Drawing.Point(296, 333)
    Me.btnPedirDatos.Name = "btnPedirDatos"
    Me.btnPedirDatos.Size = New System.Drawing.Size(75, 29)
    Me.btnPedirDatos.TabIndex = 55
    Me.btnPedirDatos.Text = "PedirDatos"
    Me.btnPedirDatos.UseVisualStyleBackColor = True
    '
    'btBorrarEEPROM
    '
    Me.btBorrarEEPROM.Location = New System.Drawing.Point(126, 28)
    Me.btBorrarEEPROM.Name = "btBorrarEEPROM"
    Me.btBorrarEEPROM.Size = New System.Drawing.Size(92, 23)
    Me.btBorrarEEPROM.TabIndex = 48
    Me.btBorrarEEPROM.Text = "BorrarEEPROM"
    Me.btBorrarEEPROM.UseVisualStyleBackColor = True
    '
    'btPedirIDtren
    '
    Me.btPedirIDtren.Location = New System.Drawing.Point(85, 176)
    Me.btPedirIDtren.Name = "btPedirIDtren"
    Me.btPedirIDtren.Size = New System.Drawing.Size(92, 23)
    Me.btPedirIDtren.TabIndex = 46
    Me.btPedirIDtren.Text = "PedirIDTren"
    Me.btPedirIDtren.UseVisualStyleBackColor = True
    '
    'btModificarIDtrenParametro
    '
    Me.btModificarIDtrenParametro.Location = New System.Drawing.Point(181, 176)
    Me.btModificarIDtrenParametro.Name = "btModificarIDtrenParametro"
    Me.btModificarIDtrenParametro.Size = New System.Drawing.Size(90, 23)
    Me.btModificarIDtrenParametro.TabIndex = 47
    Me.btModificarIDtrenParametro.Text = "ModificarIdTren"
    Me.btModificarIDtrenParametro.UseVisualStyleBackColor = True
    '
    'txtIdTren
    '
    Me.txtIdTren.Location = New System.Drawing.Point(126, 146)
    Me.txtIdTren.MaxLength = 8
    Me.txtIdTren.Name = "txtIdTren"
    Me.txtIdTren.Size = New System.Drawing.Size(119, 20)
    Me.txtIdTren.TabIndex = 45
    '
    'PanelGrafico
    '
    Me.PanelGrafico.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.PanelGrafico.BackColor = System.Drawing.SystemColors.Control
    Me.PanelGrafico.Controls.Add(Me.Label24)
    Me.PanelGrafico.Controls.Add(Me.Label23)
    Me.PanelGrafico.Controls.Add(Me.btGenerarGraficoCr2)
    Me.PanelGrafico.Controls.Add(Me.btGenerarGraficoBr2)
    Me.PanelGrafico.Controls.Add(Me.btGenerarGraficoCr)
    Me.PanelGrafico.Controls.Add(Me.btGenerarGraficoBr)
    Me.PanelGrafico.Controls.Add(Me.btGenerarGraficoLn)
    Me.PanelGrafico.Controls.Add(Me.Grafico)
    Me.PanelGrafico.Controls.Add(Me.DataGrid2)
    Me.PanelGrafico.Controls.Add(Me.DataGrid)
    Me.PanelGrafico.Controls.Add(Me.btGenerarGraficoLn2)
    Me.PanelGrafico.Controls.Add(Me.ProgressBar1)
    Me.PanelGrafico.Location = New System.Drawing.Point(0, 27)
    Me.PanelGrafico.MinimumSize = New System.Drawing.Size(1200, 340)
    Me.PanelGrafico.Name = "PanelGrafico"
    Me.PanelGrafico.Size = New System.Drawing.Size(1200, 400)
    Me.PanelGrafico.TabIndex = 54
    '
    'Label24
    '
    Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label24.AutoSize = True
    Me.Label24.Location = New System.Drawing.Point(946, 204)
    Me.Label24.Name = "Label24"
    Me.Label24.Size = New System.Drawing.Size(118, 13)
    Me.Label24.TabIndex = 57
    Me.Label24.Text = "Tabla de Datos Fichero"
    '
    'Label23
    '
    Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.Label23.AutoSize = True
    Me.Label23.Location = New System.Drawing.Point(145, 204)
    Me.Label23.Name = "Label23"
    Me.Label23.Size = New System.Drawing.Size(107, 13)
    Me.Label23.TabIndex = 56
    Me.Label23.Text = "Tabla de Datos Dass"
    '
    'btGenerarGraficoCr2
    '
    Me.btGenerarGraficoCr2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btGenerarGraficoCr2.Location = New System.Drawing.Point(690, 322)
    Me.btGenerarGraficoCr2.Name = "btGenerarGraficoCr2"
    Me.btGenerarGraficoCr2.Size = New System.Drawing.Size(100, 37)
    Me.btGenerarGraficoCr2.TabIndex = 55
    Me.btGenerarGraficoCr2.Text = "Generar Grafico Circular"
    Me.btGenerarGraficoCr2.UseVisualStyleBackColor = True
    '
    'btGenerarGraficoBr2
    '
    Me.btGenerarGraficoBr2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btGenerarGraficoBr2.Location = New System.Drawing.Point(690, 279)
    Me.btGenerarGraficoBr2.Name = "btGenerarGraficoBr2"
    Me.btGenerarGraficoBr2.Size = New System.Drawing.Size(100, 37)
    Me.btGenerarGraficoBr2.TabIndex = 54
    Me.btGenerarGraficoBr2.Text = "Generar Grafico Barras"
    Me.btGenerarGraficoBr2.UseVisualStyleBackColor = True
    '
    'btGenerarGraficoCr
    '
    Me.btGenerarGraficoCr.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btGenerarGraficoCr.Location = New System.Drawing.Point(407, 322)
    Me.btGenerarGraficoCr.Name = "btGenerarGraficoCr"
    Me.btGenerarGraficoCr.Size = New System.Drawing.Size(100, 37)
    Me.btGenerarGraficoCr.TabIndex = 53
    Me.btGenerarGraficoCr.Text = "Generar Grafico Circular"
    Me.btGenerarGraficoCr.UseVisualStyleBackColor = True
    '
    'btGenerarGraficoBr
    '
    Me.btGenerarGraficoBr.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btGenerarGraficoBr.Location = New System.Drawing.Point(407, 279)
    Me.btGenerarGraficoBr.Name = "btGenerarGraficoBr"
    Me.btGenerarGraficoBr.Size = New System.Drawing.Size(100, 37)
    Me.btGenerarGraficoBr.TabIndex = 52
    Me.btGenerarGraficoBr.Text = "Generar Grafico Barras"
    Me.btGenerarGraficoBr.UseVisualStyleBackColor = True
    '
    'btGenerarGraficoLn
    '
    Me.btGenerarGraficoLn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btGenerarGraficoLn.Location = New System.Drawing.Point(407, 236)
    Me.btGenerarGraficoLn.Name = "btGenerarGraficoLn"
    Me.btGenerarGraficoLn.Size = New System.Drawing.Size(100, 37)
    Me.btGenerarGraficoLn.TabIndex = 51
    Me.btGenerarGraficoLn.Text = "Generar Grafico Lineas"
    Me.btGenerarGraficoLn.UseVisualStyleBackColor = True
    '
    'DataGrid2
    '
    Me.DataGrid2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.DataGrid2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.DataGrid2.Location = New System.Drawing.Point(11, 220)
    Me.DataGrid2.Name = "DataGrid2"
    Me.DataGrid2.Size = New System.Drawing.Size(392, 139)
    Me.DataGrid2.TabIndex = 50
    '
    'ProgressBar1
    '
    Me.ProgressBar1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
    Me.ProgressBar1.Location = New System.Drawing.Point(524, 236)
    Me.ProgressBar1.Name = "ProgressBar1"
    Me.ProgressBar1.Size = New System.Drawing.Size(147, 23)
    Me.ProgressBar1.TabIndex = 46
    '
    'PanelLogueo
    '
    Me.PanelLogueo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.PanelLogueo.BackColor = System.Drawing.SystemColors.Control
    Me.PanelLogueo.Controls.Add(Me.btLogin)
    Me.PanelLogueo.Controls.Add(Me.mtxtPassword)
    Me.PanelLogueo.Controls.Add(Me.txtUsuario)
    Me.PanelLogueo.Controls.Add(Me.Label25)
    Me.PanelLogueo.Controls.Add(Me.Label26)
    Me.PanelLogueo.Location = New System.Drawing.Point(32, 517)
    Me.PanelLogueo.Name = "PanelLogueo"
    Me.PanelLogueo.Size = New System.Drawing.Size(475, 210)
    Me.PanelLogueo.TabIndex = 55
    '
    'btLogin
    '
    Me.btLogin.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.btLogin.Location = New System.Drawing.Point(180, 152)
    Me.btLogin.Name = "btLogin"
    Me.btLogin.Size = New System.Drawing.Size(92, 23)
    Me.btLogin.TabIndex = 50
    Me.btLogin.Text = "Login"
    Me.btLogin.UseVisualStyleBackColor = True
    '
    'mtxtPassword
    '
    Me.mtxtPassword.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.mtxtPassword.Location = New System.Drawing.Point(197, 119)
    Me.mtxtPassword.Name = "mtxtPassword"
    Me.mtxtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
    Me.mtxtPassword.Size = New System.Drawing.Size(75, 20)
    Me.mtxtPassword.TabIndex = 49
    '
    'txtUsuario
    '
    Me.txtUsuario.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.txtUsuario.Location = New System.Drawing.Point(197, 78)
    Me.txtUsuario.Name = "txtUsuario"
    Me.txtUsuario.Size = New System.Drawing.Size(75, 20)
    Me.txtUsuario.TabIndex = 45
    '
    'Label25
    '
    Me.Label25.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.Label25.AutoSize = True
    Me.Label25.Location = New System.Drawing.Point(120, 119)
    Me.Label25.Name = "Label25"
    Me.Label25.Size = New System.Drawing.Size(61, 13)
    Me.Label25.TabIndex = 47
    Me.Label25.Text = "Contraseña"
    '
    'Label26
    '
    Me.Label26.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.Label26.AutoSize = True
    Me.Label26.Location = New System.Drawing.Point(138, 78)
    Me.Label26.Name = "Label26"
    Me.Label26.Size = New System.Drawing.Size(43, 13)
    Me.Label26.TabIndex = 48
    Me.Label26.Text = "Usuario"
    '
    'FileSystemWatcher1
    '
    Me.FileSystemWatcher1.EnableRaisingEvents = True
    Me.FileSystemWatcher1.SynchronizingObject = Me
    '
    'PanelLamparas
    '
    Me.PanelLamparas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.PanelLamparas.BackColor = System.Drawing.SystemColors.Control
    Me.PanelLamparas.Controls.Add(Me.ComboBoxConfigLamp4)
    Me.PanelLamparas.Controls.Add(Me.ComboBoxColor2Lamp4)
    Me.PanelLamparas.Controls.Add(Me.ComboBoxColor1Lamp4)
    Me.PanelLamparas.Controls.Add(Me.Label21)
    Me.PanelLamparas.Controls.Add(Me.BtLeerConfLamp)
    Me.PanelLamparas.Controls.Add(Me.BtModificarConfLamp)
    Me.PanelLamparas.Controls.Add(Me.ComboBoxConfigLamp3)
    Me.PanelLamparas.Controls.Add(Me.ComboBoxColor2Lamp3)
    Me.PanelLamparas.Controls.Add(Me.ComboBoxColor1Lamp3)
    Me.PanelLamparas.Controls.Add(Me.Label20)
    Me.PanelLamparas.Controls.Add(Me.ComboBoxConfigLamp2)
    Me.PanelLamparas.Controls.Add(Me.ComboBoxColor2Lamp2)
    Me.PanelLamparas.Controls.Add(Me.ComboBoxColor1Lamp2)
    Me.PanelLamparas.Controls.Add(Me.Label19)
    Me.PanelLamparas.Controls.Add(Me.ComboBoxConfigLamp1)
    Me.PanelLamparas.Controls.Add(Me.ComboBoxColor2Lamp1)
    Me.PanelLamparas.Controls.Add(Me.ComboBoxColor1Lamp1)
    Me.PanelLamparas.Controls.Add(Me.Label17)
    Me.PanelLamparas.Controls.Add(Me.Label15)
    Me.PanelLamparas.Controls.Add(Me.Label14)
    Me.PanelLamparas.Controls.Add(Me.Label12)
    Me.PanelLamparas.Location = New System.Drawing.Point(1192, 476)
    Me.PanelLamparas.Name = "PanelLamparas"
    Me.PanelLamparas.Size = New System.Drawing.Size(603, 568)
    Me.PanelLamparas.TabIndex = 56
    '
    'ComboBoxConfigLamp4
    '
    Me.ComboBoxConfigLamp4.FormattingEnabled = True
    Me.ComboBoxConfigLamp4.Items.AddRange(New Object() {"Ninguno", "Fijo 1", "Fijo 2", "Aleatorio"})
    Me.ComboBoxConfigLamp4.Location = New System.Drawing.Point(194, 157)
    Me.ComboBoxConfigLamp4.Name = "ComboBoxConfigLamp4"
    Me.ComboBoxConfigLamp4.Size = New System.Drawing.Size(64, 21)
    Me.ComboBoxConfigLamp4.TabIndex = 23
    '
    'ComboBoxColor2Lamp4
    '
    Me.ComboBoxColor2Lamp4.FormattingEnabled = True
    Me.ComboBoxColor2Lamp4.Items.AddRange(New Object() {"Ninguno", "Verde", "Amarillo", "Rojo", "Blanco"})
    Me.ComboBoxColor2Lamp4.Location = New System.Drawing.Point(128, 157)
    Me.ComboBoxColor2Lamp4.Name = "ComboBoxColor2Lamp4"
    Me.ComboBoxColor2Lamp4.Size = New System.Drawing.Size(64, 21)
    Me.ComboBoxColor2Lamp4.TabIndex = 22
    '
    'ComboBoxColor1Lamp4
    '
    Me.ComboBoxColor1Lamp4.FormattingEnabled = True
    Me.ComboBoxColor1Lamp4.Items.AddRange(New Object() {"Ninguno", "Verde", "Amarillo", "Rojo", "Blanco"})
    Me.ComboBoxColor1Lamp4.Location = New System.Drawing.Point(62, 157)
    Me.ComboBoxColor1Lamp4.Name = "ComboBoxColor1Lamp4"
    Me.ComboBoxColor1Lamp4.Size = New System.Drawing.Size(64, 21)
    Me.ComboBoxColor1Lamp4.TabIndex = 21
    '
    'Label21
    '
    Me.Label21.AutoSize = True
    Me.Label21.Location = New System.Drawing.Point(4, 161)
    Me.Label21.Name = "Label21"
    Me.Label21.Size = New System.Drawing.Size(57, 13)
    Me.Label21.TabIndex = 20
    Me.Label21.Text = "Lampara 4"
    '
    'BtLeerConfLamp
    '
    Me.BtLeerConfLamp.Location = New System.Drawing.Point(51, 188)
    Me.BtLeerConfLamp.Name = "BtLeerConfLamp"
    Me.BtLeerConfLamp.Size = New System.Drawing.Size(90, 40)
    Me.BtLeerConfLamp.TabIndex = 19
    Me.BtLeerConfLamp.Text = "Leer Configurarcion"
    Me.BtLeerConfLamp.UseVisualStyleBackColor = True
    '
    'BtModificarConfLamp
    '
    Me.BtModificarConfLamp.Location = New System.Drawing.Point(147, 188)
    Me.BtModificarConfLamp.Name = "BtModificarConfLamp"
    Me.BtModificarConfLamp.Size = New System.Drawing.Size(104, 40)
    Me.BtModificarConfLamp.TabIndex = 18
    Me.BtModificarConfLamp.Text = "Modificar Configuración"
    Me.BtModificarConfLamp.UseVisualStyleBackColor = True
    '
    'ComboBoxConfigLamp3
    '
    Me.ComboBoxConfigLamp3.FormattingEnabled = True
    Me.ComboBoxConfigLamp3.Items.AddRange(New Object() {"Ninguno", "Fijo 1", "Fijo 2", "Aleatorio"})
    Me.ComboBoxConfigLamp3.Location = New System.Drawing.Point(194, 119)
    Me.ComboBoxConfigLamp3.Name = "ComboBoxConfigLamp3"
    Me.ComboBoxConfigLamp3.Size = New System.Drawing.Size(64, 21)
    Me.ComboBoxConfigLamp3.TabIndex = 14
    '
    'ComboBoxColor2Lamp3
    '
    Me.ComboBoxColor2Lamp3.FormattingEnabled = True
    Me.ComboBoxColor2Lamp3.Items.AddRange(New Object() {"Ninguno", "Verde", "Amarillo", "Rojo", "Blanco"})
    Me.ComboBoxColor2Lamp3.Location = New System.Drawing.Point(128, 119)
    Me.ComboBoxColor2Lamp3.Name = "ComboBoxColor2Lamp3"
    Me.ComboBoxColor2Lamp3.Size = New System.Drawing.Size(64, 21)
    Me.ComboBoxColor2Lamp3.TabIndex = 13
    '
    'ComboBoxColor1Lamp3
    '
    Me.ComboBoxColor1Lamp3.FormattingEnabled = True
    Me.ComboBoxColor1Lamp3.Items.AddRange(New Object() {"Ninguno", "Verde", "Amarillo", "Rojo", "Blanco"})
    Me.ComboBoxColor1Lamp3.Location = New System.Drawing.Point(62, 119)
    Me.ComboBoxColor1Lamp3.Name = "ComboBoxColor1Lamp3"
    Me.ComboBoxColor1Lamp3.Size = New System.Drawing.Size(64, 21)
    Me.ComboBoxColor1Lamp3.TabIndex = 12
    '
    'Label20
    '
    Me.Label20.AutoSize = True
    Me.Label20.Location = New System.Drawing.Point(5, 123)
    Me.Label20.Name = "Label20"
    Me.Label20.Size = New System.Drawing.Size(57, 13)
    Me.Label20.TabIndex = 11
    Me.Label20.Text = "Lampara 3"
    '
    'ComboBoxConfigLamp2
    '
    Me.ComboBoxConfigLamp2.FormattingEnabled = True
    Me.ComboBoxConfigLamp2.Items.AddRange(New Object() {"Ninguno", "Fijo 1", "Fijo 2", "Aleatorio"})
    Me.ComboBoxConfigLamp2.Location = New System.Drawing.Point(194, 83)
    Me.ComboBoxConfigLamp2.Name = "ComboBoxConfigLamp2"
    Me.ComboBoxConfigLamp2.Size = New System.Drawing.Size(64, 21)
    Me.ComboBoxConfigLamp2.TabIndex = 10
    '
    'ComboBoxColor2Lamp2
    '
    Me.ComboBoxColor2Lamp2.FormattingEnabled = True
    Me.ComboBoxColor2Lamp2.Items.AddRange(New Object() {"Ninguno", "Verde", "Amarillo", "Rojo", "Blanco"})
    Me.ComboBoxColor2Lamp2.Location = New System.Drawing.Point(128, 83)
    Me.ComboBoxColor2Lamp2.Name = "ComboBoxColor2Lamp2"
    Me.ComboBoxColor2Lamp2.Size = New System.Drawing.Size(64, 21)
    Me.ComboBoxColor2Lamp2.TabIndex = 9
    '
    'ComboBoxColor1Lamp2
    '
    Me.ComboBoxColor1Lamp2.FormattingEnabled = True
    Me.ComboBoxColor1Lamp2.Items.AddRange(New Object() {"Ninguno", "Verde", "Amarillo", "Rojo", "Blanco"})
    Me.ComboBoxColor1Lamp2.Location = New System.Drawing.Point(62, 83)
    Me.ComboBoxColor1Lamp2.Name = "ComboBoxColor1Lamp2"
    Me.ComboBoxColor1Lamp2.Size = New System.Drawing.Size(64, 21)
    Me.ComboBoxColor1Lamp2.TabIndex = 8
    '
    'Label19
    '
    Me.Label19.AutoSize = True
    Me.Label19.Location = New System.Drawing.Point(4, 87)
    Me.Label19.Name = "Label19"
    Me.Label19.Size = New System.Drawing.Size(57, 13)
    Me.Label19.TabIndex = 7
    Me.Label19.Text = "Lampara 2"
    '
    'ComboBoxConfigLamp1
    '
    Me.ComboBoxConfigLamp1.FormattingEnabled = True
    Me.ComboBoxConfigLamp1.Items.AddRange(New Object() {"Ninguno", "Fijo 1", "Fijo 2", "Aleatorio"})
    Me.ComboBoxConfigLamp1.Location = New System.Drawing.Point(194, 46)
    Me.ComboBoxConfigLamp1.Name = "ComboBoxConfigLamp1"
    Me.ComboBoxConfigLamp1.Size = New System.Drawing.Size(64, 21)
    Me.ComboBoxConfigLamp1.TabIndex = 6
    '
    'ComboBoxColor2Lamp1
    '
    Me.ComboBoxColor2Lamp1.FormattingEnabled = True
    Me.ComboBoxColor2Lamp1.Items.AddRange(New Object() {"Ninguno", "Verde", "Amarillo", "Rojo", "Blanco"})
    Me.ComboBoxColor2Lamp1.Location = New System.Drawing.Point(128, 46)
    Me.ComboBoxColor2Lamp1.Name = "ComboBoxColor2Lamp1"
    Me.ComboBoxColor2Lamp1.Size = New System.Drawing.Size(64, 21)
    Me.ComboBoxColor2Lamp1.TabIndex = 5
    '
    'ComboBoxColor1Lamp1
    '
    Me.ComboBoxColor1Lamp1.FormattingEnabled = True
    Me.ComboBoxColor1Lamp1.Items.AddRange(New Object() {"Ninguno", "Verde", "Amarillo", "Rojo", "Blanco"})
    Me.ComboBoxColor1Lamp1.Location = New System.Drawing.Point(62, 46)
    Me.ComboBoxColor1Lamp1.Name = "ComboBoxColor1Lamp1"
    Me.ComboBoxColor1Lamp1.Size = New System.Drawing.Size(64, 21)
    Me.ComboBoxColor1Lamp1.TabIndex = 4
    '
    'Label17
    '
    Me.Label17.AutoSize = True
    Me.Label17.Location = New System.Drawing.Point(214, 20)
    Me.Label17.Name = "Label17"
    Me.Label17.Size = New System.Drawing.Size(37, 13)
    Me.Label17.TabIndex = 3
    Me.Label17.Text = "Config"
    '
    'Label15
    '
    Me.Label15.AutoSize = True
    Me.Label15.Location = New System.Drawing.Point(141, 20)
    Me.Label15.Name = "Label15"
    Me.Label15.Size = New System.Drawing.Size(40, 13)
    Me.Label15.TabIndex = 2
    Me.Label15.Text = "Color 2"
    '
    'Label14
    '
    Me.Label14.AutoSize = True
    Me.Label14.Location = New System.Drawing.Point(73, 20)
    Me.Label14.Name = "Label14"
    Me.Label14.Size = New System.Drawing.Size(40, 13)
    Me.Label14.TabIndex = 1
    Me.Label14.Text = "Color 1"
    '
    'Label12
    '
    Me.Label12.AutoSize = True
    Me.Label12.Location = New System.Drawing.Point(4, 50)
    Me.Label12.Name = "Label12"
    Me.Label12.Size = New System.Drawing.Size(57, 13)
    Me.Label12.TabIndex = 0
    Me.Label12.Text = "Lampara 1"
    '
    'Principal
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.ControlText
    Me.ClientSize = New System.Drawing.Size(1924, 1058)
    Me.Controls.Add(Me.PanelLamparas)
    Me.Controls.Add(Me.PanelLogueo)
    Me.Controls.Add(Me.PanelModificarParametro)
    Me.Controls.Add(Me.MenuStrip1)
    Me.Controls.Add(Me.PanelFecha)
    Me.Controls.Add(Me.PanelGrafico)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MainMenuStrip = Me.MenuStrip1
    Me.MinimumSize = New System.Drawing.Size(1200, 380)
    Me.Name = "Principal"
    Me.Text = "Programa Mantenimiento DASS"
    CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
    Me.MenuStrip1.ResumeLayout(False)
    Me.MenuStrip1.PerformLayout()
    Me.PanelFecha.ResumeLayout(False)
    Me.PanelFecha.PerformLayout()
    Me.PanelModificarParametro.ResumeLayout(False)
    Me.PanelModificarParametro.PerformLayout()
    Me.PanelGrafico.ResumeLayout(False)
    Me.PanelGrafico.PerformLayout()
    CType(Me.DataGrid2, System.ComponentModel.ISupportInitialize).EndInit()
    Me.PanelLogueo.ResumeLayout(False)
    Me.PanelLogueo.PerformLayout()
    CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.PanelLamparas.ResumeLayout(False)
    Me.PanelLamparas.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
