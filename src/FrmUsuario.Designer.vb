<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmUsuario
    Inherits System.Windows.Forms.Form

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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txPeso = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txAltura = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txEdad = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbSexo = New System.Windows.Forms.ComboBox()
        Me.txFtp = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txHrmax = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txNombre = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnCargarUsuario = New System.Windows.Forms.Button()
        Me.btnGuardarUsuario = New System.Windows.Forms.Button()
        Me.ListaPlatos = New System.Windows.Forms.ListBox()
        Me.PlatoAñadir = New System.Windows.Forms.Button()
        Me.PlatoBorrar = New System.Windows.Forms.Button()
        Me.PiñonBorrar = New System.Windows.Forms.Button()
        Me.PiñonAñadir = New System.Windows.Forms.Button()
        Me.ListaPiñones = New System.Windows.Forms.ListBox()
        Me.DlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.DlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.cmbDiametro = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txPesoBici = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabCardio = New System.Windows.Forms.TabPage()
        Me.txCardio = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lstCardio = New System.Windows.Forms.ListBox()
        Me.btnScanCardio = New System.Windows.Forms.Button()
        Me.TbUsuario = New System.Windows.Forms.TabPage()
        Me.btnAplicarUsuario = New System.Windows.Forms.Button()
        Me.TbBicicleta = New System.Windows.Forms.TabPage()
        Me.btnAplicarBicicleta = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txNombreBici = New System.Windows.Forms.TextBox()
        Me.btnGuardarBicicleta = New System.Windows.Forms.Button()
        Me.btnCargarBicicleta = New System.Windows.Forms.Button()
        Me.TbPista = New System.Windows.Forms.TabPage()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txFactorPid = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txVelAire = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txFactorPista = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txTemperatura = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txPresionAtm = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txNombrePista = New System.Windows.Forms.TextBox()
        Me.btnAplicarPista = New System.Windows.Forms.Button()
        Me.btnGuardarPista = New System.Windows.Forms.Button()
        Me.btnCargarPista = New System.Windows.Forms.Button()
        Me.TbCalibracion = New System.Windows.Forms.TabPage()
        Me.lbFactorHigh = New System.Windows.Forms.Label()
        Me.lbFactorLow = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.btnDownHigh = New System.Windows.Forms.Button()
        Me.btnUpHigh = New System.Windows.Forms.Button()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.btnDownLow = New System.Windows.Forms.Button()
        Me.btnUpLow = New System.Windows.Forms.Button()
        Me.TbConfig = New System.Windows.Forms.TabPage()
        Me.GData = New System.Windows.Forms.GroupBox()
        Me.btnDownFactor = New System.Windows.Forms.Button()
        Me.lbFactor = New System.Windows.Forms.Label()
        Me.lbVersion = New System.Windows.Forms.Label()
        Me.lbSerial = New System.Windows.Forms.Label()
        Me.btnUpFactor = New System.Windows.Forms.Button()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txSerial = New System.Windows.Forms.TextBox()
        Me.btnVersionOK = New System.Windows.Forms.Button()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.btnSerialOK = New System.Windows.Forms.Button()
        Me.txVersion = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txPassword = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.cmbRefresco = New System.Windows.Forms.ComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabCardio.SuspendLayout()
        Me.TbUsuario.SuspendLayout()
        Me.TbBicicleta.SuspendLayout()
        Me.TbPista.SuspendLayout()
        Me.TbCalibracion.SuspendLayout()
        Me.TbConfig.SuspendLayout()
        Me.GData.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(21, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Peso"
        '
        'txPeso
        '
        Me.txPeso.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txPeso.Location = New System.Drawing.Point(105, 52)
        Me.txPeso.Name = "txPeso"
        Me.txPeso.Size = New System.Drawing.Size(72, 29)
        Me.txPeso.TabIndex = 1
        Me.txPeso.Text = "83"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(183, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 24)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Kg"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(183, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 24)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "cm"
        '
        'txAltura
        '
        Me.txAltura.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txAltura.Location = New System.Drawing.Point(105, 87)
        Me.txAltura.Name = "txAltura"
        Me.txAltura.Size = New System.Drawing.Size(72, 29)
        Me.txAltura.TabIndex = 4
        Me.txAltura.Text = "80"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(21, 90)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 24)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Altura"
        '
        'txEdad
        '
        Me.txEdad.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txEdad.Location = New System.Drawing.Point(105, 122)
        Me.txEdad.Name = "txEdad"
        Me.txEdad.Size = New System.Drawing.Size(72, 29)
        Me.txEdad.TabIndex = 7
        Me.txEdad.Text = "51"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(21, 125)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 24)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Edad"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(21, 160)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(54, 24)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Sexo"
        '
        'cmbSexo
        '
        Me.cmbSexo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSexo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSexo.FormattingEnabled = True
        Me.cmbSexo.Items.AddRange(New Object() {"Masculino", "Femenino"})
        Me.cmbSexo.Location = New System.Drawing.Point(105, 157)
        Me.cmbSexo.Name = "cmbSexo"
        Me.cmbSexo.Size = New System.Drawing.Size(153, 32)
        Me.cmbSexo.TabIndex = 10
        '
        'txFtp
        '
        Me.txFtp.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txFtp.Location = New System.Drawing.Point(105, 195)
        Me.txFtp.Name = "txFtp"
        Me.txFtp.Size = New System.Drawing.Size(72, 29)
        Me.txFtp.TabIndex = 12
        Me.txFtp.Text = "200"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(21, 198)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 24)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "FTP"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(185, 198)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(28, 24)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "W"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(185, 233)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 24)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "ppm"
        '
        'txHrmax
        '
        Me.txHrmax.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txHrmax.Location = New System.Drawing.Point(105, 230)
        Me.txHrmax.Name = "txHrmax"
        Me.txHrmax.Size = New System.Drawing.Size(72, 29)
        Me.txHrmax.TabIndex = 15
        Me.txHrmax.Text = "170"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(21, 233)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(78, 24)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "HR max"
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(555, 485)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(95, 37)
        Me.btnOK.TabIndex = 63
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(22, 61)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 24)
        Me.Label11.TabIndex = 64
        Me.Label11.Text = "Platos"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(235, 61)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(79, 24)
        Me.Label12.TabIndex = 68
        Me.Label12.Text = "Piñones"
        '
        'txNombre
        '
        Me.txNombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txNombre.Location = New System.Drawing.Point(105, 17)
        Me.txNombre.Name = "txNombre"
        Me.txNombre.Size = New System.Drawing.Size(218, 29)
        Me.txNombre.TabIndex = 80
        Me.txNombre.Text = "husuario"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(21, 20)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(79, 24)
        Me.Label13.TabIndex = 79
        Me.Label13.Text = "Nombre"
        '
        'btnCargarUsuario
        '
        Me.btnCargarUsuario.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCargarUsuario.Location = New System.Drawing.Point(6, 387)
        Me.btnCargarUsuario.Name = "btnCargarUsuario"
        Me.btnCargarUsuario.Size = New System.Drawing.Size(95, 37)
        Me.btnCargarUsuario.TabIndex = 81
        Me.btnCargarUsuario.Text = "Cargar"
        Me.btnCargarUsuario.UseVisualStyleBackColor = True
        '
        'btnGuardarUsuario
        '
        Me.btnGuardarUsuario.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGuardarUsuario.Location = New System.Drawing.Point(107, 387)
        Me.btnGuardarUsuario.Name = "btnGuardarUsuario"
        Me.btnGuardarUsuario.Size = New System.Drawing.Size(95, 37)
        Me.btnGuardarUsuario.TabIndex = 82
        Me.btnGuardarUsuario.Text = "Guardar"
        Me.btnGuardarUsuario.UseVisualStyleBackColor = True
        '
        'ListaPlatos
        '
        Me.ListaPlatos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListaPlatos.FormattingEnabled = True
        Me.ListaPlatos.ItemHeight = 20
        Me.ListaPlatos.Location = New System.Drawing.Point(26, 134)
        Me.ListaPlatos.Name = "ListaPlatos"
        Me.ListaPlatos.Size = New System.Drawing.Size(158, 104)
        Me.ListaPlatos.TabIndex = 83
        '
        'PlatoAñadir
        '
        Me.PlatoAñadir.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PlatoAñadir.Location = New System.Drawing.Point(26, 91)
        Me.PlatoAñadir.Name = "PlatoAñadir"
        Me.PlatoAñadir.Size = New System.Drawing.Size(80, 37)
        Me.PlatoAñadir.TabIndex = 84
        Me.PlatoAñadir.Text = "Añadir"
        Me.PlatoAñadir.UseVisualStyleBackColor = True
        '
        'PlatoBorrar
        '
        Me.PlatoBorrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PlatoBorrar.Location = New System.Drawing.Point(112, 91)
        Me.PlatoBorrar.Name = "PlatoBorrar"
        Me.PlatoBorrar.Size = New System.Drawing.Size(72, 37)
        Me.PlatoBorrar.TabIndex = 85
        Me.PlatoBorrar.Text = "Borrar"
        Me.PlatoBorrar.UseVisualStyleBackColor = True
        '
        'PiñonBorrar
        '
        Me.PiñonBorrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PiñonBorrar.Location = New System.Drawing.Point(320, 94)
        Me.PiñonBorrar.Name = "PiñonBorrar"
        Me.PiñonBorrar.Size = New System.Drawing.Size(72, 37)
        Me.PiñonBorrar.TabIndex = 88
        Me.PiñonBorrar.Text = "Borrar"
        Me.PiñonBorrar.UseVisualStyleBackColor = True
        '
        'PiñonAñadir
        '
        Me.PiñonAñadir.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PiñonAñadir.Location = New System.Drawing.Point(234, 94)
        Me.PiñonAñadir.Name = "PiñonAñadir"
        Me.PiñonAñadir.Size = New System.Drawing.Size(80, 37)
        Me.PiñonAñadir.TabIndex = 87
        Me.PiñonAñadir.Text = "Añadir"
        Me.PiñonAñadir.UseVisualStyleBackColor = True
        '
        'ListaPiñones
        '
        Me.ListaPiñones.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListaPiñones.FormattingEnabled = True
        Me.ListaPiñones.ItemHeight = 20
        Me.ListaPiñones.Location = New System.Drawing.Point(234, 137)
        Me.ListaPiñones.Name = "ListaPiñones"
        Me.ListaPiñones.Size = New System.Drawing.Size(158, 224)
        Me.ListaPiñones.TabIndex = 86
        '
        'DlgOpen
        '
        Me.DlgOpen.FileName = "OpenFileDialog1"
        '
        'cmbDiametro
        '
        Me.cmbDiametro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiametro.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDiametro.FormattingEnabled = True
        Me.cmbDiametro.Items.AddRange(New Object() {"24""", "26""", "27""", "27.5""", "29""", "700 mm"})
        Me.cmbDiametro.Location = New System.Drawing.Point(112, 276)
        Me.cmbDiametro.Name = "cmbDiametro"
        Me.cmbDiametro.Size = New System.Drawing.Size(111, 32)
        Me.cmbDiametro.TabIndex = 90
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(28, 279)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(58, 24)
        Me.Label14.TabIndex = 89
        Me.Label14.Text = "Diam."
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(190, 317)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(33, 24)
        Me.Label15.TabIndex = 93
        Me.Label15.Text = "Kg"
        '
        'txPesoBici
        '
        Me.txPesoBici.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txPesoBici.Location = New System.Drawing.Point(112, 314)
        Me.txPesoBici.Name = "txPesoBici"
        Me.txPesoBici.Size = New System.Drawing.Size(72, 29)
        Me.txPesoBici.TabIndex = 92
        Me.txPesoBici.Text = "83"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(28, 317)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(53, 24)
        Me.Label16.TabIndex = 91
        Me.Label16.Text = "Peso"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TbUsuario)
        Me.TabControl1.Controls.Add(Me.TbBicicleta)
        Me.TabControl1.Controls.Add(Me.TbPista)
        Me.TabControl1.Controls.Add(Me.TabCardio)
        Me.TabControl1.Controls.Add(Me.TbCalibracion)
        Me.TabControl1.Controls.Add(Me.TbConfig)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(638, 467)
        Me.TabControl1.TabIndex = 96
        '
        'TabCardio
        '
        Me.TabCardio.Controls.Add(Me.txCardio)
        Me.TabCardio.Controls.Add(Me.Button1)
        Me.TabCardio.Controls.Add(Me.lstCardio)
        Me.TabCardio.Controls.Add(Me.btnScanCardio)
        Me.TabCardio.Location = New System.Drawing.Point(4, 33)
        Me.TabCardio.Name = "TabCardio"
        Me.TabCardio.Size = New System.Drawing.Size(630, 430)
        Me.TabCardio.TabIndex = 5
        Me.TabCardio.Text = "Cardio"
        Me.TabCardio.UseVisualStyleBackColor = True
        '
        'txCardio
        '
        Me.txCardio.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCardio.Location = New System.Drawing.Point(16, 129)
        Me.txCardio.Name = "txCardio"
        Me.txCardio.Size = New System.Drawing.Size(72, 29)
        Me.txCardio.TabIndex = 85
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(16, 65)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(95, 37)
        Me.Button1.TabIndex = 84
        Me.Button1.Text = "Select"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lstCardio
        '
        Me.lstCardio.FormattingEnabled = True
        Me.lstCardio.ItemHeight = 24
        Me.lstCardio.Location = New System.Drawing.Point(148, 22)
        Me.lstCardio.Name = "lstCardio"
        Me.lstCardio.Size = New System.Drawing.Size(467, 268)
        Me.lstCardio.TabIndex = 83
        '
        'btnScanCardio
        '
        Me.btnScanCardio.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnScanCardio.Location = New System.Drawing.Point(16, 22)
        Me.btnScanCardio.Name = "btnScanCardio"
        Me.btnScanCardio.Size = New System.Drawing.Size(95, 37)
        Me.btnScanCardio.TabIndex = 82
        Me.btnScanCardio.Text = "Scan"
        Me.btnScanCardio.UseVisualStyleBackColor = True
        '
        'TbUsuario
        '
        Me.TbUsuario.Controls.Add(Me.btnAplicarUsuario)
        Me.TbUsuario.Controls.Add(Me.Label13)
        Me.TbUsuario.Controls.Add(Me.Label1)
        Me.TbUsuario.Controls.Add(Me.txPeso)
        Me.TbUsuario.Controls.Add(Me.Label2)
        Me.TbUsuario.Controls.Add(Me.Label4)
        Me.TbUsuario.Controls.Add(Me.txAltura)
        Me.TbUsuario.Controls.Add(Me.Label3)
        Me.TbUsuario.Controls.Add(Me.Label6)
        Me.TbUsuario.Controls.Add(Me.txEdad)
        Me.TbUsuario.Controls.Add(Me.Label8)
        Me.TbUsuario.Controls.Add(Me.cmbSexo)
        Me.TbUsuario.Controls.Add(Me.Label5)
        Me.TbUsuario.Controls.Add(Me.txFtp)
        Me.TbUsuario.Controls.Add(Me.Label7)
        Me.TbUsuario.Controls.Add(Me.btnGuardarUsuario)
        Me.TbUsuario.Controls.Add(Me.Label10)
        Me.TbUsuario.Controls.Add(Me.btnCargarUsuario)
        Me.TbUsuario.Controls.Add(Me.txHrmax)
        Me.TbUsuario.Controls.Add(Me.txNombre)
        Me.TbUsuario.Controls.Add(Me.Label9)
        Me.TbUsuario.Location = New System.Drawing.Point(4, 33)
        Me.TbUsuario.Name = "TbUsuario"
        Me.TbUsuario.Padding = New System.Windows.Forms.Padding(3)
        Me.TbUsuario.Size = New System.Drawing.Size(630, 430)
        Me.TbUsuario.TabIndex = 0
        Me.TbUsuario.Text = "Usuario"
        Me.TbUsuario.UseVisualStyleBackColor = True
        '
        'btnAplicarUsuario
        '
        Me.btnAplicarUsuario.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAplicarUsuario.Location = New System.Drawing.Point(529, 387)
        Me.btnAplicarUsuario.Name = "btnAplicarUsuario"
        Me.btnAplicarUsuario.Size = New System.Drawing.Size(95, 37)
        Me.btnAplicarUsuario.TabIndex = 83
        Me.btnAplicarUsuario.Text = "Aplicar"
        Me.btnAplicarUsuario.UseVisualStyleBackColor = True
        '
        'TbBicicleta
        '
        Me.TbBicicleta.Controls.Add(Me.btnAplicarBicicleta)
        Me.TbBicicleta.Controls.Add(Me.Label17)
        Me.TbBicicleta.Controls.Add(Me.txNombreBici)
        Me.TbBicicleta.Controls.Add(Me.btnGuardarBicicleta)
        Me.TbBicicleta.Controls.Add(Me.btnCargarBicicleta)
        Me.TbBicicleta.Controls.Add(Me.PlatoAñadir)
        Me.TbBicicleta.Controls.Add(Me.Label11)
        Me.TbBicicleta.Controls.Add(Me.Label15)
        Me.TbBicicleta.Controls.Add(Me.Label12)
        Me.TbBicicleta.Controls.Add(Me.txPesoBici)
        Me.TbBicicleta.Controls.Add(Me.ListaPlatos)
        Me.TbBicicleta.Controls.Add(Me.Label16)
        Me.TbBicicleta.Controls.Add(Me.PlatoBorrar)
        Me.TbBicicleta.Controls.Add(Me.cmbDiametro)
        Me.TbBicicleta.Controls.Add(Me.ListaPiñones)
        Me.TbBicicleta.Controls.Add(Me.Label14)
        Me.TbBicicleta.Controls.Add(Me.PiñonAñadir)
        Me.TbBicicleta.Controls.Add(Me.PiñonBorrar)
        Me.TbBicicleta.Location = New System.Drawing.Point(4, 33)
        Me.TbBicicleta.Name = "TbBicicleta"
        Me.TbBicicleta.Padding = New System.Windows.Forms.Padding(3)
        Me.TbBicicleta.Size = New System.Drawing.Size(630, 430)
        Me.TbBicicleta.TabIndex = 1
        Me.TbBicicleta.Text = "Bicicleta"
        Me.TbBicicleta.UseVisualStyleBackColor = True
        '
        'btnAplicarBicicleta
        '
        Me.btnAplicarBicicleta.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAplicarBicicleta.Location = New System.Drawing.Point(529, 387)
        Me.btnAplicarBicicleta.Name = "btnAplicarBicicleta"
        Me.btnAplicarBicicleta.Size = New System.Drawing.Size(95, 37)
        Me.btnAplicarBicicleta.TabIndex = 98
        Me.btnAplicarBicicleta.Text = "Aplicar"
        Me.btnAplicarBicicleta.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(22, 15)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(79, 24)
        Me.Label17.TabIndex = 96
        Me.Label17.Text = "Nombre"
        '
        'txNombreBici
        '
        Me.txNombreBici.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txNombreBici.Location = New System.Drawing.Point(106, 12)
        Me.txNombreBici.Name = "txNombreBici"
        Me.txNombreBici.Size = New System.Drawing.Size(218, 29)
        Me.txNombreBici.TabIndex = 97
        Me.txNombreBici.Text = "husuario"
        '
        'btnGuardarBicicleta
        '
        Me.btnGuardarBicicleta.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGuardarBicicleta.Location = New System.Drawing.Point(107, 387)
        Me.btnGuardarBicicleta.Name = "btnGuardarBicicleta"
        Me.btnGuardarBicicleta.Size = New System.Drawing.Size(95, 37)
        Me.btnGuardarBicicleta.TabIndex = 95
        Me.btnGuardarBicicleta.Text = "Guardar"
        Me.btnGuardarBicicleta.UseVisualStyleBackColor = True
        '
        'btnCargarBicicleta
        '
        Me.btnCargarBicicleta.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCargarBicicleta.Location = New System.Drawing.Point(6, 387)
        Me.btnCargarBicicleta.Name = "btnCargarBicicleta"
        Me.btnCargarBicicleta.Size = New System.Drawing.Size(95, 37)
        Me.btnCargarBicicleta.TabIndex = 94
        Me.btnCargarBicicleta.Text = "Cargar"
        Me.btnCargarBicicleta.UseVisualStyleBackColor = True
        '
        'TbPista
        '
        Me.TbPista.Controls.Add(Me.Label27)
        Me.TbPista.Controls.Add(Me.txFactorPid)
        Me.TbPista.Controls.Add(Me.Label28)
        Me.TbPista.Controls.Add(Me.Label26)
        Me.TbPista.Controls.Add(Me.Label24)
        Me.TbPista.Controls.Add(Me.txVelAire)
        Me.TbPista.Controls.Add(Me.Label25)
        Me.TbPista.Controls.Add(Me.Label23)
        Me.TbPista.Controls.Add(Me.txFactorPista)
        Me.TbPista.Controls.Add(Me.Label21)
        Me.TbPista.Controls.Add(Me.txTemperatura)
        Me.TbPista.Controls.Add(Me.Label22)
        Me.TbPista.Controls.Add(Me.Label18)
        Me.TbPista.Controls.Add(Me.Label19)
        Me.TbPista.Controls.Add(Me.txPresionAtm)
        Me.TbPista.Controls.Add(Me.Label20)
        Me.TbPista.Controls.Add(Me.txNombrePista)
        Me.TbPista.Controls.Add(Me.btnAplicarPista)
        Me.TbPista.Controls.Add(Me.btnGuardarPista)
        Me.TbPista.Controls.Add(Me.btnCargarPista)
        Me.TbPista.Location = New System.Drawing.Point(4, 33)
        Me.TbPista.Name = "TbPista"
        Me.TbPista.Size = New System.Drawing.Size(630, 430)
        Me.TbPista.TabIndex = 2
        Me.TbPista.Text = "Pista"
        Me.TbPista.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(25, 224)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(124, 24)
        Me.Label27.TabIndex = 113
        Me.Label27.Text = "Factor inercia"
        '
        'txFactorPid
        '
        Me.txFactorPid.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txFactorPid.Location = New System.Drawing.Point(217, 221)
        Me.txFactorPid.Name = "txFactorPid"
        Me.txFactorPid.Size = New System.Drawing.Size(72, 29)
        Me.txFactorPid.TabIndex = 114
        Me.txFactorPid.Text = "10"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(295, 224)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(215, 24)
        Me.Label28.TabIndex = 115
        Me.Label28.Text = "(4 = maxima, 20 minima)"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(296, 154)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(255, 24)
        Me.Label26.TabIndex = 112
        Me.Label26.Text = "0 = pista / 3 = max resistencia"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(25, 189)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(131, 24)
        Me.Label24.TabIndex = 109
        Me.Label24.Text = "Velocidad aire"
        '
        'txVelAire
        '
        Me.txVelAire.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txVelAire.Location = New System.Drawing.Point(217, 186)
        Me.txVelAire.Name = "txVelAire"
        Me.txVelAire.Size = New System.Drawing.Size(72, 29)
        Me.txVelAire.TabIndex = 110
        Me.txVelAire.Text = "83"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(295, 189)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(189, 24)
        Me.Label25.TabIndex = 111
        Me.Label25.Text = "Kmh (positivo a favor)"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(25, 154)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(106, 24)
        Me.Label23.TabIndex = 107
        Me.Label23.Text = "Factor pista"
        '
        'txFactorPista
        '
        Me.txFactorPista.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txFactorPista.Location = New System.Drawing.Point(217, 151)
        Me.txFactorPista.Name = "txFactorPista"
        Me.txFactorPista.Size = New System.Drawing.Size(72, 29)
        Me.txFactorPista.TabIndex = 108
        Me.txFactorPista.Text = "0,0"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(26, 119)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(118, 24)
        Me.Label21.TabIndex = 104
        Me.Label21.Text = "Temperatura"
        '
        'txTemperatura
        '
        Me.txTemperatura.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txTemperatura.Location = New System.Drawing.Point(218, 116)
        Me.txTemperatura.Name = "txTemperatura"
        Me.txTemperatura.Size = New System.Drawing.Size(72, 29)
        Me.txTemperatura.TabIndex = 105
        Me.txTemperatura.Text = "83"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(296, 119)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(30, 24)
        Me.Label22.TabIndex = 106
        Me.Label22.Text = "ºC"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(22, 16)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(79, 24)
        Me.Label18.TabIndex = 102
        Me.Label18.Text = "Nombre"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(25, 84)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(138, 24)
        Me.Label19.TabIndex = 99
        Me.Label19.Text = "Presion atmosf."
        '
        'txPresionAtm
        '
        Me.txPresionAtm.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txPresionAtm.Location = New System.Drawing.Point(217, 81)
        Me.txPresionAtm.Name = "txPresionAtm"
        Me.txPresionAtm.Size = New System.Drawing.Size(72, 29)
        Me.txPresionAtm.TabIndex = 100
        Me.txPresionAtm.Text = "83"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(295, 84)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(37, 24)
        Me.Label20.TabIndex = 101
        Me.Label20.Text = "mb"
        '
        'txNombrePista
        '
        Me.txNombrePista.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txNombrePista.Location = New System.Drawing.Point(106, 13)
        Me.txNombrePista.Name = "txNombrePista"
        Me.txNombrePista.Size = New System.Drawing.Size(218, 29)
        Me.txNombrePista.TabIndex = 103
        Me.txNombrePista.Text = "husuario"
        '
        'btnAplicarPista
        '
        Me.btnAplicarPista.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAplicarPista.Location = New System.Drawing.Point(532, 387)
        Me.btnAplicarPista.Name = "btnAplicarPista"
        Me.btnAplicarPista.Size = New System.Drawing.Size(95, 37)
        Me.btnAplicarPista.TabIndex = 98
        Me.btnAplicarPista.Text = "Aplicar"
        Me.btnAplicarPista.UseVisualStyleBackColor = True
        '
        'btnGuardarPista
        '
        Me.btnGuardarPista.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGuardarPista.Location = New System.Drawing.Point(107, 387)
        Me.btnGuardarPista.Name = "btnGuardarPista"
        Me.btnGuardarPista.Size = New System.Drawing.Size(95, 37)
        Me.btnGuardarPista.TabIndex = 97
        Me.btnGuardarPista.Text = "Guardar"
        Me.btnGuardarPista.UseVisualStyleBackColor = True
        '
        'btnCargarPista
        '
        Me.btnCargarPista.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCargarPista.Location = New System.Drawing.Point(6, 387)
        Me.btnCargarPista.Name = "btnCargarPista"
        Me.btnCargarPista.Size = New System.Drawing.Size(95, 37)
        Me.btnCargarPista.TabIndex = 96
        Me.btnCargarPista.Text = "Cargar"
        Me.btnCargarPista.UseVisualStyleBackColor = True
        '
        'TbCalibracion
        '
        Me.TbCalibracion.Controls.Add(Me.Label36)
        Me.TbCalibracion.Controls.Add(Me.cmbRefresco)
        Me.TbCalibracion.Controls.Add(Me.lbFactorHigh)
        Me.TbCalibracion.Controls.Add(Me.lbFactorLow)
        Me.TbCalibracion.Controls.Add(Me.Label33)
        Me.TbCalibracion.Controls.Add(Me.btnDownHigh)
        Me.TbCalibracion.Controls.Add(Me.btnUpHigh)
        Me.TbCalibracion.Controls.Add(Me.Label32)
        Me.TbCalibracion.Controls.Add(Me.btnDownLow)
        Me.TbCalibracion.Controls.Add(Me.btnUpLow)
        Me.TbCalibracion.Location = New System.Drawing.Point(4, 33)
        Me.TbCalibracion.Name = "TbCalibracion"
        Me.TbCalibracion.Size = New System.Drawing.Size(630, 430)
        Me.TbCalibracion.TabIndex = 3
        Me.TbCalibracion.Text = "Calibracion"
        Me.TbCalibracion.UseVisualStyleBackColor = True
        '
        'lbFactorHigh
        '
        Me.lbFactorHigh.AutoSize = True
        Me.lbFactorHigh.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFactorHigh.Location = New System.Drawing.Point(136, 147)
        Me.lbFactorHigh.Name = "lbFactorHigh"
        Me.lbFactorHigh.Size = New System.Drawing.Size(22, 24)
        Me.lbFactorHigh.TabIndex = 91
        Me.lbFactorHigh.Text = "--"
        '
        'lbFactorLow
        '
        Me.lbFactorLow.AutoSize = True
        Me.lbFactorLow.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFactorLow.Location = New System.Drawing.Point(32, 147)
        Me.lbFactorLow.Name = "lbFactorLow"
        Me.lbFactorLow.Size = New System.Drawing.Size(22, 24)
        Me.lbFactorLow.TabIndex = 90
        Me.lbFactorLow.Text = "--"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(136, 14)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(63, 24)
        Me.Label33.TabIndex = 89
        Me.Label33.Text = "350 W"
        '
        'btnDownHigh
        '
        Me.btnDownHigh.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDownHigh.Location = New System.Drawing.Point(140, 97)
        Me.btnDownHigh.Name = "btnDownHigh"
        Me.btnDownHigh.Size = New System.Drawing.Size(47, 37)
        Me.btnDownHigh.TabIndex = 88
        Me.btnDownHigh.Text = "-"
        Me.btnDownHigh.UseVisualStyleBackColor = True
        '
        'btnUpHigh
        '
        Me.btnUpHigh.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpHigh.Location = New System.Drawing.Point(140, 54)
        Me.btnUpHigh.Name = "btnUpHigh"
        Me.btnUpHigh.Size = New System.Drawing.Size(47, 37)
        Me.btnUpHigh.TabIndex = 87
        Me.btnUpHigh.Text = "+"
        Me.btnUpHigh.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(32, 14)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(63, 24)
        Me.Label32.TabIndex = 86
        Me.Label32.Text = "100 W"
        '
        'btnDownLow
        '
        Me.btnDownLow.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDownLow.Location = New System.Drawing.Point(36, 97)
        Me.btnDownLow.Name = "btnDownLow"
        Me.btnDownLow.Size = New System.Drawing.Size(47, 37)
        Me.btnDownLow.TabIndex = 85
        Me.btnDownLow.Text = "-"
        Me.btnDownLow.UseVisualStyleBackColor = True
        '
        'btnUpLow
        '
        Me.btnUpLow.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpLow.Location = New System.Drawing.Point(36, 54)
        Me.btnUpLow.Name = "btnUpLow"
        Me.btnUpLow.Size = New System.Drawing.Size(47, 37)
        Me.btnUpLow.TabIndex = 84
        Me.btnUpLow.Text = "+"
        Me.btnUpLow.UseVisualStyleBackColor = True
        '
        'TbConfig
        '
        Me.TbConfig.Controls.Add(Me.GData)
        Me.TbConfig.Controls.Add(Me.Label29)
        Me.TbConfig.Controls.Add(Me.txPassword)
        Me.TbConfig.Location = New System.Drawing.Point(4, 33)
        Me.TbConfig.Name = "TbConfig"
        Me.TbConfig.Size = New System.Drawing.Size(630, 430)
        Me.TbConfig.TabIndex = 4
        Me.TbConfig.UseVisualStyleBackColor = True
        '
        'GData
        '
        Me.GData.Controls.Add(Me.btnDownFactor)
        Me.GData.Controls.Add(Me.lbFactor)
        Me.GData.Controls.Add(Me.lbVersion)
        Me.GData.Controls.Add(Me.lbSerial)
        Me.GData.Controls.Add(Me.btnUpFactor)
        Me.GData.Controls.Add(Me.Label34)
        Me.GData.Controls.Add(Me.txSerial)
        Me.GData.Controls.Add(Me.btnVersionOK)
        Me.GData.Controls.Add(Me.Label30)
        Me.GData.Controls.Add(Me.Label31)
        Me.GData.Controls.Add(Me.btnSerialOK)
        Me.GData.Controls.Add(Me.txVersion)
        Me.GData.Location = New System.Drawing.Point(45, 58)
        Me.GData.Name = "GData"
        Me.GData.Size = New System.Drawing.Size(507, 213)
        Me.GData.TabIndex = 89
        Me.GData.TabStop = False
        Me.GData.Text = "Data"
        Me.GData.Visible = False
        '
        'btnDownFactor
        '
        Me.btnDownFactor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDownFactor.Location = New System.Drawing.Point(248, 110)
        Me.btnDownFactor.Name = "btnDownFactor"
        Me.btnDownFactor.Size = New System.Drawing.Size(57, 37)
        Me.btnDownFactor.TabIndex = 95
        Me.btnDownFactor.Text = "-"
        Me.btnDownFactor.UseVisualStyleBackColor = True
        '
        'lbFactor
        '
        Me.lbFactor.AutoSize = True
        Me.lbFactor.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFactor.Location = New System.Drawing.Point(374, 117)
        Me.lbFactor.Name = "lbFactor"
        Me.lbFactor.Size = New System.Drawing.Size(57, 24)
        Me.lbFactor.TabIndex = 94
        Me.lbFactor.Text = "Serial"
        '
        'lbVersion
        '
        Me.lbVersion.AutoSize = True
        Me.lbVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbVersion.Location = New System.Drawing.Point(374, 72)
        Me.lbVersion.Name = "lbVersion"
        Me.lbVersion.Size = New System.Drawing.Size(57, 24)
        Me.lbVersion.TabIndex = 93
        Me.lbVersion.Text = "Serial"
        '
        'lbSerial
        '
        Me.lbSerial.AutoSize = True
        Me.lbSerial.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSerial.Location = New System.Drawing.Point(374, 29)
        Me.lbSerial.Name = "lbSerial"
        Me.lbSerial.Size = New System.Drawing.Size(57, 24)
        Me.lbSerial.TabIndex = 92
        Me.lbSerial.Text = "Serial"
        '
        'btnUpFactor
        '
        Me.btnUpFactor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpFactor.Location = New System.Drawing.Point(311, 110)
        Me.btnUpFactor.Name = "btnUpFactor"
        Me.btnUpFactor.Size = New System.Drawing.Size(57, 37)
        Me.btnUpFactor.TabIndex = 91
        Me.btnUpFactor.Text = "+"
        Me.btnUpFactor.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(18, 117)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(113, 24)
        Me.Label34.TabIndex = 89
        Me.Label34.Text = "Factor placa"
        '
        'txSerial
        '
        Me.txSerial.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSerial.Location = New System.Drawing.Point(150, 26)
        Me.txSerial.Name = "txSerial"
        Me.txSerial.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txSerial.Size = New System.Drawing.Size(155, 29)
        Me.txSerial.TabIndex = 84
        '
        'btnVersionOK
        '
        Me.btnVersionOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVersionOK.Location = New System.Drawing.Point(311, 67)
        Me.btnVersionOK.Name = "btnVersionOK"
        Me.btnVersionOK.Size = New System.Drawing.Size(57, 37)
        Me.btnVersionOK.TabIndex = 88
        Me.btnVersionOK.Text = "ok"
        Me.btnVersionOK.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(18, 31)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(57, 24)
        Me.Label30.TabIndex = 83
        Me.Label30.Text = "Serial"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(18, 74)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(75, 24)
        Me.Label31.TabIndex = 86
        Me.Label31.Text = "Version"
        '
        'btnSerialOK
        '
        Me.btnSerialOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSerialOK.Location = New System.Drawing.Point(311, 24)
        Me.btnSerialOK.Name = "btnSerialOK"
        Me.btnSerialOK.Size = New System.Drawing.Size(57, 37)
        Me.btnSerialOK.TabIndex = 85
        Me.btnSerialOK.Text = "ok"
        Me.btnSerialOK.UseVisualStyleBackColor = True
        '
        'txVersion
        '
        Me.txVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txVersion.Location = New System.Drawing.Point(150, 69)
        Me.txVersion.Name = "txVersion"
        Me.txVersion.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txVersion.Size = New System.Drawing.Size(155, 29)
        Me.txVersion.TabIndex = 87
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(17, 16)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(22, 24)
        Me.Label29.TabIndex = 81
        Me.Label29.Text = "P"
        '
        'txPassword
        '
        Me.txPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txPassword.Location = New System.Drawing.Point(45, 13)
        Me.txPassword.Name = "txPassword"
        Me.txPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txPassword.Size = New System.Drawing.Size(218, 29)
        Me.txPassword.TabIndex = 82
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'cmbRefresco
        '
        Me.cmbRefresco.FormattingEnabled = True
        Me.cmbRefresco.Items.AddRange(New Object() {"200 ms", "300 ms", "400 ms", "500 ms"})
        Me.cmbRefresco.Location = New System.Drawing.Point(392, 54)
        Me.cmbRefresco.Name = "cmbRefresco"
        Me.cmbRefresco.Size = New System.Drawing.Size(121, 32)
        Me.cmbRefresco.TabIndex = 92
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(388, 14)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(161, 24)
        Me.Label36.TabIndex = 93
        Me.Label36.Text = "Refresco principal"
        '
        'FrmUsuario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(662, 534)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmUsuario"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Settings"
        Me.TabControl1.ResumeLayout(False)
        Me.TabCardio.ResumeLayout(False)
        Me.TabCardio.PerformLayout()
        Me.TbUsuario.ResumeLayout(False)
        Me.TbUsuario.PerformLayout()
        Me.TbBicicleta.ResumeLayout(False)
        Me.TbBicicleta.PerformLayout()
        Me.TbPista.ResumeLayout(False)
        Me.TbPista.PerformLayout()
        Me.TbCalibracion.ResumeLayout(False)
        Me.TbCalibracion.PerformLayout()
        Me.TbConfig.ResumeLayout(False)
        Me.TbConfig.PerformLayout()
        Me.GData.ResumeLayout(False)
        Me.GData.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txPeso As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txAltura As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txEdad As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbSexo As System.Windows.Forms.ComboBox
    Friend WithEvents txFtp As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txHrmax As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txNombre As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnCargarUsuario As System.Windows.Forms.Button
    Friend WithEvents btnGuardarUsuario As System.Windows.Forms.Button
    Friend WithEvents ListaPlatos As System.Windows.Forms.ListBox
    Friend WithEvents PlatoAñadir As System.Windows.Forms.Button
    Friend WithEvents PlatoBorrar As System.Windows.Forms.Button
    Friend WithEvents PiñonBorrar As System.Windows.Forms.Button
    Friend WithEvents PiñonAñadir As System.Windows.Forms.Button
    Friend WithEvents ListaPiñones As System.Windows.Forms.ListBox

    Friend WithEvents DlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents DlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmbDiametro As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txPesoBici As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TbUsuario As System.Windows.Forms.TabPage
    Friend WithEvents btnAplicarUsuario As System.Windows.Forms.Button
    Friend WithEvents TbBicicleta As System.Windows.Forms.TabPage
    Friend WithEvents btnAplicarBicicleta As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txNombreBici As System.Windows.Forms.TextBox
    Friend WithEvents btnGuardarBicicleta As System.Windows.Forms.Button
    Friend WithEvents btnCargarBicicleta As System.Windows.Forms.Button
    Friend WithEvents TbPista As System.Windows.Forms.TabPage
    Friend WithEvents btnAplicarPista As System.Windows.Forms.Button
    Friend WithEvents btnGuardarPista As System.Windows.Forms.Button
    Friend WithEvents btnCargarPista As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txVelAire As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txFactorPista As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txTemperatura As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txPresionAtm As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txNombrePista As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txFactorPid As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents TbCalibracion As System.Windows.Forms.TabPage
    Friend WithEvents TbConfig As System.Windows.Forms.TabPage
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txPassword As System.Windows.Forms.TextBox
    Friend WithEvents btnVersionOK As System.Windows.Forms.Button
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txVersion As System.Windows.Forms.TextBox
    Friend WithEvents btnSerialOK As System.Windows.Forms.Button
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txSerial As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents btnDownHigh As System.Windows.Forms.Button
    Friend WithEvents btnUpHigh As System.Windows.Forms.Button
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents btnDownLow As System.Windows.Forms.Button
    Friend WithEvents btnUpLow As System.Windows.Forms.Button
    Friend WithEvents lbFactorHigh As System.Windows.Forms.Label
    Friend WithEvents lbFactorLow As System.Windows.Forms.Label
    Friend WithEvents lbFactorHuge As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents btnDownHuge As System.Windows.Forms.Button
    Friend WithEvents btnUpHuge As System.Windows.Forms.Button
    Friend WithEvents GData As System.Windows.Forms.GroupBox
    Friend WithEvents lbFactor As System.Windows.Forms.Label
    Friend WithEvents lbVersion As System.Windows.Forms.Label
    Friend WithEvents lbSerial As System.Windows.Forms.Label
    Friend WithEvents btnUpFactor As System.Windows.Forms.Button
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents btnDownFactor As System.Windows.Forms.Button
    Friend WithEvents TabCardio As System.Windows.Forms.TabPage
    Friend WithEvents btnScanCardio As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lstCardio As System.Windows.Forms.ListBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txCardio As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As Label
    Friend WithEvents cmbRefresco As ComboBox
End Class
