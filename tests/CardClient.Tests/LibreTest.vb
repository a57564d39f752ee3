Imports System.IO

''' <summary>
''' Riding in the main window on the demo board: the live view, the power, torque and slope panels,
''' the tiles that switch the mode, the free ride with its laps and CSV, the chart tab, the video
''' tab and the exit. The demo rider pedals at the emulation panel's cadence; the start leaves the
''' board in power mode at 25 W, on 39 x 15 (the default bike: chainrings 39 and 53, sprockets 11
''' to 25, a 698.5 mm wheel), with a rider of 68 kg.
''' </summary>
Public Class LibreTest

    ''' <summary>
    ''' The tiles, the readouts and the bars follow the board once a refresh; the tiles keep the
    ''' average and the maximum; the clocks and lap figures wait for Start.
    ''' </summary>
    <Fact>
    Public Sub VistaEnVivo()
        Dim frm As FrmLibre = ArrancarDemo(80, 120)
        Try
            ' 25 W at 80 rpm is 25 * 95.4926 / 80 = 29.8 N·dm; 80 rpm on 39 x 15 with a wheel of
            ' 698.5 * 3.14159 mm is 27.4 km/h.
            Assert.True(Esperar(Function() frm.CtCadencia.Valor = "80" And frm.CtPar.Valor = "30"))
            Assert.Equal("120", frm.CtHeartRate.Valor)
            Assert.Equal("25", frm.CtPotencia.Valor)
            Assert.Equal((27.4).ToString("0.0"), frm.ctVelocidad.Valor)
            Assert.Equal((0.4).ToString("0.0"), frm.lbWatiosKilo.Text)
            Assert.Equal("310", frm.lbKCal.Text)
            Assert.Equal("39 x 15", frm.lbPlatoPinon.Text)
            Assert.Equal((5.705).ToString("0.000") & " m/r", frm.lbDesRueda.Text)
            ' 25 W can't hold 27.4 km/h on the flat: the slope it stands for goes down.
            Assert.True(Val(frm.txPendiente.Text.Replace(",", ".")) < 0, frm.txPendiente.Text)
            Assert.True(frm.prgPwm.Value > 0)
            Assert.Equal(Placa.GetStatus.rawPwm, frm.prgPwm.Value)
            Assert.Equal("0:00:00 (0)", frm.lbTime.Text)
            Assert.True(Esperar(Function() frm.lbDistancia.Text <> (0).ToString("0.0"), 10))
            ' Not recording: the clock stays at zero and the lap figures show "---".
            Assert.Equal("00:00:00", frm.lbTiempo.Text)
            Assert.Equal("---", frm.txDistanciaLap.Text)
            Assert.Equal("---", frm.txVelMediaLap.Text)

            frm.emulaCadencia.Value = 100
            Assert.True(Esperar(Function() frm.CtCadencia.Valor = "100"))
            Assert.True(frm.CtCadencia.media > 80 And frm.CtCadencia.media < 100, frm.CtCadencia.media.ToString())
            Assert.Equal("Max: 100", frm.CtCadencia.lbMaximo.Text)
            Assert.Equal("Med: " & frm.CtCadencia.media.ToString("0"), frm.CtCadencia.lbMedia.Text)
        Finally
            Cerrar(frm)
        End Try
    End Sub

    ''' <summary>
    ''' Power mode: the target and its step go up and down with the panel's buttons, the board
    ''' brakes harder for a higher target, and the target stops at 0.
    ''' </summary>
    <Fact>
    Public Sub PanelPotencia()
        Dim frm As FrmLibre = ArrancarDemo(80, 120)
        Try
            Dim p As CtPotencia = frm.CPotencia
            Assert.True(p.Visible)
            Assert.True(Esperar(Function() p.lbValor.Text = "25" And p.lbIncremento.Text = "5" And frm.CtPar.Valor = "30"))
            Dim Freno As Integer = Placa.GetStatus.rawPwm

            p.btnConsignaMas.PerformClick()
            Assert.True(Esperar(Function() p.lbValor.Text = "30" And frm.CtPotencia.Valor = "30"))
            Assert.True(Esperar(Function() Placa.GetStatus.rawPwm > Freno))
            p.btnIncrementoMas.PerformClick()
            Assert.True(Esperar(Function() p.lbIncremento.Text = "6"))
            p.btnConsignaMas.PerformClick()
            Assert.True(Esperar(Function() p.lbValor.Text = "36"))
            p.btnIncrementoMenos.PerformClick()
            p.btnIncrementoMenos.PerformClick()
            Assert.True(Esperar(Function() p.lbIncremento.Text = "4"))
            p.btnConsignaMenos.PerformClick()
            Assert.True(Esperar(Function() p.lbValor.Text = "32" And frm.CtPotencia.Valor = "32"))
            For k = 1 To 9
                p.btnConsignaMenos.PerformClick()
            Next
            Assert.True(Esperar(Function() p.lbValor.Text = "0" And frm.CtPotencia.Valor = "0"))
        Finally
            Cerrar(frm)
        End Try
    End Sub

    ''' <summary>
    ''' Torque mode, reached from the torque tile: the target and its step go up and down with the
    ''' panel's buttons, and the power follows the torque.
    ''' </summary>
    <Fact>
    Public Sub PanelPar()
        Dim frm As FrmLibre = ArrancarDemo(80, 120)
        Try
            Dim p As CtPotencia = frm.CPar
            Assert.True(Esperar(Function() frm.CtPar.Valor = "30"))
            Clic(frm.CtPar)
            Assert.True(Esperar(Function() p.Visible And p.lbValor.Text = "30" And p.lbIncremento.Text = "5"))
            Assert.False(frm.CPotencia.Visible)

            ' 2.98 + 0.5 N·m is 34.8 N·dm; at 80 rpm that is 34.8 * 80 / 95.4926 = 29 W.
            p.btnConsignaMas.PerformClick()
            Assert.True(Esperar(Function() p.lbValor.Text = "35" And frm.CtPar.Valor = "35" And frm.CtPotencia.Valor = "29"))
            p.btnIncrementoMas.PerformClick()
            Assert.True(Esperar(Function() p.lbIncremento.Text = "6"))
            p.btnConsignaMenos.PerformClick()
            Assert.True(Esperar(Function() p.lbValor.Text = "29" And frm.CtPar.Valor = "29"))
            p.btnIncrementoMenos.PerformClick()
            p.btnIncrementoMenos.PerformClick()
            Assert.True(Esperar(Function() p.lbIncremento.Text = "4"))
            ' The step stops at 0: five tenths taken one by one leave none.
            For k = 1 To 6
                p.btnIncrementoMenos.PerformClick()
            Next
            Assert.True(Esperar(Function() p.lbIncremento.Text = "0"))
        Finally
            Cerrar(frm)
        End Try
    End Sub

    ''' <summary>
    ''' Slope mode, reached from the speed tile: the target slope, the chainring and the sprocket go
    ''' up and down with the panel's buttons, the chainring stops at the biggest one, and the gear
    ''' buttons step through the bike's ratios in order.
    ''' </summary>
    <Fact>
    Public Sub PanelPendienteYCambios()
        Dim frm As FrmLibre = ArrancarDemo(80, 120)
        Try
            Dim b As CtBicicleta = frm.CBicicleta
            Assert.True(Esperar(Function() frm.CtCadencia.Valor = "80"))
            Clic(frm.ctVelocidad)
            Assert.True(Esperar(Function() b.Visible))
            Dim Pendiente As Double = Placa.GetStatus.consignaS
            b.btnPendienteMas.PerformClick()
            b.btnPendienteMas.PerformClick()
            Assert.True(Esperar(Function() b.lbPendiente.Text = (Pendiente + 0.2).ToString("0.0")))
            b.btnPendienteMenos.PerformClick()
            Assert.True(Esperar(Function() b.lbPendiente.Text = (Pendiente + 0.1).ToString("0.0")))

            b.btnPlatoMas.PerformClick()
            Assert.True(Esperar(Function() b.lbPlato.Text = "53" And frm.lbPlatoPinon.Text = "53 x 15"))
            b.btnPlatoMas.PerformClick()
            b.btnPinonMas.PerformClick()
            Assert.True(Esperar(Function() b.lbPinon.Text = "17" And frm.lbPlatoPinon.Text = "53 x 17"))
            b.btnPlatoMenos.PerformClick()
            b.btnPinonMenos.PerformClick()
            Assert.True(Esperar(Function() frm.lbPlatoPinon.Text = "39 x 15"))

            ' 39 x 15 (2.6) is followed by 53 x 20 (2.65) and preceded by 53 x 21 (2.52).
            frm.btnValorMas.PerformClick()
            Assert.True(Esperar(Function() frm.lbPlatoPinon.Text = "53 x 20" And b.lbPinon.Text = "20"))
            frm.btnValorMenos.PerformClick()
            frm.btnValorMenos.PerformClick()
            Assert.True(Esperar(Function() frm.lbPlatoPinon.Text = "53 x 21"))
            Assert.Equal((5.538).ToString("0.000") & " m/r", frm.lbDesRueda.Text)
        Finally
            Cerrar(frm)
        End Try
    End Sub

    ''' <summary>
    ''' A click on a tile switches the mode and takes what the rider does now as the target: the
    ''' torque tile holds the torque (the power follows the cadence), the power tile holds the
    ''' power (the torque follows it), the speed tile holds the slope in half steps, or 0 when the
    ''' rider stands still.
    ''' </summary>
    <Fact>
    Public Sub ClicEnFichaCambiaElModo()
        Dim frm As FrmLibre = ArrancarDemo(80, 120)
        Try
            Assert.True(Esperar(Function() frm.CtPar.Valor = "30"))
            Clic(frm.CtPar)
            Assert.True(Esperar(Function() frm.CPar.Visible And frm.CPar.lbValor.Text = "30"))
            Assert.False(frm.CPotencia.Visible)
            ' 29.8 N·dm at 100 rpm is 31 W.
            frm.emulaCadencia.Value = 100
            Assert.True(Esperar(Function() frm.CtPotencia.Valor = "31" And frm.CtPar.Valor = "30"))

            Clic(frm.CtPotencia)
            Assert.True(Esperar(Function() frm.CPotencia.Visible And frm.CPotencia.lbValor.Text = "31"))
            Assert.False(frm.CPar.Visible)
            ' 31 W at 80 rpm is 37 N·dm.
            frm.emulaCadencia.Value = 80
            Assert.True(Esperar(Function() frm.CtPar.Valor = "37" And frm.CtPotencia.Valor = "31"))

            Dim Pendiente As Double = Placa.GetStatus.slope
            Clic(frm.ctVelocidad)
            Assert.True(Esperar(Function() frm.CBicicleta.Visible))
            Assert.False(frm.CPotencia.Visible)
            Dim Consigna As Double = Placa.GetStatus.consignaS
            Assert.True(Consigna * 2 = Math.Round(Consigna * 2) And Math.Abs(Consigna - Pendiente) < 0.76, Pendiente & " -> " & Consigna)

            ' Standing still the board's slope runs to its limit, but the tile takes 0.
            frm.emulaCadencia.Value = 0
            Assert.True(Esperar(Function() frm.CtCadencia.Valor = "0" And Placa.GetStatus.slope > 1))
            Clic(frm.ctVelocidad)
            Assert.True(Esperar(Function() frm.CBicicleta.Visible And frm.CBicicleta.lbPendiente.Text = (0).ToString("0.0")))
        Finally
            Cerrar(frm)
        End Try
    End Sub

    ''' <summary>
    ''' Free ride: Start resets the averages and opens lap 1, Lap closes it and opens lap 2, Finish
    ''' saves the ride as CSV through the save dialog; the laps grid shows both laps.
    ''' </summary>
    <Fact>
    Public Sub RecorridoLibre()
        Dim frm As FrmLibre = ArrancarDemo(60, 120)
        Try
            Dim Csv As String = Path.Combine(Environment.CurrentDirectory, "libre.csv")
            Assert.True(Esperar(Function() frm.CtCadencia.Valor = "60"))
            frm.emulaCadencia.Value = 80
            Assert.False(frm.btnLap.Enabled)

            frm.btnIniciar.PerformClick()
            Assert.Equal("Finalizar", frm.btnIniciar.Text)
            Assert.True(frm.btnLap.Enabled)
            Assert.Equal(Color.LightGray, frm.btnWorkOut.ForeColor)
            Assert.True(Esperar(Function() frm.lbTiempo.Text = "00:00:03"))
            ' The 60 rpm from before the start are out of the average.
            Assert.Equal(80.0, frm.CtCadencia.media)
            Assert.NotEqual("---", frm.txDistanciaLap.Text)

            frm.btnLap.PerformClick()
            Assert.True(Esperar(Function() frm.lbTiempoLap.Text = "00:00:01"))
            ResponderArchivo(Csv)
            frm.btnIniciar.PerformClick()
            Assert.Equal(0, Pendientes())
            Assert.Equal("Iniciar", frm.btnIniciar.Text)
            Assert.False(frm.btnLap.Enabled)
            Assert.Equal(Color.Black, frm.btnWorkOut.ForeColor)

            Dim Laps = frm.GLaps.Rows.Cast(Of DataGridViewRow).OrderBy(Function(r) r.Cells("Num").Value).ToList()
            Assert.Equal(2, Laps.Count)
            Assert.Equal("00:00:00", Laps(0).Cells("TTot").Value)
            Assert.Equal("00:00:03", Laps(0).Cells("TLap").Value)
            Assert.Equal("00:00:03", Laps(1).Cells("TTot").Value)
            Assert.True(CDbl(Laps(0).Cells("Dist").Value) > 0)
            Assert.Equal(120, CInt(Laps(0).Cells("Card").Value))
            ' The copy leaves out the first column, Num.
            frm.TabControl1.SelectedTab = frm.TabLp
            frm.btnExportarLaps.PerformClick()
            Dim Copia() As String = Clipboard.GetText().Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
            Assert.Equal(3, Copia.Length)
            Assert.StartsWith("TTot" & vbTab & "TLap" & vbTab & "Dist", Copia(0))
            Assert.Contains("00:00:03" & vbTab, Copia(1) & Copia(2))

            Dim Lineas() As String = File.ReadAllLines(Csv)
            Assert.Equal("Minutes, Torq (N-m),Km/h,Watts,Km,Cadence,Hrate,ID", Lineas(0))
            Assert.True(Lineas.Length >= 3, Lineas.Length.ToString())
            Dim Ultima() As String = Lineas(Lineas.Length - 1).Split(","c)
            Assert.Equal({"25", "80", "120", "0"}, {Ultima(3), Ultima(5), Ultima(6), Ultima(7)}.Select(Function(c) c.Trim()))
            Assert.True(Val(Ultima(0)) > 0.03 And Val(Ultima(4)) > 0, Lineas(Lineas.Length - 1))
        Finally
            Cerrar(frm)
        End Try
    End Sub

    ''' <summary>
    ''' Chart tab: each check box adds or takes away its series; in a free ride the window buttons
    ''' move the X axis minimum (in minutes) to the last 5 or 15 minutes, or back to the start. The
    ''' ride is made 25 minutes old by moving its start time back; within that, the 1 h window and
    ''' the whole ride both start at 0.
    ''' </summary>
    <Fact>
    Public Sub Grafica()
        Dim frm As FrmLibre = ArrancarDemo(80, 120)
        Try
            Dim Series = Function() String.Join(",", frm.Grafica.Series.Select(Function(s) s.Name))
            Assert.Equal("Wat,Heart,Cad", Series())
            frm.ckCardio.Checked = False
            Assert.Equal("Wat,Cad", Series())
            frm.ckTorke.Checked = True
            frm.ckPendiente.Checked = True
            Assert.Equal("Wat,Tork,Cad,Pend", Series())

            ' A ride that began 25 minutes ago.
            frm.btnIniciar.PerformClick()
            GetType(FrmLibre).GetField("TInicio", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(frm, Now.AddMinutes(-25))
            Dim Eje = frm.Grafica.ChartAreas(0).AxisX
            Assert.True(Esperar(Function() Eje.Minimum = 20))
            frm.btnGraf15.PerformClick()
            Assert.Equal(10.0, Eje.Minimum)
            Assert.Equal(Color.Blue, frm.btnGraf15.ForeColor)
            Assert.Equal(Color.Black, frm.btnGraf5.ForeColor)
            frm.btnGrafAll.PerformClick()
            Assert.Equal(0.0, Eje.Minimum)
            frm.btnGraf5.PerformClick()
            Assert.Equal(20.0, Eje.Minimum)
            frm.btnGraf1h.PerformClick()
            Assert.Equal(0.0, Eje.Minimum)
            Assert.True(frm.pnlTGrafica.Visible)
        Finally
            Cerrar(frm)
        End Try
    End Sub

    ''' <summary>
    ''' Video tab: the open button gives the chosen file to the player; a cancelled dialog leaves
    ''' it as it was.
    ''' </summary>
    <Fact>
    Public Sub Video()
        Dim frm As FrmLibre = ArrancarDemo()
        Try
            Dim Peli As String = Path.Combine(Environment.CurrentDirectory, "paseo.avi")
            File.WriteAllText(Peli, "")
            frm.TabControl1.SelectedTab = frm.TbPelis
            ResponderArchivo(Nothing)
            frm.ToolStripButton1.PerformClick()
            Assert.Equal("", frm.player.URL)
            ResponderArchivo(Peli)
            frm.ToolStripButton1.PerformClick()
            Assert.Equal(0, Pendientes())
            Assert.Equal(Peli, frm.player.URL)
            Assert.Equal(Peli, frm.lbNomPelicula.Text)
        Finally
            Cerrar(frm)
        End Try
    End Sub

    ''' <summary>
    ''' Exit asks first: No keeps the program riding, Yes closes it with the brake at 0, and the
    ''' board keeps it there.
    ''' </summary>
    <Fact>
    Public Sub Salir()
        Dim frm As FrmLibre = ArrancarDemo(80, 120)
        Try
            Dim Demo As CardCommDemo = Placa
            Assert.True(Esperar(Function() Demo.Intensidad > 0))
            Dim Pregunta As String = ""
            Responder(Of FrmSiNo)(Sub(f)
                                      Pregunta = f.lbPregunta.Text
                                      f.DialogResult = DialogResult.No
                                  End Sub)
            frm.btnExit.PerformClick()
            Assert.Equal("Salir del programa?", Pregunta)
            Assert.False(frm.IsDisposed)
            Assert.True(frm.Visible And frm.TRefresco.Enabled)
            Assert.True(Demo.Intensidad > 0)

            Responder(Of FrmSiNo)(Sub(f) f.DialogResult = DialogResult.Yes)
            frm.btnExit.PerformClick()
            Assert.True(Esperar(Function() frm.IsDisposed, 10))
            Assert.Equal(0.0, Demo.Intensidad)
            Esperar(Function() False, 0.5)
            Assert.Equal(0.0, Demo.Intensidad)
            Assert.Equal(0, Demo.GetStatus.rawPwm)
        Finally
            Cerrar(frm)
        End Try
    End Sub

    ''' <summary>
    ''' The tiles' and laps' averages weigh each reading by the time it was held: 100 then 200,
    ''' each held alike, average 150.
    ''' </summary>
    <Fact>
    Public Sub MediaPorTiempo()
        Dim Media As New CMediaParam
        Media.SetValue(100)
        Threading.Thread.Sleep(300)
        Media.SetValue(200)
        Threading.Thread.Sleep(300)
        Media.SetValue(0)
        Assert.InRange(Media.Media, 140, 160)
    End Sub

    ''' <summary>
    ''' The profile chart of the ride: a 1500 W sprint in the last 30 s of a 2-minute ride, drawn
    ''' in a 1-minute window, has its power line at the right end, below the top of a scale that
    ''' rounds the peak up to 1600.
    ''' </summary>
    <Fact>
    Public Sub PerfilDelRecorrido()
        Dim frm As FrmLibre = ArrancarDemo()
        Try
            Dim Tabla As New DataTable
            For Each c In {"Num", "ppm", "rpm", "wat", "watRef", "torque", "torqueRef"}
                Tabla.Columns.Add(c, GetType(Double))
            Next
            For n = 0 To 120
                Tabla.Rows.Add(n, 120, 80, If(n < 90, 100, 1500), DBNull.Value, 50, DBNull.Value)
            Next
            Dim Panel As New Panel With {.Width = 430, .Height = 250}
            Dim Imagen As New Bitmap(Panel.Width, Panel.Height)
            Using G As Graphics = Graphics.FromImage(Imagen)
                Call New ControlStatus(Panel, Tabla).Paint(G, 60)
            End Using
            ' IniX 130, Anchura 290, IniY 220, Altura 200: 1500 of 1600 is 187 px up.
            Dim Y As Integer = 220 - 1500 * 200 \ 1600
            Assert.True(Enumerable.Range(Y - 3, 7).Any(Function(v) Imagen.GetPixel(130 + 290 - 5, v).ToArgb() = Color.Blue.ToArgb()), "no sprint at the right end")
        Finally
            Cerrar(frm)
        End Try
    End Sub

    ''' <summary>
    ''' Clicks a tile in its middle as the rider does, with the X server's pointer, and not so
    ''' soon after the last click that the two make a double click.
    ''' </summary>
    Private Shared Sub Clic(Ficha As CtElement)
        Esperar(Function() False, SystemInformation.DoubleClickTime / 1000 + 0.1)
        Dim p As Point = Ficha.lbValor.PointToScreen(New Point(Ficha.lbValor.Width \ 2, Ficha.lbValor.Height \ 2))
        Process.Start("xdotool", "mousemove " & p.X & " " & p.Y & " click 1").WaitForExit()
    End Sub
End Class
