''' <summary>
''' Sends mail by running an external SendMail.exe from G_MyPath, and manages the recipient list
''' G_SendTo. DoInitMailDefault2 fills G_SendTo from the system ini file, and DoRetMailSendTo and
''' DoRetMailSendTo4Disp turn that list into a comma list or into display lines. DoSendTestMail
''' passes straight to DoSendMailProcedure. That procedure checks, in this order, that the program
''' file exists, that the ModMailBaseInf SMTP settings are filled in (only when G_MailSendOption is
''' 0), and that G_HaveMailLicense is set. If all checks pass, it builds a quoted command line with
''' DoQuoteArg and runs it through DoExecProc5MULTIRedirect. A failed check returns a Japanese
''' message string instead of sending; otherwise the runner's result string is returned.
''' </summary>
Module ModMail

    ''' <summary>
    ''' File name of the external mail program; DoSendMailProcedure looks for it directly under
    ''' G_MyPath and runs it from there.
    ''' </summary>
    Private Const C_SEMDMAIL_PROCESS As String = "SendMail.exe"     '2022.10.06 ADD

    '   2016.10.21 ADD START ===============================================
    Public G_MailSendOption As Integer = 0

    '---------------------------------------------------------
    '  メール初期設定を読込む                       2016.10.21
    '       G_SendTo
    '---------------------------------------------------------
    Public Sub DoInitMailDefault2()
        Dim sSystemIniPath As String = G_SystemIniPath              'SystemIniファイルパス
        Dim sETCNAME As String = "SENDTO"
        Dim I As Integer
        ' Slots 1 through GC_SENDTO_MAX are read from keys ADDRESS01, ADDRESS02 and so on
        ' (two-digit index) in section SENDTO; this loop never touches index 0.
        For I = 1 To GC_SENDTO_MAX
            G_SendTo(I) = ""
            ' The slot is blanked before the read and that blank is what goes in as the third
            ' argument, so an earlier address cannot carry into the call.
            G_SendTo(I) = KSPDoGetIniString(sETCNAME, "ADDRESS" & I.ToString("00"), G_SendTo(I), sSystemIniPath)
        Next
    End Sub

    '---------------------------------------------------------
    '  メールを送信する                             2016.10.21
    '       メール送信テストボタンにより動作する
    '       戻り値(string)：エラーメッセージ
    '---------------------------------------------------------
    Public Function DoSendTestMail(ByVal sSendTo As String, ByVal sTitle As String, sMailBody As String) As String
        Dim sRESstring As String

        ' Test sending has no path of its own; it goes through the same file, settings and license
        ' checks and the same program call as any other mail.
        sRESstring = DoSendMailProcedure(sSendTo, sTitle, sMailBody)

        DoSendTestMail = sRESstring
    End Function

    '---------------------------------------------------------
    '  メールを送信する処理                         2016.10.21
    '       メール送信の処理
    '       戻り値(string)：エラーメッセージ
    '---------------------------------------------------------
    Public Function DoSendMailProcedure(ByVal sSendTo As String, ByVal sTitle As String, sMailBody As String) As String
        Dim sParameter As String
        Dim sRESstring As String
        Dim sCMDYear As Integer
        Dim sp As String
        Dim sBLQUOT As String                                       '2021.10.04
        Dim sTITLEDATA As String
        Dim iLicense As Integer

        '-------------------------------------------------------------------------------------------2022.10.06
        Dim sPrgPath2 As String = G_MyPath & "\" & C_SEMDMAIL_PROCESS                                '2022.10.06
        Dim iFileExist As Integer
        iFileExist = KSPFileIsExist(sPrgPath2)                                                      '2022.10.06
        ' A nonzero result from KSPFileIsExist is taken as the program being absent, and the call
        ' ends here before any settings or license check.
        If iFileExist <> 0 Then                                                                     '2022.10.06
            Return "メール送信処理はオプションです(モジュールなし)"
        End If
        '-------------------------------------------------------------------------------------------2022.10.06

        sRESstring = ""

        ' The SMTP server, user, password and sender address must all be non-empty, but only when
        ' G_MailSendOption is 0; any other option value skips this check entirely.
        If G_MailSendOption = 0 AndAlso (ModMailBaseInf.G_SendFrSMTP = "" Or ModMailBaseInf.G_FromUser = "" Or ModMailBaseInf.G_FromPassword = "" Or ModMailBaseInf.G_FromMailAdr = "") Then
            sRESstring = "メール基本情報が不足です。"
            Return sRESstring
        End If

        '----------------------------------------------------------------------2022.10.06 START
        'ライセンス参照
        iLicense = G_HaveMailLicense

        ' Only a license value of exactly 0 blocks sending; any other value lets it through.
        If iLicense = 0 Then
            sRESstring = "メール送信はオプションです。"
            Return sRESstring
        End If
        '----------------------------------------------------------------------2022.10.06 END

        sCMDYear = 2017

        ' The first argument is always "BRIVINO2017". The year is fixed, not taken from the clock.
        sTITLEDATA = "BRIVINO" & sCMDYear.ToString("0000")
        ' Plain quotes with no escaping are enough here because the marker text holds no quote or
        ' backslash.
        sTITLEDATA = """" & sTITLEDATA & """"                   '2021.10.04 
        ' Recipient text is wrapped in quotes as it stands, without DoQuoteArg, unlike the title
        ' and body.
        sBLQUOT = """" & sSendTo & """"

        ' Title and body are joined by a comma into one argument, so for title Test and body Hello
        ' the third argument is "Test,Hello".
        sMailBody = DoQuoteArg(sTitle & "," & sMailBody)      '2021.10.04
        sp = Space$(1)
        ' The command line is three quoted arguments separated by single spaces: the marker, the
        ' recipients, then title and body.
        sParameter = sTITLEDATA & sp & sBLQUOT & sp & sMailBody

        ' Whatever string DoExecProc5MULTIRedirect returns is passed back unchanged as this
        ' function's message.
        sRESstring = DoExecProc5MULTIRedirect(sPrgPath2, sParameter)                   '2022.10.06
        Return sRESstring

    End Function

    '-----------------------------------------------------------------------------------
    '  メール通知先をカンマ区切りに展開する                                2016.10.21
    '-----------------------------------------------------------------------------------
    Public Function DoRetMailSendTo() As String
        Dim sMailSndTO As String
        Dim I As Integer
        sMailSndTO = ""
        '------- リストをカンマ区切に結合する
        For I = 1 To GC_SENDTO_MAX
            ' Blank or whitespace-only slots are skipped, so gaps in the list produce no empty
            ' items.
            If G_SendTo(I).Trim = "" Then
                '---ブランク時は何もしない
            Else
                ' A comma goes only between items: slots 'a', '', ' b ' give 'a,b', and an
                ' all-blank list gives an empty string.
                If sMailSndTO = "" Then
                    sMailSndTO = sMailSndTO & G_SendTo(I).Trim
                Else
                    sMailSndTO = sMailSndTO & "," & G_SendTo(I).Trim
                End If
            End If
        Next
        DoRetMailSendTo = sMailSndTO
    End Function

    Public Function DoRetMailSendTo4Disp() As String
        Dim sMailSndTO As String
        Dim I As Integer
        sMailSndTO = ""
        '------- リストをカンマ区切に結合する
        For I = 1 To 8
            If G_SendTo(I).Trim = "" Then
                '---ブランク時は何もしない
            Else
                ' Each trimmed address is followed by CRLF, the last one included, so every
                ' address takes its own display line.
                sMailSndTO = sMailSndTO & G_SendTo(I).Trim & vbCrLf
            End If
        Next

        DoRetMailSendTo4Disp = sMailSndTO
    End Function

    '---------------------------------------------------------
    '  引数を引用符で囲む（内部の引用符と直前の\をエスケープ）
    '---------------------------------------------------------
    Private Function DoQuoteArg(ByVal sArg As String) As String
        ' Quotes one argument for the usual Windows command-line parsing: backslashes are copied
        ' and counted, and only when a double quote follows are they doubled and the quote
        ' escaped; input a\"b comes out as "a\\\"b" with three backslashes before the inner quote.
        Dim sb As New System.Text.StringBuilder()
        Dim iSlash As Integer = 0
        sb.Append(""""c)
        For Each c As Char In sArg
            If c = "\"c Then
                iSlash += 1
            Else
                If c = """"c Then
                    ' This adds iSlash + 1 backslashes: enough to double each backslash already
                    ' written, plus one to escape the quote itself.
                    sb.Append("\"c, iSlash + 1)
                End If
                iSlash = 0
            End If
            sb.Append(c)
        Next
        ' Trailing backslashes are doubled so they do not escape the closing quote; for example,
        ' a\ becomes "a\\".
        sb.Append("\"c, iSlash)
        sb.Append(""""c)
        Return sb.ToString()
    End Function
    '   2016.10.21 ADD END =================================================

End Module
