' Stand-in for System.Data.OleDb with the Microsoft ACE OLEDB provider (Excel workbooks and Access
' databases), which Mono does not implement and this machine cannot have. Compiled into the program
' on non-Windows builds only, with just the members that the forms call.
' The SQL runs in SQLite (Mono.Data.Sqlite). A workbook (.xls) is read with ExcelDataReader into a
' database in memory, one table "<sheet>$" a sheet; any other data source (the .mdb) is an SQLite
' database file. A drive path such as D:\Tmp\x.mdb is read as D/Tmp/x.mdb under the current folder.
Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Friend ReadOnly Sqlite As Mono.Data.Sqlite.SqliteConnection
        Private ReadOnly libro As String

        Public Sub New(connectionString As String)
            Dim propiedades As New Common.DbConnectionStringBuilder() With {.ConnectionString = connectionString}
            Dim fuente As String = CStr(propiedades("Data Source")).Replace(":", "").Replace("\", "/")
            If fuente.EndsWith(".xls", StringComparison.OrdinalIgnoreCase) Then
                libro = fuente
                Sqlite = New Mono.Data.Sqlite.SqliteConnection("Data Source=:memory:")
            Else
                Sqlite = New Mono.Data.Sqlite.SqliteConnection("Data Source=" & fuente & ";FailIfMissing=True")
            End If
        End Sub

        Public Sub Open()
            Sqlite.Open()
            If libro IsNot Nothing Then CargarLibro()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Sqlite.Dispose()
        End Sub

        Public Function CreateCommand() As OleDbCommand
            Dim comando As New OleDbCommand()
            comando.Sqlite.Connection = Sqlite
            Return comando
        End Function

        ' HDR=YES: the first row of a sheet names its columns. IMEX=1: a column whose cells are all
        ' numbers reads as numbers, any other as text.
        Private Sub CargarLibro()
            Using flujo = IO.File.OpenRead(libro), lector = ExcelDataReader.ExcelReaderFactory.CreateReader(flujo)
                Do
                    Dim filas As New List(Of Object())
                    While lector.Read()
                        Dim fila(lector.FieldCount - 1) As Object
                        For c As Integer = 0 To fila.Length - 1
                            fila(c) = lector.GetValue(c)
                        Next
                        filas.Add(fila)
                    End While
                    If filas.Count > 0 Then CargarHoja(lector.Name & "$", filas(0), filas.Skip(1).ToList())
                Loop While lector.NextResult()
            End Using
        End Sub

        Private Sub CargarHoja(tabla As String, nombres As Object(), filas As List(Of Object()))
            Dim numerica(nombres.Length - 1) As Boolean
            Dim columnas As New List(Of String)
            For c As Integer = 0 To nombres.Length - 1
                Dim i As Integer = c
                numerica(c) = filas.All(Function(f) f(i) Is Nothing OrElse TypeOf f(i) Is Double)
                columnas.Add("[" & CStr(nombres(c)) & "] " & If(numerica(c), "REAL", "TEXT"))
            Next
            Using comando As New Mono.Data.Sqlite.SqliteCommand("CREATE TABLE [" & tabla & "] (" & String.Join(", ", columnas) & ")", Sqlite)
                comando.ExecuteNonQuery()
                comando.CommandText = "INSERT INTO [" & tabla & "] VALUES (" & String.Join(", ", Enumerable.Repeat("?", nombres.Length)) & ")"
                For Each fila As Object() In filas
                    comando.Parameters.Clear()
                    For c As Integer = 0 To fila.Length - 1
                        Dim valor As Object = If(fila(c) Is Nothing OrElse numerica(c), fila(c), CStr(fila(c)))
                        comando.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter() With {.Value = If(valor, DBNull.Value)})
                    Next
                    comando.ExecuteNonQuery()
                Next
            End Using
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Friend ReadOnly Sqlite As New Mono.Data.Sqlite.SqliteCommand()

        Public Property CommandType As CommandType

        Public Property CommandText As String
            Get
                Return Sqlite.CommandText
            End Get
            Set(value As String)
                Sqlite.CommandText = value
            End Set
        End Property

        Public ReadOnly Property Parameters As New OleDbParameterCollection(Sqlite.Parameters)

        Public Function ExecuteScalar() As Object
            Return Sqlite.ExecuteScalar()
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Sqlite.ExecuteNonQuery()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Sqlite.Dispose()
        End Sub
    End Class

    ' OLE DB binds "?" placeholders by position: the SQLite parameters are added without a name.
    Public Class OleDbParameterCollection
        Private ReadOnly lista As Mono.Data.Sqlite.SqliteParameterCollection

        Friend Sub New(lista As Mono.Data.Sqlite.SqliteParameterCollection)
            Me.lista = lista
        End Sub

        Public Sub Clear()
            lista.Clear()
        End Sub

        Public Sub AddWithValue(parameterName As String, value As Object)
            lista.Add(New Mono.Data.Sqlite.SqliteParameter() With {.Value = value})
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Private ReadOnly consulta As String
        Private ReadOnly conexion As OleDbConnection

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            consulta = selectCommandText
            conexion = selectConnection
        End Sub

        ' Opens a closed connection itself and closes it again afterwards.
        Public Function Fill(dataTable As DataTable) As Integer
            Dim cerrada As Boolean = conexion.Sqlite.State <> ConnectionState.Open
            If cerrada Then conexion.Open()
            Try
                Using adaptador As New Mono.Data.Sqlite.SqliteDataAdapter(consulta, conexion.Sqlite)
                    Return adaptador.Fill(dataTable)
                End Using
            Finally
                If cerrada Then conexion.Close()
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
