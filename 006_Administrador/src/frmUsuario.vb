''' <summary>
''' Edits the account under which programs are started, the first child of /doc/Permiso in
''' Configuracion.xml. The stored password is encrypted, so its box starts empty.
''' </summary>
Public Class frmUsuario

    Private Sub frmUsuario_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Usuario As Usuario = Sistema.getInstancia.Configuracion.ObtenerUsuario
        txtNombre.Text = Usuario.Nombre
        txtContraseña.Text = ""
        txtDominio.Text = Usuario.Dominio
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Dim Usuario As New Usuario
        Usuario.Nombre = txtNombre.Text
        Usuario.Contraseña = txtContraseña.Text
        Usuario.Dominio = txtDominio.Text
        Sistema.getInstancia.Configuracion.GuardarUsuario(Usuario)
        Me.Close()
    End Sub

    Private Sub Controles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, txtNombre.KeyDown, txtContraseña.KeyDown, txtDominio.KeyDown, btnAceptar.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

End Class
