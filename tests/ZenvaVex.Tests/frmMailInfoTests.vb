''' <summary>The account dialog (P8) as the program opens it, and the classes it rests on.</summary>
Public Class frmMailInfoTests
    ''' <summary>
    ''' Values are read from the current user's hive, under the account's key.
    ''' </summary>
    Private ReadOnly m_objRegistry As New edtRegistryD
    Private ReadOnly m_objCipher As New cngCipher.clsCipher

    ''' <summary>
    ''' Each test starts with nothing stored, so any value it finds was written by that test.
    ''' </summary>
    Public Sub New()
        ForgetAll()
    End Sub

    Private Function mfnc_strStored(strName As String) As String
        Return m_objRegistry.gfnc_strRegistry("MailInfo\" & Address, strName, False)
    End Function

    ''' <summary>Opens the dialog for the account as the program does, answering it.</summary>
    Private Shared Sub Open(ParamArray answers() As Action(Of Form))
        Using New Dialogs(answers)
            ' The constructor given an address opens the dialog itself, so the answers are
            ' consumed before it returns.
            Dim frm As New frmMailInfo(Address)
        End Using
    End Sub

    <Fact>
    Public Sub P8_EntryStoresEveryFieldAndReopeningShowsThem()
        ' FillIn turns auth on and presses Entry; No then answers the question that follows.
        Open(FillIn(True, True), Dialogs.Press(DialogResult.No))
        Assert.Equal("Tester", mfnc_strStored("MailName"))
        Assert.Equal(Address, mfnc_strStored("MailAddress"))
        ' FillIn leaves the ports alone, so 110 is the dialog's own value, and auth makes the SMTP
        ' port 587.
        Assert.Equal("110", mfnc_strStored("Pop3Port"))
        Assert.Equal("587", mfnc_strStored("SmtpPort"))
        Assert.Equal("True", mfnc_strStored("Same"))
        Assert.Equal("bugtest", mfnc_strStored("SmtpUserID"))
        ' The password is stored as cipher text, while the same-account option copies it to the
        ' SMTP password.
        Assert.NotEqual(Password, mfnc_strStored("Pop3Password"))
        Assert.Equal(Password, m_objCipher.mfnc_strDecrypt(mfnc_strStored("SmtpPassword")))

        Dim strShown As String = ""
        Open(Sub(objForm)
                 Dim frm As frmMailInfo = objForm
                 strShown = String.Join(",", frm.txtPop3Server.Text, frm.txtPop3Password.Text, frm.txtSmtpPort.Text, frm.chkAuthenticate.Checked, frm.optSame.Checked)
                 frm.cmdCancel.PerformClick()
             End Sub, Dialogs.Press(DialogResult.No))
        ' Reopening the dialog shows the decrypted password and the stored port and options.
        Assert.Equal("localhost," & Password & ",587,True,True", strShown)
    End Sub

    <Fact>
    Public Sub P8_WithoutAuthTheSmtpAccountIsClearedAndThePortIs25()
        Register(blnAuthenticate:=True, strSmtpPassword:="secret")
        ' Entry without auth clears the separate SMTP account and sets port 25.
        Open(FillIn(False, True), Dialogs.Press(DialogResult.No))
        Assert.Equal("False", mfnc_strStored("Authenticate"))
        Assert.Equal("25", mfnc_strStored("SmtpPort"))
        Assert.Equal("", mfnc_strStored("SmtpUserID"))
        Assert.Equal("", mfnc_strStored("SmtpPassword"))

        ' A port written by hand must be shown as it is, not replaced by a default.
        m_objRegistry.gfnc_blnSetRegistry("MailInfo\" & Address, "SmtpPort", "465", False)
        Dim strPort As String = ""
        Open(Sub(objForm)
                 strPort = DirectCast(objForm, frmMailInfo).txtSmtpPort.Text
                 objForm.Close()
             End Sub, Dialogs.Press(DialogResult.No))
        Assert.Equal("465", strPort)
    End Sub

    <Fact>
    Public Sub P8_ReloadingAnAccountWithItsOwnSmtpUserShowsIt()
        ' A non-empty SMTP password makes Register store Same as False.
        Register(blnAuthenticate:=True, strSmtpPassword:="secret")
        Dim strShown As String = ""
        Open(Sub(objForm)
                 Dim frm As frmMailInfo = objForm
                 frm.optSame.Checked = True
                 ' Checking optSame and validating opens a question, answered Yes; the form then
                 ' shows the stored SMTP account with optDiffer checked.
                 frm.ValidateChildren()
                 strShown = String.Join(",", frm.txtSmtpUserID.Text, frm.txtSmtpPassword.Text, frm.optDiffer.Checked)
                 frm.cmdCancel.PerformClick()
             End Sub, Dialogs.Press(DialogResult.Yes), Dialogs.Press(DialogResult.No))
        Assert.Equal("bugtest,secret,True", strShown)
    End Sub

    <Fact>
    Public Sub P8_CancelStoresNothing()
        Open(FillIn(True, False), Dialogs.Press(DialogResult.No))
        ' Cancel writes no account key at all.
        Assert.Null(mfnc_strStored("MailAddress"))
    End Sub

    <Fact>
    Public Sub P8_OpenedWithoutAnAddressItTakesTheCommandLine()
        Dim strShown As String = Nothing
        Using New Dialogs(Sub(objForm)
                              strShown = DirectCast(objForm, frmMailInfo).txtMailAddress.Text
                              objForm.Close()
                          End Sub, Dialogs.Press(DialogResult.No))
            ' The parameterless constructor does not open the dialog, so ShowDialog is needed
            ' here.
            Call New frmMailInfo().ShowDialog()
        End Using
        ' Command() returns the test process's own command line.
        Assert.Equal(Command(), strShown)
    End Sub

    <Fact>
    Public Sub AMissingValueReadsAsNotRegistered()
        Assert.Null(m_objRegistry.gfnc_strRegistry("BugTicket", "SendMailAddress", False))
        m_objRegistry.gfnc_blnSetRegistry("BugTicket", "ReceiveMailAddress", "x@localhost", False)
        ' A value missing under an existing key also reads as Nothing.
        Assert.Null(m_objRegistry.gfnc_strRegistry("BugTicket", "SendMailAddress", False))
    End Sub

    <Fact>
    Public Sub TheCipherGivesBackWhatItEncrypted()
        Dim strSecret As String = m_objCipher.mfnc_strEncrypt("pass 暗号")
        Assert.NotEqual("pass 暗号", strSecret)
        ' Non-ASCII text round-trips through UTF-8, and both empty input and Nothing give "".
        Assert.Equal("pass 暗号", m_objCipher.mfnc_strDecrypt(strSecret))
        Assert.Equal("", m_objCipher.mfnc_strEncrypt(""))
        Assert.Equal("", m_objCipher.mfnc_strDecrypt(Nothing))
    End Sub
End Class
