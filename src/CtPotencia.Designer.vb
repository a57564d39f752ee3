<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtPotencia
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
        Me.lbTipo = New System.Windows.Forms.Label()
        Me.btnConsignaMenos = New System.Windows.Forms.Button()
        Me.lbValor = New System.Windows.Forms.Label()
        Me.btnConsignaMas = New System.Windows.Forms.Button()
        Me.lbUnidad = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnIncrementoMenos = New System.Windows.Forms.Button()
        Me.lbIncremento = New System.Windows.Forms.Label()
        Me.btnIncrementoMas = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbTipo
        '
        Me.lbTipo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbTipo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTipo.Location = New System.Drawing.Point(10, 5)
        Me.lbTipo.Name = "lbTipo"
        Me.lbTipo.Size = New System.Drawing.Size(280, 30)
        Me.lbTipo.TabIndex = 0
        Me.lbTipo.Text = "POTENCIA"
        Me.lbTipo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnConsignaMenos
        '
        Me.btnConsignaMenos.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnConsignaMenos.BackgroundImage = My.Resources.Resources.minus_256
        Me.btnConsignaMenos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnConsignaMenos.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConsignaMenos.Location = New System.Drawing.Point(10, 45)
        Me.btnConsignaMenos.Name = "btnConsignaMenos"
        Me.btnConsignaMenos.Size = New System.Drawing.Size(60, 60)
        Me.btnConsignaMenos.TabIndex = 1
        Me.btnConsignaMenos.Text = "-"
        Me.btnConsignaMenos.UseVisualStyleBackColor = True
        '
        'lbValor
        '
        Me.lbValor.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 32.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbValor.Location = New System.Drawing.Point(75, 40)
        Me.lbValor.Name = "lbValor"
        Me.lbValor.Size = New System.Drawing.Size(150, 70)
        Me.lbValor.TabIndex = 2
        Me.lbValor.Text = "0"
        Me.lbValor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnConsignaMas
        '
        Me.btnConsignaMas.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnConsignaMas.BackgroundImage = My.Resources.Resources.black_plus_256
        Me.btnConsignaMas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnConsignaMas.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConsignaMas.Location = New System.Drawing.Point(230, 45)
        Me.btnConsignaMas.Name = "btnConsignaMas"
        Me.btnConsignaMas.Size = New System.Drawing.Size(60, 60)
        Me.btnConsignaMas.TabIndex = 3
        Me.btnConsignaMas.Text = "+"
        Me.btnConsignaMas.UseVisualStyleBackColor = True
        '
        'lbUnidad
        '
        Me.lbUnidad.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbUnidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbUnidad.Location = New System.Drawing.Point(75, 110)
        Me.lbUnidad.Name = "lbUnidad"
        Me.lbUnidad.Size = New System.Drawing.Size(150, 22)
        Me.lbUnidad.TabIndex = 4
        Me.lbUnidad.Text = "Watt"
        Me.lbUnidad.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(75, 145)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 20)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Incremento"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnIncrementoMenos
        '
        Me.btnIncrementoMenos.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnIncrementoMenos.BackgroundImage = My.Resources.Resources.minus_256
        Me.btnIncrementoMenos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnIncrementoMenos.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIncrementoMenos.Location = New System.Drawing.Point(30, 170)
        Me.btnIncrementoMenos.Name = "btnIncrementoMenos"
        Me.btnIncrementoMenos.Size = New System.Drawing.Size(45, 45)
        Me.btnIncrementoMenos.TabIndex = 6
        Me.btnIncrementoMenos.Text = "-"
        Me.btnIncrementoMenos.UseVisualStyleBackColor = True
        '
        'lbIncremento
        '
        Me.lbIncremento.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbIncremento.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbIncremento.Location = New System.Drawing.Point(80, 170)
        Me.lbIncremento.Name = "lbIncremento"
        Me.lbIncremento.Size = New System.Drawing.Size(140, 45)
        Me.lbIncremento.TabIndex = 7
        Me.lbIncremento.Text = "0"
        Me.lbIncremento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnIncrementoMas
        '
        Me.btnIncrementoMas.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnIncrementoMas.BackgroundImage = My.Resources.Resources.black_plus_256
        Me.btnIncrementoMas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnIncrementoMas.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIncrementoMas.Location = New System.Drawing.Point(225, 170)
        Me.btnIncrementoMas.Name = "btnIncrementoMas"
        Me.btnIncrementoMas.Size = New System.Drawing.Size(45, 45)
        Me.btnIncrementoMas.TabIndex = 8
        Me.btnIncrementoMas.Text = "+"
        Me.btnIncrementoMas.UseVisualStyleBackColor = True
        '
        'CtPotencia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnIncrementoMas)
        Me.Controls.Add(Me.lbIncremento)
        Me.Controls.Add(Me.btnIncrementoMenos)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbUnidad)
        Me.Controls.Add(Me.btnConsignaMas)
        Me.Controls.Add(Me.lbValor)
        Me.Controls.Add(Me.btnConsignaMenos)
        Me.Controls.Add(Me.lbTipo)
        Me.Name = "CtPotencia"
        Me.Size = New System.Drawing.Size(300, 250)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbTipo As System.Windows.Forms.Label
    Friend WithEvents btnConsignaMenos As System.Windows.Forms.Button
    Friend WithEvents lbValor As System.Windows.Forms.Label
    Friend WithEvents btnConsignaMas As System.Windows.Forms.Button
    Friend WithEvents lbUnidad As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnIncrementoMenos As System.Windows.Forms.Button
    Friend WithEvents lbIncremento As System.Windows.Forms.Label
    Friend WithEvents btnIncrementoMas As System.Windows.Forms.Button
End Class
