' Runs the live free-training screen. A timer tick polls Placa for a status snapshot, shows the
' readings and keeps per-second averages and lap totals in RcLap, while Modo decides which panels,
' chart series and start times apply. Button and counter events send target changes for power,
' torque, slope and gears to Placa, and the next tick shows the effect. IniGrafica reads Modo, so
' Modo must be set before the chart is rebuilt. CongelarResultados copies TbDatos into
' TbCongelada, which GuardarCsvActual writes out, and OpenDataSetAnalisis loads the tests index
' from a Data folder beside the executable.
Imports Newtonsoft.Json
Imports System.IO

Partial Public Class FrmLibre
    Inherits Form

    ''' <summary>
    ''' The code compares this against "NORMAL", "WORKOUT", "ESFUERZO", "ETAPA" and "WINGATE". It
    ''' controls the start times in the tick, the reference chart series, the profile painting and
    ''' whether counter clicks may change panels.
    ''' </summary>
    Dim Modo As String = "NORMAL"
    Dim TGrafLibre As Integer = 300         'Tgraflibre= TiempoGrafica en Libre
    ''' <summary>
    ''' While this is False in NORMAL mode, each tick moves TInicio and TInicioLap to Now, so the
    ''' elapsed times stay at zero and the lap distance and average speed show "---".
    ''' </summary>
    Dim Grabando As Boolean = False

    ''' <summary>
    ''' One averager per displayed magnitude. Each is fed once per second by TRefresco_Tick, and
    ''' Resetear clears them all. Its Media value is copied into RcLap.
    ''' </summary>
    Dim MediaVel As New CMediaParam
    Dim MediaCard As New CMediaParam
    Dim MediaPar As New CMediaParam
    Dim MediaPower As New CMediaParam
    Dim MediaCad As New CMediaParam
    Dim MediaWKg As New CMediaParam

    Dim ReintentarPlaca As Boolean
    Dim OffsetEtapa As Integer = 0
    Dim TipoUltimaPrueba As String = ""
    ''' <summary>
    ''' Set to True just before the form closes because the time allowed after TErrorClave has run
    ''' out.
    ''' </summary>
    Dim CancelarALoBurro As Boolean = False
    ''' <summary>
    ''' When True, TRefresco_Tick closes the form once more than 300 seconds have passed since
    ''' TErrorClave.
    ''' </summary>
    Dim ErrorEnClve As Boolean = False
    Dim EsMedical As Boolean = True
    ''' <summary>
    ''' Counts the ticks that get a status, and the count is shown as the form caption.
    ''' </summary>
    Dim NumVueltas As Integer = 0
    ''' <summary>
    ''' Filled by OpenDataSetAnalisis with the executable's folder plus "Data\", trailing backslash
    ''' included, so file names can be appended directly.
    ''' </summary>
    Dim PathData As String = ""
    ''' <summary>
    ''' Starts at form creation, so the once-per-second part of the tick first runs about a second
    ''' after the form is built.
    ''' </summary>
    Dim TAntRefresco As DateTime = Now
    Dim NumTicsEtapa As Integer = 0
    Dim YaActivo As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Clears the chart and rebuilds one series per ticked checkbox, each bound to a TbDatos column
    ''' with "Tiempo" as X. The thick dotted reference series (WatRef, TorqueRef, PendRef) are added
    ''' only in WORKOUT or ESFUERZO mode, and always ahead of the measured series. Nothing is
    ''' changed when TbDatos has not been created yet.
    ''' </summary>
    Private Sub IniGrafica()
        If TbDatos Is Nothing Then Exit Sub
        Grafica.ChartAreas(0).AxisX.Minimum = 0
        Grafica.ChartAreas(0).AxisX.Interval = 1
        Grafica.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.Gray
        Grafica.ChartAreas(0).AxisX.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
        Grafica.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.Gray
        Grafica.ChartAreas(0).AxisY.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
        Grafica.Series.Clear()
        If Modo = "WORKOUT" Or Modo = "ESFUERZO" Then
            If ckPotencia.Checked Then
                SerieRefWat = Grafica.Series.Add("RWat")
                SerieRefWat.ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                SerieRefWat.Color = Color.LightBlue
                SerieRefWat.BorderWidth = 4
                SerieRefWat.BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dot
                SerieRefWat.Points.DataBind(TbDatos.DefaultView, "Tiempo", "WatRef", Nothing)
                SerieRefWat.Font = New Font(Font.Name, 20, FontStyle.Regular)
            End If
            If ckTorke.Checked Then
                SerieRefTork = Grafica.Series.Add("RTork")
                SerieRefTork.ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                SerieRefTork.Color = Color.Brown
                SerieRefTork.BorderWidth = 4
                SerieRefTork.BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dot
                SerieRefTork.Points.DataBind(TbDatos.DefaultView, "Tiempo", "TorqueRef", Nothing)
            End If
            If ckPendiente.Checked Then
                SerieRefPend = Grafica.Series.Add("RPend")
                SerieRefPend.ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                SerieRefPend.Color = Color.DarkMagenta
                SerieRefPend.BorderWidth = 4
                SerieRefPend.BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dot
                SerieRefPend.Points.DataBind(TbDatos.DefaultView, "Tiempo", "PendRef", Nothing)
            End If
        End If

        If ckPotencia.Checked Then
            SerieWat = Grafica.Series.Add("Wat")
            SerieWat.ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            SerieWat.Color = Color.Blue
            SerieWat.BorderWidth = 1
            SerieWat.Points.DataBind(TbDatos.DefaultView, "Tiempo", "Wat", Nothing)
        End If
        If ckTorke.Checked Then
            SerieTork = Grafica.Series.Add("Tork")
            SerieTork.ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            SerieTork.Color = Color.Orange
            SerieTork.BorderWidth = 1
            SerieTork.Points.DataBind(TbDatos.DefaultView, "Tiempo", "Torque", Nothing)
        End If
        If ckCardio.Checked Then
            SerieHeart = Grafica.Series.Add("Heart")
            SerieHeart.ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            SerieHeart.Color = Color.Red
            SerieHeart.BorderWidth = 1
            SerieHeart.Points.DataBind(TbDatos.DefaultView, "Tiempo", "Ppm", Nothing)
        End If
        If ckCadencia.Checked Then
            SerieCad = Grafica.Series.Add("Cad")
            SerieCad.ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            SerieCad.Color = Color.Green
            SerieCad.BorderWidth = 1
            SerieCad.Points.DataBind(TbDatos.DefaultView, "Tiempo", "Rpm", Nothing)
        End If
        If ckPendiente.Checked Then
            SeriePend = Grafica.Series.Add("Pend")
            SeriePend.ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            SeriePend.Color = Color.Magenta
            SeriePend.BorderWidth = 1
            SeriePend.Points.DataBind(TbDatos.DefaultView, "Tiempo", "Pend", Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Builds the folder path by rejoining every segment of the executable path except the last.
    ''' For example, C:\App\Bike.exe gives C:\App\Data\. The Pruebas table with four string columns
    ''' is defined before reading, and an empty file is written first if none exists. ReadXml then
    ''' always has a file, and it loads the rows into a table that already has the expected schema.
    ''' TbPruebas ends up pointing at that table.
    ''' </summary>
    Private Sub OpenDataSetAnalisis()
        Dim Path As String = Application.ExecutablePath
        Dim Vec() As String = Path.Split("\"c)
        Dim TbNueva As DataTable
        PathData = ""
        For K = 0 To Vec.Length - 2
            PathData &= Vec(K) & "\"
        Next
        PathData &= "Data"
        If Not Directory.Exists(PathData) Then Directory.CreateDirectory(PathData)

        PathData &= "\"
        TbNueva = New DataTable("Pruebas")
        TbNueva.Columns.Add("Fecha", GetType(String))
        TbNueva.Columns.Add("User", GetType(String))
        TbNueva.Columns.Add("Tipo", GetType(String))
        TbNueva.Columns.Add("Nombre", GetType(String))
        DsAnalisis = New DataSet()
        DsAnalisis.Tables.Add(TbNueva)
        If Not File.Exists(PathData & "Data.xml") Then DsAnalisis.WriteXml(PathData & "Data.xml")
        DsAnalisis.ReadXml(PathData & "Data.xml")
        TbPruebas = DsAnalisis.Tables("Pruebas")
    End Sub
    Private Sub FrmLibre_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Clone copies only the columns, so every row is then copied value by value into a separate
    ''' table. Later changes to TbDatos, such as Rows.Clear in Resetear, leave this snapshot intact.
    ''' </summary>
    Private Sub CongelarResultados()
        Dim Fila As DataRow
        TbCongelada = TbDatos.Clone()
        For K = 0 To TbDatos.Rows.Count - 1
            Fila = TbCongelada.NewRow
            For Each DC As DataColumn In TbDatos.Columns
                Fila(DC.ColumnName) = TbDatos.Rows(K)(DC.ColumnName)
            Next
            TbCongelada.Rows.Add(Fila)
        Next
    End Sub
    ''' <summary>
    ''' Writes TbCongelada, the snapshot made by CongelarResultados, and not the live table. Str
    ''' puts a leading space before non-negative numbers. A null torque is written as 0, and torque
    ''' is divided by 10, so a stored 250 becomes 25. The final ID column is always 0. Cancelling
    ''' the dialog writes nothing, and an existing file is overwritten.
    ''' </summary>
    Private Sub GuardarCsvActual()
        Dim SW As StreamWriter
        Dim Linea As String

        DlgSalvar.DefaultExt = "csv"
        DlgSalvar.Filter = "csv files|*.csv"
        If DlgSalvar.ShowDialog() = Windows.Forms.DialogResult.OK Then
            SW = New StreamWriter(DlgSalvar.FileName, False, System.Text.Encoding.Default)
            SW.WriteLine("Minutes, Torq (N-m),Km/h,Watts,Km,Cadence,Hrate,ID")
            For Each DR As DataRow In TbCongelada.Rows
                Linea = ""
                Linea = Linea & Str(DR("tiempo")) & ","
                ' IsDBNull is checked only for torque. The other columns go straight to Str.
                Linea = Linea & Str((If(IsDBNull(DR("torque")), 0, DR("torque"))) / 10) & ","
                Linea = Linea & Str(DR("kmh")) & ","
                Linea = Linea & Str(DR("wat")) & ","
                Linea = Linea & Str(DR("km")) & ","
                Linea = Linea & Str(DR("rpm")) & ","
                Linea = Linea & Str(DR("ppm")) & ",0"
                SW.WriteLine(Linea)
            Next
            SW.Close()
        End If
    End Sub

    ''' <summary>
    ''' The three JSON files are written once the user dialog closes, however it was closed. They
    ''' use relative names, so they go to the current working directory and replace any earlier
    ''' content.
    ''' </summary>
    Private Sub btnUsuario_Click(sender As System.Object, e As System.EventArgs) Handles btnUsuario.Click
        Dim FrmUser As New FrmUsuario
        FrmUser.ShowDialog()
        Dim TextU As String = JsonConvert.SerializeObject(Usuario)
        Dim SWU As StreamWriter = New StreamWriter("UserDefault.cfg", False, System.Text.Encoding.Default)
        SWU.Write(TextU)
        SWU.Close()

        TextU = JsonConvert.SerializeObject(Bicicleta)
        SWU = New StreamWriter("BiciDefault.cfg", False, System.Text.Encoding.Default)
        SWU.Write(TextU)
        SWU.Close()

        TextU = JsonConvert.SerializeObject(Pista)
        SWU = New StreamWriter("PistaDefault.cfg", False, System.Text.Encoding.Default)
        SWU.Write(TextU)
        SWU.Close()

        lbSerial.Text = "V: " & Placa.Version & " - SN: " & Placa.Serial
    End Sub
    Private Sub PintarZonas()

    End Sub
    ''' <summary>
    ''' Only the text colour changes here. The Enabled property of the three buttons is not touched.
    ''' </summary>
    Private Sub InhibirBotones()
        btnWorkOut.ForeColor = Color.LightGray
        btnEsfuerzo.ForeColor = Color.LightGray
        btnEtapa.ForeColor = Color.LightGray
    End Sub
    Private Sub activarBotones()
        btnWorkOut.ForeColor = Color.Black
        btnEsfuerzo.ForeColor = Color.Black
        btnEtapa.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Hides all eight mode panels, so callers can then show just the pair they need.
    ''' </summary>
    Private Sub OcultarPaneles()
        CLibre.Visible = False
        CPotencia.Visible = False
        CPar.Visible = False
        CBicicleta.Visible = False
        CWorkout.Visible = False
        CEsfuerzo.Visible = False
        CEtapa.Visible = False
        CWingate.Visible = False
    End Sub
    ''' <summary>
    ''' Modo is set to "NORMAL" before IniGrafica, so the rebuilt chart has no reference series.
    ''' Clearing TbDatos and resetting TInicio restarts the timeline at zero.
    ''' </summary>
    Private Sub ResetModoNormal()
        OcultarPaneles()
        CLibre.Visible = True
        CPotencia.Visible = True
        Placa.SetPot(25)
        TbDatos.Rows.Clear()
        TInicio = Now
        Modo = "NORMAL"
        activarBotones()
        Grabando = False
        IniGrafica()
        RefrescarGrafica()
    End Sub

    ''' <summary>
    ''' Does the display work on every tick, and returns early at the 1000 ms check so that
    ''' averages, energy and elevation are updated at most once per second.
    ''' </summary>
    Private Sub TRefresco_Tick(sender As System.Object, e As System.EventArgs) Handles TRefresco.Tick
        Dim CardS As CardCommClassic

        Dim DeltaLap As Double
        Dim DeltaVuelta As Double

        If ErrorEnClve Then
            Dim TAcum As Double = Now.Subtract(TErrorClave).TotalSeconds
            ' After the 300 second limit the timer is stopped first, so no further tick runs while
            ' the form closes.
            If TAcum > 300 Then
                TRefresco.Enabled = False
                Notificar("Tiempo de pruebas agotado")
                CancelarALoBurro = True
                Close()
            End If
        End If

        If Placa.ErrorComunicacion Then
            Notificar("ERROR DE COMUNICACIONES")
            Close()
            Exit Sub
        End If
        Status = Placa.GetStatus
        ' A tick without a status skips everything, including the tick counter.
        If Status Is Nothing Then Exit Sub
        NumVueltas += 1
        Text = NumVueltas
        lbTime.Text = ToHora2(Status.Reg_TotTime) & " (" & Status.Reg_TotStart & ")"
        ' The raw pulse total is divided by 4. For example, 4000 raw pulses are shown as 1,000.
        lbPulsos.Text = (Status.Reg_TotPulsos / 4).ToString("#,###,###,##0")
        lbMarcha.Text = ToHora2(Status.Reg_TotMarcha)
        CardS = Nothing
        If TipoPlaca = PLACA_CLASICA Then CardS = Placa
        Select Case TipoPlaca
            Case PLACA_W3
                lbMag.Text = (Status.rawCampoMagnetico / 1000).ToString("0.000")
                ' The raw PWM value is scaled by 24/2550. For example, 1275 is shown as 12.000,
                ' and the classic board adds a " V" suffix.
                lbPwm.Text = (Status.rawPwm * 24.0# / 2550.0#).ToString("0.000")
            Case PLACA_CLASICA
                ' On the classic board the coil value comes from the CardCommClassic cast of Placa
                ' rather than from the status. For example, 1275 is shown as 2.000 A.
                lbMag.Text = (CardS.Amperios * 4 / 2550).ToString("0.000") & " A"
                lbPwm.Text = (Status.rawPwm * 24 / 2550).ToString("0.000") & " V"
        End Select

        pnlTGrafica.Visible = (Modo = "NORMAL")
        ' While a mode has not started (Grabando False in NORMAL, or Estado "INICIO" in the other
        ' modes), the session and lap start times are pinned to Now.
        Select Case Modo
            Case "NORMAL"
                lbTituloGrafico.Text = "Entrenamiento libre"
                If Not Grabando Then
                    TInicio = Now
                    TInicioLap = Now
                End If
            Case "ESFUERZO"
                If PEsfuerzo.Estado = "INICIO" Then
                    TInicio = Now
                    TInicioLap = Now
                End If
            Case "WORKOUT"
                If WorkOut.Estado = "INICIO" Then
                    TInicio = Now
                    TInicioLap = Now
                End If
            Case "ETAPA"
                If PEtapa.Estado = "INICIO" Then
                    TInicio = Now
                    TInicioLap = Now
                End If
        End Select
        lbTiempo.Text = ToHora(Now.Subtract(TInicio).TotalSeconds)
        lbTiempoLap.Text = ToHora(Now.Subtract(TInicioLap).TotalSeconds)
        RcLap("TLap") = lbTiempoLap.Text
        lbKCal.Text = Status.kcal.ToString("0")
        Dim VelMedia As Double
        ' 0.000277… hours is 1/3600 h, that is one second. Lap figures are only derived after the
        ' lap has run longer than that, which avoids dividing by a near-zero time.
        If Now.Subtract(TInicioLap).TotalHours > 0.0002777777777777778 Then
            VelMedia = (Status.distancia - DistanciaIniLap) / Now.Subtract(TInicioLap).TotalHours
        Else
            txVelMediaLap.Text = "---"
        End If

        ' The bars only accept values from 0 up to just below Maximum. Anything outside that range
        ' leaves the bar at its previous value.
        If Status.rawPwm < prgPwm.Maximum And Status.rawPwm >= 0 Then prgPwm.Value = Status.rawPwm
        Select Case TipoPlaca
            Case PLACA_W3
                If Status.rawCampoMagnetico < prgMag.Maximum And Status.rawCampoMagnetico >= 0 Then prgMag.Value = Status.rawCampoMagnetico
            Case PLACA_CLASICA
                If (CardS.Amperios < prgMag.Maximum) And (CardS.Amperios >= 0) Then prgMag.Value = CardS.Amperios
        End Select

        CtCadencia.Valor = Status.cadence.ToString("0")
        CtHeartRate.Valor = Status.heartRate.ToString("0")
        CtPotencia.Valor = Status.power.ToString("0")

        If Modo = "WORKOUT" Then
            ' What is shown depends on the type of the current workout phase. Torque targets are
            ' multiplied by 10 for display, and a slope phase has no increment.
            Select Case WorkOut.ItemsT(WorkOut.FaseAct).Tipo
                Case "Potencia"
                    CWorkout.lbWOReal.Text = Status.consignaW.ToString("0") & " W"
                    CWorkout.lbWOIncReal.Text = Status.incrementoW.ToString("0") & " W"
                Case "Par"
                    CWorkout.lbWOReal.Text = (Status.consignaP * 10).ToString("0") & " Nm"
                    CWorkout.lbWOIncReal.Text = (Status.incrementoP * 10).ToString("0") & " Nm"
                Case "Pendiente"
                    CWorkout.lbWOReal.Text = Status.consignaS.ToString("0.0") & " %"
                    CWorkout.lbWOIncReal.Text = "---"
            End Select
        End If
        CtPar.Valor = (Status.par * 10).ToString("0")
        ctVelocidad.Valor = Status.speed.ToString("0.0")
        lbWatiosKilo.Text = (Status.power / Usuario.Peso).ToString("0.0")
        lbKCal.Text = (Usuario(Status.power) * 3.6).ToString("0")

        CPotencia.Valor = Status.consignaW
        CPotencia.Incremento = Status.incrementoW
        CPar.Valor = Status.consignaP * 10
        CPar.Incremento = Status.incrementoP * 10
        CBicicleta.lbPlato.Text = Status.plato
        CBicicleta.lbPinon.Text = Status.pinon
        CBicicleta.lbPendiente.Text = Status.consignaS.ToString("0.0")

        txPendiente.Text = Status.slope.ToString("0.0")
        lbDistancia.Text = Status.distancia.ToString("0.0")

        If Grabando Then
            txDistanciaLap.Text = (Status.distancia - DistanciaIniLap).ToString("0.0")
        Else
            txDistanciaLap.Text = "---"
        End If
        RcLap("Dist") = Status.distancia - DistanciaIniLap


        lbPlatoPinon.Text = Status.plato & " x " & Status.pinon
        ' The result is Desarrollo × π × plato / pinon / 1000. For example, with Desarrollo 700
        ' and a 50 x 25 gear, the label reads 4.398 m/r.
        lbDesRueda.Text = (Bicicleta.Desarrollo * Math.PI * Status.plato / Status.pinon / 1000).ToString("0.000") & " m/r"
        ' The lap peak power is checked on every tick, before the once-per-second return, so short
        ' peaks are not missed.
        If Status.power > PotenciaMaxLap Then PotenciaMaxLap = Status.power
        If Now.Subtract(TAntRefresco).TotalMilliseconds < 1000 Then Exit Sub
        TAntRefresco = Now

        MediaVel.SetValue(Status.speed)
        RcLap("Vel") = MediaVel.Media
        If Grabando Then
            ' The comma is replaced by a point so the decimal separator is always a point,
            ' whatever the culture.
            txVelMediaLap.Text = MediaVel.Media.ToString("0.0").Replace(",", ".")
        Else
            txVelMediaLap.Text = "---"
        End If
        MediaPar.SetValue(Status.par)
        RcLap("Par") = MediaPar.Media * 10
        MediaCard.SetValue(Status.heartRate)
        RcLap("Card") = MediaCard.Media
        MediaCad.SetValue(Status.cadence)
        RcLap("Cad") = MediaCad.Media
        MediaPower.SetValue(Status.power)
        RcLap("Pot") = MediaPower.Media
        lbPotMedLap.Text = MediaPower.Media.ToString("0")

        MediaWKg.SetValue(Status.power / Usuario.Peso)
        RcLap("WKg") = MediaWKg.Media

        ' DeltaLap is the time in milliseconds since the previous once-per-second pass. The energy
        ' sums are therefore weighted by the real interval, not by a fixed second.
        DeltaLap = Now.Subtract(TLapAnt).TotalMilliseconds
        TLapAnt = Now
        TotalPotenciaLap += DeltaLap * Status.power
        DeltaVuelta = Now.Subtract(TInicioLap).TotalMilliseconds

        If Grabando Then
            ' The interval is converted from milliseconds to seconds and then divided by 3600
            ' before it is added to the lap total.
            KCalLap += Usuario(Status.power) * (DeltaLap / 1000) / 3600
            RcLap("KCal") = KCalLap
        End If

        ' For example, 200 W over 1000 ms adds 200000, so the sixth such pass goes past one
        ' million and the sum restarts at zero.
        If TotalPotenciaLap > 1000000 Then TotalPotenciaLap = 0
        If Now.Subtract(TInicioLap).TotalHours > 0.0002777777777777778 Then
            ' Elevation is the distance advanced since the last pass × slope × 10. For example,
            ' 0.1 at slope 5 adds 5 to the positive total. A slope of 0 takes the negative branch
            ' and adds nothing.
            If Status.slope > 0 Then
                ElevPosLap += (Status.distancia - DistanciaLapAnt) * Status.slope * 10
            Else
                ElevNegLap += (Status.distancia - DistanciaLapAnt) * Status.slope * 10
            End If
            DistanciaLapAnt = Status.distancia
            lbElevPos.Text = ElevPosLap
            lbElevNeg.Text = ElevNegLap
            RcLap("Ele+") = ElevPosLap
            RcLap("Ele-") = ElevNegLap

        Else
            lbPotMedLap.Text = "---"
            lbElevPos.Text = "---"
            lbElevNeg.Text = "---"
        End If
    End Sub

    Private Sub btnExit_Click(sender As System.Object, e As System.EventArgs) Handles btnExit.Click
        Close()
    End Sub

    Private Sub CPotencia_IncConsigna() Handles CPotencia.IncConsigna
        Placa.IncPotencia()
    End Sub
    Private Sub CPotencia_IncIncremento() Handles CPotencia.IncIncremento
        Placa.IncIncPotencia()
    End Sub
    Private Sub CPotencia_DecConsigna() Handles CPotencia.DecConsigna
        Placa.DecPotencia()
    End Sub
    Private Sub CPotencia_DecIncremento() Handles CPotencia.DecIncremento
        Placa.DecIncPotencia()
    End Sub

    ''' <summary>
    ''' Clears the recorded rows, the counters and every averager. Placa is reset only when it
    ''' exists, so this can run before the board is connected.
    ''' </summary>
    Private Sub Resetear()
        TInicio = Now
        TbDatos.Rows.Clear()
        CtHeartRate.Reset()
        CtPotencia.Reset()
        CtCadencia.Reset()
        CtPar.Reset()
        ctVelocidad.Reset()
        MediaCard.Reset()
        MediaVel.Reset()
        MediaPar.Reset()
        MediaPower.Reset()
        MediaCad.Reset()
        MediaWKg.Reset()
        If Placa IsNot Nothing Then Placa.Reset()
    End Sub
    ''' <summary>
    ''' Works only in NORMAL mode. It switches to the power panel and sets the power target to the
    ''' power Placa currently reports.
    ''' </summary>
    Private Sub CtPotencia_Clicado() Handles CtPotencia.Clicado
        If Modo <> "NORMAL" Then Exit Sub
        OcultarPaneles()
        CLibre.Visible = True
        CPotencia.Visible = True
        Placa.SetPot(Status.power)
        Modo = "NORMAL"
    End Sub

    ''' <summary>
    ''' Works only in NORMAL mode. It shows the torque panel and seeds the torque target from the
    ''' torque currently reported.
    ''' </summary>
    Private Sub CtPar_Clicado() Handles CtPar.Clicado
        If Modo <> "NORMAL" Then Exit Sub
        OcultarPaneles()
        CLibre.Visible = True
        CPar.Visible = True
        Modo = "NORMAL"
        Placa.SetPar(Status.par)
    End Sub

    ''' <summary>
    ''' Rounds the current slope to a half step before sending it. For example, 3.8 becomes 4, 3.3
    ''' becomes 3.5, 3.1 becomes 3, and exactly 3.75 becomes 3.5. With zero cadence the slope is
    ''' taken as 0.
    ''' </summary>
    Private Sub CtVelocidad_Clicado() Handles ctVelocidad.Clicado
        If Modo <> "NORMAL" Then Exit Sub
        OcultarPaneles()
        CLibre.Visible = True
        CBicicleta.Visible = True
        If Status.cadence = 0 Then Status.slope = 0
        Dim SlopeE As Double = Math.Floor(Status.slope)
        Dim Deltapendiente As Double = Status.slope - SlopeE
        If Deltapendiente > 0.75 Then
            SlopeE += 1
        ElseIf Deltapendiente > 0.24 Then
            SlopeE += 0.5
        End If
        Placa.SetPendiente(SlopeE)
        Modo = "NORMAL"
    End Sub

    ''' <summary>
    ''' Each bike-panel event forwards a single slope or gear step to Placa. The new values appear
    ''' on the next tick through Status.
    ''' </summary>
    Private Sub CBicicleta_DecPendiente() Handles CBicicleta.DecPendiente
        Placa.DecPendiente()
    End Sub
    Private Sub CBicicleta_DecPinon() Handles CBicicleta.DecPinon
        Placa.PiñonMenos()
    End Sub
    Private Sub CBicicleta_DecPlato() Handles CBicicleta.DecPlato
        Placa.PlatoMenos()
    End Sub
    Private Sub CBicicleta_IncPendiente() Handles CBicicleta.IncPendiente
        Placa.IncPendiente()
    End Sub
    Private Sub CBicicleta_IncPinon() Handles CBicicleta.IncPinon
        Placa.PiñonMas()
    End Sub
    Private Sub CBicicleta_IncPlato() Handles CBicicleta.IncPlato
        Placa.PlatoMas()
    End Sub
    ''' <summary>
    ''' A profile is drawn only in ETAPA mode, and only when ControlEtapaGpx exists. Every other
    ''' listed mode leaves the panel blank.
    ''' </summary>
    Private Sub pnlPerfil_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles pnlPerfil.Paint
        Select Case Modo
            Case "NORMAL"
                Exit Sub
            Case "ETAPA"
                If ControlEtapaGpx IsNot Nothing Then ControlEtapaGpx.Paint(e.Graphics)
            Case "ESFUERZO"
                Exit Sub
            Case "WORKOUT"
                Exit Sub
            Case "WINGATE"
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Each torque-panel event forwards one step to Placa, and the next tick shows the result in
    ''' CPar.
    ''' </summary>
    Private Sub CPar_IncConsigna() Handles CPar.IncConsigna
        Placa.IncPar()
    End Sub
    Private Sub CPar_IncIncremento() Handles CPar.IncIncremento
        Placa.IncIncPar()
    End Sub
    Private Sub CPar_DecConsigna() Handles CPar.DecConsigna
        Placa.DecPar()
    End Sub
    Private Sub CPar_DecIncremento() Handles CPar.DecIncremento
        Placa.DecIncPar()
    End Sub

End Class
