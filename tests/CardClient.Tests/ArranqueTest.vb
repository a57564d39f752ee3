Public Class ArranqueTest
    ''' <summary>
    ''' No board: the port dialog cancelled gives FrmReintentar, whose Ignore runs the demo board
    ''' with the emulation panel, and the live view shows the emulated rider; the stored test list
    ''' is in the Data folder.
    ''' </summary>
    <Fact>
    Public Sub SinPlacaIgnorarArrancaLaDemo()
        Dim frm As FrmLibre = ArrancarDemo(85, 130)
        Try
            Assert.IsType(Of CardCommDemo)(General.Placa)
            Assert.True(frm.pnlEmular.Visible)
            ' The stored test list is kept in the Data folder.
            Assert.True(IO.File.Exists(IO.Path.Combine("Data", "Data.xml")))
            Assert.True(Esperar(Function() frm.CtCadencia.Valor = "85" And frm.CtHeartRate.Valor = "130"))
            Assert.Equal(0, Pendientes())
        Finally
            Cerrar(frm)
        End Try
    End Sub
End Class
