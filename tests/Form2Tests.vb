''' <summary>
''' Tests Form2's stock grid, whose rows the BFiltros button paints by comparing each row with its
''' levels. The button cycles four modes by its caption: "Ningun filtro" (every row White/Black),
''' "Real &lt; Min" (101 Yellow/Red), "Real &gt; Max" (102 Yellow/Green) and "Real no correcto"
''' (both). Each test opens a fresh copy of the sample data through Abrir, so the clicks start from
''' the first mode.
''' </summary>
Public Class Form2Tests

    <Fact>
    Sub AbreConLasFilasDeCodigoMayorACeroEnBlanco()
        Using forma = Abrir(Of Form2)()
            Assert.Equal({"101:White/Black", "102:White/Black", "103:White/Black", "104:White/Black"}, Filas(Buscar(Of DataGridView)(forma, "dgvStock")))
            Assert.Equal("Ningun filtro", Buscar(Of Button)(forma, "BFiltros").Text)
        End Using
    End Sub

    <Fact>
    Sub FiltrosRecorreLosCuatroModos()
        Using forma = Abrir(Of Form2)()
            Dim grilla = Buscar(Of DataGridView)(forma, "dgvStock"), filtros = Buscar(Of Button)(forma, "BFiltros")
            filtros.PerformClick()
            Assert.Equal("Real < Min", filtros.Text)
            ' Only the mode's own kind of row is painted; 102, painted in the next mode, goes back
            ' to White/Black here.
            Assert.Equal({"101:Yellow/Red", "102:White/Black", "103:White/Black", "104:White/Black"}, Filas(grilla))
            filtros.PerformClick()
            Assert.Equal("Real > Max", filtros.Text)
            Assert.Equal({"101:White/Black", "102:Yellow/Green", "103:White/Black", "104:White/Black"}, Filas(grilla))
            filtros.PerformClick()
            Assert.Equal("Real no correcto", filtros.Text)
            Assert.Equal({"101:Yellow/Red", "102:Yellow/Green", "103:White/Black", "104:White/Black"}, Filas(grilla))
            filtros.PerformClick()
            Assert.Equal("Ningun filtro", filtros.Text)
            Assert.Equal({"101:White/Black", "102:White/Black", "103:White/Black", "104:White/Black"}, Filas(grilla))
        End Using
    End Sub

    <Fact>
    Sub AgruparMueveLasFilasMarcadasConSusDatos()
        Using forma = Abrir(Of Form2)()
            Dim grilla = Buscar(Of DataGridView)(forma, "dgvStock"), filtros = Buscar(Of Button)(forma, "BFiltros")
            ' Three clicks from "Ningun filtro" reach "Real no correcto", so rows 101 and 102 are
            ' marked before grouping.
            For i As Integer = 1 To 3
                filtros.PerformClick()
            Next
            Buscar(Of Button)(forma, "BAgruparC").PerformClick()
            Assert.Equal({"103:White/Black", "104:White/Black", "101:Yellow/Red", "102:Yellow/Green"}, Filas(grilla))
            ' The names are checked too, so the test shows whole rows move with their colours
            ' rather than colours being repainted over fixed rows.
            Assert.Equal({"Paracetamol", "Amoxicilina", "Aspirina", "Ibuprofeno"}, grilla.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("nombre_medicamento").Value))
            Buscar(Of Button)(forma, "BAgruparD").PerformClick()
            ' BAgruparD puts the marked rows first, here 102 before 101, where BAgruparC had put
            ' them last.
            Assert.Equal({"102:Yellow/Green", "101:Yellow/Red", "103:White/Black", "104:White/Black"}, Filas(grilla))
        End Using
    End Sub
End Class
