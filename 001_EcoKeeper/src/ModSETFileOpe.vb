' Loads and stores communication settings in PROTOCOL.INI in the G_MyPath folder, with every value
' passing through shared globals. The TCPIP section holds the send IP address and port. The
' COMSELECT section holds COM_TCP, written as 1 or 0 from G_TCP_SWITCH and read back into it.
Option Explicit On
Imports KSPBAS1.KSPBAS1


Module ModSETFileOpe

    ''' <summary>
    ''' Joined to G_MyPath with a backslash by every routine here.
    ''' </summary>
    Public GC_PROTOCOL_INIFILE As String = "PROTOCOL.INI"
    Public Sub DoReadLANSet()
        Dim DefSection As String
        Dim sINIFilePath As String
        sINIFilePath = G_MyPath & "\" & GC_PROTOCOL_INIFILE
        DefSection = "TCPIP"
        ' The current G_SendIP is passed as the default, so a missing IPADR key leaves the address
        ' unchanged.
        G_SendIP = KSPDoGetIniString(DefSection, "IPADR", G_SendIP, sINIFilePath)
        ' Empty or non-numeric PORTNO text keeps the port already held, unlike the Val parse used for
        ' COM_TCP.
        Dim iPort As Integer
        If Integer.TryParse(KSPDoGetIniString(DefSection, "PORTNO", G_SendPortNo.ToString, sINIFilePath), iPort) Then
            G_SendPortNo = iPort
        End If
    End Sub

    Public Sub DoSaveLANSet()
        Dim DefSection As String
        Dim sINIFilePath As String
        sINIFilePath = G_MyPath & "\" & GC_PROTOCOL_INIFILE
        DefSection = "TCPIP"
        KSPDoSetIniString(DefSection, "IPADR", G_SendIP, sINIFilePath)
        ' The port is written as plain decimal text, which the TryParse in DoReadLANSet accepts on
        ' the next read.
        KSPDoSetIniString(DefSection, "PORTNO", G_SendPortNo.ToString, sINIFilePath)
    End Sub

    Public Sub DoSaveCommSelect()
        Dim iData As Integer
        Dim DefSection As String
        Dim sINIFilePath As String

        sINIFilePath = G_MyPath & "\" & GC_PROTOCOL_INIFILE
        DefSection = "COMSELECT"
        If (G_TCP_SWITCH = True) Then
            iData = 1
        Else
            iData = 0
        End If
        KSPDoSetIniString(DefSection, "COM_TCP", iData.ToString, sINIFilePath)
    End Sub

    Public Sub DoReadCommSelect()
        Dim sINIFilePath As String
        Dim iInit As Integer
        Dim DefSection As String
        Dim iData As Integer

        sINIFilePath = G_MyPath & "\" & GC_PROTOCOL_INIFILE
        DefSection = "COMSELECT"
        iInit = 0
        ' Val reads only the leading number, so "1abc" counts as 1. A missing key falls back to
        ' "0", giving serial rather than TCP.
        iData = Convert.ToInt32(Val(KSPDoGetIniString(DefSection, "COM_TCP", iInit.ToString, sINIFilePath)))
        If (iData = 1) Then
            G_TCP_SWITCH = True
        Else
            G_TCP_SWITCH = False
        End If
    End Sub
End Module
