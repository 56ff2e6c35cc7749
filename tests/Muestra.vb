<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Opens the program's forms on a new copy of the sample data of stubs/, as the README's start does
' from stubs/, and reads back what they show and store.
Friend Module Muestra

    Function Abrir(Of T As {Form, New})() As T
        Dim origen As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "D")
        Dim carpeta As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        For Each archivo As String In Directory.GetFiles(origen, "*", SearchOption.AllDirectories)
            Dim destino As String = Path.Combine(carpeta, "D", archivo.Substring(origen.Length + 1))
            Directory.CreateDirectory(Path.GetDirectoryName(destino))
            File.Copy(archivo, destino)
        Next
        Directory.SetCurrentDirectory(carpeta)
        Dim forma As New T()
        forma.Show()
        Application.DoEvents()
        Return forma
    End Function

    Function Buscar(Of T As Control)(forma As Form, nombre As String) As T
        Return DirectCast(forma.Controls.Find(nombre, True)(0), T)
    End Function

    ' Each grid row as "code:BackColor/ForeColor", e.g. "101:Yellow/Red"; a colour never set is "0".
    Function Filas(grilla As DataGridView) As String()
        Return grilla.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("laboratorio_producto").Value) & ":" &
            r.DefaultCellStyle.BackColor.Name & "/" & r.DefaultCellStyle.ForeColor.Name).ToArray()
    End Function

    ' The rows of tb_minmax in a database under the current folder, as "cod_gen item cant_min cant_max".
    Function Niveles(baseDeDatos As String) As String()
        Dim lista As New List(Of String)
        Using conexion As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & baseDeDatos)
            conexion.Open()
            Using comando As New Mono.Data.Sqlite.SqliteCommand("select * from tb_minmax order by cod_gen", conexion), lector = comando.ExecuteReader()
                While lector.Read()
                    lista.Add(String.Join(" ", lector("cod_gen"), lector("item"), lector("cant_min"), lector("cant_max")))
                End While
            End Using
        End Using
        Return lista.ToArray()
    End Function

    ' Changes a database under the current folder as another user of it would.
    Sub Ejecutar(baseDeDatos As String, sql As String)
        Using conexion As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & baseDeDatos), comando As New Mono.Data.Sqlite.SqliteCommand(sql, conexion)
            conexion.Open()
            comando.ExecuteNonQuery()
        End Using
    End Sub
End Module
