<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNuevo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNuevo))
        Me.txtPath = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnAgregar = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.pictCarpeta = New System.Windows.Forms.PictureBox()
        Me.cboSistemas = New System.Windows.Forms.ComboBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.rdioEjecutar = New System.Windows.Forms.RadioButton()
        Me.rdioVerificar = New System.Windows.Forms.RadioButton()
        CType(Me.pictCarpeta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtPath
        '
        Me.txtPath.Location = New System.Drawing.Point(12, 47)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(374, 20)
        Me.txtPath.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Ubicación"
        '
        'btnAgregar
        '
        Me.btnAgregar.Location = New System.Drawing.Point(175, 73)
        Me.btnAgregar.Name = "btnAgregar"
        Me.btnAgregar.Size = New System.Drawing.Size(75, 23)
        Me.btnAgregar.TabIndex = 3
        Me.btnAgregar.Text = "Agregar"
        Me.btnAgregar.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'pictCarpeta
        '
        Me.pictCarpeta.Image = CType(resources.GetObject("pictCarpeta.Image"), System.Drawing.Image)
        Me.pictCarpeta.Location = New System.Drawing.Point(392, 46)
        Me.pictCarpeta.Name = "pictCarpeta"
        Me.pictCarpeta.Size = New System.Drawing.Size(24, 23)
        Me.pictCarpeta.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictCarpeta.TabIndex = 9
        Me.pictCarpeta.TabStop = False
        '
        'cboSistemas
        '
        Me.cboSistemas.FormattingEnabled = True
        Me.cboSistemas.Location = New System.Drawing.Point(12, 4)
        Me.cboSistemas.Name = "cboSistemas"
        Me.cboSistemas.Size = New System.Drawing.Size(121, 21)
        Me.cboSistemas.TabIndex = 10
        '
        'rdioEjecutar
        '
        Me.rdioEjecutar.AutoSize = True
        Me.rdioEjecutar.Checked = True
        Me.rdioEjecutar.Location = New System.Drawing.Point(152, 24)
        Me.rdioEjecutar.Name = "rdioEjecutar"
        Me.rdioEjecutar.Size = New System.Drawing.Size(64, 17)
        Me.rdioEjecutar.TabIndex = 11
        Me.rdioEjecutar.TabStop = True
        Me.rdioEjecutar.Text = "Ejecutar"
        Me.rdioEjecutar.UseVisualStyleBackColor = True
        '
        'rdioVerificar
        '
        Me.rdioVerificar.AutoSize = True
        Me.rdioVerificar.Location = New System.Drawing.Point(222, 24)
        Me.rdioVerificar.Name = "rdioVerificar"
        Me.rdioVerificar.Size = New System.Drawing.Size(164, 17)
        Me.rdioVerificar.TabIndex = 12
        Me.rdioVerificar.Text = "Verificar que este en memoria"
        Me.rdioVerificar.UseVisualStyleBackColor = True
        '
        'frmNuevo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(446, 104)
        Me.ControlBox = False
        Me.Controls.Add(Me.rdioVerificar)
        Me.Controls.Add(Me.rdioEjecutar)
        Me.Controls.Add(Me.cboSistemas)
        Me.Controls.Add(Me.pictCarpeta)
        Me.Controls.Add(Me.btnAgregar)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPath)
        Me.Name = "frmNuevo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nuevo Proceso"
        Me.TopMost = True
        CType(Me.pictCarpeta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnAgregar As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents pictCarpeta As System.Windows.Forms.PictureBox
    Friend WithEvents cboSistemas As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents rdioEjecutar As System.Windows.Forms.RadioButton
    Friend WithEvents rdioVerificar As System.Windows.Forms.RadioButton

End Class
