Imports System.IO

''' <summary>
''' The stage (job 18): a GPX route of 260 m as the stage measures it (etapa.gpx: a flat start,
''' a climb, then flat again) on the demo board.
''' </summary>
Public Class EtapaTest
    Private ReadOnly Gpx As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "etapa.gpx")

    ''' <summary>
    ''' Something blue drawn on the panel: the profile or the route outline.
    ''' </summary>
    Private Function Dibujado(Panel As Control) As Boolean
        Dim bmp As New Bitmap(Panel.Width, Panel.Height)
        Panel.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
        For x = 0 To bmp.Width - 1 Step 2
            For y = 0 To bmp.Height - 1
                If bmp.GetPixel(x, y).ToArgb() = Color.Blue.ToArgb() Then Return True
            Next
        Next
        Return False
    End Function

    Private Function Desplazamiento(frm As FrmLibre) As Integer
        Return GetType(FrmLibre).GetField("OffsetEtapa", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm)
    End Function

    Private Sub AbrirEtapa(frm As FrmLibre)
        ResponderArchivo(Gpx)
        frm.btnEtapa.PerformClick()
        Assert.True(frm.CEtapa.Visible, "the stage panel is not shown")
        Assert.True(Esperar(Function() frm.CEtapa.lbPlato.Text <> "--", 5))
    End Sub

    ''' <summary>
    ''' The route's profile and map, a gear change, the start, the board's slope following the
    ''' route (flat start, then the climb after +100 m twice), and the end of the route: the notice,
    ''' the CSV and the free ride again.
    ''' </summary>
    <Fact>
    Public Sub EtapaHastaElFinalDeLaRuta()
        Dim frm As FrmLibre = ArrancarDemo(0)
        Try
            Dim csv As String = Path.Combine(Environment.CurrentDirectory, "etapa.csv")
            AbrirEtapa(frm)
            Assert.Equal(2, frm.TabControl1.SelectedIndex)
            Assert.True(Dibujado(frm.pnlPerfil), "no profile")
            Assert.True(Dibujado(frm.CEtapa.pnlMapa), "no map")
            Assert.Equal(0.0, Placa.GetStatus.consignaS)

            Dim plato As Integer = frm.CEtapa.lbPlato.Text
            frm.CEtapa.btnPlatoMas.PerformClick()
            Assert.True(Esperar(Function() Val(frm.CEtapa.lbPlato.Text) > plato, 3), "the chainring did not change")

            frm.CEtapa.btnIniciar.PerformClick()
            frm.emulaCadencia.Value = 90
            Assert.True(Esperar(Function() frm.CEtapa.lbDistancia.Text <> "---", 3))
            Assert.True(Placa.GetStatus.consignaS < 1, "flat start, slope " & Placa.GetStatus.consignaS)

            frm.btnEtapaMas100m.PerformClick()
            frm.btnEtapaMas100m.PerformClick()
            Assert.True(Esperar(Function() Placa.GetStatus.consignaS > 3, 3), "the slope did not follow the climb")

            Responder(Of FrmNotificar)(Sub(f) f.btnSi.PerformClick())
            ResponderArchivo(csv)
            Assert.True(Esperar(Function() File.Exists(csv), 20), "the end of the route was not reached")
            Assert.True(frm.CLibre.Visible)
            Assert.False(frm.CEtapa.Visible)
            Dim lineas As String() = File.ReadAllLines(csv)
            Assert.StartsWith("Minutes,", lineas(0))
            Assert.True(lineas.Length > 3, "the CSV holds " & lineas.Length & " lines")
            Assert.Equal(0, Pendientes())
        Finally
            Cerrar(frm)
        End Try
    End Sub

    ''' <summary>
    ''' A route along the equator over 0.01 degree of longitude is 1112 m long.
    ''' </summary>
    <Fact>
    Public Sub LongitudDeLaRuta()
        Dim Ruta As String = Path.Combine(Carpeta(PLACA_PWM), "ecuador.gpx")
        File.WriteAllText(Ruta, "<gpx><trk><trkseg><trkpt lat=""0"" lon=""0""><ele>0</ele></trkpt><trkpt lat=""0"" lon=""0.01""><ele>0</ele></trkpt></trkseg></trk></gpx>")
        Assert.Equal(1112, New ControlEtapaGpx(New Panel, New Panel, Ruta).GetTotalDist(), 0)
    End Sub

    ''' <summary>
    ''' The offset buttons keep the position between the start and the end of the route.
    ''' </summary>
    <Fact>
    Public Sub DesplazamientosDentroDeLaRuta()
        Dim frm As FrmLibre = ArrancarDemo(0)
        Try
            AbrirEtapa(frm)
            frm.btnEtapaMenos100m.PerformClick()
            frm.btnEtapaMenos1km.PerformClick()
            frm.btnEtapaMas1km.PerformClick()
            Assert.Equal(0, Desplazamiento(frm))
            For n = 1 To 3
                frm.btnEtapaMas100m.PerformClick()
            Next
            Assert.Equal(200, Desplazamiento(frm))
            frm.btnEtapaMenos100m.PerformClick()
            Assert.Equal(100, Desplazamiento(frm))
            frm.CEtapa.btnAbortar.PerformClick()
        Finally
            Cerrar(frm)
        End Try
    End Sub

    ''' <summary>
    ''' The open dialog cancelled leaves the free ride; Abort before the start goes back without a
    ''' CSV; Finish answered No goes on, answered Yes saves the CSV and goes back.
    ''' </summary>
    <Fact>
    Public Sub CancelarAbortarYFinalizar()
        Dim frm As FrmLibre = ArrancarDemo(0)
        Try
            ResponderArchivo(Nothing)
            frm.btnEtapa.PerformClick()
            Assert.True(frm.CLibre.Visible)
            Assert.False(frm.CEtapa.Visible)

            AbrirEtapa(frm)
            frm.CEtapa.btnAbortar.PerformClick()
            Assert.True(frm.CLibre.Visible)
            Assert.False(frm.CEtapa.Visible)

            AbrirEtapa(frm)
            frm.CEtapa.btnIniciar.PerformClick()
            Assert.False(frm.CEtapa.btnAbortar.Enabled)
            Responder(Of FrmSiNo)(Sub(f) f.btnNo.PerformClick())
            frm.CEtapa.btnIniciar.PerformClick()
            Assert.True(frm.CEtapa.Visible)
            Assert.Equal("Finalizar", frm.CEtapa.btnIniciar.Text)

            Dim csv As String = Path.Combine(Environment.CurrentDirectory, "fin.csv")
            Responder(Of FrmSiNo)(Sub(f) f.btnSi.PerformClick())
            ResponderArchivo(csv)
            frm.CEtapa.btnIniciar.PerformClick()
            Assert.True(File.Exists(csv))
            Assert.True(frm.CLibre.Visible)
            Assert.Equal(0, frm.TabControl1.SelectedIndex)
            Assert.Equal(0, Pendientes())
        Finally
            Cerrar(frm)
        End Try
    End Sub
End Class
