<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtBicicleta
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnPendienteMenos = New System.Windows.Forms.Button()
        Me.lbPendiente = New System.Windows.Forms.Label()
        Me.btnPendienteMas = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnPlatoMenos = New System.Windows.Forms.Button()
        Me.lbPlato = New System.Windows.Forms.Label()
        Me.btnPlatoMas = New System.Windows.Forms.Button()
        Me.btnPinonMenos = New System.Windows.Forms.Button()
        Me.lbPinon = New System.Windows.Forms.Label()
        Me.btnPinonMas = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(280, 30)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "PENDIENTE"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPendienteMenos
        '
        Me.btnPendienteMenos.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnPendienteMenos.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPendienteMenos.Location = New System.Drawing.Point(10, 45)
        Me.btnPendienteMenos.Name = "btnPendienteMenos"
        Me.btnPendienteMenos.Size = New System.Drawing.Size(60, 60)
        Me.btnPendienteMenos.TabIndex = 1
        Me.btnPendienteMenos.Text = "-"
        Me.btnPendienteMenos.UseVisualStyleBackColor = True
        '
        'lbPendiente
        '
        Me.lbPendiente.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbPendiente.Font = New System.Drawing.Font("Microsoft Sans Serif", 32.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPendiente.Location = New System.Drawing.Point(75, 40)
        Me.lbPendiente.Name = "lbPendiente"
        Me.lbPendiente.Size = New System.Drawing.Size(150, 70)
        Me.lbPendiente.TabIndex = 2
        Me.lbPendiente.Text = "0.0"
        Me.lbPendiente.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPendienteMas
        '
        Me.btnPendienteMas.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnPendienteMas.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPendienteMas.Location = New System.Drawing.Point(230, 45)
        Me.btnPendienteMas.Name = "btnPendienteMas"
        Me.btnPendienteMas.Size = New System.Drawing.Size(60, 60)
        Me.btnPendienteMas.TabIndex = 3
        Me.btnPendienteMas.Text = "+"
        Me.btnPendienteMas.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(75, 110)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 22)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "%"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 145)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(135, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Plato"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(155, 145)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(135, 20)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Piñón"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPlatoMenos
        '
        Me.btnPlatoMenos.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnPlatoMenos.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPlatoMenos.Location = New System.Drawing.Point(10, 170)
        Me.btnPlatoMenos.Name = "btnPlatoMenos"
        Me.btnPlatoMenos.Size = New System.Drawing.Size(40, 45)
        Me.btnPlatoMenos.TabIndex = 7
        Me.btnPlatoMenos.Text = "-"
        Me.btnPlatoMenos.UseVisualStyleBackColor = True
        '
        'lbPlato
        '
        Me.lbPlato.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbPlato.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPlato.Location = New System.Drawing.Point(50, 170)
        Me.lbPlato.Name = "lbPlato"
        Me.lbPlato.Size = New System.Drawing.Size(55, 45)
        Me.lbPlato.TabIndex = 8
        Me.lbPlato.Text = "0"
        Me.lbPlato.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPlatoMas
        '
        Me.btnPlatoMas.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnPlatoMas.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPlatoMas.Location = New System.Drawing.Point(105, 170)
        Me.btnPlatoMas.Name = "btnPlatoMas"
        Me.btnPlatoMas.Size = New System.Drawing.Size(40, 45)
        Me.btnPlatoMas.TabIndex = 9
        Me.btnPlatoMas.Text = "+"
        Me.btnPlatoMas.UseVisualStyleBackColor = True
        '
        'btnPinonMenos
        '
        Me.btnPinonMenos.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnPinonMenos.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPinonMenos.Location = New System.Drawing.Point(155, 170)
        Me.btnPinonMenos.Name = "btnPinonMenos"
        Me.btnPinonMenos.Size = New System.Drawing.Size(40, 45)
        Me.btnPinonMenos.TabIndex = 10
        Me.btnPinonMenos.Text = "-"
        Me.btnPinonMenos.UseVisualStyleBackColor = True
        '
        'lbPinon
        '
        Me.lbPinon.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbPinon.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPinon.Location = New System.Drawing.Point(195, 170)
        Me.lbPinon.Name = "lbPinon"
        Me.lbPinon.Size = New System.Drawing.Size(55, 45)
        Me.lbPinon.TabIndex = 11
        Me.lbPinon.Text = "0"
        Me.lbPinon.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPinonMas
        '
        Me.btnPinonMas.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnPinonMas.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPinonMas.Location = New System.Drawing.Point(250, 170)
        Me.btnPinonMas.Name = "btnPinonMas"
        Me.btnPinonMas.Size = New System.Drawing.Size(40, 45)
        Me.btnPinonMas.TabIndex = 12
        Me.btnPinonMas.Text = "+"
        Me.btnPinonMas.UseVisualStyleBackColor = True
        '
        'CtBicicleta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnPinonMas)
        Me.Controls.Add(Me.lbPinon)
        Me.Controls.Add(Me.btnPinonMenos)
        Me.Controls.Add(Me.btnPlatoMas)
        Me.Controls.Add(Me.lbPlato)
        Me.Controls.Add(Me.btnPlatoMenos)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnPendienteMas)
        Me.Controls.Add(Me.lbPendiente)
        Me.Controls.Add(Me.btnPendienteMenos)
        Me.Controls.Add(Me.Label1)
        Me.Name = "CtBicicleta"
        Me.Size = New System.Drawing.Size(300, 250)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnPendienteMenos As System.Windows.Forms.Button
    Friend WithEvents lbPendiente As System.Windows.Forms.Label
    Friend WithEvents btnPendienteMas As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnPlatoMenos As System.Windows.Forms.Button
    Friend WithEvents lbPlato As System.Windows.Forms.Label
    Friend WithEvents btnPlatoMas As System.Windows.Forms.Button
    Friend WithEvents btnPinonMenos As System.Windows.Forms.Button
    Friend WithEvents lbPinon As System.Windows.Forms.Label
    Friend WithEvents btnPinonMas As System.Windows.Forms.Button
End Class
