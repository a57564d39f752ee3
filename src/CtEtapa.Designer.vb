<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtEtapa
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.pnlMapa = New System.Windows.Forms.Panel()
        Me.pnlDatos = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbTiempo = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbDistancia = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbVelocidad = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lbVelocidadMedia = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbPendiente = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lbPlato = New System.Windows.Forms.Label()
        Me.btnPlatoMenos = New System.Windows.Forms.Button()
        Me.btnPlatoMas = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lbPinon = New System.Windows.Forms.Label()
        Me.btnPinonMenos = New System.Windows.Forms.Button()
        Me.btnPinonMas = New System.Windows.Forms.Button()
        Me.btnIniciar = New System.Windows.Forms.Button()
        Me.btnAbortar = New System.Windows.Forms.Button()
        Me.pnlDatos.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMapa
        '
        Me.pnlMapa.BackColor = System.Drawing.Color.White
        Me.pnlMapa.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMapa.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMapa.Location = New System.Drawing.Point(0, 0)
        Me.pnlMapa.Name = "pnlMapa"
        Me.pnlMapa.Size = New System.Drawing.Size(300, 340)
        Me.pnlMapa.TabIndex = 0
        '
        'pnlDatos
        '
        Me.pnlDatos.Controls.Add(Me.Label1)
        Me.pnlDatos.Controls.Add(Me.lbTiempo)
        Me.pnlDatos.Controls.Add(Me.Label2)
        Me.pnlDatos.Controls.Add(Me.lbDistancia)
        Me.pnlDatos.Controls.Add(Me.Label3)
        Me.pnlDatos.Controls.Add(Me.lbVelocidad)
        Me.pnlDatos.Controls.Add(Me.Label4)
        Me.pnlDatos.Controls.Add(Me.lbVelocidadMedia)
        Me.pnlDatos.Controls.Add(Me.Label5)
        Me.pnlDatos.Controls.Add(Me.lbPendiente)
        Me.pnlDatos.Controls.Add(Me.Label6)
        Me.pnlDatos.Controls.Add(Me.lbPlato)
        Me.pnlDatos.Controls.Add(Me.btnPlatoMenos)
        Me.pnlDatos.Controls.Add(Me.btnPlatoMas)
        Me.pnlDatos.Controls.Add(Me.Label7)
        Me.pnlDatos.Controls.Add(Me.lbPinon)
        Me.pnlDatos.Controls.Add(Me.btnPinonMenos)
        Me.pnlDatos.Controls.Add(Me.btnPinonMas)
        Me.pnlDatos.Controls.Add(Me.btnIniciar)
        Me.pnlDatos.Controls.Add(Me.btnAbortar)
        Me.pnlDatos.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlDatos.Location = New System.Drawing.Point(0, 140)
        Me.pnlDatos.Name = "pnlDatos"
        Me.pnlDatos.Size = New System.Drawing.Size(300, 160)
        Me.pnlDatos.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(5, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Tiempo"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbTiempo
        '
        Me.lbTiempo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbTiempo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTiempo.Location = New System.Drawing.Point(70, 3)
        Me.lbTiempo.Name = "lbTiempo"
        Me.lbTiempo.Size = New System.Drawing.Size(65, 20)
        Me.lbTiempo.TabIndex = 3
        Me.lbTiempo.Text = "00:00:00"
        Me.lbTiempo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(5, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Distancia km"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbDistancia
        '
        Me.lbDistancia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbDistancia.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDistancia.Location = New System.Drawing.Point(70, 25)
        Me.lbDistancia.Name = "lbDistancia"
        Me.lbDistancia.Size = New System.Drawing.Size(65, 20)
        Me.lbDistancia.TabIndex = 5
        Me.lbDistancia.Text = "---"
        Me.lbDistancia.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(5, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 20)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Velocidad"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbVelocidad
        '
        Me.lbVelocidad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbVelocidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbVelocidad.Location = New System.Drawing.Point(70, 47)
        Me.lbVelocidad.Name = "lbVelocidad"
        Me.lbVelocidad.Size = New System.Drawing.Size(65, 20)
        Me.lbVelocidad.TabIndex = 7
        Me.lbVelocidad.Text = "---"
        Me.lbVelocidad.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(5, 69)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 20)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Vel. media"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbVelocidadMedia
        '
        Me.lbVelocidadMedia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbVelocidadMedia.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbVelocidadMedia.Location = New System.Drawing.Point(70, 69)
        Me.lbVelocidadMedia.Name = "lbVelocidadMedia"
        Me.lbVelocidadMedia.Size = New System.Drawing.Size(65, 20)
        Me.lbVelocidadMedia.TabIndex = 9
        Me.lbVelocidadMedia.Text = "---"
        Me.lbVelocidadMedia.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(5, 91)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 20)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Pendiente %"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbPendiente
        '
        Me.lbPendiente.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbPendiente.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPendiente.Location = New System.Drawing.Point(70, 91)
        Me.lbPendiente.Name = "lbPendiente"
        Me.lbPendiente.Size = New System.Drawing.Size(65, 20)
        Me.lbPendiente.TabIndex = 11
        Me.lbPendiente.Text = "---"
        Me.lbPendiente.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.Location = New System.Drawing.Point(185, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 18)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Plato"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbPlato
        '
        Me.lbPlato.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbPlato.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbPlato.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPlato.Location = New System.Drawing.Point(185, 21)
        Me.lbPlato.Name = "lbPlato"
        Me.lbPlato.Size = New System.Drawing.Size(37, 25)
        Me.lbPlato.TabIndex = 13
        Me.lbPlato.Text = "--"
        Me.lbPlato.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPlatoMenos
        '
        Me.btnPlatoMenos.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPlatoMenos.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPlatoMenos.Location = New System.Drawing.Point(224, 5)
        Me.btnPlatoMenos.Name = "btnPlatoMenos"
        Me.btnPlatoMenos.Size = New System.Drawing.Size(35, 40)
        Me.btnPlatoMenos.TabIndex = 14
        Me.btnPlatoMenos.Text = "-"
        Me.btnPlatoMenos.UseVisualStyleBackColor = True
        '
        'btnPlatoMas
        '
        Me.btnPlatoMas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPlatoMas.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPlatoMas.Location = New System.Drawing.Point(261, 5)
        Me.btnPlatoMas.Name = "btnPlatoMas"
        Me.btnPlatoMas.Size = New System.Drawing.Size(35, 40)
        Me.btnPlatoMas.TabIndex = 15
        Me.btnPlatoMas.Text = "+"
        Me.btnPlatoMas.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.Location = New System.Drawing.Point(185, 53)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 18)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Piñón"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbPinon
        '
        Me.lbPinon.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbPinon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbPinon.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPinon.Location = New System.Drawing.Point(185, 71)
        Me.lbPinon.Name = "lbPinon"
        Me.lbPinon.Size = New System.Drawing.Size(37, 25)
        Me.lbPinon.TabIndex = 17
        Me.lbPinon.Text = "--"
        Me.lbPinon.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPinonMenos
        '
        Me.btnPinonMenos.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPinonMenos.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPinonMenos.Location = New System.Drawing.Point(224, 55)
        Me.btnPinonMenos.Name = "btnPinonMenos"
        Me.btnPinonMenos.Size = New System.Drawing.Size(35, 40)
        Me.btnPinonMenos.TabIndex = 18
        Me.btnPinonMenos.Text = "-"
        Me.btnPinonMenos.UseVisualStyleBackColor = True
        '
        'btnPinonMas
        '
        Me.btnPinonMas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPinonMas.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPinonMas.Location = New System.Drawing.Point(261, 55)
        Me.btnPinonMas.Name = "btnPinonMas"
        Me.btnPinonMas.Size = New System.Drawing.Size(35, 40)
        Me.btnPinonMas.TabIndex = 19
        Me.btnPinonMas.Text = "+"
        Me.btnPinonMas.UseVisualStyleBackColor = True
        '
        'btnIniciar
        '
        Me.btnIniciar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIniciar.Location = New System.Drawing.Point(5, 115)
        Me.btnIniciar.Name = "btnIniciar"
        Me.btnIniciar.Size = New System.Drawing.Size(120, 40)
        Me.btnIniciar.TabIndex = 20
        Me.btnIniciar.Text = "Iniciar"
        Me.btnIniciar.UseVisualStyleBackColor = True
        '
        'btnAbortar
        '
        Me.btnAbortar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAbortar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbortar.Location = New System.Drawing.Point(175, 115)
        Me.btnAbortar.Name = "btnAbortar"
        Me.btnAbortar.Size = New System.Drawing.Size(120, 40)
        Me.btnAbortar.TabIndex = 21
        Me.btnAbortar.Text = "Abortar"
        Me.btnAbortar.UseVisualStyleBackColor = True
        '
        'CtEtapa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlMapa)
        Me.Controls.Add(Me.pnlDatos)
        Me.Name = "CtEtapa"
        Me.Size = New System.Drawing.Size(300, 300)
        Me.pnlDatos.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMapa As System.Windows.Forms.Panel
    Friend WithEvents pnlDatos As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbTiempo As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbDistancia As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbVelocidad As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbVelocidadMedia As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbPendiente As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lbPlato As System.Windows.Forms.Label
    Friend WithEvents btnPlatoMenos As System.Windows.Forms.Button
    Friend WithEvents btnPlatoMas As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lbPinon As System.Windows.Forms.Label
    Friend WithEvents btnPinonMenos As System.Windows.Forms.Button
    Friend WithEvents btnPinonMas As System.Windows.Forms.Button
    Friend WithEvents btnIniciar As System.Windows.Forms.Button
    Friend WithEvents btnAbortar As System.Windows.Forms.Button

End Class
