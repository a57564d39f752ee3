' Talks to a controller over TCP from one background thread and exposes the latest status, the
' received measurements and a queue of text commands to callers. The constructor connects and
' starts threadTask. Each cycle reconnects when needed, sends STATUS and parses the JSON reply,
' sends POT when the power value has changed, and asks for records with REGISTRO and appends them
' to regActual. It then sends every queued command from Pendientes. The command methods only add
' text to Pendientes, and GetStatus and GetRegistro read what the thread last stored. Abortar
' stops the loop and waits for the thread before closing the socket.
Imports System.Net
Imports System.Net.Sockets
Imports Newtonsoft.Json

Public Class CardComm : Implements ICardComm

    ''' <summary>
    ''' Exponential moving average: each Add moves Valor a twenty-fifth of the way toward the new
    ''' sample.
    ''' </summary>
    Public Class Filtro
        Private Valor As Double
        Public Sub New()
            Valor = 0
        End Sub
        Public Sub Add(ByVal x As Double)
            ' Example: from 0, Add(100) gives 4, and a second Add(100) gives 4 + 96/25 = 7.84.
            Valor += (x - Valor) / 25.0
        End Sub
        Public Function Value() As Double
            Return Valor
        End Function
    End Class

    Private IP As String
    Private Puerto As Integer
    Private Sck As Socket
    Private Conectado As Boolean = False
    ''' <summary>
    ''' Milliseconds waited after each send before reading the reply.
    ''' </summary>
    Private TEsperar As Integer = 20
    ''' <summary>
    ''' Sent in every REGISTRO request and replaced by the tLast of each reply that parses; starts
    ''' at 0.
    ''' </summary>
    Private TLast As Double = 0
    Private trd As Threading.Thread

    Private status As CStatus
    ''' <summary>
    ''' The loop sends POT only when potActual differs from potAnterior, then makes them equal; both
    ''' start at 0.
    ''' </summary>
    Private potAnterior As Integer
    Private potActual As Integer
    ''' <summary>
    ''' Keys reported in each status reply accumulate here.
    ''' </summary>
    Private mTeclasPend As New List(Of Integer)
    Private regActual As CRegistro

    ''' <summary>
    ''' Command strings added by the public methods; the loop sends them in order, each followed by
    ''' a wait and one read.
    ''' </summary>
    Private Pendientes As New List(Of String)
    Private picPintar As Panel = Nothing

    ''' <summary>
    ''' Checked once per loop cycle; Abortar sets it.
    ''' </summary>
    Public mTerminar As Boolean = False

    ''' <summary>
    ''' Set as soon as the thread starts and read through ICardComm.Iniciada.
    ''' </summary>
    Private Iniciada As Boolean = False
    Public StTodo As String = ""

    Public Sub New(ByVal IP As String, ByVal Puerto As Integer)
        Me.IP = IP
        Me.Puerto = Puerto

        ' Created here so that the first Conectar has a socket to close before making its own.
        Sck = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.IP)
        ' Up to three attempts; once one succeeds the later calls return at once, and if all fail
        ' ErrorComunicacion stays set and the thread keeps retrying.
        Conectar()
        Conectar()
        Conectar()

        ' Built before the thread starts, so both the thread and GetRegistro always have a list to
        ' lock.
        regActual = New CRegistro
        regActual.reg = New List(Of CMedida)

        trd = New Threading.Thread(AddressOf threadTask)
        ' A background thread does not keep the process alive if Abortar is never called.
        trd.IsBackground = True
        trd.Start()
    End Sub

    Public Sub Abortar()
        mTerminar = True
        ' Waits for the current cycle to finish, including its sleeps and any blocking read.
        trd.Join()
        If Conectado = True Then Sck.Close()
    End Sub

    Private ErrorComunicacion As Boolean = False

    ''' <summary>
    ''' Does nothing while connected. The socket of the previous attempt or of the dropped
    ''' connection is closed first. A failure sets ErrorComunicacion and a success clears it; the
    ''' loop calls this again on its next cycle.
    ''' </summary>
    Private Sub Conectar()
        If Conectado Then Exit Sub
        Try
            Sck.Close()
            Sck = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.IP)
            ' Connects to the first address the host name resolves to; a failed lookup throws and
            ' is caught below.
            Dim Ep As EndPoint = New IPEndPoint(Dns.Resolve(IP).AddressList(0), Puerto)
            Sck.Connect(Ep)
            Conectado = True
            ErrorComunicacion = False
        Catch ex As Exception
            ErrorComunicacion = True
        End Try
    End Sub

    Private Sub threadTask()
        Iniciada = True
        While mTerminar = False
            Try
                If Me.picPintar IsNot Nothing Then
                    ' Toggles between red and black on every cycle, on the UI thread, as a
                    ' visible sign that polling is running.
                    Me.picPintar.BeginInvoke(New MethodInvoker(Sub() Me.picPintar.BackColor = IIf(Me.picPintar.BackColor = Color.Red, Color.Black, Color.Red)))
                End If

                Conectar()

                ' A VB array bound gives 10001 bytes; each read takes at most 10000.
                Dim data(10000) As Byte
                Sck.Send(System.Text.Encoding.ASCII.GetBytes("STATUS"))
                ' Gives the controller time to answer, then reads the reply whole.
                Threading.Thread.Sleep(TEsperar)
                Dim st As String = LeerRespuesta(data)


                status = JsonConvert.DeserializeObject(Of CStatus)(st)
                ' Power is forced to 0 whenever cadence is 0, before the distance and heart rate
                ' are scaled down by 1000 and 10.
                If status.cadence = 0 Then status.power = 0
                status.distancia = status.distancia / 1000.0
                status.heartRate = status.heartRate / 10.0
                If status.teclas.Count <> 0 Then mTeclasPend.AddRange(status.teclas)
                If potActual <> potAnterior Then
                    Conectar()
                    ' Sent without reading any reply.
                    Sck.Send(System.Text.Encoding.ASCII.GetBytes("POT:" & potActual))
                    potAnterior = potActual
                End If


                Conectar()
                ' Str puts a leading space before non-negative numbers and always uses a period
                ' for decimals, so the first request is "REGISTRO: 0".
                Sck.Send(System.Text.Encoding.ASCII.GetBytes("REGISTRO:" + Str(TLast)))
                System.Threading.Thread.Sleep(TEsperar)
                Dim data3(10000) As Byte
                st = LeerRespuesta(data3)
                Dim reg As CRegistro = JsonConvert.DeserializeObject(Of CRegistro)(st)
                ' A reply with no braces, such as null, balances at once in LeerRespuesta and
                ' deserializes to Nothing, so the stored records are left as they are.
                If reg IsNot Nothing Then
                    TLast = reg.tLast
                    regActual.tLast = TLast
                    ' Locked because GetRegistro copies and clears this same list from another
                    ' thread.
                    SyncLock regActual.reg
                        regActual.reg.AddRange(reg.reg)
                    End SyncLock
                End If

                ' The queue is copied and cleared before sending, so commands added while these
                ' are sent wait for the next cycle.
                Dim pend As New List(Of String)
                pend.AddRange(Pendientes)
                Pendientes.Clear()
                For Each p As String In pend
                    Conectar()
                    Sck.Send(System.Text.Encoding.ASCII.GetBytes(p))
                    System.Threading.Thread.Sleep(TEsperar)
                    Dim data2(10000) As Byte
                    ' Each command's reply is taken in a single read and not used.
                    Sck.Receive(data2, 10000, SocketFlags.None)
                    st = System.Text.Encoding.ASCII.GetString(data2)
                Next
            Catch ex As Exception
                ' A dropped connection, or any other failed exchange, is connected again by
                ' Conectar on the next cycle.
                Conectado = False
            End Try
            ' With TEsperar at 20, a cycle with no commands lasts at least 50 + 20 + 20 = 90 ms.
            Threading.Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>
    ''' Reads one JSON reply until its braces balance, so that a late reply or one in several
    ''' segments is read whole. A closed connection reads 0 bytes and throws.
    ''' </summary>
    Private Function LeerRespuesta(data As Byte()) As String
        Dim st As String = ""
        Do
            Dim n As Integer = Sck.Receive(data, 10000, SocketFlags.None)
            If n = 0 Then Throw New SocketException(CInt(SocketError.ConnectionReset))
            st &= System.Text.Encoding.ASCII.GetString(data, 0, n)
        Loop Until st.Count(Function(c) c = "{"c) = st.Count(Function(c) c = "}"c)
        Return st
    End Function

    ''' <summary>
    ''' Nothing until the first status reply has parsed; after that, the object the thread last
    ''' stored.
    ''' </summary>
    Public Function GetStatus() As CStatus Implements ICardComm.GetStatus
        Return status
    End Function

    ''' <summary>
    ''' Hands over the records and clears them, so each measurement is returned once; with none
    ''' pending the list is empty.
    ''' </summary>
    Public Function GetRegistro() As CRegistro Implements ICardComm.GetRegistro
        Dim r As New CRegistro
        r.reg = New List(Of CMedida)
        If regActual Is Nothing Then Return r
        r.tLast = regActual.tLast
        SyncLock regActual.reg
            r.reg.AddRange(regActual.reg)
            regActual.reg.Clear()
        End SyncLock
        Return r
    End Function

    Public Sub Reset() Implements ICardComm.Reset
        ' Sent on the next cycle, like every queued command.
        Pendientes.Add("RESET")

    End Sub

    ''' <summary>
    ''' Joins the lists with commas. Example: Platos {50,34} and Pinones {11,28} end the message
    ''' with ":50,34:11,28", and an empty list leaves its field empty. Diametro goes through Str, so
    ''' it gets a leading space.
    ''' </summary>
    Public Sub SetCfgUser(Peso As Integer, Altura As Integer, Edad As Integer, Sexo As String, Umbral As Integer, Diametro As Double, PesoBici As Integer, Platos As List(Of Integer), Pinones As List(Of Integer)) Implements ICardComm.SetCfgUser
        Dim sPl As String = ""
        For Each p As Integer In Platos
            If sPl <> "" Then sPl += ","
            sPl &= p
        Next
        Dim sPi As String = ""
        For Each p As Integer In Pinones
            If sPi <> "" Then sPi += ","
            sPi &= p
        Next
        Pendientes.Add("CFGUSER:" & Peso & ":" & Altura & ":" & Edad & ":" & Sexo & ":" & Umbral & ":" & Str(Diametro) & ":" & PesoBici & ":" & sPl & ":" & sPi)
    End Sub

    Public Sub SetPwm(pwm As Integer) Implements ICardComm.SetPwm
        Pendientes.Add("PWM:" & pwm)
    End Sub

    Public Sub SetPot(Potencia As Integer) Implements ICardComm.SetPot
        ' Sends the value under CPOT+, the same prefix that SetModoPotencia and IncPotencia send
        ' with 0.
        Pendientes.Add("CPOT+:" & Potencia)
    End Sub

    Public Sub SetMag(Mag As Integer) Implements ICardComm.SetMag
        Pendientes.Add("MAG:" & Mag)
    End Sub

    Public Sub SetModoPotencia() Implements ICardComm.SetModoPotencia
        Pendientes.Add("CPOT+:0")
    End Sub
    Public Sub IncPotencia() Implements ICardComm.IncPotencia
        Pendientes.Add("CPOT+:0")
    End Sub
    Public Sub DecPotencia() Implements ICardComm.DecPotencia
        Pendientes.Add("CPOT-:0")
    End Sub
    Public Sub IncIncPotencia() Implements ICardComm.IncIncPotencia
        Pendientes.Add("CINCPOT+")
    End Sub
    Public Sub DecIncPotencia() Implements ICardComm.DecIncPotencia
        Pendientes.Add("CINCPOT-")
    End Sub

    Public Sub SetPar(Par As Double) Implements ICardComm.SetPar
        ' Str gives a period decimal separator whatever the culture, and a leading space for
        ' non-negative values.
        Pendientes.Add("PAR:" + Str(Par))
    End Sub
    Public Sub SetModoPar() Implements ICardComm.SetModoPar
        Pendientes.Add("CPAR+:0")
    End Sub
    Public Sub IncPar() Implements ICardComm.IncPar
        Pendientes.Add("CPAR+:0")
    End Sub
    Public Sub DecPar() Implements ICardComm.DecPar
        Pendientes.Add("CPAR-:0")
    End Sub
    Public Sub IncIncPar() Implements ICardComm.IncIncPar
        Pendientes.Add("CINCPAR+")
    End Sub
    Public Sub DecIncPar() Implements ICardComm.DecIncPar
        Pendientes.Add("CINCPAR-")
    End Sub

    Public Sub SetPendiente(Pendiente As Double) Implements ICardComm.SetPendiente
        Pendientes.Add("PEN:" + Str(Pendiente))
    End Sub
    Public Sub IncPendiente() Implements ICardComm.IncPendiente
        Pendientes.Add("CPEND+")
    End Sub
    Public Sub DecPendiente() Implements ICardComm.DecPendiente
        Pendientes.Add("CPEND-")
    End Sub
    Public Sub IncIncPendiente() Implements ICardComm.IncIncPendiente
        Pendientes.Add("CINCPEND+")
    End Sub
    Public Sub DecIncPendiente() Implements ICardComm.DecIncPendiente
        Pendientes.Add("CINCPEND-")
    End Sub

    Public Sub PlatoMas() Implements ICardComm.PlatoMas
        Pendientes.Add("PLATO+")
    End Sub
    Public Sub PlatoMenos() Implements ICardComm.PlatoMenos
        Pendientes.Add("PLATO-")
    End Sub
    Public Sub PiñonMas() Implements ICardComm.PiñonMas
        Pendientes.Add("PINON+")
    End Sub
    Public Sub PiñonMenos() Implements ICardComm.PiñonMenos
        Pendientes.Add("PINON-")
    End Sub

    ''' <summary>
    ''' This and the next five members are empty, so calling them sends nothing.
    ''' </summary>
    Public Sub SetCfgUsuario(Peso As Integer, Altura As Integer) Implements ICardComm.SetCfgUsuario
    End Sub

    Public Sub SetCfgBicicleta(Peso As Integer, Diametro As Integer, Platos As List(Of Integer), Pinones As List(Of Integer)) Implements ICardComm.SetCfgBicicleta
    End Sub

    Public Sub SetCfgPista(Presion As Integer, Temperatura As Integer, CoefPista As Integer, VelAire As Integer, FactorPid As Integer) Implements ICardComm.SetCfgPista
    End Sub

    Public Sub CambioMas() Implements ICardComm.CambioMas
    End Sub

    Public Sub CambioMenos() Implements ICardComm.CambioMenos
    End Sub

    Public Sub SetMicroPulsos(poner As Boolean) Implements ICardComm.SetMicroPulsos
    End Sub

    Public Function GetUltimoModo() As String Implements ICardComm.GetUltimoModo
        ' Always "PWR", whatever was last sent.
        Return "PWR"
    End Function

    ''' <summary>
    ''' Serial and Version always read as an empty string and ignore any value set.
    ''' </summary>
    Public Property Serial As String Implements ICardComm.Serial
        Get
            Return ""
        End Get
        Set(value As String)
        End Set
    End Property

    Public Property Version As String Implements ICardComm.Version
        Get
            Return ""
        End Get
        Set(value As String)
        End Set
    End Property

    ''' <summary>
    ''' The panel whose colour the loop flips on each cycle; Nothing stops the flipping.
    ''' </summary>
    Private Property ICardComm_PicPintar As Panel Implements ICardComm.PicPintar
        Get
            Return picPintar
        End Get
        Set(value As Panel)
            picPintar = value
        End Set
    End Property

    ''' <summary>
    ''' Always False; setting it has no effect.
    ''' </summary>
    Public Property BloquearTeclas As Boolean Implements ICardComm.BloquearTeclas
        Get
            Return False
        End Get
        Set(value As Boolean)

        End Set
    End Property

    Private Property ICardComm_Iniciada As Boolean Implements ICardComm.Iniciada
        Get
            Return Iniciada
        End Get
        Set(value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Reflects the outcome of the last connection attempt, not of later sends or reads.
    ''' </summary>
    Private Property ICardComm_ErrorComunicacion As Boolean Implements ICardComm.ErrorComunicacion
        Get
            Return ErrorComunicacion
        End Get
        Set(value As Boolean)
        End Set
    End Property
End Class
