Imports System.Data.OleDb

Public Class Form2
    ''' <summary>
    ''' Shared by every method and looked up by table name, so the names stock, tb_minmax and
    ''' Resultado must stay in step with CargarStock.
    ''' </summary>
    Dim ods As New DataSet
    Dim cnnXLS As OleDbConnection
    Dim cnnMDB As OleDbConnection
    Dim connectionStringExcel As String
    Dim connectionStringAccess As String

    ''' <summary>
    ''' Releases the DataSet with the form; the two connections are left to the adapters, which open
    ''' and close them during Fill.
    ''' </summary>
    Private Sub Form2_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ods.Dispose()
    End Sub

    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim iCol As Integer

        ' The tables must exist before the grid settings and colouring below, because
        ' ColorearStock and PonerColor index into them.
        CargarStock()
        BFiltros.Text = "Ningun filtro"

        dgvStock.AllowUserToAddRows = False
        For iCol = 0 To dgvStock.Columns.Count - 1
            dgvStock.Columns(iCol).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' Mode 0 writes 0 into X on every row; the new column starts as DBNull, which CInt in
        ' PonerColor could not convert.
        ColorearStock(0)

    End Sub

    Private Sub CargarStock()
        Dim oda As OleDbDataAdapter
        Dim odt As DataTable
        Dim sSQL As String = ""
        Dim dr As DataRow
        Dim filasStock As DataRow()
        Dim kLabProducto As Integer

        ' HDR=YES takes the sheet's first row as column names; IMEX=1 makes the provider read
        ' mixed-type columns as text.
        connectionStringExcel = "Provider = Microsoft.ACE.OLEDB.12.0;Data Source=D:\Tmp\Ixrotra\stocksParaPruebas.xls;Extended Properties=""Excel 12.0;HDR=YES;IMEX=1"""
        connectionStringAccess = "Provider = Microsoft.ACE.OLEDB.12.0;Data Source=D:\Tmp\Ixrotra\Db_datosParaPruebas.mdb;"

        'Primero leemos la planilla Stock
        cnnXLS = New OleDbConnection(connectionStringExcel)

        'La SQL obviamente pone [stock$] porque stock es el nombre de la planilla a considerar.
        sSQL = "select * from [stock$] WHERE laboratorio_producto > 0"
        oda = New OleDbDataAdapter(sSQL, cnnXLS)

        'Cargamos el contenido en una tabla temporal y la pasamos a la Tabla dentro del dataset.
        odt = New DataTable
        ' Fill opens and closes the connection itself, so no explicit Open is needed here.
        oda.Fill(odt)
        odt.TableName = "stock"
        ods.Tables.Add(odt)
        ' X has no type given, so it is a String column; X values are stored as text and converted
        ' back with CInt or compared as text.
        ods.Tables("stock").Columns.Add("X")
        dgvStock.DataSource = ods.Tables("stock")
        ' X is kept out of view; it only drives colouring and grouping.
        dgvStock.Columns("X").Visible = False

        'Ahora los datos MinMax que estan en la Base de Datos.
        cnnMDB = New OleDbConnection(connectionStringAccess)
        ' Only this table's rows are walked below, so products with no min/max entry never reach
        ' Resultado.
        sSQL = "select * from tb_minmax ORDER BY cod_gen"
        oda = New OleDbDataAdapter(sSQL, cnnMDB)

        'Cargamos el contenido en una tabla temporal y la pasamos a la Tabla dentro del dataset.
        odt = New DataTable
        oda.Fill(odt)
        odt.TableName = "tb_minmax"
        ods.Tables.Add(odt)

        ' The four columns are untyped strings, so Real, Min and Max are later converted when read
        ' into Integer variables.
        odt = New DataTable
        'Creamos una tabla para el resultado
        odt.Columns.Add("Codigo")
        odt.Columns.Add("Real")
        odt.Columns.Add("Min")
        odt.Columns.Add("Max")

        'Ahora recorremos la tabla y completamos la tabla temporal
        For Each oRow As DataRow In ods.Tables("tb_minmax").Rows
            kLabProducto = oRow("cod_gen")
            'Buscamos en la tabla stock la informacion
            filasStock = ods.Tables("stock").Select("laboratorio_producto = '" & kLabProducto & "'")
            dr = If(filasStock.Length > 0, filasStock(0), Nothing)
            If Not dr Is Nothing Then
                'Si existe, comparamos los stock
                If dr("stock_actual") < oRow("cant_min") Or dr("stock_actual") > oRow("cant_max") Then
                    odt.Rows.Add(dr("laboratorio_producto"), dr("stock_actual"), oRow("cant_min"), oRow("cant_max"))
                End If
            End If
        Next

        odt.TableName = "Resultado"
        ods.Tables.Add(odt)

    End Sub

    ''' <summary>
    ''' Manera 0 clears X; 1 marks stock below minimum as 1; 2 marks stock above maximum as 2; 3
    ''' does both. In modes 1 to 3, a stock row whose code has no Resultado row keeps the X it
    ''' already had.
    ''' </summary>
    Private Sub ColorearStock(Manera As Integer)
        Dim kMin, kMax, kReal, kLabProducto As Integer
        Dim fila As DataRow

        Select Case Manera
            Case 0
                For I As Integer = 0 To dgvStock.Rows.Count - 1 Step 1
                    ods.Tables("stock").Rows(I)("X") = 0
                    Call PonerColor(I)
                Next
            Case 1
                For I As Integer = 0 To dgvStock.Rows.Count - 1 Step 1
                    kLabProducto = dgvStock("laboratorio_producto", I).Value
                    ' Linear search of Resultado for this grid row's code; Exit For stops at the
                    ' first match.
                    For J As Integer = 0 To ods.Tables("Resultado").Rows.Count - 1 Step 1
                        If ods.Tables("Resultado").Rows(J)("Codigo") = kLabProducto Then
                            fila = ods.Tables("Resultado").Rows(J)
                            kReal = fila("Real")
                            kMin = fila("Min")
                            ' Example: Real 3 and Min 5 give X = 1 (yellow with red text); any
                            ' other Resultado row gets 0.
                            If kReal < kMin Then
                                ods.Tables("stock").Rows(I)("X") = 1
                                Call PonerColor(I)
                            Else
                                ods.Tables("stock").Rows(I)("X") = 0
                                Call PonerColor(I)
                            End If
                            Exit For
                        End If
                    Next
                Next
            Case 2
                For I As Integer = 0 To dgvStock.Rows.Count - 1 Step 1
                    kLabProducto = dgvStock("laboratorio_producto", I).Value
                    For J As Integer = 0 To ods.Tables("Resultado").Rows.Count - 1 Step 1
                        If ods.Tables("Resultado").Rows(J)("Codigo") = kLabProducto Then
                            fila = ods.Tables("Resultado").Rows(J)
                            kReal = fila("Real")
                            kMax = fila("Max")
                            If kReal > kMax Then
                                ods.Tables("stock").Rows(I)("X") = 2
                                Call PonerColor(I)
                            Else
                                ods.Tables("stock").Rows(I)("X") = 0
                                Call PonerColor(I)
                            End If
                            Exit For
                        End If
                    Next
                Next
            Case 3
                For I As Integer = 0 To dgvStock.Rows.Count - 1 Step 1
                    kLabProducto = dgvStock("laboratorio_producto", I).Value
                    For J As Integer = 0 To ods.Tables("Resultado").Rows.Count - 1 Step 1
                        If ods.Tables("Resultado").Rows(J)("Codigo") = kLabProducto Then
                            fila = ods.Tables("Resultado").Rows(J)
                            kReal = fila("Real")
                            kMin = fila("Min")
                            kMax = fila("Max")
                            ' Minimum is tested first, so a row below minimum gets 1 even if it
                            ' also exceeds the maximum.
                            If kReal < kMin Then
                                ods.Tables("stock").Rows(I)("X") = 1
                                Call PonerColor(I)
                            ElseIf kReal > kMax Then
                                ods.Tables("stock").Rows(I)("X") = 2
                                Call PonerColor(I)
                            Else
                                ods.Tables("stock").Rows(I)("X") = 0
                                Call PonerColor(I)
                            End If
                            Exit For
                        End If
                    Next
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Needed after sorting because styles belong to grid rows while X moves with the swapped data.
    ''' </summary>
    Private Sub ReColorearStock()
        For I As Integer = 0 To dgvStock.Rows.Count - 1 Step 1
            Call PonerColor(I)
        Next
    End Sub

    Private Sub PonerColor(Linea As Integer)
        ' Maps X to colours: 0 white/black, 1 yellow/red, 2 yellow/green; X = 3 is never written
        ' by ColorearStock and leaves the style unchanged.
        Select Case CInt(ods.Tables("stock").Rows(Linea)("X"))
            Case 0
                dgvStock.Rows(Linea).DefaultCellStyle.BackColor = Color.White
                dgvStock.Rows(Linea).DefaultCellStyle.ForeColor = Color.Black
            Case 1
                dgvStock.Rows(Linea).DefaultCellStyle.BackColor = Color.Yellow
                dgvStock.Rows(Linea).DefaultCellStyle.ForeColor = Color.Red
            Case 2
                dgvStock.Rows(Linea).DefaultCellStyle.BackColor = Color.Yellow
                dgvStock.Rows(Linea).DefaultCellStyle.ForeColor = Color.Green
            Case 3
        End Select
    End Sub

    Private Sub BFiltros_Click(sender As Object, e As EventArgs) Handles BFiltros.Click
        ' Static keeps the mode between clicks; it is incremented before use, so the first click
        ' applies mode 1.
        Static Conteo As Integer = 0

        Conteo += 1
        Call ColorearStock(Conteo)

        Select Case Conteo
            Case 0
                BFiltros.Text = "Ningun filtro"
            Case 1
                BFiltros.Text = "Real < Min"
            Case 2
                BFiltros.Text = "Real > Max"
            Case 3
                BFiltros.Text = "Real no correcto"
                ' Set to -1 so the next click's increment brings the mode back to 0.
                Conteo = -1
        End Select
    End Sub

    Private Sub BAgrupar_Click(sender As Object, e As EventArgs) Handles BAgruparC.Click, BAgruparD.Click
        Dim Termine As Boolean = True

        ' Bubble sort on X: passes repeat until one makes no swap. Example ascending, X = 2,0,1:
        ' pass one gives 0,2,1 then 0,1,2; pass two swaps nothing and stops.
        While (Termine = True)
            Termine = False
            'Recorremos la tabla
            For I As Integer = 0 To dgvStock.Rows.Count - 2 Step 1
                'Si es creciente
                If sender.name = "BAgruparC" Then
                    'si la fila (i) es mayor a la fila (i+1) las permutamos
                    If ods.Tables("stock").Rows(I)("X") > ods.Tables("stock").Rows(I + 1)("X") Then
                        Call PermutacionLineasStock(I, I + 1)
                        Termine = True
                    End If
                Else
                    'si la fila (i) es menor a la fila (i+1) las permutamos
                    If ods.Tables("stock").Rows(I)("X") < ods.Tables("stock").Rows(I + 1)("X") Then
                        Call PermutacionLineasStock(I, I + 1)
                        Termine = True
                    End If
                End If
            Next
        End While

        ' Row colours are reapplied from the moved X values.
        Call ReColorearStock()

    End Sub

    ''' <summary>
    ''' Swaps all cell values, X included, between two rows instead of moving DataRow objects, so
    ''' each row index in the bound grid keeps pointing at the same DataRow.
    ''' </summary>
    Private Sub PermutacionLineasStock(Linea1 As Integer, Linea2 As Integer)
        Dim Aux As Object

        ' Swapping a row with itself would change nothing, so it returns at once.
        If Linea1 = Linea2 Then Exit Sub

        For iCol As Integer = 0 To ods.Tables("stock").Columns.Count - 1 Step 1
            Aux = ods.Tables("stock").Rows(Linea1)(iCol)
            ods.Tables("stock").Rows(Linea1)(iCol) = ods.Tables("stock").Rows(Linea2)(iCol)
            ods.Tables("stock").Rows(Linea2)(iCol) = Aux
        Next
    End Sub


End Class
