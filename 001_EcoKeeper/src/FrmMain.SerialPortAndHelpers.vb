' Manages the main form's RS-232C link and a set of user-interface helpers: locking controls,
' opening modal dialogs, picking files and folders, setting up licensing and applying localized
' captions. DoSendRS232C opens the port only when it is needed. It does this through DoRSOpen,
' which turns the G_RS_* setting strings into the G_RS232C* globals and then applies them to
' SerialPort1. A failed open sets G_COM_Valid1 to -1, and later open attempts then refuse until
' that flag is reset. Each dialog helper creates its form, shows it modally and disposes it after
' it closes.
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The numbering is not grouped by device: the year view (10) comes after the DEM entries (8,
    ''' 9), and Setting (7) sits between the two groups.
    ''' </summary>
    Public Enum BtnMenu
        NoSelect = 0            '何も選択されていない状態
        EcoTrData = 1           'エドージを選択 リアルタイムグラフへ
        EcoTrGraph = 2          'エドージを選択 トレンドグラフへ
        EcoDayGraph = 3         'エドージを選択 当日トレンドグラフへ
        EcoWeekGraph = 4        'エドージを選択 週間累積グラフへ
        EcoMonthGraph = 5       'エドージを選択 月間累積グラフへ
        EcoDiffGraph = 6        'エドージを選択 前期間比較グラフへ
        Setting = 7
        DemTrData = 8           'DEMを選択 リアルタイムグラフへ
        DemTrGraph = 9          'DEMを選択 トレンドグラフへ
        EcoYearGraph = 10       '年表示
    End Enum


    Private Loc_Rcv As String
    ''' <summary>
    ''' Number of hourly values in one day; DoSaveTrendData_AddNewLine joins G_DispTableData(1)
    ''' through G_DispTableData(24).
    ''' </summary>
    Private Const C_PASTDATA_NUMDATA_DAY As Integer = 24

    Private Sub DoRSOpen()
        Dim intBAUDRATE As Integer

        ' Port names shorter than four characters are rejected before any setting is changed; for
        ' example "COM1" passes, but "" or "CO" only logs a message and returns.
        If G_RS_Com.Length < 4 Then
            Call DoDispSendRecvText("Can't open RS: COMMDESC[" & G_RS_Com & "]")
            Exit Sub
        End If
        ' Any nonzero G_COM_Valid1 blocks the open. The Catch below sets it to -1, so after one
        ' failed open every later call stops here.
        If G_COM_Valid1 <> 0 Then
            Call DoDispSendRecvText("Can't open RS: " & "<InvalidCOM>COMMDESC[" & G_RS_Com & "]")
            Exit Sub
        End If

        ' The baud rate is the first field of G_RS_Disc. Val gives 0 for non-numeric text, and
        ' SerialPort rejects a baud rate of 0 with an exception that lands in the Catch.
        intBAUDRATE = CInt(Val(KSPGetField(1, G_RS_Disc)))
        G_ConnectRS232C_Port = G_RS_Com
        G_RS232CBaudRate = intBAUDRATE
        ' Only 7 is kept as given; any other value, including blank text, becomes 8 data bits.
        If (Val(G_RS_DataBits) = 7) Then
            G_RS232CDataBits = 7
        Else
            G_RS232CDataBits = 8
        End If
        ' Parity codes are 0 for none, 1 for odd and 2 for even. Any text other than exactly
        ' "NONE" or "ODD", lower case included, becomes even parity.
        If (G_RS_Parity = "NONE") Then
            G_RS232CParity = 0
        ElseIf (G_RS_Parity = "ODD") Then
            G_RS232CParity = 1
        Else
            G_RS232CParity = 2
        End If
        If (Val(G_RS_StopBits) = 1) Then
            G_RS232CStopBits = 1
        Else
            G_RS232CStopBits = 2
        End If
        ' All port settings are applied inside the Try, so a bad port name, an unsupported baud
        ' rate or a busy port all end in the Catch.
        Try
            SerialPort1.PortName = G_ConnectRS232C_Port
            SerialPort1.BaudRate = G_RS232CBaudRate
            SerialPort1.DataBits = G_RS232CDataBits
            Select Case G_RS232CParity
                Case 1 : SerialPort1.Parity = System.IO.Ports.Parity.Odd
                Case 2 : SerialPort1.Parity = System.IO.Ports.Parity.Even
                Case Else : SerialPort1.Parity = System.IO.Ports.Parity.None
            End Select
            'ストップビットの設定
            Select Case G_RS232CStopBits
                Case 1 : SerialPort1.StopBits = System.IO.Ports.StopBits.One
                Case 2 : SerialPort1.StopBits = System.IO.Ports.StopBits.Two
                Case Else : SerialPort1.StopBits = System.IO.Ports.StopBits.OnePointFive
            End Select
            ' The warning appears only when G_FRMCOM is positive, the same switch that controls
            ' send logging.
            If (SerialPort1.IsOpen AndAlso G_FRMCOM > 0) Then
                Call DoDispSendRecvText("Warning:RS has been opened: COMMDESC[" & G_RS_Com & "]")
            End If
            SerialPort1.Open()
        Catch objExcept As Exception
            G_COM_Valid1 = (-1)
            Call DoDispSendRecvText("Open err RS: COMMDESC[" & G_RS_Com & "][" & objExcept.Message & "]")
        End Try
    End Sub

    Public Sub DoRSClose()
        If SerialPort1.IsOpen Then
            SerialPort1.Close()
        End If
    End Sub

    ''' <summary>
    ''' Leaves the port open after writing. If the on-demand open fails, the text is dropped; only
    ''' DoRSOpen's own messages are shown.
    ''' </summary>
    Private Sub DoSendRS232C(ByVal buff As String)
        'RSは送信は、通常Non Close
        If (SerialPort1.IsOpen = False) Then
            Call DoRSOpen()
        End If
        If (SerialPort1.IsOpen = False) Then
            Exit Sub
        End If

        Dim tmpbyte() As Byte
        Loc_Rcv = ""

        If (G_FRMCOM > 0) Then
            Call DoDispSendRecvText("$SND(RS)[" & buff & "]")
        End If
        Try
            ' The text is encoded with G_encSjis, and multibyte characters can produce more bytes
            ' than characters. That is why the write length is tmpbyte.Length and not buff.Length.
            tmpbyte = G_encSjis.GetBytes(buff)
            SerialPort1.Write(tmpbyte, 0, tmpbyte.Length)
        Catch e As Exception
            Call DoDispSendRecvText("SND(RS)ERR[" & e.Message & "]")
        End Try
    End Sub

    ''' <summary>
    ''' BtnKirikae always follows bONOFF. In monitor mode the selection, navigation and date
    ''' controls are forced off even when the caller enables them.
    ''' </summary>
    Private Sub DoEnableDisableCnt1(ByVal bONOFF As Boolean)
        BtnKirikae.Enabled = bONOFF

        'トレンド表示
        If G_MonitorMode Then
            bONOFF = False
        End If
        BtnSelect.Enabled = bONOFF
        BtnPrev.Enabled = bONOFF
        BtnNext.Enabled = bONOFF
        DateTimePicker1.Enabled = bONOFF
    End Sub
    ''' <summary>
    ''' Uses BtnSelect.Enabled as the flag, so the result reflects whichever enable helper last set
    ''' that button; after DoEnableDisableCnt1 in monitor mode it is False.
    ''' </summary>
    Private Function DoIsAbleToDispGraph() As Boolean

        Return BtnSelect.Enabled

    End Function
    Private Function DoIsOnlineMode() As Boolean
        Return オンラインToolStripMenuItem1.Checked
    End Function

    ''' <summary>
    ''' The control groups in these three helpers overlap, for example the demand-data, analyze and
    ''' Excel menu items. The last helper called decides those items' state.
    ''' </summary>
    Private Sub DoEnableDisableControl2(ByVal bOnOff As Boolean)
        デマンドデータ取得ToolStripMenuItem.Enabled = bOnOff
        アナライズToolStripMenuItem.Enabled = bOnOff

        ExcelToolStripMenuItem.Enabled = bOnOff

        ToolStripSplitButton1.Enabled = bOnOff
    End Sub

    Private Sub DoEnableDisableControl3(ByVal bOnOff As Boolean)
        デマンドデータ取得ToolStripMenuItem.Enabled = bOnOff
        ExcelToolStripMenuItem.Enabled = bOnOff
        抽出データのCSV保存ToolStripMenuItem.Enabled = bOnOff
        アナライズToolStripMenuItem.Enabled = bOnOff
        警報履歴ToolStripMenuItem.Enabled = bOnOff
    End Sub

    ''' <summary>
    ''' Sets BtnSelect directly, so it does not apply the monitor-mode rule that DoEnableDisableCnt1
    ''' enforces.
    ''' </summary>
    Private Sub DoEnableDisableControl(ByVal bOnOff As Boolean)
        BtnMode03.Enabled = bOnOff
        BtnMode04.Enabled = bOnOff
        BtnMode05.Enabled = bOnOff
        BtnMode06.Enabled = bOnOff
        ToolStripSplitButton3.Enabled = bOnOff
        ToolStripButton9.Enabled = bOnOff
        ToolStripSplitButton2.Enabled = bOnOff
        ToolStripButton3.Enabled = bOnOff

        子機数設定ToolStripMenuItem.Enabled = bOnOff
        TCPIP設定ToolStripMenuItem.Enabled = bOnOff
        通信基本設定ToolStripMenuItem.Enabled = bOnOff
        表示基本設定ToolStripMenuItem.Enabled = bOnOff
        ロケーション登録ToolStripMenuItem.Enabled = bOnOff
        メール基本設定ToolStripMenuItem.Enabled = bOnOff
        メール宛先設定ToolStripMenuItem.Enabled = bOnOff

        BtnSelect.Enabled = bOnOff
    End Sub

    ''' <summary>
    ''' Draws the resource scaled to the button's current size into a new bitmap, which the button
    ''' then keeps. Resizing the button later does not rescale the image. The clone and the Graphics
    ''' object are disposed once drawing is done.
    ''' </summary>
    Private Sub DoDispBtnFromResource(ByVal objBtn As Button, ByVal objBitmap As System.Drawing.Bitmap)
        Dim bm2 As New Bitmap(objBtn.Width, objBtn.Height)
        Dim gr As Graphics = Graphics.FromImage(bm2)
        Dim image1 As Image = CType(objBitmap.Clone(), System.Drawing.Image)

        gr.DrawImage(image1, 0, 0, objBtn.Width, objBtn.Height)
        image1.Dispose()
        gr.Dispose()
        objBtn.BackColor = System.Drawing.Color.Transparent
        objBtn.Image = bm2
    End Sub

    Private Sub subSelectedDatatCCSVOUT()
        Dim frm As New FrmSELECTEDCSVOUT
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' DoDispTitle runs only after the dialog has closed, so the title shows whatever the dialog
    ''' left behind.
    ''' </summary>
    Private Sub subMaintenanceSet()
        Dim frm As New FrmMaintenanceSet
        frm.ShowDialog()
        frm.Dispose()
        Call DoDispTitle()
    End Sub
    Private Sub subMaintenanceSet2()
        Dim FRM As New FrmMaintenanceSet2
        FRM.ShowDialog()
        FRM.Dispose()
    End Sub

    Private Sub subAttachmentSet()
        Dim frm As New FrmAttachment
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub subAttachmentMOJISet()
        Dim frm As New FrmAttachmentMOJI
        frm.ShowDialog()
        frm.Dispose()
    End Sub


    Private Sub subEcoPowerMeterSetValue()
        Dim objFrm As New FrmEcoPowerMeterOpe
        objFrm.ShowDialog()
        objFrm.Dispose()
    End Sub

    Private Sub subSENDTO()
        Dim frm As New FrmSENDTO
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub subMailBaseInfSet()
        Dim frm As New FrmMailBaseInfSet
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub subSendTestMail()
        Dim frm As New FrmSendTestMail
        frm.ShowDialog()
        frm.Dispose()
    End Sub


    Private Sub subLICENSEREG()
        Dim frm As New FrmLicense
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub subFTPSet()

        Dim frm As New FrmFTPSet
        frm.ShowDialog()
        frm.Dispose()


    End Sub

    Private Sub DoSaveTrendData_AddNewLine()
        Dim strLine As String
        Dim i As Integer

        ' Runs only when G_DebugLog2 is 1 or more. Each call appends one CSV line of 24 values;
        ' for example, values 1 to 24 produce "1,2,...,24" with 23 commas.
        If G_DebugLog2 < 1 Then Exit Sub
        '----------------------------------------------------
        'DEBUG Graph Trend Data
        '測定値の表示
        strLine = G_DispTableData(1)
        For i = 2 To C_PASTDATA_NUMDATA_DAY
            strLine = strLine & "," & G_DispTableData(i)
        Next
        Call DoDBG_TRENDDATA_Save(strLine)
        '----------------------------------------------------
    End Sub
    Private Sub DoSelectFolder(ByRef sSlectedFolderName As String)

        ' Cleared first, so a cancelled dialog leaves the caller with an empty string.
        sSlectedFolderName = ""
        Dim fbd As New FolderBrowserDialog()
        Dim curDir As String

        curDir = KSPGetCurrentDir()

        'ダイアログの説明を指定する
        fbd.Description = "フォルダを指定してください。"
        'ルートフォルダを指定
        '初期値はデスクトップ
        fbd.RootFolder = System.Environment.SpecialFolder.Desktop
        '初期選択するフォルダを指定する
        'RootFolder以下にあるフォルダである必要がある
        fbd.SelectedPath = "C:\Windows"
        '[新しいフォルダの作成]ボタンを表示する
        '(.NET Framework 1.1以降)
        fbd.ShowNewFolderButton = True

        'ダイアログを表示する
        If fbd.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            sSlectedFolderName = fbd.SelectedPath
        End If
        ' The current directory is restored whatever the dialog result, so browsing does not
        ' change the directory that later relative paths use.
        KSpSetCurrentDir(curDir)

    End Sub

    Private Sub DoSelectFile(ByRef sSelectedFileName As String)

        ' Cleared first, so a cancelled dialog returns an empty string. FilterIndex 1 selects the
        ' CSV entry of the filter.
        sSelectedFileName = ""
        Dim ofd As New OpenFileDialog()
        Dim curDir As String

        curDir = KSPGetCurrentDir()
        'はじめのファイル名を指定する
        'はじめに「ファイル名」で表示される文字列を指定する
        ofd.FileName = "default.CSV"
        'はじめに表示されるフォルダを指定する
        ofd.InitialDirectory = curDir
        '[ファイルの種類]に表示される選択肢を指定する
        ofd.Filter = "CSVファイル(*.CSV)|*.CSV|すべてのファイル(*.*)|*.*"

        '[ファイルの種類]ではじめに選択されるものを指定する
        ofd.FilterIndex = 1
        'タイトルを設定する
        ofd.Title = "CSVファイルを選択してください"
        'ダイアログボックスを閉じる前に現在のディレクトリを復元するようにする
        ofd.RestoreDirectory = True
        '存在しないファイルの名前が指定されたとき警告を表示する
        'デフォルトでTrue
        ofd.CheckFileExists = True
        '存在しないパスが指定されたとき警告を表示する
        'デフォルトでTrue
        ofd.CheckPathExists = True

        'ダイアログボックスを表示する
        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The directory is restored on both branches, as well as through RestoreDirectory, so
            ' relative paths used elsewhere are unaffected.
            KSpSetCurrentDir(curDir)
            sSelectedFileName = ofd.FileName
        Else
            KSpSetCurrentDir(curDir)
        End If
    End Sub

    Private Sub DoInitLicenseProc()
        Dim sMac As String
        Dim crmac As String
        Dim retValApli As Integer
        Dim retValMail As Integer

        ' Steps run in a fixed order: save the MAC address, encrypt the first adapter's address
        ' with KSPDoCryptHex mode 1 and store it, initialize and check the application license,
        ' then write the flag.
        sMac = KSPGetMacAddr()
        'レジストリにMACADDRを保存する前にcryptし、保存する
        KSPSaveMacAddress(G_MyPath)
        '1st Porのみ
        crmac = KSPDoRetSelectedMACADR(0)
        crmac = KSPDoCryptHex(1, crmac)
        KSPSaveCryptHexMacAddress(G_MyPath, crmac)
        Call DoLicenceInit()
        retValApli = DoLicenseCheck(GC_APPLI_LICENSE_09EKP)
        retValMail = G_HaveMailLicense

        Call DoSaveEnableSendMailFlag()

    End Sub

    ''' <summary>
    ''' Writes the fixed value &amp;H2B, stored as the decimal text "43", under
    ''' SIMULATION/SIMULATIONCODE in the system INI file. It does not depend on any license check
    ''' result.
    ''' </summary>
    Public Sub DoSaveEnableSendMailFlag()

        Dim fnSystem As String
        Dim retVal As Integer

        fnSystem = G_SystemIniPath
        retVal = &H2B
        Call KSPDoSetIniString("SIMULATION", "SIMULATIONCODE", retVal.ToString, fnSystem)
    End Sub

    Private Sub DoInitLanguageForm()

        ' Called before any caption is read, so the G_MainMenu and G_Lefthand_BtnText entries used
        ' below come after the language switch.
        Call DoSwitchingLanguage_Main()

        'メニュー
        ToolStripSplitButton3.Text = G_MainMenu(1) 'データ取得
        デマンドデータ取得ToolStripMenuItem.Text = G_MainMenu(2) 'デマンドデータ取得
        エコデータ取得既存スキップToolStripMenuItem.Text = G_MainMenu(3) 'エコデータ取得
        ToolStripButton3.Text = G_MainMenu(4) '警報履歴表示
        ToolStripButton9.Text = G_MainMenu(5) 'アナライズ
        ToolStripButton9.ToolTipText = ToolStripButton9.Text
        アナライズToolStripMenuItem.Text = G_MainMenu(5) 'アナライズ
        警報履歴ToolStripMenuItem.Text = G_MainMenu(6) '警報履歴表示
        ToolStripSplitButton2.Text = G_MainMenu(7) 'マスタ
        ロケーションマスタToolStripMenuItem.Text = G_MainMenu(8) 'ロケーションマスタ
        グループマスタToolStripMenuItem.Text = G_MainMenu(9) 'グループマスタ
        チャンネルマスタToolStripMenuItem.Text = G_MainMenu(10) 'チャンネルマスタ
        オンラインToolStripMenuItem1.Text = G_MainMenu(11) 'オンライン
        ' Entry 29 is assigned out of numeric order among the data menu items.
        EcoPowerMeter値セットToolStripMenuItem2.Text = G_MainMenu(29) 'EcoPowerMeter

        ToolStripSplitButton1.Text = G_MainMenu(12) '設定
        子機数設定ToolStripMenuItem.Text = G_MainMenu(13) '子機数設定
        TCPIP設定ToolStripMenuItem.Text = G_MainMenu(14) 'TCPIP設定
        通信基本設定ToolStripMenuItem.Text = G_MainMenu(15) '通信基本設定
        表示基本設定ToolStripMenuItem.Text = G_MainMenu(16) '表示基本設定
        ロケーション登録ToolStripMenuItem.Text = G_MainMenu(8) 'ロケーションマスタ
        メール基本設定ToolStripMenuItem.Text = G_MainMenu(18) 'メール基本設定
        メール宛先設定ToolStripMenuItem.Text = G_MainMenu(19) 'メール宛先設定
        ライセンス情報ToolStripMenuItem.Text = G_MainMenu(20) 'ライセンス情報
        通信選択ToolStripMenuItem.Text = G_MainMenu(26) '通信選択
        LAN設定ToolStripMenuItem.Text = G_MainMenu(27) 'LAN設定
        FTP基本設定ToolStripMenuItem.Text = G_MainMenu(28) 'FTP基本設定


        ToolStripButton2.Text = G_MainMenu(21) 'ヘルプ
        ToolStripButton1.Text = G_MainMenu(22) '終了

        ''測定時間入力コントロール
        DateTimePicker1.CustomFormat = "MM/dd/yyyy HH:mm:ss"
        BtnSelect.Text = G_MainMenu(23)
        BtnPrev.Text = G_MainMenu(24)
        BtnNext.Text = G_MainMenu(25)

        ' The mode buttons are offset by one: BtnMode02 through BtnMode06 take entries 1 through
        ' 5.
        BtnMode02.Text = G_Lefthand_BtnText(1)
        BtnMode03.Text = G_Lefthand_BtnText(2)
        BtnMode04.Text = G_Lefthand_BtnText(3)
        BtnMode05.Text = G_Lefthand_BtnText(4)
        BtnMode06.Text = G_Lefthand_BtnText(5)

    End Sub

End Class
