<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrincipal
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipal))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.pictPlay = New System.Windows.Forms.PictureBox
        Me.txtRutaXml = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.pictPause = New System.Windows.Forms.PictureBox
        Me.pictStop = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pictBrowser = New System.Windows.Forms.PictureBox
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.pictRuta = New System.Windows.Forms.PictureBox
        Me.pictLogs = New System.Windows.Forms.PictureBox
        Me.pictKill = New System.Windows.Forms.PictureBox
        Me.pictAyuda = New System.Windows.Forms.PictureBox
        Me.pictModificar = New System.Windows.Forms.PictureBox
        Me.pictBorrar = New System.Windows.Forms.PictureBox
        Me.pictAgregar = New System.Windows.Forms.PictureBox
        Me.dtaGridExe = New System.Windows.Forms.DataGridView
        Me.ejNombre = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ejVersion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pictBuscar = New System.Windows.Forms.PictureBox
        Me.txtBusquedaExe = New System.Windows.Forms.TextBox
        Me.pictAgregarVarios = New System.Windows.Forms.PictureBox
        Me.pictInstalados = New System.Windows.Forms.PictureBox
        Me.pictKillAll = New System.Windows.Forms.PictureBox
        Me.lblEstadoServicio = New System.Windows.Forms.Label
        Me.pictEstadoServicio = New System.Windows.Forms.PictureBox
        Me.pictEstadoProceso = New System.Windows.Forms.PictureBox
        Me.lblEstadoProceso = New System.Windows.Forms.Label
        Me.pictControlCarpetas = New System.Windows.Forms.PictureBox
        Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.pictCondicionesEjecucion = New System.Windows.Forms.PictureBox
        Me.pictUsuario = New System.Windows.Forms.PictureBox
        CType(Me.pictPlay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictPause, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictStop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.pictBrowser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictRuta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictLogs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictKill, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictAyuda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictModificar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictBorrar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictAgregar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtaGridExe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictBuscar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictAgregarVarios, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictInstalados, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictKillAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictEstadoServicio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictEstadoProceso, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictControlCarpetas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictCondicionesEjecucion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pictPlay
        '
        Me.pictPlay.BackColor = System.Drawing.Color.Transparent
        Me.pictPlay.Image = CType(resources.GetObject("pictPlay.Image"), System.Drawing.Image)
        Me.pictPlay.Location = New System.Drawing.Point(3, 3)
        Me.pictPlay.Name = "pictPlay"
        Me.pictPlay.Size = New System.Drawing.Size(37, 33)
        Me.pictPlay.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictPlay.TabIndex = 4
        Me.pictPlay.TabStop = False
        '
        'txtRutaXml
        '
        Me.txtRutaXml.Location = New System.Drawing.Point(15, 349)
        Me.txtRutaXml.Name = "txtRutaXml"
        Me.txtRutaXml.Size = New System.Drawing.Size(256, 20)
        Me.txtRutaXml.TabIndex = 7
        Me.txtRutaXml.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(27, 330)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Archivo de "
        Me.Label2.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'pictPause
        '
        Me.pictPause.BackColor = System.Drawing.Color.Transparent
        Me.pictPause.Image = CType(resources.GetObject("pictPause.Image"), System.Drawing.Image)
        Me.pictPause.Location = New System.Drawing.Point(41, 3)
        Me.pictPause.Name = "pictPause"
        Me.pictPause.Size = New System.Drawing.Size(38, 33)
        Me.pictPause.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictPause.TabIndex = 10
        Me.pictPause.TabStop = False
        '
        'pictStop
        '
        Me.pictStop.BackColor = System.Drawing.Color.Transparent
        Me.pictStop.Image = CType(resources.GetObject("pictStop.Image"), System.Drawing.Image)
        Me.pictStop.Location = New System.Drawing.Point(85, 3)
        Me.pictStop.Name = "pictStop"
        Me.pictStop.Size = New System.Drawing.Size(34, 33)
        Me.pictStop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictStop.TabIndex = 11
        Me.pictStop.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.pictStop)
        Me.Panel1.Controls.Add(Me.pictPlay)
        Me.Panel1.Controls.Add(Me.pictPause)
        Me.Panel1.Location = New System.Drawing.Point(125, 479)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(131, 40)
        Me.Panel1.TabIndex = 4
        '
        'Timer1
        '
        '
        'pictBrowser
        '
        Me.pictBrowser.Image = CType(resources.GetObject("pictBrowser.Image"), System.Drawing.Image)
        Me.pictBrowser.Location = New System.Drawing.Point(194, 323)
        Me.pictBrowser.Name = "pictBrowser"
        Me.pictBrowser.Size = New System.Drawing.Size(24, 23)
        Me.pictBrowser.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictBrowser.TabIndex = 7
        Me.pictBrowser.TabStop = False
        Me.pictBrowser.Visible = False
        '
        'pictRuta
        '
        Me.pictRuta.Image = CType(resources.GetObject("pictRuta.Image"), System.Drawing.Image)
        Me.pictRuta.Location = New System.Drawing.Point(224, 39)
        Me.pictRuta.Name = "pictRuta"
        Me.pictRuta.Size = New System.Drawing.Size(33, 22)
        Me.pictRuta.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictRuta.TabIndex = 22
        Me.pictRuta.TabStop = False
        Me.pictRuta.Tag = "Ruta"
        '
        'pictLogs
        '
        Me.pictLogs.Image = CType(resources.GetObject("pictLogs.Image"), System.Drawing.Image)
        Me.pictLogs.Location = New System.Drawing.Point(354, 122)
        Me.pictLogs.Name = "pictLogs"
        Me.pictLogs.Size = New System.Drawing.Size(24, 21)
        Me.pictLogs.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictLogs.TabIndex = 20
        Me.pictLogs.TabStop = False
        Me.pictLogs.Tag = "Logs"
        '
        'pictKill
        '
        Me.pictKill.AccessibleDescription = ""
        Me.pictKill.Image = CType(resources.GetObject("pictKill.Image"), System.Drawing.Image)
        Me.pictKill.Location = New System.Drawing.Point(282, 38)
        Me.pictKill.Name = "pictKill"
        Me.pictKill.Size = New System.Drawing.Size(28, 22)
        Me.pictKill.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictKill.TabIndex = 19
        Me.pictKill.TabStop = False
        Me.pictKill.Tag = "Sacar procesos seleccionados de memoria"
        '
        'pictAyuda
        '
        Me.pictAyuda.Image = CType(resources.GetObject("pictAyuda.Image"), System.Drawing.Image)
        Me.pictAyuda.Location = New System.Drawing.Point(354, 68)
        Me.pictAyuda.Name = "pictAyuda"
        Me.pictAyuda.Size = New System.Drawing.Size(24, 21)
        Me.pictAyuda.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictAyuda.TabIndex = 18
        Me.pictAyuda.TabStop = False
        Me.pictAyuda.Tag = "Ayuda"
        '
        'pictModificar
        '
        Me.pictModificar.Image = CType(resources.GetObject("pictModificar.Image"), System.Drawing.Image)
        Me.pictModificar.Location = New System.Drawing.Point(88, 39)
        Me.pictModificar.Name = "pictModificar"
        Me.pictModificar.Size = New System.Drawing.Size(32, 22)
        Me.pictModificar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictModificar.TabIndex = 17
        Me.pictModificar.TabStop = False
        Me.pictModificar.Tag = "Editar Proceso"
        '
        'pictBorrar
        '
        Me.pictBorrar.Image = CType(resources.GetObject("pictBorrar.Image"), System.Drawing.Image)
        Me.pictBorrar.Location = New System.Drawing.Point(50, 39)
        Me.pictBorrar.Name = "pictBorrar"
        Me.pictBorrar.Size = New System.Drawing.Size(32, 22)
        Me.pictBorrar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictBorrar.TabIndex = 16
        Me.pictBorrar.TabStop = False
        Me.pictBorrar.Tag = "Borrar Proceso"
        '
        'pictAgregar
        '
        Me.pictAgregar.Image = CType(resources.GetObject("pictAgregar.Image"), System.Drawing.Image)
        Me.pictAgregar.Location = New System.Drawing.Point(12, 39)
        Me.pictAgregar.Name = "pictAgregar"
        Me.pictAgregar.Size = New System.Drawing.Size(32, 22)
        Me.pictAgregar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictAgregar.TabIndex = 15
        Me.pictAgregar.TabStop = False
        Me.pictAgregar.Tag = "Nuevo Proceso"
        '
        'dtaGridExe
        '
        Me.dtaGridExe.AllowUserToAddRows = False
        Me.dtaGridExe.AllowUserToDeleteRows = False
        Me.dtaGridExe.AllowUserToResizeRows = False
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.Silver
        Me.dtaGridExe.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dtaGridExe.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dtaGridExe.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtaGridExe.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ejNombre, Me.ejVersion})
        Me.dtaGridExe.GridColor = System.Drawing.Color.Gray
        Me.dtaGridExe.Location = New System.Drawing.Point(12, 66)
        Me.dtaGridExe.Name = "dtaGridExe"
        Me.dtaGridExe.ReadOnly = True
        Me.dtaGridExe.RowHeadersVisible = False
        Me.dtaGridExe.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtaGridExe.Size = New System.Drawing.Size(336, 350)
        Me.dtaGridExe.TabIndex = 12
        '
        'ejNombre
        '
        Me.ejNombre.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ejNombre.HeaderText = "Nombre"
        Me.ejNombre.Name = "ejNombre"
        Me.ejNombre.ReadOnly = True
        '
        'ejVersion
        '
        Me.ejVersion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ejVersion.HeaderText = "Version"
        Me.ejVersion.Name = "ejVersion"
        Me.ejVersion.ReadOnly = True
        '
        'pictBuscar
        '
        Me.pictBuscar.Image = CType(resources.GetObject("pictBuscar.Image"), System.Drawing.Image)
        Me.pictBuscar.Location = New System.Drawing.Point(213, 3)
        Me.pictBuscar.Name = "pictBuscar"
        Me.pictBuscar.Size = New System.Drawing.Size(24, 21)
        Me.pictBuscar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictBuscar.TabIndex = 14
        Me.pictBuscar.TabStop = False
        '
        'txtBusquedaExe
        '
        Me.txtBusquedaExe.Location = New System.Drawing.Point(12, 3)
        Me.txtBusquedaExe.Name = "txtBusquedaExe"
        Me.txtBusquedaExe.Size = New System.Drawing.Size(195, 20)
        Me.txtBusquedaExe.TabIndex = 13
        '
        'pictAgregarVarios
        '
        Me.pictAgregarVarios.Image = CType(resources.GetObject("pictAgregarVarios.Image"), System.Drawing.Image)
        Me.pictAgregarVarios.Location = New System.Drawing.Point(126, 39)
        Me.pictAgregarVarios.Name = "pictAgregarVarios"
        Me.pictAgregarVarios.Size = New System.Drawing.Size(39, 22)
        Me.pictAgregarVarios.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictAgregarVarios.TabIndex = 21
        Me.pictAgregarVarios.TabStop = False
        Me.pictAgregarVarios.Tag = "Agregar Procesos"
        '
        'pictInstalados
        '
        Me.pictInstalados.Image = CType(resources.GetObject("pictInstalados.Image"), System.Drawing.Image)
        Me.pictInstalados.Location = New System.Drawing.Point(354, 95)
        Me.pictInstalados.Name = "pictInstalados"
        Me.pictInstalados.Size = New System.Drawing.Size(24, 21)
        Me.pictInstalados.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictInstalados.TabIndex = 23
        Me.pictInstalados.TabStop = False
        Me.pictInstalados.Tag = "Sistemas instalados"
        '
        'pictKillAll
        '
        Me.pictKillAll.AccessibleDescription = ""
        Me.pictKillAll.Image = CType(resources.GetObject("pictKillAll.Image"), System.Drawing.Image)
        Me.pictKillAll.Location = New System.Drawing.Point(316, 38)
        Me.pictKillAll.Name = "pictKillAll"
        Me.pictKillAll.Size = New System.Drawing.Size(32, 22)
        Me.pictKillAll.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictKillAll.TabIndex = 24
        Me.pictKillAll.TabStop = False
        Me.pictKillAll.Tag = "Sacar todos los procesos de memoria"
        '
        'lblEstadoServicio
        '
        Me.lblEstadoServicio.AutoSize = True
        Me.lblEstadoServicio.Location = New System.Drawing.Point(143, 460)
        Me.lblEstadoServicio.Name = "lblEstadoServicio"
        Me.lblEstadoServicio.Size = New System.Drawing.Size(10, 13)
        Me.lblEstadoServicio.TabIndex = 25
        Me.lblEstadoServicio.Text = "."
        '
        'pictEstadoServicio
        '
        Me.pictEstadoServicio.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pictEstadoServicio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pictEstadoServicio.Location = New System.Drawing.Point(127, 463)
        Me.pictEstadoServicio.Name = "pictEstadoServicio"
        Me.pictEstadoServicio.Size = New System.Drawing.Size(10, 10)
        Me.pictEstadoServicio.TabIndex = 26
        Me.pictEstadoServicio.TabStop = False
        '
        'pictEstadoProceso
        '
        Me.pictEstadoProceso.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pictEstadoProceso.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pictEstadoProceso.Location = New System.Drawing.Point(14, 422)
        Me.pictEstadoProceso.Name = "pictEstadoProceso"
        Me.pictEstadoProceso.Size = New System.Drawing.Size(10, 10)
        Me.pictEstadoProceso.TabIndex = 28
        Me.pictEstadoProceso.TabStop = False
        Me.pictEstadoProceso.Visible = False
        '
        'lblEstadoProceso
        '
        Me.lblEstadoProceso.AutoSize = True
        Me.lblEstadoProceso.Location = New System.Drawing.Point(30, 420)
        Me.lblEstadoProceso.Name = "lblEstadoProceso"
        Me.lblEstadoProceso.Size = New System.Drawing.Size(10, 13)
        Me.lblEstadoProceso.TabIndex = 27
        Me.lblEstadoProceso.Text = "."
        Me.lblEstadoProceso.Visible = False
        '
        'pictControlCarpetas
        '
        Me.pictControlCarpetas.Image = CType(resources.GetObject("pictControlCarpetas.Image"), System.Drawing.Image)
        Me.pictControlCarpetas.Location = New System.Drawing.Point(354, 149)
        Me.pictControlCarpetas.Name = "pictControlCarpetas"
        Me.pictControlCarpetas.Size = New System.Drawing.Size(24, 23)
        Me.pictControlCarpetas.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictControlCarpetas.TabIndex = 29
        Me.pictControlCarpetas.TabStop = False
        Me.pictControlCarpetas.Tag = "Control de carpetas"
        '
        'FileSystemWatcher1
        '
        Me.FileSystemWatcher1.EnableRaisingEvents = True
        Me.FileSystemWatcher1.SynchronizingObject = Me
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Location = New System.Drawing.Point(12, 408)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(336, 34)
        Me.Panel2.TabIndex = 30
        '
        'pictCondicionesEjecucion
        '
        Me.pictCondicionesEjecucion.Image = CType(resources.GetObject("pictCondicionesEjecucion.Image"), System.Drawing.Image)
        Me.pictCondicionesEjecucion.Location = New System.Drawing.Point(185, 38)
        Me.pictCondicionesEjecucion.Name = "pictCondicionesEjecucion"
        Me.pictCondicionesEjecucion.Size = New System.Drawing.Size(33, 22)
        Me.pictCondicionesEjecucion.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictCondicionesEjecucion.TabIndex = 31
        Me.pictCondicionesEjecucion.TabStop = False
        Me.pictCondicionesEjecucion.Tag = "Condiciones de Ejecucion"
        '
        'pictUsuario
        '
        Me.pictUsuario.Image = CType(resources.GetObject("pictUsuario.Image"), System.Drawing.Image)
        Me.pictUsuario.Location = New System.Drawing.Point(354, 178)
        Me.pictUsuario.Name = "pictUsuario"
        Me.pictUsuario.Size = New System.Drawing.Size(24, 23)
        Me.pictUsuario.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictUsuario.TabIndex = 32
        Me.pictUsuario.TabStop = False
        Me.pictUsuario.Tag = "Control de carpetas"
        '
        'frmPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(390, 517)
        Me.Controls.Add(Me.pictUsuario)
        Me.Controls.Add(Me.pictCondicionesEjecucion)
        Me.Controls.Add(Me.pictControlCarpetas)
        Me.Controls.Add(Me.pictEstadoProceso)
        Me.Controls.Add(Me.lblEstadoProceso)
        Me.Controls.Add(Me.pictEstadoServicio)
        Me.Controls.Add(Me.lblEstadoServicio)
        Me.Controls.Add(Me.pictKillAll)
        Me.Controls.Add(Me.pictInstalados)
        Me.Controls.Add(Me.pictRuta)
        Me.Controls.Add(Me.pictAgregarVarios)
        Me.Controls.Add(Me.pictLogs)
        Me.Controls.Add(Me.pictKill)
        Me.Controls.Add(Me.pictAyuda)
        Me.Controls.Add(Me.pictModificar)
        Me.Controls.Add(Me.pictBorrar)
        Me.Controls.Add(Me.pictAgregar)
        Me.Controls.Add(Me.pictBuscar)
        Me.Controls.Add(Me.txtBusquedaExe)
        Me.Controls.Add(Me.pictBrowser)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtRutaXml)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.dtaGridExe)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Monitor"
        CType(Me.pictPlay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictPause, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictStop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.pictBrowser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictRuta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictLogs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictKill, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictAyuda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictModificar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictBorrar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictAgregar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtaGridExe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictBuscar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictAgregarVarios, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictInstalados, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictKillAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictEstadoServicio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictEstadoProceso, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictControlCarpetas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictCondicionesEjecucion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pictPlay As System.Windows.Forms.PictureBox
    Friend WithEvents txtRutaXml As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents pictPause As System.Windows.Forms.PictureBox
    Friend WithEvents pictStop As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents pictBrowser As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents pictKill As System.Windows.Forms.PictureBox
    Friend WithEvents pictAyuda As System.Windows.Forms.PictureBox
    Friend WithEvents pictModificar As System.Windows.Forms.PictureBox
    Friend WithEvents pictBorrar As System.Windows.Forms.PictureBox
    Friend WithEvents pictAgregar As System.Windows.Forms.PictureBox
    Friend WithEvents pictBuscar As System.Windows.Forms.PictureBox
    Friend WithEvents txtBusquedaExe As System.Windows.Forms.TextBox
    Friend WithEvents pictLogs As System.Windows.Forms.PictureBox
    Friend WithEvents pictAgregarVarios As System.Windows.Forms.PictureBox
    Friend WithEvents pictRuta As System.Windows.Forms.PictureBox
    Friend WithEvents pictInstalados As System.Windows.Forms.PictureBox
    Friend WithEvents pictKillAll As System.Windows.Forms.PictureBox
    Friend WithEvents lblEstadoServicio As System.Windows.Forms.Label
    Friend WithEvents pictEstadoServicio As System.Windows.Forms.PictureBox
    Friend WithEvents pictEstadoProceso As System.Windows.Forms.PictureBox
    Friend WithEvents lblEstadoProceso As System.Windows.Forms.Label
    Friend WithEvents pictControlCarpetas As System.Windows.Forms.PictureBox
    Friend WithEvents dtaGridExe As System.Windows.Forms.DataGridView
    Friend WithEvents FileSystemWatcher1 As System.IO.FileSystemWatcher
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ejNombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ejVersion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pictCondicionesEjecucion As System.Windows.Forms.PictureBox
    Friend WithEvents pictUsuario As System.Windows.Forms.PictureBox

End Class
