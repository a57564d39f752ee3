' Lets the user pick the serial port for the device, either from a list or by scanning, and saves
' the choice in the current user's registry. On load, the list is filled and the saved port
' preselected. A scan tries each port in turn. Each port is first opened on a background thread
' under a 5-second limit, then sent an STX/ETX-framed command, and its replies are read for half a
' second. The chosen name ends in Nombre and the form closes with OK.
Imports Microsoft.Win32

Public Class FrmScanSerialPorts
    Public Nombre As String = ""
    ''' <summary>
    ''' Written by threadTask and polled by probar; it is the only channel for the worker thread's
    ''' result.
    ''' </summary>
    Dim Comunicado As Boolean = False
    Dim spProbar As System.IO.Ports.SerialPort
    'Esta función lanza un hilo sobre la tarea de hacer la llamada de apertura y espera . Devolvera un f
    'False si no ha conseguido establecer la comunicación en 5 segundos
    Private Function probar(ByVal sp As System.IO.Ports.SerialPort) As Boolean
        spProbar = sp
        Dim t As New Threading.Thread(AddressOf threadTask)
        t.IsBackground = True
        ' Reset before each start so a success from an earlier port cannot carry over.
        Comunicado = False
        t.Start()
        Dim Inicio As DateTime = DateTime.Now
        ' Pumps UI messages while waiting and stops at the first success or after 5000 ms.
        Do While (DateTime.Now.Subtract(Inicio).TotalMilliseconds < 5000) And (Comunicado = False)

            Application.DoEvents()
        Loop
        ' Ends a thread still blocked in Open; after a success the thread has already finished.
        t.Abort()
        Return Comunicado
    End Function
    Private Sub threadTask()
        ' A port that cannot be opened is only not answered.
        Try
            spProbar.Open()
            spProbar.Close()
            ' Set only after both Open and Close succeed, so the port is closed again when probar
            ' returns.
            Comunicado = True
        Catch ex As Exception
        End Try
    End Sub
    Private Function Escanear(ByVal spn As String) As Boolean
        lbComMirado.Text = spn
        Application.DoEvents()
        ' Every port is tried at 19200 baud, no parity, 8 data bits, 1 stop bit.
        Dim sp As New System.IO.Ports.SerialPort(spn, 19200, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One)
        sp.ReadTimeout = 1000
        Try
            If probar(sp) = False Then
                Return False
            End If
            Dim cadresp As String = ""
            sp.Open()
            sp.Write(Chr(2) & "@0040" & Chr(3))
            Dim Inicio As DateTime = DateTime.Now
            ' ReadExisting does not block, so text is collected for the full half second whatever
            ' arrives.
            Do While DateTime.Now.Subtract(Inicio).TotalSeconds < 0.5
                Application.DoEvents()
                cadresp &= sp.ReadExisting()
            Loop
            ' Either marker anywhere in the collected text accepts the port; a reply containing
            ' "@63" is enough.
            If cadresp.Contains("@73FFFF") Or (cadresp.Contains("@63")) Then
                Nombre = spn
                GuardarCfg(Nombre)
                sp.Close()
                ' On success this method itself saves and closes the form; btnScanear_Click then
                ' saves and closes again.
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
                Return True
            Else
                sp.Close()
            End If

        Catch ex As Exception
            sp.Close()
        End Try

        Return False
    End Function
    Private Sub FrmScanSerialPorts_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

    Private Sub FrmScanSerialPorts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each s As String In My.Computer.Ports.SerialPortNames
            cmbComs.Items.Add(s)
        Next
        ' With no ports, SelectedIndex stays -1, which Button1_Click checks.
        If cmbComs.Items.Count = 0 Then
            Exit Sub
        End If
        cmbComs.SelectedIndex = 0
        ' If the saved name matches no listed port, the first port stays selected.
        Dim p As String = GetCfg()
        For i As Integer = 0 To cmbComs.Items.Count - 1
            If cmbComs.Items(i) = p Then
                cmbComs.SelectedIndex = i
                Exit For
            End If
        Next


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If cmbComs.SelectedIndex < 0 Then
            Exit Sub
        End If
        Nombre = cmbComs.Items(cmbComs.SelectedIndex)
        GuardarCfg(Nombre)
        ' On a modal form, setting DialogResult closes it.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub btnScanear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScanear.Click
        lbConectando.Visible = True
        Dim ok As Boolean = False
        ' Ports are tried in enumeration order, and the first that answers wins.
        For Each pp As String In My.Computer.Ports.SerialPortNames
            If Escanear(pp) Then
                ok = True
                Exit For
            End If
        Next
        If ok Then
            GuardarCfg(Nombre)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Else
            ' Also reached when the machine has no serial ports.
            General.Notificar("No se ha podido conectar con ningún puerto")
            lbConectando.Visible = False
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    ''' <summary>
    ''' Stored under HKCU\Lorviro\Lorviro\Port. CreateSubKey also creates missing keys, so reading
    ''' works on first run.
    ''' </summary>
    Private Sub GuardarCfg(ByVal Nombre As String)

        Dim keyCu As RegistryKey = Registry.CurrentUser
        Dim keySR As RegistryKey = keyCu.CreateSubKey("Lorviro")
        Dim keySR2 As RegistryKey = keySR.CreateSubKey("Lorviro")
        Dim keySR3 As RegistryKey = keySR2.CreateSubKey("Port")
        keySR3.SetValue("Port", Nombre)
        keySR3.Close() : keySR2.Close() : keySR.Close()
    End Sub
    ''' <summary>
    ''' Uses CreateSubKey so the key path exists; returns Nothing if no port was ever saved.
    ''' </summary>
    Private Function GetCfg() As String
        Dim keyCu As RegistryKey = Registry.CurrentUser
        Dim keySR As RegistryKey = keyCu.CreateSubKey("Lorviro")
        Dim keySR2 As RegistryKey = keySR.CreateSubKey("Lorviro")
        Dim keySR3 As RegistryKey = keySR2.CreateSubKey("Port")
        Dim Port As String = keySR3.GetValue("Port")
        keySR3.Close() : keySR2.Close() : keySR.Close()
        Return Port

    End Function
End Class
