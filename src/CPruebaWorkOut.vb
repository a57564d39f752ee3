''' <summary>
''' Field-only records with no behaviour. CPruebaWorkOut starts with an empty ordered list of
''' CPruebaWorkOutItemT and has IndAct, FaseAct, Estado and TRestante fields. Each
''' CPruebaWorkOutItemT has Minutos, Segundos and Valor, plus a Tipo that defaults to "Potencia".
''' </summary>
Public Class CPruebaWorkOut
    Public Tipo As Integer
    Public ItemsT As New List(Of CPruebaWorkOutItemT)
    Public IndAct As Integer
    Public Estado As String
    Public FaseAct As Integer
    Public TRestante As Integer
End Class

Public Class CPruebaWorkOutItemT
    Public Property Minutos As Integer
    Public Property Segundos As Integer
    Public Property Tipo As String = "Potencia"
    Public Property Valor As Integer
End Class
