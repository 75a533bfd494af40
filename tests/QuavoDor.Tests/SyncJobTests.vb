Imports Xunit

Public Class SyncJobTests

    ''' <summary>
    ''' Rows are compared in key order, so the local tables must match the cloud in both content and
    ''' order.
    ''' </summary>
    Private Shared Sub AssertLocalSettingsMatchCloud()
        For Each sql As String In {"SELECT PrinterID, Brand, Model, Series FROM tblPrinterMaster ORDER BY PrinterID",
                                   "SELECT POIDCatID, CategoryName FROM tblPrinterOIDCategory ORDER BY POIDCatID",
                                   "SELECT POID, OID, PrinterID, Category, Description FROM tblPrinterOID ORDER BY POID"}
            Assert.Equal(Lines(CloudQuery(sql)), Lines(LocalQuery(sql)))
        Next
    End Sub

    <Fact>
    Sub SettingsSync_FillsFreshDatabase_ThenTakesCloudChanges()
        ResetDatabases()
        Dim job As New clsSyncJob
        ' On a fresh pms.db the job copies every setting from the cloud, including all 12 printer
        ' OIDs.
        job.JobStart()

        Assert.Equal(12, LocalQuery("SELECT * FROM tblPrinterOID").Rows.Count)
        AssertLocalSettingsMatchCloud()

        ' A second run updates the rows it already has.
        CloudQuery("UPDATE tblPrinterMaster SET Model=@p0 WHERE PrinterID=@p1", "ColorLaser 410", 1)
        CloudQuery("UPDATE tblPrinterOIDCategory SET CategoryName=@p0 WHERE POIDCatID=@p1", "TonerKey", 1)
        CloudQuery("UPDATE tblPrinterOID SET OID=@p0 WHERE POID=@p1", "1.3.6.1.2.1.43.11.1.1.9.1.9", 1)
        ' The second run must update existing rows; skipping them or adding duplicates would fail
        ' the comparison below.
        job.JobStart()

        Assert.Equal("ColorLaser 410", LocalQuery("SELECT Model FROM tblPrinterMaster WHERE PrinterID=@p0", 1).Rows(0)(0))
        AssertLocalSettingsMatchCloud()
    End Sub

    <Fact>
    Sub SyncJob_ReadsEachPrinter_StoresReadings_PushesThemToCloud_MarksThemSent()
        ResetDatabases()
        AddDevices("SN-1001", "SN-1002")
        Dim job As New clsSyncJob
        job.JobStart()

        ' Each device gives six readings, POIDs 1 to 6 for DK-0001 and 7 to 12 for DK-0002, where
        ' POIDs 5 and 11 carry the status and 6 and 12 the message.
        Dim expected As String() = {
            "DK-0001|1|80", "DK-0001|2|65", "DK-0001|3|35", "DK-0001|4|50", "DK-0001|5|2", "DK-0001|6|Ready",
            "DK-0002|7|20", "DK-0002|8|90", "DK-0002|9|10", "DK-0002|10|75", "DK-0002|11|3", "DK-0002|12|Toner Low"}
        Assert.Equal(expected, Lines(LocalQuery("SELECT DeviceKey, POID, Value FROM tblDeviceSyncLog ORDER BY logID")))
        ' After the push every stored reading is flagged as sent.
        Assert.Empty(LocalQuery("SELECT * FROM tblDeviceSyncLog WHERE SyncToCloud=@p0", False).Rows)
        ' The cloud log gets the same rows in the same order.
        Assert.Equal(expected, Lines(CloudQuery("SELECT DeviceKey, POID, Value FROM tblDeviceDetailsLog ORDER BY LogID")))

        ' Rows already sent are not sent again.
        job.JobStart()
        ' The second run reads again and pushes only its 12 new readings, giving 12 + 12 = 24.
        ' Resending the first batch would give 36.
        Assert.Equal(24, CloudQuery("SELECT * FROM tblDeviceDetailsLog").Rows.Count)
    End Sub

    <Fact>
    Sub SyncJob_RefreshesDeviceFromCloud_AndStoresNothingForPrinterThatDoesNotAnswer()
        ResetDatabases()
        ' A local device without an IP address or serial number comes first and is skipped.
        LocalQuery("INSERT INTO tblDevice (DeviceKey, DeviceName) VALUES (@p0, @p1)", "DK-0009", "No Address")
        AddDevices("SN-1001", "SN-1002")
        CloudQuery("UPDATE tblDeviceMaster SET IPAddress=@p0 WHERE SerialNumber=@p1", "127.0.0.3", "SN-1002")
        Dim job As New clsSyncJob
        job.JobStart()

        Assert.Equal("127.0.0.3", LocalQuery("SELECT DeviceIP FROM tblDevice WHERE DeviceKey=@p0", "DK-0002").Rows(0)(0))
        Assert.Empty(LocalQuery("SELECT * FROM tblDeviceSyncLog WHERE DeviceKey=@p0", "DK-0002").Rows)
        ' The silent printer stores nothing, yet DK-0001 still gets its six readings, and only
        ' those reach the cloud.
        Assert.Equal(6, LocalQuery("SELECT * FROM tblDeviceSyncLog WHERE DeviceKey=@p0", "DK-0001").Rows.Count)
        Assert.Equal(6, CloudQuery("SELECT * FROM tblDeviceDetailsLog").Rows.Count)
    End Sub

    <Fact>
    Sub DashboardButton_ReadsEachListedPrinter_AndPushesTheReadings()
        ResetDatabases()
        AddDevices("SN-1001", "SN-1002")
        Dim cloud As New clsCloud
        cloud.SyncSettingFromCloud()
        Dim frm As New Form1
        Try
            frm.ShowForm(clsGeneral.EstablishConnection_SQLite())
            ' The button reads every device listed on the form and pushes six readings for each.
            frm.Button1.PerformClick()

            Assert.Equal({"DK-0001|6", "DK-0002|6"}, Lines(CloudQuery("SELECT DeviceKey, COUNT(*) FROM tblDeviceDetailsLog GROUP BY DeviceKey ORDER BY DeviceKey")))
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Sub VersionPing_WritesOneVersionRowPerDevice()
        ResetDatabases()
        ' A local device without a device key comes first and still gets its row.
        LocalQuery("INSERT INTO tblDevice (SerialNumber, DeviceName) VALUES (@p0, @p1)", "SN-0009", "No Key")
        AddDevices("SN-1001", "SN-1002")
        ' Started from another working folder, as from a shortcut, it still uses the pms.db beside it.
        Environment.CurrentDirectory = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "quavodor-elsewhere")).FullName
        Try
            Dim job As New clsSyncJob
            ' One VERSION row is expected per local device, in tblDevice order, with an empty
            ' DeviceKey for the device that has none.
            job.JobStart_231002()

            Dim rows As List(Of String) = Lines(CloudQuery("SELECT TextData FROM tblClientPingLog WHERE TextCategory=@p0 ORDER BY LogID", "VERSION"))
            Assert.Equal(3, rows.Count)
            ' TextData starts with its own "Version:" prefix followed by the label text "Version:
            ' 2.0.1.231215", so the prefix appears twice.
            Assert.StartsWith("Version:Version: 2.0.1.231215;Serial:SN-0009;DeviceKey:;", rows(0))
            Assert.StartsWith("Version:Version: 2.0.1.231215;Serial:SN-1001;DeviceKey:DK-0001;", rows(1))
            Assert.StartsWith("Version:Version: 2.0.1.231215;Serial:SN-1002;DeviceKey:DK-0002;", rows(2))
        Finally
            ' The default MDIParent1 is disposed so that the next test gets a new one.
            Global.QuavoDor.My.MyProject.Forms.MDIParent1.Dispose()
        End Try
    End Sub

End Class
