' Records live ride readings into the data table TbDatos and plots them on a chart, across free,
' workout, effort-test and Wingate modes. In free mode the refresh timer appends one timestamped
' row per tick. For a workout or effort test, the table is first filled with one row per planned
' second that holds the reference targets; the timer then writes the live readings into row IndAct
' and moves it forward. RefrescarGrafica rebinds the checked series to the table after every
' change. Workout phases are stepped by TimerWorkOut, which sends each target to General.Placa,
' and new modes can only start from Modo "NORMAL".
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class FrmLibre
    Inherits System.Windows.Forms.Form


#Region "Refrescar"

    ''' <summary>
    ''' Sets where the X axis starts and rebinds every checked series to the whole table view.
    ''' Series whose box is unchecked are not rebound, so they keep the points from their last
    ''' binding.
    ''' </summary>
    Private Sub RefrescarGrafica()
        If TbDatos Is Nothing Then Exit Sub
        If TbDatos.Rows.Count = 0 Then Exit Sub
        ' Rows keep Tiempo in minutes and Num in seconds, so T is the elapsed time of the last row
        ' in seconds.
        Dim T As Object = TbDatos.Rows(TbDatos.Rows.Count - 1).Item("Tiempo") * 60
        Dim TI As Integer = 0
        ' The sliding window applies only in NORMAL mode; in workout and effort modes TI stays 0,
        ' so the whole planned curve stays visible.
        If TGrafLibre <> 0 And Me.Modo = "NORMAL" Then
            TI = T - TGrafLibre
            If TI <= 0 Then TI = 0
        End If
        ' The axis is in minutes. Example: a last Tiempo of 20 gives T = 1200; with a 300 s window
        ' TI = 900, and the axis starts at minute 15.
        TI = Math.Floor(TI / 60)
        Grafica.ChartAreas(0).AxisX.Minimum = TI
        ' Only workout and effort rows have reference columns, so reference series are bound in
        ' those modes only.
        If (Modo = "WORKOUT" Or Modo = "ESFUERZO") And Me.ckPotencia.Checked Then SerieRefWat.Points.DataBind(TbDatos.DefaultView, "Tiempo", "WatRef", Nothing)
        If Me.ckPotencia.Checked Then SerieWat.Points.DataBind(TbDatos.DefaultView, "Tiempo", "Wat", Nothing)
        If Me.ckTorke.Checked Then SerieTork.Points.DataBind(TbDatos.DefaultView, "Tiempo", "Torque", Nothing)
        If Me.ckCardio.Checked Then SerieHeart.Points.DataBind(TbDatos.DefaultView, "Tiempo", "Ppm", Nothing)
        If Me.ckCadencia.Checked Then SerieCad.Points.DataBind(TbDatos.DefaultView, "Tiempo", "Rpm", Nothing)
        If Me.ckPendiente.Checked Then SeriePend.Points.DataBind(TbDatos.DefaultView, "Tiempo", "Pend", Nothing)
        If (Modo = "WORKOUT" Or Modo = "ESFUERZO") And Me.ckTorke.Checked Then SerieRefTork.Points.DataBind(TbDatos.DefaultView, "Tiempo", "TorqueRef", Nothing)
        If (Modo = "WORKOUT" Or Modo = "ESFUERZO") And Me.ckPendiente.Checked Then SerieRefPend.Points.DataBind(TbDatos.DefaultView, "Tiempo", "PendRef", Nothing)
    End Sub

    Private Sub TRefrescoLibre_Tick(sender As System.Object, e As System.EventArgs) Handles TRefrescoLibre.Tick
        ' Nothing is recorded until a reading from the device exists.
        If Status Is Nothing Then Exit Sub
        Dim Row As DataRow
        Select Case Modo
            Case "ESFUERZO"
                ' Samples are recorded only while the test is running, not before it starts or
                ' after it ends.
                If PEsfuerzo.Estado = "INICIO" Then Exit Sub
                If PEsfuerzo.Estado = "TERMINADO" Then Exit Sub
                If PEsfuerzo.Estado = "FINTODO" Then Exit Sub


                ' If the effort test outlasts the prebuilt curve, a row is added one second (1/60
                ' minute) after the last one, so the IndAct write below always has a target row.
                If PEsfuerzo.IndAct >= TbDatos.Rows.Count Then
                    'ESTA PRUEBA ES MUY CHANCLETERA Y LO DINÁMICO SE USA 
                    'CUANDO SE POR AÑADIENDO FILAS AL DATARVACTUAL
                    'es para que refresque
                    Dim NewRow As DataRow = TbDatos.NewRow
                    Dim LastRow As DataRow = TbDatos.Rows(TbDatos.Rows.Count - 1)
                    NewRow("Tiempo") = LastRow("Tiempo") + 1 / 60
                    NewRow("Num") = LastRow("Num") + 1
                    TbDatos.Rows.Add(NewRow)
                End If

                ' Torque is stored at ten times par. This matches TorqueRef, which keeps the raw
                ' workout value that is later sent divided by 10. Slope is stored times 100.
                TbDatos.Rows(PEsfuerzo.IndAct).Item("wat") = Status.power
                TbDatos.Rows(PEsfuerzo.IndAct).Item("ppm") = Status.heartRate
                TbDatos.Rows(PEsfuerzo.IndAct).Item("rpm") = Status.cadence
                TbDatos.Rows(PEsfuerzo.IndAct).Item("torque") = Status.par * 10
                TbDatos.Rows(PEsfuerzo.IndAct).Item("Kmh") = Status.speed
                TbDatos.Rows(PEsfuerzo.IndAct).Item("Km") = Status.distancia
                TbDatos.Rows(PEsfuerzo.IndAct).Item("Pend") = Status.slope * 100
                ' Each tick uses up one planned row, so the live trace lines up with the reference
                ' curve by row index.
                PEsfuerzo.IndAct += 1
                pnlPerfil.Invalidate()
                RefrescarGrafica()

            Case "WORKOUT"

                If WorkOut.Estado = "INICIO" Then Exit Sub
                If WorkOut.Estado = "TERMINADO" Then Exit Sub
                If WorkOut.Estado = "FINTODO" Then Exit Sub
                ' Unlike the effort test, a workout never grows the table; samples taken after the
                ' last planned second are dropped.
                If WorkOut.IndAct >= TbDatos.Rows.Count Then Exit Sub
                TbDatos.Rows(WorkOut.IndAct).Item("wat") = Status.power
                TbDatos.Rows(WorkOut.IndAct).Item("ppm") = Status.heartRate
                TbDatos.Rows(WorkOut.IndAct).Item("rpm") = Status.cadence
                TbDatos.Rows(WorkOut.IndAct).Item("torque") = Status.par * 10
                TbDatos.Rows(WorkOut.IndAct).Item("Kmh") = Status.speed
                TbDatos.Rows(WorkOut.IndAct).Item("Km") = Status.distancia
                TbDatos.Rows(WorkOut.IndAct).Item("Pend") = Status.slope * 100
                WorkOut.IndAct += 1
                pnlPerfil.Invalidate()
                RefrescarGrafica()
            Case "WINGATE"
                ' No row is written in WINGATE mode by this timer.
                If Wingate.estado <> "INICIO" Then Exit Sub

            Case Else
                ' Free mode appends a fresh row on each tick instead of filling prebuilt ones.
                Row = TbDatos.NewRow()
                ' Elapsed time is stored in minutes. Example: 90 s after TInicio gives Tiempo 1.5
                ' and Num 90.
                Row("Tiempo") = (Now.Subtract(TInicio).TotalMilliseconds) / 60000
                Row("Num") = Now.Subtract(TInicio).TotalSeconds
                Row("ppm") = Status.heartRate
                Row("rpm") = Status.cadence
                Row("wat") = Status.power
                Row("torque") = Status.par * 10
                Row("Kmh") = Status.speed
                Row("Km") = Status.distancia
                Row("Pend") = Status.slope * 100
                TbDatos.Rows.Add(Row)
                pnlPerfil.Invalidate()
                RefrescarGrafica()
        End Select
    End Sub

#End Region

#Region "Gestion de botones"

    ''' <summary>
    ''' Highlights in blue the button whose window in seconds matches Tiempo; 0 means the whole
    ''' ride.
    ''' </summary>
    Private Sub LimpiarBotonesGrafT(ByVal Tiempo As Integer)
        btnGraf5.ForeColor = IIf(Tiempo = 300, Color.Blue, Color.Black)
        btnGraf15.ForeColor = IIf(Tiempo = 900, Color.Blue, Color.Black)
        btnGraf1h.ForeColor = IIf(Tiempo = 1800, Color.Blue, Color.Black)
        btnGrafAll.ForeColor = IIf(Tiempo = 0, Color.Blue, Color.Black)
    End Sub

    ''' <summary>
    ''' Each window button stores the window in seconds, updates the highlight and redraws. The
    ''' window only has an effect in NORMAL mode.
    ''' </summary>
    Private Sub btnGraf5_Click(sender As System.Object, e As System.EventArgs) Handles btnGraf5.Click
        TGrafLibre = 300
        LimpiarBotonesGrafT(TGrafLibre)
        pnlPerfil.Invalidate()
        RefrescarGrafica()
    End Sub

    Private Sub btnGraf15_Click(sender As System.Object, e As System.EventArgs) Handles btnGraf15.Click
        TGrafLibre = 900
        LimpiarBotonesGrafT(TGrafLibre)
        pnlPerfil.Invalidate()
        RefrescarGrafica()
    End Sub

    Private Sub btnGraf1h_Click(sender As System.Object, e As System.EventArgs) Handles btnGraf1h.Click
        TGrafLibre = 1800
        LimpiarBotonesGrafT(TGrafLibre)
        pnlPerfil.Invalidate()
        RefrescarGrafica()
    End Sub

    Private Sub btnGrafAll_Click(sender As System.Object, e As System.EventArgs) Handles btnGrafAll.Click
        TGrafLibre = 0
        LimpiarBotonesGrafT(TGrafLibre)
        pnlPerfil.Invalidate()
        RefrescarGrafica()
    End Sub

#End Region

#Region "WorkOut"

    Private Sub btnWorkOut_Click(sender As System.Object, e As System.EventArgs) Handles btnWorkOut.Click
        ' A workout can only be loaded from free mode.
        If Modo <> "NORMAL" Then Exit Sub

        Dim frm As New FrmWorkOut
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            If frm.Nombre <> "" Then
                ' The title uses the file name without its folder and extension. Example: a path
                ' ending in "\Intervalos.crdwo" gives "Workout: Intervalos".
                Dim S() As String = frm.Nombre.Split("\"c)
                lbTituloGrafico.Text = "Workout: " & S(S.Length - 1).Replace(".crdwo", "")
            Else
                lbTituloGrafico.Text = "Workout"
            End If

            ' Resetear runs before the new workout is assigned and before the tables are cleared
            ' and rebuilt.
            Resetear()
            WorkOut = frm.WOut
            Me.TipoUltimaPrueba = "crdwo"
            TbDatos.Rows.Clear()
            TbLaps.Rows.Clear()
            Dim Num As Integer = 0
            Dim HayPotencia As Boolean = False
            Dim HayTorque As Boolean = False
            Dim HayPendiente As Boolean = False
            ' Expands each item into one row per second. Example: an item of 2 min 30 s of
            ' "Potencia" 200 adds 150 rows with WatRef 200; Num keeps counting across items.
            For Each item As CPruebaWorkOutItemT In WorkOut.ItemsT
                'calculamos el tiempo total del item
                Dim Tiempo As Integer = item.Minutos * 60 + item.Segundos
                For j As Integer = 1 To Tiempo
                    Dim NewRow As DataRow = TbDatos.NewRow
                    NewRow("Num") = Num
                    NewRow("Tiempo") = Num / 60

                    Select Case item.Tipo
                        Case "Potencia"
                            NewRow("WatRef") = item.Valor
                            HayPotencia = True
                        Case "Par"
                            NewRow("TorqueRef") = item.Valor
                            HayTorque = True
                        Case "Pendiente"
                            ' The slope reference is stored at ten times the item value.
                            NewRow("PendRef") = item.Valor * 10
                            HayPendiente = True
                    End Select
                    TbDatos.Rows.Add(NewRow)
                    Num += 1
                Next
            Next
            ' These checks only switch series on, so that used target types appear; boxes the user
            ' already ticked stay ticked.
            If HayPotencia Then Me.ckPotencia.Checked = HayPotencia
            If HayTorque Then Me.ckTorke.Checked = HayTorque
            If HayPendiente Then Me.ckPendiente.Checked = HayPendiente
            ' The refresh timer starts writing readings at the first planned row.
            WorkOut.IndAct = 0
            WorkOut.Estado = "INICIO"
            TInicio = DateTime.Now
            OcultarPaneles()
            CWorkout.Visible = True
            CWorkout.btnIniciar.Text = "Iniciar"
            CWorkout.btnAbortar.Enabled = True
            ' Modo changes only after the table is built; the refresh timer still does nothing
            ' until Estado leaves "INICIO".
            Modo = "WORKOUT"
            pnlPerfil.Invalidate()
            IniGrafica()
            RefrescarGrafica()

            InhibirBotones()
        End If

    End Sub

    ''' <summary>
    ''' The abort button is disabled once the workout starts, so this only leaves a workout that has
    ''' not begun.
    ''' </summary>
    Private Sub CWorkout_Abortar() Handles CWorkout.Abortar
        ResetModoNormal()
    End Sub

    ''' <summary>
    ''' One button does three jobs by state: start from "INICIO", return to free mode from
    ''' "FINTODO", or, in any other state, ask to end the run early.
    ''' </summary>
    Private Sub CWorkout_Iniciar() Handles CWorkout.Iniciar
        If WorkOut.Estado = "INICIO" Then
            CWorkout.btnAbortar.Enabled = False
            TimerWorkOut.Enabled = True
            TInicio = DateTime.Now
            WorkOut.Estado = "ACTIVO"
            WorkOut.FaseAct = 0
            ' The countdown is in seconds; this needs at least one item in ItemsT.
            WorkOut.TRestante = WorkOut.ItemsT(0).Minutos * 60 + WorkOut.ItemsT(0).Segundos
            Select Case WorkOut.ItemsT(0).Tipo
                Case "Potencia"
                    General.Placa.SetPot(WorkOut.ItemsT(0).Valor)
                Case "Par"
                    ' Par and slope values are sent to the device divided by 10, while power is
                    ' sent as is.
                    General.Placa.SetPar(WorkOut.ItemsT(0).Valor / 10)
                Case "Pendiente"
                    General.Placa.SetPendiente(WorkOut.ItemsT(0).Valor / 10)
            End Select
            CWorkout.btnIniciar.Text = "Finalizar"
        ElseIf WorkOut.Estado = "FINTODO" Then
            ResetModoNormal()
        Else

            ' An early finish freezes results, stops the phase timer, zeroes power and saves the
            ' CSV. The button then offers the way back to free mode.
            If SiNo("Terminar el workout") Then
                CongelarResultados()
                TimerWorkOut.Enabled = False
                General.Placa.SetPot(0)
                GuardarCsvActual()
                WorkOut.Estado = "FINTODO"
                CWorkout.btnIniciar.Text = "Volver a Libre"
            End If
        End If
    End Sub

#End Region

#Region "TimerWorkOut"

    ''' <summary>
    ''' Counts down the current phase once per tick; when it reaches zero, it either loads the next
    ''' phase's target or finishes the workout.
    ''' </summary>
    Private Sub TimerWorkOut_Tick(sender As System.Object, e As System.EventArgs) Handles TimerWorkOut.Tick
        CWorkout.lbEstado.Text = WorkOut.Estado
        CWorkout.lbTTotal.Text = ToHora(Now.Subtract(TInicio).TotalSeconds)
        Select Case WorkOut.Estado
            Case "ACTIVO"
                CWorkout.lbTRestante.Text = ToHora(WorkOut.TRestante)
                If WorkOut.TRestante > 0 Then
                    WorkOut.TRestante -= 1
                Else

                    ' The last phase has ended: stop, zero power, notify and save. Estado passes
                    ' through "TERMINADO" for the label and ends at "FINTODO".
                    If WorkOut.FaseAct >= WorkOut.ItemsT.Count - 1 Then
                        'no hay más fases
                        CongelarResultados()
                        TimerWorkOut.Enabled = False
                        WorkOut.Estado = "TERMINADO"
                        General.Placa.SetPot(0)
                        CWorkout.lbEstado.Text = WorkOut.Estado
                        General.Notificar("Workout terminado")
                        GuardarCsvActual()
                        WorkOut.Estado = "FINTODO"
                        CWorkout.btnIniciar.Text = "Volver a Libre"
                        Exit Sub
                    Else
                        'pasamos a la siguiente fase
                        WorkOut.FaseAct += 1
                        Select Case WorkOut.ItemsT(WorkOut.FaseAct).Tipo
                            Case "Potencia"
                                General.Placa.SetPot(WorkOut.ItemsT(WorkOut.FaseAct).Valor)
                            Case "Par"
                                General.Placa.SetPar(WorkOut.ItemsT(WorkOut.FaseAct).Valor / 10)
                            Case "Pendiente"
                                General.Placa.SetPendiente(WorkOut.ItemsT(WorkOut.FaseAct).Valor / 10)
                        End Select
                        ' The tick that switches phase counts as the new phase's first second,
                        ' hence the minus one. Example: a 0:30 phase starts at 29.
                        WorkOut.TRestante = WorkOut.ItemsT(WorkOut.FaseAct).Minutos * 60 + WorkOut.ItemsT(WorkOut.FaseAct).Segundos - 1
                    End If
                End If
                ' Shows the phase number from 1 with its target. Slope is shown divided by 10, so
                ' a value of 45 reads "4.5 %".
                Select Case WorkOut.ItemsT(WorkOut.FaseAct).Tipo
                    Case "Potencia"
                        CWorkout.lbEstado.Text = "Fase " & WorkOut.FaseAct + 1 & ": " & WorkOut.ItemsT(WorkOut.FaseAct).Valor & " W"
                    Case "Par"
                        CWorkout.lbEstado.Text = "Fase " & WorkOut.FaseAct + 1 & ": " & WorkOut.ItemsT(WorkOut.FaseAct).Valor & " N·dm"
                    Case "Pendiente"
                        CWorkout.lbEstado.Text = "Fase " & WorkOut.FaseAct + 1 & ": " & (WorkOut.ItemsT(WorkOut.FaseAct).Valor / 10).ToString("0.0") & " %"
                End Select

        End Select

    End Sub

#End Region

#Region "Esfuerzo"

    ''' <summary>
    ''' Builds the effort-test reference curve, one row per second: warm-up, rising power steps with
    ''' optional zero-power pauses, and two cool-down blocks. Example: a first step of 50 and a step
    ''' of 25 with a maximum of 150 gives steps at 75, 100, 125 and 150 W.
    ''' </summary>
    Private Sub btnEsfuerzo_Click(sender As System.Object, e As System.EventArgs) Handles btnEsfuerzo.Click
        'la prueba de esfuerzo se ubica en el tbDatos de frmLibre, lo demás 
        'ya no sirve: dataview, controles

        If Modo <> "NORMAL" Then Exit Sub

        Dim frm As New FrmPruebaEsfuerzo
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            If frm.Nombre <> "" Then
                Dim S() As String = frm.Nombre.Split("\"c)
                lbTituloGrafico.Text = "Prueba de esfuerzo: " & S(S.Length - 1).Replace(".crdes", "")
            Else
                lbTituloGrafico.Text = "Prueba de esfuerzo"
            End If

            ' Device keys stay locked until the test ends through "FINTODO" or is aborted.
            General.Placa.BloquearTeclas = True
            Resetear()
            Me.TipoUltimaPrueba = "crdes"
            PEsfuerzo = frm.Prueba
            PEsfuerzo.Estado = "INICIO"
            OcultarPaneles()
            CEsfuerzo.Visible = True
            CEsfuerzo.btnIniciar.Text = "Iniciar"
            CEsfuerzo.lbEstado.Text = "---------------"
            CEsfuerzo.lbPedaleoMinimo.Text = "Pedalee por encima de " & PEsfuerzo.CadenciaMinima & " rpm"
            ' The minimum-cadence hint is prepared here but starts hidden.
            CEsfuerzo.lbPedaleoMinimo.Visible = False
            CEsfuerzo.btnAbortar.Enabled = True
            Modo = "ESFUERZO"
            TInicio = Now
            TbDatos.Rows.Clear()
            TbLaps.Rows.Clear()
            Dim Num As Integer = 0

            'Creamos los puntos de la curva

            For i As Integer = 1 To PEsfuerzo.TCalentamiento
                Dim NewRow As DataRow = TbDatos.NewRow
                NewRow("Num") = Num
                NewRow("Tiempo") = Num / 60
                NewRow("WatRef") = PEsfuerzo.PCalentarmiento
                TbDatos.Rows.Add(NewRow)
                Num += 1
            Next

            ' The first step already adds one increment to PPrimerEscalon.
            Dim Pot As Integer = PEsfuerzo.PEscalon + PEsfuerzo.PPrimerEscalon

            While Pot <= PEsfuerzo.PotMaxima

                For j As Integer = 1 To PEsfuerzo.TEscalon
                    Dim NewRow As DataRow = TbDatos.NewRow
                    NewRow("Num") = Num
                    NewRow("Tiempo") = Num / 60
                    NewRow("WatRef") = Pot
                    TbDatos.Rows.Add(NewRow)
                    Num += 1
                Next

                ' TParadinya is tested as a truth value: any nonzero count adds that many seconds
                ' at 0 W after each step.
                If PEsfuerzo.TParadinya Then
                    For j As Integer = 1 To PEsfuerzo.TParadinya
                        Dim NewRow As DataRow = TbDatos.NewRow
                        NewRow("Num") = Num
                        NewRow("Tiempo") = Num / 60
                        NewRow("WatRef") = 0
                        TbDatos.Rows.Add(NewRow)
                        Num += 1
                    Next
                End If

                Pot += PEsfuerzo.PEscalon
            End While

            'enfriamiento1
            For i As Integer = 1 To PEsfuerzo.TEnfriamiento1
                Dim NewRow As DataRow = TbDatos.NewRow
                NewRow("Num") = Num
                NewRow("Tiempo") = Num / 60
                NewRow("WatRef") = PEsfuerzo.PEnfriamiento1
                TbDatos.Rows.Add(NewRow)
                Num += 1
            Next


            For j As Integer = 1 To PEsfuerzo.TEnfriamiento2
                Dim NewRow As DataRow = TbDatos.NewRow
                NewRow("Num") = Num
                NewRow("Tiempo") = Num / 60
                NewRow("WatRef") = PEsfuerzo.PEnfriamiento2
                TbDatos.Rows.Add(NewRow)
                Num += 1
            Next

            InhibirBotones()
            ' The refresh timer writes readings from the first planned row.
            PEsfuerzo.IndAct = 0
            IniGrafica()
            RefrescarGrafica()

        End If
    End Sub

    ''' <summary>
    ''' Moves the test on by state. "INICIO" starts warm-up. Recovery states can be aborted to
    ''' "FINTODO". "FINTODO" returns to free mode. Any other running state asks to skip to the first
    ''' cool-down.
    ''' </summary>
    Private Sub CEsfuerzo_Iniciar() Handles CEsfuerzo.Iniciar
        If PEsfuerzo.Estado = "INICIO" Then
            CEsfuerzo.btnIniciar.Text = "Finalizar"
            CEsfuerzo.btnAbortar.Enabled = False
            PEsfuerzo.Estado = "CALENTAMIENTO"
            General.Placa.SetPot(PEsfuerzo.PCalentarmiento)
            ' Warm-up power and duration come from the test; the countdown is handled by
            ' TimerEsfuerzo.
            PEsfuerzo.TRestante = PEsfuerzo.TCalentamiento
            PEsfuerzo.Terminar = False
            PEsfuerzo.TInicio = DateTime.Now
            TimerEsfuerzo.Enabled = True
            TInicio = DateTime.Now

        ElseIf PEsfuerzo.Estado = "RECUPERACION1" Or PEsfuerzo.Estado = "RECUPERACION2" Then
            If SiNo("Abortar la prueba de esfuerzo") Then
                ' Terminar is set to True on abort; it was reset to False at start.
                PEsfuerzo.Terminar = True
                CEsfuerzo.btnIniciar.Text = "Volver a Libre"
                PEsfuerzo.Estado = "FINTODO"
            End If
        ElseIf PEsfuerzo.Estado = "FINTODO" Then
            ResetModoNormal()
            General.Placa.BloquearTeclas = False
        Else
            If SiNo("Terminar la prueba de esfuerzo") Then
                ' Ending early jumps straight to the first cool-down with its power and duration.
                PEsfuerzo.Estado = "RECUPERACION1"
                General.Placa.SetPot(PEsfuerzo.PEnfriamiento1)
                PEsfuerzo.TRestante = PEsfuerzo.TEnfriamiento1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Abort is disabled once the test starts, so this also releases the device keys locked at
    ''' setup.
    ''' </summary>
    Private Sub CEsfuerzo_Abortar() Handles CEsfuerzo.Abortar
        ResetModoNormal()
        General.Placa.BloquearTeclas = False
    End Sub

#End Region

End Class
