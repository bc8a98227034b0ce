<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmControlCarpetas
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmControlCarpetas))
        Me.pictAgregar = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pictModificar = New System.Windows.Forms.PictureBox
        Me.pictBorrar = New System.Windows.Forms.PictureBox
        Me.pictRuta = New System.Windows.Forms.PictureBox
        Me.dtagridCarpetas = New System.Windows.Forms.DataGridView
        Me.clmNombre = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pictAcciones = New System.Windows.Forms.PictureBox
        CType(Me.pictAgregar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictModificar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictBorrar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictRuta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtagridCarpetas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictAcciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pictAgregar
        '
        Me.pictAgregar.Image = CType(resources.GetObject("pictAgregar.Image"), System.Drawing.Image)
        Me.pictAgregar.Location = New System.Drawing.Point(3, 12)
        Me.pictAgregar.Name = "pictAgregar"
        Me.pictAgregar.Size = New System.Drawing.Size(24, 18)
        Me.pictAgregar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictAgregar.TabIndex = 16
        Me.pictAgregar.TabStop = False
        Me.pictAgregar.Tag = "Nueva Carpeta"
        '
        'pictModificar
        '
        Me.pictModificar.Image = CType(resources.GetObject("pictModificar.Image"), System.Drawing.Image)
        Me.pictModificar.Location = New System.Drawing.Point(63, 12)
        Me.pictModificar.Name = "pictModificar"
        Me.pictModificar.Size = New System.Drawing.Size(24, 18)
        Me.pictModificar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictModificar.TabIndex = 19
        Me.pictModificar.TabStop = False
        Me.pictModificar.Tag = "Editar Carpeta"
        '
        'pictBorrar
        '
        Me.pictBorrar.Image = CType(resources.GetObject("pictBorrar.Image"), System.Drawing.Image)
        Me.pictBorrar.Location = New System.Drawing.Point(33, 12)
        Me.pictBorrar.Name = "pictBorrar"
        Me.pictBorrar.Size = New System.Drawing.Size(24, 18)
        Me.pictBorrar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictBorrar.TabIndex = 18
        Me.pictBorrar.TabStop = False
        Me.pictBorrar.Tag = "Borrar Carpeta"
        '
        'pictRuta
        '
        Me.pictRuta.Image = CType(resources.GetObject("pictRuta.Image"), System.Drawing.Image)
        Me.pictRuta.Location = New System.Drawing.Point(93, 8)
        Me.pictRuta.Name = "pictRuta"
        Me.pictRuta.Size = New System.Drawing.Size(29, 22)
        Me.pictRuta.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictRuta.TabIndex = 23
        Me.pictRuta.TabStop = False
        Me.pictRuta.Tag = "Ruta"
        '
        'dtagridCarpetas
        '
        Me.dtagridCarpetas.AllowUserToAddRows = False
        Me.dtagridCarpetas.AllowUserToDeleteRows = False
        Me.dtagridCarpetas.AllowUserToResizeRows = False
        Me.dtagridCarpetas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtagridCarpetas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmNombre})
        Me.dtagridCarpetas.Location = New System.Drawing.Point(3, 36)
        Me.dtagridCarpetas.Name = "dtagridCarpetas"
        Me.dtagridCarpetas.ReadOnly = True
        Me.dtagridCarpetas.RowHeadersVisible = False
        Me.dtagridCarpetas.Size = New System.Drawing.Size(149, 259)
        Me.dtagridCarpetas.TabIndex = 24
        '
        'clmNombre
        '
        Me.clmNombre.HeaderText = "Nombre"
        Me.clmNombre.Name = "clmNombre"
        Me.clmNombre.ReadOnly = True
        Me.clmNombre.Width = 146
        '
        'pictAcciones
        '
        Me.pictAcciones.Image = CType(resources.GetObject("pictAcciones.Image"), System.Drawing.Image)
        Me.pictAcciones.Location = New System.Drawing.Point(128, 12)
        Me.pictAcciones.Name = "pictAcciones"
        Me.pictAcciones.Size = New System.Drawing.Size(24, 18)
        Me.pictAcciones.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictAcciones.TabIndex = 38
        Me.pictAcciones.TabStop = False
        Me.pictAcciones.Tag = "Acciones"
        '
        'frmControlCarpetas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(155, 304)
        Me.Controls.Add(Me.pictAcciones)
        Me.Controls.Add(Me.dtagridCarpetas)
        Me.Controls.Add(Me.pictRuta)
        Me.Controls.Add(Me.pictModificar)
        Me.Controls.Add(Me.pictBorrar)
        Me.Controls.Add(Me.pictAgregar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmControlCarpetas"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Carpetas"
        CType(Me.pictAgregar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictModificar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictBorrar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictRuta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtagridCarpetas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictAcciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pictAgregar As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pictModificar As System.Windows.Forms.PictureBox
    Friend WithEvents pictBorrar As System.Windows.Forms.PictureBox
    Friend WithEvents pictRuta As System.Windows.Forms.PictureBox
    Friend WithEvents dtagridCarpetas As System.Windows.Forms.DataGridView
    Friend WithEvents clmNombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pictAcciones As System.Windows.Forms.PictureBox
End Class
