''' <summary>
''' Loads device keys from a SQLite table into ListBox1, and those list entries drive all later
''' work. ShowForm must run first, since it sets dbconn and fills the list. On a Button1 click, each
''' key is resolved to a host IP, its printer is queried over SNMP, and then data is pushed to the
''' cloud. GetUpdateFromCloudServer pulls cloud settings and then syncs each listed device.
''' </summary>
Public Class Form1
    Private Retrieved_Printer_Info As String = ""
    Private Server_Data_Failed As Boolean = False
    Private dbconn As New SQLite.SQLiteConnection

    Public Sub ShowForm(conn As SQLite.SQLiteConnection)
        dbconn = conn
        Me.Show()

        Dim dtDeviceList As DataTable = CType(GetDeviceList_IntDB(), DataTable)
        ListBox1.Items.Clear()
        For i = 0 To dtDeviceList.Rows.Count - 1
            ' Column 0 is DeviceKey; the list text is later used as the device key for cloud sync.
            ListBox1.Items.Add(dtDeviceList.Rows(i).Item(0).ToString)
        Next

    End Sub

    Private Function GetDeviceList_IntDB()
        Dim dt As DataTable
        ' Assuming you already have an open connection to the database.
        Dim DataCMD As New SQLite.SQLiteCommand("SELECT DeviceKey FROM tblDevice WHERE Del=0", dbconn)
        Dim DataDA As New SQLite.SQLiteDataAdapter(DataCMD)
        dt = New DataTable
        DataDA.Fill(dt)
        Return dt
    End Function

    Private Sub GetUpdateFromCloudServer()
        'get settings from cloud
        Try
            Dim cloud As New clsCloud
            cloud.SyncSettingFromCloud()

            Dim alllistcount = ListBox1.Items.Count
            Dim i = 0
            For i = 0 To alllistcount - 1
                Dim DeviceKey = ListBox1.Items(i).ToString
                ' The cloud settings sync runs once before this loop, and devices are then synced
                ' in list order.
                cloud.SyncDeviceFromCloud(DeviceKey)
            Next

        Catch ex As Exception
            MsgBox("[GetUpdateFromCloudServer] Error:" + ex.Message.ToString)
        End Try

    End Sub

    'PRINTER 
    Private Sub GetUpdateFromDeviceList()
        Dim alllistcount = ListBox1.Items.Count
        Dim i = 0
        Dim clsoid As New clsPrinterOID

        Dim clsSnmp As New clsPrinterSNMP

        ' With an empty list this loop does not run, so no printer is queried.
        For i = 0 To alllistcount - 1
            Dim DeviceKey = ListBox1.Items(i).ToString
            Dim hostIP As String = CStr(clsoid.GetHostIP_ByDeviceKey(DeviceKey))

            'get value from printer oid
            clsSnmp.GetPrinterInfo(hostIP, DeviceKey)
        Next

    End Sub

    Private Sub UpdateSyncToCloud()
        'set settings to cloud
        Try
            Dim cloud As New clsCloud
            cloud.SyncDataToCloud()
        Catch ex As Exception
            MsgBox("[UpdateSyncToCloud] Error: " + ex.Message.ToString)
        End Try

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ' This runs before the upload, so an exception here skips UpdateSyncToCloud.
            ' UpdateSyncToCloud catches its own errors, so the message below comes only from the
            ' device loop.
            GetUpdateFromDeviceList()
            UpdateSyncToCloud()

        Catch ex As Exception
            MsgBox(ex.Message.ToString)
        End Try

    End Sub

End Class
