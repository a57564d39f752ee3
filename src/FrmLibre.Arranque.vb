' Starts the form the first time it is activated. It reads the refresh interval and the stored
' product key from the current user's registry, reads the board type and address from config.txt,
' and opens the matching board. Serial boards go through a port-selection and retry loop, and most
' of them also go through a key check that can lock features or fall back to a demo. It then
' builds the gauges, panels and data tables, and loads the user, bike and track settings from JSON
' files. Those settings are sent to the board and written back to disk before the refresh timers
' start.
Imports System.IO
Imports Newtonsoft.Json

Partial Public Class FrmLibre
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Activated fires every time the form regains focus, including after each modal dialog opened
    ''' below. YaActivo is set before any other work so that setup runs only once, even when
    ''' DoEvents or a dialog re-activates the form partway through.
    ''' </summary>
    Private Sub FrmLibre_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If YaActivo Then Exit Sub
        YaActivo = True
        '-----------------------------------------------------------------------------------------
        Application.DoEvents()
        '-----------------------------------------------------------------------------------------
        Dim valor As Object = ""
        ' Appending to an empty string turns a missing registry value (Nothing) into "", which
        ' fails IsNumeric and falls back to 200. A stored 300 is kept as 300 ms, while 150 or 750
        ' are out of the 200..500 range and become 200.
        valor = valor & My.Computer.Registry.CurrentUser.GetValue("tRefresco")
        If Not IsNumeric(valor) Then
            valor = 200
        Else
            If valor < 200 Or valor > 500 Then valor = 200
        End If
        TRefresco.Interval = CType(valor, Int32)

        valor = ""
        ' Holds the product key saved by an earlier run. It is compared against the keys derived
        ' from the board serial further down.
        valor = valor & My.Computer.Registry.CurrentUser.GetValue("sn")

        ' config.txt is opened relative to the current directory. Its first line is the board type
        ' as an integer and its second line is the board's IP address, which only the WiFi branch
        ' uses. The Finally closes the reader even if the first line is not numeric and Convert
        ' throws.
        Dim f As New StreamReader("config.txt")
        Try
            TipoPlaca = Convert.ToInt32(f.ReadLine())
            IPPlaca = f.ReadLine()
        Finally
            f.Close()
        End Try

        Application.DoEvents()
        '-----------------------------------------------------------------------------------------
        pnlEmular.Visible = False
        OpenDataSetAnalisis()
        '-----------------------------------------------------------------------------------------
        Dim FrmA As FrmArrancando = Nothing
        ' The board type chooses one of three paths. A WiFi board is reached by IP, a W3 board
        ' through a single port dialog, and every other type through the retry loop below. Each
        ' path sets prgMag.Maximum to the scale its board reports.
        If TipoPlaca = PLACA_WIFI Then
            Placa = New CardComm(IPPlaca, 60000)
            lbSerial.Text = ""
            prgMag.Maximum = 16000
        Else
            If TipoPlaca = PLACA_W3 Then
                Dim FormScan As New FrmScanSerialPorts
                ' If no port is chosen for a W3 board, the form closes and none of the later setup
                ' runs.
                If FormScan.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                    Close()
                    Exit Sub
                End If
                Placa = New CardCommW3(FormScan.Nombre, 115200)
                FormScan.Close()
                prgMag.Maximum = 4096
                lbSerial.Text = ""
            Else
                Dim FormScan As FrmScanSerialPorts
                Dim SalirBucle As Boolean
                ' The loop repeats only when the user picks Retry, because Continue While skips
                ' SalirBucle = True. Every other outcome leaves the loop or the method.
                While Not SalirBucle

                    ' A fresh splash form and port dialog are created on each pass. The splash
                    ' stays visible while the board is opened and is closed further down, once the
                    ' user dialog is about to appear.
                    FrmA = New FrmArrancando
                    FormScan = New FrmScanSerialPorts
                    If FormScan.ShowDialog() = Windows.Forms.DialogResult.OK Then

                        FrmA.Show()
                        Application.DoEvents()

                        If TipoPlaca = PLACA_PWM Then
                            Placa = New CardCommSerial(FormScan.Nombre)
                            lbSerial.Text = ""
                        Else
                            Placa = New CardCommClassic(FormScan.Nombre)
                            prgPwm.Maximum = 2560
                            prgMag.Maximum = 4000
                            lbSerial.Text = "V: " & Placa.Version & " - SN: " & Placa.Serial
                        End If
                        FormScan = Nothing

                        ' The product-key check applies only to serial boards other than PWM. PWM
                        ' and demo boards skip it, and features stay as they are set elsewhere.
                        If TipoPlaca <> PLACA_PWM Then

                            ' Val reads the leading numeric part of the serial text and gives 0 if
                            ' there is none, so a board with a non-numeric serial still yields a
                            ' pair of keys.
                            Dim Serie As Double = Val(Placa.Serial)
                            Dim s1 As Integer = (Serie * 11) Mod 1000
                            Dim s2 As Integer = (Serie * 13) Mod 1000
                            Dim s3 As Integer = (Serie * 7) Mod 1000
                            Dim s4 As Integer = (Serie * 29) Mod 1000
                            ' Both accepted keys take the form of four three-digit groups joined
                            ' by dots, each group a multiple of the serial reduced mod 1000. c1
                            ' and c2 differ only in their multipliers. Matching c2 keeps the extra
                            ' features enabled below.
                            Dim c1 As String = s1.ToString("000") & "." & s2.ToString("000") & "." & s3.ToString("000") & "." & s4.ToString("000")
                            Dim q1 As Integer = (Serie * 49) Mod 1000
                            Dim q2 As Integer = (Serie * 17) Mod 1000
                            Dim q3 As Integer = (Serie * 51) Mod 1000
                            Dim q4 As Integer = (Serie * 42) Mod 1000
                            Dim c2 As String = q1.ToString("000") & "." & q2.ToString("000") & "." & q3.ToString("000") & "." & q4.ToString("000")

                            ' The stored key is accepted if it equals either derived key.
                            ' Otherwise the user is asked for one, with the serial shown in the
                            ' prompt.
                            If valor <> c1 And valor <> c2 Then
                                '----------------------------------------------------------------------------------------------------
                                Dim clave As String = InputBox("Entrar la clave del producto (" & Serie & ")", "Clave")
                                '----------------------------------------------------------------------------------------------------
                                If (clave = c1) Or (clave = c2) Then
                                    ' A correct key is saved to the registry, so later starts with
                                    ' the same board skip the prompt.
                                    My.Computer.Registry.CurrentUser.SetValue("sn", clave)
                                    valor = clave
                                Else

                                    ' The "li" value holds the OLE Automation date of the last
                                    ' failed key entry. If the gap is under 1/1440 of a day, which
                                    ' is one minute, the program closes straight away instead of
                                    ' granting another demo session.
                                    Dim lic As Object = ""
                                    lic = lic & My.Computer.Registry.CurrentUser.GetValue("li")
                                    If lic <> "" Then
                                        Dim t As Double = Now.ToOADate - CType(lic, Double)
                                        If t < 1 / 1440 Then
                                            CancelarALoBurro = True
                                            Close()
                                            Exit Sub
                                        End If
                                    End If
                                    '-----------------------------------------------------------------------------------------
                                    Notificar("ERROR EN LA CLAVE." & vbCrLf & "EJECUCIÓN EN MODO DEMO (5 MINUTOS)")
                                    ' The failure flag and its start time are kept on the form so
                                    ' other code can time the demo session. The "li" value is also
                                    ' refreshed, which restarts the one-minute window.
                                    ErrorEnClve = True
                                    TErrorClave = Now
                                    My.Computer.Registry.CurrentUser.SetValue("li", Now.ToOADate)
                                End If
                            End If

                            ' After a successful check, only the c2 key keeps EsMedical and the
                            ' effort button available. A c1 key turns both off.
                            If Not ErrorEnClve Then
                                If valor <> c2 Then
                                    EsMedical = False
                                    btnEsfuerzo.Enabled = False
                                End If
                            End If

                        End If

                    Else
                        ' The port dialog was cancelled, so FrmReintentar offers three choices.
                        ' Retry closes the splash and loops. Ignore opens a demo board and shows
                        ' the emulation panel. Cancel closes the form.
                        FrmA.Show()
                        Application.DoEvents()
                        FormScan = Nothing
                        Dim Tmp As New FrmReintentar
                        Dim resp As DialogResult = Tmp.ShowDialog()
                        Tmp = Nothing
                        ' Closing FrmA here matters because the next pass creates a new splash,
                        ' and the old one would otherwise stay open.
                        If resp = Windows.Forms.DialogResult.Retry Then FrmA.Close() : Continue While
                        If resp = Windows.Forms.DialogResult.Ignore Then
                            ' In demo mode the splash is left open and is closed later with the
                            ' others before the user dialog.
                            Placa = New CardCommDemo("None")
                            prgPwm.Maximum = 2560
                            lbSerial.Text = "V: " & Placa.Version & " - SN: " & Placa.Serial
                            pnlEmular.Visible = True
                        End If
                        If resp = Windows.Forms.DialogResult.Cancel Then
                            CancelarALoBurro = True
                            FrmA.Close()
                            Close()
                            Exit Sub
                        End If
                    End If
                    SalirBucle = True
                End While
            End If
        End If
        '-----------------------------------------------------------------------------------------
        '------------------------------------------------------------------------------------------------------------
        lbNomPelicula.Text = ""
        ' Each gauge gets its title and unit text. The speed gauge also gets a one-decimal display
        ' format.
        CtHeartRate.Titulo = "Cardio" : CtHeartRate.TitMedida = "ppm"
        CtCadencia.Titulo = "Cadencia" : CtCadencia.TitMedida = "rpm"
        CtPotencia.Titulo = "Potencia" : CtPotencia.TitMedida = "Watt"
        CtPar.Titulo = "Par" : CtPar.TitMedida = "N·dm"
        ctVelocidad.Titulo = "Velocidad" : ctVelocidad.TitMedida = "Kmh" : ctVelocidad.Formato = "0.0"
        '------------------------------------------------------------------------------------------------------------
        CLibre.Dock = DockStyle.Fill : CLibre.Visible = True
        '------------------------------------------------------------------------------------------------------------
        CPotencia.Dock = DockStyle.Fill : CPotencia.Visible = True : CPotencia.Tipo = "POTENCIA" : CPotencia.Unidad = "Watt"
        ' Every chart panel is docked to fill the same area. Only CLibre and CPotencia start
        ' visible, and the others stay hidden until other code shows them.
        CPar.Dock = DockStyle.Fill : CPar.Visible = False : CPar.Tipo = "PAR" : CPar.Unidad = "N·cm"
        CBicicleta.Dock = DockStyle.Fill : CBicicleta.Visible = False
        CWorkout.Dock = DockStyle.Fill : CWorkout.Visible = False
        CEsfuerzo.Dock = DockStyle.Fill : CEsfuerzo.Visible = False
        CEtapa.Dock = DockStyle.Fill : CEtapa.Visible = False
        CWingate.Dock = DockStyle.Fill : CWingate.Visible = False
        '------------------------------------------------------------------------------------------------------------
        TbDatos = New DataTable
        ' TbDatos keeps one row per sample with all-Double columns. It is created before
        ' IniGrafica and ControlStatus, which both work on it.
        TbDatos.Columns.Add("Num", GetType(Double))
        TbDatos.Columns.Add("Ppm", GetType(Double))
        TbDatos.Columns.Add("Rpm", GetType(Double))
        TbDatos.Columns.Add("Wat", GetType(Double))
        TbDatos.Columns.Add("Tiempo", GetType(Double))
        TbDatos.Columns.Add("Torque", GetType(Double))
        TbDatos.Columns.Add("WatRef", GetType(Double))
        TbDatos.Columns.Add("TorqueRef", GetType(Double))
        TbDatos.Columns.Add("PendRef", GetType(Double))
        TbDatos.Columns.Add("Km", GetType(Double))
        TbDatos.Columns.Add("Kmh", GetType(Double))
        TbDatos.Columns.Add("Pend", GetType(Double))
        IniGrafica()
        '------------------------------------------------------------------------------------------------------------
        TbLaps = New DataTable
        ' TbLaps stores one summary row per lap. It is the data source of the lap grid.
        TbLaps.Columns.Add("Num", GetType(Integer)) 'Lap num
        TbLaps.Columns.Add("TTot", GetType(String)) 'Tiempo total acumulado
        TbLaps.Columns.Add("TLap", GetType(String)) 'Tiempo del lap
        TbLaps.Columns.Add("Dist", GetType(Double)) 'Distancia total
        TbLaps.Columns.Add("Cad", GetType(Double))  'Cadencia media
        TbLaps.Columns.Add("Vel", GetType(Double))  'Velocidad media
        TbLaps.Columns.Add("Pot", GetType(Integer)) 'Potencia media
        TbLaps.Columns.Add("Par", GetType(Integer)) 'Par medio
        TbLaps.Columns.Add("Card", GetType(Integer))
        TbLaps.Columns.Add("Ele+", GetType(Integer)) 'Desnivel positivo
        TbLaps.Columns.Add("Ele-", GetType(Integer)) 'Desnivel negativo
        TbLaps.Columns.Add("KCal", GetType(Integer)) 'Gasto calorico (Laps)
        TbLaps.Columns.Add("WKg", GetType(Double))  'Watios por Kg
        GLaps.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        '------------------------------------------------------------------------------------------------------------
        GLaps.DataSource = TbLaps
        GLaps.Columns("Num").Width = 60
        GLaps.Columns("TTot").Width = 85
        GLaps.Columns("TLap").Width = 85
        GLaps.Columns("Dist").DefaultCellStyle.Format = "0.0" : GLaps.Columns("Dist").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : GLaps.Columns("Dist").Width = 65
        GLaps.Columns("Cad").DefaultCellStyle.Format = "0.0" : GLaps.Columns("Cad").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : GLaps.Columns("Cad").Width = 65
        GLaps.Columns("Vel").DefaultCellStyle.Format = "0.0" : GLaps.Columns("Vel").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : GLaps.Columns("Vel").Width = 65
        GLaps.Columns("Pot").DefaultCellStyle.Format = "0" : GLaps.Columns("Pot").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : GLaps.Columns("Pot").Width = 65
        GLaps.Columns("Par").DefaultCellStyle.Format = "0" : GLaps.Columns("Par").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : GLaps.Columns("Par").Width = 65
        GLaps.Columns("Card").DefaultCellStyle.Format = "0" : GLaps.Columns("Card").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : GLaps.Columns("Card").Width = 65
        GLaps.Columns("Ele+").DefaultCellStyle.Format = "0" : GLaps.Columns("Ele+").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : GLaps.Columns("Ele+").Width = 65
        GLaps.Columns("Ele-").DefaultCellStyle.Format = "0" : GLaps.Columns("Ele-").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : GLaps.Columns("Ele-").Width = 65
        GLaps.Columns("KCal").DefaultCellStyle.Format = "0" : GLaps.Columns("KCal").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : GLaps.Columns("KCal").Width = 65
        GLaps.Columns("WKg").DefaultCellStyle.Format = "0.0" : GLaps.Columns("WKg").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : GLaps.Columns("WKg").Width = 65
        ' Sorting by Num in descending order keeps the most recent lap at the top of the grid.
        GLaps.Sort(GLaps.Columns("Num"), System.ComponentModel.ListSortDirection.Descending)
        '------------------------------------------------------------------------------------------------------------
        RcLap = TbLaps.NewRow
        '------------------------------------------------------------------------------------------------------------
        ControlStatus = New ControlStatus(pnlPerfil, TbDatos)
        '------------------------------------------------------------------------------------------------------------
        Placa.PicPintar = pnlComm
        ' The board is reset and sent an initial SetPot(25) before timing starts, so TInicio marks
        ' the start of the session on a board in a known state.
        Placa.Reset()
        Placa.SetPot(25)
        TInicio = Now
        Modo = "NORMAL"
        lbTituloGrafico.Dock = DockStyle.Fill
        CtHeartRate.Reset()
        CtCadencia.Reset()
        CtPotencia.Reset()
        CtPar.Reset()
        ctVelocidad.Reset()
        Dim v As String
        Dim tr As StreamReader
        ' Each default file is loaded in its own Try. A missing or invalid file is ignored and
        ' leaves the matching settings object unchanged, while the other two files still load.
        Try
            tr = New StreamReader("UserDefault.cfg", System.Text.Encoding.Default)
            v = tr.ReadToEnd
            tr.Close()
            Usuario = JsonConvert.DeserializeObject(Of CUsuario)(v)
        Catch ex As Exception
        End Try
        Try
            tr = New StreamReader("BiciDefault.cfg", System.Text.Encoding.Default)
            v = tr.ReadToEnd
            tr.Close()
            Bicicleta = JsonConvert.DeserializeObject(Of CBicicleta)(v)
        Catch ex As Exception
        End Try
        Try
            tr = New StreamReader("PistaDefault.cfg", System.Text.Encoding.Default)
            v = tr.ReadToEnd
            tr.Close()
            Pista = JsonConvert.DeserializeObject(Of CPista)(v)
        Catch ex As Exception
        End Try
        ' The splash is closed, if one is open, before the modal user dialog. The settings objects
        ' are read only after that dialog returns, whatever it returns.
        If Not FrmA Is Nothing Then FrmA.Close() : FrmA = Nothing
        Dim FrmUser As New FrmUsuario
        FrmUser.ShowDialog()
        ' Non-WiFi boards take the settings in three calls. The track call converts pressure from
        ' hPa to mmHg and temperature from Celsius to approximate Kelvin (for example 1013 hPa
        ' becomes about 759.8 and 20 °C becomes 293), and it also scales the track factor by 100.
        ' WiFi boards get one combined call that adds age, sex, FTP and wheel diameter.
        If TipoPlaca <> PLACA_WIFI Then
            Placa.SetCfgUsuario(Usuario.Peso, Usuario.Altura)
            Placa.SetCfgBicicleta(Bicicleta.PesoBici, Bicicleta.Desarrollo, Bicicleta.Platos, Bicicleta.Pinones)
            Placa.SetCfgPista(Pista.Presion * 0.750063755, Pista.Temperatura + 273, Pista.FactorPista * 100, Pista.VelAire, Pista.factorPid)
        Else
            Placa.SetCfgUser(Usuario.Peso, Usuario.Altura, Usuario.Edad, Usuario.Sexo, Usuario.Ftp, Bicicleta.Diametro, Bicicleta.PesoBici, Bicicleta.Platos, Bicicleta.Pinones)
        End If
        ' All three settings objects are saved back in the system default encoding, overwriting
        ' the files because append is False. The next start therefore begins with whatever the
        ' user confirmed this time.
        v = JsonConvert.SerializeObject(Usuario)
        Dim tw1 As New System.IO.StreamWriter("UserDefault.cfg", False, System.Text.Encoding.Default)
        tw1.Write(v)
        tw1.Close()
        v = JsonConvert.SerializeObject(Bicicleta)
        Dim tw2 As New System.IO.StreamWriter("BiciDefault.cfg", False, System.Text.Encoding.Default)
        tw2.Write(v)
        tw2.Close()
        v = JsonConvert.SerializeObject(Pista)
        Dim tw3 As New System.IO.StreamWriter("PistaDefault.cfg", False, System.Text.Encoding.Default)
        tw3.Write(v)
        tw3.Close()

        '------------------------------------------------------------------------------------------------------------
        TRefresco.Enabled = True
        ' Both timers are enabled last, so their ticks never run before the board, the tables and
        ' the settings are ready.
        TRefrescoLibre.Enabled = True
        '------------------------------------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Empty handler for moves of the form.
    ''' </summary>
    Private Sub FrmLibre_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
    End Sub

    ''' <summary>
    ''' The designer's components container is disposed only when disposing is True. The base class
    ''' is disposed in Finally, so it runs even if components.Dispose throws.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
