' Holds the launcher's shared settings and the helpers that its forms call. Init runs first: it
' fixes the application directory and logging, then fills the global fields from the sections of
' the system INI file, keeping each value inside its allowed range. The form helpers switch, show
' and dispose windows. The position helpers place a form in the screen working area and set where
' a panel sits inside it. The character filters are meant for KeyPress handling: each returns the
' typed character to accept it, or Nothing, which for a Char is Chr(0), to reject it.
Option Explicit On

Module ModMain

    Public Const GC_MAXLINE_LISTBOX As Integer = 1000 '最大行数

    Public G_MaxLine_Listbox As Integer = GC_MAXLINE_LISTBOX   '件数
    Public G_WinMaximizeFlag As Integer = 0           'フォームの大きさを使用できるwindow最大化モードで起動する
    Public G_TopMost As Integer = 0                    'MlClientの最前面表示
    Public G_PosX_Adjust As Integer = 0                       '位置調整(X)
    Public G_PosY_Adjust As Integer = 0                        '位置調整(Y)

    Public Const GC_MAX_QUEUE As Int32 = 1024
    ''' <summary>
    ''' 1024 / 256 gives 4. Option Strict is not on in this file, so the Double result of "/"
    ''' becomes the Int32 constant.
    ''' </summary>
    Public Const GC_MAX_QUEUE_UDP As Int32 = GC_MAX_QUEUE / 256

    Public G_MyPath As String
    Public G_Preview As Integer = 1

    Public GC_INIFILE As String = "ECOKEEPERLAUNCHER_SYSTEM.INI"
    Public G_Debug As Integer = 0
    Public G_Debug2 As Integer = 0

    Public Const GC_SYSTEMTIMERINTERVAL As Integer = 1000 'システムタイマー間隔 時計（ミリ秒）
    Public Const GC_MEASYSTEMTIMERINTERVAL As Integer = 1000 'メニュータイマー間隔 計測データ（ミリ秒）
    Public Const GC_MEAINTERVALCNT_DEFAULT As Integer = 10 'メニュータイマー間隔 計測データ（ミリ秒）
    Public G_MeaDataIntervalCnt As Integer = GC_MEAINTERVALCNT_DEFAULT 'メニュータイマー間隔 初期値は入力しない
    Public Const GC_SIMTIMERINTERVAL As Integer = 1000 'シュミレートデータ（ミリ秒）
    Public G_SimulationMode As Integer = 0
    Public GC_SIMULINTERVALCNT_DEFAULT As Integer = 10 'メニュータイマー間隔 計測データ（ミリ秒）
    Public G_SimulDataInterval As Integer = GC_SIMULINTERVALCNT_DEFAULT 'シュミレートデータ間隔
    Public G_MYSCREENTYPE As Integer = 1    '0:mediaplayer 1: animation 2::picture 3:before

    Public Const GC_START_MSG As String = "Start."
    Public Const GC_END_MSG As String = "End."
    Public Const GC_PROGRAM_TITLE As String = "地下タンク管理システム"

