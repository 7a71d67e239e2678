' Reads, filters, deletes and sends mail for one configured address, using the TKMP POP3 and SMTP
' classes and settings stored in the registry under MailInfo\<address>. The address and its
' MailInfo settings are set either by the second constructor or by gfnc_blnMailAddress. Each
' public mail operation first re-checks that the registry still holds a non-blank MailAddress
' value for that address, and shows a message box when it does not. Receiving opens a fresh
' PopClient in m_objPop, walks the mailbox by index, and closes and clears it in a Finally block.
' Sending builds a MailWriter and opens its own SmtpClient per call. Errors in lookups and
' receiving are shown in message boxes titled with the program name rather than rethrown.
Imports System
Imports System.Data
Imports System.Net
Imports ZenvaVex.cngCipher
Imports ZenvaVex.edtRegistryD
Imports TKMP.Net
Imports TKMP.Reader
Imports TKMP.Writer
Imports Microsoft.Win32

Public Class SystemMailer
#Region "構造体"
    ''' <summary>
    ''' Connection settings for one address; Same tells sending to log in to SMTP with the POP3 user
    ''' ID and password instead of the SMTP ones.
    ''' </summary>
    Public Structure MailInfo
        Public MailName As String       'メールさんのお名前
        Public MailAddress As String    'メールアドレス
        Public Pop3Server As String     'POP3サーバー
        Public Pop3Port As Integer      'POP3ポート
        Public Pop3UserID As String     'POP3 UserID
        Public Pop3Password As String   'POP3 パスワード
        Public SmtpServer As String     'SMTPサーバー
        Public SmtpPort As Integer      'SMTPサーバーポート
        Public SmtpUserID As String     'SMTP UserID
        Public SmtpPassword As String   'SMTP パスワード
        Public Authenticate As Boolean  'SMTP認証
        Public Same As Boolean          'UserIDとPasswordの同上なら TRUE 異なってれば FALSE
    End Structure
#End Region '構造体

#Region "変数"
    Private m_strProgramName As String          '処理名
    ''' <summary>
    ''' Exists only during a receive or delete call: created there, then closed and set to Nothing
    ''' in Finally; a non-Nothing value makes those calls skip all work.
    ''' </summary>
    Private m_objPop As PopClient           'TKMP.Net.PopClientを利用するためのinstance
    Private m_objMail As MailData           'TKMP.Net.MailDataを利用するためのinstance
    ''' <summary>
    ''' Working table that mfnc_blnGetMail appends to; gfnc_objGetMail replaces it with a fresh one
    ''' before each scan and copies it out sorted.
    ''' </summary>
    Private m_objDataTable As DataTable     '取得データを格納用
    Private m_blnShowError As Boolean       'エラーメッセージを表示してエンドユーザーへ分かりやすく説明するかどうかのフラグ
    ''' <summary>
    ''' Supplies the POP3 and SMTP settings actually used; the registry is only rechecked for the
    ''' existence of the address entry.
    ''' </summary>
    Private m_objMailInfo As MailInfo       '使用するメールアドレス詳細情報
    Private m_objRegistry As New edtRegistryD    'レジストリ操作のインスタンス作成
    Private m_strMailAddress As String      'メールアドレス
#End Region '変数

#Region "New"
    ''' <summary>
    ''' Leaves the address and settings unset, so gfnc_blnMailAddress must succeed before any mail
    ''' operation has settings to use.
    ''' </summary>
    Public Sub New(Optional ByVal strProgramName As String = "システムメーラー")
        m_strProgramName = strProgramName           '表示する処理名を設定（省略化は「システムメーラー」）
    End Sub

    ''' <summary>
    ''' Takes settings from the caller instead of the registry; the registry must still hold an
    ''' entry for objMailInfo.MailAddress, or each operation stops with the not-registered message.
    ''' </summary>
    Public Sub New(ByVal objMailInfo As MailInfo, _
                   Optional ByVal strProgramName As String = "システムメーラー")
        m_strMailAddress = objMailInfo.MailAddress  'メールアドレスを設定
        m_objMailInfo = objMailInfo                 '使用するメールアドレス詳細情報を設定
        m_strProgramName = strProgramName           '表示する処理名を設定（省略化は「システムメーラー」）
    End Sub
