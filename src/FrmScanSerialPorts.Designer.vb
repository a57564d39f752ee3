<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmScanSerialPorts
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
        Me.lbConectando = New System.Windows.Forms.Label()
        Me.lbComMirado = New System.Windows.Forms.Label()
        Me.btnScanear = New System.Windows.Forms.Button()
        Me.cmbComs = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbConectando
        '
        Me.lbConectando.AutoSize = True
        Me.lbConectando.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbConectando.Location = New System.Drawing.Point(12, 234)
        Me.lbConectando.Name = "lbConectando"
        Me.lbConectando.Size = New System.Drawing.Size(395, 36)
        Me.lbConectando.TabIndex = 1
        Me.lbConectando.Text = "Conectando con Lorviro..."
        Me.lbConectando.Visible = False
        '
        'lbComMirado
        '
        Me.lbComMirado.AutoSize = True
        Me.lbComMirado.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbComMirado.Location = New System.Drawing.Point(12, 293)
        Me.lbComMirado.Name = "lbComMirado"
        Me.lbComMirado.Size = New System.Drawing.Size(39, 36)
        Me.lbComMirado.TabIndex = 2
        Me.lbComMirado.Text = "..."
        '
        'btnScanear
        '
        Me.btnScanear.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnScanear.Location = New System.Drawing.Point(18, 13)
        Me.btnScanear.Name = "btnScanear"
        Me.btnScanear.Size = New System.Drawing.Size(154, 55)
        Me.btnScanear.TabIndex = 3
        Me.btnScanear.Text = "Scan"
        Me.btnScanear.UseVisualStyleBackColor = True
        Me.btnScanear.Visible = True
        '
        'cmbComs
        '
        Me.cmbComs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbComs.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbComs.FormattingEnabled = True
        Me.cmbComs.Location = New System.Drawing.Point(193, 82)
        Me.cmbComs.Name = "cmbComs"
        Me.cmbComs.Size = New System.Drawing.Size(160, 41)
        Me.cmbComs.TabIndex = 4
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(18, 74)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(154, 55)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Conectar"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(18, 135)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(154, 55)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "Demo"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'FrmScanSerialPorts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(694, 356)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmbComs)
        Me.Controls.Add(Me.btnScanear)
        Me.Controls.Add(Me.lbComMirado)
        Me.Controls.Add(Me.lbConectando)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmScanSerialPorts"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Conectando con Lorviro W1"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbConectando As System.Windows.Forms.Label
    Friend WithEvents lbComMirado As System.Windows.Forms.Label
    Friend WithEvents btnScanear As System.Windows.Forms.Button
    Friend WithEvents cmbComs As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
