Imports Xunit

Public Class AccountTests

    <Fact>
    Sub SignIn_SavesTheAccount_AccountScreenShowsIt_SignOutClearsIt()
        ResetDatabases()
        Dim login As New FrmLogIn
        ' ShowForm blocks inside ShowDialog, so the fields are filled and OK is clicked from the
        ' Shown handler. Only an accepted sign-in closes the dialog and lets ShowForm return.
        AddHandler login.Shown, Sub()
                                    login.txtEmail.Text = "demo@example.com"
                                    login.txtPassword.Text = "demo123"
                                    login.btnOK.PerformClick()
                                End Sub
        login.ShowForm()
        Assert.Equal(DialogResult.OK, login.DialogResult)

        Dim acc As New clsAccount
        Assert.Equal("Demo Trading", acc.DAL_GBL_GetAccountName())
        Assert.Equal("ACTIVE", acc.DAL_GBL_GetAccountStatus())
        ' This passes only if sign-in stores the same generated key in the cloud row of account 1
        ' and in pms.db.
        Assert.Equal(CloudQuery("SELECT AccountLoginKey FROM tblAccount WHERE AccountID=@p0", 1).Rows(0)(0), acc.DAL_GBL_GetAccountKey())

        Dim frm As New FrmAccount
        Try
            frm.ShowForm(clsGeneral.EstablishConnection_SQLite())
            Assert.Equal("Demo Trading", frm.lblAccountName.Text)
            Assert.Equal("ACTIVE", frm.lblStatus.Text)
            Assert.True(frm.btnLogOut.Enabled)
        Finally
            frm.Dispose()
        End Try

        clsAccount.RemoveAccountDetails()
        ' RemoveAccountDetails empties five keys, so exactly five rows must hold an empty value
        ' afterwards. Any other empty value in the fresh pms.db would push the count above 5.
        Assert.Equal(5, LocalQuery("SELECT Value FROM tblGlobalVariable WHERE Value=@p0", "").Rows.Count)
        Assert.Equal("", acc.DAL_GBL_GetAccountKey())
    End Sub

    <Fact>
    Sub SignIn_RefusesWrongPasswordAndInactiveAccount()
        ResetDatabases()
        Dim clsCld As New clsCloud

        ' Assert.Throws matches the exact type, so AccountLogin must refuse by throwing a plain
        ' Exception rather than by returning False.
        Dim wrong As Exception = Assert.Throws(Of Exception)(Function() clsCld.AccountLogin("demo@example.com", "wrong", "key"))
        Assert.Equal("Login Aborted. Invalid Email and Password.", wrong.Message)
        Assert.Throws(Of Exception)(Function() clsCld.AccountLogin("closed@example.com", "closed123", "key"))
        ' Neither refused sign-in may leave an account key behind.
        Assert.Equal("", New clsAccount().DAL_GBL_GetAccountKey())
    End Sub

End Class
