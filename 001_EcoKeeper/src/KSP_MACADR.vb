' Collects the MAC addresses of network interfaces into a 1-based global array, formats them as
' six hyphen-separated hex pairs, and writes them, or an encoded key, into LIC.INI. The two
' collectors differ only in which operational states they accept. Both reset the count, fill slots
' from 1 up to a cap of 20, and return the first entry through KSPDoRetSelectedMACADR. The save
' routines read the same array and count, so they only write something after a collector has found
' at least one address.
Imports System.Net.NetworkInformation

Module KSP_MACADR
    ' MACADR-01.
    Public KSDC_MACADR_MACCNT As Integer = 20
    Public KSD_MACADRESS(KSDC_MACADR_MACCNT) As String
    ''' <summary>
    ''' Number of filled slots; slots above it may still hold values from an earlier, larger scan.
    ''' </summary>
    Public KSD_MACADRESS_Cnt As Integer = 0
    Public KSD_MACADDRESS_INIFILE As String = "LIC.INI"
    'MACADR-01.

    '*******************************************************************************
    '* ＭＡＣアドレス(有効なインターフェイス)取得タイプ０１．
    '*******************************************************************************
    Public Function KSPGetMacAddr_UPOnly() As String
        Dim nics() As NetworkInterface
        Dim sMac As String = ""

        nics = NetworkInterface.GetAllNetworkInterfaces()

        ' Resets the count and slot 1 before each scan, so the results of a previous scan are not
        ' counted again.
        KSD_MACADRESS_Cnt = 0
        KSD_MACADRESS(1) = ""

        Dim ni As NetworkInterface
        Dim uniCol As UnicastIPAddressInformationCollection
        Dim gate As GatewayIPAddressInformationCollection
        Dim ipProp As IPInterfaceProperties
        Dim phyAddr As PhysicalAddress
        Dim uni As UnicastIPAddressInformation
        Dim gateIP As GatewayIPAddressInformation

        Dim i As Integer
        For Each ni In nics
            ' Only interfaces that are currently Up are considered here.
            If ni.OperationalStatus = OperationalStatus.Up Then
                ipProp = ni.GetIPProperties()
                uniCol = ipProp.UnicastAddresses

                '' ユニキャスト
                For Each uni In uniCol
                Next
                '' デフォルトゲートウェイ
                gate = ipProp.GatewayAddresses
                For Each gateIP In gate
                Next
                phyAddr = ni.GetPhysicalAddress()
                sMac = phyAddr.ToString()

                ' PhysicalAddress.ToString gives bare hex digits, so 12 characters means a 6-byte
                ' address; addresses of any other length, including empty ones, are skipped.
                If sMac.Length = 12 Then
                    ' Once 20 addresses are stored, later interfaces are ignored; slot order
                    ' follows the order GetAllNetworkInterfaces returns.
                    If KSD_MACADRESS_Cnt < KSDC_MACADR_MACCNT Then
                        KSD_MACADRESS_Cnt = KSD_MACADRESS_Cnt + 1
                        KSD_MACADRESS(KSD_MACADRESS_Cnt) = DoRetFormattedMACADR(sMac)
                    End If
                End If
            End If
        Next

        ' Returns the first stored address, or "" when no interface qualified.
        If KSD_MACADRESS_Cnt > 0 Then
            i = 1
            Return KSPDoRetSelectedMACADR(i)
        End If

        Return ""
    End Function

    '*******************************************************************************
    '* ＭＡＣアドレス(有効なインターフェイス)取得タイプ０１．
    '*******************************************************************************
    Public Function KSPGetMacAddr() As String
        Dim nics() As NetworkInterface
        Dim sMac As String = ""

        nics = NetworkInterface.GetAllNetworkInterfaces()

        KSD_MACADRESS_Cnt = 0
        KSD_MACADRESS(1) = ""

        Dim ni As NetworkInterface
        Dim uniCol As UnicastIPAddressInformationCollection
        Dim gate As GatewayIPAddressInformationCollection
        Dim ipProp As IPInterfaceProperties
        Dim phyAddr As PhysicalAddress
        Dim uni As UnicastIPAddressInformation
        Dim gateIP As GatewayIPAddressInformation

        Dim i As Integer
        For Each ni In nics
            ' Down interfaces are also accepted, so a disconnected adapter still yields its
            ' address; every other state is excluded.
            If (ni.OperationalStatus = OperationalStatus.Up) Or (ni.OperationalStatus = OperationalStatus.Down) Then
                ipProp = ni.GetIPProperties()
                uniCol = ipProp.UnicastAddresses

                '' ユニキャスト
                For Each uni In uniCol
                Next
                '' デフォルトゲートウェイ
                gate = ipProp.GatewayAddresses
                For Each gateIP In gate
                Next
                phyAddr = ni.GetPhysicalAddress()
                sMac = phyAddr.ToString()

                If sMac.Length = 12 Then
                    If KSD_MACADRESS_Cnt < KSDC_MACADR_MACCNT Then
                        KSD_MACADRESS_Cnt = KSD_MACADRESS_Cnt + 1
                        KSD_MACADRESS(KSD_MACADRESS_Cnt) = DoRetFormattedMACADR(sMac)
                    End If
                End If
            End If
        Next

        If KSD_MACADRESS_Cnt > 0 Then
            i = 1
            Return KSPDoRetSelectedMACADR(i)
        End If

        Return ""
    End Function

    '*******************************************************************************
    '*　選択されたMACアドレスを返却する.
    '*******************************************************************************
    Public Function KSPDoRetSelectedMACADR(ByVal intNo As Integer) As String
        Dim sRet As String
        ' An out-of-range index falls back to slot 1; for example, intNo 5 with a count of 3
        ' returns slot 1.
        If intNo < 1 Or intNo > KSD_MACADRESS_Cnt Then
            intNo = 1
        End If

        sRet = KSD_MACADRESS(intNo)

        ' Only a 17-character (formatted) value is returned; anything else gives "".
        If sRet.Length = 17 Then
            Return sRet
        End If
        Return ""
    End Function

    '*******************************************************************************
    '*　フォーマットされたアドレス.
    '*******************************************************************************
    Public Function DoRetFormattedMACADR(ByVal sMACADR As String) As String
        Dim sWork As String

        Try
            ' Input that is not 12 characters long is returned unchanged, so an already formatted
            ' value such as "00-11-22-33-44-55" (17 characters) passes through the save routines
            ' intact.
            If sMACADR.Length <> 12 Then
                Return sMACADR
            End If

            ' For example, "001122334455" becomes "00-11-22-33-44-55".
            sWork = sMACADR.Substring(0, 2) & "-" & _
                    sMACADR.Substring(2, 2) & "-" & _
                    sMACADR.Substring(4, 2) & "-" & _
                    sMACADR.Substring(6, 2) & "-" & _
                    sMACADR.Substring(8, 2) & "-" & _
                    sMACADR.Substring(10, 2)

            Return sWork
        Catch ex As Exception
            Return ""
        End Try
    End Function

    '******************************************************************************
    '*　ＭＡＣアドレスをINIファイルに保存
    '******************************************************************************
    Public Sub KSPSaveMacAddress(ByVal sFolder As String)
        Dim sSection As String
        Dim sFile As String = ""
        Dim i As Integer

        ' Nothing is written when no scan has stored an address.
        If KSD_MACADRESS_Cnt < 1 Then Exit Sub

        sFile = sFolder & "\" & KSD_MACADDRESS_INIFILE

        sSection = "MAC"
        For i = 1 To KSD_MACADRESS_Cnt
            ' Keys are ADR01, ADR02 and so on; FrmLicense2 reads ADR01. Keys left over from an
            ' earlier, larger scan are not removed.
            KSPDoSetIniString(sSection, "ADR" & i.ToString("00"), DoRetFormattedMACADR(KSD_MACADRESS(i)), sFile)
        Next
    End Sub
    Public Sub KSPSaveMacAddressUPOnly(ByVal sFolder As String)
        Dim sSection As String
        Dim sFile As String = ""
        Dim i As Integer

        If KSD_MACADRESS_Cnt < 1 Then Exit Sub

        sFile = sFolder & "\" & KSD_MACADDRESS_INIFILE

        ' Same layout as KSPSaveMacAddress but in the MAC-UPONLY section, so both lists can be
        ' stored side by side in one file.
        sSection = "MAC-UPONLY"
        For i = 1 To KSD_MACADRESS_Cnt
            KSPDoSetIniString(sSection, "ADR" & i.ToString("00"), DoRetFormattedMACADR(KSD_MACADRESS(i)), sFile)
        Next
    End Sub
    '******************************************************************************
    '*　ＭＡＣアドレスをINIファイルに保存
    '******************************************************************************
    Public Sub KSPSaveCryptHexMacAddress(ByVal sFolder As String, _
                                         ByVal sCryptHexMAC As String)
        Dim sSection As String
        Dim sFile As String

        sFile = sFolder & "\" & KSD_MACADDRESS_INIFILE
        sSection = "SYSTEM"
        ' Writes the KEY entry in SYSTEM, the same entry FrmLicense2 reads and whose length it
        ' checks against 50; the value is the given string with KSPToday2 appended.
        KSPDoSetIniString(sSection, "KEY", sCryptHexMAC & KSPToday2, sFile)
    End Sub

End Module
