' Keeps a small first-in first-out queue of strings with the same add, count, read and clear
' functions as the data queue, capped by C_MAX_QUEUE_ECOKEEPERPARA; a read on an empty queue
' returns an empty string.
Option Explicit On
Option Strict On
Module ModQueueEcoKeeperPara
    Const C_MAX_QUEUE_ECOKEEPERPARA As Integer = 2

    Dim Loc_QueueEcoKeeperPara As New Queue(Of String)

    Public Sub DoSetQueueEcoKeeperPara_CheckMax(ByVal sMsg As String)
        ' With the cap of 2 the queue holds up to 3 entries, and a fourth call clears them and
        ' keeps only the newest, so the counts run 1, 2, 3, then 1.
        If DoRetQueueCntEcoKeeperPara() > C_MAX_QUEUE_ECOKEEPERPARA Then
            DoClearQueueEcoKeeperPara()
        End If
        DoSetQueueEcoKeeperPara(sMsg)
    End Sub

    Public Function DoIfMAXQueueEcoKeeperPara() As Boolean

        If DoRetQueueCntEcoKeeperPara() > C_MAX_QUEUE_ECOKEEPERPARA Then
            Return True
        End If
        Return False
    End Function

    Public Sub DoSetQueueEcoKeeperPara(ByVal sMsg As String)
        Try
            Loc_QueueEcoKeeperPara.Enqueue(sMsg)
        Catch ex As Exception
        End Try
    End Sub

    Public Function DoRetQueueCntEcoKeeperPara() As Integer
        Return Loc_QueueEcoKeeperPara.Count
    End Function

    Public Function DoGetQueueEcoKeeperPara() As String
        Try
            If DoRetQueueCntEcoKeeperPara() < 1 Then
                Return ""
            End If
            Return CType(Loc_QueueEcoKeeperPara.Dequeue, String)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Sub DoClearQueueEcoKeeperPara()
        Do While DoRetQueueCntEcoKeeperPara() > 0
            Loc_QueueEcoKeeperPara.Clear()
            ' DoEvents lets the application handle pending window messages on each pass of the
            ' clearing loop.
            System.Windows.Forms.Application.DoEvents()
        Loop
    End Sub

End Module
