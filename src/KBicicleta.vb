''' <summary>
''' Models a bicycle drivetrain: tooth counts for the chainrings (platos) and sprockets (piñones),
''' the selected index of each, and the wheel circumference. Update recounts both lists, clamps the
''' selected indices, pairs every chainring with every sprocket, sorts the pairs by ratio and
''' records the current pair's position as cambio. IncCambio and DecCambio then step through that
''' sorted list. Update must run before them, because cambios is Nothing until then.
''' </summary>
Public Class KBicicleta
    Public numPlatos As Integer = 2
    Public platos As List(Of Integer) = {39, 53}.ToList
    Public plato As Integer = 0
    Public numPinones As Integer = 11
    Public piñones As List(Of Integer) = {12, 13, 14, 15, 16, 17, 19, 21, 23, 25, 29}.ToList
    Public piñon As Integer = 4
    Public diametro As Double = 685
    ''' <summary>
    ''' Computed once from the initial diametro, so a later change to diametro takes effect only
    ''' when Update runs.
    ''' </summary>
    Public desarrollo As Double = diametro * 3.14159
    Public peso As Double = 10

    ' Cambios
    Public numCambios As Integer
    Public cambio As Integer
    Public cambios As List(Of KCambio)

    Public Sub New()

    End Sub

    Public Sub Update()
        desarrollo = diametro * 3.14159
        numPlatos = platos.Count
        numPinones = piñones.Count
        If (plato >= numPlatos) Then
            plato = numPlatos - 1
        End If
        If (piñon >= numPinones) Then
            piñon = numPinones - 1
        End If


        ' IncCambio uses this as its upper limit, so it must match the number of entries added
        ' below.
        numCambios = numPlatos * numPinones
        Dim cont As Integer = 0
        cambios = New List(Of KCambio)
        For i = 0 To numPlatos - 1
            For j = 0 To numPinones - 1
                Dim cambio As New KCambio
                cambio.plato = i
                cambio.piñon = j
                cambio.relacion = platos(i) / piñones(j)
                cambios.Add(cambio)
                cont += 1
            Next
        Next
        OrdenarCambios()
        BuscarCambio()
    End Sub

    Public Sub OrdenarCambios()
        cambios = cambios.OrderBy(Function(x) x.relacion).ToList
    End Sub

    Public Sub BuscarCambio()
        For i = 0 To cambios.Count - 1
            If (cambios(i).plato = plato And cambios(i).piñon = piñon) Then
                cambio = i
                Exit For
            End If
        Next
    End Sub

    Public Sub IncCambio()
        If (cambio >= (numCambios - 1)) Then Return
        cambio += 1
        plato = cambios(cambio).plato
        piñon = cambios(cambio).piñon
    End Sub

    Public Sub DecCambio()
        If cambio <= 0 Then Return
        cambio -= 1
        plato = cambios(cambio).plato
        piñon = cambios(cambio).piñon
    End Sub

    Public Function DistanciaPulso() As Double
        ' With defaults 39 and 16 teeth and desarrollo ≈ 2151.99: 2151.99 × 2.4375 × 80/79 / 4 /
        ' 1000 ≈ 1.328.
        Return (desarrollo * platos(plato) / piñones(piñon)) * 80 / 79 / 4 / 1000
    End Function
End Class
