''' <summary>
''' Keeps sixteen parameters as text in a table indexed 1 to 16, with a second table of the same
''' size used as a snapshot. DoEcoKeeper_PARAInit fills both tables with "0000" and then loads the
''' live table from the file built by ModEcoKeeperFile, reading section "PARAM", keys ITEM01 to
''' ITEM16; DoWriteEcoKeeperParameter writes the same keys back. DoFeedBackEcoKeeperData2Param
''' copies six numeric values into slots 1-3 and 11-13 as formatted text. The save and restore
''' routines copy every slot between the two tables. The remaining functions turn entered text into
''' display strings or into four-character fields padded or cut by DoRet4KETAStr.
''' </summary>
Module ModEcoKeeperParameter
    Public Const GC_ECOKEEPER_PARA_CNT As Integer = 16
    Public Const GC_ECOKEEPER_PARA_STA As Integer = &H35C

    Public Const GC_ECOKEEPER_PARA_LEN As Integer = 4 * 4

    ''' <summary>
    ''' Serves both as a placeholder slot value and as a Format pattern that zero-pads a rounded
    ''' integer to at least four digits.
    ''' </summary>
    Public Const GC_ECOKEEPER_PARA_DUMMY As String = "0000"

    ''' <summary>
    ''' The upper bound of 16 gives 17 elements; every loop here runs from 1, so index 0 is never
    ''' read or written.
    ''' </summary>
    Public G_EcoKeeperParameter(GC_ECOKEEPER_PARA_CNT) As String
    Public G_EcoKeeperParameterSaveTemp(GC_ECOKEEPER_PARA_CNT) As String

    Private sSEC As String = "PARAM"

    ' -------------------------------------------------------------------------------
    '   ルーチン名   : ＥｃｏＫｅｅｐｅｒ－パラメータクラス設定
    '
    '   機能概要     : EcoKeeperパラメータファイルをクラスにセット
    ' -------------------------------------------------------------------------------
    Sub DoEcoKeeper_PARAInit()

        Dim I As Integer

        ' The read that follows assigns all sixteen live slots again, so "0000" persists only in
        ' the snapshot table until the next save.
        For I = 1 To GC_ECOKEEPER_PARA_CNT
            G_EcoKeeperParameter(I) = GC_ECOKEEPER_PARA_DUMMY
            G_EcoKeeperParameterSaveTemp(I) = GC_ECOKEEPER_PARA_DUMMY
        Next

        Call DoReadEcoKeeperParameter()

    End Sub

    ' -------------------------------------------------------------------------------
    '   ルーチン名   : EcoKeeper－パラメータロード
    '
    '   機能概要     : EcoKeeperパラメータファイルのロード
    ' -------------------------------------------------------------------------------
    Public Sub DoReadEcoKeeperParameter()
        Dim ii As Integer
        Dim wkKey As String
        Dim wkDef As String
        Dim wkFullPath As String


        ' *ＥｃｏＫｅｅｐｅｒ－パラメータファイルフルパス名生成
        wkFullPath = ModEcoKeeperFile.DoMakeEcoKeeperParameterFileFullPath()


        ' An empty default is passed for every key, so nothing here supplies "0000" for a key the
        ' file lacks.
        wkDef = ""
        For ii = 1 To GC_ECOKEEPER_PARA_CNT
            ' Format pads the index to two digits: ii = 7 gives "ITEM07" and ii = 16 gives
            ' "ITEM16", the same keys the write routine uses.
            wkKey = "ITEM" + Format(ii, "00")
            G_EcoKeeperParameter(ii) = ModEcoKeeperLib.DoGetIniString2(sSEC, wkKey, wkDef, wkFullPath)
        Next


    End Sub

    ' -------------------------------------------------------------------------------
    '   ルーチン名   : EcoKeeper－パラメータセーブ
    '
    '   機能概要     : EcoKeeperパラメータファイルのセーブ
    ' -------------------------------------------------------------------------------
    Sub DoWriteEcoKeeperParameter()
        Dim ii As Integer
        Dim wkKey As String
        Dim wkFullPath As String


        ' *ＥｃｏＫｅｅｐｅｒ－パラメータファイルフルパス名生成
        wkFullPath = ModEcoKeeperFile.DoMakeEcoKeeperParameterFileFullPath()

        For ii = 1 To GC_ECOKEEPER_PARA_CNT
            wkKey = "ITEM" + Format(ii, "00")
            ' All sixteen slots are written, including those that were never changed since
            ' loading.
            ModEcoKeeperLib.DoSetIniString(sSEC, wkKey, G_EcoKeeperParameter(ii), wkFullPath)
        Next

    End Sub

    ' -------------------------------------------------------------------------------
    '   ルーチン名   : ＥｃｏＫｅｅｐｅｒフィードバックデータから
    '　　　　　　　　　　　　　　　EcoKeeper－パラメータ領域にフィードバック処理
    '
    '   機能概要     : EcoKeeperフィードバックデータの情報を元に、EcoKeeper－パラメータ領域を更新
    ' -------------------------------------------------------------------------------
    Sub DoFeedBackEcoKeeperData2Param()

        ' Values 1-3 go to slots 1-3 and values 4-6 to slots 11-13; every other slot keeps its
        ' text. "0.0" keeps one decimal (23.46 gives "23.5") and "0" rounds to a whole number.
        G_EcoKeeperParameter(1) = G_EcoKeeperParaVal(1).ToString("0.0")
        G_EcoKeeperParameter(2) = G_EcoKeeperParaVal(2).ToString("0.0")
        G_EcoKeeperParameter(3) = G_EcoKeeperParaVal(3).ToString("0")
        G_EcoKeeperParameter(11) = G_EcoKeeperParaVal(4).ToString("0.0")
        G_EcoKeeperParameter(12) = G_EcoKeeperParaVal(5).ToString("0.0")
        G_EcoKeeperParameter(13) = G_EcoKeeperParaVal(6).ToString("0")

    End Sub

    ' -------------------------------------------------------------------------------
    '   ルーチン名   : EcoKeeper－パラメータ保存
    ' -------------------------------------------------------------------------------
    Sub DoSaveEcoKeeperParameterTemporary()
        Dim ii As Integer


        ' Overwrites the whole snapshot, so a restore afterwards brings back exactly the values
        ' present at this call.
        For ii = 1 To GC_ECOKEEPER_PARA_CNT
            G_EcoKeeperParameterSaveTemp(ii) = G_EcoKeeperParameter(ii)
        Next

    End Sub

    ' -------------------------------------------------------------------------------
    '   ルーチン名   : EcoKeeper－パラメータ復帰
    ' -------------------------------------------------------------------------------
    Sub DoRestoreEcoKeeperParameterTemporary()
        Dim ii As Integer

        For ii = 1 To GC_ECOKEEPER_PARA_CNT
            G_EcoKeeperParameter(ii) = G_EcoKeeperParameterSaveTemp(ii)
        Next

    End Sub

    ' -------------------------------------------------------------------------------
    '   ルーチン名   : EcoKeeper－布団温度
    ' -------------------------------------------------------------------------------
    Function DoRetStrValEcoKeeper(strText As String) As String
        Dim tmpVal As Double, lngI As Integer
        ' Val reads the leading numeric part and stops at the first character it cannot parse, so
        ' "abc" yields 0 and "25x" yields 25.
        tmpVal = Val(Trim(strText))


        '   '.' 検査処理
        lngI = InStr(strText, ".")

        ' Either branch gives one decimal place: "25" becomes "25.0" and "25.36" becomes "25.4".
        If lngI > 0 Then

            '   小数点ありの場合
            DoRetStrValEcoKeeper = Format(tmpVal, "0.0")

        Else

            '   小数点なしの場合
            DoRetStrValEcoKeeper = Format(tmpVal, "0.0")

        End If


    End Function

    ' -------------------------------------------------------------------------------
    '   ルーチン名   : EcoKeeper－パラメータ
    ' -------------------------------------------------------------------------------
    Function DoRetStrValEcoKeeper2(strText As String) As String
        Dim tmpVal As Double, lngI As Integer
        tmpVal = Val(Trim(strText))


        '   '.' 検査処理
        lngI = InStr(strText, ".")

        ' InStr runs on the untrimmed text, so trailing spaces after the dot count as decimal
        ' digits below.
        If lngI > 0 Then

            '   小数点ありの場合
            Select Case strText.Length - lngI
                ' Length minus the 1-based dot position is the count of characters after the dot:
                ' "1.25" has length 4 and dot at 2, so 2 decimals. One digit, or more than five,
                ' falls to "0.0".
                Case 2
                    DoRetStrValEcoKeeper2 = Format(tmpVal, "0.00")
                Case 3
                    DoRetStrValEcoKeeper2 = Format(tmpVal, "0.000")
                Case 4
                    DoRetStrValEcoKeeper2 = Format(tmpVal, "0.0000")
                Case 5
                    DoRetStrValEcoKeeper2 = Format(tmpVal, "0.00000")
                Case Else
                    DoRetStrValEcoKeeper2 = Format(tmpVal, "0.0")
            End Select

        Else

            '   小数点なしの場合
            DoRetStrValEcoKeeper2 = Format(tmpVal, "0")

        End If


    End Function

    ' -------------------------------------------------------------------------------
    '   ルーチン名   : EcoKeeper－パラメータ
    ' -------------------------------------------------------------------------------
    Function DoRetStrValEcoKeeperCmd(strText As String) As String
        Dim tmpVal As Double, lngI As Integer
        tmpVal = Val(Trim(strText))


        '   '.' 検査処理
        lngI = InStr(strText, ".")

        If lngI > 0 Then

            '   小数点ありの場合
            tmpVal = tmpVal * 10

            ' The value is scaled by 10, rounded to an integer and zero-padded, so "25.3" becomes
            ' 253 and then "0253". For "1234.5", 12345 is cut to its last four characters, "2345".
            DoRetStrValEcoKeeperCmd = DoRet4KETAStr(Format(tmpVal, GC_ECOKEEPER_PARA_DUMMY))

        Else

            '   小数点なしの場合
            tmpVal = tmpVal * 10

            DoRetStrValEcoKeeperCmd = DoRet4KETAStr(Format(tmpVal, GC_ECOKEEPER_PARA_DUMMY))

        End If


    End Function

    ' -------------------------------------------------------------------------------
    '   ルーチン名   : EcoKeeper－パラメータ
    ' -------------------------------------------------------------------------------
    Function DoRetStrValEcoKeeperCmd2(strText As String) As String
        Dim tmpVal As Double, lngI As Integer
        tmpVal = Val(Trim(strText))


        '   '.' 検査処理
        lngI = InStr(strText, ".")

        If lngI > 0 Then

            '   小数点ありの場合
            tmpVal = tmpVal * 1

            ' With a factor of 1 the value is only rounded and padded: "12.7" becomes "0013".
            DoRetStrValEcoKeeperCmd2 = DoRet4KETAStr(Format(tmpVal, GC_ECOKEEPER_PARA_DUMMY))

        Else

            '   小数点なしの場合
            tmpVal = tmpVal * 1

            DoRetStrValEcoKeeperCmd2 = DoRet4KETAStr(Format(tmpVal, GC_ECOKEEPER_PARA_DUMMY))

        End If


    End Function

    ' -------------------------------------------------------------------------------
    '   ルーチン名   : 4ケタのストリングを生成
    ' -------------------------------------------------------------------------------
    Public Function DoRet4KETAStr(strIN As String) As String

        ' Exactly four characters are returned as they are; longer input keeps its rightmost four,
        ' so "-0015" becomes "0015".
        If strIN.Length = 4 Then
            DoRet4KETAStr = strIN
        ElseIf strIN.Length > 4 Then
            DoRet4KETAStr = strIN.Substring(strIN.Length - 4, 4)
        Else
            ' Prefixing "0000" ensures at least four characters before the cut: "7" becomes
            ' "00007" and then "0007".
            strIN = GC_ECOKEEPER_PARA_DUMMY + strIN
            DoRet4KETAStr = strIN.Substring(strIN.Length - 4, 4)
        End If


    End Function

End Module
