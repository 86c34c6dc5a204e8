Option Strict On
' Stand-in for SendMail.exe, the mail sender that ModMail.DoSendMailProcedure starts from the exe
' folder as  SendMail.exe "BRIVINO2017" "to1,to2,..." "title,body".  It sends the mail over SMTP
' (System.Net.Mail) with the settings ModMailBaseInf keeps in MAILINF.INI beside it ([MAILINF]
' SENDFRSMTP, SENDFRSMTPPORT 0:auto(25) 1:587 TLS 2:465 SSL 3:587 without SSL, FROMUSER,
' FROMPASSWORD, FROMMAILADR) to every recipient, and writes "0000" on success, otherwise the error
' text (no line end: ModMail compares the output with "0000"). A host written "name:port" in
' SENDFRSMTP gives the port itself (e.g. "127.0.0.1:2525" for a test server on loopback).
Imports System.Net
Imports System.Net.Mail
Imports System.Text

Module SendMail
    ' Beside the exe; ModMail starts it as G_MyPath & "\SendMail.exe", a "\" that Mono keeps in the path.
    Private ReadOnly Loc_IniPath As String = IO.Path.Combine(IO.Path.GetDirectoryName(
        Reflection.Assembly.GetEntryAssembly().Location.Replace("\"c, IO.Path.DirectorySeparatorChar)), "MAILINF.INI")

    Private Function DoGetMailInf(ByVal sKey As String) As String
        Dim sb As New StringBuilder(256)
        GetPrivateProfileString("MAILINF", sKey, "", sb, CUInt(sb.Capacity), Loc_IniPath)
        Return sb.ToString()
    End Function

    Function Main(ByVal args() As String) As Integer
        Try
            Dim sHost As String = DoGetMailInf("SENDFRSMTP")
            Dim nPort As Integer = 25
            Dim bSsl As Boolean = False
            Select Case CInt(Val(DoGetMailInf("SENDFRSMTPPORT")))
                Case 1 : nPort = 587 : bSsl = True
                Case 2 : nPort = 465 : bSsl = True
                Case 3 : nPort = 587
            End Select
            Dim n As Integer = sHost.LastIndexOf(":"c)
            If n > 0 Then
                nPort = CInt(sHost.Substring(n + 1))
                sHost = sHost.Substring(0, n)
            End If

            ' Title and body come as one argument joined by the first comma.
            n = args(2).IndexOf(","c)
            Using msg As New MailMessage()
                msg.From = New MailAddress(DoGetMailInf("FROMMAILADR"))
                For Each sTo As String In args(1).Split(","c)
                    msg.To.Add(sTo.Trim())
                Next
                msg.Subject = args(2).Substring(0, n)
                msg.Body = args(2).Substring(n + 1)
                msg.SubjectEncoding = Encoding.UTF8
                msg.BodyEncoding = Encoding.UTF8
                Using smtp As New SmtpClient(sHost, nPort)
                    smtp.EnableSsl = bSsl
                    smtp.Credentials = New NetworkCredential(DoGetMailInf("FROMUSER"), DoGetMailInf("FROMPASSWORD"))
                    smtp.Send(msg)
                End Using
            End Using
            Console.Write("0000")
            Return 0
        Catch ex As Exception
            Console.Write(ex.Message)
            Return 1
        End Try
    End Function
End Module
