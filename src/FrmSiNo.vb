''' <summary>
''' Yes/No dialog: each button sets the matching DialogResult, which closes the form when it is
''' shown modally.
''' </summary>
Public Class FrmSiNo

    Private Sub btnSi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSi.Click
        Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
    End Sub
End Class
