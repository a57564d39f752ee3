Imports System.IO
Imports System.Reflection
Imports System.Threading

''' <summary>
''' The PWM and W3 boards' drivers on a bare pty pair: the test writes the board's frames into
''' /tmp/board10 by hand.
''' </summary>
Public Class DriverSerieTest
    Private Const Usb As Integer = 10

    Private Shared Function Enlazar() As List(Of Process)
        Dim p As Process = Process.Start("socat", "pty,raw,echo=0,link=/dev/ttyUSB" & Usb & " pty,raw,echo=0,link=/tmp/board" & Usb)
        Assert.True(Esperar(Function() File.Exists("/tmp/board" & Usb) And File.Exists("/dev/ttyUSB" & Usb), 5))
        Return New List(Of Process) From {p}
    End Function

    ''' <summary>
    ''' The driver's own port (its private WithEvents field).
    ''' </summary>
    Private Shared Function Puerto(Placa As Object) As IO.Ports.SerialPort
        Return Placa.GetType().GetField("_Sp", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Placa)
    End Function

    Private Shared Sub Escribir(Placa As FileStream, Texto As String)
        Dim b As Byte() = Text.Encoding.ASCII.GetBytes(Texto)
        Placa.Write(b, 0, b.Length)
        Placa.Flush()
    End Sub

    ''' <summary>
    ''' With cross-thread calls checked and an activity panel assigned, the frames that the serial
    ''' thread reads are parsed and the panel blinks; the PWM board's empty frame is skipped and
    ''' the next frame still read.
    ''' </summary>
    <Fact>
    Public Sub TramasLeidasConPanelYTramaVacia()
        Dim enlace As List(Of Process) = Enlazar()
        Dim antes As Boolean = Control.CheckForIllegalCrossThreadCalls
        Dim panel As New Panel With {.BackColor = Color.Black}
        Dim pwm As CardCommSerial = Nothing
        Dim w3 As CardCommW3 = Nothing
        Try
            Control.CheckForIllegalCrossThreadCalls = True
            Assert.NotEqual(IntPtr.Zero, panel.Handle)
            Using placa As New FileStream("/tmp/board" & Usb, FileMode.Open, FileAccess.ReadWrite)
                pwm = New CardCommSerial("/dev/ttyUSB" & Usb)
                pwm.PicPintar = panel
                Escribir(placa, Chr(2) & Chr(3) & Chr(2) & "G1234:100:10" & Chr(3))
                Assert.True(Esperar(Function() pwm.GetStatus().power = 123.4, 5), "PWM frame not parsed")
                Assert.True(Esperar(Function() panel.BackColor = Color.Red, 5), "PWM panel")
                Puerto(pwm).Close()

                w3 = New CardCommW3("/dev/ttyUSB" & Usb, 115200)
                w3.PicPintar = panel
                Escribir(placa, "{""pot_est"":150}")
                Assert.True(Esperar(Function() w3.GetStatus().power = 150, 5), "W3 frame not parsed")
                Assert.True(Esperar(Function() panel.BackColor = Color.Black, 5), "W3 panel")
            End Using
        Finally
            Control.CheckForIllegalCrossThreadCalls = antes
            If pwm IsNot Nothing Then Puerto(pwm).Close()
            If w3 IsNot Nothing Then Puerto(w3).Close()
            panel.Dispose()
            Parar(enlace)
        End Try
    End Sub

    ''' <summary>
    ''' A write that fails (here the port was closed) throws, and the next Enviar throws too
    ''' instead of waiting for ever for the first one to end.
    ''' </summary>
    <Fact>
    Public Sub EnviarTrasUnaEscrituraFallida()
        Dim enlace As List(Of Process) = Enlazar()
        Try
            Dim pwm As New CardCommSerial("/dev/ttyUSB" & Usb)
            Dim w3 As New CardCommW3("/dev/ttyUSB" & Usb, 115200)
            For Each enviar As Action(Of String) In {New Action(Of String)(AddressOf pwm.Enviar), New Action(Of String)(AddressOf w3.Enviar)}
                Puerto(enviar.Target).Close()
                Assert.Throws(Of InvalidOperationException)(Sub() enviar("R"))
                Dim otro As New Thread(Sub()
                                           Try
                                               enviar("R")
                                           Catch ex As InvalidOperationException
                                           End Try
                                       End Sub) With {.IsBackground = True}
                otro.Start()
                Assert.True(otro.Join(2000), enviar.Target.GetType().Name & ": the second Enviar waits")
            Next
        Finally
            Parar(enlace)
        End Try
    End Sub
End Class
