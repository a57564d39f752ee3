''' <summary>
''' Plain holder of ten public Double fields with no logic of its own.
''' </summary>
Public Class CMedida
    Public a As Double
    Public t As Double
    Public p As Double
    Public pc As Double
    Public ps As Double
    Public m As Double
    Public w As Double
    Public c As Double
    Public r As Double
    Public v As Double
End Class
