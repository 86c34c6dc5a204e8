''' <summary>
''' Holds one program-wide file path string, which starts out empty.
''' </summary>
Module ModRef

    '--- 共通変数
    Public G_IF_REF_FileFullpath As String = ""
    '

End Module
