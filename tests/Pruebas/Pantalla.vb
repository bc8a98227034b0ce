Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Drives the Administrador's real forms: they live on one thread of their own that pumps their
''' messages, and every message box on it is answered with Respuesta, as a person would.
''' </summary>
Public Module Pantalla
    Private ReadOnly Pasos As New BlockingCollection(Of Action)
    Private Hilo As Threading.Thread
    Public Respuesta As DialogResult = DialogResult.Yes
    Public ReadOnly Mensajes As New List(Of String)

    Friend ReadOnly Property Formas As Administrador.My.MyProject.MyForms
        Get
            Return Administrador.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Runs a step on the forms' thread and waits for it.</summary>
    Public Sub EnPantalla(ByVal Paso As Action)
        If Hilo Is Nothing Then
            Hilo = New Threading.Thread(AddressOf Bucle) With {.IsBackground = True}
            Hilo.SetApartmentState(Threading.ApartmentState.STA)
            Hilo.Start()
        End If
        Dim Hecho As New Threading.ManualResetEventSlim
        Dim Falla As Exception = Nothing
        Pasos.Add(Sub()
                      Try
                          Paso()
                      Catch ex As Exception
                          Falla = ex
                      End Try
                      Hecho.Set()
                  End Sub)
        Assert.True(Hecho.Wait(90000), "La pantalla no responde")
        If Falla IsNot Nothing Then Throw New Exception(Falla.ToString(), Falla)
    End Sub

    Private Sub Bucle()
        Dim Reloj As New Timer With {.Interval = 100}
        AddHandler Reloj.Tick, AddressOf ResponderMensajes
        Reloj.Start()
        Do
            Dim Paso As Action = Nothing
            If Pasos.TryTake(Paso, 20) Then Paso()
            Application.DoEvents()
        Loop
    End Sub

    Private Sub ResponderMensajes(ByVal sender As Object, ByVal e As EventArgs)
        For Each Ventana As Form In Application.OpenForms
            If Ventana.GetType().Name = "MessageBoxForm" AndAlso Ventana.Visible Then
                Dim Texto As FieldInfo = Ventana.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Mensajes.Add(If(Texto Is Nothing, Ventana.Text, CStr(Texto.GetValue(Ventana))))
                Ventana.DialogResult = Respuesta
                Exit For
            End If
        Next
    End Sub

    ''' <summary>Pumps the forms' messages for a while, so timers and events run.</summary>
    Public Sub Pausa(ByVal Milisegundos As Integer)
        Dim Fin As DateTime = DateTime.Now.AddMilliseconds(Milisegundos)
        Do While DateTime.Now < Fin
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Public Sub Clic(ByVal Control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Control, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    Public Sub Tecla(ByVal Control As Control, ByVal Cual As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Control, {New KeyEventArgs(Cual)})
        Application.DoEvents()
    End Sub

    ''' <summary>Starts the Administrador as its start does, and shows its main window.</summary>
    Public Sub Abrir()
        Dim Aplicacion As New Administrador.My.MyApplication
        GetType(Administrador.My.MyApplication).GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Aplicacion, Nothing)
        Formas.frmPrincipal.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>Closes every window, as a person leaving the program.</summary>
    Public Sub Cerrar()
        For Each Ventana As Form In Application.OpenForms.Cast(Of Form).ToList()
            Ventana.Close()
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>Selects the grid row whose first cell shows Nombre.</summary>
    Public Sub Seleccionar(ByVal Grilla As DataGridView, ByVal Nombre As String)
        For Each Fila As DataGridViewRow In Grilla.Rows
            If CStr(Fila.Cells(0).Value) = Nombre Then
                Grilla.CurrentCell = Fila.Cells(0)
                Fila.Selected = True
            End If
        Next
        Application.DoEvents()
    End Sub

    Public Function Nombres(ByVal Grilla As DataGridView) As List(Of String)
        Return Grilla.Rows.Cast(Of DataGridViewRow).Where(Function(F) F.Visible).Select(Function(F) CStr(F.Cells(0).Value)).ToList()
    End Function
End Module
