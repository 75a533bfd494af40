<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDevices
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
        Me.dgvDevice = New System.Windows.Forms.DataGridView()
        Me.btnAddDevice = New System.Windows.Forms.Button()
        Me.CustomerName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DeviceName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ModelName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SerialNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IPAddress = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Status = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LastUpdatedDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvDevice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblPageTitle
        '
        Me.lblPageTitle.AutoSize = True
        Me.lblPageTitle.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPageTitle.Location = New System.Drawing.Point(12, 14)
        Me.lblPageTitle.Name = "lblPageTitle"
        Me.lblPageTitle.Size = New System.Drawing.Size(176, 22)
        Me.lblPageTitle.TabIndex = 3
        Me.lblPageTitle.Text = "Devices Overview"
        '
        'dgvDevice
        '
        Me.dgvDevice.BackgroundColor = System.Drawing.Color.White
        Me.dgvDevice.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvDevice.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDevice.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CustomerName, Me.DeviceName, Me.ModelName, Me.SerialNumber, Me.IPAddress, Me.Status, Me.LastUpdatedDate})
        Me.dgvDevice.Location = New System.Drawing.Point(16, 70)
        Me.dgvDevice.Name = "dgvDevice"
        Me.dgvDevice.RowHeadersVisible = False
        Me.dgvDevice.Size = New System.Drawing.Size(906, 347)
        Me.dgvDevice.TabIndex = 4
        '
        'btnAddDevice
        '
        Me.btnAddDevice.Location = New System.Drawing.Point(818, 14)
        Me.btnAddDevice.Name = "btnAddDevice"
        Me.btnAddDevice.Size = New System.Drawing.Size(88, 35)
        Me.btnAddDevice.TabIndex = 5
        Me.btnAddDevice.Text = "Add Device"
        Me.btnAddDevice.UseVisualStyleBackColor = True
        '
        'CustomerName
        '
        Me.CustomerName.HeaderText = "Name"
        Me.CustomerName.Name = "CustomerName"
        Me.CustomerName.Visible = False
        '
        'DeviceName
        '
        Me.DeviceName.HeaderText = "Devices"
        Me.DeviceName.Name = "DeviceName"
        Me.DeviceName.Width = 200
        '
        'ModelName
        '
        Me.ModelName.HeaderText = "Model Name"
        Me.ModelName.Name = "ModelName"
        Me.ModelName.Width = 200
        '
        'SerialNumber
        '
        Me.SerialNumber.HeaderText = "Serial Number"
        Me.SerialNumber.Name = "SerialNumber"
        Me.SerialNumber.Width = 120
        '
        'IPAddress
        '
        Me.IPAddress.HeaderText = "IP"
        Me.IPAddress.Name = "IPAddress"
        Me.IPAddress.Width = 80
        '
        'Status
        '
        Me.Status.HeaderText = "Status"
        Me.Status.Name = "Status"
        Me.Status.Width = 60
        '
        'LastUpdatedDate
        '
        Me.LastUpdatedDate.HeaderText = "Last Updated"
        Me.LastUpdatedDate.Name = "LastUpdatedDate"
        '
        'FrmDevices
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(934, 450)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnAddDevice)
        Me.Controls.Add(Me.dgvDevice)
        Me.Controls.Add(Me.lblPageTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(100, 50)
        Me.Name = "FrmDevices"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FrmDevices"
        CType(Me.dgvDevice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPageTitle As Label
    Friend WithEvents dgvDevice As DataGridView
    Friend WithEvents btnAddDevice As Button
    Friend WithEvents CustomerName As DataGridViewTextBoxColumn
    Friend WithEvents DeviceName As DataGridViewTextBoxColumn
    Friend WithEvents ModelName As DataGridViewTextBoxColumn
    Friend WithEvents SerialNumber As DataGridViewTextBoxColumn
    Friend WithEvents IPAddress As DataGridViewTextBoxColumn
    Friend WithEvents Status As DataGridViewTextBoxColumn
    Friend WithEvents LastUpdatedDate As DataGridViewTextBoxColumn
End Class
