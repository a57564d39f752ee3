Public Class CUsuarioTest
    <Fact>
    Public Sub LasKCalCrecenConLaPotencia()
        Dim u As New CUsuario
        Assert.True(u(200) > u(100))
        Assert.Equal(0.0, u(0))
    End Sub
End Class
