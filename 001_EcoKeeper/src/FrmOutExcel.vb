''' <summary>
''' A form that collects a year, month and meter number (1 or 2), lists that month's hourly
''' readings, and writes them to a text file for Excel. The Start button validates the input through
''' DoGetScreen2 and then fills lstDisp day by day and hour by hour from the meter files. The Save
''' button validates again and copies the list lines into G_XLS_MONTHDATA. It then calls
''' DoMakeExcelIntermediateFile, which fills the daily data and saves the file. The list box is the
''' only link between the two buttons, so Save refuses to run while it is empty.
''' </summary>
Public Class FrmOutExcel
    'EcoPowerMeterを読み込む時の最大数
    Const C_MAXLINE_LISTBOX As Integer = 2000
    '[1]出力対象の読込みファイル名
    Private Loc_CSVName As String

    '[2]出力対象の読込み対象 年
    Private Loc_YYYY As Integer
    '    出力対象の読込み対象 月
    Private Loc_MM As Integer


    '[3]出力対象の読込み対象 EcoPowerMeterNo
    Private Loc_EcoPowerMeterNo As Integer

    '[4]Excel出力データの「平均」または「Max」
    Private Loc_AVGorMAX As Integer = 0


    '出力関連
    '中間ファイル名用のIDに使うForm名称
    Const C_OutputFolder As String = "Output"

    ''' <summary>
    ''' Shown by DoMSG01 before anything is written; the other message fields here are only partly
    ''' used, and DoErrMsg5 shows the ERR07 text.
    ''' </summary>
    Private LOC_MSG_01 As String = "Excel出力用中間ファイルを作成してよろしいですか。"
    Private LOC_MSG_02 As String = ""
    Private LOC_MSG_03 As String = ""

    'エラーメッセージ
    Private LOC_MSG_ERR00 As String = ""
    Private LOC_MSG_ERR01 As String = "正しい「年」を入れてください。"
    Private LOC_MSG_ERR02 As String = "正しい「月」を入れてください。"
    Private LOC_MSG_ERR03 As String = "正しい「装置番号」を入れてください。"
    Private LOC_MSG_ERR04 As String = "該当データがありません。"
    Private LOC_MSG_ERR05 As String = "読込エラーが発生しました。"
    Private LOC_MSG_ERR06 As String = "ファイルがありません。"
    Private LOC_MSG_ERR07 As String = "Max行数を超えています。"
    ''' <summary>
    ''' Returns the MsgBoxResult as an Integer; btnSave_Click goes on only when this is 1 (OK), so
    ''' Cancel or closing the box aborts the save.
    ''' </summary>
    Private Function DoMSG01() As Integer
        Dim iRet As Integer

        iRet = MsgBox(LOC_MSG_01, MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.Question, Me.Text)
        DoMSG01 = iRet
    End Function

    Private Sub DoErrMsg1()
        MsgBox(LOC_MSG_ERR01, MsgBoxStyle.Exclamation, Me.Text)
    End Sub

    Private Sub DoErrMsg2()
        MsgBox(LOC_MSG_ERR02, MsgBoxStyle.Exclamation, Me.Text)
    End Sub
    Private Sub DoErrMsg3()
        MsgBox(LOC_MSG_ERR03, MsgBoxStyle.Exclamation, Me.Text)
    End Sub
    Private Sub DoErrMsg4()
        MsgBox(LOC_MSG_ERR04, MsgBoxStyle.Exclamation, Me.Text)
    End Sub
    Private Sub DoErrMsg5()
        MsgBox(LOC_MSG_ERR07, MsgBoxStyle.Exclamation, Me.Text)
    End Sub


    ''' <summary>
    ''' Builds and saves the file from data that btnSave_Click has already placed in G_XLS_MONTHDATA
    ''' and G_XLS_NUMMONTHDATA, so it must run after that copy. The order is: month length, then
    ''' list count, then the kW baseline, then the daily data, then the file name, and last the
    ''' save. It always returns 0.
    ''' </summary>
    Private Function DoMakeExcelIntermediateFile(ByVal intYYYY As Integer, _
                                          ByVal intMM As Integer, _
                                          ByVal intAVGorMAX As Integer) As Integer
        Dim iWork As Integer
        Dim iMonthDataMAX As Integer
        Dim iCnt As Integer
        Dim dblKW As Double
        Dim strMSG As String
        Dim iDay As Integer

        'Excelファイルを生成する月の日数を求める

        iMonthDataMAX = KSPDaysInMonth(intYYYY, intMM)
        ' Counted straight from the list, not from G_XLS_NUMMONTHDATA, so this value is not
        ' clamped to 744.
        iCnt = DoGetListDispCnt()

        ' Meter 1 uses baseline KW1 and any other number uses KW2; validation has already limited
        ' the number to 1 or 2.
        If Loc_EcoPowerMeterNo = 1 Then
            dblKW = G_XLS_Conventional_KW1
        Else
            dblKW = G_XLS_Conventional_KW2
        End If

        'Excel出力用「一日データ」にデータを設定
        iWork = DoMakeExcelReport_PrepareValFormat1(intYYYY, intMM)
        ' The average-or-max choice (0 or 1 from the radio buttons) and the baseline kW are handed
        ' on here to build the daily values.
        DoMakeDailyData(intAVGorMAX, dblKW, iCnt, iMonthDataMAX)

        'Excel出力用中間ファイルを作成
        Dim strIntermediateFName As String
        strIntermediateFName = DoMakeOutExcelIntermediateName(intYYYY, intMM)
        ' The name is built first because building it also runs KSPDoMakeCascadeDir2MakeFile on
        ' the path before the save.
        DoSaveExcelIntermediateFile(strIntermediateFName, intYYYY, intMM)

        strMSG = "Excel出力用中間ファイルの書込みが完了しました。" + vbCrLf
        strMSG = strMSG + "「" + strIntermediateFName + "」"
        MsgBox(strMSG, MsgBoxStyle.Information, Me.Text)

        Return (0)
    End Function

    ''' <summary>
    ''' Clears the list and then walks every day of the month, adding each non-empty hourly line for
    ''' the chosen meter. lblNumLine shows how many lines were added. The returned value stays -1,
    ''' and btnStart_Click ignores it.
    ''' </summary>
    Private Function DoReadEcoPowerMeterFile(ByVal intYYYY As Integer, _
                                             ByVal intMM As Integer, _
                                             ByVal intEcoPowerMeterNo As Integer) As Integer
        Dim iRet As Integer = -1
        Dim iWork As Integer
        Dim iLineCount As Integer
        Dim iMaxDay As Integer
        Dim iCnt1 As Integer
        Dim iCnt2 As Integer

        iLineCount = 0
        lblNumLine.Text = ""
        DoClearDisp()

        'EcoPowerMeterファイルの読み込み　s
        iMaxDay = KSPRetNumberOfDate(intYYYY, intMM)
        For iCnt1 = 1 To iMaxDay
            iWork = DoReadEcoPowerMeter(intYYYY, intMM, iCnt1, intEcoPowerMeterNo)
            If iWork <> 0 Then Continue For ' a failed read leaves the last day read in G_EcoPowerMeter_1D
            ' Reads 24 hourly slots per day, so a 31-day month yields at most 744 lines, the cap
            ' used in btnSave_Click.
            For iCnt2 = 0 To 23

                Dim strMsg As String = G_EcoPowerMeter_1D(iCnt2).DoRet1HourData(iCnt2)
                ' Empty hour strings are skipped, so they neither appear in the list nor add to
                ' the line count.
                If strMsg.Length > 0 Then
                    DoDisp1(strMsg)
                    iLineCount = iLineCount + 1
                End If
            Next
        Next

        'EcoPowerMeterファイルの読み込み　e

        lblNumLine.Text = iLineCount.ToString

        Return iRet
    End Function


    ''' <summary>
    ''' Resets the form to its starting state: blank year, month and meter boxes, the radio button
    ''' set from Loc_AVGorMAX, an empty line count and an empty list.
    ''' </summary>
    Private Sub DoInitScreen()
        Dim iWkYYYY As Integer
        Dim iWkMM As Integer
        iWkYYYY = Today.Year
        iWkMM = Today.Month
        iWkMM = iWkMM - 1
        If iWkMM < 1 Then
            iWkMM = 12
            iWkYYYY = iWkYYYY - 1
        End If

        Loc_YYYY = iWkYYYY
        Loc_MM = iWkMM

        Loc_CSVName = ""
        Loc_YYYY = 0
        Loc_MM = 0

        ' With Loc_YYYY and Loc_MM at zero here, DoDispScreen1 leaves both boxes blank.
        DoDispScreen1()
        DoDispScreen2_BaseInf()
        If Loc_AVGorMAX = 0 Then
            RadioButton1.Checked = True
        Else
            RadioButton2.Checked = True
        End If
        txtEcoPowerMeterNo.Text = ""
        lblNumLine.Text = ""
        DoClearDisp()
    End Sub
    ''' <summary>
    ''' Fills the year and month boxes only with positive values, padded to 4 and 2 digits, for
    ''' example 2024 and "03"; a zero shows as blank.
    ''' </summary>
    Private Sub DoDispScreen1()
        If Loc_YYYY > 0 Then
            txtYYYY.Text = Loc_YYYY.ToString("0000")
        Else
            txtYYYY.Text = ""
        End If
        If Loc_MM > 0 Then
            txtMM.Text = Loc_MM.ToString("00")
        Else
            txtMM.Text = ""
        End If
    End Sub

    Private Sub DoDispScreen2_BaseInf()

        ' These six boxes only display the shared settings; the form load disables them, so they
        ' cannot be edited here.
        txtCustomer.Text = G_XLS_CustomerName.Trim()
        txtEquipt.Text = G_XLS_EquiptName.Trim()
        txtKW1.Text = G_XLS_Conventional_KW1.ToString("0.0")
        txtKW2.Text = G_XLS_Conventional_KW2.ToString("0.0")
        txtUnitPrice.Text = G_XLS_ElectricityUnitPrice.ToString("0.00")
        txtCurrencyUnit.Text = G_XLS_CurrencyUnit.Trim()
    End Sub

    ''' <summary>
    ''' Copies the trimmed box contents into the Loc_ fields. Val reads the leading number, so "12a"
    ''' gives 12 and a blank box gives 0. Math.Min keeps a huge entry at Integer.MaxValue so CInt
    ''' does not overflow.
    ''' </summary>
    Private Function DoGetScreen() As Integer
        Dim strWork As String

        'トリムする
        txtYYYY.Text = txtYYYY.Text.Trim()
        txtMM.Text = txtMM.Text.Trim()
        txtEcoPowerMeterNo.Text = txtEcoPowerMeterNo.Text.Trim()

        '1.入力画面[1]の取込み
        Loc_YYYY = CInt(Math.Min(Val(txtYYYY.Text.Trim()), Integer.MaxValue))
        '2.入力画面[2]の取込み
        Loc_MM = CInt(Math.Min(Val(txtMM.Text.Trim()), Integer.MaxValue))
        '3.入力画面[3]の取込み
        Loc_EcoPowerMeterNo = CInt(Math.Min(Val(txtEcoPowerMeterNo.Text.Trim()), Integer.MaxValue))
        '4.入力画面[4]の取込み
        If RadioButton1.Checked = True Then
            ' Radio button 1 means 0 and anything else means 1; this is the value passed on as
            ' intAVGorMAX.
            Loc_AVGorMAX = 0
        Else
            Loc_AVGorMAX = 1
        End If

        Return (0)
 
    End Function

    ''' <summary>
    ''' Validation that both buttons use. It returns -1, -2 or -3 for a bad year, month or meter,
    ''' shows the matching message and focuses the bad box. It returns 0 only when all three are in
    ''' range.
    ''' </summary>
    Private Function DoGetScreen2() As Integer
        Dim iWork As Integer

        iWork = DoGetScreen()
        If iWork < 0 Then
            Return (iWork)
        End If

        ' The lower bound is C_MAXLINE_LISTBOX, which is 2000, so 1999 is rejected and 2024
        ' passes; 9999 is the upper limit.
        If Loc_YYYY < C_MAXLINE_LISTBOX Or Loc_YYYY > 9999 Then
            DoErrMsg1()
            txtYYYY.Focus()
            Return (-1)
        End If

        If Loc_MM < 1 Or Loc_MM > 12 Then
            DoErrMsg2()
            txtMM.Focus()
            Return (-2)
        End If
        If Loc_EcoPowerMeterNo < 1 Or Loc_EcoPowerMeterNo > 2 Then
            DoErrMsg3()
            txtEcoPowerMeterNo.Focus()
            Return (-3)
        End If
        Return (0)
    End Function

    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
                        Handles txtYYYY.Enter, txtMM.Enter, _
                                txtEcoPowerMeterNo.Enter
        ' Selects the whole text so that typing replaces it, and resets the colour to white.
        CType(sender, TextBox).SelectAll()
        CType(sender, TextBox).BackColor = Color.White
    End Sub


    Private Sub TextBoxInt_KeyPress(ByVal sender As Object, _
                          ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                          Handles txtYYYY.KeyPress, txtMM.KeyPress, _
                                  txtEcoPowerMeterNo.KeyPress

        Dim vWordCode As Char

        ' fncCheckChrInt returns vbNullChar for a key it rejects; marking the event handled then
        ' drops that keystroke.
        vWordCode = fncCheckChrInt(e.KeyChar)
        If vWordCode = vbNullChar Then
            'テキストボックスにVBNullChar(NULL文字)を入力時にキーイベント終了
            e.Handled = True
        Else
            e.Handled = False
        End If
    End Sub

 
    Private Sub TextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
                        Handles txtYYYY.KeyDown, txtMM.KeyDown, _
                                txtEcoPowerMeterNo.KeyDown
        Dim eik As Windows.Forms.Keys = e.KeyCode
        ' Enter or Down moves focus forward with a simulated Tab, and Up moves it back with
        ' Shift+Tab.
        If eik = Keys.Enter OrElse eik = Keys.Down Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
        ElseIf eik = Keys.Up Then
            System.Windows.Forms.SendKeys.Send("+{TAB}")
        ElseIf eik = Keys.Escape Then
            ' 処理は無し
        End If
    End Sub


    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
                                Me.KeyDown
        ' Only F9 does anything: it clicks the End button, which closes the form. The other listed
        ' keys are empty cases.
        Select Case e.KeyCode

                Case System.Windows.Forms.Keys.F1

                Case System.Windows.Forms.Keys.F2

                Case System.Windows.Forms.Keys.F3

                Case System.Windows.Forms.Keys.F4

                Case System.Windows.Forms.Keys.F6

                Case System.Windows.Forms.Keys.F9
                    Me.btnEnd.PerformClick()
                    e.Handled = True

                Case System.Windows.Forms.Keys.F10

        End Select
    End Sub

    Private Sub FrmOutExcel_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Runs on every activation, so returning to this form puts the cursor back in the year
        ' box.
        txtYYYY.Focus()
    End Sub

    Private Sub FrmOutExcel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = G_MyIcon
        Me.Text = G_MSG_EXCELINTEROUT_TITLE

        ' Disables the base-information boxes before DoInitScreen fills them.
        DoEnableDisableControl1(False)

        Loc_AVGorMAX = 0


        KSPCenterForm(Me)

        ' DoSwitchingLanguage runs last so that its captions replace the designer texts; when
        ' G_Language is 0 it changes nothing.
        DoInitScreen()
        DoSwitchingLanguage()
    End Sub

    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        Dim iWork As Integer

        iWork = DoGetScreen2()
        If iWork < 0 Then
            Exit Sub
        End If

        ' Both buttons stay disabled while the files are read, so a second click cannot start
        ' another run mid-load.
        btnStart.Enabled = False
        btnSave.Enabled = False

        'EcoPowerMeterファイルを読み込む
        iWork = DoReadEcoPowerMeterFile(Loc_YYYY, Loc_MM, Loc_EcoPowerMeterNo)

        btnStart.Enabled = True
        btnSave.Enabled = True
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim iWork As Integer
        Dim iRet As Integer
        Dim iCnt As Integer

        ''エラーチェック
        '    出力対象データがあるか？



        iCnt = DoGetListDispCnt()
        ' Checked before validation, so with an empty list the user sees "no data" even when the
        ' inputs are also wrong.
        If iCnt < 1 Then
            DoErrMsg4()
            '出力対象データがない場合、処理を終了
            Exit Sub
        End If


        iWork = DoGetScreen2()                      ' 画面入力データの取り出し
        If iWork < 0 Then
            Exit Sub
        End If

        If Loc_EcoPowerMeterNo <> 1 And Loc_EcoPowerMeterNo <> 2 Then
            DoErrMsg3()
            Exit Sub
        End If

        ''エラーチェック(END)


        iRet = DoMSG01()
        If iRet <> 1 Then
            Exit Sub
        End If

        btnStart.Enabled = False
        btnSave.Enabled = False

        ' G_XLS_MONTHDATA is filled from index 1, while list items start at 0, so entry n holds
        ' list item n-1. At most 744 entries are copied.
        G_XLS_NUMMONTHDATA = DoGetListDispCnt()
        If G_XLS_NUMMONTHDATA > 744 Then
            G_XLS_NUMMONTHDATA = 744
        End If

        'ListBoxからG_XLS_MONTHDATAにデータを移す
        For iCnt = 1 To G_XLS_NUMMONTHDATA
            G_XLS_MONTHDATA(iCnt) = DoGetListBoxItem(iCnt - 1)     ' リスト・ボックスのデータをセットする
        Next

        '「Excel出力用中間ファイル」を生成する
        iWork = DoMakeExcelIntermediateFile(Loc_YYYY, Loc_MM, Loc_AVGorMAX)

        btnStart.Enabled = True
        btnSave.Enabled = True

    End Sub

    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds the path as G_RootDir and G_MyDirName, then the customer name if it is not empty,
    ''' then the year and month, for example "2024年03月". It ends with "_", the KSPToday2 and KSPTime
    ''' strings, and ".TXT".
    ''' </summary>
    Public Function DoMakeOutExcelIntermediateName(ByVal intSelectedYYYY As Integer, _
                                                   ByVal intSelectedMM As Integer) As String
        'Excel出力用「中間ファイル」名を生成する。
        'その後 DoMakeExcelIntermediateFile()で、Excel出力用「中間ファイル」を作成する

        Dim strIntermediateFName As String
        strIntermediateFName = G_RootDir + G_MyDirName

        If G_XLS_CustomerName.Length > 0 Then
            strIntermediateFName = strIntermediateFName + G_XLS_CustomerName
        End If

        strIntermediateFName = strIntermediateFName + intSelectedYYYY.ToString("0000") + "年" + _
              intSelectedMM.ToString("00") + "月"

        strIntermediateFName = strIntermediateFName + "_" + KSPToday2() + KSPTime() + ".TXT"

        KSPDoMakeCascadeDir2MakeFile(strIntermediateFName)
        Return strIntermediateFName

    End Function

    Private Sub DoEnableDisableControl1(ByVal bOnOff As Boolean)

        Me.txtCustomer.Enabled = bOnOff
        Me.txtEquipt.Enabled = bOnOff
        Me.txtKW1.Enabled = bOnOff
        Me.txtKW2.Enabled = bOnOff
        Me.txtUnitPrice.Enabled = bOnOff
        Me.txtCurrencyUnit.Enabled = bOnOff

    End Sub


    Private Sub DoClearDisp()
        lstDisp.Items.Clear()
    End Sub

    Private Function DoGetListDispCnt() As Integer
        Dim iCnt As Integer = lstDisp.Items.Count
        Return iCnt
    End Function
    Private Function DoGetListBoxItem(ByVal intItemNo As Integer) As String
        ' An index outside the list returns an empty string instead of raising an error.
        If intItemNo < 0 Or intItemNo >= lstDisp.Items.Count Then
            Return ""
        End If

        DoGetListBoxItem = lstDisp.Items(intItemNo).ToString()

    End Function
    Private Sub DoDisp1(ByVal sMsg As String)

        ' Once the list holds more than 5000 lines it is emptied before the next line is added, so
        ' earlier lines are dropped from the list and from any later save.
        If lstDisp.Items.Count > 5000 Then
            lstDisp.Items.Clear()
        End If

        lstDisp.Items.Add(sMsg)
        ' Selecting the new last item scrolls the list so the latest reading stays in view.
        lstDisp.SetSelected(lstDisp.Items.Count - 1, True) 'Listの末尾にフォーカス

    End Sub
    Private Sub DoSwitchingLanguage()
        ' Language 0 keeps the captions set in the designer; any other value loads the G_MSG_
        ' captions.
        If G_Language = 0 Then
            Return
        End If

        Me.Text = G_MSG_EXCELINTEROUT_TITLE
        Me.lblTtl03.Text = G_MSG_EXCELINTEROUT_01
        Me.lblTtl04.Text = G_MSG_EXCELINTEROUT_02
        Me.lblTtl06.Text = G_MSG_EXCELINTEROUT_03

        Me.btnEnd.Text = G_MSG_FORM_BTN02        'End/戻る
        Me.btnStart.Text = G_MSG_FORM_BTN01      'Start/開始

    End Sub
End Class
