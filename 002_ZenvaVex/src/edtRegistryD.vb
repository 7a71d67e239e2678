Imports Microsoft.Win32

''' <summary>
''' Reads and writes the program's values in the registry, under one root key of the program.
''' </summary>
Public Class edtRegistryD
    'プログラムのルートキー
    Private Const mcst_strRootKey As String = "Software\ZenvaVex\"

    '-------------------------------------------------------------
    '機能：レジストリの値を取得
    '引数：strKey          ：キー（"BugTicket"、"MailInfo\アドレス"…）
    '     strName         ：値の名前
    '     blnLocalMachine ：TRUE：全ユーザー共通  FALSE：現在のユーザー
    '戻値：値（未登録は Nothing）
    '-------------------------------------------------------------
    Public Function gfnc_strRegistry(ByVal strKey As String, ByVal strName As String, ByVal blnLocalMachine As Boolean) As String
        Using objKey As RegistryKey = mfnc_objHive(blnLocalMachine).OpenSubKey(mcst_strRootKey & strKey)
            If objKey Is Nothing Then
                Return Nothing
            End If
            Return objKey.GetValue(strName)
        End Using
    End Function

    '-------------------------------------------------------------
    '機能：レジストリに値を設定（キーがなければ作成）
    '引数：strKey          ：キー
    '     strName         ：値の名前
    '     strValue        ：値
    '     blnLocalMachine ：TRUE：全ユーザー共通  FALSE：現在のユーザー
    '戻値：   TRUE：成功  FALSE：失敗
    '-------------------------------------------------------------
    Public Function gfnc_blnSetRegistry(ByVal strKey As String, ByVal strName As String, ByVal strValue As String, ByVal blnLocalMachine As Boolean) As Boolean
        Try
            Using objKey As RegistryKey = mfnc_objHive(blnLocalMachine).CreateSubKey(mcst_strRootKey & strKey)
                objKey.SetValue(strName, strValue)
            End Using
            Return True
        Catch objExcept As System.Exception
            Return False
        End Try
    End Function

    Private Function mfnc_objHive(ByVal blnLocalMachine As Boolean) As RegistryKey
        Return If(blnLocalMachine, Registry.LocalMachine, Registry.CurrentUser)
    End Function
End Class
