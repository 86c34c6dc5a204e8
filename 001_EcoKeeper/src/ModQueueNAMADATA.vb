' Keeps one module-wide first-in-first-out queue of strings with add, take, count and clear
' operations. Callers add with DoSetQueueNAMADATA_CheckMax, which empties the whole queue once it
' holds more than GC_MAX_QUEUE entries, so a backlog is dropped rather than trimmed.
Option Explicit On

Module ModQueueNAMADATA

    Private Loc_QueueNAMADATA As New Queue(Of String)

    Public Sub DoSetQueueNAMADATA_CheckMax(ByVal sMsg As String)
        ' The check is strictly greater, so the queue reaches GC_MAX_QUEUE + 1 entries before the
        ' next add clears it.
        If (DoRetQueueCntNAMADATA() > GC_MAX_QUEUE) Then
            DoClearQueueNAMADATA()
        End If
        DoSetQueueNAMADATA(sMsg)
    End Sub
    Public Function DoIfMAXQueueNAMADATA() As Boolean
        If (DoRetQueueCntNAMADATA() > GC_MAX_QUEUE) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub DoSetQueueNAMADATA(ByVal sMsg As String)
        Try
            Loc_QueueNAMADATA.Enqueue(sMsg)
        Catch ex As Exception

        End Try

    End Sub

    Public Function DoRetQueueCntNAMADATA() As Integer
        Return Loc_QueueNAMADATA.Count
    End Function

    Public Function DoGetQueueNAMADATA() As String
        Try
            ' An empty queue yields "", so a queued empty string cannot be told apart from no
            ' message.
            If (DoRetQueueCntNAMADATA() < 1) Then
                Return ""
            Else
                Return Loc_QueueNAMADATA.Dequeue
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Sub DoClearQueueNAMADATA()
        ' Clear is repeated while Windows messages are pumped until the count reads zero.
        While (DoRetQueueCntNAMADATA() > 0)
            Loc_QueueNAMADATA.Clear()
            System.Windows.Forms.Application.DoEvents()
        End While
    End Sub

End Module
