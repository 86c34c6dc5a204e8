Option Strict Off
Option Explicit On
Module KSPCrypt
    '//**************************************************************
    '// Module to encrypt/decrypt text
    '//**************************************************************
    '//    KSPDoCrypt
    '//**************************************************************

    '// 暗号化アルゴリズム番号
    Public Const C_KeyNo_1 As Integer = 1       '一般テキスト暗号化
    ''' <summary>
    ''' Key types 1 to 5 all pass through DoCrypt1 and DoDeCrypt1. They differ only in the table
    ''' KSPMakeKey builds, so text must be decrypted with the same key type it was encrypted with.
    ''' </summary>
    Public Const C_KeyNo_2UPLOAD As Integer = 2 'アップロードデータ
    Public Const C_KeyNo_3DB As Integer = 3     'データベース内データ
    Public Const C_KeyNo_4DWLOAD As Integer = 4 'ダウンロードデータ
    Public Const C_KeyNo_5INTERNAL2 As Integer = 5 'サーバ間通信データ

    ''' <summary>
    ''' Highest index in LocKeyAscii, i.e. table length minus one, set by DoSwapKey. It is 0 until
    ''' KSPMakeKey has run once, and the per-character functions return 0 while it is below 1.
    ''' </summary>
    Private LocKeyLen As Integer

    ''' <summary>
    ''' Base table for key types 1 to 3. The order of its characters defines each character's
    ''' position before swapping.
    ''' </summary>
    Private LocConvTable1 As String =
               "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz.,- !""#$%&'()*+/:"
    ''' <summary>
    ''' Base table for key type 4, which DoSwapKey uses without swaps.
    ''' </summary>
    Private LocConvTable2 As String =
               "dcbajiXWVUTSRQZYkl89opHGFEDCBAJI07-.POLNMK,mnxwvutsrqzy635421hgfe"
    ''' <summary>
    ''' Base table for key type 5, which DoSwapKey uses without swaps.
    ''' </summary>
    Private LocConvTable3 As String =
               "dcbajiXWVUTSRQZYkl89opHGFEDCBAJI07-.POLNMK,mnxwvutsrqzy635421hgfe"
    ''' <summary>
    ''' Working table rebuilt by every KSPMakeKey call, with 101 slots, so a base table may have at
    ''' most 101 characters. It and LocKeyLen are module-level and shared by all callers, so
    ''' encryptions with different key types must not run at the same time.
    ''' </summary>
    Private LocKeyAscii(100) As Byte

    '//###############################################################
    '//
    '// 名称　: DoCryptHex
    '// 概要　: 暗号化処理の内部関数　HEX文字列化
    '//###############################################################
    Public Function KSPDoCryptHex(intKeyType As Integer,
                                  sSrc As String) As String

        ' Receives the checksum argument of KSPDoCrypt; only the returned string is used here.
        Dim Loc_LVar As Integer = 0
        Dim Loc_sRet As String = ""
        Dim Loc_sOut As String
        Dim aByte As Byte
        Dim j As Integer
        Try
            Loc_sOut = KSPDoCrypt(intKeyType, sSrc, Loc_LVar)
            For j = 1 To Loc_sOut.Length
                ' Each result character, including the four checksum digits, becomes its ANSI
                ' code. Convert.ToByte throws for codes above 255, and the Catch turns that into
                ' an empty result.
                aByte = Convert.ToByte(Asc(Loc_sOut.Substring(j - 1, 1)))
                ' Base-16 Convert.ToString writes lowercase digits with no padding, so 65 becomes
                ' "41". KSPDoDeCryptHex reads the text back two digits at a time.
                Loc_sRet = Loc_sRet + Convert.ToString(aByte, 16)
            Next
        Catch ex As Exception
            Loc_sRet = ""
        End Try

        Return Loc_sRet

    End Function
    '//###############################################################
    '//
    '// 名称　: DoDeCryptHex
    '// 概要　: 暗号化処理の内部関数　HEX文字列化
    '//###############################################################
    Public Function KSPDoDeCryptHex(intKeyType As Integer,
                                    sSrcHex As String) As String

        Dim Loc_LVar As Integer = 0
        Dim Loc_sSrc As String = ""
        Dim Loc_sRet As String = ""
        Dim aByte As Byte
        Dim j As Integer
        Dim s2 As String

        Try

            ' Pairs are read from the start, so with an odd length the last digit is ignored. A
            ' non-hex pair makes Convert.ToByte throw, which gives an empty result.
            For j = 1 To sSrcHex.Length \ 2
                s2 = sSrcHex.Substring((j - 1) * 2, 2)
                aByte = Convert.ToByte(s2, 16)
                ' Chr rebuilds each character from its ANSI code, the reverse of Asc in
                ' KSPDoCryptHex.
                Loc_sSrc = Loc_sSrc + Chr(aByte)
            Next

            Loc_sRet = KSPDoDeCrypt(intKeyType, Loc_sSrc, Loc_LVar)

        Catch ex As Exception
            Loc_sRet = ""
        End Try

        Return Loc_sRet

    End Function
    '//###############################################################
    '//
    '// 名称　: DoCrypt
    '// 概要　: 暗号化処理の内部関数
    '//###############################################################
    Public Function KSPDoCrypt(intKeyType As Integer,
                               sSrc As String,
                               ByRef int32ChkSum As Integer) As String
        Dim bSrc As Byte
        Dim bDest As Byte
        Dim aSrc() As Byte
        Dim int32Src As Integer
        Dim int32Dest As Integer
        Dim int32Chk As Integer
        Dim int32Loc As Integer

        ' Empty input returns an empty string before any key is built.
        int32Src = sSrc.Length
        If int32Src < 1 Then
            Return ""
        End If

        ReDim aSrc(int32Src)

        int32Chk = 0
        KSPDoCrypt = ""
        For int32Dest = 0 To int32Src - 1
            ' Asc gives the ANSI code of each character. A code above 255 makes Convert.ToByte
            ' throw, and nothing in this function catches it.
            aSrc(int32Dest) = Convert.ToByte(Asc(sSrc.Substring(int32Dest, 1)))
        Next
        ' Rebuilds LocKeyAscii for this key type. This must happen before DoCrypt1 runs, because
        ' DoCrypt1 looks each character up in that table.
        int32Loc = KSPMakeKey(intKeyType)

        ' A key type outside 1 to 5 matches no case, so the result stays empty.
        Select Case intKeyType
            Case C_KeyNo_1  'Common Text
                '// loop 主処理 (主キー順)
                For int32Dest = 0 To int32Src - 1
                    ' Each output character depends only on the input character and its index, so
                    ' equal text always gives equal output. int32Chk accumulates across the whole
                    ' loop.
                    bDest = DoCrypt1(aSrc(int32Dest), int32Dest, int32Chk)
                    KSPDoCrypt = KSPDoCrypt & Chr(bDest)
                Next int32Dest
                ' The checksum is appended as four digits, so 37 becomes "0037". DoCrypt1 keeps it
                ' below 10000, so it fits, and the output is always four characters longer than
                ' the input.
                KSPDoCrypt = KSPDoCrypt & int32Chk.ToString("0000")
            Case C_KeyNo_2UPLOAD  'アップロードデータ
                '// loop 主処理 (主キー順)
                For int32Dest = 0 To int32Src - 1
                    bDest = DoCrypt1(aSrc(int32Dest), int32Dest, int32Chk)
                    KSPDoCrypt = KSPDoCrypt & Chr(bDest)
                Next int32Dest
                KSPDoCrypt = KSPDoCrypt & int32Chk.ToString("0000")
            Case C_KeyNo_3DB
                '// loop 主処理 (主キー順)
                For int32Dest = 0 To int32Src - 1
                    bDest = DoCrypt1(aSrc(int32Dest), int32Dest, int32Chk)
                    KSPDoCrypt = KSPDoCrypt & Chr(bDest)
                Next int32Dest
                KSPDoCrypt = KSPDoCrypt & int32Chk.ToString("0000")
            Case C_KeyNo_4DWLOAD  'ダウンロードデータ
                '// loop 主処理 (主キー順)
                For int32Dest = 0 To int32Src - 1
                    bDest = DoCrypt1(aSrc(int32Dest), int32Dest, int32Chk)
                    KSPDoCrypt = KSPDoCrypt & Chr(bDest)
                Next int32Dest
                KSPDoCrypt = KSPDoCrypt & int32Chk.ToString("0000")
            Case C_KeyNo_5INTERNAL2  'サーバ内データ
                '// loop 主処理 (主キー順)
                For int32Dest = 0 To int32Src - 1
                    bDest = DoCrypt1(aSrc(int32Dest), int32Dest, int32Chk)
                    KSPDoCrypt = KSPDoCrypt & Chr(bDest)
                Next int32Dest
                KSPDoCrypt = KSPDoCrypt & int32Chk.ToString("0000")
        End Select

        Return KSPDoCrypt

    End Function

    ''' <summary>
    ''' Reverses KSPDoCrypt: the last four characters are the checksum and the rest are decrypted
    ''' one by one. It returns an empty string if the input is under five characters, the key type
    ''' is not 1 to 5, or the recomputed checksum differs.
    ''' </summary>
    Public Function KSPDoDeCrypt(intKeyType As Integer,
                                 sSrc As String,
                                 ByRef int32ChkSum As Integer) As String
        Dim bSrc As Byte
        Dim bDest As Byte
        Dim aSrc() As Byte
        Dim int32Src As Integer
        Dim int32Dest As Integer
        Dim int32Chk As Integer
        Dim int32Loc As Integer
        Dim int32SumTarget As Integer = 0

        int32Src = sSrc.Length
        If int32Src < 1 Then
            Return ""
        End If

        ReDim aSrc(int32Src)

        int32Chk = 0
        KSPDoDeCrypt = ""
        For int32Dest = 0 To int32Src - 1
            aSrc(int32Dest) = Convert.ToByte(Asc(sSrc.Substring(int32Dest, 1)))
        Next
        If int32Src < 5 Then
            Return ""
        End If
        ' From here int32Src counts only the encrypted characters. For example, a 10-character
        ' input holds 6 of them followed by 4 checksum digits.
        int32Src = int32Src - 4
        ' Val reads the trailing four characters. Non-numeric checksum text gives 0, which matches
        ' only if the recomputed sum is also 0.
        int32SumTarget = Val(sSrc.Substring(sSrc.Length - 4, 4))
        ' The table must be built with the same key type used for encryption, or the positions no
        ' longer line up.
        int32Loc = KSPMakeKey(intKeyType)

        Select Case intKeyType
            Case C_KeyNo_1  'Common Text
                '// loop 主処理 (主キー順)
                For int32Dest = 0 To int32Src - 1
                    ' DoDeCrypt1 adds the recovered plaintext position, which is the same value
                    ' DoCrypt1 added, so unaltered input reproduces the stored sum.
                    bDest = DoDeCrypt1(aSrc(int32Dest), int32Dest, int32Chk)
                    KSPDoDeCrypt = KSPDoDeCrypt & Chr(bDest)
                Next int32Dest
                ' On a mismatch the decrypted text is discarded, so the caller cannot tell a
                ' checksum failure from empty input.
                If int32SumTarget <> int32Chk Then
                    KSPDoDeCrypt = ""
                End If
            Case C_KeyNo_2UPLOAD  'アップロードデータ
                '// loop 主処理 (主キー順)
                For int32Dest = 0 To int32Src - 1
                    bDest = DoDeCrypt1(aSrc(int32Dest), int32Dest, int32Chk)
                    KSPDoDeCrypt = KSPDoDeCrypt & Chr(bDest)
                Next int32Dest
                If int32SumTarget <> int32Chk Then
                    KSPDoDeCrypt = ""
                End If

            Case C_KeyNo_3DB
                '// loop 主処理 (主キー順)
                For int32Dest = 0 To int32Src - 1
                    bDest = DoDeCrypt1(aSrc(int32Dest), int32Dest, int32Chk)
                    KSPDoDeCrypt = KSPDoDeCrypt & Chr(bDest)
                Next int32Dest
                If int32SumTarget <> int32Chk Then
                    KSPDoDeCrypt = ""
                End If


            Case C_KeyNo_4DWLOAD  'ダウンロードデータ
                '// loop 主処理 (主キー順)
                For int32Dest = 0 To int32Src - 1
                    bDest = DoDeCrypt1(aSrc(int32Dest), int32Dest, int32Chk)
                    KSPDoDeCrypt = KSPDoDeCrypt & Chr(bDest)
                Next int32Dest
                If int32SumTarget <> int32Chk Then
                    KSPDoDeCrypt = ""
                End If


            Case C_KeyNo_5INTERNAL2  'サーバ内データ
                '// loop 主処理 (主キー順)
                For int32Dest = 0 To int32Src - 1
                    bDest = DoDeCrypt1(aSrc(int32Dest), int32Dest, int32Chk)
                    KSPDoDeCrypt = KSPDoDeCrypt & Chr(bDest)
                Next int32Dest
                If int32SumTarget <> int32Chk Then
                    KSPDoDeCrypt = ""
                End If

        End Select

        Return KSPDoDeCrypt

    End Function
    '//###############################################################
    '//
    '// 名称　: DoCrypt1
    '// 概要　: 暗号化処理（一般テキスト）　
    '//###############################################################
    Private Function DoCrypt1(bSrc As Byte,
                              intLoc As Integer,
                              ByRef intChkSum As Integer) As Byte

        Dim bDest As Byte = 0
        Dim Loc_LenTmp As Integer
        Dim Loc_NTmp As Integer
        Dim Loc_BaseKeyLoc As Integer
        Dim Loc_bDest As Integer

        ' LocKeyLen below 1 means KSPMakeKey has not built a table yet.
        If LocKeyLen < 1 Then
            Return 0
        End If

        ' Shift for this character: index+1 modulo 50. The shift therefore runs 1 to 49, then 0,
        ' repeating every 50 characters.
        Loc_LenTmp = intLoc + 1
        Loc_NTmp = Loc_LenTmp Mod 50

        ' One-based position of the character in the swapped table, or 0 when the character is not
        ' in it.
        Loc_BaseKeyLoc = DoRetConvTableLoc(bSrc)

        ' The position moves forward by the shift and wraps into 1..LocKeyLen. Example: position
        ' 10 at index 0 gives shift 1, and (10+1-1) Mod L + 1 = 11, so the output is
        ' LocKeyAscii(10).
        Loc_bDest = (Loc_BaseKeyLoc + Loc_NTmp - 1) Mod LocKeyLen + 1

        bDest = LocKeyAscii(Loc_bDest - 1)

        ' The checksum sums plaintext positions, not output bytes, and wraps at 10000 so it stays
        ' within four digits.
        intChkSum = intChkSum + Loc_BaseKeyLoc
        intChkSum = intChkSum Mod 10000

        Return bDest

    End Function
    '//###############################################################
    '//
    '// 名称　: DoCrypt2
    '// 概要　: 暗号化処理（アップロードデータ）
    '//###############################################################
    Private Function DoCrypt2UPLOAD(bSrc As Byte,
                                    intLoc As Integer,
                                    ByRef intChkSum As Integer) As Byte

        Dim bDest As Byte = 0
        If LocKeyLen < 1 Then
            Return 0
        End If


        Return bDest

    End Function
    '//###############################################################
    '//
    '// 名称　: DoCrypt3
    '// 概要　: 暗号化処理（データーベース内データ）
    '//###############################################################
    Private Function DoCrypt3DB(bSrc As Byte,
                                intLoc As Integer,
                                ByRef intChkSum As Integer) As Byte

        Dim bDest As Byte = 0
        If LocKeyLen < 1 Then
            Return 0
        End If


        Return bDest

    End Function
    '//###############################################################
    '//
    '// 名称　: DoCrypt4
    '// 概要　: 暗号化処理（ダウンロードデータ）
    '//###############################################################
    Private Function DoCrypt4DWLOAD(bSrc As Byte,
                                    intLoc As Integer,
                                    ByRef intChkSum As Integer) As Byte

        Dim bDest As Byte = 0
        If LocKeyLen < 1 Then
            Return 0
        End If

        Return bDest

    End Function
    '//###############################################################
    '//
    '// 名称　: DoCrypt5INTERNAL2
    '// 概要　: 暗号化処理（サーバ内通信データ）
    '//###############################################################
    Private Function DoCrypt5INTERNAL2(bSrc As Byte,
                                       intLoc As Integer,
                                       ByRef intChkSum As Integer) As Byte

        Dim bDest As Byte = 0
        If LocKeyLen < 1 Then
            Return 0
        End If


        Return bDest

    End Function
    '//###############################################################
    '//
    '// 名称　: DoDeCrypt1
    '// 概要　: 暗号化処理（一般テキスト）　
    '//###############################################################
    Private Function DoDeCrypt1(bSrc As Byte,
                                intLoc As Integer,
                                ByRef intChkSum As Integer) As Byte

        Dim bDest As Byte = 0
        Dim Loc_LenTmp As Integer
        Dim Loc_NTmp As Integer
        Dim Loc_BaseKeyLoc As Integer
        Dim Loc_bDest As Integer

        If LocKeyLen < 1 Then
            Return 0
        End If

        ' Same shift as DoCrypt1, so the index passed in must equal the index the character had
        ' when it was encrypted.
        Loc_LenTmp = intLoc + 1
        Loc_NTmp = Loc_LenTmp Mod 50

        Loc_BaseKeyLoc = DoRetConvTableLoc(bSrc)
        ' Moves the position back by the shift; adding LocKeyLen first keeps the Mod operand
        ' non-negative. Continuing DoCrypt1's example: position 11 with shift 1 gives (11-1-1+L)
        ' Mod L + 1 = 10, the original position.
        Loc_bDest = (Loc_BaseKeyLoc - Loc_NTmp - 1 + LocKeyLen) Mod LocKeyLen + 1

        bDest = LocKeyAscii(Loc_bDest - 1)
        ' Adds the recovered position, matching DoCrypt1's sum of plaintext positions.
        intChkSum = intChkSum + Loc_bDest
        intChkSum = intChkSum Mod 10000

        Return bDest

    End Function
    '//###############################################################
    '//
    '// 名称　: DoDeCrypt2
    '// 概要　: 暗号化処理（アップロードデータ）
    '//###############################################################
    Private Function DoDeCrypt2UPLOAD(bSrc As Byte,
                                      intLoc As Integer,
                                      ByRef intChkSum As Integer) As Byte

        Dim bDest As Byte = 0
        If LocKeyLen < 1 Then
            Return 0
        End If


        Return bDest

    End Function
    '//###############################################################
    '//
    '// 名称　: DoDeCrypt3
    '// 概要　: 暗号化処理（データーベース内データ）
    '//###############################################################
    Private Function DoDeCrypt3DB(bSrc As Byte,
                                  intLoc As Integer,
                                  ByRef intChkSum As Integer) As Byte

        Dim bDest As Byte = 0
        If LocKeyLen < 1 Then
            Return 0
        End If

        Return bDest

    End Function
    '//###############################################################
    '//
    '// 名称　: DoDeCrypt4
    '// 概要　: 暗号化処理（ダウンロードデータ）
    '//###############################################################
    Private Function DoDeCrypt4DWLOAD(bSrc As Byte,
                                 intLoc As Integer,
                                 ByRef intChkSum As Integer) As Byte

        Dim bDest As Byte = 0
        If LocKeyLen < 1 Then
            Return 0
        End If


        Return bDest

    End Function
    '//###############################################################
    '//
    '// 名称　: DoDeCrypt5INTERNAL2
    '// 概要　: 暗号化処理（サーバ内データ）
    '//###############################################################
    Private Function DoDeCrypt5INTERNAL2(bSrc As Byte,
                                     intLoc As Integer,
                                     ByRef intChkSum As Integer) As Byte

        Dim bDest As Byte = 0
        If LocKeyLen < 1 Then
            Return 0
        End If


        Return bDest

    End Function

    '//###############################################################
    '//
    '// 名称　: KSPMakeKey
    '// 概要　: 暗号化用アルゴリズムの生成処理
    '//###############################################################
    Public Function KSPMakeKey(intKeyType As Integer) As Integer

        ' Types 1 to 3 share LocConvTable1 and differ only in the swaps DoSwapKey applies. Any
        ' other type leaves the previous call's table in place.
        Select Case intKeyType
            Case C_KeyNo_1  'common_text
                DoSwapKey(intKeyType, LocConvTable1)
            Case C_KeyNo_2UPLOAD  'アップロード
                DoSwapKey(intKeyType, LocConvTable1)
            Case C_KeyNo_3DB  'phpMysql
                DoSwapKey(intKeyType, LocConvTable1)
            Case C_KeyNo_4DWLOAD  'ダウンロード
                DoSwapKey(intKeyType, LocConvTable2)
            Case C_KeyNo_5INTERNAL2  'サーバ内
                DoSwapKey(intKeyType, LocConvTable3)
        End Select


        ' Returns LocKeyLen, which is the highest table index, not the number of characters.
        Return LocKeyLen

    End Function
    '//###############################################################
    '//
    '// 名称　: DoSwapKey
    '// 概要　: 変換テーブルのスワップ　
    '//###############################################################
    Private Sub DoSwapKey(intKeyType As Integer,
                          sBaseKey As String)

        Dim int32Loc As Integer

        ' LocKeyLen becomes the last index, so the copy loop includes that index, and the whole
        ' table must fit in LocKeyAscii's 101 slots.
        LocKeyLen = sBaseKey.Length - 1
        For int32Loc = 0 To LocKeyLen
            LocKeyAscii(int32Loc) = Convert.ToByte(Asc(sBaseKey.Substring(int32Loc, 1)))
        Next int32Loc

        ' Each of types 1 to 3 swaps a fixed list of index pairs in the copied table, reaching
        ' index 63, so the base table needs at least 64 characters. Within each list no index
        ' appears twice, so the order of the pairs does not change the result.
        Select Case intKeyType
            Case C_KeyNo_1  'common_text
                DoSwap1(0, 62)
                DoSwap1(1, 63)
                DoSwap1(2, 20)
                DoSwap1(3, 21)
                DoSwap1(4, 22)
                DoSwap1(5, 23)
                DoSwap1(6, 24)
                DoSwap1(7, 25)
                DoSwap1(8, 48)
                DoSwap1(9, 49)
                DoSwap1(10, 61)
                DoSwap1(11, 60)
                DoSwap1(12, 59)
                DoSwap1(13, 58)
                DoSwap1(14, 57)
                DoSwap1(15, 56)
                DoSwap1(16, 55)
                DoSwap1(17, 54)
                DoSwap1(18, 53)
                DoSwap1(19, 52)
                DoSwap1(36, 35)
                DoSwap1(37, 34)
                DoSwap1(38, 33)
                DoSwap1(39, 32)
                DoSwap1(40, 31)
                DoSwap1(41, 30)
                DoSwap1(42, 29)
                DoSwap1(43, 28)
                DoSwap1(44, 27)
                DoSwap1(45, 26)
            Case C_KeyNo_2UPLOAD  'アップロード
                ' Uses the same index groups as type 1 but pairs them differently.
                DoSwap1(0, 49)
                DoSwap1(1, 62)
                DoSwap1(2, 63)
                DoSwap1(3, 20)
                DoSwap1(4, 21)
                DoSwap1(5, 22)
                DoSwap1(6, 23)
                DoSwap1(7, 24)
                DoSwap1(8, 25)
                DoSwap1(9, 48)
                DoSwap1(10, 60)
                DoSwap1(11, 59)
                DoSwap1(12, 58)
                DoSwap1(13, 57)
                DoSwap1(14, 56)
                DoSwap1(15, 55)
                DoSwap1(16, 54)
                DoSwap1(17, 53)
                DoSwap1(18, 52)
                DoSwap1(19, 61)
                DoSwap1(36, 34)
                DoSwap1(37, 33)
                DoSwap1(38, 32)
                DoSwap1(39, 31)
                DoSwap1(40, 30)
                DoSwap1(41, 29)
                DoSwap1(42, 28)
                DoSwap1(43, 27)
                DoSwap1(44, 26)
                DoSwap1(45, 35)
            Case C_KeyNo_3DB 'server DB
                DoSwap1(0, 62)
                DoSwap1(1, 25)
                DoSwap1(2, 24)
                DoSwap1(3, 21)
                DoSwap1(4, 23)
                DoSwap1(5, 22)
                DoSwap1(6, 20)
                DoSwap1(7, 63)
                DoSwap1(8, 48)
                DoSwap1(9, 49)
                DoSwap1(10, 59)
                DoSwap1(11, 58)
                DoSwap1(12, 57)
                DoSwap1(13, 56)
                DoSwap1(14, 55)
                DoSwap1(15, 54)
                DoSwap1(16, 53)
                DoSwap1(17, 52)
                DoSwap1(18, 61)
                DoSwap1(19, 60)
                DoSwap1(36, 33)
                DoSwap1(37, 32)
                DoSwap1(38, 31)
                DoSwap1(39, 30)
                DoSwap1(40, 29)
                DoSwap1(41, 28)
                DoSwap1(42, 27)
                DoSwap1(43, 26)
                DoSwap1(44, 35)
                DoSwap1(45, 34)

            ' Types 4 and 5 get no swaps, so their working table is their base table unchanged.
            Case C_KeyNo_4DWLOAD  'ダウンロード

            Case C_KeyNo_5INTERNAL2  'サーバ内

        End Select


    End Sub

    '//###############################################################
    '//
    '// 名称　: DoSwap
    '// 概要　: 変換テーブルのスワップ　
    '//###############################################################
    Private Sub DoSwap1(intSwapLoc1 As Integer,
                        intSwapLoc2 As Integer)

        Dim bSWork As Byte

        ' Swaps two bytes of LocKeyAscii in place. Both indexes must be within 0..100 or the array
        ' access throws.
        bSWork = LocKeyAscii(intSwapLoc1)
        LocKeyAscii(intSwapLoc1) = LocKeyAscii(intSwapLoc2)
        LocKeyAscii(intSwapLoc2) = bSWork

    End Sub
    '//###############################################################
    '//
    '// 名称　: DoRetConvTableLoc
    '// 概要　: 変換テーブル内の位置を返す
    '//###############################################################
    Private Function DoRetConvTableLoc(bSrc As Byte) As Integer

        Dim int32Loc As Integer
        Dim Loc_BaseKeyLoc As Integer

        Loc_BaseKeyLoc = 0
        ' Linear search from index 0 that returns the first match as index+1, which keeps 0 free
        ' to mean not found.
        For int32Loc = 0 To LocKeyLen
            If bSrc = LocKeyAscii(int32Loc) Then
                Loc_BaseKeyLoc = int32Loc + 1
                Exit For
            End If
        Next int32Loc

        ' When 0 is returned, DoCrypt1 treats the character as position 0, so after decryption a
        ' table character stands in its place.
        Return Loc_BaseKeyLoc

    End Function

End Module
