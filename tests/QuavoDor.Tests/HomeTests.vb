Imports Xunit

Public Class HomeTests

    Private Shared ReadOnly Columns As String() = {"DeviceName", "BlackInk", "CyanInk", "YellowInk", "MagentaInk", "Status", "Details"}

    <Fact>
    Sub Home_SyncsThenShowsEachDevicesTonerStatusAndMessage()
        ResetDatabases()
        AddDevices("SN-1001", "SN-1002")
        Dim frm As New FrmHome
        Try
            frm.ShowForm(clsGeneral.EstablishConnection_SQLite())

            ' The status reading is shown as text: value 2 for Front Office shows as Running and
            ' value 3 for Back Office as Warning, matching the values the sync job test stores.
            Assert.Equal({"Front Office|80|65|35|50|Running|Ready", "Back Office|20|90|10|75|Warning|Toner Low"}, GridLines(frm.dgvDevice, Columns))
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Sub Home_ShowsTheNewestReading_AndIdleForStatusOne()
        ResetDatabases()
        AddDevices("SN-1001")
        ' A status reading of 1 dated a day ahead must win over the one the sync writes now. The
        ' grid should then show Idle, while the other columns keep the synced values.
        LocalQuery("INSERT INTO tblDeviceSyncLog (logDateTime, DeviceKey, POID, Value, SyncToCloud) VALUES (@p0, @p1, @p2, @p3, @p4)",
                   Now.AddDays(1), "DK-0001", 5, "1", True)
        Dim frm As New FrmHome
        Try
            frm.ShowForm(clsGeneral.EstablishConnection_SQLite())

            Assert.Equal({"Front Office|80|65|35|50|Idle|Ready"}, GridLines(frm.dgvDevice, Columns))
        Finally
            frm.Dispose()
        End Try
    End Sub

End Class
