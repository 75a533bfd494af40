Imports Xunit

Public Class StartTests

    <Fact>
    Sub Start_SyncsAndShowsDevicesOverview_CloseHidesToTray_DoubleClickShowsAgain()
        ResetDatabases()
        AddDevices("SN-1001")
        ' This is the default form instance, so test code and the program reach the same
        ' MDIParent1. Disposing it in Finally makes the next default access create a new one.
        Dim main As MDIParent1 = Global.QuavoDor.My.MyProject.Forms.MDIParent1
        Try
            ' Show runs the start-up path: the sync, the version ping, the tray icon and the
            ' devices overview as an MDI child.
            main.Show()

            Dim devices As FrmDevices = Global.QuavoDor.My.MyProject.Forms.FrmDevices
            Assert.Same(main, devices.MdiParent)
            Assert.Equal("Front Office", devices.dgvDevice.Rows(0).Cells("DeviceName").Value)
            Assert.Equal("Acme ColorLaser 400", devices.dgvDevice.Rows(0).Cells("ModelName").Value)
            Assert.True(main.NotifyIcon1.Visible)
            Assert.NotEmpty(LocalQuery("SELECT * FROM tblDeviceSyncLog WHERE SyncToCloud=@p0", True).Rows)
            Assert.NotEmpty(CloudQuery("SELECT * FROM tblClientPingLog WHERE TextCategory=@p0", "VERSION").Rows)

            ' Closing only hides the window and the tray icon stays. Double-clicking the icon,
            ' called here by reflection with a null sender, shows the window again.
            main.btnClose.PerformClick()
            Assert.False(main.Visible)
            RaiseHandler(main, "NotifyIcon1_MouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
            Assert.True(main.Visible)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Sub TimerTick_TellsOfUpdate_ThenPingsAndSyncs()
        ResetDatabases()
        AddDevices("SN-1001", "SN-1002")
        Dim main As MDIParent1 = Global.QuavoDor.My.MyProject.Forms.MDIParent1
        Try
            ' The form is never shown; the tick alone must give the balloon, the pings and the
            ' sync.
            RaiseHandler(main, "Timer1_Tick", EventArgs.Empty)

            ' The cloud's 2.0.2.240110 is newer than the label's 2.0.1.231215, so the balloon
            ' names it.
            Assert.Contains("2.0.2.240110", main.NotifyIcon1.BalloonTipText)
            ' Two devices give two VERSION rows and 12 readings, six per device.
            Assert.Equal(2, CloudQuery("SELECT * FROM tblClientPingLog WHERE TextCategory=@p0", "VERSION").Rows.Count)
            Assert.Equal(12, CloudQuery("SELECT * FROM tblDeviceDetailsLog").Rows.Count)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Sub UpdateCheck_IsSilentWhenCloudVersionIsNotNewer()
        ResetDatabases()
        ' With 2.0.2.240110 marked deleted, the cloud's newest version is not newer than the
        ' running one, so no balloon text is set.
        CloudQuery("UPDATE tblAppVersion SET Del=@p0 WHERE Version=@p1", True, "2.0.2.240110")
        Dim main As MDIParent1 = Global.QuavoDor.My.MyProject.Forms.MDIParent1
        Try
            Dim upd As New clsAutoUpdate
            upd.CheckUpdateFromCloud()

            Assert.Equal("", main.NotifyIcon1.BalloonTipText)
        Finally
            main.Dispose()
        End Try
    End Sub

End Class
