Public Class Form1Tests

    <Fact>
    Sub PintaLasFilasPorDebajoYPorEncimaDeSusNiveles()
        Using forma = Abrir(Of Form1)()
            Assert.Equal({"101:Yellow/Red", "102:Yellow/Green", "103:0/0", "104:0/0"}, Filas(Buscar(Of DataGridView)(forma, "dgvStock")))
            ' No level has a stock row: the form still opens, with no row painted.
            Ejecutar("D/Tmp/Usuario/Db_datosParaPruebas.mdb", "delete from tb_minmax where cod_gen < 105")
            Using sinNiveles As New Form1()
                sinNiveles.Show()
                Assert.Equal({"101:0/0", "102:0/0", "103:0/0", "104:0/0"}, Filas(Buscar(Of DataGridView)(sinNiveles, "dgvStock")))
            End Using
        End Using
    End Sub
End Class
