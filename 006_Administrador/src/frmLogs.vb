''' <summary>
''' Lets the user pick a system listed in the main form's executable grid, derive that system's Logs
''' folder, list the log dates found there and view a chosen log's text. Choosing a system fills the
''' path box from the grid row's Tag, and clicking the search picture loads dates through clsLogs.
''' Choosing a date or toggling chkTodo then reads the matching log into txtLog. The grid on
''' frmPrincipal is read again on load and on each system selection.
''' </summary>
Public Class frmLogs


    Private Sub frmLogs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        cmbSistemas.Items.Clear()
        For f As Integer = 0 To frmPrincipal.dtaGridExe.Rows.Count - 1
            cmbSistemas.Items.Add(frmPrincipal.dtaGridExe.Rows(f).Cells(0).Value)
        Next

    End Sub

    Private Sub cmbSistemas_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSistemas.SelectedIndexChanged

        With My.Computer.FileSystem
            For f As Integer = 0 To frmPrincipal.dtaGridExe.Rows.Count - 1
                If frmPrincipal.dtaGridExe.Rows(f).Cells(0).Value = cmbSistemas.Text Then
                    ' Tag holds the executable's full path; removing the file name leaves the
                    ' folder with its trailing separator, so "Logs" is appended directly, e.g.
                    ' C:\App\run.exe becomes C:\App\Logs.
                    txtRuta.Text = Replace(frmPrincipal.dtaGridExe.Rows(f).Tag, .GetName(frmPrincipal.dtaGridExe.Rows(f).Tag), "") & "Logs"
                End If
            Next
        End With

    End Sub

    Private Sub pictBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBuscar.Click

        ' A new clsLogs is built from whatever the path box holds at click time; Fechas is a
        ' 1-based VB Collection, hence the loop from 1 to Count.
        Dim clsLog As New clsLogs(txtRuta.Text)
        Dim cLFechas As Collection = clsLog.Fechas
        cmbFechas.Items.Clear()

        For ph As Integer = 1 To cLFechas.Count
            cmbFechas.Items.Add(cLFechas(ph))
        Next

        ' Setting the first item raises cmbFechas_SelectedIndexChanged, which shows that log at
        ' once; with no dates the list stays empty and txtLog keeps its old text.
        If cLFechas.Count > 0 Then
            cmbFechas.SelectedItem = cmbFechas.Items(0)
        End If

    End Sub
    Private Sub Controles_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRuta.GotFocus
        sender.backcolor = Color.LightGreen
    End Sub

    Private Sub Controles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, txtRuta.KeyDown, cmbSistemas.KeyDown, cmbFechas.KeyDown, chkTodo.KeyDown, chkIntervalos.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    Private Sub Controles_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRuta.LostFocus
        sender.backcolor = Color.White
    End Sub

    Private Sub cmbFechas_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFechas.SelectedIndexChanged, chkTodo.CheckedChanged

        ' Also runs when chkTodo changes, so the same log is re-read with the new flag; Fechas and
        ' RutasLogs are matched by the same index z.
        Dim clsLog As New clsLogs(txtRuta.Text)
        With My.Computer.FileSystem
            For z As Integer = 1 To clsLog.Fechas.Count
                If clsLog.Fechas(z) = cmbFechas.SelectedItem Then
                    txtLog.Text = clsLog.LeerLog(clsLog.RutasLogs(z), chkTodo.Checked)
                End If
            Next
        End With

    End Sub

    Private Sub Controles_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBrowser.MouseLeave
        QuitarBordeMouseLeave(sender)
    End Sub

    Private Sub Controles_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictBuscar.MouseMove, pictBrowser.MouseMove
        SeleccionarMouseMove(sender, Me, ToolTip1)
    End Sub

    Private Sub pictBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBrowser.Click

        ' The path box changes only when the dialog returns OK.
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK AndAlso FolderBrowserDialog1.SelectedPath <> "FolderBrowserDialog1" Then
            txtRuta.Text = FolderBrowserDialog1.SelectedPath
        End If

    End Sub


End Class
