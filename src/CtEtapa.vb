''' <summary>
''' Stage panel: the route map in pnlMapa, whose Paint raises Pintar so that FrmLibre draws the
''' route; time, distance, speed, mean speed, slope and the gear. Its buttons raise Iniciar,
''' Abortar and the chainring and sprocket events.
''' </summary>
Public Class CtEtapa

    Public Event Iniciar()
    Public Event Abortar()
    Public Event Pintar(ByVal g As System.Drawing.Graphics)
    Public Event PlatoMas()
    Public Event PlatoMenos()
    Public Event PinonMas()
    Public Event PinonMenos()

    Private Sub btnIniciar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIniciar.Click
        RaiseEvent Iniciar()
    End Sub

    Private Sub btnAbortar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbortar.Click
        RaiseEvent Abortar()
    End Sub

    Private Sub pnlMapa_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlMapa.Paint
        RaiseEvent Pintar(e.Graphics)
    End Sub

    Private Sub btnPlatoMas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlatoMas.Click
        RaiseEvent PlatoMas()
    End Sub

    Private Sub btnPlatoMenos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlatoMenos.Click
        RaiseEvent PlatoMenos()
    End Sub

    Private Sub btnPinonMas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinonMas.Click
        RaiseEvent PinonMas()
    End Sub

    Private Sub btnPinonMenos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinonMenos.Click
        RaiseEvent PinonMenos()
    End Sub

End Class
