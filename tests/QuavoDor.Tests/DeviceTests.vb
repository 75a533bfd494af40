Imports Xunit

Public Class DeviceTests

    <Fact>
    Sub DevicesOverview_ListsEachLocalDeviceWithItsModel()
        ResetDatabases()
        Dim clsCld As New clsCloud
        ' Settings are synced first so the printer models behind the ModelName column are in
        ' pms.db.
        clsCld.SyncSettingFromCloud()
        AddDevices("SN-1001", "SN-1002")
        Dim frm As New FrmDevices
        Try
            frm.ShowForm(clsGeneral.EstablishConnection_SQLite())

            ' There is one line per device, in the order they were added, with the cells joined by
            ' "|" through GridLines.
            Assert.Equal({"Front Office|Acme ColorLaser 400|SN-1001|127.0.0.1", "Back Office|Acme OfficeJet 250|SN-1002|127.0.0.2"},
                         GridLines(frm.dgvDevice, "DeviceName", "ModelName", "SerialNumber", "IPAddress"))
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Sub AddDevice_KnownSerial_AddsTheCloudsDeviceAndClosesWithOK()
        ResetDatabases()
        Dim frm As New FrmAddDevice
        AddHandler frm.Shown, Sub()
                                  frm.txtDeviceKey.Text = "SN-1002"
                                  frm.btnOK.PerformClick()
                              End Sub
        ' ShowForm shows the dialog modally, so the serial is typed and OK clicked from the Shown
        ' handler.
        frm.ShowForm(1, "TEST", clsGeneral.PageAction.Add, clsGeneral.EstablishConnection_SQLite())

        Assert.Equal(DialogResult.OK, frm.DialogResult)
        ' The new row takes its key, name, printer and address from the cloud record found for
        ' SN-1002.
        Assert.Equal({"DK-0002|Back Office|2|127.0.0.2|SN-1002"},
                     Lines(LocalQuery("SELECT DeviceKey, DeviceName, PrinterID, DeviceIP, SerialNumber FROM tblDevice")))
    End Sub

    <Fact>
    Sub AddDevice_CloudHasNoDeviceForUnknownOrInactiveSerial()
        ResetDatabases()
        ' Status 1 makes SN-1002 the inactive serial this test needs.
        CloudQuery("UPDATE tblDeviceMaster SET Status=@p0 WHERE SerialNumber=@p1", 1, "SN-1002")
        Dim clsCld As New clsCloud

        Assert.Empty(clsCld.GetCloud_DeviceBySerial("SN-9999").Rows)
        Assert.Empty(clsCld.GetCloud_DeviceBySerial("SN-1002").Rows)
        ' AddDevices must add nothing for serials the cloud returns no row for.
        AddDevices("SN-9999", "SN-1002")
        Assert.Empty(LocalQuery("SELECT * FROM tblDevice").Rows)
    End Sub

End Class
