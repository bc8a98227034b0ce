<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNuevoArbol
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNuevoArbol))
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.pictModificar = New System.Windows.Forms.PictureBox()
        Me.pictBorrar = New System.Windows.Forms.PictureBox()
        Me.pictAgregar = New System.Windows.Forms.PictureBox()
        CType(Me.pictModificar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictBorrar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictAgregar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(11, 24)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(261, 20)
        Me.txtNombre.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Nombre"
        '
        'TreeView1
        '
        Me.TreeView1.Location = New System.Drawing.Point(12, 96)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(260, 188)
        Me.TreeView1.TabIndex = 2
        '
        'pictModificar
        '
        Me.pictModificar.Image = CType(resources.GetObject("pictModificar.Image"), System.Drawing.Image)
        Me.pictModificar.Location = New System.Drawing.Point(72, 72)
        Me.pictModificar.Name = "pictModificar"
        Me.pictModificar.Size = New System.Drawing.Size(24, 18)
        Me.pictModificar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictModificar.TabIndex = 22
        Me.pictModificar.TabStop = False
        Me.pictModificar.Tag = "Editar Carpeta"
        '
        'pictBorrar
        '
        Me.pictBorrar.Image = CType(resources.GetObject("pictBorrar.Image"), System.Drawing.Image)
        Me.pictBorrar.Location = New System.Drawing.Point(42, 72)
        Me.pictBorrar.Name = "pictBorrar"
        Me.pictBorrar.Size = New System.Drawing.Size(24, 18)
        Me.pictBorrar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictBorrar.TabIndex = 21
        Me.pictBorrar.TabStop = False
        Me.pictBorrar.Tag = "Borrar Carpeta"
        '
        'pictAgregar
        '
        Me.pictAgregar.Image = CType(resources.GetObject("pictAgregar.Image"), System.Drawing.Image)
        Me.pictAgregar.Location = New System.Drawing.Point(12, 72)
        Me.pictAgregar.Name = "pictAgregar"
        Me.pictAgregar.Size = New System.Drawing.Size(24, 18)
        Me.pictAgregar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictAgregar.TabIndex = 20
        Me.pictAgregar.TabStop = False
        Me.pictAgregar.Tag = "Nueva Carpeta"
        '
        'frmNuevoArbol
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(298, 296)
        Me.Controls.Add(Me.pictModificar)
        Me.Controls.Add(Me.pictBorrar)
        Me.Controls.Add(Me.pictAgregar)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtNombre)
        Me.Name = "frmNuevoArbol"
        Me.Text = "Nuevo Arbol"
        CType(Me.pictModificar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictBorrar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictAgregar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents pictModificar As System.Windows.Forms.PictureBox
    Friend WithEvents pictBorrar As System.Windows.Forms.PictureBox
    Friend WithEvents pictAgregar As System.Windows.Forms.PictureBox
End Class
