Imports System.IO

Public Class WorkOutTest
    ''' <summary>
    ''' The phases of the editor as "min:seg Tipo Valor", joined by "|".
    ''' </summary>
    Private Function Fases(f As FrmWorkOut) As String
        Return String.Join("|", f.TbItems.Rows.Cast(Of DataRow).Select(Function(r) r("Min") & ":" & r("Seg") & " " & r("Tipo") & " " & r("Valor")))
    End Function

    Private Sub Poner(f As FrmWorkOut, Segundos As Integer, Tipo As RadioButton, Valor As Integer)
        f.txMinutos.Text = "0"
        f.txSegundos.Text = Segundos
        Tipo.Checked = True
        f.txValor.Text = Valor
    End Sub

    ''' <summary>
    ''' The workout job: phases changed, added, duplicated, moved and deleted in FrmWorkOut, saved as
    ''' .crdwo and loaded again; then the run sets the board phase by phase (power, slope, torque)
    ''' and saves its CSV at the end; Volver a Libre goes back to free mode.
    ''' </summary>
    <Fact>
    Public Sub WorkoutEditadoGuardadoYCorrido()
        Dim frm As FrmLibre = ArrancarDemo()
        Try
            Dim plan As String = Path.GetFullPath("plan.crdwo")
            Dim csv As String = Path.GetFullPath("plan.csv")
            Dim editado As String = "", cargado As String = ""
            ResponderLuego(Of FrmWorkOut)(
                Sub(f)
                    Poner(f, 3, f.opPotencia, 150)
                    f.btnModificar.PerformClick()
                    f.btnNuevo.PerformClick()
                    Poner(f, 3, f.opResistencia, 40)
                    f.btnModificar.PerformClick()
                    f.btnDuplicar.PerformClick()
                    f.opPendiente.Checked = True
                    f.txValor.Text = "25"
                    f.btnModificar.PerformClick()
                    f.btnSubir.PerformClick()
                    f.btnNuevo.PerformClick()
                    f.btnBorrar.PerformClick()
                    editado = Fases(f)
                    ResponderArchivo(plan)
                    f.btnGuardar.PerformClick()
                    f.btnBorrar.PerformClick()
                    ResponderArchivo(plan)
                    f.btnCargar.PerformClick()
                    cargado = Fases(f)
                    f.btnAceptar.PerformClick()
                End Sub)
            frm.btnWorkOut.PerformClick()
            Assert.Null(FalloRespuesta)
            Assert.Equal("0:3 Potencia 150|0:3 Pendiente 25|0:3 Par 40", editado)
            Assert.Equal(editado, cargado)
            Assert.True(File.Exists(plan))
            Assert.True(frm.CWorkout.Visible)
            Assert.EndsWith("plan", frm.lbTituloGrafico.Text)

            Responder(Of FrmNotificar)(Sub(f) f.btnSi.PerformClick())
            ResponderArchivo(csv)
            Dim placa As CStatus = General.Placa.GetStatus
            frm.CWorkout.btnIniciar.PerformClick()
            Assert.Equal(150, placa.consignaW)
            Assert.True(Esperar(Function() placa.consignaS = 2.5 And frm.CWorkout.lbEstado.Text = "Fase 2: 2.5 %", 8), "slope phase")
            Assert.True(Esperar(Function() placa.consignaP = 4 And frm.CWorkout.lbEstado.Text = "Fase 3: 40 N·dm", 8), "torque phase")
            Assert.True(Esperar(Function() frm.CWorkout.btnIniciar.Text = "Volver a Libre", 8), "end")
            Assert.Equal(0, placa.consignaW)
            Dim lineas() As String = File.ReadAllLines(csv)
            Assert.Equal(10, lineas.Length)
            Assert.Contains(lineas, Function(l) l.Split(","c)(3).Trim() = "150")

            frm.CWorkout.btnIniciar.PerformClick()
            Assert.True(frm.CLibre.Visible)
            Assert.False(frm.CWorkout.Visible)
            Assert.Equal(0, Pendientes())
        Finally
            Cerrar(frm)
        End Try
    End Sub

    ''' <summary>
    ''' The editor's checks: text that is no whole number, a phase of no time, a power of 0 (a slope of
    ''' 0 or below is fine), each refused edit leaving the phase as it was, the minus buttons stopping
    ''' at 0, Subir and Bajar only where there is a row to swap with; Cancelar leaves free mode as it
    ''' was.
    ''' </summary>
    <Fact>
    Public Sub EditorCompruebaLasFases()
        Dim frm As FrmLibre = ArrancarDemo()
        Try
            Dim avisos As New List(Of String)
            For i = 1 To 3
                Anotar(avisos)
            Next
            Dim pasos As New List(Of String)
            ResponderLuego(Of FrmWorkOut)(
                Sub(f)
                    Poner(f, 5, f.opPotencia, 100)
                    f.txValor.Text = "x"
                    f.btnModificar.PerformClick()
                    pasos.Add(avisos.Count & " " & Fases(f))
                    Poner(f, 0, f.opPotencia, 100)
                    f.btnModificar.PerformClick()
                    Poner(f, 5, f.opPotencia, 0)
                    f.btnModificar.PerformClick()
                    pasos.Add(avisos.Count & " " & Fases(f))
                    Poner(f, 5, f.opPendiente, 0)
                    f.btnModificar.PerformClick()
                    Poner(f, 5, f.opPendiente, -20)
                    f.btnModificar.PerformClick()
                    pasos.Add(avisos.Count & " " & Fases(f))
                    f.txSegundos.Text = "0"
                    f.txValor.Text = "0"
                    f.SegundosMenos.PerformClick()
                    f.SegundosMas.PerformClick()
                    f.ValorMenos.PerformClick()
                    pasos.Add(f.txSegundos.Text & " " & f.txValor.Text)
                    pasos.Add(f.btnSubir.Enabled & " " & f.btnBajar.Enabled)
                    f.btnNuevo.PerformClick()
                    pasos.Add(f.btnSubir.Enabled & " " & f.btnBajar.Enabled)
                    f.btnSubir.PerformClick()
                    pasos.Add(f.btnSubir.Enabled & " " & f.btnBajar.Enabled & " " & Fases(f))
                    f.btnBajar.PerformClick()
                    pasos.Add(Fases(f))
                    f.btnCancelar.PerformClick()
                End Sub)
            frm.btnWorkOut.PerformClick()
            Assert.Null(FalloRespuesta)
            Assert.Equal({"Error en los datos", "Tiempo incorrecto", "Valor incorrecto"}, avisos)
            Assert.Equal({"1 0:0 Potencia 0",
                          "3 0:0 Potencia 0",
                          "3 0:5 Pendiente -20",
                          "1 0",
                          "False False",
                          "True False",
                          "False True 0:0 Potencia 0|0:5 Pendiente -20",
                          "0:5 Pendiente -20|0:0 Potencia 0"}, pasos)
            Assert.True(frm.CLibre.Visible)
            Assert.False(frm.CWorkout.Visible)
            Assert.Equal(0, Pendientes())
        Finally
            Cerrar(frm)
        End Try
    End Sub

    ''' <summary>
    ''' The grid sorted by a column: Modificar and Borrar act on the phase selected in the grid; an
    ''' empty or damaged file to load gives the error notice and leaves the phases and the file name.
    ''' </summary>
    <Fact>
    Public Sub EditorOrdenadoYArchivoMalo()
        Dim frm As FrmLibre = ArrancarDemo()
        Try
            Dim avisos As New List(Of String)
            For i = 1 To 2
                Anotar(avisos)
            Next
            Dim pasos As New List(Of String)
            ResponderLuego(Of FrmWorkOut)(
                Sub(f)
                    Poner(f, 5, f.opPotencia, 100)
                    f.btnModificar.PerformClick()
                    f.btnNuevo.PerformClick()
                    Poner(f, 10, f.opPotencia, 200)
                    f.btnModificar.PerformClick()
                    f.DtFases.Sort(f.DtFases.Columns("Valor"), ComponentModel.ListSortDirection.Descending)
                    f.DtFases.CurrentCell = f.DtFases.Rows(0).Cells(0)
                    Poner(f, 10, f.opPotencia, 250)
                    f.btnModificar.PerformClick()
                    pasos.Add(Fases(f))
                    f.DtFases.CurrentCell = f.DtFases.Rows(1).Cells(0)
                    f.btnBorrar.PerformClick()
                    pasos.Add(Fases(f))
                    For Each texto In {"", "hola"}
                        File.WriteAllText("malo.crdwo", texto)
                        ResponderArchivo(Path.GetFullPath("malo.crdwo"))
                        f.btnCargar.PerformClick()
                    Next
                    pasos.Add(Fases(f) & " " & (f.Nombre Is Nothing))
                    f.btnCancelar.PerformClick()
                End Sub)
            frm.btnWorkOut.PerformClick()
            Assert.Null(FalloRespuesta)
            Assert.Equal({"0:5 Potencia 100|0:10 Potencia 250", "0:10 Potencia 250", "0:10 Potencia 250 True"}, pasos)
            Assert.Equal({"Error en los datos", "Error en los datos"}, avisos)
            Assert.Equal(0, Pendientes())
        Finally
            Cerrar(frm)
        End Try
    End Sub

    ''' <summary>
    ''' A one-phase workout (30 s at 200 W): Abortar before the start goes back to free mode; once
    ''' started Abortar is off and no other test opens; Finalizar answered No goes on, answered Yes
    ''' releases the brake and saves the CSV; Volver a Libre goes back to free mode.
    ''' </summary>
    <Fact>
    Public Sub AbortarYFinalizar()
        Dim frm As FrmLibre = ArrancarDemo()
        Try
            Dim placa As CStatus = General.Placa.GetStatus
            Dim csv As String = Path.GetFullPath("fin.csv")
            frm.CPotencia.btnConsignaMas.PerformClick()
            Assert.Equal(30, placa.consignaW)
            For i = 1 To 2
                ResponderLuego(Of FrmWorkOut)(
                    Sub(f)
                        Poner(f, 30, f.opPotencia, 200)
                        f.btnModificar.PerformClick()
                        f.btnAceptar.PerformClick()
                    End Sub)
                frm.btnWorkOut.PerformClick()
                Assert.Null(FalloRespuesta)
                Assert.True(frm.CWorkout.Visible And frm.CWorkout.btnAbortar.Enabled)
                If i = 1 Then
                    frm.CWorkout.btnAbortar.PerformClick()
                    Assert.True(frm.CLibre.Visible And Not frm.CWorkout.Visible)
                    Assert.Equal(25, placa.consignaW)
                End If
            Next

            frm.CWorkout.btnIniciar.PerformClick()
            Assert.Equal(200, placa.consignaW)
            Assert.False(frm.CWorkout.btnAbortar.Enabled)
            Dim abiertos As Integer = 0
            Responder(Function(f) TypeOf f Is FrmWorkOut Or TypeOf f Is FrmPruebaEsfuerzo, Sub(f)
                                                                                              abiertos += 1
                                                                                              f.Close()
                                                                                          End Sub)
            frm.btnWorkOut.PerformClick()
            frm.btnEsfuerzo.PerformClick()
            Assert.Equal(0, abiertos)
            Assert.True(Esperar(Function() frm.CWorkout.lbWOReal.Text = "200 W", 3))

            Responder(Of FrmSiNo)(Sub(f) f.btnNo.PerformClick())
            frm.CWorkout.btnIniciar.PerformClick()
            Assert.True(frm.TimerWorkOut.Enabled)
            Assert.Equal("Finalizar", frm.CWorkout.btnIniciar.Text)
            Responder(Of FrmSiNo)(Sub(f) f.btnSi.PerformClick())
            ResponderArchivo(csv)
            frm.CWorkout.btnIniciar.PerformClick()
            Assert.False(frm.TimerWorkOut.Enabled)
            Assert.Equal(0, placa.consignaW)
            Assert.True(File.Exists(csv))
            Assert.Equal("Volver a Libre", frm.CWorkout.btnIniciar.Text)

            frm.CWorkout.btnIniciar.PerformClick()
            Assert.True(frm.CLibre.Visible)
            Assert.Equal(25, placa.consignaW)
            ' Left: the answer for the dialogs that must not open.
            Assert.Equal(1, Pendientes())
        Finally
            Cerrar(frm)
        End Try
    End Sub
End Class
