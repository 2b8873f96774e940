Imports System.Collections.Concurrent

''' <summary>
''' In-process throttle for API submissions.
''' Allows at most 10 concurrent slots globally.
''' Any single slot is held at most 180 seconds (3 minutes) before being considered expired/stale.
''' </summary>
Public NotInheritable Class GlobalDeviceThrottler

    Private Const MaxConcurrentDevices As Integer = 10
    Private Const MaxSlotTimeoutSeconds As Integer = 180 ' Maximum 3 minutes per submission

    Private Shared ReadOnly ActiveSlots As New ConcurrentDictionary(Of String, DateTime)()
    Private Shared ReadOnly LockObject As New Object()

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Tries to acquire an in-process API quota slot. Returns true if a slot
    ''' was obtained; false when the limit is already at 10.
    ''' </summary>
    Public Shared Function TryAcquireSlot(ByVal uniqueRequestId As String) As Boolean
        ' One lock spans the check, cleanup, count and add, so two callers cannot both see nine
        ' slots and each take the tenth.
        SyncLock LockObject
            Dim now = DateTime.UtcNow

            ' 1. Clear same-id stale slot if it has exceeded MaxSlotTimeoutSeconds
            Dim existingStartTime As DateTime
            If ActiveSlots.TryGetValue(uniqueRequestId, existingStartTime) Then
                ' Strictly greater: a slot 180 seconds old still blocks, while one 181 seconds old
                ' is dropped.
                If (now - existingStartTime).TotalSeconds > MaxSlotTimeoutSeconds Then
                    ' Re-claiming the same ID after timeout is allowed to get a fresh slot.
                    Dim junk As DateTime
                    ActiveSlots.TryRemove(uniqueRequestId, junk)
                Else
                    ' Same valid request already in processing - block new call
                    Return False
                End If
            End If

            ' 2. Clean up all other stale slots
            For Each kvp In ActiveSlots
                ' ConcurrentDictionary allows removal while enumerating, so stale entries can be
                ' deleted inside this loop.
                If (now - kvp.Value).TotalSeconds > MaxSlotTimeoutSeconds Then
                    Dim ignore As DateTime
                    ActiveSlots.TryRemove(kvp.Key, ignore)
                End If
            Next

            ' 3. Check overall capacity
            If ActiveSlots.Count >= MaxConcurrentDevices Then
                Return False
            End If

            ' 4. Add fresh slot
            Return ActiveSlots.TryAdd(uniqueRequestId, now)
        End SyncLock
    End Function

    ''' <summary>
    ''' Must always be called after a successful slot acquisition.
    ''' </summary>
    Public Shared Sub ReleaseSlot(ByVal uniqueRequestId As String)
        Dim ignore As DateTime
        ' Takes no lock; removing an absent id does nothing.
        ActiveSlots.TryRemove(uniqueRequestId, ignore)
    End Sub

End Class
