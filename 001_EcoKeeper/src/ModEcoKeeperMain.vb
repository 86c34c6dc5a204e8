Option Strict Off
Option Explicit On
Imports System.Drawing
Imports System.IO

Module ModEcoKeeperMain

    Public Const GC_NINSHOU As String = "NINSHOU_KEY_PLACEHOLDER"    '認証キー

    Public G_enc_sjis As String = "shift_jis"

    '3/11 start---------------------------------------------------------------------------
    Public G_ScreenType As Integer = 0 'Full(0)    5inch(1)
    ''' <summary>
    ''' Read from SYSTEM/DEFKIRIKAEMODE by DoGetINIFile and written back by DoMaintenance_SaveINI3.
    ''' Unlike the flags below it gets no range check on read, so any number in the file is kept as
    ''' it is.
    ''' </summary>
    Public G_DefKIRIKAEMode As Integer = 2 '共用（２）, DEMAND時初期化（０）, 予測時初期化（１）
    ''' <summary>
    ''' DoGetINIFile folds any non-zero INI value to 1, so after start-up this flag holds only 0 or
    ''' 1; for example MONITORMODE=5 and MONITORMODE=-1 both become 1.
    ''' </summary>
    Public G_MonitorMode As Integer = 0    '通常（０） モニターモード（１）
    Public G_DispGridValPastData As Integer = 0 '最新値(0) 過去データ（１）
    ''' <summary>
    ''' When non-zero, DoMainInitEcoKeeper gives the Panasonic power meter a default third address
    ''' range (start 150, length 4). DoGetINIFile loads this flag, so DoInit has to run before
    ''' DoMainInitEcoKeeper for an INI value to have that effect.
    ''' </summary>
    Public G_EcoPowerMeterDataNumFlag As Integer = 1  '１：エコキーパー＋パワーメータ１と２　パラメータ４単独モード時は０
    Public G_ScreenShotFlag As Integer = 1   '0:使わない　１：使う
    Public G_GraphValDisp As Integer = 1     'グラフで値を表示するかどうか　0:表示しない  1:表示する
    ''' <summary>
    ''' Read from PARAMETER/PARA1. A value below 0 or above GC_PARA4_MAX is reset to 1, while 0
    ''' itself is accepted. GC_PARA4_MAX is a plain field, not a Const, so the accepted range
    ''' follows its current value.
    ''' </summary>
    Public G_Para4 As Integer = 1  '1:モニター用　２：５インチ
    Public GC_PARA4_MAX As Integer = 3  '1:モニター用　２：５インチ
    ''' <summary>
    ''' Both end-time fields default to -1. DoGetINIFile_END_AND_REBOOT loads them from
    ''' ENDREBOOT.ini with no range check, and DoMaintenance_SaveINI_END_AND_REBOOT1 writes them
    ''' back.
    ''' </summary>
    Public G_AutoEndHour As Integer = -1          '終了時刻　-1  or 24    20180227
    Public G_AutoEndMinu As Integer = -1          '終了時刻　00 - 59      20180227
    ''' <summary>
    ''' Saved on its own by DoMaintenance_SaveINI_END_AND_REBOOT2. It is reset to empty, both in
    ''' memory and in the file, whenever REBOOT1 saves new times.
    ''' </summary>
    Public G_AutoEndLastExeDate As String = ""    '終了実施済み  yyyy/mm/dd
    ''' <summary>
    ''' Same scheme as the end time: a default of -1, read from and written to the
    ''' AUTOEND&amp;REBOOT section of ENDREBOOT.ini.
    ''' </summary>
    Public G_AutoRebootHour As Integer = -1       '自動再起動時分(1440)   20180227
    Public G_AutoRebootMinu As Integer = -1       '自動再起動時分(1440)   20180227
    ''' <summary>
    ''' Saved on its own by DoMaintenance_SaveINI_END_AND_REBOOT3, and cleared to empty by REBOOT1.
    ''' </summary>
    Public G_AutoRebootLastExeDate As String = "" '再起動実施済み  yyyy/mm/dd

    'SIZE指定１のグラフThread用　以下のファイルたち20160722
    'ModChartKikanMode.vb
    'KSPGlaphMin.vb
    'KSPGlaphHour.vb
    'KSPGlaphDay.vb
    'KSPGlaphYear.vb
    'ClsGlaphView.vb

    'エコキーパー棒グラフ色指定
    Public G_GraphBarColFlag As Integer = 0      '０：スペクトラム（８）　１：２色作る 20170216
    ''' <summary>
    ''' Both graph colour flags are read from the GRAPHACTION section of System.ini and saved back
    ''' by DoSaveINIGraphAction.
    ''' </summary>
    Public G_GraphBoxColFlag As Integer = 1      '表示カラー（８）0:表示しない　1:表示する

    '3/11 end-----------------------------------------------------------------------------
    Public G_TemperatureAttachmentDEFAULT() As Integer =
            {1, 1, 1, 1, 1, 1, 1, 1}
    Public G_TemperatureAttachMOJIDEFAULT() As Integer =
            {1, 1, 1, 1, 1, 1, 1, 1}

    ''' <summary>
    ''' The 9s here never become the INI fallback. DoGetINIGraphAction copies the DEFAULT arrays
    ''' over both working arrays before it builds the fallback text for ATTACHMENTTEMP and
    ''' ATTACHMENTMOJI.
    ''' </summary>
    Public G_TemperatureAttachment() As Integer =
            {9, 9, 9, 9, 9, 9, 9, 9}
    Public G_TemperatureAttachMOJI() As Integer =
            {9, 9, 9, 9, 9, 9, 9, 9}
    ''' <summary>
    ''' Read from GRAPHACTION/GRAPHMOJILOCFLAG. DoSaveINIGraphAction writes the box and bar flags
    ''' but not this one.
    ''' </summary>
    Public G_TemperatureMOJIFlag As Integer = 0

    'PS-52-BAから追加
    Public Const GC_MAX_QUEUE As Integer = 1024
    Public Const GC_MAX_QUEUE_UDP As Integer = 4  'UDPZYUSINQUE

    Public Const GC_CH As Integer = 1 '１チャンネル　Group１の名前取得のためCH1を使用

    '*** ディレクトリーとマイＩＮＩファイル名称定数
    Public Const GC_RootDir As String = "C:\"                  'ドライブ
    ''' <summary>
    ''' Also supplies the default window title G_ApplicationTitleTextEco.
    ''' </summary>
    Public Const GC_DefaultDirName As String = "EcoKeeper"
    Public Const GC_DefaultDirNo As Integer = 1               '１
    ''' <summary>
    ''' DoMainInitEcoKeeper joins this to the executable's directory to form G_MyIniPath, the file
    ''' holding location, channel, colour, alarm and device-address settings.
    ''' </summary>
    Public Const GC_MyIniName As String = "EcoKeeper.ini"    'マイＩＮＩファイル名

    ''' <summary>
    ''' Resolved against G_MyPath, which DoInit sets from KSPMyAppDir, rather than against the
    ''' executable directory used for the other INI files.
    ''' </summary>
    Public Const GC_EndAndRebootINI As String = "ENDREBOOT.ini"

    ''' <summary>
    ''' Joined to the executable's directory in DoMainPreInit, giving G_SystemIniPath, and again in
    ''' the two UDP routines.
    ''' </summary>
    Public Const GC_SystemIniName As String = "System.ini"

    ''' <summary>
    ''' Holds the four EcoKeeper parameter strings that DoGetINIFile_ECOKEEPERSETVALUE reads and
    ''' DoSetINIFile_ECOKEEPERSETVALUE writes.
    ''' </summary>
    Public Const GC_EcoKeeperSetValName As String = "EcoKeeperSetVal.ini"

    Public Const GC_ItemName_NAM As String = "ITEM"         'ITEM**.CSVのＩＮＩファイルのネーム項目のネーム部分
    Public Const GC_ItemName_EXT As String = ".INI"         'ITEM**.CSVのＩＮＩファイルの拡張子部分


    '*** ディレクトリーとマイＩＮＩファイル名称変数
    Public G_SYS_SYS_READ As Integer = 0
    Public G_SYS_MENUOPT As Integer = 0
    Public G_SYS_SPLASH As Integer = 0


    'スプラッシュウインドウ用 2016.14.14
    Public G_CopyrightText1 As String = ""      '著作権表示
    Public G_CopyrightText2 As String = "Loading data ....."     '著作権表示
    Public G_CopyrightImageName As String = "Splash.jpg"      'EXE,ImageName
    Public G_CopyrightImagePath As String = ""       'EXE,ImageName
    Public G_ApplicationTitleTextDmd As String = "EcoKeeper Meister"
    Public G_ApplicationTitleTextEco As String = GC_DefaultDirName

    Public G_Debug0 As Integer = 0  'デバッグモード用１　LOG出力モード　０：以外
    Public G_Debug1 As Integer = 0  'デバッグモード用１　メニューON      　０：以外 2016.10.10
    Public G_DebugLog1 As Integer = 0   'デバッグLOG出力モード　COMポート TREND表示　ＣＳＶ作成　等
    Public G_DebugLog2 As Integer = 0  'デバッグLOG出力モード　エコキーパー用

    Public G_COM_Connect_EcoKeeper As Integer = 1        ' 通信をコネクトする　：　しない
    Public G_COM_Connect_Powermeter1 As Integer = 1      ' 通信をコネクトする　：　しない
    Public G_COM_Connect_PowerMeter2 As Integer = 1      ' 通信をコネクトする　：　しない

    ''' <summary>
    ''' Set at the start of DoInit from KSPMyAppDir. All three end/reboot INI routines and the
    ''' reader build their file path from it.
    ''' </summary>
    Public G_MyPath As String             '*** マイＩＮＩファイルのパス　ＥＸＥがある場所
    Public G_RootDir As String = GC_RootDir               '*** RootDir(C:)
    ''' <summary>
    ''' The trailing backslash is part of the value. DoMainPreInit appends it straight to G_RootDir
    ''' when it checks for and creates the data directory.
    ''' </summary>
    Public G_MyDirName As String = "EcoKeeper1\"        '*** マイディレクトリ
    ''' <summary>
    ''' Empty until DoMainInitEcoKeeper sets it. DoReadMasClient, DoSaveMasClient, DoInitMasCh,
    ''' DoInitMasGroup, DoInitColSetting and DoInitDemAlmSetting read or write through it, so they
    ''' depend on that assignment.
    ''' </summary>
    Public G_MyIniPath As String = ""     '*** マイＩＮＩファイルのパス
    ''' <summary>
    ''' Empty until DoMainPreInit sets it. Every System.ini read and save in this module goes
    ''' through it except DoGetINIFile_UDP and DoSetINIFile_UDP, which rebuild the same path
    ''' themselves.
    ''' </summary>
    Public G_SystemIniPath As String = ""     '*** SystemIniファイルのパス

    ''' <summary>
    ''' Normalised to 0 or 1 twice: when read from ONLINE/MODE, and again in
    ''' DoSaveINIFile_OnlineMode before it is written.
    ''' </summary>
    Public G_AutoOnlineMode As Integer = 0
    Public G_SENDPROCCycle As Integer = 30

    Public G_EcoKeeperSimMode As Integer = 0     '0:通常 　else　エコキーパーシミュレーション
    ''' <summary>
    ''' When non-zero, EcoKeeperPrj_PutData broadcasts each string over UDP after queueing it.
    ''' </summary>
    Public G_UDPSendUse As Integer = 0    'UDP使用する
    Public G_EcoKeeperDispUpdateFlag As Integer = 0        '0:Update   1:N-1値
    ''' <summary>
    ''' Read from SYSTEM/BYVAL1 with the literal fallback "1" instead of its current value, so a
    ''' missing key resets it to 1.
    ''' </summary>
    Public G_VALBY1 As Double = 1     '20170724

    Public G_KWH_UseDiffFlag As Integer = 0        '！：使用量で見る　０：積算値で見える 201811

    Public G_KirikaeMode As Integer = 1     'デマンド初期化後のキリカエ率にて表示する　0:しない　1:する
    Public G_TemperatureScaleFlag As Integer = 0 'テンポラのアコモ、cholleの温度表示（0:実経験温度　1:アコモ88index　2:アコモWBGT） 

    '$$$$$$$$$$ 2015.11.25
    Public G_DispGraphName As String = ""
    '$$$$$$$$$$

    'マスタ　client から行選択文字列
    Public g_ListData(2) As String
    ''' <summary>
    ''' One-based row number. g_ListData has three slots, indexes 0 to 2.
    ''' </summary>
    Public g_ListPNo As Integer = 1         ' 選択行No(1～n)

    '***** CH毎のグループ構造体(複数グループを作る)

    '*** グループ数（帳票用）
    Public Const GC_Group_Max As Integer = 1      'GROUPは１隈のまま 1023
    Public Const GC_Ch_Max As Integer = 2         'ＣＨＮｏはMAX_CNSTと１つ合わせにしておく 1023-- エコキーパー系はたくさんのパラメータがあるので

    Public G_ClientName As String = "ロケーション１"       '*** 表示名称
    Public G_GroupName(GC_Group_Max) As String         '*** グループ名称

    ''' <summary>
    ''' The second bound is the literal 2, not GC_Ch_Max. DoInitMasGroup loops channels up to
    ''' GC_Ch_Max, so raising that constant needs this bound raised as well.
    ''' </summary>
    Public G_GroupCh(GC_Group_Max, 2) As Integer     'ChNo (Group 1-) (Ch   1-)
    Public G_GroupChCount(GC_Group_Max) As Integer     'GroupNo(1-)に含まれるCh数　30000

    Public Const GC_SENDTO_MAX As Integer = 8
    '###################################################################################
    '#      Mailaddress送信（宛先）毎の情報用配列                                                     -
    '###################################################################################
    Public G_SendTo(GC_SENDTO_MAX) As String

    Public Const GC_MAILINF_INIFILE As String = "MAILINF.INI"        ' INIファイル名
    '*** パラメータ 2009.03.05追加

    '$$$$$$$$$$$$$$$$$$$$$$$$$ *****************************************
    Public G_COM_Valid1 As Integer = 0 '"00";"OFF"  '"01";"COM1"   '"02";"RS485"
    ''' <summary>
    ''' DoInit resets both validity flags to 0 right after the comm-select and LAN settings have
    ''' been read.
    ''' </summary>
    Public G_COM_Valid2 As Integer = 0 '"00";"OFF"  '"01";"COM2"   '"02";"RS422

    ''' <summary>
    ''' Read from COM/SELECT in DoInitComSetting, followed in the same routine by the RS232C port
    ''' settings.
    ''' </summary>
    Public G_COM_SELECT As Integer = 0  '0:RS232C  else(1):RS422
    Public G_RS_Com As String = "COM1"
    Public G_RS_Disc As String = "38400"
    Public G_RS_Parity As String = "NONE"
    Public G_RS_StopBits As String = "2"
    Public G_RS_DataBits As String = "8"

    ''' <summary>
    ''' These initial values are replaced at start-up. For any key missing from RS232C_2,
    ''' DoInitComSetting2 falls back to the first port's settings, not to these literals.
    ''' </summary>
    Public G_RS_Com_2 As String = "COM1"
    Public G_RS_Disc_2 As String = "19200"
    Public G_RS_Parity_2 As String = "ODD"
    Public G_RS_StopBits_2 As String = "1"
    Public G_RS_DataBits_2 As String = "8"
    '$$$$$$$$$$$$$$$$$$$$$$$$$

    Public Const GC_ECOKEEPER_POWERMETER_HEADER_Length As Integer = 12 'INT(16進変換）の$$$$でマッチさせる

    Public Const GC_ErrString As String = "$$$$$$$$$$$$"

    Public Const GC_DATETIME_HEADER As String = "##DATETIME##"  '###Datetime### 2010.5.6
    Public Const GC_ECOKEEPER_HEADER As String = "#ECOKEEPER##"   '#S4-BA-SENSOR# 2010.5.2
    Public Const GC_POWERMETER_HEADER As String = "#POWERMETER#"   '#S4-BA-SENSOR# 2010.5.2
    Public Const GC_ECOPWMETER_HEADER As String = "#ECOPWMETER#"   '#S4-BA-SENSOR# 2010.5.2

    Public Const GC_TRENDDATA_EVENTWORD As String = "#TRENDDATA#"
    Public Const GC_ECOKEEPERFILE_EXT As String = ".TXT"
    Public Const GC_POWERMETRFILE_EXT As String = ".TXT"
    Public Const GC_TRENDDATA_EXT As String = ".CSV"

    ''' <summary>
    ''' Declared before GC_ALL_NUMDATA but sized by it, giving 25 slots. DoInit clears slots 1–24.
    ''' </summary>
    Public G_DispTableData(GC_ALL_NUMDATA) As String

    Public Const GC_GRID_NUMDATA As Integer = 14
    ''' <summary>
    ''' One slot per hour: the G_DM tables index hours 0 to GC_ALL_NUMDATA - 1, that is 0–23.
    ''' </summary>
    Public Const GC_ALL_NUMDATA As Integer = 24
    '-------------------------
    Public Const GC_EcoKeeperFile_RowMax As Integer = 48
    Public Const GC_PowerMaterFile_RowMax As Integer = 48

    ''' <summary>
    ''' A column maximum of 15 gives 16 values per row, indexes 0–15.
    ''' </summary>
    Public Const GC_EcoKeeperData_ColMax As Integer = 15
    Public Const GC_PowerMaterData_ColMax As Integer = 15

    Public Const GC_EcoKeeperOnOf_ON As Integer = 1
    Public Const GC_EcoKeeperOnOf_OF As Integer = 0

    '***フラグ追加 2009.07.16
    Public G_StartDispFlag As Integer = 0
    Public G_StartDispFlag_2 As Integer = 0
    ''' <summary>
    ''' Non-zero means the COM window is in use, and only then do DoDispSendRecvText and
    ''' DoDispSendRecvBYTEDATA pass text to frmCOM. While it is 0 the byte variant does nothing at
    ''' all, not even logging.
    ''' </summary>
    Public G_FRMCOM As Integer = 0

    '****  グラフ画面フォーム 2011.3.16 追加
    Public clGlaph As ClsGlaphView

    '****** チャンネル数取得 2015.02.12
    Public G_NumberChannel As Integer = 1 ' ソケットを張っている通信のチャネル数 (POWERMETERシンクロ使用)

    '**** 20160210
    Public G_ChName(GC_Ch_Max) As String         '*** チャンネルの表示名称
    Public G_ChName_2(GC_Ch_Max) As String         '*** チャンネルの表示名称

    ''' <summary>
    ''' Read from BRName01 and BRName02 without trimming, whereas the PM1 and PM2 variants are
    ''' trimmed.
    ''' </summary>
    Public G_GOUKINumber(GC_Ch_Max) As String         '*** 拘束名称
    Public G_GOUKINumberPM1(GC_Ch_Max) As String         '*** 拘束名称

    Public G_GOUKINumberPM2(GC_Ch_Max) As String         '*** 拘束名称

    Public G_ChGroup(GC_Ch_Max) As Integer     'CH   1- (GROUP 1-) (CH 1- :GROUP 0)　:NO-USE
    Public G_ChClient(GC_Ch_Max) As Integer     'CH   1- (GROUP 1-) (CH 1- :GROUP 0)　:NO-USE
    Public G_ChBunrui(GC_Ch_Max) As Integer     'CH   1- (GROUP 1-) (CH 1- :GROUP 0)　:NO-USE

    Public G_SelectClient As Integer = 1     ' GROUP ID　１
    Public G_SelectGrp As Integer = 1     ' GROUP ID　１
    Public G_SelectCh As Integer = 1     ' CH ID 1,2
    Public G_ReadY As String = ""     ' Y
    Public G_ReadGrp As String = ""     ' G

    ''' <summary>
    ''' These date parts are taken from the clock when the module's fields are first initialised.
    ''' Nothing in this module refreshes them.
    ''' </summary>
    Public G_SelectY As String = Format(Now, "yyyy")     'Y  2014.02.02
    Public G_SelectM As String = Format(Now, "MM")     'Y  2014.02.02
    Public G_SelectD As String = Format(Now, "dd")     'Y  2014.02.02
    Public G_SelectName As String = ""    'Y  2014.02.02
    Public G_SelectLevel As Integer = 0    'Y  
    Public G_SelectNo As Integer = 0

    Public G_StsBarSize As Integer = 0  '0:Full   1:1024*768
    Public G_NowSts As String = ""
    Public G_ToolStripSize As Integer = 0  '0:Full   1:1024*768

    Public G_MyIcon As System.Drawing.Icon

    ''' <summary>
    ''' Indexes are day 0–31, hour 0–23 and type 0–2. DoDmDataInit sets every cell of this table and
    ''' of the Yosoku and Flag tables to an empty string.
    ''' </summary>
    Public G_DMData(31, GC_ALL_NUMDATA - 1, 2) As String ' DATA  DATE(1-31) HM(0-23) DataType((x-Koshin  1-Kokushin  2-Nichijiwari))
    ''' <summary>
    ''' DoDmDataInit does not clear this table, unlike the three-dimensional ones. The same holds
    ''' for the per-day MAX, SET, SHOUHI and SAKUGEN arrays and for the sums and maximum fields
    ''' below.
    ''' </summary>
    Public G_DMDataAve(31, GC_ALL_NUMDATA - 1) As String ' DATA  DATE(1-31) HM(0-23)
    Public G_DMYosokuData(31, GC_ALL_NUMDATA - 1, 2) As String ' DffM（予測フラグがついている）
    Public G_DMFlagData(31, GC_ALL_NUMDATA - 1, 2) As String ' DffM（予測フラグがついている）
    Public G_DMMAXData(31) As String ' DffM（予測フラグがついている）
    Public G_DMSETData(31) As String ' DffM（予測フラグがついている）
    Public G_DMSHOUHIData(31) As String ' DffM（消費データ）
    Public G_DMSAKUGENData(31) As String ' DffM（削減データ）
    Public G_DMSHOUHIDataSum As String   ' DffM（消費データの日合計）
    Public G_DMSAKUGENYosokuSum As String   ' DffM（削減データ(予測）データの日合計）
    Public G_DMMaxData_MaxValue As String
    Public G_DMMaxData_MaxDate As String
    Public G_DMMaxData_MaxTime As String


    Public G_PowerMater_Kikan As String  '日選択　月選択　年選択

    Public G_PowerMater_ListTitle(4) As String  'PWアコギーパーカ列タイトル
    Public G_PowerMater_ListClient(4) As String  'PWアコギーパーカ列タイトル

    Public G_Eco_ListTitle(4) As String  'エコキーパー列タイトル
    Public G_Eco_ListTitle2 As String  'エコキーパー列タイトル

    Public G_Eco_Ch As String   'エコキーパーＣＨ　チェック

    Public G_FromDate As String   '日付初期値
    Public G_ToDate As String   '日付初期値

    Public G_ShiteiType As Integer  'デマンドは２
    Public G_ShiteiNo As Integer  'デマンドは２

    '****  ロックした時の背景色、文字色
    Public G_bBackColor As System.Drawing.Color = System.Drawing.Color.FromArgb(0, 255, 255)    ' Sr
    Public G_bGlaphBackColor As System.Drawing.Color = System.Drawing.Color.FromArgb(0, 0, 0)    ' Sr

    Public G_bBarColor1 As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 128, 0)    ' Sr
    Public G_bBarColor2 As System.Drawing.Color = System.Drawing.Color.FromArgb(0, 0, 153)    ' Sr

    ''' <summary>
    ''' Nine slots. DoInitColSetting fills slots 1–8 and leaves slot 0 as the default Color value.
    ''' </summary>
    Public G_bBarColorSen(8) As System.Drawing.Color     '８センサー色指定　2017.02.16
    Public G_bKijunBarColor As System.Drawing.Color = System.Drawing.Color.FromArgb(224, 255, 255)    ' Sr
    Public G_bStringColor As System.Drawing.Color = System.Drawing.Color.FromArgb(0, 64, 128)    ' Sr
    Public G_bGridColor As System.Drawing.Color = System.Drawing.Color.FromArgb(224, 255, 255)    ' Sr
    Public G_bBarWakuColor As System.Drawing.Color = System.Drawing.Color.FromArgb(224, 255, 255)    ' Sr

    ''' <summary>
    ''' The ON/OF colour pairs are not assigned anywhere in this module.
    ''' </summary>
    Public G_EcoKeeperBackColor_ON As System.Drawing.Color     'エコキーパー管理未対応
    Public G_EcoKeeperBackColor_OF As System.Drawing.Color     'エコキーパー管理対応

    Public G_EcoKeeperForeColor_ON As System.Drawing.Color     'エコキーパー管理未対応
    Public G_EcoKeeperForeColor_OF As System.Drawing.Color     'エコキーパー管理対応


    '***** 瞬間データ取得ＴＩＭＥ (D,E,H ... )
    Public G_DmdCont As Double = 0 'デマンド用

    Public G_EcoDirType As Integer = 1 'エコキーパ０８３０－１月１  エコドラＤ１月２か３

    Public G_DmdDyspMaxDemandVal As String = ""         '最大デマンド値   拘束時間      2015.06.07
    Public G_DmdDyspMaxDemandDayTime As String = ""     '最大デマンド値   年月日  時分    2015.06.07
    Public G_DmdDyspSeigyoVal As String = ""         '制御値    
    Public G_DmdDyspYosokuVal As String = ""         '予測値
    Public G_DmdDyspSyoueneVal As String = ""         '省エネ値
    Public G_DmdDyspKeiyakuVal As String = ""         '契約値

    'デマンドグリッドdata 2014.1.30
    Public G_DmdDyspgrDemandCount As Integer = 0
    ''' <summary>
    ''' 32 day rows by GC_TrendMax + 1 = 11 points. It is declared above GC_TrendMax, which Visual
    ''' Basic allows for module constants.
    ''' </summary>
    Public G_DmdDyspgrDemand(31, GC_TrendMax) As String

    Public G_EcoDyspShouhiVal As String = ""         '消費値
    Public G_EcoDyspSeigyoVal As String = ""         '制御値
    Public G_EcoDyspSeigyoRitu As String = ""         '制御率
    Public G_EcoDyspKadouTime As String = ""         '稼働時間
    Public G_EcoDyspSeigyoTime As String = ""         '制御時間
    Public G_EcoDyspTeishiTime As String = ""         '停止時間

    'エコキーパーグリッドdata 2014.1.30
    Public G_EcoDyspgrEcoDataCount As Integer = 0
    ''' <summary>
    ''' 100 rows by 11 points, but DoEcDataInit clears only rows 0–2.
    ''' </summary>
    Public G_EcoDyspgrEcoData(99, GC_TrendMax) As String


    Public G_FileReadCount As Integer = 0

    ''' <summary>
    ''' Both enums have the same three values. DoInitDataType sets all 16 slots of each type array
    ''' to NoSelect.
    ''' </summary>
    Public Enum EcoKeeperDataType
        NoSelect = 0
        IsPowData = 1
        SmPowData = 2
    End Enum
    Public Enum PowerMaterDataType
        NoSelect = 0
        IsPowData = 1
        SmPowData = 2
    End Enum

    ''' <summary>
    ''' Sixteen slots, 0–15, matching the literal 0 To 15 loops in DoInitDataType.
    ''' </summary>
    Public G_EcoKeeperDataType(15) As EcoKeeperDataType
    Public G_PowerMaterDataType(15) As PowerMaterDataType
    Public G_EcoKeeperHeader(15) As String
    Public G_PowerMaterHeader(15) As String


    ''' <summary>
    ''' The week table holds 7 entries, the month tables 32 and the year table 13. Each element's
    ''' DataValue array is Nothing until that element is passed through DoInitEcoKeeperData or
    ''' DoInitPowerMeterData.
    ''' </summary>
    Public G_EcoKeeper_DataWeek(6) As T_EcoKeeperData
    Public G_EcoKeeper_DataMonth(31) As T_EcoKeeperData
    Public G_EcoKeeper_DataLastMonth(31) As T_EcoKeeperData
    Public G_EcoKeeper_DataYear(12) As T_EcoKeeperData

    Public G_PowerMater_DataWeek(6) As T_PowerMaterData
    Public G_PowerMater_DataMonth(31) As T_PowerMaterData
    Public G_PowerMater_DataLastMonth(31) As T_PowerMaterData
    Public G_PowerMater_DataYear(12) As T_PowerMaterData

    ''' <summary>
    ''' The file structure's Data array is likewise unallocated until
    ''' DoInitEcoKeeperDataFileContents runs on it. The power-meter version has three slots, 0–2.
    ''' </summary>
    Public G_EcoKeeperFileData As T_EcoKeeperFileData
    Public G_PowerMaterFileData(2) As T_PowerMaterFileData


    ''' <summary>
    ''' A value of 10 gives 11 trend points, 0–10. The Panasonic branch of DoMainInitEcoKeeper also
    ''' uses it as the default length of address range 1.
    ''' </summary>
    Public Const GC_TrendMax As Integer = 10 'エコパラ合わせ
    Public G_EcoKeeper_TrData(GC_TrendMax) As T_EcoKeeperData
    Public G_PowerMater_TrData(GC_TrendMax) As T_PowerMaterData

    ''' <summary>
    ''' Second start-up stage. It relies on G_SystemIniPath from DoMainPreInit and loads the
    ''' System.ini, ENDREBOOT.ini, UDP and graph settings in that order. It then lets the language,
    ''' settings-file, Excel, protocol, parameter, Omron, alarm and data-file modules set up their
    ''' own state.
    ''' </summary>
    Public Sub DoInit()
        ' Must come first, because DoGetINIFile_END_AND_REBOOT builds its INI path from G_MyPath.
        G_MyPath = KSPBAS1.KSPMyAppDir() '*** myPath Work(Path) 'カレントＰＳＤを求めるように変更 	

        ModLanguage.DoInitLanguage()
        DoGetINIFile()
        DoGetINIFile_END_AND_REBOOT()
        ' Loads the UDP section into KSPAsyncUDP before any later step can send.
        DoGetINIFile_UDP()
        DoGetINIGraphAction()

        ' After these two readers, both validity flags are set to 0 regardless of their earlier
        ' value.
        ModSETFileOpe.DoReadCommSelect()
        ModSETFileOpe.DoReadLANSet()
        G_COM_Valid1 = 0    'OK
        G_COM_Valid2 = 0    'OK
        ModExcelOut.DoInitExcelOut()
        ModEcoPowerMeterFile.DoInit_EcoPowerMeterFileData()

        ' Clears slots 1–24 and leaves slot 0 as it was.
        For i = 1 To GC_ALL_NUMDATA
            G_DispTableData(i) = ""
        Next

        ' Both Omron receive buffers are emptied before DoInitOmron runs further down.
        Omron.G_Rcv = ""
        Omron.G_Rcv_2 = ""

        ModProtocol.G_EcoKeeperStatusReqFlg = 0
        For i = 1 To GC_ECOKEEPERACTIONMAX
            ModProtocol.G_EcoKeeperAction(i) = 0
        Next
        ' Clears alarm entries 1–12, using the header-length constant as the bound.
        For i = 1 To GC_ECOKEEPER_POWERMETER_HEADER_Length
            ModProtocol.G_EcoKeperAlarm(i) = 0
        Next

        ModEcoKeeperParameter.DoEcoKeeper_PARAInit()
        'OMRON初期化
        Omron.DoInitOmron()

        ModEcoKeeperAlarm.DoInitAlarm()

        ' Only the last slot (index 24) of each one-day array is set here, before the data-file
        ' module initialises its save file.
        ModEcoKeeperFile.G_EcoKeeperData_1Day(GC_ALL_NUMDATA) = ""
        ModEcoKeeperFile.G_PowerMetrData_1DayPM1(GC_ALL_NUMDATA) = ""
        ModEcoKeeperFile.G_PowerMetrData_1DayPM2(GC_ALL_NUMDATA) = ""
        ModEcoKeeperFile.DoInit_EcoKeeperSaveFile()

        If G_Debug1 > 0 Then
            Dim Leng As Integer
            Leng = ModProtocol.G_PowerMeter_DataLeng(1)
        End If

    End Sub

    ''' <summary>
    ''' The literal bound 15 matches the declared size of both type arrays. Shrinking an array
    ''' without changing this loop would index past its end.
    ''' </summary>
    Public Sub DoInitDataType()
        For i = 0 To 15
            G_EcoKeeperDataType(i) = EcoKeeperDataType.NoSelect
        Next
        For i = 0 To 15
            G_PowerMaterDataType(i) = PowerMaterDataType.NoSelect
        Next
    End Sub

    ''' <summary>
    ''' DataValue is declared without a size, so a new or default instance holds Nothing there until
    ''' DoInitEcoKeeperData allocates it.
    ''' </summary>
    Public Structure T_EcoKeeperData
        Dim YMD As String    '年月日
        Dim HM As String    '時分
        Dim DataValue() As String
    End Structure
    ''' <summary>
    ''' T is ByRef, so passing an array element such as T.Data(i) initialises that element in place
    ''' rather than a copy of it.
    ''' </summary>
    Public Sub DoInitEcoKeeperData(ByRef T As T_EcoKeeperData)
        T.YMD = ""
        T.HM = ""
        ' ReDim to the column max (15) gives 16 slots, 0 to 15, each set to "".
        ReDim T.DataValue(GC_EcoKeeperData_ColMax)
        For i = 0 To GC_EcoKeeperData_ColMax
            T.DataValue(i) = ""
        Next
    End Sub
    ''' <summary>
    ''' Same layout as T_EcoKeeperData, sized by the power-meter column maximum.
    ''' </summary>
    Public Structure T_PowerMaterData
        Dim YMD As String       '年月日
        Dim HM As String    '時分
        Dim DataValue() As String
    End Structure
    Public Sub DoInitPowerMeterData(ByRef T As T_PowerMaterData)
        T.YMD = ""
        T.HM = ""
        ' A column maximum of 15 gives 16 empty slots, indexes 0–15.
        ReDim T.DataValue(GC_PowerMaterData_ColMax)
        For i = 0 To GC_PowerMaterData_ColMax
            T.DataValue(i) = ""
        Next
    End Sub


    Public Structure T_EcoKeeperFileData
        Dim FPath As String       'ファイルパス
        Dim FName As String       'ファイル名
        Dim YYYY As Integer
        Dim MM As Integer
        Dim DD As Integer
        Dim Data() As T_EcoKeeperData
    End Structure
    ''' <summary>
    ''' Resets the header fields to empty or zero and allocates fresh rows. Any earlier Data array
    ''' is discarded, along with its contents.
    ''' </summary>
    Public Sub DoInitEcoKeeperDataFileContents(ByRef T As T_EcoKeeperFileData)
        T.FPath = ""       'ファイルパス
        T.FName = ""       'ファイル名
        T.YYYY = 0
        T.MM = 0
        T.DD = 0
        ' The row max (48) gives 49 rows, 0 to 48, each set up through DoInitEcoKeeperData.
        ReDim T.Data(GC_EcoKeeperFile_RowMax)
        For i = 0 To GC_EcoKeeperFile_RowMax
            DoInitEcoKeeperData(T.Data(i))
        Next
    End Sub
    Public Structure T_PowerMaterFileData
        Dim FPath As String       'ファイルパス
        Dim FName As String       'ファイル名
        Dim YYYY As Integer
        Dim MM As Integer
        Dim DD As Integer
        Dim Data() As T_PowerMaterData
    End Structure
    ''' <summary>
    ''' Power-meter counterpart: 49 rows, 0–48, each holding 16 empty values.
    ''' </summary>
    Public Sub DoInitPowerMeterDataFileContents(ByRef T As T_PowerMaterFileData)
        T.FPath = ""       'ファイルパス
        T.FName = ""       'ファイル名
        T.YYYY = 0
        T.MM = 0
        T.DD = 0
        ReDim T.Data(GC_PowerMaterFile_RowMax)
        For i = 0 To GC_PowerMaterFile_RowMax
            DoInitPowerMeterData(T.Data(i))
        Next
    End Sub

    ''' <summary>
    ''' Reads System.ini, using each field's current value as text as the key's fallback, so a
    ''' missing key keeps the initializer. Val takes the leading number and yields 0 for text that
    ''' does not start with one: "2x" gives 2 and "abc" gives 0. With Option Strict Off, the Double
    ''' result is converted into the Integer fields implicitly.
    ''' </summary>
    Private Sub DoGetINIFile()
        Dim strSection As String
        Dim strIniPath As String
        '***全般
        strIniPath = G_SystemIniPath '20120401　Estation->KeizokuData
        strSection = "SYSTEM"
        G_EcoPowerMeterDataNumFlag = Val(DoGetIniString2(strSection, "ECOPOWERMETERNUMFLAG", G_EcoPowerMeterDataNumFlag.ToString, strIniPath))
        G_EcoKeeperDispUpdateFlag = Val(DoGetIniString2(strSection, "UPDATE_DISP", G_EcoKeeperDispUpdateFlag.ToString, strIniPath))
        G_VALBY1 = Val(DoGetIniString2(strSection, "BYVAL1", "1", strIniPath))
        G_KWH_UseDiffFlag = Val(DoGetIniString2(strSection, "KWH_USE_DIFF", G_KWH_UseDiffFlag.ToString, strIniPath))
        G_SENDPROCCycle = Val(DoGetIniString2(strSection, "SENDPROCCYCLE", G_SENDPROCCycle.ToString, strIniPath))
        G_DispGridValPastData = Val(DoGetIniString2(strSection, "DISPGRIDPASTDATA", G_DispGridValPastData.ToString, strIniPath))  '最新値(0) 過去データ（１）
        G_TemperatureScaleFlag = Val(DoGetIniString2(strSection, "TEMPSCALEFLAG", G_TemperatureScaleFlag.ToString, strIniPath))

        G_DefKIRIKAEMode = Val(DoGetIniString2(strSection, "DEFKIRIKAEMODE", G_DefKIRIKAEMode.ToString, strIniPath))
        G_MonitorMode = Val(DoGetIniString2(strSection, "MONITORMODE", G_MonitorMode.ToString, strIniPath))  '通常（０） モニターモード（１）
        ' Folds any non-zero value to 1, so these four flags hold only 0 or 1.
        If G_MonitorMode <> 0 Then G_MonitorMode = 1
        G_ScreenShotFlag = Val(DoGetIniString2(strSection, "SCREENSHOTFLAG", G_ScreenShotFlag.ToString, strIniPath))  '1:使う　０：使わない
        If G_ScreenShotFlag <> 0 Then G_ScreenShotFlag = 1
        G_ScreenType = Val(DoGetIniString2(strSection, "SCREENTYPE", G_ScreenType.ToString, strIniPath))  'Full(0)    5inch(1)
        If G_ScreenType <> 0 Then G_ScreenType = 1
        G_GraphValDisp = Val(DoGetIniString2(strSection, "GRAPHVALDISP", G_GraphValDisp.ToString, strIniPath))  'グラフで値を表示するかどうか　0:表示しない  1:表示する
        If G_GraphValDisp <> 0 Then G_GraphValDisp = 1

        strSection = "ONLINE"
        ' ONLINE/MODE is read with DoGetIniString rather than DoGetIniString2, which the SYSTEM
        ' keys above use.
        G_AutoOnlineMode = Val(DoGetIniString(strSection, "MODE", G_AutoOnlineMode.ToString, G_SystemIniPath))
        If G_AutoOnlineMode <> 0 Then G_AutoOnlineMode = 1

        '**パラメータＩＮＩファイル取得
        strSection = "PARAMETER"
        G_Para4 = Val(DoGetIniString(strSection, "PARA1", G_Para4.ToString, G_SystemIniPath))  '1:モニター用　２：５インチ
        If G_Para4 < 0 Or G_Para4 > GC_PARA4_MAX Then G_Para4 = 1

        '***シミュレートフラグ
        strSection = "SIMULATION"
        ' strIniPath still equals G_SystemIniPath here, so the simulation flag comes from the same
        ' file as the debug flags.
        G_EcoKeeperSimMode = Val(DoGetIniString(strSection, "SIMULATION", G_EcoKeeperSimMode.ToString, strIniPath))
        '***DEBUGフラグ
        strSection = "DEBUG"
        ' The four debug levels are not clamped. The code in this module only tests them with > 0.
        G_Debug0 = Val(DoGetIniString(strSection, "DEBUG0", G_Debug0.ToString, G_SystemIniPath))
        G_Debug1 = Val(DoGetIniString(strSection, "DEBUG1", G_Debug1.ToString, G_SystemIniPath))  'DEBUGログ作成（０：しない）　2016.04.08
        G_DebugLog1 = Val(DoGetIniString(strSection, "DEBUGLOG", G_DebugLog1.ToString, G_SystemIniPath))
        G_DebugLog2 = Val(DoGetIniString(strSection, "DEBUGLOG2", G_DebugLog2.ToString, G_SystemIniPath))
    End Sub

    ''' <summary>
    ''' Reads the automatic end and reboot times and their last-executed dates from ENDREBOOT.ini
    ''' next to G_MyPath. Numeric keys pass through Val, while the date keys are kept as raw text.
    ''' </summary>
    Private Sub DoGetINIFile_END_AND_REBOOT()
        Dim strSection As String
        Dim strIniPath As String
        '***全般
        strIniPath = G_MyPath & "\" & GC_EndAndRebootINI
        strSection = "AUTOEND&REBOOT"

        G_AutoEndHour = Val(DoGetIniString(strSection, "AUTOENDHOUR", G_AutoEndHour.ToString, strIniPath))  '終了時分（０－２３）　-1：なし 24
        G_AutoEndMinu = Val(DoGetIniString(strSection, "AUTOENDMINU", G_AutoEndMinu.ToString, strIniPath))  '終了時分（０－５９）　-1：なし
        G_AutoEndLastExeDate = DoGetIniString(strSection, "AUTOENDEXECDATE", G_AutoEndLastExeDate, strIniPath)  '終了実施済み  yyyy/mm/dd

        G_AutoRebootHour = Val(DoGetIniString(strSection, "AUTOREBOOTHOUR", G_AutoRebootHour.ToString, strIniPath))  '再起動時分　-1：なし
        G_AutoRebootMinu = Val(DoGetIniString(strSection, "AUTOREBOOTMINU", G_AutoRebootMinu.ToString, strIniPath))  '再起動時分　-1：なし
        G_AutoRebootLastExeDate = DoGetIniString(strSection, "AUTOREBOOTEXECDATE", G_AutoRebootLastExeDate, strIniPath)  '再起動実施済み  yyyy/mm/dd
    End Sub

    ''' <summary>
    ''' First start-up stage. It sets the System.ini path and root directory, configures logging,
    ''' and creates the data directory. DoInit and the other readers of G_SystemIniPath depend on it
    ''' having run.
    ''' </summary>
    Public Sub DoMainPreInit()
        '***** ルートディレクトリ
        G_RootDir = GC_RootDir               '*** RootDir(C:)

        '3/11 ---------------------------------------------------------------------------------------------------start
        G_SystemIniPath = My.Application.Info.DirectoryPath & "\" & GC_SystemIniName '20180511 KSP 測定器／System.ini EcoKerper.exeと同じディレクトリ
        ' Read here so that the directory check below uses the configured root rather than the
        ' built-in one.
        G_RootDir = DoGetIniString("SYSTEM", "ROOTDIR", G_RootDir, G_SystemIniPath)
        '3/11 ---------------------------------------------------------------------------------------------------end

        '***システムINIファイル名取得
        Logging.G_MyLOGLEVELLimit = Val(DoGetIniString("SYSTEM", "LOGLEVELLIMIT", Logging.G_MyLOGLEVELLimit.ToString, G_SystemIniPath))
        G_CopyrightImageName = DoGetIniString("SYSTEM", "CopyrightImageName", G_CopyrightImageName, G_SystemIniPath)   'image
        G_CopyrightImagePath = My.Application.Info.DirectoryPath & "\" & G_CopyrightImageName   'image

        Logging.KSPLoggingInit()

        ' A failure to create the directory is only logged. The exception is not rethrown and
        ' start-up carries on.
        Try
            '**** 親ディレクトリ作成　既存の場合は作成しない
            If Not System.IO.Directory.Exists(G_RootDir & G_MyDirName) Then
                System.IO.Directory.CreateDirectory(G_RootDir & G_MyDirName)
            End If
        Catch ex As Exception
            Logging.KSPWrite_Logging(Logging.G_MyLOGLevelERR, 2, "ディレクトリ作成失敗:" & G_RootDir & G_MyDirName & "]")
        End Try

        '**** SYS INI ファイルチェック
        G_SYS_SYS_READ = 1
    End Sub


    ''' <summary>
    ''' Third start-up stage. It records the icon, creates the graph view, reads both serial ports
    ''' from System.ini, and reads EcoKeeper.ini for location, channels, colours, alarms and device
    ''' address ranges. G_MyIniPath is set first because the location, channel, colour and alarm
    ''' readers called here use it.
    ''' </summary>
    Public Sub DoMainInitEcoKeeper(ByVal iIcon As Icon)
        Dim strSection As String
        Dim strIniPath As String
        G_MyIniPath = My.Application.Info.DirectoryPath & "\" & GC_MyIniName '20180511 KSP 測定器／EcoKeeper.ini

        G_MyIcon = iIcon

        'グラフ画面フォーム 2011.3.16
        clGlaph = New ClsGlaphView()

        Call DoReadMasClient()
        Call DoInitMasCh()     'チャンネルマスタ情報

        '色設定読み込み
        Call DoInitColSetting()
        '****デマンドとマルチアラームの値読み込み 2011.09.21
        DoInitDemAlmSetting()

        '****デマンドデータの初期化
        Call DoDmDataInit()
        '****エコデータの初期化
        Call DoEcDataInit()

        '****通信信号の初期化 2014.07.18
        Call DoInitComSetting()
        ' Must follow DoInitComSetting, because the second port takes the first port's freshly
        ' read values as its fallbacks.
        Call DoInitComSetting2()

        '通信接続
        strIniPath = G_MyIniPath

        '##### エコキーパー通信制御
        strSection = "ATTACHMENT"
        ' One connection switch per device. A missing key keeps the initial 1.
        G_COM_Connect_EcoKeeper = Val(KSPBAS1.KSPDoGetIniString(strSection, "ECOKEEPER", G_COM_Connect_EcoKeeper.ToString, strIniPath))
        G_COM_Connect_Powermeter1 = Val(KSPBAS1.KSPDoGetIniString(strSection, "POWERMETER1", G_COM_Connect_Powermeter1.ToString, strIniPath))
        G_COM_Connect_PowerMeter2 = Val(KSPBAS1.KSPDoGetIniString(strSection, "POWERMETER2", G_COM_Connect_PowerMeter2.ToString, strIniPath))

        strSection = "ECOKEEPER"
        ' Built-in defaults: range 0 is unused, range 1 starts at 2000 with length 62, and ranges
        ' 2 and 3 are empty. Each can be overridden by the ADRnn and LENnn keys in the ECOKEEPER
        ' section.
        G_EcoKeeper_StartAdr(0) = 0
        G_EcoKeeper_DataLeng(0) = 0
        G_EcoKeeper_StartAdr(1) = 2000
        G_EcoKeeper_DataLeng(1) = 62
        G_EcoKeeper_StartAdr(2) = 0   'データなし
        G_EcoKeeper_DataLeng(2) = 0  'データなし
        G_EcoKeeper_StartAdr(3) = 0   'データなし
        G_EcoKeeper_DataLeng(3) = 0  'データなし
        G_EcoKeeper_NumAdr = 0
        ' Reads ranges 1–3 in order and counts them until the first length below 1; later ranges
        ' are not read. For example, with no INI entries LEN01 = 62 counts and LEN02 = 0 stops the
        ' loop, so G_EcoKeeper_NumAdr = 1. ADRnn of the stopping range is still read.
        For i = 1 To 3
            G_EcoKeeper_StartAdr(i) = Val(KSPDoGetIniString(strSection, "ADR" & i.ToString("00"), G_EcoKeeper_StartAdr(i).ToString, strIniPath))  '開始アドレス
            G_EcoKeeper_DataLeng(i) = Val(KSPDoGetIniString(strSection, "LEN" & i.ToString("00"), G_EcoKeeper_DataLeng(i).ToString, strIniPath))  'データ長
            If G_EcoKeeper_DataLeng(i) < 1 Then
                Exit For
            Else
                G_EcoKeeper_NumAdr = G_EcoKeeper_NumAdr + 1
            End If
        Next

        strSection = "POWERMETER"
        ' A value of 0 selects the Panasonic defaults and section; any other value selects the
        ' Omron ones. The chosen section is also where the address ranges and the DIVBY weights
        ' are read from.
        G_PowerMeter_Select = Val(KSPDoGetIniString(strSection, "SELECT", G_PowerMeter_Select.ToString, strIniPath))  'パワーメータ選択
        G_PowerMeter_StartAdr(0) = 0
        G_PowerMeter_DataLeng(0) = 0

        G_PowerMeter_StartAdr(1) = 0
        G_PowerMeter_DataLeng(1) = 0

        G_PowerMeter_StartAdr(2) = 0
        G_PowerMeter_DataLeng(2) = 0

        G_PowerMeter_StartAdr(3) = 0
        G_PowerMeter_DataLeng(3) = 0

        G_PowerMeter_StartAdr(4) = 0
        G_PowerMeter_DataLeng(4) = 0

        ' Ranges 0–4 are zeroed above, so only the ranges this branch sets get a non-zero default.
        If G_PowerMeter_Select = 0 Then 'パナソニックのパワーメータを使用している場合０
            strSection = "PANASONIC"
            '###TREND　実行量用の配列取得
            G_PowerMeter_StartAdr(1) = 100
            G_PowerMeter_DataLeng(1) = GC_TrendMax
            '###TREND　累積量用の配列取得
            G_PowerMeter_StartAdr(2) = 176
            G_PowerMeter_DataLeng(2) = 2
            ' Range 3 gets a default only when the EcoKeeper-plus-power-meter flag is non-zero.
            ' Otherwise its zero length ends the loop below after range 2, unless the INI gives
            ' LEN03.
            If G_EcoPowerMeterDataNumFlag <> 0 Then
                G_PowerMeter_StartAdr(3) = 150
                G_PowerMeter_DataLeng(3) = 4
            End If
        Else
            strSection = "OMRONPOWERMETER"
            '###TREND　実行量用の配列取得
            G_PowerMeter_StartAdr(1) = 8
            ' Omron defaults: range 1 at 8 with length 1 and range 2 at 120 with length 2. Range 3
            ' stays empty.
            G_PowerMeter_DataLeng(1) = 1
            '###TREND　金額量用の配列取得
            G_PowerMeter_StartAdr(2) = 120
            G_PowerMeter_DataLeng(2) = 2
        End If
        ' Same counting rule as the EcoKeeper loop, up to GC_PWMETER_NUMADR ranges. With no INI
        ' entries and GC_PWMETER_NUMADR of 3 or more, the Omron defaults give G_PWMeter_NumAdr =
        ' 2: lengths 1 and 2, then 0 stops the loop.
        G_PWMeter_NumAdr = 0
        For i = 1 To GC_PWMETER_NUMADR
            G_PowerMeter_StartAdr(i) = Val(KSPDoGetIniString(strSection, "ADR" & i.ToString("00"), G_PowerMeter_StartAdr(i).ToString, strIniPath))  '開始アドレス
            G_PowerMeter_DataLeng(i) = Val(KSPDoGetIniString(strSection, "LEN" & i.ToString("00"), G_PowerMeter_DataLeng(i).ToString, strIniPath))  'データ長
            If G_PowerMeter_DataLeng(i) < 1 Then
                Exit For
            Else
                G_PWMeter_NumAdr = G_PWMeter_NumAdr + 1
            End If
        Next

        'オムロン用重み付け設定　0.05
        Omron.G_OMRONPWMWTER_WARIKW = Val(KSPDoGetIniString(strSection, "DIVBY01", Omron.G_OMRONPWMWTER_WARIKW.ToString("0.0"), strIniPath))
        ' Both weight divisors are read from the brand section chosen above. The fallback is the
        ' current value formatted with one decimal place.
        Omron.G_OMRONPWMWTER_WARIKWH = Val(KSPDoGetIniString(strSection, "DIVBY02", Omron.G_OMRONPWMWTER_WARIKWH.ToString("0.0"), strIniPath))
    End Sub

    ''' <summary>
    ''' Clears the demand tables: 32 days × 24 hours × 3 types for the data, forecast and flag
    ''' tables, and 32 × 11 grid cells. It also clears the displayed maximum, control, forecast and
    ''' saving values and the grid count, while the average, per-day and contract fields are left as
    ''' they are.
    ''' </summary>
    Public Sub DoDmDataInit()
        Dim J1 As Integer
        Dim J2 As Integer
        Dim J3 As Integer
        For J1 = 0 To 31
            For J2 = 0 To GC_ALL_NUMDATA - 1  'エコキーパーの24時間
                For J3 = 0 To 2
                    G_DMData(J1, J2, J3) = ""     'エコキーパー分
                    G_DMYosokuData(J1, J2, J3) = ""     'エコキーパー分
                    G_DMFlagData(J1, J2, J3) = ""     'エコキーパー分
                Next
            Next
            'デマンドグリッドデータ 2014.1.30
            For J2 = 0 To GC_TrendMax  '10点データ 
                G_DmdDyspgrDemand(J1, J2) = ""   'デマンド「最大・制御」パラメータ
            Next

        Next
        G_DmdDyspMaxDemandVal = ""   'デマンド「最大・制御」パラメータ
        G_DmdDyspSeigyoVal = ""   'デマンド「最大・制御」パラメータ
        G_DmdDyspYosokuVal = ""   'デマンド「最大・制御」パラメータ
        G_DmdDyspSyoueneVal = ""   'デマンド「最大・制御」パラメータ
        G_DmdDyspMaxDemandDayTime = ""   'デマンド「最大・制御」パラメータ
        G_DmdDyspgrDemandCount = 0   'デマンド「最大・制御」パラメータ
    End Sub
    ''' <summary>
    ''' Clears the six instantaneous EcoKeeper display values and rows 0–2 × points 0–10 of
    ''' G_EcoDyspgrEcoData, then resets the row count.
    ''' </summary>
    Public Sub DoEcDataInit()
        G_EcoDyspShouhiVal = ""   '瞬間値
        G_EcoDyspSeigyoVal = ""   '瞬間値
        G_EcoDyspSeigyoRitu = ""   '瞬間値
        G_EcoDyspKadouTime = ""   '瞬間値
        G_EcoDyspSeigyoTime = ""   '瞬間値
        G_EcoDyspTeishiTime = ""   '瞬間値
        'エコグリッドデータ 2014.1.30
        For J1 = 0 To 2
            For J2 = 0 To GC_TrendMax  '10点データ
                G_EcoDyspgrEcoData(J1, J2) = ""   'エコキーパー通常パラメータ  
            Next
        Next
        G_EcoDyspgrEcoDataCount = 0

    End Sub
    ''' <summary>
    ''' Location name from Client/LOCATIONNAME in EcoKeeper.ini. The current name is the fallback,
    ''' so the initial text survives a missing key.
    ''' </summary>
    Public Sub DoReadMasClient()
        G_ClientName = KSPDoGetIniString("Client", "LOCATIONNAME", G_ClientName, G_MyIniPath)   'ロケーション名称
    End Sub
    ''' <summary>
    ''' Writes the location name back to the same key that DoReadMasClient reads.
    ''' </summary>
    Public Sub DoSaveMasClient()
        KSPDoSetIniString("Client", "LOCATIONNAME", G_ClientName, G_MyIniPath)   'ロケーション名称
    End Sub
    ''' <summary>
    ''' Clears every group's name, count and channel list first and then reloads them, so channels
    ''' dropped from the INI do not linger.
    ''' </summary>
    Public Sub DoInitMasGroup()
        Dim C As Integer
        Dim D As Integer
        Dim Adr As Integer
        For D = 1 To GC_Group_Max
            G_GroupName(D) = ""
            G_GroupChCount(D) = 0
            For C = 1 To GC_Ch_Max
                G_GroupCh(D, C) = 0
            Next
        Next

        For D = 1 To GC_Group_Max
            G_GroupName(D) = DoGetIniString("Group", "Name" & Format(D, "00"), "", G_MyIniPath)
            For C = 1 To GC_Ch_Max
                ' Keys are "ch" plus the group and channel, two digits each (ch0101, ch0102). A
                ' missing, zero or non-numeric entry gives 0 and ends that group's list, so
                ' G_GroupChCount is the number of leading non-zero entries. For example, ch0101=5
                ' with ch0102 absent gives count 1 and G_GroupCh(1,1)=5.
                Adr = Val(DoGetIniString("Group", "ch" & Format(D, "00") & Format(C, "00"), "", G_MyIniPath))
                If Adr = 0 Then
                    Exit For
                End If
                G_GroupChCount(D) = G_GroupChCount(D) + 1
                G_GroupCh(D, C) = Adr
            Next
        Next
    End Sub

    ''' <summary>
    ''' Reads display names and BR identifiers for channels 1..GC_Ch_Max from EcoKeeper.ini with
    ''' empty fallbacks, so a missing key clears the previous value.
    ''' </summary>
    Public Sub DoInitMasCh()
        Dim C As Integer
        For C = 1 To GC_Ch_Max
            G_ChName(C) = DoGetIniString("Ch", "Name" & Format(C, "00"), "", G_MyIniPath)
            G_ChName_2(C) = DoGetIniString("Ch2", "Name" & Format(C, "00"), "", G_MyIniPath)

            G_GOUKINumber(C) = DoGetIniString("Ch", "BRName" & Format(C, "00"), "", G_MyIniPath)
            G_GOUKINumberPM1(C) = Trim(DoGetIniString("Ch", "BRPM1" & Format(C, "00"), "", G_MyIniPath))

            G_GOUKINumberPM2(C) = Trim(DoGetIniString("Ch", "BRPM2" & Format(C, "00"), "", G_MyIniPath))
        Next
    End Sub
    ''' <summary>
    ''' Reads the COM selector and the RS232C port settings from System.ini. String fields keep
    ''' their current text when a key is missing.
    ''' </summary>
    Public Sub DoInitComSetting()
        '$$$$$$$$$$$$$$$$$$$$$$$$ *****************************************
        G_COM_SELECT = Val(DoGetIniString("COM", "SELECT", G_COM_SELECT.ToString, G_SystemIniPath))

        G_RS_Disc = DoGetIniString("RS232C", "ComDisc", G_RS_Disc, G_SystemIniPath)
        G_RS_Com = DoGetIniString("RS232C", "ComPort", G_RS_Com, G_SystemIniPath)
        G_RS_DataBits = DoGetIniString("RS232C", "DataBits", G_RS_DataBits, G_SystemIniPath)
        G_RS_Parity = DoGetIniString("RS232C", "Parity", G_RS_Parity, G_SystemIniPath)
        G_RS_StopBits = DoGetIniString("RS232C", "StopBits", G_RS_StopBits, G_SystemIniPath)
    End Sub
    ''' <summary>
    ''' Second-port settings come from RS232C_2, each falling back to the first port's value, so an
    ''' absent section makes port 2 a copy of port 1.
    ''' </summary>
    Public Sub DoInitComSetting2()
        Dim sec As String = "RS232C_2"
        G_RS_Com_2 = DoGetIniString(sec, "ComPort", G_RS_Com, G_SystemIniPath)
        G_RS_Disc_2 = DoGetIniString(sec, "ComDisc", G_RS_Disc, G_SystemIniPath)
        G_RS_DataBits_2 = DoGetIniString(sec, "DataBits", G_RS_DataBits, G_SystemIniPath)
        G_RS_Parity_2 = DoGetIniString(sec, "Parity", G_RS_Parity, G_SystemIniPath)
        G_RS_StopBits_2 = DoGetIniString(sec, "StopBits", G_RS_StopBits, G_SystemIniPath)
    End Sub
    ''' <summary>
    ''' Resets every graph colour to its built-in value, then overrides each from the R, G and B
    ''' keys in the Color section of EcoKeeper.ini. Because the reset comes first, the fallback is
    ''' the built-in colour rather than one changed at run time. For example, with no BackColor keys
    ''' the back colour ends as (0, 255, 255).
    ''' </summary>
    Public Sub DoInitColSetting()
        'グラフ色の初期化　2014.5.29
        Dim R As Integer
        Dim g As Integer
        Dim B As Integer
        '****  ロックした時の背景色、文字色
        G_bBackColor = System.Drawing.Color.FromArgb(0, 255, 255)    ' Subエリアの背景色 シアン
        G_bGlaphBackColor = System.Drawing.Color.FromArgb(0, 0, 0)    ' Subエリアの背景色 黒

        G_bBarColor1 = System.Drawing.Color.FromArgb(255, 128, 0)    ' 実測棒グラフの背景色 オレンジ
        G_bBarColor2 = System.Drawing.Color.FromArgb(0, 0, 153)    ' 予測棒グラフの背景色
        G_bKijunBarColor = System.Drawing.Color.FromArgb(224, 255, 255)    ' 基準棒グラフの背景色

        G_bStringColor = System.Drawing.Color.FromArgb(0, 64, 128)    ' グラフの文字色
        G_bGridColor = System.Drawing.Color.FromArgb(224, 255, 255)    ' グラフの枠の色 ライトシアン
        G_bBarWakuColor = System.Drawing.Color.FromArgb(224, 255, 255)    ' 棒グラフの枠の色

        ' All eight sensor bars start as (224, 255, 255), so they look alike until BarColorSenN
        ' keys are set.
        G_bBarColorSen(1) = System.Drawing.Color.FromArgb(224, 255, 255)    'グラフ用スぺクトラムカラー　2016.02.17
        G_bBarColorSen(2) = System.Drawing.Color.FromArgb(224, 255, 255)    'グラフ用スぺクトラムカラー　2016.02.17
        G_bBarColorSen(3) = System.Drawing.Color.FromArgb(224, 255, 255)    'グラフ用スぺクトラムカラー　2016.02.17
        G_bBarColorSen(4) = System.Drawing.Color.FromArgb(224, 255, 255)    'グラフ用スぺクトラムカラー　2016.02.17
        G_bBarColorSen(5) = System.Drawing.Color.FromArgb(224, 255, 255)    'グラフ用スぺクトラムカラー　2016.02.17
        G_bBarColorSen(6) = System.Drawing.Color.FromArgb(224, 255, 255)    'グラフ用スぺクトラムカラー　2016.02.17
        G_bBarColorSen(7) = System.Drawing.Color.FromArgb(224, 255, 255)    'グラフ用スぺクトラムカラー　2016.02.17
        G_bBarColorSen(8) = System.Drawing.Color.FromArgb(224, 255, 255)    'グラフ用スぺクトラムカラー　2016.02.17
        'Subエリアの背景色 シアン
        R = Val(DoGetIniString("Color", "BackColor_R", Format(G_bBackColor.R, "0"), G_MyIniPath))
        g = Val(DoGetIniString("Color", "BackColor_G", Format(G_bBackColor.G, "0"), G_MyIniPath))
        B = Val(DoGetIniString("Color", "BackColor_B", Format(G_bBackColor.B, "0"), G_MyIniPath))
        ' A value outside 0-255 makes FromArgb throw ArgumentException.
        G_bBackColor = System.Drawing.Color.FromArgb(R, g, B)

        'グラフの背景色
        R = Val(DoGetIniString("Color", "GlaphBackColor_R", Format(G_bGlaphBackColor.R, "0"), G_MyIniPath))
        g = Val(DoGetIniString("Color", "GlaphBackColor_G", Format(G_bGlaphBackColor.G, "0"), G_MyIniPath))
        B = Val(DoGetIniString("Color", "GlaphBackColor_B", Format(G_bGlaphBackColor.B, "0"), G_MyIniPath))
        G_bGlaphBackColor = System.Drawing.Color.FromArgb(R, g, B)

        '実測棒グラフの背景色 オレンジ
        R = Val(DoGetIniString("Color", "BarColor_R", Format(G_bBarColor1.R, "0"), G_MyIniPath))
        g = Val(DoGetIniString("Color", "BarColor_G", Format(G_bBarColor1.G, "0"), G_MyIniPath))
        B = Val(DoGetIniString("Color", "BarColor_B", Format(G_bBarColor1.B, "0"), G_MyIniPath))
        G_bBarColor1 = System.Drawing.Color.FromArgb(R, g, B)

        '予測棒グラフの背景色
        R = Val(DoGetIniString("Color", "BarColor2_R", Format(G_bBarColor2.R, "0"), G_MyIniPath))
        g = Val(DoGetIniString("Color", "BarColor2_G", Format(G_bBarColor2.G, "0"), G_MyIniPath))
        B = Val(DoGetIniString("Color", "BarColor2_B", Format(G_bBarColor2.B, "0"), G_MyIniPath))
        G_bBarColor2 = System.Drawing.Color.FromArgb(R, g, B)

        '基準棒グラフの背景色
        R = Val(DoGetIniString("Color", "KijunBarColor_R", Format(G_bKijunBarColor.R, "0"), G_MyIniPath))
        g = Val(DoGetIniString("Color", "KijunBarColor_G", Format(G_bKijunBarColor.G, "0"), G_MyIniPath))
        B = Val(DoGetIniString("Color", "KijunBarColor_B", Format(G_bKijunBarColor.B, "0"), G_MyIniPath))
        G_bKijunBarColor = System.Drawing.Color.FromArgb(R, g, B)

        'グラフの文字色
        R = Val(DoGetIniString("Color", "StringColor_R", Format(G_bStringColor.R, "0"), G_MyIniPath))
        g = Val(DoGetIniString("Color", "StringColor_G", Format(G_bStringColor.G, "0"), G_MyIniPath))
        B = Val(DoGetIniString("Color", "StringColor_B", Format(G_bStringColor.B, "0"), G_MyIniPath))
        G_bStringColor = System.Drawing.Color.FromArgb(R, g, B)

        'グラフの枠の色
        R = Val(DoGetIniString("Color", "GridColor_R", Format(G_bGridColor.R, "0"), G_MyIniPath))
        g = Val(DoGetIniString("Color", "GridColor_G", Format(G_bGridColor.G, "0"), G_MyIniPath))
        B = Val(DoGetIniString("Color", "GridColor_B", Format(G_bGridColor.B, "0"), G_MyIniPath))
        G_bGridColor = System.Drawing.Color.FromArgb(R, g, B)
        '棒グラフの枠の色
        R = Val(DoGetIniString("Color", "BarWakuColor_R", Format(G_bBarWakuColor.R, "0"), G_MyIniPath))
        g = Val(DoGetIniString("Color", "BarWakuColor_G", Format(G_bBarWakuColor.G, "0"), G_MyIniPath))
        B = Val(DoGetIniString("Color", "BarWakuColor_B", Format(G_bBarWakuColor.B, "0"), G_MyIniPath))
        G_bBarWakuColor = System.Drawing.Color.FromArgb(R, g, B)

        '８センサー色設定　2017.02.16
        For i = 1 To 8
            ' Keys run from BarColorSen1_R to BarColorSen8_B. i.ToString("0") gives single digits
            ' here, not the two-digit form used for the other numbered keys.
            R = Val(DoGetIniString("Color", "BarColorSen" & i.ToString("0") & "_R", Format(G_bBarColorSen(i).R, "0"), G_MyIniPath))
            g = Val(DoGetIniString("Color", "BarColorSen" & i.ToString("0") & "_G", Format(G_bBarColorSen(i).G, "0"), G_MyIniPath))
            B = Val(DoGetIniString("Color", "BarColorSen" & i.ToString("0") & "_B", Format(G_bBarColorSen(i).B, "0"), G_MyIniPath))
            G_bBarColorSen(i) = System.Drawing.Color.FromArgb(R, g, B)
        Next
    End Sub

    Public Sub DoInitDemAlmSetting()
        'デマンドとマルチアラームの値と色を読み込む 2011.0.21
        G_DemAlm1 = Val(DoGetIniString("DemAlm", "DemAlm1", G_DemAlm1.ToString, G_MyIniPath))
        ' Reads three demand alarm levels from the DemAlm section of EcoKeeper.ini, each falling
        ' back to its current value.
        G_DemAlm2 = Val(DoGetIniString("DemAlm", "DemAlm2", G_DemAlm2.ToString, G_MyIniPath))
        G_DemAlm3 = Val(DoGetIniString("DemAlm", "DemAlm3", G_DemAlm3.ToString, G_MyIniPath))

        ' As in DoInitColSetting, the current colours act as the defaults.
        Dim R As Integer
        Dim g As Integer
        Dim B As Integer
        R = Val(DoGetIniString("DemAlm", "DemAlm1Color_R", Format(G_DemAlmColor1.R, "0"), G_MyIniPath))
        g = Val(DoGetIniString("DemAlm", "DemAlm1Color_G", Format(G_DemAlmColor1.G, "0"), G_MyIniPath))
        B = Val(DoGetIniString("DemAlm", "DemAlm1Color_B", Format(G_DemAlmColor1.B, "0"), G_MyIniPath))
        G_DemAlmColor1 = System.Drawing.Color.FromArgb(R, g, B)

        R = Val(DoGetIniString("DemAlm", "DemAlm2Color_R", Format(G_DemAlmColor2.R, "0"), G_MyIniPath))
        g = Val(DoGetIniString("DemAlm", "DemAlm2Color_G", Format(G_DemAlmColor2.G, "0"), G_MyIniPath))
        B = Val(DoGetIniString("DemAlm", "DemAlm2Color_B", Format(G_DemAlmColor2.B, "0"), G_MyIniPath))
        G_DemAlmColor2 = System.Drawing.Color.FromArgb(R, g, B)

        R = Val(DoGetIniString("DemAlm", "DemAlm3Color_R", Format(G_DemAlmColor3.R, "0"), G_MyIniPath))
        g = Val(DoGetIniString("DemAlm", "DemAlm3Color_G", Format(G_DemAlmColor3.G, "0"), G_MyIniPath))
        B = Val(DoGetIniString("DemAlm", "DemAlm3Color_B", Format(G_DemAlmColor3.B, "0"), G_MyIniPath))
        G_DemAlmColor3 = System.Drawing.Color.FromArgb(R, g, B)

    End Sub


    ''' <summary>
    ''' Loads the UDP switch, the broadcast address, two client addresses, both ports and the send
    ''' count from System.ini into this module and KSPAsyncUDP. The path is rebuilt from the
    ''' executable directory, which names the same file as G_SystemIniPath.
    ''' </summary>
    Private Sub DoGetINIFile_UDP()
        Dim strSection As String
        Dim strIniPath As String
        '***全般
        strIniPath = My.Application.Info.DirectoryPath & "\" & GC_SystemIniName
        strSection = "UDP"

        G_UDPSendUse = Val(DoGetIniString(strSection, "SENDUSE", G_UDPSendUse.ToString, strIniPath))  'UDP使用する

        KSPAsyncUDP.KSD_UDPBroadcastSendIP = DoGetIniString(strSection, "BROADCASTIP", KSPAsyncUDP.KSD_UDPBroadcastSendIP, strIniPath)  'UDP ブロードキャストIPアドレス

        KSPAsyncUDP.KSD_UDPSendIP1 = DoGetIniString(strSection, "SENDIP1", KSPAsyncUDP.KSD_UDPSendIP1, strIniPath)  'UDP CLIENTiPアドレス
        KSPAsyncUDP.KSD_UDPSendIP2 = DoGetIniString(strSection, "SENDIP2", KSPAsyncUDP.KSD_UDPSendIP2, strIniPath)  'UDP CLIENTiPアドレス
        KSPAsyncUDP.KSD_UDPSendPort = Val(DoGetIniString(strSection, "SENDPORT", KSPAsyncUDP.KSD_UDPSendPort.ToString, strIniPath)) 'UDP PORT 送信先
        KSPAsyncUDP.KSD_UDPRecvPort = Val(DoGetIniString(strSection, "RECVPORT", KSPAsyncUDP.KSD_UDPRecvPort.ToString, strIniPath))  'UDP PORT 受信元
        KSPAsyncUDP.KSD_UDP_SNDCNT = Val(DoGetIniString(strSection, "SENDCNT", KSPAsyncUDP.KSD_UDP_SNDCNT.ToString, strIniPath))  'UDP回数
    End Sub

    ''' <summary>
    ''' Writes every key that DoGetINIFile_UDP reads, so a read-then-save round trip keeps all seven
    ''' UDP values.
    ''' </summary>
    Public Sub DoSetINIFile_UDP()
        Dim strSection As String
        Dim strIniPath As String
        '***全般
        strIniPath = My.Application.Info.DirectoryPath & "\" & GC_SystemIniName
        strSection = "UDP"

        DoSetIniString(strSection, "SENDUSE", G_UDPSendUse.ToString, strIniPath)  'UDP使用する
        DoSetIniString(strSection, "BROADCASTIP", KSPAsyncUDP.KSD_UDPBroadcastSendIP, strIniPath)  'UDP ブロードキャストIP
        DoSetIniString(strSection, "SENDIP1", KSPAsyncUDP.KSD_UDPSendIP1, strIniPath)  'UDP 送信先IP
        DoSetIniString(strSection, "SENDIP2", KSPAsyncUDP.KSD_UDPSendIP2, strIniPath)  'UDP 送信先IP

        DoSetIniString(strSection, "SENDPORT", KSPAsyncUDP.KSD_UDPSendPort.ToString, strIniPath)  'UDP PORT 送信先
        DoSetIniString(strSection, "RECVPORT", KSPAsyncUDP.KSD_UDPRecvPort.ToString, strIniPath)  'UDP PORT 受信元
        DoSetIniString(strSection, "SENDCNT", KSPAsyncUDP.KSD_UDP_SNDCNT.ToString, strIniPath)  'UDP回数
    End Sub

    ''' <summary>
    ''' Reads the graph colour and text-position flags, then four comma-separated lists of
    ''' C_ATTACHCNT codes. Order matters: the two DEFAULT lists are read first and copied into the
    ''' working arrays, and only then used as fallback text for ATTACHMENTTEMP and ATTACHMENTMOJI.
    ''' As a result, a missing working key yields the default codes.
    ''' </summary>
    Private Sub DoGetINIGraphAction()

        Dim strSection As String
        Dim strIniPath As String

        Dim iFieldPos As Integer
        Dim iSlotNo As Integer

        Dim Str As String
        Dim sField As String

        strIniPath = G_SystemIniPath

        '******* グラフ　アクションキー付き　初期値設定用
        strSection = "GRAPHACTION"

        'InI:BOXCOLOR0 1
        G_GraphBoxColFlag = Val(DoGetIniString(strSection, "GRAPHBOXCOLORFLAG", G_GraphBoxColFlag.ToString, G_SystemIniPath))
        'InI:BARCOLOR0 1
        G_GraphBarColFlag = Val(DoGetIniString(strSection, "GRAPHBARCOLORFLAG", G_GraphBarColFlag.ToString, G_SystemIniPath))
        'InI:MOJILOC0 1
        G_TemperatureMOJIFlag = Val(DoGetIniString(strSection, "GRAPHMOJILOCFLAG", G_TemperatureMOJIFlag.ToString, G_SystemIniPath))

        'テンポラのINIファイル第１行
        Str = ""
        ' Builds the fallback list from the current defaults, for example "1,1,1,1,1,1,1,1".
        For i = 1 To C_ATTACHCNT
            If i = 1 Then
                Str = G_TemperatureAttachmentDEFAULT(i - 1).ToString
            Else
                Str = Str & "," & G_TemperatureAttachmentDEFAULT(i - 1).ToString
            End If
        Next
        'テンポラのINIファイル第１行
        Str = DoGetIniString(strSection, "ATTACHMENTTEMPDEFAULT", Str, G_SystemIniPath)
        iFieldPos = 1
        iSlotNo = 1
        Do
            ' Each pass takes a field through KspGetField at position iFieldPos, and Val turns an
            ' empty or non-numeric field into 0. The loop stops after slot C_ATTACHCNT - 1, so
            ' exactly C_ATTACHCNT slots are written whatever the list length.
            sField = KSPBAS1.KspGetField(iFieldPos, Str)
            G_TemperatureAttachmentDEFAULT(iSlotNo - 1) = Val(sField)
            iSlotNo = iSlotNo + 1
        Loop Until iSlotNo > C_ATTACHCNT

        'テンポラのINIファイル第１行
        Str = ""
        For i = 1 To C_ATTACHCNT
            If i = 1 Then
                Str = G_TemperatureAttachMOJIDEFAULT(i - 1).ToString
            Else
                Str = Str & "," & G_TemperatureAttachMOJIDEFAULT(i - 1).ToString
            End If
        Next
        'テンポラのINIファイル第１行
        Str = DoGetIniString(strSection, "ATTACHMENTMOJIDEFAULT", Str, G_SystemIniPath)
        iFieldPos = 1
        iSlotNo = 1
        Do
            sField = KSPBAS1.KspGetField(iFieldPos, Str)
            G_TemperatureAttachMOJIDEFAULT(iSlotNo - 1) = Val(sField)
            iSlotNo = iSlotNo + 1
        Loop Until iSlotNo > C_ATTACHCNT

        '*******************
        Call DoSetAttathmentInfToDEFAULT()
        '*******************

        'テンポラのINIファイル第１行
        Str = ""
        ' Built after the copy from the DEFAULT arrays, so this fallback repeats the default
        ' codes.
        For i = 1 To C_ATTACHCNT
            If i = 1 Then
                Str = G_TemperatureAttachment(i - 1).ToString
            Else
                Str = Str & "," & G_TemperatureAttachment(i - 1).ToString
            End If
        Next
        'テンポラのINIファイル第１行
        Str = DoGetIniString(strSection, "ATTACHMENTTEMP", Str, G_SystemIniPath)
        iFieldPos = 1
        iSlotNo = 1
        Do
            sField = KSPBAS1.KspGetField(iFieldPos, Str)
            G_TemperatureAttachment(iSlotNo - 1) = Val(sField)
            iSlotNo = iSlotNo + 1
        Loop Until iSlotNo > C_ATTACHCNT

        'テンポラのINIファイル第１行
        Str = ""
        For i = 1 To C_ATTACHCNT
            If i = 1 Then
                Str = G_TemperatureAttachMOJI(i - 1).ToString
            Else
                Str = Str & "," & G_TemperatureAttachMOJI(i - 1).ToString
            End If
        Next
        'テンポラのINIファイル第１行
        Str = DoGetIniString(strSection, "ATTACHMENTMOJI", Str, G_SystemIniPath)
        iFieldPos = 1
        iSlotNo = 1
        Do
            sField = KSPBAS1.KspGetField(iFieldPos, Str)
            G_TemperatureAttachMOJI(iSlotNo - 1) = Val(sField)
            iSlotNo = iSlotNo + 1
        Loop Until iSlotNo > C_ATTACHCNT

    End Sub
    ''' <summary>
    ''' Copies both default lists over the working attachment arrays. DoGetINIGraphAction calls it
    ''' during loading, and it can be called again later to reset the working codes.
    ''' </summary>
    Public Sub DoSetAttathmentInfToDEFAULT()
        '*************************************************************************************
        Call DoSetAttathmentInfToDEFAULT_BASE()
        Call DoSetAttathmentInfToDEFAULT_MOJI()
        '*************************************************************************************
    End Sub
    ''' <summary>
    ''' Copies slots 0 to C_ATTACHCNT - 1 of the default codes into the working codes.
    ''' </summary>
    Public Sub DoSetAttathmentInfToDEFAULT_BASE()
        For i = 1 To C_ATTACHCNT
            G_TemperatureAttachment(i - 1) = G_TemperatureAttachmentDEFAULT(i - 1)
        Next i

    End Sub
    Public Sub DoSetAttathmentInfToDEFAULT_MOJI()
        For i = 1 To C_ATTACHCNT
            G_TemperatureAttachMOJI(i - 1) = G_TemperatureAttachMOJIDEFAULT(i - 1)
        Next i

    End Sub
    ''' <summary>
    ''' Saves the two colour flags and, through DoSaveINIAtachment, the working attachment lists.
    ''' The DEFAULT lists and the text-position flag are not written.
    ''' </summary>
    Public Sub DoSaveINIGraphAction()

        Dim strSection As String
        Dim strIniPath As String

        strIniPath = G_SystemIniPath

        'バーカラー
        strSection = "GRAPHACTION"
        'InI:BOXCOLOR0 1
        DoSetIniString(strSection, "GRAPHBOXCOLORFLAG", G_GraphBoxColFlag.ToString, G_SystemIniPath)
        'InI:BARCOLOR0 1
        DoSetIniString(strSection, "GRAPHBARCOLORFLAG", G_GraphBarColFlag.ToString, G_SystemIniPath)

        '************************
        Call DoSaveINIAtachment()
        '************************

    End Sub

    ''' <summary>
    ''' Writes the working codes as comma-separated text in the form DoGetINIGraphAction parses;
    ''' slots 2,1,1,1,1,1,1,1 become "2,1,1,1,1,1,1,1".
    ''' </summary>
    Public Sub DoSaveINIAtachment()

        Dim strSection As String
        Dim strIniPath As String
        Dim Str As String

        strIniPath = G_SystemIniPath

        'テンポラのINIファイル第１行
        strSection = "GRAPHACTION"
        'テンポラのINIファイル第１行
        Str = ""
        For i = 1 To C_ATTACHCNT
            If i = 1 Then
                Str = G_TemperatureAttachment(i - 1).ToString
            Else
                Str = Str & "," & G_TemperatureAttachment(i - 1).ToString
            End If
        Next
        'テンポラのINIファイル第１行
        DoSetIniString(strSection, "ATTACHMENTTEMP", Str, G_SystemIniPath)

        'テンポラのINIファイル第１行
        Str = ""
        For i = 1 To C_ATTACHCNT
            If i = 1 Then
                Str = G_TemperatureAttachMOJI(i - 1).ToString
            Else
                Str = Str & "," & G_TemperatureAttachMOJI(i - 1).ToString
            End If
        Next
        'テンポラのINIファイル第１行
        DoSetIniString(strSection, "ATTACHMENTMOJI", Str, G_SystemIniPath)

    End Sub

    ''' <summary>
    ''' Saves the maintenance-screen settings to System.ini. Of the UDP section it writes only
    ''' SENDUSE and SENDIP1, leaving the other UDP keys to DoSetINIFile_UDP.
    ''' </summary>
    Public Sub DoMaintenance_SaveINI()
        Dim strSection As String
        Dim strIniPath As String
        strIniPath = G_SystemIniPath
        strSection = "SYSTEM"
        DoSetIniString(strSection, "SCREENTYPE", G_ScreenType.ToString, strIniPath)
        DoSetIniString(strSection, "SCREENSHOTFLAG", G_ScreenShotFlag.ToString, strIniPath)
        DoSetIniString(strSection, "GRAPHVALDISP", G_GraphValDisp.ToString, strIniPath)  'グラフで値を表示するかどうか　0:表示しない  1:表示する
        DoSetIniString(strSection, "KWH_USE_DIFF", G_KWH_UseDiffFlag.ToString, strIniPath)
        DoSetIniString(strSection, "MONITORMODE", G_MonitorMode.ToString, strIniPath)

        'SIMULATION HOKANHI_KIBOU 2
        strSection = "SIMULATION"
        DoSetIniString(strSection, "SIMULATION", G_EcoKeeperSimMode.ToString, strIniPath)

        strSection = "PARAMETER"
        DoSetIniString(strSection, "PARA1", G_Para4.ToString, strIniPath)

        'DEUBG
        strSection = "DEBUG"
        DoSetIniString(strSection, "DEBUG0", G_Debug0.ToString, G_SystemIniPath)
        DoSetIniString(strSection, "DEBUG1", G_Debug1.ToString, G_SystemIniPath)
        DoSetIniString(strSection, "DEBUGLOG", G_DebugLog1.ToString, G_SystemIniPath)
        DoSetIniString(strSection, "DEBUGLOG2", G_DebugLog2.ToString, G_SystemIniPath)

        strSection = "UDP"
        DoSetIniString(strSection, "SENDUSE", G_UDPSendUse.ToString, strIniPath)  'UDP使用する
        DoSetIniString(strSection, "SENDIP1", KSPAsyncUDP.KSD_UDPSendIP1, strIniPath)  'UDP 送信先IP

    End Sub
    ''' <summary>
    ''' Narrower save covering only the screen type, the screenshot flag and the second debug log
    ''' level.
    ''' </summary>
    Public Sub DoMaintenance_SaveINI2()
        Dim strSection As String
        Dim strIniPath As String
        strIniPath = G_SystemIniPath
        strSection = "SYSTEM"
        DoSetIniString(strSection, "SCREENTYPE", G_ScreenType.ToString, strIniPath)
        DoSetIniString(strSection, "SCREENSHOTFLAG", G_ScreenShotFlag.ToString, strIniPath)

        'DEUBG
        strSection = "DEBUG"
        DoSetIniString(strSection, "DEBUGLOG2", G_DebugLog2.ToString, G_SystemIniPath)

    End Sub
    ''' <summary>
    ''' Saves the temperature scale and the default switching mode, the two SYSTEM keys no other
    ''' save routine writes.
    ''' </summary>
    Public Sub DoMaintenance_SaveINI3()
        Dim strSection As String
        Dim strIniPath As String
        strIniPath = G_SystemIniPath
        strSection = "SYSTEM"
        DoSetIniString(strSection, "TEMPSCALEFLAG", G_TemperatureScaleFlag.ToString, strIniPath)
        DoSetIniString(strSection, "DEFKIRIKAEMODE", G_DefKIRIKAEMode.ToString, strIniPath)
    End Sub

    ''' <summary>
    ''' Writes the end and reboot times and clears both last-executed dates in memory and in the
    ''' file, so newly saved times start with no date recorded as done.
    ''' </summary>
    Public Sub DoMaintenance_SaveINI_END_AND_REBOOT1()
        Dim strSection As String
        Dim strIniPath As String
        strIniPath = G_MyPath & "\" & GC_EndAndRebootINI
        strSection = "AUTOEND&REBOOT"
        DoSetIniString(strSection, "AUTOENDHOUR", G_AutoEndHour.ToString, strIniPath)  '終了時分
        DoSetIniString(strSection, "AUTOENDMINU", G_AutoEndMinu.ToString, strIniPath)  '終了時分

        DoSetIniString(strSection, "AUTOREBOOTHOUR", G_AutoRebootHour.ToString, strIniPath)  '再起動時分
        DoSetIniString(strSection, "AUTOREBOOTMINU", G_AutoRebootMinu.ToString, strIniPath)  '再起動時分

        G_AutoEndLastExeDate = "" '終了実施済みクリア
        G_AutoRebootLastExeDate = "" '再起動実施済みクリア
        DoSetIniString(strSection, "AUTOENDEXECDATE", G_AutoEndLastExeDate, strIniPath)  '終了実施済み
        DoSetIniString(strSection, "AUTOREBOOTEXECDATE", G_AutoRebootLastExeDate, strIniPath)  '再起動実施済み
    End Sub
    ''' <summary>
    ''' Records only the end date, leaving the times and the reboot date untouched.
    ''' </summary>
    Public Sub DoMaintenance_SaveINI_END_AND_REBOOT2()
        Dim strSection As String
        Dim strIniPath As String
        strIniPath = G_MyPath & "\" & GC_EndAndRebootINI
        strSection = "AUTOEND&REBOOT"
        DoSetIniString(strSection, "AUTOENDEXECDATE", G_AutoEndLastExeDate, strIniPath)  '終了実施済み
    End Sub
    ''' <summary>
    ''' Records only the reboot date, leaving the times and the end date untouched.
    ''' </summary>
    Public Sub DoMaintenance_SaveINI_END_AND_REBOOT3()
        Dim strSection As String
        Dim strIniPath As String
        strIniPath = G_MyPath & "\" & GC_EndAndRebootINI
        strSection = "AUTOEND&REBOOT"
        DoSetIniString(strSection, "AUTOREBOOTEXECDATE", G_AutoRebootLastExeDate, strIniPath)  '再起動実施済み
    End Sub

    ''' <summary>
    ''' Maps INI keys PARA1 to PARA4 onto G_EcoKeeperParameter slots 1, 2, 11 and 12 (the
    ''' header-length constant). The current strings are the fallbacks, and the values are kept as
    ''' text.
    ''' </summary>
    Public Sub DoGetINIFile_ECOKEEPERSETVALUE()
        Dim strSection As String
        Dim strIniPath As String
        '***全般
        strIniPath = My.Application.Info.DirectoryPath & "\" & GC_EcoKeeperSetValName
        strSection = "PARAMETER"
        ModEcoKeeperParameter.G_EcoKeeperParameter(1) = DoGetIniString(strSection, "PARA1", ModEcoKeeperParameter.G_EcoKeeperParameter(1), strIniPath)
        ModEcoKeeperParameter.G_EcoKeeperParameter(2) = DoGetIniString(strSection, "PARA2", ModEcoKeeperParameter.G_EcoKeeperParameter(2), strIniPath)
        ModEcoKeeperParameter.G_EcoKeeperParameter(11) = DoGetIniString(strSection, "PARA3", ModEcoKeeperParameter.G_EcoKeeperParameter(11), strIniPath)

        ModEcoKeeperParameter.G_EcoKeeperParameter(GC_ECOKEEPER_POWERMETER_HEADER_Length) = DoGetIniString(strSection, "PARA4", ModEcoKeeperParameter.G_EcoKeeperParameter(GC_ECOKEEPER_POWERMETER_HEADER_Length), strIniPath)
    End Sub

    ''' <summary>
    ''' Writes the same four slots under the same keys that DoGetINIFile_ECOKEEPERSETVALUE reads.
    ''' </summary>
    Public Sub DoSetINIFile_ECOKEEPERSETVALUE()
        Dim strSection As String
        Dim strIniPath As String
        '***全般
        strIniPath = My.Application.Info.DirectoryPath & "\" & GC_EcoKeeperSetValName
        strSection = "PARAMETER"
        DoSetIniString(strSection, "PARA1", ModEcoKeeperParameter.G_EcoKeeperParameter(1), strIniPath)
        DoSetIniString(strSection, "PARA2", ModEcoKeeperParameter.G_EcoKeeperParameter(2), strIniPath)
        DoSetIniString(strSection, "PARA3", ModEcoKeeperParameter.G_EcoKeeperParameter(11), strIniPath)
        DoSetIniString(strSection, "PARA4", ModEcoKeeperParameter.G_EcoKeeperParameter(GC_ECOKEEPER_POWERMETER_HEADER_Length), strIniPath)
    End Sub

    Public Sub DoSaveINIFile_OnlineMode()
        Dim strSection As String
        Dim strIniPath As String
        strIniPath = G_SystemIniPath
        strSection = "ONLINE"
        If G_AutoOnlineMode <> 0 Then G_AutoOnlineMode = 1
        DoSetIniString(strSection, "MODE", G_AutoOnlineMode.ToString, G_SystemIniPath)

    End Sub

    ''' <summary>
    ''' Queues the string first, then broadcasts the same string over UDP when G_UDPSendUse is
    ''' non-zero.
    ''' </summary>
    Public Sub EcoKeeperPrj_PutData(ByVal strData As String)
        Call DoSetQueueNAMADATA_CheckMax(strData)
        If G_UDPSendUse <> 0 Then
            DoUDPSendCmdBroadcast(strData)      'SEND
        End If
    End Sub

    ''' <summary>
    ''' Adds two numeric strings via Val, so text that does not start with a number counts as 0.
    ''' ("12.5", "3") gives 15.5 and ("7kW", "") gives 7.
    ''' </summary>
    Public Function DoApendStrData(ByVal aData As String, ByVal bData As String) As Double
        Dim B As Double
        Dim A As Double
        A = Val(aData)
        B = Val(bData)
        Return A + B
    End Function
    ''' <summary>
    ''' Returns the larger of the two Val results, or B when they are equal, which is the same
    ''' value. ("abc", "-2") gives 0, because "abc" parses as 0.
    ''' </summary>
    Public Function DoMaxStrData(ByVal aData As String, ByVal bData As String) As Double
        Dim B As Double
        Dim A As Double
        A = Val(aData)
        B = Val(bData)
        If A > B Then
            Return A
        Else
            Return B
        End If
    End Function

    ''' <summary>
    ''' Rewrites only strings that start with "$": each character below &amp;H20 becomes "&lt;" +
    ''' hex + "&gt;", so a carriage return becomes "&lt;D&gt;", and other characters are kept. Any
    ''' other string, including the empty one, is returned unchanged.
    ''' </summary>
    Public Function DoRetComData2Disp(ByVal sMsg1 As String) As String
        Dim J As Integer
        Dim [cByte] As Byte
        Dim cTmp As String = ""
        If Mid(sMsg1, 1, 1) = "$" Then
            For J = 1 To sMsg1.Length ' カウンタを整数として使った繰り返し
                [cByte] = Asc(Mid(sMsg1, J, 1))
                If [cByte] < &H20 Then
                    cTmp = cTmp & "<" & Hex([cByte]) & ">"
                Else
                    cTmp = cTmp & Mid(sMsg1, J, 1)
                End If
            Next
            Return (cTmp)
        Else
            Return (sMsg1)
        End If
    End Function

    ''' <summary>
    ''' Maximises the form and centres the panel in the working area, shifted down by half the title
    ''' height and up by half the bottom height. For example, with a 1920 × 1040 working area, an
    ''' 1000 × 800 panel, title 40 and bottom 20: Top = 120 + 20 − 10 = 130 and Left = 460.
    ''' </summary>
    Public Sub DoAdjustForm(ByRef Fm As Form, ByRef Pn As Panel, ByVal intTitleHeight As Integer, ByVal intBottomHeight As Integer)
        Dim intWidth As Integer
        Dim intHeight As Integer
        intWidth = SystemInformation.WorkingArea.Width
        intHeight = SystemInformation.WorkingArea.Height
        Fm.WindowState = FormWindowState.Maximized
        Pn.Top = CInt((intHeight - Pn.Height) / 2) + intTitleHeight \ 2 - intBottomHeight \ 2
        Pn.Left = CInt((intWidth - Pn.Width) / 2)
    End Sub
    '20111203
    Public Sub DoCenterForm(ByRef Fm As Form)
        ' Centres the form using the working area's width and height measured from (0, 0); the
        ' area's own offset is not added. CInt rounds halves to even, so an odd difference of 101
        ' gives 50.
        Dim intWidth As Integer
        Dim intHeight As Integer
        intWidth = SystemInformation.WorkingArea.Width
        intHeight = SystemInformation.WorkingArea.Height
        Fm.Top = CInt((intHeight - Fm.Height) / 2)
        Fm.Left = CInt((intWidth - Fm.Width) / 2)
    End Sub

    ''' <summary>
    ''' Shows an open dialog restricted to existing files and returns the chosen full path, or an
    ''' empty string on cancel. FilterIndex 2 selects the second description|pattern pair of the
    ''' filter.
    ''' </summary>
    Public Function DoShowOpenDialog(ByVal sDefaultDir As String, ByVal sDefaultFileName As String, ByVal SExtName As String, ByVal sDefaultFilter As String) As String
        Dim sTmp As String = ""
        Dim sPath As String
        sPath = KSPGetCurrentDir()
        Dim ofd As New System.Windows.Forms.OpenFileDialog
        ofd.FileName = sDefaultFileName & SExtName
        ofd.InitialDirectory = sDefaultDir
        ofd.Filter = sDefaultFilter
        ofd.FilterIndex = 2
        ofd.Title = "開くファイルを選択してください"
        ofd.RestoreDirectory = True
        ofd.CheckFileExists = True
        ofd.CheckPathExists = True
        ' The saved current directory is put back before the dialog is shown, and RestoreDirectory
        ' makes the dialog restore it again when it closes.
        KSpSetCurrentDir(sPath)

        If ofd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            sTmp = ofd.FileName
        Else
            sTmp = ""
        End If
        Return sTmp
    End Function

    ''' <summary>
    ''' Save counterpart of DoShowOpenDialog. It prompts before overwriting and restores the current
    ''' directory after the dialog closes.
    ''' </summary>
    Public Function DoShowSaveDialog(ByVal sDefaultDir As String, ByVal sDefaultFileName As String, ByVal SExtName As String, ByVal sDefaultFilter As String) As String
        Dim sTmp As String = ""
        Dim Path As String
        Path = KSPGetCurrentDir()
        Dim sfd As New SaveFileDialog()

        sfd.FileName = sDefaultFileName & SExtName
        sfd.InitialDirectory = sDefaultDir
        sfd.Filter = sDefaultFilter
        sfd.FilterIndex = 2
        sfd.Title = "保存先のファイルを選択してください"
        sfd.RestoreDirectory = True
        sfd.OverwritePrompt = True
        sfd.CheckPathExists = True

        If sfd.ShowDialog() = DialogResult.OK Then
            sTmp = sfd.FileName          '選択したファイル名（フルパス）
        Else
            sTmp = ""
        End If
        KSpSetCurrentDir(Path)
        Return sTmp
    End Function

    Const C_ATTACHCNT As Integer = 8
    Const C_FILEEXT As String = ".CSV"
    ''' <summary>
    ''' Two description|pattern pairs, both matching *.CSV.
    ''' </summary>
    Const C_FILTER As String = "CSV|*.CSV|CSVファイル(*.CSV)|*.CSV"

    ''' <summary>
    ''' Asks for a CSV file through KSPCommonDialog and returns its path. It returns an empty string
    ''' when the dialog gives nothing back or the existence check fails, and in the latter case a
    ''' message box names the path.
    ''' </summary>
    Public Function DoOpenDialogFile() As String

        Dim strTmp As String = ""
        Dim strRetPath As String
        Dim strCurPath As String
        Dim strMsg As String
        Dim strDefDir As String
        Dim strDefFileName As String
        Dim strDefExt As String
        Dim strDefFilter As String
        Dim intCheck As Integer

        strCurPath = System.IO.Directory.GetCurrentDirectory()


        strDefDir = KSPBAS1.KSPMyAppDir()
        strDefFileName = ""
        strDefExt = C_FILEEXT
        strDefFilter = C_FILTER

        strRetPath = KSPCommonDialog.KSPShowOpenDialog(strDefDir, strDefFileName, strDefExt, strDefFilter)
        ' Puts back the working directory saved before the dialog opened.
        System.Environment.CurrentDirectory = strCurPath

        If strRetPath.Length < 1 Then
            Return strTmp
        End If

        ' A result of 0 from KSPFileIsExist is taken to mean the file exists; any other result is
        ' reported as missing.
        intCheck = KSPBAS1.KSPFileIsExist(strRetPath)
        If intCheck <> 0 Then
            strMsg = "ファイルがありません。(" & strRetPath & ")"
            MsgBox(strMsg, vbCritical, "CSVファイルを選択")
            Return strTmp
        End If

        Return strRetPath

    End Function

    '***** 送信先アドレスを保存 OnScreenから 2016.3.19    
    Public Sub DoSaveMailSendToInf()

        ' Writes G_SendTo(1..8) to SENDTO/ADDRESS01..ADDRESS08 in System.ini.
        Dim strSection As String
        Dim strIniPath As String
        strIniPath = G_SystemIniPath
        strSection = "SENDTO"

        For i = 1 To GC_SENDTO_MAX
            KSPDoSetIniString(strSection, "ADDRESS" & i.ToString("00"), G_SendTo(i), strIniPath)
        Next

    End Sub

    ''' <summary>
    ''' Formats one item of serial traffic for the debug log and the COM window. Empty input returns
    ''' at once.
    ''' </summary>
    Public Sub DoDispSendRecvText(ByVal sMsg1 As String)
        Dim J As Integer
        Dim [cByte] As Byte
        Dim cTmp As String
        Dim I As Integer = 0
        Dim iLen As Integer
        iLen = sMsg1.Length
        If iLen < 1 Then Exit Sub
        '****  ユニコード文字列の場合はそのまま表示
        For J = 1 To iLen
            ' Any character whose Asc code is above &H7A ("z") or negative marks the text as
            ' non-ASCII, and the text is then shown unchanged. This test also catches "{", "|",
            ' "}" and "~".
            If Asc(Mid(sMsg1, J, 1)) > &H7A Or Asc(Mid(sMsg1, J, 1)) < 0 Then
                I = 1
                Exit For
            End If
        Next
        If I = 0 Then
            ' The first scan leaves only codes from 0 to &H7A here, so each fits the Byte. Text
            ' starting with "$" gets its control characters shown as hex in angle brackets, as in
            ' DoRetComData2Disp: "$01" followed by a carriage return becomes "$01<D>".
            If Mid(sMsg1, 1, 1) = "$" Then
                cTmp = ""
                For J = 1 To sMsg1.Length
                    [cByte] = Asc(Mid(sMsg1, J, 1))
                    If [cByte] < &H20 Then
                        cTmp = cTmp & "<" & Hex([cByte]) & ">"
                    Else
                        cTmp = cTmp & Mid(sMsg1, J, 1)
                    End If
                Next
            Else
                cTmp = sMsg1
            End If
        Else
            cTmp = sMsg1
        End If
        ' Logging and display are independent: the log needs G_DebugLog1 > 0, and the window needs
        ' G_FRMCOM to be non-zero.
        If G_DebugLog1 > 0 Then
            Logging.KSPWrite_Logging(Logging.G_MyLOGLevelNow, 3, cTmp)
        End If
        If G_FRMCOM <> 0 Then
            frmCOM.DoDispText(cTmp)
        End If
    End Sub

    ''' <summary>
    ''' Renders the first intByteLen bytes of the buffer after the header, so intByteLen must not
    ''' exceed the buffer length.
    ''' </summary>
    Public Sub DoDispSendRecvBYTEDATA(ByVal sHEADER As String, ByVal bytReceiveBuffer() As Byte, ByVal intByteLen As Integer)
        Dim J As Integer
        Dim [cByte] As Byte
        Dim cTmp As String
        ' This early return also skips logging, so with the COM window off nothing is logged even
        ' when G_DebugLog1 is set.
        If G_FRMCOM = 0 Then Exit Sub
        cTmp = ""
        cTmp = sHEADER
        For J = 0 To intByteLen - 1
            [cByte] = bytReceiveBuffer(J)
            ' Bytes outside &H20–&H7A become "<" + uppercase hex without padding, so 13 gives
            ' "<D>" and &H7B gives "<7B>". All other bytes are shown as characters.
            If [cByte] < &H20 Or [cByte] > &H7A Then
                cTmp = cTmp & "<" & [cByte].ToString("X") & ">"
            Else
                cTmp = cTmp & Chr([cByte])
            End If
        Next
        If G_DebugLog1 > 0 Then
            Logging.KSPWrite_Logging(Logging.G_MyLOGLevelNow, 3, cTmp)
        End If
        frmCOM.DoDispText(cTmp)
    End Sub

    '数値用チェック　0-9
    Public Function fncCheckChrInt(ByVal c As Char) As Char
        ' The character filters return the character to accept it or Chr(0) to reject it. This one
        ' admits digits, Backspace, and ChrW(3) and ChrW(22), which are the Ctrl+C and Ctrl+V
        ' codes.
        Select Case c

            Case "0"c To "9"c
                Return c

            Case ControlChars.Back
                'バックスペース
                Return c

            Case ChrW(3), ChrW(22)
                'コピー・貼り付け
                Return c

            Case Else
                '明確に入力させないもの

                Return Chr(&H0)

        End Select
    End Function
    '数値用チェック　ツールチップに記載の番号のみ
    Public Function fncCheckChrToolTipText(ByVal c As Char, pstrToolTipText As String) As Char
        ' A digit passes only if some space-separated word of the tooltip starts with it.
        ' Full-width spaces count as separators, and empty words from double spaces are skipped.
        ' The tooltip "1:ON 2:OFF" admits 1 and 2 but rejects 3, and a blank tooltip rejects every
        ' digit.
        Select Case c

            Case "0"c To "9"c
                Dim chrAry() As String

                chrAry = pstrToolTipText.Replace("　", " ").Split(" "c)
                For i = 0 To chrAry.Length - 1
                    If chrAry(i).Length > 0 Then
                        If chrAry(i).Substring(0, 1) = c.ToString Then
                            Return c
                        End If
                    End If
                Next

                Return Chr(&H0)
            Case ControlChars.Back
                'バックスペース
                Return c

            Case ChrW(3), ChrW(22)
                'コピー・貼り付け
                Return c

            Case Else
                '明確に入力させないもの

                Return Chr(&H0)

        End Select
    End Function

    '数値用チェック　0-9 と小数点
    Public Function fncCheckChrSng(ByVal c As Char) As Char
        ' Digits and "." are checked one character at a time, so a second dot is not refused here.
        Select Case c

            Case "0"c To "9"c
                Return c

            Case "."c To "."c
                Return c

            Case ControlChars.Back
                'バックスペース
                Return c

            Case ChrW(3), ChrW(22)
                'コピー・貼り付け
                Return c

            Case Else
                '明確に入力させないもの

                Return Chr(&H0)

        End Select
    End Function


    '日付用チェック　0-9 と /
    Public Function fncCheckChrDay(ByVal c As Char) As Char
        ' Digits and "/" pass. Neither the order nor the number of slashes is checked.
        Select Case c

            Case "0"c To "9"c
                Return c

            Case "/"c To "/"c
                Return c

            Case ControlChars.Back
                'バックスペース
                Return c

            Case ChrW(3), ChrW(22)
                'コピー・貼り付け
                Return c

            Case Else
                '明確に入力させないもの

                Return Chr(&H0)

        End Select
    End Function


    '半角文字のチェック　禁止文字：” & ‘ < > ?
    Public Function fncCheckChrHankaku(ByVal c As Char) As Char
        ' Case order matters: the six forbidden marks are matched before the " " to "~" range, so
        ' they are rejected even though they lie inside it. Half-width katakana &HFF66–&HFF9F and
        ' the marks &HFF61–&HFF63 also pass, while full-width characters fall through to Case Else
        ' and are rejected.
        Select Case c
            Case "0"c To "9"c
                Return c
            Case """"c, "&"c, "'"c, "<"c, ">"c, "?"c
                Return Chr(&H0)
            Case " "c To "~"c
                '半角 空白から~まで
                Return c
            Case ChrW(&HFF66) To ChrW(&HFF9F)
                '半角カナ を許可
                Return c
            Case ChrW(&HFF61), ChrW(&HFF62)      '句点・カギカッコ
                Return c
            Case ChrW(&HFF63)      'カギカッコ
                Return c

            Case ControlChars.Back
                'バックスペース
                Return c

            Case ChrW(3), ChrW(22)
                'コピー・貼り付け

                Return c

            Case Else
                '明確に入力させないもの

                Return Chr(&H0)

        End Select
    End Function

    '全角文字のチェック  禁止文字
    Public Function fncCheckChrZenkaku(ByVal c As Char) As Char

        ' The reverse of the half-width filter: everything passes except the six forbidden marks
        ' and carriage return.
        Select Case c
            Case """"c, "&"c, "'"c, "<"c, ">"c, "?"c
                Return Chr(&H0)
            Case ControlChars.Back
                'バックスペース
                Return c
            Case ControlChars.Cr
                Return Chr(&H0)
            Case Else
                Return c
        End Select
    End Function

    ''' <summary>
    ''' Processes pending window messages so the interface can repaint and respond during long work
    ''' on the UI thread.
    ''' </summary>
    Public Sub DoAppDoEvents()
        My.Application.DoEvents()
    End Sub

End Module
