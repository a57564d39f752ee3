' Runs the form's test modes, each driven by its own timer tick that reads Status and sends power,
' slope, PWM or torque to Placa: a stepped ramp test kept in PEsfuerzo, a GPX route stage kept in
' PEtapa, a Wingate sprint kept in Wingate, and free recording with laps. Progress in each mode is
' a string state advanced at most once or a few steps per tick, with TRestante or timestamps
' counting down each phase. The stage and Wingate buttons only start when Modo is "NORMAL"; they
' set Modo, hide the other panels and call InhibirBotones. Normal completions call
' CongelarResultados before GuardarCsvActual and notify the user, while aborts and confirmed early
' stops just call ResetModoNormal without saving. TbDatos, TbLaps, RcLap and the lap accumulators
' are shared with the chart and lap code.
Partial Public Class FrmLibre
    Inherits System.Windows.Forms.Form




    ''' <summary>
    ''' Runs once per tick. A low-cadence check during the ramp comes first, then either the
    ''' end-of-test handling or one step of the state machine. ValorForzado keeps the low-cadence
    ''' warning on lbEstado from being overwritten later in the same tick.
    ''' </summary>
    Private Sub TimerEsfuerzo_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerEsfuerzo.Tick

        CEsfuerzo.lbTtotal.Text = ToHora(DateTime.Now.Subtract(TInicio).TotalSeconds)

        Dim ValorForzado As Boolean = False

        ' Cadence must stay below CadenciaMinima for consecutive ramp ticks; one tick at or above
        ' it resets TCadenciaPoca to 0. For example, with TCadenciaMinima = 5 the label counts 4,
        ' 3, 2, 1, 0, -1, and on the sixth tick the test drops to recovery 1.
        If Status.cadence < PEsfuerzo.CadenciaMinima And PEsfuerzo.Estado = "ESFUERZO_RAMPA" Then
            CEsfuerzo.lbPedaleoMinimo.Visible = True
            PEsfuerzo.TCadenciaPoca += 1
            CEsfuerzo.lbEstado.Text = "CADENCIA BAJA " & PEsfuerzo.TCadenciaMinima - PEsfuerzo.TCadenciaPoca
            ValorForzado = True
            If PEsfuerzo.TCadenciaPoca > PEsfuerzo.TCadenciaMinima Then
                PEsfuerzo.Estado = "RECUPERACION1"
                CEsfuerzo.lbEstado.Text = "REC. 1: " & PEsfuerzo.PEnfriamiento1 & " W"
                Placa.SetPot(PEsfuerzo.PEnfriamiento1)
                PEsfuerzo.TRestante = PEsfuerzo.TEnfriamiento1

                ' Leaving here skips the state machine and the remaining-time label, so recovery 1
                ' starts counting on the next tick.
                Exit Sub
            End If

        Else
            CEsfuerzo.lbPedaleoMinimo.Visible = False
            PEsfuerzo.TCadenciaPoca = 0
        End If

        ' The first request to finish jumps to recovery 1 from any other state. A request during
        ' either recovery phase ends the test at once, with power 1 and the timer stopped.
        If PEsfuerzo.Terminar Then
            If PEsfuerzo.Estado <> "RECUPERACION1" And PEsfuerzo.Estado <> "RECUPERACION2" Then
                PEsfuerzo.Estado = "RECUPERACION1"
                CEsfuerzo.lbEstado.Text = "REC. 1: " & PEsfuerzo.PEnfriamiento1 & " W"
                Placa.SetPot(PEsfuerzo.PEnfriamiento1)
                PEsfuerzo.TRestante = PEsfuerzo.TEnfriamiento1
            Else
                PEsfuerzo.Estado = "TERMINADO"
                Placa.SetPot(1)
                CEsfuerzo.lbEstado.Text = "TERMINADO"
                TimerEsfuerzo.Enabled = False

                Notificar("Prueba de esfuerzo terminada")
                CongelarResultados()
                GuardarCsvActual()
                CEsfuerzo.btnIniciar.Text = "Volver a Libre"
                ' The state passes through "TERMINADO" and ends as "FINTODO"; no Case below
                ' matches "FINTODO".
                PEsfuerzo.Estado = "FINTODO"
            End If
        Else
            Select Case PEsfuerzo.Estado
                Case "CALENTAMIENTO"
                    ' When warm-up ends, the ramp starts at PPrimerEscalon and climbs toward
                    ' PPrimerEscalon + PEscalon. No power is sent on this tick; the ramp case
                    ' sends it on the next one. TRestante is set to TEscalon - 1 because this tick
                    ' already counts as one second of the step.
                    If PEsfuerzo.TRestante <= 0 Then

                        PEsfuerzo.Estado = "ESFUERZO_RAMPA"
                        PEsfuerzo.TRestante = PEsfuerzo.TEscalon - 1
                        PEsfuerzo.PotActual = PEsfuerzo.PPrimerEscalon
                        PEsfuerzo.PotSiguiente = PEsfuerzo.PPrimerEscalon + PEsfuerzo.PEscalon
                        PEsfuerzo.PotEscalonActual = PEsfuerzo.PotSiguiente
                        PEsfuerzo.Fase = 1
                    Else
                        PEsfuerzo.TRestante -= 1
                    End If
                    If Not ValorForzado Then CEsfuerzo.lbEstado.Text = "CALENTAMIENTO"

                Case "ESFUERZO_RAMPA"

                    Dim Pot As Double

                    ' Each pass raises PotActual by PEscalon / TTransicion, capped at
                    ' PotSiguiente; for example, 25 W over 5 ticks gives 5 W per tick. The power
                    ' sent is never below PCalentarmiento. When the step's time runs out without a
                    ' pause, the target rises by PEscalon and the loop runs again, so the new
                    ' step's first increment and countdown happen in this same tick. The loop ends
                    ' only once TRestante was positive or a pause began.
                    Do
                        If PEsfuerzo.PotActual < PEsfuerzo.PotSiguiente Then
                            Pot = PEsfuerzo.PotActual + PEsfuerzo.PEscalon / PEsfuerzo.TTransicion
                            If Pot > PEsfuerzo.PotSiguiente Then Pot = PEsfuerzo.PotSiguiente
                            PEsfuerzo.PotEscalonActual = PEsfuerzo.PotSiguiente

                            PEsfuerzo.PotActual = Pot
                            If Pot < PEsfuerzo.PCalentarmiento Then Pot = PEsfuerzo.PCalentarmiento
                            Placa.SetPot(Pot)
                        End If
                        If PEsfuerzo.TRestante <= 0 Then
                            ' A nonzero TParadinya inserts a pause at power 1 after each step.
                            ' Fase and the next target advance only when the pause ends.
                            If PEsfuerzo.TParadinya Then
                                PEsfuerzo.Estado = "PARADIÑA"
                                PEsfuerzo.TRestante = PEsfuerzo.TParadinya - 1
                                Placa.SetPot(1)
                                Exit Do
                            Else
                                PEsfuerzo.Fase += 1
                                PEsfuerzo.PotSiguiente += PEsfuerzo.PEscalon
                                PEsfuerzo.TRestante = PEsfuerzo.TEscalon
                            End If
                        Else
                            PEsfuerzo.TRestante -= 1
                            Exit Do
                        End If
                    Loop
                    If Not ValorForzado Then CEsfuerzo.lbEstado.Text = "FASE " & PEsfuerzo.PotEscalonActual & " W"

                Case "PARADIÑA"
                    If PEsfuerzo.TRestante > 0 Then
                        PEsfuerzo.TRestante -= 1
                        Placa.SetPot(1)
                    Else
                        ' After the pause, the next target is raised and power is restored to the
                        ' last ramp value, PotActual. The climb toward the new target then
                        ' continues on the following ramp ticks.
                        PEsfuerzo.Fase += 1
                        PEsfuerzo.PotSiguiente += PEsfuerzo.PEscalon
                        PEsfuerzo.PotEscalonActual = PEsfuerzo.PotSiguiente
                        PEsfuerzo.TRestante = PEsfuerzo.TEscalon - 1
                        Placa.SetPot(PEsfuerzo.PotActual)
                        PEsfuerzo.Estado = "ESFUERZO_RAMPA"
                    End If
                    If Not ValorForzado Then CEsfuerzo.lbEstado.Text = "PAUSA"

                ' Recovery 1 holds PEnfriamiento1 for TEnfriamiento1 ticks, then recovery 2 holds
                ' PEnfriamiento2 for TEnfriamiento2 ticks. After that the test finishes the same
                ' way as an early finish.
                Case "RECUPERACION1"
                    CEsfuerzo.lbEstado.Text = "REC. 1: " & PEsfuerzo.PEnfriamiento1 & " W"
                    If PEsfuerzo.TRestante > 0 Then
                        PEsfuerzo.TRestante -= 1
                    Else
                        PEsfuerzo.Estado = "RECUPERACION2"
                        Placa.SetPot(PEsfuerzo.PEnfriamiento2)
                        PEsfuerzo.TRestante = PEsfuerzo.TEnfriamiento2
                    End If

                Case "RECUPERACION2"
                    CEsfuerzo.lbEstado.Text = "REC. 2: " & PEsfuerzo.PEnfriamiento2 & " W"

                    If PEsfuerzo.TRestante > 0 Then
                        PEsfuerzo.TRestante -= 1
                    Else
                        PEsfuerzo.Estado = "TERMINADO"
                        CongelarResultados()
                        Placa.SetPot(1)
                        CEsfuerzo.lbEstado.Text = "TERMINADO"
                        Notificar("Prueba de esfuerzo terminada")
                        GuardarCsvActual()
                        TimerEsfuerzo.Enabled = False
                        CEsfuerzo.btnIniciar.Text = "Volver a Libre"
                        PEsfuerzo.Estado = "FINTODO"
                    End If
            End Select

            ' This is updated only in the state-machine branch, so the low-cadence exit and the
            ' finish paths leave the previous value showing.
            CEsfuerzo.lbTRestante.Text = ToHora(PEsfuerzo.TRestante)
        End If

    End Sub


#Region "Prueba Etapa"
    ''' <summary>
    ''' Loads a GPX route, builds ControlEtapaGpx over the profile and map panels, and primes the
    ''' board with zero slope. TimerEtapa starts in "INICIO" so gears show before the ride begins.
    ''' Cancelling the dialog leaves Modo and the panels untouched.
    ''' </summary>
    Private Sub btnEtapa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEtapa.Click
        If Modo <> "NORMAL" Then Exit Sub
        Dlg.Filter = "gpx|*.gpx"
        If Dlg.ShowDialog = Windows.Forms.DialogResult.OK Then

            Resetear()
            TbLaps.Rows.Clear()
            TipoUltimaPrueba = "crdeta"
            TabControl1.SelectedIndex = 2
            ' Lets the tab switch be processed before the route file is read in the
            ' ControlEtapaGpx constructor.
            Application.DoEvents()
            ControlEtapaGpx = New ControlEtapaGpx(pnlPerfil, CEtapa.pnlMapa, Dlg.FileName)
            ControlEtapaGpx.PosActual = 0
            pnlPerfil.Invalidate()
            CEtapa.pnlMapa.Invalidate()


            ' The chart title is the last backslash-separated part of the chosen path, that is,
            ' the file name.
            Dim A() As String = Dlg.FileName.Split("\")
            lbTituloGrafico.Text = A(A.Length - 1)

            Placa.Reset()
            Placa.SetPendiente(0)
            PEtapa = New CPruebaEtapa
            PEtapa.Estado = "INICIO"
            CEtapa.btnIniciar.Text = "Iniciar"
            CEtapa.btnAbortar.Enabled = True
            lbTiempo.Text = ToHora(0)
            TimerEtapa.Enabled = True
            InhibirBotones()
            TabControl1.SelectedIndex = 2

        Else
            Exit Sub
        End If

        OcultarPaneles()
        CEtapa.Visible = True
        OffsetEtapa = 0
        Modo = "ETAPA"
    End Sub

    ''' <summary>
    ''' One button serves both actions. The first press starts the clock. The second press asks for
    ''' confirmation, then freezes results, stops the timer and saves before returning to normal
    ''' mode.
    ''' </summary>
    Private Sub CEtapa_Iniciar() Handles CEtapa.Iniciar
        Select Case PEtapa.Estado
            Case "INICIO"
                PEtapa.Estado = "ACTIVA"
                PEtapa.TInicio = DateTime.Now
                CEtapa.btnIniciar.Text = "Finalizar"
                CEtapa.btnAbortar.Enabled = False
            Case "ACTIVA"
                If Not SiNo("Terminar la etapa") Then Exit Sub
                CongelarResultados()
                TimerEtapa.Enabled = False
                GuardarCsvActual()
                ResetModoNormal()
                TabControl1.SelectedIndex = 0
        End Select




    End Sub

    Private Sub CEtapa_Abortar() Handles CEtapa.Abortar

        ResetModoNormal()
        TabControl1.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Plate and sprocket labels update every tick. Everything else runs only on every fifth tick,
    ''' because NumTicsEtapa is reset after reaching 5.
    ''' </summary>
    Private Sub TimerEtapa_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerEtapa.Tick
        If ControlEtapaGpx Is Nothing Then Exit Sub

        NumTicsEtapa += 1
        CEtapa.lbPlato.Text = Status.plato
        CEtapa.lbPinon.Text = Status.pinon
        If NumTicsEtapa < 5 Then Exit Sub
        NumTicsEtapa = 0

        Select Case PEtapa.Estado
            Case "INICIO"
                CEtapa.lbDistancia.Text = "---"
                CEtapa.lbVelocidad.Text = "---"
                CEtapa.lbVelocidadMedia.Text = "---"
                CEtapa.lbPendiente.Text = "---"

            Case "ACTIVA"


                ' Route position in metres is the board distance in km times 1000 plus
                ' OffsetEtapa. For example, 12.3 km with an offset of -1000 gives 11300 m. Passing
                ' the route's total distance ends the stage and saves it automatically.
                If Status.distancia * 1000 + OffsetEtapa > ControlEtapaGpx.GetTotalDist Then
                    CongelarResultados()
                    TimerEtapa.Enabled = False
                    ResetModoNormal()
                    Notificar("Etapa completada")
                    GuardarCsvActual()
                    Exit Sub
                End If

                lbTiempo.Text = ToHora(DateTime.Now.Subtract(PEtapa.TInicio).TotalSeconds)
                CEtapa.lbTiempo.Text = ToHora(DateTime.Now.Subtract(PEtapa.TInicio).TotalSeconds)

                ' Replacing the comma forces a dot decimal separator whatever the culture. The
                ' average speed label is not treated this way.
                CEtapa.lbDistancia.Text = Status.distancia.ToString("0.0").Replace(",", ".")

                CEtapa.lbVelocidad.Text = Status.speed.ToString("0.0").Replace(",", ".")
                CEtapa.lbVelocidadMedia.Text = ctVelocidad.media.ToString("0.0")
                CEtapa.lbPendiente.Text = Status.slope.ToString("0.0").Replace(",", ".")

                ControlEtapaGpx.PosActual = Status.distancia * 1000 + OffsetEtapa


                ' The slope at the current route position is sent to the board on each fifth tick,
                ' so resistance follows the profile.
                Placa.SetPendiente(ControlEtapaGpx.GetPendiente)
                pnlPerfil.Invalidate()
                CEtapa.pnlMapa.Invalidate()


        End Select
    End Sub

    Private Sub CEtapa_Pintar(ByVal g As System.Drawing.Graphics) Handles CEtapa.Pintar

        If ControlEtapaGpx IsNot Nothing Then ControlEtapaGpx.PaintCircuito(g)

    End Sub

    Private Sub CEtapa_PlatoMas() Handles CEtapa.PlatoMas

        Placa.PlatoMas()

    End Sub

    Private Sub CEtapa_PlatoMenos() Handles CEtapa.PlatoMenos

        Placa.PlatoMenos()

    End Sub

    Private Sub CEtapa_PinonMas() Handles CEtapa.PinonMas

        Placa.PiñonMas()


    End Sub

    Private Sub CEtapa_PinonMenos() Handles CEtapa.PinonMenos

        Placa.PiñonMenos()

    End Sub

#End Region


#Region "Wingate"

    ''' <summary>
    ''' The dialog returns a configured Wingate object. Nothing else happens until Iniciar is
    ''' pressed; TInicio and TIniWarm are set here and reset when the warm-up starts.
    ''' </summary>
    Private Sub btnWingate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWingate.Click
        If Modo <> "NORMAL" Then Exit Sub
        Dim Fp As New FrmWinGate
        If Fp.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

        TipoUltimaPrueba = "crdwgt"

        Wingate = Fp.Wingate

        TbDatos.Rows.Clear()
        TbLaps.Rows.Clear()

        Wingate.estado = "INICIO"
        TInicio = DateTime.Now
        Wingate.TIniWarm = DateTime.Now

        OcultarPaneles()

        CWingate.Visible = True
        CWingate.btnIniciar.Text = "Iniciar"

        CWingate.lbEstado.Text = ""
        CWingate.lbTRestante.Text = ""

        CWingate.btnAbortar.Enabled = True

        pnlPerfil.Invalidate()
        InhibirBotones()
        Resetear()
        lbTituloGrafico.Text = "Wingate"
        Modo = "WINGATE"
    End Sub

    ''' <summary>
    ''' "INICIO" starts the warm-up. "FINTODO" re-enables micro-pulses and returns to normal mode.
    ''' Any other state is a confirmed early stop, and it saves nothing.
    ''' </summary>
    Private Sub CWingate_Iniciar() Handles CWingate.Iniciar

        Select Case Wingate.estado
            Case "INICIO"
                Wingate.estado = "WARMUP"
                CWingate.btnAbortar.Enabled = False
                Wingate.TInicio = DateTime.Now
                ' The warm-up counts from the start, not from the set-up dialog.
                Wingate.TIniWarm = DateTime.Now
                CWingate.btnIniciar.Text = "Finalizar"

                TimerWingate.Enabled = True


            Case "FINTODO"
                Placa.SetMicroPulsos(True)
                TimerWingate.Enabled = False
                ResetModoNormal()


            Case Else

                If Not SiNo("Terminar la prueba") Then Exit Sub
                TimerWingate.Enabled = False
                ResetModoNormal()

        End Select

    End Sub

    Private Sub CWingate_abortar() Handles CWingate.Abortar
        TimerWingate.Enabled = False
        ResetModoNormal()
    End Sub

    ''' <summary>
    ''' Phases run in this order: "WARMUP", "PARAR_CADENCIA", "PARAR_BOBINA", "WAIT_WINGATE",
    ''' "WINGATE", "FINAL", "FINTODO". The first four are chained with ElseIf, so at most one of
    ''' them runs per tick. The "WINGATE"/"FINAL" block is a separate If, so it can run in the same
    ''' tick that "WAIT_WINGATE" switches to "WINGATE".
    ''' </summary>
    Private Sub TimerWingate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerWingate.Tick


        If Wingate.estado = "WARMUP" Then
            CWingate.lbEstado.Text = "Calentamiento"

            Dim T As TimeSpan = DateTime.Now.Subtract(Wingate.TIniWarm)
            ' twarmup is in minutes; for example, 5 gives 300 s minus the elapsed seconds. The
            ' phase changes once this reaches 0 or less.
            Dim TR As Integer = (Wingate.twarmup * 60) - CInt(T.TotalSeconds)
            CWingate.lbTRestante.Text = ToHora(TR)
            If TR <= 0 Then
                Wingate.estado = "PARAR_CADENCIA"
            End If


        ElseIf Wingate.estado = "PARAR_CADENCIA" Then
            CWingate.lbEstado.Text = "Deje de pedalear"
            CWingate.lbTRestante.Text = ""
            ' Only a cadence of exactly 0 moves on; then PWM is set to 2000 and a two-second wait
            ' begins.
            If Status.cadence = 0 Then
                Wingate.estado = "PARAR_BOBINA"
                Placa.SetPwm(2000)
                Wingate.TIniPararBobina = DateTime.Now
                Exit Sub
            End If

        ElseIf Wingate.estado = "PARAR_BOBINA" Then
            CWingate.lbEstado.Text = "Iniciando..."
            Dim T As TimeSpan = DateTime.Now.Subtract(Wingate.TIniPararBobina)
            ' CInt rounds the elapsed seconds, so the wait may end slightly before two full
            ' seconds.
            Dim TR As Integer = 2 - CInt(T.TotalSeconds)
            If TR <= 0 Then
                Wingate.estado = "WAIT_WINGATE"

                ' The braking torque is weight times tpc times a fixed factor; for example, 70 and
                ' 7.5 give 525 × 0.0911056 ≈ 47.83. It is stored, sent to the board and shown in
                ' the window title.
                Dim Par As Double = Wingate.peso * Wingate.tpc * 0.0911056
                Wingate.Par = Par
                Placa.SetPar(Par)
                Me.Text = Par

            End If

        ElseIf Wingate.estado = "WAIT_WINGATE" Then
            CWingate.lbEstado.Text = "PEDALEA!!!"
            Placa.SetMicroPulsos(False)
            ' Any nonzero cadence starts the sprint. A fresh ControlStatus and an empty TbDatos
            ' are set up, and a GetRegistro call's result is not kept, so only records fetched
            ' from the "WINGATE" block onward are added to the table.
            If Status.cadence <> 0 Then
                Wingate.estado = "WINGATE"
                Wingate.TIniWingate = DateTime.Now


                ControlStatus = New ControlStatus(pnlPerfil, TbDatos)
                TbDatos.Rows.Clear()
                Placa.GetRegistro()
            End If

        End If

        If Wingate.estado = "WINGATE" Then
            CWingate.lbEstado.Text = "WINGATE"

            Dim T As TimeSpan = DateTime.Now.Subtract(Wingate.TIniWingate)
            ' twingate is in seconds, unlike twarmup.
            Dim TR As Integer = (Wingate.twingate) - CInt(T.TotalSeconds)
            CWingate.lbTRestante.Text = ToHora(TR)

            Dim Ra As CRegistro = Placa.GetRegistro
            Dim NumIni As Double = 0
            ' NumIni is the first row's Num, which holds the raw t of the first record. Later rows
            ' store t minus that value and Tiempo in minutes. For example, if the first t is 1000,
            ' that row gets Num 1000 and Tiempo 0, and t = 1060 gives Num 60 and Tiempo 1.
            If TbDatos.Rows.Count > 0 Then NumIni = TbDatos.Rows(0)("Num")
            If Ra.reg.Count > 0 Then
                For Each Re As CMedida In Ra.reg

                    Dim NF As DataRow = TbDatos.NewRow
                    NF("Tiempo") = (Re.t - NumIni) / 60
                    If TbDatos.Rows.Count = 0 Then NF("Tiempo") = 0
                    NF("Num") = Re.t - NumIni
                    NF("ppm") = Re.r / 10
                    NF("rpm") = Re.c
                    NF("wat") = Re.p
                    NF("Kmh") = Re.v
                    NF("Km") = Status.distancia
                    NF("torque") = Wingate.Par * 10
                    TbDatos.Rows.Add(NF)
                    If TbDatos.Rows.Count = 1 Then NumIni = Re.t
                Next

                pnlPerfil.Invalidate()
                RefrescarGrafica()
            End If


            ' Reaching the time limit only marks "FINAL"; the saving and shutdown happen on the
            ' next tick.
            If TR <= 0 Then
                Wingate.estado = "FINAL"
            End If

        ElseIf Wingate.estado = "FINAL" Then
            TimerWingate.Enabled = False
            CongelarResultados()
            CWingate.lbEstado.Text = "FINALIZADO"
            Placa.SetPot(0)
            Notificar("Wingate terminado")
            GuardarCsvActual()
            Wingate.estado = "FINTODO"
            ' From here the button's next press reaches the "FINTODO" case in CWingate_Iniciar.
            CWingate.btnIniciar.Text = "Volver a Libre"
        End If


    End Sub

#End Region


#Region "LIBRE"

    ''' <summary>
    ''' Toggles free recording. Starting clears samples, the board and all counters and averages,
    ''' then opens lap 1. RcLap is left pointing at the open lap row. Stopping freezes and saves the
    ''' data and re-enables the buttons.
    ''' </summary>
    Private Sub btnIniciar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIniciar.Click
        If Not Grabando Then


            btnLap.Enabled = True

            TbDatos.Rows.Clear()
            Placa.Reset()


            TInicio = DateTime.Now
            TInicioLap = DateTime.Now
            TLapAnt = DateTime.Now

            DistanciaLapAnt = 0
            TotalPotenciaLap = 0
            PotenciaMaxLap = 0
            DistanciaIniLap = 0
            ElevPosLap = 0
            ElevNegLap = 0
            KCalLap = 0

            CtHeartRate.Reset()
            CtCadencia.Reset()
            CtPotencia.Reset()
            CtPar.Reset()
            ctVelocidad.Reset()

            MediaCard.Reset()
            MediaVel.Reset()
            MediaPar.Reset()
            MediaPower.Reset()
            MediaCad.Reset()
            MediaWKg.Reset()


            Grabando = True
            btnIniciar.Text = "Finalizar"


            TbLaps.Rows.Clear()
            RcLap = TbLaps.NewRow
            RcLap("Num") = TbLaps.Rows.Count + 1
            RcLap("TTot") = lbTiempo.Text
            RcLap("TLap") = "00:00:00"
            RcLap("Dist") = 0
            InhibirBotones()
            TbLaps.Rows.Add(RcLap)

            TipoUltimaPrueba = "crdli"

        Else

            btnLap.Enabled = False
            CongelarResultados()
            GuardarCsvActual()
            Grabando = False
            btnIniciar.Text = "Iniciar"
            activarBotones()


        End If

    End Sub

    Private Sub CtCadencia_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtCadencia.Load

    End Sub

#End Region


#Region "Codigo Comun"

    ''' <summary>
    ''' One handler serves all five series checkboxes. The chart is rebuilt with the chosen series
    ''' and then redrawn.
    ''' </summary>
    Private Sub ckPendiente_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckTorke.CheckedChanged, ckPendiente.CheckedChanged, ckPotencia.CheckedChanged, ckCardio.CheckedChanged, ckCadencia.CheckedChanged
        IniGrafica()
        RefrescarGrafica()
    End Sub


    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click

        If Dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            player.URL = Dlg.FileName
            lbNomPelicula.Text = Dlg.FileName
        End If
    End Sub

    ''' <summary>
    ''' Closes the current lap by starting a new one: the lap clock and accumulators reset, and the
    ''' distance baseline becomes the board's current distance. The new row's Num is the row count
    ''' plus one, so rows numbered from 1 stay consecutive.
    ''' </summary>
    Private Sub btnLap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLap.Click

        TInicioLap = DateTime.Now
        TLapAnt = DateTime.Now
        DistanciaIniLap = Placa.GetStatus.distancia
        PotenciaMaxLap = 0
        TotalPotenciaLap = 0
        ElevPosLap = 0
        ElevNegLap = 0
        KCalLap = 0

        MediaCard.Reset()
        MediaVel.Reset()
        MediaPar.Reset()
        MediaPower.Reset()
        MediaCad.Reset()
        MediaWKg.Reset()

        RcLap = TbLaps.NewRow
        RcLap("Num") = TbLaps.Rows.Count + 1
        RcLap("TTot") = lbTiempo.Text
        RcLap("TLap") = "00:00:00"
        RcLap("Dist") = 0
        TbLaps.Rows.Add(RcLap)
    End Sub

    Private Sub btnValorMas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValorMas.Click
        Placa.CambioMas()
    End Sub

    Private Sub btnValorMenos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValorMenos.Click
        Placa.CambioMenos()
    End Sub

    Private Sub btnEtapaMenos1km_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEtapaMenos1km.Click
        ' The four offset buttons shift the route position without touching the board distance.
        ' They refuse any shift that would put the position below 0 or past the route's total; for
        ' example, at 0.5 km with no offset, a 1 km rewind is ignored.
        If Status.distancia * 1000 + OffsetEtapa - 1000 < 0 Then Exit Sub
        OffsetEtapa -= 1000

    End Sub

    Private Sub btnEtapaMenos100m_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEtapaMenos100m.Click
        If Status.distancia * 1000 + OffsetEtapa - 100 < 0 Then Exit Sub
        OffsetEtapa -= 100
    End Sub

    Private Sub btnEtapaMas100m_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEtapaMas100m.Click
        If Status.distancia * 1000 + OffsetEtapa + 100 > ControlEtapaGpx.GetTotalDist Then Exit Sub
        OffsetEtapa += 100
    End Sub

    Private Sub btnEtapaMas1km_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEtapaMas1km.Click
        If Status.distancia * 1000 + OffsetEtapa + 1000 > ControlEtapaGpx.GetTotalDist Then Exit Sub
        OffsetEtapa += 1000

    End Sub

    ''' <summary>
    ''' When CancelarALoBurro is set, the form closes without asking. Otherwise declining the prompt
    ''' cancels the close. Either way, closing sets PWM to 0 on the board if one exists.
    ''' </summary>
    Private Sub FrmLibre_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If CancelarALoBurro Then
            If Placa IsNot Nothing Then Placa.SetPwm(0)
        Else
            If SiNo("Salir del programa?") Then
                If Placa IsNot Nothing Then Placa.SetPwm(0)
            Else
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub FrmLibre_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The panels are aligned against btnExit and the tab control's width. Any exception is
        ' ignored, so a resize never interrupts the form.
        Try
            pnlSerial.Left = btnExit.Left - pnlSerial.Width - 5
            pnlCosasSacar.Left = TabControl1.Width - pnlCosasSacar.Width - 10
            pnlEmular.Left = TabControl1.Width - pnlEmular.Width - 10
        Catch ex As Exception

        End Try

    End Sub

    Private Sub emulaCadencia_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles emulaCadencia.ValueChanged
        ' The two emulation controls write straight into the fields of the object Placa.GetStatus
        ' returns.
        Placa.GetStatus.cadence = emulaCadencia.Value
    End Sub

    Private Sub emulaHeart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles emulaHeart.ValueChanged
        Placa.GetStatus.heartRate = emulaHeart.Value
    End Sub

    ''' <summary>
    ''' Copies the visible lap grid columns as tab-separated text, header line first. The first
    ''' visible column is always skipped, empty cells become empty fields, and the trailing tab on
    ''' each line is trimmed.
    ''' </summary>
    Private Sub btnExportarLaps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportarLaps.Click
        Dim G As DataGridView = GLaps

        Dim S As String = ""

        Dim col As DataGridViewColumn = G.Columns.GetFirstColumn(DataGridViewElementStates.Visible)
        col = G.Columns.GetNextColumn(col, DataGridViewElementStates.Visible, DataGridViewElementStates.None)

        Do
            S = S & col.HeaderText & vbTab
            col = G.Columns.GetNextColumn(col, DataGridViewElementStates.Visible, DataGridViewElementStates.None)
        Loop While col IsNot Nothing
        S = S.Substring(0, S.Length - 1)
        S = S & Environment.NewLine

        For Each R As DataGridViewRow In G.Rows
            col = G.Columns.GetFirstColumn(DataGridViewElementStates.Visible)
            col = G.Columns.GetNextColumn(col, DataGridViewElementStates.Visible, DataGridViewElementStates.None)
            Do
                If R.Cells(col.Index).Value IsNot Nothing Then
                    S = S & R.Cells(col.Index).Value.ToString
                End If

                S = S & vbTab
                col = G.Columns.GetNextColumn(col, DataGridViewElementStates.Visible, DataGridViewElementStates.None)
            Loop While col IsNot Nothing
            S = S.Substring(0, S.Length - 1)
            S = S & Environment.NewLine
        Next


        Dim da As DataObject = New DataObject()
        da.SetText(S)
        ' Passing True keeps the text on the clipboard after the program exits.
        Clipboard.SetDataObject(da, True)

    End Sub

    Private Sub CEtapa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CEtapa.Load

    End Sub

#End Region



End Class
