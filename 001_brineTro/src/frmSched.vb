' Shows a dialog that collects a schedule code and a description. OK checks that both fields are
' non-blank and raises ScheduleAdded. The handler reports a duplicate code through the ByRef flag.
' The form closes only when that flag comes back False. All captions are localized strings looked
' up by each control's Tag.
Partial Class frmSched

	''' <summary>
	''' The handler reports a duplicate by setting ScheduleExists to True. The flag starts False, so
	''' if no handler is attached the code is treated as new.
	''' </summary>
	Public Event ScheduleAdded(ByVal SchedCode As String, ByVal SchedDesc As String, ByRef ScheduleExists As Boolean)

	Private Sub cmdcancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		Dim bScheduleExists As Boolean

		' Either field being empty or only spaces shows the message and raises no event.
		If Len(Trim(txtDesc.Text)) = 0 Or Len(Trim(txtSchedule.Text)) = 0 Then
			MsgBox(GetI18NString("SLBL0261"), MsgBoxStyle.Information)
		Else
			' Only the code is trimmed; the description is passed exactly as typed.
			RaiseEvent ScheduleAdded(Trim(txtSchedule.Text), txtDesc.Text, bScheduleExists)
			If bScheduleExists Then
				MsgBox(GetI18NString("SLBL0018"), MsgBoxStyle.Information)
				' Moving focus back fires the Enter handler, which selects the whole code so it
				' can be retyped.
				txtSchedule.Focus()
			Else
				Me.Close()
			End If
		End If
	End Sub

	Private Sub frmSched_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		SetI18NLabel_frmSched()
		Me.Text = GetI18NString(CStr(Me.Tag))
	End Sub

	Private Sub txtDesc_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDesc.Enter
		txtDesc.SelectionStart = 0
		txtDesc.SelectionLength = Len(txtDesc.Text)
	End Sub

	Private Sub txtDesc_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtDesc.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		eventArgs.Cancel = Cancel
	End Sub

	Private Sub txtSchedule_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSchedule.Enter
		txtSchedule.SelectionStart = 0
		txtSchedule.SelectionLength = Len(txtSchedule.Text)
	End Sub

	Private Sub txtSchedule_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtSchedule.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		eventArgs.Cancel = Cancel
	End Sub

	''' <summary>
	''' Public so the captions can be refreshed from outside the form's own Load.
	''' </summary>
	Public Sub SetI18NLabel_frmSched()
		Me.Text = GetI18NString(CStr(Me.Tag))
		cmdCancel.Text = GetI18NString(CStr(cmdCancel.Tag))
		cmdOk.Text = GetI18NString(CStr(cmdOk.Tag))
		lblDesc.Text = GetI18NString(CStr(lblDesc.Tag))
		lblSchedule.Text = GetI18NString(CStr(lblSchedule.Tag))
	End Sub

	Private Sub txtSchedule_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSchedule.TextChanged

	End Sub

	Private Sub txtSchedule_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSchedule.KeyPress
		' Each typed character is upper-cased before it is inserted, so typing "ab1" yields "AB1".
		e.KeyChar = Chr(Asc(UCase(e.KeyChar)))
	End Sub

End Class
