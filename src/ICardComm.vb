' Contract for talking to a training board, so callers can work with any board type through the
' shared Placa field. It exposes link and session flags, status and log reads, and configuration
' pushes for rider, bike and track. It also covers setpoint control in power, torque and slope
' modes, plus chainring, sprocket and combined gear shifts.
Imports System.IO.Ports
Public Interface ICardComm
    Property Iniciada() As Boolean
    Property ErrorComunicacion() As Boolean
    Property PicPintar() As Panel
    Property Serial() As String
    Property Version() As String
    Property BloquearTeclas() As Boolean
    Function GetStatus() As CStatus
    Function GetRegistro() As CRegistro
    Sub Reset()
    ''' <summary>
    ''' Sends rider and bike data in one call. SetCfgUsuario and SetCfgBicicleta send them
    ''' separately, and there the wheel diameter is an Integer rather than a Double.
    ''' </summary>
    Sub SetCfgUser(Peso As Integer, Altura As Integer, Edad As Integer, Sexo As String, Umbral As Integer, Diametro As Double, PesoBici As Integer, Platos As List(Of Integer), Pinones As List(Of Integer))
    Sub SetCfgUsuario(Peso As Integer, Altura As Integer)
    Sub SetCfgBicicleta(Peso As Integer, Diametro As Integer, Platos As List(Of Integer), Pinones As List(Of Integer))
    ''' <summary>
    ''' All track values are passed as whole numbers.
    ''' </summary>
    Sub SetCfgPista(Presion As Integer, Temperatura As Integer, CoefPista As Integer, VelAire As Integer, FactorPid As Integer)
    Sub SetPwm(pwm As Integer)
    Sub SetPot(Potencia As Integer)
    Sub SetMag(Mag As Integer)
    Sub SetModoPotencia()
    Sub IncPotencia()
    Sub DecPotencia()
    Sub IncIncPotencia()
    Sub DecIncPotencia()
    Sub SetPar(Par As Double)
    Sub SetModoPar()
    Sub IncPar()
    Sub DecPar()
    Sub IncIncPar()
    Sub DecIncPar()
    Sub SetPendiente(Pendiente As Double)
    Sub IncPendiente()
    Sub DecPendiente()
    Sub IncIncPendiente()
    Sub DecIncPendiente()
    Sub PlatoMas()
    Sub PlatoMenos()
    Sub PiñonMas()
    Sub PiñonMenos()
    Sub CambioMas()
    Sub CambioMenos()
    Sub SetMicroPulsos(poner As Boolean)
    ''' <summary>
    ''' Returns the last mode as text.
    ''' </summary>
    Function GetUltimoModo() As String
End Interface
