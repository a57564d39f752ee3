Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' The WiFi board's driver against a board of the test's own on a free loopback port.
''' </summary>
Public Class CardCommTest
    Private Servidor As New TcpListener(IPAddress.Loopback, 0)
    Private Cortar As Boolean = False

    ''' <summary>
    ''' A panel that counts its colour changes made on the thread Hilo and on others.
    ''' </summary>
    Private Class Indicador : Inherits Panel
        Public Hilo, Propios, Ajenos As Integer
        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            If Hilo = Threading.Thread.CurrentThread.ManagedThreadId Then
                Propios += 1
            ElseIf Hilo <> 0 Then
                Ajenos += 1
            End If
            MyBase.OnBackColorChanged(e)
        End Sub
    End Class

    ''' <summary>
    ''' One connection after another: STATUS gets a cadence equal to the connection's number, in
    ''' two pieces 100 ms apart, and anything else an empty REGISTRO reply. Once Cortar is set, the
    ''' first connection is closed at its next request.
    ''' </summary>
    Private Sub Placa()
        Try
            Dim numero As Integer = 0
            Do
                Dim c As Socket = Servidor.AcceptSocket()
                numero += 1
                Dim datos(100) As Byte
                Do
                    Dim n As Integer = c.Receive(datos)
                    If n = 0 Or (Cortar And numero = 1) Then Exit Do
                    If System.Text.Encoding.ASCII.GetString(datos, 0, n) = "STATUS" Then
                        c.Send(System.Text.Encoding.ASCII.GetBytes("{""cadence"":" & numero & ","))
                        Threading.Thread.Sleep(100)
                        c.Send(System.Text.Encoding.ASCII.GetBytes("""teclas"":[]}"))
                    Else
                        c.Send(System.Text.Encoding.ASCII.GetBytes("{""tLast"":0,""reg"":[]}"))
                    End If
                Loop
                c.Close()
            Loop
        Catch ex As SocketException
        End Try
    End Sub

    ''' <summary>
    ''' A reply in two pieces is read whole, a dropped connection is made again, and the activity
    ''' panel changes colour on the thread that made it.
    ''' </summary>
    <Fact>
    Public Sub LeeRespuestasPartidasReconectaYPintaEnSuHilo()
        Servidor.Start()
        Dim hilo As New Threading.Thread(AddressOf Placa) With {.IsBackground = True}
        hilo.Start()
        Dim panel As New Indicador With {.Hilo = Threading.Thread.CurrentThread.ManagedThreadId}
        Dim h As IntPtr = panel.Handle
        Dim cc As New CardComm("127.0.0.1", CType(Servidor.LocalEndpoint, IPEndPoint).Port)
        Try
            CType(cc, ICardComm).PicPintar = panel
            Assert.True(Esperar(Function() cc.GetStatus() IsNot Nothing AndAlso cc.GetStatus().cadence = 1, 5), "reply in two pieces")
            Cortar = True
            Assert.True(Esperar(Function() cc.GetStatus() IsNot Nothing AndAlso cc.GetStatus().cadence = 2, 5), "no reconnection")
            Assert.True(Esperar(Function() panel.Propios >= 2, 5), "colour not changed on the UI thread")
            Assert.Equal(0, panel.Ajenos)
        Finally
            cc.Abortar()
            Servidor.Stop()
            panel.Dispose()
        End Try
    End Sub
End Class
