Option Strict On
' Stand-in for WinSCP.exe (FTP.INI WINSCPEXE) as ModFTPUpload.DoFTPUpload_BYWinSCP runs it:
'   WinSCP.exe /console /script=FILE /parameter HOST USER PASSWORD
' It carries out, with FtpWebRequest, the script ModFTPUpload writes (Shift-JIS, %1% %2% %3% =
' the /parameter values): "open ftp://USER:PASS@HOST" (USER and PASS URL-encoded; or "open
' ftps://... -explicitssl" for explicit TLS; HOST may carry ":port"), "cd DIR", "lcd "LOCAL"",
' "synchronize remote" (every file under the local folder is uploaded to the remote one,
' subfolders made as needed), "close", "exit".
' Other commands are skipped. Exit code 0, or 1 with the error text.
Imports System.IO
Imports System.Net
Imports System.Text

Module WinSCP
    Private Loc_Url As String = ""          ' ftp://HOST/ + remote folder, ending in "/"
    Private Loc_Cred As NetworkCredential
    Private Loc_Ssl As Boolean
    Private Loc_Local As String = "."

    Function Main(ByVal args() As String) As Integer
        Dim sScript As String = ""
        Dim sParams As New List(Of String)
        For i As Integer = 0 To args.Length - 1
            If args(i).StartsWith("/script=") Then sScript = args(i).Substring(8)
            If args(i) = "/parameter" Then sParams.AddRange(args.Skip(i + 1))
        Next
        Try
            For Each sLine As String In File.ReadAllLines(sScript, Encoding.GetEncoding(932))
                For n As Integer = 1 To sParams.Count
                    sLine = sLine.Replace("%" & n.ToString() & "%", sParams(n - 1))
                Next
                Dim sWords() As String = sLine.Trim().Split(New Char() {" "c}, 2)
                Dim sRest As String = If(sWords.Length > 1, sWords(1).Trim(), "")
                Select Case sWords(0)
                    Case "open"
                        Dim sUrl As String = sRest.Split(" "c)(0)
                        Loc_Ssl = sUrl.StartsWith("ftps://")
                        sUrl = sUrl.Substring(sUrl.IndexOf("://") + 3).Split("/"c)(0)     ' the URL's authority: USER:PASS@HOST
                        Dim nAt As Integer = sUrl.LastIndexOf("@"c)
                        Dim sUser() As String = sUrl.Substring(0, nAt).Split(New Char() {":"c}, 2)
                        Loc_Cred = New NetworkCredential(Uri.UnescapeDataString(sUser(0)), Uri.UnescapeDataString(If(sUser.Length > 1, sUser(1), "")))
                        Loc_Url = "ftp://" & sUrl.Substring(nAt + 1) & "/"
                    Case "cd"
                        Loc_Url = Loc_Url & sRest.Trim("/"c) & "/"
                    Case "lcd"
                        Loc_Local = sRest.Trim(""""c)
                    Case "synchronize"
                        DoUpload(Loc_Local, Loc_Url)
                    Case "exit"
                        Exit For
                End Select
            Next
            Return 0
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Return 1
        End Try
    End Function

    Private Function DoRequest(ByVal sUrl As String, ByVal sMethod As String) As FtpWebRequest
        Dim req As FtpWebRequest = DirectCast(WebRequest.Create(sUrl), FtpWebRequest)
        req.Credentials = Loc_Cred
        req.EnableSsl = Loc_Ssl
        req.Method = sMethod
        Return req
    End Function

    Private Sub DoUpload(ByVal sLocal As String, ByVal sUrl As String)
        For Each sFile As String In Directory.GetFiles(sLocal)
            Dim req As FtpWebRequest = DoRequest(sUrl & Uri.EscapeDataString(Path.GetFileName(sFile)), WebRequestMethods.Ftp.UploadFile)
            Dim data() As Byte = File.ReadAllBytes(sFile)
            Using s As Stream = req.GetRequestStream()
                s.Write(data, 0, data.Length)
            End Using
            req.GetResponse().Close()
        Next
        For Each sSub As String In Directory.GetDirectories(sLocal)
            Dim sSubUrl As String = sUrl & Uri.EscapeDataString(Path.GetFileName(sSub)) & "/"
            Try
                DoRequest(sSubUrl, WebRequestMethods.Ftp.MakeDirectory).GetResponse().Close()
            Catch ex As WebException
                ' The folder is there already.
            End Try
            DoUpload(sSub, sSubUrl)
        Next
    End Sub
End Module
