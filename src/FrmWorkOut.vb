''' <summary>
''' A dialog for editing a workout as an ordered list of phases, each with minutes, seconds, a type
''' and a value. The phases live in the DataTable TbItems, which the grid DtFases shows, while the
''' text boxes and option buttons edit the current row. SetElemActual copies a row into those
''' editors, btnModificar writes them back, and ObtenerDatos rebuilds WOut.ItemsT from the table.
''' Accepting the dialog or saving it to a JSON file runs ObtenerDatos first, and loading a file
''' replaces WOut and refills the table.
''' </summary>
Public Class FrmWorkOut
    ''' <summary>
    ''' Holds the workout the dialog returns or saves. Its ItemsT list is rebuilt by ObtenerDatos,
    ''' and btnCargar replaces the whole object.
    ''' </summary>
    Public WOut As New CPruebaWorkOut
    ''' <summary>
    ''' Scratch item used by ObtenerDatos and btnModificar. It is not bound to any grid row.
    ''' </summary>
    Private ElemAct As New CPruebaWorkOutItemT
    ''' <summary>
    ''' Backing store for the grid. Its row order is the phase order that ObtenerDatos saves.
    ''' </summary>
    Public TbItems As DataTable
    ''' <summary>
    ''' Full path of the file last saved or loaded successfully.
    ''' </summary>
    Public Nombre As String
    Dim Fuente As New Font("Arial", 12)

    Private Sub FrmWorkOut_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DtFases.ColumnHeadersDefaultCellStyle.Font = Fuente
        DtFases.DefaultCellStyle.Font = Fuente

        ' The table is built here with a single default phase (0 min, 0 s, Potencia, 0). This
        ' means the grid opens with a current row, which SetElemActual below needs.
        TbItems = New DataTable
        TbItems.Columns.Add("Min", GetType(Integer))
        TbItems.Columns.Add("Seg", GetType(Integer))
        TbItems.Columns.Add("Tipo", GetType(String))
        TbItems.Columns.Add("Valor", GetType(Integer))

        Dim R As DataRow

        R = TbItems.NewRow
        R("Min") = 0
        R("Seg") = 0
        R("Tipo") = "Potencia"
        R("Valor") = 0

        TbItems.Rows.Add(R)

        DtFases.DataSource = TbItems
        ' The widths are set after DataSource is assigned, because the grid creates these columns
        ' only when it binds to the table.
        DtFases.Columns("Min").Width = 75
        DtFases.Columns("Seg").Width = 75
        DtFases.Columns("Tipo").Width = 100
        DtFases.Columns("Valor").Width = 75
        SetElemActual(DtFases.CurrentRow)
    End Sub

    ''' <summary>
    ''' Fills the editors from a grid row. Cell values are converted to text implicitly.
    ''' </summary>
    Private Sub SetElemActual(ByVal Fila As DataGridViewRow)
        txMinutos.Text = Fila.Cells("Min").Value
        txSegundos.Text = Fila.Cells("Seg").Value

        ' A Tipo outside the four known strings, such as the empty one btnDuplicar can store,
        ' matches no case and leaves the option buttons as they were.
        Select Case Fila.Cells("Tipo").Value

            Case "Potencia"
                opPotencia.Checked = True

            Case "Par"
                opResistencia.Checked = True

            Case "Cardio"
                opCardio.Checked = True

            Case "Pendiente"
                opPendiente.Checked = True
        End Select

        txValor.Text = Fila.Cells("Valor").Value
    End Sub

    Private Sub ObtenerDatos()
        ' A new list is made on every call, so items from an earlier call are not kept. Items are
        ' added in TbItems row order, which is the insertion and swap order, not any order the
        ' grid is sorted by.
        WOut.ItemsT = New List(Of CPruebaWorkOutItemT)

        For Each R As DataRow In TbItems.Rows
            ElemAct = New CPruebaWorkOutItemT
            ElemAct.Minutos = R("Min")
            ElemAct.Segundos = R("Seg")
            ElemAct.Tipo = R("Tipo")
            ElemAct.Valor = R("Valor")
            WOut.ItemsT.Add(ElemAct)
        Next

    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ObtenerDatos()
        ' Setting DialogResult closes a form shown modally. WOut is rebuilt just before, so it
        ' matches the grid.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' WOut is not rebuilt here, but it may already reflect an earlier save.
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuevo.Click
        Dim R As DataRow

        ' Appends a default phase. It must still be given a positive time before btnModificar will
        ' accept edits to it.
        R = TbItems.NewRow
        R("Min") = 0
        R("Seg") = 0
        R("Tipo") = "Potencia"
        R("Valor") = 0
        TbItems.Rows.Add(R)

        DtFases.ClearSelection() ' elimina seleccion anterior
        DtFases.Rows(DtFases.Rows.Count - 1).Selected = True ' pone foco en la ultima fila insertada
        ' Selecting a row alone does not move CurrentRow. Moving the CurrencyManager position
        ' does, so the new last row becomes current before its values are loaded into the editors.
        Dim cm As CurrencyManager = Me.BindingContext(DtFases.DataSource)
        cm.Position = DtFases.Rows.Count - 1
        SetElemActual(DtFases.CurrentRow)
    End Sub

    Private Sub MinutosMas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MinutosMas.Click
        Try
            ' CDbl throws on text that is not a number, and the catch turns that into the error
            ' notice. Increments have no upper limit.
            txMinutos.Text = CDbl(txMinutos.Text) + 1
        Catch ex As Exception
            Notificar("Error en los datos")
        End Try
    End Sub

    Private Sub MinutosMenos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MinutosMenos.Click
        Try
            ' Stops at zero. For example, "1" becomes "0", and a second click leaves "0".
            If CDbl(txMinutos.Text) <= 0 Then Return
            txMinutos.Text = CDbl(txMinutos.Text) - 1
        Catch ex As Exception
            Notificar("Error en los datos")

        End Try
    End Sub

    Private Sub SegundosMas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SegundosMas.Click
        Try
            txSegundos.Text = CDbl(txSegundos.Text) + 1
        Catch ex As Exception
            Notificar("Error en los datos")

        End Try
    End Sub

    Private Sub SegundosMenos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SegundosMenos.Click
        Try
            If CDbl(txSegundos.Text) <= 0 Then Return
            txSegundos.Text = CDbl(txSegundos.Text) - 1
        Catch ex As Exception
            Notificar("Error en los datos")

        End Try
    End Sub

    Private Sub ValorMas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValorMas.Click
        Try
            txValor.Text = CDbl(txValor.Text) + 1.0
        Catch ex As Exception
            Notificar("Error en los datos")
        End Try
    End Sub

    Private Sub ValorMenos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValorMenos.Click
        Try
            If CDbl(txValor.Text) <= 0 Then Return
            txValor.Text = CDbl(txValor.Text) - 1.0
        Catch ex As Exception
            Notificar("Error en los datos")
        End Try
    End Sub

    Private Sub btnModificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModificar.Click
        If DtFases.CurrentRow Is Nothing Then
            Notificar("No hay ninguna fase seleccionada")
            Return
        End If
        Try
            Dim IdxRowAct As Integer

            ' Convert.ToInt32 throws on fractional or non-numeric text such as "1.5", which ends
            ' in the error notice and leaves the row unchanged.
            ElemAct.Minutos = Convert.ToInt32(txMinutos.Text)
            ElemAct.Segundos = Convert.ToInt32(txSegundos.Text)
            ElemAct.Valor = Convert.ToInt32(txValor.Text)

            ' The phase must last at least one second in total. For example, 0 min 0 s is
            ' rejected, while 0 min 1 s (1) and 1 min 0 s (60) pass.
            If ElemAct.Minutos * 60 + ElemAct.Segundos <= 0 Then
                Notificar("Tiempo incorrecto")
                Return
            End If

            ' A non-positive value is refused for every type except Pendiente. For Pendiente, zero
            ' or negative values are stored.
            If ElemAct.Valor <= 0 And opPendiente.Checked = False Then
                Notificar("Valor incorrecto")
                Return
            End If

            ' The grid row is bound to a DataRowView of its TbItems row, so the index is found
            ' through it and holds also while the grid is sorted by a column.
            IdxRowAct = TbItems.Rows.IndexOf(CType(DtFases.CurrentRow.DataBoundItem, DataRowView).Row)
            TbItems.Rows(IdxRowAct)("Min") = ElemAct.Minutos
            TbItems.Rows(IdxRowAct)("Seg") = ElemAct.Segundos
            TbItems.Rows(IdxRowAct)("Valor") = ElemAct.Valor


            ' Exactly one option is expected to be checked, and that one decides the stored Tipo
            ' string. "Par" is the string stored for opResistencia.
            If opPotencia.Checked Then
                TbItems.Rows(IdxRowAct)("Tipo") = "Potencia"
            End If

            If opResistencia.Checked Then
                TbItems.Rows(IdxRowAct)("Tipo") = "Par"
            End If

            If opCardio.Checked Then
                TbItems.Rows(IdxRowAct)("Tipo") = "Cardio"
            End If

            If opPendiente.Checked Then
                TbItems.Rows(IdxRowAct)("Tipo") = "Pendiente"
            End If

        Catch ex As Exception
            Notificar("Error en los datos")
        End Try

    End Sub

    Private Sub DtFases_RowEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DtFases.RowEnter
        ' Keeps the editors in step with whichever row the user enters. It also disables Subir on
        ' the first row and Bajar on the last, so the -1 and +1 row lookups in those handlers stay
        ' inside the table.
        SetElemActual(DtFases.Rows(e.RowIndex))
        btnSubir.Enabled = (e.RowIndex > 0)
        btnBajar.Enabled = (e.RowIndex < DtFases.Rows.Count - 1)
    End Sub

    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        If DtFases.CurrentRow Is Nothing Then
            Notificar("No hay ninguna fase seleccionada")
            Return
        End If
        ' The DataRow is removed through the grid's bound item, so the row shown as current is the
        ' one deleted.
        TbItems.Rows.Remove(CType(DtFases.CurrentRow.DataBoundItem, DataRowView).Row)
    End Sub

    Private Sub btnSubir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubir.Click
        Dim R As New CPruebaWorkOutItemT
        Dim ROri, RDst As DataRow
        Dim IdxDst As Integer

        ' The rows keep their places and only their four values are swapped, using R as a
        ' temporary copy. The phase therefore moves up one place in the saved order.
        ROri = TbItems.Rows(DtFases.CurrentRow.Index)
        RDst = TbItems.Rows(DtFases.CurrentRow.Index - 1)

        R.Minutos = ROri("Min")
        R.Segundos = ROri("Seg")
        R.Tipo = ROri("Tipo")
        R.Valor = ROri("Valor")

        ROri("Min") = RDst("Min")
        ROri("Seg") = RDst("Seg")
        ROri("Tipo") = RDst("Tipo")
        ROri("Valor") = RDst("Valor")

        RDst("Min") = R.Minutos
        RDst("Seg") = R.Segundos
        RDst("Tipo") = R.Tipo
        RDst("Valor") = R.Valor

        DtFases.ClearSelection()
        ' CurrentRow has not moved yet, so this is the row above. For example, from index 3 the
        ' moved phase is now at index 2, and that row becomes current so the selection follows it.
        IdxDst = DtFases.CurrentRow.Index - 1
        DtFases.Rows(IdxDst).Selected = True
        Dim cm As CurrencyManager = Me.BindingContext(DtFases.DataSource)
        cm.Position = IdxDst
        SetElemActual(DtFases.CurrentRow)
    End Sub

    Private Sub btnBajar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBajar.Click
        Dim R As New CPruebaWorkOutItemT
        Dim ROri, RDst As DataRow
        Dim IdxDst As Integer

        ' This is the mirror of btnSubir. The values swap with the next row, and the current
        ' position then moves down one, for example from 2 to 3.
        ROri = TbItems.Rows(DtFases.CurrentRow.Index)
        RDst = TbItems.Rows(DtFases.CurrentRow.Index + 1)

        R.Minutos = ROri("Min")
        R.Segundos = ROri("Seg")
        R.Tipo = ROri("Tipo")
        R.Valor = ROri("Valor")

        ROri("Min") = RDst("Min")
        ROri("Seg") = RDst("Seg")
        ROri("Tipo") = RDst("Tipo")
        ROri("Valor") = RDst("Valor")

        RDst("Min") = R.Minutos
        RDst("Seg") = R.Segundos
        RDst("Tipo") = R.Tipo
        RDst("Valor") = R.Valor

        DtFases.ClearSelection()
        IdxDst = DtFases.CurrentRow.Index + 1
        DtFases.Rows(IdxDst).Selected = True
        Dim cm As CurrencyManager = Me.BindingContext(DtFases.DataSource)
        cm.Position = IdxDst
        SetElemActual(DtFases.CurrentRow)
    End Sub

    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar.Click
        Dim Str As String
        Dim Wrt As IO.TextWriter


        ' The list is rebuilt before the dialog opens, so WOut matches the grid even when the save
        ' is cancelled.
        ObtenerDatos()
        DlgSave.DefaultExt = "crdwo"
        DlgSave.Filter = "cardgirus workout|*.crdwo"

        If DlgSave.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return

        Str = Newtonsoft.Json.JsonConvert.SerializeObject(WOut)
        ' Passing False for append overwrites an existing file. Encoding.Default matches the
        ' encoding btnCargar reads with.
        Wrt = New IO.StreamWriter(DlgSave.FileName, False, System.Text.Encoding.Default)
        Wrt.Write(Str)
        Wrt.Close()
        Nombre = DlgSave.FileName
    End Sub

    Private Sub btnCargar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCargar.Click
        Dim Str As String
        Dim Rdr As IO.TextReader
        Dim R As DataRow
        Dim Leido As CPruebaWorkOut

        DlgOpen.DefaultExt = "crdwo"
        DlgOpen.Filter = "cardgirus workout|*.crdwo"
        If DlgOpen.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return
        ' A file that cannot be read, is empty or damaged, or has no phase list gives the error
        ' notice and leaves the session, the table and Nombre as they were.
        Try
            Rdr = New IO.StreamReader(DlgOpen.FileName, System.Text.Encoding.Default)
            Str = Rdr.ReadToEnd
            Rdr.Close()
            Leido = Newtonsoft.Json.JsonConvert.DeserializeObject(Of CPruebaWorkOut)(Str)
            If Leido Is Nothing OrElse Leido.ItemsT Is Nothing Then Throw New IO.InvalidDataException()
        Catch ex As Exception
            Notificar("Error en los datos")
            Return
        End Try
        Nombre = DlgOpen.FileName
        WOut = Leido
        ' TbItems is cleared and refilled rather than replaced, so the same table object stays
        ' bound to the grid.
        TbItems.Rows.Clear()

        For Each Elem As CPruebaWorkOutItemT In WOut.ItemsT
            R = TbItems.NewRow
            R("Min") = Elem.Minutos
            R("Seg") = Elem.Segundos
            R("Tipo") = Elem.Tipo
            R("Valor") = Elem.Valor
            TbItems.Rows.Add(R)
        Next

        DtFases.DataSource = TbItems
        DtFases.Refresh()
    End Sub

    Private Sub btnDuplicar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplicar.Click
        Dim Tipo As String

        ' If no option is checked, Tipo stays empty and a row with an empty type is added.
        Tipo = ""
        If opPotencia.Checked Then Tipo = "Potencia"
        If opResistencia.Checked Then Tipo = "Par"
        If opCardio.Checked Then Tipo = "Cardio"
        If opPendiente.Checked Then Tipo = "Pendiente"

        Try
            Dim RDst As DataRow


            RDst = TbItems.NewRow
            ' Unlike btnModificar, this copies the editors into a new last row without the time
            ' and value checks. Text that Convert.ToInt32 cannot parse ends in the error notice
            ' before any row is added.
            RDst("Min") = Convert.ToInt32(txMinutos.Text)
            RDst("Seg") = Convert.ToInt32(txSegundos.Text)
            RDst("Tipo") = Tipo
            RDst("Valor") = Convert.ToInt32(txValor.Text)
            TbItems.Rows.Add(RDst)

            DtFases.ClearSelection()
            DtFases.Rows(DtFases.Rows.Count - 1).Selected = True
            Dim cm As CurrencyManager = Me.BindingContext(DtFases.DataSource)
            cm.Position = DtFases.Rows.Count - 1
            SetElemActual(DtFases.CurrentRow)
        Catch ex As Exception
            Notificar("Error en los datos")

        End Try


    End Sub

End Class
