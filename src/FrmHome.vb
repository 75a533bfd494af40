' Shows a home form that takes an open SQLite connection, starts a sync job and fills a device
' grid with the newest toner levels and status for each non-deleted device, read from the sync
' log. The grid is loaded once, from ShowForm; after that, an hourly timer only starts the sync
' job again and does not reload the grid. ShowForm must run before LoadGridView, because the query
' uses the connection it stores. The nested ProgressColumn and ProgressCell types draw a numeric
' cell value as a bar image with a percentage label.
Imports System.ComponentModel
Imports System.Data.SQLite
Imports System.Drawing.Drawing2D
Public Class FrmHome

    Private paction As clsGeneral.PageAction
    ''' <summary>
    ''' Connection passed in by ShowForm and used by LoadGridView; if loading fails it is closed and
    ''' stays closed.
    ''' </summary>
    Dim dbconn As SQLiteConnection

    ''' <summary>
    ''' Stores the connection first, because LoadGridView reads it, then starts the sync job, fills
    ''' the grid, starts the hourly timer and shows the form.
    ''' </summary>
    Public Sub ShowForm(conn As SQLiteConnection)

        dbconn = conn


        Dim scr As clsSyncJob = New clsSyncJob
        scr.JobStart()
        LoadGridView()

        '1 hour
        Timer1.Interval = 3600000
        Timer1.Start()

        Me.Show()

    End Sub

    Private Sub LoadGridView()

        Try

            Dim iRowCount As Integer = 0
            Dim scmd As SQLiteCommand
            Dim sda As SQLiteDataAdapter
            Dim sds As DataSet

            scmd = New SQLiteCommand
            ' The query below returns one row per device with Del=0; each correlated subquery
            ' takes the newest Value for that device and category, ordered by logDateTime,
            ' skipping OIDs with Del other than 0, and gives NULL when no log row matches.
            scmd.Connection = dbconn

            'Get last TonerInk values FROM tblDeviceSyncLog for active devices
            scmd.CommandText = "SELECT D.*, " &
                "(SELECT Value FROM tblDeviceSyncLog AS DSL LEFT JOIN tblPrinterOID AS P ON P.POID=DSL.POID LEFT JOIN tblPrinterOIDCategory AS PC ON PC.POIDCatID=P.Category WHERE DSL.DeviceKey=D.DeviceKey AND PC.CategoryName=@BlackToner and P.Del=0 ORDER BY logDateTime DESC LIMIT 1) AS TonerBlack, " &
                "(SELECT Value FROM tblDeviceSyncLog AS DSL LEFT JOIN tblPrinterOID AS P ON P.POID=DSL.POID LEFT JOIN tblPrinterOIDCategory AS PC ON PC.POIDCatID=P.Category WHERE DSL.DeviceKey=D.DeviceKey AND PC.CategoryName=@CyanToner and P.Del=0 ORDER BY logDateTime DESC LIMIT 1) AS TonerCyan, " &
                "(SELECT Value FROM tblDeviceSyncLog AS DSL LEFT JOIN tblPrinterOID AS P ON P.POID=DSL.POID LEFT JOIN tblPrinterOIDCategory AS PC ON PC.POIDCatID=P.Category WHERE DSL.DeviceKey=D.DeviceKey AND PC.CategoryName=@YellowToner and P.Del=0 ORDER BY logDateTime DESC LIMIT 1) AS TonerYellow, " &
                "(SELECT Value FROM tblDeviceSyncLog AS DSL LEFT JOIN tblPrinterOID AS P ON P.POID=DSL.POID LEFT JOIN tblPrinterOIDCategory AS PC ON PC.POIDCatID=P.Category WHERE DSL.DeviceKey=D.DeviceKey AND PC.CategoryName=@MagentaToner and P.Del=0 ORDER BY logDateTime DESC LIMIT 1) AS TonerMagenta, " &
                "(SELECT Value FROM tblDeviceSyncLog AS DSL LEFT JOIN tblPrinterOID AS P ON P.POID=DSL.POID LEFT JOIN tblPrinterOIDCategory AS PC ON PC.POIDCatID=P.Category WHERE DSL.DeviceKey=D.DeviceKey AND PC.CategoryName=@PrinterStatus and P.Del=0 ORDER BY logDateTime DESC LIMIT 1) AS PrinterStatus, " &
                "(SELECT Value FROM tblDeviceSyncLog AS DSL LEFT JOIN tblPrinterOID AS P ON P.POID=DSL.POID LEFT JOIN tblPrinterOIDCategory AS PC ON PC.POIDCatID=P.Category WHERE DSL.DeviceKey=D.DeviceKey AND PC.CategoryName=@PrinterMsg and P.Del=0 ORDER BY logDateTime DESC LIMIT 1) AS PrinterMsg,  " &
                "PM.Brand,PM.Model " &
                "FROM tblDevice AS D " &
                "LEFT JOIN tblPrinterMaster AS PM ON PM.PrinterID=D.PrinterID " &
                "WHERE D.Del=0"
            ' Binds each @ placeholder to a category name string: for example @PrinterMsg matches
            ' the category "StatusMsg", whose value comes back as the PrinterMsg column.
            scmd.Parameters.AddWithValue("BlackToner", "TonerBlack")
            scmd.Parameters.AddWithValue("CyanToner", "TonerCyan")
            scmd.Parameters.AddWithValue("YellowToner", "TonerYellow")
            scmd.Parameters.AddWithValue("MagentaToner", "TonerMagenta")
            scmd.Parameters.AddWithValue("PrinterStatus", "PrinterStatus")
            scmd.Parameters.AddWithValue("PrinterMsg", "StatusMsg")
            scmd.Parameters.AddWithValue("@del", False)

            sda = New SQLiteDataAdapter(scmd)
            sds = New DataSet
            sda.Fill(sds)
            sda.Dispose()
            scmd.Dispose()

            ' Clearing first keeps iRowCount equal to the index of the row Rows.Add appends on
            ' each pass.
            dgvDevice.Rows.Clear()

            If sds.Tables.Count > 0 Then
                If sds.Tables(0).Rows.Count > 0 Then

                    For Each item As DataRow In sds.Tables(0).Rows

                        dgvDevice.Rows.Add()

                        If Not IsDBNull(item("DeviceName")) Then
                            dgvDevice.Rows(iRowCount).Cells("DeviceName").Value = item("DeviceName")
                        End If

                        ' Joins brand and model with a hyphen and puts the IP on a second line,
                        ' which shows because wrap mode is set below.
                        dgvDevice.Rows(iRowCount).Cells("PrinterName").Value = item("Brand") & "-" & item("Model") & vbCrLf & item("DeviceIP")

                        dgvDevice.Rows(iRowCount).Cells("LastUpdatedDate").Value = item("LastUpdatedDate")
                        dgvDevice.Rows(iRowCount).Cells("BlackInk").Value = item("TonerBlack")
                        dgvDevice.Rows(iRowCount).Cells("CyanInk").Value = item("TonerCyan")
                        dgvDevice.Rows(iRowCount).Cells("YellowInk").Value = item("TonerYellow")
                        dgvDevice.Rows(iRowCount).Cells("MagentaInk").Value = item("TonerMagenta")
                        dgvDevice.Rows(iRowCount).Cells("linkEdit").Value = item("DeviceID")

                        Dim printerStatus As String = ""
                        If Not IsDBNull(item("PrinterStatus")) Then
                            ' Maps the latest status value to text: 3 gives Warning, 2 Running and
                            ' 1 Idle; NULL or any other number leaves the Status cell blank.
                            If item("PrinterStatus") = 3 Then
                                printerStatus = "Warning"
                            ElseIf item("PrinterStatus") = 2 Then
                                printerStatus = "Running"
                            ElseIf item("PrinterStatus") = 1 Then
                                printerStatus = "Idle"
                            End If
                        End If
                        dgvDevice.Rows(iRowCount).Cells("Status").Value = printerStatus
                        dgvDevice.Rows(iRowCount).Cells("Details").Value = item("PrinterMsg")

                        iRowCount = iRowCount + 1
                    Next
                    ' Wrapping and all-cell row sizing let the two-line printer cell and long
                    ' messages show in full; they are set only when rows were loaded.
                    dgvDevice.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                    dgvDevice.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                End If
            End If

        Catch ex As Exception
            ' Any failure while querying or filling lands here: the shared connection is closed
            ' and the message is shown, leaving the grid with whatever rows were added so far.
            If (dbconn.State = ConnectionState.Open) Then
                dbconn.Close()
            End If
            MsgBox("ERROR: " & ex.Message.ToString)

        End Try


    End Sub

    ''' <summary>
    ''' Each hourly tick starts a fresh sync job; the grid keeps the values loaded in ShowForm.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        Dim scr As clsSyncJob = New clsSyncJob
        scr.JobStart()

    End Sub


    ''' <summary>
    ''' Column type whose cells are ProgressCell; the template setter accepts Nothing or a
    ''' ProgressCell and throws for any other cell type.
    ''' </summary>
    Public Class ProgressColumn
        Inherits DataGridViewColumn
        Public Sub New()
            MyBase.New(New ProgressCell())
        End Sub

        Public Overrides Property CellTemplate() As DataGridViewCell
            Get
                Return MyBase.CellTemplate
            End Get
            Set(value As DataGridViewCell)
                If ((value IsNot Nothing) _
                            And (Not TypeOf value Is ProgressCell)) Then
                    Throw New InvalidCastException("Must be a ProgressCell")
                End If
                MyBase.CellTemplate = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Image cell that builds its display image from the cell value each time it is formatted.
    ''' </summary>
    Public Class ProgressCell
        Inherits DataGridViewImageCell

        Public Sub New()
            MyBase.New()
        End Sub

        Protected Overrides Function GetFormattedValue(value As Object, rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle, valueTypeConverter As TypeConverter, formattedValueTypeConverter As TypeConverter, context As DataGridViewDataErrorContexts) As Object

            ' The bitmap matches the current cell size, so resizing a row or column changes the
            ' drawing.
            Dim cellSize As Size = GetSize(rowIndex)
            Dim bmp As Bitmap
            bmp = New Bitmap(cellSize.Width, cellSize.Height)

            Using g As Graphics = Graphics.FromImage(bmp)

                Dim percent As Double = 0
                ' A value that fails to parse, including Nothing converted to an empty string,
                ' leaves percent at 0, so the cell shows "0 %" with no bar.
                Double.TryParse(Convert.ToString(value), percent)
                Dim text As String = (percent.ToString & " %")
                Dim font As New Font("Verdana", 10, FontStyle.Regular)
                Dim textWidth As Integer = g.MeasureString(text, font).Width
                Dim textHeight As Integer = g.MeasureString(text, font).Height

                ' The border starts at 2 and is 6 pixels smaller than the cell; the bar starts one
                ' pixel inside it. Example: for a cell 100 wide and value "40", the bar is CInt(94
                ' * 40 / 100) = 38 pixels wide.
                g.DrawRectangle(Pens.Black, 2, 2, cellSize.Width - 6, cellSize.Height - 6)
                g.FillRectangle(Brushes.Blue, 3, 3, CInt(((cellSize.Width - 6) * percent / 100)), cellSize.Height - 7)

                Dim rf As New RectangleF(0, 0, bmp.Width, bmp.Height)
                Dim strFormat As New StringFormat()
                strFormat.Alignment = StringAlignment.Center

                ' The label is centred horizontally across the whole bitmap and drawn at its top
                ' edge, over the bar.
                g.DrawString(text, font, Brushes.Red, rf, strFormat)
                font.Dispose()
                strFormat.Dispose()

            End Using

            Return bmp

        End Function

    End Class


End Class
