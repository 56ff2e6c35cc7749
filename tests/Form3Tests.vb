''' <summary>
''' Tests Form3, which paints Yellow each grid row whose code has a level row in tb_minmax of
''' D/Tmp/Usuario/Db_datos.mdb. It shows the count of selected rows in TBCantidadLineas. BMemorizar
''' writes TBMin and TBMax for the selected codes, updating existing level rows and inserting
''' missing ones, and then repaints the grid. Each test works on a fresh copy of the databases.
''' </summary>
Public Class Form3Tests

    <Fact>
    Sub PintaLasFilasDeLaBaseYSigueLaSeleccion()
        Using forma = Abrir(Of Form3)()
            Dim grilla = Buscar(Of DataGridView)(forma, "dgvStock"), cantidad = Buscar(Of TextBox)(forma, "TBCantidadLineas")
            ' Codes 101 and 103 start with a level row; the colours of 102 and 104 are never set.
            Assert.Equal({"104:0/0", "101:Yellow/0", "102:0/0", "103:Yellow/0"}, Filas(grilla))
            Assert.Equal("0", cantidad.Text)
            grilla.Rows(0).Selected = True
            grilla.Rows(2).Selected = True
            Assert.Equal("2", cantidad.Text)
            Buscar(Of Button)(forma, "BLimpiar").PerformClick()
            Assert.Equal("0", cantidad.Text)
            grilla.Sort(grilla.Columns("laboratorio_producto"), ComponentModel.ListSortDirection.Ascending)
            ' After sorting, 101 and 103 are still the yellow rows, so the colour follows the row
            ' and not its position.
            Assert.Equal({"101:Yellow/0", "102:0/0", "103:Yellow/0", "104:0/0"}, Filas(grilla))
        End Using
    End Sub

    <Fact>
    Sub MemorizarActualizaLaFilaQueEstaEInsertaLaQueNo()
        Using forma = Abrir(Of Form3)()
            Dim grilla = Buscar(Of DataGridView)(forma, "dgvStock")
            ' Rows 0 and 1 are codes 104 and 101: 101 already has a level row and is updated, 104
            ' has none and is inserted, giving 1 and 1.
            grilla.Rows(0).Selected = True
            grilla.Rows(1).Selected = True
            Buscar(Of TextBox)(forma, "TBMin").Text = "4"
            Buscar(Of TextBox)(forma, "TBMax").Text = "9"
            Buscar(Of Button)(forma, "BMemorizar").PerformClick()
            Assert.Equal("1", Buscar(Of TextBox)(forma, "TBActualizadas").Text)
            Assert.Equal("1", Buscar(Of TextBox)(forma, "TBAgregadas").Text)
            ' Rows 103 and 105 were not selected, so they keep their earlier levels.
            Assert.Equal({"101 Aspirina 4 9", "103 Paracetamol 10 30", "104 Amoxicilina 4 9", "105 Omeprazol 2 8"}, Niveles("D/Tmp/Usuario/Db_datos.mdb"))
            Assert.Equal("104:Yellow/0", Filas(grilla)(0))
            ' A code that another user took out of the base loses its yellow when the grid is painted again.
            Ejecutar("D/Tmp/Usuario/Db_datos.mdb", "delete from tb_minmax where cod_gen = 103")
            Buscar(Of Button)(forma, "BMemorizar").PerformClick()
            ' The second click paints 104 and 101 yellow because both now have a level row.
            Assert.Equal({"104:Yellow/0", "101:Yellow/0", "102:0/0", "103:0/0"}, Filas(grilla))
        End Using
    End Sub

    <Fact>
    Sub MemorizarNoEscribeNadaSinSeleccionOConNivelesNoValidos()
        Using forma = Abrir(Of Form3)()
            Dim grilla = Buscar(Of DataGridView)(forma, "dgvStock"), minimo = Buscar(Of TextBox)(forma, "TBMin"), maximo = Buscar(Of TextBox)(forma, "TBMax")
            Dim actualizadas = Buscar(Of TextBox)(forma, "TBActualizadas"), agregadas = Buscar(Of TextBox)(forma, "TBAgregadas")
            Dim antes As String() = Niveles("D/Tmp/Usuario/Db_datos.mdb")
            ' Each case is selection, min and max: no selected row, an empty minimum, a minimum
            ' above the maximum, and a maximum that is not a number.
            For Each caso As String() In {({"", "4", "9"}), ({"1", "", "9"}), ({"1", "9", "4"}), ({"1", "4", "nueve"})}
                grilla.ClearSelection()
                If caso(0) <> "" Then grilla.Rows(0).Selected = True
                minimo.Text = caso(1)
                maximo.Text = caso(2)
                ' Setting "x" first lets 0/0 show that the click wrote both counters and did not
                ' leave earlier values.
                actualizadas.Text = "x"
                agregadas.Text = "x"
                Buscar(Of Button)(forma, "BMemorizar").PerformClick()
                Assert.Equal("0/0", actualizadas.Text & "/" & agregadas.Text)
            Next
            ' None of the four cases changed the level table.
            Assert.Equal(antes, Niveles("D/Tmp/Usuario/Db_datos.mdb"))
        End Using
    End Sub
End Class
