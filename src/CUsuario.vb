Public Class CUsuario
    Public Nombre As String = "husuario"
    Public Sexo As String = "M"
    Public Edad As Integer
    Public Peso As Integer
    Public Altura As Integer
    Public Ftp As Integer
    Public Hrmax As Integer
    ''' <summary>
    ''' Kcal per hour spent at the given power in watts: the mechanical work, W × 3600 J, over a
    ''' gross efficiency of 0.25 and 4184 J per kcal, about 3.44 kcal/h per watt.
    ''' </summary>
    Default Public ReadOnly Property KCalHora(Potencia As Double) As Double
        Get
            Return Potencia * 3600 / 0.25 / 4184
        End Get
    End Property
End Class
