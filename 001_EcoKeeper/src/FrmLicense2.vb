' A dialog lets the user pick a license file, either by dropping it on the text box or through an
' open dialog, and reads a MAC address, a key and a license string from its MAC and SYSTEM
' sections. It reports back to the caller only through the G_IF_ globals. Load sets G_IF_OKCANCEL
' to -1 and clears the outputs. OK sets 0 and copies the values only after all three lengths
' match. The Loc_ fields are shared by the reader and by DoSetLICInf, which writes them to LIC.INI
' in G_MyPath.
Imports System.IO

Public Class FrmLicense2
    ''' <summary>
    ''' Last values read by DoGetLICInf_ByName; btnOK_Click checks them and DoSetLICInf writes them
    ''' out.
    ''' </summary>
    Private Loc_MACADR As String = ""
    Private Loc_KEY As String = ""
    Private Loc_LIC As String = ""

    ''' <summary>
    ''' Exact lengths btnOK_Click demands; 17 is the hyphenated form DoRetFormattedMACADR builds,
    ''' such as "00-11-22-33-44-55".
    ''' </summary>
    Private Const C_MACADR_LEN As Integer = 17  'MACアドレス長
    Private Const C_KEY_LEN As Integer = 50     '登録キー長
    Private Const C_LIC_LEN As Integer = 64     'ライセンス長

    Private Loc_ERRMSG_01 As String = "MACアドレスまたはキー情報が間違っています。"

    Private Const C_FILEEXT As String = ".TXT"
    Private Const C_FILTER = "INIファイル(*.INI)|*.INI|テキストファイル(*.TXT)|*.TXT"


    ''' <summary>
    ''' Clears the three fields first and passes each cleared field as the third argument, so each
    ''' read starts from empty rather than from an earlier file's values.
    ''' </summary>
    Private Sub DoGetLICInf_ByName(ByVal sFileFullPath As String)
        Loc_MACADR = ""
        Loc_KEY = ""
        Loc_LIC = ""

        Dim sSection As String = ""

        sSection = "MAC"
        Loc_MACADR = KSPBAS1.KSPDoGetIniString2(sSection, "ADR01", Loc_MACADR, sFileFullPath)

        sSection = "SYSTEM"
        Loc_KEY = KSPBAS1.KSPDoGetIniString2(sSection, "KEY", Loc_KEY, sFileFullPath)
        Loc_LIC = KSPBAS1.KSPDoGetIniString2(sSection, "LIC", Loc_LIC, sFileFullPath)
    End Sub

    Private Sub DoGetLICInf()
        Dim sFile As String = G_MyPath & "\LIC.INI"
        DoGetLICInf_ByName(sFile)
    End Sub
    ''' <summary>
    ''' Uses the same sections and keys as DoGetLICInf_ByName, so writing and then reading LIC.INI
    ''' returns the same three values.
    ''' </summary>
    Private Sub DoSetLICInf()
        Dim sFile As String = G_MyPath & "\LIC.INI"

        Dim sSection As String = ""

        sSection = "MAC"
        KSPDoSetIniString(sSection, "ADR01", Loc_MACADR, sFile)

        sSection = "SYSTEM"
        KSPDoSetIniString(sSection, "KEY", Loc_KEY, sFile)
        KSPDoSetIniString(sSection, "LIC", Loc_LIC, sFile)
    End Sub
    Private Sub DoInitScreen()
        Me.txtLICFILE.Text = ""
    End Sub

    Private Sub txtLICFILE_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles txtLICFILE.DragDrop

        Dim FileList() As String
        ' A file drop carries an array of paths; only the first is used, and if it is not an
        ' existing file (a folder, say) the text box is left unchanged.
        FileList = e.Data.GetData(System.Windows.Forms.DataFormats.FileDrop, False)

        If IO.File.Exists(FileList(0).ToString) Then
            Dim strFileNaem As String
            strFileNaem = FileList(0).ToString
            Me.txtLICFILE.Text = strFileNaem
        End If

    End Sub

    Private Sub txtLICFILE_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles txtLICFILE.DragEnter

        ' Only file drops get the Copy effect, so DragDrop is only raised with FileDrop data.
        If e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    Private Sub FrmLicense2_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Icon = G_MyIcon

        KSPCenterForm(Me)
        ' Starting at -1 with empty outputs means that closing the form any way other than a
        ' successful OK leaves the caller with "cancelled" and no values.
        G_IF_OKCANCEL = -1

        G_IF_MACADR = ""
        G_IF_KEY = ""
        G_IF_LIC = ""

        DoSwitchingLanguage()

        DoInitScreen()
    End Sub

    Private Sub txtLICFILE_MouseEnter(sender As Object, e As System.EventArgs) Handles txtLICFILE.MouseEnter
        Me.lblHint.Visible = True
    End Sub

    Private Sub txtLICFILE_MouseLeave(sender As Object, e As System.EventArgs) Handles txtLICFILE.MouseLeave
        Me.lblHint.Visible = False
    End Sub

    Private Sub btnREF_Click(sender As System.Object, e As System.EventArgs) Handles btnREF.Click
        Dim sFile As String

        sFile = DoOpenDialogFile()
        ' An empty result means the dialog was cancelled or the chosen file was missing, so the
        ' text box keeps its old value.
        If sFile = "" Then
            Exit Sub
        End If
        Me.txtLICFILE.Text = KSPMakeFullpath_ForCheckInput(sFile)

    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Dim sFileFullPath As String
        Dim iRet1, iRet2, iRet3 As Integer

        ' The trimmed text is used as the path as is; a missing or wrong file simply yields values
        ' that fail the length check below.
        sFileFullPath = Me.txtLICFILE.Text.Trim

        DoGetLICInf_ByName(sFileFullPath)

        iRet1 = Loc_MACADR.Length
        iRet2 = Loc_KEY.Length
        iRet3 = Loc_LIC.Length

        ' Any single mismatch rejects the file and keeps the form open with G_IF_OKCANCEL still
        ' -1; for example an unhyphenated MAC "001122334455" has 12 characters, not 17, and fails.
        If (Loc_MACADR.Length <> C_MACADR_LEN) Or (Loc_KEY.Length <> C_KEY_LEN) Or (Loc_LIC.Length <> C_LIC_LEN) Then
            MsgBox(Loc_ERRMSG_01, , Me.Text)
            Me.txtLICFILE.Focus()
            Exit Sub
        End If

        ' Only the MAC is upper-cased; the key and license are passed on exactly as read.
        G_IF_MACADR = Loc_MACADR.ToUpper
        G_IF_KEY = Loc_KEY
        G_IF_LIC = Loc_LIC

        ' 0 is the success signal the caller tests after the form closes.
        G_IF_OKCANCEL = 0

        Me.Close()

    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        G_IF_OKCANCEL = -1
        Me.Close()
    End Sub
    Private Function DoOpenDialogFile() As String
        Dim i As Integer

        Dim sRet As String = ""
        Dim sFile As String
        Dim sIniFile As String
        Dim sDefDir As String
        Dim sDefFile As String
        Dim sDefExt As String
        Dim sFilter As String

        ' The current directory is captured before the dialog and restored right after it, so
        ' later relative paths resolve as they did before.
        Dim SaveDir As String = Directory.GetCurrentDirectory
        sDefDir = KSPMyAppDir()
        sDefFile = ""
        sDefExt = C_FILEEXT
        sFilter = C_FILTER
        sIniFile = KSPCommonDialog.KSPShowOpenDialog(sDefDir, sDefFile, sDefExt, sFilter)
        System.Environment.CurrentDirectory = SaveDir

        ' A zero-length result means the dialog returned no file.
        If sIniFile.Length < 1 Then Return sRet

        i = KSPFileIsExist(sIniFile)
        ' Any nonzero result from KSPFileIsExist counts as missing; the user is told and "" is
        ' returned.
        If i <> 0 Then
            sFile = "ファイルがありません。(" & sIniFile & ")"
            MsgBox(sFile, MsgBoxStyle.Critical, "ライセンス情報ファイルを選択")
            Return sRet
        End If
        Return sIniFile
    End Function


    Private Sub DoSwitchingLanguage()
        ' A G_Language of 0 keeps the designer captions; any other value switches the captions to
        ' English.
        If G_Language = 0 Then
            Exit Sub
        End If
        Me.Text = "License Information Registration"
        Me.lblTtl01.Text = "MAC Address"
        Me.btnREF.Text = "Ref"
        Me.btnOK.Text = "Submit"
        Me.btnCancel.Text = "Exit"
    End Sub
    Private Sub txtLICFILE_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtLICFILE.TextChanged

    End Sub
End Class
