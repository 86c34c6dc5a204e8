' Writes timestamped text lines to rotating log files that are described by an INI file in the
' executable's folder. KSPLoggingInit, or the variant that sets a name prefix first, clears the
' AdmLogs table, creates the INI from the built-in defaults if it is missing, and loads each log's
' name, byte limit and generation count. Writers build the path prefix_FileName-generation.log,
' append one line and then call KSPLogManagement. KSPLogManagement moves to the next generation
' when the file grows past its limit and records that generation back in the INI. Initialization
' must come before writing, because while a slot's FileName is empty KSPWrite_Logging returns
' without writing.
Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Text


Module Logging
    'ログファイル数（RASコントローラ）：System/EventLogファイル含む
    Public Const GC_LogFiles_MAX As Integer = 40
    Private Const LoggingIniName_def As String = "Logging.ini"


#Region "Log File Property"
    ''' <summary>
    ''' Holds one row per configured log. IDName is also the INI section name, Filesize is the limit
    ''' in bytes, FileGeneration is the number of rotating files, and NowGeneration is the
    ''' generation in use.
    ''' </summary>
    Private Structure T_AdmLogs
        Dim IDName As String
        Dim FileName As String
        Dim Filesize As Integer
        Dim FileGeneration As Integer
        Dim NowGeneration As Integer
    End Structure
    ''' <summary>
    ''' The values follow the Log1..Log5 order of the default INI, so they can be passed as the
    ''' Index of KSPWrite_Logging as long as that order is kept.
    ''' </summary>
    Public Enum GT_wLog
        Mainlog = 1
        ErrLog = 2
        ComLog = 3
        EventLog = 4
        DebugLog = 5
    End Enum
    ''' <summary>
    ''' These are the table slots used by KSPWrite_Master_Log and KSPWrite_Err_Log; with the default
    ''' INI, slot 1 is MainLog and slot 2 is ErrLog.
    ''' </summary>
    Private Const C_MasterLogID As Integer = 1
    Private Const C_FatalLogID As Integer = 2
#End Region

    'ログレベル
    Public G_MyLOGLEVELLimit As Integer = 5
    ''' <summary>
    ''' KSPLogging writes at this level. A message is kept only while its level is at or below
    ''' G_MyLOGLEVELLimit, so with the limit at 5, setting this to 6 makes KSPLogging write nothing.
    ''' </summary>
    Public G_MyLOGLevelNow As Integer = 5
    Public G_MyLOGLevelAlways As Integer = 0
    'ログINI(Logging)
    Private Loc_LoggingININame As String = ""
    'ログカウンタ
    Private Loc_LogCounter As Integer = 1
    'ログ情報(構造変数）
    Private AdmLogs(GC_LogFiles_MAX) As T_AdmLogs
    ''' <summary>
    ''' This is the prefix of every log file name. It stays empty when KSPLoggingInit is called
    ''' directly, which gives names such as _MainLog-1.log.
    ''' </summary>
    Private Loc_MyName As String = ""
    'ログINIの規定値
    Private sLogIni() As String = {"[LogFilesInfo]", "LogFiles = 5", "", _
                                   "[LogIDName]", "Log1 = MainLog", "Log2 = ErrLog", "Log3 = CommLog", "Log4 = EventLog", "Log5 = DebugLog", "", _
                                   "[MainLog]", "FileName = MainLog", "LogUnit = M", "LogSize = 1", "LogGeneration =5", "NowGeneration =1", "", _
                                   "[DebugLog]", "FileName = DebugLog", "LogUnit = M", "LogSize = 1", "LogGeneration = 5", "NowGeneration =1", "", _
                                   "[ErrLog]", "FileName = ErrLog", "LogUnit = M", "LogSize = 1", "LogGeneration = 5", "NowGeneration =1", "", _
                                   "[CommLog]", "FileName = CommLog", "LogUnit = M", "LogSize = 1", "LogGeneration = 5", "NowGeneration =1", "", _
                                   "[EventLog]", "FileName = EventLog", "LogUnit = M", "LogSize = 1", "LogGeneration = 5", "NowGeneration =1"}

#Region "Structure"
    ''' <summary>
    ''' Has the same field order as the Win32 SYSTEMTIME structure, but here it is filled in managed
    ''' code by GetSystemTime below.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Private Structure T_SystemTime
        Dim wYear As Short
        Dim wMonth As Short
        Dim wDayOfWeek As Short
        Dim wDay As Short
        Dim wHour As Short
        Dim wMinute As Short
        Dim wSecond As Short
        Dim wMilliseconds As Short
    End Structure

    Private SystemTime As T_SystemTime
