''' <summary>
''' Collects Wingate test settings into the Wingate object. Loading prefills the weight from
''' Usuario.Peso, and OK parses every box, returning OK only when all six convert. On any conversion
''' error DialogResult stays unset.
''' </summary>
Public Class FrmWinGate
    Public Wingate As New CPruebaWingate
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' A failed conversion jumps to the Catch, but fields already assigned above it keep
            ' their new values.
            Wingate.twarmup = Convert.ToInt32(txWarmUp.Text)
            Wingate.twingate = Convert.ToInt32(txWingate.Text)
            Wingate.sillin = Convert.ToInt32(txSillin.Text)
            Wingate.biela = Convert.ToInt32(txBiela.Text)
            Wingate.tpc = Convert.ToDouble(txTpc.Text)
            Wingate.peso = Convert.ToInt32(txPeso.Text)
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            Notificar("Error en los datos")
        End Try

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    Private Sub FrmWinGate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        txPeso.Text = Usuario.Peso
    End Sub

End Class
