' Connects to the board over a serial port and translates between the ICardComm calls and a text
' protocol in both directions. Outgoing commands are short strings in angle brackets, ended with
' CR LF, sent through Enviar. Incoming data arrives as frames between Chr(2) and Chr(3).
' Sp_DataReceived decodes these frames into the shared Status object and, on every power frame,
' appends a timestamped sample to Registro. GetStatus hands out that same live Status object, and
' GetRegistro drains the samples, so callers see data that keeps being updated in the background.
Imports System.IO.Ports

Public Class CardCommSerial
    Implements ICardComm

    Private WithEvents Sp As SerialPort = Nothing
    Private TAnterior As Date
    ''' <summary>
    ''' Holds received text that has not yet formed a complete frame, so a frame split across two
    ''' DataReceived events is still decoded whole.
    ''' </summary>
    Private BufferRec As String
    Private mIniciada As Boolean = False
    ''' <summary>
    ''' Sample times in Registro are seconds measured from this moment, which is when the object is
    ''' constructed.
    ''' </summary>
    Private TInicio As Date = Date.Now
    Private mPuerto As String
    Private mConnected As Boolean

    Private Enviando As Boolean
    ''' <summary>
    ''' Holds the kind of setpoint last sent: "PWR", "PAR" or "PEN". The setpoint and increment
    ''' methods update it, and GetUltimoModo returns it.
    ''' </summary>
    Private UltimoModo As String = "PWR"

    Private mPicPintar As Panel
    Private Status As New CStatus()
    Private Registro As New CRegistro()

    ''' <summary>
    ''' Makes up to 10 attempts to open the port at 19200 baud, 8N1. After each failure it closes
    ''' the port and waits about one second while still pumping UI messages. A successful attempt
    ''' leaves the loop with ConInt at 10 or less. Only when all attempts fail does ConInt reach 11,
    ''' which triggers the error message.
    ''' </summary>
    Public Sub New(Nombre As String)

        mPuerto = Nombre
        Dim ConInt As Integer = 1
        While ConInt <= 10
            Sp = New SerialPort(Nombre, 19200, Parity.None, 8, StopBits.One)
            Try
                Sp.Open()
                mConnected = True
                Enviando = False
                ' "<M0>" is the first command sent. Iniciada becomes True only after this send and
                ' the port opening have both succeeded.
                Enviar("<M0>")
                mIniciada = True

                Status.incrementoW = 10
                Status.incrementoS = 0.1
                Status.incrementoP = 1
                Status.incrementoC = 1

                Exit While
            Catch ex As Exception
                If (Sp.IsOpen) Then
                    Sp.Close()
                End If
                Dim T0 As Date = Date.Now
                While Date.Now.Subtract(T0).TotalMilliseconds < 1000
                    Application.DoEvents()
                End While
            End Try
            ConInt += 1
        End While

        If ConInt > 10 Then
            MessageBox.Show("ERROR AL CONECTAR CON LA PLACA")
            mConnected = False
        End If


    End Sub
    ''' <summary>
    ''' Converts one hex digit: '0'–'9' become 0–9 and 'A'–'F' become 10–15, working from the
    ''' character's code.
    ''' </summary>
    Private Function Hexa(ByVal St As String) As Integer
        If St >= "0" And St <= "9" Then
            Return Asc(St) - 48
        Else
            Return Asc(St) - 65 + 10
        End If
    End Function
    ''' <summary>
    ''' Reads four hex digits, most significant first. For example, "0064" gives 6*16 + 4 = 100.
    ''' </summary>
    Private Function FourDigHexa(ByVal St As String) As Integer
        Return Hexa(St.Substring(0, 1)) * 4096 + Hexa(St.Substring(1, 1)) * 256 + Hexa(St.Substring(2, 1)) * 16 + Hexa(St.Substring(3, 1))
    End Function
    Private Function TwoDigHexa(ByVal St As String) As Integer
        Return Hexa(St.Substring(0, 1)) * 16 + Hexa(St.Substring(1, 1))
    End Function
    ''' <summary>
    ''' SerialPort raises this event on a worker thread, not the UI thread. That is why the UI is
    ''' reached through BeginInvoke and the sample list is locked. The loop decodes every complete
    ''' frame now in the buffer and leaves any trailing partial frame for the next event.
    ''' </summary>
    Private Sub Sp_DataReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles Sp.DataReceived
        BufferRec += Sp.ReadExisting()
        While True
            Dim Ini As Integer = BufferRec.IndexOf(Chr(2))
            If Ini < 0 Then Exit Sub
            ' Drops any bytes before the start marker. After this cut, the start marker sits at
            ' index 0.
            BufferRec = BufferRec.Substring(Ini)
            Dim FinPaquete As Integer = BufferRec.IndexOf(Chr(3))
            If FinPaquete < 0 Then Exit Sub
            Ini = BufferRec.IndexOf(Chr(2))
            Dim StPaquete As String = BufferRec.Substring(Ini + 1, FinPaquete - Ini - 1)

            ' Removes the frame from the buffer before decoding, so a frame that fails to decode
            ' is still consumed.
            BufferRec = BufferRec.Substring(FinPaquete + 1)

            Try
                ' An empty frame (Chr(2) right before Chr(3)) throws here and is dropped.
                Dim TipoTrama As String = StPaquete.Substring(0, 1)
                ' Toggles the panel colour on every frame as an activity indicator, on the panel's
                ' UI thread.
                If (PicPintar IsNot Nothing) Then PicPintar.BeginInvoke(New MethodInvoker(Sub() PicPintar.BackColor = IIf(PicPintar.BackColor = Color.Red, Color.Black, Color.Red)))
                ' The first character selects the frame type. Except for "@" frames, the rest of
                ' the frame is decimal text, and it is converted implicitly when assigned to a
                ' Double. If any conversion fails, the remainder of that frame is skipped, but
                ' fields already assigned from it stay set.
                Select Case TipoTrama
                 
                    ' "@" frames carry a two-character code followed by hex data.
                    Case "@"
                        Dim Tip As String = StPaquete.Substring(1, 2)
                        Select Case Tip
                            Case "63"
                                Dim Dat As String = StPaquete.Substring(3, 4)
                                Dim Periodo As Integer = FourDigHexa(Dat)
                                ' The hex value is a pedal period, and cadence is 30300 divided by
                                ' it. For example, "@630064" gives a period of 100 and a cadence
                                ' of 303. A period of 0 means stopped and sets cadence to 0.
                                If Periodo <> 0 Then Status.cadence = (30300) / Periodo Else Status.cadence = 0
                            Case "62"
                                Dim Dat As String = StPaquete.Substring(3, 2)
                                Dim Pwm As Integer = TwoDigHexa(Dat)
                            Case "70"
                                Dim Dat As String = StPaquete.Substring(3, 2)
                                Status.heartRate = TwoDigHexa(Dat)
                        End Select
                    Case "A"
                        Dim Dat As Double = StPaquete.Substring(1)
                    Case "B"
                        Dim Dat As Double = StPaquete.Substring(1)
                        Status.rawPwm = Dat
                    Case "C"
                        Dim Dat As Double = StPaquete.Substring(1)

                    Case "D"
                        Dim Dat As Double = StPaquete.Substring(1)
                        Status.parSat = Dat / 100
                    Case "E"
                        Dim Dat As Double = StPaquete.Substring(1)
                        Status.parCal = Dat / 100
                    Case "F"
                        Dim DatA As String = StPaquete.Substring(1)
                        Dim Dat As String() = DatA.Split(":")
                        ' Colon-separated fields: torque in hundredths, then setpoint and
                        ' increment in tenths. For example, "F1234:250:5" gives par 12.34,
                        ' consignaP 25 and incrementoP 0.5.
                        Dim Par As Double = Dat(0)
                        Status.par = Par / 100
                        Status.consignaP = CInt(Dat(1)) / 10
                        Status.incrementoP = CInt(Dat(2)) / 10

                    Case "G"
                        Dim DatA As String = StPaquete.Substring(1)
                        Dim Dat As String() = DatA.Split(":")
                        ' Fields are power in tenths, then power setpoint and power increment
                        ' taken unscaled. For example, "G2005:200:10" sets power to 200.5.
                        Dim Pow As Double = Dat(0)
                        Status.consignaW = Dat(1)
                        Status.incrementoW = Dat(2)
                        Status.power = Pow / 10

                        ' Each power frame adds one sample. Heart rate, cadence and speed are
                        ' whatever values were last received before this frame. The list is
                        ' trimmed from the oldest end to at most 11001 entries before the new one
                        ' is added.
                        SyncLock Registro.reg
                            While Registro.reg.Count > 11000
                                Registro.reg.RemoveAt(0)
                            End While
                            Dim m As New CMedida
                            m.t = Date.Now.Subtract(TInicio).TotalSeconds
                            m.r = Status.heartRate
                            m.c = Status.cadence
                            m.p = Status.power
                            m.v = Status.speed
                            Registro.reg.Add(m)
                        End SyncLock
                    Case "H"
                        Dim Dat As Double = StPaquete.Substring(1)
                    Case "J"
                        Dim DatA As String = StPaquete.Substring(1)
                        Dim Dat As String() = DatA.Split(":")
                        ' Fields are chainring, sprocket, and speed in tenths. For example,
                        ' "J2:5:325" sets speed to 32.5.
                        Status.plato = Dat(0)
                        Status.pinon = Dat(1)
                        Status.speed = Dat(2) / 10
                    Case "K"
                        ' Slope comes in hundredths and distance in thousandths, so "K250" gives
                        ' 2.5 and "L1500" gives 1.5.
                        Dim Dat As Double = StPaquete.Substring(1) / 100
                        Status.slope = Dat
                    Case "L"
                        Dim Dat As Double = StPaquete.Substring(1) / 1000
                        Status.distancia = Dat
                    Case "Y"
                    Case "Z"
                End Select
            Catch ex As Exception
            End Try
        End While

    End Sub

    ''' <summary>
    ''' Does nothing when no connection was made. The Enviando flag, with message pumping while it
    ''' is set, keeps a send started from a re-entered UI handler from overlapping one already in
    ''' progress.
    ''' </summary>
    Public Sub Enviar(ByVal St As String)
        If Not mConnected Then Exit Sub

        While Enviando
            Application.DoEvents()
        End While
        Enviando = True

        ' Cleared even when the write throws, so that later sends do not wait for ever.
        Try
            Sp.Write(St & vbCrLf)
        Finally
            Enviando = False
        End Try
    End Sub


    Public Property ErrorComunicacion As Boolean Implements ICardComm.ErrorComunicacion
        Get
            Return False
        End Get

        Set(ByVal value As Boolean)
            Throw New NotImplementedException
        End Set
    End Property

    Public Property Iniciada As Boolean Implements ICardComm.Iniciada
        Get
            Return mIniciada
        End Get

        Set(ByVal value As Boolean)
            Throw New NotImplementedException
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

    ''' <summary>
    ''' The torque and power adjust methods send fixed command codes. "T1"/"T2" raise and lower the
    ''' torque setpoint, and "T3"/"T4" raise and lower its step; power uses "W1" to "W4" the same
    ''' way.
    ''' </summary>
    Public Sub DecIncPar() Implements ICardComm.DecIncPar
        Enviar("<T4>")
    End Sub

    Public Sub DecIncPendiente() Implements ICardComm.DecIncPendiente
        ' Slope steps are kept only in Status. Nothing is sent to the board, and the new step
        ' takes effect in the next IncPendiente or DecPendiente call.
        Status.incrementoS -= 0.1
    End Sub

    Public Sub DecIncPotencia() Implements ICardComm.DecIncPotencia
        Enviar("<W4>")
    End Sub

    Public Sub DecPar() Implements ICardComm.DecPar
        UltimoModo = "PAR"
        Enviar("<T2>")
    End Sub

    Public Sub DecPendiente() Implements ICardComm.DecPendiente
        Status.consignaS -= Status.incrementoS
        UltimoModo = "PEN"
        ' The slope setpoint is sent in tenths. For example, consignaS = 2.5 sends "<N25>".
        Enviar("<N" & CInt(Status.consignaS * 10) & ">")

    End Sub

    Public Sub DecPotencia() Implements ICardComm.DecPotencia
        UltimoModo = "PWR"
        Enviar("<W2>")
    End Sub

    Public Sub IncIncPar() Implements ICardComm.IncIncPar
        Enviar("<T3>")
    End Sub

    Public Sub IncIncPendiente() Implements ICardComm.IncIncPendiente
        Status.incrementoS += 0.1
    End Sub

    Public Sub IncIncPotencia() Implements ICardComm.IncIncPotencia
        Enviar("<W3>")
    End Sub

    Public Sub IncPar() Implements ICardComm.IncPar
        UltimoModo = "PAR"
        Enviar("<T1>")
    End Sub

    Public Sub IncPendiente() Implements ICardComm.IncPendiente
        Status.consignaS += Status.incrementoS
        UltimoModo = "PEN"
        Enviar("<N" & CInt(Status.consignaS * 10) & ">")
    End Sub

    Public Sub IncPotencia() Implements ICardComm.IncPotencia
        UltimoModo = "PWR"
        Enviar("<W1>")
    End Sub

    ''' <summary>
    ''' Each gear change sends a fixed "B" code: "B0"/"B1" for the chainring, "B2"/"B3" for the
    ''' sprocket, and "B5"/"B6" for a combined change.
    ''' </summary>
    Public Sub PiñonMas() Implements ICardComm.PiñonMas
        Enviar("<B2>")
    End Sub

    Public Sub PiñonMenos() Implements ICardComm.PiñonMenos
        Enviar("<B3>")
    End Sub

    Public Sub PlatoMas() Implements ICardComm.PlatoMas
        Enviar("<B0>")
    End Sub

    Public Sub PlatoMenos() Implements ICardComm.PlatoMenos
        Enviar("<B1>")
    End Sub
    Public Sub CambioMas() Implements ICardComm.CambioMas
        Enviar("<B5>")
    End Sub

    Public Sub CambioMenos() Implements ICardComm.CambioMenos
        Enviar("<B6>")
    End Sub

    Public Sub Reset() Implements ICardComm.Reset
        ' Clears the buffered samples locally, then sends the reset command "<R>" to the board.
        Registro.reg.Clear()
        Enviar("<R>")
    End Sub

    Public Sub SetCfgUser(Peso As Integer, Altura As Integer, Edad As Integer, Sexo As String, Umbral As Integer, Diametro As Double, PesoBici As Integer, Platos As List(Of Integer), Pinones As List(Of Integer)) Implements ICardComm.SetCfgUser

    End Sub

    Public Sub SetCfgUsuario(Peso As Integer, Altura As Integer) Implements ICardComm.SetCfgUsuario
        ' Sends weight and height as "<O" weight ":" height ">". For example, 70 and 175 give
        ' "<O70:175>".
        Enviar("<O" & Peso & ":" & Altura & ">")
    End Sub

    Public Sub SetMag(Mag As Integer) Implements ICardComm.SetMag
        Throw New NotImplementedException()
    End Sub

    Public Sub SetModoPar() Implements ICardComm.SetModoPar
        Throw New NotImplementedException()
    End Sub

    Public Sub SetModoPotencia() Implements ICardComm.SetModoPotencia
        Throw New NotImplementedException()
    End Sub

    Public Sub SetPar(Par As Double) Implements ICardComm.SetPar
        UltimoModo = "PAR"
        ' Torque is sent in tenths. For example, 12.3 sends "<T0:123>".
        Enviar("<T0:" & CInt(Par * 10) & ">")
    End Sub

    Public Sub SetPendiente(Pendiente As Double) Implements ICardComm.SetPendiente
        UltimoModo = "PEN"
        Status.consignaS = Pendiente
        Enviar("<N" & CInt(Pendiente * 10) & ">")
    End Sub

    Public Sub SetPot(Potencia As Integer) Implements ICardComm.SetPot
        UltimoModo = "PWR"
        Enviar("<W0:" & Potencia & ">")
    End Sub

    Public Sub SetPwm(pwm As Integer) Implements ICardComm.SetPwm
        Enviar("<P" & pwm & ">")
    End Sub

    ''' <summary>
    ''' Copies every buffered sample into a new CRegistro and clears the buffer while holding the
    ''' lock. Each sample is therefore returned exactly once, and the caller's list does not change
    ''' as new frames arrive.
    ''' </summary>
    Public Function GetRegistro() As CRegistro Implements ICardComm.GetRegistro
        Dim R As New CRegistro
        SyncLock Registro.reg
            For Each a As CMedida In Registro.reg
                Dim m As New CMedida
                m.t = a.t
                m.p = a.p
                m.c = a.c
                m.r = a.r
                m.v = a.v
                R.reg.Add(m)
            Next
            Registro.reg.Clear()
        End SyncLock
        Return R
    End Function

    Public Function GetStatus() As CStatus Implements ICardComm.GetStatus
        ' Returns the same instance that the receive handler keeps writing to, not a snapshot.
        Return Status
    End Function

    ''' <summary>
    ''' The message always has 22 fields: weight, diameter, 3 chainrings and 17 sprockets. Missing
    ''' entries are sent as 0 and entries beyond those counts are left out. For example, chainrings
    ''' {50,34} are sent as ":50:34:0".
    ''' </summary>
    Public Sub SetCfgBicicleta(Peso As Integer, Diametro As Integer, Platos As Generic.List(Of Integer), Pinones As Generic.List(Of Integer)) Implements ICardComm.SetCfgBicicleta
        Dim StCfg As String = "<Q" & Peso & ":" & Diametro
        For C = 0 To 2
            If C < Platos.Count Then
                StCfg &= ":" & Platos(C)
            Else
                StCfg &= ":0"
            End If
        Next
        For C = 0 To 16
            If C < Pinones.Count Then
                StCfg &= ":" & Pinones(C)
            Else
                StCfg &= ":0"
            End If
        Next

        StCfg &= ">"
        Enviar(StCfg)
    End Sub

    Public Sub SetCfgPista(Presion As Integer, Temperatura As Integer, CoefPista As Integer, VelAire As Integer, FactorPid As Integer) Implements ICardComm.SetCfgPista
        ' Sends the five track values in fixed order: pressure, temperature, track coefficient,
        ' wind speed and PID factor.
        Dim St As String = "<X" & Presion & ":" & Temperatura & ":" & CoefPista & ":" & VelAire & ":" & FactorPid & ">"
        Enviar(St)
    End Sub

    Public Sub SetMicroPulsos(poner As Boolean) Implements ICardComm.SetMicroPulsos
        ' Sends "<U0:1>" to turn micro-pulses on and "<U0:0>" to turn them off.
        Enviar("<U0:" & IIf(poner, "1", "0") & ">")
    End Sub

    Public Function GetUltimoModo() As String Implements ICardComm.GetUltimoModo
        Return UltimoModo
    End Function

    Public Property Serial As String Implements ICardComm.Serial
        Get
            Return ""
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property Version As String Implements ICardComm.Version
        Get
            Return ""
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property BloquearTeclas As Boolean Implements ICardComm.BloquearTeclas
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property
End Class
