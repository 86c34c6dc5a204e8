''' <summary>
''' Holds the program's visible captions and messages as public fields, preset with Japanese text,
''' and overwrites them at start-up from per-language INI files. DoInitLanguage must run
''' DoInitLanguageDefault first, because that step reads the selected language index from the system
''' INI and bounds it, and every later read builds its file name as ITEM plus that index plus one.
''' DoSaveLanguage writes the index back under the same section and key that DoInitLanguageDefault
''' reads. All arrays here are filled from index 1 upward, so slot 0 stays empty.
''' DoLanguage_RetYYYYMM formats a year and month according to the current index.
''' </summary>
Module ModLanguage

#Region "グローバル変数・定数"
    ''' <summary>
    ''' Upper bound used both to size G_LanguageName (indices 0 to 3) and to range-check G_Language,
    ''' whose accepted values are 0 to 2. Index n selects the file ITEM0(n+1).INI and corresponds to
    ''' G_LanguageName(n+1).
    ''' </summary>
    Public Const GC_LANGUAGE_MAX = 3
    '表示言語
    Public G_Language As Integer = 0

    ''' <summary>
    ''' Filled only at indices 1 to 3 by DoInitLanguageDefault, so element 0 stays Nothing and
    ''' callers must offset G_Language by one when looking up the name of the active language.
    ''' </summary>
    Public G_LanguageName(GC_LANGUAGE_MAX) As String

    ''' <summary>
    ''' Each field initializer is the built-in text. It is passed as the third argument when the INI
    ''' is read, and the returned string replaces it.
    ''' </summary>
    Public G_MSG_READING_WAIT As String = "データ読込中です、しばらくお待ちください..."
    ''' <summary>
    ''' A single comma-separated line of 24 column captions, from date and time through the two
    ''' channels' power, temperatures, frequency, phase currents and load hours. It can be replaced
    ''' as a whole by the CSVTRENDTITLE key, so a translated value should keep the same column count
    ''' and order.
    ''' </summary>
    Public G_MSG_CSVTRENDDATA_TITLE As String = "YYYYMMDD,HHMM,KW1,KWH1,KW2,KWH2,温度1(往),温度1(還),外気1,周波数1,温度2(往),温度2(還),外気2,周波数2,電流R1,電流S1,電流T1,負荷ON1(h),負荷OF1(h),電流R2,電流S2,電流T2,負荷ON2(h),負荷OF2(h)"

    'Common　COMMON
    Public G_MSG_COMMON_ONLINE As String = "オンライン"
    Public G_MSG_COMMON_OFLINE As String = "オフライン"
    Public G_MSG_COMMON_WINDOWNORMAL As String = "通常"
    Public G_MSG_COMMON_WINDOWMAXIMA As String = "最大化"
    Public G_MSG_COMMON_SCREENPRT As String = "画面印刷"
    Public G_MSG_COMMON_SCREENJPG As String = "画面JPEG保存"
    Public G_MSG_COMMON_1MINLOGOF As String = "1分ログOFF"
    Public G_MSG_COMMON_1MINLOGON As String = "1分ログON"

    Public G_MSG_COMMON_SAVEOK As String = "ファイル保存が完了しました。"
    Public G_MSG_COMMON_SAVENG As String = "ファイル保存が失敗しました。"
    Public G_MSG_COMMON_INPUTNG As String = "指定が間違っています。。"

    'Button FORMBUTTON
    Public G_MSG_FORM_BTN01 As String = "登録"
    Public G_MSG_FORM_BTN02 As String = "戻る"

    ''' <summary>
    ''' Not read from any INI file. DoInitLangague_MESG_SUB sets it back to an empty string on every
    ''' load.
    ''' </summary>
    Public G_MSG_FORM_BTN03 As String = ""

    '基本設定  BASEPARASET
    Public G_MSG_BASEPARASET_TITLE As String = "基本設定"

    Public G_MSG_BASEPARASET_01 As String = "電圧"
    Public G_MSG_BASEPARASET_02 As String = "CO2換算係数(kg-CO2/kWH)"
    Public G_MSG_BASEPARASET_03 As String = "電力(kw)基準線"
    Public G_MSG_BASEPARASET_04 As String = "自動オンラインモード"


    'ECOPOWERMETEROPE  EcoPowerMeter操作
    Public G_MSG_EPMOPE_TITLE As String = "EcoPowerMeter操作"
    Public G_MSG_EPMOPE_01 As String = "装置番号(PowerMeter)"
    Public G_MSG_EPMOPE_02 As String = "データレジスタ"
    Public G_MSG_EPMOPE_03 As String = ""
    Public G_MSG_EPMOPE_04 As String = ""
    Public G_MSG_EPMOPE_05 As String = "レジスタへの書込を実行してよろしいですか。"
    Public G_MSG_EPMOPE_06 As String = "100:積算電力量(2Word:0.01kWh)"
    Public G_MSG_EPMOPE_07 As String = "150:負荷ON時間(2Word:0.1h)"
    Public G_MSG_EPMOPE_08 As String = "152:負荷OFF時間(2Word:0.1h)"
    Public G_MSG_EPMOPE_09 As String = ""
    Public G_MSG_EPMOPE_10 As String = "EcoPowerMeterにレジスタ書込コマンドを送信しました。"

    '設定  ECOKEEPERSET
    Public G_MSG_ECOKEEPERSET_TITLE As String = "EcoKeeper設定"

    Public G_MSG_ECOKEEPERSET_01 As String = "最低周波数"
    Public G_MSG_ECOKEEPERSET_02 As String = "最高周波数"


    '色設定  COLORSET
    Public G_MSG_COLORSET_TITLE As String = "色設定"
    Public G_MSG_COLORSET_01 As String = "フォーム背景色"
    Public G_MSG_COLORSET_02 As String = "グラフ背景色"
    Public G_MSG_COLORSET_03 As String = "グラフ面色１"
    Public G_MSG_COLORSET_04 As String = "グラフ面色２"
    Public G_MSG_COLORSET_05 As String = "グラフ基準線"
    Public G_MSG_COLORSET_06 As String = "文字色"
    Public G_MSG_COLORSET_07 As String = "グラフGRID色"
    Public G_MSG_COLORSET_08 As String = "グラフ線基本色"
    Public G_MSG_COLORSET_11 As String = "グラフ線色１"
    Public G_MSG_COLORSET_12 As String = "グラフ線色２"
    Public G_MSG_COLORSET_13 As String = "グラフ線色３"
    Public G_MSG_COLORSET_14 As String = "グラフ線色４"
    Public G_MSG_COLORSET_15 As String = "グラフ線色５"
    Public G_MSG_COLORSET_16 As String = "グラフ線色６"
    Public G_MSG_COLORSET_17 As String = "グラフ線色７"
    Public G_MSG_COLORSET_18 As String = "グラフ線色８"
    Public G_MSG_COLORSET_BUTTONSET As String = "設定"

    '解析（Analyze)
    Public G_MSG_ANALYZE_TITLE As String = "Analyze"
    '履歴（History)
    Public G_MSG_HISTORY_TITLE As String = "AlarmHistory"

    'FTPSETTING　 　FTP設定
    Public G_MSG_FTPSET_TITLE As String = "FTP設定"
    Public G_MSG_FTPSET01 As String = "ホスト名"
    Public G_MSG_FTPSET02 As String = "ユーザー"
    Public G_MSG_FTPSET03 As String = "パスワード"
    Public G_MSG_FTPSET04 As String = "サーバーディレクトリー"
    Public G_MSG_FTPSET05 As String = "自動実施時分"
    Public G_MSG_FTPSET06 As String = "自動"
    Public G_MSG_FTPSET07 As String = "時"
    Public G_MSG_FTPSET08 As String = "分"
    Public G_MSG_FTPSET09 As String = "WinSCP使用"
    Public G_MSG_FTPSET10 As String = "UPLOADﾃｽﾄ"

    'Comm Setting 　通信設定
    Public G_MSG_COMSET_TITLE As String = "通信設定"
    Public G_MSG_COMSET_01 As String = "EcoKeeper名"
    Public G_MSG_COMSET_02 As String = "装置番号"
    Public G_MSG_COMSET_03 As String = "装置番号(PowerMeter)"
    Public G_MSG_COMSET_04 As String = "通信ポート"
    Public G_MSG_COMSET_05 As String = "通信速度"
    Public G_MSG_COMSET_06 As String = "データ長"
    Public G_MSG_COMSET_07 As String = "パリティ"
    Public G_MSG_COMSET_08 As String = "ストップビット"

    ' 　ロケーション名登録
    Public G_MSG_MASCLIENT_TITLE As String = "ロケーション名登録"
    Public G_MSG_MASCLIENT_01 As String = "ロケーション名"

    '　CSV読込
    Public G_MSG_READCSV2_TITLE As String = "CSVファイル読込"
    Public G_MSG_READCSV2_01 As String = "参照"
    Public G_MSG_READCSV2_02 As String = "ファイル名"
    Public G_MSG_READCSV2_03 As String = "年"
    Public G_MSG_READCSV2_04 As String = "月"
    Public G_MSG_READCSV2_05 As String = "装置番号"

    'Excel用フォーム
    Public G_MSG_EXCELINTEROUT_TITLE As String = "Excel用中間ファイル出力"
    Public G_MSG_EXCELINTEROUT_01 As String = "年"
    Public G_MSG_EXCELINTEROUT_02 As String = "月"
    Public G_MSG_EXCELINTEROUT_03 As String = "行数"
    Public G_MSG_EXCELINTEROUT_04 As String = ""
    Public G_MSG_EXCELINTEROUT_05 As String = ""
    Public G_MSG_EXCELINTEROUT_06 As String = ""
    Public G_MSG_EXCELINTEROUT_07 As String = ""
    Public G_MSG_EXCELINTEROUT_08 As String = ""
    Public G_MSG_EXCELINTEROUT_09 As String = ""
    Public G_MSG_EXCELINTEROUT_10 As String = ""

    'SAVEECOPOWERMETERDATA　EcoPowerMeterファイル保存
    Public G_MSG_SAVEECOPOWERMETERDATA_TITLE As String = "EcoPowerMeterファイル保存"

    Public G_MSG_TEXTTIP As String = "ここにファイル名を入れてください。(DRAG&DROP可)"

