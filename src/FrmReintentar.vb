''' <summary>
''' Shown at start when no board port was chosen; the caller reads DialogResult: Retry asks for
''' the port again, Ignore goes on with the demo board and Cancel leaves the program.
''' </summary>
Public Class FrmReintentar

    Private Sub btnReintentar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReintentar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Retry
    End Sub

    Private Sub btnDemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDemo.Click
        Me.DialogResult = Windows.Forms.DialogResult.Ignore
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
