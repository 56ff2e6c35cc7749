<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form3
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.dgvStock = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TBCantidadLineas = New System.Windows.Forms.TextBox()
        Me.TBActualizadas = New System.Windows.Forms.TextBox()
        Me.TBAgregadas = New System.Windows.Forms.TextBox()
        Me.TBMin = New System.Windows.Forms.TextBox()
        Me.TBMax = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.BMemorizar = New System.Windows.Forms.Button()
        Me.BLimpiar = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        CType(Me.dgvStock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvStock
        '
        Me.dgvStock.AllowUserToAddRows = False
        Me.dgvStock.AllowUserToDeleteRows = False
        Me.dgvStock.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvStock.Location = New System.Drawing.Point(12, 31)
        Me.dgvStock.Name = "dgvStock"
        Me.dgvStock.ReadOnly = True
        Me.dgvStock.Size = New System.Drawing.Size(529, 417)
        Me.dgvStock.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Tabla XLS"
        '
        'TBCantidadLineas
        '
        Me.TBCantidadLineas.Location = New System.Drawing.Point(732, 28)
        Me.TBCantidadLineas.Name = "TBCantidadLineas"
        Me.TBCantidadLineas.Size = New System.Drawing.Size(52, 20)
        Me.TBCantidadLineas.TabIndex = 4
        '
        'TBActualizadas
        '
        Me.TBActualizadas.Location = New System.Drawing.Point(181, 19)
        Me.TBActualizadas.Name = "TBActualizadas"
        Me.TBActualizadas.Size = New System.Drawing.Size(52, 20)
        Me.TBActualizadas.TabIndex = 4
        '
        'TBAgregadas
        '
        Me.TBAgregadas.Location = New System.Drawing.Point(181, 45)
        Me.TBAgregadas.Name = "TBAgregadas"
        Me.TBAgregadas.Size = New System.Drawing.Size(52, 20)
        Me.TBAgregadas.TabIndex = 4
        '
        'TBMin
        '
        Me.TBMin.Location = New System.Drawing.Point(13, 34)
        Me.TBMin.Name = "TBMin"
        Me.TBMin.Size = New System.Drawing.Size(95, 20)
        Me.TBMin.TabIndex = 4
        '
        'TBMax
        '
        Me.TBMax.Location = New System.Drawing.Point(143, 34)
        Me.TBMax.Name = "TBMax"
        Me.TBMax.Size = New System.Drawing.Size(95, 20)
        Me.TBMax.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(549, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(154, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Cantidad Lineas seleccionadas"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(145, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Cantidad Lineas actualizadas"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Cantidad Lineas agregadas" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Min"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(140, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(27, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Max"
        '
        'BMemorizar
        '
        Me.BMemorizar.Location = New System.Drawing.Point(13, 60)
        Me.BMemorizar.Name = "BMemorizar"
        Me.BMemorizar.Size = New System.Drawing.Size(224, 22)
        Me.BMemorizar.TabIndex = 5
        Me.BMemorizar.Text = "Memorizar en Access"
        Me.BMemorizar.UseVisualStyleBackColor = True
        '
        'BLimpiar
        '
        Me.BLimpiar.Location = New System.Drawing.Point(552, 57)
        Me.BLimpiar.Name = "BLimpiar"
        Me.BLimpiar.Size = New System.Drawing.Size(233, 26)
        Me.BLimpiar.TabIndex = 6
        Me.BLimpiar.Text = "Limpiar seleccion"
        Me.BLimpiar.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TBMin)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.BMemorizar)
        Me.GroupBox1.Controls.Add(Me.TBMax)
        Me.GroupBox1.Location = New System.Drawing.Point(547, 119)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(249, 93)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Para las lineas seleccionadas"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TBActualizadas)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.TBAgregadas)
        Me.GroupBox3.Location = New System.Drawing.Point(552, 249)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(244, 84)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Resultados"
        '
        'Form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.BLimpiar)
        Me.Controls.Add(Me.TBCantidadLineas)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dgvStock)
        Me.Name = "Form3"
        Me.Text = "Form3"
        CType(Me.dgvStock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvStock As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents TBCantidadLineas As TextBox
    Friend WithEvents TBActualizadas As TextBox
    Friend WithEvents TBAgregadas As TextBox
    Friend WithEvents TBMin As TextBox
    Friend WithEvents TBMax As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents BMemorizar As Button
    Friend WithEvents BLimpiar As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
End Class
