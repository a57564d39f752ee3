' Stand-in for the DataReceived event of System.IO.Ports.SerialPort, which Mono never raises: the
' board drivers (CardCommSerial, CardCommClassic, CardCommW3) read only in its handler. Declared in
' the drivers' own namespace, CardClient.SerialPort is the SerialPort that they name; it polls the
' open port and raises DataReceived, without event data, while bytes wait to be read.

Namespace CardClient

    Public Class SerialPort
        Inherits System.IO.Ports.SerialPort

        Public Shadows Event DataReceived As SerialDataReceivedEventHandler
        Private WithEvents Sondeo As New Timers.Timer(20) With {.AutoReset = False}

        Public Sub New(Nombre As String, Baudios As Integer, Paridad As Parity, Bits As Integer, Parada As StopBits)
            MyBase.New(Nombre, Baudios, Paridad, Bits, Parada)
        End Sub

        Public Shadows Sub Open()
            MyBase.Open()
            Sondeo.Start()
        End Sub

        Private Sub Sondeo_Elapsed(sender As Object, e As Timers.ElapsedEventArgs) Handles Sondeo.Elapsed
            Try
                If BytesToRead > 0 Then RaiseEvent DataReceived(Me, Nothing)
                Sondeo.Start()
            Catch ex As InvalidOperationException
                ' The port was closed: polling ends.
            End Try
        End Sub
    End Class

End Namespace
