''' <summary>
''' Holds track and air conditions; the constructor sets defaults and leaves factorPID at zero.
''' </summary>
Public Class KPista
    Public presion As Double
    Public temperatura As Double
    Public coefPista As Double
    Public velAire As Double
    Public factorPID As Double
    Public Sub New()
        presion = 760
        temperatura = 295
        coefPista = 1
        velAire = 0
    End Sub
End Class
