' Loads a month of power-meter readings from a CSV file into the lstDisp list box, and then hands
' them to FrmSaveEcoPowerMeterData for saving. The file is chosen by drag and drop or a file
' dialog. Start reads the file and displays each accepted line, and the year and month found in
' the file are written back into the screen fields. Save checks the year, month and meter number
' and asks for confirmation. It then copies the listed lines into the shared G_IF_ globals before
' opening the save form modally, so the list box itself is the buffer between the two steps.
Imports System.Text
Imports System.IO

Public Class FrmReadCSVNew

    ' //////////////////////////////////////////
    '       Const
    ' //////////////////////////////////////////
    ' **** ListDispに表示できる最大行数 ****
    Private Const C_MAXLINE_LISTBOX = 2000

    Private Loc_CSVName As String
    Private Loc_YYYY As Integer
    Private Loc_MM As Integer
    ''' <summary>
    ''' Loc_YYYY and Loc_MM hold either the year and month fixed by the first accepted CSV line or
    ''' the values read from the text boxes, and zero means not set.
    ''' </summary>
    Private Loc_EcoPowerMeterNo As Integer

    Private LOC_MSG_01 As String = "読込したCSVデータを本システムのデータとして保存しますか。"
    Private LOC_MSG_02 As String = ""
    Private LOC_MSG_03 As String = ""
    Private LOC_MSG_ERR00 As String = "CSVファイルを指定してください。"
    Private LOC_MSG_ERR01 As String = "正しい「年」を入れてください。"
    Private LOC_MSG_ERR02 As String = "正しい「月」を入れてください。"
    Private LOC_MSG_ERR03 As String = "正しい「装置番号」を入れてください。"
    Private LOC_MSG_ERR04 As String = "該当データがありません。"
    Private LOC_MSG_ERR05 As String = "読込エラーが発生しました。"
    Private LOC_MSG_ERR06 As String = "ファイルがありません。"
    Private LOC_MSG_ERR07 As String = "Max行数を超えています。"


    ' /////////////////////////////////////////
    '   保存しますか。
    ' /////////////////////////////////////////
    Private Function DoMSG01() As Integer
        Dim iRtn As Integer
        ' The pressed button comes back as an Integer, and btnSave_Click goes on only when it
        ' equals vbOK.
        iRtn = MsgBox(LOC_MSG_01, MsgBoxStyle.Critical + MsgBoxStyle.OkCancel + MsgBoxStyle.Question, Me.Text)
        Return iRtn
    End Function

    Private Sub DoErrMsg0()
        MsgBox(LOC_MSG_ERR00, MsgBoxStyle.Exclamation, Me.Text)
    End Sub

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
    ''' Returns 0 when the read finished, -10 when the file is missing and -11 when reading threw an
    ''' exception.
    ''' </summary>
    Private Function DoReadEcoPowerMeterFile(sCSVFullPath As String) As Integer

        Dim iRtn As Integer = -1
        Dim iRetcd As Integer
        Dim wYYYY As Integer
        Dim wMM As Integer
        Dim iCnt As Integer
        Dim wY As Integer
        Dim wM As Integer
        Dim s As String
        Dim sFld As String
        Dim p As Integer

        iRetcd = KSPFileIsExist(sCSVFullPath)
        ' ** ファイルなし **
        If iRetcd <> 0 Then
            ' The missing-file message is added to the list box without clearing it first, so it
            ' appears after any lines already shown.
            DoDisp1(LOC_MSG_ERR06 & "(" & sCSVFullPath & ")")
            Return -10
        End If
        lblNumLine.Text = ""

        ' Year and month are reset so that the first valid line can set them again.
        Loc_YYYY = 0
        Loc_MM = 0

        DoClearDisp()
        iCnt = 0
        Try
            Using reader As StreamReader =
                   New StreamReader(sCSVFullPath, System.Text.Encoding.Default)
            ' Peek returns -1 at end of file, which ends the loop.
            Do While reader.Peek() >= 0
                s = reader.ReadLine()
                ' Lines shorter than 10 characters are skipped without a message.
                If s.Length < 10 Then
                    ' ***** 不正 *****
                    Continue Do
                End If
                ' p starts at 1 for each line and the same variable is passed again for the date
                ' field. The first field is held in wM only long enough to reject lines whose
                ' leading number is below 1, such as a header row, where Val gives 0.
                p = 1
                sFld = KspGetField(p, s)
                wM = Val(sFld)
                ' *** 項目番号 ***
                If wM < 1 Then
                    Continue Do
                End If
                ' *** 日時 ***
                sFld = KspGetField(p, s)

                ' wY and wM are cleared before the call, so they hold only the year and month
                ' parsed from this line's date field.
                wY = 0 : wM = 0
                iRetcd = KSPGetYYYYMMDDhhmm_Simple(wY, wM, sFld)
                If iRetcd < 0 Then
                    ' ***** 日付け不正 *****
                    Continue Do
                End If

                ' The first line that gets this far fixes the month for the whole read. For
                ' example, if it is dated 2023-05, later lines dated 2023-06 are skipped and do
                ' not count.
                If Loc_YYYY = 0 And Loc_MM = 0 Then
                    Loc_YYYY = wY
                    Loc_MM = wM
                Else
                    If Loc_YYYY <> wY Or Loc_MM <> wM Then
                        Continue Do
                    End If
                End If

                iCnt = iCnt + 1
                ' The 2001st accepted line is neither shown nor counted: iCnt is set back to 2000,
                ' the max-lines message appears once and reading stops.
                If iCnt > C_MAXLINE_LISTBOX Then
                    iCnt = C_MAXLINE_LISTBOX
                    DoErrMsg5()
                    Exit Do
                End If
                DoDisp1(s)
            Loop
            reader.Close()
            End Using
            iRtn = 0
        Catch ex As Exception
            ' After an exception the partly filled list is emptied. With iRtn at -11 the "no data"
            ' message is then not shown as well.
            DoClearDisp()
            iCnt = 0
            MsgBox(LOC_MSG_ERR05 & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            iRtn = -11
        End Try

        ' *** データなし ***
        If iCnt < 1 Then
            If iRtn = 0 Then
                DoErrMsg4()
            End If
        Else
            ' The year and month taken from the file are copied into txtYYYY and txtMM, so Save
            ' validates what was read unless the user edits those fields.
            DoDispScreen1()
            lblNumLine.Text = iCnt.ToString
        End If

        Return iRtn

    End Function

    Private Sub DoInitScreen()

        Dim wY As Integer
        Dim wM As Integer
        wY = Today.Year
        wM = Today.Month
        wM = wM - 1
        If wM < 1 Then
            wM = 12
            wY = wY - 1
        End If
        ' The previous month computed above is overwritten by the zero resets below, so
        ' DoDispScreen1 leaves both the year and month boxes empty.
        Loc_YYYY = wY
        Loc_MM = wM

        Loc_CSVName = ""
        Loc_YYYY = 0
        Loc_MM = 0

        DoDispScreen1()
        txtEcoPowerMeterNo.Text = ""
        txtCSVFileName.Text = ""
        lblNumLine.Text = ""
        DoClearDisp()

    End Sub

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

    Private Function DoGetScreen() As Integer
        Dim iRtn As Integer = 0

        ' Trimmed text is written back to the boxes, and Val turns empty or non-numeric text into
        ' 0, which the range checks in DoGetScreen2 then reject. Only the file name is required
        ' here, which is all Start needs.
        txtYYYY.Text = txtYYYY.Text.Trim
        txtMM.Text = txtMM.Text.Trim
        txtEcoPowerMeterNo.Text = txtEcoPowerMeterNo.Text.Trim

        Loc_CSVName = txtCSVFileName.Text.Trim

        Loc_YYYY = Val(txtYYYY.Text.Trim)
        Loc_MM = Val(txtMM.Text.Trim)
        Loc_EcoPowerMeterNo = Val(txtEcoPowerMeterNo.Text.Trim)

        If Loc_CSVName.Length < 1 Then
            DoErrMsg0()
            txtCSVFileName.Focus()
            Return -10
        End If

        Return iRtn

    End Function

    Private Function DoGetScreen2() As Integer

        Dim iRtn As Integer
        iRtn = DoGetScreen()
        If iRtn < 0 Then
            Return iRtn
        End If

        ' The year is compared with C_MAXLINE_LISTBOX, so any year below 2000 is rejected.
        If Loc_YYYY < C_MAXLINE_LISTBOX Then
            DoErrMsg1()
            txtYYYY.Focus()
            Return -1
        End If

        If Loc_MM < 1 Or Loc_MM > 12 Then
            DoErrMsg2()
            txtMM.Focus()
            Return -2
        End If

        ' Only meter numbers 1 and 2 are accepted.
        If Loc_EcoPowerMeterNo < 1 Or Loc_EcoPowerMeterNo > 2 Then
            DoErrMsg3()
            txtEcoPowerMeterNo.Focus()
            Return -3
        End If

        Return 0

    End Function

    Private Sub FrmReadCSVNew_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = ModEcoKeeperMain.G_MyIcon
        Me.Text = ModLanguage.G_MSG_READCSV2_TITLE
        KSPCenterForm(Me)
        DoInitScreen()

        ' *** 英語切替 ***
        DoSwitchingLanguage()
    End Sub

    Private Sub txtCSVFileName_DragDrop(sender As Object, e As DragEventArgs) Handles txtCSVFileName.DragDrop
        ' Only the first dropped path is used, and only when File.Exists finds a file there, so a
        ' dropped folder is ignored.
        Dim csvPath() As String = CType(e.Data.GetData(DataFormats.FileDrop, False),
                                        String())
        If System.IO.File.Exists(csvPath(0).ToString) = True Then
            txtCSVFileName.Text = csvPath(0).ToString
        End If
    End Sub

    Private Sub txtCSVFileName_DragEnter(sender As Object, e As DragEventArgs) Handles txtCSVFileName.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub txtCSVFileName_MouseEnter(sender As Object, e As EventArgs) Handles txtCSVFileName.MouseEnter
        txtTip.Visible = True
    End Sub

    Private Sub txtCSVFileName_MouseLeave(sender As Object, e As EventArgs) Handles txtCSVFileName.MouseLeave
        txtTip.Visible = False
    End Sub

    Private Sub txtCSVFileName_TextChanged(sender As Object, e As EventArgs) Handles txtCSVFileName.TextChanged

    End Sub

    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click

        Dim iRtn As Integer

        iRtn = DoGetScreen()
        If iRtn < 0 Then
            Return
        End If

        ' The read runs on the UI thread, and the button stays disabled until it returns.
        btnStart.Enabled = False
        iRtn = DoReadEcoPowerMeterFile(Loc_CSVName)
        btnStart.Enabled = True

    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        Dim iRtn As Integer
        Dim iMsgRet As Integer
        Dim iCnt As Integer

        iRtn = DoGetScreen2()
        If iRtn < 0 Then
            Return
        End If

        If Not Loc_EcoPowerMeterNo = 1 And Not Loc_EcoPowerMeterNo = 2 Then
            DoErrMsg3()
            Return
        End If

        iCnt = DoGetListDispCnt()
        If iCnt < 1 Then
            DoErrMsg4()
            Return
        End If
        iMsgRet = DoMSG01()
        If iMsgRet <> vbOK Then
            Return
        End If

        iRtn = DoSaveDataSUBFORM()

    End Sub

    Private Sub btnRef_Click(sender As Object, e As EventArgs) Handles btnRef.Click

        Dim sCSVName$

        sCSVName = DoOpenDialogFile()
        If sCSVName = "" Then
            Return
        End If
        txtCSVFileName.Text = sCSVName

    End Sub

    Private Sub btnEnd_Click(sender As Object, e As EventArgs) Handles btnEnd.Click
        Me.Close()

    End Sub

    Private Function DoSaveDataSUBFORM() As Integer

        Dim frm4 As FrmSaveEcoPowerMeterData
        Dim i As Integer
        ' FrmSaveEcoPowerMeterData receives its inputs through these globals and reports back
        ' through G_IF_RESULT, which is reset to 0 before the dialog opens.
        G_IF_ECOPOWERMETERNO = Loc_EcoPowerMeterNo
        G_IF_YYYY = Loc_YYYY
        G_IF_MM = Loc_MM
        G_IF_RESULT = 0

        G_IF_NUMMONTHDATA = DoGetListDispCnt()

        ' *** 最大値あふれ制御 ***
        If G_IF_NUMMONTHDATA > 744 Then
            G_IF_NUMMONTHDATA = 744
        End If

        ' G_IF_MONTHDATA is filled from index 1 while list items start at 0. For example, with
        ' three lines, G_IF_MONTHDATA(1) to (3) get items 0 to 2. Because of the cap of 744 above,
        ' listed lines beyond it are not passed on.
        For i = 1 To G_IF_NUMMONTHDATA
            G_IF_MONTHDATA(i) = DoGetListBoxItem(i - 1)
        Next i

        frm4 = New FrmSaveEcoPowerMeterData()
        frm4.ShowDialog()
        frm4.Dispose()
        Return G_IF_RESULT

    End Function


    Private Sub DoClearDisp()

        lstDisp.Items.Clear()

    End Sub


    Private Function DoGetListDispCnt() As Integer

        Return lstDisp.Items.Count

    End Function

    Private Function DoGetListBoxItem(intItemNo As Integer) As String

        ' An out-of-range index gives an empty string instead of throwing.
        If intItemNo < 0 Or intItemNo >= lstDisp.Items.Count Then
            Return ""
        End If
        Return lstDisp.Items.Item(intItemNo).ToString

    End Function

    Private Sub DoDisp1(sMsg As String)

        ' When the list passes 5000 items it is emptied before the new line is added. A CSV read
        ' alone stops at 2000 lines, so this limit is not reached from one file.
        If lstDisp.Items.Count > 5000 Then
            lstDisp.Items.Clear()
        End If
        lstDisp.Items.Add(sMsg)
        ' Selecting the newest item keeps it scrolled into view.
        lstDisp.SetSelected(lstDisp.Items.Count - 1, True)

    End Sub

    Private Sub DoSwitchingLanguage()

        ' When G_Language is 0, the captions set in the designer are kept. Any other value
        ' replaces them with the G_MSG_ texts.
        If G_Language = 0 Then
            Return
        End If

        Me.Text = G_MSG_READCSV2_TITLE
        lblTItle02.Text = G_MSG_READCSV2_02
        btnRef.Text = G_MSG_READCSV2_01
        lblTtl03.Text = G_MSG_READCSV2_03
        lblTtl04.Text = G_MSG_READCSV2_04
        lblttl05.Text = G_MSG_READCSV2_05
        txtTip.Text = G_MSG_TEXTTIP
        btnEnd.Text = G_MSG_FORM_BTN02
        btnStart.Text = G_MSG_FORM_BTN01

    End Sub
End Class
