''' <summary>
''' Panel of a target mode (power or torque): the target and its step, each with a plus and a
''' minus button. The buttons only raise their events; the caller asks the board and shows back
''' what the board reports through Valor and Incremento.
''' </summary>
Public Class CtPotencia

    Public Event IncConsigna()
    Public Event DecConsigna()
    Public Event IncIncremento()
    Public Event DecIncremento()

    Dim mValor As Integer
    Dim mIncremento As Integer

    ''' <summary>
    ''' The target. Torque comes as a Double and is rounded to whole units here.
    ''' </summary>
    Public Property Valor() As Integer
        Get
            Return mValor
        End Get
        Set(ByVal value As Integer)
            mValor = value
            lbValor.Text = value.ToString
        End Set
    End Property

    Public Property Incremento() As Integer
        Get
            Return mIncremento
        End Get
        Set(ByVal value As Integer)
            mIncremento = value
            lbIncremento.Text = value.ToString
        End Set
    End Property

    ''' <summary>
    ''' The panel's title, "POTENCIA" or "PAR".
    ''' </summary>
    Public Property Tipo() As String
        Get
            Return lbTipo.Text
        End Get
        Set(ByVal value As String)
            lbTipo.Text = value
        End Set
    End Property

    Public Property Unidad() As String
        Get
            Return lbUnidad.Text
        End Get
        Set(ByVal value As String)
            lbUnidad.Text = value
        End Set
    End Property

    Private Sub btnConsignaMas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConsignaMas.Click
        RaiseEvent IncConsigna()
    End Sub

    Private Sub btnConsignaMenos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConsignaMenos.Click
        RaiseEvent DecConsigna()
    End Sub

    Private Sub btnIncrementoMas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncrementoMas.Click
        RaiseEvent IncIncremento()
    End Sub

    Private Sub btnIncrementoMenos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncrementoMenos.Click
        RaiseEvent DecIncremento()
    End Sub
End Class
