Option Strict Off
Option Explicit On
''' <summary>
''' Both functions return the chosen full path, or an empty string when the user cancels.
''' </summary>
Module KSPCommonDialog
    'ファイル・ダイアログを表示する
    Public Function KSPShowOpenDialog(ByVal sDefaultDir As String,
                                      ByVal sDefaultFileName As String,
                                      ByVal SExtName As String,
                                      ByVal sDefaultFilter As String) As String
        '///ファイルを開くダイアログを表示する
        Dim Loc_Ret As String = ""
        Dim orgDir As String
        Dim orgFileName As String

        ' The directory read here is handed back to KSpSetCurrentDir before the dialog is shown.
        ' KSPShowSaveDialog does the same only after its dialog closes.
        orgDir = KSPBAS1.KSPGetCurrentDir()

        '最初に「ファイル名」で表示されるファイル名
        Dim openFileDialog1 As New OpenFileDialog()
        ' SExtName is appended as-is, so it must carry its own leading dot. The FilterIndex of 2
        ' set below is one-based and selects the second description|pattern pair in
        ' sDefaultFilter.
        openFileDialog1.FileName = sDefaultFileName & SExtName
        '最初に表示されるディレクトリ
        openFileDialog1.InitialDirectory = sDefaultDir


        '.txtや.batなどの選択
        openFileDialog1.Filter = sDefaultFilter
        '最初に表示されるフィルタ
        openFileDialog1.FilterIndex = 2

        'ダイアログのタイトル
        openFileDialog1.Title = "開くファイルを選択してください"
        'ダイアログボックスを閉じる前に現在のディレクトリを復元
        openFileDialog1.RestoreDirectory = True
        'ファイルが実際に存在する場合にTrueを返す
        openFileDialog1.CheckFileExists = True
        'パスが存在する場合にTrueを返し
        openFileDialog1.CheckPathExists = True

        Call KSPBAS1.KSpSetCurrentDir(orgDir)

        ' CheckFileExists stops the dialog from accepting a name that does not exist, so an OK
        ' result names an existing file.
        If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            '選択されたファイル名を返す
            Loc_Ret = openFileDialog1.FileName
        Else
            Loc_Ret = ""
        End If

        KSPShowOpenDialog = Loc_Ret
    End Function


    Public Function KSPShowSaveDialog(ByVal sDefaultDir As String,
                                      ByVal sDefaultFileName As String,
                                      ByVal SExtName As String,
                                      ByVal sDefaultFilter As String) As String

        Dim sSaveFileName As String
        Dim orgDir As String
        Dim orgFileName As String

        Dim Loc_Ret As String = ""

        orgDir = KSPBAS1.KSPGetCurrentDir()


        ' Set up like the open dialog, with the same filter string rules and the second filter
        ' preselected. OverwritePrompt only asks the user to confirm choosing an existing file;
        ' nothing is written here.
        Dim saveFileDialog1 As New SaveFileDialog()

        '最初に「ファイル名」で表示されるファイル名
        saveFileDialog1.FileName = sDefaultFileName & SExtName

        '最初に表示されるディレクトリ
        saveFileDialog1.InitialDirectory = sDefaultDir

        '.txtや.batなどの選択
        saveFileDialog1.Filter = sDefaultFilter

        '最初に表示されるフィルタ
        saveFileDialog1.FilterIndex = 2

        'ダイアログのタイトル
        saveFileDialog1.Title = "保存先のファイルを選択してください"
        'ダイアログボックスを閉じる前に現在のディレクトリを復元
        saveFileDialog1.RestoreDirectory = True
        '既に存在するファイル名を指定したとき警告する
        'デフォルトでTrue
        saveFileDialog1.OverwritePrompt = True
        'パスが存在しない場合に警告メッセージを表示する
        'デフォルトでTrue
        saveFileDialog1.CheckPathExists = True

        If saveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            '選択されたファイル名の表示
            Loc_Ret = saveFileDialog1.FileName
        Else
            Loc_Ret = ""
        End If

        KSPShowSaveDialog = Loc_Ret

        ' Runs after the result is stored, so the current directory is restored whether the user
        ' saved or cancelled.
        Call KSPBAS1.KSpSetCurrentDir(orgDir)

    End Function
End Module
