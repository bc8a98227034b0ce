<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNuevosProcesos
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNuevosProcesos))
        Me.dtagridProcesos = New System.Windows.Forms.DataGridView()
        Me.clmNombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmAgregar = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnAgregar = New System.Windows.Forms.Button()
        Me.pictRuta = New System.Windows.Forms.PictureBox()
        CType(Me.dtagridProcesos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictRuta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dtagridProcesos
        '
        Me.dtagridProcesos.AllowUserToAddRows = False
        Me.dtagridProcesos.AllowUserToDeleteRows = False
        Me.dtagridProcesos.AllowUserToResizeRows = False
        Me.dtagridProcesos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtagridProcesos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmNombre, Me.clmAgregar})
        Me.dtagridProcesos.Location = New System.Drawing.Point(12, 67)
        Me.dtagridProcesos.Name = "dtagridProcesos"
        Me.dtagridProcesos.ReadOnly = False
        Me.dtagridProcesos.RowHeadersVisible = False
        Me.dtagridProcesos.Size = New System.Drawing.Size(156, 255)
        Me.dtagridProcesos.TabIndex = 0
        '
        'clmNombre
        '
        Me.clmNombre.HeaderText = "Nombre"
        Me.clmNombre.Name = "clmNombre"
        Me.clmNombre.ReadOnly = True
        Me.clmNombre.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmNombre.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmNombre.Width = 103
        '
        'clmAgregar
        '
        Me.clmAgregar.HeaderText = "Agregar"
        Me.clmAgregar.Name = "clmAgregar"
        Me.clmAgregar.ReadOnly = False
        Me.clmAgregar.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmAgregar.Width = 50
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(139, 16)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Sistemas para agregar"
        '
        'btnAgregar
        '
        Me.btnAgregar.Location = New System.Drawing.Point(56, 328)
        Me.btnAgregar.Name = "btnAgregar"
        Me.btnAgregar.Size = New System.Drawing.Size(75, 23)
        Me.btnAgregar.TabIndex = 11
        Me.btnAgregar.Text = "Agregar"
        Me.btnAgregar.UseVisualStyleBackColor = True
        '
        'pictRuta
        '
        Me.pictRuta.Image = CType(resources.GetObject("pictRuta.Image"), System.Drawing.Image)
        Me.pictRuta.Location = New System.Drawing.Point(12, 39)
        Me.pictRuta.Name = "pictRuta"
        Me.pictRuta.Size = New System.Drawing.Size(33, 22)
        Me.pictRuta.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictRuta.TabIndex = 23
        Me.pictRuta.TabStop = False
        Me.pictRuta.Tag = "Ruta"
        '
        'frmNuevosProcesos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(183, 363)
        Me.Controls.Add(Me.pictRuta)
        Me.Controls.Add(Me.btnAgregar)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtagridProcesos)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmNuevosProcesos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Agregar Procesos"
        CType(Me.dtagridProcesos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictRuta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dtagridProcesos As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnAgregar As System.Windows.Forms.Button
    Friend WithEvents pictRuta As System.Windows.Forms.PictureBox
    Friend WithEvents clmNombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmAgregar As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
