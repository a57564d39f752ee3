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
        Dim frm As FrmLibre = ArrancarDemo(80, 120)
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
End Class
