''' <summary>
''' Named settings record with no behaviour; its defaults are Presion 700, Temperatura 298 and
''' factorPid 10.
''' </summary>
Public Class CPista
    Public Nombre As String = "husuario"
    Public Presion As Integer = 700
    Public Temperatura As Integer = 298
    Public FactorPista As Double = 0
    Public VelAire As Integer = 0
    Public factorPid As Integer = 10
End Class
