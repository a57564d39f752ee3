' Drives a controller board over a serial port set to 8 data bits, no parity and one stop bit.
' Commands go out as text lines, and data comes back as JSON objects. Incoming bytes arrive on the
' serial port's event thread. There Sp_DataReceived cuts them into brace-delimited frames and
' copies each known key into a private field, and for many keys into the shared CStatus object as
' well. It also logs a sample to CRegistro on each power estimate and queues key presses.
' Everything outbound goes through Enviar, which collapses repeated spaces, lets one writer
' through at a time and appends CRLF. Most property setters only send a command, so their getters
' keep showing the last value the board reported.
Imports System.IO.Ports
Imports Newtonsoft.Json.Linq
Imports System.Threading

Public Class CardCommW3
    Implements ICardComm



    ''' <summary>
    ''' Assigned once in the constructor. WithEvents is what binds Sp_DataReceived to the port's
    ''' DataReceived event.
    ''' </summary>
    Private WithEvents Sp As SerialPort = Nothing
    Dim TAnterior As DateTime
    ''' <summary>
    ''' Holds received text that has not yet formed a complete frame, carried over from one
    ''' DataReceived event to the next.
    ''' </summary>
    Dim BufferRec As String
    ''' <summary>
    ''' Construction time. Each logged sample's t is the number of seconds elapsed since this
    ''' moment.
    ''' </summary>
    Dim TInicio As DateTime = DateTime.Now
    ''' <summary>
    ''' Time of the last "/?" poll. It starts at construction, so the first poll goes out with the
    ''' first data received more than a second later.
    ''' </summary>
    Dim TUltimaCom As DateTime = DateTime.Now

    Private mPuerto As String
    Private mConnected As Boolean
    ''' <summary>
    ''' True while a write is in progress. Enviar waits on it and sets it.
    ''' </summary>
    Private Enviando As Boolean


    ''' <summary>
    ''' Opens the port at once. If opening fails, the caller gets a generic exception with no inner
    ''' exception, and the two lists below are left unfilled.
    ''' </summary>
    Sub New(Nombre As String, BRate As Integer)

        mPuerto = Nombre
        Sp = New SerialPort(Nombre, BRate, Parity.None, 8, StopBits.One)
        Try
            Sp.Open()
            mConnected = True
            Enviando = False
            mSaturacion95 = New List(Of Double)
            ' Eighteen slots, indices 0 to 17, because the "mg_s" handler writes into them by
            ' index rather than adding.
            For I As Integer = 0 To 17
                mSaturacion95.Add(0)
            Next

            ' Three slots so that "p0", "p1" and "p2" can be stored by index; BicicletaPlato reads
            ' them back.
            For indx = 0 To 2
                mPlatos.Add(0)
            Next

        Catch ex As Exception
            Throw New Exception("ERROR AL CONECTAR CON LA PLACA")
        End Try

    End Sub

    ''' <summary>
    ''' SerialPort raises this event on a background thread, not the UI thread. That is why the
    ''' panel flash goes through BeginInvoke and why the key queue and the sample log are locked.
    ''' </summary>
    Private Sub Sp_DataReceived(sender As Object, e As System.IO.Ports.SerialDataReceivedEventArgs) Handles Sp.DataReceived
        Dim Pos As Integer
        Dim Pos2 As Integer


        ' ReadExisting returns whatever has arrived so far, which may be half a frame or several
        ' frames, so the text is accumulated before parsing.
        BufferRec += Sp.ReadExisting

        ' Each pass cuts out one frame. Text before the first "{" is discarded, then everything up
        ' to the first "}" is parsed. For a buffer of xx{"a":1}{"b" the first pass parses {"a":1}
        ' and leaves {"b" for a later event. Because a frame ends at the first closing brace, only
        ' objects with no nested objects parse whole. Arrays such as the one under "mg_s" are
        ' fine.
        Do
            Pos = BufferRec.IndexOf("{")
            If Pos < 0 Then Exit Do
            BufferRec = BufferRec.Substring(Pos)
            Pos2 = BufferRec.IndexOf("}")
            If Pos2 < 0 Then Exit Do
            ' Always 0 here, since the buffer was just trimmed to start at the opening brace.
            Pos = BufferRec.IndexOf("{")
            Dim Parte = BufferRec.Substring(Pos, Pos2 - Pos + 1)
            BufferRec = BufferRec.Substring(Pos2 + 1)

            ' If the frame fails to parse, or any key throws while being applied, processing of
            ' that frame stops silently. Keys applied before the failure stay applied, and the
            ' loop goes on to the next frame.
            Try
                If PicPintar IsNot Nothing Then
                    ' Switches the panel between red and black once for each frame read, as a
                    ' visible sign that data is arriving, on the panel's UI thread.
                    PicPintar.BeginInvoke(New MethodInvoker(Sub() PicPintar.BackColor = IIf(PicPintar.BackColor = Color.Red, Color.Black, Color.Red)))
                End If
                Dim j As JObject
                j = JObject.Parse(Parte)
                ' Keys are applied in the order they appear in the frame. Unknown keys are
                ' ignored.
                For Each k As KeyValuePair(Of String, JToken) In j

                    Dim key As String = k.Key
                    Select Case key

                        Case "modo"
                            ' Codes other than 0 and 1 leave the previous mode text unchanged; the
                            ' same holds for "modo_bnc".
                            Select Case CInt(k.Value)
                                Case 0
                                    mModo = "PWM"
                                Case 1
                                    mModo = "MAG"

                            End Select
                        Case "modo_bnc"
                            Select Case CInt(k.Value)
                                Case 0
                                    mModoBanco = "VOLTAJE"
                                Case 1
                                    mModoBanco = "CADENCIA"

                            End Select

                        Case "pwm"
                            mPwm = k.Value
                            Status.rawPwm = mPwm
                            Status.pwm = mPwm
                        Case "pwmr"
                            mPwmReal = k.Value
                        Case "pwmf"
                            mPwmFactor = k.Value

                        Case "par_sat"
                            mParSaturacion = k.Value
                            Status.parSat = mParSaturacion
                        Case "par_cal"
                            mParCalentura = k.Value
                            Status.parCal = mParCalentura
                        Case "par_est"
                            mParEstimado = k.Value
                            Status.par = mParEstimado
                        Case "pot_est"
                            mPotenciaEstimada = k.Value
                            Status.power = mPotenciaEstimada


                            ' Each power estimate adds one sample. Trimming before the add keeps
                            ' the log at no more than 11001 entries, dropping the oldest first.
                            ' Heart rate, cadence and speed are taken from Status as it stands at
                            ' that moment. So an "hr" or "cad" key that comes later in the same
                            ' frame shows up only in the next sample.
                            SyncLock Registro.reg
                                Do While Registro.reg.Count > 11000
                                    Registro.reg.RemoveAt(0)
                                Loop
                                Dim z As New CMedida
                                z.t = (DateTime.Now.Subtract(TInicio)).TotalSeconds
                                z.r = Status.heartRate
                                z.c = Status.cadence
                                z.p = Status.power
                                z.v = Status.speed
                                Registro.reg.Add(z)
                            End SyncLock

                        Case "pot_c"
                            Status.consignaW = k.Value
                        Case "pot_i"
                            Status.incrementoW = k.Value
                        Case "par_c"
                            Status.consignaP = k.Value
                        Case "par_i"
                            Status.incrementoP = k.Value
                        Case "pen_c"
                            Status.consignaS = k.Value
                        Case "pen_i"
                            Status.incrementoS = k.Value
                        Case "par_fcal"
                            mParFactorCal = k.Value
                        Case "par_fcad"
                            mParFactorCad = k.Value

                        Case "mg"
                            mMagnetico = k.Value
                            Status.campoMagnetico = mMagnetico
                        Case "mg_raw"
                            mMagneticoRaw = k.Value
                            ' Reads back through the MagneticoRaw property, which returns the
                            ' field just set.
                            Status.rawCampoMagnetico = MagneticoRaw
                        Case "mg_freq"
                            mMagneticoFreq = k.Value
                        Case "mg_tara"
                            mMagneticoTara = k.Value
                        Case "mg_rng"
                            mMagneticoRange = k.Value
                        Case "mg_ffact"
                            mMagneticoFFiltro = k.Value
                        Case "mg_ffactint"
                            mMagneticoFFiltroInt = k.Value
                        Case "mg_trefr"
                            mMagneticoTRefresco = k.Value
                        Case "mg_treg"
                            mMagneticoTRegulacion = k.Value
                        Case "mg_xfact"
                            mMagneticoXFactor = k.Value
                        Case "mg_ftemper"
                            mMagneticoFTemper = k.Value

                        Case "mg_sv"
                            mSaturacionVacio = k.Value
                        Case "mg_s"
                            Dim IndexI As Integer = 0
                            ' Writes the array elements from index 0 in order. An array longer
                            ' than 18 throws at the 19th element and, through the outer Catch,
                            ' drops the remaining keys of the frame. A shorter array leaves the
                            ' higher entries at their old values.
                            For Each m As JToken In k.Value.Children
                                mSaturacion95(IndexI) = CDbl(m)
                                IndexI += 1
                            Next
                        Case "ntc"
                            mNtc = k.Value
                            Status.temperatura = mNtc
                        Case "ntc_irlz"
                            mNtcIrlz = k.Value
                        Case "cad"
                            mCadencia = k.Value
                            Status.cadence = mCadencia
                        Case "speed"
                            Status.speed = k.Value
                        Case "dist"
                            Status.distancia = k.Value
                        Case "cad_per"
                            mCadenciaPer = k.Value
                        Case "cad_min"
                            mCadenciaMinima = k.Value
                        Case "slope"
                            mSlope = k.Value
                            Status.slope = mSlope
                        Case "cad_b"

                            mCadenciaBanco = k.Value
                        Case "cad_b_per"
                            mCadenciaBancoPer = k.Value
                        Case "cad_b_min"
                            mCadenciaBancoMinima = k.Value
                        Case "hr"
                            mCardio = k.Value
                            Status.heartRate = mCardio
                        Case "hr_per"
                            mCardioPer = k.Value
                        Case "key"
                            ' Locked because Tecla removes items from the same list on another
                            ' thread.
                            SyncLock mTeclas
                                mTeclas.Add(k.Value)
                            End SyncLock
                        Case "key_filtro"
                            mTeclasFiltro = k.Value
                        Case "key_tpitar"
                            mTeclasTPitar = k.Value
                        Case "torke"
                            mTorke = k.Value
                        Case "torke_raw"
                            mTorkeRaw = k.Value
                        Case "torke_pot"
                            mTorkePot = k.Value
                        Case "tk_tara"
                            mTorkeTara = k.Value
                        Case "tk_freq"
                            mTorkeFreq = k.Value
                        Case "tk_rng"
                            mTorkeRange = k.Value
                        Case "tk_ffact"
                            mTorkeFFiltro = k.Value
                        Case "tk_ffactint"
                            mTorkeFFiltroInt = k.Value
                        Case "tk_trefr"
                            mTorkeTRefresco = k.Value

                        Case "anal"
                            mSalAnal = k.Value

                        Case "usu_peso"
                            mUsuPeso = k.Value
                        Case "usu_altura"
                            mUsuAltura = k.Value
                        Case "bk_peso"
                            mBicicletaPeso = k.Value
                        Case "bk_diam"
                            mBicicletaDiametro = k.Value
                        Case "plato"
                            mPlato = k.Value
                            Status.plato = mPlato
                        Case "pinon"
                            mPiñon = k.Value
                            Status.pinon = mPiñon

                        Case "p0"
                            mPlatos(0) = k.Value
                        Case ("p1")
                            mPlatos(1) = k.Value
                        Case ("p2")
                            mPlatos(2) = k.Value
                        Case ("hr_canal")
                            ' Appended, not replaced. GetHeartNames starts a new list, and each
                            ' "hr_canal" that arrives afterwards adds one name to it.
                            mHeartNames.Add(k.Value)
                        Case ("loop")
                            mLoop = k.Value
                        Case "reg_pulsos"
                            Status.Reg_TotPulsos = k.Value
                        Case "reg_time"
                            Status.Reg_TotTime = k.Value
                        Case "reg_marcha"
                            Status.Reg_TotMarcha = k.Value

                    End Select

                Next
            Catch ex As Exception
            End Try
        Loop

        ' Polls the board with "/?" at most about once a second. The check runs only here, so
        ' polls go out only while the board keeps sending. This is also the serial thread writing
        ' to the port, which is why Enviar has to coordinate writers.
        If (DateTime.Now.Subtract(TUltimaCom).TotalSeconds > 1) Then
            Enviar("/?")
            TUltimaCom = DateTime.Now
        End If
    End Sub

    ''' <summary>
    ''' Sends one command line terminated by CRLF. Each of the ten Replace passes halves every run
    ''' of spaces, so runs of up to 1024 spaces shrink to one. This removes the leading space that
    ''' Str puts before non-negative numbers: "MX " &amp; Str(2.5) is "MX  2.5" and goes out as "MX
    ''' 2.5".
    ''' </summary>
    Public Sub Enviar(St As String)
        For I As Integer = 1 To 10
            St = St.Replace("  ", " ")
        Next

        ' Waits in 10 ms steps while another call is writing, then marks the port as busy for
        ' its own write. The wait and the mark are made under the lock, so that the serial
        ' thread's poll and a UI command cannot both pass; the mark is cleared even when the
        ' write throws.
        SyncLock Me
            Do While Enviando
                Thread.Sleep(10)
            Loop
            Enviando = True
        End SyncLock
        Try
            Sp.Write(St & vbCrLf)
        Finally
            Enviando = False
        End Try

    End Sub


    ''' <summary>
    ''' Query commands such as "M?" only send. The answers arrive later as JSON keys and land in the
    ''' matching fields through Sp_DataReceived.
    ''' </summary>
    Public Sub GetMagneticoParams()
        Enviar("M?")
    End Sub


    Dim mMagnetico As Double
    Public Property Magnetico As Double
        Get
            Return mMagnetico
        End Get
        Set(value As Double)
            ' CInt rounds halves to the even neighbour, so 2.5 sends "M 2". The getter keeps
            ' returning the last "mg" report until the board sends a new one.
            Enviar("M " & CInt(value))

        End Set
    End Property

    Dim mMagneticoRaw As Integer
    Public ReadOnly Property MagneticoRaw As Integer
        Get
            Return mMagneticoRaw
        End Get
    End Property

    Dim mMagneticoFreq As Integer
    Public ReadOnly Property MagneticoFreq As Integer
        Get
            Return mMagneticoFreq
        End Get
    End Property

    Dim mMagneticoTara As Double
    Public ReadOnly Property MagneticoTara As Double
        Get
            Return mMagneticoTara
        End Get
    End Property


    Dim mMagneticoRange As Integer
    Public ReadOnly Property MagneticoRng As Integer
        Get
            Return mMagneticoRange
        End Get
    End Property

    Dim mMagneticoFFiltro As Integer
    Public ReadOnly Property MagneticoFFiltro As Integer
        Get
            Return mMagneticoFFiltro
        End Get
    End Property

    Dim mMagneticoFFiltroInt As Integer
    Public ReadOnly Property MagneticoFFiltroInt As Integer
        Get
            Return mMagneticoFFiltroInt
        End Get
    End Property

    Dim mMagneticoTRefresco As Integer
    Public ReadOnly Property MagneticoTRefresco As Integer
        Get
            Return mMagneticoTRefresco
        End Get
    End Property


    Dim mMagneticoTRegulacion As Integer
    Public Property MagneticoTRegulacion As Integer
        Get
            Return mMagneticoTRegulacion
        End Get
        Set(value As Integer)
            Enviar("MG " & value)
        End Set
    End Property


    Dim mMagneticoXFactor As Double
    Public Property MagneticoXFactor As Double
        Get
            Return mMagneticoXFactor
        End Get
        Set(value As Double)
            ' Str always writes a period as the decimal separator, whatever the current culture,
            ' so 1.5 goes out as "MX 1.5".
            Enviar("MX " & Str(value))
        End Set
    End Property

    Dim mMagneticoFTemper As Double
    Public ReadOnly Property MagneticoFTemper As Double
        Get
            Return mMagneticoFTemper
        End Get
    End Property

    Public Sub MagneticoTarar()
        Enviar("MT")
    End Sub

    ''' <summary>
    ''' Overload of MagneticoTarar. Without an amount it sends "MT"; with one it sends "MT+"
    ''' followed by the amount.
    ''' </summary>
    Public Sub MagneticoTarar(Cuanto As Integer)
        Enviar("MT+ " & Cuanto)
    End Sub

    Public Sub SetMagneticoFFiltro(valor As Integer)
        Enviar("MF " & valor)
    End Sub

    Public Sub SetMagneticoFFiltroInt(valor As Integer)
        Enviar("MFI " & valor)
    End Sub
    Public Sub SetMagneticoTRefresco(valor As Integer)
        Enviar("MR " & valor)
    End Sub

    Public Sub GetMagneticoGetSaturacion()
        Enviar("M?S")
    End Sub


    Dim mNtc As Double
    Public ReadOnly Property Ntc As Double
        Get
            Return mNtc
        End Get
    End Property

    Dim mNtcIrlz As Double
    Public ReadOnly Property NtcIrlz As Double
        Get
            Return mNtcIrlz
        End Get
    End Property

    Dim mCadencia As Double
    Public ReadOnly Property Cadencia As Double
        Get
            Return mCadencia
        End Get
    End Property

    ''' <summary>
    ''' Filled from "cad_min" and read through CadenciaMinima, which is declared further down.
    ''' </summary>
    Private mCadenciaMinima As Integer
    Private mCadenciaPer As Integer
    Public ReadOnly Property CadenciaPer As Integer
        Get
            Return mCadenciaPer
        End Get
    End Property


    ''' <summary>
    ''' Filled from "cad_b_min" and exposed by CadenciaBancoMinima.
    ''' </summary>
    Private mCadenciaBancoMinima As Integer
    Public Property CadenciaMinima As Integer
        Get
            Return mCadenciaMinima
        End Get

        Set(value As Integer)
            ' Sends "CBM", while the getter reports the "cad_min" value. CadenciaBancoMinima below
            ' sends "CTM" and reports "cad_b_min".
            Enviar("CBM " & value)
        End Set
    End Property

    Dim mSlope As Double
    Public ReadOnly Property Slope As Double
        Get
            Return mSlope
        End Get
    End Property

    Dim mCadenciaBanco As Double
    Public ReadOnly Property CadenciaBanco As Double
        Get
            Return mCadenciaBanco
        End Get
    End Property
    Private mCadenciaBancoPer As Integer
    Public ReadOnly Property CadenciaBancoPer As Integer
        Get
            Return mCadenciaBancoPer
        End Get
    End Property

    Public Property CadenciaBancoMinima As Integer
        Get
            Return mCadenciaBancoMinima
        End Get

        Set(value As Integer)
            Enviar("CTM " & value)
        End Set
    End Property

    Public Sub GetCadenciaParams()
        Enviar("C?")
    End Sub

    Dim mCardio As Double
    Public ReadOnly Property Cardio As Double
        Get
            Return mCardio
        End Get
    End Property

    Dim mCardioPer As Integer
    Public ReadOnly Property CardioPer As Integer
        Get
            Return mCardioPer
        End Get
    End Property


    Dim mTeclas As New List(Of Integer)
    Dim mTeclasFiltro As Integer
    Dim mTeclasTPitar As Integer

    ''' <summary>
    ''' Takes the oldest queued key press, first in first out, and removes it. Returns 0 when the
    ''' queue is empty, so a key code of 0 cannot be told apart from no key.
    ''' </summary>
    Public ReadOnly Property Tecla As Integer
        Get
            SyncLock mTeclas
                If mTeclas.Count = 0 Then
                    Return 0
                Else
                    Dim b = mTeclas(0)
                    mTeclas.RemoveAt(0)
                    Return b
                End If
            End SyncLock
        End Get
    End Property

    Public Property TeclaFiltro As Integer
        Get
            Return mTeclasFiltro
        End Get
        Set(value As Integer)
            Enviar("KF " & value)
        End Set
    End Property

    Public Property TeclaTPitar As Integer
        Get
            Return mTeclasTPitar
        End Get
        Set(value As Integer)
            Enviar("KP " & value)
        End Set
    End Property

    Public Sub GetTeclasParams()
        Enviar("K?")
    End Sub
    Dim mTorke As Double
    Public ReadOnly Property Torke As Double
        Get
            Return mTorke
        End Get
    End Property

    Dim mTorkeRaw As Double
    Public ReadOnly Property TorkeRaw As Double
        Get
            Return mTorkeRaw
        End Get
    End Property

    Dim mTorkePot As Double
    Public ReadOnly Property TorkePot As Double
        Get
            Return mTorkePot
        End Get
    End Property

    Dim mTorkeTara As Double
    Public ReadOnly Property TorkeTara As Double
        Get
            Return mTorkeTara
        End Get
    End Property


    Dim mTorkeFreq As Integer
    Public ReadOnly Property TorkeFreq As Integer
        Get
            Return mTorkeFreq
        End Get
    End Property

    Dim mTorkeRange As Integer
    Public ReadOnly Property TorkeRng As Integer
        Get
            Return mTorkeRange
        End Get
    End Property

    Dim mTorkeFFiltro As Integer
    Public ReadOnly Property TorkeFFiltro As Integer
        Get
            Return mTorkeFFiltro
        End Get
    End Property

    Dim mTorkeFFiltroInt As Integer
    Public ReadOnly Property TorkeFFiltroInt As Integer
        Get
            Return mTorkeFFiltroInt
        End Get
    End Property
    Dim mTorkeTRefresco As Integer
    Public ReadOnly Property TorkeTRefresco As Integer
        Get
            Return mTorkeTRefresco
        End Get

    End Property

    Public Sub TorkeTarar()
        Enviar("QT")

    End Sub

    ''' <summary>
    ''' Overload of TorkeTarar. Without an amount it sends "QT"; with one it sends "QT+" followed by
    ''' the amount.
    ''' </summary>
    Public Sub TorkeTarar(Cuanto As Integer)
        Enviar("QT+ " & Cuanto)

    End Sub

    Public Sub GetTorkeParams()
        Enviar("Q?")

    End Sub

    Public Sub SetTorkeFFiltro(valor As Integer)
        Enviar("QF " & valor)

    End Sub

    Public Sub SetTorkeFFiltroInt(valor As Integer)
        Enviar("QFI " & valor)

    End Sub

    Public Sub SetTorkeTRefresco(valor As Integer)
        Enviar("QR " & valor)

    End Sub

    Dim mParSaturacion As Double
    Public ReadOnly Property ParSaturacion As Double
        Get
            Return mParSaturacion
        End Get
    End Property

    Dim mParCalentura As Double
    Public ReadOnly Property ParCalentura As Double
        Get
            Return mParCalentura
        End Get
    End Property


    Dim mParEstimado As Double
    Public ReadOnly Property ParEstimado As Double
        Get
            Return mParEstimado
        End Get
    End Property

    Dim mParFactorCal As Double
    Public ReadOnly Property ParFactorCal As Double
        Get
            Return mParFactorCal
        End Get
    End Property

    Dim mParFactorCad As Double
    Public ReadOnly Property ParFactorCad As Double
        Get
            Return mParFactorCad
        End Get
    End Property


    ''' <summary>
    ''' Str formats with a period, so 12.5 goes out as "YP 12.5" once Enviar removes the extra
    ''' space.
    ''' </summary>
    Public Sub xSetPar(valor As Double)
        Enviar("YP " & Str(valor))
    End Sub

    Dim mPotenciaEstimada As Integer
    Public Sub SetPotencia(valor As Integer)
        Enviar("YW " & Str(valor))

    End Sub

    Dim mLoop As Integer
    Public ReadOnly Property TimeLoop As Integer
        Get
            Return mLoop
        End Get
    End Property

    ''' <summary>
    ''' Passes any text through Enviar, so its spaces are collapsed and CRLF is appended.
    ''' </summary>
    Sub SendString(st As String)
        Enviar(st)
    End Sub

    Dim mModo As String
    Public ReadOnly Property Modo As String
        Get
            Return mModo
        End Get

    End Property

    Dim mModoBanco As String
    Public ReadOnly Property ModoBanco As String
        Get
            Return mModoBanco
        End Get

    End Property

    Dim mPwm As Integer
    Public Property Pwm As Integer
        Get
            Return mPwm
        End Get

        Set(value As Integer)
            ' Clamped to 0 to 4095 and stored at once, so the getter shows the new value before
            ' the board answers; a later "pwm" report overwrites it. For example, 5000 is sent as
            ' "B 4095".
            If value < 0 Then value = 0
            If value > 4095 Then value = 4095
            mPwm = value
            Enviar("B " & value)

        End Set
    End Property

    Dim mPwmReal As Integer
    Public ReadOnly Property PwmReal As Integer
        Get
            Return mPwmReal
        End Get
    End Property

    Dim mPwmFactor As Double
    Public ReadOnly Property PwmFactor As Double
        Get
            Return mPwmFactor
        End Get
    End Property

    Dim mSalAnal As Integer
    Public Property SalAnal As Integer
        Get
            Return mSalAnal
        End Get
        Set(value As Integer)
            ' Same clamp and immediate store as Pwm. SetAnalogica does the same and sends the same
            ' "A" command.
            If value < 0 Then value = 0
            If value > 4095 Then value = 4095
            mSalAnal = value
            Enviar("A " & value)

        End Set
    End Property


    ''' <summary>
    ''' Clamped to 0 to 4095 and stored in the same field that "cad_b" reports update, then sent as
    ''' "AC".
    ''' </summary>
    Public Sub SetCadenciaBanco(valor As Integer)


        If valor < 0 Then valor = 0
        If valor > 4095 Then valor = 4095
        mCadenciaBanco = valor

        Enviar("AC " & valor)

    End Sub


    Public Sub SetAnalogica(valor As Integer)

        If valor < 0 Then valor = 0
        If valor > 4095 Then valor = 4095
        mSalAnal = valor

        Enviar("A " & valor)
    End Sub

    Public Sub SetLed(valor As Integer)
        Enviar("L " & valor)
    End Sub

    Public Sub SetLedFunction(valor As Integer)
        Enviar("LF " & valor)
    End Sub

    Public Sub SetRele(valor As Integer)
        Enviar("R " & valor)
    End Sub

    Public Sub Pitar(valor As Integer)
        Enviar("P " & valor)
    End Sub

    Public Sub SetPitoFunction(valor As Integer)
        Enviar("PF " & valor)
    End Sub

    Public Sub ResetTimeLoop()
        Enviar("%")
    End Sub

    Dim mSaturacionVacio As Double
    Public ReadOnly Property SaturacionVacio As Double
        Get
            Return mSaturacionVacio
        End Get
    End Property

    Dim mSaturacion95 As New List(Of Double)
    ''' <summary>
    ''' Default property, so the instance can be indexed directly. Indices 0 to 17 are filled by
    ''' "mg_s"; any other index throws ArgumentOutOfRangeException.
    ''' </summary>
    Default Public ReadOnly Property SaturacionPunto(index As Integer) As Double
        Get
            Return mSaturacion95(index)
        End Get
    End Property


    Public Sub GetConfig()
        Enviar("Z?")
    End Sub

    Dim mUsuPeso As Double
    Public ReadOnly Property UsuPeso As Double
        Get
            Return mUsuPeso
        End Get
    End Property

    Dim mUsuAltura As Double
    Public ReadOnly Property UsuAltura As Double
        Get
            Return mUsuAltura
        End Get
    End Property

    Dim mBicicletaPeso As Double
    Public ReadOnly Property BicicletaPeso As Double
        Get
            Return mBicicletaPeso
        End Get
    End Property

    Dim mBicicletaDiametro As Double
    Public ReadOnly Property BicicletaDiametro As Double
        Get
            Return mBicicletaDiametro
        End Get
    End Property

    Dim mPlato As Integer
    Public ReadOnly Property Plato As Integer
        Get
            Return mPlato
        End Get
    End Property

    Dim mPiñon As Integer
    Public ReadOnly Property Piñon As Integer
        Get
            Return mPiñon
        End Get
    End Property


    Dim mPlatos As New List(Of Integer)
    ''' <summary>
    ''' Index 0 to 2, filled from "p0" to "p2". The stored Integer is widened to Double.
    ''' </summary>
    Public ReadOnly Property BicicletaPlato(cual As Integer) As Double
        Get
            Return mPlatos(cual)
        End Get
    End Property

    Private mHeartNames As New List(Of String)
    ''' <summary>
    ''' Replaces the list before asking with "S?", so the names the board sends back build a fresh
    ''' list. A caller still holding a list returned earlier by HeartNames keeps the old one.
    ''' </summary>
    Public Sub GetHeartNames()
        mHeartNames = New List(Of String)
        Enviar("S?")
    End Sub

    ''' <summary>
    ''' Returns the live list, which the receive thread may still be appending to.
    ''' </summary>
    Public Function HeartNames() As List(Of String)
        Return mHeartNames
    End Function


    Public Sub SelectHeart(Canal As Integer)
        Enviar("SS " & Canal)
    End Sub

    Public Sub DesconectarHeart()
        Enviar("SD")
    End Sub

    ''' <summary>
    ''' Last mode chosen through the ICardComm calls, read by GetUltimoModo. It starts as "PWR".
    ''' </summary>
    Private UltimoModo As String = "PWR"



    Public Property ErrorComunicacion As Boolean Implements ICardComm.ErrorComunicacion

        Set(value As Boolean)
            Throw New NotImplementedException
        End Set
        Get
            ' Reading this property sends "KKK" to the board and always reports no error.
            Enviar("KKK")
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Always True. An instance only exists if the constructor managed to open the port.
    ''' </summary>
    Public Property Iniciada As Boolean Implements ICardComm.Iniciada
        Get
            Return True
        End Get
        Set(value As Boolean)
            Throw New NotImplementedException
        End Set
    End Property

    ''' <summary>
    ''' Shared with callers through GetStatus and written by the receive thread. Registro holds the
    ''' sample log, which is locked on its list.
    ''' </summary>
    Private Status As New CStatus
    Private Registro As New CRegistro

    Private mPicPintar As Panel
    Public Property PicPintar As Panel Implements ICardComm.PicPintar
        Get
            Return mPicPintar
        End Get
        Set(value As Panel)
            mPicPintar = value
        End Set
    End Property

    ''' <summary>
    ''' Each Y command takes a target letter (P, S or W) and a digit: 1 for Inc, 2 for Dec, 3 for
    ''' IncInc and 4 for DecInc. The IncInc and DecInc calls never change UltimoModo.
    ''' </summary>
    Public Sub DecIncPar() Implements ICardComm.DecIncPar
        Enviar("YP4")
    End Sub

    Public Sub DecIncPendiente() Implements ICardComm.DecIncPendiente
        Enviar("YS4")
    End Sub

    Public Sub DecIncPotencia() Implements ICardComm.DecIncPotencia
        Enviar("YW4")
    End Sub

    Public Sub DecPar() Implements ICardComm.DecPar
        UltimoModo = "PAR"
        Enviar("YP2")
    End Sub

    ''' <summary>
    ''' Unlike IncPendiente, this leaves UltimoModo as it was.
    ''' </summary>
    Public Sub DecPendiente() Implements ICardComm.DecPendiente
        Enviar("YS2")
    End Sub

    Public Sub DecPotencia() Implements ICardComm.DecPotencia
        UltimoModo = "PWR"
        Enviar("YW2")
    End Sub

    Public Sub IncIncPar() Implements ICardComm.IncIncPar
        Enviar("YP3")
    End Sub

    Public Sub IncIncPendiente() Implements ICardComm.IncIncPendiente
        Enviar("YS3")
    End Sub

    Public Sub IncIncPotencia() Implements ICardComm.IncIncPotencia
        Enviar("YW3")
    End Sub

    Public Sub IncPar() Implements ICardComm.IncPar
        UltimoModo = "PAR"
        Enviar("YP1")
    End Sub

    Public Sub IncPendiente() Implements ICardComm.IncPendiente
        UltimoModo = "PEN"
        Enviar("YS1")
    End Sub

    Public Sub IncPotencia() Implements ICardComm.IncPotencia
        UltimoModo = "PWR"
        Enviar("YW1")
    End Sub

    Public Sub PiñonMas() Implements ICardComm.PiñonMas
        Enviar("XPIU")
    End Sub

    Public Sub PiñonMenos() Implements ICardComm.PiñonMenos
        Enviar("XPID")
    End Sub

    Public Sub PlatoMas() Implements ICardComm.PlatoMas
        Enviar("XPLU")
    End Sub

    Public Sub PlatoMenos() Implements ICardComm.PlatoMenos
        Enviar("XPLD")
    End Sub

    Public Sub CambioMas() Implements ICardComm.CambioMas
        Enviar("XRLU")
    End Sub

    Public Sub CambioMenos() Implements ICardComm.CambioMenos
        Enviar("XRLD")
    End Sub


    ''' <summary>
    ''' Empties the local sample log before sending "CRST".
    ''' </summary>
    Public Sub Reset() Implements ICardComm.Reset

        Registro.reg.Clear()
        Enviar("CRST")
    End Sub

    Public Sub SetCfgUser(Peso As Integer, Altura As Integer, Edad As Integer, Sexo As String, Umbral As Integer, Diametro As Double, PesoBici As Integer, Platos As List(Of Integer), Pinones As List(Of Integer)) Implements ICardComm.SetCfgUser
        Throw New NotImplementedException()
    End Sub
    ''' <summary>
    ''' Sends two integers separated by spaces: 70 and 175 give "ZU 70 175".
    ''' </summary>
    Public Sub SetCfgUsuario(Peso As Integer, Altura As Integer) Implements ICardComm.SetCfgUsuario
        Enviar("ZU " & Peso & " " & Altura)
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

    ''' <summary>
    ''' Goes through xSetPar, which sends "YP" with Str formatting.
    ''' </summary>
    Public Sub SetPar(Par As Double) Implements ICardComm.SetPar
        UltimoModo = "PAR"
        xSetPar(Par)

    End Sub

    Public Sub SetPendiente(Pendiente As Double) Implements ICardComm.SetPendiente
        UltimoModo = "PEN"
        Enviar("YS " & Str(Pendiente))
    End Sub

    ''' <summary>
    ''' SetPotencia sends "YW" with Str formatting. Str(150) is " 150", which Enviar collapses to
    ''' "YW 150".
    ''' </summary>
    Public Sub SetPot(Potencia As Integer) Implements ICardComm.SetPot
        UltimoModo = "PWR"
        SetPotencia(Potencia)
    End Sub

    Public Sub SetPwm(pwm As Integer) Implements ICardComm.SetPwm
        Me.Pwm = pwm
    End Sub

    ''' <summary>
    ''' Hands over the log by copying every sample into a new CRegistro and clearing the original
    ''' under the same lock. Each sample is returned to exactly one caller, and no sample added by
    ''' the receive thread can fall between the copy and the clear.
    ''' </summary>
    Public Function GetRegistro() As CRegistro Implements ICardComm.GetRegistro
        Dim r As New CRegistro
        SyncLock Registro.reg
            For Each f As CMedida In Me.Registro.reg
                Dim m = New CMedida
                m.t = f.t
                m.p = f.p
                m.c = f.c
                m.r = f.r
                m.v = f.v
                r.reg.Add(m)
            Next
            Registro.reg.Clear()
        End SyncLock
        Return r
    End Function

    ''' <summary>
    ''' Returns the shared object itself, not a copy. Its fields keep changing as frames arrive.
    ''' </summary>
    Public Function GetStatus() As CStatus Implements ICardComm.GetStatus
        Return Status
    End Function

    ''' <summary>
    ''' Always sends Peso and Diametro, then exactly 3 Platos values and 11 Pinones values, padding
    ''' missing entries with 0 and ignoring extra ones. With Peso 9, Diametro 700, Platos {50, 34}
    ''' and Pinones {11, 13}, the line is "ZB 9 700 50 34 0 11 13 0 0 0 0 0 0 0 0 0".
    ''' </summary>
    Public Sub SetCfgBicicleta(Peso As Integer, Diametro As Integer, Platos As List(Of Integer), Pinones As List(Of Integer)) Implements ICardComm.SetCfgBicicleta
        Dim s As String = "ZB " & Peso & " " & Diametro
        For a As Integer = 0 To 2
            If (a < Platos.Count) Then
                s += " " & Platos(a)
            Else
                s += " 0"
            End If
        Next

        For a As Integer = 0 To 10
            If (a < Pinones.Count) Then
                s += " " & Pinones(a)
            Else
                s += " 0"
            End If
        Next
        Enviar(s)
    End Sub

    ''' <summary>
    ''' All five values go out in argument order, separated by single spaces, after "ZP".
    ''' </summary>
    Public Sub SetCfgPista(Presion As Integer, Temperatura As Integer, CoefPista As Integer, VelAire As Integer, FactorPid As Integer) Implements ICardComm.SetCfgPista
        Enviar("ZP " & Presion & " " & Temperatura & " " & CoefPista & " " & VelAire & " " & FactorPid)
    End Sub

    Public Sub SetMicroPulsos(poner As Boolean) Implements ICardComm.SetMicroPulsos
    End Sub

    Public Function GetUltimoModo() As String Implements ICardComm.GetUltimoModo
        Return UltimoModo
    End Function

    ''' <summary>
    ''' Serial and Version both report an empty string and discard assignments. BloquearTeclas
    ''' always reads False.
    ''' </summary>
    Public Property Serial As String Implements ICardComm.Serial
        Set(value As String)

        End Set
        Get
            Return ""
        End Get
    End Property

    Public Property Version As String Implements ICardComm.Version
        Set(value As String)

        End Set
        Get
            Return ""
        End Get
    End Property

    Public Property BloquearTeclas As Boolean Implements ICardComm.BloquearTeclas
        Get
            Return False
        End Get
        Set(value As Boolean)

        End Set
    End Property
End Class
