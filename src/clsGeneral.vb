' Keeps shared helpers for the local SQLite file pms.db next to the executable: one makes
' connections, one updates a keyed setting row, and one appends error log rows. Each data helper
' gets a closed connection from EstablishConnection_SQLite and opens it only around its single
' command. It closes the connection again on both success and failure.
Imports System.Data.SQLite
Imports System.Data
Imports MySql.Data.MySqlClient
Imports System.Windows.Forms
Imports System.ComponentModel
Public Class clsGeneral

    Public Enum PageAction
        Add = 1
        Edit = 2
    End Enum

    ''' <summary>
    ''' The connection is returned closed, because the Open and Close pair only proves the file can
    ''' be opened, so callers must call Open themselves. On failure the real message is shown in a
    ''' box, then a generic exception replaces it.
    ''' </summary>
    Public Shared Function EstablishConnection_SQLite()
        Try
            ' The path is resolved against the executable's folder, not the current working
            ' directory, so starting from another directory opens the same pms.db.
            Dim aPath As String = System.AppDomain.CurrentDomain.BaseDirectory
            Dim cs As String = "Data Source=" & System.IO.Path.Combine(aPath, "pms.db")
            Dim con As SQLiteConnection = New SQLiteConnection(cs)
            con.Open()
            con.Close()
            Return con
        Catch ex As Exception
            MsgBox(ex.Message.ToString)
            Throw New Exception("Internal DBConnection Lost. Please contact administrator.")
        End Try
    End Function

    ''' <summary>
    ''' Only rows not flagged deleted are updated. An unknown key changes nothing, and errors inside
    ''' the Try are passed on to the caller.
    ''' </summary>
    Public Shared Sub UpdateTblGlobalVariable(Key As String, Value As String)
        ' The connection is made outside the Try, so a failure here reaches the caller as the
        ' generic exception from EstablishConnection_SQLite.
        Dim dbconn As SQLiteConnection = EstablishConnection_SQLite()
        Try
            Dim cmd As SQLiteCommand = New SQLiteCommand("UPDATE tblGlobalVariable SET Value=@val WHERE Key=@key AND Del=@del", dbconn)
            cmd.Parameters.AddWithValue("@key", Key)
            cmd.Parameters.AddWithValue("@val", Value)
            cmd.Parameters.AddWithValue("@del", False)
            dbconn.Open()
            cmd.ExecuteNonQuery()
            dbconn.Close()
        Catch exp As Exception
            If dbconn.State = ConnectionState.Open Then dbconn.Close()
            Throw
        End Try

    End Sub

    Public Shared Sub ShowLog_Info(tmp_message As String)
    End Sub

    Public Shared Sub ShowLog_Warning(tmp_message As String)
    End Sub

    ''' <summary>
    ''' Other classes call this from their own Catch blocks, so insert failures are swallowed here
    ''' after closing. A failure to create the connection, before the Try, still propagates.
    ''' </summary>
    Public Shared Sub InsertErrorLog(tmp_message As String, pg As String)
        Dim dbconn As SQLiteConnection = EstablishConnection_SQLite()
        Try
            Dim cmd As SQLiteCommand = New SQLiteCommand("INSERT INTO tblErrorLog " _
                                & "(logDateTime,Pages,Description,Remarks) " _
                                & "VALUES (@dt,@pg,@desc,@remark)", dbconn)

            cmd.Parameters.AddWithValue("dt", Now())
            cmd.Parameters.AddWithValue("pg", pg)
            cmd.Parameters.AddWithValue("desc", tmp_message)
            ' Remarks is always written as an empty string.
            cmd.Parameters.AddWithValue("remark", "")
            dbconn.Open()
            cmd.ExecuteNonQuery()
            dbconn.Close()
        Catch exp As Exception
            If dbconn.State = ConnectionState.Open Then dbconn.Close()
        End Try
    End Sub

End Class
