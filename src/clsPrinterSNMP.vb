' Polls one printer over SNMP version 1 with the community "public". For each OID row configured
' for the device's printer, it requests that single OID and adds a text line to a local result
' string. Each returned value is stored through clsPrinterOID. Any exception, including an empty
' IP or an invalid SNMP target, stops the remaining OIDs and is written to the error log instead
' of reaching the caller.
Imports System.Data.SQLite
Imports System.Data
Imports MySql.Data.MySqlClient
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports SnmpSharpNet


Public Class clsPrinterSNMP
    Public Sub GetPrinterInfo(ip As String, devKey As String)

        Dim str_result As String = ""
        Dim total_oid As Integer = 0
        Dim get_oid = 0

        Try
            Dim tmp_hostname As String = ""
            Dim tmp_community As String = ""
            tmp_hostname = ip
            If tmp_hostname.Length > 0 Then
                tmp_community = "public"

                Dim ssnmp As SimpleSnmp = New SimpleSnmp(tmp_hostname, tmp_community)

                If Not ssnmp.Valid Then
                    Throw New Exception("[Get_Printer_Info] snmp not valid,Invalid hostname/community")
                End If

                Dim clsPrinterOID As New clsPrinterOID
                Dim tmp_dt As DataTable
                tmp_dt = clsPrinterOID.GetPrinterOID(devKey)
                If tmp_dt.Rows.Count > 0 Then

                    total_oid = tmp_dt.Rows.Count + 1


                    For Each dr As DataRow In tmp_dt.Rows
                        get_oid += 1

                        ' Rows with a null OID send no request.
                        If IsDBNull(dr.Item("OID")) Then
                        Else
                            ' A one-element array means each Get request carries exactly one OID.
                            Dim objectID = New String() {dr.Item("OID")}
                            Dim oids As Dictionary(Of Oid, AsnType) = ssnmp.Get(SnmpVersion.Ver1, objectID)


                            str_result = PrinterData_Aligned(str_result, oids, dr.Item("Description"))


                            ' A Nothing result is treated as no answer, and nothing is stored for
                            ' it.
                            If Not oids Is Nothing Then

                                Dim pair As KeyValuePair(Of Oid, AsnType)
                                For Each pair In oids
                                    ' Values are logged under the row's POID, not under the OID
                                    ' string, with one row for each returned pair.
                                    clsPrinterOID.InsertOIDresultToIntDB(dr.Item("POID"), devKey, pair.Value.ToString)
                                Next pair
                            End If
                        End If
                    Next
                End If

            Else
                Throw New Exception("No Printer's IP Address found.")
            End If

        Catch ex As Exception
            Dim msg As String = "[Get_Printer_Info] " & "[" & devKey & "] " & "Error: " & ex.ToString
            clsGeneral.InsertErrorLog(msg, "clsPrinterSNMP-Get_Printer_Info")
        End Try

    End Sub

    ''' <summary>
    ''' Only the first pair is formatted, because Exit For stops the loop after it. For example, a
    ''' Description of "Toner" with a value of 80 appends a new line plus "Toner: 80". A Nothing
    ''' dictionary appends "Toner: &lt;Empty&gt;" instead.
    ''' </summary>
    Private Function PrinterData_Aligned(ByVal str_result As String, OIDresult As Dictionary(Of Oid, AsnType), ByVal printer_data As String)
        If Not OIDresult Is Nothing Then
            Dim count As Integer = 0
            Dim pair As KeyValuePair(Of Oid, AsnType)
            For Each pair In OIDresult
                str_result += vbNewLine + String.Format("{0}: {1}",
                                                             printer_data,
                                                             pair.Value)
                Exit For
            Next pair
        Else
            str_result += vbNewLine + String.Format("{0}: {1}",
                                                             printer_data,
                                                             "<Empty>")
        End If
        Return str_result
    End Function


End Class
