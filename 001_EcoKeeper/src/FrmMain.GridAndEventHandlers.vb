' Drives the main window's data table and its menu, startup, shutdown and timer handlers.
' DataGridView1 is rebuilt with 14 columns and a row count chosen per view by
' DoDispPastData_GRIDEXCHANGE. It is then filled either from clGlaph's past-data arrays by
' DoDispPastData_GRIDDISP or, in the trend view, one newest row at a time from the queue read in
' txtEventTrendData_TextChanged. The timers write a marker word into an empty text box, and for
' the trend and command boxes the TextChanged handler does the work and blanks the box again, so
' at most one run is pending per box. Load resets state and starts tmrOneTime, whose single tick
' picks the trend view, starts the other timers and goes online or into monitor mode as the
' licence and settings allow.
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Emptied together with Loc_Rcv in FrmMain_Load; no other code here reads or writes it.
    ''' </summary>
    Private Loc_Rcv2 As String

    ''' <summary>
    ''' Rebuilds DataGridView1 from nothing: 14 columns with headers from G_Item(1..14), a width and
    ''' alignment per column, then intNumGridLine rows striped in two colours.
    ''' DoDispPastData_GRIDDISPSUB indexes rows directly, so the row count given here must cover the
    ''' range it writes for the same mode.
    ''' </summary>
    Private Sub DoDispDataGridViewInit(ByVal intNumGridLine As Integer)
        Dim iCnt, i, intCnt1 As Integer
        Dim strHeader As String
        Dim intCellWidth As Integer = 100
        Dim alignmentCell As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleCenter

        ' Clearing rows and columns first leaves the grid empty, so the index-based column setup
        ' below starts at column 0.
        DataGridView1.Rows.Clear()
        DataGridView1.Columns.Clear()                 '列を全削除

        For i = 0 To DataGridView1.Columns.Count - 1
            DataGridView1.Columns.RemoveAt(i)
        Next

        For i = 0 To DataGridView1.RowCount - 1       '行を全削除
            DataGridView1.Rows.RemoveAt(i)
        Next

        ' iCnt counts only the columns that reach Case Else, starting at 1.
        iCnt = 1
        For intCnt1 = 1 To 14
            Select Case (intCnt1)
                ' Columns 1 and 2 are left-aligned text, 105 and 70 wide; columns 3 to 6 are
                ' right-aligned numbers, 75 wide.
                Case 1
                    strHeader = G_Item(intCnt1)
                    intCellWidth = 105
                    alignmentCell = DataGridViewContentAlignment.MiddleLeft
                Case 2
                    strHeader = G_Item(intCnt1)
                    intCellWidth = 70
                    alignmentCell = DataGridViewContentAlignment.MiddleLeft
                Case 3
                    strHeader = G_Item(intCnt1)
                    intCellWidth = 75
                    alignmentCell = DataGridViewContentAlignment.MiddleRight
                Case 4
                    strHeader = G_Item(intCnt1)
                    intCellWidth = 75
                    alignmentCell = DataGridViewContentAlignment.MiddleRight
                Case 5
                    strHeader = G_Item(intCnt1)
                    intCellWidth = 75
                    alignmentCell = DataGridViewContentAlignment.MiddleRight
                Case 6
                    strHeader = G_Item(intCnt1)
                    intCellWidth = 75
                    alignmentCell = DataGridViewContentAlignment.MiddleRight

                Case 15
                    strHeader = G_Item(intCnt1)
                    intCellWidth = 70
                    alignmentCell = DataGridViewContentAlignment.MiddleRight
                Case 16
                    strHeader = G_Item(intCnt1)
                    intCellWidth = 70
                    alignmentCell = DataGridViewContentAlignment.MiddleRight
                Case 17
                    strHeader = G_Item(intCnt1)
                    intCellWidth = 70
                    alignmentCell = DataGridViewContentAlignment.MiddleRight
                Case 18
                    strHeader = G_Item(intCnt1)
                    intCellWidth = 70
                    alignmentCell = DataGridViewContentAlignment.MiddleRight
                ' Columns 7 to 14 land here with iCnt 1 to 8, so each takes its header from G_Item
                ' with width 80; for example, column 9 arrives with iCnt 3.
                Case Else
                    If iCnt <= 8 Then
                        strHeader = G_Item(intCnt1)
                        intCellWidth = 80
                        alignmentCell = DataGridViewContentAlignment.MiddleRight
                    Else
                        strHeader = "DATA-" + Format(iCnt - 8, "")
                        intCellWidth = 75
                        alignmentCell = DataGridViewContentAlignment.MiddleRight
                    End If
                    iCnt = iCnt + 1
            End Select

            ' The header text is also used as the column name; width and alignment are then set by
            ' index intCnt1 - 1, which is the column just added because the grid started empty.
            DataGridView1.Columns.Add(strHeader, strHeader)
            DataGridView1.Columns(intCnt1 - 1).Width = intCellWidth
            DataGridView1.Columns(intCnt1 - 1).DefaultCellStyle.Alignment = alignmentCell
        Next

        ' Rows.Add with a count adds that many blank rows in one call.
        DataGridView1.Rows.Add(intNumGridLine)

        ' Stripes by 1-based row number: even rows (second, fourth, ...) are light green and odd
        ' rows white, across all 14 cells.
        For iCnt = 1 To intNumGridLine
            If (iCnt Mod 2) = 0 Then
                For intCnt1 = 1 To 14
                    DataGridView1.Rows.Item(iCnt - 1).Cells(intCnt1 - 1).Style.BackColor = Color.LightGreen
                Next
            Else
                For intCnt1 = 1 To 14
                    DataGridView1.Rows.Item(iCnt - 1).Cells(intCnt1 - 1).Style.BackColor = Color.White
                Next
            End If
        Next

        ' Header colours: yellow column headers, yellow-green row headers and a blue top-left
        ' corner cell.
        DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Yellow
        DataGridView1.RowHeadersDefaultCellStyle.BackColor = Color.YellowGreen
        DataGridView1.TopLeftHeaderCell.Style.BackColor = Color.Blue
    End Sub
    'intChgFlag  1:取得 2:計算してセット
    Public Sub DoDispNewestDataOnDataGridView(ByVal intChgFlag As Integer)
        ' Writes the latest values G_DispTableData(1..14) into the top row. Flag 1 first pushes
        ' every row down one place, copying from the bottom up so each row is read before it is
        ' overwritten, and the last row's old content is lost. Example with 3 rows: row 2 takes
        ' row 1, row 1 takes row 0, then row 0 gets the new values. Flag 2 overwrites row 0 in
        ' place, and any other flag changes nothing.
        Dim iCnt, iRowCount, iFromRow As Integer
        If intChgFlag = 1 Or intChgFlag = 2 Then
            iRowCount = DataGridView1.Rows.Count
            ' An empty grid has no top row to write, so nothing is done.
            If iRowCount < 1 Then
                Exit Sub
            End If
            If intChgFlag = 1 Then
                iFromRow = iRowCount
                Do While iFromRow >= 2
                    For iCnt = 1 To 14
                        DataGridView1.Rows.Item(iFromRow - 1).Cells(iCnt - 1).Value = DataGridView1.Rows.Item(iFromRow - 2).Cells(iCnt - 1).Value
                    Next
                    iFromRow = iFromRow - 1
                Loop
            End If
            iFromRow = 1
            For iCnt = 1 To 14
                ' All three cases write the same way: column n takes G_DispTableData(n).
                Select Case (iCnt)
                    Case 1
                        DataGridView1.Rows.Item(iFromRow - 1).Cells(iCnt - 1).Value = G_DispTableData(iCnt)
                    Case 2
                        DataGridView1.Rows.Item(iFromRow - 1).Cells(iCnt - 1).Value = G_DispTableData(iCnt)
                    Case Else
                        DataGridView1.Rows.Item(iFromRow - 1).Cells(iCnt - 1).Value = G_DispTableData(iCnt)
                End Select
            Next
        End If
    End Sub

    Private Sub DoDispPastData_GRIDEXCHANGE(ByVal iMode As BtnMenu)
        Dim intNumLine As Integer

        ' A zero G_DispGridValPastData turns off the past-data grid; DoDispPastData_GRIDDISP
        ' checks the same value.
        If G_DispGridValPastData = 0 Then Exit Sub
        ' The grid is rebuilt only when the mode changes, or after the language change has reset the
        ' mode. The mode is stored before the Select, so a mode that leaves through Case Else is also
        ' stored, and switching back to a past mode afterwards rebuilds the grid.
        If Loc_LastTimeMode = iMode Then Exit Sub

        Loc_LastTimeMode = iMode
        intNumLine = 0
        ' Row counts must cover the rows DoDispPastData_GRIDDISP writes for the same mode. Week
        ' writes data 0 to 6 into grid rows 1 to 7, month and diff write 1 to 31, and year writes
        ' 1 to C_PASTDATA_NUMDATA_YEAR. Day writes data 0 to 23, so C_PASTDATA_NUMDATA_DAY has to
        ' give at least 24 rows.
        Select Case (iMode)
            Case BtnMenu.EcoWeekGraph
                intNumLine = 7
            Case BtnMenu.EcoMonthGraph
                intNumLine = 31
            Case BtnMenu.EcoYearGraph
                intNumLine = C_PASTDATA_NUMDATA_YEAR
            Case BtnMenu.EcoDiffGraph
                intNumLine = 31
            Case BtnMenu.EcoDayGraph
                intNumLine = C_PASTDATA_NUMDATA_DAY
            ' Other modes, such as the trend graph, leave the current grid as it is.
            Case Else
                intNumLine = 10
                Exit Sub
        End Select

        DoDispDataGridViewInit(intNumLine)
    End Sub

    ''' <summary>
    ''' Fills the past-data grid for the mode in LocSelectMode rather than one passed in, so the
    ''' grid must already have been built by DoDispPastData_GRIDEXCHANGE for that mode. Each case
    ''' gives the data index range for DoDispPastData_GRIDDISPSUB. Week and day ranges start at 0
    ''' and the others at 1; the sub shifts zero-based ranges up by one row.
    ''' </summary>
    Public Sub DoDispPastData_GRIDDISP(ByVal intChgFlag As Integer)
        Dim iFrRow, iToRow As Integer
        If G_DispGridValPastData = 0 Then Exit Sub

        If intChgFlag = 1 Or intChgFlag = 2 Then      '１：新規取得　２:過去再取得
        Else
            Exit Sub
        End If

        Select Case (LocSelectMode)
            Case BtnMenu.EcoWeekGraph
                iFrRow = 0
                iToRow = 6
                DoDispPastData_GRIDDISPSUB(LocSelectMode, iFrRow, iToRow)
            Case BtnMenu.EcoMonthGraph
                iFrRow = 1
                iToRow = 31
                DoDispPastData_GRIDDISPSUB(LocSelectMode, iFrRow, iToRow)
            Case BtnMenu.EcoYearGraph
                iFrRow = 1
                iToRow = C_PASTDATA_NUMDATA_YEAR
                DoDispPastData_GRIDDISPSUB(LocSelectMode, iFrRow, iToRow)
            Case BtnMenu.EcoDiffGraph
                iFrRow = 1
                iToRow = 31
                DoDispPastData_GRIDDISPSUB(LocSelectMode, iFrRow, iToRow)
            Case BtnMenu.EcoDayGraph
                iFrRow = 0
                iToRow = 23
                DoDispPastData_GRIDDISPSUB(LocSelectMode, iFrRow, iToRow)
            ' No past-data range exists for other modes, such as the trend view, so the grid is
            ' left untouched.
            Case Else
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Copies one past-data index range out of clGlaph into the grid, one row per index. A range
    ''' starting below 1 gets iStBase 1, so index 0 maps to grid row 1 (row index 0), while a range
    ''' starting at 1 maps index 1 to row 1 directly. Example: week index 6 goes to grid row 7, and
    ''' month index 31 goes to grid row 31. The row must exist, or the Rows indexer throws.
    ''' </summary>
    Private Sub DoDispPastData_GRIDDISPSUB(ByVal intMode As BtnMenu, ByVal intFrRow As Integer, ByVal intToRow As Integer)
        Dim iLine, strA, STime, iStBase As Integer

        iStBase = 0
        If intFrRow < 1 Then
            iStBase = 1
        End If

        For iLine = intFrRow To intToRow                   'iLineは0から
            STime = iLine + iStBase
            For strA = 1 To 14
                Select Case (strA)
                    ' Column 1 holds clGlaph.ataiHeadNew for the index. Column 2 shows the index
                    ' as a two-digit hour only in day mode (5 becomes "05") and is blank
                    ' otherwise; that test reads LocSelectMode, not intMode.
                    Case 1
                        DataGridView1.Rows.Item(STime - 1).Cells(strA - 1).Value = clGlaph.ataiHeadNew(iLine)
                    Case 2
                        Select Case (LocSelectMode)
                            Case BtnMenu.EcoDayGraph
                                DataGridView1.Rows.Item(STime - 1).Cells(strA - 1).Value = iLine.ToString("00")
                            Case Else
                                DataGridView1.Rows.Item(STime - 1).Cells(strA - 1).Value = ""
                        End Select
                    ' Columns 3 to 6 read clGlaph.ataiY series 1, 3, 2 and 4 in that order. Series
                    ' 1 and 2 get two decimals, and series 3 and 4 get one decimal.
                    Case 3
                        DataGridView1.Rows.Item(STime - 1).Cells(strA - 1).Value = DoRetVal2(clGlaph.ataiY(1, iLine))
                    Case 4
                        DataGridView1.Rows.Item(STime - 1).Cells(strA - 1).Value = DoRetVal1(clGlaph.ataiY(3, iLine))
                    Case 5
                        DataGridView1.Rows.Item(STime - 1).Cells(strA - 1).Value = DoRetVal2(clGlaph.ataiY(2, iLine))
                    Case 6
                        DataGridView1.Rows.Item(STime - 1).Cells(strA - 1).Value = DoRetVal1(clGlaph.ataiY(4, iLine))
                    ' Columns 7 to 14 take clGlaph.ataiY_AK rows 0 to 7 (strA - 7), with one
                    ' decimal each.
                    Case Else
                        DataGridView1.Rows.Item(STime - 1).Cells(strA - 1).Value = DoRetVal1(clGlaph.ataiY_AK(strA - 7, iLine))
                End Select
            Next
        Next
    End Sub
    ''' <summary>
    ''' Formats a value for the grid with one decimal and shows an exact 0.0 as a blank cell.
    ''' Rounding happens after the zero test, so 0.01 shows as "0.0" while 12.34 shows as "12.3";
    ''' the decimal mark follows the current culture.
    ''' </summary>
    Private Function DoRetVal1(ByVal dblVal As Double) As String
        If dblVal = 0.0 Then
            DoRetVal1 = ""
        Else
            DoRetVal1 = dblVal.ToString("0.0")
        End If
    End Function
    ''' <summary>
    ''' Same as DoRetVal1 but with two decimals: 3.456 shows as "3.46", 0.001 as "0.00", and exactly
    ''' 0.0 as blank.
    ''' </summary>
    Private Function DoRetVal2(ByVal dblVal As Double) As String
        If dblVal = 0.0 Then
            DoRetVal2 = ""
        Else
            DoRetVal2 = dblVal.ToString("0.00")
        End If
    End Function


    Private Sub デマンドデータ取得ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles デマンドデータ取得ToolStripMenuItem.Click
        ' DoLicenseCANDOFUNC returning True means licence class GC_LICENSE_BUNRUI1 does not allow
        ' this function, so the handler stops. The Excel, FTP and test-mail handlers use the same
        ' gate.
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI1) Then
            Exit Sub
        End If

        DoReadExtFileNew()
    End Sub

    Private Sub ExcelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI1) Then
            Exit Sub
        End If

        DoOutExcelIntermediateFile()
    End Sub

    Private Sub 抽出データのCSV保存ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 抽出データのCSV保存ToolStripMenuItem.Click
        subSelectedDatatCCSVOUT()
    End Sub

    Private Sub エコデータ取得既存スキップToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles エコデータ取得既存スキップToolStripMenuItem.Click
        ' Closing the main form runs FrmMain_FormClosed, which saves settings and closes the
        ' communication links.
        Me.Close()
    End Sub

    Private Sub 警報履歴ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 警報履歴ToolStripMenuItem.Click
        ' ShowDialog does not dispose the form when it closes, so each modal dialog here is
        ' disposed right after it returns.
        Dim frm As New frmAlmRireki

        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub アナライズToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles アナライズToolStripMenuItem.Click

        ' The main window title is stored in G_IF_TITLE before FrmAnalyze is created.
        G_IF_TITLE = Me.Text

        Dim frm As New FrmAnalyze

        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub オンラインToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles オンラインToolStripMenuItem1.Click
        DoExchangeONOFFline()
    End Sub

    Private Sub EcoPowerMeter値セットToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EcoPowerMeter値セットToolStripMenuItem2.Click
        subEcoPowerMeterSetValue()
    End Sub

    Private Sub 子機数設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 子機数設定ToolStripMenuItem.Click
        Dim frm As New FrmBaseParameterSet

        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub FTP基本設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTP基本設定ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI1) Then
            Exit Sub
        End If

        subFTPSet()
    End Sub

    Private Sub ロケーションマスタToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ロケーションマスタToolStripMenuItem.Click
        ' After the location dialog closes, the tree view is rebuilt so edits made in it show in
        ' the main window; the registration menu below does the same.
        Dim frm As New FrmMasClient

        frm.ShowDialog()
        frm.Dispose()

        DoInitTreeView()
    End Sub

    Private Sub ロケーション登録ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ロケーション登録ToolStripMenuItem.Click
        Dim frm As New FrmMasClient

        frm.ShowDialog()
        frm.Dispose()

        DoInitTreeView()
    End Sub

    Private Sub グループマスタToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles グループマスタToolStripMenuItem.Click


    End Sub

    Private Sub チャンネルマスタToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles チャンネルマスタToolStripMenuItem.Click


    End Sub

    Private Sub TCPIP設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TCPIP設定ToolStripMenuItem.Click
        Dim frm As New FrmEcoKeeperParameter

        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub 通信基本設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 通信基本設定ToolStripMenuItem.Click
        Dim frm As New FrmComSetting

        frm.ShowDialog()
        frm.Dispose()

        DoDispTitle()
    End Sub

    Private Sub 通信選択ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 通信選択ToolStripMenuItem.Click
        Dim frm As New FrmCommSelect

        frm.ShowDialog()
        frm.Dispose()

        ' When the dialog leaves G_IF_SUBFORMRESULT set, the open serial or TCP link is closed;
        ' the title is refreshed either way.
        If G_IF_SUBFORMRESULT Then
            DoCloseRS232CorTCP()
        End If

        DoDispTitle()
    End Sub

    Private Sub LAN設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LAN設定ToolStripMenuItem.Click
        Dim frm As New FrmLANSet

        frm.ShowDialog()
        frm.Dispose()

        ' As with communication selection, a set G_IF_SUBFORMRESULT closes the current link before
        ' the title is redrawn.
        If G_IF_SUBFORMRESULT Then
            DoCloseRS232CorTCP()
        End If

        DoDispTitle()
    End Sub

    Private Sub UDP基本設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UDP基本設定ToolStripMenuItem.Click
        ' UDP and mail settings are gated on licence class GC_LICENSE_BUNRUI9 rather than BUNRUI1.
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) Then
            Exit Sub
        End If

        Dim frm As New FrmUDPSET

        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub 表示基本設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 表示基本設定ToolStripMenuItem.Click
        GraphColorSetting()
    End Sub

    Private Sub ライセンス情報ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ライセンス情報ToolStripMenuItem.Click
        subLICENSEREG()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ScreenCopy()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.Close()
    End Sub

    Private Sub メール基本設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles メール基本設定ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) Then
            Exit Sub
        End If

        subMailBaseInfSet()
    End Sub

    Private Sub メール宛先設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles メール宛先設定ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) Then
            Exit Sub
        End If

        subSENDTO()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI1) Then
            Exit Sub
        End If

        ' The button stays checked while subSendTestMail runs on the UI thread, which shows that a
        ' send is in progress.
        ToolStripButton3.CheckState = CheckState.Checked

        subSendTestMail()

        ToolStripButton3.CheckState = CheckState.Unchecked
    End Sub
    'Language 切替
    Private Sub ToolStripComboBox1_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.DropDownClosed
        ' DropDownClosed also fires when the same entry is picked again;
        ' DoLanguage_ComboSelectChanged ignores that case.
        DoLanguage_ComboSelectChanged()
    End Sub

    Private Sub ToolStripComboBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.Click

    End Sub

    ''' <summary>
    ''' Applies a newly chosen language by reloading texts and rebuilding the screen and grid; an
    ''' unchanged index returns at once.
    ''' </summary>
    Private Sub DoLanguage_ComboSelectChanged()
        Dim x As Integer
        x = ToolStripComboBox1.SelectedIndex

        If G_Language = x Then             '変化なければ
            Exit Sub
        End If

        G_Language = x                     '変化あった

        ' Item and message texts are loaded first, because the form, status and grid setup that
        ' follow read them.
        DoInitLanguage_ITEM_MSG_Entry()
        DoInitLanguageForm()
        DoInitScreen_StatusTitle()
        DoDispDataGridViewInitKF()
        ' The init leaves the trend's rows: the grid is built again for the view shown and refilled.
        Loc_LastTimeMode = CType(-1, BtnMenu)
        DoDispPastData_GRIDEXCHANGE(LocSelectMode)
        ' Flag 1 refills the rebuilt rows for the current past-data mode; in trend mode it does
        ' nothing.
        DoDispPastData_GRIDDISP(1)
        DoDispKIRIKAEModeToolTip()
        DoDispTitle()

    End Sub

    Private Sub FrmMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Runs on every activation, so the window is forced back to maximised whenever it regains
        ' focus while G_ScreenType is non-zero.
        If G_ScreenType <> 0 Then                         'ノートOnly Full Maxにではないと縦スクロールバーがでる  他の画面も最大化の下統一する
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub
    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Communication counters are reset before DoInit so the send sequence starts idle; the
        ' timeout counter starts at C_MINCNT_BYSEC.
        Loc_SendSequence = 0                              'シーケンスCLEAR　
        Loc_ReceivedPacket = 0
        Loc_Connecting = 0
        Loc_TimeOutCounter = C_MINCNT_BYSEC

        DoInit()                                          'Gloval変数初期値 実態
        DoInitLicenseProc()

        オンラインToolStripMenuItem1.Checked = False

        Loc_tmrSendCommandCnt = 0
        Loc_LastGetMinute = -1

        Loc_Rcv = ""
        Loc_Rcv2 = ""

        NotifyIcon1.Text = Me.Text
        NotifyIcon1.Icon = G_MyIcon
        Me.Icon = G_MyIcon

        DoReadMailBaseInf()

        DoInitMailDefault2()                              'メールプロパティー

        DoMEWTOCOL_Init()

        DoDBG_Init()

        DoInitFTP()                                       'FTPの初期化

        DoInitScreen()
        ' KSPLoggingInit runs just before the first master log entry is written.
        KSPLoggingInit()
        KSPWrite_Master_Log(G_MyLOGLevelNow, "Main Start")

        ' The rest of startup waits for tmrOneTime, which fires once after
        ' C_WaitAMomentNumMiliSec, so it runs after Load has returned.
        tmrOneTime.Interval = C_WaitAMomentNumMiliSec
        tmrOneTime.Enabled = True
    End Sub

    Private Sub FrmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Shutdown order: log, save language and debug settings, close the serial or TCP link,
        ' stop the TCP timer and close UDP. DoUDP_Close runs only in monitor mode, which matches
        ' tmrOneTime_Tick starting DoUDP_RecvAsync only in that mode.
        KSPWrite_Master_Log(G_MyLOGLevelNow, "Main End")
        DoSaveLanguage()

        DoDBG_Save()

        DoCloseRS232CorTCP()                        'すでにOPENしていたら
        tmrTCP.Enabled = False
        KSPUDP_Close()
        If G_MonitorMode Then
            DoUDP_Close()
        End If

    End Sub

    Private Sub FrmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Ctrl+Shift+A opens frmCOM without blocking, using Show, so the main window stays usable.
        If e.Shift Then
            If e.Control Then
                If e.KeyCode = Keys.A Then
                    frmCOM.Show()
                End If
            End If
        End If
    End Sub

    Private Sub FrmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Refresh invalidates and repaints PictureBox1 at once, so PictureBox1_Paint redraws the
        ' graph for the new size.
        PictureBox1.Refresh()                   '再描画
    End Sub

    Private Sub メンテナンス設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles メンテナンス設定ToolStripMenuItem.Click
        subMaintenanceSet()
    End Sub

    Private Sub メンテナンス2設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles メンテナンス2設定ToolStripMenuItem.Click
        subMaintenanceSet2()
    End Sub

    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了ToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub 抽出データのCSV出力ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 抽出データのCSV出力ToolStripMenuItem.Click
        subSelectedDatatCCSVOUT()
    End Sub

    Private Sub アタッチメント設定グラフ値表示ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles アタッチメント設定グラフ値表示ToolStripMenuItem.Click
        Call subAttachmentMOJISet()
    End Sub

    Private Sub EcoPowerMeter値セットToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EcoPowerMeter値セットToolStripMenuItem1.Click
        Call subEcoPowerMeterSetValue()
    End Sub

    Private Sub アタッチメント設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles アタッチメント設定ToolStripMenuItem.Click
        Call subAttachmentSet()
    End Sub

    Private Sub アタッチメント設定グラフ値ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles アタッチメント設定グラフ値ToolStripMenuItem.Click
        Call subAttachmentMOJISet()
    End Sub

    Private Sub EcoPowerMeter値セットToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EcoPowerMeter値セットToolStripMenuItem.Click
        Call subEcoPowerMeterSetValue()
    End Sub
    'メインの絵
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        If G_Debug0 > 0 Then
            KSPWrite_Logging(G_MyLOGLevelDBG, 5, "PictureBox1_Paint START")
        End If
        ' All drawing is done by clGlaph.DrowGlaphEco on the paint event's Graphics; the start and
        ' end lines are logged only when G_Debug0 is above 0.
        clGlaph.DrowGlaphEco(1, PictureBox1, e)
        If G_Debug0 > 0 Then
            KSPWrite_Logging(G_MyLOGLevelDBG, 5, "PictureBox1_Paint END")
        End If
    End Sub

    Private Sub tmrOneTime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrOneTime.Tick
        ' Disabling the timer first makes this handler run only once.
        tmrOneTime.Enabled = False

        ' The startup view is the trend graph, set before any of the timers start.
        DoChangeMode(FrmMain.BtnMenu.EcoTrGraph)

        DoDispKIRIKAEModeToolTip()

        BtnSelect.Focus()

        PictureBox1.Refresh()

        TimDispDayTime.Interval = C_WaitAMomentNumMiliSec
        TimDispDayTime.Enabled = True

        ' The raw-data and status timers tick every 500 and 100 ms. The TCP timer gets its 100 ms
        ' interval here but is left disabled.
        tmrRawDataProc.Interval = 500
        tmrRawDataProc.Enabled = True

        tmrSTATUSDISP.Interval = 100
        tmrSTATUSDISP.Enabled = True

        tmrTrendData.Interval = C_WaitAMomentNumMiliSec
        tmrTrendData.Enabled = True

        tmrTCP.Interval = 100
        tmrTCP.Enabled = False

        ' The send-command timer runs only outside monitor mode, so it raises no command events
        ' while monitoring.
        If G_MonitorMode = False Then
            tmrSendCommand.Interval = C_WaitAMomentNumMiliSec
            tmrSendCommand.Enabled = True
        End If

        'デフォルトオフに切替
        If DoLicenseDOFUNCCHECK(GC_LICENSE_BUNRUI1, GC_LICENSE_NONMSGBOX) Then
            ' Without a GC_LICENSE_BUNRUI1 licence, the no-licence message is logged, the online
            ' item stays unchecked, and auto-online and monitor start are skipped. The timers
            ' started above keep running.
            KSPWrite_Master_Log(G_MyLOGLevelNow, GC_NOLICENSE_MSG)

            オンラインToolStripMenuItem1.Checked = False

            DoDispTitle()

            Exit Sub
        End If

        ' With G_AutoOnlineMode set, the program goes online at startup without using the menu.
        If G_AutoOnlineMode Then
            DoChange2ONline()
        End If

        If G_MonitorMode Then
            ' Monitor mode disables the controls and starts asynchronous UDP receiving.
            DoEnableDisableControl(False)
            DoUDP_RecvAsync()
        End If

        DoDispTitle()

    End Sub

    Private Sub tmrTrendData_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTrendData.Tick
        ' The marker is written only when the queue has data and the box is blank, so a run
        ' already pending is not requested twice. Setting the text raises
        ' txtEventTrendData_TextChanged, which does the work on the UI thread.
        If DoRetQueueCntDATA() > 0 Then
            If txtEventTrendData.Text = "" Then
                txtEventTrendData.Text = "#TRENDDATA#"
            End If
        End If
    End Sub

    Private Sub txtEventTrendData_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEventTrendData.TextChanged
        Dim strDateTime, strHead1 As String
        Dim dblVal1, dblVal2, dblVal3, dblVal4 As Double

        Dim intAC As Integer
        Dim intLastFlag As Integer              '最新で表示

        ' Any text other than the marker is cleared and ignored. The final clear below also ends
        ' up here: the empty box is set to empty again, which raises no further change, and the
        ' handler exits.
        If txtEventTrendData.Text <> "#TRENDDATA#" Then
            txtEventTrendData.Text = ""
            Exit Sub
        End If
        If G_Debug0 Then KSPWrite_Logging(G_MyLOGLevelDBG, 5, "txtEventTrendData_TextChanged START")

        strDateTime = ""
        strHead1 = ""
        dblVal1 = 0.0
        dblVal2 = 0.0
        dblVal3 = 0.0
        dblVal4 = 0.0
        intLastFlag = 0

        ' Drains the whole queue in one run. Each item with result 1 counts up the RCV2 counter
        ' and each with result 2 the RCV1 counter. Items are saved, shown and graphed only in
        ' trend mode; in other modes they are dequeued without reaching the grid or graph.
        While DoRetQueueCntDATA() > 0                             'QUEUE DATAを読み込む
            intAC = DoGetData4TrendDisp(strDateTime, strHead1, dblVal1, dblVal2, dblVal3, dblVal4, intLastFlag)

            Select Case (intAC)
                Case 1
                    DoCountUpComStatus_RCV2()
                Case 2
                    DoCountUpComStatus_RCV1()
            End Select

            If LocSelectMode = BtnMenu.EcoTrGraph Then
                If intAC > 0 And strDateTime <> "" And strHead1 <> "" Then
                    ' A row is used only with a positive result and a non-empty date and header.
                    ' intLastFlag decides the grid update: 1 pushes rows down and adds a new top
                    ' row, and 2 overwrites the top row. The graph gets the values in the order 1,
                    ' 3, 2, 4.
                    Call DoSaveTrendData_AddNewLine()

                    Call DoDispNewestDataOnDataGridView(intLastFlag)              'DataGridView最新行にテキストボックスの最新データをセットする

                    clGlaph.DoMakeTrGraphData(strHead1, dblVal1, dblVal3, dblVal2, dblVal4, intLastFlag)
                    PictureBox1.Refresh()
                End If
            End If

        End While

        If G_Debug0 Then KSPWrite_Logging(G_MyLOGLevelDBG, 5, "txtEventTrendData_TextChanged END")
        txtEventTrendData.Text = ""
    End Sub

    Private Sub tmrSendCommand_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSendCommand.Tick
        ' Counts ticks and stops at G_SENDPROCCycle, so the count cannot run away however long
        ' sending is held back; txtEventSndCMD_TextChanged compares it with the same limit.
        ' Example: with a limit of 5, the count goes 1, 2 ... 5 and then stays at 5.
        Loc_tmrSendCommandCnt = Loc_tmrSendCommandCnt + 1
        If Loc_tmrSendCommandCnt > G_SENDPROCCycle Then                                                  'SENDPROCCycleは秒指定
            Loc_tmrSendCommandCnt = G_SENDPROCCycle
        End If

        ' The marker is written only into an empty box, so at most one send event is pending.
        If txtEventSndCMD.Text = "" Then
            txtEventSndCMD.Text = C_EVENTWORD
        End If

    End Sub
    'コマンド送信とFTP
    Private Sub txtEventSndCMD_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEventSndCMD.TextChanged
        ' Runs one send step per C_EVENTWORD event, in priority order: one queued EcoKeeper
        ' parameter, else one queued power-meter parameter, else the daily FTP check followed by
        ' the data sequence. A parameter send ends the event, so the FTP check and the sequence
        ' wait for later ticks. Parameter sends happen before the online and interval checks
        ' below.
        Dim strCMD As String
        Dim rtnResult As Integer
        Dim intHour As Integer
        Dim intMinu As Integer
        Dim intCntPara As Integer

        '---------ここでコマンドを送る 
        If txtEventSndCMD.Text = "" Then
            Exit Sub
        End If

        ' Other text is cleared and ignored. Clearing fires this handler again with an empty box,
        ' which returns at the check above.
        If txtEventSndCMD.Text <> C_EVENTWORD Then
            txtEventSndCMD.Text = ""
            Exit Sub
        End If
        '1 EcoKeeper パラメータ

        intCntPara = DoRetQueueCntEcoKeeperPara()                '１回のイベントで全部送る
        ' Only one command leaves the queue per event, and the rest go out on later ticks. The
        ' measure date and time are cleared before it is sent. An empty command falls through to
        ' the next queue.
        If intCntPara > 0 Then
            Loc_MeasureDate = ""
            Loc_MeasureTime = ""
            strCMD = DoGetQueueEcoKeeperPara()
            If strCMD.Length > 0 Then
                DoSendCommand(strCMD)
                txtEventSndCMD.Text = ""
                Exit Sub
            End If
        End If

        '2 PowerMeter設定パラメータ
        intCntPara = DoRetQueueCntPOWERMETERPARA()
        ' The same pattern applies to the power-meter queue, reached only when no EcoKeeper
        ' command was sent.
        If intCntPara > 0 Then
            Loc_MeasureDate = ""
            Loc_MeasureTime = ""
            strCMD = DoGetQueuePOWERMETERPARA()
            If strCMD.Length > 0 Then
                DoSendCommand(strCMD)
                txtEventSndCMD.Text = ""
                Exit Sub
            End If
        End If


        '3　毎日ＦＴＰ送信　時刻指定
        If G_FTP_AutoWithTime Then
            intHour = TimeOfDay.Hour                                             '時刻の時ENCODE
            intMinu = TimeOfDay.Minute                                           '分
            ' The check repeats on every tick during the set minute. Comparing G_FTP_AutoDoneDate
            ' with KSPToday2 raises the request only if the day's run is not recorded, and
            ' DoSaveFTPAutoDoneDate records it right after.
            If intHour = G_FTP_AutoHour And intMinu = G_FTP_AutoMinu Then          '時と分が一致
                If G_FTP_AutoDoneDate <> KSPToday2() Then
                    G_FTP_RequestFlag = 1
                    Call DoSaveFTPAutoDoneDate()
                End If
            End If
        End If

        ' FTP requests are handled whether or not the link is online, because this test comes
        ' before the offline check.
        If G_FTP_RequestFlag Then                           'FTP処理を行う条件が作られた FTP
            tmrFTPStart.Interval = C_WaitAMomentNumMiliSec
            tmrFTPStart.Enabled = True                     '時間差で実行するためタイマに入れる
        End If

        ' オフライン中はダメ
        If オンラインToolStripMenuItem1.Checked = False Then

            ' Going offline resets the sequence to 0, so the next online cycle starts from
            ' DoPrepareDataForInit.
            Loc_SendSequence = 0
            txtEventSndCMD.Text = ""
            Exit Sub
        End If

        ' 連続送信が短すぎる場合　G_SENDPROCCycle秒間隔                                   'コマンドは短い間隔で送れないと思われるためココニ
        If Loc_tmrSendCommandCnt < G_SENDPROCCycle Then
            ' A command waits until Loc_tmrSendCommandCnt has reached G_SENDPROCCycle.
            txtEventSndCMD.Text = ""
            Exit Sub
        End If

        If Loc_SendSequence = 0 Then

            ' A non-zero result from DoPrepareDataForInit ends this event; otherwise the sequence
            ' step below runs.
            rtnResult = DoPrepareDataForInit()                                   'シーケンステンポラリー種類判定を行う
            If rtnResult Then                             '新しく見つかった機器　登録があっても無くてもセットされる
                txtEventSndCMD.Text = ""
                Exit Sub
            End If

        End If

        ' The GoTo only jumps to the next line, so control reaches the sequence step either way.
        GoTo LABEL_COMMANDSTART               'シーケンスと直接　コマンド送信を必要とする場合CheckDATA以降は実施なし

