' Shows the current account's name and status, and handles logging in and out. ShowForm stores the
' shared SQLite connection. GetAccountDetails then reads the account key, name and status through
' clsAccount and sets the labels, the status colour and the log-out button. The login and logout
' buttons both end by calling GetAccountDetails, so the display follows the stored values. Each
' private DAL_GBL function opens and closes the shared connection around one query.
Option Explicit On
Option Infer Off

Imports System.Data.SQLite

Public Class FrmAccount

#Region "Global Variable"

	''' <summary>
	''' Shared connection set by ShowForm; it must be assigned before any query runs or the Catch
	''' block in GetAccountDetails reads its State.
	''' </summary>
	Dim dbconn As SQLiteConnection

#End Region

#Region "Initialize Page Action"

	Public Sub ShowForm(conn As SQLiteConnection)

		dbconn = conn
		If CBool(GetAccountDetails()) = True Then
			Me.Show()
		Else
			Me.Show()
		End If

	End Sub

#End Region

#Region "Get Data Section"

	Private Function GetAccountDetails()

		Try
			Dim LoginEnable As Boolean = False
			Dim clsAcc As New clsAccount

			Dim AccKey As String = clsAcc.DAL_GBL_GetAccountKey()
			Dim AccName As String = clsAcc.DAL_GBL_GetAccountName()
			Dim AccSta As String = clsAcc.DAL_GBL_GetAccountStatus()
			' A missing name is shown as GUEST rather than leaving the label blank.
			If AccName = "" Then
				lblAccountName.Text = "GUEST"
			Else
				lblAccountName.Text = AccName
			End If
			' An empty status shows Invalid on yellow, exactly ACTIVE shows on green, and any
			' other value is shown as read on red.
			If AccSta = "" Then
				lblStatus.Text = "Invalid"
				lblStatus.BackColor = Color.Yellow
			ElseIf AccSta = "ACTIVE" Then
				lblStatus.Text = AccSta
				lblStatus.BackColor = Color.LightGreen
				LoginEnable = True
			Else
				lblStatus.Text = AccSta
				lblStatus.BackColor = Color.Red
			End If
			' Without a key there is nothing to log out of, so the button is disabled and the user
			' is told to enter or register a key.
			If AccKey = "" Then
				btnLogOut.Enabled = False
				MsgBox("Please enter valid Account Key to use this software. If doesn't have Account Key, please register with us. Thank you.")
			Else
				btnLogOut.Enabled = True
			End If

		Catch ex As Exception
			' A failure between a helper's Open and Close leaves the connection open, and the next
			' Open would then fail, so it is closed here before logging.
			If dbconn.State = ConnectionState.Open Then
				dbconn.Close()
			End If

			clsGeneral.InsertErrorLog(ex.Message.ToString(), "Account_GetAccountDetails")
			MsgBox("ERROR: " & ex.Message.ToString())
		End Try

	End Function

	Private Function DAL_GBL_GetAccountKey()

		Dim result As String = ""

		' Reads the Value of the AccountKey row not marked deleted; the connection must be closed
		' on entry because Open is called on it directly.
		Dim SQL_GBL As String = "SELECT Value FROM tblGlobalVariable WHERE Key=@key AND Del=@del"
		Dim sqlComm As New SQLiteCommand(SQL_GBL, dbconn)
		sqlComm.Parameters.AddWithValue("key", "AccountKey")
		sqlComm.Parameters.AddWithValue("del", False)
		dbconn.Open()

		result = CStr(sqlComm.ExecuteScalar())

		dbconn.Close()

		If IsDBNull(result) Then
			result = ""
		End If

		Return result

	End Function

	Private Function DAL_GBL_GetAccountName()

		Dim result As String = ""

		Dim SQL_GBL As String = "SELECT Value FROM tblGlobalVariable WHERE Key=@key AND Del=@del"
		Dim sqlComm As New SQLiteCommand(SQL_GBL, dbconn)
		sqlComm.Parameters.AddWithValue("key", "AccountName")
		sqlComm.Parameters.AddWithValue("del", False)
		dbconn.Open()

		result = CStr(sqlComm.ExecuteScalar())

		dbconn.Close()

		If IsDBNull(result) Then
			result = ""
		End If

		Return result

	End Function

	Private Function DAL_GBL_GetAccountStatus()

		Dim result As String = ""

		Dim SQL_GBL As String = "SELECT Value FROM tblGlobalVariable WHERE Key=@key AND Del=@del"
		Dim sqlComm As New SQLiteCommand(SQL_GBL, dbconn)
		sqlComm.Parameters.AddWithValue("key", "AccountStatus")
		sqlComm.Parameters.AddWithValue("del", False)
		dbconn.Open()

		result = CStr(sqlComm.ExecuteScalar())

		dbconn.Close()

		If IsDBNull(result) Then
			result = ""
		End If

		Return result

	End Function

#End Region

#Region "Login Section"
	Private Sub btnLogin_Click(sender As Object, e As EventArgs) Handles btnLogin.Click

		'FOR ACCOUNT SECTION
		Dim loginForm As New FrmLogIn
		loginForm.ShowForm()
		' Details are reloaded only when the login dialog reports OK; a cancelled login leaves the
		' labels as they were.
		If loginForm.DialogResult = DialogResult.OK Then
			GetAccountDetails()
		End If

	End Sub
#End Region

#Region "Logout Function"
	Private Sub btnLogOut_Click(sender As Object, e As EventArgs) Handles btnLogOut.Click
		' Nothing is removed unless the user answers Yes.
		If MsgBox("Are you sure want to log out? Once log out, the monitoring will disable.", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
			clsAccount.RemoveAccountDetails()
			Call GetAccountDetails()
		End If

	End Sub
#End Region

End Class