#End Region 'New

#Region "指定したメールアドレスの詳細設定をレジストリから取得する[ gfnc_blnMailAddress() ]"
    '-------------------------------------------------------------
    '機能：指定したメールアドレスの詳細設定をレジストリから取得
    '引数：strMailAddress   ：メールアドレス
    '戻値：   TRUE：成功  FALSE：失敗
    '備考：なし
    '-------------------------------------------------------------
    Public Function gfnc_blnMailAddress(ByVal strMailAddress As String) As Boolean
        gfnc_blnMailAddress = False                                     '戻り値を初期化
        Dim strMessage As String = ""
        Try
            ' Stored before the lookup, so later calls target this address even when the lookup
            ' below fails.
            m_strMailAddress = strMailAddress                           'メールアドレスを設定
            Dim strSaveMailAddress As String = m_objRegistry.gfnc_strRegistry( _
                                                "MailInfo\" & strMailAddress, "MailAddress", False)
            ' A missing or whitespace-only MailAddress value counts as not registered, and the
            ' function returns False after the message.
            If Not strSaveMailAddress Is Nothing AndAlso _
               strSaveMailAddress.Trim.Length > 0 Then
                m_objMailInfo = mfnc_objMailInfo(strMailAddress)        '使用するメールアドレス詳細情報を設定
                gfnc_blnMailAddress = True                              '戻り値を設定
            Else
                strMessage = "指定されたメールアドレス [ " & strMailAddress & " ]" & _
                             " の詳細情報が登録されていません"
                MsgBox(strMessage, MsgBoxStyle.Critical, m_strProgramName)
            End If
        Catch excp As Exception
            MsgBox(excp.Message, MsgBoxStyle.Critical, m_strProgramName)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Builds a MailInfo by reading each named value under MailInfo\&lt;address&gt;; Authenticate
    ''' and Same become True only for the text TRUE in any letter case, and False otherwise,
    ''' including when the value is missing.
    ''' </summary>
    Private Function mfnc_objMailInfo(ByVal strMailAddress As String) As MailInfo
        Dim objCipher As New clsCipher                              '暗号・復号化クラス
        mfnc_objMailInfo = Nothing                                  '戻り値を初期化
        Dim strMailInfo As String = m_objRegistry.gfnc_strRegistry( _
                                                "MailInfo\" & strMailAddress, "MailAddress", False)
        Try
            mfnc_objMailInfo.MailName = m_objRegistry.gfnc_strRegistry( _
                                                "MailInfo\" & strMailAddress, "MailName", False)
            mfnc_objMailInfo.MailAddress = m_objRegistry.gfnc_strRegistry( _
                                                "MailInfo\" & strMailAddress, "MailAddress", False)
            mfnc_objMailInfo.Pop3Server = m_objRegistry.gfnc_strRegistry( _
                                                "MailInfo\" & strMailAddress, "Pop3Server", False)
            ' The registry string is converted implicitly to Integer, so a non-numeric port raises
            ' an exception handled by the Catch below.
            mfnc_objMailInfo.Pop3Port = m_objRegistry.gfnc_strRegistry( _
                                                "MailInfo\" & strMailAddress, "Pop3Port", False)
            mfnc_objMailInfo.Pop3UserID = m_objRegistry.gfnc_strRegistry( _
                                                "MailInfo\" & strMailAddress, "Pop3UserID", False)
            ' Passwords are stored encrypted and decrypted here with clsCipher, so the MailInfo
            ' fields hold decrypted values for the POP3 and SMTP logons.
            mfnc_objMailInfo.Pop3Password = objCipher.mfnc_strDecrypt(m_objRegistry.gfnc_strRegistry( _
                                                "MailInfo\" & strMailAddress, "Pop3Password", False))
            mfnc_objMailInfo.SmtpServer = m_objRegistry.gfnc_strRegistry( _
                                                "MailInfo\" & strMailAddress, "SmtpServer", False)
            mfnc_objMailInfo.SmtpPort = m_objRegistry.gfnc_strRegistry( _
                                                "MailInfo\" & strMailAddress, "SmtpPort", False)
            mfnc_objMailInfo.SmtpUserID = m_objRegistry.gfnc_strRegistry( _
                                                "MailInfo\" & strMailAddress, "SmtpUserID", False)
            mfnc_objMailInfo.SmtpPassword = objCipher.mfnc_strDecrypt(m_objRegistry.gfnc_strRegistry( _
                                                "MailInfo\" & strMailAddress, "SmtpPassword", False))
            strMailInfo = m_objRegistry.gfnc_strRegistry( _
                                                "MailInfo\" & strMailAddress, "Authenticate", False)
            If Not strMailInfo Is Nothing AndAlso _
               strMailInfo.ToUpper = "TRUE" Then
                mfnc_objMailInfo.Authenticate = True
            Else
                mfnc_objMailInfo.Authenticate = False
            End If
            strMailInfo = m_objRegistry.gfnc_strRegistry( _
                                                "MailInfo\" & strMailAddress, "Same", False)
            If Not strMailInfo Is Nothing AndAlso _
               strMailInfo.ToUpper = "TRUE" Then
                mfnc_objMailInfo.Same = True
            Else
                mfnc_objMailInfo.Same = False
            End If
        Catch excp As Exception
            MsgBox(excp.Message, MsgBoxStyle.Critical, m_strProgramName)
            ' Exit Function returns the structure as filled so far, so fields after the one that
            ' failed keep their default values.
            Exit Function
        End Try
    End Function
#End Region '指定したメールアドレスの詳細設定をレジストリから取得する[ gfnc_blnMailAddress() ]

#Region "指定した件名のメールを削除する[gfnc_blnDeleteMail()]"
    '-------------------------------------------------------------
    '機能：指定した件名のメールを削除する
    '引数：strKeyWord   ：削除する件名
    '戻値：   TRUE：成功  FALSE：失敗
    '備考：なし
    '-------------------------------------------------------------
    Public Function gfnc_blnDeleteMail(ByVal strKeyWord As String) As Boolean
        ' Returns True once the mailbox has been walked, even if single messages failed; returns
        ' False when the address is unregistered, a POP session is already held, Connect fails, or
        ' the walk throws.
        gfnc_blnDeleteMail = False                  '戻り値を初期化
        Dim blnGetStart As Boolean = False          '全てのメールのタイトル等を取得
        Dim strMessage As String = ""
        Dim intMailCount As Integer                 'メールBOX内のデータ数格納用カウンター
        Dim intCount As Integer                     'ループ処理用のカウント変数

        Dim strSaveMailAddress As String = m_objRegistry.gfnc_strRegistry( _
                                            "MailInfo\" & m_strMailAddress, "MailAddress", False)

        'レジストリにメールアドレスが登録されている場合のみ処理を実行
        If Not strSaveMailAddress Is Nothing AndAlso _
           strSaveMailAddress.Trim.Length > 0 Then
            If m_objPop Is Nothing Then
                ' Server, port and credentials come from m_objMailInfo, so they reflect whatever
                ' the constructor or gfnc_blnMailAddress loaded.
                Dim objLogon As New BasicPopLogon(m_objMailInfo.Pop3UserID, m_objMailInfo.Pop3Password)
                m_objPop = New PopClient(objLogon, m_objMailInfo.Pop3Server.ToString, m_objMailInfo.Pop3Port)

                'PopClientに接続
                If m_objPop.Connect = False Then
                    ' Cleared so the next call creates a new client; this exit shows no message.
                    m_objPop = Nothing
                    Exit Function
                End If
                Try
                    'メールボックスのデータ数を取得
                    intMailCount = m_objPop.MailDatas.Length

                    'データがある場合は処理を行う
                    If intMailCount > 0 Then
                        Dim strSubject As String = ""
                        Dim objMailData As MailData
                        Dim objReader As MailReader
                        For intCount = 0 To intMailCount - 1
                            Try
                                ' Messages are addressed by zero-based index in MailDatas, and
                                ' only the header is fetched to test the subject.
                                objMailData = m_objPop.MailDatas(intCount)
                                ' A message whose header cannot be read is skipped and not
                                ' deleted.
                                If objMailData.ReadHeader Then
                                    objReader = New MailReader(objMailData.HeaderStream, False)
                                    strSubject = objReader.HeaderCollection("Subject")
                                    ' An empty keyword matches every message, so
                                    ' gfnc_blnDeleteMail("") deletes the whole mailbox; otherwise
                                    ' the keyword may sit anywhere in the subject, e.g. keyword
                                    ' ABC matches subject Re: ABC report.
                                    If strKeyWord = "" OrElse _
                                       InStr(strSubject, strKeyWord) > 0 Then
                                        objMailData.Delete()
                                    End If
                                End If
                            Catch excp As Exception
                                ' A failure on one message is shown and the loop moves on to the
                                ' next index.
                                MsgBox(excp.Message, MsgBoxStyle.Critical, m_strProgramName)
                            End Try
                        Next intCount
                    End If
                    '戻り値を設定
                    gfnc_blnDeleteMail = True
                Catch excp As Exception
                    MsgBox(excp.Message, MsgBoxStyle.Critical, m_strProgramName)
                    Exit Function
                Finally
                    ' Runs on success and after the Exit Function above, so the POP session does
                    ' not stay open between calls.
                    m_objPop.Close()
                    m_objPop = Nothing
                End Try
            End If
        Else
            strMessage = "指定されたメールアドレス [ " & m_strMailAddress & " ]" & _
                         " の詳細情報が登録されていません"
            MsgBox(strMessage, MsgBoxStyle.Critical, m_strProgramName)
        End If
    End Function
#End Region '指定した件名のメールを削除する[gfnc_blnDeleteMail()]

#Region "全てのメールのタイトル等を取得する[ gfnc_objGetMail() ]"
    '-------------------------------------------------------------
    '機能：全てのメールのタイトル等を取得
    '引数：   blnDelete     ：メールを削除するかどうか（TRUE:削除 / FALSE:削除しない）
    '        ByVal strKeyWord    ：件名に入っているキーワードで検索
    '戻値：取得したメールのタイトル等が格納されたデータテーブル
    '備考：なし
    '-------------------------------------------------------------
    Public Function gfnc_objGetMail(ByVal blnDelete As Boolean, _
                                    Optional ByVal strKeyWord As String = "") _
                                    As DataTable
        ' Returned table; it receives rows only after a complete scan, so the caller gets an empty
        ' table for an unregistered address, a held or failed connection, an empty mailbox or an
        ' aborted scan.
        Dim objDataTable As DataTable = mfnc_objDataTable() 'データテーブル
        Dim objDataRow As DataRow = Nothing             'データ行
        Dim blnGetStart As Boolean = False              '全てのメールのタイトル等を取得
        Dim intColumnCount As Integer                   'データカラム数格納用カウンター
        Dim intCount As Integer                         '重複チェック用カウンター
        Dim strMessage As String = ""

        Dim strSaveMailAddress As String = m_objRegistry.gfnc_strRegistry( _
                                            "MailInfo\" & m_strMailAddress, "MailAddress", False)

        'レジストリにメールアドレスが登録されている場合のみ処理を実行
        If Not strSaveMailAddress Is Nothing AndAlso _
           strSaveMailAddress.Trim.Length > 0 Then
            ' If a POP session is already held, the whole receive is skipped and the empty table
            ' is returned.
            If m_objPop Is Nothing Then
                Dim objLogon As New BasicPopLogon(m_objMailInfo.Pop3UserID, m_objMailInfo.Pop3Password)
                m_objPop = New PopClient(objLogon, m_objMailInfo.Pop3Server.ToString, m_objMailInfo.Pop3Port)

                'PopClientに接続
                If m_objPop.Connect = False Then
                    m_objPop = Nothing
                    gfnc_objGetMail = objDataTable
                    Exit Function
                End If
                Try
                    Dim intMailCount As Integer         'メールBOX内のデータ数格納用カウンター
                    'メールボックスのデータ数を取得
                    intMailCount = m_objPop.MailDatas.Length
                    'データがある場合は処理を行う
                    If intMailCount > 0 Then
                        ' Fresh working table per scan, so rows from an earlier call are not
                        ' carried over.
                        m_objDataTable = mfnc_objDataTable()            'メール格納用データテーブルを取得
                        'データのタイトル等を取得
                        For intCount = 0 To intMailCount - 1
                            ' mfnc_blnGetMail returns False when a header cannot be read or a step
                            ' throws; that stops the scan and no rows are copied, so the result
                            ' stays empty.
                            If mfnc_blnGetMail(m_objPop.MailDatas(intCount), blnDelete, strKeyWord) = False Then
                                blnGetStart = True
                                Exit For
                            End If
                        Next intCount
                        If blnGetStart = False Then
                            '受信日時でソート
                            Dim objDataView As New DataView(m_objDataTable)
                            ' ReceiveDateTime is text in zero-padded yyyy/MM/dd HH:mm:ss form, so
                            ' string order equals time order; rows whose body could not be read
                            ' have an empty date and sort first.
                            objDataView.Sort = "ReceiveDateTime"
                            Dim drwBuff As DataRowView
                            '取得データセット作成
                            For Each drwBuff In objDataView
                                objDataRow = objDataTable.NewRow                            'データテーブル
                                For intColumnCount = 0 To objDataTable.Columns.Count - 1
                                    ' Copied by column position, so both tables must keep the
                                    ' column order set in mfnc_objDataTable.
                                    objDataRow(intColumnCount) = drwBuff.Row(intColumnCount).ToString
                                Next intColumnCount
                                objDataTable.Rows.Add(objDataRow)
                            Next drwBuff
                        End If
                    End If
                Catch excp As Exception
                    MsgBox(excp.Message, MsgBoxStyle.Critical, m_strProgramName)
                    ' The return value was never assigned on this path, so the caller receives
                    ' Nothing rather than a table; Finally still closes the session.
                    objDataTable = Nothing
                    Exit Function
                Finally
                    m_objPop.Close()
                    m_objPop = Nothing
                End Try
            End If
        Else
            strMessage = "指定されたメールアドレス [ " & m_strMailAddress & " ]" & _
                         " の詳細情報が登録されていません"
            MsgBox(strMessage, MsgBoxStyle.Critical, m_strProgramName)
        End If
        gfnc_objGetMail = objDataTable
    End Function

    ''' <summary>
    ''' Adds one message to m_objDataTable when its subject matches strKeyWord (empty matches all),
    ''' deleting it if blnDelete is set; returns True whenever the header was read, matched or not,
    ''' and False when the header cannot be read or a step throws, which makes gfnc_objGetMail
    ''' abandon the scan.
    ''' </summary>
    Private Function mfnc_blnGetMail(ByVal MailData As MailData, ByVal blnDelete As Boolean, ByVal strKeyWord As String) As Boolean
        mfnc_blnGetMail = False                                     '戻り値を初期化
        Dim strDefaultMailAddress As String = m_objRegistry.gfnc_strRegistry( _
                                            "MailInfo\" & m_strMailAddress, "MailAddress", False)
        Dim arrayMailAddress() As String
        Try
            m_objMail = MailData
            If m_objMail.ReadHeader Then
                Dim objReader As New MailReader(m_objMail.HeaderStream, False)
                Dim strMailTitle As String = objReader.HeaderCollection("Subject")
                If strKeyWord = "" OrElse InStr(strMailTitle, strKeyWord) > 0 Then
                    Dim strMailAddress As String = ""
                    Dim strMailBody As String = ""
                    Dim strReceiveDateTime As String = ""
                    Dim blnTextExsit As Boolean
                    Dim objDateTime As Date

                    ' Reduces From to its last space-separated token after removing angle
                    ' brackets, e.g. Sender <addr> becomes Sender addr and then addr.
                    strMailAddress = objReader.HeaderCollection("From").Replace("<", "").Replace(">", "")
                    ' The formatted receive date stays empty when the body can't be read.
                    strReceiveDateTime = ""

                    arrayMailAddress = strMailAddress.Split(" "c)
                    strMailAddress = arrayMailAddress(arrayMailAddress.Length - 1)

                    ' When the body cannot be read, the row is still added with an empty date and
                    ' body.
                    blnTextExsit = MailData.ReadBody()
                    If blnTextExsit Then
                        Dim objBodyReader As New MailReader(MailData.DataStream, False)
                        ' Date header parsed through the body reader and formatted so the sort in
                        ' gfnc_objGetMail can work on plain strings.
                        objDateTime = (New TKMP.Reader.Header.DateTime(objBodyReader)).Value
                        strReceiveDateTime = objDateTime.ToString("yyyy/MM/dd HH:mm:ss")
                        strMailBody = objBodyReader.MainText
                    End If
                    ' Value order must match the column order built in mfnc_objDataTable: date,
                    ' address, title, body.
                    m_objDataTable.Rows.Add(New Object() {strReceiveDateTime, strMailAddress, strMailTitle, strMailBody})
                    ' Only matching messages are deleted, and only after their row was added.
                    If blnDelete = True Then
                        m_objMail.Delete()
                    End If
                End If
                mfnc_blnGetMail = True                              '戻り値を設定
            End If
        Catch excp As Exception
            MsgBox(excp.Message, MsgBoxStyle.Critical, m_strProgramName)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Creates four text columns in the order ReceiveDateTime, MailAddress, Title, Body; the Add
    ''' order below sets positions, not the declaration order above.
    ''' </summary>
    Private Function mfnc_objDataTable() As DataTable
        Dim objDataTable As New DataTable
        Dim tdBody As DataColumn = New DataColumn("Body")
        Dim tdMailAddress As DataColumn = New DataColumn("MailAddress")
        Dim tdTitle As DataColumn = New DataColumn("Title")
        Dim tdReceiveDateTime As DataColumn = New DataColumn("ReceiveDateTime")

        'データカラム作成
        objDataTable.Columns.Add(tdReceiveDateTime)
        objDataTable.Columns.Add(tdMailAddress)
        objDataTable.Columns.Add(tdTitle)
        objDataTable.Columns.Add(tdBody)

        mfnc_objDataTable = objDataTable
    End Function
#End Region '全てのメールのタイトル等を取得する[ gfnc_objGetMail() ]


#Region "メール送信[ gfnc_blnSendMail() ]"
    '-------------------------------------------------------------
    '機能：メール送信
    '引数：strToAddress     ：送信先メールアドレス
    '     strTitle          : 件名
    '     strBody            : 本文
    '     strFileName        : 添付ファイルフルパス
    '戻値：   TRUE：成功  FALSE：失敗
    '備考：なし
    '-------------------------------------------------------------
    Public Function gfnc_blnSendMail(ByVal strToAddress As String, _
                                     ByVal strTitle As String, _
                                     ByVal strBody As String, _
                                     Optional ByVal strFileName As String = "") _
                                     As Boolean
        ' Stays False for an unregistered address, a refused Connect, or any exception; the
        ' exception path shows no message box.
        gfnc_blnSendMail = False                                'メール送信（TRUE:成功 / FALSE:失敗）
        Dim strMessage As String = ""

        Dim strSaveMailAddress As String = m_objRegistry.gfnc_strRegistry( _
                                            "MailInfo\" & m_strMailAddress, "MailAddress", False)

        'レジストリにメールアドレスが登録されている場合のみ処理を実行
        If Not strSaveMailAddress Is Nothing AndAlso _
           strSaveMailAddress.Trim.Length > 0 Then
            Try
                Dim ipaSMTPServer As IPAddress
                Dim SMTPServer As String
                Dim SMTPPort As Integer
                SMTPServer = m_objMailInfo.SmtpServer                       'SMTPサーバーを設定
                SMTPPort = m_objMailInfo.SmtpPort                           'SMTPサーバーポートを設定
                ' Resolved on every send and the first address taken, so a DNS failure ends the
                ' send with False even without authentication, though only the authenticated
                ' client uses this address.
                ipaSMTPServer = Dns.GetHostByName(SMTPServer).AddressList(0)

                ' メール送信用オブジェクト作成
                Dim objMailWriter As New MailWriter

                ' 送信元メールアドレス
                objMailWriter.FromAddress = m_objMailInfo.MailAddress
                ' 送信元ユーザーを設定
                objMailWriter.Headers.Add("From", m_objMailInfo.MailName & " <" & _
                                                                m_objMailInfo.MailAddress & ">")
                ' 送信先メールアドレス設定
                objMailWriter.ToAddressList.Add(strToAddress)
                ' 送信先ユーザーを設定
                objMailWriter.Headers.Add("To", "宛先人名 <" & strToAddress & ">")
                ' 件名を設定
                objMailWriter.Headers.Add("Subject", strTitle)

                ' 添付ファイルがない場合
                If strFileName.Trim.Length = 0 Then
                    ' A blank strFileName sends a plain text body; otherwise the text and the file
                    ' go together as a multipart message.
                    objMailWriter.MainPart = New TextPart(strBody)
                Else
                    ' 本文パート作成
                    Dim objTextPart As New TextPart(strBody)
                    'ファイルパート作成
                    Dim objFilePart As New FilePart(strFileName)

                    ' パートをまとめる作成
                    Dim objMultiPart As New MultiPart(objTextPart, _
                                                      objFilePart)
                    ' 添付
                    objMailWriter.MainPart = objMultiPart
                End If

                ' SMTP送信用オブジェクト作成
                Dim objedtSMTP As SmtpClient = Nothing
                If m_objMailInfo.Authenticate Then
                    Dim strUserID As String
                    Dim strPassword As String

                    ' Same selects the POP3 credentials for the SMTP login, so one user ID and
                    ' password serve both servers.
                    If m_objMailInfo.Same Then
                        strUserID = m_objMailInfo.Pop3UserID
                        strPassword = m_objMailInfo.Pop3Password
                    Else
                        strUserID = m_objMailInfo.SmtpUserID
                        strPassword = m_objMailInfo.SmtpPassword
                    End If

                    '認証あり
                    ' ユーザID認証
                    Dim objLogon As ISmtpLogon = New AuthLogin( _
                            strUserID, _
                            strPassword)
                    ' 接続先とログオンオブジェクト設定
                    objedtSMTP = New SmtpClient(ipaSMTPServer, SMTPPort, objLogon)
                Else
                    '認証なし
                    ' 接続先設定
                    objedtSMTP = New SmtpClient(SMTPServer, SMTPPort)
                End If

                ' SMTP接続
                Try
                    ' Close in Finally runs whether Connect fails or SendMail throws; an exception
                    ' then reaches the outer Catch and the result stays False.
                    If objedtSMTP.Connect Then
                        ' SMTPに設定した宛先にメールを送信
                        objedtSMTP.SendMail(objMailWriter)
                        ' The result is True only once SendMail has returned.
                        gfnc_blnSendMail = True
                    End If
                Finally
                    ' SMTPから切断
                    objedtSMTP.Close()
                End Try
            Catch excp As Exception
                Exit Function
            End Try
        Else
            strMessage = "指定されたメールアドレス [ " & m_strMailAddress & " ]" & _
                         " の詳細情報が登録されていません"
            MsgBox(strMessage, MsgBoxStyle.Critical, m_strProgramName)
        End If
    End Function
#End Region 'メール送信[ gfnc_blnSendMail() ]
End Class
