<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmWorkOut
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
        Me.DtFases = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txMinutos = New System.Windows.Forms.TextBox()
        Me.MinutosMas = New System.Windows.Forms.Button()
        Me.MinutosMenos = New System.Windows.Forms.Button()
        Me.SegundosMenos = New System.Windows.Forms.Button()
        Me.SegundosMas = New System.Windows.Forms.Button()
        Me.txSegundos = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.opPotencia = New System.Windows.Forms.RadioButton()
        Me.opResistencia = New System.Windows.Forms.RadioButton()
        Me.opCardio = New System.Windows.Forms.RadioButton()
        Me.ValorMenos = New System.Windows.Forms.Button()
        Me.ValorMas = New System.Windows.Forms.Button()
        Me.txValor = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnSubir = New System.Windows.Forms.Button()
        Me.btnBajar = New System.Windows.Forms.Button()
        Me.btnNuevo = New System.Windows.Forms.Button()
        Me.btnModificar = New System.Windows.Forms.Button()
        Me.btnBorrar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.btnGuardar = New System.Windows.Forms.Button()
        Me.btnCargar = New System.Windows.Forms.Button()
        Me.DlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.DlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.btnDuplicar = New System.Windows.Forms.Button()
        Me.opPendiente = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        CType(Me.DtFases, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DtFases
        '
        Me.DtFases.AllowUserToAddRows = False
        Me.DtFases.AllowUserToDeleteRows = False
        Me.DtFases.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DtFases.Location = New System.Drawing.Point(12, 76)
        Me.DtFases.Name = "DtFases"
        Me.DtFases.ReadOnly = True
        Me.DtFases.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DtFases.Size = New System.Drawing.Size(421, 315)
        Me.DtFases.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(451, 76)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Minutos"
        '
        'txMinutos
        '
        Me.txMinutos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txMinutos.Location = New System.Drawing.Point(542, 73)
        Me.txMinutos.Name = "txMinutos"
        Me.txMinutos.Size = New System.Drawing.Size(57, 26)
        Me.txMinutos.TabIndex = 3
        '
        'MinutosMas
        '
        Me.MinutosMas.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinutosMas.Location = New System.Drawing.Point(605, 73)
        Me.MinutosMas.Name = "MinutosMas"
        Me.MinutosMas.Size = New System.Drawing.Size(53, 26)
        Me.MinutosMas.TabIndex = 4
        Me.MinutosMas.Text = "+"
        Me.MinutosMas.UseVisualStyleBackColor = True
        '
        'MinutosMenos
        '
        Me.MinutosMenos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinutosMenos.Location = New System.Drawing.Point(664, 73)
        Me.MinutosMenos.Name = "MinutosMenos"
        Me.MinutosMenos.Size = New System.Drawing.Size(53, 26)
        Me.MinutosMenos.TabIndex = 5
        Me.MinutosMenos.Text = "-"
        Me.MinutosMenos.UseVisualStyleBackColor = True
        '
        'SegundosMenos
        '
        Me.SegundosMenos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SegundosMenos.Location = New System.Drawing.Point(664, 105)
        Me.SegundosMenos.Name = "SegundosMenos"
        Me.SegundosMenos.Size = New System.Drawing.Size(53, 26)
        Me.SegundosMenos.TabIndex = 9
        Me.SegundosMenos.Text = "-"
        Me.SegundosMenos.UseVisualStyleBackColor = True
        '
        'SegundosMas
        '
        Me.SegundosMas.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SegundosMas.Location = New System.Drawing.Point(605, 105)
        Me.SegundosMas.Name = "SegundosMas"
        Me.SegundosMas.Size = New System.Drawing.Size(53, 26)
        Me.SegundosMas.TabIndex = 8
        Me.SegundosMas.Text = "+"
        Me.SegundosMas.UseVisualStyleBackColor = True
        '
        'txSegundos
        '
        Me.txSegundos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSegundos.Location = New System.Drawing.Point(542, 105)
        Me.txSegundos.Name = "txSegundos"
        Me.txSegundos.Size = New System.Drawing.Size(57, 26)
        Me.txSegundos.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(451, 108)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 20)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Segundos"
        '
        'opPotencia
        '
        Me.opPotencia.AutoSize = True
        Me.opPotencia.Checked = True
        Me.opPotencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opPotencia.Location = New System.Drawing.Point(487, 137)
        Me.opPotencia.Name = "opPotencia"
        Me.opPotencia.Size = New System.Drawing.Size(89, 24)
        Me.opPotencia.TabIndex = 10
        Me.opPotencia.TabStop = True
        Me.opPotencia.Text = "Potencia"
        Me.opPotencia.UseVisualStyleBackColor = True
        '
        'opResistencia
        '
        Me.opResistencia.AutoSize = True
        Me.opResistencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opResistencia.Location = New System.Drawing.Point(487, 167)
        Me.opResistencia.Name = "opResistencia"
        Me.opResistencia.Size = New System.Drawing.Size(51, 24)
        Me.opResistencia.TabIndex = 11
        Me.opResistencia.Text = "Par"
        Me.opResistencia.UseVisualStyleBackColor = True
        '
        'opCardio
        '
        Me.opCardio.AutoSize = True
        Me.opCardio.Enabled = False
        Me.opCardio.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opCardio.Location = New System.Drawing.Point(605, 167)
        Me.opCardio.Name = "opCardio"
        Me.opCardio.Size = New System.Drawing.Size(73, 24)
        Me.opCardio.TabIndex = 12
        Me.opCardio.Text = "Cardio"
        Me.opCardio.UseVisualStyleBackColor = True
        '
        'ValorMenos
        '
        Me.ValorMenos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValorMenos.Location = New System.Drawing.Point(664, 227)
        Me.ValorMenos.Name = "ValorMenos"
        Me.ValorMenos.Size = New System.Drawing.Size(53, 26)
        Me.ValorMenos.TabIndex = 16
        Me.ValorMenos.Text = "-"
        Me.ValorMenos.UseVisualStyleBackColor = True
        '
        'ValorMas
        '
        Me.ValorMas.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValorMas.Location = New System.Drawing.Point(605, 227)
        Me.ValorMas.Name = "ValorMas"
        Me.ValorMas.Size = New System.Drawing.Size(53, 26)
        Me.ValorMas.TabIndex = 15
        Me.ValorMas.Text = "+"
        Me.ValorMas.UseVisualStyleBackColor = True
        '
        'txValor
        '
        Me.txValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txValor.Location = New System.Drawing.Point(542, 227)
        Me.txValor.Name = "txValor"
        Me.txValor.Size = New System.Drawing.Size(57, 26)
        Me.txValor.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(451, 230)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 20)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Valor"
        '
        'btnSubir
        '
        Me.btnSubir.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSubir.Location = New System.Drawing.Point(12, 397)
        Me.btnSubir.Name = "btnSubir"
        Me.btnSubir.Size = New System.Drawing.Size(77, 33)
        Me.btnSubir.TabIndex = 17
        Me.btnSubir.Text = "Subir"
        Me.btnSubir.UseVisualStyleBackColor = True
        '
        'btnBajar
        '
        Me.btnBajar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBajar.Location = New System.Drawing.Point(95, 397)
        Me.btnBajar.Name = "btnBajar"
        Me.btnBajar.Size = New System.Drawing.Size(77, 33)
        Me.btnBajar.TabIndex = 18
        Me.btnBajar.Text = "Bajar"
        Me.btnBajar.UseVisualStyleBackColor = True
        '
        'btnNuevo
        '
        Me.btnNuevo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNuevo.Location = New System.Drawing.Point(455, 275)
        Me.btnNuevo.Name = "btnNuevo"
        Me.btnNuevo.Size = New System.Drawing.Size(77, 33)
        Me.btnNuevo.TabIndex = 19
        Me.btnNuevo.Text = "Nuevo"
        Me.btnNuevo.UseVisualStyleBackColor = True
        '
        'btnModificar
        '
        Me.btnModificar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModificar.Location = New System.Drawing.Point(542, 275)
        Me.btnModificar.Name = "btnModificar"
        Me.btnModificar.Size = New System.Drawing.Size(92, 33)
        Me.btnModificar.TabIndex = 20
        Me.btnModificar.Text = "Modificar"
        Me.btnModificar.UseVisualStyleBackColor = True
        '
        'btnBorrar
        '
        Me.btnBorrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorrar.Location = New System.Drawing.Point(640, 275)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(77, 33)
        Me.btnBorrar.TabIndex = 21
        Me.btnBorrar.Text = "Borrar"
        Me.btnBorrar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.Location = New System.Drawing.Point(616, 397)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(99, 33)
        Me.btnCancelar.TabIndex = 22
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'btnAceptar
        '
        Me.btnAceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAceptar.Location = New System.Drawing.Point(511, 397)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(99, 33)
        Me.btnAceptar.TabIndex = 23
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'btnGuardar
        '
        Me.btnGuardar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGuardar.Location = New System.Drawing.Point(112, 12)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(131, 33)
        Me.btnGuardar.TabIndex = 24
        Me.btnGuardar.Text = "Guardar como"
        Me.btnGuardar.UseVisualStyleBackColor = True
        '
        'btnCargar
        '
        Me.btnCargar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCargar.Location = New System.Drawing.Point(12, 12)
        Me.btnCargar.Name = "btnCargar"
        Me.btnCargar.Size = New System.Drawing.Size(94, 33)
        Me.btnCargar.TabIndex = 25
        Me.btnCargar.Text = "Cargar"
        Me.btnCargar.UseVisualStyleBackColor = True
        '
        'DlgOpen
        '
        Me.DlgOpen.FileName = "OpenFileDialog1"
        '
        'btnDuplicar
        '
        Me.btnDuplicar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDuplicar.Location = New System.Drawing.Point(455, 314)
        Me.btnDuplicar.Name = "btnDuplicar"
        Me.btnDuplicar.Size = New System.Drawing.Size(77, 33)
        Me.btnDuplicar.TabIndex = 26
        Me.btnDuplicar.Text = "Duplicar"
        Me.btnDuplicar.UseVisualStyleBackColor = True
        '
        'opPendiente
        '
        Me.opPendiente.AutoSize = True
        Me.opPendiente.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opPendiente.Location = New System.Drawing.Point(605, 137)
        Me.opPendiente.Name = "opPendiente"
        Me.opPendiente.Size = New System.Drawing.Size(99, 24)
        Me.opPendiente.TabIndex = 27
        Me.opPendiente.Text = "Pendiente"
        Me.opPendiente.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(452, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(193, 13)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "Valores de pendiente en decimas de %."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(452, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(204, 13)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "Ej: Un valor de 15 corresponde a un 1.5%"
        '
        'FrmWorkOut
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(727, 442)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.opPendiente)
        Me.Controls.Add(Me.btnDuplicar)
        Me.Controls.Add(Me.btnCargar)
        Me.Controls.Add(Me.btnGuardar)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnBorrar)
        Me.Controls.Add(Me.btnModificar)
        Me.Controls.Add(Me.btnNuevo)
        Me.Controls.Add(Me.btnBajar)
        Me.Controls.Add(Me.btnSubir)
        Me.Controls.Add(Me.ValorMenos)
        Me.Controls.Add(Me.ValorMas)
        Me.Controls.Add(Me.txValor)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.opCardio)
        Me.Controls.Add(Me.opResistencia)
        Me.Controls.Add(Me.opPotencia)
        Me.Controls.Add(Me.SegundosMenos)
        Me.Controls.Add(Me.SegundosMas)
        Me.Controls.Add(Me.txSegundos)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.MinutosMenos)
        Me.Controls.Add(Me.MinutosMas)
        Me.Controls.Add(Me.txMinutos)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DtFases)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmWorkOut"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuración del workout"
        CType(Me.DtFases, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DtFases As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txMinutos As System.Windows.Forms.TextBox
    Friend WithEvents MinutosMas As System.Windows.Forms.Button
    Friend WithEvents MinutosMenos As System.Windows.Forms.Button
    Friend WithEvents SegundosMenos As System.Windows.Forms.Button
    Friend WithEvents SegundosMas As System.Windows.Forms.Button
    Friend WithEvents txSegundos As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents opPotencia As System.Windows.Forms.RadioButton
    Friend WithEvents opResistencia As System.Windows.Forms.RadioButton
    Friend WithEvents opCardio As System.Windows.Forms.RadioButton
    Friend WithEvents ValorMenos As System.Windows.Forms.Button
    Friend WithEvents ValorMas As System.Windows.Forms.Button
    Friend WithEvents txValor As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnSubir As System.Windows.Forms.Button
    Friend WithEvents btnBajar As System.Windows.Forms.Button
    Friend WithEvents btnNuevo As System.Windows.Forms.Button
    Friend WithEvents btnModificar As System.Windows.Forms.Button
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents btnGuardar As System.Windows.Forms.Button
    Friend WithEvents btnCargar As System.Windows.Forms.Button
    Friend WithEvents DlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents DlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnDuplicar As System.Windows.Forms.Button
    Friend WithEvents opPendiente As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
