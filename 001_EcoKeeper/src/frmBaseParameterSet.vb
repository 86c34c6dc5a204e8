' Edits the base settings: three EcoKeeper parameters held in slots 10 to 12 of
' G_EcoKeeperParameter, the Excel report's base information (customer, equipment, two conventional
' kW values, unit price, currency) and four two-choice mode flags. On load it backs up the
' parameter buffer, normalises the mode flags and fills the controls from the globals. Submit runs
' DoGetScreen, which validates through DoCheckScreen before copying the controls into the globals,
' then saves the ini, Excel and parameter files and closes. Exit restores the backup and closes
' without copying anything from the controls.
Option Strict Off
Option Explicit On

Public Class FrmBaseParameterSet
    '
    '   機能： 登録処理
    '
    '   入力： なし
    '
    '   出力： なし
    '
    Private Sub DoSubmit()
        Dim ret As Integer

        ret = DoGetScreen()
        ' A nonzero ret is DoCheckScreen's negative error code. Focus has already been moved to
        ' the failing field, and the form stays open. Otherwise the globals have already been
        ' updated by DoGetScreen, and the save calls below write them out.
        If ret Then
            MsgBox("入力データが間違っています", , Me.Text)
        Else
            '自動オンラインモードをiniファイルへ
            DoSaveINIFile_OnlineMode()
            DoMaintenance_SaveINI2()
            'EXCEL設定保存
            DoSaveExcelOutBaseInf()

            'ファイル更新
            DoWriteEcoKeeperParameter()

            Me.Close()

        End If
    End Sub
    '
    '   機能： フォーム終了処理
    '
    '   入力： なし
    '
    '   出力： なし
    '

    Private Sub DoExitForm()

        Me.Close()

    End Sub


    Private Sub DoInitScreen()

        'パラメータのバックアップを取る
        DoSaveEcoKeeperParameterTemporary()

        cmbOnlineMode.Items.Clear()
        cmbOnlineMode.Items.Add(G_MSG_COMMON_OFLINE)
        cmbOnlineMode.Items.Add(G_MSG_COMMON_ONLINE)
        ' Any nonzero flag is folded to 1 in the global itself, so it is a valid index into the
        ' two-item list; a stored 5 becomes 1 and selects the second item. The order of Items.Add
        ' sets the meaning (index 0 is offline, 1 is online), and DoGetScreen saves SelectedIndex
        ' back. Reordering the items would therefore change the value that is stored.
        If G_AutoOnlineMode <> 0 Then G_AutoOnlineMode = 1
        cmbOnlineMode.SelectedIndex = G_AutoOnlineMode

        cmbWindowMode.Items.Clear()
        cmbWindowMode.Items.Add(G_MSG_COMMON_WINDOWNORMAL)
        cmbWindowMode.Items.Add(G_MSG_COMMON_WINDOWMAXIMA)
        If G_ScreenType <> 0 Then G_ScreenType = 1
        cmbWindowMode.SelectedIndex = G_ScreenType

        cmbCopyMode.Items.Clear()
        cmbCopyMode.Items.Add(G_MSG_COMMON_SCREENPRT)
        cmbCopyMode.Items.Add(G_MSG_COMMON_SCREENJPG)
        If G_ScreenShotFlag <> 0 Then G_ScreenShotFlag = 1
        cmbCopyMode.SelectedIndex = G_ScreenShotFlag

        cmbLogCSVOUT.Items.Clear()
        cmbLogCSVOUT.Items.Add(G_MSG_COMMON_1MINLOGOF)
        cmbLogCSVOUT.Items.Add(G_MSG_COMMON_1MINLOGON)
        If G_DebugLog2 <> 0 Then G_DebugLog2 = 1
        cmbLogCSVOUT.SelectedIndex = G_DebugLog2


        DoLabelInit()

        DoDispScreen0()
        DoDispScreen1()

    End Sub
    Private Sub DoDispScreen0()

        ' Slot 10 is formatted with DoRetStrValEcoKeeper and slots 11 and 12 with
        ' DoRetStrValEcoKeeper2. DoCheckScreen and DoGetScreen use the same pairing per text box,
        ' so the pairings must change together.
        txtItem01.Text = DoRetStrValEcoKeeper(G_EcoKeeperParameter(10))
        txtItem02.Text = DoRetStrValEcoKeeper2(G_EcoKeeperParameter(11))
        txtItem03.Text = DoRetStrValEcoKeeper2(G_EcoKeeperParameter(12))

    End Sub
    Private Sub DoDispScreen1()

        txtBaseItem01.Text = G_XLS_CustomerName.Trim()               '顧客名
        txtBaseItem02.Text = G_XLS_EquiptName.Trim()                 '設備名
        ' The kW values are shown with one decimal and the price with two. DoGetScreen reads them
        ' back with Val, so a kW value of 12.34 comes back as 12.3.
        txtBaseItem03.Text = G_XLS_Conventional_KW1.ToString("0.0")   '従来設備運転時消費電力(1)
        txtBaseItem04.Text = G_XLS_Conventional_KW2.ToString("0.0")   '従来設備運転時消費電力(2)
        txtBaseItem05.Text = G_XLS_ElectricityUnitPrice.ToString("0.00")      '電気料金単価
        txtBaseItem06.Text = G_XLS_CurrencyUnit


    End Sub


    Private Sub DoLabelInit()

        lblTitle.ForeColor = G_bStringColor
        lblItem01.ForeColor = G_bStringColor
        lblItem02.ForeColor = G_bStringColor
        lblItem03.ForeColor = G_bStringColor
        lblItem04.ForeColor = G_bStringColor
        lblItem05.ForeColor = G_bStringColor
        lblItem06.ForeColor = G_bStringColor
        lblItem07.ForeColor = G_bStringColor
        lblItem08.ForeColor = G_bStringColor
        lblItem09.ForeColor = G_bStringColor
        lblItem10.ForeColor = G_bStringColor
        lblItem11.ForeColor = G_bStringColor
        lblItem12.ForeColor = G_bStringColor
        lblItem13.ForeColor = G_bStringColor

    End Sub
    '
    '   機能：画面データ取得処理
    '
    '   入力： なし
    '
    '   出力： エラー番号
    '
    Private Function DoGetScreen() As Integer
        Dim ret As Integer

        '入力チェック
        ret = DoCheckScreen()
        '入力エラー処理
        If ret Then Return ret
        'データセット画面からグローバル変数へコピー
        G_XLS_CustomerName = txtBaseItem01.Text               '顧客名
        G_XLS_EquiptName = txtBaseItem02.Text                 '設備名
        ' Val takes the leading numeric part of the text, so "12.5kW" stores 12.5 and text with no
        ' leading number stores 0. DoCheckScreen applies no range check to these fields.
        G_XLS_Conventional_KW1 = Val(txtBaseItem03.Text)   '従来設備運転時消費電力(1)
        G_XLS_Conventional_KW2 = Val(txtBaseItem04.Text)   '従来設備運転時消費電力(2)
        G_XLS_ElectricityUnitPrice = Val(txtBaseItem05.Text)      '電気料金単価
        G_XLS_CurrencyUnit = txtBaseItem06.Text

        'ソフトディスプレーのデータ入力チェック
        txtItem01.Text = DoRetStrValEcoKeeper(txtItem01.Text)
        txtItem02.Text = DoRetStrValEcoKeeper2(txtItem02.Text)
        txtItem03.Text = DoRetStrValEcoKeeper2(txtItem03.Text)

        'バッファーへ保持
        G_EcoKeeperParameter(10) = Trim(txtItem01.Text)
        G_EcoKeeperParameter(11) = Trim(txtItem02.Text)
        G_EcoKeeperParameter(12) = Trim(txtItem03.Text)


        ' Each combo box always has a selection after DoInitScreen, so these stores are 0 or 1.
        G_AutoOnlineMode = cmbOnlineMode.SelectedIndex
        G_ScreenType = cmbWindowMode.SelectedIndex
        G_ScreenShotFlag = cmbCopyMode.SelectedIndex
        G_DebugLog2 = cmbLogCSVOUT.SelectedIndex

        Return 0

    End Function
    '
    '   機能：画面入力チェック処理
    '
    '   入力：なし
    '
    '   出力：エラー番号
    '
    Private Function DoCheckScreen() As Integer
        ' Returns the code of the first failing check and focuses that control: -1 or -2 for an
        ' empty customer or equipment name, -11 to -13 for out-of-range parameter values, and 0
        ' when all checks pass. The trimming and reformatting below also change the visible text,
        ' even when validation fails.
        Dim tempInt As Double

        '半角、全角スペース除去
        txtBaseItem01.Text = txtBaseItem01.Text.Trim()   '顧客名
        txtBaseItem02.Text = txtBaseItem02.Text.Trim()   '設備名
        txtBaseItem03.Text = txtBaseItem03.Text.Trim()   '従来設備運転時消費電力(1)
        txtBaseItem05.Text = txtBaseItem05.Text.Trim()   '電気料金単価

        'ソフトディスプレーのデータ入力チェック
        txtItem01.Text = DoRetStrValEcoKeeper(txtItem01.Text)
        txtItem02.Text = DoRetStrValEcoKeeper2(txtItem02.Text)
        txtItem03.Text = DoRetStrValEcoKeeper2(txtItem03.Text)


        '未入力項目の有無を確認する
        If txtBaseItem01.Text = "" Then
            txtBaseItem01.Focus()
            Return -1
        End If
        If txtBaseItem02.Text = "" Then
            txtBaseItem02.Focus()
            Return -2
        End If

        '数値範囲チェック
        tempInt = Val(txtItem01.Text)        '電圧
        If (tempInt < 0) Or (tempInt > 999.9) Then
            txtItem01.Focus()
            Return -11
        End If
        tempInt = Val(txtItem02.Text)        'CO2換算係数
        If (tempInt < 0) Or (tempInt > 999.9) Then
            txtItem02.Focus()
            Return -12
        End If
        ' This field allows a wider range, up to 9999.9; for example, 5000 passes here but would
        ' fail the two checks above.
        tempInt = Val(txtItem03.Text)        '電力(kw)基準線
        If (tempInt < 0) Or (tempInt > 9999.9) Then

            txtItem03.Focus()
            Return -13
        End If



        Return 0

    End Function

    '
    '   機能： フォームがアクティブになった時に入力エリアにフォーカスを設定する
    '
    '   入力： eventSender [I/ ]
    '          eventArgs   [I/ ]
    '
    '   出力： なし
    '
    Private Sub FrmBaseParameterSet_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        'データ入力エリアをフォーカス
        Try
            ' Focus is reset on every activation, so returning to the form puts the cursor back on
            ' the customer name.
            txtBaseItem01.Focus()
        Catch excep As Exception
            'この例外が発生するときは、フォームの生成に失敗している
        End Try

    End Sub

    ''' <summary>
    ''' DoInitScreen runs before DoSwitchingLanguage, so the translated texts overwrite the designer
    ''' captions after the fields are filled. The parameter backup is taken inside DoInitScreen, and
    ''' Exit depends on it.
    ''' </summary>
    Private Sub FrmEcoKeeperParameter_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' タイトルバーのアイコンを設定（16x16）
        Me.Icon = G_MyIcon
        'フォームの色
        Me.BackColor = G_bBackColor

        '画面の初期化

        Call DoInitScreen()

        'Language Switching
        Call DoSwitchingLanguage()

    End Sub

    Private Sub CmdSubmit_Click_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdSubmit.Click
        Call DoSubmit()

    End Sub

    ''' <summary>
    ''' Exit restores the buffer from the copy DoInitScreen took, then closes without calling
    ''' DoGetScreen. Control contents therefore never reach the globals on this path.
    ''' </summary>
    Private Sub CmdExit_Click_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdExit.Click

        'パラメータをバックアップから戻す
        Call DoRestoreEcoKeeperParameterTemporary()

        'フォームを閉じる
        Call DoExitForm()

    End Sub

    Private Sub txtItem01_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        DoTextBoxGotFocus(txtItem01)
    End Sub

    Private Sub txtItem01_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        DoTextBoxLostFocus(txtItem01)
    End Sub

    Private Sub txtItem02_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        DoTextBoxGotFocus(txtItem02)
    End Sub

    Private Sub txtItem02_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        DoTextBoxLostFocus(txtItem02)
    End Sub

    ''' <summary>
    ''' Highlights a text box orange while it has focus and returns it to white when it loses focus.
    ''' The combo-box pair below uses the same colours.
    ''' </summary>
    Private Sub DoTextBoxGotFocus(ByRef tbx As System.Windows.Forms.TextBox)
        tbx.BackColor = System.Drawing.Color.Orange
    End Sub

    Private Sub DoTextBoxLostFocus(ByRef tbx As System.Windows.Forms.TextBox)
        tbx.BackColor = System.Drawing.Color.White
    End Sub

    Private Sub DoCmbBoxGotFocus(ByRef tbx As System.Windows.Forms.ComboBox)
        tbx.BackColor = System.Drawing.Color.Orange
    End Sub

    Private Sub DoCmbBoxLostFocus(ByRef tbx As System.Windows.Forms.ComboBox)
        tbx.BackColor = System.Drawing.Color.White
    End Sub

    ''' <summary>
    ''' Language 0 keeps the designer texts. Any other value replaces the form title, the title
    ''' label, labels 01 to 04 and both buttons with G_MSG strings; labels 05 to 13 keep their
    ''' designer text.
    ''' </summary>
    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
            Exit Sub
        End If

        Me.Text = G_MSG_BASEPARASET_TITLE                    '基本設定
        lblTitle.Text = G_MSG_BASEPARASET_TITLE             '基本設定

        lblItem01.Text = G_MSG_BASEPARASET_01
        lblItem02.Text = G_MSG_BASEPARASET_02
        lblItem03.Text = G_MSG_BASEPARASET_03
        lblItem04.Text = G_MSG_BASEPARASET_04

        CmdExit.Text = G_MSG_FORM_BTN02
        CmdSubmit.Text = G_MSG_FORM_BTN01

    End Sub


End Class
