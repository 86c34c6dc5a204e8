' Writes timestamped lines to rotating log files whose names, size limits and generation counts
' come from Logging.ini in the application directory. KSPLoggingInit must run before any write:
' KSPLoggingInfoInicial clears the 41-slot AdmLogs table and sets the ini name, then
' KSPReadLoggingIni fills slots 1 to N from the ini. Each write appends to
' DirectoryPath\FileName-Generation.log for its slot and then calls KSPLogManagement. When that
' file has grown past its limit, KSPLogManagement moves to the next generation, empties that file
' and saves the new generation number back to the ini. A slot with no FileName is skipped, and
' file errors are resumed past rather than raised to the caller.
Option Strict On
Imports System
Imports System.IO   '   VBOATÏ³

Module Logging
    ''' <summary>
    ''' Fills the structure from Date.UtcNow, so the time fields printed by KSPGet_SystemTimeForLOG
    ''' are UTC while the date and time printed beside them come from the local clock; wDayOfWeek
    ''' follows DayOfWeek, where Sunday is 0.
    ''' </summary>
    Private Sub GetSystemTime(ByRef lpSystemTime As T_SystemTime)
        Dim t As Date = Date.UtcNow
        lpSystemTime.wYear = CShort(t.Year) : lpSystemTime.wMonth = CShort(t.Month) : lpSystemTime.wDayOfWeek = CShort(t.DayOfWeek)
        lpSystemTime.wDay = CShort(t.Day) : lpSystemTime.wHour = CShort(t.Hour) : lpSystemTime.wMinute = CShort(t.Minute)
        lpSystemTime.wSecond = CShort(t.Second) : lpSystemTime.wMilliseconds = CShort(t.Millisecond)
    End Sub

    ''' <summary>
    ''' Write threshold: KSPWrite_Logging drops any message whose level is greater than this. With
    ''' the default 5, a message at G_MyLOGLevelDBG (6) is dropped, while levels up to 5, including
    ''' G_MyLOGLevelERR (2) and G_MyLOGLevelAlways (0), are written.
    ''' </summary>
    Public G_MyLOGLEVELLimit As Integer = 5
    Public G_MyLOGLevelDBG As Integer = 6
    Public G_MyLOGLevelNow As Integer = 5
    Public G_MyLOGLevelERR As Integer = 2
    Public G_MyLOGLevelAlways As Integer = 0

    '       -- º¼Ş¯¸½ÃŞÚ°À --
    '
    Private Loc_LogCounter As Integer = 1
    '
    Private Const C_MasterLogID As Integer = 1
    ''' <summary>
    ''' Slot of the error log, used by KSPWrite_Err_Log; together with C_MasterLogID (1) it matches
    ''' the Mainlog and ErrLog values of GT_wLog.
    ''' </summary>
    Private Const C_FatalLogID As Integer = 2
    ''' <summary>
    ''' Values 1 to 5 are AdmLogs slot numbers, in the order of the Log1 to Log5 entries read from
    ''' the [LogIDName] section; DoGetEventLogFName uses slot 4, the EventLog value.
    ''' </summary>
    Public Enum GT_wLog
        Mainlog = 1     '   Master Log
        ErrLog          '   Error
        ComLog          '   Communication ID
        EventLog        '   Event Log
        DebugLog        '   Debug Log
    End Enum
    '   Logging Ini file name
    '
    Private Const LoggingIniName_def As String = "Logging.ini"
    ''' <summary>
    ''' Ini file name relative to the application directory; it stays empty until
    ''' KSPLoggingInfoInicial sets the default, so KSPReadLoggingIni must not run before it.
    ''' </summary>
    Private Loc_LoggingININame As String = ""
    '   º¼Ş¯¸—p¿½Ä¸
    '
    Public Const GC_LogFiles_MAX As Integer = 40
    '   º¼Ş¯¸¼Ş¬¨ Rec
    '
    Private Structure T_AdmLogs
        '       g_LOG_IDName 
        '               Log ID Name 
        Dim IDName As String
        '       g_LOG_FileName 
        '               Œ»İÌßÛ³Ì§²Ù¼Ş¬¨
        Dim FileName As String
        '       g_LOG_Filesize 
        '               1•ª‰Šú‰»
        '       g_LOG_FileGeneration 
        '               °ÌŞ¨ÌŞºĞ‚Ì‚¢‚­‚Â­°À²½
        '       g_LOG_NowGeneration 
        '               ²Ù×½Ä‚³‚Ê‚Ä‚¢‚éÌŞ¨ÌŞºĞ
        Dim Filesize As Integer
        ''' <summary>
        ''' Number of generations kept; KSPLogManagement cycles NowGeneration through 1 to this
        ''' value.
        ''' </summary>
        Dim FileGeneration As Integer
        ''' <summary>
        ''' Generation currently written; it is part of the file name and is saved to the ini on
        ''' each rotation.
        ''' </summary>
        Dim NowGeneration As Integer
    End Structure
    '   º¼Ş¯¸¼Ş¬¨
    Private AdmLogs(GC_LogFiles_MAX) As T_AdmLogs
    '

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
    ''' <summary>
    ''' Module-level buffer reused on every KSPGet_SystemTimeForLOG call.
    ''' </summary>
    Private SystemTime As T_SystemTime
    '*----------------------------------------------------------------------------
    '|   KSPWrite_Logging    º¼Ş¯¸ºİ
    '|   @param      LogLevel            Log Level
    '|               Index               Log ID Name 
    '|               MsgString           Out Message
    '|   
    '|  Note:   Index = º¼Ş¯¸ ID Name
    '|          GC_LogFiles_MAX         40:MAX
    '*----------------------------------------------------------------------------
    Public Sub KSPWrite_Logging(ByVal intLogLevel As Integer, ByVal Index As Integer, ByVal MsgString As String)
        Dim FileHandle As Integer
        Dim readRec As String
        Dim byte_outstring As String
        Dim idx As Integer
        '**********************************************************************
        '|   Level Limit and Log Name
        '**********************************************************************
        If (intLogLevel > G_MyLOGLEVELLimit) Then
            Exit Sub
        End If
        '       g_LOG_FileName Ì§²Ù¼Ş¬¨ÁªØ¸
        If AdmLogs(Index).FileName = "" Then
            Exit Sub
        End If
        '   Å¨³×Ø¼Ş¨³Êß½ÉÎß³–¼
        byte_outstring = My.Application.Info.DirectoryPath + "\" + AdmLogs(Index).FileName + "-" + CStr(AdmLogs(Index).NowGeneration) + ".log"
        ' From here any error resumes at the next statement: a failed open makes the print and
        ' close fail too and the message is lost without notice, but KSPLogManagement still runs.
        On Error GoTo CommonErr
        '   ÌßÒ½¸Äº°İ¸Ø±
        FileHandle = FreeFile()
        ' Append mode creates the file when it is missing.
        FileOpen(FileHandle, byte_outstring, OpenMode.Append)
        '**********************************************************************
        '|   Masterº¼Ş¯Ì§²ÙÌßÎİÆ°Ş­°¸×½Ä 
        '**********************************************************************
        byte_outstring = CStr(Today) + " " + CStr(TimeOfDay) + " " + KSPGet_SystemTimeForLOG() + " " + MsgString
        PrintLine(FileHandle, byte_outstring)
        ' The file is closed before rotation is checked, so FileLen in KSPLogManagement sees the
        ' line just written.
        FileClose(FileHandle)

        '* Master º¼Ş¯¸Û³²İ¸Ø±ÈÙ
        idx = Index
        ' Rotation is checked after the write, so the full file keeps the line that pushed it past
        ' its limit and the next write goes to the new generation.
        KSPLogManagement(idx)

        Exit Sub

CommonErr:
        Resume Next
    End Sub

    '*----Single Parameters-------------------------------------------------------
    Public Sub KSPWrite_Master_Log(ByVal intLogLevel As Integer, ByVal MsgString As String)
        ' Shorthand for slot 1, the master log.
        KSPWrite_Logging(intLogLevel, C_MasterLogID, MsgString)
        Exit Sub
    End Sub

    '*----------------------------------------------------------------------------
    '|   KSPWrite_Err_Log    º¼Ş¯¸ºİ
    '|   @param  (i)     strFunctionName     Error Function
    '|           (i)     errNumber           Err.Number
    '|           (i)     SockState           Winsock Status
    '|           (i)     Index               Option
    '*----------------------------------------------------------------------------
    Public Sub KSPWrite_Err_Log(ByRef strFnctionName As String, ByRef errNumber As Integer, _
                                ByRef SockState As Integer, _
                                Optional ByRef Index As String = "")
        Dim FileHandle As Integer
        Dim byte_logfilename As String
        Dim byte_outstring As String
        '**********************************************************************
        '|   Log Nameº¼Ş¯¸ÌÊß½¾¯Ä·Ş¬İËºİ
        '**********************************************************************
        If AdmLogs(2).FileName = "" Then
            Exit Sub
        End If
        byte_logfilename = My.Application.Info.DirectoryPath + "\" + AdmLogs(2).FileName + "-" + CStr(AdmLogs(2).NowGeneration) + ".log"
        On Error GoTo CommonErr
        ' When KSPFileIsExist returns nonzero, KSPFileCreate is called before the file is opened
        ' for append.
        If KSPFileIsExist(byte_logfilename) <> 0 Then
            KSPFileCreate(byte_logfilename)
        End If
        '   ÌßÒ½¸Äº°İ¸Ø±
        FileHandle = FreeFile()
        FileOpen(FileHandle, byte_logfilename, OpenMode.Append)
        '**********************************************************************
        '|   Error º¼Ş¯¸Ìß­°¸×½Ä 
        '**********************************************************************
        byte_outstring = CStr(Today) + " " + CStr(TimeOfDay) + " " + KSPGet_SystemTimeForLOG() + _
                         ";" + strFnctionName + _
                         ";ErrNumber=" + CStr(errNumber) + _
                         ";;SockState=" + CStr(SockState) + _
                         ";" + Index
        ' With an empty Index the trailing semicolon is cut off, so the line ends at SockState=3;
        ' a non-empty Index is kept as the final field.
        If Index <> "" Then
            PrintLine(FileHandle, byte_outstring)
        Else
            PrintLine(FileHandle, Left(byte_outstring, Len(byte_outstring) - 1))
        End If
        '**********************************************************************
        FileClose(FileHandle)

        '   Err º¼Ş¯¸Û³²İ¸Ø±ÈÙ
        KSPLogManagement(C_FatalLogID)
        Exit Sub
CommonErr:
        Resume Next
    End Sub
    ''' <summary>
    ''' Clearing comes before reading because it also sets the ini name that the read step builds
    ''' its path from.
    ''' </summary>
    Public Sub KSPLoggingInit()

        '   A•”Á¯Ä«ßÛ½ÉİË¼Şà³ÖÁ¯Ä«ßÛ½ÓÆ°¶²İİË¼Ş
        '

        '**********************************************************************
        '|   Á¯Ä«ßÛ½ÓÆ°¶»
        '**********************************************************************
        KSPLoggingInfoInicial()
        '*---------- Read º¼Ş¯¸ÌßİËºİ(Logging.ini)
        KSPReadLoggingIni()

    End Sub
    Public Sub KSPLoggingInfoInicial()
        Dim loc_wIndex As Integer
        '
        '----------------------------------------------------------------------------
        '|   Œ»İÌßÛ³ÄÚ®ÍÆ²ÙÌ§²Ù¼Ş¬¨‚Ì¸ŞÛ°ÙûÆ°¶»
        '|   º¼Ş¯¸¼Ş¬¨ÉİË¼Ş×ÛÄŞÀ²½À°Ä
        '----------------------------------------------------------------------------
        '   g_LOG_IDName 
        '           Log ID Name 
        '   g_LOG_FileName 
        '           Œ»İÌßÛ³Ì§²Ù¼Ş¬¨
        '   g_LOG_Filesize
        '           1•ª‰Šú‰»
        '   g_LOG_FileGeneration 
        '           °ÌŞ¨ÌŞºĞ‚Ì‚¢‚­‚Â­°À²½1`Å‘å
        '   ²Ù×½Ä‚³‚Ê‚Ä‚¢‚éÌŞ¨ÌŞºĞ
        '       g_LOG_NowGeneration 
        '
        For loc_wIndex = 0 To GC_LogFiles_MAX
            ' All 41 slots, 0 through GC_LogFiles_MAX, are reset, so calling this again drops any
            ' configuration read before; slot 0 is never filled by KSPReadLoggingIni.
            AdmLogs(loc_wIndex).IDName = ""
            AdmLogs(loc_wIndex).FileName = ""
            AdmLogs(loc_wIndex).Filesize = 0
            AdmLogs(loc_wIndex).FileGeneration = 0
            AdmLogs(loc_wIndex).NowGeneration = 0
        Next
        ' The ini name is only defaulted when blank, so a repeated call keeps the name already
        ' set.
        If Trim(Loc_LoggingININame) = "" Then
            Loc_LoggingININame = LoggingIniName_def
        End If
    End Sub

    '*----------------------------------------------------------------------------
    '|   @fname      KSPReadLoggingIni
    '|   ¦¼Ş¯¸ºİËºİ
    '*----------------------------------------------------------------------------
    Public Sub KSPReadLoggingIni()
        Dim wcharacters As Integer
        Dim iLog As Integer
        Dim loc_readbuf As System.Text.StringBuilder = New System.Text.StringBuilder(256)
        Dim byte_filename As String
        Dim int_logct As Integer
        Dim tmp_Str As String
        '
        byte_filename = My.Application.Info.DirectoryPath + "\" + Loc_LoggingININame
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        '   º¼Ş¯¸ÌßÌ§²Ù¼Ş¬¨,Œ»İ‚ÌÌŞ¨ÌŞºĞ‚ÌÆ°Ş
        '    	˜^:[LogNGeneration]
        '            Ì§²Ù¼Ş¬¨ =˜‚Ì‚¢‚­‚Â­°À²½
        '
        'Log ID Name Àß°İ¸ÛÚººİ
        '   Integer Get
        int_logct = GetPrivateProfileInt("LogFilesInfo", _
                                   "LogFiles", _
                                   0, _
                                   byte_filename)
        '
        For iLog = 1 To int_logct
            ' [LogFilesInfo] LogFiles gives the count N (0 when absent, so nothing is read); for
            ' each i from 1 to N, [LogIDName] Log i names the section that holds that log's
            ' settings. N must not exceed GC_LogFiles_MAX (40), since slot N is indexed directly.
            wcharacters = GetPrivateProfileString("LogIDName", "Log" + CStr(iLog), "", _
                                         loc_readbuf, Convert.ToUInt32(loc_readbuf.Capacity), byte_filename)
            ' The API copies at most the 256-character buffer capacity; a blank or missing name
            ' leaves FileName empty from initialisation, so writes to that slot are skipped.
            AdmLogs(iLog).IDName = loc_readbuf.ToString()
            If Not (AdmLogs(iLog).IDName = "") Then
                '       g_LOG_FileName 
                '               Œ»İÌßÛ³Ì§²Ù¼Ş¬¨
                wcharacters = GetPrivateProfileString(AdmLogs(iLog).IDName, _
                                         "FileName", "", _
                                         loc_readbuf, Convert.ToUInt32(loc_readbuf.Capacity), byte_filename)
                AdmLogs(iLog).FileName = loc_readbuf.ToString()
                '       Get Filesize
                wcharacters = GetPrivateProfileString(AdmLogs(iLog).IDName, _
                                         "LogUnit", "K", _
                                         loc_readbuf, Convert.ToUInt32(loc_readbuf.Capacity), byte_filename)
                tmp_Str = loc_readbuf.ToString()
                ' The size limit in bytes is the LogUnit multiplier times LogSize: LogUnit=M with
                ' LogSize=2 gives 1048576 × 2 = 2097152; with neither key present the defaults K
                ' and 1 give 1024.
                wcharacters = KSPUnitToNum(tmp_Str) * _
                                         GetPrivateProfileInt(AdmLogs(iLog).IDName, _
                                         "LogSize", _
                                         1, _
                                         byte_filename)
                AdmLogs(iLog).Filesize = wcharacters
                '       g_LOG_FileGeneration 
                '               °ÌŞ¨ÌŞºĞ‚Ì‚¢‚­‚Â­°À²½
                AdmLogs(iLog).FileGeneration = GetPrivateProfileInt(AdmLogs(iLog).IDName, _
                                         "LogGeneration", _
                                         1, _
                                         byte_filename)
                '       g_LOG_NowGeneration 
                '               ²Ù×½Ä‚³‚Ê‚Ä‚¢‚éÌŞ¨ÌŞºĞ
                AdmLogs(iLog).NowGeneration = GetPrivateProfileInt(AdmLogs(iLog).IDName, _
                                         "NowGeneration", _
                                         1, _
                                         byte_filename)
                ' NowGeneration is forced back to 1 when it is below 1 or above LogGeneration,
                ' e.g. NowGeneration=5 with LogGeneration=3 starts at 1; the corrected value only
                ' reaches the ini on the next rotation.
                If (AdmLogs(iLog).FileGeneration < AdmLogs(iLog).NowGeneration) Or _
                   ((AdmLogs(iLog).NowGeneration) < 1) Then
                    AdmLogs(iLog).NowGeneration = 1
                End If
            End If
        Next
    End Sub

    '*----------------------------------------------------------------------------
    '|   @fname      KSPLogManagement
    '|   @param      (i)     LogID
    '|                       º¼Ş¯¸¼Ş¬¨
    '*  Memo
    '*   1Ò²ÔÀ¯Ä«ßÛ½ÌŞ¨ÌŞºĞİÑ°Ìß 1¶×²İÖ°İ‚È‚µÛ³
    '*   “à•” ‚` / ‚a = ‚b
    '*     ‚`:Byte Size of Now log file
    '*     ‚a:Max Size of log file
    '*     ‚b: -1     Increment 1 files
    '*	     0         Not Increment
    '*----------------------------------------------------------------------------
    Private Sub KSPLogManagement(ByRef LogID As Integer)
        Dim FileHandle As Integer
        Dim byte_filename As String
        '**********************************************************************
        '|   º¼Ş¯¸Û³ÌŞ¨ÌŞºĞ²İ¸Ø±¾ÏÀ°
        '**********************************************************************
        Dim int_retcd As Integer
        Dim lng_filelen As Long = 0
        byte_filename = My.Application.Info.DirectoryPath + "\" + AdmLogs(LogID).FileName + "-" + CStr(AdmLogs(LogID).NowGeneration) + ".log"
        ' 
        On Error GoTo CommonErr
        ' Rotation happens only when the size strictly exceeds the limit. A missing file makes
        ' FileLen fail, and the error is resumed past with the length left at 0.
        lng_filelen = FileLen(byte_filename)
        If lng_filelen > AdmLogs(LogID).Filesize Then
            '*  ·Øİİé°İ½–¼Ë°¼Ş¯¸Ì§²Ù¼Ş¬¨À°Ìß1¬ìİÄ
            AdmLogs(LogID).NowGeneration = AdmLogs(LogID).NowGeneration + 1
            If AdmLogs(LogID).NowGeneration > AdmLogs(LogID).FileGeneration Then
                AdmLogs(LogID).NowGeneration = 1
            End If
            ' The new number is saved so a restart resumes with the same file; the return value is
            ' not checked.
            int_retcd = KSPWrite_ini_LogGene(Loc_LoggingININame, LogID)
            '***********************************************************************
            '|   «²İÄİ®³¶×¸ÄŞÔ¼Ş®ÀİÊŞ×½Ä
            '***********************************************************************
            FileHandle = FreeFile()
            byte_filename = My.Application.Info.DirectoryPath + "\" + AdmLogs(LogID).FileName + "-" + CStr(AdmLogs(LogID).NowGeneration) + ".log"
            ' Opening for Output creates or empties the next generation's file, discarding what
            ' that generation held, and later writes append to it.
            FileOpen(FileHandle, byte_filename, OpenMode.Output)
            FileClose(FileHandle)
        End If

        Exit Sub
CommonErr:
        Resume Next
    End Sub
    '*----------------------------------------------------------------------------
    '|   @fname      KSPWrite_ini_LogGene
    '|   @param      (i)     File NaneLogID	
    '|               (o)
    '|                       º¼Ş¯¸ÌßÏÂÙ
    '|   @return     status                  0: Normal end
    '|                                       1: Error
    '|   @Memo		Up Date Log Generstio No 
    '*----------------------------------------------------------------------------
    Private Function KSPWrite_ini_LogGene(ByRef FileName As String, ByRef log_no As Integer) As Integer
        Dim Byte_retcd As Integer
        Dim byte_FILENAME As String

        Byte_retcd = 0
        byte_FILENAME = (My.Application.Info.DirectoryPath + "\" + FileName)
        On Error GoTo CommonErr
        ' Writes NowGeneration of slot log_no under that slot's IDName section and returns what
        ' WritePrivateProfileString returns; if the call raises, the handler resumes at the Return
        ' and 0 is returned.
        Byte_retcd = WritePrivateProfileString(AdmLogs(log_no).IDName, "NowGeneration", CStr(AdmLogs(log_no).NowGeneration), byte_FILENAME)
        Return (Byte_retcd)

CommonErr:
        Resume Next
    End Function

    Private Function KSPUnitToNum(ByRef Unit As String) As Integer
        ' Unit letters are case-sensitive. Anything other than B, K, M or G counts as K.
        If Len(Unit) <> 1 Then
            KSPUnitToNum = 1024
        Else
            ' Multipliers used to turn LogSize into bytes: B 1, K 1024, M 1048576, G 1072693248.
            If Unit = "B" Then
                KSPUnitToNum = 1
            ElseIf Unit = "K" Then
                KSPUnitToNum = 1024
            ElseIf Unit = "M" Then
                KSPUnitToNum = 1048576
            ElseIf Unit = "G" Then
                KSPUnitToNum = 1072693248
            Else
                KSPUnitToNum = 1024
            End If
        End If

    End Function

    '*----------------------------------------------------------------------------
    '|   @fname      KSPGet_SystemTimeForLOG
    '|   @param      (i)     
    '|               
    '|               (o)
    '|                       
    '|   @return     String
    '|                       
    '|   @Memo   		¼Ş¯¸¶°ÀŞ¸°ÊŞÚ°À¯½¼Ş®İ
    '*----------------------------------------------------------------------------
    Public Function KSPGet_SystemTimeForLOG() As String
        Dim re_str As String
        '
        GetSystemTime(SystemTime)
        ' Fields are not zero-padded, e.g. 9:05:03.007 UTC with counter 12 gives 9:5:3:7(12).
        re_str = CStr(SystemTime.wHour) + ":" + CStr(SystemTime.wMinute) + ":" + CStr(SystemTime.wSecond) + ":" + CStr(SystemTime.wMilliseconds) + "(" + CStr(Loc_LogCounter) + ")"
        ' The counter is module state shared by every log, so sequence numbers interleave across
        ' files; after 50000 it restarts at 1.
        Loc_LogCounter = Loc_LogCounter + 1
        If (Loc_LogCounter > 50000) Then
            Loc_LogCounter = 1
        End If
        '
        KSPGet_SystemTimeForLOG = re_str
    End Function

    ' 2016/09/03
    Public Function DoGetEventLogFName() As String
        Dim Ret_str As String
        Dim LogID As Integer

        Ret_str = ""
        ' Slot 4 is the EventLog value of GT_wLog; an empty string means that slot was not
        ' configured, otherwise the result is the same generation file KSPWrite_Logging would
        ' append to.
        LogID = 4
        If (AdmLogs(LogID).FileName = "") Then
            Return Ret_str
        End If
        Ret_str = My.Application.Info.DirectoryPath + "\" + AdmLogs(LogID).FileName + "-" + CStr(AdmLogs(LogID).NowGeneration) + ".log"

        DoGetEventLogFName = Ret_str
    End Function

End Module
