<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAddDevice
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
		Me.txtDeviceKey = New System.Windows.Forms.TextBox()
		Me.btnOK = New System.Windows.Forms.Button()
		Me.btnCancel = New System.Windows.Forms.Button()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.lblNote = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'txtDeviceKey
		'
		Me.txtDeviceKey.Location = New System.Drawing.Point(30, 40)
		Me.txtDeviceKey.Name = "txtDeviceKey"
		Me.txtDeviceKey.Size = New System.Drawing.Size(214, 20)
		Me.txtDeviceKey.TabIndex = 0
		'
		'btnOK
		'
		Me.btnOK.Location = New System.Drawing.Point(306, 21)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(75, 23)
		Me.btnOK.TabIndex = 1
		Me.btnOK.Text = "Save"
		Me.btnOK.UseVisualStyleBackColor = True
		'
		'btnCancel
		'
		Me.btnCancel.Location = New System.Drawing.Point(306, 50)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(75, 23)
		Me.btnCancel.TabIndex = 2
		Me.btnCancel.Text = "Cancel"
		Me.btnCancel.UseVisualStyleBackColor = True
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(27, 21)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(217, 16)
		Me.Label1.TabIndex = 3
		Me.Label1.Text = "Please enter your Device Key:"
		'
		'lblNote
		'
		Me.lblNote.Location = New System.Drawing.Point(27, 63)
		Me.lblNote.Name = "lblNote"
		Me.lblNote.Size = New System.Drawing.Size(258, 34)
		Me.lblNote.TabIndex = 4
		Me.lblNote.Text = "Note: If you don't have Device Key, please contact administrator."
		'
		'FrmAddDevice
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(398, 116)
		Me.ControlBox = False
		Me.Controls.Add(Me.lblNote)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.txtDeviceKey)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Name = "FrmAddDevice"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Key in your Device Key"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents txtDeviceKey As TextBox
	Friend WithEvents btnOK As Button
	Friend WithEvents btnCancel As Button
	Friend WithEvents Label1 As Label
	Friend WithEvents lblNote As Label
End Class
