' Lets the user pick the program's display colors in a dialog. On load, every color is copied from
' the G_b globals into this form's public My_b fields. Each set button opens the shared
' ColorDialog1 on the stored color and writes the new color back only when the user confirms it
' there, while a swatch label shows the current value. Only the form background and the caption
' text color are applied to this form as they change; the other colors only update their swatches.
' ButtonOK and BtnExit close the form with OK or Cancel, and nothing here writes the chosen colors
' back to the globals.
Option Strict On
Option Explicit On

Public Class FrmGlaphSetting

    ''' <summary>
    ''' Besides being kept as a result, this value is applied to Me.BackColor at load and on every
    ''' change, so the dialog previews it on itself.
    ''' </summary>
    Public My_bBackColor As Color               'フォームBackColor
    ''' <summary>
    ''' This form draws no graph, so a change to this color shows only on the lblColor2 swatch.
    ''' </summary>
    Public My_bGlaphBackColor As Color          'グラフ背景色
    Public My_bBarColor1 As Color               'バーカラー１
    Public My_bBarColor2 As Color               'バーカラー２
    ''' <summary>
    ''' Nine elements, indexes 0 to 8. Load copies all nine from G_bBarColorSen, but Button11 to
    ''' Button18 and their swatches cover only indexes 1 to 8 (Button11 edits index 1, Button18
    ''' edits index 8), so index 0 passes through unchanged.
    ''' </summary>
    Public My_bBarColorSen(8) As Color          'グラフバーカラー配列
    Public My_bKijunBarColor As Color           '基準線バーカラー
    ''' <summary>
    ''' Applied as ForeColor to the caption labels through DrowStringColor, both at load and after
    ''' Button6 changes it.
    ''' </summary>
    Public My_bStringColor As Color             '文字色
    Public My_bGridColor As Color               'グリッド色
    Public My_bBarWakuColor As Color            'バーの枠の色

    '文字色系の書式を実行
    Private Sub DrowStringColor()
        '文字色を変更
        lblTItle.ForeColor = My_bStringColor
        ' Label1 to Label8 and Label11 to Label18 caption the sixteen color rows. The set buttons
        ' and the lblColor swatches are not recolored here, so they keep their own text colors.
        Label1.ForeColor = My_bStringColor
        Label2.ForeColor = My_bStringColor
        Label3.ForeColor = My_bStringColor
        Label4.ForeColor = My_bStringColor
        Label5.ForeColor = My_bStringColor
        Label6.ForeColor = My_bStringColor
        Label7.ForeColor = My_bStringColor
        Label8.ForeColor = My_bStringColor
        Label11.ForeColor = My_bStringColor
        Label12.ForeColor = My_bStringColor
        Label13.ForeColor = My_bStringColor
        Label14.ForeColor = My_bStringColor
        Label15.ForeColor = My_bStringColor
        Label16.ForeColor = My_bStringColor
        Label17.ForeColor = My_bStringColor
        Label18.ForeColor = My_bStringColor
    End Sub

    ''' <summary>
    ''' The globals are copied into the My_b fields before the swatches are filled and before
    ''' DrowStringColor runs, because DrowStringColor reads My_bStringColor. DoSwitchingLanguage
    ''' comes last and sets only Text properties, so it does not interfere with the color steps.
    ''' </summary>
    Private Sub FrmGlaphSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'アイコン設定
        Me.Icon = G_MyIcon

        '背景色変更
        Me.BackColor = G_bBackColor

        '背景色
        My_bBackColor = G_bBackColor
        '人数グラフ背景色
        My_bGlaphBackColor = G_bGlaphBackColor
        '人数キジュンバーカラー１
        My_bBarColor1 = G_bBarColor1
        '人数キジュンバーカラー２
        My_bBarColor2 = G_bBarColor2
        '人数キジュン色
        My_bKijunBarColor = G_bKijunBarColor
        '文字色
        My_bStringColor = G_bStringColor


        ' Grid and bar-frame colors have no preview on this form; they are only carried in the
        ' fields and shown on lblColor7 and lblColor8.
        My_bGridColor = G_bGridColor
        My_bBarWakuColor = G_bBarWakuColor

        'バーの色を初期化
        Dim i As Integer
        ' Color is a structure, so copying element by element gives this form its own array. Picks
        ' made in the dialog change My_bBarColorSen and leave G_bBarColorSen as it was.
        For i = 0 To 8
            My_bBarColorSen(i) = G_bBarColorSen(i)
        Next i

        '各色の変更
        lblColor1.BackColor = My_bBackColor             'フォーム背景色表示

        lblColor2.BackColor = My_bGlaphBackColor        'グラフ背景色

        lblColor3.BackColor = My_bBarColor1             'バーカラー１

        lblColor4.BackColor = My_bBarColor2             'バーカラー２

        lblColor5.BackColor = My_bKijunBarColor         'キジュン色

        ' lblColor6 shows the text color as a fill, while DrowStringColor applies the same value
        ' as ForeColor of the caption labels.
        lblColor6.BackColor = My_bStringColor           '文字色

        lblColor7.BackColor = My_bGridColor             'グリッド色

        lblColor8.BackColor = My_bBarWakuColor          'バーの枠色

        ' These swatches read G_bBarColorSen rather than My_bBarColorSen. Right after the loop
        ' above both hold the same values, so each swatch matches the element its button will
        ' edit, for example lblColor11 and Button11 with index 1.
        lblColor11.BackColor = G_bBarColorSen(1)       '線の色１
        lblColor12.BackColor = G_bBarColorSen(2)       '線の色２
        lblColor13.BackColor = G_bBarColorSen(3)       '線の色３
        lblColor14.BackColor = G_bBarColorSen(4)       '線の色４
        lblColor15.BackColor = G_bBarColorSen(5)       '線の色５
        lblColor16.BackColor = G_bBarColorSen(6)       '線の色６
        lblColor17.BackColor = G_bBarColorSen(7)       '線の色７
        lblColor18.BackColor = G_bBarColorSen(8)       '線の色８

        '全ての文字色を変更
        DrowStringColor()

        'メッセージの表示
        DoSwitchingLanguage()

    End Sub

    '戻る
    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        ' Cancel does not reset any field. Colors already picked with the set buttons stay in the
        ' My_b fields, and Me.BackColor keeps any new background, so this result value is the only
        ' thing that separates this exit from OK.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        ' Because DialogResult is set before Close, ShowDialog returns Cancel to the code that
        ' opened the form.
        Me.Close()
    End Sub

    'OK
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' OK returns with the My_b fields as edited; the form itself does not copy them to the G_b
        ' globals.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        ' Because DialogResult is set first, closing here makes ShowDialog return OK.
        Me.Close()
    End Sub


    '背景色
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        '保存している色情報を表示する
        ColorDialog1.Color = My_bBackColor

        '色選択ダイアログを表す
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            '選択された色の取得
            My_bBackColor = ColorDialog1.Color

            '色表示
            lblColor1.BackColor = My_bBackColor

            'フォームの色
            Me.BackColor = My_bBackColor

            '再描画
            Me.Refresh()
        End If

    End Sub

    '人数グラフ背景色
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        '保存している色情報を表示する
        ColorDialog1.Color = My_bGlaphBackColor

        '色選択ダイアログを表す
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            '選択された色の取得
            My_bGlaphBackColor = ColorDialog1.Color

            '色表示
            lblColor2.BackColor = My_bGlaphBackColor
        End If

    End Sub

    '人数グラフバーカラー１
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        '保存している色情報を表示する
        ColorDialog1.Color = My_bBarColor1

        '色選択ダイアログを表す
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            '選択された色の取得
            My_bBarColor1 = ColorDialog1.Color
            'バーカラー１
            lblColor3.BackColor = My_bBarColor1
        End If

    End Sub

    '人数グラフバーカラー２
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        '保存している色情報を表示する
        ColorDialog1.Color = My_bBarColor2

        '色選択ダイアログを表す
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            '選択された色の取得
            My_bBarColor2 = ColorDialog1.Color
            'バーカラー２
            lblColor4.BackColor = My_bBarColor2
        End If

    End Sub

    '人数基準線色
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        '保存している色情報を表示する
        ColorDialog1.Color = My_bKijunBarColor

        '色選択ダイアログを表す
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            '選択された色の取得
            My_bKijunBarColor = ColorDialog1.Color
            '基準線色
            lblColor5.BackColor = My_bKijunBarColor
        End If

    End Sub

    '文字色
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        '保存している色情報を表示する
        ColorDialog1.Color = My_bStringColor

        '色選択ダイアログを表す
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            '選択された色の取得
            My_bStringColor = ColorDialog1.Color
            '色表示
            lblColor6.BackColor = My_bStringColor
            '色反映
            DrowStringColor()
        End If

    End Sub

    'グラフグリッド色
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        '保存している色情報を表示する
        ColorDialog1.Color = My_bGridColor

        '色選択ダイアログを表す
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            '選択された色の取得
            My_bGridColor = ColorDialog1.Color
            '色表示
            lblColor7.BackColor = My_bGridColor
        End If

    End Sub

    'バーの枠色
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

        '保存している色情報を表示する
        ColorDialog1.Color = My_bBarWakuColor

        '色選択ダイアログを表す
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            '選択された色の取得
            My_bBarWakuColor = ColorDialog1.Color

            '色表示
            lblColor8.BackColor = My_bBarWakuColor

        End If

    End Sub

    '１本目の線色
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click

        '保存している色情報を表示する
        ColorDialog1.Color = My_bBarColorSen(1)

        '色選択ダイアログを表す
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            '選択された色の取得
            My_bBarColorSen(1) = ColorDialog1.Color

            '色表示
            lblColor11.BackColor = My_bBarColorSen(1)

        End If

    End Sub

    '２本目の線色
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click

        '保存している色情報を表示する
        ColorDialog1.Color = My_bBarColorSen(2)

        '色選択ダイアログを表す
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            '選択された色の取得
            My_bBarColorSen(2) = ColorDialog1.Color

            '色表示
            lblColor12.BackColor = My_bBarColorSen(2)

        End If

    End Sub

    '３本目の線色
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click

        '保存している色情報を表示する
        ColorDialog1.Color = My_bBarColorSen(3)

        '色選択ダイアログを表す
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            '選択された色の取得
            My_bBarColorSen(3) = ColorDialog1.Color

            '色表示
            lblColor13.BackColor = My_bBarColorSen(3)

        End If

    End Sub

    '４本目の線色
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click

        '保存している色情報を表示する
        ColorDialog1.Color = My_bBarColorSen(4)

        '色選択ダイアログを表す
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            '選択された色の取得
            My_bBarColorSen(4) = ColorDialog1.Color

            '色表示
            lblColor14.BackColor = My_bBarColorSen(4)

        End If

    End Sub

    '５本目の線色
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click

        '保存している色情報を表示する
        ColorDialog1.Color = My_bBarColorSen(5)

        '色選択ダイアログを表す
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            '選択された色の取得
            My_bBarColorSen(5) = ColorDialog1.Color

            '色表示
            lblColor15.BackColor = My_bBarColorSen(5)

        End If

    End Sub

    '６本目の線色
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        '保存している色情報を表示する
        ColorDialog1.Color = My_bBarColorSen(6)

        '色選択ダイアログを表す
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            '選択された色の取得
            My_bBarColorSen(6) = ColorDialog1.Color

            '色表示
            lblColor16.BackColor = My_bBarColorSen(6)

        End If
    End Sub

    '７本目の線色
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click

        '保存している色情報を表示する
        ColorDialog1.Color = My_bBarColorSen(7)

        '色選択ダイアログを表す
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            '選択された色の取得
            My_bBarColorSen(7) = ColorDialog1.Color

            '色表示
            lblColor17.BackColor = My_bBarColorSen(7)

        End If
    End Sub

    '８本目の線色
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click

        '保存している色情報を表示する
        ColorDialog1.Color = My_bBarColorSen(8)

        '色選択ダイアログを表す
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            '選択された色の取得
            My_bBarColorSen(8) = ColorDialog1.Color

            '色表示
            lblColor18.BackColor = My_bBarColorSen(8)

        End If
    End Sub

    '言語切換（表示はここで）
    Private Sub DoSwitchingLanguage()

        'タイトル
        Me.Text = G_MSG_COLORSET_TITLE

        '各種ラベルの内容変更
        lblTItle.Text = G_MSG_COLORSET_TITLE
        ' Label1 to Label8 take messages 01 to 08 and Label11 to Label18 take 11 to 18, so each
        ' label carries the number of its set button and swatch.
        Label1.Text = G_MSG_COLORSET_01
        Label2.Text = G_MSG_COLORSET_02
        Label3.Text = G_MSG_COLORSET_03
        Label4.Text = G_MSG_COLORSET_04
        Label5.Text = G_MSG_COLORSET_05
        Label6.Text = G_MSG_COLORSET_06
        Label7.Text = G_MSG_COLORSET_07
        Label8.Text = G_MSG_COLORSET_08

        ' Messages 11 to 18 caption the eight line colors held in My_bBarColorSen(1) to
        ' My_bBarColorSen(8).
        Label11.Text = G_MSG_COLORSET_11
        Label12.Text = G_MSG_COLORSET_12
        Label13.Text = G_MSG_COLORSET_13
        Label14.Text = G_MSG_COLORSET_14
        Label15.Text = G_MSG_COLORSET_15
        Label16.Text = G_MSG_COLORSET_16
        Label17.Text = G_MSG_COLORSET_17
        Label18.Text = G_MSG_COLORSET_18

        ' All sixteen set buttons share the single caption G_MSG_COLORSET_BUTTONSET, so their rows
        ' are told apart only by the label beside each one.
        Button1.Text = G_MSG_COLORSET_BUTTONSET
        Button2.Text = G_MSG_COLORSET_BUTTONSET
        Button3.Text = G_MSG_COLORSET_BUTTONSET
        Button4.Text = G_MSG_COLORSET_BUTTONSET
        Button5.Text = G_MSG_COLORSET_BUTTONSET
        Button6.Text = G_MSG_COLORSET_BUTTONSET
        Button7.Text = G_MSG_COLORSET_BUTTONSET
        Button8.Text = G_MSG_COLORSET_BUTTONSET

        ' These eight buttons edit the line colors, Button11 through Button18 matching indexes 1
        ' through 8.
        Button11.Text = G_MSG_COLORSET_BUTTONSET
        Button12.Text = G_MSG_COLORSET_BUTTONSET
        Button13.Text = G_MSG_COLORSET_BUTTONSET
        Button14.Text = G_MSG_COLORSET_BUTTONSET
        Button15.Text = G_MSG_COLORSET_BUTTONSET
        Button16.Text = G_MSG_COLORSET_BUTTONSET
        Button17.Text = G_MSG_COLORSET_BUTTONSET
        Button18.Text = G_MSG_COLORSET_BUTTONSET

        ' BtnExit takes message BTN02 and ButtonOK takes BTN01. Only the captions change here; the
        ' DialogResult each button returns is set in its click handler.
        BtnExit.Text = G_MSG_FORM_BTN02
        ButtonOK.Text = G_MSG_FORM_BTN01

    End Sub
End Class
