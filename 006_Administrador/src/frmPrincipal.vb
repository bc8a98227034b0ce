' Main window for watching a list of processes and the service named "AlphaMonitor". On load it
' fills the process grid, starts Timer1 and sets the play, pause and stop icons from the service
' state. After that, Timer1 keeps the grid's state colours current. Keyboard shortcuts and icon
' clicks open the other forms or run actions on the grid's selected row, whose Tag holds the
' process path. The play, pause and stop handlers keep EstadoServicio, the status label and the
' icon visibility in step with each other.
Imports System.Threading
Imports System.IO

Public Class frmPrincipal
    ''' <summary>
    ''' Holds the last known service state as one of the strings "Iniciado", "Pausado" or
    ''' "Detenido". Load sets it from Servicio, and each play, pause or stop click rewrites it.
    ''' </summary>
    Public EstadoServicio As String
    Dim Watcher As Watcher



#Region "Eventos Form"

    Private Sub frmPrincipal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub frmPrincipal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Timer1 is enabled only after the grid has its first fill, so the first tick has rows
            ' to update. If any later step throws, the timer stays on, because it was enabled
            ' before the failure.
            ActualizarGrillaProcesosControlar()

            Timer1.Enabled = True


            ' Reads the state of the service named "AlphaMonitor" once, when the form loads. The
            ' second argument is passed empty.
            Dim ServicioT As Servicio = New Servicio("AlphaMonitor", "")
            EstadoServicio = ServicioT.Estado

            ' Each case hides the icon for the action that is already in effect. For example,
            ' "Detenido" hides both stop and pause, leaving only play. Only the paused and stopped
            ' cases turn the indicator red. Any other state string leaves the icons as the
            ' designer set them.
            Select Case EstadoServicio
                Case "Iniciado"
                    pictPlay.Visible = False
                Case "Pausado"
                    pictEstadoServicio.BackColor = Color.Red
                    pictPause.Visible = False
                Case "Detenido"
                    pictEstadoServicio.BackColor = Color.Red
                    pictStop.Visible = False
                    pictPause.Visible = False
            End Select

            ' The label uses the raw Estado string, so it shows even a state that none of the
            ' cases matched.
            lblEstadoServicio.Text = "Servicio " & ServicioT.Estado

            ActualizarGrillaCarpetas()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub Controles_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBusquedaExe.GotFocus, txtRutaXml.GotFocus
        ' The sender is late-bound, so the property is resolved at run time on whichever text box
        ' raised the event.
        sender.backcolor = Color.LightGreen
    End Sub

    Private Sub Controles_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBusquedaExe.LostFocus, txtRutaXml.LostFocus
        sender.backcolor = Color.White
    End Sub

    

    ''' <summary>
    ''' Entering any cell shows the process-state indicator, which the Delete key and the delete
    ''' icon hide again once the grid is empty.
    ''' </summary>
    Private Sub dtaGridExe_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtaGridExe.CellEnter
        pictEstadoProceso.Visible = True
        lblEstadoProceso.Visible = True
        ActualizarInformeEstadoSeleccionado()
    End Sub

    Private Sub Controles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, txtBusquedaExe.KeyDown, txtRutaXml.KeyDown, dtaGridExe.KeyDown
        Select Case e.KeyCode
            ' End stops the program at once, without running the form's closing handlers.
            Case Keys.Escape : End
            Case Keys.Enter
                ' Enter moves focus to the next control, the same as pressing Tab.
                SendKeys.Send("{TAB}")
            Case Keys.Delete
                Dim objName As Object = sender.name
                ' Delete acts only when the key comes from the grid, so pressing Delete in a text
                ' box keeps its normal editing.
                If objName = "dtaGridExe" Then
                    If dtaGridExe.SelectedRows.Count > 0 Then


                        Dim MBox As MsgBoxResult


                        MBox = MsgBox("Esta seguro que desea dejar de controlar el proceso " & dtaGridExe.SelectedRows.Item(0).Cells.Item(0).Value & "?", MsgBoxStyle.YesNo)

                        If MBox = MsgBoxResult.Yes Then

                            ' The row's Tag, not its visible name, is what identifies the process
                            ' to remove. F8 and pictRuta hand the same Tag on as the path.
                            Sistema.getInstancia.BorrarProcesoControlar(dtaGridExe.SelectedRows(0).Tag)
                            ActualizarGrillaProcesosControlar()
                            If dtaGridExe.Rows.Count = 0 Then
                                pictEstadoProceso.Visible = False
                                lblEstadoProceso.Visible = False
                            End If
                        End If

                    End If


                End If

            ' The function keys reuse the icon handlers or open the same forms, so each shortcut
            ' does the same thing as its icon.
            Case Keys.Insert
                PictAgregar_Click(sender, e)
            Case Keys.F6
                pictModificar_Click(sender, e)
            Case Keys.F7
                frmNuevosProcesos.Show()
            Case Keys.F8
                If dtaGridExe.SelectedRows.Count > 0 Then
                    frmRuta.Show()
                    frmRuta.txtRuta.Text = dtaGridExe.SelectedRows(0).Tag
                End If
            Case Keys.F10
                MatarProcesosSeleccionados(dtaGridExe)

            Case Keys.F11
                ' F11 does the same as pictKillAll: it hands the whole controlled list to
                ' clsMemoria, then reloads the grid.
                Dim Memoria As New clsMemoria
                Memoria.SacarProcesosMemoria(Sistema.getInstancia.ObtenerProcesosAControlar)
                ActualizarGrillaProcesosControlar()
            Case Keys.F12
                frmAyuda.Show()

        End Select
    End Sub

