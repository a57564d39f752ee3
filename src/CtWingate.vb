''' <summary>
''' Wingate test panel: the stage shown in lbEstado and the remaining time. btnIniciar raises
''' Iniciar and btnAbortar raises Abortar, which FrmLibre handles.
''' </summary>
Public Class CtWingate

    Public Event Iniciar()
    Public Event Abortar()

    Private Sub btnIniciar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIniciar.Click
        RaiseEvent Iniciar()
    End Sub

    Private Sub btnAbortar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbortar.Click
        RaiseEvent Abortar()
    End Sub

End Class