LABEL_COMMANDSTART:
        ' Nothing is sent while Loc_SendSequence is 0.
        If Loc_SendSequence Then
            If G_EcoKeeperSimMode = False Then
                DoMakeAndSendCMDtoGetData(G_CH)                         'データ取得

            Else

                ' In simulation, step 1 builds data for G_CH and moves to 2, steps 2 to 8 only
                ' advance, and step 9 goes back to 0. One cycle from step 1 therefore spans 9
                ' events, and the next event at 0 calls DoPrepareDataForInit again.
                Select Case (Loc_SendSequence)
                    Case 1
                        Call DoMakeSimulationData(G_CH, Loc_MeasureDate, Loc_MeasureTime)
                        Loc_SendSequence = Loc_SendSequence + 1
                    Case 9
                        Loc_SendSequence = 0
                    Case Else
                        Loc_SendSequence = Loc_SendSequence + 1
                End Select
                txtEventSndCMD.Text = ""
                Exit Sub

            End If
        End If

        ' Clearing the box rearms the event, because tmrSendCommand_Tick writes the marker again
        ' only once the box is empty.
        txtEventSndCMD.Text = ""
    End Sub

    Private Sub tmrRawDataProc_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRawDataProc.Tick
        ' As with the trend timer, C_EVENTWORD is written into txtEventRawDataProc only when it is
        ' empty, every 500 ms as set in tmrOneTime_Tick.
        If txtEventRawDataProc.Text = "" Then
            txtEventRawDataProc.Text = C_EVENTWORD
        End If
    End Sub
End Class