#End Region

#Region "ClicksControles"

    ''' <summary>
    ''' Only the icon under the mouse gets a border, and moving onto another icon clears the other
    ''' two.
    ''' </summary>
    Private Sub Play_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictPlay.MouseMove
        pictPlay.BorderStyle = BorderStyle.FixedSingle
        pictPause.BorderStyle = BorderStyle.None
        pictStop.BorderStyle = BorderStyle.None

    End Sub

    Private Sub pictPause_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictPause.MouseMove
        pictPlay.BorderStyle = BorderStyle.None
        pictPause.BorderStyle = BorderStyle.FixedSingle
        pictStop.BorderStyle = BorderStyle.None

    End Sub

    Private Sub pictStop_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictStop.MouseMove
        pictPlay.BorderStyle = BorderStyle.None
        pictPause.BorderStyle = BorderStyle.None
        pictStop.BorderStyle = BorderStyle.FixedSingle
    End Sub

    ''' <summary>
    ''' After a start, only pause and stop stay on offer. The grid is reloaded so it matches the new
    ''' state.
    ''' </summary>
    Private Sub pictPlay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictPlay.Click
        Sistema.getInstancia.IniciarServicio()
        pictPlay.Visible = False
        pictPause.Visible = True
        pictStop.Visible = True
        EstadoServicio = "Iniciado"
        lblEstadoServicio.Text = "Servicio Iniciado"
        pictEstadoServicio.BackColor = Color.LimeGreen
        ActualizarGrillaProcesosControlar()

    End Sub

    ''' <summary>
    ''' After a pause, play and stop are offered. The indicator turns red, the same as in Load's
    ''' paused case.
    ''' </summary>
    Private Sub pictPause_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictPause.Click
        Sistema.getInstancia.PausarServicio()
        pictPause.Visible = False
        pictPlay.Visible = True
        pictStop.Visible = True
        EstadoServicio = "Pausado"
        lblEstadoServicio.Text = "Servicio Pausado"
        pictEstadoServicio.BackColor = Color.Red
        ActualizarGrillaProcesosControlar()

    End Sub

    ''' <summary>
    ''' After a stop, only play is offered, the same icon set as Load shows for "Detenido".
    ''' </summary>
    Private Sub pictStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictStop.Click
        Sistema.getInstancia.DetenerServicio()
        pictPlay.Visible = True
        pictPause.Visible = False
        pictStop.Visible = False
        EstadoServicio = "Detenido"
        lblEstadoServicio.Text = "Servicio Detenido"
        pictEstadoServicio.BackColor = Color.Red
        ActualizarGrillaProcesosControlar()

    End Sub


#End Region

#Region "Timer"


    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Try
            ' The timer is switched off for the length of the update, so a slow refresh cannot
            ' overlap the next tick. If an exception skips the re-enable line, the timer stays off
            ' and the periodic updates end after the message.
            Timer1.Enabled = False
            ActualizarEstadosGrillaExe()
            ' Mono repaints a row only when it is invalidated, not when its style changes.
            dtaGridExe.Invalidate()
            Timer1.Enabled = True
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

#End Region


    Private Sub PictAgregar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictAgregar.Click
        ' Tipo is set before Show, so frmNuevo knows the new entry goes into the controlled list.
        frmNuevo.Tipo = "Controlar"
        frmNuevo.Show()

    End Sub

    Private Sub pictBorrar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBorrar.Click
        ' The confirmation message uses the first cell of the first selected row as the process
        ' name.
        If dtaGridExe.SelectedCells.Count > 0 Then
            Dim MBox As MsgBoxResult
            MBox = MsgBox("Esta seguro que desea dejar de controlar el proceso " & dtaGridExe.SelectedRows.Item(0).Cells.Item(0).Value & "?", MsgBoxStyle.YesNo)

            If MBox = MsgBoxResult.Yes Then
                BorrarAControlar()
                If dtaGridExe.Rows.Count = 0 Then
                    pictEstadoProceso.Visible = False
                    lblEstadoProceso.Visible = False
                End If

            End If


        End If
      
    End Sub

    Private Sub txtBusquedaExe_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBusquedaExe.TextChanged
        ' The search runs on every keystroke, using the current box text against dtaGridExe.
        Busqueda(txtBusquedaExe.Text, dtaGridExe)
    End Sub

    ''' <summary>
    ''' Paired with Controles_MouseMove to clear the hover highlight on the listed icons.
    ''' </summary>
    Private Sub Controles_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictAyuda.MouseLeave, pictBrowser.MouseLeave, pictModificar.MouseLeave, pictBorrar.MouseLeave, pictAgregar.MouseLeave, pictKill.MouseLeave, pictLogs.MouseLeave, pictAgregarVarios.MouseLeave, pictRuta.MouseLeave, pictInstalados.MouseLeave, pictKillAll.MouseLeave
        QuitarBordeMouseLeave(sender)
    End Sub

    Private Sub Controles_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictAyuda.MouseMove, pictBrowser.MouseMove, pictModificar.MouseMove, pictBorrar.MouseMove, pictAgregar.MouseMove, pictKill.MouseMove, pictLogs.MouseMove, pictAgregarVarios.MouseMove, pictRuta.MouseMove, pictInstalados.MouseMove, pictKillAll.MouseMove, pictControlCarpetas.MouseMove
        ' The form and its ToolTip are passed along with the icon, so the helper can show that
        ' icon's hint.
        SeleccionarMouseMove(sender, Me, ToolTip)

    End Sub

    Private Sub PictBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBrowser.Click
        ' The designer sets FileName to "OpenFileDialog1", so that value, like a cancelled dialog,
        ' is taken as no file picked.
        If OpenFileDialog1.ShowDialog() = DialogResult.OK AndAlso OpenFileDialog1.FileName <> "OpenFileDialog1" Then txtRutaXml.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub pictModificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictModificar.Click
        If dtaGridExe.SelectedRows.Count > 0 Then
            ' Tipo, Collection and Grilla are set before Show, so frmModificar's Load sees them.
            frmModificar.Tipo = "Controlar"
            frmModificar.Collection = Sistema.getInstancia.ObtenerProcesosAControlar
            frmModificar.Grilla = dtaGridExe
            frmModificar.Show()
        End If

    End Sub

    ''' <summary>
    ''' Same action as F10: it works on the grid's current selection.
    ''' </summary>
    Private Sub pictKill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictKill.Click
        MatarProcesosSeleccionados(dtaGridExe)

    End Sub

    ''' <summary>
    ''' Reloads the grid after clsMemoria runs, so the rows show the new process states.
    ''' </summary>
    Private Sub pictKillAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictKillAll.Click
        Dim Memoria As New clsMemoria
        Memoria.SacarProcesosMemoria(Sistema.getInstancia.ObtenerProcesosAControlar)
        ActualizarGrillaProcesosControlar()

    End Sub

    Private Sub pictLogs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictLogs.Click
        frmLogs.Show()
    End Sub

    Private Sub pictAgregarVarios_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictAgregarVarios.Click
        frmNuevosProcesos.Show()
    End Sub

    Private Sub pictRuta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictRuta.Click
        ' With no row selected, nothing opens. Otherwise frmRuta is shown and then given the
        ' selected row's Tag as the path.
        If dtaGridExe.SelectedRows.Count > 0 Then
            frmRuta.Show()
            frmRuta.txtRuta.Text = dtaGridExe.SelectedRows(0).Tag
        End If

    End Sub

    Private Sub pictInstalados_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictInstalados.Click
        frmSistemas.Show()
    End Sub

    ''' <summary>
    ''' Fires when a row's default style changes, for example when the timer recolours a row by
    ''' state, so the report for the selected row is refreshed as well.
    ''' </summary>
    Private Sub dtaGridExe_RowDefaultCellStyleChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dtaGridExe.RowDefaultCellStyleChanged
        ActualizarInformeEstadoSeleccionado()
    End Sub

    Private Sub pictControlCarpetas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictControlCarpetas.Click
        frmControlCarpetas.Show()
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if some code attaches it with AddHandler.
    ''' </summary>
    Private Sub ControlWatcher_Created(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        MsgBox("Se creo un archivo")
    End Sub

    Private Sub FileSystemWatcher1_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher1.Changed
    End Sub

    Private Sub FileSystemWatcher1_Deleted(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher1.Deleted
    End Sub

    Private Sub pictAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictAyuda.Click
        frmAyuda.Show()
    End Sub

    Private Sub pictCondicionesEjecucion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictCondicionesEjecucion.Click
        ' Both labels are filled before Show: the name comes from the first cell and the path from
        ' the row Tag. With no selection, the form is not opened.
        If dtaGridExe.SelectedRows.Count > 0 Then
            frmCondicionesEjecucion.lblNombre.Text = dtaGridExe.SelectedRows(0).Cells(0).Value
            frmCondicionesEjecucion.lblRuta.Text = dtaGridExe.SelectedRows(0).Tag


            frmCondicionesEjecucion.Show()
        End If
    End Sub

    Private Sub pictUsuario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictUsuario.Click
        ' Opens frmUsuario without passing any data from this form.
        frmUsuario.Show()
    End Sub
End Class
