Public Class FrmLogIn

#Region "Initialize Page Action"

	''' <summary>
	''' Shows the sign-in dialog modally; DialogResult is OK once the cloud accepted the account.
	''' </summary>
	Public Sub ShowForm()
		Me.ShowDialog()
	End Sub

#End Region

#Region "Sign In Section"

	''' <summary>
	''' Each sign-in gets a new account key. A refused sign-in shows its message and keeps the
	''' dialog open.
	''' </summary>
	Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
		Try
			Dim clsCld As New clsCloud
			If clsCld.AccountLogin(txtEmail.Text, txtPassword.Text, Guid.NewGuid().ToString()) Then
				Me.DialogResult = Windows.Forms.DialogResult.OK
				Me.Close()
			End If
		Catch ex As Exception
			MsgBox(ex.Message.ToString())
		End Try
	End Sub

#End Region

#Region "Cancel Section"

	Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

#End Region

End Class
