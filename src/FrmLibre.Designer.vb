Partial Class FrmLibre
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Me.pnlTitulo = New System.Windows.Forms.Panel()
        Me.lbTitulo = New System.Windows.Forms.Label()
        Me.btnUsuario = New System.Windows.Forms.Button()
        Me.btnWorkOut = New System.Windows.Forms.Button()
        Me.btnEsfuerzo = New System.Windows.Forms.Button()
        Me.btnEtapa = New System.Windows.Forms.Button()
        Me.btnWingate = New System.Windows.Forms.Button()
        Me.pnlSerial = New System.Windows.Forms.Panel()
        Me.pnlComm = New System.Windows.Forms.Panel()
        Me.lbSerial = New System.Windows.Forms.Label()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.pnlSeparaSup = New System.Windows.Forms.Panel()
        Me.pnlMedidas = New System.Windows.Forms.Panel()
        Me.CtCadencia = New CardClient.CtElement()
        Me.CtHeartRate = New CardClient.CtElement()
        Me.CtPotencia = New CardClient.CtElement()
        Me.CtPar = New CardClient.CtElement()
        Me.ctVelocidad = New CardClient.CtElement()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnlTiempo = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbTiempo = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lbTiempoLap = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbKCal = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lbWatiosKilo = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lbDistancia = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txDistanciaLap = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txVelMediaLap = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lbPotMedLap = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lbElevPos = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lbElevNeg = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lbPulsos = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lbTime = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lbMarcha = New System.Windows.Forms.Label()
        Me.pnlBicicleta = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txPendiente = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lbPlatoPinon = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbDesRueda = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.btnValorMenos = New System.Windows.Forms.Button()
        Me.btnValorMas = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.prgPwm = New System.Windows.Forms.ProgressBar()
        Me.lbPwm = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.prgMag = New System.Windows.Forms.ProgressBar()
        Me.lbMag = New System.Windows.Forms.Label()
        Me.pnlComandos = New System.Windows.Forms.Panel()
        Me.CLibre = New System.Windows.Forms.Panel()
        Me.pnlSeparaConsigna = New System.Windows.Forms.Panel()
        Me.btnIniciar = New System.Windows.Forms.Button()
        Me.btnLap = New System.Windows.Forms.Button()
        Me.CPotencia = New CardClient.CtPotencia()
        Me.CPar = New CardClient.CtPotencia()
        Me.CBicicleta = New CardClient.CtBicicleta()
        Me.CWorkout = New CardClient.CtWorkOut()
        Me.CEsfuerzo = New CardClient.CtEsfuerzo()
        Me.CEtapa = New CardClient.CtEtapa()
        Me.CWingate = New CardClient.CtWingate()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TbGrafica = New System.Windows.Forms.TabPage()
        Me.pnlTituloGrafica = New System.Windows.Forms.Panel()
        Me.lbTituloGrafico = New System.Windows.Forms.Label()
        Me.pnlTGrafica = New System.Windows.Forms.Panel()
        Me.btnGraf5 = New System.Windows.Forms.Button()
        Me.btnGraf15 = New System.Windows.Forms.Button()
        Me.btnGraf1h = New System.Windows.Forms.Button()
        Me.btnGrafAll = New System.Windows.Forms.Button()
        Me.Grafica = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.pnlCosasSacar = New System.Windows.Forms.Panel()
        Me.ckPotencia = New System.Windows.Forms.CheckBox()
        Me.ckTorke = New System.Windows.Forms.CheckBox()
        Me.ckCardio = New System.Windows.Forms.CheckBox()
        Me.ckCadencia = New System.Windows.Forms.CheckBox()
        Me.ckPendiente = New System.Windows.Forms.CheckBox()
        Me.pnlEmular = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.emulaCadencia = New System.Windows.Forms.NumericUpDown()
        Me.emulaHeart = New System.Windows.Forms.NumericUpDown()
        Me.TabLp = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnExportarLaps = New System.Windows.Forms.Button()
        Me.GLaps = New CardClient.DataGridView()
        Me.TbEtapa = New System.Windows.Forms.TabPage()
        Me.pnlPerfil = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnEtapaMenos1km = New System.Windows.Forms.Button()
        Me.btnEtapaMenos100m = New System.Windows.Forms.Button()
        Me.btnEtapaMas100m = New System.Windows.Forms.Button()
        Me.btnEtapaMas1km = New System.Windows.Forms.Button()
        Me.TbPelis = New System.Windows.Forms.TabPage()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.lbNomPelicula = New System.Windows.Forms.ToolStripLabel()
        Me.player = New AxWMPLib.AxWindowsMediaPlayer()
        Me.Dlg = New System.Windows.Forms.OpenFileDialog()
        Me.DlgSalvar = New System.Windows.Forms.SaveFileDialog()
        Me.TRefresco = New System.Windows.Forms.Timer(Me.components)
        Me.TRefrescoLibre = New System.Windows.Forms.Timer(Me.components)
        Me.TimerWorkOut = New System.Windows.Forms.Timer(Me.components)
        Me.TimerEsfuerzo = New System.Windows.Forms.Timer(Me.components)
        Me.TimerEtapa = New System.Windows.Forms.Timer(Me.components)
        Me.TimerWingate = New System.Windows.Forms.Timer(Me.components)
        Me.pnlTitulo.SuspendLayout()
        Me.pnlSerial.SuspendLayout()
        Me.pnlMedidas.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlTiempo.SuspendLayout()
        Me.pnlBicicleta.SuspendLayout()
        Me.pnlComandos.SuspendLayout()
        Me.CLibre.SuspendLayout()
        Me.pnlSeparaConsigna.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TbGrafica.SuspendLayout()
        Me.pnlTituloGrafica.SuspendLayout()
        Me.pnlTGrafica.SuspendLayout()
        Me.pnlCosasSacar.SuspendLayout()
        Me.pnlEmular.SuspendLayout()
        Me.TabLp.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TbEtapa.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TbPelis.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.emulaCadencia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.emulaHeart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GLaps, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTitulo
        '
        Me.pnlTitulo.Controls.Add(Me.pnlSerial)
        Me.pnlTitulo.Controls.Add(Me.btnExit)
        Me.pnlTitulo.Controls.Add(Me.btnWingate)
        Me.pnlTitulo.Controls.Add(Me.btnEtapa)
        Me.pnlTitulo.Controls.Add(Me.btnEsfuerzo)
        Me.pnlTitulo.Controls.Add(Me.btnWorkOut)
        Me.pnlTitulo.Controls.Add(Me.btnUsuario)
        Me.pnlTitulo.Controls.Add(Me.lbTitulo)
        Me.pnlTitulo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTitulo.Location = New System.Drawing.Point(0, 0)
        Me.pnlTitulo.Name = "pnlTitulo"
        Me.pnlTitulo.Size = New System.Drawing.Size(1264, 56)
        Me.pnlTitulo.TabIndex = 0
        '
        'lbTitulo
        '
        Me.lbTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTitulo.Location = New System.Drawing.Point(8, 8)
        Me.lbTitulo.Name = "lbTitulo"
        Me.lbTitulo.Size = New System.Drawing.Size(170, 40)
        Me.lbTitulo.TabIndex = 0
        Me.lbTitulo.Text = "Lorviro"
        Me.lbTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnUsuario
        '
        Me.btnUsuario.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUsuario.Location = New System.Drawing.Point(190, 8)
        Me.btnUsuario.Name = "btnUsuario"
        Me.btnUsuario.Size = New System.Drawing.Size(120, 40)
        Me.btnUsuario.TabIndex = 1
        Me.btnUsuario.Text = "Usuario"
        Me.btnUsuario.UseVisualStyleBackColor = True
        '
        'btnWorkOut
        '
        Me.btnWorkOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWorkOut.Location = New System.Drawing.Point(316, 8)
        Me.btnWorkOut.Name = "btnWorkOut"
        Me.btnWorkOut.Size = New System.Drawing.Size(120, 40)
        Me.btnWorkOut.TabIndex = 2
        Me.btnWorkOut.Text = "Workout"
        Me.btnWorkOut.UseVisualStyleBackColor = True
        '
        'btnEsfuerzo
        '
        Me.btnEsfuerzo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsfuerzo.Location = New System.Drawing.Point(442, 8)
        Me.btnEsfuerzo.Name = "btnEsfuerzo"
        Me.btnEsfuerzo.Size = New System.Drawing.Size(120, 40)
        Me.btnEsfuerzo.TabIndex = 3
        Me.btnEsfuerzo.Text = "Esfuerzo"
        Me.btnEsfuerzo.UseVisualStyleBackColor = True
        '
        'btnEtapa
        '
        Me.btnEtapa.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEtapa.Location = New System.Drawing.Point(568, 8)
        Me.btnEtapa.Name = "btnEtapa"
        Me.btnEtapa.Size = New System.Drawing.Size(120, 40)
        Me.btnEtapa.TabIndex = 4
        Me.btnEtapa.Text = "Etapa"
        Me.btnEtapa.UseVisualStyleBackColor = True
        '
        'btnWingate
        '
        Me.btnWingate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWingate.Location = New System.Drawing.Point(694, 8)
        Me.btnWingate.Name = "btnWingate"
        Me.btnWingate.Size = New System.Drawing.Size(120, 40)
        Me.btnWingate.TabIndex = 5
        Me.btnWingate.Text = "Wingate"
        Me.btnWingate.UseVisualStyleBackColor = True
        '
        'pnlSerial
        '
        Me.pnlSerial.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSerial.Controls.Add(Me.lbSerial)
        Me.pnlSerial.Controls.Add(Me.pnlComm)
        Me.pnlSerial.Location = New System.Drawing.Point(851, 8)
        Me.pnlSerial.Name = "pnlSerial"
        Me.pnlSerial.Size = New System.Drawing.Size(300, 40)
        Me.pnlSerial.TabIndex = 6
        '
        'pnlComm
        '
        Me.pnlComm.BackColor = System.Drawing.Color.Black
        Me.pnlComm.Location = New System.Drawing.Point(6, 12)
        Me.pnlComm.Name = "pnlComm"
        Me.pnlComm.Size = New System.Drawing.Size(16, 16)
        Me.pnlComm.TabIndex = 0
        '
        'lbSerial
        '
        Me.lbSerial.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSerial.Location = New System.Drawing.Point(28, 0)
        Me.lbSerial.Name = "lbSerial"
        Me.lbSerial.Size = New System.Drawing.Size(272, 40)
        Me.lbSerial.TabIndex = 1
        Me.lbSerial.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(1156, 8)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(100, 40)
        Me.btnExit.TabIndex = 7
        Me.btnExit.Text = "Salir"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'pnlSeparaSup
        '
        Me.pnlSeparaSup.BackColor = System.Drawing.Color.DimGray
        Me.pnlSeparaSup.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSeparaSup.Location = New System.Drawing.Point(0, 56)
        Me.pnlSeparaSup.Name = "pnlSeparaSup"
        Me.pnlSeparaSup.Size = New System.Drawing.Size(1264, 4)
        Me.pnlSeparaSup.TabIndex = 1
        '
        'pnlMedidas
        '
        Me.pnlMedidas.Controls.Add(Me.ctVelocidad)
        Me.pnlMedidas.Controls.Add(Me.CtPar)
        Me.pnlMedidas.Controls.Add(Me.CtPotencia)
        Me.pnlMedidas.Controls.Add(Me.CtHeartRate)
        Me.pnlMedidas.Controls.Add(Me.CtCadencia)
        Me.pnlMedidas.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMedidas.Location = New System.Drawing.Point(0, 60)
        Me.pnlMedidas.Name = "pnlMedidas"
        Me.pnlMedidas.Size = New System.Drawing.Size(1264, 150)
        Me.pnlMedidas.TabIndex = 2
        '
        'CtCadencia
        '
        Me.CtCadencia.Location = New System.Drawing.Point(8, 5)
        Me.CtCadencia.Name = "CtCadencia"
        Me.CtCadencia.Size = New System.Drawing.Size(242, 140)
        Me.CtCadencia.TabIndex = 0
        '
        'CtHeartRate
        '
        Me.CtHeartRate.Location = New System.Drawing.Point(258, 5)
        Me.CtHeartRate.Name = "CtHeartRate"
        Me.CtHeartRate.Size = New System.Drawing.Size(242, 140)
        Me.CtHeartRate.TabIndex = 1
        '
        'CtPotencia
        '
        Me.CtPotencia.Location = New System.Drawing.Point(508, 5)
        Me.CtPotencia.Name = "CtPotencia"
        Me.CtPotencia.Size = New System.Drawing.Size(242, 140)
        Me.CtPotencia.TabIndex = 2
        '
        'CtPar
        '
        Me.CtPar.Location = New System.Drawing.Point(758, 5)
        Me.CtPar.Name = "CtPar"
        Me.CtPar.Size = New System.Drawing.Size(242, 140)
        Me.CtPar.TabIndex = 3
        '
        'ctVelocidad
        '
        Me.ctVelocidad.Location = New System.Drawing.Point(1008, 5)
        Me.ctVelocidad.Name = "ctVelocidad"
        Me.ctVelocidad.Size = New System.Drawing.Size(242, 140)
        Me.ctVelocidad.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.prgPwm)
        Me.Panel1.Controls.Add(Me.lbPwm)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.prgMag)
        Me.Panel1.Controls.Add(Me.lbMag)
        Me.Panel1.Controls.Add(Me.pnlBicicleta)
        Me.Panel1.Controls.Add(Me.pnlTiempo)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 210)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1264, 150)
        Me.Panel1.TabIndex = 3
        '
        'pnlTiempo
        '
        Me.pnlTiempo.Controls.Add(Me.Label1)
        Me.pnlTiempo.Controls.Add(Me.lbTiempo)
        Me.pnlTiempo.Controls.Add(Me.Label10)
        Me.pnlTiempo.Controls.Add(Me.lbTiempoLap)
        Me.pnlTiempo.Controls.Add(Me.Label3)
        Me.pnlTiempo.Controls.Add(Me.lbKCal)
        Me.pnlTiempo.Controls.Add(Me.Label8)
        Me.pnlTiempo.Controls.Add(Me.lbWatiosKilo)
        Me.pnlTiempo.Controls.Add(Me.Label7)
        Me.pnlTiempo.Controls.Add(Me.lbDistancia)
        Me.pnlTiempo.Controls.Add(Me.Label12)
        Me.pnlTiempo.Controls.Add(Me.txDistanciaLap)
        Me.pnlTiempo.Controls.Add(Me.Label13)
        Me.pnlTiempo.Controls.Add(Me.txVelMediaLap)
        Me.pnlTiempo.Controls.Add(Me.Label14)
        Me.pnlTiempo.Controls.Add(Me.lbPotMedLap)
        Me.pnlTiempo.Controls.Add(Me.Label22)
        Me.pnlTiempo.Controls.Add(Me.lbElevPos)
        Me.pnlTiempo.Controls.Add(Me.Label20)
        Me.pnlTiempo.Controls.Add(Me.lbElevNeg)
        Me.pnlTiempo.Controls.Add(Me.Label17)
        Me.pnlTiempo.Controls.Add(Me.lbPulsos)
        Me.pnlTiempo.Controls.Add(Me.Label16)
        Me.pnlTiempo.Controls.Add(Me.lbTime)
        Me.pnlTiempo.Controls.Add(Me.Label15)
        Me.pnlTiempo.Controls.Add(Me.lbMarcha)
        Me.pnlTiempo.Location = New System.Drawing.Point(0, 0)
        Me.pnlTiempo.Name = "pnlTiempo"
        Me.pnlTiempo.Size = New System.Drawing.Size(650, 150)
        Me.pnlTiempo.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tiempo"
        '
        'lbTiempo
        '
        Me.lbTiempo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTiempo.Location = New System.Drawing.Point(4, 22)
        Me.lbTiempo.Name = "lbTiempo"
        Me.lbTiempo.Size = New System.Drawing.Size(126, 26)
        Me.lbTiempo.TabIndex = 1
        Me.lbTiempo.Text = "00:00:00"
        Me.lbTiempo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(132, 4)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(126, 18)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Tiempo lap"
        '
        'lbTiempoLap
        '
        Me.lbTiempoLap.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTiempoLap.Location = New System.Drawing.Point(132, 22)
        Me.lbTiempoLap.Name = "lbTiempoLap"
        Me.lbTiempoLap.Size = New System.Drawing.Size(126, 26)
        Me.lbTiempoLap.TabIndex = 3
        Me.lbTiempoLap.Text = "00:00:00"
        Me.lbTiempoLap.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(260, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(126, 18)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "KCal"
        '
        'lbKCal
        '
        Me.lbKCal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbKCal.Location = New System.Drawing.Point(260, 22)
        Me.lbKCal.Name = "lbKCal"
        Me.lbKCal.Size = New System.Drawing.Size(126, 26)
        Me.lbKCal.TabIndex = 5
        Me.lbKCal.Text = "0"
        Me.lbKCal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(388, 4)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(126, 18)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "W/Kg"
        '
        'lbWatiosKilo
        '
        Me.lbWatiosKilo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbWatiosKilo.Location = New System.Drawing.Point(388, 22)
        Me.lbWatiosKilo.Name = "lbWatiosKilo"
        Me.lbWatiosKilo.Size = New System.Drawing.Size(126, 26)
        Me.lbWatiosKilo.TabIndex = 7
        Me.lbWatiosKilo.Text = "0.0"
        Me.lbWatiosKilo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(516, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(126, 18)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Distancia (km)"
        '
        'lbDistancia
        '
        Me.lbDistancia.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDistancia.Location = New System.Drawing.Point(516, 22)
        Me.lbDistancia.Name = "lbDistancia"
        Me.lbDistancia.Size = New System.Drawing.Size(126, 26)
        Me.lbDistancia.TabIndex = 9
        Me.lbDistancia.Text = "0.0"
        Me.lbDistancia.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(4, 54)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(126, 18)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Distancia lap (km)"
        '
        'txDistanciaLap
        '
        Me.txDistanciaLap.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txDistanciaLap.Location = New System.Drawing.Point(4, 72)
        Me.txDistanciaLap.Name = "txDistanciaLap"
        Me.txDistanciaLap.Size = New System.Drawing.Size(126, 26)
        Me.txDistanciaLap.TabIndex = 11
        Me.txDistanciaLap.Text = "---"
        Me.txDistanciaLap.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(132, 54)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(126, 18)
        Me.Label13.TabIndex = 12
        Me.Label13.Text = "Vel. media lap"
        '
        'txVelMediaLap
        '
        Me.txVelMediaLap.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txVelMediaLap.Location = New System.Drawing.Point(132, 72)
        Me.txVelMediaLap.Name = "txVelMediaLap"
        Me.txVelMediaLap.Size = New System.Drawing.Size(126, 26)
        Me.txVelMediaLap.TabIndex = 13
        Me.txVelMediaLap.Text = "---"
        Me.txVelMediaLap.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(260, 54)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(126, 18)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "Pot. media lap"
        '
        'lbPotMedLap
        '
        Me.lbPotMedLap.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPotMedLap.Location = New System.Drawing.Point(260, 72)
        Me.lbPotMedLap.Name = "lbPotMedLap"
        Me.lbPotMedLap.Size = New System.Drawing.Size(126, 26)
        Me.lbPotMedLap.TabIndex = 15
        Me.lbPotMedLap.Text = "---"
        Me.lbPotMedLap.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(388, 54)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(126, 18)
        Me.Label22.TabIndex = 16
        Me.Label22.Text = "Desnivel +"
        '
        'lbElevPos
        '
        Me.lbElevPos.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbElevPos.Location = New System.Drawing.Point(388, 72)
        Me.lbElevPos.Name = "lbElevPos"
        Me.lbElevPos.Size = New System.Drawing.Size(126, 26)
        Me.lbElevPos.TabIndex = 17
        Me.lbElevPos.Text = "---"
        Me.lbElevPos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(516, 54)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(126, 18)
        Me.Label20.TabIndex = 18
        Me.Label20.Text = "Desnivel -"
        '
        'lbElevNeg
        '
        Me.lbElevNeg.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbElevNeg.Location = New System.Drawing.Point(516, 72)
        Me.lbElevNeg.Name = "lbElevNeg"
        Me.lbElevNeg.Size = New System.Drawing.Size(126, 26)
        Me.lbElevNeg.TabIndex = 19
        Me.lbElevNeg.Text = "---"
        Me.lbElevNeg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(4, 104)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(190, 18)
        Me.Label17.TabIndex = 20
        Me.Label17.Text = "Pulsos"
        '
        'lbPulsos
        '
        Me.lbPulsos.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPulsos.Location = New System.Drawing.Point(4, 122)
        Me.lbPulsos.Name = "lbPulsos"
        Me.lbPulsos.Size = New System.Drawing.Size(190, 26)
        Me.lbPulsos.TabIndex = 21
        Me.lbPulsos.Text = "0"
        Me.lbPulsos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(196, 104)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(250, 18)
        Me.Label16.TabIndex = 22
        Me.Label16.Text = "Tiempo total (arranques)"
        '
        'lbTime
        '
        Me.lbTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTime.Location = New System.Drawing.Point(196, 122)
        Me.lbTime.Name = "lbTime"
        Me.lbTime.Size = New System.Drawing.Size(250, 26)
        Me.lbTime.TabIndex = 23
        Me.lbTime.Text = "0:00:00"
        Me.lbTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(448, 104)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(194, 18)
        Me.Label15.TabIndex = 24
        Me.Label15.Text = "Tiempo en marcha"
        '
        'lbMarcha
        '
        Me.lbMarcha.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMarcha.Location = New System.Drawing.Point(448, 122)
        Me.lbMarcha.Name = "lbMarcha"
        Me.lbMarcha.Size = New System.Drawing.Size(194, 26)
        Me.lbMarcha.TabIndex = 25
        Me.lbMarcha.Text = "0:00:00"
        Me.lbMarcha.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlBicicleta
        '
        Me.pnlBicicleta.Controls.Add(Me.Label6)
        Me.pnlBicicleta.Controls.Add(Me.txPendiente)
        Me.pnlBicicleta.Controls.Add(Me.Label11)
        Me.pnlBicicleta.Controls.Add(Me.lbPlatoPinon)
        Me.pnlBicicleta.Controls.Add(Me.Label5)
        Me.pnlBicicleta.Controls.Add(Me.lbDesRueda)
        Me.pnlBicicleta.Controls.Add(Me.Label19)
        Me.pnlBicicleta.Controls.Add(Me.btnValorMenos)
        Me.pnlBicicleta.Controls.Add(Me.btnValorMas)
        Me.pnlBicicleta.Location = New System.Drawing.Point(650, 0)
        Me.pnlBicicleta.Name = "pnlBicicleta"
        Me.pnlBicicleta.Size = New System.Drawing.Size(300, 150)
        Me.pnlBicicleta.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(4, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(140, 18)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Pendiente (%)"
        '
        'txPendiente
        '
        Me.txPendiente.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txPendiente.Location = New System.Drawing.Point(4, 22)
        Me.txPendiente.Name = "txPendiente"
        Me.txPendiente.Size = New System.Drawing.Size(140, 26)
        Me.txPendiente.TabIndex = 1
        Me.txPendiente.Text = "0.0"
        Me.txPendiente.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(150, 4)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(146, 18)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Plato x piñón"
        '
        'lbPlatoPinon
        '
        Me.lbPlatoPinon.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPlatoPinon.Location = New System.Drawing.Point(150, 22)
        Me.lbPlatoPinon.Name = "lbPlatoPinon"
        Me.lbPlatoPinon.Size = New System.Drawing.Size(146, 26)
        Me.lbPlatoPinon.TabIndex = 3
        Me.lbPlatoPinon.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 54)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(140, 18)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Desarrollo"
        '
        'lbDesRueda
        '
        Me.lbDesRueda.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDesRueda.Location = New System.Drawing.Point(4, 72)
        Me.lbDesRueda.Name = "lbDesRueda"
        Me.lbDesRueda.Size = New System.Drawing.Size(140, 26)
        Me.lbDesRueda.TabIndex = 5
        Me.lbDesRueda.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(150, 54)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(146, 18)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "Cambio"
        '
        'btnValorMenos
        '
        Me.btnValorMenos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnValorMenos.Location = New System.Drawing.Point(150, 74)
        Me.btnValorMenos.Name = "btnValorMenos"
        Me.btnValorMenos.Size = New System.Drawing.Size(70, 30)
        Me.btnValorMenos.TabIndex = 7
        Me.btnValorMenos.Text = "-"
        Me.btnValorMenos.UseVisualStyleBackColor = True
        '
        'btnValorMas
        '
        Me.btnValorMas.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnValorMas.Location = New System.Drawing.Point(226, 74)
        Me.btnValorMas.Name = "btnValorMas"
        Me.btnValorMas.Size = New System.Drawing.Size(70, 30)
        Me.btnValorMas.TabIndex = 8
        Me.btnValorMas.Text = "+"
        Me.btnValorMas.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(954, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(300, 18)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "PWM"
        '
        'prgPwm
        '
        Me.prgPwm.Location = New System.Drawing.Point(954, 24)
        Me.prgPwm.Maximum = 2560
        Me.prgPwm.Name = "prgPwm"
        Me.prgPwm.Size = New System.Drawing.Size(196, 22)
        Me.prgPwm.TabIndex = 3
        '
        'lbPwm
        '
        Me.lbPwm.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPwm.Location = New System.Drawing.Point(1156, 22)
        Me.lbPwm.Name = "lbPwm"
        Me.lbPwm.Size = New System.Drawing.Size(100, 26)
        Me.lbPwm.TabIndex = 4
        Me.lbPwm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(954, 54)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(300, 18)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Campo"
        '
        'prgMag
        '
        Me.prgMag.Location = New System.Drawing.Point(954, 74)
        Me.prgMag.Maximum = 4096
        Me.prgMag.Name = "prgMag"
        Me.prgMag.Size = New System.Drawing.Size(196, 22)
        Me.prgMag.TabIndex = 6
        '
        'lbMag
        '
        Me.lbMag.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMag.Location = New System.Drawing.Point(1156, 72)
        Me.lbMag.Name = "lbMag"
        Me.lbMag.Size = New System.Drawing.Size(100, 26)
        Me.lbMag.TabIndex = 7
        Me.lbMag.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlComandos
        '
        Me.pnlComandos.Controls.Add(Me.CWingate)
        Me.pnlComandos.Controls.Add(Me.CEtapa)
        Me.pnlComandos.Controls.Add(Me.CEsfuerzo)
        Me.pnlComandos.Controls.Add(Me.CWorkout)
        Me.pnlComandos.Controls.Add(Me.CLibre)
        Me.pnlComandos.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlComandos.Location = New System.Drawing.Point(0, 360)
        Me.pnlComandos.Name = "pnlComandos"
        Me.pnlComandos.Size = New System.Drawing.Size(380, 602)
        Me.pnlComandos.TabIndex = 4
        '
        'CLibre
        '
        Me.CLibre.Controls.Add(Me.CBicicleta)
        Me.CLibre.Controls.Add(Me.CPar)
        Me.CLibre.Controls.Add(Me.CPotencia)
        Me.CLibre.Controls.Add(Me.pnlSeparaConsigna)
        Me.CLibre.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CLibre.Location = New System.Drawing.Point(0, 0)
        Me.CLibre.Name = "CLibre"
        Me.CLibre.Size = New System.Drawing.Size(380, 602)
        Me.CLibre.TabIndex = 0
        '
        'pnlSeparaConsigna
        '
        Me.pnlSeparaConsigna.Controls.Add(Me.btnLap)
        Me.pnlSeparaConsigna.Controls.Add(Me.btnIniciar)
        Me.pnlSeparaConsigna.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSeparaConsigna.Location = New System.Drawing.Point(0, 0)
        Me.pnlSeparaConsigna.Name = "pnlSeparaConsigna"
        Me.pnlSeparaConsigna.Size = New System.Drawing.Size(380, 60)
        Me.pnlSeparaConsigna.TabIndex = 0
        '
        'btnIniciar
        '
        Me.btnIniciar.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIniciar.Location = New System.Drawing.Point(8, 8)
        Me.btnIniciar.Name = "btnIniciar"
        Me.btnIniciar.Size = New System.Drawing.Size(178, 44)
        Me.btnIniciar.TabIndex = 0
        Me.btnIniciar.Text = "Iniciar"
        Me.btnIniciar.UseVisualStyleBackColor = True
        '
        'btnLap
        '
        Me.btnLap.Enabled = False
        Me.btnLap.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLap.Location = New System.Drawing.Point(194, 8)
        Me.btnLap.Name = "btnLap"
        Me.btnLap.Size = New System.Drawing.Size(178, 44)
        Me.btnLap.TabIndex = 1
        Me.btnLap.Text = "Lap"
        Me.btnLap.UseVisualStyleBackColor = True
        '
        'CPotencia
        '
        Me.CPotencia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CPotencia.Location = New System.Drawing.Point(0, 60)
        Me.CPotencia.Name = "CPotencia"
        Me.CPotencia.Size = New System.Drawing.Size(380, 542)
        Me.CPotencia.TabIndex = 1
        '
        'CPar
        '
        Me.CPar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CPar.Location = New System.Drawing.Point(0, 60)
        Me.CPar.Name = "CPar"
        Me.CPar.Size = New System.Drawing.Size(380, 542)
        Me.CPar.TabIndex = 2
        Me.CPar.Visible = False
        '
        'CBicicleta
        '
        Me.CBicicleta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CBicicleta.Location = New System.Drawing.Point(0, 60)
        Me.CBicicleta.Name = "CBicicleta"
        Me.CBicicleta.Size = New System.Drawing.Size(380, 542)
        Me.CBicicleta.TabIndex = 3
        Me.CBicicleta.Visible = False
        '
        'CWorkout
        '
        Me.CWorkout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CWorkout.Location = New System.Drawing.Point(0, 0)
        Me.CWorkout.Name = "CWorkout"
        Me.CWorkout.Size = New System.Drawing.Size(380, 602)
        Me.CWorkout.TabIndex = 1
        Me.CWorkout.Visible = False
        '
        'CEsfuerzo
        '
        Me.CEsfuerzo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CEsfuerzo.Location = New System.Drawing.Point(0, 0)
        Me.CEsfuerzo.Name = "CEsfuerzo"
        Me.CEsfuerzo.Size = New System.Drawing.Size(380, 602)
        Me.CEsfuerzo.TabIndex = 2
        Me.CEsfuerzo.Visible = False
        '
        'CEtapa
        '
        Me.CEtapa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CEtapa.Location = New System.Drawing.Point(0, 0)
        Me.CEtapa.Name = "CEtapa"
        Me.CEtapa.Size = New System.Drawing.Size(380, 602)
        Me.CEtapa.TabIndex = 3
        Me.CEtapa.Visible = False
        '
        'CWingate
        '
        Me.CWingate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CWingate.Location = New System.Drawing.Point(0, 0)
        Me.CWingate.Name = "CWingate"
        Me.CWingate.Size = New System.Drawing.Size(380, 602)
        Me.CWingate.TabIndex = 4
        Me.CWingate.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TbGrafica)
        Me.TabControl1.Controls.Add(Me.TabLp)
        Me.TabControl1.Controls.Add(Me.TbEtapa)
        Me.TabControl1.Controls.Add(Me.TbPelis)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(380, 360)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(884, 602)
        Me.TabControl1.TabIndex = 5
        '
        'TbGrafica
        '
        Me.TbGrafica.Controls.Add(Me.pnlEmular)
        Me.TbGrafica.Controls.Add(Me.pnlCosasSacar)
        Me.TbGrafica.Controls.Add(Me.Grafica)
        Me.TbGrafica.Controls.Add(Me.pnlTituloGrafica)
        Me.TbGrafica.Location = New System.Drawing.Point(4, 22)
        Me.TbGrafica.Name = "TbGrafica"
        Me.TbGrafica.Padding = New System.Windows.Forms.Padding(3)
        Me.TbGrafica.Size = New System.Drawing.Size(876, 576)
        Me.TbGrafica.TabIndex = 0
        Me.TbGrafica.Text = "Gráfica"
        Me.TbGrafica.UseVisualStyleBackColor = True
        '
        'pnlTituloGrafica
        '
        Me.pnlTituloGrafica.Controls.Add(Me.lbTituloGrafico)
        Me.pnlTituloGrafica.Controls.Add(Me.pnlTGrafica)
        Me.pnlTituloGrafica.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTituloGrafica.Location = New System.Drawing.Point(3, 3)
        Me.pnlTituloGrafica.Name = "pnlTituloGrafica"
        Me.pnlTituloGrafica.Size = New System.Drawing.Size(870, 40)
        Me.pnlTituloGrafica.TabIndex = 0
        '
        'lbTituloGrafico
        '
        Me.lbTituloGrafico.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbTituloGrafico.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTituloGrafico.Location = New System.Drawing.Point(0, 0)
        Me.lbTituloGrafico.Name = "lbTituloGrafico"
        Me.lbTituloGrafico.Size = New System.Drawing.Size(540, 40)
        Me.lbTituloGrafico.TabIndex = 0
        Me.lbTituloGrafico.Text = "Entrenamiento libre"
        Me.lbTituloGrafico.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlTGrafica
        '
        Me.pnlTGrafica.Controls.Add(Me.btnGrafAll)
        Me.pnlTGrafica.Controls.Add(Me.btnGraf1h)
        Me.pnlTGrafica.Controls.Add(Me.btnGraf15)
        Me.pnlTGrafica.Controls.Add(Me.btnGraf5)
        Me.pnlTGrafica.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlTGrafica.Location = New System.Drawing.Point(540, 0)
        Me.pnlTGrafica.Name = "pnlTGrafica"
        Me.pnlTGrafica.Size = New System.Drawing.Size(330, 40)
        Me.pnlTGrafica.TabIndex = 1
        '
        'btnGraf5
        '
        Me.btnGraf5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGraf5.ForeColor = System.Drawing.Color.Blue
        Me.btnGraf5.Location = New System.Drawing.Point(5, 4)
        Me.btnGraf5.Name = "btnGraf5"
        Me.btnGraf5.Size = New System.Drawing.Size(75, 32)
        Me.btnGraf5.TabIndex = 0
        Me.btnGraf5.Text = "5 min"
        Me.btnGraf5.UseVisualStyleBackColor = True
        '
        'btnGraf15
        '
        Me.btnGraf15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGraf15.Location = New System.Drawing.Point(85, 4)
        Me.btnGraf15.Name = "btnGraf15"
        Me.btnGraf15.Size = New System.Drawing.Size(75, 32)
        Me.btnGraf15.TabIndex = 1
        Me.btnGraf15.Text = "15 min"
        Me.btnGraf15.UseVisualStyleBackColor = True
        '
        'btnGraf1h
        '
        Me.btnGraf1h.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGraf1h.Location = New System.Drawing.Point(165, 4)
        Me.btnGraf1h.Name = "btnGraf1h"
        Me.btnGraf1h.Size = New System.Drawing.Size(75, 32)
        Me.btnGraf1h.TabIndex = 2
        Me.btnGraf1h.Text = "1 h"
        Me.btnGraf1h.UseVisualStyleBackColor = True
        '
        'btnGrafAll
        '
        Me.btnGrafAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGrafAll.Location = New System.Drawing.Point(245, 4)
        Me.btnGrafAll.Name = "btnGrafAll"
        Me.btnGrafAll.Size = New System.Drawing.Size(75, 32)
        Me.btnGrafAll.TabIndex = 3
        Me.btnGrafAll.Text = "Todo"
        Me.btnGrafAll.UseVisualStyleBackColor = True
        '
        'Grafica
        '
        ChartArea1.Name = "ChartArea1"
        Me.Grafica.ChartAreas.Add(ChartArea1)
        Me.Grafica.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grafica.Location = New System.Drawing.Point(3, 43)
        Me.Grafica.Name = "Grafica"
        Me.Grafica.Size = New System.Drawing.Size(870, 530)
        Me.Grafica.TabIndex = 1
        '
        'pnlCosasSacar
        '
        Me.pnlCosasSacar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCosasSacar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCosasSacar.Controls.Add(Me.ckPendiente)
        Me.pnlCosasSacar.Controls.Add(Me.ckCadencia)
        Me.pnlCosasSacar.Controls.Add(Me.ckCardio)
        Me.pnlCosasSacar.Controls.Add(Me.ckTorke)
        Me.pnlCosasSacar.Controls.Add(Me.ckPotencia)
        Me.pnlCosasSacar.Location = New System.Drawing.Point(754, 49)
        Me.pnlCosasSacar.Name = "pnlCosasSacar"
        Me.pnlCosasSacar.Size = New System.Drawing.Size(120, 140)
        Me.pnlCosasSacar.TabIndex = 2
        '
        'ckPotencia
        '
        Me.ckPotencia.AutoSize = True
        Me.ckPotencia.Checked = True
        Me.ckPotencia.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckPotencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckPotencia.Location = New System.Drawing.Point(8, 6)
        Me.ckPotencia.Name = "ckPotencia"
        Me.ckPotencia.Size = New System.Drawing.Size(88, 20)
        Me.ckPotencia.TabIndex = 0
        Me.ckPotencia.Text = "Potencia"
        Me.ckPotencia.UseVisualStyleBackColor = True
        '
        'ckTorke
        '
        Me.ckTorke.AutoSize = True
        Me.ckTorke.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckTorke.Location = New System.Drawing.Point(8, 32)
        Me.ckTorke.Name = "ckTorke"
        Me.ckTorke.Size = New System.Drawing.Size(48, 20)
        Me.ckTorke.TabIndex = 1
        Me.ckTorke.Text = "Par"
        Me.ckTorke.UseVisualStyleBackColor = True
        '
        'ckCardio
        '
        Me.ckCardio.AutoSize = True
        Me.ckCardio.Checked = True
        Me.ckCardio.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckCardio.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckCardio.Location = New System.Drawing.Point(8, 58)
        Me.ckCardio.Name = "ckCardio"
        Me.ckCardio.Size = New System.Drawing.Size(72, 20)
        Me.ckCardio.TabIndex = 2
        Me.ckCardio.Text = "Cardio"
        Me.ckCardio.UseVisualStyleBackColor = True
        '
        'ckCadencia
        '
        Me.ckCadencia.AutoSize = True
        Me.ckCadencia.Checked = True
        Me.ckCadencia.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckCadencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckCadencia.Location = New System.Drawing.Point(8, 84)
        Me.ckCadencia.Name = "ckCadencia"
        Me.ckCadencia.Size = New System.Drawing.Size(88, 20)
        Me.ckCadencia.TabIndex = 3
        Me.ckCadencia.Text = "Cadencia"
        Me.ckCadencia.UseVisualStyleBackColor = True
        '
        'ckPendiente
        '
        Me.ckPendiente.AutoSize = True
        Me.ckPendiente.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckPendiente.Location = New System.Drawing.Point(8, 110)
        Me.ckPendiente.Name = "ckPendiente"
        Me.ckPendiente.Size = New System.Drawing.Size(96, 20)
        Me.ckPendiente.TabIndex = 4
        Me.ckPendiente.Text = "Pendiente"
        Me.ckPendiente.UseVisualStyleBackColor = True
        '
        'pnlEmular
        '
        Me.pnlEmular.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlEmular.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEmular.Controls.Add(Me.emulaHeart)
        Me.pnlEmular.Controls.Add(Me.emulaCadencia)
        Me.pnlEmular.Controls.Add(Me.Label9)
        Me.pnlEmular.Location = New System.Drawing.Point(754, 195)
        Me.pnlEmular.Name = "pnlEmular"
        Me.pnlEmular.Size = New System.Drawing.Size(120, 96)
        Me.pnlEmular.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(4, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(110, 18)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Emular rpm / ppm"
        '
        'emulaCadencia
        '
        Me.emulaCadencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.emulaCadencia.Location = New System.Drawing.Point(8, 26)
        Me.emulaCadencia.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.emulaCadencia.Name = "emulaCadencia"
        Me.emulaCadencia.Size = New System.Drawing.Size(104, 26)
        Me.emulaCadencia.TabIndex = 1
        '
        'emulaHeart
        '
        Me.emulaHeart.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.emulaHeart.Location = New System.Drawing.Point(8, 60)
        Me.emulaHeart.Maximum = New Decimal(New Integer() {220, 0, 0, 0})
        Me.emulaHeart.Name = "emulaHeart"
        Me.emulaHeart.Size = New System.Drawing.Size(104, 26)
        Me.emulaHeart.TabIndex = 2
        '
        'TabLp
        '
        Me.TabLp.Controls.Add(Me.GLaps)
        Me.TabLp.Controls.Add(Me.Panel2)
        Me.TabLp.Location = New System.Drawing.Point(4, 22)
        Me.TabLp.Name = "TabLp"
        Me.TabLp.Padding = New System.Windows.Forms.Padding(3)
        Me.TabLp.Size = New System.Drawing.Size(876, 576)
        Me.TabLp.TabIndex = 1
        Me.TabLp.Text = "Laps"
        Me.TabLp.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnExportarLaps)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(870, 44)
        Me.Panel2.TabIndex = 0
        '
        'btnExportarLaps
        '
        Me.btnExportarLaps.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExportarLaps.Location = New System.Drawing.Point(5, 5)
        Me.btnExportarLaps.Name = "btnExportarLaps"
        Me.btnExportarLaps.Size = New System.Drawing.Size(200, 34)
        Me.btnExportarLaps.TabIndex = 0
        Me.btnExportarLaps.Text = "Copiar laps"
        Me.btnExportarLaps.UseVisualStyleBackColor = True
        '
        'GLaps
        '
        Me.GLaps.AllowUserToAddRows = False
        Me.GLaps.AllowUserToDeleteRows = False
        Me.GLaps.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GLaps.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GLaps.Location = New System.Drawing.Point(3, 47)
        Me.GLaps.Name = "GLaps"
        Me.GLaps.ReadOnly = True
        Me.GLaps.Size = New System.Drawing.Size(870, 526)
        Me.GLaps.TabIndex = 1
        '
        'TbEtapa
        '
        Me.TbEtapa.Controls.Add(Me.pnlPerfil)
        Me.TbEtapa.Controls.Add(Me.Panel3)
        Me.TbEtapa.Location = New System.Drawing.Point(4, 22)
        Me.TbEtapa.Name = "TbEtapa"
        Me.TbEtapa.Padding = New System.Windows.Forms.Padding(3)
        Me.TbEtapa.Size = New System.Drawing.Size(876, 576)
        Me.TbEtapa.TabIndex = 2
        Me.TbEtapa.Text = "Etapa"
        Me.TbEtapa.UseVisualStyleBackColor = True
        '
        'pnlPerfil
        '
        Me.pnlPerfil.BackColor = System.Drawing.Color.White
        Me.pnlPerfil.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPerfil.Location = New System.Drawing.Point(3, 3)
        Me.pnlPerfil.Name = "pnlPerfil"
        Me.pnlPerfil.Size = New System.Drawing.Size(870, 526)
        Me.pnlPerfil.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnEtapaMas1km)
        Me.Panel3.Controls.Add(Me.btnEtapaMas100m)
        Me.Panel3.Controls.Add(Me.btnEtapaMenos100m)
        Me.Panel3.Controls.Add(Me.btnEtapaMenos1km)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(3, 529)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(870, 44)
        Me.Panel3.TabIndex = 1
        '
        'btnEtapaMenos1km
        '
        Me.btnEtapaMenos1km.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEtapaMenos1km.Location = New System.Drawing.Point(5, 5)
        Me.btnEtapaMenos1km.Name = "btnEtapaMenos1km"
        Me.btnEtapaMenos1km.Size = New System.Drawing.Size(100, 34)
        Me.btnEtapaMenos1km.TabIndex = 0
        Me.btnEtapaMenos1km.Text = "-1 km"
        Me.btnEtapaMenos1km.UseVisualStyleBackColor = True
        '
        'btnEtapaMenos100m
        '
        Me.btnEtapaMenos100m.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEtapaMenos100m.Location = New System.Drawing.Point(110, 5)
        Me.btnEtapaMenos100m.Name = "btnEtapaMenos100m"
        Me.btnEtapaMenos100m.Size = New System.Drawing.Size(100, 34)
        Me.btnEtapaMenos100m.TabIndex = 1
        Me.btnEtapaMenos100m.Text = "-100 m"
        Me.btnEtapaMenos100m.UseVisualStyleBackColor = True
        '
        'btnEtapaMas100m
        '
        Me.btnEtapaMas100m.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEtapaMas100m.Location = New System.Drawing.Point(215, 5)
        Me.btnEtapaMas100m.Name = "btnEtapaMas100m"
        Me.btnEtapaMas100m.Size = New System.Drawing.Size(100, 34)
        Me.btnEtapaMas100m.TabIndex = 2
        Me.btnEtapaMas100m.Text = "+100 m"
        Me.btnEtapaMas100m.UseVisualStyleBackColor = True
        '
        'btnEtapaMas1km
        '
        Me.btnEtapaMas1km.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEtapaMas1km.Location = New System.Drawing.Point(320, 5)
        Me.btnEtapaMas1km.Name = "btnEtapaMas1km"
        Me.btnEtapaMas1km.Size = New System.Drawing.Size(100, 34)
        Me.btnEtapaMas1km.TabIndex = 3
        Me.btnEtapaMas1km.Text = "+1 km"
        Me.btnEtapaMas1km.UseVisualStyleBackColor = True
        '
        'TbPelis
        '
        Me.TbPelis.Controls.Add(Me.player)
        Me.TbPelis.Controls.Add(Me.ToolStrip1)
        Me.TbPelis.Location = New System.Drawing.Point(4, 22)
        Me.TbPelis.Name = "TbPelis"
        Me.TbPelis.Padding = New System.Windows.Forms.Padding(3)
        Me.TbPelis.Size = New System.Drawing.Size(876, 576)
        Me.TbPelis.TabIndex = 3
        Me.TbPelis.Text = "Vídeo"
        Me.TbPelis.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripSeparator1, Me.lbNomPelicula})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(870, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(71, 22)
        Me.ToolStripButton1.Text = "Abrir vídeo"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'lbNomPelicula
        '
        Me.lbNomPelicula.Name = "lbNomPelicula"
        Me.lbNomPelicula.Size = New System.Drawing.Size(0, 22)
        '
        'player
        '
        Me.player.Dock = System.Windows.Forms.DockStyle.Fill
        Me.player.Location = New System.Drawing.Point(3, 28)
        Me.player.Name = "player"
        Me.player.Size = New System.Drawing.Size(870, 545)
        Me.player.TabIndex = 1
        '
        'TRefresco
        '
        Me.TRefresco.Interval = 200
        '
        'TRefrescoLibre
        '
        Me.TRefrescoLibre.Interval = 1000
        '
        'TimerWorkOut
        '
        Me.TimerWorkOut.Interval = 1000
        '
        'TimerEsfuerzo
        '
        Me.TimerEsfuerzo.Interval = 1000
        '
        'TimerEtapa
        '
        Me.TimerEtapa.Interval = 200
        '
        'TimerWingate
        '
        Me.TimerWingate.Interval = 200
        '
        'FrmLibre
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1264, 962)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.pnlComandos)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlMedidas)
        Me.Controls.Add(Me.pnlSeparaSup)
        Me.Controls.Add(Me.pnlTitulo)
        Me.Name = "FrmLibre"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lorviro"
        Me.pnlTitulo.ResumeLayout(False)
        Me.pnlSerial.ResumeLayout(False)
        Me.pnlMedidas.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.pnlTiempo.ResumeLayout(False)
        Me.pnlBicicleta.ResumeLayout(False)
        Me.pnlComandos.ResumeLayout(False)
        Me.CLibre.ResumeLayout(False)
        Me.pnlSeparaConsigna.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TbGrafica.ResumeLayout(False)
        Me.pnlTituloGrafica.ResumeLayout(False)
        Me.pnlTGrafica.ResumeLayout(False)
        Me.pnlCosasSacar.ResumeLayout(False)
        Me.pnlCosasSacar.PerformLayout()
        Me.pnlEmular.ResumeLayout(False)
        Me.TabLp.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TbEtapa.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.TbPelis.ResumeLayout(False)
        Me.TbPelis.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.emulaCadencia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.emulaHeart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GLaps, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlTitulo As System.Windows.Forms.Panel
    Friend WithEvents pnlComm As System.Windows.Forms.Panel
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents pnlSeparaSup As System.Windows.Forms.Panel
    Friend WithEvents pnlComandos As System.Windows.Forms.Panel
    Friend WithEvents pnlMedidas As System.Windows.Forms.Panel
    Friend WithEvents CtHeartRate As CardClient.CtElement
    Friend WithEvents CtPar As CardClient.CtElement
    Friend WithEvents CtPotencia As CardClient.CtElement
    Friend WithEvents CtCadencia As CardClient.CtElement
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlTiempo As System.Windows.Forms.Panel
    Friend WithEvents TRefresco As System.Windows.Forms.Timer
    Friend WithEvents btnUsuario As System.Windows.Forms.Button
    Friend WithEvents btnEtapa As System.Windows.Forms.Button
    Friend WithEvents lbTiempo As System.Windows.Forms.Label
    Friend WithEvents lbKCal As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CPotencia As CardClient.CtPotencia
    Friend WithEvents pnlSeparaConsigna As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents prgMag As System.Windows.Forms.ProgressBar
    Friend WithEvents prgPwm As System.Windows.Forms.ProgressBar
    Friend WithEvents CPar As CardClient.CtPotencia
    Friend WithEvents CBicicleta As CardClient.CtBicicleta
    Friend WithEvents btnEsfuerzo As System.Windows.Forms.Button
    Friend WithEvents btnWorkOut As System.Windows.Forms.Button
    Friend WithEvents btnWingate As System.Windows.Forms.Button
    Friend WithEvents CWorkout As CardClient.CtWorkOut
    Friend WithEvents CEsfuerzo As CardClient.CtEsfuerzo
    Friend WithEvents CEtapa As CardClient.CtEtapa
    Friend WithEvents Dlg As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TimerEsfuerzo As System.Windows.Forms.Timer
    Friend WithEvents TimerEtapa As System.Windows.Forms.Timer
    Friend WithEvents TRefrescoLibre As System.Windows.Forms.Timer
    Friend WithEvents TimerWorkOut As System.Windows.Forms.Timer
    Friend WithEvents CWingate As CardClient.CtWingate
    Friend WithEvents TimerWingate As System.Windows.Forms.Timer
    Friend WithEvents DlgSalvar As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lbPwm As System.Windows.Forms.Label
    Friend WithEvents lbMag As System.Windows.Forms.Label
    Friend WithEvents pnlBicicleta As System.Windows.Forms.Panel
    Friend WithEvents lbTitulo As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txPendiente As System.Windows.Forms.Label
    Friend WithEvents btnValorMas As System.Windows.Forms.Button
    Friend WithEvents btnValorMenos As System.Windows.Forms.Button
    Friend WithEvents lbDesRueda As System.Windows.Forms.Label
    Friend WithEvents lbPlatoPinon As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lbDistancia As System.Windows.Forms.Label
    Friend WithEvents CLibre As System.Windows.Forms.Panel
    Friend WithEvents btnIniciar As System.Windows.Forms.Button
    Friend WithEvents lbTiempoLap As System.Windows.Forms.Label

End Class
