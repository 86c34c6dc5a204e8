' Keeps up to ten menu job entries, each a title and a job path, read from and written to the
' MENUJOB section of an INI file in the application directory. Init in ModMain must set G_MyPath
' first. Slots 1 to 10 are used. Keys are numbered with two digits, so slot 3 reads TITLE03 and
' JOB03. Each job value passes through KSPMakeFullpath_ForCheckInput both when it is read and when
' it is saved.
Option Strict On
Option Explicit On

Module ModMenuJob

    Public Const GC_MENUJOBMAX As Integer = 10
    ''' <summary>
    ''' The arrays are declared with an upper bound of GC_MENUJOBMAX, giving 11 elements. Index 0 is
    ''' never used by the loops below.
    ''' </summary>
    Public G_MenuJobTitle(GC_MENUJOBMAX) As String
    Public G_MenuJob(GC_MENUJOBMAX) As String
    Const C_MENUJOB_INIFILE As String = "MENUJOB.INI"

#Region "初期処理"
    ''' <summary>
    ''' JOB メニューの初期処理
    ''' </summary>
    Public Sub InitMenuJob()
        DoReadJobMenuInf()
    End Sub
#End Region

#Region "トレーサビリティ　ジョブデータ　変更対応"

    ''' <summary>
    ''' メニュー設定データの初期処理
    ''' </summary>
    Public Sub DoReadJobMenuInf()
        Dim strFileName As String
        Dim strIdx As String
        Dim i As Integer
        Dim strItemJob As String

        strFileName = G_MyPath & "\" & C_MENUJOB_INIFILE
        ' Every slot is cleared before reading, so nothing from an earlier load survives a missing
        ' key.
        For i = 1 To GC_MENUJOBMAX
            G_MenuJobTitle(i) = ""
            G_MenuJob(i) = ""
        Next i
        For i = 1 To GC_MENUJOBMAX
            strIdx = "TITLE" & Format(i, "00")
            G_MenuJobTitle(i) = KSPDoGetIniString("MENUJOB", strIdx, "", strFileName)
            strIdx = "JOB" & Format(i, "00")
            strItemJob = KSPDoGetIniString("MENUJOB", strIdx, "", strFileName)
            G_MenuJob(i) = KSPMakeFullpath_ForCheckInput(strItemJob)
        Next i
    End Sub


    ''' <summary>
    ''' Writes an empty value to all twenty keys first, then writes the current titles and jobs in a
    ''' second pass.
    ''' </summary>
    Public Sub DoSaveJobMenuInf()
        Dim strFileName As String
        Dim strIdx As String
        Dim i As Integer

        strFileName = G_MyPath & "\" & C_MENUJOB_INIFILE
        For i = 1 To GC_MENUJOBMAX
            strIdx = "TITLE" & Format(i, "00")
            KSPDoSetIniString("MENUJOB", strIdx, _
                            "", strFileName)
            strIdx = "JOB" & Format(i, "00")
            KSPDoSetIniString("MENUJOB", strIdx, _
                "", strFileName)
        Next i
        For i = 1 To GC_MENUJOBMAX
            strIdx = "TITLE" & Format(i, "00")
            KSPDoSetIniString("MENUJOB", strIdx, _
                            G_MenuJobTitle(i), strFileName)
            strIdx = "JOB" & Format(i, "00")
            ' The normalised path is stored back into G_MenuJob, so the array in memory matches
            ' what is saved to the file.
            G_MenuJob(i) = KSPMakeFullpath_ForCheckInput(G_MenuJob(i))
            KSPDoSetIniString("MENUJOB", strIdx, _
                G_MenuJob(i), strFileName)
        Next i
    End Sub
#End Region

End Module
