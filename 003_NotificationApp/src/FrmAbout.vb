''' <summary>
''' Closes the form when its KeyDown event reports the Escape key.
''' </summary>
Public Class FrmAbout
    Private Sub FrmAbout_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
