<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtEsfuerzo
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
        Me.lbEstado = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbTtotal = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbTRestante = New System.Windows.Forms.Label()
        Me.lbPedaleoMinimo = New System.Windows.Forms.Label()
        Me.btnIniciar = New System.Windows.Forms.Button()
        Me.btnAbortar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbEstado
        '
        Me.lbEstado.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbEstado.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbEstado.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbEstado.Location = New System.Drawing.Point(5, 5)
        Me.lbEstado.Name = "lbEstado"
        Me.lbEstado.Size = New System.Drawing.Size(290, 40)
        Me.lbEstado.TabIndex = 0
        Me.lbEstado.Text = "---------------"
        Me.lbEstado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 25)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Tiempo total"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbTtotal
        '
        Me.lbTtotal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbTtotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbTtotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTtotal.Location = New System.Drawing.Point(130, 55)
        Me.lbTtotal.Name = "lbTtotal"
        Me.lbTtotal.Size = New System.Drawing.Size(165, 25)
        Me.lbTtotal.TabIndex = 2
        Me.lbTtotal.Text = "00:00:00"
        Me.lbTtotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 25)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Tiempo restante"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbTRestante
        '
        Me.lbTRestante.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbTRestante.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbTRestante.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTRestante.Location = New System.Drawing.Point(130, 85)
        Me.lbTRestante.Name = "lbTRestante"
        Me.lbTRestante.Size = New System.Drawing.Size(165, 25)
        Me.lbTRestante.TabIndex = 4
        Me.lbTRestante.Text = "00:00:00"
        Me.lbTRestante.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbPedaleoMinimo
        '
        Me.lbPedaleoMinimo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbPedaleoMinimo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPedaleoMinimo.ForeColor = System.Drawing.Color.Red
        Me.lbPedaleoMinimo.Location = New System.Drawing.Point(5, 120)
        Me.lbPedaleoMinimo.Name = "lbPedaleoMinimo"
        Me.lbPedaleoMinimo.Size = New System.Drawing.Size(290, 50)
        Me.lbPedaleoMinimo.TabIndex = 5
        Me.lbPedaleoMinimo.Text = "Pedalee por encima de 0 rpm"
        Me.lbPedaleoMinimo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnIniciar
        '
        Me.btnIniciar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIniciar.Location = New System.Drawing.Point(5, 185)
        Me.btnIniciar.Name = "btnIniciar"
        Me.btnIniciar.Size = New System.Drawing.Size(120, 50)
        Me.btnIniciar.TabIndex = 6
        Me.btnIniciar.Text = "Iniciar"
        Me.btnIniciar.UseVisualStyleBackColor = True
        '
        'btnAbortar
        '
        Me.btnAbortar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAbortar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbortar.Location = New System.Drawing.Point(175, 185)
        Me.btnAbortar.Name = "btnAbortar"
        Me.btnAbortar.Size = New System.Drawing.Size(120, 50)
        Me.btnAbortar.TabIndex = 7
        Me.btnAbortar.Text = "Abortar"
        Me.btnAbortar.UseVisualStyleBackColor = True
        '
        'CtEsfuerzo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lbEstado)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbTtotal)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbTRestante)
        Me.Controls.Add(Me.lbPedaleoMinimo)
        Me.Controls.Add(Me.btnIniciar)
        Me.Controls.Add(Me.btnAbortar)
        Me.Name = "CtEsfuerzo"
        Me.Size = New System.Drawing.Size(300, 300)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbEstado As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbTtotal As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbTRestante As System.Windows.Forms.Label
    Friend WithEvents lbPedaleoMinimo As System.Windows.Forms.Label
    Friend WithEvents btnIniciar As System.Windows.Forms.Button
    Friend WithEvents btnAbortar As System.Windows.Forms.Button

End Class
