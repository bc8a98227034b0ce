<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSistemas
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSistemas))
        Me.dtagridSistemas = New System.Windows.Forms.DataGridView()
        Me.clmNombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmVersion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pictRuta = New System.Windows.Forms.PictureBox()
        Me.pictAgregar = New System.Windows.Forms.PictureBox()
        Me.pictModificar = New System.Windows.Forms.PictureBox()
        Me.pictBorrar = New System.Windows.Forms.PictureBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.dtagridSistemas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictRuta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictAgregar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictModificar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictBorrar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dtagridSistemas
        '
        Me.dtagridSistemas.AllowUserToAddRows = False
        Me.dtagridSistemas.AllowUserToDeleteRows = False
        Me.dtagridSistemas.AllowUserToResizeRows = False
        Me.dtagridSistemas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtagridSistemas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmNombre, Me.clmVersion})
        Me.dtagridSistemas.Location = New System.Drawing.Point(12, 63)
        Me.dtagridSistemas.Name = "dtagridSistemas"
        Me.dtagridSistemas.ReadOnly = True
        Me.dtagridSistemas.RowHeadersVisible = False
        Me.dtagridSistemas.Size = New System.Drawing.Size(198, 313)
        Me.dtagridSistemas.TabIndex = 0
        '
        'clmNombre
        '
        Me.clmNombre.HeaderText = "Nombre"
        Me.clmNombre.Name = "clmNombre"
        Me.clmNombre.ReadOnly = True
        '
        'clmVersion
        '
        Me.clmVersion.HeaderText = "Version"
        Me.clmVersion.Name = "clmVersion"
        Me.clmVersion.ReadOnly = True
        Me.clmVersion.Width = 95
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(46, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(122, 16)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Sistemas Instalados"
        '
        'pictRuta
        '
        Me.pictRuta.Image = CType(resources.GetObject("pictRuta.Image"), System.Drawing.Image)
        Me.pictRuta.Location = New System.Drawing.Point(102, 37)
        Me.pictRuta.Name = "pictRuta"
        Me.pictRuta.Size = New System.Drawing.Size(33, 22)
        Me.pictRuta.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictRuta.TabIndex = 24
        Me.pictRuta.TabStop = False
        Me.pictRuta.Tag = "Ruta"
        '
        'pictAgregar
        '
        Me.pictAgregar.Image = CType(resources.GetObject("pictAgregar.Image"), System.Drawing.Image)
        Me.pictAgregar.Location = New System.Drawing.Point(12, 39)
        Me.pictAgregar.Name = "pictAgregar"
        Me.pictAgregar.Size = New System.Drawing.Size(24, 18)
        Me.pictAgregar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictAgregar.TabIndex = 25
        Me.pictAgregar.TabStop = False
        Me.pictAgregar.Tag = "Nuevo Proceso"
        '
        'pictModificar
        '
        Me.pictModificar.Image = CType(resources.GetObject("pictModificar.Image"), System.Drawing.Image)
        Me.pictModificar.Location = New System.Drawing.Point(70, 39)
        Me.pictModificar.Name = "pictModificar"
        Me.pictModificar.Size = New System.Drawing.Size(24, 18)
        Me.pictModificar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictModificar.TabIndex = 27
        Me.pictModificar.TabStop = False
        Me.pictModificar.Tag = "Editar Proceso"
        '
        'pictBorrar
        '
        Me.pictBorrar.Image = CType(resources.GetObject("pictBorrar.Image"), System.Drawing.Image)
        Me.pictBorrar.Location = New System.Drawing.Point(40, 39)
        Me.pictBorrar.Name = "pictBorrar"
        Me.pictBorrar.Size = New System.Drawing.Size(24, 18)
        Me.pictBorrar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictBorrar.TabIndex = 26
        Me.pictBorrar.TabStop = False
        Me.pictBorrar.Tag = "Borrar Proceso"
        '
        'frmSistemas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(220, 391)
        Me.Controls.Add(Me.pictModificar)
        Me.Controls.Add(Me.pictBorrar)
        Me.Controls.Add(Me.pictAgregar)
        Me.Controls.Add(Me.pictRuta)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtagridSistemas)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSistemas"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistemas Instalados"
        CType(Me.dtagridSistemas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictRuta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictAgregar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictModificar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictBorrar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dtagridSistemas As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pictRuta As System.Windows.Forms.PictureBox
    Friend WithEvents clmNombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmVersion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pictAgregar As System.Windows.Forms.PictureBox
    Friend WithEvents pictModificar As System.Windows.Forms.PictureBox
    Friend WithEvents pictBorrar As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
End Class
