Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports Newtonsoft.Json

''' <summary>
''' The settings dialog (FrmUsuario) as the program opens it, at the start and from btnUsuario:
''' rider, bike and track edited, checked, applied to the board, saved and loaded as files, kept in
''' the three .cfg files for the next start; the refresh period; the kcal the rider's settings give;
''' the classic board's service tab and the W3 board's heart-rate sensors.
''' </summary>
Public Class UsuarioTest
    Private Fallo As ExceptionDispatchInfo
    Private ReadOnly Avisos As New List(Of String)
    Private ReadOnly Abiertos As New Dictionary(Of Form, Date)
    Private WithEvents Avisador As Timer

    ''' <summary>
    ''' The program begins with no rider, bike or track of its own, as a new process does, and
    ''' every message it shows (FrmNotificar) is taken down and closed. This timer is not the one of
    ''' Ayudas, so it also answers the messages shown while an answer of Ayudas runs.
    ''' </summary>
    Private Sub Empezar()
        General.Usuario = Nothing
        General.Bicicleta = Nothing
        General.Pista = Nothing
        If Avisador Is Nothing Then Avisador = New Timer With {.Interval = 100, .Enabled = True}
    End Sub

    Private Sub Terminar(frm As FrmLibre, Optional Placa As List(Of Process) = Nothing)
        If frm IsNot Nothing Then Cerrar(frm)
        If Placa IsNot Nothing Then Parar(Placa)
        Avisador.Dispose()
    End Sub

    ''' <summary>
    ''' A dialog that no answer expected (an Añadir or a file dialog that a check should have
    ''' stopped) would hang the test: after 3 s it is closed, and its type is taken down as a message.
    ''' </summary>
    Private Sub Avisador_Tick(sender As Object, e As EventArgs) Handles Avisador.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible OrElse Not f.Modal OrElse TypeOf f Is FrmUsuario Then Continue For
            If TypeOf f Is FrmNotificar Then
                Avisos.Add(CType(f, FrmNotificar).lbPregunta.Text)
                CType(f, FrmNotificar).btnSi.PerformClick()
            ElseIf Not Abiertos.ContainsKey(f) Then
                Abiertos(f) = Now
            ElseIf Now.Subtract(Abiertos(f)).TotalSeconds > 3 Then
                Avisos.Add(f.GetType().Name)
                f.Close()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clicks the button and gives the messages that the click showed, "" for none.
    ''' </summary>
    Private Function Aviso(Boton As Button) As String
        Avisos.Clear()
        Boton.PerformClick()
        Return String.Join(" | ", Avisos)
    End Function

    ''' <summary>
    ''' Clicks an Añadir button and types the number into the FrmMeterNumero that it opens.
    ''' </summary>
    Private Function Numero(Boton As Button, Valor As String) As String
        Responder(Of FrmMeterNumero)(Sub(n)
                                         n.txValor.Text = Valor
                                         n.btnAceptar.PerformClick()
                                     End Sub)
        Return Aviso(Boton)
    End Function

    ''' <summary>
    ''' The answer for the settings dialog: the steps run from a timer of their own in the
    ''' dialog's message loop, not inside the tick of Ayudas, so that the dialogs they open get
    ''' their answers too. (BeginInvoke would not do: its delegate runs in a copied context, where
    ''' the default instance FrmLibre that FrmUsuario's OK names is another form.) The steps close
    ''' the dialog; a failure closes it and is raised again by Comprobar.
    ''' </summary>
    Private Function Pasos(Acciones As Action(Of FrmUsuario)) As Action(Of FrmUsuario)
        Return Sub(f)
                   Dim t As New Timer With {.Interval = 1}
                   AddHandler t.Tick, Sub()
                                          ' On the classic board Load pumps messages for 100 ms
                                          ' before it shows the factors: the steps wait for it.
                                          If General.TipoPlaca = PLACA_CLASICA AndAlso f.lbFactorLow.Text = "--" Then Exit Sub
                                          t.Dispose()
                                          Try
                                              Acciones(f)
                                          Catch ex As Exception
                                              Fallo = ExceptionDispatchInfo.Capture(ex)
                                              f.Close()
                                          End Try
                                      End Sub
                   t.Start()
               End Sub
    End Function

    Private Sub Comprobar()
        If Fallo IsNot Nothing Then Fallo.Throw()
    End Sub

    ''' <summary>
    ''' Opens the settings dialog from the main window's button and runs the steps in it.
    ''' </summary>
    Private Sub Ajustes(frm As FrmLibre, Acciones As Action(Of FrmUsuario))
        Responder(Of FrmUsuario)(Pasos(Acciones))
        frm.btnUsuario.PerformClick()
        Comprobar()
    End Sub

    ''' <summary>
    ''' Starts the program's own main window, the default instance that My.Application shows
    ''' (FrmUsuario's OK sets the refresh period on it).
    ''' </summary>
    Private Function ArrancarPrincipal(Acciones As Action(Of FrmUsuario)) As FrmLibre
        Responder(Of FrmUsuario)(Pasos(Acciones))
        Dim frm As FrmLibre = My.Forms.FrmLibre
        frm.Show()
        Assert.True(Esperar(Function() frm.IsDisposed OrElse frm.TRefresco.Enabled), "the start did not end")
        Comprobar()
        Return frm
    End Function

    Private Sub ElegirPuerto(Usb As Integer)
        Responder(Of FrmScanSerialPorts)(Sub(f)
                                             f.cmbComs.SelectedItem = "/dev/ttyUSB" & Usb
                                             f.Button1.PerformClick()
                                         End Sub)
    End Sub

    Private Function Lista(l As ListBox) As String
        Return String.Join(",", l.Items.Cast(Of Object))
    End Function

    ''' <summary>
    ''' The driver's own copy of what it was given (CardCommClassic, and so the demo board, keeps
    ''' the rider, bike and track it computes with in protected fields).
    ''' </summary>
    Private Function Driver(Of T)(Nombre As String) As T
        Return CType(GetType(CardCommClassic).GetField(Nombre, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(General.Placa), T)
    End Function

    Private Function Leer(Of T)(Fichero As String) As T
        Return JsonConvert.DeserializeObject(Of T)(File.ReadAllText(Fichero))
    End Function

    ''' <summary>
    ''' Job 7 at the start, against the W3 board: the rider and bike edited in the dialog and
    ''' applied reach the board, which reports them back; the refresh period goes to the registry
    ''' and the main window; the three .cfg files are written, and the next start in the same folder
    ''' (a new program with nothing in memory, here on the demo board) shows them in the dialog.
    ''' </summary>
    <Fact>
    Public Sub AjustesDelArranqueLleganALaPlacaYAlSiguienteArranque()
        Empezar()
        Dim carpeta As String = Ayudas.Carpeta(PLACA_W3)
        Dim placa As List(Of Process) = ArrancarPlaca(PLACA_W3, 80, 120, 10)
        Dim frm As FrmLibre = Nothing
        Dim refresco As Object = My.Computer.Registry.CurrentUser.GetValue("tRefresco")
        Try
            ElegirPuerto(10)
            frm = ArrancarPrincipal(
                Sub(f)
                    f.txNombre.Text = "Ana" : f.txPeso.Text = "77" : f.txAltura.Text = "182"
                    Assert.Equal("", Aviso(f.btnAplicarUsuario))
                    f.TabControl1.SelectedTab = f.TbBicicleta
                    Assert.Equal("39,53", Lista(f.ListaPlatos))
                    f.ListaPlatos.SelectedIndex = 0
                    Assert.Equal("", Aviso(f.PlatoBorrar))
                    Assert.Equal("", Numero(f.PlatoAñadir, "34"))
                    f.cmbDiametro.SelectedIndex = 4 : f.txPesoBici.Text = "9"
                    Assert.Equal("", Aviso(f.btnAplicarBicicleta))
                    f.TabControl1.SelectedTab = f.TbPista
                    f.txTemperatura.Text = "15"
                    Assert.Equal("", Aviso(f.btnAplicarPista))
                    f.TabControl1.SelectedTab = f.TbCalibracion
                    f.cmbRefresco.SelectedIndex = 2
                    f.btnOK.PerformClick()
                End Sub)
            Dim w3 As CardCommW3 = General.Placa
            ' 29" is 736.6 mm, sent as a whole number.
            Assert.True(Esperar(Function() w3.UsuPeso = 77 And w3.BicicletaPeso = 9 And w3.BicicletaDiametro = 737 And
                                    w3.BicicletaPlato(0) = 34 And w3.BicicletaPlato(1) = 53 And w3.BicicletaPlato(2) = 0, 10),
                        "the board reports " & w3.UsuPeso & " kg, bike " & w3.BicicletaPeso & " kg, " & w3.BicicletaDiametro & " mm, " & w3.BicicletaPlato(0) & "/" & w3.BicicletaPlato(1))
            Assert.Equal(400, frm.TRefresco.Interval)
            Assert.Equal("400", "" & My.Computer.Registry.CurrentUser.GetValue("tRefresco"))
            Dim u As CUsuario = Leer(Of CUsuario)("UserDefault.cfg")
            Assert.Equal({"Ana", "77", "182"}, {u.Nombre, u.Peso.ToString, u.Altura.ToString})
            Dim b As CBicicleta = Leer(Of CBicicleta)("BiciDefault.cfg")
            Assert.Equal({"34,53", "4", "9"}, {String.Join(",", b.Platos), b.Diametro.ToString, b.PesoBici.ToString})
            Assert.Equal(15, Leer(Of CPista)("PistaDefault.cfg").Temperatura)
            Cerrar(frm)
            Parar(placa) : placa = Nothing

            ' The next start: a new program, the same folder, no board this time.
            Empezar()
            File.WriteAllText(Path.Combine(carpeta, "config.txt"), PLACA_PWM & vbLf & "127.0.0.1" & vbLf)
            Responder(Of FrmScanSerialPorts)(Sub(f) f.Close())
            Responder(Of FrmReintentar)(Sub(f) f.DialogResult = DialogResult.Ignore)
            Dim vistos As String() = Nothing
            frm = ArrancarPrincipal(
                Sub(f)
                    vistos = {f.txNombre.Text, f.txPeso.Text, f.txAltura.Text, Lista(f.ListaPlatos), f.cmbDiametro.SelectedIndex.ToString,
                              f.txPesoBici.Text, f.txTemperatura.Text, f.cmbRefresco.SelectedIndex.ToString}
                    f.Close()
                End Sub)
            Assert.Equal({"Ana", "77", "182", "34,53", "4", "9", "15", "2"}, vistos)
            Assert.Equal(400, frm.TRefresco.Interval)
            Assert.Equal(77, Driver(Of KUsuario)("Usuario").Peso)
        Finally
            Terminar(frm, placa)
            ' The other tests keep the refresh period they had.
            If refresco Is Nothing Then
                My.Computer.Registry.CurrentUser.DeleteValue("tRefresco", False)
            Else
                My.Computer.Registry.CurrentUser.SetValue("tRefresco", refresco)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Job 7 from btnUsuario on the demo board: rider, bike and track each saved as a file through
    ''' the file dialog, changed, loaded back, and applied: the board's driver takes them in its own
    ''' units, the live view shows the new chainring, and closing the dialog writes the .cfg files.
    ''' </summary>
    <Fact>
    Public Sub AjustesConSusFicherosYAplicarDesdeElBoton()
        Empezar()
        Dim frm As FrmLibre = ArrancarDemo(80, 120)
        Try
            Dim d As String = Environment.CurrentDirectory
            Ajustes(frm,
                Sub(f)
                    f.txNombre.Text = "Eva" : f.txPeso.Text = "61" : f.txAltura.Text = "165" : f.cmbSexo.SelectedIndex = 1
                    ResponderArchivo(Path.Combine(d, "eva.crdus"))
                    Assert.Equal("", Aviso(f.btnGuardarUsuario))
                    Assert.Equal("F", Leer(Of CUsuario)(Path.Combine(d, "eva.crdus")).Sexo)
                    f.txNombre.Text = "Otro" : f.txPeso.Text = "99" : f.cmbSexo.SelectedIndex = 0
                    Assert.Equal("", Aviso(f.btnAplicarUsuario))
                    Assert.Equal(99.0, Driver(Of KUsuario)("Usuario").Peso)
                    ResponderArchivo(Path.Combine(d, "eva.crdus"))
                    Assert.Equal("", Aviso(f.btnCargarUsuario))
                    Assert.Equal({"Eva", "61", "165", "1"}, {f.txNombre.Text, f.txPeso.Text, f.txAltura.Text, f.cmbSexo.SelectedIndex.ToString})
                    Assert.Equal("", Aviso(f.btnAplicarUsuario))

                    f.TabControl1.SelectedTab = f.TbBicicleta
                    f.txNombreBici.Text = "Pista" : f.cmbDiametro.SelectedIndex = 1 : f.txPesoBici.Text = "8"
                    Assert.Equal("", Numero(f.PlatoAñadir, "30"))
                    ResponderArchivo(Path.Combine(d, "pista.crdbi"))
                    Assert.Equal("", Aviso(f.btnGuardarBicicleta))
                    f.ListaPlatos.SelectedIndex = 0
                    Assert.Equal("", Aviso(f.PlatoBorrar))
                    f.cmbDiametro.SelectedIndex = 3 : f.txPesoBici.Text = "12"
                    ResponderArchivo(Path.Combine(d, "pista.crdbi"))
                    Assert.Equal("", Aviso(f.btnCargarBicicleta))
                    Assert.Equal({"30,39,53", "1", "8"}, {Lista(f.ListaPlatos), f.cmbDiametro.SelectedIndex.ToString, f.txPesoBici.Text})
                    Assert.Equal("", Aviso(f.btnAplicarBicicleta))

                    f.TabControl1.SelectedTab = f.TbPista
                    f.txNombrePista.Text = "Velodromo" : f.txPresionAtm.Text = "1000" : f.txTemperatura.Text = "20"
                    f.txFactorPista.Text = (1.5).ToString("0.0") : f.txVelAire.Text = "5" : f.txFactorPid.Text = "8"
                    ResponderArchivo(Path.Combine(d, "velodromo.crdpi"))
                    Assert.Equal("", Aviso(f.btnGuardarPista))
                    f.txTemperatura.Text = "30" : f.txFactorPid.Text = "12"
                    Assert.Equal("", Aviso(f.btnAplicarPista))
                    ResponderArchivo(Path.Combine(d, "velodromo.crdpi"))
                    Assert.Equal("", Aviso(f.btnCargarPista))
                    Assert.Equal({"20", "8"}, {f.txTemperatura.Text, f.txFactorPid.Text})
                    Assert.Equal("", Aviso(f.btnAplicarPista))
                    f.btnOK.PerformClick()
                End Sub)
            Assert.Equal(0, Pendientes())
            Dim usu As KUsuario = Driver(Of KUsuario)("Usuario")
            Assert.Equal({61.0, 165.0}, {usu.Peso, usu.Altura})
            Dim bici As KBicicleta = Driver(Of KBicicleta)("Bicicleta")
            ' 26" is 660.4 mm, sent as a whole number.
            Assert.Equal({"30,39,53", "8", "660"}, {String.Join(",", bici.platos), bici.peso.ToString, bici.diametro.ToString})
            ' Millibars to mmHg, °C to kelvin, the track factor times 100.
            Dim pista As KPista = Driver(Of KPista)("Pista")
            Assert.Equal({750.0, 293.0, 150.0, 5.0, 8.0}, {pista.presion, pista.temperatura, pista.coefPista, pista.velAire, pista.factorPID})
            Assert.True(Esperar(Function() frm.lbPlatoPinon.Text.StartsWith("30 x"), 5), frm.lbPlatoPinon.Text)
            Assert.Equal(61, Leer(Of CUsuario)("UserDefault.cfg").Peso)
            Assert.Equal("30,39,53", String.Join(",", Leer(Of CBicicleta)("BiciDefault.cfg").Platos))
            Assert.Equal(8, Leer(Of CPista)("PistaDefault.cfg").factorPid)
        Finally
            Terminar(frm)
        End Try
    End Sub

    ''' <summary>
    ''' The gear rules: chainrings of 22 to 60 teeth and at most 3, sprockets of 11 to 42 and at
    ''' most 11, no duplicates, a number typed that is not one, and a bike without chainrings that
    ''' can be neither applied nor saved; the board keeps its bike until a good one is applied, and
    ''' the program keeps it when the chainrings are deleted after it and the dialog is closed.
    ''' </summary>
    <Fact>
    Public Sub PlatosYPiñonesSeComprueban()
        Empezar()
        Dim frm As FrmLibre = ArrancarDemo(80, 120)
        Try
            Ajustes(frm,
                Sub(f)
                    f.TabControl1.SelectedTab = f.TbBicicleta
                    Dim abierto As Boolean
                    Responder(Of FrmMeterNumero)(Sub(n)
                                                     n.txValor.Text = "x"
                                                     n.btnAceptar.PerformClick()
                                                     abierto = n.Visible
                                                     n.btnCancelar.PerformClick()
                                                 End Sub)
                    Assert.Equal("Error en los datos", Aviso(f.PlatoAñadir))
                    Assert.True(abierto)
                    Assert.Equal("Plato incorrecto", Numero(f.PlatoAñadir, "21"))
                    Assert.Equal("Plato incorrecto", Numero(f.PlatoAñadir, "61"))
                    Assert.Equal("Error, el plato ya existe", Numero(f.PlatoAñadir, "53"))
                    Assert.Equal("", Numero(f.PlatoAñadir, "22"))
                    Assert.Equal("El numero maximo de platos es 3", Aviso(f.PlatoAñadir))
                    f.ListaPlatos.SelectedIndex = 0
                    Assert.Equal("", Aviso(f.PlatoBorrar))
                    Assert.Equal("", Numero(f.PlatoAñadir, "60"))
                    Assert.Equal("39,53,60", Lista(f.ListaPlatos))

                    Assert.Equal("El numero maximo de piñones es 11", Aviso(f.PiñonAñadir))
                    f.ListaPiñones.SelectedIndex = 0
                    Assert.Equal("", Aviso(f.PiñonBorrar))
                    Assert.Equal("Piñon incorrecto", Numero(f.PiñonAñadir, "10"))
                    Assert.Equal("Piñon incorrecto", Numero(f.PiñonAñadir, "43"))
                    Assert.Equal("Error, el piñon ya existe", Numero(f.PiñonAñadir, "12"))
                    Assert.Equal("", Numero(f.PiñonAñadir, "42"))
                    f.ListaPiñones.SelectedIndex = 0
                    Assert.Equal("", Aviso(f.PiñonBorrar))
                    Assert.Equal("", Numero(f.PiñonAñadir, "11"))
                    Assert.Equal("11,13,14,15,17,19,20,21,23,25,42", Lista(f.ListaPiñones))

                    For i As Integer = 1 To 3
                        Assert.Equal("", Aviso(f.PlatoBorrar))
                    Next
                    Assert.Equal("No hay ningún plato seleccionado", Aviso(f.PlatoBorrar))
                    Assert.Equal("Al menos has de indicar un plato y un piñon", Aviso(f.btnAplicarBicicleta))
                    Assert.Equal("Al menos has de indicar un plato y un piñon", Aviso(f.btnGuardarBicicleta))
                    Assert.Equal("39,53", String.Join(",", Driver(Of KBicicleta)("Bicicleta").platos))

                    Assert.Equal("", Numero(f.PlatoAñadir, "36"))
                    Assert.Equal("", Aviso(f.btnAplicarBicicleta))
                    Assert.Equal("", Aviso(f.PlatoBorrar))
                    f.Close()
                End Sub)
            Assert.Equal(0, Pendientes())
            Dim bici As KBicicleta = Driver(Of KBicicleta)("Bicicleta")
            Assert.Equal("36", String.Join(",", bici.platos))
            Assert.Equal("36", String.Join(",", Leer(Of CBicicleta)("BiciDefault.cfg").Platos))
            Assert.Equal("11,13,14,15,17,19,20,21,23,25,42", String.Join(",", bici.piñones))
        Finally
            Terminar(frm)
        End Try
    End Sub

    ''' <summary>
    ''' The fields: an empty or non-numeric rider, bike or track field, and each track range (just
    ''' outside gives its message, the board and the program keep the track they had, also after a
    ''' track was applied; both limits are taken and reach the board).
    ''' </summary>
    <Fact>
    Public Sub CamposVaciosNoNumericosYFueraDeRango()
        Empezar()
        Dim frm As FrmLibre = ArrancarDemo(80, 120)
        Try
            Dim pistaAntes As KPista = Driver(Of KPista)("Pista")
            Dim inicial As String = "" & pistaAntes.presion & " " & pistaAntes.temperatura
            Ajustes(frm,
                Sub(f)
                    f.txPeso.Text = ""
                    Assert.Equal("Error en los datos", Aviso(f.btnAplicarUsuario))
                    f.txPeso.Text = "7O"
                    Assert.Equal("Error en los datos", Aviso(f.btnAplicarUsuario))
                    f.txPeso.Text = "70" : f.txEdad.Text = "abc"
                    Assert.Equal("Error en los datos", Aviso(f.btnGuardarUsuario))
                    Assert.Equal(68, General.Usuario.Peso)
                    Assert.Equal(68.0, Driver(Of KUsuario)("Usuario").Peso)

                    f.TabControl1.SelectedTab = f.TbBicicleta
                    f.txPesoBici.Text = ""
                    Assert.Equal("Error en los datos", Aviso(f.btnAplicarBicicleta))
                    Assert.Equal(7, General.Bicicleta.PesoBici)

                    f.TabControl1.SelectedTab = f.TbPista
                    Dim casos As New List(Of Tuple(Of TextBox, String, String)) From {
                        Tuple.Create(f.txTemperatura, "", "Error en los datos"),
                        Tuple.Create(f.txFactorPid, "10,5", "Error en los datos"),
                        Tuple.Create(f.txTemperatura, "51", "Temperatura entre -10ºC y 50ºC"),
                        Tuple.Create(f.txTemperatura, "-11", "Temperatura entre -10ºC y 50ºC"),
                        Tuple.Create(f.txPresionAtm, "849", "Presion atmosferica entre 850 mb y 1100 mb"),
                        Tuple.Create(f.txPresionAtm, "1101", "Presion atmosferica entre 850 mb y 1100 mb"),
                        Tuple.Create(f.txVelAire, "51", "Velocidad aire entre -50 Kmh y 50 Khm"),
                        Tuple.Create(f.txVelAire, "-51", "Velocidad aire entre -50 Kmh y 50 Khm"),
                        Tuple.Create(f.txFactorPista, (3.1).ToString("0.0"), "Factor pista entre 0 y 3"),
                        Tuple.Create(f.txFactorPista, (-0.1).ToString("0.0"), "Factor pista entre 0 y 3"),
                        Tuple.Create(f.txFactorPid, "3", "Factor inercia entre 4 y 20"),
                        Tuple.Create(f.txFactorPid, "21", "Factor inercia entre 4 y 20")}
                    For Each c In casos
                        Dim antes As String = c.Item1.Text
                        c.Item1.Text = c.Item2
                        Assert.Equal(c.Item3, Aviso(f.btnAplicarPista))
                        c.Item1.Text = antes
                    Next
                    Assert.Equal(25, General.Pista.Temperatura)
                    Dim p As KPista = Driver(Of KPista)("Pista")
                    Assert.Equal(inicial, "" & p.presion & " " & p.temperatura)

                    f.txTemperatura.Text = "-10" : f.txPresionAtm.Text = "850" : f.txVelAire.Text = "-50"
                    f.txFactorPista.Text = (0.0).ToString("0.0") : f.txFactorPid.Text = "4"
                    Assert.Equal("", Aviso(f.btnAplicarPista))
                    p = Driver(Of KPista)("Pista")
                    Assert.Equal({638.0, 263.0, 0.0, -50.0, 4.0}, {p.presion, p.temperatura, p.coefPista, p.velAire, p.factorPID})
                    f.txTemperatura.Text = "50" : f.txPresionAtm.Text = "1100" : f.txVelAire.Text = "50"
                    f.txFactorPista.Text = (3.0).ToString("0.0") : f.txFactorPid.Text = "20"
                    Assert.Equal("", Aviso(f.btnAplicarPista))
                    p = Driver(Of KPista)("Pista")
                    Assert.Equal({825.0, 323.0, 300.0, 50.0, 20.0}, {p.presion, p.temperatura, p.coefPista, p.velAire, p.factorPID})
                    f.txTemperatura.Text = "51"
                    Assert.Equal("Temperatura entre -10ºC y 50ºC", Aviso(f.btnAplicarPista))
                    Assert.Equal(50, General.Pista.Temperatura)
                    f.Close()
                End Sub)
        Finally
            Terminar(frm)
        End Try
    End Sub

    ''' <summary>
    ''' In a free ride the lap's kcal, in the laps grid, and lbKCal grow with the power
    ''' that the rider holds: a lap at 100 W, then one at 600 W.
    ''' </summary>
    <Fact>
    Public Sub KcalDeLaVueltaCrecenConLaPotencia()
        Empezar()
        Dim frm As FrmLibre = ArrancarDemo(80, 120)
        Try
            ' The start sets 25 W; the target goes up by its step at each click.
            Assert.True(Esperar(Function() frm.CPotencia.Valor = 25, 5))
            Dim potencia = Sub(w As Integer)
                               For i As Integer = 1 To (w - frm.CPotencia.Valor) \ frm.CPotencia.Incremento
                                   frm.CPotencia.btnConsignaMas.PerformClick()
                               Next
                               Assert.True(Esperar(Function() frm.CtPotencia.Valor = w.ToString, 5), frm.CtPotencia.Valor)
                           End Sub
            Dim kcal = Function(fila As Integer) CInt(frm.GLaps.Rows(fila).Cells("KCal").Value)
            Dim segundos = Sub(s As Double)
                               Dim t0 As Date = Now
                               Esperar(Function() Now.Subtract(t0).TotalSeconds > s)
                           End Sub
            potencia(100)
            Dim kcalHora100 As Double = Val(frm.lbKCal.Text)
            frm.btnIniciar.PerformClick()
            segundos(3.5)
            frm.btnLap.PerformClick()
            potencia(600)
            Dim kcalHora600 As Double = Val(frm.lbKCal.Text)
            segundos(3.5)
            Assert.Equal(2, frm.GLaps.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
            ' At 600 W a rider spends about 2070 kcal an hour, some 2 kcal in 3.5 s; at 100 W a sixth.
            Assert.InRange(kcal(1), 1, 3)
            Assert.True(kcal(1) > kcal(0), kcal(0) & " kcal at 100 W, " & kcal(1) & " at 600 W")
            Assert.InRange(kcalHora600 / kcalHora100, 5.9, 6.1)
        Finally
            Terminar(frm)
        End Try
    End Sub

    ''' <summary>
    ''' Job 8 on the classic board (a wrong product key, so the five-minute demo mode): the
    ''' calibration factors up and down reach the board, which reports them back; the service
    ''' group, with the huge factor, the serial number and the version, stays hidden until the
    ''' service password is typed, then its writes reach the board and the main window shows them.
    ''' </summary>
    <Fact>
    Public Sub ServicioDeLaPlacaClasica()
        Empezar()
        Ayudas.Carpeta(PLACA_CLASICA)
        Dim placa As List(Of Process) = ArrancarPlaca(PLACA_CLASICA, 80, 120, 11)
        Dim frm As FrmLibre = Nothing
        Try
            ElegirPuerto(11)
            ' Another test's wrong key less than a minute ago would close the program at once.
            My.Computer.Registry.CurrentUser.DeleteValue("li", False)
            Responder(Function(f) f.Text = "Clave",
                      Sub(f)
                          f.Controls.OfType(Of TextBox).First.Text = "no es una clave"
                          f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                      End Sub)
            frm = Arrancar()
            Assert.Contains("ERROR EN LA CLAVE", String.Join(" ", Avisos))
            Dim clasica As CardCommClassic = General.Placa
            ' The stand-in starts with factors 80, 120 and 100, version 10 and serial 1234.
            Assert.True(Esperar(Function() clasica.FactorLow = 80 And clasica.Serial = "1234", 5))
            Ajustes(frm,
                Sub(f)
                    ' A wrong password: the service group stays hidden and its buttons do nothing.
                    f.TabControl1.SelectedTab = f.TbConfig
                    f.txPassword.Text = "servicio"
                    Assert.False(f.GData.Visible)
                    f.txSerial.Text = "9999"
                    f.btnSerialOK.PerformClick()
                    f.btnUpFactor.PerformClick()

                    f.TabControl1.SelectedTab = f.TbCalibracion
                    Assert.Equal({"20%", "-20%"}, {f.lbFactorLow.Text, f.lbFactorHigh.Text})
                    ' The labels show 100 minus the factor, so "+" lowers the board's factor.
                    f.btnUpLow.PerformClick()
                    Assert.True(Esperar(Function() clasica.FactorLow = 79, 5), "low factor " & clasica.FactorLow)
                    f.btnUpHigh.PerformClick()
                    Assert.Equal("21%", f.lbFactorLow.Text)
                    Assert.True(Esperar(Function() clasica.FactorHigh = 119, 5), "high factor " & clasica.FactorHigh)
                    f.btnDownLow.PerformClick()
                    Assert.Equal("-19%", f.lbFactorHigh.Text)
                    Assert.True(Esperar(Function() clasica.FactorLow = 80, 5), "low factor " & clasica.FactorLow)
                    f.btnDownHigh.PerformClick()
                    Assert.True(Esperar(Function() clasica.FactorHigh = 120, 5), "high factor " & clasica.FactorHigh)

                    ' The board has polled a few times since the service writes were tried.
                    Assert.Equal({"1234", "10", "100"}, {clasica.Serial, clasica.Version, clasica.FactorHuge.ToString})
                    f.TabControl1.SelectedTab = f.TbConfig
                    f.txPassword.Text = "SERVICE_PASSWORD"
                    Assert.True(f.GData.Visible)
                    f.btnUpFactor.PerformClick()
                    Assert.True(Esperar(Function() clasica.FactorHuge = 101, 5), "huge factor " & clasica.FactorHuge)
                    f.btnDownFactor.PerformClick()
                    Assert.True(Esperar(Function() clasica.FactorHuge = 100, 5), "huge factor " & clasica.FactorHuge)
                    f.txSerial.Text = "4321"
                    f.btnSerialOK.PerformClick()
                    f.txVersion.Text = "12"
                    f.btnVersionOK.PerformClick()
                    Assert.True(Esperar(Function() clasica.Serial = "4321" And clasica.Version = "12", 5), clasica.Serial & " " & clasica.Version)
                    f.Close()
                End Sub)
            Assert.Equal("V: 12 - SN: 4321", frm.lbSerial.Text)
        Finally
            Terminar(frm, placa)
        End Try
    End Sub

    ''' <summary>
    ''' Job 8 on the W3 board: Scan asks the board for its heart-rate sensors and lists them, the
    ''' dialog shows the heart rate, and the sensor chosen is the one the board listens to (the
    ''' stand-in has one strap, channel 0; any other channel would give no heart rate).
    ''' </summary>
    <Fact>
    Public Sub SensoresDeCardioDeLaPlacaW3()
        Empezar()
        Ayudas.Carpeta(PLACA_W3)
        Dim placa As List(Of Process) = ArrancarPlaca(PLACA_W3, 80, 137, 10)
        Dim frm As FrmLibre = Nothing
        Try
            ElegirPuerto(10)
            frm = Arrancar()
            Ajustes(frm,
                Sub(f)
                    f.TabControl1.SelectedTab = f.TabCardio
                    Assert.Equal(0, f.lstCardio.Items.Count)
                    f.btnScanCardio.PerformClick()
                    Assert.True(Esperar(Function() Lista(f.lstCardio) = "Banda 1", 5), Lista(f.lstCardio))
                    Assert.True(Esperar(Function() f.txCardio.Text = "137", 5), f.txCardio.Text)
                    f.lstCardio.SelectedIndex = 0
                    f.Button1.PerformClick()
                    Dim t0 As Date = Now
                    Esperar(Function() Now.Subtract(t0).TotalSeconds > 1)
                    Assert.Equal("137", f.txCardio.Text)
                    f.Close()
                End Sub)
            Assert.Equal("137", frm.CtHeartRate.Valor)
        Finally
            Terminar(frm, placa)
        End Try
    End Sub
End Class
