''' <summary>
''' Declares the FrmArrancando form class, with no members or behaviour added here.
''' </summary>
Public Class FrmArrancando
End Class
