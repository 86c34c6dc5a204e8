Option Explicit On

''' <summary>
''' Mail base settings (SMTP), kept in MAILINF.INI in the exe folder. FrmMailBaseInfSet edits
''' them, ModMail requires them before it starts SendMail.exe.
''' </summary>
Module ModMailBaseInf

    Private Const C_SECTION As String = "MAILINF"

    Public G_SendFrSMTP As String = ""              'SMTPサーバ
    Public G_SendFrSMTPPORT As Integer = 0          'SMTPポート 0:自動 1:587(TLS) 2:465(SSL) 3:587(SSLなし)
    Public G_FromUser As String = ""                'アカウント
    Public G_FromPassword As String = ""            'パスワード
    Public G_FromMailAdr As String = ""             '送信元メールアドレス

    '-----------------------------------------------
    '   メール基本情報読込
    '-----------------------------------------------
    Public Sub DoReadMailBaseInf()
        Dim sFullPath As String = G_MyPath & "\" & GC_MAILINF_INIFILE

        ' Defaults are the current values, so a missing key keeps what is in memory.
        G_SendFrSMTP = KSPDoGetIniString(C_SECTION, "SENDFRSMTP", G_SendFrSMTP, sFullPath)
        G_SendFrSMTPPORT = CInt(Val(KSPDoGetIniString(C_SECTION, "SENDFRSMTPPORT", G_SendFrSMTPPORT.ToString, sFullPath)))
        G_FromUser = KSPDoGetIniString(C_SECTION, "FROMUSER", G_FromUser, sFullPath)
        G_FromPassword = KSPDoGetIniString(C_SECTION, "FROMPASSWORD", G_FromPassword, sFullPath)
        G_FromMailAdr = KSPDoGetIniString(C_SECTION, "FROMMAILADR", G_FromMailAdr, sFullPath)
    End Sub

    '-----------------------------------------------
    '   メール基本情報保存
    '-----------------------------------------------
    Public Sub DoSaveMailBaseInf()
        Dim sFullPath As String = G_MyPath & "\" & GC_MAILINF_INIFILE

        KSPDoSetIniString(C_SECTION, "SENDFRSMTP", G_SendFrSMTP, sFullPath)
        KSPDoSetIniString(C_SECTION, "SENDFRSMTPPORT", G_SendFrSMTPPORT.ToString, sFullPath)
        KSPDoSetIniString(C_SECTION, "FROMUSER", G_FromUser, sFullPath)
        KSPDoSetIniString(C_SECTION, "FROMPASSWORD", G_FromPassword, sFullPath)
        KSPDoSetIniString(C_SECTION, "FROMMAILADR", G_FromMailAdr, sFullPath)
    End Sub

End Module
