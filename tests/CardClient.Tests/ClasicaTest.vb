''' <summary>
''' The classic board's driver on its own, against a pty pair whose board end the test writes
''' (/dev/ttyUSB11 &lt;-&gt; /tmp/board11), and the demo board that inherits it.
''' </summary>
Public Class ClasicaTest
    Private Const Usb As Integer = 11

    ''' <summary>
    ''' The driver with its log and its port within reach of the test.
    ''' </summary>
    Private Class Clasica
        Inherits CardCommClassic

        Sub New(Nombre As String)
            MyBase.New(Nombre)
        End Sub

        ''' <summary>
        ''' Logs a sample, as each cadence frame does on the serial thread.
        ''' </summary>
        Sub Pulso()
            Registrar()
        End Sub

        Sub Cerrar()
            Tm.Enabled = False
            Sp.Close()
        End Sub
    End Class

    ''' <summary>
    ''' Frames read on the serial thread while the activity panel is set and cross-thread calls
    ''' are checked, and an empty frame (ETX right after STX) before a heart-rate frame: each
    ''' heart rate is read and the panel turns red.
    ''' </summary>
    <Fact>
    Public Sub TramaVaciaYPanelDeActividad()
        Carpeta(PLACA_CLASICA)
        Dim socat As Process = Process.Start("socat", "pty,raw,echo=0,link=/dev/ttyUSB" & Usb & " pty,raw,echo=0,link=/tmp/board" & Usb)
        Dim comprobar As Boolean = Control.CheckForIllegalCrossThreadCalls
        Dim placa As IO.Ports.SerialPort = Nothing
        Dim drv As Clasica = Nothing
        Dim panel As New Panel
        Try
            Assert.True(Esperar(Function() IO.File.Exists("/tmp/board" & Usb) And IO.File.Exists("/dev/ttyUSB" & Usb), 5))
            placa = New IO.Ports.SerialPort("/tmp/board" & Usb, 19200)
            placa.Open()
            drv = New Clasica("/dev/ttyUSB" & Usb)
            Assert.True(drv.Iniciada)
            Assert.NotEqual(IntPtr.Zero, panel.Handle)
            drv.PicPintar = panel
            Control.CheckForIllegalCrossThreadCalls = True

            placa.Write(Chr(2) & "@7078" & Chr(3))
            Assert.True(Esperar(Function() drv.GetStatus().heartRate = 120 And panel.BackColor = Color.Red, 3), "frame with the panel set")
            placa.Write(Chr(2) & Chr(3) & Chr(2) & "@708C" & Chr(3))
            Assert.True(Esperar(Function() drv.GetStatus().heartRate = 140, 3), "frame after an empty one")
        Finally
            Control.CheckForIllegalCrossThreadCalls = comprobar
            If drv IsNot Nothing Then drv.Cerrar()
            If placa IsNot Nothing Then placa.Close()
            panel.Dispose()
            Parar(New List(Of Process) From {socat})
        End Try
    End Sub

    ''' <summary>
    ''' Samples logged on another thread while the UI drains the log: every one is returned once
    ''' (no more than the log's 11001, so that none is trimmed).
    ''' </summary>
    <Fact>
    Public Sub RegistroSeVaciaMientrasSeLlena()
        Dim drv As New Clasica("None")
        Const N As Integer = 11000
        Dim fallo As Exception = Nothing
        Dim hilo As New Threading.Thread(
            Sub()
                Try
                    For i As Integer = 1 To N
                        drv.Pulso()
                        ' Frames come spaced out, not all at once.
                        Threading.Thread.SpinWait(1000)
                    Next
                Catch ex As Exception
                    fallo = ex
                End Try
            End Sub)
        Dim total As Integer = 0
        hilo.Start()
        Do While hilo.IsAlive
            total += drv.GetRegistro().reg.Count
        Loop
        total += drv.GetRegistro().reg.Count
        Assert.Null(fallo)
        Assert.Equal(N, total)
    End Sub

    ''' <summary>
    ''' The demo board at 90 rpm gives a pulse each 16666.67 / 90 / 4 / 0.8 ≈ 57.9 ms, more than one
    ''' per 100 ms tick: over three seconds the log gets every one of them, give or take the ticks at
    ''' either end.
    ''' </summary>
    <Fact>
    Public Sub DemoCuentaCadaPulsoAAltaCadencia()
        Dim frm As FrmLibre = ArrancarDemo(90, 120)
        Try
            Dim placa As ICardComm = General.Placa
            placa.GetRegistro()
            Dim t0 As Date = Now
            Esperar(Function() False, 3)
            Dim pulsos As Integer = placa.GetRegistro().reg.Count
            Dim esperados As Double = Now.Subtract(t0).TotalMilliseconds / (16666.666666666668 / 90 / 4 / 0.8)
            Assert.InRange(pulsos, esperados - 5, esperados + 5)
        Finally
            Cerrar(frm)
        End Try
    End Sub
End Class
