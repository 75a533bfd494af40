' Main MDI window: on load it opens a shared SQLite connection, reads account values, runs the
' sync jobs once, starts a repeating timer, shows the devices child and then hides itself to the
' notification area. Navigation buttons swap the single child form that fills the window through
' Panel_Check, which keeps the current child's name in curPanel and disposes the previous default
' instance before a different one is shown. Each child receives the shared connection through
' ShowForm. The close button and minimizing only hide the window, so the timer keeps running until
' the process ends.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Data.SQLite

Public Class MDIParent1
    ''' <summary>
    ''' Numbers the titles of windows made by ShowNewForm: the first becomes "Window 1", the next
    ''' "Window 2".
    ''' </summary>
    Private m_ChildFormNumber As Integer
    Private curPanel As String
    ''' <summary>
    ''' Assigned once in the Load handler and passed to every child through ShowForm.
    ''' </summary>
    Public Shared objconn As SQLiteConnection

    Public Gbl_AccountName As String
    Public Gbl_AccountKey As String
    Public Gbl_AccountStatus As String
    Private Sub ShowNewForm(ByVal sender As Object, ByVal e As EventArgs)
        ' Create a new instance Of the form And make it an MDI child Of this form.
        Dim ChildForm As New System.Windows.Forms.Form
        ChildForm.MdiParent = Me
        m_ChildFormNumber += 1
        ChildForm.Text = "Window " & m_ChildFormNumber
        ChildForm.Show()
    End Sub

    Private Sub MDIParent1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' An exception at any step skips the remaining steps and only shows its message, so the
        ' timer may never start and the window stays visible.
        Try
            curPanel = Nothing
            BuiltChild()
            objconn = clsGeneral.EstablishConnection_SQLite
            Dim obj As New clsAccount
            '1.  initialization

            Gbl_AccountKey = obj.DAL_GBL_GetAccountKey
            Gbl_AccountName = obj.DAL_GBL_GetAccountName
            Gbl_AccountStatus = obj.DAL_GBL_GetAccountStatus

            Dim jb As New clsSyncJob
            jb.JobStart_231002()
            jb.JobStart()

            Timer1.Interval = (1000 * 60) * 60
            ' This value replaces the one set just above: 1000 * 60 * 5 = 300000 ms, so a tick
            ' comes every five minutes.
            Timer1.Interval = (1000 * 60) * 5
            'Run Timer
            Timer1.Start()
            Panel_Check("FrmDevices")
            With FrmDevices
                .WindowState = FormWindowState.Normal
                .StartPosition = FormStartPosition.CenterParent
                .Left = 100
                .Top = Int(Me.Height) - 80
                .AutoSize = False
                .Dock = DockStyle.Fill
                .ShowForm(objconn)
            End With
            MinizeToNotify()
            Me.Hide()
        Catch ex As Exception
            MsgBox(ex.Message.ToString)
        End Try
    End Sub

    Private Sub BuiltChild()
        Form1.MdiParent = Me
        FrmDevices.MdiParent = Me
        FrmAccount.MdiParent = Me
        FrmHome.MdiParent = Me
    End Sub

    ''' <summary>
    ''' Returns True only when fname is already the current panel. Otherwise it disposes the
    ''' previous child, records fname and returns False, telling the caller to set up and show the
    ''' form.
    ''' </summary>
    Private Function Panel_Check(ByRef fname As String)
        Try
            If curPanel IsNot Nothing And curPanel = fname Then
                BuiltChild()
                Return True
            Else
                If curPanel IsNot Nothing Then
                    Select Case curPanel
                        Case "Form1"
                            ' Reading a disposed default form instance again gives a new instance,
                            ' so the new one is re-parented to this window here.
                            Form1.Dispose()
                            Form1.MdiParent = Me
                        Case "FrmDevices"
                            FrmDevices.Dispose()
                            FrmDevices.MdiParent = Me
                        Case "FrmAccount"
                            FrmAccount.Dispose()
                            FrmAccount.MdiParent = Me
                        Case "FrmHome"
                            FrmHome.Dispose()
                            FrmHome.MdiParent = Me

                    End Select
                End If
                curPanel = fname
            End If
        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function

    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        ' A click on the panel already showing does nothing.
        If Not Panel_Check("FrmHome") Then
            With FrmHome
                .WindowState = FormWindowState.Normal
                .StartPosition = FormStartPosition.CenterParent
                .Left = 100
                .Top = Int(Me.Height) - 50
                .AutoSize = False
                .Dock = DockStyle.Fill

                .ShowForm(objconn)
            End With
        End If
    End Sub

    Private Sub btnDevice_Click(sender As Object, e As EventArgs) Handles btnDevice.Click
        ' The result is ignored, so the devices form is set up and shown again even when it is
        ' already current.
        Panel_Check("FrmDevices")
        With FrmDevices
            .WindowState = FormWindowState.Normal
            .StartPosition = FormStartPosition.CenterParent
            .Left = 100
            .Top = Int(Me.Height) - 50
            .AutoSize = False
            .Dock = DockStyle.Fill
            .ShowForm(objconn)
        End With
    End Sub

    Private Sub btnSetting_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub btnAccount_Click(sender As Object, e As EventArgs) Handles btnAccount.Click
        If Not Panel_Check("FrmAccount") Then
            With FrmAccount
                .WindowState = FormWindowState.Normal
                .StartPosition = FormStartPosition.CenterParent
                .Left = 100
                .Top = Int(Me.Height) - 50
                .AutoSize = False
                .Dock = DockStyle.Fill

                .ShowForm(objconn)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Errors are swallowed so a failed tick doesn't stop the timer. If the update check throws,
    ''' both sync jobs are skipped until the next tick.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Try
            Dim upd As New clsAutoUpdate
            upd.CheckUpdateFromCloud()
            Dim jb As New clsSyncJob
            jb.JobStart_231002()
            jb.JobStart()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MDIParent1_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Minimizing moves the app to the tray by hiding its taskbar button and showing the icon.
        If Me.WindowState = FormWindowState.Minimized Then
            MinizeToNotify()
        End If
    End Sub

    ''' <summary>
    ''' Undoes MinizeToNotify: it restores the taskbar button and the window and hides the icon
    ''' again.
    ''' </summary>
    Private Sub NotifyIcon1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        ShowInTaskbar = True
        Me.WindowState = FormWindowState.Normal
        NotifyIcon1.Visible = False
        Me.Show()
    End Sub

    Private Sub MinizeToNotify()
        NotifyIcon1.Visible = True
        NotifyIcon1.Icon = SystemIcons.Application
        NotifyIcon1.Text = "Soldera Meter"
        NotifyIcon1.BalloonTipIcon = ToolTipIcon.None
        NotifyIcon1.BalloonTipTitle = "Soldera Meter Reader"
        NotifyIcon1.BalloonTipText = "Soldera Meter Reader"
        NotifyIcon1.ShowBalloonTip(1000)
        ShowInTaskbar = False
    End Sub

    ''' <summary>
    ''' Hides to the tray instead of closing, so the connection and timer stay alive.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        MinizeToNotify()
        Me.Hide()
    End Sub
End Class
