''' <summary>
''' Messages of the setting forms. The Japanese text is the default; ModLanguage reads the text of
''' the selected language from ITEMnn.INI [MESSAGE], as for the G_MSG_ texts.
''' </summary>
Module ModMessageMsg

    Public Msg_E_003 As String = "IPアドレスを入力してください。"      'IPアドレス未入力

End Module
