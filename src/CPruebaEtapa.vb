''' <summary>
''' Field-only record holding an Estado string and a TInicio date.
''' </summary>
Public Class CPruebaEtapa
    Public Estado As String
    Public TInicio As Date

End Class
