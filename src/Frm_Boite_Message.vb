''' <summary>
''' Message box whose buttons store the answer in the shared Att: OUI and OK set 6, NON sets 7, and
''' losing focus unanswered sets 7.
''' </summary>
Public Class Frm_Boite_Message

	Private Sub Boite_Message_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate

		' Only a 0 value is replaced, so a choice already set by a button survives deactivation.
		If (Att = 0) Then
			Att = 7
		End If
	End Sub

	Private Sub Boite_Message_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed

	End Sub

	Private Sub Boite_Message_Load(sender As Object, e As EventArgs) Handles Me.Load

	End Sub

	Private Sub Btn_OUI_Click(sender As Object, e As EventArgs) Handles Btn_OUI.Click
		Att = 6
	End Sub

	Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
		Att = 6
	End Sub

	Private Sub Btn_NON_Click(sender As Object, e As EventArgs) Handles Btn_NON.Click
		Att = 7
	End Sub

End Class
