''' <summary>
''' Lets the user view and edit three license values (a MAC address, a key and a license string)
''' kept in LIC.INI in the program folder. On load the values are read into fields and copied into
''' the Loc_BAC_ snapshot. The screen texts are then switched by language and the text boxes are
''' filled. OK trims and length-checks the boxes, copies them into the fields and rewrites the INI
''' only when a value differs from the snapshot. Ref takes a license chosen through FrmLicense2 once
''' its MAC address matches, and the output button writes the same three values to a file the user
''' picks.
''' </summary>
Public Class FrmLicense

    Private Loc_MACADR As String = ""
    Private Loc_KEY As String = ""
    Private Loc_LIC As String = ""

    Private Loc_BAC_MACADR As String = ""
    Private Loc_BAC_KEY As String = ""
    Private Loc_BAC_LIC As String = ""

    ''' <summary>
    ''' These are the exact lengths DoGetScreen demands after trimming. For example, 17 fits a MAC
    ''' address written as six two-digit hex pairs with five separators, such as 00-11-22-33-44-55.
    ''' </summary>
    Private Const C_MACADR_LEN As Integer = 17
    Private Const C_KEY_LEN As Integer = 50
    Private Const C_LIC_LEN As Integer = 64

    ''' <summary>
    ''' These are the default message texts. DoSwitchingLanguage replaces them with English when
    ''' G_Language is not 0, so it must run before any message can be shown.
    ''' </summary>
    Private Loc_ERRMSG_01 As String = "MACアドレス情報が間違っています。"
    Private Loc_ERRMSG_02 As String = "キー情報が間違っています。"
    Private Loc_ERRMSG_03 As String = "ライセンス情報が間違っています。"

    Private Loc_MSG_01 As String = "更新情報を保存しました。"


    ''' <summary>
    ''' Reads MAC/ADR01, SYSTEM/KEY and SYSTEM/LIC from LIC.INI, passing each field's current value
    ''' as the third argument. The closing copies record the loaded state so btnOK_Click can tell
    ''' whether anything was edited.
    ''' </summary>
    Private Sub DoGetLICInf()

        Dim PGM_CONFIG_PATH As String = G_MyPath & "\LIC.INI"

        Dim Loc_SECTION As String
        Dim Loc_HENSU As String

        Loc_SECTION = "MAC"
        Loc_HENSU = "ADR01"
        Loc_MACADR = KSPDoGetIniString(Loc_SECTION, Loc_HENSU, Loc_MACADR, PGM_CONFIG_PATH)

        Loc_SECTION = "SYSTEM"
        Loc_HENSU = "KEY"
        Loc_KEY = KSPDoGetIniString(Loc_SECTION, Loc_HENSU, Loc_KEY, PGM_CONFIG_PATH)

        Loc_HENSU = "LIC"
        Loc_LIC = KSPDoGetIniString(Loc_SECTION, Loc_HENSU, Loc_LIC, PGM_CONFIG_PATH)

        Loc_BAC_MACADR = Loc_MACADR
        Loc_BAC_KEY = Loc_KEY
        Loc_BAC_LIC = Loc_LIC

    End Sub

    ''' <summary>
    ''' Writes the fields under the same sections and keys that DoGetLICInf reads. It is called only
    ''' from btnOK_Click, after validation has passed.
    ''' </summary>
    Private Sub DoSetLICInf()

        Dim PGM_CONFIG_PATH As String = G_MyPath & "\LIC.INI"

        Dim Loc_SECTION As String
        Dim Loc_HENSU As String
        Dim Loc_VALUE As String

        Loc_SECTION = "MAC"
        Loc_HENSU = "ADR01"
        Loc_VALUE = Loc_MACADR
        KSPDoSetIniString(Loc_SECTION, Loc_HENSU, Loc_VALUE, PGM_CONFIG_PATH)

        Loc_SECTION = "SYSTEM"
        Loc_HENSU = "KEY"
        Loc_VALUE = Loc_KEY
        KSPDoSetIniString(Loc_SECTION, Loc_HENSU, Loc_VALUE, PGM_CONFIG_PATH)

        Loc_HENSU = "LIC"
        Loc_VALUE = Loc_LIC
        KSPDoSetIniString(Loc_SECTION, Loc_HENSU, Loc_VALUE, PGM_CONFIG_PATH)

    End Sub

    Private Sub DoInitScreen()

        ' Appends to the title after DoSwitchingLanguage has run, so the suffix is kept even when
        ' the English title replaces the form text.
        Me.Text = Me.Text & " (試用期限:" & 20291231 & ")"

        Call DoDispScreen()

    End Sub

    Private Sub DoDispScreen()

        Me.txtMACADR.Text = Loc_MACADR
        Me.txtKEY.Text = Loc_KEY
        Me.txtLICENSE.Text = Loc_LIC

    End Sub

    ''' <summary>
    ''' Returns 0 when all three boxes are valid and -1 otherwise. The trimmed text is written back
    ''' so the user sees exactly what was checked. Checks run in the order MAC, key, license, and
    ''' the first failure shows its message, focuses that box and stops. A 16-character MAC
    ''' therefore returns -1 without the key being checked.
    ''' </summary>
    Private Function DoGetScreen() As Integer

        DoGetScreen = -1

        Me.txtMACADR.Text = Me.txtMACADR.Text.Trim
        Me.txtKEY.Text = Me.txtKEY.Text.Trim
        Me.txtLICENSE.Text = Me.txtLICENSE.Text.Trim

        If Me.txtMACADR.Text.Length <> C_MACADR_LEN Then
            Call DoErrMsg1()
            Me.txtMACADR.Focus()
            Exit Function
        End If

        If Me.txtKEY.Text.Length <> C_KEY_LEN Then
            Call DoErrMsg2()
            Me.txtKEY.Focus()
            Exit Function
        End If

        If Me.txtLICENSE.Text.Length <> C_LIC_LEN Then
            Call DoErrMsg3()
            Me.txtLICENSE.Focus()
            Exit Function
        End If

        ' The fields change only after all three checks pass, so a rejected entry never leaves a
        ' partial update.
        Loc_MACADR = Me.txtMACADR.Text
        Loc_KEY = Me.txtKEY.Text
        Loc_LIC = Me.txtLICENSE.Text

        Return 0

    End Function

    Private Sub DoErrMsg1()
        MsgBox(Loc_ERRMSG_01, MsgBoxStyle.OkOnly, Me.Text)
    End Sub
    Private Sub DoErrMsg2()
        MsgBox(Loc_ERRMSG_02, MsgBoxStyle.OkOnly, Me.Text)
    End Sub
    Private Sub DoErrMsg3()
        MsgBox(Loc_ERRMSG_03, MsgBoxStyle.OkOnly, Me.Text)
    End Sub

    '****************************************************************
    '   フォーム・ロード処理
    '****************************************************************
    Private Sub FrmLicense_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Control As Form

        Me.Icon = G_MyIcon

        '【位置調整】
        Control = Me
        KSPCenterForm(Control)

        '////////////////////////////////////////////////
        '//　ライセンス情報取得
        '////////////////////////////////////////////////
        Call DoGetLICInf()

        ' 言語切替
        DoSwitchingLanguage()


        ' 画面初期化
        Call DoInitScreen()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        '////////////////////////////////////////////////////////////////////
        '//  ボタン・クリック(キャンセル)
        '////////////////////////////////////////////////////////////////////
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        '////////////////////////////////////////////////////////////////////
        '//　ボタン・クリック(OK)
        '////////////////////////////////////////////////////////////////////
        Dim RC As Integer

        RC = DoGetScreen()
        If RC <> 0 Then
            Exit Sub
        End If

        ' Comparing against the snapshot from load means an unchanged form closes without writing
        ' the file or showing the saved message.
        If Loc_MACADR <> Loc_BAC_MACADR Or _
           Loc_KEY <> Loc_BAC_KEY Or _
           Loc_LIC <> Loc_BAC_LIC Then
            Call DoSetLICInf()
            MsgBox(Loc_MSG_01, MsgBoxStyle.OkOnly, Me.Text)
        End If

        Me.Close()

    End Sub

    Private Sub btnREF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnREF.Click

        ' ライセンスファイル選択画面呼び出し
        Call subLICENSEFILE()

        ' The globals are read after the dialog closes, and 0 is taken as acceptance. The chosen
        ' file's MAC must equal the field loaded from LIC.INI, not the text box, or it is
        ' rejected.
        If G_IF_OKCANCEL = 0 Then
            If Loc_MACADR <> G_IF_MACADR Then
                MsgBox("指定ライセンスファイルは本PCのライセンス情報ではありません。", MsgBoxStyle.OkOnly, Me.Text)
                Exit Sub
            End If

            ' Only the license is staged here. DoDispScreen then refills all three boxes from the
            ' fields, so unsaved edits in the MAC and key boxes are replaced. Nothing is saved
            ' until OK succeeds.
            Loc_LIC = G_IF_LIC

            Call DoDispScreen()

        End If

    End Sub

    ''' <summary>
    ''' Exports the fields, as loaded or last accepted, rather than the text box contents. It uses
    ''' the same section and key layout as LIC.INI, with LIC.TXT on the desktop as the suggested
    ''' file. An empty result from the dialog ends without writing.
    ''' </summary>
    Private Sub btnLicInfOut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLicInfOut.Click

        Dim Loc_PATH As String
        Dim Loc_FNAME As String
        Dim Loc_EXT As String
        Dim Loc_FFILTER As String

        Dim Loc_SECTION As String
        Dim Loc_HENSU As String
        Dim Loc_VALUE As String

        Dim Loc_OPENFILE As String

        ' デスクトップのパス
        Loc_PATH = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        Loc_FNAME = "LIC"
        Loc_EXT = ".TXT"
        Loc_FFILTER = "TXTファイル(*.TXT)|*.TXT"

        ' 保存ファイル名指定
        Loc_OPENFILE = KSPShowSaveDialog(Loc_PATH, Loc_FNAME, Loc_EXT, Loc_FFILTER)
        If Loc_OPENFILE = "" Then
            Exit Sub
        End If

        ' KEY,LIC作成
        Loc_SECTION = "SYSTEM"
        Loc_HENSU = "KEY"
        Loc_VALUE = Loc_KEY
        KSPDoSetIniString(Loc_SECTION, Loc_HENSU, Loc_VALUE, Loc_OPENFILE)

        Loc_HENSU = "LIC"
        Loc_VALUE = Loc_LIC
        KSPDoSetIniString(Loc_SECTION, Loc_HENSU, Loc_VALUE, Loc_OPENFILE)

        Loc_SECTION = "MAC"
        Loc_HENSU = "ADR01"
        Loc_VALUE = Loc_MACADR
        KSPDoSetIniString(Loc_SECTION, Loc_HENSU, Loc_VALUE, Loc_OPENFILE)

    End Sub

    Private Sub subLICENSEFILE()

        Dim Dialog As New FrmLicense2

        Dialog.ShowDialog()

        ' A form shown with ShowDialog is not disposed when it closes, so it is released here
        ' explicitly.
        Dialog.Dispose()

    End Sub

    Private Sub DoSwitchingLanguage()
        ' A value of 0 keeps the designer texts and the default messages, while any other value
        ' switches the title, labels, buttons and messages to English.
        If G_Language = 0 Then
        Else

            Loc_ERRMSG_01 = "The MAC address information is incorrect."
            Loc_ERRMSG_02 = "The key information is wrong."
            Loc_ERRMSG_03 = "The license information is incorrect."

            Loc_MSG_01 = "Update information saved."

            Me.Text = "License Information Registration"
            Me.lblTtl01.Text = "MAC Address"
            Me.lblTtl02.Text = "Key"
            Me.lblTtl03.Text = "License"
            Me.btnREF.Text = "Ref"
            Me.btnOK.Text = "Submit"
            Me.btnCancel.Text = "Exit"

        End If

    End Sub

End Class
