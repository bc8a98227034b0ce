''' <summary>
''' Shows one path in a single text box. Another form fills the box by setting its text directly. On
''' load the box takes focus with its text selected. The box turns light green while it or the form
''' has focus and white when focus leaves. Escape closes the window.
''' </summary>
Public Class frmRuta

    Private Sub frmRuta_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        txtRuta.BackColor = Color.LightGreen
    End Sub

    Private Sub txtRuta_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRuta.GotFocus
        txtRuta.BackColor = Color.LightGreen
    End Sub

    ''' <summary>
    ''' One handler serves both the form and the text box, so Escape closes the window wherever the
    ''' keystroke lands.
    ''' </summary>
    Private Sub frmRuta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, txtRuta.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
        End Select

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmRuta_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        txtRuta.BackColor = Color.White
    End Sub

    Private Sub frmRuta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtRuta.Focus()
        ' Selecting all the text lets typing replace the whole path at once.
        txtRuta.SelectAll()
    End Sub

    Private Sub txtRuta_LostFocus(sender As Object, e As System.EventArgs) Handles txtRuta.LostFocus
        txtRuta.BackColor = Color.White
    End Sub

    Private Sub txtRuta_TextChanged(sender As Object, e As System.EventArgs) Handles txtRuta.TextChanged

    End Sub
End Class
