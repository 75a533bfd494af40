<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmHome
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblPageTitle = New System.Windows.Forms.Label()
        Me.dgvDevice = New System.Windows.Forms.DataGridView()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.DeviceName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrinterName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Status = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LastUpdatedDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BlackInk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CyanInk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.YellowInk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MagentaInk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Details = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.linkEdit = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.InkLevel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvDevice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblPageTitle
        '
        Me.lblPageTitle.AutoSize = True
        Me.lblPageTitle.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPageTitle.Location = New System.Drawing.Point(12, 25)
        Me.lblPageTitle.Name = "lblPageTitle"
        Me.lblPageTitle.Size = New System.Drawing.Size(221, 22)
        Me.lblPageTitle.TabIndex = 3
        Me.lblPageTitle.Text = "Meter Reading Monitor"
        '
        'dgvDevice
        '
        Me.dgvDevice.BackgroundColor = System.Drawing.Color.White
        Me.dgvDevice.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.RoyalBlue
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDevice.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvDevice.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDevice.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DeviceName, Me.PrinterName, Me.Status, Me.LastUpdatedDate, Me.BlackInk, Me.CyanInk, Me.YellowInk, Me.MagentaInk, Me.Details, Me.linkEdit, Me.InkLevel})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvDevice.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgvDevice.Location = New System.Drawing.Point(12, 63)
        Me.dgvDevice.MultiSelect = False
        Me.dgvDevice.Name = "dgvDevice"
        Me.dgvDevice.RowHeadersVisible = False
        Me.dgvDevice.RowTemplate.Height = 80
        Me.dgvDevice.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDevice.Size = New System.Drawing.Size(911, 305)
        Me.dgvDevice.TabIndex = 5
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'DeviceName
        '
        Me.DeviceName.HeaderText = "Name"
        Me.DeviceName.Name = "DeviceName"
        Me.DeviceName.Width = 150
        '
        'PrinterName
        '
        Me.PrinterName.HeaderText = "Printer Name"
        Me.PrinterName.Name = "PrinterName"
        Me.PrinterName.Width = 200
        '
        'Status
        '
        Me.Status.HeaderText = "Status"
        Me.Status.Name = "Status"
        '
        'LastUpdatedDate
        '
        Me.LastUpdatedDate.HeaderText = "Last Updated"
        Me.LastUpdatedDate.Name = "LastUpdatedDate"
        Me.LastUpdatedDate.Width = 120
        '
        'BlackInk
        '
        Me.BlackInk.HeaderText = "Black Ink%"
        Me.BlackInk.Name = "BlackInk"
        Me.BlackInk.ReadOnly = True
        Me.BlackInk.Width = 50
        '
        'CyanInk
        '
        Me.CyanInk.HeaderText = "Cyan Ink%"
        Me.CyanInk.Name = "CyanInk"
        Me.CyanInk.ReadOnly = True
        Me.CyanInk.Width = 50
        '
        'YellowInk
        '
        Me.YellowInk.HeaderText = "Yellow Ink%"
        Me.YellowInk.Name = "YellowInk"
        Me.YellowInk.ReadOnly = True
        Me.YellowInk.Width = 50
        '
        'MagentaInk
        '
        Me.MagentaInk.HeaderText = "Magenta Ink%"
        Me.MagentaInk.Name = "MagentaInk"
        Me.MagentaInk.ReadOnly = True
        Me.MagentaInk.Width = 50
        '
        'Details
        '
        Me.Details.HeaderText = "Details"
        Me.Details.Name = "Details"
        Me.Details.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Details.Width = 150
        '
        'linkEdit
        '
        Me.linkEdit.HeaderText = "Edit"
        Me.linkEdit.Name = "linkEdit"
        Me.linkEdit.Text = "Edit"
        Me.linkEdit.Visible = False
        Me.linkEdit.Width = 30
        '
        'InkLevel
        '
        Me.InkLevel.HeaderText = "Ink Level"
        Me.InkLevel.Name = "InkLevel"
        Me.InkLevel.Visible = False
        '
        'FrmHome
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(950, 412)
        Me.ControlBox = False
        Me.Controls.Add(Me.dgvDevice)
        Me.Controls.Add(Me.lblPageTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmHome"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FrmHome"
        CType(Me.dgvDevice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPageTitle As Label
    Friend WithEvents dgvDevice As DataGridView
    Friend WithEvents Timer1 As Timer
    Friend WithEvents DeviceName As DataGridViewTextBoxColumn
    Friend WithEvents PrinterName As DataGridViewTextBoxColumn
    Friend WithEvents Status As DataGridViewTextBoxColumn
    Friend WithEvents LastUpdatedDate As DataGridViewTextBoxColumn
    Friend WithEvents BlackInk As DataGridViewTextBoxColumn
    Friend WithEvents CyanInk As DataGridViewTextBoxColumn
    Friend WithEvents YellowInk As DataGridViewTextBoxColumn
    Friend WithEvents MagentaInk As DataGridViewTextBoxColumn
    Friend WithEvents Details As DataGridViewTextBoxColumn
    Friend WithEvents linkEdit As DataGridViewLinkColumn
    Friend WithEvents InkLevel As DataGridViewTextBoxColumn
End Class
