''' <summary>
''' Loads a stock worksheet from an Excel workbook and a min/max table from an Access database into
''' one DataSet when the form opens, and shows the stock in dgvStock. Each min/max code is matched
''' to its first stock row. Codes whose current stock falls outside their range are copied into a
''' results table, which is bound to a hidden grid. That hidden grid is then sorted and searched for
''' each visible stock row, and matching stock rows are coloured.
''' </summary>
Public Class Form1

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        Dim ds As DataSet = New DataSet

        Dim sQuery As String

        Dim dt As DataTable
        Dim da As System.Data.OleDb.OleDbDataAdapter


        ' HDR=YES takes the first sheet row as the column names, and IMEX=1 reads mixed-type
        ' columns as text.
        Dim cnnXLS = New System.Data.OleDb.OleDbConnection("Provider = Microsoft.ACE.OLEDB.12.0;Data Source=D:\Tmp\Usuario\stocksParaPruebas.xls;Extended Properties=""Excel 12.0;HDR=YES;IMEX=1""")
        Dim cnnMDB = New System.Data.OleDb.OleDbConnection("Provider = Microsoft.ACE.OLEDB.12.0;Data Source=D:\Tmp\Usuario\Db_datosParaPruebas.mdb;")

        sQuery = "select * from [stock$] WHERE laboratorio_producto > 0"
        da = New System.Data.OleDb.OleDbDataAdapter(sQuery, cnnXLS)
        dt = New System.Data.DataTable()
        da.Fill(dt)
        dt.TableName = "stock"
        ds.Tables.Add(dt)
        dgvStock.DataSource = ds.Tables("stock")

        sQuery = "select * from tb_minmax"
        da = New System.Data.OleDb.OleDbDataAdapter(sQuery, cnnMDB)
        dt = New System.Data.DataTable()
        da.Fill(dt)
        dt.TableName = "tb_minmax"
        ds.Tables.Add(dt)
        dgvMinMax.DataSource = ds.Tables("tb_minmax")
        dgvMinMax.Hide()


        Dim dtEnStock As New DataTable()
        dtEnStock.Columns.Add("Codigo")
        dtEnStock.Columns.Add("Real")
        dtEnStock.Columns.Add("Min")
        dtEnStock.Columns.Add("Max")

        Dim codGen As Integer
        Dim cant_real As Integer
        Dim cant_min As Integer
        Dim cant_max As Integer
        Dim enStock As DataRow


        Dim rowMinMax As DataRow
        For Each rowMinMax In ds.Tables("tb_minmax").Rows

            codGen = rowMinMax("cod_gen")
            ' The code is quoted as text in the filter, and when several stock rows share a code
            ' only the first one is checked.
            Dim filasStock() As DataRow = ds.Tables("stock").Select("laboratorio_producto = '" & codGen & "'")
            enStock = If(filasStock.Length > 0, filasStock(0), Nothing)

            ' Min/max codes that have no stock row are skipped.
            If Not enStock Is Nothing Then


                ' pregunto si está fuera de min max
                If enStock("stock_actual") < rowMinMax("cant_min") Or enStock("stock_actual") > rowMinMax("cant_max") Then
                    ' Guardarlo en otro datagrid
                    dtEnStock.Rows.Add(enStock("laboratorio_producto"), enStock("stock_actual"), rowMinMax("cant_min"), rowMinMax("cant_max"))
                End If

            End If

        Next

        ' Set even when no min/max code is found in stock, so the Codigo column exists for Sort.
        dgvResultados.DataSource = dtEnStock

        ' The grid stays hidden but is still read by the colouring loop below.
        dgvResultados.Hide()

        ' Without this, Rows.Count would include the empty new-row placeholder, and both loops
        ' below would read it.
        dgvStock.AllowUserToAddRows = False
        dgvResultados.AllowUserToAddRows = False

        ' The result columns were added without a type, so they hold text and sort as text, e.g.
        ' "10" before "9".
        dgvResultados.Sort(dgvResultados.Columns("Codigo"), System.ComponentModel.ListSortDirection.Ascending)


        For i = 0 To dgvStock.Rows.Count - 1

            codGen = dgvStock.Item("laboratorio_producto", i).Value

            ' Each stock row is compared against the result rows until one matches, so the work
            ' grows with both row counts.
            For j = 0 To dgvResultados.Rows.Count - 1

                If dgvResultados.Item("Codigo", j).Value = codGen Then
                    ' si lo encontre , lo pinto
                    cant_real = dgvResultados.Item("Real", j).Value
                    cant_min = dgvResultados.Item("Min", j).Value
                    cant_max = dgvResultados.Item("Max", j).Value

                    ' lo pinto según esté por debajo, por encima o dentro de los min/max
                    If cant_real < cant_min Then
                        dgvStock.Rows(i).DefaultCellStyle.BackColor = Color.Yellow
                        dgvStock.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                    ElseIf cant_real > cant_max Then
                        dgvStock.Rows(i).DefaultCellStyle.BackColor = Color.Yellow
                        dgvStock.Rows(i).DefaultCellStyle.ForeColor = Color.Green
                    Else
                        dgvStock.Rows(i).DefaultCellStyle.BackColor = Color.White
                        dgvStock.Rows(i).DefaultCellStyle.ForeColor = Color.Black
                    End If


                    ' salgo del for porque lo encontré
                    Exit For

                End If
            Next

        Next

    End Sub

End Class
