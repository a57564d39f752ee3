''' <summary>
''' Both buttons show the same notice, telling the user to start the bicycle for changes to take
''' effect, then close the form.
''' </summary>
Public Class FrmConfig
    Private Sub btnECG_Click(sender As Object, e As EventArgs) Handles btnECG.Click
        MessageBox.Show("INICIE LA BICICLETA PARA QUE LOS CAMBIOS TENGAN EFECTO")
        Me.Close()
    End Sub

    Private Sub btnClasica_Click(sender As Object, e As EventArgs) Handles btnClasica.Click
        MessageBox.Show("INICIE LA BICICLETA PARA QUE LOS CAMBIOS TENGAN EFECTO")
        Me.Close()
    End Sub
End Class
