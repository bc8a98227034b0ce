<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAcciones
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAcciones))
        Me.chkCreacion = New System.Windows.Forms.CheckBox
        Me.chkModificacion = New System.Windows.Forms.CheckBox
        Me.chkEliminacion = New System.Windows.Forms.CheckBox
        Me.txtArchivo = New System.Windows.Forms.TextBox
        Me.pictCarpeta = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnAgregarParametro = New System.Windows.Forms.Button
        Me.txtEjecutable = New System.Windows.Forms.TextBox
        Me.txtParametro = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbParametros = New System.Windows.Forms.ComboBox
        Me.pictBorrar = New System.Windows.Forms.PictureBox
        Me.lblEjecutable = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkCualqArch = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnAceptar = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.pictCarpeta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pictBorrar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkCreacion
        '
        Me.chkCreacion.AutoSize = True
        Me.chkCreacion.Checked = True
        Me.chkCreacion.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCreacion.Location = New System.Drawing.Point(13, 19)
        Me.chkCreacion.Name = "chkCreacion"
        Me.chkCreacion.Size = New System.Drawing.Size(77, 20)
        Me.chkCreacion.TabIndex = 0
        Me.chkCreacion.Text = "Creacion"
        Me.chkCreacion.UseVisualStyleBackColor = True
        '
        'chkModificacion
        '
        Me.chkModificacion.AutoSize = True
        Me.chkModificacion.Checked = True
        Me.chkModificacion.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkModificacion.Location = New System.Drawing.Point(93, 20)
        Me.chkModificacion.Name = "chkModificacion"
        Me.chkModificacion.Size = New System.Drawing.Size(97, 20)
        Me.chkModificacion.TabIndex = 1
        Me.chkModificacion.Text = "Modificacion"
        Me.chkModificacion.UseVisualStyleBackColor = True
        '
        'chkEliminacion
        '
        Me.chkEliminacion.AutoSize = True
        Me.chkEliminacion.Checked = True
        Me.chkEliminacion.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEliminacion.Location = New System.Drawing.Point(195, 22)
        Me.chkEliminacion.Name = "chkEliminacion"
        Me.chkEliminacion.Size = New System.Drawing.Size(91, 20)
        Me.chkEliminacion.TabIndex = 2
        Me.chkEliminacion.Text = "Eliminacion"
        Me.chkEliminacion.UseVisualStyleBackColor = True
        '
        'txtArchivo
        '
        Me.txtArchivo.Enabled = False
        Me.txtArchivo.Location = New System.Drawing.Point(104, 85)
        Me.txtArchivo.Name = "txtArchivo"
        Me.txtArchivo.Size = New System.Drawing.Size(100, 20)
        Me.txtArchivo.TabIndex = 1
        '
        'pictCarpeta
        '
        Me.pictCarpeta.Image = CType(resources.GetObject("pictCarpeta.Image"), System.Drawing.Image)
        Me.pictCarpeta.Location = New System.Drawing.Point(217, 151)
        Me.pictCarpeta.Name = "pictCarpeta"
        Me.pictCarpeta.Size = New System.Drawing.Size(24, 23)
        Me.pictCarpeta.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictCarpeta.TabIndex = 49
        Me.pictCarpeta.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 134)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 16)
        Me.Label1.TabIndex = 48
        Me.Label1.Text = "Ejecutar"
        '
        'btnAgregarParametro
        '
        Me.btnAgregarParametro.Location = New System.Drawing.Point(135, 202)
        Me.btnAgregarParametro.Name = "btnAgregarParametro"
        Me.btnAgregarParametro.Size = New System.Drawing.Size(106, 23)
        Me.btnAgregarParametro.TabIndex = 47
        Me.btnAgregarParametro.Text = "Agregar parametro"
        Me.btnAgregarParametro.UseVisualStyleBackColor = True
        '
        'txtEjecutable
        '
        Me.txtEjecutable.Location = New System.Drawing.Point(14, 153)
        Me.txtEjecutable.Name = "txtEjecutable"
        Me.txtEjecutable.Size = New System.Drawing.Size(197, 20)
        Me.txtEjecutable.TabIndex = 2
        '
        'txtParametro
        '
        Me.txtParametro.Location = New System.Drawing.Point(14, 204)
        Me.txtParametro.Name = "txtParametro"
        Me.txtParametro.Size = New System.Drawing.Size(96, 20)
        Me.txtParametro.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 185)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 16)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = "Parametro"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbParametros)
        Me.GroupBox1.Controls.Add(Me.pictBorrar)
        Me.GroupBox1.Controls.Add(Me.lblEjecutable)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 245)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(229, 75)
        Me.GroupBox1.TabIndex = 51
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Resultado"
        '
        'cmbParametros
        '
        Me.cmbParametros.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParametros.FormattingEnabled = True
        Me.cmbParametros.Location = New System.Drawing.Point(9, 42)
        Me.cmbParametros.Name = "cmbParametros"
        Me.cmbParametros.Size = New System.Drawing.Size(108, 24)
        Me.cmbParametros.TabIndex = 4
        '
        'pictBorrar
        '
        Me.pictBorrar.Image = CType(resources.GetObject("pictBorrar.Image"), System.Drawing.Image)
        Me.pictBorrar.Location = New System.Drawing.Point(123, 42)
        Me.pictBorrar.Name = "pictBorrar"
        Me.pictBorrar.Size = New System.Drawing.Size(24, 18)
        Me.pictBorrar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictBorrar.TabIndex = 47
        Me.pictBorrar.TabStop = False
        Me.pictBorrar.Tag = "Borrar parametro"
        '
        'lblEjecutable
        '
        Me.lblEjecutable.AutoSize = True
        Me.lblEjecutable.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEjecutable.Location = New System.Drawing.Point(6, 16)
        Me.lblEjecutable.Name = "lblEjecutable"
        Me.lblEjecutable.Size = New System.Drawing.Size(36, 16)
        Me.lblEjecutable.TabIndex = 45
        Me.lblEjecutable.Text = "____"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(33, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 16)
        Me.Label3.TabIndex = 52
        Me.Label3.Text = "Archivos :"
        '
        'chkCualqArch
        '
        Me.chkCualqArch.AutoSize = True
        Me.chkCualqArch.Checked = True
        Me.chkCualqArch.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCualqArch.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.chkCualqArch.Location = New System.Drawing.Point(46, 59)
        Me.chkCualqArch.Name = "chkCualqArch"
        Me.chkCualqArch.Size = New System.Drawing.Size(126, 20)
        Me.chkCualqArch.TabIndex = 53
        Me.chkCualqArch.Text = "Cualquier archivo"
        Me.chkCualqArch.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkCualqArch)
        Me.GroupBox2.Controls.Add(Me.chkCreacion)
        Me.GroupBox2.Controls.Add(Me.chkModificacion)
        Me.GroupBox2.Controls.Add(Me.chkEliminacion)
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GroupBox2.Location = New System.Drawing.Point(-10, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(293, 117)
        Me.GroupBox2.TabIndex = 54
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Eventos"
        '
        'btnAceptar
        '
        Me.btnAceptar.Location = New System.Drawing.Point(104, 342)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(75, 23)
        Me.btnAceptar.TabIndex = 5
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmAcciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(273, 371)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.pictCarpeta)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnAgregarParametro)
        Me.Controls.Add(Me.txtEjecutable)
        Me.Controls.Add(Me.txtParametro)
        Me.Controls.Add(Me.txtArchivo)
        Me.Controls.Add(Me.GroupBox2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAcciones"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Acciones"
        CType(Me.pictCarpeta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pictBorrar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkCreacion As System.Windows.Forms.CheckBox
    Friend WithEvents chkModificacion As System.Windows.Forms.CheckBox
    Friend WithEvents chkEliminacion As System.Windows.Forms.CheckBox
    Friend WithEvents txtArchivo As System.Windows.Forms.TextBox
    Friend WithEvents pictCarpeta As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnAgregarParametro As System.Windows.Forms.Button
    Friend WithEvents txtEjecutable As System.Windows.Forms.TextBox
    Friend WithEvents txtParametro As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbParametros As System.Windows.Forms.ComboBox
    Friend WithEvents pictBorrar As System.Windows.Forms.PictureBox
    Friend WithEvents lblEjecutable As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkCualqArch As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