#End Region

#Region "API Definition"
    ' function of API DEFINE
    Private Sub GetSystemTime(ByRef lpSystemTime As T_SystemTime)
        ' Filled from UTC, while log lines take their date and time of day from local time; only
        ' the milliseconds are taken from this structure.
        Dim t As Date = Date.UtcNow
        lpSystemTime.wYear = CShort(t.Year) : lpSystemTime.wMonth = CShort(t.Month) : lpSystemTime.wDayOfWeek = CShort(t.DayOfWeek)
        lpSystemTime.wDay = CShort(t.Day) : lpSystemTime.wHour = CShort(t.Hour) : lpSystemTime.wMinute = CShort(t.Minute)
        lpSystemTime.wSecond = CShort(t.Second) : lpSystemTime.wMilliseconds = CShort(t.Millisecond)
    End Sub
#End Region


#Region "LOGGING一般処理"
    ' ******************************************************************************
    '概要:INI情報より動作ログを行うための情報を読み込む
    '   関数名:KSPLoggingInit
    '  機能詳細:ログファイルの初期処理を行う
    '       Logging 初期化
    ' 　　呼出;LoggingInit()
    ' ******************************************************************************
    Public Sub KSPLoggingInit()
        '全ファイル情報を初期化する
        KSPLoggingInfoInicial()
        'ログINIより、データを読み込み
        KSPReadLoggingIni()
    End Sub

    ''' <summary>
    ''' Must run before any write because it sets both the file-name prefix and the INI name; for
    ''' example, App gives App_Logging.ini and App_MainLog-1.log.
    ''' </summary>
    Public Sub KSPLoggingInit_WithMainName(ByVal strMainName As String)
        Loc_MyName = strMainName
        Loc_LoggingININame = strMainName & "_Logging.ini"
        KSPLoggingInit()
    End Sub

    Public Sub KSPLogging(ByVal MsgString As String)
        KSPWrite_Logging(G_MyLOGLevelNow, C_MasterLogID, MsgString)
    End Sub

    ' ******************************************************************************
    '   関数名:DoPrepareLoggingIni
    '  機能詳細:指定されたパスファイル名(フルパス）にLoggingファイルの規定値を書き込む
    ' 　　呼出:DoPrepareLoggingIni()
    '　　引数(左->右　I:入力 O:出力)
    '　　　　　　　　名称　　　　　I/O 内容
    '       String sLogIniFullPath　I　Logging ini のフルパス
    '　戻り値:なし
    ' ******************************************************************************
    Private Sub DoPrepareLoggingIni(ByVal sLogIniFullPath As String)
        Dim intReturn As Integer
        Dim defFileOverWrite As Boolean

        'まず、ファイルがあるか無いかチェックする
        intReturn = KSPBAS1.KSPFileIsExist(sLogIniFullPath)

        '既に　ini　が存在していたらそのまま戻る
        If intReturn = 0 Then Exit Sub

        'ファイルが無ければ、規定値にしてファイル保存または作成
        defFileOverWrite = False

        ' The False argument means create or overwrite rather than append. This is reached only
        ' when the file is missing, and the default lines are written in Shift_JIS.
        Dim writer As New System.IO.StreamWriter(sLogIniFullPath, defFileOverWrite, System.Text.Encoding.GetEncoding("shift_jis"))
        Dim sName As String

        For Each sName In sLogIni
            writer.WriteLine(sName)
        Next

        writer.Close()
    End Sub

    ' ******************************************************************************
    '   関数名:KSPLoggingInfoInicial  ※管理領域のみ初期化
    '  機能詳細:Logging ファイルコントロールテーブルの初期化
    ' 　　呼出:KSPLoggingInfoInicial()
    '　　引数(左->右　I:入力 O:出力)
    '　　　　　　　　名称　　　　　I/O 内容
    '　戻り値:なし
    ' ******************************************************************************
    Public Sub KSPLoggingInfoInicial()
        Dim index As Integer


        '全ファイル情報を初期化（全て0）する
        For index = 0 To GC_LogFiles_MAX
            AdmLogs(index).IDName = ""
            AdmLogs(index).FileName = ""
            AdmLogs(index).Filesize = 0
            AdmLogs(index).FileGeneration = 0
            AdmLogs(index).NowGeneration = 0

        Next
        ' Keeps a name already set by KSPLoggingInit_WithMainName and falls back to Logging.ini
        ' only when no name was set.
        If Trim(Loc_LoggingININame) = "" Then
            Loc_LoggingININame = LoggingIniName_def
        End If

    End Sub

    ' ******************************************************************************
    '   関数名:KSPReadLoggingIni
    '  機能詳細:Logging.iniファイルを読み込み　Logging Tableのロード
    ' 　　呼出:KSPReadLoggingIni()
    '　　引数(左->右　I:入力 O:出力)
    '　　　　　　　　名称　　　　　I/O 内容
    '　戻り値:なし
    ' ******************************************************************************
    Public Sub KSPReadLoggingIni()
        Dim index As Integer
        Dim intReturn As Integer
        Dim intFileMulti As Integer
        Dim intLogFiles As Integer
        Dim sRecord As New StringBuilder(256)
        Dim sIniFullPath As String
        ' The INI is always taken from the executable's folder, not from the current directory.
        sIniFullPath = My.Application.Info.DirectoryPath & "\" & Loc_LoggingININame

        'まず、ファイルがあるか無いかチェックする
        DoPrepareLoggingIni(sIniFullPath)

        ' Gives the number of logs to load. It is 0 when the key is missing, which leaves the
        ' table empty and makes later KSPWrite_Logging calls write nothing.
        intLogFiles = GetPrivateProfileInt("LogFilesInfo", "LogFiles", 0, sIniFullPath)

        ' Slot n is filled from key Logn, so slot 0 is never loaded, and a blank Logn name leaves
        ' that slot's FileName empty.
        For index = 1 To intLogFiles
            'LOOP(1)　ログ情報(IniLoggingInfo)のコントロールステーブルを読み込み
            intReturn = GetPrivateProfileString("LogIDName", "Log" & index, "", sRecord, Convert.ToUInt32(sRecord.Capacity), sIniFullPath)
            AdmLogs(index).IDName = sRecord.ToString()
            If AdmLogs(index).IDName <> "" Then
                'ファイル名の読み込み
                intReturn = GetPrivateProfileString(AdmLogs(index).IDName, "FileName", "", sRecord, Convert.ToUInt32(sRecord.Capacity), sIniFullPath)
                AdmLogs(index).FileName = sRecord.ToString()

                'ファイルサイズ（単位）の読み込み（単位をバイトに変換）
                intReturn = GetPrivateProfileString(AdmLogs(index).IDName, "LogUnit", "K", sRecord, Convert.ToUInt32(sRecord.Capacity), sIniFullPath)
                ' The unit letter becomes a byte multiplier. With the default LogUnit = M and
                ' LogSize = 1, the limit is 1048576 * 1 = 1048576 bytes.
                intFileMulti = KSPUnitToNum(sRecord.ToString())

                'ファイルサイズ（単位数）の読み込み　　　バイトに変換したログサイズをセットする
                AdmLogs(index).Filesize = intFileMulti * GetPrivateProfileInt(AdmLogs(index).IDName, "LogSize", 1, sIniFullPath)

                'ファイル世代数(LogGeneration)
                AdmLogs(index).FileGeneration = GetPrivateProfileInt(AdmLogs(index).IDName, "LogGeneration", 1, sIniFullPath)

                '使用中世代数(NowGeneration)
                AdmLogs(index).NowGeneration = GetPrivateProfileInt(AdmLogs(index).IDName, "NowGeneration", 1, sIniFullPath)

                '使用中世代数(NowGeneration)が世代数(LogGeneration)を超えていた場合には
                '1に戻す
                If AdmLogs(index).FileGeneration < AdmLogs(index).NowGeneration _
                Or AdmLogs(index).NowGeneration < 1 _
                Then
                    ' Keeps the generation within 1..FileGeneration; for example, a stored
                    ' NowGeneration of 7 with LogGeneration 5, or a stored 0, restarts at 1.
                    AdmLogs(index).NowGeneration = 1
                End If
            End If
        Next

    End Sub


    ' ******************************************************************************
    '   関数名:KSPWrite_Master_Log
    '  機能詳細:主ファイルにログを書き込む
    ' 　　呼出:KSPWrite_Master_Log(intLogLevel, MsgString)
    '　　引数(左->右　I:入力 O:出力)
    '　　　　　　　　名称　　　　　I/O 内容
    '       Integer　intLogLevel　I　　ログレベル
    '       String MsgString     I 記述する内容
    '　戻り値:なし
    ' ******************************************************************************
    Public Sub KSPWrite_Master_Log(ByVal intLogLevel As Integer _
                                , ByVal MsgString As String _
                                )
        KSPWrite_Logging(intLogLevel, C_MasterLogID, MsgString)
    End Sub

    ' ******************************************************************************
    '   関数名:KSPWrite_Logging
    '  機能詳細:「Index」のIDに示された非常に汎用的なログを書き込む
    ' 　　呼出:KSPWrite_Logging(intLogLevel,Index, MsgString)
    '　　引数(左->右　I:入力 O:出力)
    '　　　　　　　　名称　　　　　I/O 内容
    '       Integer　　　　intLogLevel 　I　　ログレベル
    '       Integer　　　　Index 　　　　I 　テーブル番号
    '       String　　　　MsgString 　   I 　記述する内容
    ' ******************************************************************************
    Public Sub KSPWrite_Logging(ByVal intLogLevel As Integer _
                              , ByVal Index As Integer _
                              , ByVal MsgString As String _
                              )

        'ログ出力が外部で決められた範囲を超えていた場合には、そのままログを作らずに戻る
        If intLogLevel > G_MyLOGLEVELLimit Then
            ' The level check comes before the table check, so a filtered message never touches
            ' the file system.
            Exit Sub
        End If

        'ログテーブルに無いファイルなら、そのまま戻る
        If AdmLogs(Index).FileName = "" Then
            Exit Sub
        End If

        Dim FileNumber As Integer
        Dim L_LogFilePath As String
        Dim L_MsgString As String

        'ログファイルパスの（マスター）ファイル名
        L_LogFilePath = My.Application.Info.DirectoryPath & "\" & Loc_MyName & "_" & AdmLogs(Index).FileName & "-" & AdmLogs(Index).NowGeneration & ".log"

        ' From here on, any error continues at the following statement, so a failed open still
        ' goes on to the print, the close and the rotation check instead of raising an error to
        ' the caller.
        On Error GoTo ErrorTrap

        FileNumber = FreeFile()
        FileOpen(FileNumber, L_LogFilePath, OpenMode.Append)

        ' Each line is the local date, the local time, the UTC millisecond count in parentheses,
        ' and then the message.
        L_MsgString = Today & " " & TimeOfDay & KSPGet_SystemTimeForLOG() & " " & MsgString
        PrintLine(FileNumber, L_MsgString)

        FileClose(FileNumber)

        'ログデータをやり直しする。
        KSPLogManagement(Index)
        Exit Sub
