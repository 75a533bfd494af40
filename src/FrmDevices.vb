' Lists devices in a grid. ShowForm stores the shared SQLite connection, fills the grid through
' LoadGridView2 and then shows the form. The add-device button opens FrmAddDevice with that same
' connection and reloads the grid when that form's DialogResult is OK. LoadGridView builds a
' different grid layout straight from SQLite, adding per-colour toner values and an edit link.
' Load errors close the shared connection if it is open and show a message box.
Imports System.Data.SQLite
Public Class FrmDevices
#Region "VARIABLES"
    Private paction As clsGeneral.PageAction
    ''' <summary>
    ''' Set only by ShowForm. The load error handlers read and close it, and the add-device dialog
    ''' receives it.
    ''' </summary>
    Private dbconn As SQLiteConnection
#End Region

#Region "METHODS"

    ''' <summary>
    ''' The connection is stored before loading, so the loader's error handler and the add-device
    ''' button both have it.
    ''' </summary>
    Public Sub ShowForm(ByVal conn As SQLiteConnection)
        dbconn = conn
        LoadGridView2()
        Me.Show()
    End Sub

    ''' <summary>
    ''' Returns undeleted devices with four toner columns. Each toner column is a scalar subquery
    ''' that takes Value from the device's sync-log rows joined to printer OID rows of that colour's
    ''' category. It yields NULL when no such row exists.
    ''' </summary>
    Private Sub LoadGridView()
        Try
            Dim curRow As Integer = 0
            Dim cmd As SQLiteCommand = New SQLiteCommand("SELECT *,(SELECT Value FROM tblDeviceSyncLog AS DSL LEFT JOIN tblPrinterOID AS P ON P.POID=DSL.POID WHERE DSL.DeviceKey=D.DeviceKey AND P.Category=@BlackToner and P.Del=@del) AS TonerBlack, (SELECT Value FROM tblDeviceSyncLog AS DSL LEFT JOIN tblPrinterOID AS P ON P.POID=DSL.POID WHERE DSL.DeviceKey=D.DeviceKey AND P.Category=@CyanToner and P.Del=@del) AS TonerCyan, (SELECT Value FROM tblDeviceSyncLog AS DSL LEFT JOIN tblPrinterOID AS P ON P.POID=DSL.POID WHERE DSL.DeviceKey=D.DeviceKey AND P.Category=@YellowToner and P.Del=@del) AS TonerYellow, (SELECT Value FROM tblDeviceSyncLog AS DSL LEFT JOIN tblPrinterOID AS P ON P.POID=DSL.POID WHERE DSL.DeviceKey=D.DeviceKey AND P.Category=@MagentaToner and P.Del=@del) AS TonerMagenta FROM tblDevice AS D WHERE Del=@del", dbconn)
            cmd.Parameters.AddWithValue("BlackToner", "TonerBlack")
            cmd.Parameters.AddWithValue("CyanToner", "TonerCyan")
            cmd.Parameters.AddWithValue("YellowToner", "TonerYellow")
            cmd.Parameters.AddWithValue("MagentaToner", "TonerMagenta")
            cmd.Parameters.AddWithValue("@del", False)
            Dim da As SQLiteDataAdapter = New SQLiteDataAdapter(cmd)
            Dim ds As DataSet = New DataSet
            da.Fill(ds)
            ' An empty result leaves the grid unchanged with no message.
            If ds.Tables.Count > 0 Then
                If ds.Tables(0).Rows.Count > 0 Then
                    For Each dr As DataRow In ds.Tables(0).Rows
                        dgvDevice.Rows.Add()
                        dgvDevice.Rows(curRow).Cells("DeviceName").Value = dr.Item("DeviceName")
                        dgvDevice.Rows(curRow).Cells("IPAddress").Value = dr.Item("DeviceIP")
                        dgvDevice.Rows(curRow).Cells("Status").Value = dr.Item("DeviceStatus")
                        dgvDevice.Rows(curRow).Cells("LastUpdatedDate").Value = dr.Item("LastUpdatedDate")

                        dgvDevice.Rows(curRow).Cells("TonerBlack").Value = dr.Item("TonerBlack")
                        dgvDevice.Rows(curRow).Cells("TonerCyan").Value = dr.Item("TonerCyan")
                        dgvDevice.Rows(curRow).Cells("TonerYellow").Value = dr.Item("TonerYellow")
                        dgvDevice.Rows(curRow).Cells("TonerMagenta").Value = dr.Item("TonerMagenta")

                        ' The edit-link cell carries the DeviceID rather than display text.
                        dgvDevice.Rows(curRow).Cells("linkEdit").Value = dr.Item("DeviceID")
                        curRow += 1
                    Next
                End If
            End If
        Catch ex As Exception
            ' Any failure closes the shared connection if it is open, then reports only the
            ' exception message.
            If dbconn.State = ConnectionState.Open Then
                dbconn.Close()
            End If
            MsgBox("ERROR: " & ex.Message.ToString)
        End Try
    End Sub

    Private Sub LoadGridView2()
        Try

            Dim curRow As Integer = 0
            ' Clearing first keeps curRow, which starts at 0, equal to the index of the row that
            ' Rows.Add just appended.
            dgvDevice.Rows.Clear()

            Dim ds As New DataSet
            Dim _cloud As New clsCloud
            ' The returned table becomes the only table in the DataSet, so Tables(0) is that
            ' device list.
            ds.Tables.Add(_cloud.DAL_GetDeviceList_IntDB())
            If ds.Tables.Count > 0 Then
                If ds.Tables(0).Rows.Count > 0 Then
                    For Each dr As DataRow In ds.Tables(0).Rows
                        dgvDevice.Rows.Add()
                        dgvDevice.Rows(curRow).Cells("DeviceName").Value = dr.Item("DeviceName")
                        dgvDevice.Rows(curRow).Cells("IPAddress").Value = dr.Item("DeviceIP")
                        dgvDevice.Rows(curRow).Cells("Status").Value = dr.Item("DeviceStatus")
                        dgvDevice.Rows(curRow).Cells("LastUpdatedDate").Value = dr.Item("LastUpdatedDate")
                        dgvDevice.Rows(curRow).Cells("SerialNumber").Value = dr.Item("SerialNumber")
                        ' The model cell joins the brand and model with one space, e.g. Brand "B"
                        ' and Model "M100" give "B M100".
                        dgvDevice.Rows(curRow).Cells("ModelName").Value = dr.Item("Brand") + " " + dr.Item("Model")
                        curRow += 1
                    Next
                End If
            End If
        Catch ex As Exception
            If dbconn.State = ConnectionState.Open Then
                dbconn.Close()
            End If
            MsgBox("ERROR: " & ex.Message.ToString)
        End Try
    End Sub
#End Region

#Region "EVENTS"
    Private Sub btnAddDevice_Click(sender As Object, e As EventArgs) Handles btnAddDevice.Click
        Dim ofrm As New FrmAddDevice
        ' The grid is refreshed only when the dialog ends with OK. Any other result leaves the
        ' current rows as they are.
        ofrm.ShowForm(1, "TEST", clsGeneral.PageAction.Add, dbconn)
        If ofrm.DialogResult = DialogResult.OK Then
            LoadGridView2()
        End If
    End Sub


#End Region

End Class
