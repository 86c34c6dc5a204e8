Option Explicit On

''' <summary>
''' Licence state. LIC.INI in the exe folder holds [MAC] ADR01 (this PC's first address) and
''' [SYSTEM] KEY (KSPDoCryptHex of that address + the date), both rewritten at every start by
''' DoInitLicenseProc before the check, and [SYSTEM] LIC (64 hex characters, FrmLicense).
''' Without a valid LIC the program runs as a trial: basic use until C_TRIAL_LIMIT, no options,
''' no mail.
''' </summary>
Module ModLicense

    Public Const GC_APPLI_LICENSE_09EKP As Integer = 9      'アプリケーション番号 09:EcoKeeper

    Public Const GC_LICENSE_BUNRUI1 As Integer = 1          '基本機能
    Public Const GC_LICENSE_BUNRUI9 As Integer = 9          'オプション機能(メール・UDP設定)

    Public Const GC_LICENSE_NONMSGBOX As Integer = 0        '拒否時メッセージなし
    Public Const GC_LICENSE_USEMSGBOX As Integer = 1        '拒否時メッセージ表示

    Public Const GC_NOLICENSE_MSG As String = "ライセンスがありません。"

    Public G_HaveLicense As Integer = 0                     '0:試用版 1:ライセンスあり
    Public G_HaveMailLicense As Integer = 0                 '0:メール送信不可 1:メール送信可
    Public G_LicensedMAC As String = ""                     'ライセンスされたMACアドレス
    Public G_TrialVer_Msg As String = ""                    'タイトルの試用版表示

    ''' <summary>
    ''' Last day of the trial, as FrmLicense shows it.
    ''' </summary>
    Private Const C_TRIAL_LIMIT As String = "20291231"

    Private Const C_KEY_LEN As Integer = 50                 'KSPDoCryptHex(MAC) 42 + 日付 8
    Private Const C_LIC_LEN As Integer = 64
    Private Const C_MACADR_LEN As Integer = 17

    '-----------------------------------------------
    '   ライセンス初期化(試用版の状態にする)
    '-----------------------------------------------
    Public Sub DoLicenceInit()
        G_HaveLicense = 0
        G_HaveMailLicense = 0
        G_LicensedMAC = ""
        If G_Language = 0 Then
            G_TrialVer_Msg = "【試用版】"
        Else
            G_TrialVer_Msg = "[Trial]"
        End If
    End Sub

    '-----------------------------------------------
    '   ライセンスチェック
    '   戻り値 : 0=ライセンスあり  -1=なし(試用版)
    '-----------------------------------------------
    ''' <summary>
    ''' LIC must decrypt (KSPDoDeCryptHex, key 1) with a sound checksum to 28 characters:
    ''' 1-17 the MAC address, 18-19 the application number, 20 "1" when mail is licensed.
    ''' The address must be the one KEY encrypts and ADR01 holds.
    ''' </summary>
    Public Function DoLicenseCheck(ByVal intAppli As Integer) As Integer
        Dim sFile As String = G_MyPath & "\" & KSD_MACADDRESS_INIFILE
        Dim sMAC, sKEY, sLIC As String
        Dim sKeyMAC, sText As String

        G_HaveLicense = 0
        G_HaveMailLicense = 0
        G_LicensedMAC = ""

        sMAC = KSPDoGetIniString2("MAC", "ADR01", "", sFile)
        sKEY = KSPDoGetIniString2("SYSTEM", "KEY", "", sFile)
        sLIC = KSPDoGetIniString2("SYSTEM", "LIC", "", sFile)
        If sKEY.Length <> C_KEY_LEN Or sLIC.Length <> C_LIC_LEN Then
            Return -1
        End If

        ' 本PCのMAC(KEYの日付を除いた部分)
        sKeyMAC = KSPDoDeCryptHex(C_KeyNo_1, sKEY.Substring(0, C_KEY_LEN - 8))
        sText = KSPDoDeCryptHex(C_KeyNo_1, sLIC)
        ' An empty result means a bad checksum or text that is not hex.
        If sKeyMAC.Length <> C_MACADR_LEN Or sText.Length < 20 Then
            Return -1
        End If
        If sKeyMAC <> sMAC Or sText.Substring(0, C_MACADR_LEN) <> sKeyMAC Then
            Return -1
        End If
        If sText.Substring(17, 2) <> intAppli.ToString("00") Then
            Return -1
        End If

        G_HaveLicense = 1
        G_LicensedMAC = sKeyMAC
        If sText.Substring(19, 1) = "1" Then
            G_HaveMailLicense = 1
        End If
        Return 0
    End Function

    '-----------------------------------------------
    '   機能使用可否チェック
    '   戻り値 : 0=使用可  -1=使用不可
    '-----------------------------------------------
    Public Function DoLicenseDOFUNCCHECK(ByVal intBunrui As Integer, ByVal intMsgMode As Integer) As Integer
        Dim iRet As Integer = 0

        ' The trial allows basic use until its last day and nothing else.
        If G_HaveLicense = 0 Then
            If intBunrui <> GC_LICENSE_BUNRUI1 OrElse KSPToday2() > C_TRIAL_LIMIT Then
                iRet = -1
            End If
        End If

        If iRet <> 0 And intMsgMode = GC_LICENSE_USEMSGBOX Then
            MsgBox(GC_NOLICENSE_MSG, MsgBoxStyle.Exclamation)
        End If
        Return iRet
    End Function

    ''' <summary>
    ''' True when the function is refused; the refusal is shown here, the callers only return.
    ''' </summary>
    Public Function DoLicenseCANDOFUNC(ByVal intBunrui As Integer) As Boolean
        Return DoLicenseDOFUNCCHECK(intBunrui, GC_LICENSE_USEMSGBOX) <> 0
    End Function

End Module
