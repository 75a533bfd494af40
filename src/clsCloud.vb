Imports MySql.Data.MySqlClient
Imports System.Data.SQLite
''' <summary>
''' Copies printer reference data and device records from a MySQL cloud database into a local SQLite
''' database, and sends local device logs and version pings back to the cloud. Pulls follow one
''' path: a GetCloud_ function fills a DataTable from the cloud, and a matching SyncTbl routine
''' upserts those rows locally. Both connections are fields shared by every method. Each method
''' either lets DataAdapter.Fill open and close a connection for it, or opens the connection itself
''' and closes it on both the success and Catch paths. Login checks credentials in the cloud, writes
''' the caller's key back to the account row, and stores account details in local global variables.
''' </summary>
Public Class clsCloud
    ''' <summary>
    ''' Local SQLite connection used for every local read and write. Methods that call dbconn.Open()
    ''' expect it to be closed on entry, so each one closes it before returning.
    ''' </summary>
    Dim dbconn As SQLiteConnection = clsGeneral.EstablishConnection_SQLite()
    ''' <summary>
    ''' Read from the "CloudDB" entry of the application config when the object is constructed. If
    ''' that entry is missing, ConnectionStrings returns Nothing and construction fails.
    ''' </summary>
    Dim strconn = System.Configuration.ConfigurationManager.ConnectionStrings("CloudDB").ConnectionString
    ''' <summary>
    ''' Cloud MySQL connection shared by every cloud query. It stays closed between calls, so Fill
    ''' can manage it and explicit Open calls do not collide.
    ''' </summary>
    Dim myconn As New MySqlConnection(strconn)

    ''' <summary>
    ''' Runs the three reference tables in a fixed order: printer master first, then OID categories,
    ''' then OIDs, whose rows carry PrinterID and Category values. Each SyncTbl step catches and
    ''' reports its own errors, so the remaining steps still run. An error in a GetCloud_ fetch is
    ''' not caught here and ends the whole call.
    ''' </summary>
    Public Sub SyncSettingFromCloud()

        Dim dt_pm As DataTable = GetCloud_TblPrinterMaster()
        SyncTblPrinterMaster(dt_pm)

        Dim dt_poidcat As DataTable = GetCloud_TblPrinterOIDCategory()
        SyncTblPrinterOIDCategory(dt_poidcat)

        Dim dt_poid As DataTable = GetCloud_TblPrinterOID()
        SyncTblPrinterOID(dt_poid)
    End Sub

    ''' <summary>
    ''' A VB string compare treats Nothing as equal to "", so a Nothing or empty key returns before
    ''' any cloud query runs.
    ''' </summary>
    Public Sub SyncDeviceFromCloud(subscriptionKey As String)
        If subscriptionKey = "" Then Exit Sub
        Dim dt_devices As DataTable = GetCloud_Devices(subscriptionKey)
        SyncTblDevice(dt_devices)
    End Sub

    ''' <summary>
    ''' A Nothing or empty serial exits early, the same way as the key check above.
    ''' </summary>
    Public Sub SyncDeviceFromCloud_BySerial(serial As String)
        If serial = "" Then Exit Sub
        Dim dt_dev As DataTable = GetCloud_DeviceBySerial(serial)
        SyncTblDevice(dt_dev)
    End Sub

    ''' <summary>
    ''' The function returns True or throws; no path returns False. Only the first matching row is
    ''' used. Accounts that are deleted or have a nonzero Status never match the login query, so
    ''' they end in the "Invalid Email and Password" exception.
    ''' </summary>
    Public Function AccountLogin(email As String, pwd As String, key As String)
        '1. Get Work database login credentials
        Dim result As Boolean = False
        Dim dt As DataTable = GetCloud_TblAccount_Login(email, pwd)
        If dt.Rows.Count > 0 Then
            Dim dr As DataRow = dt.Rows(0)
            If Not IsDBNull(dr("AccountID")) Then
                ' The cloud key update runs before the local save. If it throws, nothing is
                ' written locally and the exception reaches the caller.
                UpdateCloud_TblAccount_AccountKey(key, dr("AccountID"))
                '2. Save details in local Database
                SaveAccountDetailsToLocal(dt, key)
                result = True
            Else
                result = False
                Throw New Exception("Failed. Please try again.")
            End If
            dr = Nothing

        Else
            ' Fill normally leaves myconn closed. This check covers the case where it is still
            ' open before the exception leaves the method.
            If myconn.State = ConnectionState.Open Then myconn.Close()
            result = False
            Throw New Exception("Login Aborted. Invalid Email and Password.")
        End If
        Return result
    End Function

    ''' <summary>
    ''' Writes five global-variable entries from the first row. AccountStatus receives the text from
    ''' the query's CASE expression. The query only matches Status=0, so the value stored here is
    ''' "ACTIVE".
    ''' </summary>
    Private Sub SaveAccountDetailsToLocal(dt As DataTable, guid As String)
        clsGeneral.UpdateTblGlobalVariable("AccountKey", guid)
        clsGeneral.UpdateTblGlobalVariable("AccountName", dt.Rows(0)("CustomerName"))
        clsGeneral.UpdateTblGlobalVariable("AccountEmail", dt.Rows(0)("EmailAddress"))
        clsGeneral.UpdateTblGlobalVariable("AccountStatus", dt.Rows(0)("Status"))
        clsGeneral.UpdateTblGlobalVariable("ExpiredDate", dt.Rows(0)("ExpiredDate"))
    End Sub

    ''' <summary>
    ''' Decides between update and insert by comparing each cloud PrinterID with the highest local
    ''' PrinterID. For example, with a local maximum of 40, cloud row 35 becomes an UPDATE (which
    ''' changes nothing if 35 is absent locally) and cloud row 41 becomes an INSERT. There is no
    ''' transaction, so rows written before an error stay written.
    ''' </summary>
    Private Sub SyncTblPrinterMaster(dt As DataTable)
        Dim prev_row_id As Integer = 0
        If dt Is Nothing Then Exit Sub
        Try
            ' The connection is left closed so each Fill call below opens and closes it for its
            ' own command.
            If dbconn.State = ConnectionState.Open Then dbconn.Close()
            Dim cmd As New SQLiteCommand(dbconn)
            cmd.CommandText = "SELECT MAX(PrinterID) FROM tblPrinterMaster"
            Dim da As New SQLiteDataAdapter(cmd)
            Dim dt_last_row As New DataTable
            da.Fill(dt_last_row)
            ' An empty local table gives MAX = NULL. prev_row_id then stays 0 and every cloud row
            ' with a positive ID is inserted.
            If dt_last_row.Rows.Count > 0 AndAlso Not IsDBNull(dt_last_row.Rows(0)(0)) Then
                ' A maximum above 32767 does not fit Int16 and throws OverflowException, which the
                ' Catch below logs and shows.
                prev_row_id = Convert.ToInt16(dt_last_row.Rows(0)(0))
            End If

            For Each recrow As DataRow In dt.Rows
                ' This is a late-bound comparison of the cloud value with the local maximum. It is
                ' read once before the loop and does not change as rows are inserted.
                If recrow("PrinterID") <= prev_row_id Then
                    Dim cmdnew As New SQLiteCommand(dbconn)
                    cmdnew.CommandText = "UPDATE tblPrinterMaster SET Brand=@brand, Model=@model, Series=@series,Status=@sts, Del=@del WHERE PrinterID=@id"
                    cmdnew.Parameters.AddWithValue("brand", recrow("Brand"))
                    cmdnew.Parameters.AddWithValue("model", recrow("Model"))
                    cmdnew.Parameters.AddWithValue("series", recrow("Series"))
                    cmdnew.Parameters.AddWithValue("sts", recrow("Status"))
                    cmdnew.Parameters.AddWithValue("del", recrow("Del"))
                    cmdnew.Parameters.AddWithValue("id", recrow("PrinterID"))
                    Dim danew As New SQLiteDataAdapter(cmdnew)
                    Dim dtnew As New DataTable
                    ' Fill is used only to execute the statement. An UPDATE returns no rows, and
                    ' dtnew is discarded.
                    danew.Fill(dtnew)


                Else
                    Dim cmdnew As New SQLiteCommand(dbconn)
                    cmdnew.CommandText = "INSERT INTO tblPrinterMaster (PrinterID, Brand, Model, Series, Status, Del) VALUES (@id,@brand,@model,@series,@sts,@del)"
                    cmdnew.Parameters.AddWithValue("brand", recrow("Brand"))
                    cmdnew.Parameters.AddWithValue("model", recrow("Model"))
                    cmdnew.Parameters.AddWithValue("series", recrow("Series"))
                    cmdnew.Parameters.AddWithValue("sts", recrow("Status"))
                    cmdnew.Parameters.AddWithValue("del", recrow("Del"))
                    cmdnew.Parameters.AddWithValue("id", recrow("PrinterID"))
                    Dim danew As New SQLiteDataAdapter(cmdnew)
                    Dim dtnew As New DataTable
                    danew.Fill(dtnew)
                End If

            Next
        Catch ex As Exception
            If dbconn.State = ConnectionState.Open Then dbconn.Close()
            clsGeneral.InsertErrorLog(ex.Message.ToString, "clsCloud-SyncTblPrinterMaster")
            MsgBox("[SyncTblPrinterMaster] Error: " & ex.Message.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same max-ID rule as the printer master sync, keyed on POIDCatID. Here all writes
    ''' share one transaction that commits after the last row. An error closes the connection
    ''' without Commit, so none of this call's writes are applied.
    ''' </summary>
    Private Sub SyncTblPrinterOIDCategory(dt As DataTable)
        Dim prev_row_id As Integer = 0
        If dt Is Nothing Then Exit Sub
        Try
            Dim cmd As New SQLiteCommand(dbconn)
            cmd.CommandText = "SELECT MAX(POIDCatID) FROM tblPrinterOIDCategory"
            ' The connection must be opened explicitly here, because ExecuteScalar does not open
            ' it the way Fill does.
            dbconn.Open()
            Dim result = cmd.ExecuteScalar
            ' SQLite returns MAX as a 64-bit value, which is narrowed into the Integer here. An
            ' empty table returns DBNull and leaves 0.
            If Not IsDBNull(result) Then prev_row_id = result
            Dim tran As SQLiteTransaction = dbconn.BeginTransaction()
            With tran
                For Each recrow As DataRow In dt.Rows
                    If recrow("POIDCatID") <= prev_row_id Then
                        cmd.CommandText = "UPDATE tblPrinterOIDCategory SET CategoryName=@name, Del=@del WHERE POIDCatID=@id"
                        cmd.Parameters.AddWithValue("name", recrow("CategoryName"))
                        cmd.Parameters.AddWithValue("del", recrow("Del"))
                        cmd.Parameters.AddWithValue("id", recrow("POIDCatID"))
                        cmd.ExecuteNonQuery()
                    Else
                        cmd.CommandText = "INSERT INTO tblPrinterOIDCategory (POIDCatID, CategoryName, Del) VALUES (@id,@name,@del)"
                        cmd.Parameters.AddWithValue("name", recrow("CategoryName"))
                        cmd.Parameters.AddWithValue("del", recrow("Del"))
                        cmd.Parameters.AddWithValue("id", recrow("POIDCatID"))
                        cmd.ExecuteNonQuery()
                    End If
                Next
                tran.Commit()
            End With

            dbconn.Close()


        Catch ex As Exception
            If dbconn.State = ConnectionState.Open Then dbconn.Close()
            clsGeneral.InsertErrorLog(ex.Message.ToString, "clsCloud-SyncTblPrinterOIDCategory")
            MsgBox("[SyncTblPrinterOIDCategory] Error: " & ex.Message.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same max-ID, single-transaction rule as the category sync, keyed on POID. Each row
    ''' also carries its PrinterID and Category.
    ''' </summary>
    Private Sub SyncTblPrinterOID(dt As DataTable)
        Dim prev_row_id As Integer = 0
        If dt Is Nothing Then Exit Sub
        Try
            Dim cmd As New SQLiteCommand(dbconn)
            cmd.CommandText = "SELECT MAX(POID) FROM tblPrinterOID"
            dbconn.Open()
            Dim result = cmd.ExecuteScalar
            If Not IsDBNull(result) Then prev_row_id = result
            Dim tran As SQLiteTransaction = dbconn.BeginTransaction()
            With tran
                For Each recrow As DataRow In dt.Rows
                    If recrow("POID") <= prev_row_id Then
                        cmd.CommandText = "UPDATE tblPrinterOID SET OID=@oid,PrinterID=@printer,Category=@category,Description=@desc, Del=@del WHERE POID=@id"
                        cmd.Parameters.AddWithValue("category", recrow("Category"))
                        cmd.Parameters.AddWithValue("printer", recrow("PrinterID"))
                        cmd.Parameters.AddWithValue("oid", recrow("OID"))
                        cmd.Parameters.AddWithValue("desc", recrow("Description"))
                        cmd.Parameters.AddWithValue("del", recrow("Del"))
                        cmd.Parameters.AddWithValue("id", recrow("POID"))
                        cmd.ExecuteNonQuery()
                    Else
                        cmd.CommandText = "INSERT INTO tblPrinterOID (POID, OID,PrinterID, Category, Description,Del) VALUES (@id,@oid,@printer,@category,@desc,@del)"
                        cmd.Parameters.AddWithValue("category", recrow("Category"))
                        cmd.Parameters.AddWithValue("printer", recrow("PrinterID"))
                        cmd.Parameters.AddWithValue("oid", recrow("OID"))
                        cmd.Parameters.AddWithValue("desc", recrow("Description"))
                        cmd.Parameters.AddWithValue("del", recrow("Del"))
                        cmd.Parameters.AddWithValue("id", recrow("POID"))
                        cmd.ExecuteNonQuery()
                    End If
                Next
                tran.Commit()
            End With

            dbconn.Close()


        Catch ex As Exception
            If dbconn.State = ConnectionState.Open Then dbconn.Close()
            clsGeneral.InsertErrorLog(ex.Message.ToString, "clsCloud-SyncTblPrinterOID")
            MsgBox("[SyncTblPrinterOID] Error: " & ex.Message.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Matches devices by DeviceKey instead of by a numeric ID. Every row is looked up, then
    ''' updated or inserted, inside one transaction. SerialNumber is written only on insert, so an
    ''' existing device's serial is never changed by a sync.
    ''' </summary>
    Private Sub SyncTblDevice(dt As DataTable)
        Dim arr_id(0) As String
        If dt Is Nothing Then Exit Sub
        Dim str As String
        Try
            dbconn.Open()
            Dim tran As SQLiteTransaction = dbconn.BeginTransaction()
            With tran
                For Each recrow As DataRow In dt.Rows
                    Dim cmd As New SQLiteCommand(dbconn)
                    ' The lookup runs on the same connection inside the open transaction, so it
                    ' sees rows inserted earlier in this loop. If DeviceKey "K1" appears twice in
                    ' dt, the first row is inserted and the second updates it.
                    cmd.CommandText = "SELECT DeviceID FROM tblDevice WHERE DeviceKey=@devkey"
                    cmd.Parameters.AddWithValue("devkey", recrow("DeviceKey"))
                    Dim da As New SQLiteDataAdapter(cmd)
                    Dim dt_check As New DataTable
                    da.Fill(dt_check)
                    str = "DeviceKey:" & recrow("DeviceKey") & vbCrLf
                    str &= "RowCount:" & dt_check.Rows.Count.ToString

                    If dt_check.Rows.Count > 0 Then
                        cmd = New SQLiteCommand(dbconn)
                        ' Cloud columns map to differently named local ones: IPAddress goes to
                        ' DeviceIP and Status goes to DeviceStatus.
                        cmd.CommandText = "UPDATE tblDevice SET PrinterID=@printer,DeviceName=@name,DeviceIP=@ip,Del=@del,DeviceStatus=@sts WHERE DeviceKey=@key"
                        cmd.Parameters.AddWithValue("name", recrow("DeviceName"))
                        cmd.Parameters.AddWithValue("printer", recrow("PrinterID"))
                        cmd.Parameters.AddWithValue("ip", recrow("IPAddress"))
                        cmd.Parameters.AddWithValue("sts", recrow("Status"))
                        cmd.Parameters.AddWithValue("del", recrow("Del"))
                        cmd.Parameters.AddWithValue("key", recrow("DeviceKey"))
                        cmd.ExecuteNonQuery()
                    Else
                        cmd = New SQLiteCommand(dbconn)
                        cmd.CommandText = "INSERT INTO tblDevice (DeviceKey,PrinterID,DeviceName,DeviceIP,Del,DeviceStatus,SerialNumber) VALUES (@key,@printer,@name,@ip,@del,@sts,@serial)"
                        cmd.Parameters.AddWithValue("name", recrow("DeviceName"))
                        cmd.Parameters.AddWithValue("printer", recrow("PrinterID"))
                        cmd.Parameters.AddWithValue("ip", recrow("IPAddress"))
                        cmd.Parameters.AddWithValue("sts", recrow("Status"))
                        cmd.Parameters.AddWithValue("del", recrow("Del"))
                        cmd.Parameters.AddWithValue("key", recrow("DeviceKey"))
                        cmd.Parameters.AddWithValue("serial", recrow("SerialNumber"))
                        cmd.ExecuteNonQuery()
                    End If
                Next
                tran.Commit()
            End With

            ' Reached only after Commit. An error jumps to the Catch instead, and closing there
            ' leaves the uncommitted writes unapplied.
            dbconn.Close()

        Catch ex As Exception
            If dbconn.State = ConnectionState.Open Then dbconn.Close()
            clsGeneral.InsertErrorLog(ex.Message.ToString, "clsCloud-SyncTblDevice")
            MsgBox("[SyncTblDevice] Error: " & ex.Message.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Lists local devices that are not deleted, with Brand and Model from the printer master. The
    ''' LEFT JOIN keeps devices whose PrinterID has no master row, and their Brand and Model are
    ''' null.
    ''' </summary>
    Function DAL_GetDeviceList_IntDB()
        Dim cmd As New SQLiteCommand("SELECT D.*,PM.Brand, PM.Model FROM tblDevice D LEFT JOIN tblPrinterMaster PM ON PM.PrinterID=D.PrinterID WHERE D.Del=0", dbconn)
        Dim da As New SQLiteDataAdapter(cmd)
        Dim dt As New DataTable
        da.Fill(dt)
        Return dt
    End Function

    ''' <summary>
    ''' Matches only accounts with Del=0 and Status=0, and returns an empty table when nothing
    ''' matches. Status comes back as text, not a number.
    ''' </summary>
    Private Function GetCloud_TblAccount_Login(email As String, pwd As String)
        Dim dt As New DataTable
        Dim cmd As New MySqlCommand("SELECT AccountID,CustomerName,EmailAddress,ExpiredDate,CASE Status WHEN 0 THEN 'ACTIVE' ELSE 'INACTIVE' END AS Status FROM tblAccount WHERE EmailAddress=@email AND Pwd=@pwd AND Del=0 AND Status=0", myconn)
        cmd.Parameters.AddWithValue("email", email)
        cmd.Parameters.AddWithValue("pwd", pwd)
        Dim da As New MySqlDataAdapter(cmd)
        da.Fill(dt)
        Return dt
    End Function

    ''' <summary>
    ''' account_id arrives as the row's AccountID and is converted to Int32 for the parameter. Any
    ''' error is rethrown as a plain Exception that keeps only the message.
    ''' </summary>
    Private Sub UpdateCloud_TblAccount_AccountKey(key As String, account_id As String)
        Try
            Dim cmd As New MySqlCommand("UPDATE tblAccount SET AccountLoginKey=@loginkey WHERE AccountID=@accountID", myconn)
            cmd.Parameters.AddWithValue("@loginkey", key)
            cmd.Parameters.AddWithValue("@accountID", Convert.ToInt32(account_id))
            myconn.Open()
            cmd.ExecuteNonQuery()
            myconn.Close()

        Catch ex As Exception
            If myconn.State = ConnectionState.Open Then myconn.Close()
            Throw New Exception(ex.Message.ToString)
        End Try
    End Sub

    Private Function GetCloud_GlobalSetting(devicekey As String, subscriptionkey As String)
        Dim dt As New DataTable

        Dim cmd As New MySqlCommand("", myconn)


        Return dt
    End Function

    ''' <summary>
    ''' Copies the whole table, including rows marked Del, so soft deletes in the cloud reach the
    ''' local copy through the Del column.
    ''' </summary>
    Private Function GetCloud_TblPrinterMaster()
        Dim dt As New DataTable
        Dim cmd As New MySqlCommand("SELECT * FROM tblPrinterMaster", myconn)
        Dim da As New MySqlDataAdapter(cmd)
        da.Fill(dt)
        Return dt
    End Function

    ''' <summary>
    ''' Also fetches deleted rows, so their Del flag reaches the local copy.
    ''' </summary>
    Private Function GetCloud_TblPrinterOIDCategory()
        Dim dt As New DataTable
        Dim cmd As New MySqlCommand("SELECT * FROM tblPrinterOIDCategory", myconn)
        Dim da As New MySqlDataAdapter(cmd)
        da.Fill(dt)
        Return dt
    End Function

    ''' <summary>
    ''' Also fetches the whole table, with the same Del propagation as the printer master.
    ''' </summary>
    Private Function GetCloud_TblPrinterOID()
        Dim dt As New DataTable
        Dim cmd As New MySqlCommand("SELECT * FROM tblPrinterOID", myconn)
        Dim da As New MySqlDataAdapter(cmd)
        da.Fill(dt)
        Return dt
    End Function

    ''' <summary>
    ''' The key is compared with AccountLoginKey, which AccountLogin sets. The WHERE conditions on A
    ''' also drop devices that have no matching account row, because their A columns are null.
    ''' </summary>
    Private Function GetCloud_Devices(subscriptionKey As String)
        Dim dt As New DataTable
        Dim cmd As New MySqlCommand("SELECT * FROM tblDeviceMaster as D LEFT JOIN tblAccount as A ON A.AccountID=D.AccountID " &
                                        "WHERE A.AccountLoginKey=@key AND A.Del=@del", myconn)
        cmd.Parameters.AddWithValue("key", subscriptionKey)
        cmd.Parameters.AddWithValue("del", False)
        Dim da As New MySqlDataAdapter(cmd)
        da.Fill(dt)
        Return dt
    End Function

    ''' <summary>
    ''' Returns only active, non-deleted devices with the given serial. When nothing matches, the
    ''' empty table makes SyncTblDevice loop zero times.
    ''' </summary>
    Function GetCloud_DeviceBySerial(SerialNumber As String)
        Dim dt As New DataTable
        Dim sql As String = "SELECT DM.*, A.CustomerName,PM.Brand,PM.Model FROM tbldevicemaster DM 
                        LEFT JOIN tblprintermaster PM ON DM.PrinterID=PM.PrinterID
                        LEFT JOIN tblAccount A ON A.AccountID=DM.AccountID
                        WHERE DM.Del=0 AND DM.Status=0 AND DM.SerialNumber=@serial"
        Dim cmd As New MySqlCommand(sql, myconn)
        cmd.Parameters.AddWithValue("serial", SerialNumber)
        Dim da As New MySqlDataAdapter(cmd)
        da.Fill(dt)
        Return dt
    End Function

    ''' <summary>
    ''' Picks the version with the latest ReleaseDate among rows that are not deleted. It returns ""
    ''' when there are none.
    ''' </summary>
    Function GetCloud_LatestVersion()
        Dim dt As New DataTable
        Dim cmd As New MySqlCommand("SELECT Version FROM tblAppVersion WHERE Del=0 ORDER BY ReleaseDate DESC LIMIT 1", myconn)
        Dim da As New MySqlDataAdapter(cmd)
        da.Fill(dt)
        If dt.Rows.Count = 0 Then Return ""
        Return dt.Rows(0)("Version").ToString()
    End Function

    ''' <summary>
    ''' Sends each local log row with SyncToCloud=0 to the cloud, one insert at a time, then marks
    ''' that row as synced. Any exception ends the loop without a message. Rows already sent stay
    ''' marked, and the rest are picked up on the next call.
    ''' </summary>
    Public Sub SyncDataToCloud()
        Dim dt_logs As New DataTable
        Try
            Dim cmd As New SQLiteCommand("SELECT * FROM tblDeviceSyncLog WHERE SyncToCloud=0", dbconn)
            Dim da As New SQLiteDataAdapter(cmd)
            da.Fill(dt_logs)
            For Each rowrec As DataRow In dt_logs.Rows
                ' LogType is fixed to "OID", and SyncDate is the local time at send. Description
                ' and host IP are sent empty.
                Dim cmdnew As New MySqlCommand("INSERT INTO tblDeviceDetailsLog (LogDateTime,DeviceKey,LogType,LogDescription,POID,Value,SyncDate,HostIP,Del) VALUES (@logdt,@dkey,@typ,@desc,@poid,@val,@dt,@ip,@del)", myconn)
                cmdnew.Parameters.AddWithValue("logdt", rowrec("logDateTime"))
                cmdnew.Parameters.AddWithValue("dkey", rowrec("DeviceKey").ToString())
                cmdnew.Parameters.AddWithValue("typ", "OID") '--OID/INFORMATION
                cmdnew.Parameters.AddWithValue("desc", "") '--Level Information for Log Analysis (Detail Information)
                cmdnew.Parameters.AddWithValue("poid", rowrec("POID")) '--PRINTER OID 
                cmdnew.Parameters.AddWithValue("val", rowrec("Value"))
                cmdnew.Parameters.AddWithValue("dt", Now)
                cmdnew.Parameters.AddWithValue("ip", "") '--Host PC IP ADDRESS
                cmdnew.Parameters.AddWithValue("del", False)
                ' The cloud connection is opened and closed around each row's insert.
                myconn.Open()
                cmdnew.ExecuteNonQuery()
                myconn.Close()

                ' The row is acknowledged only after its cloud insert succeeds, so a failed insert
                ' leaves it unsynced for a retry. If the acknowledgment itself fails, the row
                ' stays at 0 and is sent again next time.
                UpdateAcknowledgeFromCloudUpdate(rowrec("logID"))
            Next
        Catch ex As Exception
            If dbconn.State = ConnectionState.Open Then dbconn.Close()
            If myconn.State = ConnectionState.Open Then myconn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Marks one local log row as synced with the current time. Errors are swallowed, so the caller
    ''' cannot tell whether the mark was saved.
    ''' </summary>
    Private Sub UpdateAcknowledgeFromCloudUpdate(id As String)
        Try
            Dim cmd As New SQLiteCommand("UPDATE tblDeviceSyncLog SET SyncToCloud=@sync, SyncDate=@dt WHERE logID=@id", dbconn)
            cmd.Parameters.AddWithValue("sync", True)
            cmd.Parameters.AddWithValue("dt", Now)
            cmd.Parameters.AddWithValue("id", id)
            dbconn.Open()
            cmd.ExecuteNonQuery()
            dbconn.Close()
        Catch ex As Exception
            If dbconn.State = ConnectionState.Open Then dbconn.Close()
        End Try
    End Sub


    Private Sub UpdateCloudMasterDetails()
        Dim dt_dev As New DataTable
        Dim cmd As New SQLiteCommand("SELECT * FROM tblDevice WHERE Del=@del", dbconn)
        cmd.Parameters.Add("del", DbType.AnsiString)
        Dim da As New SQLiteDataAdapter(cmd)
        da.Fill(dt_dev)
        For Each rowdev As DataRow In dt_dev.Rows
            Dim dt_log_info As New DataTable
            cmd = New SQLiteCommand("SELECT TOP 1 (*) FROM tblDeviceSyncLog WHERE DeviceKey=@key AND POID=@poid ORDER By logDateTime DESC", dbconn)
            cmd.Parameters.AddWithValue("key", rowdev("DeviceKey"))
            cmd.Parameters.AddWithValue("poid", "")
            Dim dalog As New SQLiteDataAdapter(cmd)
            dalog.Fill(dt_log_info)
        Next
    End Sub

    ''' <summary>
    ''' Writes one "VERSION" ping row to the cloud log. TextData is a semicolon-separated string
    ''' followed by _deviceDetails unchanged. For version "1.2", serial "A1" and key "K", it starts
    ''' "Version:1.2;Serial:A1;DeviceKey:K;". Failures are swallowed.
    ''' </summary>
    Public Sub PushLocalExeVersion(_version As String, _accountId As String, _deviceSerial As String, _deviceKey As String, _accountName As String, _deviceDetails As String)
        Try
            Dim txt As String = ""
            txt &= "Version:" & _version & ";"
            txt &= "Serial:" & _deviceSerial & ";"
            txt &= "DeviceKey:" & _deviceKey & ";"
            txt &= _deviceDetails

            Dim cmd As New MySqlCommand("INSERT INTO tblClientPingLog (IPaddress, TextCategory, TextData, LogDateTime) VALUES (@ip,@cat,@data,@dt)", myconn)
            cmd.Parameters.AddWithValue("ip", "")
            cmd.Parameters.AddWithValue("cat", "VERSION")
            cmd.Parameters.AddWithValue("data", txt)
            cmd.Parameters.AddWithValue("dt", Date.Now)
            myconn.Open()
            cmd.ExecuteNonQuery()
            myconn.Close()
        Catch ex As Exception
            If myconn.State = ConnectionState.Open Then myconn.Close()
        End Try


    End Sub

End Class
