''' <summary>
''' Lists the folders to be controlled in dtagridCarpetas and lets the user manage them through
''' toolbar picture boxes or matching keys on the form or grid. Each action works on the first
''' selected cell: its Value appears in prompts, while its Tag goes to deletion and to the route and
''' actions forms. The grid is filled by ActualizarGrillaCarpetas on load and again after each
''' confirmed delete. Add, modify, route and actions open frmNuevo, frmModificar, frmRuta and
''' frmAcciones, setting their properties before or after Show.
''' </summary>
Public Class frmControlCarpetas

    Private Sub pictAgregar_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictAgregar.MouseLeave, pictModificar.MouseLeave, pictBorrar.MouseLeave, pictAcciones.MouseLeave, pictRuta.MouseLeave
        ' sender is converted to PictureBox, so every control wired here must be one.
        QuitarBordeMouseLeave(sender)
    End Sub

    Private Sub Controles_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictAgregar.MouseMove, pictModificar.MouseMove, pictBorrar.MouseMove, pictAcciones.MouseMove, pictRuta.MouseMove
        ' Passes this form and its ToolTip1 along with the control under the pointer.
        SeleccionarMouseMove(sender, Me, ToolTip1)
    End Sub

    ''' <summary>
    ''' Escape closes, Insert adds, Delete removes, F6 modifies, F8 shows the route and F9 opens
    ''' actions; each branch copies a click handler below, so a change to one must be made to both.
    ''' </summary>
    Private Sub Controles_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, dtagridCarpetas.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
            Case Keys.Insert
                frmNuevo.Tipo = "Carpeta"
                frmNuevo.Show()
            Case Keys.Delete
                ' With nothing selected, Item(0) would fail, so every selection-based action
                ' checks the count first.
                If dtagridCarpetas.SelectedCells.Count > 0 Then
                    Dim result As MsgBoxResult = MsgBox("Esta seguro que desea dejar de controlar el proceso " & dtagridCarpetas.SelectedCells.Item(0).Value & "?", MsgBoxStyle.YesNo)
                    If result = MsgBoxResult.Yes Then
                        ' Only the first selected cell is used even when several are selected; the
                        ' grid is then reloaded so the removed entry disappears.
                        BorrarCarpetaAControlarRegistry(dtagridCarpetas.SelectedCells.Item(0).Tag)
                        ActualizarGrillaCarpetas()
                    End If
                End If
            Case Keys.F6
                If dtagridCarpetas.SelectedCells.Count > 0 Then
                    frmModificar.Tipo = "Carpetas"
                    ' frmModificar gets a fresh LeerCarpetasAControlar result and the grid itself,
                    ' all set before Show.
                    frmModificar.Collection = LeerCarpetasAControlar()
                    frmModificar.Grilla = dtagridCarpetas
                    frmModificar.Show()
                End If
            Case Keys.F8
                If dtagridCarpetas.SelectedCells.Count > 0 Then
                    ' Show runs before txtRuta is filled, so frmRuta's Load code, on its first
                    ' showing, sees the text box before this Tag is written into it.
                    frmRuta.Show()
                    If dtagridCarpetas.SelectedCells.Count > 0 Then
                        frmRuta.txtRuta.Text = dtagridCarpetas.SelectedCells.Item(0).Tag
                    End If
                End If
            Case Keys.F9
                If dtagridCarpetas.SelectedCells.Count > 0 Then
                    ' Carpeta is set before Show so frmAcciones has it when it opens.
                    frmAcciones.Carpeta = dtagridCarpetas.SelectedCells.Item(0).Tag
                    frmAcciones.Show()
                End If
        End Select
    End Sub

    Private Sub frmControlCarpetas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The grid starts empty until this first fill.
        ActualizarGrillaCarpetas()
    End Sub

    Private Sub pictAgregar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictAgregar.Click
        ' Same action as the Insert key.
        frmNuevo.Tipo = "Carpeta"
        frmNuevo.Show()
    End Sub

    Private Sub pictBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBorrar.Click
        If dtagridCarpetas.SelectedCells.Count > 0 Then
            Dim result As MsgBoxResult = MsgBox("Esta seguro que desea dejar de controlar el proceso " & dtagridCarpetas.SelectedCells.Item(0).Value & "?", MsgBoxStyle.YesNo)
            If result = MsgBoxResult.Yes Then
                ' Same confirm, delete and refresh sequence as the Delete key.
                BorrarCarpetaAControlarRegistry(dtagridCarpetas.SelectedCells.Item(0).Tag)
                ActualizarGrillaCarpetas()
            End If
        End If
    End Sub

    Private Sub pictModificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictModificar.Click
        If dtagridCarpetas.SelectedCells.Count > 0 Then
            ' Mirrors the F6 branch.
            frmModificar.Tipo = "Carpetas"
            frmModificar.Collection = LeerCarpetasAControlar()
            frmModificar.Grilla = dtagridCarpetas
            frmModificar.Show()
        End If
    End Sub

    Private Sub pictRuta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictRuta.Click
        If dtagridCarpetas.SelectedCells.Count > 0 Then
            ' Mirrors the F8 branch, including filling the text box after Show.
            frmRuta.Show()
            If dtagridCarpetas.SelectedCells.Count > 0 Then
                frmRuta.txtRuta.Text = dtagridCarpetas.SelectedCells.Item(0).Tag
            End If
        End If
    End Sub

    Private Sub pictAcciones_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictAcciones.Click
        If dtagridCarpetas.SelectedCells.Count > 0 Then
            ' Mirrors the F9 branch.
            frmAcciones.Carpeta = dtagridCarpetas.SelectedCells.Item(0).Tag
            frmAcciones.Show()
        End If
    End Sub
End Class
