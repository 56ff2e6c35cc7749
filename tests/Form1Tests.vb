Public Class Form1Tests

    <Fact>
    Sub PintaLasFilasPorDebajoYPorEncimaDeSusNiveles()
        Using forma = Abrir(Of Form1)()
            Assert.Equal({"101:Yellow/Red", "102:Yellow/Green", "103:0/0", "104:0/0"}, Filas(Buscar(Of DataGridView)(forma, "dgvStock")))
        End Using
    End Sub
End Class
