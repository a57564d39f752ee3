''' <summary>
''' Average weighted by time. The first call after Reset only starts the clock. Each value is
''' weighted by the milliseconds it was held, up to the next call, so 100 then 200, each held 1 s,
''' average 150.
''' </summary>
Public Class CMediaParam
    Private TMedidaInicio As DateTime
    Private TMedidaAnt As DateTime
    Public Sub Reset()
        ' Media and Maximo keep their old values until the next readings.
        Me.mValor = Nothing
    End Sub
    Private mValor As Double? = Nothing
    Private mTotal As Double
    Private mMaximo As Double
    Public Media As Double = 0
    Public Maximo As Double = 0
    Public Sub SetValue(value As Double)
        If mValor Is Nothing Then
            TMedidaInicio = DateTime.Now
            TMedidaAnt = TMedidaInicio
            mValor = value
            mMaximo = value
            mTotal = 0
            Exit Sub
        End If
        Dim i = DateTime.Now.Subtract(TMedidaAnt).TotalMilliseconds
        TMedidaAnt = DateTime.Now
        mTotal += (i) * mValor
        mValor = value
        Dim T As Double = TMedidaAnt.Subtract(TMedidaInicio).TotalMilliseconds
        If T > 0 Then Me.Media = mTotal / T
        ' Maximo changes only when a later value exceeds the first one.
        If value > mMaximo Then
            mMaximo = value
            Me.Maximo = mMaximo
        End If
    End Sub
End Class
