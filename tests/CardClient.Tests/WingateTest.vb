Imports System.IO

''' <summary>
''' The Wingate test (job 19) on the demo board, whose pedal pulses log the samples.
''' </summary>
Public Class WingateTest
    ''' <summary>
    ''' Set-up, warm-up (0 min), "stop pedalling" held while the rider pedals, the brake's torque
    ''' from weight and percentage, the sprint recorded from the board's samples (those before the
    ''' sprint left out), the end: the notice, the CSV, and back to the free ride.
    ''' </summary>
    <Fact>
    Public Sub WingateCompleto()
        Dim frm As FrmLibre = ArrancarDemo(80)
        Try
            Assert.True(Esperar(Function() frm.CtCadencia.Valor = "80"))
            Dim csv As String = Path.Combine(Environment.CurrentDirectory, "wingate.csv")
            Dim peso As Integer
            Responder(Of FrmWinGate)(Sub(f)
                                         f.txWarmUp.Text = "0"
                                         f.txWingate.Text = "2"
                                         f.txTpc.Text = (7.5).ToString()
                                         peso = f.txPeso.Text
                                         f.btnOK.PerformClick()
                                     End Sub)
            frm.btnWingate.PerformClick()
            Assert.True(frm.CWingate.Visible)
            Assert.False(frm.CLibre.Visible)

            frm.CWingate.btnIniciar.PerformClick()
            Assert.True(Esperar(Function() frm.CWingate.lbEstado.Text = "Deje de pedalear", 3))
            Esperar(Function() False, 1)
            Assert.Equal("Deje de pedalear", frm.CWingate.lbEstado.Text)

            frm.emulaCadencia.Value = 0
            Assert.True(Esperar(Function() frm.CWingate.lbEstado.Text = "PEDALEA!!!", 5))
            Assert.Equal(peso * 7.5 * 0.0911056, Placa.GetStatus.consignaP, 6)

            frm.emulaCadencia.Value = 110
            Assert.True(Esperar(Function() frm.CWingate.lbEstado.Text = "WINGATE", 3))
            frm.emulaHeart.Value = 150

            Responder(Of FrmNotificar)(Sub(f) f.btnSi.PerformClick())
            ResponderArchivo(csv)
            Assert.True(Esperar(Function() File.Exists(csv), 10), "no CSV")
            Assert.Equal("FINALIZADO", frm.CWingate.lbEstado.Text)
            Dim filas = File.ReadAllLines(csv).Skip(1).Select(Function(l) l.Split(","c).Select(Function(v) Val(v)).ToArray()).ToList()
            ' Only the sprint's samples: 110 rpm over the 2 s, none of the 80 rpm from before.
            Assert.True(filas.Count > 5, filas.Count.ToString())
            Assert.All(filas, Sub(v) Assert.Equal(110.0, v(5)))
            Assert.All(filas, Sub(v) Assert.True(v(3) > 100, v(3).ToString()))
            Assert.InRange(filas.Last()(0) * 60, 1, 3)

            frm.CWingate.btnIniciar.PerformClick()
            Assert.True(frm.CLibre.Visible)
            Assert.False(frm.CWingate.Visible)
            Assert.Equal(0, Pendientes())
        Finally
            Cerrar(frm)
        End Try
    End Sub

    ''' <summary>
    ''' Set-up with a field that is not a number: "Error en los datos" and the dialog stays open;
    ''' Cancel leaves the free ride. Abort before the start goes back. A warm-up of 1 minute holds,
    ''' counted from Iniciar;
    ''' Finish answered No goes on, answered Yes goes back without a CSV.
    ''' </summary>
    <Fact>
    Public Sub DatosErroneosAbortarYFinalizar()
        Dim frm As FrmLibre = ArrancarDemo(80)
        Try
            Assert.True(Esperar(Function() frm.CtCadencia.Valor = "80"))
            Dim aviso As String = Nothing
            Dim abierto As Boolean = False
            ' Mono's timers do not tick again inside their own handler, so the click that opens the
            ' notice runs after the answer.
            Responder(Of FrmWinGate)(Sub(f)
                                         f.txWarmUp.Text = "x"
                                         f.BeginInvoke(New Action(AddressOf f.btnOK.PerformClick))
                                     End Sub)
            Responder(Of FrmNotificar)(Sub(f)
                                           aviso = f.lbPregunta.Text
                                           f.btnSi.PerformClick()
                                           Responder(Of FrmWinGate)(Sub(w)
                                                                        abierto = True
                                                                        w.btnCancel.PerformClick()
                                                                    End Sub)
                                       End Sub)
            frm.btnWingate.PerformClick()
            Assert.Equal("Error en los datos", aviso)
            Assert.True(abierto)
            Assert.True(frm.CLibre.Visible)
            Assert.False(frm.CWingate.Visible)

            Responder(Of FrmWinGate)(Sub(f) f.btnOK.PerformClick())
            frm.btnWingate.PerformClick()
            Assert.True(frm.CWingate.Visible)
            frm.CWingate.btnAbortar.PerformClick()
            Assert.True(frm.CLibre.Visible)
            Assert.False(frm.CWingate.Visible)

            Responder(Of FrmWinGate)(Sub(f)
                                         f.txWarmUp.Text = "1"
                                         f.btnOK.PerformClick()
                                     End Sub)
            frm.btnWingate.PerformClick()
            ' The warm-up counts from Iniciar, not from the set-up dialog.
            Esperar(Function() False, 3)
            frm.CWingate.btnIniciar.PerformClick()
            Assert.True(Esperar(Function() frm.CWingate.lbEstado.Text = "Calentamiento", 3))
            Esperar(Function() False, 1.5)
            Assert.Equal("Calentamiento", frm.CWingate.lbEstado.Text)
            Assert.Matches("00:00:5[6-9]", frm.CWingate.lbTRestante.Text)
            Responder(Of FrmSiNo)(Sub(f) f.btnNo.PerformClick())
            frm.CWingate.btnIniciar.PerformClick()
            Assert.True(frm.CWingate.Visible)
            Assert.True(frm.TimerWingate.Enabled)
            Responder(Of FrmSiNo)(Sub(f) f.btnSi.PerformClick())
            frm.CWingate.btnIniciar.PerformClick()
            Assert.True(frm.CLibre.Visible)
            Assert.False(frm.TimerWingate.Enabled)
            Assert.Equal(0, Pendientes())
        Finally
            Cerrar(frm)
        End Try
    End Sub
End Class
