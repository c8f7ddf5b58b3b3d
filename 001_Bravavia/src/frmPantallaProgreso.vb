''' <summary>
''' Form that disposes itself while closing and pulls focus back whenever it loses it.
''' </summary>
Public Class frmPantallaProgreso

    Private Sub frmPantallaProgreso_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing here means a closed instance cannot be shown again.
        Dispose()
    End Sub

    Private Sub frmPantallaProgreso_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        Me.Focus()
    End Sub

End Class
