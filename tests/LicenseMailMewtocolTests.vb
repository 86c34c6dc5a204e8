Imports EcoKeeper

Public Class LicenseMailMewtocolTests

    Private Const C_MAC As String = "00-11-22-AA-BB-CC"

    ''' <summary>A temp folder as the exe folder (G_MyPath); the old value is returned.</summary>
    Private Shared Function UseTempMyPath(ByRef sDir As String) As String
        ' The old value is returned so Finally can put the program folder back; the new folder
        ' starts empty, with no LIC.INI in it.
        Dim sOld As String = ModEcoKeeperMain.G_MyPath
        sDir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sDir)
        ModEcoKeeperMain.G_MyPath = sDir
        Return sOld
    End Function

    <Fact>
    Public Sub TrialAllowsBasicUseAndRefusesOptionsAndMail()
        Dim sDir As String = ""
        Dim sOld As String = UseTempMyPath(sDir)
        Try
            ' Clears the licence state so the check below starts from nothing.
            ModLicense.DoLicenceInit()
            ' A nonzero result means no licence was found, which leaves the trial, with
            ' G_HaveLicense at 0.
            Assert.NotEqual(0, ModLicense.DoLicenseCheck(ModLicense.GC_APPLI_LICENSE_09EKP))
            Assert.Equal(0, ModLicense.G_HaveLicense)
            ' In the trial, BUNRUI1 functions pass with 0 and BUNRUI9 functions are refused,
            ' without showing a message box.
            Assert.Equal(0, ModLicense.DoLicenseDOFUNCCHECK(ModLicense.GC_LICENSE_BUNRUI1, ModLicense.GC_LICENSE_NONMSGBOX))
            Assert.NotEqual(0, ModLicense.DoLicenseDOFUNCCHECK(ModLicense.GC_LICENSE_BUNRUI9, ModLicense.GC_LICENSE_NONMSGBOX))

            ' Settings complete and a sender present: only the mail licence is missing.
            File.WriteAllText(Path.Combine(sDir, "SendMail.exe"), "")
            ModMailBaseInf.G_SendFrSMTP = "127.0.0.1" : ModMailBaseInf.G_FromUser = "u"
            ModMailBaseInf.G_FromPassword = "p" : ModMailBaseInf.G_FromMailAdr = "a@b"
            ' DoSendMailProcedure returns message text instead of sending, and here that text is
            ' the mail-option message.
            Assert.Equal("メール送信はオプションです。", ModMail.DoSendMailProcedure("x@y", "t", "b"))
        Finally
            ModMailBaseInf.G_SendFrSMTP = "" : ModMailBaseInf.G_FromUser = ""
            ModMailBaseInf.G_FromPassword = "" : ModMailBaseInf.G_FromMailAdr = ""
            ModEcoKeeperMain.G_MyPath = sOld
            Directory.Delete(sDir, True)
        End Try
    End Sub

    <Fact>
    Public Sub EmptyMalformedOrForeignLicIsRefused()
        Dim sDir As String = ""
        Dim sOld As String = UseTempMyPath(sDir)
        Dim sIni As String = Path.Combine(sDir, "LIC.INI")
        ' Text with a sound checksum that names no machine: it passes the cipher, not the binding.
        Dim sForeign As String = KSPCrypt.KSPDoCryptHex(KSPCrypt.C_KeyNo_1, New String("0"c, 28))
        ' Encrypting 28 characters gives 64 hex characters, the same length as the other
        ' candidates.
        Assert.Equal(64, sForeign.Length)
        Try
            ' ADR01 and KEY as DoInitLicenseProc writes them at start.
            KSPBAS1.KSPDoSetIniString("MAC", "ADR01", C_MAC, sIni)
            KSP_MACADR.KSPSaveCryptHexMacAddress(sDir, KSPCrypt.KSPDoCryptHex(KSPCrypt.C_KeyNo_1, C_MAC))
            ' The candidates are: empty, 64 characters that are not hex digits, 64 hex digits, and
            ' the foreign text.
            For Each sLIC As String In {"", New String("G"c, 64), New String("4"c, 64), sForeign}
                KSPBAS1.KSPDoSetIniString("SYSTEM", "LIC", sLIC, sIni)
                Assert.NotEqual(0, ModLicense.DoLicenseCheck(ModLicense.GC_APPLI_LICENSE_09EKP))
                Assert.Equal(0, ModLicense.G_HaveLicense)
                Assert.Equal(0, ModLicense.G_HaveMailLicense)
                ' A refused key leaves no licensed address behind.
                Assert.Equal("", ModLicense.G_LicensedMAC)
            Next
        Finally
            ' Resets the licence state for the tests that follow.
            ModLicense.DoLicenceInit()
            ModEcoKeeperMain.G_MyPath = sOld
            Directory.Delete(sDir, True)
        End Try
    End Sub

    <Fact>
    Public Sub MailSettingsAreSavedAndReadBackThroughMailinfIni()
        Dim sDir As String = ""
        Dim sOld As String = UseTempMyPath(sDir)
        Try
            ModMailBaseInf.G_SendFrSMTP = "127.0.0.1" : ModMailBaseInf.G_SendFrSMTPPORT = 2
            ModMailBaseInf.G_FromUser = "user" : ModMailBaseInf.G_FromPassword = "pass"
            ModMailBaseInf.G_FromMailAdr = "from@example.com"
            ModMailBaseInf.DoSaveMailBaseInf()
            ' These are cleared so the values read back can only come from the file.
            ModMailBaseInf.G_SendFrSMTP = "" : ModMailBaseInf.G_SendFrSMTPPORT = 0
            ModMailBaseInf.G_FromUser = "" : ModMailBaseInf.G_FromPassword = ""
            ModMailBaseInf.G_FromMailAdr = ""
            ModMailBaseInf.DoReadMailBaseInf()
            Assert.True(File.Exists(Path.Combine(sDir, ModEcoKeeperMain.GC_MAILINF_INIFILE)))
            Assert.Equal("127.0.0.1", ModMailBaseInf.G_SendFrSMTP)
            Assert.Equal(2, ModMailBaseInf.G_SendFrSMTPPORT)
            Assert.Equal("user", ModMailBaseInf.G_FromUser)
            Assert.Equal("pass", ModMailBaseInf.G_FromPassword)
            Assert.Equal("from@example.com", ModMailBaseInf.G_FromMailAdr)
        Finally
            ModMailBaseInf.G_SendFrSMTP = "" : ModMailBaseInf.G_SendFrSMTPPORT = 0
            ModMailBaseInf.G_FromUser = "" : ModMailBaseInf.G_FromPassword = ""
            ModMailBaseInf.G_FromMailAdr = ""
            ModEcoKeeperMain.G_MyPath = sOld
            Directory.Delete(sDir, True)
        End Try
    End Sub

    ''' <summary>
    ''' Feeds the frame one character at a time to the receive state machine, as bytes arriving from
    ''' the line, and returns the phase reached after the last one.
    ''' </summary>
    Private Shared Function FeedReply(ByVal sFrame As String) As Integer
        Dim iRet As Integer = 0
        For Each c As Char In sFrame
            iRet = ModProtocol.DoProtocol_Rcv1Proc(CByte(AscW(c)))
        Next
        Return iRet
    End Function

    <Fact>
    Public Sub ReadRequestFrameAndReplyBccCheck()
        ' The request names station 01 and reads data words 100 to 101 (start 00100, end 00101),
        ' followed by the two-digit block check and a carriage return.
        Assert.Equal("%01#RDD0010000101" & "54" & vbCr, ModMEWTOCOL.DoMEWTOCOL_MakeCMD_RD(1, 100, 2))
        Try
            ' Brings the receiver to its starting state before any frame is fed.
            ModMEWTOCOL.DoMEWTOCOL_Init()
            ' Good BCC: the frame is accepted and kept in the save buffer.
            Assert.Equal(ModProtocol.GC_Protocol_Phase_END, FeedReply("%01$RD10270000" & "12" & vbCr))
            Assert.Equal(15, ModProtocol.G_Protocol_MEWTOCOLSavDataCnt)
            ' Bad BCC: rejected, nothing more is kept.
            Assert.Equal(ModProtocol.GC_Protocol_Phase_ERR, FeedReply("%01$RD10270000" & "13" & vbCr))
            ' A rejected frame leaves the save-buffer count unchanged.
            Assert.Equal(15, ModProtocol.G_Protocol_MEWTOCOLSavDataCnt)
        Finally
            ' Leaves the receiver reset for the tests that follow.
            ModMEWTOCOL.DoMEWTOCOL_Init()
        End Try
    End Sub

End Class
