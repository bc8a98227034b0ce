<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArboles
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
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArboles))
        Me.dtagridArboles = New System.Windows.Forms.DataGridView
        Me.clmNombre = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pictModificar = New System.Windows.Forms.PictureBox
        Me.pictBorrar = New System.Windows.Forms.PictureBox
        Me.pictAgregar = New System.Windows.Forms.PictureBox
        CType(Me.dtagridArboles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictModificar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictBorrar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictAgregar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dtagridArboles
        '
        Me.dtagridArboles.AllowUserToAddRows = False
        Me.dtagridArboles.AllowUserToDeleteRows = False
        Me.dtagridArboles.AllowUserToResizeRows = False
        Me.dtagridArboles.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtagridArboles.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmNombre})
        Me.dtagridArboles.Location = New System.Drawing.Point(12, 31)
        Me.dtagridArboles.Name = "dtagridArboles"
        Me.dtagridArboles.ReadOnly = True
        Me.dtagridArboles.RowHeadersVisible = False
        Me.dtagridArboles.Size = New System.Drawing.Size(149, 259)
        Me.dtagridArboles.TabIndex = 28
        '
        'clmNombre
        '
        Me.clmNombre.HeaderText = "Nombre"
        Me.clmNombre.Name = "clmNombre"
        Me.clmNombre.ReadOnly = True
        Me.clmNombre.Width = 146
        '
        'pictModificar
        '
        Me.pictModificar.Image = CType(resources.GetObject("pictModificar.Image"), System.Drawing.Image)
        Me.pictModificar.Location = New System.Drawing.Point(72, 7)
        Me.pictModificar.Name = "pictModificar"
        Me.pictModificar.Size = New System.Drawing.Size(24, 18)
        Me.pictModificar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictModificar.TabIndex = 27
        Me.pictModificar.TabStop = False
        Me.pictModificar.Tag = "Editar Carpeta"
        '
        'pictBorrar
        '
        Me.pictBorrar.Image = CType(resources.GetObject("pictBorrar.Image"), System.Drawing.Image)
        Me.pictBorrar.Location = New System.Drawing.Point(42, 7)
        Me.pictBorrar.Name = "pictBorrar"
        Me.pictBorrar.Size = New System.Drawing.Size(24, 18)
        Me.pictBorrar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictBorrar.TabIndex = 26
        Me.pictBorrar.TabStop = False
        Me.pictBorrar.Tag = "Borrar Carpeta"
        '
        'pictAgregar
        '
        Me.pictAgregar.Image = CType(resources.GetObject("pictAgregar.Image"), System.Drawing.Image)
        Me.pictAgregar.Location = New System.Drawing.Point(12, 7)
        Me.pictAgregar.Name = "pictAgregar"
        Me.pictAgregar.Size = New System.Drawing.Size(24, 18)
        Me.pictAgregar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictAgregar.TabIndex = 25
        Me.pictAgregar.TabStop = False
        Me.pictAgregar.Tag = "Nueva Carpeta"
        '
        'frmArboles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(167, 301)
        Me.Controls.Add(Me.dtagridArboles)
        Me.Controls.Add(Me.pictModificar)
        Me.Controls.Add(Me.pictBorrar)
        Me.Controls.Add(Me.pictAgregar)
        Me.Name = "frmArboles"
        Me.Text = "Arboles"
        CType(Me.dtagridArboles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictModificar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictBorrar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictAgregar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dtagridArboles As System.Windows.Forms.DataGridView
    Friend WithEvents clmNombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pictModificar As System.Windows.Forms.PictureBox
    Friend WithEvents pictBorrar As System.Windows.Forms.PictureBox
    Friend WithEvents pictAgregar As System.Windows.Forms.PictureBox
End Class
