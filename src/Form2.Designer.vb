Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dgvStock = New System.Windows.Forms.DataGridView()
        Me.BFiltros = New System.Windows.Forms.Button()
        Me.BAgruparC = New System.Windows.Forms.Button()
        Me.BAgruparD = New System.Windows.Forms.Button()
        CType(Me.dgvStock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvStock
        '
        Me.dgvStock.AllowUserToAddRows = False
        Me.dgvStock.AllowUserToDeleteRows = False
        Me.dgvStock.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvStock.Location = New System.Drawing.Point(26, 12)
        Me.dgvStock.Name = "dgvStock"
        Me.dgvStock.ReadOnly = True
        Me.dgvStock.Size = New System.Drawing.Size(529, 417)
        Me.dgvStock.TabIndex = 1
        '
        'BFiltros
        '
        Me.BFiltros.Location = New System.Drawing.Point(570, 12)
        Me.BFiltros.Name = "BFiltros"
        Me.BFiltros.Size = New System.Drawing.Size(112, 22)
        Me.BFiltros.TabIndex = 2
        Me.BFiltros.Text = "Filtros"
        Me.BFiltros.UseVisualStyleBackColor = True
        '
        'BAgruparC
        '
        Me.BAgruparC.Location = New System.Drawing.Point(570, 57)
        Me.BAgruparC.Name = "BAgruparC"
        Me.BAgruparC.Size = New System.Drawing.Size(112, 39)
        Me.BAgruparC.TabIndex = 3
        Me.BAgruparC.Text = "Agrupar creciente"
        Me.BAgruparC.UseVisualStyleBackColor = True
        '
        'BAgruparD
        '
        Me.BAgruparD.Location = New System.Drawing.Point(570, 102)
        Me.BAgruparD.Name = "BAgruparD"
        Me.BAgruparD.Size = New System.Drawing.Size(112, 39)
        Me.BAgruparD.TabIndex = 3
        Me.BAgruparD.Text = "Agrupar decreciente"
        Me.BAgruparD.UseVisualStyleBackColor = True
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(694, 450)
        Me.Controls.Add(Me.BAgruparD)
        Me.Controls.Add(Me.BAgruparC)
        Me.Controls.Add(Me.BFiltros)
        Me.Controls.Add(Me.dgvStock)
        Me.Name = "Form2"
        Me.Text = "Form2"
        CType(Me.dgvStock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents dgvStock As DataGridView
    Friend WithEvents BFiltros As Button
    Friend WithEvents BAgruparC As Button
    Friend WithEvents BAgruparD As Button
End Class
