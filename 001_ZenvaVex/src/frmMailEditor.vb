''' <summary>
''' Collects a defect report, with the time prefilled to the minute. Send builds a labelled body
''' from the four fields, one per line and the error text on its own line, stores it in
''' Common.f_strBody, sets Common.f_blnMailSend to True and closes. Cancel closes and leaves both
''' untouched.
''' </summary>
Public Class frmMailEditor

    Private Sub frmMailEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtDateTime.Text = Format(Now, "yyyy/MM/dd HH:mm")
        txtStaffName.Text = ""
        txtWork.Text = ""
        txtError.Text = ""
    End Sub

    Private Sub cmdSendMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSendMail.Click
        Dim buf As String = ""

        buf = buf & "発生日時：" & txtDateTime.Text & vbNewLine
        buf = buf & "担当者様：" & txtStaffName.Text & vbNewLine
        buf = buf & "処理内容：" & txtWork.Text & vbNewLine
        buf = buf & "障害内容：" & vbNewLine & txtError.Text & vbNewLine

        'メール本文設定
        Common.f_strBody = buf

        'メール送信した
        Common.f_blnMailSend = True

        Me.Close()

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        '送信しないで閉じる
        Me.Close()

    End Sub

End Class
