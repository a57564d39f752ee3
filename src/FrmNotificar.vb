''' <summary>
''' Dialog whose Si button closes it, returning OK to the caller.
''' </summary>
Public Class FrmNotificar
    Private Sub btnSi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSi.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
