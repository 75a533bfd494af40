Imports Xunit

Public Class HomeTests

    Private Shared Function GridLines(frm As FrmHome) As List(Of String)
        Dim shown As New List(Of String)
        For Each row As DataGridViewRow In frm.dgvDevice.Rows
            If Not row.IsNewRow Then
                shown.Add(String.Join("|", row.Cells("DeviceName").Value, row.Cells("BlackInk").Value, row.Cells("CyanInk").Value,
                                      row.Cells("YellowInk").Value, row.Cells("MagentaInk").Value, row.Cells("Status").Value,
                                      row.Cells("Details").Value))
            End If
        Next
        Return shown
    End Function

    <Fact>
    Sub Home_SyncsThenShowsEachDevicesTonerStatusAndMessage()
        ResetDatabases()
        AddDevices("SN-1001", "SN-1002")
        Dim frm As New FrmHome
        Try
            frm.ShowForm(clsGeneral.EstablishConnection_SQLite())

            Assert.Equal({"Front Office|80|65|35|50|Running|Ready", "Back Office|20|90|10|75|Warning|Toner Low"}, GridLines(frm))
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Sub Home_ShowsTheNewestReading_AndIdleForStatusOne()
        ResetDatabases()
        AddDevices("SN-1001")
        LocalQuery("INSERT INTO tblDeviceSyncLog (logDateTime, DeviceKey, POID, Value, SyncToCloud) VALUES (@p0, @p1, @p2, @p3, @p4)",
                   Now.AddDays(1), "DK-0001", 5, "1", True)
        Dim frm As New FrmHome
        Try
            frm.ShowForm(clsGeneral.EstablishConnection_SQLite())

            Assert.Equal({"Front Office|80|65|35|50|Idle|Ready"}, GridLines(frm))
        Finally
            frm.Dispose()
        End Try
    End Sub

End Class
