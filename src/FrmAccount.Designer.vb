<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmAccount
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
		Me.lblPageTitle = New System.Windows.Forms.Label()
		Me.btnSignUp = New System.Windows.Forms.Button()
		Me.btnLogin = New System.Windows.Forms.Button()
		Me.lblAccountName = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.lblStatus = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.btnLogOut = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'lblPageTitle
		'
		Me.lblPageTitle.AutoSize = True
		Me.lblPageTitle.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPageTitle.Location = New System.Drawing.Point(12, 14)
		Me.lblPageTitle.Name = "lblPageTitle"
		Me.lblPageTitle.Size = New System.Drawing.Size(87, 22)
		Me.lblPageTitle.TabIndex = 5
		Me.lblPageTitle.Text = "Account"
		'
		'btnSignUp
		'
		Me.btnSignUp.Enabled = False
		Me.btnSignUp.Location = New System.Drawing.Point(671, 14)
		Me.btnSignUp.Name = "btnSignUp"
		Me.btnSignUp.Size = New System.Drawing.Size(77, 28)
		Me.btnSignUp.TabIndex = 21
		Me.btnSignUp.Text = "Sign Up"
		Me.btnSignUp.UseVisualStyleBackColor = True
		'
		'btnLogin
		'
		Me.btnLogin.Location = New System.Drawing.Point(754, 14)
		Me.btnLogin.Name = "btnLogin"
		Me.btnLogin.Size = New System.Drawing.Size(75, 28)
		Me.btnLogin.TabIndex = 2
		Me.btnLogin.Text = "Sign In"
		Me.btnLogin.UseVisualStyleBackColor = True
		'
		'lblAccountName
		'
		Me.lblAccountName.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAccountName.Location = New System.Drawing.Point(234, 126)
		Me.lblAccountName.Name = "lblAccountName"
		Me.lblAccountName.Size = New System.Drawing.Size(477, 30)
		Me.lblAccountName.TabIndex = 22
		Me.lblAccountName.Text = "Account Name"
		Me.lblAccountName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.Location = New System.Drawing.Point(234, 171)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(482, 25)
		Me.Label2.TabIndex = 24
		Me.Label2.Text = "Thank you for using our service. Your account is "
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblStatus
		'
		Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStatus.Location = New System.Drawing.Point(322, 230)
		Me.lblStatus.Name = "lblStatus"
		Me.lblStatus.Size = New System.Drawing.Size(300, 33)
		Me.lblStatus.TabIndex = 25
		Me.lblStatus.Text = "STATUS"
		Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(236, 343)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(480, 23)
		Me.Label3.TabIndex = 26
		Me.Label3.Text = "If there are any problems, please contact our support team. We are always to help" &
    " you on solutions. "
		'
		'Label1
		'
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(234, 85)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(477, 30)
		Me.Label1.TabIndex = 27
		Me.Label1.Text = "Welcome"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'btnLogOut
		'
		Me.btnLogOut.Location = New System.Drawing.Point(835, 14)
		Me.btnLogOut.Name = "btnLogOut"
		Me.btnLogOut.Size = New System.Drawing.Size(75, 28)
		Me.btnLogOut.TabIndex = 28
		Me.btnLogOut.Text = "Sign Out"
		Me.btnLogOut.UseVisualStyleBackColor = True
		'
		'FrmAccount
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.White
		Me.ClientSize = New System.Drawing.Size(950, 450)
		Me.ControlBox = False
		Me.Controls.Add(Me.btnLogOut)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.lblStatus)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.lblAccountName)
		Me.Controls.Add(Me.btnLogin)
		Me.Controls.Add(Me.btnSignUp)
		Me.Controls.Add(Me.lblPageTitle)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		Me.Name = "FrmAccount"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "FrmAccount"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents lblPageTitle As Label
    Friend WithEvents btnSignUp As Button
    Friend WithEvents btnLogin As Button
    Friend WithEvents lblAccountName As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents lblStatus As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents btnLogOut As Button
End Class
