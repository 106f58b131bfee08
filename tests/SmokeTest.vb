Public Class SmokeTest
    <Fact>
    Public Sub Caricamento()
        Assert.True(True)
    End Sub
End Class
