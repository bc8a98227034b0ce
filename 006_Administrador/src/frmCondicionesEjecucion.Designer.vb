<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCondicionesEjecucion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCondicionesEjecucion))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblNombre = New System.Windows.Forms.Label
        Me.lblRuta = New System.Windows.Forms.Label
        Me.dtagridCondiciones = New System.Windows.Forms.DataGridView
        Me.clmNombre = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmControl = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmUbicacion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label3 = New System.Windows.Forms.Label
        Me.pictAgregar = New System.Windows.Forms.PictureBox
        Me.pictEliminar = New System.Windows.Forms.PictureBox
        Me.pictModificar = New System.Windows.Forms.PictureBox
        CType(Me.dtagridCondiciones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictAgregar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictEliminar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictModificar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(21, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Nombre: "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Ubicacion:"
        '
        'lblNombre
        '
        Me.lblNombre.AutoSize = True
        Me.lblNombre.Location = New System.Drawing.Point(83, 15)
        Me.lblNombre.Name = "lblNombre"
        Me.lblNombre.Size = New System.Drawing.Size(55, 13)
        Me.lblNombre.TabIndex = 2
        Me.lblNombre.Text = "________"
        '
        'lblRuta
        '
        Me.lblRuta.AutoSize = True
        Me.lblRuta.Location = New System.Drawing.Point(83, 38)
        Me.lblRuta.Name = "lblRuta"
        Me.lblRuta.Size = New System.Drawing.Size(55, 13)
        Me.lblRuta.TabIndex = 3
        Me.lblRuta.Text = "________"
        '
        'dtagridCondiciones
        '
        Me.dtagridCondiciones.AllowUserToAddRows = False
        Me.dtagridCondiciones.AllowUserToDeleteRows = False
        Me.dtagridCondiciones.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtagridCondiciones.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmNombre, Me.clmControl, Me.clmUbicacion})
        Me.dtagridCondiciones.Location = New System.Drawing.Point(12, 139)
        Me.dtagridCondiciones.Name = "dtagridCondiciones"
        Me.dtagridCondiciones.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtagridCondiciones.Size = New System.Drawing.Size(411, 152)
        Me.dtagridCondiciones.TabIndex = 4
        '
        'clmNombre
        '
        Me.clmNombre.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.clmNombre.HeaderText = "Nombre"
        Me.clmNombre.Name = "clmNombre"
        '
        'clmControl
        '
        Me.clmControl.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.clmControl.HeaderText = "Control"
        Me.clmControl.Name = "clmControl"
        '
        'clmUbicacion
        '
        Me.clmUbicacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.clmUbicacion.HeaderText = "Ubicacion"
        Me.clmUbicacion.Name = "clmUbicacion"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 85)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(336, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Procesos que deben estar en memoria antes de ejecutarlo"
        '
        'pictAgregar
        '
        Me.pictAgregar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pictAgregar.Image = CType(resources.GetObject("pictAgregar.Image"), System.Drawing.Image)
        Me.pictAgregar.Location = New System.Drawing.Point(12, 109)
        Me.pictAgregar.Name = "pictAgregar"
        Me.pictAgregar.Size = New System.Drawing.Size(30, 24)
        Me.pictAgregar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictAgregar.TabIndex = 6
        Me.pictAgregar.TabStop = False
        '
        'pictEliminar
        '
        Me.pictEliminar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pictEliminar.Image = CType(resources.GetObject("pictEliminar.Image"), System.Drawing.Image)
        Me.pictEliminar.Location = New System.Drawing.Point(49, 109)
        Me.pictEliminar.Name = "pictEliminar"
        Me.pictEliminar.Size = New System.Drawing.Size(30, 24)
        Me.pictEliminar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictEliminar.TabIndex = 7
        Me.pictEliminar.TabStop = False
        '
        'pictModificar
        '
        Me.pictModificar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pictModificar.Image = CType(resources.GetObject("pictModificar.Image"), System.Drawing.Image)
        Me.pictModificar.Location = New System.Drawing.Point(86, 109)
        Me.pictModificar.Name = "pictModificar"
        Me.pictModificar.Size = New System.Drawing.Size(30, 24)
        Me.pictModificar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictModificar.TabIndex = 8
        Me.pictModificar.TabStop = False
        '
        'frmCondicionesEjecucion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(435, 303)
        Me.Controls.Add(Me.pictModificar)
        Me.Controls.Add(Me.pictEliminar)
        Me.Controls.Add(Me.pictAgregar)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtagridCondiciones)
        Me.Controls.Add(Me.lblRuta)
        Me.Controls.Add(Me.lblNombre)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCondicionesEjecucion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Condiciones de Ejecucion"
        Me.TopMost = True
        CType(Me.dtagridCondiciones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictAgregar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictEliminar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictModificar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblNombre As System.Windows.Forms.Label
    Friend WithEvents lblRuta As System.Windows.Forms.Label
    Friend WithEvents dtagridCondiciones As System.Windows.Forms.DataGridView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pictAgregar As System.Windows.Forms.PictureBox
    Friend WithEvents pictEliminar As System.Windows.Forms.PictureBox
    Friend WithEvents pictModificar As System.Windows.Forms.PictureBox
    Friend WithEvents clmNombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmControl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmUbicacion As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
