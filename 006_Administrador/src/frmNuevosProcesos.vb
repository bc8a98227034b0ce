''' <summary>
''' Lists installed programs, read through the Registry wrapper, whose executable exists on disk and
''' is not already monitored. Each program becomes a checkbox row, and the row's Tag holds its
''' executable path. The Add button passes every checked row's path to the Sistema singleton, then
''' rebuilds this list so the added programs drop out. The route icon opens frmRuta showing the
''' selected row's path. Escape closes the form.
''' </summary>
Public Class frmNuevosProcesos
    Private Sub frmNuevosProcesos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LlenarGrillaProcesos()

        dtagridProcesos.SelectionMode = DataGridViewSelectionMode.FullRowSelect
    End Sub

    Private Sub pictRuta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictRuta.Click
        If dtagridProcesos.SelectedRows.Count > 0 Then

            frmRuta.Show()
            ' frmRuta is shown before its text is set. The path comes from the Tag that
            ' LlenarGrillaProcesos stored on the row.
            frmRuta.txtRuta.Text = dtagridProcesos.SelectedRows(0).Tag()
        End If

    End Sub

    Private Sub pictRuta_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictRuta.MouseLeave
        QuitarBordeMouseLeave(pictRuta)
    End Sub

    Private Sub pictRuta_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictRuta.MouseMove
        pictRuta.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub btnAgregar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAgregar.Click

        For i = 0 To dtagridProcesos.Rows.Count - 1
            ' Cell 1 is the checkbox column. Rows are added already checked, so clicking Add
            ' without unchecking anything adds every listed program.
            If dtagridProcesos.Rows(i).Cells(1).Value = True Then
                Sistema.getInstancia.AgregarProcesoControlar(dtagridProcesos.Rows(i).Tag)
            End If
        Next
        ActualizarGrillaProcesosControlar()

        ' Rebuilds the list so the rows reflect the new monitored set.
        LlenarGrillaProcesos()

    End Sub

    ''' <summary>
    ''' Escape closes the form whether the focus is on the grid or on the button.
    ''' </summary>
    Private Sub Controles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtagridProcesos.KeyDown, btnAgregar.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub


    Private Sub LlenarGrillaProcesos()

        Dim reg As New Registry
        Dim Instalados As New Collection
        Dim fila As Integer
        Dim rutaInstalados As String

        ' Clearing the grid first stops the rows from being duplicated when the list is rebuilt
        ' after Add.
        dtagridProcesos.Rows.Clear()

        Instalados = reg.ObtenerInstalados()

        ' The VB Collection is 1-based, so the loop runs from 1 to Count.
        For fila = 1 To Instalados.Count
            rutaInstalados = reg.ObtenerValorInstalado(Instalados(fila).Nombre)

            ' A program whose path no longer exists on disk is left out, and so is one that is
            ' already monitored.
            If Not Sistema.getInstancia.SeEstaControlando(rutaInstalados) And My.Computer.FileSystem.FileExists(rutaInstalados) Then
                dtagridProcesos.Rows.Add(Instalados(fila).Nombre, True)
                ' The row just added is the last one. Its Tag keeps the path for Add and for the
                ' route icon.
                dtagridProcesos.Rows(dtagridProcesos.Rows.Count - 1).Tag = rutaInstalados
            End If
        Next
    End Sub
End Class
