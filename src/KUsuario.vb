''' <summary>
''' Rider data; Update derives Superficie from Peso and Altura, giving about 1.885 for the defaults
''' 90 and 175.
''' </summary>
Public Class KUsuario
    Public Altura As Double
    Public Peso As Double = 90
    Public Superficie As Double

    Public Sub New()
        Altura = 175
        Update()
    End Sub

    Public Sub Update()
        Superficie = (0.0178273 * Peso + 0.22 + (0.01477 * Altura - 0.64)) / 2
    End Sub
End Class
