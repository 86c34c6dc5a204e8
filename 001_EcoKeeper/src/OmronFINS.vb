''' <summary>
''' Builds ASCII command frames for an Omron controller and sends them through the main form. Each
''' DoMake function joins a fixed sequence: the start code, the unit number, the literal "FA", the
''' wait setting, six header fields of width 2, a memory area code, and a start channel of width 4.
''' All but DoMakeFINS_ReadVar30 then add "00" and a channel count of width 4, and the write
''' builders also add the caller's data. Each DoSend routine builds one frame, adds a checksum over
''' it and then the terminator, and passes the result to DoSendString_2, which forwards it to
''' FrmMain.DoSendCommand. The globals G_CMODE_StartCode, G_FINS_Wait and G_CMODE_Terminator are
''' read on every build, so a change to them affects every later frame.
''' </summary>
Module OmronFINS

    '--------------------------------------
    ' オブジェクト停電復帰確認
    '--------------------------------------
    Private Sub DoSendString_2(ByVal sMsg As String)
        ' The extra parentheses make the argument an expression, so even a ByRef parameter in
        ' DoSendCommand could not write back to sMsg.
        FrmMain.DoSendCommand((sMsg))
    End Sub

    '----------------------------------------------------------
    ' オムロンFINSリードバリアブル送信(8.2互換コマンド)
    '  [IN]intGOUKINo:号機No  , [In]intStartCH 開始CH , [In]intNumCH 取り込むCH数
    '----------------------------------------------------------
    Public Sub DoSendFINS_ReadVar(ByVal intGOUKINo As Integer, ByVal intStartCH As Integer, ByVal intNumCH As Integer)
        ' 8.2互換コマンド
        DoSendFINS_ReadVar82(intGOUKINo, intStartCH, intNumCH)

    End Sub
    '-------------------------------------------------------
    ' オムロンライトFINS制御コマンド送信(3.0)
    ' [IN] : intGOUKINo    : 号機
    '------------------------------------------------------
    Public Sub DoSendFINS_WriteVar30(ByVal intGOUKINo As Integer, ByVal intStartCH As Integer, ByVal intNumCH As Integer, ByVal strWriteData As String)
        Dim sWrite As String
        Dim sChecksum As String

        ' This routine calls the 8.2 builder, so its frame is identical to the one from
        ' DoSendFINS_WriteVar82 for the same arguments, with area code "82" and source address
        ' field 2.
        sWrite = DoMakeFINS_WriteVar82(intGOUKINo, intStartCH, intNumCH, strWriteData)

        ' The checksum covers the whole frame built so far, start code included. It must be taken
        ' after the last field is added, because any character added later would not be covered.
        sChecksum = Omron.Do_Checksum(1, sWrite)

        ' The terminator goes after the checksum and is not part of the checksummed text.
        sWrite = sWrite & sChecksum & G_CMODE_Terminator

        DoSendString_2((sWrite))

    End Sub
    '-------------------------------------------------------
    ' オムロンライトFINS制御コマンド送信(8.2)
    ' [IN] : intGOUKINo    : 号機
    '------------------------------------------------------
    Public Sub DoSendFINS_WriteVar82(ByVal intGOUKINo As Integer, ByVal intStartCH As Integer, ByVal intNumCH As Integer, ByVal strWriteData As String)
        Dim sWrite As String
        Dim sChecksum As String

        sWrite = DoMakeFINS_WriteVar82(intGOUKINo, intStartCH, intNumCH, strWriteData)

        ' Same order as the other senders: build, checksum over the result, then append checksum
        ' and terminator.
        sChecksum = Omron.Do_Checksum(1, sWrite)

        sWrite = sWrite & sChecksum & G_CMODE_Terminator

        DoSendString_2((sWrite))

    End Sub
    '------------------------------------------------
    ' 機能　: オムロンFINSライトコマンド作成(8.2互換)
    ' [In]　: intGOUKINo 号機(2バイト)
    ' [In]　: intStartCH 開始CH(165536)
    ' [In]　: intNumCH   CH数(1-999)
    ' [Out]  ()内:返礼数)
    '-------------------------------------------------
    Public Function DoMakeFINS_WriteVar30(ByVal intGOUKINo As Integer, ByVal intStartCH As Integer, ByVal intNumCH As Integer, ByVal strWriteData As String) As String

        ' The body matches DoMakeFINS_WriteVar82 line for line, including area code "82", so both
        ' return the same string for the same arguments.
        Dim intICF, intDNA, intDA1, intDA2, intSNA, intSA1 As Integer
        Dim strMemAreaCode As String

        ' パラメータセット
        intICF = 0
        intDNA = 0
        intDA1 = 0
        intDA2 = 0
        intSNA = 1
        ' Write frames set this field to 2, and the read builders set it to 1. It is the only
        ' header value that differs between them.
        intSA1 = 2

        ' リード、ライトバリアブルF0:82
        strMemAreaCode = "82"

        ' コマンドデーター作成
        Return G_CMODE_StartCode & _
               DoReturnStringByLength(intGOUKINo, 2) & _
                            "FA" & _
               DoReturnStringByLength(G_FINS_Wait, 1) & _
               DoReturnHexByLength(intICF, 2) & _
               DoReturnHexByLength(intDNA, 2) & _
               DoReturnHexByLength(intDA1, 2) & _
               DoReturnHexByLength(intDA2, 2) & _
               DoReturnHexByLength(intSNA, 2) & _
               DoReturnHexByLength(intSA1, 2) & _
               strMemAreaCode & _
               DoReturnHexByLength(intStartCH, 4) & _
               "00" & _
               DoReturnHexByLength(intNumCH, 4) & _
               strWriteData

    End Function
    '------------------------------------------------
    ' 機能　: オムロンFINSライトコマンド作成(8.2)
    ' [In]　: intGOUKINo 号機(2バイト)
    ' [In]　: intStartCH 開始CH(165536)
    ' [In]　: intNumCH   CH数(1-999)
    ' [Out]  ()内:返礼数)
    '-------------------------------------------------
    Public Function DoMakeFINS_WriteVar82(ByVal intGOUKINo As Integer, ByVal intStartCH As Integer, ByVal intNumCH As Integer, ByVal strWriteData As String) As String

        Dim intICF, intDNA, intDA1, intDA2, intSNA, intSA1 As Integer
        ' strWriteData is appended exactly as given, with no check against intNumCH. The caller
        ' has to supply data already formatted for the requested number of channels.
        Dim strMemAreaCode As String

        ' パラメータセット
        intICF = 0
        intDNA = 0
        intDA1 = 0
        intDA2 = 0
        intSNA = 1
        ' intSA1 is set to 2 here, unlike the read builders.
        intSA1 = 2

        ' リード、ライトバリアブルF0:82
        strMemAreaCode = "82"

        ' コマンドデーター作成
        Return G_CMODE_StartCode & _
               DoReturnStringByLength(intGOUKINo, 2) & _
                            "FA" & _
               DoReturnStringByLength(G_FINS_Wait, 1) & _
               DoReturnHexByLength(intICF, 2) & _
               DoReturnHexByLength(intDNA, 2) & _
               DoReturnHexByLength(intDA1, 2) & _
               DoReturnHexByLength(intDA2, 2) & _
               DoReturnHexByLength(intSNA, 2) & _
               DoReturnHexByLength(intSA1, 2) & _
               strMemAreaCode & _
               DoReturnHexByLength(intStartCH, 4) & _
               "00" & _
               DoReturnHexByLength(intNumCH, 4) & _
               strWriteData

    End Function


    '----------------------------------------------------------
    ' オムロンFINSリードバリアブル30送信
    '  [IN]intGOUKINo:号機No  , [In]intStartCH 開始CH , [In]intNumCH 取り込むCH数
    '----------------------------------------------------------
    Public Sub DoSendFINS_ReadVar30(ByVal intGOUKINo As Integer, ByVal intStartCH As Integer, ByVal intNumCH As Integer)
        Dim sWrite As String
        Dim sChecksum As String

        ' For this variant the frame ends with "02" rather than a channel count, so intNumCH has
        ' no effect on what is sent.
        sWrite = DoMakeFINS_ReadVar30(intGOUKINo, intStartCH, intNumCH)

        sChecksum = Omron.Do_Checksum(1, sWrite)

        sWrite = sWrite & sChecksum & G_CMODE_Terminator

        DoSendString_2((sWrite))

    End Sub

    '----------------------------------------------------------
    ' オムロンFINSリードバリアブル82送信
    '  [IN]intGOUKINo:号機No  , [In]intStartCH 開始CH , [In]intNumCH 取り込むCH数
    '----------------------------------------------------------
    Public Sub DoSendFINS_ReadVar82(ByVal intGOUKINo As Integer, ByVal intStartCH As Integer, ByVal intNumCH As Integer)
        Dim sWrite As String
        Dim sChecksum As String

        ' The 8.2 read frame comes from DoMakeFINSVar through DoMakeFINS_ReadVar82, so changes to
        ' header fields belong there.
        sWrite = DoMakeFINS_ReadVar82(intGOUKINo, intStartCH, intNumCH)

        sChecksum = Omron.Do_Checksum(1, sWrite)

        sWrite = sWrite & sChecksum & G_CMODE_Terminator

        ' Nothing comes back from this call; any reply from the controller has to be handled
        ' wherever FrmMain receives data.
        DoSendString_2((sWrite))

    End Sub

    '------------------------------------------------
    ' 機能　: オムロンFINSリードコマンド作成
    ' [In]　: intGOUKINo 号機(2バイト)
    ' [In]　: intStartCH 開始CH(165536)
    ' [In]　: intNumCH   CH数(1-999)
    ' [Out]  ()内:返礼数)
    '-------------------------------------------------
    Public Function DoMakeFINS_ReadVar30(ByVal intGOUKINo As Integer, ByVal intStartCH As Integer, ByVal intNumCH As Integer) As String
        ' This builder does not use intNumCH. It places area code "30" and the start channel, then
        ' ends with the fixed "02" where other builders place "00" plus the count.
        Dim intICF, intDNA, intDA1, intDA2, intSNA, intSA1 As Integer
        Dim strMemAreaCode As String

        ' リードバリアブル:30
        strMemAreaCode = "30"

        ' パラメータセット
        intICF = 0
        intDNA = 0
        intDA1 = 0
        intDA2 = 0
        intSNA = 1
        ' intSA1 is 1, as in every read frame.
        intSA1 = 1

        ' コマンドデーター作成
        DoMakeFINS_ReadVar30 = G_CMODE_StartCode & _
                                DoReturnStringByLength(intGOUKINo, 2) & _
                                "FA" & _
                                DoReturnStringByLength(G_FINS_Wait, 1) & _
                                DoReturnHexByLength(intICF, 2) & _
                                DoReturnHexByLength(intDNA, 2) & _
                                DoReturnHexByLength(intDA1, 2) & _
                                DoReturnHexByLength(intDA2, 2) & _
                                DoReturnHexByLength(intSNA, 2) & _
                                DoReturnHexByLength(intSA1, 2) & _
                                strMemAreaCode & _
                                DoReturnHexByLength(intStartCH, 4) & _
                                "02"

    End Function

    '------------------------------------------------
    ' 機能　: オムロンFINSリードコマンド作成
    ' [In]　: intGOUKINo 号機(2バイト)
    ' [In]　: intStartCH 開始CH(165536)
    ' [In]　: intNumCH   CH数(1-999)
    ' [Out]  ()内:返礼数)
    '-------------------------------------------------
    Public Function DoMakeFINS_ReadVar82(ByVal intGOUKINo As Integer, ByVal intStartCH As Integer, ByVal intNumCH As Integer) As String
        ' The area code is the only value this wrapper supplies; every other field comes from
        ' DoMakeFINSVar.
        Dim strMemAreaCode As String

        ' リード、ライトバリアブルF0:82
        strMemAreaCode = "82"

        ' For example, start channel 100 and count 10 give a frame whose tail is "82", the width-4
        ' field for 100, "00", then the width-4 field for 10, and DoSendFINS_ReadVar82 appends the
        ' checksum and terminator.
        Return DoMakeFINSVar(intGOUKINo, strMemAreaCode, intStartCH, intNumCH)

    End Function


    ''' <summary>
    ''' This is a general read builder. sMemAreaCode is inserted verbatim between the header and the
    ''' start channel, so the caller must pass it in the exact form the controller expects, as "82"
    ''' does here.
    ''' </summary>
    Public Function DoMakeFINSVar(ByVal intGOUKINo As Integer, ByVal sMemAreaCode As String, ByVal intStartCH As Integer, ByVal intNumCH As Integer) As String
        Dim intICF, intDNA, intDA1, intDA2, intSNA, intSA1 As Integer


        ' パラメータセット
        intICF = 0
        intDNA = 0
        intDA1 = 0
        intDA2 = 0
        intSNA = 1
        ' The header values here match DoMakeFINS_ReadVar30, so read frames differ only in area
        ' code and tail.
        intSA1 = 1

        ' コマンドデーター作成
        Return G_CMODE_StartCode & _
               DoReturnStringByLength(intGOUKINo, 2) & _
               "FA" & _
               DoReturnStringByLength(G_FINS_Wait, 1) & _
               DoReturnHexByLength(intICF, 2) & _
               DoReturnHexByLength(intDNA, 2) & _
               DoReturnHexByLength(intDA1, 2) & _
               DoReturnHexByLength(intDA2, 2) & _
               DoReturnHexByLength(intSNA, 2) & _
               DoReturnHexByLength(intSA1, 2) & _
               sMemAreaCode & _
               DoReturnHexByLength(intStartCH, 4) & _
               "00" & _
               DoReturnHexByLength(intNumCH, 4)

    End Function
End Module
