''' <summary>
''' Holds a name, a weight and two integer lists. Desarrollo maps the Diametro index to a diameter
''' in millimetres: inch sizes are multiplied by 25.4, cases 3 and 5 give 698.5, and any other index
''' gives 0.
''' </summary>
Public Class CBicicleta
    Public Nombre As String = "husuario"
    Public Diametro As Integer = 0
    Public PesoBici As Integer = 6000
    Public Platos As List(Of Integer)
    Public Pinones As List(Of Integer)
    Public ReadOnly Property Desarrollo As Double
        Get
            Select Case Diametro
                Case 0
                    Return 24 * 25.4
                Case 1
                    Return 26 * 25.4
                Case 2
                    Return 27 * 25.4
                Case 3, 5
                    Return 698.5
                Case 4
                    Return 29 * 25.4
            End Select
            Return 0
        End Get
    End Property

End Class
