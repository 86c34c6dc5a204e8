' Keeps one first-in first-out queue of strings behind module-level functions. Reads return an
' empty string when nothing is queued, so an enqueued empty string cannot be told apart from an
' empty queue.
Option Explicit On
Option Strict On
Module ModQueueDATA
    Dim Loc_QueueDATA As New Queue(Of String)

    Public Sub DoSetQueueDATA_CheckMax(ByVal sMsg As String)
        ' The count is tested before adding, so the queue can grow to GC_MAX_QUEUE + 1 entries;
        ' the next call then discards them all and keeps only the new message.
        If DoRetQueueCntDATA() > GC_MAX_QUEUE Then
            DoClearQueueDATA()
        End If
        DoSetQueueDATA(sMsg)
    End Sub

    Public Function DoIfMAXQueueDATA() As Boolean

        If DoRetQueueCntDATA() > GC_MAX_QUEUE Then
            Return True
        End If
        Return False
    End Function

    Public Sub DoSetQueueDATA(ByVal sMsg As String)
        Try
            Loc_QueueDATA.Enqueue(sMsg)
        Catch ex As Exception
        End Try
    End Sub

    Public Function DoRetQueueCntDATA() As Integer
        Return Loc_QueueDATA.Count
    End Function

    Public Function DoGetQueueDATA() As String
        Try
            If DoRetQueueCntDATA() < 1 Then
                Return ""
            End If
            Return CType(Loc_QueueDATA.Dequeue, String)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Sub DoClearQueueDATA()
        Do While DoRetQueueCntDATA() > 0
            Loc_QueueDATA.Clear()
        Loop
    End Sub

End Module
