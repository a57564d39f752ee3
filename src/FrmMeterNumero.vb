''' <summary>
''' Integer-entry dialog: the caller presets Valor, Load shows it, and Aceptar parses the text back
''' into Valor and closes with OK.
''' </summary>
Public Class FrmMeterNumero
    Public Valor As Integer

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Try
            ' Bad or overflowing text throws before assigning, leaving Valor unchanged and the
            ' dialog open.
            Valor = Convert.ToInt32(txValor.Text)

            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            Notificar("Error en los datos")
        End Try
    End Sub

    Private Sub FrmMeterNumero_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txValor.Text = Valor
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
