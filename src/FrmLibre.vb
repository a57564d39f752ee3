' Holds the state of a designer-generated form: Win32 imports for reparenting a window and sending
' it a maximize command, a process handle, per-lap running values with a lap table, test objects
' and chart series. Only fields and declarations appear here, so no call order is fixed by this
' code.
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports Newtonsoft.Json

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmLibre
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Auto lets the runtime pick the ANSI or Unicode entry point; the call makes hWndChild a child
    ''' window of hWndNewParent.
    ''' </summary>
    Declare Auto Function SetParent Lib "user32.dll" (ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As Int32
    ''' <summary>
    ''' Int32 wParam and lParam fit WM_SYSCOMMAND, whose command code is small.
    ''' </summary>
    Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal Msg As Int32, ByVal wParam As Int32, ByVal lParam As Int32) As Int32
    Const WM_SYSCOMMAND = &H112
    ''' <summary>
    ''' Sent as wParam with WM_SYSCOMMAND, this asks the target window to maximize as if from its
    ''' system menu.
    ''' </summary>
    Const SC_MAXIMIZE = &HF030
    Dim proc As Process

    Dim Status As CStatus

    Dim TInicio As Date
    Dim TInicioLap As Date
    Dim TLapAnt As Date
    Dim DistanciaIniLap As Double
    Dim PotenciaMaxLap As Integer
    Dim DistanciaLapAnt As Double
    Dim TotalPotenciaLap As Double
    Dim ElevPosLap As Double
    Dim ElevNegLap As Double
    Dim KCalLap As Double
    Dim TbLaps As DataTable
    Dim RcLap As DataRow

    Dim PEsfuerzo As CPruebaEsfuerzo
    Dim PEtapa As CPruebaEtapa
    Dim WorkOut As CPruebaWorkOut
    Dim Wingate As CPruebaWingate
    Dim TbDatos As DataTable
    Dim ControlStatus As ControlStatus
    Dim ControlEtapaGpx As ControlEtapaGpx


    Dim SerieRefWat As System.Windows.Forms.DataVisualization.Charting.Series
    Dim SerieRefTork As System.Windows.Forms.DataVisualization.Charting.Series
    Dim SerieRefPend As System.Windows.Forms.DataVisualization.Charting.Series

    Dim SerieWat As DataVisualization.Charting.Series
    Dim SerieTork As DataVisualization.Charting.Series
    Dim SerieHeart As DataVisualization.Charting.Series
    Dim SerieCad As DataVisualization.Charting.Series
    Dim SeriePend As DataVisualization.Charting.Series

    Dim TErrorClave As Date

    Dim DsAnalisis As DataSet
    Dim TbPruebas As DataTable
    Dim TbCongelada As DataTable

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

End Class
