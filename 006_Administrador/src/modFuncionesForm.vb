''' <summary>
''' Fills the application's grids from the registry readers and from Sistema, colours the processes
''' grid by whether each process is running, filters grids by a name prefix, draws hover borders on
''' pictures, and kills and removes selected processes. Each row's Tag, or the first cell's Tag for
''' folders, holds the full path, and the colouring, killing and deleting steps find their processes
''' through it. Row colour doubles as the running state, which ActualizarInformeEstadoSeleccionado
''' reads back, so it must run after colouring.
''' </summary>
Module modFuncionesForm
    ''' <summary>
    ''' Filled by ActualizarGrillaCarpetas, which stops and clears every watcher here before
    ''' building new ones, so only the latest folder list is watched.
    ''' </summary>
    Public Watchers As New Collection
    ''' <summary>
    ''' The XML file's last write time as text, compared and updated by XmlActualizado.
    ''' </summary>
    Public UltimaVezActualizado As String
    Public ColorEnMemoria As Color = Color.LightGreen
    Public ColorFueraDeMemoria As Color = Color.LightSalmon
    ''' <summary>
    ''' Untyped; holds the Name of the last control passed to SeleccionarMouseMove.
    ''' </summary>
    Public Seleccionado

    Public Sub ActualizarGrillaProcesosControlar()
        Dim Item As Integer
        Dim Lista As Collection

        ' Rows are cleared, then one is appended per list item, so item Item sits at row Item - 1,
        ' which the Tag and colour lines rely on.
        frmPrincipal.dtaGridExe.Rows.Clear()
        Lista = Sistema.getInstancia().ObtenerProcesosAControlar()
        If Lista IsNot Nothing Then
            For Item = 1 To Lista.Count
                frmPrincipal.dtaGridExe.Rows.Add(Lista(Item).Nombre, Lista(Item).Version)
                frmPrincipal.dtaGridExe.Rows(Item - 1).Tag = Lista(Item).Path

                ' These colours are what ActualizarInformeEstadoSeleccionado later reads as the
                ' running state.
                If Sistema.getInstancia().EstaEnMemoria(Lista(Item).NombreEjecutable) Then
                    frmPrincipal.dtaGridExe.Rows(Item - 1).DefaultCellStyle.BackColor = ColorEnMemoria 'ejecutandose
                Else
                    frmPrincipal.dtaGridExe.Rows(Item - 1).DefaultCellStyle.BackColor = ColorFueraDeMemoria
                End If
            Next
        End If
    End Sub
    Public Sub ActualizarGrillaSistemas()
        Dim Item As Integer
        Dim versionador As New clsVersiones
        Dim Proceso As String
        Dim Lista As Collection

        frmSistemas.dtagridSistemas.Rows.Clear()
        Lista = LeerProcesosInstaladosRegistry()
        If Lista IsNot Nothing Then
            For Item = 1 To Lista.Count
                'Revisar la ruta que es
                Proceso = Lista.Item(Item).Path
                ' Entries whose file is missing get no row, so the new row is found by Rows.Count
                ' - 1 rather than Item - 1, e.g. with item 2 skipped, item 3 lands in row 1.
                If My.Computer.FileSystem.FileExists(Proceso) Then
                    frmSistemas.dtagridSistemas.Rows.Add(Lista(Item).Nombre, versionador.ObtenerVersion(Proceso))
                    frmSistemas.dtagridSistemas.Rows(frmSistemas.dtagridSistemas.Rows.Count - 1).Tag = Proceso
                End If
            Next
        End If

    End Sub
    Public Sub ActualizarGrillaCarpetas()
        Dim Item As Integer
        Dim Lista As Collection
        Dim Proceso As String

        frmControlCarpetas.dtagridCarpetas.Rows.Clear()
        ' Old watchers are stopped before the collection is cleared; otherwise they would keep
        ' firing their actions with no reference left to stop them.
        For Each Vigilante As Watcher In Watchers
            Vigilante.DetenerWatcher()
        Next
        Watchers.Clear()
        Lista = LeerCarpetasAControlar()
        If Lista IsNot Nothing Then
            For Item = 1 To Lista.Count
                Proceso = Lista(Item).Path

                ' Only existing folders get a row and a watcher; the path goes on the first cell's
                ' Tag, not the row's.
                If My.Computer.FileSystem.DirectoryExists(Proceso) Then
                    frmControlCarpetas.dtagridCarpetas.Rows.Add(Lista(Item).Nombre)
                    frmControlCarpetas.dtagridCarpetas.Rows(frmControlCarpetas.dtagridCarpetas.Rows.Count - 1).Cells(0).Tag = Proceso
                    ' One Watcher per folder runs its action for each event the action holds.
                    With Lista(Item).Acciones
                        Dim Vigilante As New Watcher(Proceso, .Archivos)
                        If .Creacion <> "" Then Vigilante.SetCreacion(.Ejecutable, .Parametros)
                        If .Modificacion <> "" Then Vigilante.SetModificacion(.Ejecutable, .Parametros)
                        If .Eliminacion <> "" Then Vigilante.SetEliminacion(.Ejecutable, .Parametros)
                        ' Events are set before starting, and the watcher joins Watchers so the
                        ' next refresh can stop it.
                        Vigilante.IniciarWatcher()
                        Watchers.Add(Vigilante)
                    End With
                End If
            Next
        End If

    End Sub
    Public Sub ActualizarGrillaCondicionesEjecucion()
        Dim Lista As Collection
        Dim Condicion As CondicionEjecucion
        frmCondicionesEjecucion.dtagridCondiciones.Rows.Clear()
        ' Lists the conditions for the path shown in lblRuta, so that label must be set before
        ' calling.
        Lista = Sistema.getInstancia().ObtenerCondicionesEjecucion(frmCondicionesEjecucion.lblRuta.Text)
        If Lista IsNot Nothing Then
            For Each Condicion In Lista
                frmCondicionesEjecucion.dtagridCondiciones.Rows.Add(Condicion.Proceso.Nombre, Condicion.Control, Condicion.Proceso.Path)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Reports each change once: when the write time differs from the stored one it stores it and
    ''' returns True, later calls return False until the file changes. The stored Nothing compares
    ''' as an empty string, so the first call returns True; if reading fails, the function ends with
    ''' no Return and yields False.
    ''' </summary>
    Public Function XmlActualizado() As Boolean
        Dim Tiempo

        Try
            Tiempo = My.Computer.FileSystem.GetFileInfo(frmPrincipal.txtRutaXml.Text).LastWriteTime.ToString
            If Tiempo <> UltimaVezActualizado Then
                UltimaVezActualizado = Tiempo
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
        End Try
    End Function
    Public Sub ActualizarEstadosGrillaExe()
        Dim Item As Integer
        Dim FSO As Microsoft.VisualBasic.MyServices.FileSystemProxy
        Dim NombreProceso As String
        Dim Proceso As String

        FSO = My.Computer.FileSystem

        ' Recolours rows from their Tag paths without rebuilding the grid; rows with an empty Tag
        ' are left alone.
        For Item = 1 To frmPrincipal.dtaGridExe.Rows.Count
            Proceso = CStr(frmPrincipal.dtaGridExe.Rows(Item - 1).Tag)
            If Proceso <> "" Then
                ' The process name is the file name minus its extension, e.g. "C:\Apps\prog.exe"
                ' gives "prog".
                NombreProceso = Replace(FSO.GetName(Proceso), FSO.GetFileInfo(Proceso).Extension, "")
                If Sistema.getInstancia().EstaEnMemoria(NombreProceso) Then
                    frmPrincipal.dtaGridExe.Rows(Item - 1).DefaultCellStyle.BackColor = ColorEnMemoria
                Else
                    frmPrincipal.dtaGridExe.Rows(Item - 1).DefaultCellStyle.BackColor = ColorFueraDeMemoria
                End If
            End If
        Next

        ' Runs last because the report reads the colours just set.
        Call ActualizarInformeEstadoSeleccionado()
    End Sub

    Public Sub ActualizarInformeEstadoSeleccionado()
        With frmPrincipal
            ' With no selected row, the label and picture keep their previous state.
            If .dtaGridExe.SelectedRows.Count > 0 Then
                If .dtaGridExe.SelectedRows(0).DefaultCellStyle.BackColor = ColorEnMemoria Then
                    .lblEstadoProceso.Text = "El proceso " & .dtaGridExe.SelectedRows(0).Cells(0).Value & " se esta ejecutando"
                    .pictEstadoProceso.BackColor = ColorEnMemoria
                Else
                    .lblEstadoProceso.Text = "El proceso " & .dtaGridExe.SelectedRows(0).Cells(0).Value & " no se esta ejecutando"
                    .pictEstadoProceso.BackColor = ColorFueraDeMemoria
                End If
            End If
        End With
    End Sub

    Public Sub BusquedaExe(ByVal cadena As String)
        'Si el parametro string es vacio entonces
        'Cargar todos los sistemas disponibles
        'y cargarlos en la grilla
        Dim Item As Integer
        If cadena = "" Then
            ActualizarGrillaProcesosControlar()
        Else
            With frmPrincipal.dtaGridExe
                ' Rows whose name does not start with the text are removed, from the last row down
                ' so a removal never shifts a row still to check. Removed rows stay gone, so
                ' widening a search, e.g. from "no" to "n", brings them back only via an empty
                ' string, which rebuilds the grid.
                For Item = .Rows.Count - 1 To 0 Step -1
                    'Si el campo Nombre no esta contenido en el string búsqueda
                    If Microsoft.VisualBasic.Left(CStr(.Rows(Item).Cells(0).Value), cadena.Length) <> cadena Then
                        .Rows.Remove(.Rows(Item))
                    End If
                Next
            End With
        End If
    End Sub
    Public Sub Busqueda(ByVal cadena As String, ByRef Grilla As DataGridView)
        'Si el parametro string es vacio entonces
        'Cargar todos los sistemas disponibles
        'y cargarlos en la grilla
        Dim Item As Integer
        With Grilla
            If cadena = "" Then
                For Item = 0 To .Rows.Count - 1
                    .Rows(Item).Visible = True
                Next
            Else
                For Item = 0 To .Rows.Count - 1
                    'Si el campo Nombre no esta contenido en el string búsqueda
                    If UCase(Microsoft.VisualBasic.Left(CStr(.Rows(Item).Cells(0).Value), cadena.Length)) <> UCase(cadena) Then
                        .Rows(Item).Visible = False
                    Else
                        .Rows(Item).Visible = True
                    End If
                Next
            End If
        End With
    End Sub
    Public Sub SeleccionarMouseMove(ByVal sender As Object, ByRef Formulario As Form, ByRef ToolTip As System.Windows.Forms.ToolTip)
        Dim Control As Control
        ' Borders are cleared only when a different control is hovered, touching only PictureBoxes
        ' directly on the form and skipping the two status pictures.
        If Seleccionado <> sender.name Then
            For Each Control In Formulario.Controls
                If TypeOf Control Is PictureBox And Control.Name <> "pictEstadoProceso" And Control.Name <> "pictEstadoServicio" Then
                    CType(Control, PictureBox).BorderStyle = BorderStyle.None
                End If

            Next
        End If

        Seleccionado = sender.name

        ' Setting border and tooltip only while it is None keeps repeated MouseMove events from
        ' resetting them.
        If TryCast(sender, PictureBox).BorderStyle = BorderStyle.None Then
            sender.BorderStyle = BorderStyle.FixedSingle
            ToolTip.SetToolTip(sender, sender.tag)
        End If

    End Sub
    ''' <summary>
    ''' Clears a picture's hover border once the pointer is outside it. Under Mono a new border
    ''' style rebuilds the picture's window, and the old window's end raises MouseLeave with the
    ''' pointer still inside; clearing the border then would rebuild it again, endlessly.
    ''' </summary>
    Public Sub QuitarBordeMouseLeave(ByVal Picture As PictureBox)
        If Not Picture.ClientRectangle.Contains(Picture.PointToClient(Control.MousePosition)) Then Picture.BorderStyle = BorderStyle.None
    End Sub
    Public Sub MatarProcesosSeleccionados(ByVal DataGrid As DataGridView)
        'Heredar clase memoria de Matador
        Dim Matador As clsMemoria
        Dim Lista As Collection
        Matador = New clsMemoria
        Lista = New Collection

        'obtener los procesos desde la grilla
        For Each Fila As DataGridViewRow In DataGrid.SelectedRows
            For Each Proceso As Proceso In Sistema.getInstancia().ObtenerProcesosAControlar
                If Proceso.Path = Fila.Tag Then
                    Lista.Add(Proceso)
                End If
            Next
        Next

        'Matarlos
        Matador.SacarProcesosMemoria(Lista)
    End Sub
    Public Sub BorrarAControlar()
        Dim Grilla As New List(Of DataGridViewRow)
        Dim Item As Integer
        ' The selected rows are copied first: stopping the processes rebuilds the grid, which
        ' empties its selection.
        Grilla.AddRange(frmPrincipal.dtaGridExe.SelectedRows.Cast(Of DataGridViewRow))

        'Matarlos
        MatarProcesosSeleccionados(frmPrincipal.dtaGridExe)
        'borrarlos de la lista de controlables
        For Item = 0 To Grilla.Count - 1
            ' Each copied row is removed from the controlled list by its Tag path.
            Sistema.getInstancia().BorrarProcesoControlar(CStr(Grilla.Item(Item).Tag))
        Next Item
        ' One rebuild after all deletions brings the grid in line with the new list.
        ActualizarGrillaProcesosControlar()
    End Sub
End Module
