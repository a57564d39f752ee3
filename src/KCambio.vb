''' <summary>
''' One gear pair: chainring index, sprocket index and their tooth ratio.
''' </summary>
Public Class KCambio
    Public plato As Integer
    Public piñon As Integer
    Public relacion As Double
End Class
