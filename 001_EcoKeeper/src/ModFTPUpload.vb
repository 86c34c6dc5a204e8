' Keeps FTP upload settings in FTP.INI under G_MyPath and uploads a local folder through the
' WinSCP command-line program. DoInitFTP clears G_FTP_RequestFlag and loads the settings. A
' request is made by setting the flag to nonzero; DoFTPUpload_BYWinSCP does nothing while it is 0
' and clears it on every path after that test. The upload writes a WinSCP script that opens the
' server, changes to the normalised server folder and synchronises the local folder to it. It then
' runs WinSCP with host, user and password passed as script parameters. DoCheckHostDir limits the
' server folder to letters, digits, '.' and '/', and dirExists tests a folder directly over FTP.
Option Strict Off
Option Explicit On

Imports System.Net

Imports System.IO
Imports System.Text

Module ModFTPUpload

    ''' <summary>
    ''' Default local folder, used when LOCALFOLDER is missing from FTP.INI.
    ''' </summary>
    Private Const C_LOCAL_FOLDER As String = "C:\EcoKeeper1"
    ''' <summary>
    ''' Starts with a space so it can be appended straight onto the WinSCP argument string when
    ''' FTPLOG is nonzero.
    ''' </summary>
    Private Const C_FTPLOG_Out As String = " >.\FTPLOG.log"
    Public Const GC_FTP_INIFILE As String = "FTP.INI"
    ''' <summary>
    ''' Fallback executable paths, tried after the configured WINSCPEXE path.
    ''' </summary>
    Private Const C_WinSCPExe As String = "C:\Program Files\WinSCP\WinSCP.exe"
    Private Const C_WinSCPExeX86 As String = "C:\Program Files (x86)\WinSCP\WinSCP.exe"
    Private Const C_WinSCPScriptFile As String = "upload.txt"
    Private Const C_DBLQUAT As String = """"

    ''' <summary>
    ''' These are the values kept when FTP.INI lacks the matching key, because DoReadFTPInf passes
    ''' the current value as the default.
    ''' </summary>
    Public G_FTP_HostName As String = ""
    Public G_FTP_UserID As String = ""
    Public G_FTP_Password As String = ""
    ''' <summary>
    ''' Normalised to 0 or 1 on reading.
    ''' </summary>
    Public G_FTP_UseWinSCP As Integer = 1
    Public G_FTP_AutoWithTime As Integer = 0   'FTP自動時刻設定
    Public G_FTP_AutoHour As Integer = 0        '   0 <= N <= 23
    Public G_FTP_AutoMinu As Integer = 0        '   0 <= N <= 59

    ''' <summary>
    ''' The last day the timed upload was recorded as done, stored by DoSaveFTPAutoDoneDate; it is
    ''' all zeros until then.
    ''' </summary>
    Public G_FTP_AutoDoneDate As String = "00000000"    'FTP買時刻済み日付


    Public G_FTP_LocalFolder As String = C_LOCAL_FOLDER

    ''' <summary>
    ''' A nonzero value makes the generated script open an ftps session with explicit SSL instead of
    ''' plain ftp.
    ''' </summary>
    Public G_FTP_SSL As Integer = 0
    Public G_FTP_FTPLOG As Integer = 0      'ログ取得要求フラグ
    ''' <summary>
    ''' A public variable, not a constant; DoNormalizeHostDir returns its value for an invalid
    ''' server folder.
    ''' </summary>
    Public GC_FTP_HOSTDIR_DEFAULT As String = "./"
    Public G_FTP_HostDir As String = GC_FTP_HOSTDIR_DEFAULT   '先方ディレクトリ
    ''' <summary>
    ''' A nonzero value asks for one WinSCP upload; DoFTPUpload_BYWinSCP sets it back to 0.
    ''' </summary>
    Public G_FTP_RequestFlag As Integer = 0
    Public G_WinSCPExe As String = "C:\Program Files\WinSCP\WinSCP.exe"    'WINSCP.EXE 場所
    ''' <summary>
    ''' A file name only; DoMakeWinSCPScriptFileFullPath places it under G_MyPath.
    ''' </summary>
    Public G_WinSCPScriptFile As String = "upload.txt"   'winSCP用スクリプトファイル


    '-----------------------------------------------
    '   PROJECT       : EcoKeeper仕上げ
    '-----------------------------------------------
    '   システム名     : 　SUB
    '   関数名    　　 : DoInitFTP
    '-----------------------------------------------
    Public Sub DoInitFTP()
        ' Clears any pending upload request before loading settings, so no upload runs until one
        ' is requested again.
        G_FTP_RequestFlag = 0
        DoReadFTPInf()
    End Sub

    '-----------------------------------------------
    '   PROJECT       : EcoKeeper仕上げ
    '-----------------------------------------------
    '   システム名     : 　ＦＴＰ設定読込
    '   関数名    　　 : DoReadFTPInf
    '   機能       　  : ＦＴＰ設定読込 
    '-----------------------------------------------
    Public Sub DoReadFTPInf()
        ' Every read uses the current global as its default, so keys missing from FTP.INI keep the
        ' values already held. LOCALFOLDER and WINSCPEXE are the exception: their defaults are the
        ' built-in paths.
        Dim sFullPath As String
        Dim def_section As String

        sFullPath = G_MyPath & "\" & GC_FTP_INIFILE
        def_section = "FTP"

        G_FTP_HostName = KspDoGetIniString(def_section, "HOSTNAME", G_FTP_HostName, sFullPath)
        G_FTP_UserID = KspDoGetIniString(def_section, "USERID", G_FTP_UserID, sFullPath)
        G_FTP_Password = KspDoGetIniString(def_section, "PASSWORD", G_FTP_Password, sFullPath)

        G_FTP_UseWinSCP = Val(KspDoGetIniString(def_section, "USEWINSCP", G_FTP_UseWinSCP.ToString(), sFullPath))
        ' Any nonzero value is stored as 1, so the flag holds only 0 or 1 afterwards.
        If (G_FTP_UseWinSCP <> 0) Then
            G_FTP_UseWinSCP = 1
        End If

        G_FTP_LocalFolder = KspDoGetIniString(def_section, "LOCALFOLDER", C_LOCAL_FOLDER, sFullPath)

        G_WinSCPExe = KspDoGetIniString(def_section, "WINSCPEXE", C_WinSCPExe, sFullPath)

        G_FTP_SSL = Val(KspDoGetIniString(def_section, "FTPSSL", G_FTP_SSL.ToString(), sFullPath))
        G_FTP_FTPLOG = Val(KspDoGetIniString(def_section, "FTPLOG", G_FTP_FTPLOG.ToString(), sFullPath))
        G_FTP_HostDir = KspDoGetIniString(def_section, "SERVERFOLDER", G_FTP_HostDir, sFullPath)

        ''スケジューラー設定
        G_FTP_AutoWithTime = Val(KspDoGetIniString(def_section, "AUTOWITHTIME", G_FTP_AutoWithTime.ToString(), sFullPath))
        If (G_FTP_AutoWithTime <> 0) Then
            G_FTP_AutoWithTime = 1
        End If

        G_FTP_AutoHour = Val(KspDoGetIniString(def_section, "AUTOHOUR", G_FTP_AutoHour.ToString(), sFullPath))
        G_FTP_AutoMinu = Val(KspDoGetIniString(def_section, "AUTOMINUTE", G_FTP_AutoMinu.ToString(), sFullPath))

        ''当日処理済日付
        G_FTP_AutoDoneDate = KspDoGetIniString(def_section, "AUTODONEDATE", G_FTP_AutoDoneDate, sFullPath)


    End Sub
    Public Sub DoSaveFTPAutoDoneDate()
        ' Stores today's date from KSPToday2 both in G_FTP_AutoDoneDate and in FTP.INI, and
        ' DoReadFTPInf reads it back from there on the next load.
        Dim sFullPath As String
        Dim def_section As String

        sFullPath = G_MyPath & "\" & GC_FTP_INIFILE
        def_section = "FTP"

        ''当日処理済日付設定
        G_FTP_AutoDoneDate = KSPToday2()
        KSPDoSetIniString(def_section, "AUTODONEDATE", G_FTP_AutoDoneDate, sFullPath)


    End Sub


    '-----------------------------------------------
    '   PROJECT       : EcoKeeper仕上げ
    '-----------------------------------------------
    '   システム名     : 　ＦＴＰ設定保存
    '   関数名    　　 : DoSaveFTPInf
    '   機能       　  : ＦＴＰ設定保存 
    '-----------------------------------------------
    Public Sub DoSaveFTPInf()
        ' Writes only connection and schedule keys. LOCALFOLDER, WINSCPEXE, FTPSSL, FTPLOG and
        ' AUTODONEDATE are not written here, so this routine leaves their entries in FTP.INI as
        ' they are.
        Dim sFullPath As String
        Dim def_section As String

        sFullPath = G_MyPath & "\" & GC_FTP_INIFILE
        def_section = "FTP"

        KSPDoSetIniString(def_section, "HOSTNAME", G_FTP_HostName, sFullPath)
        KSPDoSetIniString(def_section, "USERID", G_FTP_UserID, sFullPath)
        KSPDoSetIniString(def_section, "PASSWORD", G_FTP_Password, sFullPath)
        KSPDoSetIniString(def_section, "USEWINSCP", G_FTP_UseWinSCP.ToString(), sFullPath)
        KSPDoSetIniString(def_section, "SERVERFOLDER", G_FTP_HostDir, sFullPath)

        ''スケジューラー設定
        KspDoSetIniString(def_section, "AUTOWITHTIME", G_FTP_AutoWithTime.ToString(), sFullPath)

        KspDoSetIniString(def_section, "AUTOHOUR", G_FTP_AutoHour.ToString(), sFullPath)
        KspDoSetIniString(def_section, "AUTOMINUTE", G_FTP_AutoMinu.ToString(), sFullPath)


    End Sub

    '-----------------------------------------------
    '   PROJECT        :EcoKeeper 仕上げ
    '-----------------------------------------------
    '   システム名     : ＦＴＰアップロード
    '   関数名    　　 : DoFTPUpload_BYWinSCP
    '   機能       　  : FTPアップロード
    '   戻り値         : 実行結果コード
    '-----------------------------------------------
    '   MODIFY        : 2022/01/01 CLI存在無しに対応
    '-----------------------------------------------
    Public Function DoFTPUpload_BYWinSCP(ByVal sHostname As String, ByVal sUserID As String, ByVal sPass As String) As Integer
        ' Returns 0 when there is no pending request or once DoExecProc5MULTI has been called.
        ' Returns -1 when no WinSCP executable is found or the script file cannot be written. The
        ' request flag is cleared in every case after the opening test.
        Dim nRet As Integer
        Dim nRet2 As Integer
        Dim sCmd As String
        Dim sFullPathScript As String
        Dim sWinSCPExe As String
        Dim sTargetCLI As String

        If (G_FTP_RequestFlag = 0) Then
            DoFTPUpload_BYWinSCP = 0
            Exit Function
        End If


        '準備  環境DCLIチェック 
        sWinSCPExe = ""     'CLI実行ファイル
        ' A KSPFileIsExist result of 0 is taken as found. Paths are tried in order: the configured
        ' WINSCPEXE, the x86 install path, then the standard install path. Each path is wrapped in
        ' quotes because it may contain spaces.
        nRet = KSPFileIsExist(G_WinSCPExe)
        If (nRet = 0) Then
            sWinSCPExe = C_DBLQUAT & G_WinSCPExe & C_DBLQUAT
        Else
            nRet = KSPFileIsExist(C_WinSCPExeX86)
            If (nRet = 0) Then
                sWinSCPExe = C_DBLQUAT & C_WinSCPExeX86 & C_DBLQUAT
            Else
                nRet = KSPFileIsExist(C_WinSCPExe)
                If (nRet = 0) Then
                    sWinSCPExe = C_DBLQUAT & C_WinSCPExe & C_DBLQUAT
                End If
            End If
        End If

        ' nRet is nonzero here only when all three lookups failed; the log message names only the
        ' configured path.
        If (nRet <> 0) Then
            sTargetCLI = "WinSCP実行ファイルがありません。" & G_WinSCPExe
            KSPWrite_Logging(G_MyLOGLevelNow, 2, sTargetCLI)
            G_FTP_RequestFlag = 0
            DoFTPUpload_BYWinSCP = -1
            Exit Function
        End If


        'スクリプトファイルフルパス
        sFullPathScript = DoMakeWinSCPScriptFileFullPath()
        ' The script is rewritten on every upload, so changes to the SSL flag, server folder or
        ' local folder apply to the next upload.
        nRet2 = DoMakeScriptFile(sFullPathScript)

        If (nRet2 <> 0) Then
            sTargetCLI = "WinSCP用スクリプトファイルの作成・書込に失敗しました。" & sFullPathScript
            KSPWrite_Logging(G_MyLOGLevelNow, 2, sTargetCLI)
            G_FTP_RequestFlag = 0
            DoFTPUpload_BYWinSCP = -1
            Exit Function
        End If


        'プロセス実行
        sCmd = "/console /script=" & C_DBLQUAT & sFullPathScript & C_DBLQUAT & Space(1) & "/parameter" & Space(1) & sHostname & Space(1) & Uri.EscapeDataString(sUserID) & Space(1) & Uri.EscapeDataString(sPass)    ' quoted, as the folder may hold spaces; user and password go into the script's URL, so they are URL-encoded

        ' With FTPLOG nonzero, the redirection text is appended to the arguments. The result of
        ' DoExecProc5MULTI is not examined, so a failed transfer still returns 0.
        If (G_FTP_FTPLOG = 0) Then
            DoExecProc5MULTI(sWinSCPExe, sCmd)
        Else
            DoExecProc5MULTI(sWinSCPExe, sCmd & C_FTPLOG_Out)
        End If

        G_FTP_RequestFlag = 0
        DoFTPUpload_BYWinSCP = 0
    End Function

    '-----------------------------------------------
    '   PROJECT        :EcoKeeper 
    '-----------------------------------------------
    '   システム名     : ＦＴＰアップロード１
    '   関数名    　　 : DoFTPUpload1
    '   機能       　  : FTPアップロード
    '   戻り値         : 実行結果コード
    '-----------------------------------------------
    Public Function DoFTPUpload1(ByVal sHostname As String, ByVal sUserID As String, ByVal sPass As String, ByVal sRemote As String, ByVal sLocalFullPath As String) As Integer
        Dim sTo As String
        sTo = "ftp://" & sHostname & "/" & sRemote
        MsgBox(sTo)
        Dim Client As New WebClient()
        Try
            'サーバーにアップロードする
            Client.Credentials = New NetworkCredential(sUserID, sPass)
            Client.UploadFile(sTo, sLocalFullPath)
        Catch ex As System.Exception
            Dim sTargetCLI As String
            sTargetCLI = ex.Message
            MsgBox(sTargetCLI)
        Finally
            Client.Dispose()
        End Try

        DoFTPUpload1 = 0
    End Function


    Public Function DoFTPUpload2(ByVal sHostname As String, ByVal sUserID As String, ByVal sPass As String, ByVal sRemote As String, ByVal sLocalFullPath As String) As Integer
        Dim nRet2 As Integer

        Dim url As String = "C:\test.txt"
        Dim ConnectObject As FtpWebRequest = DirectCast(FtpWebRequest.Create(New Uri("ftp://localhost/test.txt")), FtpWebRequest)
        ConnectObject.Credentials = New NetworkCredential("username", "password")
        ConnectObject.Method = WebRequestMethods.Ftp.UploadFile
        ConnectObject.KeepAlive = False
        ConnectObject.UseBinary = False
        ConnectObject.UsePassive = False

        'FtpWebRequestでファイルをアップロードする準備
        Dim requestStream As IO.Stream = ConnectObject.GetRequestStream
        Dim fileStream As New IO.FileStream(url, IO.FileMode.Open, IO.FileAccess.Read)
        Dim buffer(1023) As Byte
        While True
            Dim bytesRead As Integer = fileStream.Read(buffer, 0, buffer.Length) '送った長さが戻る
            If (bytesRead = 0) Then
                Exit While
            End If
            requestStream.Write(buffer, 0, bytesRead)
        End While
        fileStream.Close()
        requestStream.Close()

        '結果の出力
        Dim result As FtpWebResponse = DirectCast(ConnectObject.GetResponse(), FtpWebResponse)
        Console.WriteLine("{0}: {1}", result.StatusCode, result.StatusDescription)

        result.Close()


        DoFTPUpload2 = nRet2
    End Function

    ''' <summary>
    ''' The script path is G_MyPath joined with the script file name.
    ''' </summary>
    Private Function DoMakeWinSCPScriptFileFullPath() As String
        DoMakeWinSCPScriptFileFullPath = G_MyPath & "\" & G_WinSCPScriptFile
    End Function

    ''' <summary>
    ''' Writes the WinSCP script in Shift_JIS, replacing any existing file; returns 0, or -1 if
    ''' creating or writing the file throws.
    ''' </summary>
    Private Function DoMakeScriptFile(ByVal sFullPath As String) As Integer
        Dim b_Append As Boolean = False

        Dim sEncode As String
        Dim nRet As Integer
        sEncode = "shift_jis"    'Ｓ_Encoding As String

        nRet = 0

        Try
            Using Writer As StreamWriter = New StreamWriter(sFullPath, b_Append, System.Text.Encoding.GetEncoding(sEncode))
            If (G_FTP_SSL = 0) Then
                ' %2%, %3% and %1% stand for the user, password and host passed after /parameter
                ' by DoFTPUpload_BYWinSCP.
                Writer.WriteLine("open ftp://%2%:%3%@%1%")
            Else
                Writer.WriteLine("open ftps://%2%:%3%@%1% -explicitssl")


            End If

            ' The normalised folder is stored back into the global. An invalid SERVERFOLDER is
            ' therefore replaced by the default for the rest of the session, and DoSaveFTPInf will
            ' write that value.
            G_FTP_HostDir = DoNormalizeHostDir(G_FTP_HostDir)

            If (G_FTP_HostDir = "") Then
                Writer.WriteLine("cd ./")
            Else
                Writer.WriteLine("cd " & G_FTP_HostDir)
            End If


            ' The local folder is quoted so that a path with spaces stays one argument.
            Writer.WriteLine("lcd " & C_DBLQUAT & G_FTP_LocalFolder & C_DBLQUAT)


            ' Uploads new and changed files from the local folder to the current remote folder;
            ' close and exit then end the session so the WinSCP process can finish.
            Writer.WriteLine("synchronize remote")
            Writer.WriteLine("close")
            Writer.WriteLine("exit")

            Writer.Close()
            End Using
        Catch ex As Exception
            nRet = -1   ''ファイルエラー
        End Try


        DoMakeScriptFile = nRet
    End Function

    Public Function DoNormalizeHostDir(ByVal sHostDir As String) As String
        Dim nRet As Integer
        ' Returns the trimmed folder if DoCheckHostDir accepts it, otherwise
        ' GC_FTP_HOSTDIR_DEFAULT. For example, " /upload " gives "/upload", and "my dir" gives the
        ' default.
        sHostDir = sHostDir.Trim()
        nRet = DoCheckHostDir(sHostDir)
        If (nRet <> 0) Then
            DoNormalizeHostDir = GC_FTP_HOSTDIR_DEFAULT
        Else
            DoNormalizeHostDir = sHostDir
        End If

    End Function

    '.-----------------------------------------------
    '   PROJECT       : ＥｃｏＫｅｅｐｅｒ2 仕上げ
    '-----------------------------------------------
    Public Function DoCheckHostDir(ByVal sHostDir As String) As Integer
        ' Accepts a folder of at least two characters after trimming, made only of '/', '.',
        ' digits and ASCII letters. For example, "./" and "/data/out2" pass, "/" is too short, and
        ' "my_dir" fails on the underscore.
        Dim nChr1 As Integer
        Dim i As Integer

        sHostDir = sHostDir.Trim()
        If (sHostDir.Length < 2) Then
            DoCheckHostDir = -1
            Exit Function
        End If

        ' Checks each character by its Asc code; the first disallowed character ends the scan with
        ' -1.
        For i = 1 To sHostDir.Length Step 1
            nChr1 = Asc(sHostDir.Substring(i - 1, 1))
            If (DoCheckHostDir_1CHR(nChr1) < 0) Then
                DoCheckHostDir = -1
                Exit Function
            End If
        Next i

        DoCheckHostDir = 0
    End Function


    '.-----------------------------------------------
    '   PROJECT       : ＥｃｏＫｅｅｐｅｒ2 仕上げ
    '-----------------------------------------------
    '   機能       　 : １文字数チェック
    '-----------------------------------------------
    Public Function DoCheckHostDir_1CHR(ByVal int1CHR As Integer) As Integer
        ' Returns 0 for codes 46 '.', 47 '/', 48 to 57 for digits, and 65 to 90 and 97 to 122 for
        ' ASCII letters. Everything else returns -1, such as space (32), hyphen (45), underscore
        ' (95) or any non-ASCII character.
        Dim bRes As Integer

        bRes = 0

        If (int1CHR = 47) Then    '/
            Return bRes
        End If
        If (int1CHR = 46) Then    '.
            Return bRes
        End If
        If (int1CHR >= 48 And int1CHR <= 57) Then    '0-9
            Return bRes
        End If

        If (int1CHR >= 65 And int1CHR <= 90) Then    'A-Z
            Return bRes
        End If
        If (int1CHR >= 97 And int1CHR <= 122) Then    'a-z
            Return bRes
        End If
        Return -1
    End Function


    Public Function dirExists(ByVal cred As NetworkCredential, ByVal uri As String) As Boolean

        ' Returns True when the server answers a directory listing request for uri; the proxy is
        ' switched off so the request goes straight to the FTP server.
        Dim request As WebRequest = WebRequest.Create(uri)
        request.Proxy = Nothing
        request.Credentials = cred
        request.Method = System.Net.WebRequestMethods.Ftp.ListDirectory

        Dim response As WebResponse = Nothing
        Try
            response = request.GetResponse

        Catch ex As WebException
            ' Only a protocol error with status ActionNotTakenFileUnavailable (FTP 550) counts as
            ' a missing folder; any other failure is rethrown to the caller.
            If ex.Status = WebExceptionStatus.ProtocolError Then
                Dim ftpResponse As System.Net.FtpWebResponse = CType(ex.Response, System.Net.FtpWebResponse)
                If ftpResponse.StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable Then
                    Return False
                End If
            End If
            Throw

        Finally
            ' response stays Nothing when GetResponse threw, so only a response that was actually
            ' received is closed.
            If response IsNot Nothing Then
                response.Close()
            End If

        End Try
        Return True
    End Function

End Module