ErrorTrap:
        Resume Next
    End Sub

    '--------------------------------------------------------------------------------
    ' 関数名:   KSPWrite_Err_Log()
    ' 機能詳細: エラーログの書き込み
    ' 呼び出し: KSPWrite_Err_Log(strFnctionName,errNumber,SockState,[Index])
    '
    '　　　　　　　　名称　　　　　I/O 内容
    '       String strFnctionName  I  呼び出し関数名
    '       Integer errNumber         I  エラー番号
    '       Integer SockState       I  WinSock.Controlの接続状態
    '       String  Index O エラーログID
    '
    ' 戻り値:なし
    '--------------------------------------------------------------------------------

    Public Sub KSPWrite_Err_Log(ByRef strFnctionName As String, ByRef errNumber As Integer, ByRef SockState As Integer, Optional ByRef Index As String = "")
        Dim FileNumber As Integer
        Dim L_LogFilePath As String
        Dim L_MsgString As String

        ' Written regardless of the log level. If slot 2 was never loaded, FileName is empty and
        ' NowGeneration is 0, so the path ends in _-0.log.
        L_LogFilePath = My.Application.Info.DirectoryPath & "\" & Loc_MyName & "_" & AdmLogs(C_FatalLogID).FileName & "-" & AdmLogs(C_FatalLogID).NowGeneration & ".log"

        On Error GoTo ErrorTrap

        ' KSPFileIsExist returns a nonzero value when the file is absent, and in that case the
        ' file is created before it is opened for append.
        If KSPFileIsExist(L_LogFilePath) <> 0 Then
            KSPBAS1.KSPFileCreate(L_LogFilePath)
        End If

        FileNumber = FreeFile()
        FileOpen(FileNumber, L_LogFilePath, OpenMode.Append)

        ' Fields are separated by ';', and the line always ends with ';' followed by Index.
        L_MsgString = Today & " " & TimeOfDay & " " & KSPGet_SystemTimeForLOG() & _
            ";" & strFnctionName & _
            ";" & "ErrNumber=" & CStr(errNumber) & _
            ";" & ";" & "SockState=" & CStr(SockState) & _
            ";" & Index

        ' With an empty Index the trailing ';' is cut off; for example, ...;SockState=3; becomes
        ' ...;SockState=3.
        If Index <> "" Then
            PrintLine(FileNumber, L_MsgString)
        Else
            PrintLine(FileNumber, Left(L_MsgString, Len(L_MsgString) - 1))
        End If
        FileClose(FileNumber)

        KSPLogManagement(C_FatalLogID)
        Exit Sub
