Imports System.Reflection

''' <summary>
''' The start with each board type through FrmLibre_Activated, against the board stand-in: the
''' port dialog, the driver, the classic board's product key check, the no-board choices, and the
''' live view with the power panel driving the board.
''' </summary>
Public Class PlacasTest
    Private Const Usb As Integer = 8

    ''' <summary>
    ''' The port dialog answered with the stand-in's port, then Conectar. Were the port not listed,
    ''' the dialog is closed and the start left (FrmReintentar's Cancel, or Yes to the W3 board's
    ''' question): the test fails instead of waiting.
    ''' </summary>
    Private Shared Sub ElegirPuerto(Puerto As String)
        Responder(Of FrmScanSerialPorts)(
            Sub(f)
                If f.cmbComs.Items.Contains(Puerto) Then
                    f.cmbComs.SelectedItem = Puerto
                    f.Button1.PerformClick()
                Else
                    Responder(Of FrmReintentar)(Sub(r) r.btnSalir.PerformClick())
                    Responder(Of FrmSiNo)(Sub(r) r.DialogResult = DialogResult.Yes)
                    f.Close()
                End If
            End Sub)
    End Sub

    ''' <summary>
    ''' Mono's InputBox is a plain form with the title the call gives; it gets a key that has not
    ''' the shape of a valid one, so it can never be right.
    ''' </summary>
    Private Shared Sub ClaveErronea()
        Responder(Function(f) f.Text = "Clave",
                  Sub(f)
                      f.Controls.OfType(Of TextBox).First.Text = "no es una clave"
                      f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                  End Sub)
    End Sub

    ''' <summary>
    ''' FrmLibre's private fields of the key check.
    ''' </summary>
    Private Shared Function Campo(Nombre As String) As FieldInfo
        Return GetType(FrmLibre).GetField(Nombre, BindingFlags.NonPublic Or BindingFlags.Instance)
    End Function

    ''' <summary>
    ''' Each board type starts with its driver (the classic board behind a wrong key, in its demo
    ''' mode), and the live view shows the stand-in rider's cadence and heart rate; the power
    ''' panel's buttons move the board's target from the start's 25 W, and the power tile follows.
    ''' </summary>
    <Theory>
    <InlineData(0)>
    <InlineData(1)>
    <InlineData(2)>
    <InlineData(3)>
    Public Sub ArrancaConLaPlaca(Tipo As Integer)
        Carpeta(Tipo)
        Dim placa As List(Of Process) = ArrancarPlaca(Tipo, 87, 143, Usb)
        Dim frm As FrmLibre = Nothing
        Try
            If Tipo <> PLACA_WIFI Then ElegirPuerto("/dev/ttyUSB" & Usb)
            If Tipo = PLACA_CLASICA Then
                My.Computer.Registry.CurrentUser.DeleteValue("li", False)
                ClaveErronea()
                Responder(Of FrmNotificar)(Sub(f) f.btnSi.PerformClick())
            End If
            frm = Arrancar()
            Assert.False(frm.IsDisposed)
            Assert.Equal(0, Pendientes())
            Assert.IsType({GetType(CardComm), GetType(CardCommSerial), GetType(CardCommClassic), GetType(CardCommW3)}(Tipo), General.Placa)
            Assert.True(Esperar(Function() frm.CtCadencia.Valor = "87" And frm.CtHeartRate.Valor = "143", 10), "cadence and heart rate")
            Assert.True(Esperar(Function() frm.CPotencia.Valor = 25, 5), "target at start " & frm.CPotencia.Valor)
            Dim paso As Integer = frm.CPotencia.Incremento
            Assert.NotEqual(0, paso)
            frm.CPotencia.btnConsignaMas.PerformClick()
            frm.CPotencia.btnConsignaMas.PerformClick()
            Assert.True(Esperar(Function() frm.CPotencia.Valor = 25 + 2 * paso And frm.CtPotencia.Valor = (25 + 2 * paso).ToString, 10), "power up: " & frm.CtPotencia.Valor)
            frm.CPotencia.btnConsignaMenos.PerformClick()
            Assert.True(Esperar(Function() frm.CPotencia.Valor = 25 + paso And frm.CtPotencia.Valor = (25 + paso).ToString, 10), "power down: " & frm.CtPotencia.Valor)
        Finally
            If frm IsNot Nothing Then Cerrar(frm)
            Parar(placa)
            ' No wrong key's time is left to close the next classic start.
            My.Computer.Registry.CurrentUser.DeleteValue("li", False)
        End Try
    End Sub

    ''' <summary>
    ''' The classic board's key check: a wrong key gives the notice and the five-minute demo mode,
    ''' whose end the refresh timer tells and closes on; a second wrong key within a minute closes
    ''' the program at once. No key is stored.
    ''' </summary>
    <Fact>
    Public Sub ClaveErroneaDaElModoDemoYOtraEnUnMinutoCierra()
        Carpeta(PLACA_CLASICA)
        My.Computer.Registry.CurrentUser.DeleteValue("li", False)
        Dim placa As List(Of Process) = ArrancarPlaca(PLACA_CLASICA, 80, 120, Usb)
        Dim frm As FrmLibre = Nothing
        Dim avisos As New List(Of String)
        Try
            ElegirPuerto("/dev/ttyUSB" & Usb)
            ClaveErronea()
            Anotar(avisos)
            Anotar(avisos)
            frm = Arrancar()
            Assert.True(Esperar(Function() frm.CtCadencia.Valor = "80", 5), "the demo mode does not run")
            Assert.Equal({"ERROR EN LA CLAVE." & vbCrLf & "EJECUCIÓN EN MODO DEMO (5 MINUTOS)"}, avisos)
            Assert.True(Campo("ErrorEnClve").GetValue(frm))
            Assert.Null(My.Computer.Registry.CurrentUser.GetValue("sn"))
            ' The five minutes are not waited: the demo's start is moved back past them.
            Campo("TErrorClave").SetValue(frm, Now.AddSeconds(-301))
            Assert.True(Esperar(Function() frm.IsDisposed, 5), "the demo time did not end")
            Assert.Equal("Tiempo de pruebas agotado", avisos.Last)

            ' The program started again, with the board on a new link.
            Parar(placa)
            placa = ArrancarPlaca(PLACA_CLASICA, 80, 120, Usb)
            ElegirPuerto("/dev/ttyUSB" & Usb)
            ClaveErronea()
            Anotar(avisos)
            frm = Arrancar()
            Assert.True(frm.IsDisposed, "a second wrong key did not close")
            ' Neither the notice nor the settings dialog came.
            Assert.Equal(2, avisos.Count)
            Assert.Equal(2, Pendientes())
        Finally
            If frm IsNot Nothing Then Cerrar(frm)
            Parar(placa)
            ' No wrong key's time is left to close the next classic start.
            My.Computer.Registry.CurrentUser.DeleteValue("li", False)
        End Try
    End Sub

    ''' <summary>
    ''' No board: with the port dialog cancelled, FrmReintentar's Retry asks for the port again,
    ''' and Cancel leaves the program without asking.
    ''' </summary>
    <Fact>
    Public Sub SinPlacaReintentarPreguntaOtraVezYCancelarSale()
        Carpeta(PLACA_PWM)
        Responder(Of FrmScanSerialPorts)(Sub(f) f.Close())
        Responder(Of FrmReintentar)(Sub(f) f.btnReintentar.PerformClick())
        Responder(Of FrmScanSerialPorts)(Sub(f) f.Close())
        Responder(Of FrmReintentar)(Sub(f) f.btnSalir.PerformClick())
        Dim frm As New FrmLibre
        Try
            frm.Show()
            Assert.True(Esperar(Function() frm.IsDisposed, 10), "Cancel did not leave")
            Assert.Equal(0, Pendientes())
        Finally
            Cerrar(frm)
        End Try
    End Sub

    ''' <summary>
    ''' The port dialog lists the ports and shows the last one chosen; Scan picks the first port
    ''' whose board answers the handshake, not the remembered one where nothing answers, and passes
    ''' over a listed port that cannot be opened.
    ''' </summary>
    <Fact>
    Public Sub DialogoDePuertosRecuerdaYEscanea()
        Carpeta(PLACA_PWM)
        Dim mudo As String = "/dev/ttyUSB" & Usb
        Dim conPlaca As String = "/dev/ttyUSB" & (Usb + 1)
        Dim placa As List(Of Process) = ArrancarPlaca(PLACA_PWM, 80, 120, Usb + 1)
        placa.Add(Process.Start("socat", "pty,raw,echo=0,link=" & mudo & " pty,raw,echo=0,link=/tmp/board" & Usb))
        Dim otra As String = "/dev/ttyUSB" & (Usb - 2)
        placa.AddRange(ArrancarPlaca(PLACA_PWM, 80, 120, Usb - 2))
        Dim roto As String = "/dev/ttyUSB" & (Usb - 3)
        IO.File.WriteAllText(roto, "")
        Try
            Assert.True(Esperar(Function() IO.File.Exists(mudo), 5))
            Dim dlg As New FrmScanSerialPorts
            ElegirPuerto(mudo)
            Assert.Equal(DialogResult.OK, dlg.ShowDialog())
            Assert.Equal(mudo, dlg.Nombre)

            Dim recordado As String = ""
            Dim lista As New List(Of String)
            dlg = New FrmScanSerialPorts
            ' Should Scan find nothing, its notice is accepted and the dialog left: the test fails
            ' instead of waiting.
            Responder(Of FrmNotificar)(
                Sub(f)
                    f.btnSi.PerformClick()
                    dlg.Close()
                End Sub)
            Responder(Of FrmScanSerialPorts)(
                Sub(f)
                    lista.AddRange(f.cmbComs.Items.Cast(Of String))
                    recordado = f.cmbComs.SelectedItem
                    ' Clicked from the message loop, so that the answers' timer is free for the
                    ' dialogs that Scan may open.
                    f.BeginInvoke(New Action(AddressOf f.btnScanear.PerformClick))
                End Sub)
            Assert.Equal(DialogResult.OK, dlg.ShowDialog())
            Assert.Contains(conPlaca, lista)
            Assert.Equal(mudo, recordado)
            Dim primera As String = lista.First(Function(p) p = conPlaca Or p = otra)
            Assert.Equal(primera, dlg.Nombre)

            dlg = New FrmScanSerialPorts
            Responder(Of FrmScanSerialPorts)(
                Sub(f)
                    recordado = f.cmbComs.SelectedItem
                    f.Close()
                End Sub)
            Assert.Equal(DialogResult.Cancel, dlg.ShowDialog())
            Assert.Equal(primera, recordado)
            Dim Escanear As MethodInfo = GetType(FrmScanSerialPorts).GetMethod("Escanear", BindingFlags.NonPublic Or BindingFlags.Instance)
            Assert.False(Escanear.Invoke(New FrmScanSerialPorts, {roto}))
        Finally
            IO.File.Delete(roto)
            Parar(placa)
        End Try
    End Sub
End Class
