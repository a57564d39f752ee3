''' <summary>
''' Field-only record with integer settings (twarmup, twingate, sillin, biela, peso), tpc and Par
''' doubles, an estado string and four start dates.
''' </summary>
Public Class CPruebaWingate
    Public twarmup As Integer
    Public twingate As Integer
    Public sillin As Integer
    Public biela As Integer
    Public peso As Integer
    Public tpc As Double
    Public estado As String
    Public TInicio As Date
    Public TIniWarm As Date
    Public TIniPararBobina As Date
    Public TIniWingate As Date


    Public Par As Double
End Class