#Region "グラフ関連"
    'CommonText
    Private Const C_ECOTRENDGRAPH As String = "トレンドグラフ"
    'EcoTrendグラフコンボボックス
    Public G_MSG_SWITCHINGGRAPH01 As String = "電力kw1およびkw2の表示"
    Public G_MSG_SWITCHINGGRAPH02 As String = "温度(往還＆外気)の表示"
    Public G_MSG_SWITCHINGGRAPH03 As String = "電力kw1,kw2および温度の表示"
    Public G_MSG_SWITCHINGGRAPH04 As String = "電力量kwH1およびkwH2の表示"
    Public G_MSG_SWITCHINGGRAPH05 As String = "温度(往還＆外気)&周波数の表示"
    Public G_MSG_GRAPHTTL01 As String = "トレンドグラフ"
    Public G_MSG_GRAPHTTL02 As String = "日別グラフ"
    Public G_MSG_GRAPHTTL03 As String = "週別グラフ"
    Public G_MSG_GRAPHTTL04 As String = "月別グラフ"
    Public G_MSG_GRAPHTTL05 As String = "比較グラフ"

    Public G_MSG_GRAPHTTL06 As String = "トレンドグラフ"

    Public G_MSG_GRAPHTTL07 As String = "年のデマンドの推移"

    'ボタン表示
    Public G_MSG_BTNTTL01 As String = "前日"
    Public G_MSG_BTNTTL02 As String = "翌日"
    Public G_MSG_BTNTTL03 As String = "前週"
    Public G_MSG_BTNTTL04 As String = "翌週"
    Public G_MSG_BTNTTL05 As String = "前月"
    Public G_MSG_BTNTTL06 As String = "翌月"
    Public G_MSG_BTNTTL07 As String = "前年"
    Public G_MSG_BTNTTL08 As String = "翌年"
