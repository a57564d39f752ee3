' Shared application state and small UI helpers. It holds the board-type codes and which one is
' active, the current user, bike and track, and the board's IP address and communication object
' through which the rest of the program reaches the hardware. It also formats second counts as
' clock text and shows modal yes/no and notice dialogs.
Option Explicit On
Imports System

Module General

    Public PLACA_WIFI As Integer = 0
    Public PLACA_PWM As Integer = 1
    Public PLACA_CLASICA As Integer = 2
    Public PLACA_W3 As Integer = 3
    ''' <summary>
    ''' Starts as the value of PLACA_PWM, which is 1.
    ''' </summary>
    Public TipoPlaca As Integer = PLACA_PWM
    Public Usuario As CUsuario = Nothing
    Public Bicicleta As CBicicleta = Nothing
    Public Pista As CPista = Nothing
    Public IPPlaca As String
    Public Placa As ICardComm
    ''' <summary>
    ''' Splits seconds into hours, minutes and seconds with each part padded to two digits, so 3725
    ''' gives "01:02:05". Hours are not wrapped at 24.
    ''' </summary>
    Public Function ToHora(segundos As Integer) As String
        Dim horas As Integer = segundos \ 3600
        segundos = segundos Mod 3600
        Dim minutos As Integer = segundos \ 60
        segundos = segundos Mod 60
        Return horas.ToString("00") + ":" + minutos.ToString("00") + ":" + segundos.ToString("00")

    End Function
    ''' <summary>
    ''' Same split as ToHora, but hours are not padded, so 3725 gives "1:02:05".
    ''' </summary>
    Public Function ToHora2(segundos As Integer) As String
        Dim horas As Integer = segundos \ 3600
        segundos = segundos Mod 3600
        Dim minutos As Integer = segundos \ 60
        segundos = segundos Mod 60
        Return horas.ToString("0") + ":" + minutos.ToString("00") + ":" + segundos.ToString("00")

    End Function
    Public Function SiNo(Mensaje As String)
        Dim si As New FrmSiNo()
        si.lbPregunta.Text = Mensaje
        ' True only when the dialog closes with Yes. Any other close counts as No.
        Dim r As Boolean = (si.ShowDialog() = System.Windows.Forms.DialogResult.Yes)
        si.Dispose()
        Return r
    End Function
    Public Sub Notificar(Mensaje As String)
        Dim nt As New FrmNotificar()
        nt.lbPregunta.Text = Mensaje
        nt.ShowDialog()
        nt.Dispose()
    End Sub

End Module
