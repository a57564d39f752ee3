''' <summary>
''' Stress test panel: the stage shown in lbEstado, total and remaining time, and the low-cadence
''' warning in lbPedaleoMinimo. Its buttons raise Iniciar and Abortar, which FrmLibre handles.
''' </summary>
Public Class CtEsfuerzo

    Public Event Iniciar()
    Public Event Abortar()

    Private Sub btnIniciar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIniciar.Click
        RaiseEvent Iniciar()
    End Sub

    Private Sub btnAbortar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbortar.Click
        RaiseEvent Abortar()
    End Sub

End Class
