''' <summary>
''' Public-field containers with no behaviour. CRegistro pairs a tLast double with a reg list of
''' CMedida that is created along with the object, so it starts empty rather than Nothing. CStatus
''' is a flat record of readings, paired consigna and incremento fields, raw integer twins of
''' campoMagnetico and pwm, teclasLeft and teclasRight strings, and Reg_ counters. Its teclas list
''' has no initializer, so it stays Nothing until assigned.
''' </summary>
Public Class CRegistro
    Public tLast As Double
    Public reg As New List(Of CMedida)
End Class

Public Class CStatus
    Public regulacion As String
    Public heartRate As Double
    Public cadence As Double
    Public power As Double
    Public temperatura As Double
    Public par As Double
    Public campoMagnetico As Double

    Public rawCampoMagnetico As Integer
    Public pwm As Double
    Public rawPwm As Integer

    Public revoluciones As Integer
    Public consignaW As Integer
    Public incrementoW As Integer
    Public consignaP As Double
    Public incrementoP As Double
    Public kcalHora As Double
    Public kcal As Double
    Public teclasLeft As String
    Public teclasRight As String
    Public teclas As List(Of Integer)

    Public tiempo As Integer
    Public speed As Double
    Public plato As Double
    Public pinon As Double
    Public relacion As Double
    Public distancia As Double
    Public slope As Double
    Public consignaS As Double
    Public incrementoS As Double

    Public consignaC As Double
    Public incrementoC As Double
    Public cardioEstable As Boolean
    Public powerSat As Double
    Public parSat As Double
    Public parCal As Double
    Public Reg_TotPulsos As Integer
    Public Reg_TotTime As Integer
    Public Reg_TotMarcha As Integer
    Public Reg_TotStart As Integer
End Class
