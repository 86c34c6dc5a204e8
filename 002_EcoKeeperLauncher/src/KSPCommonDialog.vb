Option Strict On
Option Explicit On

Module KSPCommonDialog
    ' ******************************************************************************
    '   関数名:KSPShowOpenDialog
    '  機能詳細:ファイルを開くダイアログボックスを表示してファイル名を返す
    ' 　　呼出:KSPShowOpenDialog(sDefaultDir,sDefaultFileName,SExtName,sDefaultFilter)
    '　　引数(左->右　I:入力 O:出力)
    '　　　　　　　　名称　　 　　　I/O 内容
    '       String sDefaultDir          I デフォルトのフォルダ
    '       String sDefaultFileName     I デフォルトファイル名
    '       String sExtName             I デフォルトの拡張子
    '       String sDefaultFilter       I デフォルトを絞り込むためのフィルタ
    '　戻り値:String:選択したファイルのフルパス、キャンセルの場合は""
    ' ******************************************************************************
    Public Function KSPShowOpenDialog _
                    (ByVal sDefaultDir As String _
                    , ByVal sDefaultFileName As String _
                    , ByVal SExtName As String _
                    , ByVal sDefaultFilter As String _
                    ) As String
        ' FilterIndex is one-based and set to 2, so sDefaultFilter should list at least two pairs,
        ' with the specific extension second. The starting name is sDefaultFileName with SExtName
        ' appended, e.g. "Data" and ".ini" give "Data.ini", so SExtName carries its own dot.
        Dim sSelectFilename As String = ""              '選択ファイル名/戻り値
        ' The saved directory is reapplied before the dialog opens. RestoreDirectory then puts the
        ' current directory back when the dialog closes, so browsing does not move it.
        Dim sCurrentDir As String                       '元々のカレントディレクトリ

        '現在の作業ディレクトリを取得しておく
        sCurrentDir = KSPBAS1.KSPGetCurrentDir()

        'OpenFileDialogクラスのインスタンスを作成する
        Dim ofd As New OpenFileDialog()

        '初期表示されるファイル名を指定します
        ofd.FileName = sDefaultFileName & SExtName

        '初期表示されるフォルダ名を指定します
        ofd.InitialDirectory = sDefaultDir

        '[ファイルの種類]に表示される選択肢を指定する
        '（未指定なら、すべてのファイルが表示される）
        ofd.Filter = sDefaultFilter
        '指定された拡張子のみを表示した状態にする
        ofd.FilterIndex = 2
        'ダイアログのタイトルを指定する
        ofd.Title = "開くファイルを選択してください"
        'ダイアログを閉じる前に、カレントで作業ディレクトリを戻す
        ofd.RestoreDirectory = True
        'ファイルが存在しないときに警告メッセージを表示する
        ofd.CheckFileExists = True
        'パスが存在しないときに警告メッセージを表示する
        ofd.CheckPathExists = True

        '取得しておいた作業ディレクトリを設定する
        KSPBAS1.KSpSetCurrentDir(sCurrentDir)

        'ダイアログを表示する
        If ofd.ShowDialog() = DialogResult.OK Then
            'OKボタンがクリックされたとき、選択されたファイルを取得する
            sSelectFilename = ofd.FileName
        Else
            ' Cancel or closing the dialog returns an empty string, never Nothing, so callers test
            ' for "".
            sSelectFilename = ""
        End If

        'ファイル名を返す
        KSPShowOpenDialog = sSelectFilename
        Exit Function
    End Function
    ' ******************************************************************************
    '   関数名:KSPShowSaveDialog
    '  機能詳細:ファイルを保存するダイアログボックスを表示してファイル名を返す
    ' 　　呼出:KSPShowSaveDialog(sDefaultDir,sDefaultFileName,SExtName,sDefaultFilter)
    '　　引数(左->右　I:入力 O:出力)
    '　　　　　　　　名称　　 　　　I/O 内容
    '       String sDefaultDir          I デフォルトのフォルダ
    '       String sDefaultFileName     I デフォルトファイル名
    '       String sExtName             I デフォルトの拡張子
    '       String sDefaultFilter       I デフォルトを絞り込むためのフィルタ
    '　戻り値:String:選択したファイルのフルパス、キャンセルの場合は""
    ' ******************************************************************************
    Public Function KSPShowSaveDialog _
                    (ByVal sDefaultDir As String _
                    , ByVal sDefaultFileName As String _
                    , ByVal SExtName As String _
                    , ByVal sDefaultFilter As String _
                    ) As String
        ' Same filter and file name rules as the open dialog. Here the saved directory is
        ' reapplied after ShowDialog returns. A file that does not exist yet is allowed, because
        ' the user may name a new one. OverwritePrompt asks before an existing file is replaced.
        Dim sSelectFilename As String = ""              '選択ファイル名/戻り値
        Dim sCurrentDir As String                       '元々のカレントディレクトリ

        '現在の作業ディレクトリを取得しておく
        sCurrentDir = KSPBAS1.KSPGetCurrentDir()

        'SaveFileDialogクラスのインスタンスを作成する
        Dim sfd As New SaveFileDialog()

        '初期表示されるファイル名を指定します
        sfd.FileName = sDefaultFileName & SExtName

        '初期表示されるフォルダ名を指定します
        sfd.InitialDirectory = sDefaultDir

        '[ファイルの種類]に表示される選択肢を指定する
        '（未指定なら、すべてのファイルが表示される）
        sfd.Filter = sDefaultFilter
        '指定された拡張子のみを表示した状態にする
        sfd.FilterIndex = 2
        'ダイアログのタイトルを指定する
        sfd.Title = "保存先のファイルを選択してください"
        'ダイアログを閉じる前に、カレントで作業ディレクトリを戻す
        sfd.RestoreDirectory = True
        '既に存在するファイル名を指定したときに警告メッセージを表示する
        '（OverwritePromptプロパティ）
        sfd.OverwritePrompt = True
        'パスが存在しないときに警告メッセージを表示する
        sfd.CheckPathExists = True

        'ダイアログを表示する
        If sfd.ShowDialog() = DialogResult.OK _
        Then
            'OKボタンがクリックされたとき、選択されたファイルを取得する
            sSelectFilename = sfd.FileName
        Else
            sSelectFilename = ""
        End If

        'オープンしたときの作業ディレクトリに戻しておく
        KSPBAS1.KSpSetCurrentDir(sCurrentDir)

        'ファイル名を返す
        KSPShowSaveDialog = sSelectFilename
        Exit Function
    End Function

End Module
