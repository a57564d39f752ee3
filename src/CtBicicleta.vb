''' <summary>
''' Panel of the slope mode: the target slope and the gear (chainring and sprocket), each with a
''' plus and a minus button. The buttons only raise their events; the caller writes what the board
''' reports into lbPendiente, lbPlato and lbPinon.
''' </summary>
Public Class CtBicicleta

    Public Event IncPendiente()
    Public Event DecPendiente()
    Public Event IncPlato()
    Public Event DecPlato()
    Public Event IncPinon()
    Public Event DecPinon()

    Private Sub btnPendienteMas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPendienteMas.Click
        RaiseEvent IncPendiente()
    End Sub

    Private Sub btnPendienteMenos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPendienteMenos.Click
        RaiseEvent DecPendiente()
    End Sub

    Private Sub btnPlatoMas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlatoMas.Click
        RaiseEvent IncPlato()
    End Sub

    Private Sub btnPlatoMenos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlatoMenos.Click
        RaiseEvent DecPlato()
    End Sub

    Private Sub btnPinonMas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinonMas.Click
        RaiseEvent IncPinon()
    End Sub

    Private Sub btnPinonMenos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinonMenos.Click
        RaiseEvent DecPinon()
    End Sub
End Class
