Imports System.IO

Public Class EsfuerzoTest
    ''' <summary>
    ''' A short set-up: 1 s of warm-up at 60 W, steps of 4 s from 75 W rising by 25 W with a 1 s
    ''' ramp and a 1 s pause, the end after more than 1 s below 50 rpm, recoveries of 1 s at 40 W
    ''' and 20 W.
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
        Dim frm As FrmLibre = ArrancarDemo()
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

    ''' <summary>
    ''' The set-up's checks: Cancelar changes nothing; with a box that holds no whole number Guardar
    ''' opens no file dialog and Aceptar leaves the dialog open, both with "Error en los datos"; a
    ''' cancelled Cargar keeps the boxes; with no file the chart's title is the plain one.
    ''' </summary>
    <Fact>
    Public Sub DatosMalosNoCierranNiGuardan()
        Dim frm As FrmLibre = ArrancarDemo()
        Try
            ResponderLuego(Of FrmPruebaEsfuerzo)(Sub(f) f.btnCancelar.PerformClick())
            frm.btnEsfuerzo.PerformClick()
            Assert.True(frm.CLibre.Visible And Not frm.CEsfuerzo.Visible)
            Assert.False(General.Placa.BloquearTeclas)

            Dim avisos As New List(Of String)
            For i = 1 To 3
                Anotar(avisos)
            Next
            Dim pasos As New List(Of String)
            ResponderLuego(Of FrmPruebaEsfuerzo)(
                Sub(f)
                    Poner(f)
                    f.txTEscalon.Text = "x"
                    Dim cancelados As Integer = 0
                    Responder(Function(d) d.GetType().Name = "DialogForm", Sub(d)
                                                                             cancelados += 1
                                                                             d.CancelButton.PerformClick()
                                                                         End Sub)
                    f.btnGuardar.PerformClick()
                    pasos.Add(avisos.Count & " " & cancelados)
                    f.btnCargar.PerformClick()
                    pasos.Add(cancelados & " " & f.txTEscalon.Text & " [" & f.Nombre & "]")
                    f.btnAceptar.PerformClick()
                    f.txTEscalon.Text = "4.5"
                    f.btnAceptar.PerformClick()
                    pasos.Add(avisos.Count & " " & f.Visible & " " & f.DialogResult.ToString())
                    f.txTEscalon.Text = "4"
                    f.btnAceptar.PerformClick()
                End Sub)
            frm.btnEsfuerzo.PerformClick()
            Assert.Null(FalloRespuesta)
            Assert.Equal({"1 0", "1 x []", "3 True None"}, pasos)
            Assert.Equal(Enumerable.Repeat("Error en los datos", 3), avisos)
            Assert.True(frm.CEsfuerzo.Visible)
            Assert.Equal("Prueba de esfuerzo", frm.lbTituloGrafico.Text)
            Assert.Equal(0, Pendientes())
        Finally
            Cerrar(frm)
        End Try
    End Sub

    ''' <summary>
    ''' Abortar before the start goes back to free mode and unlocks the keys; Finalizar answered No
    ''' goes on, answered Yes jumps to recovery 1 at once; during a recovery Iniciar asks to abort,
    ''' and Yes ends the test with its CSV; Volver a Libre goes back to free mode.
    ''' </summary>
    <Fact>
    Public Sub AbortarYFinalizar()
        Dim frm As FrmLibre = ArrancarDemo()
        Try
            Dim placa As CStatus = General.Placa.GetStatus
            Dim csv As String = Path.GetFullPath("fin.csv")
            frm.CPotencia.btnConsignaMas.PerformClick()
            Assert.Equal(30, placa.consignaW)
            For i = 1 To 2
                ResponderLuego(Of FrmPruebaEsfuerzo)(
                    Sub(f)
                        Poner(f)
                        f.txTEscalon.Text = "30"
                        f.txTEnfriamiento1.Text = "30"
                        f.btnAceptar.PerformClick()
                    End Sub)
                frm.btnEsfuerzo.PerformClick()
                Assert.Null(FalloRespuesta)
                Assert.True(frm.CEsfuerzo.Visible And frm.CEsfuerzo.btnAbortar.Enabled)
                Assert.True(General.Placa.BloquearTeclas)
                If i = 1 Then
                    frm.CEsfuerzo.btnAbortar.PerformClick()
                    Assert.True(frm.CLibre.Visible And Not frm.CEsfuerzo.Visible)
                    Assert.False(General.Placa.BloquearTeclas)
                    Assert.Equal(25, placa.consignaW)
                End If
            Next

            frm.CEsfuerzo.btnIniciar.PerformClick()
            Assert.False(frm.CEsfuerzo.btnAbortar.Enabled)
            Assert.True(Esperar(Function() frm.CEsfuerzo.lbEstado.Text = "FASE 75 W", 8), "first step")
            Dim preguntas As New List(Of String)
            Responder(Of FrmSiNo)(Sub(f)
                                      preguntas.Add(f.lbPregunta.Text)
                                      f.btnNo.PerformClick()
                                  End Sub)
            frm.CEsfuerzo.btnIniciar.PerformClick()
            Esperar(Function() False, 1.5)
            Assert.Equal("FASE 75 W", frm.CEsfuerzo.lbEstado.Text)
            Responder(Of FrmSiNo)(Sub(f)
                                      preguntas.Add(f.lbPregunta.Text)
                                      f.btnSi.PerformClick()
                                  End Sub)
            frm.CEsfuerzo.btnIniciar.PerformClick()
            Assert.Equal(40, placa.consignaW)
            Assert.True(Esperar(Function() frm.CEsfuerzo.lbEstado.Text = "REC. 1: 40 W", 3), "recovery 1")

            Responder(Of FrmSiNo)(Sub(f)
                                      preguntas.Add(f.lbPregunta.Text)
                                      f.btnSi.PerformClick()
                                  End Sub)
            Responder(Of FrmNotificar)(Sub(f) f.btnSi.PerformClick())
            ResponderArchivo(csv)
            frm.CEsfuerzo.btnIniciar.PerformClick()
            Assert.True(Esperar(Function() File.Exists(csv) And Pendientes() = 0, 4), "CSV")
            Assert.Equal({"Terminar la prueba de esfuerzo", "Terminar la prueba de esfuerzo", "Abortar la prueba de esfuerzo"}, preguntas)
            Assert.Equal("Volver a Libre", frm.CEsfuerzo.btnIniciar.Text)
            frm.CEsfuerzo.btnIniciar.PerformClick()
            Assert.True(frm.CLibre.Visible)
            Assert.False(General.Placa.BloquearTeclas)
            Assert.Equal(25, placa.consignaW)
        Finally
            Cerrar(frm)
        End Try
    End Sub

    ''' <summary>
    ''' The low-cadence end: low cadence in the warm-up is not counted, a dip shorter than
    ''' TCadenciaMinima (2 s) is forgiven and its count starts again, a longer one ends the ramp.
    ''' </summary>
    <Fact>
    Public Sub CadenciaBajaSoloCuentaEnLaRampa()
        Dim frm As FrmLibre = ArrancarDemo()
        Try
            ResponderLuego(Of FrmPruebaEsfuerzo)(
                Sub(f)
                    Poner(f)
                    f.txTCalentamiento.Text = "2"
                    f.txTEscalon.Text = "30"
                    f.txTParadinya.Text = "0"
                    f.txTCadenciaMinima.Text = "2"
                    f.btnAceptar.PerformClick()
                End Sub)
            frm.btnEsfuerzo.PerformClick()
            Assert.Null(FalloRespuesta)
            Dim estados As New List(Of String)
            AddHandler frm.TimerEsfuerzo.Tick, Sub()
                                                  Dim t As String = frm.CEsfuerzo.lbEstado.Text
                                                  If estados.Count = 0 OrElse estados.Last() <> t Then estados.Add(t)
                                              End Sub
            Responder(Of FrmNotificar)(Sub(f) f.btnSi.PerformClick())
            ResponderArchivo(Path.GetFullPath("baja.csv"))
            frm.emulaCadencia.Value = 30
            frm.CEsfuerzo.btnIniciar.PerformClick()
            Assert.True(Esperar(Function() frm.CEsfuerzo.lbPedaleoMinimo.Visible, 8), "first low tick")
            frm.emulaCadencia.Value = 80
            Assert.True(Esperar(Function() Not frm.CEsfuerzo.lbPedaleoMinimo.Visible, 3), "cadence back")
            frm.emulaCadencia.Value = 30
            Assert.True(Esperar(Function() frm.CEsfuerzo.btnIniciar.Text = "Volver a Libre", 10), "end")
            Assert.Equal({"CALENTAMIENTO", "CADENCIA BAJA 1", "FASE 75 W", "CADENCIA BAJA 1", "CADENCIA BAJA 0",
                          "REC. 1: 40 W", "REC. 2: 20 W", "TERMINADO"}, estados)
            Assert.Equal(0, Pendientes())
        Finally
            Cerrar(frm)
        End Try
    End Sub
End Class
