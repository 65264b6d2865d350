Imports fenroLix

Public Class InicioTests
    <Fact>
    Public Sub FechaInicioYFinDelDia()
        Assert.Equal("2026-03-05 00:00:00", Conexiones.Pub_FechayHora_Str(New Date(2026, 3, 5, 14, 7, 0), 1))
        Assert.Equal("2026-03-05 23:59:59", Conexiones.Pub_FechayHora_Str(New Date(2026, 3, 5, 14, 7, 0), 2))
    End Sub
End Class
