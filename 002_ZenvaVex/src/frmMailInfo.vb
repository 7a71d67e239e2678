' Edits the mail account settings kept in the registry under the subkey "MailInfo\" plus the mail
' address, through edtRegistryD, with both passwords passed through clsCipher on the way in and
' out. msub_setValue fills the fields from that subkey, and cmdEntry_Click writes them back and
' closes the form. The address in m_strMailAddress picks the subkey for both, so it must be set
' before msub_setValue runs: the constructors set it from their argument, and the Load handler
' falls back to the command line. Each load from code is wrapped in m_blnWakeup so the change
' handlers keep the loaded values instead of applying their defaults.
Imports ZenvaVex.cngCipher
Imports System.ComponentModel

Public Class frmMailInfo
    ''' <summary>
    ''' Names the registry subkey for every read and write; for an address "abc" all values go under
    ''' "MailInfo\abc". The Validating handler replaces it whenever the user leaves the address box.
    ''' </summary>
    Private m_strMailAddress As String
    Private m_objRegistry As New ZenvaVex.edtRegistryD
    ''' <summary>
    ''' Turns the stored password strings into plain text in msub_setValue and back in
    ''' cmdEntry_Click; this one instance serves both passwords.
    ''' </summary>
    Private m_objCipher As New ZenvaVex.cngCipher.clsCipher
    ''' <summary>
    ''' While True, txtMailAddress_Validating does nothing, so filling the fields from code never
    ''' asks the user to reload, and the check box and option handlers leave the loaded values.
    ''' </summary>
    Private m_blnWakeup As Boolean = False
    Dim m_objSystemMailer As SystemMailer

    ''' <summary>
    ''' If no constructor supplied a non-blank address, the command-line argument string from
    ''' Command() becomes the address and the fields are loaded from it; an address already given to
    ''' a constructor is kept and not loaded again.
    ''' </summary>
    Private Sub frmMailInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objRegistry As New ZenvaVex.edtRegistryD
        m_blnWakeup = True
        If m_strMailAddress Is Nothing Then
            m_strMailAddress = Command()
            Call msub_setValue()
        ElseIf m_strMailAddress.Trim.Length = 0 Then
            m_strMailAddress = Command()
            Call msub_setValue()
        End If

        m_blnWakeup = False
    End Sub

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
    ''' <summary>
    ''' Loads the settings for the given address and then shows the form modally from inside the
    ''' constructor, so New returns only after the user has closed the form.
    ''' </summary>
    Public Sub New(ByVal strMailAddress As String)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        m_blnWakeup = True
        m_strMailAddress = strMailAddress
        Call msub_setValue()
        m_blnWakeup = False
        Me.ShowDialog()
    End Sub
    ''' <summary>
    ''' Loads like the one-argument constructor, but the caption becomes the given program name and
    ''' the form is shown modelessly, so New returns at once.
    ''' </summary>
    Public Sub New(ByVal strMailAddress As String, ByVal strProgramName As String)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        m_blnWakeup = True
        Me.Text = strProgramName
        m_strMailAddress = strMailAddress
        Call msub_setValue()
        m_blnWakeup = False
        Me.Show()
    End Sub

    ''' <summary>
    ''' Each value is read in its own Try, so a failed read empties just that field and the rest
    ''' still load. Callers set m_blnWakeup around this so the handlers raised by setting the check
    ''' box and options keep the loaded values.
    ''' </summary>
    Private Sub msub_setValue()
        Dim strRegistryParent As String = "MailInfo\" & m_strMailAddress
        Dim strValue As String = ""
        Dim blnAuthenticate As Boolean = False

        txtMailAddress.Text = m_strMailAddress

        Try
            strValue = m_objRegistry.gfnc_strRegistry(strRegistryParent, "MailName", False)
        Catch objExcept As System.Exception
            strValue = ""
        End Try
        txtMailName.Text = strValue

        Try
            strValue = m_objRegistry.gfnc_strRegistry(strRegistryParent, "Pop3Server", False)
        Catch objExcept As System.Exception
            strValue = ""
        End Try
        txtPop3Server.Text = strValue

        ' A blank or unreadable POP3 port falls back to 110.
        Try
            strValue = m_objRegistry.gfnc_strRegistry(strRegistryParent, "Pop3Port", False)
            If strValue.Trim.Length = 0 Then
                strValue = "110"
            End If
        Catch objExcept As System.Exception
            strValue = "110"
        End Try
        txtPop3Port.Text = strValue

        Try
            strValue = m_objRegistry.gfnc_strRegistry(strRegistryParent, "Pop3UserID", False)
        Catch objExcept As System.Exception
            strValue = ""
        End Try
        txtPop3UserID.Text = strValue

        ' The stored value is decrypted here; if reading or decrypting throws, the password box is
        ' left empty.
        Try
            strValue = m_objCipher.mfnc_strDecrypt(m_objRegistry.gfnc_strRegistry(strRegistryParent, "Pop3Password", False))
        Catch objExcept As System.Exception
            strValue = ""
        End Try
        txtPop3Password.Text = strValue

        Try
            strValue = m_objRegistry.gfnc_strRegistry(strRegistryParent, "SmtpServer", False)
        Catch objExcept As System.Exception
            strValue = ""
        End Try
        txtSmtpServer.Text = strValue

        Try
            strValue = m_objRegistry.gfnc_strRegistry(strRegistryParent, "SmtpPort", False)
        Catch objExcept As System.Exception
            strValue = ""
        End Try
        txtSmtpPort.Text = strValue

        Try
            strValue = m_objRegistry.gfnc_strRegistry(strRegistryParent, "SmtpUserID", False)
        Catch objExcept As System.Exception
            strValue = ""
        End Try
        txtSmtpUserID.Text = strValue

        Try
            strValue = m_objCipher.mfnc_strDecrypt(m_objRegistry.gfnc_strRegistry(strRegistryParent, "SmtpPassword", False))
        Catch objExcept As System.Exception
            strValue = ""
        End Try
        txtSmtpPassword.Text = strValue

        ' Only the exact string "True" turns authentication on. A blank SMTP port then becomes 587
        ' with authentication and 25 without; a stored port is kept either way, and if this read
        ' throws the port stays as loaded.
        Try
            strValue = m_objRegistry.gfnc_strRegistry(strRegistryParent, "Authenticate", False)
            If strValue = "True" Then
                blnAuthenticate = True
                If txtSmtpPort.Text.Trim = "" Then
                    txtSmtpPort.Text = "587"
                End If
            Else
                blnAuthenticate = False
                If txtSmtpPort.Text.Trim = "" Then
                    txtSmtpPort.Text = "25"
                End If
            End If

        Catch objExcept As System.Exception
            blnAuthenticate = False
        End Try
        ' Setting Checked raises chkAuthenticate_CheckedChanged only if the state changes from the
        ' current one (the designer starts it checked). With m_blnWakeup set, the handler keeps the
        ' SMTP port just loaded.
        chkAuthenticate.Checked = blnAuthenticate

        ' Only "True" selects optSame; any other stored value picks optDiffer, and a failed read
        ' falls back to optSame.
        Try
            strValue = m_objRegistry.gfnc_strRegistry(strRegistryParent, "Same", False)
            If strValue = "True" Then
                optSame.Checked = True
            Else
                optDiffer.Checked = True
            End If
        Catch objException As System.Exception
            optSame.Checked = True
        End Try
    End Sub

    ''' <summary>
    ''' Saves the trimmed fields under the subkey of m_strMailAddress, which the Validating handler
    ''' keeps in step with the address box, then closes the form.
    ''' </summary>
    Private Sub cmdEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEntry.Click
        Dim strRegistryParent As String = "MailInfo\" & m_strMailAddress
        Dim strTemp As String

        m_objRegistry.gfnc_blnSetRegistry(strRegistryParent, "MailName", txtMailName.Text.Trim, False)
        m_objRegistry.gfnc_blnSetRegistry(strRegistryParent, "MailAddress", txtMailAddress.Text.Trim, False)
        m_objRegistry.gfnc_blnSetRegistry(strRegistryParent, "Pop3Server", txtPop3Server.Text.Trim, False)
        m_objRegistry.gfnc_blnSetRegistry(strRegistryParent, "Pop3Port", txtPop3Port.Text.Trim, False)
        m_objRegistry.gfnc_blnSetRegistry(strRegistryParent, "Pop3UserID", txtPop3UserID.Text.Trim, False)
        ' Passwords are encrypted before they are written, matching the decryption in
        ' msub_setValue.
        strTemp = m_objCipher.mfnc_strEncrypt(txtPop3Password.Text.Trim)
        m_objRegistry.gfnc_blnSetRegistry(strRegistryParent, "Pop3Password", strTemp, False)
        m_objRegistry.gfnc_blnSetRegistry(strRegistryParent, "SmtpServer", txtSmtpServer.Text.Trim, False)
        m_objRegistry.gfnc_blnSetRegistry(strRegistryParent, "SmtpPort", txtSmtpPort.Text.Trim, False)
        ' With authentication and optSame the POP3 user and password are stored again as the SMTP
        ' ones, with optDiffer the SMTP boxes are stored, and without authentication both SMTP
        ' values are written as empty strings.
        If chkAuthenticate.Checked Then
            m_objRegistry.gfnc_blnSetRegistry(strRegistryParent, "Authenticate", "True", False)
            If optSame.Checked Then
                m_objRegistry.gfnc_blnSetRegistry(strRegistryParent, "Same", "True", False)
                m_objRegistry.gfnc_blnSetRegistry(strRegistryParent, "SmtpUserID", txtPop3UserID.Text.Trim, False)
                strTemp = m_objCipher.mfnc_strEncrypt(txtPop3Password.Text.Trim)
                m_objRegistry.gfnc_blnSetRegistry(strRegistryParent, "SmtpPassword", strTemp, False)
            Else
                m_objRegistry.gfnc_blnSetRegistry(strRegistryParent, "Same", "False", False)
                m_objRegistry.gfnc_blnSetRegistry(strRegistryParent, "SmtpUserID", txtSmtpUserID.Text.Trim, False)
                strTemp = m_objCipher.mfnc_strEncrypt(txtSmtpPassword.Text.Trim)
                m_objRegistry.gfnc_blnSetRegistry(strRegistryParent, "SmtpPassword", strTemp, False)
            End If
        Else
            m_objRegistry.gfnc_blnSetRegistry(strRegistryParent, "Authenticate", "False", False)
            m_objRegistry.gfnc_blnSetRegistry(strRegistryParent, "SmtpUserID", "", False)
            m_objRegistry.gfnc_blnSetRegistry(strRegistryParent, "SmtpPassword", "", False)
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every change of the check box, including ones made by msub_setValue; the options
    ''' stay enabled only while authentication is on.
    ''' </summary>
    Private Sub chkAuthenticate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAuthenticate.CheckedChanged
        Dim strRegistryParent As String = "MailInfo\" & m_strMailAddress
        Dim strValue As String = ""

        Dim blnAuthenticate As Boolean = chkAuthenticate.Checked
        optSame.Enabled = blnAuthenticate
        optDiffer.Enabled = blnAuthenticate
        ' While the fields are filled from the registry, the port just loaded stays and msub_setValue
        ' picks the option itself.
        If m_blnWakeup Then Exit Sub

        ' When the user toggles the box, the SMTP port is reset to the default for the new mode,
        ' overwriting any port typed: checking gives 587, unchecking gives 25. The option is then
        ' re-read from the stored "Same" value, falling back to optSame if the read fails.
        Try
            If chkAuthenticate.Checked Then
                txtSmtpPort.Text = "587"
            Else
                txtSmtpPort.Text = "25"
            End If
            strValue = m_objRegistry.gfnc_strRegistry(strRegistryParent, "Same", False)
            If strValue = "True" Then
                optSame.Checked = True
            Else
                optDiffer.Checked = True
            End If
        Catch objException As System.Exception
            optSame.Checked = True
        End Try
    End Sub

    ''' <summary>
    ''' The SMTP user and password boxes are usable only while optDiffer is checked, since with
    ''' optSame the POP3 credentials are used.
    ''' </summary>
    Private Sub optSame_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSame.CheckedChanged
        Dim blnEnabled As Boolean = optDiffer.Checked
        lblSmtpUserID.Enabled = blnEnabled
        txtSmtpUserID.Enabled = blnEnabled
        lblSmtpPassword.Enabled = blnEnabled
        txtSmtpPassword.Enabled = blnEnabled
        ' While the fields are filled from the registry, the SMTP user and password just loaded stay.
        If m_blnWakeup Then Exit Sub
        ' A user switch to optDiffer clears the SMTP boxes; a switch back copies the current POP3
        ' user and password into them once, so later POP3 edits are not mirrored there, though
        ' cmdEntry_Click saves the POP3 values in that mode anyway.
        If blnEnabled = True Then
            txtSmtpUserID.Text = ""
            txtSmtpPassword.Text = ""
        Else
            txtSmtpUserID.Text = txtPop3UserID.Text
            txtSmtpPassword.Text = txtPop3Password.Text
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub txtMailAddress_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMailAddress.TextChanged

    End Sub

    ''' <summary>
    ''' When the user leaves the address box, the trimmed text becomes m_strMailAddress whatever the
    ''' answer, so a later save goes under the new address's subkey. For a non-blank address the
    ''' user is asked whether to load data; Yes reloads every field from that subkey, No keeps what
    ''' is on the form.
    ''' </summary>
    Private Sub txtMailAddress_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMailAddress.Validating
        Dim strMessage As String

        If m_blnWakeup = False Then
            m_strMailAddress = txtMailAddress.Text.Trim
            If m_strMailAddress.Length > 0 Then
                strMessage = ""
                strMessage = strMessage & "入力されたメールアドレスの詳細情報はすでに登録されています。" & vbCrLf
                strMessage = strMessage & "既存のデータを読み込みますか？"
                If MsgBox(strMessage, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then
                    m_blnWakeup = True
                    Call msub_setValue()
                    m_blnWakeup = False
                End If
            End If
        End If
    End Sub

End Class
