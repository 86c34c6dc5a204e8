' Loads one day of power meter rows from a CSV file into the shared G_CSVPowerMetrData_* globals.
' A line whose first field is a positive number counts as data: its date and time give an hour
' slot, and the row is re-joined in the column order that G_CSVType1Order defines. Other lines are
' kept as comments, and the return value counts the hour slots filled.
Option Strict Off
Option Explicit On

Imports KSPBAS1
Imports EcoKeeper.ModEcoKeeperCSV

Module ModEcoPowerMeterCSV
    '--------------------------------------------------------------
    Const CLoc_MAXITEM As Integer = 20
    Dim Loc_Item(CLoc_MAXITEM) As String
    '======================================================================
    Public Function DoReadEcoPowerMeterCSV(ByVal sFileFullPath As String) As Integer

        Dim intHouEx As Integer
        Dim intHou As Integer
        Dim Loc_RetLine As Integer
        Dim i As Integer
        Dim intMaxRowEx As Integer = 0

        G_CSVPowerMetrData_Today = ""
        G_CSVPowerMetrData_CmtCnt = 0

        For i = 0 To 5
            G_CSVPowerMetrData_Comment(i) = ""
        Next

        '=====1day
        For i = 0 To 23
            G_CSVPowerMetrData_1Day(i) = ""
        Next


        Try
            ' Any exception ends reading silently, keeping whatever was stored and returning the
            ' count reached so far.
            Using reader As System.IO.StreamReader = New System.IO.StreamReader(sFileFullPath, System.Text.Encoding.Default)
            While reader.Peek() >= 0
                Dim stBuffer As String = reader.ReadLine
                If stBuffer.Length < 4 Then GoTo NextJmp
                intHou = 1
                Loc_Item(1) = KspGetField(intHou, stBuffer)
                Loc_RetLine = DoCheckIfData(Loc_Item(1))
                If Loc_RetLine = 0 Then
                    For i = 2 To 20
                        Loc_Item(i) = KspGetField(intHou, stBuffer)
                    Next
                    Dim intRet As Integer

                    intRet = DoConvertCSVDataDateTime(Loc_Item(1), Loc_Item(2), intHouEx)
                    ' Only hours 1 to 23 are stored, and only the first row for each hour; later
                    ' rows for the same hour are ignored and not counted, so the result is the
                    ' number of distinct hours filled.
                    If intRet = 0 And intHouEx > 0 And intHouEx <= 23 Then
                        If G_CSVPowerMetrData_Today = "" Then G_CSVPowerMetrData_Today = Loc_Item(1)
                        If G_CSVPowerMetrData_1Day(intHouEx) = "" Then
                            intMaxRowEx = intMaxRowEx + 1
                            For i = 1 To CLoc_MAXITEM
                                If i = 1 Then
                                    G_CSVPowerMetrData_1Day(intHouEx) = Loc_Item(G_CSVType1Order(i))
                                Else
                                    G_CSVPowerMetrData_1Day(intHouEx) = G_CSVPowerMetrData_1Day(intHouEx) + "," + Loc_Item(G_CSVType1Order(i))
                                End If
                            Next
                        End If
                    End If
                Else
                    ' At most five comment lines are kept, in slots 0 to 4.
                    If G_CSVPowerMetrData_CmtCnt < 5 Then
                        G_CSVPowerMetrData_Comment(G_CSVPowerMetrData_CmtCnt) = stBuffer
                        G_CSVPowerMetrData_CmtCnt = G_CSVPowerMetrData_CmtCnt + 1
                    End If
                End If
NextJmp:
            End While
            End Using

        Catch ex As Exception
            ' 例外が発生した時の処理
        End Try

        DoReadEcoPowerMeterCSV = intMaxRowEx

    End Function

    ''' <summary>
    ''' Returns 0, the function default, when the first field reads as a number of at least 1. In VB
    ''' an empty string compares equal to Nothing, so an empty field gives -10, while text such as
    ''' "date" reads as 0 and gives -2.
    ''' </summary>
    Private Function DoCheckIfData(ByVal sFirstField As String) As Integer
        Dim intVal As Integer

        If sFirstField = Nothing Then DoCheckIfData = -10 : Exit Function
        If sFirstField.Length < 1 Then DoCheckIfData = -1 : Exit Function
        intVal = Val(sFirstField)
        If intVal < 1 Then DoCheckIfData = -2 : Exit Function

    End Function

End Module