ErrorTrap:
        Resume Next
    End Sub

    'ファイル容量を超えたログを新しい世代にする
    'KSPLogManagement(LogID)
    '　　　　　　　　名称　　　　　I/O 内容
    '       Integer LogID  I  テーブル番号:1-40
    Private Sub KSPLogManagement(ByRef LogID As Integer)
        Dim FileNumber As Integer
        Dim DelResult As Integer
        Dim L_LogFilePath As String
        Dim lng_filelen As Long = 0

        L_LogFilePath = My.Application.Info.DirectoryPath & "\" & Loc_MyName & "_" & AdmLogs(LogID).FileName & "-" & AdmLogs(LogID).NowGeneration & ".log"

        On Error GoTo ErrorTrap

        '目的ファイルがない場合は以下をスルーさせる。ログファイルの世代交代
        lng_filelen = FileLen(L_LogFilePath)
        ' If FileLen fails, for example because the file is missing, Resume Next leaves the length
        ' at 0, so this test does not pass and no rotation happens. Otherwise a file larger than
        ' Filesize moves the log to the next generation.
        If lng_filelen > AdmLogs(LogID).Filesize Then
            '世代交代
            AdmLogs(LogID).NowGeneration = AdmLogs(LogID).NowGeneration + 1
            ' Wraps around: with LogGeneration 5, generation 5 advances to 6 and is reset to 1, so
            ' the file names cycle through -1 to -5.
            If AdmLogs(LogID).NowGeneration > AdmLogs(LogID).FileGeneration Then
                AdmLogs(LogID).NowGeneration = 1
            End If

            '上で更新したNowGenerationをiniに記録する
            DelResult = KSPWrite_ini_LogGene(Loc_LoggingININame, LogID)

            '新しい世代用ファイルの初期化
            FileNumber = FreeFile()

            ' The path is rebuilt with the new generation. Opening it for Output and closing it at
            ' once empties that older file, so the next append starts from zero bytes.
            L_LogFilePath = My.Application.Info.DirectoryPath & "\" & Loc_MyName & "_" & AdmLogs(LogID).FileName & "-" & AdmLogs(LogID).NowGeneration & ".log"

            FileOpen(FileNumber, L_LogFilePath, OpenMode.Output)

            FileClose(FileNumber)
        End If
        Exit Sub
