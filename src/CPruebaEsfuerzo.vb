''' <summary>
''' Field-only record with no behaviour. It holds paired T and P integers for each phase
''' (Calentamiento, CadenciaMinima, Escalon, TTransicion, TParadinya and two Enfriamiento stages)
''' and a PotMaxima that defaults to 600. It also holds run fields such as Estado, Fase, TRestante,
''' PotActual, Terminar, TInicio and IndAct, which start at their type defaults.
''' </summary>
Public Class CPruebaEsfuerzo
    Public TCalentamiento As Integer
    Public PCalentarmiento As Integer
    Public CadenciaMinima As Integer
    Public TCadenciaMinima As Integer
    Public PPrimerEscalon As Integer
    Public TEscalon As Integer
    Public TTransicion As Integer
    Public PEscalon As Integer
    Public TParadinya As Integer
    Public TEnfriamiento1 As Integer
    Public PEnfriamiento1 As Integer
    Public TEnfriamiento2 As Integer
    Public PEnfriamiento2 As Integer
    Public PotMaxima As Integer = 600
    Public Estado As String
    Public Fase As Integer
    Public TRestante As Integer
    Public PotEscalonActual As Integer
    Public PotActual As Double
    Public PotSiguiente As Integer
    Public Terminar As Boolean
    Public TCadenciaPoca As Integer
    Public TInicio As Date
    Public IndAct As Integer
End Class
