<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMailInfo
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMailInfo))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtMailName = New ZenvaVex.CustomControl.cctTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtMailAddress = New ZenvaVex.CustomControl.cctTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtPop3Server = New ZenvaVex.CustomControl.cctTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPop3UserID = New ZenvaVex.CustomControl.cctTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtPop3Password = New ZenvaVex.CustomControl.cctTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtPop3Port = New ZenvaVex.CustomControl.cctTextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtSmtpPort = New ZenvaVex.CustomControl.cctTextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtSmtpPassword = New ZenvaVex.CustomControl.cctTextBox
        Me.lblSmtpPassword = New System.Windows.Forms.Label
        Me.txtSmtpUserID = New ZenvaVex.CustomControl.cctTextBox
        Me.lblSmtpUserID = New System.Windows.Forms.Label
        Me.txtSmtpServer = New ZenvaVex.CustomControl.cctTextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.chkAuthenticate = New System.Windows.Forms.CheckBox
        Me.optSame = New System.Windows.Forms.RadioButton
        Me.optDiffer = New System.Windows.Forms.RadioButton
        Me.cmdEntry = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "メールアカウント"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(25, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "覚えやすい名称を付けて下さい"
        '
        'txtMailName
        '
        Me.txtMailName.BlackList = ""
        Me.txtMailName.clrError = System.Drawing.Color.Pink
        Me.txtMailName.clrGotFocus = System.Drawing.Color.Yellow
        Me.txtMailName.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMailName.FormatString = ""
        Me.txtMailName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtMailName.Location = New System.Drawing.Point(50, 49)
        Me.txtMailName.MaxDate = New Date(9999, 12, 31, 0, 0, 0, 0)
        Me.txtMailName.MaxFigure = 7
        Me.txtMailName.MaxLength = 50
        Me.txtMailName.MaxTime = New Date(1, 1, 1, 23, 59, 59, 0)
        Me.txtMailName.MaxValue = CType(2147483647, Decimal)
        Me.txtMailName.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.txtMailName.MinTime = New Date(CType(0, Long))
        Me.txtMailName.MinValue = CType(-2147483648, Decimal)
        Me.txtMailName.Name = "txtMailName"
        Me.txtMailName.Size = New System.Drawing.Size(305, 19)
        Me.txtMailName.StyleMode = ZenvaVex.CustomControl.cctTextBox.genm_StyleMode.Normal
        Me.txtMailName.TabIndex = 0
        Me.txtMailName.Value = ""
        Me.txtMailName.WhiteList = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(25, 81)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "電子メールアドレス"
        '
        'txtMailAddress
        '
        Me.txtMailAddress.BlackList = ""
        Me.txtMailAddress.clrError = System.Drawing.Color.Pink
        Me.txtMailAddress.clrGotFocus = System.Drawing.Color.Yellow
        Me.txtMailAddress.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMailAddress.FormatString = ""
        Me.txtMailAddress.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMailAddress.Location = New System.Drawing.Point(50, 96)
        Me.txtMailAddress.MaxDate = New Date(9999, 12, 31, 0, 0, 0, 0)
        Me.txtMailAddress.MaxFigure = 7
        Me.txtMailAddress.MaxLength = 50
        Me.txtMailAddress.MaxTime = New Date(1, 1, 1, 23, 59, 59, 0)
        Me.txtMailAddress.MaxValue = CType(2147483647, Decimal)
        Me.txtMailAddress.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.txtMailAddress.MinTime = New Date(CType(0, Long))
        Me.txtMailAddress.MinValue = CType(-2147483648, Decimal)
        Me.txtMailAddress.Name = "txtMailAddress"
        Me.txtMailAddress.Size = New System.Drawing.Size(305, 19)
        Me.txtMailAddress.StyleMode = ZenvaVex.CustomControl.cctTextBox.genm_StyleMode.Normal
        Me.txtMailAddress.TabIndex = 1
        Me.txtMailAddress.Value = ""
        Me.txtMailAddress.WhiteList = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(11, 129)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 12)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "受信"
        '
        'txtPop3Server
        '
        Me.txtPop3Server.BlackList = ""
        Me.txtPop3Server.clrError = System.Drawing.Color.Pink
        Me.txtPop3Server.clrGotFocus = System.Drawing.Color.Yellow
        Me.txtPop3Server.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPop3Server.FormatString = ""
        Me.txtPop3Server.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPop3Server.Location = New System.Drawing.Point(110, 150)
        Me.txtPop3Server.MaxDate = New Date(9999, 12, 31, 0, 0, 0, 0)
        Me.txtPop3Server.MaxFigure = 7
        Me.txtPop3Server.MaxLength = 40
        Me.txtPop3Server.MaxTime = New Date(1, 1, 1, 23, 59, 59, 0)
        Me.txtPop3Server.MaxValue = CType(2147483647, Decimal)
        Me.txtPop3Server.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.txtPop3Server.MinTime = New Date(CType(0, Long))
        Me.txtPop3Server.MinValue = CType(-2147483648, Decimal)
        Me.txtPop3Server.Name = "txtPop3Server"
        Me.txtPop3Server.Size = New System.Drawing.Size(245, 19)
        Me.txtPop3Server.StyleMode = ZenvaVex.CustomControl.cctTextBox.genm_StyleMode.Normal
        Me.txtPop3Server.TabIndex = 2
        Me.txtPop3Server.Value = ""
        Me.txtPop3Server.WhiteList = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(25, 153)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 12)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "サーバー"
        '
        'txtPop3UserID
        '
        Me.txtPop3UserID.BlackList = ""
        Me.txtPop3UserID.clrError = System.Drawing.Color.Pink
        Me.txtPop3UserID.clrGotFocus = System.Drawing.Color.Yellow
        Me.txtPop3UserID.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPop3UserID.FormatString = ""
        Me.txtPop3UserID.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPop3UserID.Location = New System.Drawing.Point(110, 200)
        Me.txtPop3UserID.MaxDate = New Date(9999, 12, 31, 0, 0, 0, 0)
        Me.txtPop3UserID.MaxFigure = 7
        Me.txtPop3UserID.MaxLength = 40
        Me.txtPop3UserID.MaxTime = New Date(1, 1, 1, 23, 59, 59, 0)
        Me.txtPop3UserID.MaxValue = CType(2147483647, Decimal)
        Me.txtPop3UserID.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.txtPop3UserID.MinTime = New Date(CType(0, Long))
        Me.txtPop3UserID.MinValue = CType(-2147483648, Decimal)
        Me.txtPop3UserID.Name = "txtPop3UserID"
        Me.txtPop3UserID.Size = New System.Drawing.Size(245, 19)
        Me.txtPop3UserID.StyleMode = ZenvaVex.CustomControl.cctTextBox.genm_StyleMode.Normal
        Me.txtPop3UserID.TabIndex = 4
        Me.txtPop3UserID.Value = ""
        Me.txtPop3UserID.WhiteList = ""
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(25, 203)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 12)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "アカウント名"
        '
        'txtPop3Password
        '
        Me.txtPop3Password.BlackList = ""
        Me.txtPop3Password.clrError = System.Drawing.Color.Pink
        Me.txtPop3Password.clrGotFocus = System.Drawing.Color.Yellow
        Me.txtPop3Password.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPop3Password.FormatString = ""
        Me.txtPop3Password.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPop3Password.Location = New System.Drawing.Point(110, 225)
        Me.txtPop3Password.MaxDate = New Date(9999, 12, 31, 0, 0, 0, 0)
        Me.txtPop3Password.MaxFigure = 7
        Me.txtPop3Password.MaxLength = 40
        Me.txtPop3Password.MaxTime = New Date(1, 1, 1, 23, 59, 59, 0)
        Me.txtPop3Password.MaxValue = CType(2147483647, Decimal)
        Me.txtPop3Password.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.txtPop3Password.MinTime = New Date(CType(0, Long))
        Me.txtPop3Password.MinValue = CType(-2147483648, Decimal)
        Me.txtPop3Password.Name = "txtPop3Password"
        Me.txtPop3Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPop3Password.Size = New System.Drawing.Size(245, 19)
        Me.txtPop3Password.StyleMode = ZenvaVex.CustomControl.cctTextBox.genm_StyleMode.Normal
        Me.txtPop3Password.TabIndex = 5
        Me.txtPop3Password.Value = ""
        Me.txtPop3Password.WhiteList = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(25, 228)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(52, 12)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "パスワード"
        '
        'txtPop3Port
        '
        Me.txtPop3Port.BlackList = ""
        Me.txtPop3Port.clrError = System.Drawing.Color.Pink
        Me.txtPop3Port.clrGotFocus = System.Drawing.Color.Yellow
        Me.txtPop3Port.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPop3Port.FormatString = ""
        Me.txtPop3Port.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPop3Port.Location = New System.Drawing.Point(110, 175)
        Me.txtPop3Port.MaxDate = New Date(9999, 12, 31, 0, 0, 0, 0)
        Me.txtPop3Port.MaxFigure = 7
        Me.txtPop3Port.MaxLength = 3
        Me.txtPop3Port.MaxTime = New Date(1, 1, 1, 23, 59, 59, 0)
        Me.txtPop3Port.MaxValue = CType(2147483647, Decimal)
        Me.txtPop3Port.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.txtPop3Port.MinTime = New Date(CType(0, Long))
        Me.txtPop3Port.MinValue = CType(-2147483648, Decimal)
        Me.txtPop3Port.Name = "txtPop3Port"
        Me.txtPop3Port.Size = New System.Drawing.Size(23, 19)
        Me.txtPop3Port.StyleMode = ZenvaVex.CustomControl.cctTextBox.genm_StyleMode.Normal
        Me.txtPop3Port.TabIndex = 3
        Me.txtPop3Port.Text = "110"
        Me.txtPop3Port.Value = "110"
        Me.txtPop3Port.WhiteList = ""
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(25, 178)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(33, 12)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "ポート"
        '
        'txtSmtpPort
        '
        Me.txtSmtpPort.BlackList = ""
        Me.txtSmtpPort.clrError = System.Drawing.Color.Pink
        Me.txtSmtpPort.clrGotFocus = System.Drawing.Color.Yellow
        Me.txtSmtpPort.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSmtpPort.FormatString = ""
        Me.txtSmtpPort.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSmtpPort.Location = New System.Drawing.Point(110, 303)
        Me.txtSmtpPort.MaxDate = New Date(9999, 12, 31, 0, 0, 0, 0)
        Me.txtSmtpPort.MaxFigure = 7
        Me.txtSmtpPort.MaxLength = 3
        Me.txtSmtpPort.MaxTime = New Date(1, 1, 1, 23, 59, 59, 0)
        Me.txtSmtpPort.MaxValue = CType(2147483647, Decimal)
        Me.txtSmtpPort.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.txtSmtpPort.MinTime = New Date(CType(0, Long))
        Me.txtSmtpPort.MinValue = CType(-2147483648, Decimal)
        Me.txtSmtpPort.Name = "txtSmtpPort"
        Me.txtSmtpPort.Size = New System.Drawing.Size(23, 19)
        Me.txtSmtpPort.StyleMode = ZenvaVex.CustomControl.cctTextBox.genm_StyleMode.Normal
        Me.txtSmtpPort.TabIndex = 7
        Me.txtSmtpPort.Text = "25"
        Me.txtSmtpPort.Value = "25"
        Me.txtSmtpPort.WhiteList = ""
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(25, 306)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(33, 12)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "ポート"
        '
        'txtSmtpPassword
        '
        Me.txtSmtpPassword.BlackList = ""
        Me.txtSmtpPassword.clrError = System.Drawing.Color.Pink
        Me.txtSmtpPassword.clrGotFocus = System.Drawing.Color.Yellow
        Me.txtSmtpPassword.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSmtpPassword.FormatString = ""
        Me.txtSmtpPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSmtpPassword.Location = New System.Drawing.Point(110, 402)
        Me.txtSmtpPassword.MaxDate = New Date(9999, 12, 31, 0, 0, 0, 0)
        Me.txtSmtpPassword.MaxFigure = 7
        Me.txtSmtpPassword.MaxLength = 40
        Me.txtSmtpPassword.MaxTime = New Date(1, 1, 1, 23, 59, 59, 0)
        Me.txtSmtpPassword.MaxValue = CType(2147483647, Decimal)
        Me.txtSmtpPassword.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.txtSmtpPassword.MinTime = New Date(CType(0, Long))
        Me.txtSmtpPassword.MinValue = CType(-2147483648, Decimal)
        Me.txtSmtpPassword.Name = "txtSmtpPassword"
        Me.txtSmtpPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSmtpPassword.Size = New System.Drawing.Size(245, 19)
        Me.txtSmtpPassword.StyleMode = ZenvaVex.CustomControl.cctTextBox.genm_StyleMode.Normal
        Me.txtSmtpPassword.TabIndex = 12
        Me.txtSmtpPassword.Value = ""
        Me.txtSmtpPassword.WhiteList = ""
        '
        'lblSmtpPassword
        '
        Me.lblSmtpPassword.AutoSize = True
        Me.lblSmtpPassword.Location = New System.Drawing.Point(25, 405)
        Me.lblSmtpPassword.Name = "lblSmtpPassword"
        Me.lblSmtpPassword.Size = New System.Drawing.Size(52, 12)
        Me.lblSmtpPassword.TabIndex = 19
        Me.lblSmtpPassword.Text = "パスワード"
        '
        'txtSmtpUserID
        '
        Me.txtSmtpUserID.BlackList = ""
        Me.txtSmtpUserID.clrError = System.Drawing.Color.Pink
        Me.txtSmtpUserID.clrGotFocus = System.Drawing.Color.Yellow
        Me.txtSmtpUserID.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSmtpUserID.FormatString = ""
        Me.txtSmtpUserID.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSmtpUserID.Location = New System.Drawing.Point(110, 377)
        Me.txtSmtpUserID.MaxDate = New Date(9999, 12, 31, 0, 0, 0, 0)
        Me.txtSmtpUserID.MaxFigure = 7
        Me.txtSmtpUserID.MaxLength = 40
        Me.txtSmtpUserID.MaxTime = New Date(1, 1, 1, 23, 59, 59, 0)
        Me.txtSmtpUserID.MaxValue = CType(2147483647, Decimal)
        Me.txtSmtpUserID.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.txtSmtpUserID.MinTime = New Date(CType(0, Long))
        Me.txtSmtpUserID.MinValue = CType(-2147483648, Decimal)
        Me.txtSmtpUserID.Name = "txtSmtpUserID"
        Me.txtSmtpUserID.Size = New System.Drawing.Size(245, 19)
        Me.txtSmtpUserID.StyleMode = ZenvaVex.CustomControl.cctTextBox.genm_StyleMode.Normal
        Me.txtSmtpUserID.TabIndex = 11
        Me.txtSmtpUserID.Value = ""
        Me.txtSmtpUserID.WhiteList = ""
        '
        'lblSmtpUserID
        '
        Me.lblSmtpUserID.AutoSize = True
        Me.lblSmtpUserID.Location = New System.Drawing.Point(25, 380)
        Me.lblSmtpUserID.Name = "lblSmtpUserID"
        Me.lblSmtpUserID.Size = New System.Drawing.Size(61, 12)
        Me.lblSmtpUserID.TabIndex = 17
        Me.lblSmtpUserID.Text = "アカウント名"
        '
        'txtSmtpServer
        '
        Me.txtSmtpServer.BlackList = ""
        Me.txtSmtpServer.clrError = System.Drawing.Color.Pink
        Me.txtSmtpServer.clrGotFocus = System.Drawing.Color.Yellow
        Me.txtSmtpServer.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSmtpServer.FormatString = ""
        Me.txtSmtpServer.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSmtpServer.Location = New System.Drawing.Point(110, 278)
        Me.txtSmtpServer.MaxDate = New Date(9999, 12, 31, 0, 0, 0, 0)
        Me.txtSmtpServer.MaxFigure = 7
        Me.txtSmtpServer.MaxLength = 40
        Me.txtSmtpServer.MaxTime = New Date(1, 1, 1, 23, 59, 59, 0)
        Me.txtSmtpServer.MaxValue = CType(2147483647, Decimal)
        Me.txtSmtpServer.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.txtSmtpServer.MinTime = New Date(CType(0, Long))
        Me.txtSmtpServer.MinValue = CType(-2147483648, Decimal)
        Me.txtSmtpServer.Name = "txtSmtpServer"
        Me.txtSmtpServer.Size = New System.Drawing.Size(245, 19)
        Me.txtSmtpServer.StyleMode = ZenvaVex.CustomControl.cctTextBox.genm_StyleMode.Normal
        Me.txtSmtpServer.TabIndex = 6
        Me.txtSmtpServer.Value = ""
        Me.txtSmtpServer.WhiteList = ""
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(25, 281)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(45, 12)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "サーバー"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(11, 257)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(31, 12)
        Me.Label13.TabIndex = 14
        Me.Label13.Text = "送信"
        '
        'chkAuthenticate
        '
        Me.chkAuthenticate.AutoSize = True
        Me.chkAuthenticate.Checked = True
        Me.chkAuthenticate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAuthenticate.Location = New System.Drawing.Point(27, 333)
        Me.chkAuthenticate.Name = "chkAuthenticate"
        Me.chkAuthenticate.Size = New System.Drawing.Size(82, 16)
        Me.chkAuthenticate.TabIndex = 8
        Me.chkAuthenticate.Text = "認証が必要"
        Me.chkAuthenticate.UseVisualStyleBackColor = True
        '
        'optSame
        '
        Me.optSame.AutoSize = True
        Me.optSame.Location = New System.Drawing.Point(110, 333)
        Me.optSame.Name = "optSame"
        Me.optSame.Size = New System.Drawing.Size(180, 16)
        Me.optSame.TabIndex = 9
        Me.optSame.Text = "受信メールと同じ設定を使用する"
        Me.optSame.UseVisualStyleBackColor = True
        '
        'optDiffer
        '
        Me.optDiffer.AutoSize = True
        Me.optDiffer.Location = New System.Drawing.Point(110, 355)
        Me.optDiffer.Name = "optDiffer"
        Me.optDiffer.Size = New System.Drawing.Size(209, 16)
        Me.optDiffer.TabIndex = 10
        Me.optDiffer.Text = "次のアカウントとパスワードでログオンする"
        Me.optDiffer.UseVisualStyleBackColor = True
        '
        'cmdEntry
        '
        Me.cmdEntry.Location = New System.Drawing.Point(13, 440)
        Me.cmdEntry.Name = "cmdEntry"
        Me.cmdEntry.Size = New System.Drawing.Size(75, 23)
        Me.cmdEntry.TabIndex = 13
        Me.cmdEntry.Text = "登 録"
        Me.cmdEntry.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(283, 440)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 14
        Me.cmdCancel.Text = "キャンセル"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmMailInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(376, 477)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdEntry)
        Me.Controls.Add(Me.optDiffer)
        Me.Controls.Add(Me.optSame)
        Me.Controls.Add(Me.chkAuthenticate)
        Me.Controls.Add(Me.txtSmtpPort)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtSmtpPassword)
        Me.Controls.Add(Me.lblSmtpPassword)
        Me.Controls.Add(Me.txtSmtpUserID)
        Me.Controls.Add(Me.lblSmtpUserID)
        Me.Controls.Add(Me.txtSmtpServer)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtPop3Port)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtPop3Password)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtPop3UserID)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtPop3Server)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtMailAddress)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtMailName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMailInfo"
        Me.Text = "メールアドレス登録"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMailName As ZenvaVex.CustomControl.cctTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtMailAddress As ZenvaVex.CustomControl.cctTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPop3Server As ZenvaVex.CustomControl.cctTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPop3UserID As ZenvaVex.CustomControl.cctTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPop3Password As ZenvaVex.CustomControl.cctTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPop3Port As ZenvaVex.CustomControl.cctTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtSmtpPort As ZenvaVex.CustomControl.cctTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtSmtpPassword As ZenvaVex.CustomControl.cctTextBox
    Friend WithEvents lblSmtpPassword As System.Windows.Forms.Label
    Friend WithEvents txtSmtpUserID As ZenvaVex.CustomControl.cctTextBox
    Friend WithEvents lblSmtpUserID As System.Windows.Forms.Label
    Friend WithEvents txtSmtpServer As ZenvaVex.CustomControl.cctTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkAuthenticate As System.Windows.Forms.CheckBox
    Friend WithEvents optSame As System.Windows.Forms.RadioButton
    Friend WithEvents optDiffer As System.Windows.Forms.RadioButton
    Friend WithEvents cmdEntry As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
