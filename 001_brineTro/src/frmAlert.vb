Public Class frmAlert
    ''' <summary>
    ''' The console creates this window once (oAlert) and keeps writing alerts into txtAlerts, so
    ''' closing it by hand only hides it.
    ''' </summary>
    Private Sub frmAlert_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub
End Class
