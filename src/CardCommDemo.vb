''' <summary>
''' Demo driver that simulates the board on a timer instead of a serial port, so the serial receive
''' handler is left empty.
''' </summary>
Public Class CardCommDemo
    Inherits CardCommClassic

    Private UltimaCadencia As Date = Date.Now
    Public Sub New(Nombre As String)
        MyBase.New("None")

        mPuerto = Nombre
        mIniciada = True

        ' Loads the torque-to-resistance table, one value per line. Reading stops at the first
        ' blank line or at end of file, since ReadLine then returns Nothing, which VB treats as
        ' equal to "".
        Using sr As New IO.StreamReader("grfPar90.txt")
            TblPar.Add(New List(Of Double))
            While True
                Dim St As String = sr.ReadLine
                If St = "" Then Exit While
                TblPar.Item(0).Add(Val(St))
            End While
        End Using

        Status.incrementoW = 5
        Status.incrementoP = 0.5

        Bicicleta.Update()
        Tm.Interval = 100
        Tm.Enabled = True


    End Sub
    ''' <summary>
    ''' The demo table has one column, one value per tenth of N·m, read as Temporizador reads it.
    ''' </summary>
    Protected Overrides Function calcularMando(ByVal par As Double, ByVal cad As Double) As Double
        If (par > 900 Or par <= 0) Then par = 0
        Return TblPar.Item(0)(CInt(par))
    End Function
    Protected Sub Sp_DataReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles Sp.DataReceived

    End Sub
    Private Sub Temporizador(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tm.Tick
        If Status.cadence = 0 Then
            UltimaCadencia = Date.Now
        Else
            ' Milliseconds between simulated distance pulses. At 60 rpm: 16666.67 / 60 / 4 / 0.8 ≈
            ' 86.8 ms.
            Dim ProxT As Double = 16666.666666666668 / Status.cadence / 4 / 0.8
            Dim Dif As Double = Date.Now.Subtract(UltimaCadencia).TotalMilliseconds
            Do While Dif > ProxT
                Status.distancia += Bicicleta.DistanciaPulso / 1000
                Registrar()
                ' Advancing by ProxT rather than resetting to Now keeps the leftover time. Every
                ' pulse due is counted, so a 100 ms tick can count several.
                UltimaCadencia = UltimaCadencia.AddMilliseconds(ProxT)
                Dif -= ProxT
            Loop
        End If

        If mTipoControl = -1 Then Exit Sub
        Status.slope = PotPend(Status.speed, Status.power)
        If mTipoControl = 1 Then 'Estamos en control del par
            If Status.cadence > 0 Then
                ' Torque and power are linked by the factor 95.4926. For example, 200 W at 80 rpm
                ' gives 200 * 95.4926 / 80 ≈ 238.7.
                mParSat = Status.power * 95.4926 / Status.cadence
                mPar = mParSat
            Else
                mParSat = 0
                mPar = 0
            End If
        ElseIf mTipoControl = 0 Then
            Status.power = mPar * Status.cadence / 95.4926
        ElseIf mTipoControl = 2 Then
            If Status.cadence > 0 Then
                'Mirar la diferencia de pendiente
                'En una hipotética bici de 4 Kg una pendiente del 10% supondría 400 w de potencia. Renoramelo a esa diferencia  
                Dim DifParSat As Double = Math.Abs(Status.slope - Status.consignaS) * 40 / (4 + (Pista.factorPID - 4) * 2)
                If Status.slope > Status.consignaS Then
                    If mParSat > DifParSat Then
                        mParSat -= DifParSat
                        mPar -= DifParSat
                    End If
                    Status.power = mPar * Status.cadence / 95.4926
                Else
                    If mParSat < 999 - DifParSat Then
                        mParSat += DifParSat
                        mPar += DifParSat
                    End If
                    Status.power = mPar * Status.cadence / 95.4926
                End If
            End If
        End If
        mParCal += (mParSat - mParCal) / 2000
        Dim Par As Double = mPar

        ' CInt(Par) indexes the table, so it needs at least 901 entries. Torque outside (0, 900]
        ' falls back to index 0.
        If (Par > 900 Or Par <= 0) Then Par = 0

        Dim Resist As Double = TblPar.Item(0)(CInt(Par))

        Intensidad = Resist
        If Status.cadence = 0 Then Intensidad = 0 Else Intensidad = mIntensidad
    End Sub


End Class
