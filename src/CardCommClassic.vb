' Drives an exercise-bike control board over a 19200-baud serial port, turning torque, power or
' slope targets into a load value sent to the board and decoding the board's STX/ETX frames into
' cadence, heart rate, keys and board data. The constructor opens the port, runs a handshake,
' loads a torque table and an ampere table, then starts a 100 ms timer. Each tick recomputes
' torque for the active control mode, looks up the load by bilinear interpolation and sends it
' through Enviar. The receive handler runs on the port's thread and shares Status, the log and the
' send flag with the UI-thread timer and callers.
Imports System.IO.Ports

Public Class CardCommClassic
    Implements ICardComm
    ''' <summary>
    ''' Stays Nothing when the constructor gets "None", so no handler on it ever fires.
    ''' </summary>
    Protected WithEvents Sp As SerialPort = Nothing
    ''' <summary>
    ''' Control loop timer, started only after the handshake and both table files succeed; it raises
    ''' Temporizador every 100 ms on the UI thread.
    ''' </summary>
    Protected WithEvents Tm As New Timer
    Protected WithEvents TmPulso As New Timer
    Protected TAnterior As System.DateTime
    ''' <summary>
    ''' Holds received text that has not yet formed a complete STX…ETX frame, so a frame split
    ''' across two DataReceived events is still decoded.
    ''' </summary>
    Protected BufferRec As String
    Protected mIniciada As Boolean = False
    Protected TInicio As DateTime = DateTime.Now
    Protected mPuerto As String
    Protected mConnected As Boolean
    Protected Enviando As Boolean
    Protected mPicPintar As Panel
    Protected Status As New CStatus
    Protected Registro As New CRegistro
    ''' <summary>
    ''' Each computed cadence goes through this filter's Acumular before it is stored.
    ''' </summary>
    Protected FCadencia As New Filtro(2.0)
    Protected mHeartRate As Double
    ''' <summary>
    ''' Eight columns, one per cadence step 50, 60 … 120 rpm; each row read from the table file adds
    ''' one value per column, scaled by 10.
    ''' </summary>
    Protected TblPar As New List(Of List(Of Double))
    ''' <summary>
    ''' Filled with exactly 256 integers from the ampere table and indexed by the load value divided
    ''' by 10.
    ''' </summary>
    Protected TblAmperios As New List(Of Integer)
    Protected mIntensidad As Double
    Protected mIntensidadCad As Double
    Protected StIntensidad As String

    Protected mPotenciaPulso As Double = 0
    Protected mParPulso As Double = 0

    ''' <summary>
    ''' Torque target kept in tenths: SetPar(25) stores 250, and GetStatus divides by 10 again.
    ''' </summary>
    Protected mPar As Double
    ''' <summary>
    ''' Slowly smoothed copy of mParSat, moved 1/2000 of the gap on each timer tick.
    ''' </summary>
    Protected mParCal As Double
    Protected mParSat As Double

    ''' <summary>
    ''' Active control mode: 0 torque, 1 power, 2 slope; -1, set by SetPwm, makes Temporizador stop
    ''' changing the load.
    ''' </summary>
    Protected mTipoControl As Integer = 0
    Protected Bicicleta As KBicicleta = New KBicicleta
    Protected Usuario As KUsuario = New KUsuario
    Protected Pista As KPista = New KPista
    ''' <summary>
    ''' Time of the last cadence frame; once it is more than 3 s old the timer forces cadence to 0.
    ''' </summary>
    Protected TUltimoPulso As DateTime = DateTime.Now

    Public StSerial As String = ""
    Public StVersion As String = ""
    Protected mBloquearTeclas As Boolean = False

    ''' <summary>
    ''' Set from board frames 77, 78 and 79; trxIntensidad uses the low and high values.
    ''' </summary>
    Public mFactorLow As Integer
    Public mFactorHigh As Integer
    Public mFactorHuge As Integer

    ''' <summary>
    ''' Port name "None" builds an object with no port and no timer, and with mConnected left False,
    ''' so every Enviar returns at once.
    ''' </summary>
    Sub New(ByVal Nombre As String)
        mPuerto = Nombre
        If Nombre = "None" Then Exit Sub

        ' Up to 10 attempts. Any exception, including a missing or malformed table file, closes
        ' the port and the table file, waits 1 s while pumping messages and tries again.
        For c As Integer = 1 To 10
            Sp = New SerialPort(Nombre, 19200, Parity.None, 8, StopBits.One)
            Dim Str As IO.StreamReader = Nothing
            Try
                Sp.Open()
                ' Must be True before the handshake below, because Enviar sends nothing while it
                ' is False.
                mConnected = True
                Enviando = False

                ' Handshake: the same STX "@0040" ETX frame that TmPulso sends, then two control
                ' bytes, then "?", with 100 ms between sends.
                Enviar(Chr(2) & "@0040" & Chr(3))
                Threading.Thread.Sleep(100)
                Enviar(Chr(&H11))
                Threading.Thread.Sleep(100)
                Enviar(Chr(&H12))
                Threading.Thread.Sleep(100)
                Enviar("?")
                Threading.Thread.Sleep(100)
                mIniciada = True

                ' ReadLine returns Nothing at end of file and VB compares Nothing equal to "", so
                ' the loop ends at the first blank line or at end of file.
                Str = New IO.StreamReader("grfPar.txt")
                For cad As Integer = 50 To 120 Step 10
                    TblPar.Add(New List(Of Double))
                Next
                Do
                    Dim line As String = Str.ReadLine()
                    If line = "" Then Exit Do

                    Dim v As String() = line.Split(ControlChars.Tab)

                    For col As Integer = 0 To 7
                        ' Each line needs at least eight tab-separated fields; a shorter line
                        ' throws, which sends control to the retry path.
                        TblPar(col).Add(Val(v(col)) * 10)
                    Next col
                Loop

                Str.Close()


                Str = New IO.StreamReader("amperios.txt")
                ' Exactly 256 lines are read; reading is positional, so line n becomes
                ' TblAmperios(n).
                For i As Integer = 0 To 255
                    Dim line As String = Str.ReadLine()
                    TblAmperios.Add(Convert.ToInt32(line))
                Next
                Str.Close()

                Status.incrementoW = 5
                Status.incrementoP = 0.5
                Bicicleta.Update()

                ' The timer starts only here, after everything above succeeded, so the control
                ' loop never runs with partly loaded tables.
                Tm.Interval = 100
                Tm.Enabled = True

            Catch ex As Exception
                If (Sp.IsOpen) Then Sp.Close()
                If Str IsNot Nothing Then Str.Close()
                Dim T As DateTime = DateTime.Now
                Do While DateTime.Now.Subtract(T).TotalMilliseconds < 1000
                    Application.DoEvents()
                Loop

                Continue For
            End Try

            ' Success leaves the constructor; only failing every one of the 10 attempts reaches
            ' the message below.
            Exit Sub
        Next

        ' After the tenth failure the object stays usable but disconnected, with mConnected False
        ' and the timer stopped.
        MessageBox.Show("ERROR AL CONECTAR CON LA PLACA")
        mConnected = False
    End Sub
    ''' <summary>
    ''' Bilinear interpolation in TblPar: cadence is clamped to 50–110 and picks two neighbouring
    ''' columns, torque in tenths picks two neighbouring rows, and the value is blended by the
    ''' remainder in each direction. Example: cad 73.4, par 245.6 gives cad1 70 (column 2), cad2 80
    ''' (column 3) and row 24; q1 = T(2)(24) + (T(2)(25) − T(2)(24)) × 5.6/10, q2 is the same on
    ''' column 3, and the result is q1 + (q2 − q1) × 3.4/10.
    ''' </summary>
    Protected Overridable Function calcularMando(ByVal par As Double, ByVal cad As Double) As Double
        If cad < 50 Then cad = 50
        If cad > 110 Then cad = 110

        Dim cad1 As Integer = (Math.Round(cad) \ 10) * 10
        Dim cad2 As Integer = cad1 + 10
        Dim par1 As Integer = (Math.Round(par) \ 10) * 10
        Dim par2 As Integer = par1 + 10


        ' Column 0 is 50 rpm, so 70 rpm maps to 70\10 − 5 = 2; because cadence is capped at 110,
        ' cad2 is at most 120 and the column at most 7.
        Dim i As Integer = cad1 \ 10 - 5
        Dim j As Integer = par1 \ 10

        Dim p1, p2, q1 As Double

        p1 = TblPar(i)(j)
        p2 = TblPar(i)(j + 1)
        q1 = p1 + (p2 - p1) * (par - par1) / 10
        i = cad2 \ 10 - 5
        p1 = TblPar(i)(j)
        p2 = TblPar(i)(j + 1)
        Dim q2 As Double = p1 + (p2 - p1) * (par - par1) / 10
        Return q1 + (q2 - q1) * (cad - cad1) / 10

    End Function
    ''' <summary>
    ''' Accepts one uppercase hex digit: '0'–'9' give 0–9 and any other character gives its code
    ''' minus 55, so 'A' is 10 and 'F' is 15.
    ''' </summary>
    Private Function Hexa(ByVal St As String) As Integer
        If St >= "0" And St <= "9" Then Return Asc(St) - 48 Else Return Asc(St) - 65 + 10
    End Function
    ''' <summary>
    ''' Four hex digits, most significant first: "01F4" gives 0×4096 + 1×256 + 15×16 + 4 = 500.
    ''' </summary>
    Private Function FourDigHexa(ByVal St As String) As Integer
        Return Hexa(St.Substring(0, 1)) * 256 * 16 + Hexa(St.Substring(1, 1)) * 256 + Hexa(St.Substring(2, 1)) * 16 + Hexa(St.Substring(3, 1))
    End Function
    Private Function TwoDigHexa(ByVal St As String) As Integer
        Return Hexa(St.Substring(0, 1)) * 16 + Hexa(St.Substring(1, 1))
    End Function
    Dim VecesTmPulso As Integer = 0
    Private Sub TmpPulso(ByVal sender As Object, ByVal e As System.EventArgs) Handles TmPulso.Tick
        VecesTmPulso += 1
        If VecesTmPulso = 2 Then TmPulso.Enabled = False

        Enviar(Chr(2) & "@0040" & Chr(3))

        Dim T As DateTime = DateTime.Now
        Do While DateTime.Now.Subtract(T).TotalMilliseconds < 30
            Application.DoEvents()
        Loop

        Enviar(StIntensidad)
    End Sub
    Dim VecesTm As Integer = 0
    ''' <summary>
    ''' Runs every 100 ms; it derives the torque for the current mode, turns it into a load through
    ''' calcularMando, and asks the board for data every tenth tick.
    ''' </summary>
    Protected Sub Temporizador(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tm.Tick
        If mPuerto = "None" Then Exit Sub
        If mTipoControl = -1 Then Exit Sub

        If DateTime.Now.Subtract(TUltimoPulso).TotalSeconds > 3 Then
            Status.cadence = 0
        End If

        ' Status.speed is the value GetStatus last computed, so the slope shown lags until a
        ' caller reads the status again.
        Status.slope = PotPend(Status.speed, Status.power)

        If mTipoControl = 1 Then
            'Tenemos que generar potencia
            If Status.cadence > 0 Then
                ' Power mode: torque = power × 95.4926 / cadence, with cadence taken as at least
                ' 50; 200 W at 40 rpm uses 50 and gives about 382 tenths.
                mParSat = Status.power * 95.4926 / (If(Status.cadence < 50, 50, Status.cadence))
                mPar = mParSat
            Else
                mParSat = 0
                mPar = 0
            End If
        ElseIf mTipoControl = 0 Then
            ' Torque mode keeps mPar and reports power from it: mPar 400 at 90 rpm gives about 377
            ' W.
            Status.power = mPar * Status.cadence / 95.4926
        ElseIf mTipoControl = 2 Then
            'Tenemos que generar pendiente
            If Status.cadence > 0 Then
                Dim dh As Double = Math.Abs(Status.slope - Status.consignaS)
                ' The step grows with the slope error and shrinks as factorPID rises: with
                ' factorPID 4 the divisor is 4, so a slope of 5.0 against a target of 4.0 gives a
                ' step of 10 tenths.
                Dim incPar = dh * 40 / (4 + (Pista.factorPID - 4) * 2)
                If Status.slope > Status.consignaS Then
                    If mParSat > incPar Then
                        mParSat -= incPar
                        mPar -= incPar
                    End If
                    Status.power = mPar * Status.cadence / 95.4926
                Else
                    ' Torque only rises while it stays below 999 after the step and only falls
                    ' while it stays above 0, so the value always stays within the table's range.
                    If mParSat < 999 - incPar Then
                        mParSat += incPar
                        mPar += incPar
                    End If
                    Status.power = mPar * Status.cadence / 95.4926
                End If
            End If
        End If

        ' Moves 1/2000 of the gap each 100 ms tick, so the smoothed value trails a step change by
        ' minutes rather than seconds.
        mParCal += (mParSat - mParCal) / 2000


        'Calculo de carga
        Dim p As Double = mPar
        ' Clamps torque to 0–999 tenths before the table lookup, the same range SetPot enforces.
        If p > 999 Then p = 999
        If p <= 0 Then p = 0

        Dim v As Double = calcularMando(p, Status.cadence)
        Intensidad = v

        ' Below 10 rpm the load is set to 0; otherwise the value just stored by the property is
        ' sent again.
        If Status.cadence < 10 Then
            Intensidad = 0
        Else
            Intensidad = mIntensidad
        End If

        ' Every tenth tick, about once a second, sends "?" to request data from the board.
        VecesTm += 1
        If VecesTm >= 10 Then
            Enviar("?")
            VecesTm = 0
        End If

    End Sub
    ''' <summary>
    ''' Turns 0–15 into one character, '0'–'9' then 'A'–'F'; this builds the version and serial
    ''' strings from bytes received in hex.
    ''' </summary>
    Private Function DgtHexa(ByVal v As Integer) As String
        If v <= 9 Then Return Chr(Asc("0") + v) Else Return Chr(Asc("A") + v - 10)
    End Function
    ''' <summary>
    ''' Setting it records the value for GetStatus's rawPwm and sends it at once as Chr(5) followed
    ''' by four digits: 123.6 becomes 124 after CInt and is sent as Chr(5) &amp; "0124". TmPulso
    ''' resends the same string.
    ''' </summary>
    Public Property Intensidad As Double
        Get
            Return mIntensidad
        End Get
        Set(ByVal v As Double)
            mIntensidad = v
            mIntensidadCad = v

            v = CInt(v)

            StIntensidad = Chr(5) & v.ToString("0000")
            Enviar(StIntensidad)
        End Set
    End Property
    ''' <summary>
    ''' Logs a sample of the status, as each cadence pulse does.
    ''' </summary>
    Protected Sub Registrar()
        ' Trimming before the add keeps the log at no more than 11001
        ' entries. The trim and the add hold the log's lock, as GetRegistro's drain on the UI
        ' thread does.
        SyncLock Registro.reg
            Do While Registro.reg.Count > 11000
                Registro.reg.RemoveAt(0)
            Loop

            Dim m As New CMedida
            m.t = DateTime.Now.Subtract(TInicio).TotalSeconds
            m.r = Status.heartRate
            m.c = Status.cadence
            m.p = Status.power
            m.v = Status.speed

            Registro.reg.Add(m)
        End SyncLock
    End Sub
    Protected Sub Sp_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles Sp.DataReceived
        BufferRec += Sp.ReadExisting

        Do
            ' Text before the first STX is discarded; with no STX, or with STX but no ETX yet, the
            ' buffer is kept until more data arrives.
            Dim indice As Integer = BufferRec.IndexOf(Chr(2))
            If indice < 0 Then Exit Sub
            BufferRec = BufferRec.Substring(indice)

            Dim indice2 = BufferRec.IndexOf(Chr(3))
            If indice2 < 0 Then Exit Sub

            ' After the trim above, STX sits at index 0, so the frame body is everything between
            ' it and the first ETX.
            indice = BufferRec.IndexOf(Chr(2))
            Dim st As String = BufferRec.Substring(indice + 1, indice2 - indice - 1)
            BufferRec = BufferRec.Substring(indice2 + 1)

            'Hay que convertir la cadena en alguna variable

            ' An empty frame (ETX right after STX) is skipped.
            If st = "" Then Continue Do
            ' The first character picks the frame family; only "@" frames are decoded, and every
            ' other family is consumed and ignored.
            Dim tipo As String = st.Substring(0, 1)

            Try
                ' The activity panel belongs to the UI thread, so its toggle is posted there.
                If mPicPintar IsNot Nothing Then mPicPintar.BeginInvoke(New MethodInvoker(Sub() mPicPintar.BackColor = IIf(mPicPintar.BackColor = Color.Red, Color.Black, Color.Red)))

                Select Case tipo
                    Case "@"
                        Select Case st.Substring(1, 2)
                            Case "63" 'Generado cuando el pulsador del sensor pasa a estar ON
                                TUltimoPulso = DateTime.Now
                                Status.distancia += Bicicleta.DistanciaPulso / 1000.0

                                '@63SSSS
                                'Parametro de cadencia
                                Dim cad As String = st.Substring(3, 4)
                                ' The four hex digits are the pulse period; cadence = 30300 /
                                ' period, so 500 gives 60.6 before filtering, and any filtered
                                ' result below 30 counts as stopped.
                                Dim periodo As Integer = FourDigHexa(cad)

                                If periodo <> 0 Then
                                    Status.cadence = FCadencia.Acumular(30300 / periodo)
                                    If Status.cadence < 30 Then Status.cadence = 0
                                Else
                                    Status.cadence = 0
                                End If

                                Registrar()
                            Case "62" 'Naranja = Boton arriba pulsado o soltado
                                ' With keys blocked, the rest of the frame is dropped and the loop
                                ' moves on to the next frame in the buffer.
                                If mBloquearTeclas Then Continue Do

                                ' Each of the four key events does something different in each
                                ' control mode; in slope mode the keys change chainring and
                                ' sprocket instead of the targets.
                                Select Case TwoDigHexa(st.Substring(3, 2))
                                    Case &H3 'keyStatus.LeftPressed
                                        'Tecla arriba izquierda
                                        Select Case mTipoControl
                                            Case 0
                                                'Par
                                                IncPar()
                                            Case 1
                                                'Potencia
                                                IncPotencia()
                                            Case 2
                                                'Pendiente
                                                PiñonMas()

                                        End Select
                                    Case &H1 'keyStatus.LeftReleased
                                        'Tecla arriba izquierda
                                        Select Case mTipoControl
                                            Case 0
                                                'Par
                                                IncIncPar()
                                            Case 1
                                                IncIncPotencia()
                                            Case 2
                                                'Pendiente
                                                PlatoMas()

                                        End Select

                                    Case &H2 'keyStatus.RightPressed
                                        'Tecla arriba derecha
                                        Select Case mTipoControl
                                            Case 0
                                                'Par
                                                DecIncPar()
                                            Case 1
                                                DecIncPotencia()
                                            Case 2
                                                'Pendiente
                                                PlatoMenos()

                                        End Select


                                    Case &H4 'keyStatus.RightReleased
                                        'Tecla arriba derecha
                                        Select Case mTipoControl
                                            Case 0
                                                'Par
                                                DecPar()
                                            Case 1
                                                DecPotencia()
                                            Case 2
                                                'Pendiente
                                                PiñonMenos()

                                        End Select

                                End Select
                            Case "70" 'Pulso cardiaco
                                ' Heart rate comes as two hex digits: "4B" gives 75.
                                Status.heartRate = TwoDigHexa(st.Substring(3, 2))
                            Case "73" 'Pulso de cadencia
                            Case "76" 'Version
                                StVersion = DgtHexa(TwoDigHexa(st.Substring(3, 2))) & DgtHexa(TwoDigHexa(st.Substring(5, 2)))
                            Case "77" 'Factor bajo
                                mFactorLow = TwoDigHexa(st.Substring(3, 2))
                            Case "78" 'Factor alto
                                mFactorHigh = TwoDigHexa(st.Substring(3, 2))
                            Case "79" 'Factor maximo
                                mFactorHuge = TwoDigHexa(st.Substring(3, 2))

                            Case "80" 'Registro = Totalpulsos
                                ' The counters 80–83 are ten decimal digits, not hex: "0000001234"
                                ' gives 1234.
                                Status.Reg_TotPulsos = Convert.ToUInt32(st.Substring(3, 10))
                            Case "81" 'Registro = TotTime
                                Status.Reg_TotTime = Convert.ToUInt32(st.Substring(3, 10))
                            Case "82" 'Registro = TotMarcha
                                Status.Reg_TotMarcha = Convert.ToUInt32(st.Substring(3, 10))
                            Case "83" 'Registro = TotStart
                                Status.Reg_TotStart = Convert.ToUInt32(st.Substring(3, 10))
                            Case "6E" 'Numero de serie
                                ' Four hex byte pairs starting at offset 5 each give one DgtHexa
                                ' character, making a four-character serial; version frames give
                                ' two characters the same way.
                                StSerial = DgtHexa(TwoDigHexa(st.Substring(5, 2))) & DgtHexa(TwoDigHexa(st.Substring(7, 2))) & _
                                    DgtHexa(TwoDigHexa(st.Substring(9, 2))) & DgtHexa(TwoDigHexa(st.Substring(11, 2)))
                        End Select

                End Select
            Catch ex As Exception
            End Try
        Loop
    End Sub
    ''' <summary>
    ''' Appends CR LF to every string; does nothing while disconnected.
    ''' </summary>
    Public Sub Enviar(ByVal St As String)
        If Not mConnected Then Exit Sub

        ' Keys handled in DataReceived also reach Enviar, so sends can come from two threads; this
        ' flag, checked and set under the lock, makes one wait for the other.
        SyncLock Me
            Do While Enviando
                Application.DoEvents()
            Loop

            Enviando = True
        End SyncLock
        ' Enviando is cleared in Finally, so a failing Write does not leave later senders spinning
        ' in the wait loop.
        Try
            Sp.Write(St & vbCrLf)
        Finally
            Enviando = False
        End Try
    End Sub
    Public Sub UpLow()
        Enviar("+")
    End Sub

    Public Sub DownLow()
        Enviar("-")
    End Sub

    Public Sub UpHigh()
        Enviar("*")
    End Sub

    Public Sub DownHigh()
        Enviar("/")
    End Sub

    Public Sub UpHuge()
        Enviar("x")
    End Sub

    Public Sub DownHuge()
        Enviar("y")
    End Sub
    ''' <summary>
    ''' Sends "V" plus a two-digit number, then the two control bytes used in the handshake, pausing
    ''' 100 ms between sends and 500 ms after the last.
    ''' </summary>
    Public Sub SetVersion(ByVal cuala As Integer)
        Enviar("V" & cuala.ToString("00"))
        Threading.Thread.Sleep(100)
        Enviar(Chr(&H11))
        Threading.Thread.Sleep(100)
        Enviar(Chr(&H12))
        Threading.Thread.Sleep(500)

    End Sub

    ''' <summary>
    ''' Same sequence as SetVersion, with "S" and four digits.
    ''' </summary>
    Public Sub SetSerial(ByVal cuala As Integer)
        Enviar("S" & cuala.ToString("0000"))
        Threading.Thread.Sleep(100)
        Enviar(Chr(&H11))
        Threading.Thread.Sleep(100)
        Enviar(Chr(&H12))
        Threading.Thread.Sleep(500)

    End Sub

    ''' <summary>
    ''' Always reports no error; the setter is ignored.
    ''' </summary>
    Public Property ErrorComunicacion As Boolean Implements ICardComm.ErrorComunicacion
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
    ''' <summary>
    ''' Becomes True once the handshake has been sent, before the table files are read, and stays
    ''' True even if a later attempt fails.
    ''' </summary>
    Public Property Iniciada As Boolean Implements ICardComm.Iniciada
        Get
            Return mIniciada
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
    Public Property PicPintar As Panel Implements ICardComm.PicPintar
        Get
            Return mPicPintar
        End Get
        Set(ByVal value As Panel)
            mPicPintar = value
        End Set
    End Property
    Public Sub CambioMas() Implements ICardComm.CambioMas
        Bicicleta.IncCambio()
    End Sub

    Public Sub CambioMenos() Implements ICardComm.CambioMenos
        Bicicleta.DecCambio()
    End Sub
    ''' <summary>
    ''' Rounding to one decimal keeps repeated steps exact: 0.5 − 0.1 gives 0.4 rather than
    ''' 0.39999…; once the step reaches 0 it no longer falls.
    ''' </summary>
    Public Sub DecIncPar() Implements ICardComm.DecIncPar
        If Status.incrementoP > 0 Then
            Status.incrementoP = Math.Round(Status.incrementoP - 0.1, 1)
        End If
    End Sub

    Public Sub DecIncPendiente() Implements ICardComm.DecIncPendiente
    End Sub

    Public Sub DecIncPotencia() Implements ICardComm.DecIncPotencia
        If Status.incrementoW > 0 Then
            Status.incrementoW -= 1
        End If
    End Sub

    ''' <summary>
    ''' Status.par is the value GetStatus last computed, so steps count from the torque reported
    ''' most recently.
    ''' </summary>
    Public Sub DecPar() Implements ICardComm.DecPar
        Dim p As Double = Status.par - Status.incrementoP
        If p < 0 Then p = 0
        SetPar(p)
    End Sub

    ''' <summary>
    ''' Keeps the slope target within −30 to 30, the same range PotPend searches.
    ''' </summary>
    Public Sub DecPendiente() Implements ICardComm.DecPendiente
        mTipoControl = 2
        If Status.consignaS > -30 Then
            Status.consignaS -= 0.1
        End If
    End Sub

    Public Sub DecPotencia() Implements ICardComm.DecPotencia
        ' Power never goes below 0: 3 W minus a 5 W step gives 0.
        If Status.power > Status.incrementoW Then
            Status.power -= Status.incrementoW
        Else
            Status.power = 0
        End If
        SetPot(Math.Round(Status.power))
    End Sub

    Public Sub IncIncPar() Implements ICardComm.IncIncPar
        Status.incrementoP += 0.1

    End Sub

    Public Sub IncIncPendiente() Implements ICardComm.IncIncPendiente
    End Sub

    Public Sub IncIncPotencia() Implements ICardComm.IncIncPotencia
        Status.incrementoW += 1
    End Sub

    Public Sub IncPar() Implements ICardComm.IncPar
        ' A cap of 99 keeps mPar at 990 tenths, within the table's 999 limit.
        Dim p As Double = Status.par + Status.incrementoP
        If p > 99 Then p = 99
        SetPar(p)
    End Sub

    Public Sub IncPendiente() Implements ICardComm.IncPendiente
        mTipoControl = 2
        If Status.consignaS < 30 Then
            Status.consignaS += 0.1
        End If

    End Sub

    Public Sub IncPotencia() Implements ICardComm.IncPotencia
        ' Only the value before the step is checked, so power can pass 999 by up to one step;
        ' SetPot then caps the derived torque at 999.
        If Status.power < 999 Then
            Status.power += Status.incrementoW
        End If
        SetPot(Math.Round(Status.power))
    End Sub

    Public Sub PiñonMas() Implements ICardComm.PiñonMas
        ' Index limits keep chainring and sprocket within the bike's lists before BuscarCambio
        ' runs.
        If Bicicleta.piñon < Bicicleta.numPinones - 1 Then Bicicleta.piñon += 1
        Bicicleta.BuscarCambio()
    End Sub

    Public Sub PiñonMenos() Implements ICardComm.PiñonMenos
        If Bicicleta.piñon > 0 Then Bicicleta.piñon -= 1
        Bicicleta.BuscarCambio()
    End Sub

    Public Sub PlatoMas() Implements ICardComm.PlatoMas
        If Bicicleta.plato < Bicicleta.numPlatos - 1 Then Bicicleta.plato += 1
        Bicicleta.BuscarCambio()
    End Sub

    Public Sub PlatoMenos() Implements ICardComm.PlatoMenos
        If Bicicleta.plato > 0 Then Bicicleta.plato -= 1
        Bicicleta.BuscarCambio()
    End Sub
    ''' <summary>
    ''' Clears the log and the distance only; targets and mode stay as they are.
    ''' </summary>
    Public Sub Reset() Implements ICardComm.Reset
        Registro.reg.Clear()
        Status.distancia = 0
    End Sub

    Public Sub SetCfgBicicleta(ByVal Peso As Integer, ByVal Diametro As Integer, ByVal Platos As System.Collections.Generic.List(Of Integer), ByVal Pinones As System.Collections.Generic.List(Of Integer)) Implements ICardComm.SetCfgBicicleta
        Bicicleta.peso = Peso
        Bicicleta.diametro = Diametro

        Bicicleta.platos.Clear()
        Bicicleta.platos.AddRange(Platos)
        Bicicleta.piñones.Clear()
        Bicicleta.piñones.AddRange(Pinones)
        Bicicleta.Update()
    End Sub

    Public Sub SetCfgPista(ByVal Presion As Integer, ByVal Temperatura As Integer, ByVal CoefPista As Integer, ByVal VelAire As Integer, ByVal FactorPid As Integer) Implements ICardComm.SetCfgPista
        Pista.presion = Presion
        Pista.temperatura = Temperatura
        Pista.coefPista = CoefPista
        Pista.velAire = VelAire
        Pista.factorPID = FactorPid
    End Sub

    Public Sub SetCfgUser(ByVal Peso As Integer, ByVal Altura As Integer, ByVal Edad As Integer, ByVal Sexo As String, ByVal Umbral As Integer, ByVal Diametro As Double, ByVal PesoBici As Integer, ByVal Platos As System.Collections.Generic.List(Of Integer), ByVal Pinones As System.Collections.Generic.List(Of Integer)) Implements ICardComm.SetCfgUser
    End Sub

    Public Sub SetCfgUsuario(ByVal Peso As Integer, ByVal Altura As Integer) Implements ICardComm.SetCfgUsuario
        Usuario.Peso = Peso
        Usuario.Altura = Altura
        Usuario.Update()
    End Sub

    Public Sub SetMag(ByVal Mag As Integer) Implements ICardComm.SetMag
    End Sub

    Public Sub SetMicroPulsos(ByVal poner As Boolean) Implements ICardComm.SetMicroPulsos

    End Sub

    Public Sub SetModoPar() Implements ICardComm.SetModoPar
    End Sub

    Public Sub SetModoPotencia() Implements ICardComm.SetModoPotencia
    End Sub

    ''' <summary>
    ''' Switches to torque mode and stores the target in tenths: SetPar(25) gives mPar 250 and, at
    ''' 80 rpm, power about 209 W.
    ''' </summary>
    Public Sub SetPar(ByVal Par As Double) Implements ICardComm.SetPar
        mTipoControl = 0
        mPar = Par * 10
        mParSat = Par * 10

        Status.power = mPar * Status.cadence / 95.4926
        Status.consignaP = Par

        ' The table is read with torque ×10 capped at 999, as Temporizador and SetPot read it.
        Dim v As Double = calcularMando(Math.Min(mPar, 999), Status.cadence)
        Intensidad = v

    End Sub

    ''' <summary>
    ''' Only stores the target and mode; the next timer ticks move the torque toward it step by
    ''' step.
    ''' </summary>
    Public Sub SetPendiente(ByVal Pendiente As Double) Implements ICardComm.SetPendiente
        Status.consignaS = Pendiente
        mTipoControl = 2

    End Sub

    Public Sub SetPot(ByVal Potencia As Integer) Implements ICardComm.SetPot
        mTipoControl = 1

        ' Torque is derived from the requested power: 200 W at 80 rpm gives about 239 tenths; at
        ' zero cadence it stays 0.
        Status.power = Potencia
        Status.consignaW = Potencia
        Dim p = 0
        If Status.cadence > 0 Then p = Potencia * 95.4926 / Status.cadence
        If p > 999 Then p = 999
        mPar = p
        mParSat = p
        Dim v As Double = calcularMando(p, Status.cadence)
        Intensidad = v
    End Sub

    ''' <summary>
    ''' Sends pwm / 16 as the load (1600 gives 100) and switches to mode -1, so the timer leaves the
    ''' load alone until another setter chooses a mode.
    ''' </summary>
    Public Sub SetPwm(ByVal pwm As Integer) Implements ICardComm.SetPwm
        Intensidad = pwm / 16
        mTipoControl = -1
    End Sub

    ''' <summary>
    ''' Returns a copy of the samples logged since the last call and empties the log, so each sample
    ''' is handed out once.
    ''' </summary>
    Public Function GetRegistro() As CRegistro Implements ICardComm.GetRegistro
        Dim Reg As New CRegistro
        ' The copy and the Clear hold the log's lock, as Registrar's trim and add on the serial
        ' thread do.
        SyncLock Registro.reg
            For Each m In Registro.reg
                Dim n As New CMedida
                n.t = m.t
                n.p = m.p
                n.c = m.c
                n.r = m.r
                n.v = m.v
                Reg.reg.Add(n)
            Next

            Registro.reg.Clear()
        End SyncLock
        Return Reg
    End Function

    Public Function GetStatus() As CStatus Implements ICardComm.GetStatus
        ' Turns the internal tenths back into units for the caller.
        Status.par = mPar / 10
        Status.parCal = mParCal / 10
        Status.parSat = mParSat / 10
        Status.rawPwm = mIntensidadCad
        Status.plato = Bicicleta.platos(Bicicleta.plato)
        Status.pinon = Bicicleta.piñones(Bicicleta.piñon)

        ' Speed = cadence × desarrollo × gear ratio gives millimetres per minute, and × 60 /
        ' 1,000,000 gives km/h; 90 rpm, desarrollo 2100 and a 50/25 ratio give 378,000 and 22.68
        ' km/h.
        Dim cambio As Double = Bicicleta.platos(Bicicleta.plato) / Bicicleta.piñones(Bicicleta.piñon)
        Dim mmPorMinuto As Double = (Status.cadence * Bicicleta.desarrollo * cambio)
        Status.speed = mmPorMinuto * 60 / 1000000

        Return Status
    End Function

    Public Function GetUltimoModo() As String Implements ICardComm.GetUltimoModo
    End Function

    ''' <summary>
    ''' Power needed at a speed in km/h and a slope in percent: rolling, aerodynamic and gravity
    ''' terms added together and floored at 0.
    ''' </summary>
    Protected Function PendPot(ByVal velocidad As Double, ByVal pendiente As Double) As Double

        'Paso la velocidad de KMH a M/S
        Dim velocidadRelativaAire As Double = (velocidad - Pista.velAire) / 3.6
        velocidad = velocidad / 3.6

        Dim rad As Double = Math.Atan(pendiente / 100)
        Dim peso As Double = Bicicleta.peso + Usuario.Peso ' kg  Masa del sistema formado por usuario y bicicleta

        Dim Fw As Double = (0.045 * peso * Math.Cos(rad) * velocidad * Pista.coefPista) / 100
        Dim kd As Double = 0.03895
        ' Drag coefficient by relative air speed: below 100/12 ≈ 8.33 m/s (30 km/h) 0.0451, below
        ' 12.5 m/s (45 km/h) 0.041, otherwise 0.03895.
        If (velocidadRelativaAire < 100 / 12) Then kd = 0.0451 Else If (velocidadRelativaAire < 12.5) Then kd = 0.041

        Dim Fa As Double = kd * (Pista.presion / Pista.temperatura) * Usuario.Superficie * velocidadRelativaAire * velocidadRelativaAire * velocidadRelativaAire
        Dim Fg As Double = 9.81 * peso * velocidad * Math.Sin(rad)
        Dim Ft As Double = Fa + Fw + Fg

        ' On a steep descent the negative gravity term can outweigh the rest; the floor keeps the
        ' result at 0 or above.
        If Ft < 0 Then Ft = 0

        Return Ft

    End Function
    ''' <summary>
    ''' Bisection on slope between −30 and 30 for the slope at which PendPot matches the given
    ''' power, stopping within 1 W. A target outside the range returns the nearer bound: at speed 0
    ''' with no wind every slope gives 0 W, so any positive power returns 30.
    ''' </summary>
    Protected Function PotPend(ByVal velocidad As Double, ByVal consignaPot As Double) As Double
        Dim pend1 As Double = -30
        Dim pend2 As Double = 30
        Dim p1 As Double = PendPot(velocidad, pend1)
        Dim p2 = PendPot(velocidad, pend2)

        If p1 > consignaPot Then Return pend1
        If p2 < consignaPot Then Return pend2

        Do
            Dim pend3 As Double = (pend1 + pend2) / 2
            Dim p3 = PendPot(velocidad, pend3)
            Dim dif = Math.Abs(p3 - consignaPot)

            If dif < 1 Then Return pend3

            ' Relies on PendPot rising with slope, so a result below the target means the answer
            ' lies in the upper half.
            If p3 < consignaPot Then pend1 = pend3 Else pend2 = pend3
        Loop
    End Function

    Public Property Serial As String Implements ICardComm.Serial
        Get
            Return StSerial
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property Version As String Implements ICardComm.Version
        Get
            Return StVersion
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property BloquearTeclas As Boolean Implements ICardComm.BloquearTeclas
        Get
            Return mBloquearTeclas
        End Get
        Set(ByVal value As Boolean)
            mBloquearTeclas = value
        End Set
    End Property

    Public ReadOnly Property FactorLow As Integer
        Get
            Return mFactorLow
        End Get
    End Property

    Public ReadOnly Property FactorHigh As Integer
        Get
            Return mFactorHigh
        End Get
    End Property

    Public ReadOnly Property FactorHuge As Integer
        Get
            Return mFactorHuge
        End Get
    End Property

    ''' <summary>
    ''' Divides by a percentage factor taken from the board: below 40 the low factor, from 105 up
    ''' the high factor, and in between a straight line. Example: low 80, high 120, mando 72.5 gives
    ''' 80 + 40 × 32.5/65 = 100, so x is returned unchanged.
    ''' </summary>
    Public Function trxIntensidad(ByVal x As Double, ByVal mando As Double) As Double

        Dim fac As Double = 1
        If mando < 40 Then fac = mFactorLow Else If mando < 105 Then fac = mFactorLow + (mFactorHigh - mFactorLow) * (mando - 40) / 65 Else fac = mFactorHigh
        fac = fac / 100

        Return x / fac
    End Function
    Public ReadOnly Property Amperios As Integer
        Get
            ' The last load value sent, divided by 10, is used both as the table index and as the
            ' position between the two factors.
            Return trxIntensidad(TblAmperios(Status.rawPwm / 10), Status.rawPwm / 10)
        End Get
    End Property
End Class
