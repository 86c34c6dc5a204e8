' Holds a module-wide first-in-first-out queue of strings with a fixed private limit of 2. Callers
' add through DoSetQueuePOWERMETERPARA_CheckMax and read with DoGetQueuePOWERMETERPARA, which
' gives "" when nothing is waiting.
Option Explicit On

Module ModQueuePowerMeterPara

    Private Const C_MAX_QUEUE_POWERMETERPARA As Integer = 2
    Private Loc_QueuePOWERMETERPARA As New Queue(Of String)

    Public Sub DoSetQueuePOWERMETERPARA_CheckMax(ByVal sMsg As String)
        ' With 2 queued, the add makes 3. With 3 queued, all 3 are discarded and only the new
        ' message remains, so stale parameters never pile up.
        If (DoRetQueueCntPOWERMETERPARA() > C_MAX_QUEUE_POWERMETERPARA) Then
            DoClearQueuePOWERMETERPARA()
        End If
        DoSetQueuePOWERMETERPARA(sMsg)
    End Sub

    Public Function DoIfMAXQueuePOWERMETERPARA() As Boolean
        If (DoRetQueueCntPOWERMETERPARA() > C_MAX_QUEUE_POWERMETERPARA) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub DoSetQueuePOWERMETERPARA(ByVal sMsg As String)
        Try
            Loc_QueuePOWERMETERPARA.Enqueue(sMsg)
        Catch ex As Exception

        End Try
    End Sub

    Public Function DoRetQueueCntPOWERMETERPARA() As Integer
        Return Loc_QueuePOWERMETERPARA.Count
    End Function

    Public Function DoGetQueuePOWERMETERPARA() As String
        Try
            ' An empty queue returns "", the same as a queued empty string.
            If (DoRetQueueCntPOWERMETERPARA() < 1) Then
                Return ""
            Else
                Return Loc_QueuePOWERMETERPARA.Dequeue
            End If
        Catch ex As Exception
            Return ""
        End Try

    End Function

    Public Sub DoClearQueuePOWERMETERPARA()
        ' Clear is called again after each message pump until the count is zero.
        While (DoRetQueueCntPOWERMETERPARA() > 0)
            Loc_QueuePOWERMETERPARA.Clear()
            System.Windows.Forms.Application.DoEvents()
        End While
    End Sub

End Module
