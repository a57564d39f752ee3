Imports System.IO

Public Class EsfuerzoTest
    ''' <summary>
    ''' A short set-up: 1 s of warm-up at 60 W, steps of 4 s from 75 W rising by 25 W with a 1 s
    ''' ramp and a 1 s pause, the end after 2 s below 50 rpm, recoveries of 1 s at 40 W and 20 W.
    ''' </summary>
    Private Sub Poner(f As FrmPruebaEsfuerzo)
        f.txTCalentamiento.Text = "1"
        f.txPCalentamiento.Text = "60"
        f.txPPrimerEscalon.Text = "50"
        f.txPEscalon.Text = "25"
        f.txTEscalon.Text = "4"
        f.txTTransicion.Text = "1"
        f.txTParadinya.Text = "1"
        f.txPotMaxima.Text = "100"
        f.txCadenciaMinima.Text = "50"
        f.txTCadenciaMinima.Text = "1"
        f.txTEnfriamiento1.Text = "1"
        f.txPEnfriamiento1.Text = "40"
        f.txTEnfriamiento2.Text = "1"
        f.txPEnfriamiento2.Text = "20"
    End Sub

    ''' <summary>
    ''' The stress test job: the set-up saved as .crdes and loaded again, then the run: warm-up, the
    ''' first step, its pause, the second step, the end when the cadence stays low, the two
    ''' recoveries and the CSV; Volver a Libre goes back to free mode.
    ''' </summary>
    <Fact>
    Public Sub PruebaGuardadaCargadaYCorrida()
        Dim frm As FrmLibre = ArrancarDemo(80, 120)
        Try
            Dim prueba As String = Path.GetFullPath("prueba.crdes")
            Dim csv As String = Path.GetFullPath("prueba.csv")
            Dim cargado As String = ""
            ResponderLuego(Of FrmPruebaEsfuerzo)(
                Sub(f)
                    Poner(f)
                    ResponderArchivo(prueba)
                    f.btnGuardar.PerformClick()
                    f.txTEscalon.Text = "60"
                    ResponderArchivo(prueba)
                    f.btnCargar.PerformClick()
                    cargado = f.txTEscalon.Text
                    f.btnAceptar.PerformClick()
                End Sub)
            frm.btnEsfuerzo.PerformClick()
            Assert.Null(FalloRespuesta)
            Assert.True(File.Exists(prueba))
            Assert.Equal("4", cargado)
            Assert.True(frm.CEsfuerzo.Visible)
            Assert.EndsWith("prueba", frm.lbTituloGrafico.Text)

            Responder(Of FrmNotificar)(Sub(f) f.btnSi.PerformClick())
            ResponderArchivo(csv)
            Dim placa As CStatus = General.Placa.GetStatus
            frm.CEsfuerzo.btnIniciar.PerformClick()
            Assert.Equal(60, placa.consignaW)
            Assert.True(General.Placa.BloquearTeclas)
            Assert.True(Esperar(Function() placa.consignaW = 75 And frm.CEsfuerzo.lbEstado.Text = "FASE 75 W", 8), "first step")
            Assert.True(Esperar(Function() placa.consignaW = 1, 8), "pause")
            Assert.True(Esperar(Function() placa.consignaW = 100 And frm.CEsfuerzo.lbEstado.Text = "FASE 100 W", 8), "second step")
            frm.emulaCadencia.Value = 30
            Assert.True(Esperar(Function() frm.CEsfuerzo.lbPedaleoMinimo.Visible, 3), "low cadence warning")
            Assert.True(Esperar(Function() placa.consignaW = 40 And frm.CEsfuerzo.lbEstado.Text = "REC. 1: 40 W", 4), "recovery 1")
            Assert.True(Esperar(Function() placa.consignaW = 20 And frm.CEsfuerzo.lbEstado.Text = "REC. 2: 20 W", 4), "recovery 2")
            Assert.True(Esperar(Function() frm.CEsfuerzo.btnIniciar.Text = "Volver a Libre", 4), "end")
            Dim vatios = File.ReadAllLines(csv).Skip(1).Select(Function(l) l.Split(","c)(3).Trim()).ToList()
            Assert.Contains("60", vatios)
            Assert.Contains("100", vatios)
            Assert.Contains("40", vatios)
            Assert.Contains("20", vatios)

            frm.CEsfuerzo.btnIniciar.PerformClick()
            Assert.True(frm.CLibre.Visible)
            Assert.False(General.Placa.BloquearTeclas)
            Assert.Equal(0, Pendientes())
        Finally
            Cerrar(frm)
        End Try
    End Sub
End Class
