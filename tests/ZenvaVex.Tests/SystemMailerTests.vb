Imports System.IO

''' <summary>The mail library's jobs (M1–M4) against this machine's real mail servers.</summary>
Public Class SystemMailerTests
    ''' <summary>
    ''' The mailer is built without a program name.
    ''' </summary>
    Private ReadOnly m_clsSysMail As New SystemMailer

    ''' <summary>
    ''' Each test starts with no registry values and an empty mailbox, so the counts it checks come
    ''' from its own steps only.
    ''' </summary>
    Public Sub New()
        ForgetAll()
        Mailbox.Clear()
    End Sub

    ''' <summary>
    ''' Selects the test account, and fails the test if the account is not registered.
    ''' </summary>
    Private Function mfnc_clsSelect() As SystemMailer
        Assert.True(m_clsSysMail.gfnc_blnMailAddress(Address))
        Return m_clsSysMail
    End Function

    <Fact>
    Public Sub M1_SelectsOnlyARegisteredAccount()
        Register()
        Assert.True(m_clsSysMail.gfnc_blnMailAddress(Address))
        Using New Dialogs(Dialogs.Press(DialogResult.OK))
            ' An unregistered address shows one message box, answered OK here, and returns False.
            Assert.False(m_clsSysMail.gfnc_blnMailAddress("nobody@localhost"))
        End Using
    End Sub

    <Fact>
    Public Sub M2_SendsTextWithAnAttachmentWithoutAuth()
        Register()
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "capture.png")
        File.WriteAllBytes(strFile, {1, 2, 3, 4})

        Assert.True(mfnc_clsSelect().gfnc_blnSendMail(Address, "不具合の件", "画面が固まりました", strFile))

        Dim objMessage = Mailbox.WaitFor(1).Single()
        Assert.Equal("不具合の件", objMessage.Subject)
        ' The sender's display name comes from the stored MailName.
        Assert.Equal("Tester", objMessage.From.Mailboxes.Single().Name)
        Assert.Contains("画面が固まりました", objMessage.TextBody)
        Dim objAttachment = objMessage.Attachments.OfType(Of MimeKit.MimePart).Single()
        ' Only the file name, without its folder, is attached as the name.
        Assert.Equal("capture.png", objAttachment.FileName)
        Dim objContent As New MemoryStream
        objAttachment.Content.DecodeTo(objContent)
        Assert.Equal(New Byte() {1, 2, 3, 4}, objContent.ToArray())
    End Sub

    <Fact>
    Public Sub M2_SendsWithAuthLoginUsingThePop3Account()
        ' Auth uses port 587; the empty SMTP password stores Same as True, so the POP3 login is
        ' used.
        Register(blnAuthenticate:=True)
        Assert.True(mfnc_clsSelect().gfnc_blnSendMail(Address, "auth", "sent through submission"))
        Assert.Equal("auth", Mailbox.WaitFor(1).Single().Subject)
    End Sub

    <Fact>
    Public Sub M2_AWrongSmtpPasswordOrARefusedMailIsReportedAsNotSent()
        Register(blnAuthenticate:=True, strSmtpPassword:="wrong")
        Assert.False(mfnc_clsSelect().gfnc_blnSendMail(Address, "auth", "never sent"))

        ' Without AUTH, the submission port takes the connection but refuses the mail.
        Register()
        Call New edtRegistryD().gfnc_blnSetRegistry("MailInfo\" & Address, "SmtpPort", "587", False)
        Assert.False(mfnc_clsSelect().gfnc_blnSendMail(Address, "no auth", "never sent"))
    End Sub

    <Fact>
    Public Sub M3_ReadsTheMailboxInDateOrderByKeywordAndDeletesWhenAsked()
        Register()
        ' The messages are delivered out of date order, so the sort in gfnc_objGetMail is what
        ' puts the first case first.
        Mailbox.Deliver("不具合 二件目", New Date(2024, 1, 2, 9, 0, 0))
        Mailbox.Deliver("不具合 一件目", New Date(2024, 1, 1, 9, 0, 0))
        Mailbox.Deliver("お知らせ", New Date(2023, 12, 31, 9, 0, 0))
        Mailbox.WaitFor(3)

        Dim objTable As DataTable = mfnc_clsSelect().gfnc_objGetMail(False, "不具合")
        Assert.Equal({"ReceiveDateTime", "MailAddress", "Title", "Body"}, objTable.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        ' The receive time is a "yyyy/MM/dd HH:mm:ss" string, and the earliest matching mail comes
        ' first; "お知らせ" is left out by the keyword.
        Assert.Equal({"2024/01/01 09:00:00", "sender@localhost", "不具合 一件目"}, objTable.Rows(0).ItemArray.Take(3))
        ' Trim removes any line end that the body keeps.
        Assert.Equal("body of 不具合 一件目", objTable.Rows(0)("Body").ToString.Trim)
        Assert.Equal("不具合 二件目", objTable.Rows(1)("Title"))
        Assert.Equal(2, objTable.Rows.Count)

        ' True removes the one read match from the server, so two messages remain.
        Assert.Equal(1, m_clsSysMail.gfnc_objGetMail(True, "二件目").Rows.Count)
        ' The subjects are sorted so that the server's order does not matter.
        Assert.Equal({"お知らせ", "不具合 一件目"}, Mailbox.WaitFor(0).Select(Function(m) m.Subject).OrderBy(Function(s) s))
    End Sub

    <Fact>
    Public Sub M4_DeletesOnlyTheMessagesWhoseSubjectHoldsTheKeyword()
        Register()
        Mailbox.Deliver("keep", Now)
        Mailbox.Deliver("drop this", Now)
        Mailbox.WaitFor(2)

        Assert.True(mfnc_clsSelect().gfnc_blnDeleteMail("drop"))
        Assert.Equal("keep", Mailbox.WaitFor(0).Single().Subject)
    End Sub

    <Fact>
    Public Sub AWrongPop3PasswordGivesAnEmptyTableAndNoDeletion()
        Register(strPop3Password:="wrong")
        Mailbox.Deliver("keep", Now)
        Mailbox.WaitFor(1)

        Dim objTable As DataTable = mfnc_clsSelect().gfnc_objGetMail(True)
        ' A failed login still gives the four columns, with no rows.
        Assert.Equal(4, objTable.Columns.Count)
        Assert.Equal(0, objTable.Rows.Count)
        Assert.False(m_clsSysMail.gfnc_blnDeleteMail(""))
        ' The message survives the failed delete.
        Assert.Single(Mailbox.WaitFor(1))
    End Sub
End Class
