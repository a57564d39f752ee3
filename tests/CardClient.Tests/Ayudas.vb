Imports System.IO

''' <summary>
''' What the tests share: a fresh working folder with config.txt and the data files, the program's
''' start as FrmLibre runs it, a message pump that waits for a condition, answers to the modal
''' dialogs that the program opens, and the board stand-in of stubs/Board.
''' </summary>
Module Ayudas
    Private ReadOnly Respuestas As New List(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))
    Private WithEvents Reloj As Timer
    Private ReadOnly Vistos As New HashSet(Of Form)

    ''' <summary>
    ''' Makes a new working folder whose config.txt names the board type, and moves into it.
    ''' </summary>
    Public Function Carpeta(Tipo As Integer) As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "cardclient-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        For Each f In {"grfPar.txt", "grfPar90.txt", "amperios.txt"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, f), Path.Combine(d, f))
        Next
        File.WriteAllText(Path.Combine(d, "config.txt"), Tipo & vbLf & "127.0.0.1" & vbLf)
        Environment.CurrentDirectory = d
        Respuestas.Clear()
        ' The program never disposes its dialogs; those of an earlier start would go on ticking
        ' (FrmUsuario's timer reads the board of the type that config.txt names).
        For Each f In Vistos
            f.Dispose()
        Next
        Vistos.Clear()
        ' As in a new process: no settings in memory.
        General.Usuario = Nothing
        General.Bicicleta = Nothing
        General.Pista = Nothing
        General.Placa = Nothing
        Return d
    End Function

    ''' <summary>
    ''' The next modal dialog of type T that opens gets the answer, once.
    ''' </summary>
    Public Sub Responder(Of T As Form)(Accion As Action(Of T))
        Responder(Function(f) TypeOf f Is T, Sub(f) Accion(CType(f, T)))
    End Sub

    Public Sub Responder(Cual As Func(Of Form, Boolean), Accion As Action(Of Form))
        If Reloj Is Nothing Then Reloj = New Timer With {.Interval = 100, .Enabled = True}
        Respuestas.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(Cual, Accion))
    End Sub

    ''' <summary>
    ''' An answer is taken from the list before it runs, since it may open other dialogs.
    ''' </summary>
    Private Sub Reloj_Tick(sender As Object, e As EventArgs) Handles Reloj.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible OrElse Not f.Modal Then Continue For
            Vistos.Add(f)
            Dim r = Respuestas.FirstOrDefault(Function(x) x.Key(f))
            If r.Value Is Nothing Then Continue For
            Respuestas.Remove(r)
            r.Value.Invoke(f)
            Exit Sub
        Next
    End Sub

    ''' <summary>
    ''' Pumps the program's messages until the condition holds; False when the time runs out.
    ''' </summary>
    Public Function Esperar(Condicion As Func(Of Boolean), Optional Segundos As Double = 30) As Boolean
        Dim t0 As Date = Now
        Do Until Condicion()
            If Now.Subtract(t0).TotalSeconds > Segundos Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' The next notice is noted and accepted.
    ''' </summary>
    Public Sub Anotar(Avisos As List(Of String))
        Responder(Of FrmNotificar)(
            Sub(f)
                Avisos.Add(f.lbPregunta.Text)
                f.btnSi.PerformClick()
            End Sub)
    End Sub

    Public Function Pendientes() As Integer
        Return Respuestas.Count
    End Function

    ''' <summary>
    ''' Starts the program's main window and waits until its start-up, dialogs included, is over
    ''' and the live view runs. The settings dialog is closed as it stands.
    ''' </summary>
    Public Function Arrancar(Optional Usuario As Action(Of FrmUsuario) = Nothing) As FrmLibre
        If Usuario Is Nothing Then Usuario = Sub(f) f.Close()
        Responder(Of FrmUsuario)(Usuario)
        Dim frm As New FrmLibre
        frm.Show()
        Assert.True(Esperar(Function() frm.IsDisposed OrElse frm.TRefresco.Enabled), "the start did not end")
        Return frm
    End Function

    ''' <summary>
    ''' The demo board: the port dialog cancelled, then Ignore.
    ''' </summary>
    Public Function ArrancarDemo(Optional Cadencia As Integer = 80, Optional Pulso As Integer = 120) As FrmLibre
        Carpeta(PLACA_PWM)
        Responder(Of FrmScanSerialPorts)(Sub(f) f.Close())
        Responder(Of FrmReintentar)(Sub(f) f.DialogResult = DialogResult.Ignore)
        Dim frm As FrmLibre = Arrancar()
        frm.emulaCadencia.Value = Cadencia
        frm.emulaHeart.Value = Pulso
        ' The first refresh sets the status and the clocks that the buttons' handlers read.
        Esperar(Function() frm.CtCadencia.Valor = Cadencia.ToString(), 5)
        Return frm
    End Function

    ''' <summary>
    ''' Closes the program as its Exit button does, answering Yes to the confirmation.
    ''' </summary>
    Public Sub Cerrar(frm As FrmLibre)
        If frm.IsDisposed Then Exit Sub
        Responder(Of FrmSiNo)(Sub(f) f.DialogResult = DialogResult.Yes)
        frm.btnExit.PerformClick()
        Esperar(Function() frm.IsDisposed, 10)
    End Sub

    ''' <summary>
    ''' Starts the board stand-in (mono Board.exe TYPE CADENCE PULSE [device]); for a serial board
    ''' socat links /dev/ttyUSB&lt;n&gt; to the stand-in's end. Returns the processes to stop.
    ''' </summary>
    Public Function ArrancarPlaca(Tipo As Integer, Cadencia As Integer, Pulso As Integer, Optional Usb As Integer = 8) As List(Of Process)
        Dim raiz As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../.."))
        Dim exe As String = Path.Combine(raiz, "stubs/Board/bin/Debug/net48/Board.exe")
        Dim procesos As New List(Of Process)
        Dim args As String = exe & " " & Tipo & " " & Cadencia & " " & Pulso
        If Tipo <> PLACA_WIFI Then
            Dim lado As String = "/tmp/board" & Usb
            procesos.Add(Process.Start("socat", "pty,raw,echo=0,link=/dev/ttyUSB" & Usb & " pty,raw,echo=0,link=" & lado))
            Esperar(Function() File.Exists(lado) And File.Exists("/dev/ttyUSB" & Usb), 5)
            args &= " " & lado
        End If
        Dim inicio As New ProcessStartInfo("mono", args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Dim p As Process = Process.Start(inicio)
        procesos.Add(p)
        p.StandardOutput.ReadLine()
        Return procesos
    End Function

    Public Sub Parar(Procesos As List(Of Process))
        ' SIGTERM, the stand-in before socat: socat then removes its links, which the next start
        ' would otherwise find at once, still pointing at the old pty.
        For Each p In Enumerable.Reverse(Procesos)
            If Not p.HasExited Then Process.Start("kill", p.Id.ToString).WaitForExit()
            p.WaitForExit()
        Next
    End Sub

    ''' <summary>
    ''' Like Responder, but the answer runs once the answering tick is over, so that the dialogs it
    ''' opens are answered too (Mono fires no tick of a timer while its handler runs). What it throws
    ''' closes the dialog and is kept in FalloRespuesta.
    ''' </summary>
    Public FalloRespuesta As Exception

    Public Sub ResponderLuego(Of T As Form)(Accion As Action(Of T))
        FalloRespuesta = Nothing
        Responder(Of T)(Sub(f) f.BeginInvoke(New MethodInvoker(
            Sub()
                Try
                    Accion(f)
                Catch ex As Exception
                    FalloRespuesta = ex
                    f.Close()
                End Try
            End Sub)))
    End Sub

    ''' <summary>
    ''' The next file dialog (Mono's own form of SaveFileDialog and OpenFileDialog) gets the path
    ''' typed in its file name box and its Save or Open button pressed; Nothing cancels it.
    ''' </summary>
    Public Sub ResponderArchivo(Ruta As String)
        Responder(Function(f) f.GetType().Name = "DialogForm",
                  Sub(f)
                      If Ruta Is Nothing Then
                          f.CancelButton.PerformClick()
                      Else
                          f.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) And c.DropDownStyle = ComboBoxStyle.DropDown).Text = Ruta
                          f.AcceptButton.PerformClick()
                      End If
                  End Sub)
    End Sub
End Module
