''' <summary>
''' A tile of the live view: its title, the reading in big type with its unit, and the average
''' and maximum of the readings since the last Reset. A click anywhere on it raises Clicado.
''' </summary>
Public Class CtElement

    Public Event Clicado()

    ''' <summary>
    ''' Average of the readings given to Valor since the last Reset, one reading per refresh.
    ''' </summary>
    Public media As Double = 0
    Dim Maximo As Double = 0
    Dim NumValores As Integer = 0
    Dim mFormato As String = "0"

    Public Property Titulo() As String
        Get
            Return lbTitulo.Text
        End Get
        Set(ByVal value As String)
            lbTitulo.Text = value
        End Set
    End Property

    Public Property TitMedida() As String
        Get
            Return lbMedida.Text
        End Get
        Set(ByVal value As String)
            lbMedida.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Number format of the average and the maximum.
    ''' </summary>
    Public Property Formato() As String
        Get
            Return mFormato
        End Get
        Set(ByVal value As String)
            mFormato = value
            MostrarMedias()
        End Set
    End Property

    ''' <summary>
    ''' The reading as text, formatted by the caller in the current culture; it is shown as it
    ''' comes and its number goes into the average and the maximum.
    ''' </summary>
    Public Property Valor() As String
        Get
            Return lbValor.Text
        End Get
        Set(ByVal value As String)
            lbValor.Text = value
            Dim v As Double = CDbl(value)
            media = (media * NumValores + v) / (NumValores + 1)
            If NumValores = 0 OrElse v > Maximo Then Maximo = v
            NumValores += 1
            MostrarMedias()
        End Set
    End Property

    Public Sub Reset()
        media = 0
        Maximo = 0
        NumValores = 0
        MostrarMedias()
    End Sub

    Private Sub MostrarMedias()
        lbMedia.Text = "Med: " & media.ToString(mFormato)
        lbMaximo.Text = "Max: " & Maximo.ToString(mFormato)
    End Sub

    Private Sub CtElement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Click, lbTitulo.Click, lbValor.Click, lbMedida.Click, lbMedia.Click, lbMaximo.Click
        RaiseEvent Clicado()
    End Sub
End Class
