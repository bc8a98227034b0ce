''' <summary>
''' Lists, adds, edits and deletes the execution conditions attached to the route shown in lblRuta,
''' using the shared Sistema instance as the store. On load, each condition becomes one grid row.
''' Additions and edits go through the frmNuevo dialog, set to the conditions type. Deletions call
''' the store directly and then refresh the grid through modFuncionesForm. The picture buttons and
''' the Insert, F6 and Delete keys lead to the same three private routines, and Escape closes the
''' form.
''' </summary>
Public Class frmCondicionesEjecucion

#Region "PROPIEDADES"
#End Region

#Region "METODOS PROPIOS"

    Private Sub frmCondicionesEjecucion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' lblRuta must already hold the route before the form loads, because it keys this lookup.
        ' The columns are read back by index elsewhere: 0 is the process name, 1 the control and 2
        ' the process path.
        Dim coleccionCondiciones As Collection = Sistema.getInstancia().ObtenerCondicionesEjecucion(lblRuta.Text)
        For Each condicionActual As CondicionEjecucion In coleccionCondiciones
            dtagridCondiciones.Rows.Add(condicionActual.Proceso.Nombre, condicionActual.Control, condicionActual.Proceso.Path)
        Next
    End Sub

    Private Sub AgregarCondicion()
        My.Forms.frmNuevo.Tipo = "CondicionesEjecucion"
        My.Forms.frmNuevo.Show()
    End Sub

    Private Sub ModificarCondicion()
        If dtagridCondiciones.SelectedRows.Count = 0 Then Exit Sub
        ' The add dialog opens filled with the selected condition, and accepting replaces it.
        AgregarCondicion()
        ' The dialog is shown before these fields are filled. Both steps act on the same default
        ' instance, and the process path in column 2 identifies the condition being replaced.
        My.Forms.frmNuevo.CondicionAnterior = CStr(dtagridCondiciones.SelectedRows.Item(0).Cells(2).Value)
        My.Forms.frmNuevo.txtPath.Text = My.Forms.frmNuevo.CondicionAnterior
        ' Any control text other than exactly "Verificar" leaves this radio unchecked.
        My.Forms.frmNuevo.rdioVerificar.Checked = (CStr(dtagridCondiciones.SelectedRows.Item(0).Cells(1).Value) = "Verificar")
    End Sub

    Private Sub EliminarCondicion()
        If dtagridCondiciones.SelectedRows.Count = 0 Then Exit Sub
        ' The condition is removed by its process path under the current route, and the whole grid
        ' is then reloaded rather than just this row being dropped.
        Sistema.getInstancia().BorrarCondicionEjecucion(lblRuta.Text, CStr(dtagridCondiciones.SelectedRows.Item(0).Cells(2).Value))
        modFuncionesForm.ActualizarGrillaCondicionesEjecucion()
    End Sub

    Private Sub pictAgregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictAgregar.Click
        AgregarCondicion()
    End Sub

    Private Sub pictModificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictModificar.Click
        ModificarCondicion()
    End Sub

    Private Sub pictEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictEliminar.Click
        EliminarCondicion()
    End Sub

    Private Sub Controles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, dtagridCondiciones.KeyDown
        Dim retorno As MsgBoxResult

        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Escape
                Me.Close()
            Case System.Windows.Forms.Keys.Delete
                ' The form's own KeyDown also arrives here, so Delete acts only when the grid
                ' raised the event. Confirmation is asked on this path, but not when the delete
                ' picture is clicked.
                Select Case sender.name
                    Case "dtagridCondiciones"
                        If Me.dtagridCondiciones.SelectedRows.Count > 0 Then
                            retorno = MsgBox("Esta seguro que desea la condicion: " & dtagridCondiciones.SelectedRows.Item(0).Cells(0).Value & "?", MsgBoxStyle.YesNo)
                            If retorno = MsgBoxResult.Yes Then
                                EliminarCondicion()
                            End If
                        End If
                End Select
            Case System.Windows.Forms.Keys.Insert
                AgregarCondicion()
            Case System.Windows.Forms.Keys.F6
                ModificarCondicion()
        End Select
    End Sub

#End Region

End Class
