''' <summary>
''' Edits one action attached to a watched folder. When Tipo is not "Nuevo", Load looks up the
''' action named by the first selected cell of frmControlCarpetas.dtagridCarpetas through
''' ObtenerAccion, and LlenarAccion copies it into the controls. The user then picks events, a file
''' pattern, an executable and a parameter list. btnAceptar_Click rebuilds an Accion from the
''' controls, saves it with Carpeta through AgregarCarpetaAControlarRegistry, refreshes the folder
''' grid and closes. Both properties are read during Load or on accept, so set them before showing
''' the form.
''' </summary>
Public Class frmAcciones
#Region "Propiedades"
    Private c_Carpeta As String
    Public Property Carpeta() As String
        Get
            Return c_Carpeta
        End Get
        Set(ByVal Value As String)
            c_Carpeta = Value
        End Set
    End Property
    Private c_Tipo As String
    Public Property Tipo() As String
        Get
            Return c_Tipo
        End Get
        Set(ByVal Value As String)
            c_Tipo = Value
        End Set
    End Property
#End Region
    Private Sub frmAcciones_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any Tipo other than "Nuevo", including an unset one, loads an existing action; if no
        ' grid cell is selected, LlenarAccion receives an empty Accion.
        If Tipo <> "Nuevo" Then
            Dim oAccion As New Accion
            If frmControlCarpetas.dtagridCarpetas.SelectedCells.Count > 0 Then
                oAccion = ObtenerAccion(frmControlCarpetas.dtagridCarpetas.SelectedCells.Item(0).Value)
            End If
            LlenarAccion(oAccion)
        End If
        ' Only TextBoxes get the focus colouring because those handlers cast sender to TextBox,
        ' while every control gets Escape-to-close.
        For Each ctl As Control In Me.Controls
            If TypeOf ctl Is TextBox Then
                AddHandler ctl.GotFocus, AddressOf Control_GotFocus
                AddHandler ctl.LostFocus, AddressOf Control_LostFocus
            End If
            AddHandler ctl.KeyDown, AddressOf Control_KeyDown
        Next
        ' Shows the first parameter that LlenarAccion may have added.
        If cmbParametros.Items.Count > 0 Then
            cmbParametros.SelectedItem = cmbParametros.Items.Item(0)
        End If
    End Sub

    Private Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        CType(sender, TextBox).BackColor = Color.LightGreen
    End Sub
    Private Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        CType(sender, TextBox).BackColor = Color.White
    End Sub
    Private Sub Control_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkCreacion.KeyDown, chkModificacion.KeyDown, chkEliminacion.KeyDown, btnAgregarParametro.KeyDown, cmbParametros.KeyDown, chkCualqArch.KeyDown, btnAceptar.KeyDown
        Select Case e.KeyCode
            ' Cerrar:
            Case Keys.Escape : Me.Close()
        End Select
    End Sub

    Private Sub chkCualqArch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCualqArch.CheckedChanged
        If chkCualqArch.Checked Then
            txtArchivo.Enabled = False
        Else
            txtArchivo.Enabled = True
        End If
    End Sub

    Private Sub txtEjecutable_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEjecutable.LostFocus
    End Sub

    Private Sub txtEjecutable_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtEjecutable.MouseMove
        ' The Tag comes from txtEjecutable_TextChanged, so the tooltip shows the missing-file
        ' message or nothing.
        ToolTip1.SetToolTip(sender, sender.tag)
    End Sub

    Private Sub txtEjecutable_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEjecutable.TextChanged
        'mostrar archivo:
        lblEjecutable.Text = My.Computer.FileSystem.GetName(txtEjecutable.Text)
        'validar existencia:
        With My.Computer.FileSystem
            ' The existence check runs on every text change, so the box turns red and its Tag gets
            ' the message while the path is incomplete.
            If Not .FileExists(txtEjecutable.Text) Then
                txtEjecutable.ForeColor = Color.Red
                txtEjecutable.Tag = "El archivo no existe"
            Else
                txtEjecutable.ForeColor = Color.Black
                txtEjecutable.Tag = ""
            End If
        End With
    End Sub

    Private Sub pictCarpeta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictCarpeta.Click
        ' The designer sets FileName to "OpenFileDialog1", so that text, like a cancelled dialog,
        ' means no file has been picked and the box keeps its current text.
        If OpenFileDialog1.ShowDialog() = DialogResult.OK AndAlso OpenFileDialog1.FileName <> "OpenFileDialog1" Then txtEjecutable.Text = OpenFileDialog1.FileName
        ' Returns focus to the box whether or not a file was picked.
        txtEjecutable.Focus()
    End Sub
    ''' <summary>
    ''' btnAceptar_Click writes one pattern into every checked event, so txtArchivo ends up holding
    ''' the last non-empty one. An empty result or "*.*" means any file: the box is cleared and
    ''' chkCualqArch is checked, which disables it.
    ''' </summary>
    Private Sub LlenarAccion(ByVal Accion As Accion)
        If Accion.Creacion <> "" Then
            chkCreacion.Checked = True
            txtArchivo.Text = Accion.Creacion
        Else
            chkCreacion.Checked = False
        End If
        If Accion.Modificacion <> "" Then
            chkModificacion.Checked = True
            txtArchivo.Text = Accion.Modificacion
        Else
            chkModificacion.Checked = False
        End If
        If Accion.Eliminacion <> "" Then
            chkEliminacion.Checked = True
            txtArchivo.Text = Accion.Eliminacion
        Else
            chkEliminacion.Checked = False
        End If
        If txtArchivo.Text = "" Then
            chkCualqArch.Checked = True
        Else
            chkCualqArch.Checked = False
        End If
        If txtArchivo.Text = "*.*" Then
            txtArchivo.Text = ""
            chkCualqArch.Checked = True
        End If

        txtEjecutable.Text = Accion.Ejecutable

        ' Parameters are stored comma-terminated, so "a,b," splits into "a", "b" and a trailing
        ' empty piece, which is skipped.
        If Accion.Parametros <> Nothing Then
            Dim i As Integer
            Dim Partes() As String = Accion.Parametros.Split(","c)
            For i = 0 To Partes.Length - 1
                If Partes(i) <> "" Then
                    cmbParametros.Items.Add(Partes(i))
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Events that are not checked stay "", which LlenarAccion reads as off when the action is
    ''' loaded again.
    ''' </summary>
    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Dim oAccion As New Accion
        Dim i As Integer
        Dim Archivo As String

        oAccion.Creacion = ""
        oAccion.Modificacion = ""
        oAccion.Eliminacion = ""

        ' Any file is saved as "*.*", and LlenarAccion turns that value back into the checkbox.
        If chkCualqArch.Checked Then
            Archivo = "*.*"
        Else
            Archivo = txtArchivo.Text
        End If
        If chkCreacion.Checked Then
            oAccion.Creacion = Archivo
        End If
        If chkModificacion.Checked Then
            oAccion.Modificacion = Archivo
        End If
        If chkEliminacion.Checked Then
            oAccion.Eliminacion = Archivo
        End If

        ' Archivos keeps the pattern even when it is not stored in any event field.
        oAccion.Archivos = Archivo
        oAccion.Ejecutable = txtEjecutable.Text
        ' Each item is followed by a comma, so items a and b give "a,b,", which is the form
        ' LlenarAccion splits.
        For i = 0 To cmbParametros.Items.Count - 1
            oAccion.Parametros &= cmbParametros.Items(i) & ","
        Next

        AgregarCarpetaAControlarRegistry(Carpeta, oAccion)


        ' Refreshes the grid after the write so the saved action appears there.
        ActualizarGrillaCarpetas()
        Me.Close()
    End Sub

    Private Sub btnAgregarParametro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAgregarParametro.Click
        cmbParametros.Items.Add(txtParametro.Text)
        txtParametro.Text = ""
    End Sub

    Private Sub ControlChk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCreacion.CheckedChanged, chkModificacion.CheckedChanged, chkEliminacion.CheckedChanged
        ' Keeps at least one event checked. Unchecking the last one shows the message and
        ' re-checks the box that raised the event. That change fires this handler again, but one
        ' box is then checked, so it stops.
        If chkCreacion.Checked = False And chkModificacion.Checked = False And chkEliminacion.Checked = False Then
            MsgBox("Seleccione algun evento")
            sender.checked = True
        End If
    End Sub

    Private Sub txtArchivo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtArchivo.LostFocus
        ' Leaving the pattern empty falls back to any file, which also disables this box.
        If txtArchivo.Text = "" Then
            chkCualqArch.Checked = True
        End If
    End Sub

    Private Sub txtArchivo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtArchivo.TextChanged

    End Sub

    Private Sub pictBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBorrar.Click
        ' Removes the shown parameter and then shows the first remaining one, so the combo never
        ' displays a removed value.
        cmbParametros.Items.Remove(cmbParametros.SelectedItem)
        If cmbParametros.Items.Count > 0 Then
            cmbParametros.SelectedItem = cmbParametros.Items.Item(0)
        End If
    End Sub
End Class
