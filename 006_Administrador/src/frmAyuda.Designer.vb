<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAyuda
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAyuda))
        Me.dtaGridAyuda = New System.Windows.Forms.DataGridView
        Me.clmnIcono = New System.Windows.Forms.DataGridViewImageColumn
        Me.clmnTecla = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmnDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.dtaGridAyuda, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dtaGridAyuda
        '
        Me.dtaGridAyuda.AllowUserToAddRows = False
        Me.dtaGridAyuda.AllowUserToDeleteRows = False
        Me.dtaGridAyuda.AllowUserToResizeRows = False
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.Silver
        Me.dtaGridAyuda.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dtaGridAyuda.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dtaGridAyuda.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtaGridAyuda.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmnIcono, Me.clmnTecla, Me.clmnDescripcion})
        Me.dtaGridAyuda.GridColor = System.Drawing.Color.Gray
        Me.dtaGridAyuda.Location = New System.Drawing.Point(4, 6)
        Me.dtaGridAyuda.Name = "dtaGridAyuda"
        Me.dtaGridAyuda.ReadOnly = True
        Me.dtaGridAyuda.RowHeadersVisible = False
        Me.dtaGridAyuda.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dtaGridAyuda.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtaGridAyuda.Size = New System.Drawing.Size(351, 351)
        Me.dtaGridAyuda.TabIndex = 13
        '
        'clmnIcono
        '
        Me.clmnIcono.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.clmnIcono.HeaderText = "Icono"
        Me.clmnIcono.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.clmnIcono.Name = "clmnIcono"
        Me.clmnIcono.ReadOnly = True
        Me.clmnIcono.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmnIcono.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.clmnIcono.Width = 59
        '
        'clmnTecla
        '
        Me.clmnTecla.HeaderText = "Tecla"
        Me.clmnTecla.Name = "clmnTecla"
        Me.clmnTecla.ReadOnly = True
        Me.clmnTecla.Width = 60
        '
        'clmnDescripcion
        '
        Me.clmnDescripcion.HeaderText = "Descripcion"
        Me.clmnDescripcion.Name = "clmnDescripcion"
        Me.clmnDescripcion.ReadOnly = True
        Me.clmnDescripcion.Width = 230
        '
        'frmAyuda
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(361, 361)
        Me.Controls.Add(Me.dtaGridAyuda)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAyuda"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ayuda"
        CType(Me.dtaGridAyuda, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dtaGridAyuda As System.Windows.Forms.DataGridView
    Friend WithEvents clmnIcono As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents clmnTecla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmnDescripcion As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
