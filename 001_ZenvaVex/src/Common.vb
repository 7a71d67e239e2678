''' <summary>
''' Program-wide constants and shared fields that carry mail state between forms; the mail editor
''' writes its composed body into f_strBody and sets f_blnMailSend to True.
''' </summary>
Module Common

    'プログラム名称
    Friend Const fcst_strProgramName As String = "不具合連絡プログラム"

    'Workディレクトリ
    Friend Const fcst_strWorkDirectory As String = "C:\ZenvaVex\Work"

    Friend f_strSendMailAddress As String = ""            'メール送信元アドレス
    Friend f_strReceiveMailAddress As String = ""         '管理部宛メールアドレス
    Friend f_blnMailSend As Boolean = False               'メール送信
    Friend f_strTitle As String = ""                      '件名
    Friend f_strBody As String = ""                       '本文
End Module