ErrorTrap:
        Resume Next
    End Sub

    ' ******************************************************************************
    '   関数名:KSPWrite_ini_LogGene
    '  機能詳細:指定されたファイルのININowGenerationを書き込み
    ' 　　呼出:KSPWrite_ini_LogGene(FileName,log_no)
    '　　引数(左->右　I:入力 O:出力)
    '　　　　　　　　名称　　　　I/O 内容
    '       String FileName      I  Ini File Name
    '       Integer log_no       I テーブル番号:1-40
    '
    '戻り値:Integer WritePrivateProfileString の戻り値
    ' ******************************************************************************
    Private Function KSPWrite_ini_LogGene(ByRef FileName As String _
                                , ByRef log_no As Integer _
                                ) As Integer
        Dim returnCode As Integer
        Dim IniFileName As String
        returnCode = 0
        IniFileName = My.Application.Info.DirectoryPath & "\" & FileName

        On Error GoTo ErrorTrap
        ' Only NowGeneration is stored, under the log's IDName section, so a restart resumes on
        ' the same generation file. FileName is taken relative to the executable's folder.
        returnCode = WritePrivateProfileString(AdmLogs(log_no).IDName, "NowGeneration", CStr(AdmLogs(log_no).NowGeneration), IniFileName)
        Return returnCode
