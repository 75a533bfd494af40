<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPageTitle = New System.Windows.Forms.Label()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblPrinterName = New System.Windows.Forms.Label()
        Me.lblIPaddress = New System.Windows.Forms.Label()
        Me.lblReportCount = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblTotalCount = New System.Windows.Forms.Label()
        Me.lblFaxCount = New System.Windows.Forms.Label()
        Me.lblCopyCount = New System.Windows.Forms.Label()
        Me.lblPrintCount = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblBlackInk = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.barBlack = New System.Windows.Forms.ProgressBar()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblCyanInk = New System.Windows.Forms.Label()
        Me.barCyan = New System.Windows.Forms.ProgressBar()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblMagentaInk = New System.Windows.Forms.Label()
        Me.barMagenta = New System.Windows.Forms.ProgressBar()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblYellowInk = New System.Windows.Forms.Label()
        Me.barYellow = New System.Windows.Forms.ProgressBar()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblPageTitle
        '
        Me.lblPageTitle.AutoSize = True
        Me.lblPageTitle.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPageTitle.Location = New System.Drawing.Point(12, 19)
        Me.lblPageTitle.Name = "lblPageTitle"
        Me.lblPageTitle.Size = New System.Drawing.Size(113, 22)
        Me.lblPageTitle.TabIndex = 2
        Me.lblPageTitle.Text = "Dashboard"
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(16, 61)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(153, 277)
        Me.ListBox1.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(202, 66)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Printer:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(203, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "IP Address:"
        '
        'lblPrinterName
        '
        Me.lblPrinterName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrinterName.Location = New System.Drawing.Point(262, 61)
        Me.lblPrinterName.Name = "lblPrinterName"
        Me.lblPrinterName.Size = New System.Drawing.Size(100, 23)
        Me.lblPrinterName.TabIndex = 6
        Me.lblPrinterName.Text = "Your Printer Name"
        Me.lblPrinterName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIPaddress
        '
        Me.lblIPaddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIPaddress.Location = New System.Drawing.Point(262, 85)
        Me.lblIPaddress.Name = "lblIPaddress"
        Me.lblIPaddress.Size = New System.Drawing.Size(100, 23)
        Me.lblIPaddress.TabIndex = 7
        Me.lblIPaddress.Text = "Your Host IP"
        Me.lblIPaddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblReportCount
        '
        Me.lblReportCount.AutoSize = True
        Me.lblReportCount.Location = New System.Drawing.Point(490, 263)
        Me.lblReportCount.Name = "lblReportCount"
        Me.lblReportCount.Size = New System.Drawing.Size(13, 13)
        Me.lblReportCount.TabIndex = 49
        Me.lblReportCount.Text = "0"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(414, 263)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(45, 13)
        Me.Label15.TabIndex = 48
        Me.Label15.Text = "Report -"
        '
        'lblTotalCount
        '
        Me.lblTotalCount.AutoSize = True
        Me.lblTotalCount.Location = New System.Drawing.Point(490, 282)
        Me.lblTotalCount.Name = "lblTotalCount"
        Me.lblTotalCount.Size = New System.Drawing.Size(13, 13)
        Me.lblTotalCount.TabIndex = 47
        Me.lblTotalCount.Text = "0"
        '
        'lblFaxCount
        '
        Me.lblFaxCount.AutoSize = True
        Me.lblFaxCount.Location = New System.Drawing.Point(490, 244)
        Me.lblFaxCount.Name = "lblFaxCount"
        Me.lblFaxCount.Size = New System.Drawing.Size(13, 13)
        Me.lblFaxCount.TabIndex = 46
        Me.lblFaxCount.Text = "0"
        '
        'lblCopyCount
        '
        Me.lblCopyCount.AutoSize = True
        Me.lblCopyCount.Location = New System.Drawing.Point(490, 225)
        Me.lblCopyCount.Name = "lblCopyCount"
        Me.lblCopyCount.Size = New System.Drawing.Size(13, 13)
        Me.lblCopyCount.TabIndex = 45
        Me.lblCopyCount.Text = "0"
        '
        'lblPrintCount
        '
        Me.lblPrintCount.AutoSize = True
        Me.lblPrintCount.Location = New System.Drawing.Point(490, 206)
        Me.lblPrintCount.Name = "lblPrintCount"
        Me.lblPrintCount.Size = New System.Drawing.Size(13, 13)
        Me.lblPrintCount.TabIndex = 44
        Me.lblPrintCount.Text = "0"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(414, 282)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 13)
        Me.Label14.TabIndex = 43
        Me.Label14.Text = "Total Print - "
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(414, 244)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(33, 13)
        Me.Label13.TabIndex = 42
        Me.Label13.Text = "Fax - "
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(414, 225)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 13)
        Me.Label12.TabIndex = 41
        Me.Label12.Text = "Copy - "
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(414, 206)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(37, 13)
        Me.Label11.TabIndex = 40
        Me.Label11.Text = "Print - "
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(414, 187)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 13)
        Me.Label10.TabIndex = 39
        Me.Label10.Text = "Paper Print:"
        '
        'lblBlackInk
        '
        Me.lblBlackInk.AutoSize = True
        Me.lblBlackInk.Location = New System.Drawing.Point(368, 187)
        Me.lblBlackInk.Name = "lblBlackInk"
        Me.lblBlackInk.Size = New System.Drawing.Size(21, 13)
        Me.lblBlackInk.TabIndex = 37
        Me.lblBlackInk.Text = "0%"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(203, 187)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 13)
        Me.Label9.TabIndex = 38
        Me.Label9.Text = "Ink Level:"
        '
        'barBlack
        '
        Me.barBlack.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.barBlack.Location = New System.Drawing.Point(313, 187)
        Me.barBlack.MarqueeAnimationSpeed = 1000
        Me.barBlack.Name = "barBlack"
        Me.barBlack.Size = New System.Drawing.Size(49, 13)
        Me.barBlack.Step = 100
        Me.barBlack.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.barBlack.TabIndex = 35
        Me.barBlack.Value = 50
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(263, 187)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(34, 13)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "Black"
        '
        'lblCyanInk
        '
        Me.lblCyanInk.AutoSize = True
        Me.lblCyanInk.Location = New System.Drawing.Point(368, 206)
        Me.lblCyanInk.Name = "lblCyanInk"
        Me.lblCyanInk.Size = New System.Drawing.Size(21, 13)
        Me.lblCyanInk.TabIndex = 52
        Me.lblCyanInk.Text = "0%"
        '
        'barCyan
        '
        Me.barCyan.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.barCyan.Location = New System.Drawing.Point(313, 206)
        Me.barCyan.MarqueeAnimationSpeed = 1000
        Me.barCyan.Name = "barCyan"
        Me.barCyan.Size = New System.Drawing.Size(49, 13)
        Me.barCyan.Step = 100
        Me.barCyan.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.barCyan.TabIndex = 50
        Me.barCyan.Value = 50
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(263, 206)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 13)
        Me.Label4.TabIndex = 51
        Me.Label4.Text = "Cyan"
        '
        'lblMagentaInk
        '
        Me.lblMagentaInk.AutoSize = True
        Me.lblMagentaInk.Location = New System.Drawing.Point(368, 225)
        Me.lblMagentaInk.Name = "lblMagentaInk"
        Me.lblMagentaInk.Size = New System.Drawing.Size(21, 13)
        Me.lblMagentaInk.TabIndex = 55
        Me.lblMagentaInk.Text = "0%"
        '
        'barMagenta
        '
        Me.barMagenta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.barMagenta.Location = New System.Drawing.Point(313, 225)
        Me.barMagenta.MarqueeAnimationSpeed = 1000
        Me.barMagenta.Name = "barMagenta"
        Me.barMagenta.Size = New System.Drawing.Size(49, 13)
        Me.barMagenta.Step = 100
        Me.barMagenta.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.barMagenta.TabIndex = 53
        Me.barMagenta.Value = 50
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(263, 225)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 13)
        Me.Label7.TabIndex = 54
        Me.Label7.Text = "Magenta"
        '
        'lblYellowInk
        '
        Me.lblYellowInk.AutoSize = True
        Me.lblYellowInk.Location = New System.Drawing.Point(368, 244)
        Me.lblYellowInk.Name = "lblYellowInk"
        Me.lblYellowInk.Size = New System.Drawing.Size(21, 13)
        Me.lblYellowInk.TabIndex = 58
        Me.lblYellowInk.Text = "0%"
        '
        'barYellow
        '
        Me.barYellow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.barYellow.Location = New System.Drawing.Point(313, 244)
        Me.barYellow.MarqueeAnimationSpeed = 1000
        Me.barYellow.Name = "barYellow"
        Me.barYellow.Size = New System.Drawing.Size(49, 13)
        Me.barYellow.Step = 100
        Me.barYellow.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.barYellow.TabIndex = 56
        Me.barYellow.Value = 50
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(263, 244)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(38, 13)
        Me.Label16.TabIndex = 57
        Me.Label16.Text = "Yellow"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(459, 61)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 59
        Me.Button1.Text = "Get"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Ivory
        Me.ClientSize = New System.Drawing.Size(585, 374)
        Me.ControlBox = False
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lblYellowInk)
        Me.Controls.Add(Me.barYellow)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.lblMagentaInk)
        Me.Controls.Add(Me.barMagenta)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblCyanInk)
        Me.Controls.Add(Me.barCyan)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblReportCount)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.lblTotalCount)
        Me.Controls.Add(Me.lblFaxCount)
        Me.Controls.Add(Me.lblCopyCount)
        Me.Controls.Add(Me.lblPrintCount)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblBlackInk)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.barBlack)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblIPaddress)
        Me.Controls.Add(Me.lblPrinterName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.lblPageTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Form1"
        Me.Text = "Dashboard"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblPageTitle As Label
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents lblPrinterName As Label
    Friend WithEvents lblIPaddress As Label
    Friend WithEvents lblReportCount As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents lblTotalCount As Label
    Friend WithEvents lblFaxCount As Label
    Friend WithEvents lblCopyCount As Label
    Friend WithEvents lblPrintCount As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents lblBlackInk As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents barBlack As ProgressBar
    Friend WithEvents Label6 As Label
    Friend WithEvents lblCyanInk As Label
    Friend WithEvents barCyan As ProgressBar
    Friend WithEvents Label4 As Label
    Friend WithEvents lblMagentaInk As Label
    Friend WithEvents barMagenta As ProgressBar
    Friend WithEvents Label7 As Label
    Friend WithEvents lblYellowInk As Label
    Friend WithEvents barYellow As ProgressBar
    Friend WithEvents Label16 As Label
    Friend WithEvents Button1 As Button
End Class
