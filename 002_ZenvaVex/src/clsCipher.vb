Imports System.Security.Cryptography
Imports System.Text

Namespace cngCipher
    ''' <summary>
    ''' Encrypts the account passwords for the registry: AES under the program's key, as Base64 text.
    ''' </summary>
    Public Class clsCipher
        ''' <summary>
        ''' The passphrase and the UTF-8 bytes of gcst_strRegistryKey, used as salt, are the only
        ''' inputs to the key, so any change to either makes every password already stored in the
        ''' registry undecryptable.
        ''' </summary>
        Private Const mcst_strPassPhrase As String = "ZenvaVex BugTicket MailInfo"

        '-------------------------------------------------------------
        '機能：暗号化
        '引数：strText ：平文
        '戻値：暗号文（Base64）　空文字・Nothing は ""
        '-------------------------------------------------------------
        Public Function mfnc_strEncrypt(ByVal strText As String) As String
            ' Nothing and "" both give "", so a blank password is stored as an empty value rather
            ' than as a cipher text.
            If String.IsNullOrEmpty(strText) Then
                Return ""
            End If
            Dim bytText() As Byte = Encoding.UTF8.GetBytes(strText)
            Using objAes As Aes = mfnc_objAes()
                ' A new Aes object is built for each call, and its key and IV are derived afresh
                ' each time, so text encrypted in one run decrypts in another.
                Return Convert.ToBase64String(objAes.CreateEncryptor().TransformFinalBlock(bytText, 0, bytText.Length))
            End Using
        End Function

        '-------------------------------------------------------------
        '機能：復号化
        '引数：strText ：暗号文（Base64）
        '戻値：平文　空文字・Nothing は ""
        '-------------------------------------------------------------
        Public Function mfnc_strDecrypt(ByVal strText As String) As String
            If String.IsNullOrEmpty(strText) Then
                Return ""
            End If
            ' Text that isn't Base64 makes FromBase64String throw a FormatException before any
            ' decryption starts.
            Dim bytText() As Byte = Convert.FromBase64String(strText)
            Using objAes As Aes = mfnc_objAes()
                Return Encoding.UTF8.GetString(objAes.CreateDecryptor().TransformFinalBlock(bytText, 0, bytText.Length))
            End Using
        End Function

        Private Function mfnc_objAes() As Aes
            ' Uses 1000 PBKDF2 iterations over the passphrase and salt; encryption and decryption
            ' must derive identically.
            Dim objKey As New Rfc2898DeriveBytes(mcst_strPassPhrase, Encoding.UTF8.GetBytes(gcst_strRegistryKey), 1000)
            Dim objAes As Aes = Aes.Create()
            ' GetBytes continues one output stream, so the 32-byte key (AES-256) comes first and
            ' the IV is the next 16 bytes; swapping these two lines would change both values.
            objAes.Key = objKey.GetBytes(32)
            objAes.IV = objKey.GetBytes(16)
            Return objAes
        End Function
    End Class
End Namespace
