' Reads a device's printer ID and IP address from tblDevice by device key, and loads that
' printer's OID rows from tblPrinterOID. It also appends each polled SNMP value to
' tblDeviceSyncLog with SyncToCloud set to false. The lookup and insert methods catch their own
' errors: they write the error to the log, show it in a message box, and then return the initial
' empty string or skip the insert.
Imports System.Data.SQLite
Imports System.Data
Imports MySql.Data.MySqlClient
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports SnmpSharpNet


Public Class clsPrinterOID
    ''' <summary>
    ''' Holds only the latest connection, since every method overwrites it with a fresh one before
    ''' use.
    ''' </summary>
    Dim dbconn As SQLiteConnection

    ''' <summary>
    ''' Rows come back in a DataTable. Errors from the lookup query or from Fill are not caught here
    ''' and go to the caller.
    ''' </summary>
    Public Function GetPrinterOID(Devkey As String)
        Dim dtResult As New DataTable
        dbconn = clsGeneral.EstablishConnection_SQLite()

        Dim strPrinterID As String

        ' This call replaces dbconn again, so the SELECT below runs on the connection the lookup
        ' created and closed.
        strPrinterID = GetPrinterID_ByDeviceKey(Devkey)

        Dim cmd As SQLiteCommand = New SQLiteCommand("SELECT * FROM tblPrinterOID WHERE " _
                                                         & "PrinterID=@printer AND " _
                                                         & "Del=@del",
                                                         dbconn)
        cmd.Parameters.AddWithValue("printer", strPrinterID)
        cmd.Parameters.AddWithValue("del", False)

        ' The data adapter opens a closed connection for Fill and closes it again, so no explicit
        ' Open is needed.
        Dim da As New SQLiteDataAdapter(cmd)
        da.Fill(dtResult)
        Return dtResult
    End Function

    Private Function GetPrinterID_ByDeviceKey(key As String)
        Dim res As String = ""

        Try
            dbconn = clsGeneral.EstablishConnection_SQLite()

            Dim cmd As SQLiteCommand = New SQLiteCommand("SELECT PrinterID FROM tblDevice " _
                                                         & "WHERE " _
                                                         & "DeviceKey=@key", dbconn)
            cmd.Parameters.AddWithValue("key", key)

            dbconn.Open()
            ' ExecuteScalar gives the first column of the first row. If no row matches it returns
            ' Nothing, so the result can be Nothing rather than an empty string.
            res = cmd.ExecuteScalar
            dbconn.Close()
        Catch exp As Exception
            If dbconn.State = ConnectionState.Open Then dbconn.Close()
            clsGeneral.InsertErrorLog(exp.Message.ToString(), "clsPrinterOID-GetPrinterID_ByDeviceKey")
            MsgBox("[GetPrinterID_ByDeviceKey] Error: " & exp.Message.ToString)
        End Try

        Return res
    End Function

    Public Function GetHostIP_ByDeviceKey(key As String)
        Dim res As String = ""
        Try
            dbconn = clsGeneral.EstablishConnection_SQLite()

            Dim cmd As SQLiteCommand = New SQLiteCommand("SELECT DeviceIP FROM tblDevice " _
                                                         & "WHERE " _
                                                         & "DeviceKey=@key", dbconn)
            cmd.Parameters.AddWithValue("key", key)

            dbconn.Open()
            res = cmd.ExecuteScalar
            dbconn.Close()
        Catch exp As Exception
            If dbconn.State = ConnectionState.Open Then dbconn.Close()
            clsGeneral.InsertErrorLog(exp.Message.ToString(), "clsPrinterOID-GetPrinterID_ByDeviceKey")
            MsgBox("[GetPrinterID_ByDeviceKey]: ERROR: " & exp.Message.ToString)
        End Try

        Return res
    End Function

    ''' <summary>
    ''' Each call adds one row stamped with the local time, keyed by device key and POID, with
    ''' SyncToCloud false.
    ''' </summary>
    Public Sub InsertOIDresultToIntDB(poid As String,
                                      key As String,
                                      result As String)

        Try
            dbconn = clsGeneral.EstablishConnection_SQLite()
            Dim cmds As SQLiteCommand
            cmds = New SQLiteCommand("INSERT INTO tblDeviceSyncLog " _
                                         & "(logDateTime,DeviceKey,POID,Value,SyncToCloud) " _
                                         & "VALUES (@logdt,@key,@poid,@val,@cloud)", dbconn)
            cmds.Parameters.AddWithValue("logdt", Now())
            cmds.Parameters.AddWithValue("key", key)
            cmds.Parameters.AddWithValue("poid", poid)
            cmds.Parameters.AddWithValue("val", result)
            cmds.Parameters.AddWithValue("cloud", False)
            dbconn.Open()
            cmds.ExecuteNonQuery()
            dbconn.Close()
        Catch exp As Exception
            If dbconn.State = ConnectionState.Open Then dbconn.Close()
            clsGeneral.InsertErrorLog(exp.Message.ToString(), "clsPrinterOID-InsertOIDresultToIntDB")
            MsgBox("[InsertOIDresultToIntDB] ERROR: " & exp.Message.ToString())
        End Try

    End Sub

End Class
