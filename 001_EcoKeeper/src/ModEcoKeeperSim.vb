' Builds simulated device replies and hands them to EcoKeeperPrj_PutData, but only while
' G_EcoKeeperSimMode is non-zero. DoMakeSimulationData walks a channel's three configured unit
' numbers. DoMakeSimulationData_SUB works out which slot a number belongs to, and DoRetSimulWords
' assembles the reply text from fixed fields plus values derived from the current time through
' DoRetOmronData4 and DoRetOmronData8. DoMakeSimulationData_NOPROCESS instead emits two
' already-processed lines whose figures depend on the measurement hour. The module also carries a
' console demonstration of sine and cosine identities and degree-based DoRetSin and DoRetCos
' helpers.
Option Strict Off
Option Explicit On

Imports System
Imports KSPBAS1

Module ModEcoKeeperSim
    ''' <summary>
    ''' Written straight after the twelve-character tag in each DoMakeSimulationData_NOPROCESS line,
    ''' ahead of the comma-separated values.
    ''' </summary>
    Public GC_PROCESSEDDATA_MARK As String = "##########"
    ''' <summary>
    ''' Angle in degrees fed to DoRetSin; it is private and nothing in this module changes it from
    ''' 0, so the sine used by DoMakeSimulationData_NOPROCESS stays 0.
    ''' </summary>
    Dim Loc_NowAngle As Double = 0

    ''' <summary>
    ''' Sends one simulated reply for each non-blank unit number on channel intCH, checking the
    ''' EcoKeeper slot, then power meter 1, then power meter 2; with simulation mode 0 nothing is
    ''' produced. Val turns non-numeric slot text into 0, which is still passed on.
    ''' </summary>
    Public Sub DoMakeSimulationData(ByVal intCH As Integer, ByVal Loc_MeasureDate As String, ByVal Loc_MeasureTime As String)
        Dim intNo As Integer

        If G_EcoKeeperSimMode = 0 Then Exit Sub
        If Trim(G_GOUKINumber(intCH)) <> "" Then
            intNo = Val(G_GOUKINumber(intCH))
            DoMakeSimulationData_SUB(Loc_MeasureDate, Loc_MeasureTime, intNo, intCH)
        End If
        If Trim(G_GOUKINumberPM1(intCH)) <> "" Then
            intNo = Val(G_GOUKINumberPM1(intCH))
            DoMakeSimulationData_SUB(Loc_MeasureDate, Loc_MeasureTime, intNo, intCH)
        End If
        If Trim(G_GOUKINumberPM2(intCH)) <> "" Then
            intNo = Val(G_GOUKINumberPM2(intCH))
            DoMakeSimulationData_SUB(Loc_MeasureDate, Loc_MeasureTime, intNo, intCH)
        End If

    End Sub

    ''' <summary>
    ''' Produces one #ECOKEEPER## line and one #POWERMETER# line of ten values each. iHour comes
    ''' from the first two characters of sMeasureTime, and each kWh figure is 300 plus a per-meter
    ''' offset (100, 200 or 0) plus the hour, so hour 13 gives 413, 513 and 313. Each kW figure adds
    ''' (A + offset) times the sine of Loc_NowAngle, which is 0 while that angle is 0, so each kW
    ''' figure stays at 300.
    ''' </summary>
    Public Sub DoMakeSimulationData_NOPROCESS(ByVal sMeasureDate As String, ByVal sMeasureTime As String)
        Dim sTmp As String
        Dim A As Double
        '=======
        Dim dblBaseKW As Double = 300
        Dim dblKWH03 As Double
        Dim dblKWH06 As Double
        Dim dblKWH09 As Double
        Dim iHour As Double
        '==========================================================
        Dim dbl03 As Double
        Dim dbl06 As Double
        Dim D03 As Double
        Dim D06 As Double
        Dim D09 As Double

        dbl03 = DoRetSin(Loc_NowAngle)
        dbl06 = DoRetSin(Loc_NowAngle)

        iHour = Val(Mid(sMeasureTime, 1, 2))

        A = iHour * 10

        D03 = dblBaseKW + (A + 100) * dbl03
        D06 = dblBaseKW + (A + 200) * dbl06
        D09 = dblBaseKW + (A + 0) * dbl03
        dblKWH03 = dblBaseKW + 100 + iHour
        dblKWH06 = dblBaseKW + 200 + iHour
        dblKWH09 = dblBaseKW + 0 + iHour
        '==========================================================
        sTmp = "#ECOKEEPER##" + GC_PROCESSEDDATA_MARK + Format(D09, "0.00") + "," + Format(dblKWH09, "0.00") + ",0,0,0,0,0,0,0,0"

        EcoKeeperPrj_PutData(sTmp)

        ' This line carries both meters' kW/kWh pairs followed by six zeros, again ten fields.
        sTmp = "#POWERMETER#" + GC_PROCESSEDDATA_MARK + Format(D03, "0.00") + "," + Format(dblKWH03, "0.00") + "," + Format(D06, "0.00") + "," + Format(dblKWH06, "0.00") + ",0,0,0,0,0,0"

        EcoKeeperPrj_PutData(sTmp)

        Exit Sub

    End Sub

    ''' <summary>
    ''' Matches intGOUKINo against channel intCH's three slots and sends the matching reply with its
    ''' tag. The checks run EcoKeeper, then PM1, then PM2, and each match overwrites intFlag, so a
    ''' number held in more than one slot is treated as the later slot. With no match, intFlag stays
    ''' -1 and nothing is sent.
    ''' </summary>
    Public Sub DoMakeSimulationData_SUB(ByVal sMeasureDate As String, ByVal sMeasureTime As String, ByVal intGOUKINo As Integer, ByVal intCH As Integer)
        Dim i As Integer
        Dim intFlag As Integer
        Dim Loc_SimulTmp As String
        '==========================
        Const CLoc_GOUKI_ECOKEEPER As Integer = 0
        Const CLoc_GOUKI_POWERMETER1 As Integer = 1
        Const CLoc_GOUKI_POWERMETER2 As Integer = 2

        intFlag = -1

        ' Only the caller's channel is searched.
        i = intCH
        If Trim(G_GOUKINumber(i)) <> "" Then
            If intGOUKINo = Val(G_GOUKINumber(i)) Then
                intFlag = CLoc_GOUKI_ECOKEEPER
            End If
        End If
        If Trim(G_GOUKINumberPM1(i)) <> "" Then
            If intGOUKINo = Val(G_GOUKINumberPM1(i)) Then
                intFlag = CLoc_GOUKI_POWERMETER1
            End If
        End If
        If Trim(G_GOUKINumberPM2(i)) <> "" Then
            If intGOUKINo = Val(G_GOUKINumberPM2(i)) Then
                intFlag = CLoc_GOUKI_POWERMETER2
            End If
        End If
        If intFlag < 0 Then Exit Sub
        Loc_SimulTmp = DoRetSimulWords(intFlag, intGOUKINo)
        Select Case intFlag
            Case CLoc_GOUKI_ECOKEEPER
                EcoKeeperPrj_PutData("#ECOKEEPER##" + Loc_SimulTmp)
            Case CLoc_GOUKI_POWERMETER1, CLoc_GOUKI_POWERMETER2
                ' Both power meters share one tag; their bodies already differ by intFlag inside
                ' DoRetSimulWords.
                EcoKeeperPrj_PutData("#ECOPWMETER#" + Loc_SimulTmp)
        End Select
    End Sub

    ''' <summary>
    ''' Returns the reply body for intFlag, prefixed with the two-digit unit number, so 7 becomes
    ''' "07". EcoKeeper replies are a fixed header plus 42 four-digit words for addresses 800
    ''' through 841. Power meter replies are fixed request strings padded with zeros. Any other flag
    ''' yields an eight-digit hex layout built from the time and the unit number.
    ''' </summary>
    Public Function DoRetSimulWords(ByVal intFlag As Integer, ByVal intGOUKINo As Integer) As String
        Dim s, sTmp50 As String
        Dim sTODAY As String
        Dim sTIME As String
        Dim sGOUKINO As String
        Dim i As Integer
        Dim Loc_BaseCH1 As Integer
        Dim Loc_BaseCH2 As Integer
        Const CLoc_GOUKI_ECOKEEPER As Integer = 0
        Const CLoc_GOUKI_POWERMETER1 As Integer = 1
        Const CLoc_GOUKI_POWERMETER2 As Integer = 2
        '===============================================================
        Dim sBOOT As String = ""
        Dim sCH02 As String = ""
        Dim sCH03 As String = ""
        '==========
        Dim sRET1 As String = ""

        sTODAY = KSPToday2()
        sTIME = KSPTime()
        sGOUKINO = Format(intGOUKINo, "00")
        '===
        Select Case intFlag
            Case CLoc_GOUKI_ECOKEEPER
                sBOOT = sGOUKINO & "FA004000000001010000"
                Loc_BaseCH1 = 200
                Loc_BaseCH2 = 300
                ' The address is 800 + (i - 1); addresses 812 to 829 fall to Case Else and
                ' contribute "0000". The result is 2 + 20 + 42 × 4 + 2 = 192 characters long.
                For i = 1 To 42
                    Select Case 800 + (i - 1)
                        Case 800
                            sBOOT = sBOOT & "0000"
                        Case 801
                            sBOOT = sBOOT & "0001"
                        Case 802
                            sBOOT = sBOOT & "0002"
                        Case 803
                            sBOOT = sBOOT & "0003"
                        Case 804
                            sBOOT = sBOOT & "0004"
                        Case 805
                            ' These words depend on the time: if the numeric value of sTIME's
                            ' first three characters is 12, address 805 gets DoRetOmronData4(200 +
                            ' 10 + 12) = "0222".
                            sBOOT = sBOOT & DoRetOmronData4(Loc_BaseCH1 + 10 + Val(Mid(sTIME, 1, 3)))
                        Case 806
                            sBOOT = sBOOT & DoRetOmronData4(Loc_BaseCH1 + 20 + Val(Mid(sTIME, 1, 3)))
                        Case 807
                            sBOOT = sBOOT & DoRetOmronData4(Loc_BaseCH1 + 30 + Val(Mid(sTIME, 1, 3)))
                        Case 808
                            sBOOT = sBOOT & "0000"
                        Case 809
                            sBOOT = sBOOT & "0009"
                        Case 810
                            sBOOT = sBOOT & "0002"
                        Case 811
                            sBOOT = sBOOT & "0810"
                        Case 830
                            sBOOT = sBOOT & "0000"
                        Case 831
                            sBOOT = sBOOT & "0001"
                        Case 832
                            sBOOT = sBOOT & "0002"
                        Case 833
                            sBOOT = sBOOT & "0003"
                        Case 834
                            sBOOT = sBOOT & "0004"
                        Case 835
                            ' The second group uses base 300 with steps of 20, so a time value of
                            ' 12 gives 332, 352 and 372.
                            sBOOT = sBOOT & DoRetOmronData4(Loc_BaseCH2 + 20 + Val(Mid(sTIME, 1, 3)))
                        Case 836
                            sBOOT = sBOOT & DoRetOmronData4(Loc_BaseCH2 + 40 + Val(Mid(sTIME, 1, 3)))
                        Case 837

                            sBOOT = sBOOT & DoRetOmronData4(Loc_BaseCH2 + 60 + Val(Mid(sTIME, 1, 3)))
                        Case 838
                            sBOOT = sBOOT & "0000"
                        Case 839
                            sBOOT = sBOOT & "0009"
                        Case 840
                            sBOOT = sBOOT & "0001"
                        Case 841
                            sBOOT = sBOOT & "0820"
                        Case Else
                            sBOOT = sBOOT & "0000"
                    End Select
                Next

                sBOOT = sBOOT & "00"
                sRET1 = sBOOT


            Case CLoc_GOUKI_POWERMETER1, CLoc_GOUKI_POWERMETER2
                ' A non-zero G_EcoPowerMeterDataNumFlag appends a third request to each unit's
                ' string. Power meter 2 uses its own fixed strings instead of power meter 1's.
                If G_EcoPowerMeterDataNumFlag <> 0 Then
                    If intFlag = CLoc_GOUKI_POWERMETER1 Then
                        sCH02 = sGOUKINO & "$RD00010000000099" & sGOUKINO & "$RD0002000099" & sGOUKINO & "$RD020000000300000099"
                    Else
                        sCH02 = sGOUKINO & "$RD00210000000099" & sGOUKINO & "$RD0022000099" & sGOUKINO & "$RD220000002300000099"
                    End If
                Else
                    If intFlag = CLoc_GOUKI_POWERMETER1 Then
                        sCH02 = sGOUKINO & "$RD00010000000099" & sGOUKINO & "$RD0002000099"
                    Else
                        sCH02 = sGOUKINO & "$RD00210000000099" & sGOUKINO & "$RD0022000099"
                    End If
                End If
                ' Index 17 falls just before the first request's closing "99" (two unit digits
                ' plus the first 15 characters of "$RD00010000000099"), so the 28 zeros lengthen
                ' only that first request.
                sRET1 = sCH02.Insert(17, New String("0"c, 28))     ' block 1 is ten words (D100 x 10), as DoRetPanaPowerMeterData reads

            Case Else
                ' Reached for intFlag values other than 0, 1 and 2; for example, intFlag 3 with a
                ' time value of 12 gives DoRetOmronData8(312) = "00000138".
                sCH03 = DoRetOmronData8(intFlag * 100 + Val(Mid(sTIME, 1, 3)))
                sTmp50 = DoRetOmronData8(Val(Mid(sTIME, 1, 4)) + Val(sGOUKINO) * 100 * intFlag)
                sRET1 = sGOUKINO & "00000101000000000403000000000000001400000000" & sCH03 & "00000000FFFFFF9C000001F3" & sTmp50 & "FFFFFFFF00000008"
        End Select
        '-------------

        DoRetSimulWords = sRET1
        Exit Function

    End Function

    ''' <summary>
    ''' Formats sDec as exactly eight upper-case hex digits by prepending zeros and keeping the last
    ''' eight, so 300 gives "12C", then "0000000012C", then "0000012C". Hex of a negative Integer is
    ''' already eight two's-complement digits, for example -1 gives "FFFFFFFF".
    ''' </summary>
    Public Function DoRetOmronData8(ByVal sDec As Integer) As String
        Dim sHex As String

        sHex = "00000000" & Hex(sDec)
        DoRetOmronData8 = Mid(sHex, sHex.Length - 7, 8)
        Exit Function

    End Function

    ''' <summary>
    ''' Formats sDec in decimal by prepending "0000" and keeping the last four characters, so 222
    ''' gives "0222" and 12345 gives "2345".
    ''' </summary>
    Public Function DoRetOmronData4(ByVal sDec As Integer) As String
        Dim sHex As String

        sHex = "0000" & sDec.ToString
        DoRetOmronData4 = Mid(sHex, sHex.Length - 3, 4)
        Exit Function

    End Function

    ' Main method.
    Public Sub SampleMain()
        ' Prints the identity headers, then checks them at 15, 30 and 45 degrees and for the angle
        ' pairs (15, 30) and (30, 45).
        Console.WriteLine( _
            "This example of trigonometric Math.Sin( double ) and Math.Cos( double )" + vbCrLf + _
            "generates the following output." + vbCrLf)
        Console.WriteLine( _
            "Convert selected values for X to radians " + vbCrLf + _
            "and evaluate these trigonometric identities:")
        Console.WriteLine( _
            "   sin^2(X) + cos^2(X) = 1" + vbCrLf + _
            "   sin(2 * X) = 2 * sin(X) * cos(X)")
        Console.WriteLine( _
            "   cos(2 * X) = cos^2(X) - sin^2(X)")
        UseSineCosine(15)
        UseSineCosine(30)
        UseSineCosine(45)

        Console.WriteLine( _
            vbCrLf + _
            "Convert selected values for X and Y to radians" + vbCrLf + _
            "and evaluate these trigonometric identities:")
        Console.WriteLine( _
            "   sin(X + Y) = sin(X) * cos(Y) + cos(X) * sin(Y)")
        Console.WriteLine( _
            "   cos(X + Y) = cos(X) * cos(Y) - sin(X) * sin(Y)")
        UseTwoAngles(15, 30)
        UseTwoAngles(30, 45)
    End Sub

    ' Apply trigonometric Math.Sin and Math.Cos to degrees X and 2 * X.
    Public Sub UseSineCosine(ByVal degrees As Double)
        ' Every value is printed in E16 notation, so rounding differences between the two sides of
        ' each identity show in the last digits.
        Dim radians As Double = Math.PI * degrees / 180

        ' The following calculations make use of the double sin and cos methods.
        Dim sineDegrees As Double = Math.Sin(radians)
        Dim cosineDegrees As Double = Math.Cos(radians)
        Console.WriteLine( _
            vbCrLf + _
            "                           Math.Sin({0} deg) = {1:E16}" + _
            vbCrLf + _
            "                           Math.Cos({0} deg) = {2:E16}", _
            degrees, Math.Sin(radians), Math.Cos(radians))
        Console.WriteLine( _
            "(Math.Sin({0} deg))^2 + (Math.Cos({0} deg))^2 = {1:E16}", _
            degrees, sineDegrees * sineDegrees + cosineDegrees * cosineDegrees)
        Console.WriteLine( _
            "                           Math.Sin({0} deg) = {1:E16}", _
            2 * degrees, Math.Sin(2 * radians))
        Console.WriteLine( _
            "    2 * Math.Sin({0} deg) * Math.Cos({0} deg) = {1:E16}", _
            degrees, 2 * sineDegrees * cosineDegrees)
        Console.WriteLine( _
            "                           Math.Cos({0} deg) = {1:E16}", _
            2 * degrees, Math.Cos(2 * radians))
        Console.WriteLine( _
            "(Math.Cos({0} deg))^2 - (Math.Sin({0} deg))^2 = {1:E16}", _
            degrees, cosineDegrees * cosineDegrees - sineDegrees * sineDegrees)
    End Sub

    ' Demonstrate trigonometric identities involving two degree values.
    Public Sub UseTwoAngles(ByVal degreesX As Double, ByVal degreesY As Double)
        ' Each identity prints its expanded form first, with the directly computed sine or cosine
        ' of X + Y underneath for comparison.
        Dim radiansX As Double = Math.PI * degreesX / 180
        Dim radiansY As Double = Math.PI * degreesY / 180
        Console.WriteLine( _
            vbCrLf + _
            "        Math.Sin({0} deg) * Math.Cos({1} deg) +" + vbCrLf + _
            "        Math.Cos({0} deg) * Math.Sin({1} deg) = {2:E16}", _
            degreesX, degreesY, _
          Math.Sin(radiansX) * Math.Cos(radiansY) + Math.Cos(radiansX) * Math.Sin(radiansY))
        Console.WriteLine( _
            "                           Math.Sin({0} deg) = {1:E16}", _
            degreesX + degreesY, Math.Sin(radiansX + radiansY))
        Console.WriteLine( _
            "        Math.Cos({0} deg) * Math.Cos({1} deg) -" + vbCrLf + _
            "        Math.Sin({0} deg) * Math.Sin({1} deg) = {2:E16}", _
            degreesX, degreesY, _
            Math.Cos(radiansX) * Math.Cos(radiansY) - Math.Sin(radiansX) * Math.Sin(radiansY))
        Console.WriteLine( _
            "                           Math.Cos({0} deg) = {1:E16}", _
            degreesX + degreesY, Math.Cos(radiansX + radiansY))
    End Sub

    ''' <summary>
    ''' Takes degrees rather than radians, so DoRetSin(30) is about 0.5 and DoRetSin(0) is 0.
    ''' </summary>
    Public Function DoRetSin(ByVal degrees As Double) As Double

        Dim radians As Double = Math.PI * degrees / 180

        DoRetSin = Math.Sin(radians)

    End Function

    ''' <summary>
    ''' Degree counterpart of Math.Cos; DoRetCos(60) is about 0.5.
    ''' </summary>
    Public Function DoRetCos(ByVal degrees As Double) As Double

        Dim radians As Double = Math.PI * degrees / 180

        DoRetCos = Math.Cos(radians)

    End Function


End Module
