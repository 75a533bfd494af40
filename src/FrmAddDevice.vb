''' <summary>
''' Modal dialog for entering a device key in add or edit mode. ShowForm checks the action and the
''' connection, remembers the starting key and shows the form. In add mode, OK first confirms the
''' serial number exists in the cloud and then syncs that device. The dialog then closes with an OK
''' result, which the caller can read from DialogResult.
''' </summary>
Public Class FrmAddDevice

#Region "Global Variable"

	Dim initialkey As String = ""
	Dim dbconn As System.Data.SQLite.SQLiteConnection
	Dim paction As clsGeneral.PageAction
#End Region

#Region "Initialize Page Action"

	Public Sub ShowForm(id As String, key As String, action As String, conn As System.Data.SQLite.SQLiteConnection)
		Try

			' The action arrives as text and is compared numerically with PageAction; a
			' non-numeric value makes CDbl throw, and any failure here disposes the form without
			' showing it.
			If CDbl(action) = clsGeneral.PageAction.Add Then
				paction = clsGeneral.PageAction.Add
			ElseIf CDbl(action) = clsGeneral.PageAction.Edit Then
				paction = clsGeneral.PageAction.Edit
			Else
				Throw New Exception("There are no action command found. Please contact administrator.")
			End If

			If paction = clsGeneral.PageAction.Edit And key = "" Then
				Throw New Exception("There are no key found.")
			End If

			initialkey = key
			txtDeviceKey.Text = key

			dbconn = conn
			If dbconn Is Nothing Then
				Throw New Exception("Internal DBConnection Lost. Please contact administrator.")
			End If

			Me.ShowDialog()

		Catch ex As Exception
			MsgBox(ex.Message.ToString())
			Me.Dispose()
		End Try

	End Sub

#End Region

#Region "Save Section"

	Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
		
		Try
			If txtDeviceKey.Text = "" Then
				Throw New Exception("Abort. Please enter Device Key.")
			End If

			If paction = clsGeneral.PageAction.Add Then
				' The text entered is the device's serial number, as the cloud knows it.
				Dim clsCld As New clsCloud
				If clsCld.GetCloud_DeviceBySerial(txtDeviceKey.Text).Rows.Count = 0 Then
					Throw New Exception("Abort. No device found with this Serial Number.")
				End If
				clsCld.SyncDeviceFromCloud_BySerial(txtDeviceKey.Text)
			ElseIf paction = clsGeneral.PageAction.Edit Then
				' An unchanged key leaves the dialog open with no result set.
				If initialkey = txtDeviceKey.Text Then
					Exit Sub
				End If
			End If

			Me.DialogResult = Windows.Forms.DialogResult.OK
			Me.Close()
		Catch ex As Exception
			' The dialog stays open after the message so the key can be corrected.
			If dbconn.State = ConnectionState.Open Then
				dbconn.Close()
			End If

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
