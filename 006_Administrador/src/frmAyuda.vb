''' <summary>
''' Fills a help grid when the form loads, adding one row per action with three cells: the image of
''' a picture box on frmPrincipal or frmControlCarpetas, its key label, and that picture box's Tag
''' as the description. The folder-actions row is the exception and uses a fixed description string
''' instead. Rows run in a set order: main-form edit actions, then folder-control actions, then
''' help, then three entries whose key label is empty. Escape closes the window when the key event
''' is raised on either the form or the grid, so the user can dismiss help from the keyboard.
''' </summary>
Public Class frmAyuda
    Private Sub frmAyuda_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, dtaGridAyuda.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    Private Sub frmAyuda_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtaGridAyuda.Rows.Add(frmPrincipal.pictAgregar.Image, "[INSERT]", frmPrincipal.pictAgregar.Tag)
        dtaGridAyuda.Rows.Add(frmPrincipal.pictBorrar.Image, "[SUPR]", frmPrincipal.pictBorrar.Tag)
        dtaGridAyuda.Rows.Add(frmPrincipal.pictModificar.Image, "[F6]", frmPrincipal.pictModificar.Tag)
        dtaGridAyuda.Rows.Add(frmPrincipal.pictAgregarVarios.Image, "[F7]", frmPrincipal.pictAgregarVarios.Tag)
        dtaGridAyuda.Rows.Add(frmPrincipal.pictRuta.Image, "[F8]", frmPrincipal.pictRuta.Tag)
        dtaGridAyuda.Rows.Add(frmPrincipal.pictKill.Image, "[F10]", frmPrincipal.pictKill.Tag)
        dtaGridAyuda.Rows.Add(frmPrincipal.pictKillAll.Image, "[F11]", frmPrincipal.pictKillAll.Tag)

        dtaGridAyuda.Rows.Add(frmControlCarpetas.pictAgregar.Image, "[INSERT]", frmControlCarpetas.pictAgregar.Tag)
        dtaGridAyuda.Rows.Add(frmControlCarpetas.pictBorrar.Image, "[SUPR]", frmControlCarpetas.pictBorrar.Tag)
        dtaGridAyuda.Rows.Add(frmControlCarpetas.pictModificar.Image, "[F6]", frmControlCarpetas.pictModificar.Tag)
        dtaGridAyuda.Rows.Add(frmControlCarpetas.pictAcciones.Image, "[F9]", "Acciones asociadas a la carpeta")

        dtaGridAyuda.Rows.Add(frmPrincipal.pictAyuda.Image, "[F12]", frmPrincipal.pictAyuda.Tag)
        dtaGridAyuda.Rows.Add(frmPrincipal.pictInstalados.Image, "", frmPrincipal.pictInstalados.Tag)
        dtaGridAyuda.Rows.Add(frmPrincipal.pictLogs.Image, "", frmPrincipal.pictLogs.Tag)
        dtaGridAyuda.Rows.Add(frmPrincipal.pictControlCarpetas.Image, "", frmPrincipal.pictControlCarpetas.Tag)
    End Sub
End Class
