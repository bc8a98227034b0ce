''' <summary>
''' Edits the stored path of one monitored item: an installed process, a watched folder, or a
''' process to control, chosen by the Tipo string. The caller must set Tipo, Grilla and Collection
''' before the form is shown. On load, the current path is copied from the Tag of the selected row
''' or cell in the matching form's grid. On confirm, the new path must exist on disk. It is then
''' written to the registry or the XML store, the grid is refreshed, and each Collection item
''' holding the old path is given the new one.
''' </summary>
Public Class frmModificar
    Private c_Tipo As String
    Private c_Collection As Collection
    Private c_Grilla As DataGridView
    Public Property Tipo() As String
        Get
            Return c_Tipo
        End Get
        Set(ByVal value As String)
            c_Tipo = value
        End Set
    End Property
    Public Property Collection() As Collection
        Get
            Return c_Collection
        End Get
        Set(ByVal value As Collection)
            c_Collection = value
        End Set
    End Property
    Public Property Grilla() As DataGridView
        Get
            Return c_Grilla
        End Get
        Set(ByVal value As DataGridView)
            c_Grilla = value
        End Set
    End Property
    Private Sub frmModificar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any Tipo other than "Instalados" or "Carpetas" falls to the Else branch and reads from
        ' frmPrincipal's grid; with no selection, txtPath keeps whatever text it had.
        If Tipo = "Instalados" Then
            If frmSistemas.dtagridSistemas.SelectedRows.Count > 0 Then txtPath.Text = frmSistemas.dtagridSistemas.SelectedRows(0).Tag
        ElseIf Tipo = "Carpetas" Then
            If frmControlCarpetas.dtagridCarpetas.SelectedCells.Count > 0 Then
                txtPath.Text = frmControlCarpetas.dtagridCarpetas.SelectedCells(0).Tag
                Me.Text = "Modificar Carpeta"
            End If
        Else
            If frmPrincipal.dtaGridExe.SelectedRows.Count > 0 Then txtPath.Text = frmPrincipal.dtaGridExe.SelectedRows(0).Tag
        End If
    End Sub
    Private Sub btnModificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModificar.Click
        Dim FSO As Microsoft.VisualBasic.MyServices.FileSystemProxy
        FSO = My.Computer.FileSystem
        ' Or evaluates both checks, and either an existing file or an existing folder passes,
        ' whatever Tipo is.
        If FSO.FileExists(txtPath.Text) Or FSO.DirectoryExists(txtPath.Text) Then
            Dim strPath As String
            ' The old path is the Tag of Grilla's first selected cell for folders and of the selected
            ' row otherwise, so Grilla must have a selection when the button is pressed.
            strPath = Grilla.SelectedCells(0).Tag
            ' For non-folder types the row Tag replaces the cell Tag read just above, so Grilla
            ' then needs a selected row, not just a cell.
            If Tipo <> "Carpetas" Then strPath = Grilla.SelectedRows(0).Tag
            If Tipo = "Instalados" Then
                ModificarProcesoInstaladoRegistry(strPath, txtPath.Text)
            ElseIf Tipo = "Carpetas" Then
                ModificarCarpetaAControlarRegistry(strPath, txtPath.Text)
                ' Only the folder branch writes the new path back into the grid's Tag itself
                ' before refreshing; the other branches change only their store before the
                ' refresh.
                Grilla.SelectedCells(0).Tag = txtPath.Text
                ActualizarGrillaCarpetas()
            Else
                Sistema.getInstancia.Configuracion.XML.ModificarProcesoXML(strPath, txtPath.Text)
                ActualizarGrillaProcesosControlar()
            End If
            Dim i As Integer
            ' Collection is 1-based, so the loop runs from 1 to Count. Every item whose late-bound
            ' path equals the old path is updated, not just the first match.
            For i = 1 To Collection.Count
                If Collection.Item(i).path = strPath Then
                    Collection.Item(i).path = txtPath.Text
                End If
            Next
            MsgBox("La ubicación del proceso se ha modificado con éxito")
        Else
            If Tipo = "Carpetas" Then
                MsgBox("La carpeta " & txtPath.Text & " no existe")
            Else
                MsgBox("El archivo " & txtPath.Text & " no existe")
            End If
            ' When the path is missing nothing is saved, and the form stays open so the path can
            ' be corrected.
            txtPath.Focus()
        End If
    End Sub

    Private Sub Controles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPath.KeyDown, btnModificar.KeyDown, Me.KeyDown, pictCarpeta.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter submits only from the text box, read late-bound through sender.name;
                ' Escape closes the form from any of the four handled sources.
                If sender.name = "txtPath" Then
                    btnModificar.PerformClick()
                End If
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub
    ''' <summary>
    ''' The text box turns green while it has focus, and the LostFocus handler below restores white.
    ''' </summary>
    Private Sub Controles_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPath.GotFocus
        sender.BackColor = Color.LightGreen
    End Sub
    Private Sub Controles_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPath.LostFocus
        sender.BackColor = Color.White
    End Sub

    Private Sub pictCarpeta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictCarpeta.Click
        If Tipo = "Carpetas" Then
            ' The selected path is compared with the dialog's own name, mirroring the file dialog
            ' check below.
            If FolderBrowserDialog1.ShowDialog() = DialogResult.OK AndAlso Not FolderBrowserDialog1.SelectedPath = "FolderBrowserDialog1" Then
                txtPath.Text = FolderBrowserDialog1.SelectedPath
            End If
        Else
            ' The designer presets FileName to "OpenFileDialog1", so that value, like a cancelled
            ' dialog, means no file was chosen.
            If OpenFileDialog1.ShowDialog() = DialogResult.OK AndAlso Not OpenFileDialog1.FileName = "OpenFileDialog1" Then
                txtPath.Text = OpenFileDialog1.FileName
            End If
        End If
        ' Focus returns to the text box whether or not a path was picked, so Enter can submit
        ' right away.
        txtPath.Focus()
    End Sub

    Private Sub Controles_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictCarpeta.MouseMove
        ' Mouse-over handling for the picture box is passed to SeleccionarMouseMove along with
        ' this form and its ToolTip.
        SeleccionarMouseMove(sender, Me, ToolTip)
    End Sub

End Class