ErrorTrap:
        Resume Next
    End Function

    ' ******************************************************************************
    '   関数名:KSPUnitToNum
    '  機能詳細:Logging.ini　の　「単位」から　Byte 数を返す
    '　呼出:KSPUnitToNum(Unit)
    '　　　　　　　　名称　　　　I/O 内容
    '       String Unit          I　単位  Ex."K"
    '　戻り値:Integer 算出値
    ' ******************************************************************************
    Private Function KSPUnitToNum(ByRef Unit As String) As Integer

        ' Only a single character among B, K, M and G is recognized, and the match is
        ' case-sensitive; anything else, such as "MB" or "m", counts as K (1024).
        If Len(Unit) <> 1 Then
            'ありえない単位なら、Kを設定
            KSPUnitToNum = 1024
        ElseIf Unit = "B" Then
            KSPUnitToNum = 1
        ElseIf Unit = "K" Then
            KSPUnitToNum = 1024
        ElseIf Unit = "M" Then
            KSPUnitToNum = 1048576
        ElseIf Unit = "G" Then
            KSPUnitToNum = 1072693248
        Else
            'ありえない単位なら、Kを設定
            KSPUnitToNum = 1024
        End If

    End Function

#End Region

#Region "LOGGING管理用の一般ユーティリティー関数"
    ' ******************************************************************************
    '   関数名:KSPGet_SystemTimeForLOG
    '  機能詳細:ログファイル書き込み用タイマーの獲得
    ' 　　呼出:KSPGet_SystemTimeForLOG()
    '　　引数(左->右　I:入力 O:出力)
    '　　　　　　　　名称　　　　　I/O 内容
    '　　　　　　　　なし　　　　　　 なし
    '　戻り値:String:ミリ秒
    '   LOG Writeの際に制御文字(0x0D 0x0A:CR LF改行コード　LF)
    '  が入っていると、わかりにくなるので注意すること
    ' ******************************************************************************
    Public Function KSPGet_SystemTimeForLOG() As String
        ' Returns only the milliseconds in parentheses, for example (47), with no line-break
        ' characters, so each log entry stays on one line.
        GetSystemTime(SystemTime)
        'ミリ秒の取得
        KSPGet_SystemTimeForLOG = "(" & SystemTime.wMilliseconds & ")"
    End Function

    Public Function DoGetEventLogFName() As String
        Dim L_LogFilePath As String
        Dim index As Integer

        L_LogFilePath = ""
        ' Slot 4 is EventLog in the default INI. The result is empty when that slot has no file
        ' name; otherwise it is the path of the generation currently in use.
        index = 4

        If AdmLogs(index).FileName = "" Then Return L_LogFilePath

        L_LogFilePath = My.Application.Info.DirectoryPath & "\" & Loc_MyName & "_" & AdmLogs(index).FileName & "-" & AdmLogs(index).NowGeneration & ".log"

        DoGetEventLogFName = L_LogFilePath

    End Function

#End Region

End Module
