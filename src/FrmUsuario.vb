' Edits the rider, bike and track settings in a dialog, working on three private copies
' (UsuarioTmp, BicicletaTmp, PistaTmp) that the Load handler fills from the globals in General.
' Each section's Aplicar button parses the text fields into its copy, checks them, and hands a
' JSON round-tripped copy to General and its settings to General.Placa. The call on General.Placa
' depends on General.TipoPlaca. Cargar and Guardar move the same copies to and from JSON files.
' Calibration and heart-rate sensor handlers cast General.Placa to the classic or W3 board class
' after checking TipoPlaca, and OK stores the chosen refresh interval.
Imports System.IO
Imports Newtonsoft.Json

Public Class FrmUsuario

    ''' <summary>
    ''' Working copies that the form edits. The globals in General change only when an Aplicar
    ''' handler assigns a fresh copy, so cancelling the dialog leaves them as they were.
    ''' </summary>
    Private UsuarioTmp As New CUsuario
    Private BicicletaTmp As New CBicicleta
    Private PistaTmp As New CPista
    ''' <summary>
    ''' Count of sensor names shown in lstCardio at the last Timer1 tick. It starts at 0, so an
    ''' empty name list never clears or refills the box.
    ''' </summary>
    Private NumHearts As Integer = 0

    ''' <summary>
    ''' Parses the rider fields into UsuarioTmp and the bike weight and diameter straight into
    ''' General.Bicicleta. The gear lists it checks are the global ones, not BicicletaTmp's. Fields
    ''' assigned before a failing conversion keep their new values.
    ''' </summary>
    Private Function ObtenerDatos() As Boolean

        ' Or evaluates both counts, so a Nothing list here throws instead of being caught below.
        If General.Bicicleta.Platos.Count = 0 Or General.Bicicleta.Pinones.Count = 0 Then
            General.Notificar("Al menos has de indicar un plato y un piñon")
            Return False
        End If

        Try
            UsuarioTmp.Hrmax = Convert.ToInt32(txHrmax.Text)
            UsuarioTmp.Ftp = Convert.ToInt32(txFtp.Text)

            UsuarioTmp.Nombre = txNombre.Text
            UsuarioTmp.Peso = Convert.ToInt32(txPeso.Text)
            UsuarioTmp.Altura = Convert.ToInt32(txAltura.Text)
            UsuarioTmp.Edad = Convert.ToInt32(txEdad.Text)
            UsuarioTmp.Sexo = IIf(cmbSexo.SelectedIndex = 0, "M", "F")

            General.Bicicleta.Diametro = cmbDiametro.SelectedIndex
            General.Bicicleta.PesoBici = Convert.ToInt32(txPesoBici.Text)


        Catch ex As Exception
            General.Notificar("Error en los datos")
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Copies the rider fields into UsuarioTmp. Convert.ToInt32 throws on empty or non-numeric
    ''' text, which gives the notice and False. Any field assigned before the failing one stays
    ''' changed in UsuarioTmp: with Ftp left blank, Hrmax is already updated.
    ''' </summary>
    Private Function ObtenerDatosUsuario() As Boolean


        Try
            UsuarioTmp.Hrmax = Convert.ToInt32(txHrmax.Text)
            UsuarioTmp.Ftp = Convert.ToInt32(txFtp.Text)

            UsuarioTmp.Nombre = txNombre.Text
            UsuarioTmp.Peso = Convert.ToInt32(txPeso.Text)
            UsuarioTmp.Altura = Convert.ToInt32(txAltura.Text)
            UsuarioTmp.Edad = Convert.ToInt32(txEdad.Text)
            ' Index 0 maps to "M"; any other index, including -1 with nothing selected, maps to
            ' "F".
            UsuarioTmp.Sexo = IIf(cmbSexo.SelectedIndex = 0, "M", "F")

        Catch ex As Exception
            General.Notificar("Error en los datos")
            Return False
        End Try

        Return True

    End Function
    ''' <summary>
    ''' Checks that the working bike has at least one chainring and one sprocket before parsing
    ''' name, diameter and weight. The diameter is kept as the combo index, not as a measured size.
    ''' </summary>
    Private Function ObtenerDatosBicicleta() As Boolean

        If BicicletaTmp.Platos.Count = 0 Or BicicletaTmp.Pinones.Count = 0 Then
            General.Notificar("Al menos has de indicar un plato y un piñon")
            Return False
        End If


        Try

            BicicletaTmp.Nombre = txNombreBici.Text
            BicicletaTmp.Diametro = cmbDiametro.SelectedIndex
            BicicletaTmp.PesoBici = Convert.ToInt32(txPesoBici.Text)

        Catch ex As Exception
            General.Notificar("Error en los datos")
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Parses the track fields and then checks each against its range. A value outside its range
    ''' returns False, but every parsed value is already stored in PistaTmp. FactorPista is read as
    ''' a Double with the current culture's decimal separator; the others must be whole numbers.
    ''' </summary>
    Private Function ObtenerDatosPista() As Boolean

        Try
            PistaTmp.Nombre = txNombrePista.Text
            PistaTmp.Presion = Convert.ToInt32(txPresionAtm.Text)
            PistaTmp.Temperatura = Convert.ToInt32(txTemperatura.Text)
            PistaTmp.FactorPista = Convert.ToDouble(txFactorPista.Text)
            PistaTmp.VelAire = Convert.ToInt32(txVelAire.Text)
            PistaTmp.factorPid = Convert.ToInt32(txFactorPid.Text)


            If PistaTmp.Temperatura > 50 Or PistaTmp.Temperatura < -10 Then
                General.Notificar("Temperatura entre -10ºC y 50ºC")
                Return False
            End If
            If PistaTmp.Presion < 850 Or PistaTmp.Presion > 1100 Then
                General.Notificar("Presion atmosferica entre 850 mb y 1100 mb")
                Return False
            End If
            If PistaTmp.VelAire < -50 Or PistaTmp.VelAire > 50 Then
                General.Notificar("Velocidad aire entre -50 Kmh y 50 Khm")
                Return False
            End If
            If PistaTmp.FactorPista < 0 Or PistaTmp.FactorPista > 3 Then
                General.Notificar("Factor pista entre 0 y 3")
                Return False
            End If
            ' factorPid is the value the message calls the inertia factor.
            If PistaTmp.factorPid < 4 Or PistaTmp.factorPid > 20 Then
                General.Notificar("Factor inercia entre 4 y 20")
                Return False
            End If
        Catch ex As Exception
            General.Notificar("Error en los datos")
            Return False
        End Try

        Return True

    End Function
    ''' <summary>
    ''' Saves the display refresh interval and closes the dialog with OK. The user, bike and track
    ''' settings are not applied here; only their Aplicar buttons do that.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        ' Combo indexes 0 to 3 give 200, 300, 400 and 500 ms. With nothing selected (-1), the 100
        ' default is kept.
        Dim mtimer As Integer = 100
        Select Case cmbRefresco.SelectedIndex
            Case 0
                mtimer = 200
            Case 1
                mtimer = 300
            Case 2
                mtimer = 400
            Case 3
                mtimer = 500
        End Select
        ' Stored under the current user's registry key, where FrmUsuario_Load reads it back next
        ' time.
        My.Computer.Registry.CurrentUser.SetValue("tRefresco", mtimer)
        FrmLibre.TRefresco.Interval = mtimer

        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    ''' <summary>
    ''' Refills both list boxes from BicicletaTmp in list order, so a list box index equals the
    ''' index in the matching list. The Borrar handlers rely on that. It selects the first item when
    ''' there is one.
    ''' </summary>
    Private Sub RefrescarPlatos()

        ListaPlatos.Items.Clear()
        For Each i As Integer In BicicletaTmp.Platos
            ListaPlatos.Items.Add(i)
        Next
        If ListaPlatos.Items.Count > 0 Then ListaPlatos.SelectedIndex = 0


        ListaPiñones.Items.Clear()
        For Each i As Integer In BicicletaTmp.Pinones
            ListaPiñones.Items.Add(i)
        Next
        If ListaPiñones.Items.Count > 0 Then ListaPiñones.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Restores the refresh setting, fills in default rider, bike and track globals where they are
    ''' Nothing, copies them into the working objects, and shows them in the fields.
    ''' </summary>
    Private Sub FrmUsuario_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Concatenating with "" turns a missing registry value into an empty string, which fails
        ' IsNumeric and falls back to 200. A stored 700 is out of range and also becomes 200.
        Dim str As Object = "" & My.Computer.Registry.CurrentUser.GetValue("tRefresco")
        If IsNumeric(str) Then
            If str < 200 Or str > 500 Then
                str = 200
            End If
        Else
            str = 200
        End If
        ' A numeric value inside the range that is not one of the four steps, such as 250, matches
        ' no case and leaves the combo selection unchanged.
        Select Case (str)
            Case 200
                cmbRefresco.SelectedIndex = 0
            Case 300
                cmbRefresco.SelectedIndex = 1
            Case 400
                cmbRefresco.SelectedIndex = 2
            Case 500

                cmbRefresco.SelectedIndex = 3
        End Select
        PintarFactores()

        ' The track tab is disabled with the WiFi board, matching btnAplicarPista_Click, which
        ' sends nothing for that board.
        TbPista.Enabled = Not (General.TipoPlaca = General.PLACA_WIFI)

        If General.Usuario Is Nothing Then
            General.Usuario = New CUsuario
            General.Usuario.Nombre = "Lorviro"
            General.Usuario.Edad = 47
            General.Usuario.Peso = 68
            General.Usuario.Altura = 171 : General.Usuario.Sexo = "M" : General.Usuario.Ftp = 250 : General.Usuario.Hrmax = 171
        End If

        If General.Bicicleta Is Nothing Then
            General.Bicicleta = New CBicicleta

            General.Bicicleta.Nombre = "Lorviro"
            General.Bicicleta.Platos = New List(Of Integer)({39, 53})
            General.Bicicleta.Pinones = New List(Of Integer)({11, 12, 13, 14, 15, 17, 19, 20, 21, 23, 25})
            General.Bicicleta.PesoBici = 7
            General.Bicicleta.Diametro = 3
        End If

        If General.Pista Is Nothing Then

            General.Pista = New CPista
            General.Pista.Nombre = "Lorviro"
            General.Pista.Presion = 1000
            General.Pista.Temperatura = 25
            General.Pista.FactorPista = 0  ' 0 - 3
            General.Pista.VelAire = 0
            General.Pista.factorPid = 10
        End If

        ' Copied field by field, so editing UsuarioTmp does not change General.Usuario.
        UsuarioTmp.Nombre = General.Usuario.Nombre
        UsuarioTmp.Edad = General.Usuario.Edad
        UsuarioTmp.Peso = General.Usuario.Peso
        UsuarioTmp.Altura = General.Usuario.Altura
        UsuarioTmp.Sexo = General.Usuario.Sexo
        UsuarioTmp.Ftp = General.Usuario.Ftp
        UsuarioTmp.Hrmax = General.Usuario.Hrmax

        BicicletaTmp.Nombre = General.Bicicleta.Nombre
        ' New lists are built so that adding or removing gears in the form does not change the
        ' lists held by General.Bicicleta.
        BicicletaTmp.Platos = New List(Of Integer)
        For Each elem In General.Bicicleta.Platos
            BicicletaTmp.Platos.Add(elem)
        Next
        BicicletaTmp.Pinones = New List(Of Integer)
        For Each elem In General.Bicicleta.Pinones
            BicicletaTmp.Pinones.Add(elem)
        Next

        BicicletaTmp.PesoBici = General.Bicicleta.PesoBici
        BicicletaTmp.Diametro = General.Bicicleta.Diametro

        PistaTmp.Nombre = General.Pista.Nombre
        PistaTmp.Presion = General.Pista.Presion
        PistaTmp.Temperatura = General.Pista.Temperatura
        PistaTmp.FactorPista = General.Pista.FactorPista
        PistaTmp.VelAire = General.Pista.VelAire
        PistaTmp.factorPid = General.Pista.factorPid

        txNombre.Text = UsuarioTmp.Nombre
        txPeso.Text = UsuarioTmp.Peso
        txAltura.Text = UsuarioTmp.Altura
        txEdad.Text = UsuarioTmp.Edad
        ' Any Sexo other than "M" selects index 1.
        cmbSexo.SelectedIndex = IIf(UsuarioTmp.Sexo = "M", 0, 1)
        txFtp.Text = UsuarioTmp.Ftp
        txHrmax.Text = UsuarioTmp.Hrmax

        txNombreBici.Text = BicicletaTmp.Nombre
        ' Diametro is used directly as the combo index; it must be a valid index of cmbDiametro.
        cmbDiametro.SelectedIndex = BicicletaTmp.Diametro
        txPesoBici.Text = BicicletaTmp.PesoBici
        RefrescarPlatos()


        txNombrePista.Text = PistaTmp.Nombre
        txPresionAtm.Text = PistaTmp.Presion
        txTemperatura.Text = PistaTmp.Temperatura
        ' One decimal place, so a factor of 0 shows as "0.0", which ObtenerDatosPista parses back.
        txFactorPista.Text = PistaTmp.FactorPista.ToString("0.0")
        txVelAire.Text = PistaTmp.VelAire
        txFactorPid.Text = PistaTmp.factorPid

    End Sub

    ''' <summary>
    ''' Adds a chainring of 22 to 60 teeth, with at most three and no duplicates. The list is kept
    ''' sorted, so adding 50 to {39, 53} gives {39, 50, 53}, and the list boxes are refilled.
    ''' </summary>
    Private Sub PlatoAñadir_Click(sender As Object, e As EventArgs) Handles PlatoAñadir.Click
        If BicicletaTmp.Platos.Count >= 3 Then
            General.Notificar("El numero maximo de platos es 3")
            Return
        End If

        Dim frmNumero As New FrmMeterNumero
        Dim res As DialogResult = frmNumero.ShowDialog()

        If res = Windows.Forms.DialogResult.OK Then
            ' The duplicate check comes before the range check, so an existing value always gets
            ' the duplicate message.
            If BicicletaTmp.Platos.Contains(frmNumero.Valor) Then
                General.Notificar("Error, el plato ya existe")
                Return
            End If

            If frmNumero.Valor < 22 Or frmNumero.Valor > 60 Then
                General.Notificar("Plato incorrecto")
                Return
            End If

            BicicletaTmp.Platos.Add(frmNumero.Valor)
            BicicletaTmp.Platos.Sort()
            RefrescarPlatos()

        End If


    End Sub
    ''' <summary>
    ''' Removes the chainring at the selected list box index; that index is the same in
    ''' BicicletaTmp.Platos because RefrescarPlatos fills the box in list order.
    ''' </summary>
    Private Sub PlatoBorrar_Click(sender As Object, e As EventArgs) Handles PlatoBorrar.Click

        If ListaPlatos.SelectedIndex < 0 Then
            General.Notificar("No hay ningún plato seleccionado")
            Return
        End If

        BicicletaTmp.Platos.RemoveAt(ListaPlatos.SelectedIndex)
        RefrescarPlatos()

    End Sub

    ''' <summary>
    ''' Same as PlatoAñadir_Click for sprockets, allowing 11 to 42 teeth and at most eleven.
    ''' </summary>
    Private Sub PiñonAñadir_Click(sender As Object, e As EventArgs) Handles PiñonAñadir.Click
        If BicicletaTmp.Pinones.Count >= 11 Then
            General.Notificar("El numero maximo de piñones es 11")
            Return
        End If

        Dim frmNumero As New FrmMeterNumero
        Dim res As DialogResult = frmNumero.ShowDialog()

        If res = Windows.Forms.DialogResult.OK Then
            If BicicletaTmp.Pinones.Contains(frmNumero.Valor) = True Then
                General.Notificar("Error, el piñon ya existe")
                Return
            End If

            If frmNumero.Valor < 11 Or frmNumero.Valor > 42 Then
                General.Notificar("Piñon incorrecto")
                Return
            End If

            BicicletaTmp.Pinones.Add(frmNumero.Valor)
            BicicletaTmp.Pinones.Sort()
            RefrescarPlatos()

        End If
    End Sub
    ''' <summary>
    ''' Removes the selected sprocket by index; the box and BicicletaTmp.Pinones share their order.
    ''' </summary>
    Private Sub PiñonBorrar_Click(sender As Object, e As EventArgs) Handles PiñonBorrar.Click

        If ListaPiñones.SelectedIndex < 0 Then
            General.Notificar("No hay ningún piñon seleccionado")
            Return
        End If

        BicicletaTmp.Pinones.RemoveAt(ListaPiñones.SelectedIndex)
        RefrescarPlatos()

    End Sub


    ' CONFIGURACION USUARIO

    Private Sub btnCargarUsuario_Click(sender As Object, e As EventArgs) Handles btnCargarUsuario.Click

        ' Loading replaces UsuarioTmp with the object read from the JSON file and shows it.
        ' General.Usuario changes only when Aplicar is pressed afterwards.
        DlgOpen.DefaultExt = "crdus"
        DlgOpen.Filter = "lorviro user|*.crdus"
        Dim Result As DialogResult = DlgOpen.ShowDialog

        If Result = Windows.Forms.DialogResult.OK Then
            Dim Leido As CUsuario
            ' A file that cannot be read, is empty or damaged gives the error notice and leaves
            ' UsuarioTmp and the fields as they were.
            Try
                Dim fichero As New System.IO.StreamReader(DlgOpen.FileName, System.Text.Encoding.Default)

                Dim datos As String = fichero.ReadToEnd()
                fichero.Close()
                Leido = JsonConvert.DeserializeObject(Of CUsuario)(datos)
                If Leido Is Nothing Then Throw New InvalidDataException()
            Catch ex As Exception
                General.Notificar("Error en los datos")
                Return
            End Try
            UsuarioTmp = Leido

            txHrmax.Text = UsuarioTmp.Hrmax
            txFtp.Text = UsuarioTmp.Ftp
            txNombre.Text = UsuarioTmp.Nombre
            txPeso.Text = UsuarioTmp.Peso
            txAltura.Text = UsuarioTmp.Altura
            txEdad.Text = UsuarioTmp.Edad
            cmbSexo.SelectedIndex = IIf(UsuarioTmp.Sexo = "M", 0, 1)
        End If

    End Sub
    ''' <summary>
    ''' Parses and checks the fields first, so only values that converted are written. The save
    ''' dialog opens with the rider's name as the file name.
    ''' </summary>
    Private Sub btnGuardarUsuario_Click(sender As Object, e As EventArgs) Handles btnGuardarUsuario.Click

        If Not ObtenerDatosUsuario() Then
            Return
        End If

        DlgSave.DefaultExt = "crdus"
        DlgSave.Filter = "lorviro user|*.crdus"
        DlgSave.FileName = UsuarioTmp.Nombre
        Dim Result As DialogResult = DlgSave.ShowDialog

        If Result = Windows.Forms.DialogResult.OK Then

            Dim texto As String
            texto = JsonConvert.SerializeObject(UsuarioTmp)
            ' False means an existing file is overwritten. Encoding.Default matches the encoding
            ' the Cargar handler reads with.
            Dim fichero As New System.IO.StreamWriter(DlgSave.FileName, False, System.Text.Encoding.Default)
            fichero.Write(texto)
            fichero.Close()

        End If

    End Sub
    ''' <summary>
    ''' Applies the rider settings to General.Usuario and sends them to the board.
    ''' </summary>
    Private Sub btnAplicarUsuario_Click(sender As Object, e As EventArgs) Handles btnAplicarUsuario.Click

        If Not ObtenerDatosUsuario() Then
            Return
        End If

        ' General.Usuario gets a copy, so values that a later Aplicar or Guardar reads and then
        ' rejects stay out of the global rider.
        General.Usuario = JsonConvert.DeserializeObject(Of CUsuario)(JsonConvert.SerializeObject(UsuarioTmp))

        ' Boards other than WiFi receive only weight and height. The WiFi board receives one
        ' combined message that also carries the bike values currently in BicicletaTmp, even if
        ' the bike section was not applied.
        If General.TipoPlaca <> General.PLACA_WIFI Then
            General.Placa.SetCfgUsuario(UsuarioTmp.Peso, UsuarioTmp.Altura)
        Else
            General.Placa.SetCfgUser(UsuarioTmp.Peso, UsuarioTmp.Altura, UsuarioTmp.Edad, UsuarioTmp.Sexo, UsuarioTmp.Ftp,
                                     BicicletaTmp.Diametro, BicicletaTmp.PesoBici, BicicletaTmp.Platos, BicicletaTmp.Pinones)
        End If
    End Sub


    ' CONFIGURACION BICICLETA
    Private Sub btnAplicarBicicleta_Click(sender As Object, e As EventArgs) Handles btnAplicarBicicleta.Click

        If Not ObtenerDatosBicicleta() Then
            Return
        End If

        ' General.Bicicleta gets a copy, lists included, so later edits in this form do not reach
        ' the global bike until Aplicar is pressed again.
        General.Bicicleta = JsonConvert.DeserializeObject(Of CBicicleta)(JsonConvert.SerializeObject(BicicletaTmp))

        ' Boards other than WiFi get weight, Desarrollo and the gear lists. The WiFi board gets
        ' the same combined message as btnAplicarUsuario_Click, with rider values from UsuarioTmp.
        If General.TipoPlaca <> General.PLACA_WIFI Then
            General.Placa.SetCfgBicicleta(BicicletaTmp.PesoBici, BicicletaTmp.Desarrollo, BicicletaTmp.Platos, BicicletaTmp.Pinones)
        Else
            General.Placa.SetCfgUser(UsuarioTmp.Peso, UsuarioTmp.Altura, UsuarioTmp.Edad, UsuarioTmp.Sexo, UsuarioTmp.Ftp,
                                     BicicletaTmp.Diametro, BicicletaTmp.PesoBici, BicicletaTmp.Platos, BicicletaTmp.Pinones)
        End If

    End Sub
    ''' <summary>
    ''' Loading replaces BicicletaTmp and refreshes the fields and gear lists. General.Bicicleta
    ''' changes only on Aplicar.
    ''' </summary>
    Private Sub btnCargarBicicleta_Click(sender As Object, e As EventArgs) Handles btnCargarBicicleta.Click

        DlgOpen.DefaultExt = "crdbi"
        DlgOpen.Filter = "lorviro bike|*.crdbi"
        Dim Result As DialogResult = DlgOpen.ShowDialog

        If Result = Windows.Forms.DialogResult.OK Then
            Dim Leido As CBicicleta
            ' A file that cannot be read, is empty or damaged, or has no gear lists gives the error
            ' notice and leaves BicicletaTmp and the fields as they were.
            Try
                Dim fichero As New System.IO.StreamReader(DlgOpen.FileName, System.Text.Encoding.Default)

                Dim datos As String = fichero.ReadToEnd()
                fichero.Close()
                Leido = JsonConvert.DeserializeObject(Of CBicicleta)(datos)
                If Leido Is Nothing OrElse Leido.Platos Is Nothing OrElse Leido.Pinones Is Nothing Then Throw New InvalidDataException()
            Catch ex As Exception
                General.Notificar("Error en los datos")
                Return
            End Try
            BicicletaTmp = Leido

            txNombreBici.Text = BicicletaTmp.Nombre
            txPesoBici.Text = BicicletaTmp.PesoBici
            cmbDiametro.SelectedIndex = BicicletaTmp.Diametro
            RefrescarPlatos()

        End If

    End Sub
    ''' <summary>
    ''' Writes the checked working bike to JSON, overwriting any existing file, with the bike's name
    ''' offered as the file name.
    ''' </summary>
    Private Sub btnGuardarBicicleta_Click(sender As Object, e As EventArgs) Handles btnGuardarBicicleta.Click

        If Not ObtenerDatosBicicleta() Then
            Return
        End If

        DlgSave.DefaultExt = "crdbi"
        DlgSave.Filter = "lorviro bike|*.crdbi"
        DlgSave.FileName = BicicletaTmp.Nombre
        Dim Result As DialogResult = DlgSave.ShowDialog

        If Result = Windows.Forms.DialogResult.OK Then

            Dim texto As String
            texto = JsonConvert.SerializeObject(BicicletaTmp)
            Dim fichero As New System.IO.StreamWriter(DlgSave.FileName, False, System.Text.Encoding.Default)
            fichero.Write(texto)
            fichero.Close()

        End If


    End Sub

    ' CONFIGURACION PISTA
    Private Sub btnCargarPista_Click(sender As Object, e As EventArgs) Handles btnCargarPista.Click

        ' Loading replaces PistaTmp and shows its values, with FactorPista formatted to one
        ' decimal as on load.
        DlgOpen.DefaultExt = "crdpi"
        DlgOpen.Filter = "lorviro pista|*.crdpi"
        Dim Result As DialogResult = DlgOpen.ShowDialog

        If Result = Windows.Forms.DialogResult.OK Then
            Dim Leido As CPista
            ' A file that cannot be read, is empty or damaged gives the error notice and leaves
            ' PistaTmp and the fields as they were.
            Try
                Dim fichero As New System.IO.StreamReader(DlgOpen.FileName, System.Text.Encoding.Default)

                Dim datos As String = fichero.ReadToEnd()
                fichero.Close()
                Leido = JsonConvert.DeserializeObject(Of CPista)(datos)
                If Leido Is Nothing Then Throw New InvalidDataException()
            Catch ex As Exception
                General.Notificar("Error en los datos")
                Return
            End Try
            PistaTmp = Leido

            txNombrePista.Text = PistaTmp.Nombre
            txPresionAtm.Text = PistaTmp.Presion
            txTemperatura.Text = PistaTmp.Temperatura
            txFactorPista.Text = PistaTmp.FactorPista.ToString("0.0")
            txVelAire.Text = PistaTmp.VelAire
            txFactorPid.Text = PistaTmp.factorPid

        End If

    End Sub
    ''' <summary>
    ''' Checks the ranges before saving, so a track outside them is never written to a file.
    ''' </summary>
    Private Sub btnGuardarPista_Click(sender As Object, e As EventArgs) Handles btnGuardarPista.Click

        If Not ObtenerDatosPista() Then
            Return
        End If

        DlgSave.DefaultExt = "crdpi"
        DlgSave.Filter = "lorviro pista|*.crdpi"
        DlgSave.FileName = PistaTmp.Nombre
        Dim Result As DialogResult = DlgSave.ShowDialog

        If Result = Windows.Forms.DialogResult.OK Then

            Dim texto As String
            texto = JsonConvert.SerializeObject(PistaTmp)
            Dim fichero As New System.IO.StreamWriter(DlgSave.FileName, False, System.Text.Encoding.Default)
            fichero.Write(texto)
            fichero.Close()

        End If


    End Sub
    ''' <summary>
    ''' On the WiFi board this handler returns before touching General.Pista, so the global track
    ''' stays unchanged.
    ''' </summary>
    Private Sub btnAplicarPista_Click(sender As Object, e As EventArgs) Handles btnAplicarPista.Click

        If Not ObtenerDatosPista() Then
            Return
        End If

        If General.TipoPlaca = General.PLACA_WIFI Then Return

        ' A copy, so values that a later Aplicar or Guardar reads and then rejects stay out of the
        ' global track.
        General.Pista = JsonConvert.DeserializeObject(Of CPista)(JsonConvert.SerializeObject(PistaTmp))
        ' The board receives scaled values: pressure 1000 becomes 750.06, temperature 25 becomes
        ' 298, and a track factor of 1.5 becomes 150. Wind speed and factorPid are sent unchanged.
        General.Placa.SetCfgPista(General.Pista.Presion * 0.750063755,
                                  General.Pista.Temperatura + 273,
                                  General.Pista.FactorPista * 100,
                                  General.Pista.VelAire,
                                  General.Pista.factorPid)

    End Sub

    Private Sub Label29_Click(sender As Object, e As EventArgs) Handles Label29.Click

    End Sub


    ''' <summary>
    ''' The service panel GData is shown only while the text equals a fixed string. On the classic
    ''' board the same match also enables the serial and version buttons.
    ''' </summary>
    Private Sub txPassword_TextChanged(sender As Object, e As EventArgs) Handles txPassword.TextChanged

        GData.Visible = (txPassword.Text = "SERVICE_PASSWORD")
        If General.TipoPlaca = General.PLACA_CLASICA Then
            btnSerialOK.Enabled = (txPassword.Text = "SERVICE_PASSWORD")
            btnVersionOK.Enabled = (txPassword.Text = "SERVICE_PASSWORD")
        End If
    End Sub

    ''' <summary>
    ''' Does nothing unless the board is classic, and only then treats General.Placa as
    ''' CardCommClassic.
    ''' </summary>
    Private Sub btnSerialOK_Click(sender As Object, e As EventArgs) Handles btnSerialOK.Click

        If Not (General.TipoPlaca = General.PLACA_CLASICA) Then Return

        Dim comClassic As CardCommClassic = General.Placa
        comClassic.SetSerial(txSerial.Text)

    End Sub

    Private Sub btnVersionOK_Click(sender As Object, e As EventArgs) Handles btnVersionOK.Click

        If Not (General.TipoPlaca = General.PLACA_CLASICA) Then Return

        Dim comClassic As CardCommClassic = General.Placa
        comClassic.SetVersion(txVersion.Text)

    End Sub

    ''' <summary>
    ''' Shows the classic board's calibration values. It first waits 100 ms while still processing
    ''' window messages, then reads the values. The high and low factors are shown as 100 minus the
    ''' board value, so a FactorHigh of 20 is shown as "80%".
    ''' </summary>
    Private Sub PintarFactores()

        If Not (General.TipoPlaca = General.PLACA_CLASICA) Then Return

        Dim LastTime As DateTime = DateTime.Now


        While DateTime.Now.Subtract(LastTime).TotalMilliseconds < 100
            Application.DoEvents()
        End While

        Dim comClassic As CardCommClassic = General.Placa

        lbFactorHigh.Text = (100 - comClassic.FactorHigh).ToString() & "%"
        lbFactorLow.Text = (100 - comClassic.FactorLow).ToString() & "%"
        lbSerial.Text = comClassic.Serial
        lbVersion.Text = comClassic.Version
        lbFactor.Text = comClassic.FactorHuge

    End Sub
    ''' <summary>
    ''' The label shows 100 minus FactorLow, and this Up handler calls DownLow; the labels are then
    ''' repainted from the board.
    ''' </summary>
    Private Sub btnUpLow_Click(sender As Object, e As EventArgs) Handles btnUpLow.Click

        If Not (General.TipoPlaca = General.PLACA_CLASICA) Then Return

        Dim comClassic As CardCommClassic = General.Placa
        comClassic.DownLow()
        PintarFactores()
    End Sub
    Private Sub btnDownLow_Click(sender As Object, e As EventArgs) Handles btnDownLow.Click

        If Not (General.TipoPlaca = General.PLACA_CLASICA) Then Return

        Dim comClassic As CardCommClassic = General.Placa
        comClassic.UpLow()
        PintarFactores()
    End Sub

    ''' <summary>
    ''' As with the low factor, the Up button calls DownHigh because the label shows 100 minus
    ''' FactorHigh.
    ''' </summary>
    Private Sub btnUpHigh_Click(sender As Object, e As EventArgs) Handles btnUpHigh.Click

        If Not (General.TipoPlaca = General.PLACA_CLASICA) Then Return

        Dim comClassic As CardCommClassic = General.Placa
        comClassic.DownHigh()
        PintarFactores()
    End Sub

    Private Sub btnDownHigh_Click(sender As Object, e As EventArgs) Handles btnDownHigh.Click
        If Not (General.TipoPlaca = General.PLACA_CLASICA) Then Return

        Dim comClassic As CardCommClassic = General.Placa
        comClassic.UpHigh()
        PintarFactores()

    End Sub

    ''' <summary>
    ''' FactorHuge is shown as is, so here Up calls UpHuge.
    ''' </summary>
    Private Sub btnUpFactor_Click(sender As Object, e As EventArgs) Handles btnUpFactor.Click

        If Not (General.TipoPlaca = General.PLACA_CLASICA) Then Return

        Dim comClassic As CardCommClassic = General.Placa
        comClassic.UpHuge()
        PintarFactores()
    End Sub
    Private Sub btnDownFactor_Click(sender As Object, e As EventArgs) Handles btnDownFactor.Click

        If Not (General.TipoPlaca = General.PLACA_CLASICA) Then Return

        Dim comClassic As CardCommClassic = General.Placa
        comClassic.DownHuge()
        PintarFactores()
    End Sub

    Private Sub TbCalibracion_Click(sender As Object, e As EventArgs) Handles TbCalibracion.Click

    End Sub

    ''' <summary>
    ''' Asks the W3 board for the names of nearby heart-rate sensors and starts Timer1, which
    ''' collects the results on later ticks.
    ''' </summary>
    Private Sub btnScanCardio_Click(sender As Object, e As EventArgs) Handles btnScanCardio.Click
        If Not (General.TipoPlaca = General.PLACA_W3) Then Return

        Timer1.Enabled = True

        Dim comW3 As CardCommW3 = General.Placa
        comW3.GetHeartNames()

    End Sub

    ''' <summary>
    ''' Polls the W3 board: the current heart rate is shown on every tick. The name list is rebuilt
    ''' only when its count differs from NumHearts, so a change of names with the same count is not
    ''' shown.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick


        If Not (General.TipoPlaca = General.PLACA_W3) Then Return

        Dim comW3 As CardCommW3 = General.Placa
        txCardio.Text = comW3.Cardio

        Dim heartNames As List(Of String) = comW3.HeartNames()

        If NumHearts = heartNames.Count Then Return

        lstCardio.Items.Clear()
        For Each elem In heartNames
            lstCardio.Items.Add(elem)
        Next
        NumHearts = heartNames.Count

    End Sub

    ''' <summary>
    ''' Passes the selected list position to SelectHeart. The position matches the board's name
    ''' order because Timer1_Tick adds the names in the order HeartNames returns them.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        If Not (General.TipoPlaca = General.PLACA_W3) Then Return
        If lstCardio.SelectedIndex < 0 Then Return

        Dim comW3 As CardCommW3 = General.Placa
        comW3.SelectHeart(lstCardio.SelectedIndex)

    End Sub

End Class
