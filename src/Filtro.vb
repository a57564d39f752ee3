''' <summary>
''' Exponential smoother: Acumular moves the stored value toward each input by one Factor-th of the
''' gap, and Valor returns that value.
''' </summary>
Public Class Filtro
    Private mValor As Double = 0
    Private Factor As Double = 1

    Sub New(ByVal Factor As Double)
        Me.Factor = Factor
    End Sub

    Function Acumular(ByVal X As Double) As Double
        ' Factors below 1, including zero, just store the input, so the division below never
        ' divides by zero.
        If Factor < 1 Then
            mValor = X
            Return Valor()
        End If

        Dim Dif As Double
        Dif = (X - mValor)
        ' Example: value 10, input 20, factor 4 gives 10 + 10/4 = 12.5.
        Dif /= Factor
        mValor += Dif

        Return mValor
    End Function
    Function Valor() As Double
        Return mValor
    End Function
    Sub SetValue(ByVal Cual As Double)
        mValor = Cual
    End Sub
    Sub SetFactor(ByVal Cual As Double)
        Factor = Cual
    End Sub
    Function Derivada() As Integer
        Return 0
    End Function
End Class
