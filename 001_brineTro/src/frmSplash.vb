Partial Friend Class frmSplash
	Public Sub New()
		MyBase.New()
		' This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	Private Sub tmrWait_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrWait.Tick
		' The timer is disabled first so a second tick cannot close the form again after about 2
		' seconds.
		tmrWait.Enabled = False
		Me.Close()
	End Sub
End Class
