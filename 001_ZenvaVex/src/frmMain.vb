''' <summary>
''' Main tray form that, when it loads, makes sure a sender and a receiver mail address for bug
''' reports are known. It reads both from the registry section "BugTicket" and asks the user with
''' InputBox when either is missing. A typed sender address must pass SystemMailer's check before it
''' is stored. The receiver is stored as typed. Both addresses end up in f_strSendMailAddress and
''' f_strReceiveMailAddress, and two menu items let the user replace either one later through the
''' same prompt. Double-clicking the tray icon opens a screen capture form, and the exit menu item
''' closes the form.
''' </summary>
Public Class frmMain

    Private Sub frmMain_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        '-----------------------------------------------------------------------
        'ワーキングディレクトリが存在しない場合はプログラムを終了
        '-----------------------------------------------------------------------
        Dim clsFileSystem As New FileSystem()
        ' The working directory check runs before any registry read or prompt, so without that
        ' folder the form closes at once and neither address is set.
        If clsFileSystem.gfnc_blnExistFolder(fcst_strWorkDirectory) = False Then
            MyBase.Close()
            Exit Sub
        End If

        Dim edtRegistry As New edtRegistryD
        Dim f_viewMsgBox As String = ""
        Dim strAns As String

        '-----------------------------------------------------------------------
        '不具合連絡元のメールアドレス
        '-----------------------------------------------------------------------
        f_viewMsgBox = ""
        strAns = edtRegistry.gfnc_strRegistry("BugTicket", "SendMailAddress", False)

        ' A stored value that is Nothing or only spaces counts as unregistered, and only then is
        ' the user asked.
        If strAns Is Nothing OrElse strAns.Trim.Length = 0 Then
            f_viewMsgBox += "不具合連絡元のメールアドレスが登録されていません" & vbCrLf
            f_viewMsgBox += "登録してください"
            strAns = InputBox(f_viewMsgBox, fcst_strProgramName)

            ' An answer that is empty or only spaces, such as "   ", trims to length 0 and takes
            ' the Else branch, which closes the form. Any other text goes on to the address check.
            If strAns Is Nothing OrElse strAns.Trim.Length > 0 Then
                '-----------------------------------------------------------------------
                '送信先メールアドレス登録
                '-----------------------------------------------------------------------
                f_viewMsgBox = ""
                f_viewMsgBox += "指定していただいたメールアドレスの詳細情報を登録してください"
                MsgBox(f_viewMsgBox, MsgBoxStyle.Information, fcst_strProgramName)

                Dim frm As New frmMailInfo(strAns)

                '-----------------------------------------------------------------------
                'メールアドレスが有効か確認
                '-----------------------------------------------------------------------
                Dim clsSysMail = New SystemMailer("システムメーラー")
                ' Only an address that SystemMailer accepts is kept in f_strSendMailAddress and
                ' written back to the registry. A rejected one closes the form, and nothing is
                ' saved for the sender.
                If clsSysMail.gfnc_blnMailAddress(strAns) Then
                    f_strSendMailAddress = strAns
                    edtRegistry.gfnc_blnSetRegistry("BugTicket", "SendMailAddress", f_strSendMailAddress, False)
                Else
                    f_viewMsgBox = ""
                    f_viewMsgBox += "登録内容に不備があります。" & vbCrLf
                    f_viewMsgBox += "プログラムを終了します。"
                    MsgBox(f_viewMsgBox, MsgBoxStyle.Critical, fcst_strProgramName)

                    ' Exit Sub after Close stops the receiver step from running, and prompting,
                    ' while the form is already closing.
                    MyBase.Close()
                    Exit Sub
                End If

            Else
                f_viewMsgBox = ""
                f_viewMsgBox += "登録内容に不備があります。" & vbCrLf
                f_viewMsgBox += "プログラムを終了します。"
                MsgBox(f_viewMsgBox, MsgBoxStyle.Critical, fcst_strProgramName)

                MyBase.Close()
                Exit Sub

            End If
        Else
            ' An address already in the registry is used as it is, without the SystemMailer check
            ' that typed input goes through.
            f_strSendMailAddress = strAns
        End If

        '-----------------------------------------------------------------------
        '不具合連絡先のメールアドレス設定がされていない場合
        '-----------------------------------------------------------------------
        strAns = edtRegistry.gfnc_strRegistry("BugTicket", "ReceiveMailAddress", False)
        ' The receiver address follows the same rule as the sender. It is asked for only when the
        ' registry value is Nothing or only spaces.
        If strAns Is Nothing OrElse strAns.Trim.Length = 0 Then
            f_viewMsgBox = ""
            f_viewMsgBox += "不具合連絡先のメールアドレスが登録されていません" & vbCrLf
            f_viewMsgBox += "登録してください"
            strAns = InputBox(f_viewMsgBox, fcst_strProgramName)

            If strAns Is Nothing OrElse strAns.Trim.Length > 0 Then
                ' Unlike the sender, the receiver address is saved to the field and the registry
                ' without the SystemMailer check.
                f_strReceiveMailAddress = strAns
                edtRegistry.gfnc_blnSetRegistry("BugTicket", "ReceiveMailAddress", f_strReceiveMailAddress, False)
            Else
                f_viewMsgBox = ""
                f_viewMsgBox += "登録内容に不備があります。" & vbCrLf
                f_viewMsgBox += "プログラムを終了します。"

                MsgBox(f_viewMsgBox, MsgBoxStyle.Critical, fcst_strProgramName)
                ' This is the last step of the load, so closing here needs no Exit Sub to skip
                ' later work.
                MyBase.Close()
            End If
        Else
            f_strReceiveMailAddress = strAns
        End If

    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        ' A new frmScreenCapture is created on each double-click, so repeated double-clicks can
        ' leave several capture forms open at once.
        Dim frm As New frmScreenCapture
        frm.Show()
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' The button only minimises the form, so it stays loaded with its tray icon, which still
        ' responds to double-clicks.
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

    End Sub

    Private Sub 不具合連絡元のメールアドレス変更SToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 不具合連絡元のメールアドレス変更SToolStripMenuItem.Click
        '-----------------------------------------------------------------------
        '不具合連絡元のメールアドレス
        '-----------------------------------------------------------------------
        Dim edtRegistry As New edtRegistryD
        Dim f_viewMsgBox As String = ""
        Dim strAns As String = ""


        f_viewMsgBox = ""
        f_viewMsgBox += "不具合連絡元のメールアドレスを登録してください"
        strAns = InputBox(f_viewMsgBox, fcst_strProgramName)

        ' The acceptance rule matches the load step. A blank answer or a rejected address only
        ' cancels the change, and the earlier sender address stays in both the field and the
        ' registry.
        If strAns Is Nothing OrElse strAns.Trim.Length > 0 Then
            '-----------------------------------------------------------------------
            '送信先メールアドレス登録
            '-----------------------------------------------------------------------
            f_viewMsgBox = ""
            f_viewMsgBox += "指定していただいたメールアドレスの詳細情報を登録してください"
            MsgBox(f_viewMsgBox, MsgBoxStyle.Information, fcst_strProgramName)

            Dim frm As New frmMailInfo(strAns)
            frm.Dispose()

            '-----------------------------------------------------------------------
            'メールアドレスが有効か確認
            '-----------------------------------------------------------------------
            Dim clsSysMail = New SystemMailer("システムメーラー")
            ' The same SystemMailer check as at load decides whether the new sender address
            ' replaces the old one.
            If clsSysMail.gfnc_blnMailAddress(strAns) Then
                f_strSendMailAddress = strAns
                edtRegistry.gfnc_blnSetRegistry("BugTicket", "SendMailAddress", f_strSendMailAddress, False)
            Else
                f_viewMsgBox = ""
                f_viewMsgBox += "登録内容に不備があります。" & vbCrLf
                f_viewMsgBox += "変更を中止します。"
                MsgBox(f_viewMsgBox, MsgBoxStyle.Critical, fcst_strProgramName)
            End If

        Else
            f_viewMsgBox = ""
            f_viewMsgBox += "登録内容に不備があります。" & vbCrLf
            f_viewMsgBox += "変更を中止します。"
            MsgBox(f_viewMsgBox, MsgBoxStyle.Critical, fcst_strProgramName)
        End If


    End Sub

    Private Sub 不具合連絡先のメールアドレス変更RToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 不具合連絡先のメールアドレス変更RToolStripMenuItem.Click
        '-----------------------------------------------------------------------
        '不具合連絡先のメールアドレス
        '-----------------------------------------------------------------------
        Dim edtRegistry As New edtRegistryD
        Dim f_viewMsgBox As String = ""
        Dim strAns As String = ""

        f_viewMsgBox = ""
        f_viewMsgBox += "不具合連絡先のメールアドレスを登録してください"
        strAns = InputBox(f_viewMsgBox, fcst_strProgramName)

        ' A non-blank answer replaces the receiver address in the field and the registry at once,
        ' with no address check.
        If strAns Is Nothing OrElse strAns.Trim.Length > 0 Then
            f_strReceiveMailAddress = strAns
            edtRegistry.gfnc_blnSetRegistry("BugTicket", "ReceiveMailAddress", f_strReceiveMailAddress, False)
        Else
            f_viewMsgBox = ""
            f_viewMsgBox += "登録内容に不備があります。" & vbCrLf
            f_viewMsgBox += "プログラムを終了します。"

            MsgBox(f_viewMsgBox, MsgBoxStyle.Critical, fcst_strProgramName)
            ' A blank answer here closes the main form, whereas the sender menu item only shows a
            ' message and keeps the form running.
            MyBase.Close()
        End If

    End Sub

    Private Sub 終了QToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 終了QToolStripMenuItem.Click
        ' Closing the form raises FormClosed, which hides the tray icon.
        MyBase.Close()

    End Sub

    ''' <summary>
    ''' This hides the tray icon whenever the form closes, so that none is left in the tray.
    ''' </summary>
    Private Sub frmMain_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        NotifyIcon1.Visible = False

    End Sub
End Class