#End Region

    'ボタン表示
    Public G_Lefthand_BtnText(5) As String

    'メニュー文字

    'ITEM01.iniのMAINMENUセクションから　
    'MAINMENUセクションは同じなので、変更する場合は Item01.iniのMAINMENUセクションを修正
    Public G_MSG_Location As String = "ロケーション"

    'ITEM01.iniのITEMセクションから
    'G_MainMenu G_Item
    Public GC_MAINMENU_Max As Integer = 30
    ''' <summary>
    ''' Sized from GC_MAINMENU_Max when the module initializes; the declaration order guarantees the
    ''' size is 30 at that point. Raising the Integer later without a ReDim would make the read loop
    ''' index past the end.
    ''' </summary>
    Public G_MainMenu(GC_MAINMENU_Max) As String

    'メインメニュー項目数
    Public GC_ITEM_Max As Integer = 24
    'G_Item()を探すときに使用 
    Public G_Item(GC_ITEM_Max) As String

    'グラフのメニュー
    Public GC_ITEMSts_Max As Integer = 24
    ''' <summary>
    ''' Filled from the STATUSITEM section at indices 1 to GC_ITEMSts_Max. Like G_MainMenu, its size
    ''' is fixed when the module initializes.
    ''' </summary>
    Public G_ItemSts(GC_ITEMSts_Max) As String

#End Region
#Region "　汎用的言語初期化の実行処理"
    ''' <summary>
    ''' 汎用的言語初期化の実行処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DoInitLanguage()
        ' Must come first: it sets G_Language, which the next call turns into the ITEM file name.
        ' Swapping the two calls would load the texts of whatever index was in effect before.
        DoInitLanguageDefault()
        DoInitLanguage_ITEM_MSG_Entry()
    End Sub
#End Region
#Region "メニューが選択された時にオンラインであればDeviceも切り替える処理を実行する"
    ''' <summary>
    ''' メニューが選択された時にオンラインであればDeviceも切り替える処理を実行する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DoSwitchingLanguage_Main()
        If G_Language = 0 Then
            Exit Sub
        End If

    End Sub
#End Region
#Region "　1.汎用的言語初期化の実行処理（言語辞書初期化）"
    ''' <summary>
    ''' 1.汎用的言語初期化の実行処理（言語辞書初期化）
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DoInitLanguageDefault()

        ' strFILE and G_SystemIniPath name the same file here; the SELECT read uses the global
        ' directly while the name reads use strFILE.
        Dim strFILE, strSEC As String

        strFILE = G_SystemIniPath
        strSEC = "LANGUAGE"


        ' The current G_Language is handed over as a string together with the key, and the text
        ' that comes back goes through Val and CInt. Val yields 0 for text that does not start
        ' with a number, and CInt rounds, so a stored "1.6" becomes 2.
        G_Language = CInt(Val(KSPDoGetIniString(strSEC, "SELECT", G_Language.ToString, G_SystemIniPath)))

        '応急処置
        If G_Language < 0 Or G_Language >= GC_LANGUAGE_MAX Then
            G_Language = 0
        End If

        ' The hard-coded names are set before the reads so they are the values passed into
        ' KSPDoGetIniString2 for each key. An INI without LANGUAGE1 to LANGUAGE3 is then handled
        ' the same way as the other texts.
        G_LanguageName(1) = "日本語"
        G_LanguageName(2) = "English"
        G_LanguageName(3) = "Language-3"

        G_LanguageName(1) = KSPDoGetIniString2(strSEC, "LANGUAGE1", G_LanguageName(1), strFILE)
        G_LanguageName(2) = KSPDoGetIniString2(strSEC, "LANGUAGE2", G_LanguageName(2), strFILE)
        G_LanguageName(3) = KSPDoGetIniString2(strSEC, "LANGUAGE3", G_LanguageName(3), strFILE)

    End Sub
#End Region
#Region "言語の選択をセーブ"
    ''' <summary>
    ''' 言語の選択をセーブ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DoSaveLanguage()

        ' strFILE is assigned but the write below uses G_SystemIniPath directly. Both point to the
        ' same file.
        Dim strFILE, strSEC As String

        strFILE = G_SystemIniPath
        strSEC = "LANGUAGE"

        ' Writes the same LANGUAGE/SELECT key that DoInitLanguageDefault reads, so the choice
        ' takes effect on the next DoInitLanguage. The in-memory texts are not reloaded here.
        KSPDoSetIniString(strSEC, "SELECT", G_Language.ToString, G_SystemIniPath)
    End Sub

#End Region

#Region "　2)言語辞書を実際の言語（日本語/英語）にして、項目名称変更処理"
    ''' <summary>
    ''' 2)言語辞書を実際の言語（日本語/英語）にして、項目名称変更処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DoInitLanguage_ITEM_MSG_Entry()
        '■■メインメニュー部の文字の取得処理
        DoInitLanguage_ITEM_SUB()
        '■メッセージの文字の取得処理
        DoInitLangague_MESG_SUB()

        ' Copies the graph titles only after DoInitLangague_MESG_SUB has replaced them, so the
        ' left-hand buttons show the loaded language. Strings are copied by reference to immutable
        ' values, so a later change to a G_MSG_GRAPHTTL field does not reach these slots unless
        ' this method runs again.
        G_Lefthand_BtnText(1) = G_MSG_GRAPHTTL01
        G_Lefthand_BtnText(2) = G_MSG_GRAPHTTL02
        G_Lefthand_BtnText(3) = G_MSG_GRAPHTTL03
        G_Lefthand_BtnText(4) = G_MSG_GRAPHTTL04
        G_Lefthand_BtnText(5) = G_MSG_GRAPHTTL05

    End Sub
#End Region
#Region "■■メインメニュー部の文字の取得処理"
    ''' <summary>
    ''' ■■メインメニュー部の文字の取得処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DoInitLanguage_ITEM_SUB()
        '■■メインメニュー部（MAINMENU）,(ITEM),(STATUSITEM)
        Dim Index, i As Integer
        Dim strSEC, strKEY, strFILEPath As String

        ' Turns the 0-based language index into the 1-based file number. For example, G_Language =
        ' 1 gives i = 2, and the path becomes G_MyPath\ITEM02.INI.
        i = G_Language + 1
        strFILEPath = G_MyPath & "\" & "ITEM" & i.ToString("00") & ".INI"

        'MAINMENUセクション
        strSEC = "MAINMENU"
        strKEY = "ITEM"
        ' Reads keys ITEM01 to ITEM30. Each slot passes its current value as the third argument,
        ' so on the first run that value is Nothing, and on a reload it is the text from the
        ' previous language.
        For Index = 1 To GC_MAINMENU_Max
            G_MainMenu(Index) = KSPDoGetIniString(strSEC, strKEY & Index.ToString("00"), G_MainMenu(Index), strFILEPath)
        Next

        'STATUSITEMセクション　  ItemSts() 用
        strSEC = "STATUSITEM"
        strKEY = "ITEM"
        ' Same key pattern as MAINMENU but from the STATUSITEM section. The ToString("00") format
        ' gives two-digit key suffixes up to 99, so a bound above 99 would produce three-digit
        ' keys.
        For Index = 1 To GC_ITEMSts_Max
            G_ItemSts(Index) = KSPDoGetIniString(strSEC, strKEY & Index.ToString("00"), G_ItemSts(Index), strFILEPath)
        Next

        'ITEMセクション　  項目(Item)取得用
        'G_ITEM()を取得
        strSEC = "ITEM"
        strKEY = "ITEM"
        ' The bound is GC_ITEMSts_Max rather than GC_ITEM_Max. G_Item is read at indices 1 to 24
        ' while both constants hold 24, and G_Item must keep at least as many slots as this bound.
        For Index = 1 To GC_ITEMSts_Max
            G_Item(Index) = KSPDoGetIniString(strSEC, strKEY & Index.ToString("00"), G_Item(Index), strFILEPath)
        Next

    End Sub
#End Region
#Region "■■メッセージの文字の取得処理"
    ''' <summary>
    ''' ■■メッセージの文字の取得処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DoInitLangague_MESG_SUB()
        Dim i As Integer
        Dim strSEC, strFILEPath As String
        i = G_Language + 1
        ' Same file rule as DoInitLanguage_ITEM_SUB: G_Language 0 gives ITEM01.INI. Both methods
        ' must build the path identically, or menus and messages would come from different
        ' languages.
        strFILEPath = G_MyPath & "\" & "ITEM" & i.ToString("00") & ".INI"
        strSEC = "MESSAGE"

        ' Each assignment below passes the field's present text with the section and key, and
        ' stores the returned string back in the same field. Running this method twice with
        ' different G_Language values therefore chains through the previous language's texts.
        G_MSG_Location = KSPDoGetIniString(strSEC, "LOCATION", G_MSG_Location, strFILEPath)

        G_MSG_READING_WAIT = KSPDoGetIniString(strSEC, "READING_WAIT", G_MSG_READING_WAIT, strFILEPath)
        ' Also localizes one message owned by ModMessageMsg, taking it from this MESSAGE section
        ' under the key MSG_E_003.
        ModMessageMsg.Msg_E_003 = KSPDoGetIniString(strSEC, "MSG_E_003", ModMessageMsg.Msg_E_003, strFILEPath)
        G_MSG_CSVTRENDDATA_TITLE = KSPDoGetIniString(strSEC, "CSVTRENDTITLE", G_MSG_CSVTRENDDATA_TITLE, strFILEPath)

        'Graph文字を取得
        G_MSG_SWITCHINGGRAPH01 = KSPDoGetIniString(strSEC, "SWITCHINGGRAPH01", G_MSG_SWITCHINGGRAPH01, strFILEPath)
        G_MSG_SWITCHINGGRAPH02 = KSPDoGetIniString(strSEC, "SWITCHINGGRAPH02", G_MSG_SWITCHINGGRAPH02, strFILEPath)
        G_MSG_SWITCHINGGRAPH03 = KSPDoGetIniString(strSEC, "SWITCHINGGRAPH03", G_MSG_SWITCHINGGRAPH03, strFILEPath)
        G_MSG_SWITCHINGGRAPH04 = KSPDoGetIniString(strSEC, "SWITCHINGGRAPH04", G_MSG_SWITCHINGGRAPH04, strFILEPath)
        G_MSG_SWITCHINGGRAPH05 = KSPDoGetIniString(strSEC, "SWITCHINGGRAPH05", G_MSG_SWITCHINGGRAPH05, strFILEPath)

        ' The five graph titles read here feed G_Lefthand_BtnText in
        ' DoInitLanguage_ITEM_MSG_Entry, which runs after this method returns.
        G_MSG_GRAPHTTL01 = KSPDoGetIniString(strSEC, "GRAPHTTL01", G_MSG_GRAPHTTL01, strFILEPath)
        G_MSG_GRAPHTTL02 = KSPDoGetIniString(strSEC, "GRAPHTTL02", G_MSG_GRAPHTTL02, strFILEPath)
        G_MSG_GRAPHTTL03 = KSPDoGetIniString(strSEC, "GRAPHTTL03", G_MSG_GRAPHTTL03, strFILEPath)
        G_MSG_GRAPHTTL04 = KSPDoGetIniString(strSEC, "GRAPHTTL04", G_MSG_GRAPHTTL04, strFILEPath)
        G_MSG_GRAPHTTL05 = KSPDoGetIniString(strSEC, "GRAPHTTL05", G_MSG_GRAPHTTL05, strFILEPath)
        G_MSG_GRAPHTTL06 = KSPDoGetIniString(strSEC, "GRAPHTTL06", G_MSG_GRAPHTTL06, strFILEPath)
        G_MSG_GRAPHTTL07 = KSPDoGetIniString(strSEC, "GRAPHTTL07", G_MSG_GRAPHTTL07, strFILEPath)
        'ボタン表示
        G_MSG_BTNTTL01 = KSPDoGetIniString(strSEC, "BTNTTL01", G_MSG_BTNTTL01, strFILEPath)
        G_MSG_BTNTTL02 = KSPDoGetIniString(strSEC, "BTNTTL02", G_MSG_BTNTTL02, strFILEPath)
        G_MSG_BTNTTL03 = KSPDoGetIniString(strSEC, "BTNTTL03", G_MSG_BTNTTL03, strFILEPath)
        G_MSG_BTNTTL04 = KSPDoGetIniString(strSEC, "BTNTTL04", G_MSG_BTNTTL04, strFILEPath)
        G_MSG_BTNTTL05 = KSPDoGetIniString(strSEC, "BTNTTL05", G_MSG_BTNTTL05, strFILEPath)
        G_MSG_BTNTTL06 = KSPDoGetIniString(strSEC, "BTNTTL06", G_MSG_BTNTTL06, strFILEPath)
        G_MSG_BTNTTL07 = KSPDoGetIniString(strSEC, "BTNTTL07", G_MSG_BTNTTL07, strFILEPath)
        G_MSG_BTNTTL08 = KSPDoGetIniString(strSEC, "BTNTTL08", G_MSG_BTNTTL08, strFILEPath)


        ' The section changes while the file stays the same. Key names in COMMON follow an ITEM
        ' prefix plus a descriptive suffix for the first eight entries, and numbered keys for the
        ' save and input messages.
        strSEC = "COMMON"
        'COMMON
        G_MSG_COMMON_ONLINE = KSPDoGetIniString(strSEC, "ITEMONLINE", G_MSG_COMMON_ONLINE, strFILEPath) 'オンライン"
        G_MSG_COMMON_OFLINE = KSPDoGetIniString(strSEC, "ITEMOFLINE", G_MSG_COMMON_OFLINE, strFILEPath) 'オフライン"
        G_MSG_COMMON_WINDOWNORMAL = KSPDoGetIniString(strSEC, "ITEMWINDOWNORMAL", G_MSG_COMMON_WINDOWNORMAL, strFILEPath) '"通常"
        G_MSG_COMMON_WINDOWMAXIMA = KSPDoGetIniString(strSEC, "ITEMWINDOWMAXIMA", G_MSG_COMMON_WINDOWMAXIMA, strFILEPath) '"最大化"
        G_MSG_COMMON_SCREENPRT = KSPDoGetIniString(strSEC, "ITEMSCREENPRT", G_MSG_COMMON_SCREENPRT, strFILEPath) '"画面印刷"
        G_MSG_COMMON_SCREENJPG = KSPDoGetIniString(strSEC, "ITEMSCREENJPG", G_MSG_COMMON_SCREENJPG, strFILEPath) '"画面JPEG保存"
        G_MSG_COMMON_1MINLOGOF = KSPDoGetIniString(strSEC, "ITEM1MINLOGOF", G_MSG_COMMON_1MINLOGOF, strFILEPath) '"1分ログOFF"
        G_MSG_COMMON_1MINLOGON = KSPDoGetIniString(strSEC, "ITEM1MINLOGON", G_MSG_COMMON_1MINLOGON, strFILEPath) '"1分ログON"

        ' The save and input messages use ITEM03 to ITEM05; no ITEM01 or ITEM02 key is read from
        ' COMMON.
        G_MSG_COMMON_SAVEOK = KSPDoGetIniString(strSEC, "ITEM03", G_MSG_COMMON_SAVEOK, strFILEPath)
        G_MSG_COMMON_SAVENG = KSPDoGetIniString(strSEC, "ITEM04", G_MSG_COMMON_SAVENG, strFILEPath)
        G_MSG_COMMON_INPUTNG = KSPDoGetIniString(strSEC, "ITEM05", G_MSG_COMMON_INPUTNG, strFILEPath)
        'Buttonの文字
        strSEC = "FORMBUTTON"
        ' Only the first two form buttons are localized. The third is cleared rather than read.
        G_MSG_FORM_BTN01 = KSPDoGetIniString(strSEC, "ITEM01", G_MSG_FORM_BTN01, strFILEPath)
        G_MSG_FORM_BTN02 = KSPDoGetIniString(strSEC, "ITEM02", G_MSG_FORM_BTN02, strFILEPath)
        G_MSG_FORM_BTN03 = ""
        '基本設定
        strSEC = "BASEPARASET"
        ' Each settings screen has its own section holding a TITLE key and numbered ITEM keys,
        ' matching the field suffixes one-to-one.
        G_MSG_BASEPARASET_TITLE = KSPDoGetIniString(strSEC, "TITLE", G_MSG_BASEPARASET_TITLE, strFILEPath)
        G_MSG_BASEPARASET_01 = KSPDoGetIniString(strSEC, "ITEM01", G_MSG_BASEPARASET_01, strFILEPath)
        G_MSG_BASEPARASET_02 = KSPDoGetIniString(strSEC, "ITEM02", G_MSG_BASEPARASET_02, strFILEPath)
        G_MSG_BASEPARASET_03 = KSPDoGetIniString(strSEC, "ITEM03", G_MSG_BASEPARASET_03, strFILEPath)
        G_MSG_BASEPARASET_04 = KSPDoGetIniString(strSEC, "ITEM04", G_MSG_BASEPARASET_04, strFILEPath)

        'EcoPowerMeter操作
        strSEC = "ECOPOWERMETEROPE"
        ' Items 06 to 08 carry register numbers and units inside the display text itself. A
        ' translation in the INI file must keep those prefixes if other code reads them back from
        ' the caption.
        G_MSG_EPMOPE_TITLE = KSPDoGetIniString(strSEC, "TITLE", G_MSG_EPMOPE_TITLE, strFILEPath)
        G_MSG_EPMOPE_01 = KSPDoGetIniString(strSEC, "ITEM01", G_MSG_EPMOPE_01, strFILEPath)
        G_MSG_EPMOPE_02 = KSPDoGetIniString(strSEC, "ITEM02", G_MSG_EPMOPE_02, strFILEPath)
        G_MSG_EPMOPE_03 = KSPDoGetIniString(strSEC, "ITEM03", G_MSG_EPMOPE_03, strFILEPath)
        G_MSG_EPMOPE_04 = KSPDoGetIniString(strSEC, "ITEM04", G_MSG_EPMOPE_04, strFILEPath)
        G_MSG_EPMOPE_05 = KSPDoGetIniString(strSEC, "ITEM05", G_MSG_EPMOPE_05, strFILEPath)
        G_MSG_EPMOPE_06 = KSPDoGetIniString(strSEC, "ITEM06", G_MSG_EPMOPE_06, strFILEPath)
        G_MSG_EPMOPE_07 = KSPDoGetIniString(strSEC, "ITEM07", G_MSG_EPMOPE_07, strFILEPath)
        G_MSG_EPMOPE_08 = KSPDoGetIniString(strSEC, "ITEM08", G_MSG_EPMOPE_08, strFILEPath)
        G_MSG_EPMOPE_09 = KSPDoGetIniString(strSEC, "ITEM09", G_MSG_EPMOPE_09, strFILEPath)
        G_MSG_EPMOPE_10 = KSPDoGetIniString(strSEC, "ITEM10", G_MSG_EPMOPE_10, strFILEPath)

        'EcoKeeper設定
        strSEC = "ECOKEEPERSET"
        G_MSG_ECOKEEPERSET_TITLE = KSPDoGetIniString(strSEC, "TITLE", G_MSG_ECOKEEPERSET_TITLE, strFILEPath)
        G_MSG_ECOKEEPERSET_01 = KSPDoGetIniString(strSEC, "ITEM01", G_MSG_ECOKEEPERSET_01, strFILEPath)
        G_MSG_ECOKEEPERSET_02 = KSPDoGetIniString(strSEC, "ITEM02", G_MSG_ECOKEEPERSET_02, strFILEPath)

        '通信設定  COMSETTING　　COMSET 
        strSEC = "COMSETTING"
        G_MSG_COMSET_TITLE = KSPDoGetIniString(strSEC, "TITLE", G_MSG_COMSET_TITLE, strFILEPath)
        G_MSG_COMSET_01 = KSPDoGetIniString(strSEC, "ITEM01", G_MSG_COMSET_01, strFILEPath)
        G_MSG_COMSET_02 = KSPDoGetIniString(strSEC, "ITEM02", G_MSG_COMSET_02, strFILEPath)
        G_MSG_COMSET_03 = KSPDoGetIniString(strSEC, "ITEM03", G_MSG_COMSET_03, strFILEPath)
        G_MSG_COMSET_04 = KSPDoGetIniString(strSEC, "ITEM04", G_MSG_COMSET_04, strFILEPath)
        G_MSG_COMSET_05 = KSPDoGetIniString(strSEC, "ITEM05", G_MSG_COMSET_05, strFILEPath)
        G_MSG_COMSET_06 = KSPDoGetIniString(strSEC, "ITEM06", G_MSG_COMSET_06, strFILEPath)
        G_MSG_COMSET_07 = KSPDoGetIniString(strSEC, "ITEM07", G_MSG_COMSET_07, strFILEPath)
        G_MSG_COMSET_08 = KSPDoGetIniString(strSEC, "ITEM08", G_MSG_COMSET_08, strFILEPath)

        'FTP設定  FTPSETTING　　FTPSET
        strSEC = "FTPSETTING"
        G_MSG_FTPSET_TITLE = KSPDoGetIniString(strSEC, "TITLE", G_MSG_FTPSET_TITLE, strFILEPath)
        G_MSG_FTPSET01 = KSPDoGetIniString(strSEC, "ITEM01", G_MSG_FTPSET01, strFILEPath)
        G_MSG_FTPSET02 = KSPDoGetIniString(strSEC, "ITEM02", G_MSG_FTPSET02, strFILEPath)
        G_MSG_FTPSET03 = KSPDoGetIniString(strSEC, "ITEM03", G_MSG_FTPSET03, strFILEPath)
        G_MSG_FTPSET04 = KSPDoGetIniString(strSEC, "ITEM04", G_MSG_FTPSET04, strFILEPath)
        G_MSG_FTPSET05 = KSPDoGetIniString(strSEC, "ITEM05", G_MSG_FTPSET05, strFILEPath)
        G_MSG_FTPSET06 = KSPDoGetIniString(strSEC, "ITEM06", G_MSG_FTPSET06, strFILEPath)
        G_MSG_FTPSET07 = KSPDoGetIniString(strSEC, "ITEM07", G_MSG_FTPSET07, strFILEPath)
        G_MSG_FTPSET08 = KSPDoGetIniString(strSEC, "ITEM08", G_MSG_FTPSET08, strFILEPath)
        G_MSG_FTPSET09 = KSPDoGetIniString(strSEC, "ITEM09", G_MSG_FTPSET09, strFILEPath)
        G_MSG_FTPSET10 = KSPDoGetIniString(strSEC, "ITEM10", G_MSG_FTPSET10, strFILEPath)

        'ロケーション名登録
        strSEC = "MASCLIENT"
        G_MSG_MASCLIENT_TITLE = KSPDoGetIniString(strSEC, "TITLE", G_MSG_MASCLIENT_TITLE, strFILEPath)
        G_MSG_MASCLIENT_01 = KSPDoGetIniString(strSEC, "ITEM01", G_MSG_MASCLIENT_01, strFILEPath)

        '色設定  COLORSET
        strSEC = "COLORSET"
        G_MSG_COLORSET_TITLE = KSPDoGetIniString(strSEC, "TITLE", G_MSG_COLORSET_TITLE, strFILEPath)
        G_MSG_COLORSET_01 = KSPDoGetIniString(strSEC, "ITEM01", G_MSG_COLORSET_01, strFILEPath) 'フォーム背景色
        G_MSG_COLORSET_02 = KSPDoGetIniString(strSEC, "ITEM02", G_MSG_COLORSET_02, strFILEPath) 'グラフ背景色
        G_MSG_COLORSET_03 = KSPDoGetIniString(strSEC, "ITEM03", G_MSG_COLORSET_03, strFILEPath) 'グラフ面色１
        G_MSG_COLORSET_04 = KSPDoGetIniString(strSEC, "ITEM04", G_MSG_COLORSET_04, strFILEPath) 'グラフ面色２
        G_MSG_COLORSET_05 = KSPDoGetIniString(strSEC, "ITEM05", G_MSG_COLORSET_05, strFILEPath) 'グラフ基準線

        G_MSG_COLORSET_06 = KSPDoGetIniString(strSEC, "ITEM06", G_MSG_COLORSET_06, strFILEPath) '文字色
        G_MSG_COLORSET_07 = KSPDoGetIniString(strSEC, "ITEM07", G_MSG_COLORSET_07, strFILEPath) 'グラフGRID色

        G_MSG_COLORSET_08 = KSPDoGetIniString(strSEC, "ITEM08", G_MSG_COLORSET_08, strFILEPath) 'グラフ線基本色
        ' The line-colour captions _11 to _18 map to keys ITEM11 to ITEM18. No ITEM09 or ITEM10
        ' key is read in this section.
        G_MSG_COLORSET_11 = KSPDoGetIniString(strSEC, "ITEM11", G_MSG_COLORSET_11, strFILEPath)
        G_MSG_COLORSET_12 = KSPDoGetIniString(strSEC, "ITEM12", G_MSG_COLORSET_12, strFILEPath)
        G_MSG_COLORSET_13 = KSPDoGetIniString(strSEC, "ITEM13", G_MSG_COLORSET_13, strFILEPath)
        G_MSG_COLORSET_14 = KSPDoGetIniString(strSEC, "ITEM14", G_MSG_COLORSET_14, strFILEPath)
        G_MSG_COLORSET_15 = KSPDoGetIniString(strSEC, "ITEM15", G_MSG_COLORSET_15, strFILEPath)
        G_MSG_COLORSET_16 = KSPDoGetIniString(strSEC, "ITEM16", G_MSG_COLORSET_16, strFILEPath)
        G_MSG_COLORSET_17 = KSPDoGetIniString(strSEC, "ITEM17", G_MSG_COLORSET_17, strFILEPath)
        G_MSG_COLORSET_18 = KSPDoGetIniString(strSEC, "ITEM18", G_MSG_COLORSET_18, strFILEPath)

        ' The COLORSET button caption uses the named key BUTTONSET instead of a number.
        G_MSG_COLORSET_BUTTONSET = KSPDoGetIniString(strSEC, "BUTTONSET", G_MSG_COLORSET_BUTTONSET, strFILEPath)

    End Sub
#End Region

#Region "　旧メッセージ初期化（日本語）"
    ''' <summary>
    ''' 旧メッセージ初期化（日本語）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DoInitLanguage_MESG_JPN()

        '■メッセージ文字（MESSAGE)
        G_MSG_READING_WAIT = "データ読込中です、しばらくお待ちください..."
        ' Assigns fixed Japanese texts to the MESSAGE-section fields without reading any INI file,
        ' and overwrites whatever was loaded before.
        G_MSG_Location = "ロケーション"

        ' These switching-graph texts differ from the field initializers at the top of the module;
        ' whichever of the two runs last decides what is shown.
        G_MSG_SWITCHINGGRAPH01 = "電力kw1およびkw2の表示"
        G_MSG_SWITCHINGGRAPH02 = "計測１～８の表示"
        G_MSG_SWITCHINGGRAPH03 = "電力kw1,kw2および計測１～８の表示"
        G_MSG_SWITCHINGGRAPH04 = "電力量kwH1およびkwH2の表示"
        G_MSG_SWITCHINGGRAPH05 = "運転時間の表示"
        ' Titles 01 and 06 share the private constant, so both always match when this method runs.
        G_MSG_GRAPHTTL01 = C_ECOTRENDGRAPH
        G_MSG_GRAPHTTL02 = "日別グラフ"
        G_MSG_GRAPHTTL03 = "週別グラフ"
        G_MSG_GRAPHTTL04 = "月別グラフ"
        G_MSG_GRAPHTTL05 = "比較グラフ"
        G_MSG_GRAPHTTL06 = C_ECOTRENDGRAPH

        G_MSG_GRAPHTTL07 = "年のデマンドの推移"

        'ボタン表示
        G_MSG_BTNTTL01 = "前日"
        G_MSG_BTNTTL02 = "翌日"
        G_MSG_BTNTTL03 = "前週"
        G_MSG_BTNTTL04 = "翌週"
        G_MSG_BTNTTL05 = "前月"
        G_MSG_BTNTTL06 = "翌月"
        G_MSG_BTNTTL07 = "前年"
        G_MSG_BTNTTL08 = "翌年"
    End Sub
#End Region
#Region "　旧メッセージ初期化(英語)"
    ''' <summary>
    ''' 旧メッセージ初期化(英語)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DoInitLanguage_MESG_ENG()

        '■メッセージ文字（MESSAGE)
        G_MSG_READING_WAIT = "Data reading in progress, please wait ..."
        ' The English counterpart of DoInitLanguage_MESG_JPN, covering the same fields in the same
        ' order, again with no INI read.
        G_MSG_Location = "Location"

        G_MSG_SWITCHINGGRAPH01 = "Display of electric power kw1 and kw2"
        G_MSG_SWITCHINGGRAPH02 = "Display of measurement 1 to 8"
        G_MSG_SWITCHINGGRAPH03 = "Display of power kw1, kw2 and measurements 1 - 8"
        G_MSG_SWITCHINGGRAPH04 = "Display of electric energy kwH1 and kwH2"
        G_MSG_SWITCHINGGRAPH05 = "Display of operation time"
        G_MSG_GRAPHTTL01 = "Trend graph"
        G_MSG_GRAPHTTL02 = "Daily chart"
        G_MSG_GRAPHTTL03 = "Week chart"
        G_MSG_GRAPHTTL04 = "Monthly chart"
        G_MSG_GRAPHTTL05 = "Comp Graph"
        G_MSG_GRAPHTTL06 = "Trend graph"


        G_MSG_GRAPHTTL07 = "Trend of Demand of the Year"

        'ボタン表示
        G_MSG_BTNTTL01 = "Prev"
        ' Every pair uses the same "Prev"/"Next" words, so in English the day, week, month and
        ' year buttons are told apart only by the screen they sit on.
        G_MSG_BTNTTL02 = "Next"
        G_MSG_BTNTTL03 = "Prev"
        G_MSG_BTNTTL04 = "Next"
        G_MSG_BTNTTL05 = "Prev"
        G_MSG_BTNTTL06 = "Next"
        G_MSG_BTNTTL07 = "Prev"
        G_MSG_BTNTTL08 = "Next"
    End Sub
#End Region
#Region "　言語の日本語のYYYY年MM月の場合の処理"
    ''' <summary>
    ''' 言語の日本語のYYYY年MM月の場合の処理
    ''' </summary>
    ''' <param name="intYear"></param>
    ''' <param name="intMonth"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DoLanguage_RetYYYYMM(ByVal intYear As Integer, ByVal intMonth As Integer) As String

        ' Only language index 0 gets the 年/月 form; every other index shares the slash form. For
        ' example, intYear = 345 and intMonth = 6 give "0345年06月 " for index 0 and "0345/06 "
        ' otherwise. Both results end with a space, which callers concatenating further text rely
        ' on for spacing.
        If G_Language = 0 Then
            Return intYear.ToString("0000") & "年" & intMonth.ToString("00") & "月 "
        Else
            Return intYear.ToString("0000") & "/" & intMonth.ToString("00") & " "
        End If

    End Function
#End Region
End Module
