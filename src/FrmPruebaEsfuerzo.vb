''' <summary>
''' Set-up of the stress test. The boxes open with the designer's default values; the caller reads
''' Prueba after OK.
''' </summary>
Public Class FrmPruebaEsfuerzo
    Public Prueba As New CPruebaEsfuerzo
    ''' <summary>
    ''' Path of the last .crdes file saved or loaded, "" when none.
    ''' </summary>
    Public Nombre As String = ""

    ''' <summary>
    ''' Copies the boxes into Prueba. Convert.ToInt32 throws on text that is not a whole number;
    ''' fields assigned before the failing one keep their new values.
    ''' </summary>
    Private Sub ObtenerDatos()
        Prueba.TCalentamiento = Convert.ToInt32(txTCalentamiento.Text)
        Prueba.PCalentarmiento = Convert.ToInt32(txPCalentamiento.Text)
        Prueba.PPrimerEscalon = Convert.ToInt32(txPPrimerEscalon.Text)
        Prueba.PEscalon = Convert.ToInt32(txPEscalon.Text)
        Prueba.TEscalon = Convert.ToInt32(txTEscalon.Text)
        Prueba.TTransicion = Convert.ToInt32(txTTransicion.Text)
        Prueba.TParadinya = Convert.ToInt32(txTParadinya.Text)
        Prueba.PotMaxima = Convert.ToInt32(txPotMaxima.Text)
        Prueba.CadenciaMinima = Convert.ToInt32(txCadenciaMinima.Text)
        Prueba.TCadenciaMinima = Convert.ToInt32(txTCadenciaMinima.Text)
        Prueba.TEnfriamiento1 = Convert.ToInt32(txTEnfriamiento1.Text)
        Prueba.PEnfriamiento1 = Convert.ToInt32(txPEnfriamiento1.Text)
        Prueba.TEnfriamiento2 = Convert.ToInt32(txTEnfriamiento2.Text)
        Prueba.PEnfriamiento2 = Convert.ToInt32(txPEnfriamiento2.Text)
    End Sub

    Private Sub MostrarDatos()
        txTCalentamiento.Text = Prueba.TCalentamiento
        txPCalentamiento.Text = Prueba.PCalentarmiento
        txPPrimerEscalon.Text = Prueba.PPrimerEscalon
        txPEscalon.Text = Prueba.PEscalon
        txTEscalon.Text = Prueba.TEscalon
        txTTransicion.Text = Prueba.TTransicion
        txTParadinya.Text = Prueba.TParadinya
        txPotMaxima.Text = Prueba.PotMaxima
        txCadenciaMinima.Text = Prueba.CadenciaMinima
        txTCadenciaMinima.Text = Prueba.TCadenciaMinima
        txTEnfriamiento1.Text = Prueba.TEnfriamiento1
        txPEnfriamiento1.Text = Prueba.PEnfriamiento1
        txTEnfriamiento2.Text = Prueba.TEnfriamiento2
        txPEnfriamiento2.Text = Prueba.PEnfriamiento2
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Try
            ObtenerDatos()
            ' Reached only if every conversion succeeds; on failure the dialog stays open.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            Notificar("Error en los datos")
        End Try
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar.Click
        Dim Str As String
        Dim Wrt As IO.TextWriter

        Try
            ObtenerDatos()
        Catch ex As Exception
            Notificar("Error en los datos")
            Return
        End Try

        DlgSave.DefaultExt = "crdes"
        DlgSave.Filter = "cardgirus esfuerzo|*.crdes"
        If DlgSave.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return

        Str = Newtonsoft.Json.JsonConvert.SerializeObject(Prueba)
        ' Same encoding as FrmWorkOut's .crdwo files, for saving and loading.
        Wrt = New IO.StreamWriter(DlgSave.FileName, False, System.Text.Encoding.Default)
        Wrt.Write(Str)
        Wrt.Close()
        Nombre = DlgSave.FileName
    End Sub

    Private Sub btnCargar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCargar.Click
        Dim Str As String
        Dim Rdr As IO.TextReader

        DlgOpen.DefaultExt = "crdes"
        DlgOpen.Filter = "cardgirus esfuerzo|*.crdes"
        If DlgOpen.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return
        Rdr = New IO.StreamReader(DlgOpen.FileName, System.Text.Encoding.Default)
        Str = Rdr.ReadToEnd
        Rdr.Close()
        Nombre = DlgOpen.FileName
        Prueba = Newtonsoft.Json.JsonConvert.DeserializeObject(Of CPruebaEsfuerzo)(Str)
        MostrarDatos()
    End Sub

End Class
