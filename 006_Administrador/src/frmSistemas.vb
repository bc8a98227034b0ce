''' <summary>
''' Lists controlled processes in dtagridSistemas, and each row's Tag carries the value used to
''' remove that process and the value shown as its path. Load fills the grid through
''' ActualizarGrillaSistemas. Both the Delete key on the grid and the Borrar icon ask for
''' confirmation, pass the first selected row's Tag to BorrarProcesoInstaladoRegistry, and then
''' rebuild the grid. Agregar and Modificar open their forms with Tipo set to "Instalados". Ruta
''' opens frmRuta, which then follows the current row. The icons share the hover helpers
''' SeleccionarMouseMove and QuitarBordeMouseLeave.
''' </summary>
Public Class frmSistemas


    Private Sub Controles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, _
        dtagridSistemas.KeyDown

        Select Case e.KeyCode


            Case Keys.Escape
                Me.Close()


            Case Keys.Delete
                ' The sender's name is read by late binding, so Delete only acts on the grid and
                ' does nothing on the form itself.
                Select Case sender.name
                    Case "dtagridSistemas"
                        If dtagridSistemas.SelectedRows.Count > 0 Then
                            ' Only the first selected row is named here and removed, even if
                            ' several rows are selected.
                            Dim salida As MsgBoxResult = MsgBox("Esta seguro que desea dejar de controlar el proceso " & dtagridSistemas.SelectedRows(0).Cells(0).Value & "?", MsgBoxStyle.YesNo)
                            Select Case salida
                                Case Windows.Forms.DialogResult.Yes
                                    BorrarProcesoInstaladoRegistry(dtagridSistemas.SelectedRows(0).Tag)
                                    ' The grid is rebuilt after removal, so the deleted row
                                    ' disappears and the old selection no longer applies.
                                    ActualizarGrillaSistemas()
                            End Select
                        End If
                End Select


        End Select
    End Sub

    Private Sub frmSistemas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ActualizarGrillaSistemas()
        ' In full-row mode, clicking a cell selects its row. Every action here checks
        ' SelectedRows, which stays empty in cell-selection mode unless a row header is clicked.
        dtagridSistemas.SelectionMode = DataGridViewSelectionMode.FullRowSelect
    End Sub

    Private Sub pictRuta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictRuta.Click
        If dtagridSistemas.SelectedRows.Count > 0 Then
            ' This is the default instance, so clicking again reuses the same window and
            ' overwrites its text.
            frmRuta.Show()
            frmRuta.txtRuta.Text = dtagridSistemas.SelectedRows(0).Tag
        End If
    End Sub

    Private Sub pictRuta_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictRuta.MouseLeave
        QuitarBordeMouseLeave(sender)
    End Sub

    Private Sub pictRuta_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictRuta.MouseMove
        SeleccionarMouseMove(sender, Me, ToolTip)
    End Sub

    Private Sub dtagridSistemas_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtagridSistemas.CellEnter

        ' The text is only updated while the window is open, so it tracks the row the user moves
        ' to.
        If frmRuta.Visible = True Then
            frmRuta.txtRuta.Text = dtagridSistemas.Rows(e.RowIndex).Tag
        End If

    End Sub

    Private Sub pictAgregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictAgregar.Click
        frmNuevo.Tipo = "Instalados"
        frmNuevo.Show()
    End Sub

    Private Sub pictBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBorrar.Click
        If dtagridSistemas.SelectedRows.Count > 0 Then
            Dim salida As MsgBoxResult = MsgBox("Esta seguro que desea dejar de controlar el proceso " & dtagridSistemas.SelectedRows(0).Cells(0).Value & "?", MsgBoxStyle.YesNo)
            Select Case salida
                Case Windows.Forms.DialogResult.Yes
                    BorrarProcesoInstaladoRegistry(dtagridSistemas.SelectedRows(0).Tag)
                    ActualizarGrillaSistemas()
            End Select
        End If
    End Sub

    Private Sub pictAgregar_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictAgregar.MouseLeave
        QuitarBordeMouseLeave(sender)
    End Sub

    Private Sub Controles_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictAgregar.MouseMove, _
        pictModificar.MouseMove, _
        pictBorrar.MouseMove, _
        pictRuta.MouseMove

        SeleccionarMouseMove(sender, Me, ToolTip)
    End Sub

    Private Sub pictModificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictModificar.Click
        If dtagridSistemas.SelectedRows.Count > 0 Then

            frmModificar.Tipo = "Instalados"
            ' The process list is read from the registry again each time the form opens. The grid
            ' itself is passed by reference.
            frmModificar.Collection = LeerProcesosInstaladosRegistry()
            frmModificar.Grilla = dtagridSistemas
            frmModificar.Show()

        End If
    End Sub
End Class
