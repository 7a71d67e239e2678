Imports System.IO
Imports System.Reflection

''' <summary>The program's jobs (P1–P7), through frmMain as the program starts it.</summary>
Public Class ProgramTests
    Implements IDisposable

    ''' <summary>
    ''' Every read and write goes to the current user's hive, which is where ForgetAll clears.
    ''' </summary>
    Private ReadOnly m_objRegistry As New edtRegistryD
    Private m_frmMain As frmMain

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test starts with no program values, the
    ''' test account registered and the work folder present.
    ''' </summary>
    Public Sub New()
        ForgetAll()
        Register()
        Directory.CreateDirectory(fcst_strWorkDirectory)
    End Sub

    Private Sub Store(strName As String, strValue As String)
        m_objRegistry.gfnc_blnSetRegistry("BugTicket", strName, strValue, False)
    End Sub

    Private Function mfnc_strStored(strName As String) As String
        Return m_objRegistry.gfnc_strRegistry("BugTicket", strName, False)
    End Function

    ''' <summary>Starts frmMain, answering the dialogs that its start opens.</summary>
    Private Sub Start(ParamArray answers() As Action(Of Form))
        ' Closing any earlier frmMain first lets a test call Start several times, as P1 and P3 do.
        Dispose()
        ' Disposing the Dialogs asserts that every answer was used and that no unexpected dialog
        ' appeared, so the answers must match the dialogs that Load opens, in that order.
        Using New Dialogs(answers)
            m_frmMain = New frmMain
            Try
                m_frmMain.Show()
            Catch objExcept As ObjectDisposedException When m_frmMain.IsDisposed
                ' Mono disposes a form that closes itself in Load before Show returns.
            End Try
        End Using
    End Sub

    ''' <summary>The answers for a typed sender without an account: its dialog is cancelled.</summary>
    Private Shared Function RejectedSender() As Action(Of Form)()
        ' The sequence is: type the address, press OK on a message, cancel frmMailInfo, press No,
        ' then press OK twice; each step answers the next modal dialog in turn.
        Return {Dialogs.Reply("nobody@localhost"), Dialogs.Press(DialogResult.OK),
                Sub(objForm) DirectCast(objForm, frmMailInfo).cmdCancel.PerformClick(), Dialogs.Press(DialogResult.No),
                Dialogs.Press(DialogResult.OK), Dialogs.Press(DialogResult.OK)}
    End Function

    ''' <summary>
    ''' The form may already be disposed when it closed itself during Load.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If m_frmMain IsNot Nothing AndAlso Not m_frmMain.IsDisposed Then m_frmMain.Close()
    End Sub

    <Fact>
    Public Sub P1_NoToTheMissingWorkFolderClosesTheProgramAndYesCreatesIt()
        ' With both addresses stored, only the missing work folder causes a question at start.
        Store("SendMailAddress", Address)
        Store("ReceiveMailAddress", Address)
        Directory.Delete(fcst_strWorkDirectory, True)

        ' No is followed by one OK message, and the form then ends up disposed.
        Start(Dialogs.Press(DialogResult.No), Dialogs.Press(DialogResult.OK))
        Assert.True(m_frmMain.IsDisposed)

        Start(Dialogs.Press(DialogResult.Yes))
        Assert.True(Directory.Exists(fcst_strWorkDirectory))
        Assert.False(m_frmMain.IsDisposed)
    End Sub

    <Fact>
    Public Sub P2_ATypedSenderWhoseAccountTheDialogStoresIsKept()
        ' This removes the account that the constructor registered, so the typed sender has no
        ' account until FillIn stores one.
        ForgetAll()
        Store("ReceiveMailAddress", Address)
        Start(Dialogs.Reply(Address), Dialogs.Press(DialogResult.OK), FillIn(False, True), Dialogs.Press(DialogResult.No))
        Assert.Equal(Address, mfnc_strStored("SendMailAddress"))
        Assert.False(m_frmMain.IsDisposed)
    End Sub

    <Fact>
    Public Sub P2_ASenderWithoutAnAccountClosesTheProgram()
        ' The typed sender, nobody@localhost, has no registered account, so its account dialog
        ' opens and is cancelled.
        Store("ReceiveMailAddress", Address)
        Start(RejectedSender())
        Assert.Null(mfnc_strStored("SendMailAddress"))
        Assert.True(m_frmMain.IsDisposed)
    End Sub

    <Fact>
    Public Sub P3_ABlankRecipientClosesTheProgramATypedOneIsStoredAndThenNothingIsAsked()
        Store("SendMailAddress", Address)
        Start(Dialogs.Reply(""), Dialogs.Press(DialogResult.OK))
        Assert.True(m_frmMain.IsDisposed)

        ' The sender is still stored, so the typed recipient is the only dialog.
        Start(Dialogs.Reply("boss@localhost"))
        Assert.Equal("boss@localhost", mfnc_strStored("ReceiveMailAddress"))

        ' No answers are given here, so any dialog at start would be cancelled and make the test
        ' fail.
        Start()
        Assert.False(m_frmMain.IsDisposed)
        Assert.Equal("boss@localhost", f_strReceiveMailAddress)
        Assert.Equal(Address, f_strSendMailAddress)
    End Sub

    <Fact>
    Public Sub P4_ATrayDoubleClickMailsTheReportWithTheCaptureAndCancelSendsNothing()
        Store("SendMailAddress", Address)
        Store("ReceiveMailAddress", Address)
        ' The mailbox is emptied so that WaitFor counts only the mail this test sends.
        Mailbox.Clear()
        Start()
        ' The private tray handler is called through reflection, with a left-button double click
        ' (clicks = 2).
        GetType(frmMain).GetMethod("NotifyIcon1_MouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance) _
                        .Invoke(m_frmMain, {m_frmMain.NotifyIcon1, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)})
        ' Last takes the newest capture form, since earlier ones may still be open.
        Dim frmCapture As frmScreenCapture = Application.OpenForms.OfType(Of frmScreenCapture).Last()

        Using New Dialogs(Sub(objForm) DirectCast(objForm, frmMailEditor).cmdCancel.PerformClick())
            frmCapture.cmdSendMail.PerformClick()
        End Using
        ' WaitFor returns after its five-second wait with no message.
        Assert.Empty(Mailbox.WaitFor(1))

        Using New Dialogs(Sub(objForm)
                              Dim frm As frmMailEditor = objForm
                              frm.txtStaffName.Text = "山田"
                              frm.txtWork.Text = "伝票の保存"
                              frm.txtError.Text = "画面が固まった"
                              frm.cmdSendMail.PerformClick()
                          End Sub, Dialogs.Press(DialogResult.OK))
            frmCapture.cmdSendMail.PerformClick()
        End Using
        Assert.True(frmCapture.IsDisposed)

        Dim objMessage = Mailbox.WaitFor(1).Single()
        Assert.Equal(fcst_strProgramName, objMessage.Subject)
        Assert.Contains("担当者様：山田", objMessage.TextBody)
        Assert.Contains("処理内容：伝票の保存", objMessage.TextBody)
        ' LF is turned into CRLF, then CR CRLF is collapsed, so "a\r\nb" and "a\nb" both become
        ' "a\r\nb" before the comparison.
        Assert.Contains("障害内容：" & vbNewLine & "画面が固まった", objMessage.TextBody.Replace(vbLf, vbNewLine).Replace(vbCr & vbNewLine, vbNewLine))
        Dim objCapture = objMessage.Attachments.OfType(Of MimeKit.MimePart).Single()
        Dim objContent As New MemoryStream
        objCapture.Content.DecodeTo(objContent)
        ' The attachment name is the timestamped file in the work folder, and its bytes must equal
        ' that file.
        Assert.Equal(File.ReadAllBytes(Path.Combine(fcst_strWorkDirectory, objCapture.FileName)), objContent.ToArray())
    End Sub

    <Fact>
    Public Sub P5_ARejectedSenderLeavesTheStoredOne()
        Store("SendMailAddress", Address)
        Store("ReceiveMailAddress", Address)
        Start()
        Using New Dialogs(RejectedSender())
            m_frmMain.不具合連絡元のメールアドレス変更SToolStripMenuItem.PerformClick()
        End Using
        ' Cancelling the new sender keeps the stored sender unchanged.
        Assert.Equal(Address, mfnc_strStored("SendMailAddress"))
        Assert.False(m_frmMain.IsDisposed)
    End Sub

    <Fact>
    Public Sub P6_ANewRecipientIsStoredAndABlankOneClosesTheForm()
        Store("SendMailAddress", Address)
        Store("ReceiveMailAddress", Address)
        Start()
        Using New Dialogs(Dialogs.Reply("boss@localhost"))
            m_frmMain.不具合連絡先のメールアドレス変更RToolStripMenuItem.PerformClick()
        End Using
        Assert.Equal("boss@localhost", mfnc_strStored("ReceiveMailAddress"))

        ' A blank recipient is followed by one OK message, and then the form closes.
        Using New Dialogs(Dialogs.Reply(""), Dialogs.Press(DialogResult.OK))
            m_frmMain.不具合連絡先のメールアドレス変更RToolStripMenuItem.PerformClick()
        End Using
        Assert.True(m_frmMain.IsDisposed)
    End Sub

    <Fact>
    Public Sub P7_OkMinimisesTheWindowAndQuitClosesTheProgram()
        Store("SendMailAddress", Address)
        Store("ReceiveMailAddress", Address)
        ' Mono sends WindowState to the X window only once Shown is raised, so the test waits for it.
        Dim Pump = Sub(blnDone As Func(Of Boolean))
                       For intWait As Integer = 1 To 100
                           If blnDone() Then Exit For
                           Application.DoEvents()
                           Threading.Thread.Sleep(100)
                       Next
                   End Sub
        Dim blnShown As Boolean = False
        Using New Dialogs()
            m_frmMain = New frmMain With {.WindowState = FormWindowState.Normal}
            AddHandler m_frmMain.Shown, Sub() blnShown = True
            m_frmMain.Show()
        End Using
        Pump(Function() blnShown)
        Assert.Equal(FormWindowState.Normal, m_frmMain.WindowState)

        ' Button1 minimises the window.
        m_frmMain.Button1.PerformClick()
        Pump(Function() m_frmMain.WindowState = FormWindowState.Minimized)
        Assert.Equal(FormWindowState.Minimized, m_frmMain.WindowState)

        ' Quit disposes the form and hides the tray icon.
        m_frmMain.終了QToolStripMenuItem.PerformClick()
        Assert.True(m_frmMain.IsDisposed)
        Assert.False(m_frmMain.NotifyIcon1.Visible)
    End Sub
End Class
