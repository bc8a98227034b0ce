<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogs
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogs))
        Me.trckTiempo = New System.Windows.Forms.TrackBar
        Me.cmbFechas = New System.Windows.Forms.ComboBox
        Me.cmbSistemas = New System.Windows.Forms.ComboBox
        Me.txtLog = New System.Windows.Forms.TextBox
        Me.txtRuta = New System.Windows.Forms.TextBox
        Me.pictBrowser = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDes1 = New System.Windows.Forms.TextBox
        Me.txtDes2 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkIntervalos = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.pictBuscar = New System.Windows.Forms.PictureBox
        Me.chkTodo = New System.Windows.Forms.CheckBox
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtHast2 = New System.Windows.Forms.TextBox
        Me.txtHast1 = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        CType(Me.trckTiempo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictBrowser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictBuscar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'trckTiempo
        '
        Me.trckTiempo.Enabled = False
        Me.trckTiempo.Location = New System.Drawing.Point(15, 468)
        Me.trckTiempo.Name = "trckTiempo"
        Me.trckTiempo.Size = New System.Drawing.Size(363, 42)
        Me.trckTiempo.TabIndex = 0
        '
        'cmbFechas
        '
        Me.cmbFechas.FormattingEnabled = True
        Me.cmbFechas.Location = New System.Drawing.Point(15, 121)
        Me.cmbFechas.Name = "cmbFechas"
        Me.cmbFechas.Size = New System.Drawing.Size(121, 21)
        Me.cmbFechas.TabIndex = 5
        '
        'cmbSistemas
        '
        Me.cmbSistemas.FormattingEnabled = True
        Me.cmbSistemas.Location = New System.Drawing.Point(15, 25)
        Me.cmbSistemas.Name = "cmbSistemas"
        Me.cmbSistemas.Size = New System.Drawing.Size(121, 21)
        Me.cmbSistemas.TabIndex = 6
        '
        'txtLog
        '
        Me.txtLog.Location = New System.Drawing.Point(15, 159)
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtLog.Size = New System.Drawing.Size(363, 247)
        Me.txtLog.TabIndex = 7
        Me.txtLog.WordWrap = False
        '
        'txtRuta
        '
        Me.txtRuta.Location = New System.Drawing.Point(15, 52)
        Me.txtRuta.Name = "txtRuta"
        Me.txtRuta.Size = New System.Drawing.Size(338, 20)
        Me.txtRuta.TabIndex = 8
        '
        'pictBrowser
        '
        Me.pictBrowser.Image = CType(resources.GetObject("pictBrowser.Image"), System.Drawing.Image)
        Me.pictBrowser.Location = New System.Drawing.Point(359, 50)
        Me.pictBrowser.Name = "pictBrowser"
        Me.pictBrowser.Size = New System.Drawing.Size(24, 23)
        Me.pictBrowser.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictBrowser.TabIndex = 10
        Me.pictBrowser.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 16)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Sistemas"
        '
        'txtDes1
        '
        Me.txtDes1.Enabled = False
        Me.txtDes1.Location = New System.Drawing.Point(185, 449)
        Me.txtDes1.Name = "txtDes1"
        Me.txtDes1.Size = New System.Drawing.Size(23, 20)
        Me.txtDes1.TabIndex = 12
        '
        'txtDes2
        '
        Me.txtDes2.Enabled = False
        Me.txtDes2.Location = New System.Drawing.Point(230, 449)
        Me.txtDes2.Name = "txtDes2"
        Me.txtDes2.Size = New System.Drawing.Size(23, 20)
        Me.txtDes2.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(214, 452)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(10, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = ":"
        '
        'chkIntervalos
        '
        Me.chkIntervalos.AutoSize = True
        Me.chkIntervalos.Location = New System.Drawing.Point(138, 412)
        Me.chkIntervalos.Name = "chkIntervalos"
        Me.chkIntervalos.Size = New System.Drawing.Size(127, 17)
        Me.chkIntervalos.TabIndex = 15
        Me.chkIntervalos.Text = "Mostrar por intervalos"
        Me.chkIntervalos.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 102)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 16)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Fecha"
        '
        'pictBuscar
        '
        Me.pictBuscar.Image = CType(resources.GetObject("pictBuscar.Image"), System.Drawing.Image)
        Me.pictBuscar.Location = New System.Drawing.Point(174, 78)
        Me.pictBuscar.Name = "pictBuscar"
        Me.pictBuscar.Size = New System.Drawing.Size(32, 26)
        Me.pictBuscar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictBuscar.TabIndex = 17
        Me.pictBuscar.TabStop = False
        '
        'chkTodo
        '
        Me.chkTodo.AutoSize = True
        Me.chkTodo.Location = New System.Drawing.Point(293, 136)
        Me.chkTodo.Name = "chkTodo"
        Me.chkTodo.Size = New System.Drawing.Size(85, 17)
        Me.chkTodo.TabIndex = 18
        Me.chkTodo.Text = "Mostrar todo"
        Me.chkTodo.UseVisualStyleBackColor = True
        '
        'TrackBar1
        '
        Me.TrackBar1.Enabled = False
        Me.TrackBar1.Location = New System.Drawing.Point(15, 528)
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(363, 42)
        Me.TrackBar1.TabIndex = 19
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(135, 452)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 13)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Desde :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(135, 512)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 13)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "Hasta :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(214, 512)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(10, 13)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = ":"
        '
        'txtHast2
        '
        Me.txtHast2.Enabled = False
        Me.txtHast2.Location = New System.Drawing.Point(230, 509)
        Me.txtHast2.Name = "txtHast2"
        Me.txtHast2.Size = New System.Drawing.Size(23, 20)
        Me.txtHast2.TabIndex = 25
        '
        'txtHast1
        '
        Me.txtHast1.Enabled = False
        Me.txtHast1.Location = New System.Drawing.Point(185, 509)
        Me.txtHast1.Name = "txtHast1"
        Me.txtHast1.Size = New System.Drawing.Size(23, 20)
        Me.txtHast1.TabIndex = 24
        '
        'frmLogs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(390, 585)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtHast2)
        Me.Controls.Add(Me.txtHast1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TrackBar1)
        Me.Controls.Add(Me.chkTodo)
        Me.Controls.Add(Me.pictBuscar)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chkIntervalos)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtDes2)
        Me.Controls.Add(Me.txtDes1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.pictBrowser)
        Me.Controls.Add(Me.txtRuta)
        Me.Controls.Add(Me.txtLog)
        Me.Controls.Add(Me.cmbSistemas)
        Me.Controls.Add(Me.cmbFechas)
        Me.Controls.Add(Me.trckTiempo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmLogs"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reporte Logs"
        CType(Me.trckTiempo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictBrowser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictBuscar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents trckTiempo As System.Windows.Forms.TrackBar
    Friend WithEvents cmbFechas As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSistemas As System.Windows.Forms.ComboBox
    Friend WithEvents txtLog As System.Windows.Forms.TextBox
    Friend WithEvents txtRuta As System.Windows.Forms.TextBox
    Friend WithEvents pictBrowser As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDes1 As System.Windows.Forms.TextBox
    Friend WithEvents txtDes2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkIntervalos As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pictBuscar As System.Windows.Forms.PictureBox
    Friend WithEvents chkTodo As System.Windows.Forms.CheckBox
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtHast2 As System.Windows.Forms.TextBox
    Friend WithEvents txtHast1 As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
End Class
