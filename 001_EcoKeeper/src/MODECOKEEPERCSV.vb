''' <summary>
''' Loads one day of hourly data lines from an external CSV into shared arrays and writes them back
''' out. DoReadExternalCSVType1 treats a line as data when its first field is a YY/MM/DD date and as
''' a comment otherwise. It validates each data line's date and HH:MM time through
''' DoConvertCSVDataDateTime, keeps the first line seen for each hour 1..23 with its fields
''' reordered by G_CSVType1Order, and keeps up to five comment lines. DoSave1CSVFileCommon then
''' writes the comments and the 24 hour slots as Shift_JIS text. G_CSVType1Order has to be filled
''' before reading, because every stored line is rebuilt through it.
''' </summary>
Module ModEcoKeeperCSV

    Public G_CSVFolder As String

    Private Const CLoc_MAXITEM As Integer = 20                'CSV×ラスの定義数
    ''' <summary>
    ''' Holds the fields of the current line, indexed 1..20 by position, and is reused for every
    ''' line.
    ''' </summary>
    Private Loc_Item(CLoc_MAXITEM) As String      'CSV×ラスの定義数


    Public G_CSVType1Order(CLoc_MAXITEM) As Integer             'CSV  TYPE=1の項目の出力順を格納(TYPE=1) 初期値はモジュールローカル_InitでセットしてからCSVフィ×ル読込み

    Public G_CSVPowerMetrData_Today As String                        '入力CSVにあった、調査日時(20xx/mm/dd)書き出し時のタイトル見出しに使う
    ''' <summary>
    ''' The reader fills only slots 1..23, so slot 0 stays empty.
    ''' </summary>
    Public G_CSVPowerMetrData_1Day(23) As String        '当日の１時間ごとのデータ 23=24時
    Public G_CSVPowerMetrData_CmtCnt As Integer                                  '取り込んだCSVにコメントがあったときのコメント数  CSVにコメントがある場合
    Public G_CSVPowerMetrData_Comment(5) As String                    '取り込んだCSVにコメントがあれば格納する  MAX5行


    ''' <summary>
    ''' Returns how many distinct hours were loaded (0..23). The shared arrays are cleared before
    ''' the Try, so a missing or unreadable file leaves them empty and returns 0, and a failure
    ''' partway through returns the count reached so far.
    ''' </summary>
    Public Function DoReadExternalCSVType1(ByVal sFileFullPath As String) As Integer

        Dim iPnt As Integer
        Dim sDat As String
        Dim iItemCount As Integer


        Dim iHour As Integer
        Dim iRetHeader As Integer
        Dim iLoadDayCount As Integer = 0  '充足されたLine数

        G_CSVPowerMetrData_Today = ""
        G_CSVPowerMetrData_CmtCnt = 0
        For iPnt = 0 To 5
            G_CSVPowerMetrData_Comment(iPnt) = ""
        Next iPnt

        For iPnt = 0 To 23
            G_CSVPowerMetrData_1Day(iPnt) = ""
        Next iPnt
        Try
            Using reader As New System.IO.StreamReader(sFileFullPath, System.Text.Encoding.Default)
            While reader.Peek() >= 0
                sDat = reader.ReadLine()
                ' Lines of one to three characters are dropped as well and are not kept as
                ' comments.
                If sDat.Length >= 4 Then '4文字以上は何か処理する 空行.CRはスキップ
                    iPnt = 1
                    Loc_Item(1) = KSPBAS1.KspGetField(iPnt, sDat)


                    ' A first field that is not a valid YY/MM/DD date makes the whole line a
                    ' comment.
                    Dim iMykind As Integer = DoCheckIfData(Loc_Item(1))

                    If iMykind = 0 Then
                        For iItemCount = 2 To CLoc_MAXITEM '以降の項目を取り込む
                            Loc_Item(iItemCount) = KSPBAS1.KspGetField(iPnt, sDat)
                        Next iItemCount

                        ' The arguments are passed by reference, so on success Loc_Item(1) and
                        ' Loc_Item(2) are rewritten; for example, "17/08/11" and "12:05" become
                        ' "20170811" and "120500", and iHour becomes 12.
                        iRetHeader = DoConvertCSVDataDateTime(Loc_Item(1), Loc_Item(2), iHour)

                        '正常にデータが取り込めたか調べる
                        'iRetHeaderが0(正常)  iHourが1～23(0時を含まない)
                        If iRetHeader = 0 And (iHour > 0 And iHour <= 23) Then

                            ' Takes the converted date of the first accepted line; later lines
                            ' with another date do not change it.
                            If G_CSVPowerMetrData_Today = "" Then G_CSVPowerMetrData_Today = Loc_Item(1)

                            '同一時刻のCSVがあってもA/L取り込まないこととする

                            '未読込時刻なら取り込む
                            If G_CSVPowerMetrData_1Day(iHour) = "" Then
                                iLoadDayCount = iLoadDayCount + 1
                                '取り込む
                                For iItemCount = 1 To CLoc_MAXITEM
                                    ' Position n of the stored line takes field
                                    ' G_CSVType1Order(n), so an order starting 2,1 puts the
                                    ' converted time before the date.
                                    If iItemCount = 1 Then
                                        G_CSVPowerMetrData_1Day(iHour) = Loc_Item(G_CSVType1Order(iItemCount))
                                    Else
                                        G_CSVPowerMetrData_1Day(iHour) = G_CSVPowerMetrData_1Day(iHour) & "," & Loc_Item(G_CSVType1Order(iItemCount))
                                    End If
                                Next iItemCount
                            Else
                                '読込済みならスキップ
                            End If
                        End If
                    Else
                        ' Comments beyond the fifth are dropped, and only indices 0..4 are filled.
                        If G_CSVPowerMetrData_CmtCnt < 5 Then
                            G_CSVPowerMetrData_Comment(G_CSVPowerMetrData_CmtCnt) = sDat

                            G_CSVPowerMetrData_CmtCnt = G_CSVPowerMetrData_CmtCnt + 1
                        End If
                    End If

                End If
                'テキストファイルからの読み込み処理
            End While
            reader.Close()
            End Using

        Catch ex As Exception
        End Try

        ' Counts accepted hours, not lines read; duplicate hours, hour 0 and rejected lines add
        ' nothing.
        Return iLoadDayCount
    End Function

    ''' <summary>
    ''' For intType 1 the file is created or truncated but nothing is written. Any other type writes
    ''' the kept comments first, then the 24 hour slots in order 0..23, one line each, with an empty
    ''' slot giving an empty line.
    ''' </summary>
    Public Sub DoSave1CSVFileCommon(ByVal intType As Integer, ByVal sFileName As String)

        'ディレクトリが存在しない場合作成する

        KSPBAS1.KSPDoMakeCascadeDir2MakeFile(sFileName)

        Try

            ' Output is fixed to Shift_JIS and overwrite mode, and any I/O error is caught and
            ' ignored.
            Using file As New System.IO.StreamWriter(sFileName, False, System.Text.Encoding.GetEncoding("shift_jis"))
            Dim iPnt As Integer

            Dim iCmtCnt As Integer
            For iPnt = 0 To 23
                If iPnt = 0 AndAlso intType <> 1 Then
                    ' Only non-empty comment entries are written, and all of them come before the
                    ' line for hour 0.
                    For iCmtCnt = 0 To 5
                        If G_CSVPowerMetrData_Comment(iCmtCnt).Length <> 0 Then
                            file.WriteLine(G_CSVPowerMetrData_Comment(iCmtCnt))
                        End If
                    Next iCmtCnt
                End If
                If intType <> 1 Then
                    file.WriteLine(G_CSVPowerMetrData_1Day(iPnt))
                End If

            Next iPnt

            file.Close()
            End Using
        Catch ex As Exception
        End Try
        Exit Sub
    End Sub

    ''' <summary>
    ''' Returns 0, -1 for a bad date or -2 for a bad time. Only the date's length, month and day and
    ''' the time's length and hour are checked; the slash positions are left to DoCheckIfData. On an
    ''' error, sDate and sTime are left unchanged and intHour stays 0.
    ''' </summary>
    Public Function DoConvertCSVDataDateTime(ByRef sDate As String, ByRef sTime As String, ByRef intHour As Integer) As Integer

        '8桁の日付データを20170811形式に  YYYYMMDD
        '5桁の時刻データを0123 などの2桁-2桁形式に
        '0=正常終了
        '-1=日付データ異常
        '-2=時刻データ異常

        intHour = 0

        '最初に日付データの生成を行う()
        '1)妥当性のみをチェックする
        'Length≠8
        '8/ 11/ 2017 ← "/"の位置もチェックする 位置にも意味があるのでチェックする

        Dim LocYYYYMMDD As String

        Dim iRet As Integer
        If sDate.Length <> 8 Then
            iRet = -1
            Return iRet
        End If

        ' The month is taken from characters 4-5 of YY/MM/DD; Val gives 0 for non-digits, which
        ' then fails the range check.
        Dim iM As Integer = CInt(Val(Mid(sDate, 4, 2)))                      'M=MM
        If iM < 1 Or iM > 12 Then
            iRet = -1
            Return iRet
        End If

        iM = CInt(Val(Mid(sDate, 7, 2)))                      'D=DD
        If iM < 1 Or iM > 31 Then
            iRet = -1
            Return iRet
        End If

        '次にjikoku-- 8/ 11/ 12:05


        If Not sTime.Length = 5 Then
            iRet = -2
            Return iRet
        End If
        ' The hour comes from the first two characters of HH:MM; the minutes are copied without
        ' any check.
        iM = CInt(Val(Mid(sTime, 1, 2)))                                   'H=HH
        If iM < 0 Or iM > 23 Then
            iRet = -2
            Return iRet
        End If


        '8/ 11/ 2017 → 20170811 ##
        LocYYYYMMDD = "20" & Mid(sDate, 1, 2) & Mid(sDate, 4, 2) & Mid(sDate, 7, 2)

        '0  :12:05   → 001205   ##HHMMSS

        Dim LocHHMMSS As String = Mid(sTime, 1, 2) & Mid(sTime, 4, 2) & "00"
        ' The results are written back only after every check has passed.
        sDate = LocYYYYMMDD
        sTime = LocHHMMSS

        '1～23にする
        intHour = CInt(Val(Mid(sTime, 1, 2)))

        iRet = 0
        Return iRet
    End Function

    ''' <summary>
    ''' Returns 0 for a YY/MM/DD field and a separate negative code for each failed test (-10 empty,
    ''' -1 length, -2 and -3 slash, -4 month, -5 day); the reader only tests for 0.
    ''' </summary>
    Private Function DoCheckIfData(ByVal sFirstField As String) As Integer

        '0        YY/MM/DD形式の日付
        '負の値   日付以外(コメントとみなす)

        Dim iRet As Integer
        Const CLoc_LEN_YYYYMMDD As Integer = 8

        iRet = 0

        ' In VB a String compared to Nothing is also true for an empty string, so an empty first
        ' field returns -10.
        If sFirstField = Nothing Then
            iRet = -10
            Return iRet
        End If
        If Not sFirstField.Length = CLoc_LEN_YYYYMMDD Then
            iRet = -1
            Return iRet
        Else
            If Not Mid(sFirstField, 3, 1) = "/" Then
                iRet = -2
                Return iRet
            Else
                If Not Mid(sFirstField, 6, 1) = "/" Then
                    iRet = -3
                    Return iRet
                Else
                    Dim iM As Integer = CInt(Val(Mid(sFirstField, 4, 2)))                      'M=MM
                    If iM < 1 Or iM > 12 Then
                        iRet = -4
                        Return iRet
                    End If
                    ' The day range 1..31 is checked without regard to the month, so 17/02/31
                    ' passes.
                    iM = CInt(Val(Mid(sFirstField, 7, 2)))                      'D=DD
                    If iM < 1 Or iM > 31 Then
                        iRet = -5
                        Return iRet
                    End If

                End If
            End If

            'OK
            iRet = 0
        End If


        Return iRet
    End Function

End Module
