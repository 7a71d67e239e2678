Imports Microsoft.Win32
Imports MailKit.Net.Pop3
Imports MimeKit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the modal dialogs that the code under test opens (InputBox, MsgBox, the program's forms), in
''' the order given, from a timer on the test's thread; a dialog beyond them is cancelled and fails
''' the test when the answers are disposed.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Private ReadOnly m_objAnswers As New Queue(Of Action(Of Form))
    Private ReadOnly m_objSeen As New HashSet(Of Form)
    Private ReadOnly m_objUnexpected As New List(Of String)
    Private WithEvents m_objTimer As New Timer With {.Interval = 100}

    Public Sub New(ParamArray answers() As Action(Of Form))
        m_objSeen.UnionWith(Application.OpenForms.Cast(Of Form))
        Array.ForEach(answers, AddressOf m_objAnswers.Enqueue)
        m_objTimer.Start()
    End Sub

    Private Sub m_objTimer_Tick(sender As Object, e As EventArgs) Handles m_objTimer.Tick
        For Each objForm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If objForm.Modal AndAlso objForm.Visible AndAlso m_objSeen.Add(objForm) Then
                If m_objAnswers.Count > 0 Then
                    objForm.BeginInvoke(m_objAnswers.Dequeue(), objForm)
                Else
                    m_objUnexpected.Add(objForm.Text)
                    objForm.DialogResult = DialogResult.Cancel
                End If
            End If
        Next
    End Sub

    ''' <summary>Types the text into an InputBox and presses OK.</summary>
    Public Shared Function Reply(strText As String) As Action(Of Form)
        Return Sub(objForm)
                   objForm.Controls.OfType(Of TextBox).Single().Text = strText
                   objForm.DialogResult = DialogResult.OK
               End Sub
    End Function

    ''' <summary>Answers a MsgBox.</summary>
    Public Shared Function Press(objResult As DialogResult) As Action(Of Form)
        Return Sub(objForm) objForm.DialogResult = objResult
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        m_objTimer.Dispose()
        Assert.Empty(m_objUnexpected)
        Assert.Empty(m_objAnswers)
    End Sub
End Class

''' <summary>
''' The test mail account on this machine's servers (.ci/run makes it), and its registry settings.
''' </summary>
Public Module TestAccount
    Public Const Address As String = "bugtest@localhost"
    Public Const Password As String = "bugtest"

    ''' <summary>Deletes every value that the program keeps in the registry.</summary>
    Public Sub ForgetAll()
        Registry.CurrentUser.DeleteSubKeyTree("Software\ZenvaVex", False)
    End Sub

    ''' <summary>Stores the account as frmMailInfo's Entry does.</summary>
    Public Sub Register(Optional strPop3Password As String = Password, Optional blnAuthenticate As Boolean = False,
                        Optional strSmtpPassword As String = "")
        Dim objRegistry As New edtRegistryD
        Dim objCipher As New cngCipher.clsCipher
        Dim Save = Sub(strName As String, strValue As String) objRegistry.gfnc_blnSetRegistry("MailInfo\" & Address, strName, strValue, False)
        Save("MailName", "Tester")
        Save("MailAddress", Address)
        Save("Pop3Server", "localhost")
        Save("Pop3Port", "110")
        Save("Pop3UserID", "bugtest")
        Save("Pop3Password", objCipher.mfnc_strEncrypt(strPop3Password))
        Save("SmtpServer", "localhost")
        Save("SmtpPort", If(blnAuthenticate, "587", "25"))
        Save("Authenticate", blnAuthenticate.ToString)
        Save("Same", (strSmtpPassword = "").ToString)
        Save("SmtpUserID", "bugtest")
        Save("SmtpPassword", objCipher.mfnc_strEncrypt(strSmtpPassword))
    End Sub

    ''' <summary>
    ''' Picks the auth check box and the same-account option, then fills frmMailInfo's fields for the
    ''' account and presses Entry or Cancel.
    ''' </summary>
    Public Function FillIn(blnAuthenticate As Boolean, blnEntry As Boolean) As Action(Of Form)
        Return Sub(objForm)
                   Dim frm As frmMailInfo = objForm
                   frm.chkAuthenticate.Checked = blnAuthenticate
                   frm.optSame.Checked = True
                   frm.txtMailName.Text = "Tester"
                   frm.txtPop3Server.Text = "localhost"
                   frm.txtPop3UserID.Text = "bugtest"
                   frm.txtPop3Password.Text = Password
                   frm.txtSmtpServer.Text = "localhost"
                   If blnEntry Then frm.cmdEntry.PerformClick() Else frm.cmdCancel.PerformClick()
               End Sub
    End Function
End Module

''' <summary>Reads the test account's mailbox over POP3.</summary>
Public Module Mailbox
    Private Function mfnc_objOpen() As Pop3Client
        Dim objClient As New Pop3Client
        objClient.Connect("localhost", 110, MailKit.Security.SecureSocketOptions.None)
        objClient.Authenticate("bugtest", Password)
        Return objClient
    End Function

    Public Sub Clear()
        Using objClient As Pop3Client = mfnc_objOpen()
            If objClient.Count > 0 Then objClient.DeleteMessages(0, objClient.Count)
            objClient.Disconnect(True)
        End Using
    End Sub

    ''' <summary>The messages, once at least intCount have arrived (or after five seconds).</summary>
    Public Function WaitFor(intCount As Integer) As List(Of MimeMessage)
        Dim datUntil As Date = Now.AddSeconds(5)
        Do
            Using objClient As Pop3Client = mfnc_objOpen()
                If objClient.Count >= intCount OrElse Now > datUntil Then
                    Return Enumerable.Range(0, objClient.Count).Select(Function(i) objClient.GetMessage(i)).ToList()
                End If
            End Using
            Threading.Thread.Sleep(200)
        Loop
    End Function

    ''' <summary>Delivers a message to the account, straight through the SMTP server.</summary>
    Public Sub Deliver(strSubject As String, datDate As Date)
        Dim objMessage As New MimeMessage
        objMessage.From.Add(MailboxAddress.Parse("sender@localhost"))
        objMessage.To.Add(MailboxAddress.Parse(Address))
        objMessage.Subject = strSubject
        objMessage.Date = datDate
        objMessage.Body = New TextPart("plain") With {.Text = "body of " & strSubject}
        Using objClient As New MailKit.Net.Smtp.SmtpClient
            objClient.Connect("localhost", 25, MailKit.Security.SecureSocketOptions.None)
            objClient.Send(objMessage)
            objClient.Disconnect(True)
        End Using
    End Sub
End Module
