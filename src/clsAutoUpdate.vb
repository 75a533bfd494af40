Public Class clsAutoUpdate

    ''' <summary>
    ''' Compares the newest version released in the cloud with the running one, as the main form's
    ''' version label shows it, and tells of a newer one in the tray balloon. Nothing is downloaded.
    ''' </summary>
    Public Sub CheckUpdateFromCloud()
        Dim clsCld As New clsCloud
        Dim cloudVersion As String = clsCld.GetCloud_LatestVersion()
        If cloudVersion = "" Then Exit Sub

        Dim localVersion As String = MDIParent1.lblVersion.Text.Replace("Version:", "").Trim()
        If New Version(cloudVersion) > New Version(localVersion) Then
            With MDIParent1.NotifyIcon1
                .BalloonTipTitle = "Update available"
                .BalloonTipText = "Version " & cloudVersion & " is available. You are running version " & localVersion & "."
                .ShowBalloonTip(5000)
            End With
        End If
    End Sub

End Class
