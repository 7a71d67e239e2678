''' <summary>
''' Registry key name equal to the MailInfo prefix SystemMailer builds setting paths with.
''' </summary>
Friend Module m_basCommon
    Public Const gcst_strRegistryKey As String = "MailInfo"

End Module
