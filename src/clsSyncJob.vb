' Runs one sync cycle in order. First it pulls settings from the cloud, then it refreshes each
' local device that has a serial number the cloud knows. Next it pings and SNMP-polls each device
' that has a DeviceID, and last it uploads the collected data. Each helper step logs and swallows
' its own errors, so a failed settings pull or one unreachable printer does not stop the later
' steps. Errors raised directly in JobStart end the cycle and are logged under SyncJobStart.
' JobStart_231002 instead sends the program version and a device summary to the cloud for each
' device that has a serial number.
Imports System.Data.SQLite
Imports System.Data
Imports MySql.Data.MySqlClient
Imports System.Windows.Forms

Public Class clsSyncJob
    Sub JobStart()
        Try
            Dim clsAcc As New clsAccount
            Dim clsCloud As New clsCloud
            Dim accountkey As String = clsAcc.DAL_GBL_GetAccountKey


            ' Settings are pulled before device data, and any failure here is logged without
            ' stopping the device sync.
            GetUpdateFromCloudServer_Setting()

            Dim dt_devices As DataTable = clsCloud.DAL_GetDeviceList_IntDB

            If dt_devices.Rows.Count > 0 Then

                For Each dr As DataRow In dt_devices.Rows
                    ' Devices without a serial number cannot be matched in the cloud, so they keep
                    ' their local values.
                    If Not IsDBNull(dr.Item("SerialNumber")) Then

                        Dim clsCloud2 = New clsCloud

                        Dim serial_number As String = dr.Item("SerialNumber")

                        Dim dt_cloud_device As DataTable = clsCloud2.GetCloud_DeviceBySerial(serial_number)

                        ' Only serials for which the cloud returns at least one row are synced;
                        ' unknown devices are left unchanged.
                        If dt_cloud_device.Rows.Count > 0 Then

                            clsCloud2.SyncDeviceFromCloud_BySerial(serial_number)

                        End If
                    End If
                Next
            End If

            ' This is read again instead of reusing dt_devices, so the polling below sees the
            ' updates applied above.
            Dim dt As DataTable = clsCloud.DAL_GetDeviceList_IntDB

            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    If Not IsDBNull(dr.Item("DeviceID")) Then
                        ' ToString turns a null DeviceKey or DeviceIP into an empty string instead
                        ' of raising.
                        GetUpdateFromDeviceList(dr.Item("DeviceKey").ToString, dr.Item("DeviceIP").ToString)
                    End If
                Next
            End If

            ' The upload runs last, so it includes the log rows that the polling above just
            ' inserted.
            UpdateSyncToCloud()


        Catch ex As Exception
            Dim msg As String = ex.Message.ToString
            clsGeneral.InsertErrorLog(msg, "SyncJobStart")
        End Try
    End Sub


    Sub JobStart_231002()
        Try
            Dim clsAcc As New clsAccount
            Dim clsCloud As New clsCloud
            Dim accountkey As String = clsAcc.DAL_GBL_GetAccountKey

            ' The version is read from the label text on the MDIParent1 form.
            Dim strVersion As String = MDIParent1.lblVersion.Text
            Dim accName As String = clsAcc.DAL_GBL_GetAccountName

            Dim dt_devices As DataTable = clsCloud.DAL_GetDeviceList_IntDB

            If dt_devices.Rows.Count > 0 Then


                For Each dr As DataRow In dt_devices.Rows
                    If Not IsDBNull(dr.Item("SerialNumber")) Then

                        Dim clsCloud2 = New clsCloud

                        Dim serial_number As String = dr.Item("SerialNumber")

                        ' For example, DeviceID 5, PrinterID 2, DeviceName "Front" and a null
                        ' DeviceIP give "DeviceID:5;PrinterID:2;DeviceName:Front;DeviceIP:".
                        Dim strData = "DeviceID:" & dr.Item("DeviceID").ToString() & ";" &
                                      "PrinterID:" & dr.Item("PrinterID").ToString() & ";" &
                                      "DeviceName:" & dr.Item("DeviceName").ToString() & ";" &
                                      "DeviceIP:" & dr.Item("DeviceIP").ToString()

                        clsCloud2.PushLocalExeVersion(strVersion,
                                                      accountkey,
                                                      serial_number,
                                                      dr.Item("DeviceKey").ToString,
                                                      accName,
                                                      strData)


                    End If
                Next


            End If

        Catch ex As Exception
            Dim msg As String = ex.Message.ToString
            ' Errors here use the same SyncJobStart tag as JobStart.
            clsGeneral.InsertErrorLog(msg, "SyncJobStart")
        End Try
    End Sub

    Private Sub GetUpdateFromCloudServer_Setting()
        Try
            Dim clsCld As New clsCloud
            clsCld.SyncSettingFromCloud()
        Catch ex As Exception
            Dim msg As String = ex.Message.ToString
            clsGeneral.InsertErrorLog(msg, "GetUpdateFromCloudServer")
        End Try
    End Sub

    Private Sub GetUpdateFromCloudServer(accountKey As String)
        Try
            Dim clsCld As New clsCloud
            clsCld.SyncDeviceFromCloud(accountKey)
        Catch ex As Exception
            Dim msg As String = ex.Message.ToString
            clsGeneral.InsertErrorLog(msg, "GetUpdateFromCloudServer")
        End Try
    End Sub

    ''' <summary>
    ''' Unlike JobStart, this tries every row with no null check or cloud lookup, so a failure on
    ''' one row ends the loop for all later rows.
    ''' </summary>
    Private Sub GetUpdateFromCloudServer_BySerial()
        Try
            Dim clsCud1 = New clsCloud
            Dim userDT As DataTable = clsCud1.DAL_GetDeviceList_IntDB
            Dim clsCud2 = New clsCloud

            For Each dr As DataRow In userDT.Rows
                clsCud2.SyncDeviceFromCloud_BySerial(dr.Item("SerialNumber"))
            Next
        Catch ex As Exception
            Dim msg As String = ex.Message.ToString
            clsGeneral.InsertErrorLog(msg, "GetUpdateFromCloudServer")
        End Try
    End Sub

    ''' <summary>
    ''' A ping with a 3000 ms timeout must succeed before any SNMP request, so unreachable printers
    ''' add one log row and no OID requests. An empty device key is only checked after the ping has
    ''' been sent.
    ''' </summary>
    Private Sub GetUpdateFromDeviceList(devKey As String, hostip As String)
        Try

            Dim ping = New System.Net.NetworkInformation.Ping()
            Dim reply As System.Net.NetworkInformation.PingReply = ping.Send(hostip, 3000)
            ping.Dispose()

            If reply.Status <> Net.NetworkInformation.IPStatus.Success Then
                Throw New Exception("Error in Ping IP:" & hostip & ";" & reply.Status.ToString)
            End If

            Dim clsSNMP As New clsPrinterSNMP
            If devKey = "" Then
                Exit Sub
            End If

            ' GetPrinterInfo logs its own errors, so this Catch mainly records ping failures.
            clsSNMP.GetPrinterInfo(hostip, devKey)

        Catch ex As Exception
            Dim msg As String = ex.Message.ToString
            clsGeneral.InsertErrorLog(msg, "SNMP.GetPrinterInfo")
        End Try

    End Sub

    ''' <summary>
    ''' Upload failures are logged under UpdateSyncToCloud and are not passed to JobStart.
    ''' </summary>
    Private Sub UpdateSyncToCloud()
        Try
            Dim clsCld2 As New clsCloud
            clsCld2.SyncDataToCloud()

        Catch ex As Exception
            Dim msg As String = ex.Message.ToString
            clsGeneral.InsertErrorLog(msg, "UpdateSyncToCloud")
        End Try

    End Sub


End Class