#Region "起動時の初期処理"
    ''' <summary>
    ''' G_MyPath has to be set before InitDefault runs, because the INI file path is built from it.
    ''' Logging is started before any setting is read.
    ''' </summary>
    Public Sub Init(ByVal strLogName As String)
        '作業ディレクトリーの確認・承認
        G_MyPath = KSPMyAppDir()
        KSPLoggingInit_WithMainName(strLogName)
        'デフォルト処理ー
        InitDefault()
    End Sub

    Public G_FileCodeType As String = "shift-jis"

    ''' <summary>
    ''' Each lookup passes the field's current value as the default. A missing key therefore keeps
    ''' the value the field was declared with. Val returns 0 for text that is not numeric, and the
    ''' implicit conversion from Double rounds to the nearest Integer.
    ''' </summary>
    Private Sub InitDefault()
        Dim strFileName, strSec As String

        strFileName = G_MyPath & "\" & GC_INIFILE
        strSec = "SYSTEM"
        G_MyLOGLevelNow = Val(KSPDoGetIniString(strSec, "LogLevel", "5", strFileName))
        G_WinMaximizeFlag = Val(KSPDoGetIniString(strSec, "DISPMAX", "1", strFileName))
        G_MaxLine_Listbox = Val(KSPDoGetIniString(strSec, "MAXLINE_LISTBOX", GC_MAXLINE_LISTBOX.ToString, strFileName))
        ' The listbox line count is held between 10 and 5000. For example, 3 becomes 10, 8000
        ' becomes 5000, and 0 from a non-numeric value becomes 10.
        If G_MaxLine_Listbox < GC_MEAINTERVALCNT_DEFAULT Then
            G_MaxLine_Listbox = GC_MEAINTERVALCNT_DEFAULT
        End If
        If G_MaxLine_Listbox > 5000 Then
            G_MaxLine_Listbox = 5000
        End If
        strSec = "SCREEN"
        G_MYSCREENTYPE = Val(KSPDoGetIniString(strSec, "SCREEN", G_MYSCREENTYPE.ToString, strFileName))
        strSec = "MEASURE"
        G_MeaDataIntervalCnt = Val(KSPDoGetIniString(strSec, "INTERVAL", G_MeaDataIntervalCnt.ToString, strFileName))
        ' An interval below 2 goes back to the default of 10 and is not raised to 2. For example,
        ' 1 becomes 10, while 2 is kept.
        If G_MeaDataIntervalCnt < 2 Then
            G_MeaDataIntervalCnt = GC_MEAINTERVALCNT_DEFAULT
        End If
        strSec = "SIMULATION"
        G_SimulationMode = Val(KSPDoGetIniString(strSec, "MODE", G_SimulationMode.ToString, strFileName))
        G_SimulDataInterval = Val(KSPDoGetIniString(strSec, "INTERVAL", G_SimulDataInterval.ToString, strFileName))
        If G_SimulDataInterval < 2 Then
            G_SimulDataInterval = GC_SIMULINTERVALCNT_DEFAULT
        End If
        strSec = "DEBUG"
        G_Debug = Val(KSPDoGetIniString(strSec, "DEBUG", G_Debug.ToString, strFileName))
        G_Debug2 = Val(KSPDoGetIniString(strSec, "DEBUG2", G_Debug2.ToString, strFileName))
    End Sub
#End Region

#Region "フォーム"
    ''' <summary>
    ''' The source form is only hidden and stays alive. The target is shown modelessly, so this call
    ''' returns at once. The result is always 0.
    ''' </summary>
    Public Function DoNextForm(ByVal fromFORM As Form, ByVal toFORM As Form) As Integer
        Dim intRet As Integer = 0
        fromFORM.Hide()
        intRet = DoFormModeless(toFORM)
        Return intRet
    End Function

    ''' <summary>
    ''' The form is closed and then disposed, so the caller must not show this instance again. The
    ''' result is always 0.
    ''' </summary>
    Public Function DoRetToMenuForm(ByVal myFORM As Form) As Integer
        Dim intRet As Integer = 0
        myFORM.Close()
        myFORM.Dispose()
        Return intRet
    End Function

    Public Function DoShowSubForm(ByVal frm1 As Form) As Integer
        Dim intRet As Integer = 0
        intRet = DoFormModal(frm1)
        Return intRet
    End Function

    ''' <summary>
    ''' ShowDialog blocks until the dialog closes, and then the form is disposed. A fresh instance
    ''' is needed for each call. The result is always 0.
    ''' </summary>
    Public Function DoFormModal(ByVal frm1 As Form) As Integer
        Dim intRet As Integer = 0
        frm1.ShowDialog()
        frm1.Dispose()
        Return intRet
    End Function

    ''' <summary>
    ''' Show returns immediately and the form stays owned by the caller, which must close it later,
    ''' for example through DoRetToMenuForm.
    ''' </summary>
    Public Function DoFormModeless(ByVal frm1 As Form) As Integer
        Dim intRet As Integer = 0
        frm1.Show()
        Return intRet
    End Function
#End Region

#Region "フォームPosition変更"

    ''' <summary>
    ''' Centres the form in the working area through DoSetCenterForm2.
    ''' </summary>
    Public Sub DoAdjustFormLocation(ByRef Fm As Form, ByRef Pn As Panel)
        Call DoSetCenterForm2(Fm, Pn)
    End Sub

    ''' <summary>
    ''' Puts the form's bottom-right corner at the bottom-right of the working area. For example, a
    ''' 1920x1040 area and an 800x600 form give the location (1120, 440).
    ''' </summary>
    Public Sub DoAdjustFormLocation2(ByRef Fm As Form, ByRef Pn As Panel)
        Dim intWidth As Integer
        Dim intHeight As Integer

        intWidth = System.Windows.Forms.SystemInformation.WorkingArea.Width
        intHeight = System.Windows.Forms.SystemInformation.WorkingArea.Height

        With Fm
            .Location = New Point(intWidth - Fm.Width, _
                                    intHeight - Fm.Height)
            ' The panel is centred horizontally. Its top is then halved, so it sits at a quarter
            ' of the free height. For example, form height 800 and panel height 400 give
            ' (800-400)/2 = 200, then 100.
            Pn.Top = Convert.ToInt32((Fm.Height - Pn.Height) / 2)
            Pn.Left = Convert.ToInt32((Fm.Width - Pn.Width) / 2)
            Pn.Top = Convert.ToInt32(Pn.Top / 2)
            If G_TopMost <> 0 Then
                Fm.TopMost = True
            Else
                Fm.TopMost = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same panel placement and TopMost rule as DoAdjustFormLocation2, but the form itself is
    ''' centred in the working area.
    ''' </summary>
    Private Sub DoSetCenterForm2(ByRef Fm As Form, ByRef Pn As Panel)
        Dim intWidth As Integer
        Dim intHeight As Integer

        intWidth = System.Windows.Forms.SystemInformation.WorkingArea.Width
        intHeight = System.Windows.Forms.SystemInformation.WorkingArea.Height
        With Fm
            ' Integer division "\" keeps the coordinates whole. For example, a 1920x1040 area and
            ' a 1000x600 form give (460, 220).
            .Location = New Point((intWidth - Fm.Width) \ 2, _
                                    (intHeight - Fm.Height) \ 2)
            Pn.Top = Convert.ToInt32((Fm.Height - Pn.Height) / 2)
            Pn.Left = Convert.ToInt32((Fm.Width - Pn.Width) / 2)
            Pn.Top = Convert.ToInt32(Pn.Top / 2)
            If G_TopMost <> 0 Then
                Fm.TopMost = True
            Else
                Fm.TopMost = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Gives the form a fixed border and sizes it to the primary screen's full bounds, less
    ''' G_PosY_Adjust in height. The panel is then placed the same way as in the other position
    ''' helpers.
    ''' </summary>
    Private Sub DoSetCenterForm(ByRef Fm As Form, ByRef Pn As Panel)
        Fm.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Fm.Top = G_PosX_Adjust
        Fm.Left = G_PosY_Adjust
        Fm.Width = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        Fm.Height = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - G_PosY_Adjust
        Pn.Top = Convert.ToInt32((Fm.Height - Pn.Height) / 2)
        Pn.Left = Convert.ToInt32((Fm.Width - Pn.Width) / 2)
        Pn.Top = Convert.ToInt32(Pn.Top / 2)
        If G_TopMost <> 0 Then
            Fm.TopMost = True
        Else
            Fm.TopMost = False
        End If
    End Sub

#End Region

#Region "文字チェックルーチン"
    ''' <summary>
    ''' Accepts only digits, backspace, Ctrl+C and Ctrl+V. Every other character returns Chr(0).
    ''' </summary>
    Public Function fncCheckChrInt(ByVal c As Char) As Char

        Select Case c

            ' Allow the digits 0 through 9: 
            Case "0" To "9"
                Return c

            ' Allows the backspace character: 
            Case Chr(CInt(Keys.Back))
                Return c

            ' Allows Ctrl+C and Ctrl+V: 
            Case Chr(3), Chr(22)
                Return c

            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' A digit passes only if some word of the tooltip text begins with that same digit. For
    ''' example, the tooltip "1:Auto 2:Manual" accepts '2' but rejects '3'.
    ''' </summary>
    Public Function fncCheckChrToolTipText(ByVal c As Char, ByVal pstrToolTipText As String) As Char
        Dim tmpArray() As String
        Dim idx As Integer
        Select Case c

            ' Allow the digits 0 through 9: 
            Case "0" To "9"
                '同じ数字無ければ、返す
                tmpArray = pstrToolTipText.Replace("　", " ").Split(" ")
                For idx = 0 To tmpArray.Length - 1
                    If tmpArray(idx).Length > 0 Then
                        If tmpArray(idx).Substring(0, 1) = c.ToString Then
                            Return c
                        End If
                    End If
                Next idx
                Return Nothing

            ' Allows the backspace character: 
            Case Chr(CInt(Keys.Back))
                Return c

            ' Allows Ctrl+C and Ctrl+V: 
            Case Chr(3), Chr(22)
                Return c

            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Digits and '.' are accepted. Each call sees only one character, so how many '.' characters
    ''' there are, or where they sit, is not checked here.
    ''' </summary>
    Public Function fncCheckChrSng(ByVal c As Char) As Char

        Select Case c

            ' Allow the digits 0 through 9: 
            Case "0" To "9"
                Return c
            Case "."
                Return c
            ' Allows the backspace character: 
            Case Chr(CInt(Keys.Back))
                Return c

            ' Allows Ctrl+C and Ctrl+V: 
            Case Chr(3), Chr(22)
                Return c

            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Accepts digits and '/', as used in typed dates, plus backspace, Ctrl+C and Ctrl+V.
    ''' </summary>
    Public Function fncCheckChrDay(ByVal c As Char) As Char

        Select Case c

            ' Allow the digits 0 through 9: 
            Case "0" To "9"
                Return c

            Case "/"
                Return c

            ' Allows the backspace character: 
            Case Chr(CInt(Keys.Back))
                Return c

            ' Allows Ctrl+C and Ctrl+V: 
            Case Chr(3), Chr(22)
                Return c

            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Runs three checks in order. First, digits pass at once and the six characters " &amp; ' &lt;
    ''' &gt; ? are rejected. Next, printable ASCII and the half-width ranges are accepted. Last,
    ''' backspace and the Ctrl characters are accepted, and everything else returns Chr(0).
    ''' </summary>
    Public Function fncCheckChrHankaku(ByVal c As Char) As Char

        Select Case c

            ' Allow the digits 0 through 9: 
            Case "0" To "9"
                Return c

                '半角をチェックする
            Case Else
                Select Case c
                    Case """"
                        Return Nothing
                    Case "&"
                        Return Nothing
                    Case "'"
                        Return Nothing
                    Case "<"
                        Return Nothing
                    Case ">"
                        Return Nothing
                    Case "?"
                        Return Nothing
                End Select
        End Select

        '通常の半角だ。
        Select Case c
            ' Space through '~' covers printable ASCII. The rejected characters never reach this
            ' point, because they have already returned.
            Case (" "c) To ("~"c)
                Return c
            ' These two ranges lie in the Unicode Halfwidth and Fullwidth Forms block. Full-width
            ' characters fall outside them and are rejected.
            Case (Microsoft.VisualBasic.ChrW(65382)) To (Microsoft.VisualBasic.ChrW(65439))
                Return c
            Case (Microsoft.VisualBasic.ChrW(65377)) To (Microsoft.VisualBasic.ChrW(65379))
                Return c
            Case Else

        End Select


        Select Case c

            ' Allows the backspace character: 
            Case Chr(CInt(Keys.Back))
                Return c

            ' Allows Ctrl+C and Ctrl+V: 
            Case Chr(3), Chr(22)
                Return c

            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Rejects only the six quote and markup characters and a carriage return (Enter). Anything
    ''' else, full-width or not, is returned unchanged.
    ''' </summary>
    Public Function fncCheckChrZenkaku(ByVal c As Char) As Char

        Select Case c

            Case """"
                Return Nothing
            Case "&"
                Return Nothing
            Case "'"
                Return Nothing
            Case "<"
                Return Nothing
            Case ">"
                Return Nothing
            Case "?"
                Return Nothing
            Case Chr(13)
                Return Nothing
            Case Else
                Return c
        End Select
    End Function


#End Region

End Module
