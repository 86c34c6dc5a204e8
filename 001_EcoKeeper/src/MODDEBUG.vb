' Keeps two independent in-memory debug traces and writes each one to its own text file. Each
' trace holds up to 1000 entries of milliseconds since the previous call plus two caller-supplied
' integers. DoDBG_Init clears both traces, the two DoDBG_*Set methods append one entry each, and
' DoDBG_Save writes the files. Init, Save and both Set methods return at once unless G_DebugLog1
' is at least 1. Each trace has its own buffers, counter and last-tick value, so one trace's
' timings never affect the other.
Option Strict On
Option Explicit On
Module ModDEBUG

    'DEBUG用情報を格納  定期処理に入った際に呼ばれるCOUNTER情報
    '定期処理に入った際に呼ばれるCOUNTER
    Private Const C_FILENAME_MULTIPURPOSE_WithoutDateTime As String = "MULTIPURPOSE.TXT"
    ''' <summary>
    ''' The buffers span indices 0..1000, but entries are stored from index 1 because the counter is
    ''' incremented before the store, so index 0 stays 0.
    ''' </summary>
    Private Const C_DBG_MULTIPURPOSECNT_Max As Integer = 1000
    Private Loc_DBG_MULTIPURPOSETick(C_DBG_MULTIPURPOSECNT_Max) As Double          'DEBUG用(定期処理に入った時間です)
    Private Loc_DBG_MULTIPURPOSENumb(C_DBG_MULTIPURPOSECNT_Max) As Integer         'DEBUG用(定期処理のSEQ)
    Private Loc_DBG_MULTIPURPOSENum2(C_DBG_MULTIPURPOSECNT_Max) As Integer         'DEBUG用(定期処理のSEQ)

    ''' <summary>
    ''' Counts the Set calls since init and keeps growing past the maximum, while only the first
    ''' 1000 calls are stored.
    ''' </summary>
    Private Loc_DBG_MULTIPURPOSECnt As Integer = 0                                 'DEBUG用(SystemLogの出力要求があったときのSystem.Environment.TickCount値を加算してゆく
    ''' <summary>
    ''' -1 means no call has been seen yet, so the first recorded delta is 0.
    ''' </summary>
    Private Loc_DBG_MULTIPURPOSELastTickCnt As Integer = -1

    'ソフトシーケンスの確認をしたい
    Private Const C_FILENAME_SNDSEQ_WithoutDateTime As String = "DBGSNDSEQCNT.TXT"
    Private Const C_DBG_SNDSEQCNT_Max As Integer = 1000
    Private Loc_DBG_SndSeqTick(C_DBG_SNDSEQCNT_Max) As Double          'DEBUG用(定期処理に入った時間です)
    Private Loc_DBG_SndSeqNumb(C_DBG_SNDSEQCNT_Max) As Integer         'DEBUG用(定期処理のSEQ)
    Private Loc_DBG_SndSeqNum2(C_DBG_SNDSEQCNT_Max) As Integer         'DEBUG用(定期処理のSEQ)

    Private Loc_DBG_SndSeqCnt As Integer = 0                                 'DEBUG用(SystemLogの出力要求があったときのSystem.Environment.TickCount値を加算してゆく
    Private Loc_DBG_LastTickCnt As Integer = -1


    Public Sub DoDBG_Init()
        If G_DebugLog1 < 1 Then Exit Sub
        DoDBG_MULTIPUPOSEInit()
        DoDBG_SNDSEQInit()
        DoDBG_TRENDDATA_Init()

        Exit Sub
    End Sub

    Public Sub DoDBG_Save()
        If G_DebugLog1 < 1 Then Exit Sub
        DoDBG_MULTIPUPOSECNTSave()
        DoDBG_SNDSEQCNTSave()
        DoDBG_TRENDDATA_Close()
        Exit Sub
    End Sub
    Public Sub DoDBG_MULTIPUPOSESet(ByVal intNum1 As Integer, ByVal intNum2 As Integer)

        If G_DebugLog1 < 1 Then Exit Sub

        ' The delta is in milliseconds from the previous call; for example, a previous 5000 and a
        ' current 5250 store 250. A previous TickCount of zero or below, including the -1 set by
        ' init, gives 0.
        Dim iTickCnt As Integer = System.Environment.TickCount()
        Dim iTickCntSA As Integer
        If Loc_DBG_MULTIPURPOSELastTickCnt > 0 Then
            iTickCntSA = iTickCnt - Loc_DBG_MULTIPURPOSELastTickCnt
        Else
            iTickCntSA = 0
        End If
        Loc_DBG_MULTIPURPOSELastTickCnt = iTickCnt

        ' The count is incremented before the bound check, so calls 1001 and later are counted but
        ' not stored.
        Loc_DBG_MULTIPURPOSECnt = Loc_DBG_MULTIPURPOSECnt + 1

        If Loc_DBG_MULTIPURPOSECnt <= C_DBG_MULTIPURPOSECNT_Max Then
            Loc_DBG_MULTIPURPOSETick(Loc_DBG_MULTIPURPOSECnt) = iTickCntSA
            Loc_DBG_MULTIPURPOSENumb(Loc_DBG_MULTIPURPOSECnt) = intNum1
            Loc_DBG_MULTIPURPOSENum2(Loc_DBG_MULTIPURPOSECnt) = intNum2

        End If

        Exit Sub
    End Sub
    Private Sub DoDBG_MULTIPUPOSECNTSave()

        If G_DebugLog1 < 1 Then Exit Sub

        Dim sFileName As String
        ' The date and time text from KSPBAS1 comes before the fixed name, inside G_MyPath; append
        ' False replaces any file with the same name.
        sFileName = G_MyPath & "\" & KSPBAS1.KSPToday2() & KSPBAS1.KSPTime() & C_FILENAME_MULTIPURPOSE_WithoutDateTime
        Dim append As Boolean = False
        ' Any failure while creating or writing the file is caught and discarded, so the trace
        ' just goes unwritten.
        Try
            Using file As New System.IO.StreamWriter(sFileName, append, System.Text.Encoding.GetEncoding(G_enc_sjis))

            Dim iCnt As Integer
            Dim sLine As String

            ' Clamping keeps the loop from reading past index 1000, and the counter stays clamped
            ' afterwards.
            If Loc_DBG_MULTIPURPOSECnt > C_DBG_MULTIPURPOSECNT_Max Then
                Loc_DBG_MULTIPURPOSECnt = C_DBG_MULTIPURPOSECNT_Max
            End If

            For iCnt = 1 To Loc_DBG_MULTIPURPOSECnt
                ' Converts the stored milliseconds to seconds in place before formatting; for
                ' example, 1234 becomes 1.234 and prints as 01.23.
                Loc_DBG_MULTIPURPOSETick(iCnt) = Loc_DBG_MULTIPURPOSETick(iCnt) / 1000
                sLine = "Tick(Sec)=" & Loc_DBG_MULTIPURPOSETick(iCnt).ToString("00.00") _
                    & "  Seq= " & Loc_DBG_MULTIPURPOSENumb(iCnt).ToString _
                    & "  Num= " & Loc_DBG_MULTIPURPOSENum2(iCnt).ToString
                file.WriteLine(sLine)
            Next iCnt
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Called only from DoDBG_Init, which has already checked G_DebugLog1; it also zeroes index 0.
    ''' </summary>
    Private Sub DoDBG_MULTIPUPOSEInit()
        Loc_DBG_MULTIPURPOSELastTickCnt = -1
        Loc_DBG_MULTIPURPOSECnt = 0

        For iCount As Integer = 0 To C_DBG_MULTIPURPOSECNT_Max
            Loc_DBG_MULTIPURPOSETick(iCount) = 0   'DEBUG用(定期処理に入った時間です)
            Loc_DBG_MULTIPURPOSENumb(iCount) = 0
            Loc_DBG_MULTIPURPOSENum2(iCount) = 0
        Next iCount
        Exit Sub
    End Sub

    ''' <summary>
    ''' Same recording logic as DoDBG_MULTIPUPOSESet, but on the SndSeq buffers with its own last
    ''' tick.
    ''' </summary>
    Public Sub DoDBG_SNDSEQSet(ByVal intSNDSEQ As Integer, ByVal intNum2 As Integer)

        If G_DebugLog1 < 1 Then Exit Sub
        Dim iTickCnt As Integer = System.Environment.TickCount()
        Dim iTickCntSA As Integer
        If Loc_DBG_LastTickCnt > 0 Then
            iTickCntSA = iTickCnt - Loc_DBG_LastTickCnt
        Else
            iTickCntSA = 0
        End If
        Loc_DBG_LastTickCnt = iTickCnt

        Loc_DBG_SndSeqCnt = Loc_DBG_SndSeqCnt + 1

        If Loc_DBG_SndSeqCnt <= C_DBG_SNDSEQCNT_Max Then
            Loc_DBG_SndSeqTick(Loc_DBG_SndSeqCnt) = iTickCntSA
            Loc_DBG_SndSeqNumb(Loc_DBG_SndSeqCnt) = intSNDSEQ
            Loc_DBG_SndSeqNum2(Loc_DBG_SndSeqCnt) = intNum2
        End If

        Exit Sub
    End Sub
    Private Sub DoDBG_SNDSEQCNTSave()

        If G_DebugLog1 < 1 Then Exit Sub

        Dim sFileName As String
        sFileName = G_MyPath & "\" & KSPBAS1.KSPToday2() & KSPBAS1.KSPTime() & C_FILENAME_SNDSEQ_WithoutDateTime
        Dim append As Boolean = False
        Try
            Using file As New System.IO.StreamWriter(sFileName, append, System.Text.Encoding.GetEncoding(G_enc_sjis))

            Dim iCnt As Integer
            Dim sLine As String

            If Loc_DBG_SndSeqCnt > C_DBG_SNDSEQCNT_Max Then
                Loc_DBG_SndSeqCnt = C_DBG_SNDSEQCNT_Max
            End If


            For iCnt = 1 To Loc_DBG_SndSeqCnt
                Loc_DBG_SndSeqTick(iCnt) = Loc_DBG_SndSeqTick(iCnt) / 1000
                ' Lines here start with Tick= instead of Tick(Sec)=, but the values are also
                ' seconds after the division above.
                sLine = "Tick=" & Loc_DBG_SndSeqTick(iCnt).ToString("00.00") _
                    & "  Seq= " & Loc_DBG_SndSeqNumb(iCnt).ToString _
                    & "  Num= " & Loc_DBG_SndSeqNum2(iCnt).ToString
                file.WriteLine(sLine)
            Next iCnt
            End Using
        Catch ex As Exception
        End Try
    End Sub
    Private Sub DoDBG_SNDSEQInit()
        Loc_DBG_LastTickCnt = -1
        Loc_DBG_SndSeqCnt = 0

        For iCount As Integer = 0 To C_DBG_SNDSEQCNT_Max
            Loc_DBG_SndSeqTick(iCount) = 0   'DEBUG用(定期処理に入った時間です)
            Loc_DBG_SndSeqNumb(iCount) = 0
            Loc_DBG_SndSeqNum2(iCount) = 0
        Next iCount
        Exit Sub
    End Sub

    ''' <summary>
    ''' When G_Debug1 &gt; 0 it only maps G_PowrMeterSndPnt values 1 and 2 to the local iCCC and
    ''' every other value to 0; it changes no state outside the method.
    ''' </summary>
    Public Sub DoDEBUG_BreakPoint_DoMakeAndSendCMDtoGetData()

        If G_Debug1 > 0 Then
            Dim iCCC As Integer = 0
            Select Case G_PowrMeterSndPnt
                Case 1
                    iCCC = 1
                Case 2
                    iCCC = 2
                Case Else
                    iCCC = 0
            End Select

        End If

    End Sub
End Module
