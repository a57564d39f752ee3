<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtElement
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
        Me.lbTitulo = New System.Windows.Forms.Label()
        Me.lbValor = New System.Windows.Forms.Label()
        Me.lbMedida = New System.Windows.Forms.Label()
        Me.lbMedia = New System.Windows.Forms.Label()
        Me.lbMaximo = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lbTitulo
        '
        Me.lbTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTitulo.Location = New System.Drawing.Point(3, 3)
        Me.lbTitulo.Name = "lbTitulo"
        Me.lbTitulo.Size = New System.Drawing.Size(192, 20)
        Me.lbTitulo.TabIndex = 0
        Me.lbTitulo.Text = "Titulo"
        '
        'lbValor
        '
        Me.lbValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbValor.Location = New System.Drawing.Point(3, 25)
        Me.lbValor.Name = "lbValor"
        Me.lbValor.Size = New System.Drawing.Size(135, 55)
        Me.lbValor.TabIndex = 1
        Me.lbValor.Text = "0"
        Me.lbValor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbMedida
        '
        Me.lbMedida.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMedida.Location = New System.Drawing.Point(140, 52)
        Me.lbMedida.Name = "lbMedida"
        Me.lbMedida.Size = New System.Drawing.Size(55, 20)
        Me.lbMedida.TabIndex = 2
        Me.lbMedida.Text = "ud"
        '
        'lbMedia
        '
        Me.lbMedia.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMedia.Location = New System.Drawing.Point(3, 88)
        Me.lbMedia.Name = "lbMedia"
        Me.lbMedia.Size = New System.Drawing.Size(94, 25)
        Me.lbMedia.TabIndex = 3
        Me.lbMedia.Text = "Med: 0"
        Me.lbMedia.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbMaximo
        '
        Me.lbMaximo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMaximo.Location = New System.Drawing.Point(100, 88)
        Me.lbMaximo.Name = "lbMaximo"
        Me.lbMaximo.Size = New System.Drawing.Size(95, 25)
        Me.lbMaximo.TabIndex = 4
        Me.lbMaximo.Text = "Max: 0"
        Me.lbMaximo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CtElement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.lbMaximo)
        Me.Controls.Add(Me.lbMedia)
        Me.Controls.Add(Me.lbMedida)
        Me.Controls.Add(Me.lbValor)
        Me.Controls.Add(Me.lbTitulo)
        Me.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Name = "CtElement"
        Me.Size = New System.Drawing.Size(200, 120)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbTitulo As System.Windows.Forms.Label
    Friend WithEvents lbValor As System.Windows.Forms.Label
    Friend WithEvents lbMedida As System.Windows.Forms.Label
    Friend WithEvents lbMedia As System.Windows.Forms.Label
    Friend WithEvents lbMaximo As System.Windows.Forms.Label
End Class
