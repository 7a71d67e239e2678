Public Class frmScreenCapture

    Private m_strFileName As String         'キャプチャ画像ファイル

    ''' <summary>
    ''' Captures the whole screen before the form shows itself, and saves the picture in the work
    ''' folder under a name of its own, so that several capture forms may be open at once.
    ''' </summary>
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

        '画面全体をキャプチャ
        Dim objBounds As Rectangle = Screen.PrimaryScreen.Bounds
        Dim objBitmap As New Bitmap(objBounds.Width, objBounds.Height)
        Using objGraphics As Graphics = Graphics.FromImage(objBitmap)
            objGraphics.CopyFromScreen(objBounds.Location, Point.Empty, objBounds.Size)
        End Using

        'Workディレクトリに保存
        m_strFileName = System.IO.Path.Combine(fcst_strWorkDirectory, Format(Now, "yyyyMMddHHmmssfff") & ".png")
        objBitmap.Save(m_strFileName, Imaging.ImageFormat.Png)

        picCapture.Image = objBitmap
    End Sub

    ''' <summary>
    ''' Opens the report editor; when its Send was pressed, mails the report from the sender account
    ''' to the recipient with the capture attached, tells the result and closes.
    ''' </summary>
    Private Sub cmdSendMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSendMail.Click
        f_blnMailSend = False

        Dim frm As New frmMailEditor
        frm.ShowDialog()

        'キャンセルされた場合は送信しない
        If f_blnMailSend = False Then
            Exit Sub
        End If

        f_strTitle = fcst_strProgramName

        Dim clsSysMail As New SystemMailer(fcst_strProgramName)
        If clsSysMail.gfnc_blnMailAddress(f_strSendMailAddress) AndAlso _
           clsSysMail.gfnc_blnSendMail(f_strReceiveMailAddress, f_strTitle, f_strBody, m_strFileName) Then
            MsgBox("不具合を連絡しました。", MsgBoxStyle.Information, fcst_strProgramName)
        Else
            MsgBox("不具合の連絡に失敗しました。", MsgBoxStyle.Critical, fcst_strProgramName)
        End If

        Me.Close()
    End Sub

End Class
