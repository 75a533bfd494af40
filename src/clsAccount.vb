Imports System.Data.SQLite

''' <summary>
''' The signed-in account as stored in tblGlobalVariable by clsCloud.AccountLogin.
''' </summary>
Public Class clsAccount

    Public Function DAL_GBL_GetAccountKey()
        Return DAL_GBL_GetValue("AccountKey")
    End Function

    Public Function DAL_GBL_GetAccountName()
        Return DAL_GBL_GetValue("AccountName")
    End Function

    Public Function DAL_GBL_GetAccountStatus()
        Return DAL_GBL_GetValue("AccountStatus")
    End Function

    ''' <summary>
    ''' Only rows with Del = False count. A missing row or an empty value gives "".
    ''' </summary>
    Private Function DAL_GBL_GetValue(key As String) As String
        Dim dbconn As SQLiteConnection = clsGeneral.EstablishConnection_SQLite()
        Dim sqlComm As New SQLiteCommand("SELECT Value FROM tblGlobalVariable WHERE Key=@key AND Del=@del", dbconn)
        sqlComm.Parameters.AddWithValue("key", key)
        sqlComm.Parameters.AddWithValue("del", False)
        dbconn.Open()
        Dim result = sqlComm.ExecuteScalar()
        dbconn.Close()

        If result Is Nothing OrElse IsDBNull(result) Then
            Return ""
        End If
        Return CStr(result)
    End Function

    ''' <summary>
    ''' Empties the values that clsCloud.SaveAccountDetailsToLocal writes at sign-in.
    ''' </summary>
    Public Shared Sub RemoveAccountDetails()
        For Each key As String In {"AccountKey", "AccountName", "AccountEmail", "AccountStatus", "ExpiredDate"}
            clsGeneral.UpdateTblGlobalVariable(key, "")
        Next
    End Sub

End Class
