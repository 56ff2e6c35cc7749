' Loads the "stock" sheet of an Excel workbook into a grid and lets the user save Min and Max
' quantities for selected rows into the Access table tb_minmax. Each code already in that table is
' highlighted in the grid. The DataSet ods holds the "stock" table the grid binds to, and every
' database step opens its own connection. Rows are recoloured on load, after each save and after
' each sort, so the highlight follows the current row order.
Imports System.Data.OleDb

Public Class Form3

    Dim ods As DataSet = New DataSet()
    Dim cnnXLS As OleDbConnection
    Dim cnnMDB As OleDbConnection
    ''' <summary>
    ''' HDR=YES takes column names from the first sheet row, and IMEX=1 reads mixed-type columns as
    ''' text.
    ''' </summary>
    Dim connectionStringExcel As String = "Provider = Microsoft.ACE.OLEDB.12.0;Data Source=D:\Tmp\Usuario\stocksInicial.xls;Extended Properties=""Excel 12.0;HDR=YES;IMEX=1"""
    Dim connectionStringAccess As String = "Provider = Microsoft.ACE.OLEDB.12.0;Data Source=D:\Tmp\Usuario\Db_datos.mdb;"
    Private Sub Form3_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ods.Dispose()
    End Sub
    Private Sub Form3_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        dgvStock.AllowUserToAddRows = False
        dgvStock.MultiSelect = True
        dgvStock.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        ' Colouring must run after the rows are loaded. Clearing the selection afterwards leaves
        ' no row preselected.
        CargarStock()
        ColorearLineasQueExistanEnDB()
        dgvStock.ClearSelection()
        MostrarCantidadLineasTratadas(0, 0)
    End Sub
    Private Sub CargarStock()
        cnnXLS = New OleDbConnection(connectionStringExcel)
        ' Only products with laboratorio_producto above zero are loaded, sorted by name.
        Dim commandString As String = "select * from [stock$] WHERE laboratorio_producto > 0 ORDER BY nombre_medicamento"
        Dim dacExcel As OleDbDataAdapter = New OleDbDataAdapter(commandString, cnnXLS)
        Dim dtX As DataTable = New DataTable()
        dacExcel.Fill(dtX)
        dtX.TableName = "stock"
        ' The table is named "stock" before it is added, so the grid can bind to it through that
        ' name.
        ods.Tables().Add(dtX)

        dgvStock.DataSource = ods.Tables("stock")

        dtX.Dispose()
        dacExcel.Dispose()
        cnnXLS.Dispose()
    End Sub

    ''' <summary>
    ''' Colours yellow each grid row whose laboratorio_producto matches a cod_gen in tb_minmax, and
    ''' clears the colour of the others. It compares every grid row against every database row and
    ''' stops at the first match.
    ''' </summary>
    Private Sub ColorearLineasQueExistanEnDB()
        Dim cod_gen As Integer
        cnnMDB = New OleDbConnection(connectionStringAccess)

        Dim commandString As String = "select cod_gen from tb_minmax ORDER BY cod_gen"
        Dim dacMDB As OleDbDataAdapter = New OleDbDataAdapter(commandString, cnnMDB)
        Dim dtMDB As DataTable = New DataTable()
        dacMDB.Fill(dtMDB)
        dtMDB.TableName = "tb_minmax"
        For i = 0 To dgvStock.Rows.Count - 1
            ' The cell value is converted implicitly to Integer, and so is each database cod_gen
            ' compared against it.
            cod_gen = dgvStock.Item("laboratorio_producto", i).Value
            ' The colour is reset first, so a row index that no longer matches loses a yellow
            ' colour left from an earlier order.
            dgvStock.Rows(i).DefaultCellStyle.BackColor = Color.Empty

            For jj = 0 To dtMDB.Rows.Count - 1
                If cod_gen = dtMDB.Rows(jj)("cod_gen") Then
                    dgvStock.Rows(i).DefaultCellStyle.BackColor = Color.Yellow
                    Exit For
                End If
            Next

        Next
        dtMDB.Dispose()
        dacMDB.Dispose()
        cnnMDB.Dispose()
    End Sub

    Private Sub dgvStock_SelectionChanged(sender As Object, e As EventArgs) Handles dgvStock.SelectionChanged
        ' BMemorizar_Click reads this count back to decide whether any rows are selected.
        TBCantidadLineas.Text = dgvStock.SelectedRows.Count
    End Sub

    Private Sub BLimpiar_Click(sender As Object, e As EventArgs) Handles BLimpiar.Click
        dgvStock.ClearSelection()
    End Sub

    ''' <summary>
    ''' Writes nothing and shows zero counts when no rows are selected, Min or Max is not a number
    ''' (empty included), or Min is greater than Max. Min equal to Max is accepted.
    ''' </summary>
    Private Sub BMemorizar_Click(sender As Object, e As EventArgs) Handles BMemorizar.Click
        If TBCantidadLineas.Text = String.Empty OrElse CDbl(TBCantidadLineas.Text) < 1 Then
            MostrarCantidadLineasTratadas(0, 0)
            Exit Sub
        End If
        If Not IsNumeric(TBMin.Text) Or Not IsNumeric(TBMax.Text) Then
            MostrarCantidadLineasTratadas(0, 0)
            Exit Sub
        End If
        ' The values are compared as integers, so "9" against "10" is numeric. Min "10" with Max
        ' "9" is rejected.
        If CInt(TBMin.Text) > CInt(TBMax.Text) Then
            MostrarCantidadLineasTratadas(0, 0)
            Exit Sub
        End If
        Dim lActualizadas As Integer = 0
        Dim lAgregadas As Integer = 0
        Dim mycommand As OleDbCommand

        ' One connection and one command are reused for every selected row. The connection is
        ' opened once, before the loop.
        cnnMDB = New OleDbConnection(connectionStringAccess)
        cnnMDB.Open()

        mycommand = cnnMDB.CreateCommand()
        mycommand.CommandType = CommandType.Text

        Dim cod_gen As Integer
        Dim Indice As Integer

        For Each fila As DataGridViewRow In dgvStock.Rows
            If fila.Selected Then

                Indice = fila.Index
                cod_gen = dgvStock.Item("laboratorio_producto", Indice).Value
                ' OleDb binds "?" placeholders by position and ignores the parameter names. Each
                ' AddWithValue order must therefore match its SQL, as in the UPDATE, which adds
                ' cod_gen last.
                mycommand.CommandText = "select COUNT(cod_gen) from tb_minmax WHERE cod_gen = ?"
                mycommand.Parameters.Clear()
                mycommand.Parameters.AddWithValue("@cod_gen", cod_gen.ToString)

                ' A count of 0 means the code is new and a row is inserted. Otherwise every row
                ' with that code gets the new Min and Max.
                If mycommand.ExecuteScalar = 0 Then
                    lAgregadas += 1
                    mycommand.CommandText = "INSERT INTO tb_minmax (cod_gen, item, cant_min, cant_max) VALUES (?, ?, ?, ?)"
                    mycommand.Parameters.Clear()
                    mycommand.Parameters.AddWithValue("@cod_gen", cod_gen.ToString)
                    ' Appending "" makes a Nothing cell value an empty string.
                    mycommand.Parameters.AddWithValue("@item", dgvStock.Item("nombre_medicamento", Indice).Value & "")
                    ' Min and Max are passed as the textbox text, and the provider converts them
                    ' to the column types.
                    mycommand.Parameters.AddWithValue("@cant_min", TBMin.Text)
                    mycommand.Parameters.AddWithValue("@cant_max", TBMax.Text)
                Else
                    lActualizadas += 1
                    mycommand.CommandText = "UPDATE tb_minmax SET cant_min = ?, cant_max = ? WHERE cod_gen = ?"
                    mycommand.Parameters.Clear()
                    mycommand.Parameters.AddWithValue("@cant_min", TBMin.Text)
                    mycommand.Parameters.AddWithValue("@cant_max", TBMax.Text)
                    mycommand.Parameters.AddWithValue("@cod_gen", cod_gen.ToString)
                End If
                ' Runs whichever INSERT or UPDATE was prepared above.
                mycommand.ExecuteNonQuery()

            End If

        Next
        MostrarCantidadLineasTratadas(lActualizadas, lAgregadas)
        cnnMDB.Close()
        mycommand.Dispose()
        ' Recolouring makes the rows just inserted turn yellow.
        ColorearLineasQueExistanEnDB()

    End Sub

    Private Sub MostrarCantidadLineasTratadas(Actualizadas As Integer, Agregadas As Integer)
        TBActualizadas.Text = Actualizadas
        TBAgregadas.Text = Agregadas
    End Sub

    Private Sub dgvStock_Sorted(sender As Object, e As EventArgs) Handles dgvStock.Sorted
        ' Colouring is applied by row index, so it has to be redone once sorting reorders the
        ' rows.
        ColorearLineasQueExistanEnDB()
    End Sub
End Class
