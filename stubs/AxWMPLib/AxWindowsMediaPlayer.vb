' Stand-in for AxWMPLib.AxWindowsMediaPlayer, the ActiveX control of Windows Media Player, which
' runs no video here. It only shows, as text, the file that it was given in URL.

Namespace AxWMPLib

    Public Class AxWindowsMediaPlayer
        Inherits Control

        Private UrlActual As String = ""

        Public Sub New()
            BackColor = Color.Black
            ForeColor = Color.White
            ResizeRedraw = True
        End Sub

        Public Property URL As String
            Get
                Return UrlActual
            End Get
            Set(value As String)
                UrlActual = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using Pincel As New SolidBrush(ForeColor)
                e.Graphics.DrawString(UrlActual, Font, Pincel, ClientRectangle)
            End Using
        End Sub

    End Class

End Namespace
