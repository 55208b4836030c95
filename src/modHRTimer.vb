Module modHRTimer

'=========================================================================
'   Contains code to provide a simple timer facility with resolution
'   scaled to milliseconds instead of seconds.
'
'   To use this facility, you must call the routines in the following
'   order:
'
'   Dim Timer As Integer
'
'   Timer = AllocTimer()
'   Call TimerStart(Timer, 2)        ' wait for two seconds
'   Call MSTimerStart(Timer, 500)    ' wait for 500 milliseconds
'   While Not TimerCheck(Timer)
'       Sleep(0)                     ' give up timeslice
'   Wend
'   Debug.Print ("Timer has expired")
'   Call FreeTimer(Timer)
'=========================================================================

Const strModule As String = "modHRTimer"

'' HR_TIMER data structure
Public Structure HR_TIMER

    Public blnActive As Boolean
    Public blnAllocated As Boolean
    Public intExpiration As Integer

End Structure

'' Array of HR_TIMER structures allocates on demand
Dim intTimerCount As Integer
''' <summary>
''' Grows one slot at a time and never shrinks, so an index returned by AllocTimer stays valid after
''' FreeTimer.
''' </summary>
Dim udtTimers() As HR_TIMER

Private objStopWatch As Stopwatch

Public Sub InitTimers()
    ' Must run before any timer call, because until then GetMSTime has no stopwatch to read.
    objStopWatch = Stopwatch.StartNew
End Sub

Public Function GetMSTime() As Integer
    ' CInt throws once more than Integer.MaxValue milliseconds, about 24.8 days, have passed since
    ' InitTimers.
    Return CInt(objStopWatch.ElapsedMilliseconds)
End Function

Function AllocTimer() As Integer
    'Return the index to the first available timer
    '  A return value of -1 indicates no available timers
    '  and is considered a "fatal" error

    Dim intTimer As Integer
    Dim intIndex As Integer

    Try
        intIndex = -1
        ' Look for an available timer
        For intTimer = 0 To intTimerCount - 1
            ' Freed slots are reused before the array grows.
            If Not udtTimers(intTimer).blnAllocated Then
                udtTimers(intTimer).blnAllocated = True
                Return intTimer
            End If
        Next

        ' Allocate a new timer
        ReDim Preserve udtTimers(intTimerCount)

        ' With three timers the array is resized to bounds 0 to 3, slot 3 is marked, and the count
        ' becomes four.
        udtTimers(intTimerCount).blnAllocated = True
        intTimerCount = intTimerCount + 1
        Return intTimerCount - 1

        ' trap errors and return error condition
    Catch e As Exception
        Return -1

    End Try
End Function

Public Sub TimerStart(ByRef intTimerID As Integer, ByRef intSecs As Integer)
    'Return a timer value equal to the current value plus the requested duration.
    'The duration is specified in seconds

    udtTimers(intTimerID).blnActive = True
    ' At 1000 ms a two-second start expires at 3000 ms; more than 2,147,483 seconds overflows the
    ' multiplication.
    udtTimers(intTimerID).intExpiration = GetMSTime() + (intSecs * 1000)
End Sub

Public Sub MSTimerStart(ByRef intTimerID As Integer, ByRef lngMSecs As Integer)
    'Return a timer value equal to the current value plus the requested duration.
    ' The duration is specified in milliseconds

    udtTimers(intTimerID).blnActive = True
    udtTimers(intTimerID).intExpiration = GetMSTime() + lngMSecs
End Sub

Public Function TimerCheck(ByRef intTimerID As Integer) As Boolean
    'Return TRUE if the requested timer has expired.  If the timer is
    'not initialized or not active, return TRUE.  This allows simpler code
    'when testing for a timer expiration without actively managing the
    ' timers block without interfering with other potential users of that
    ' block.

    Dim intCurrentTime As Integer

    Try
        ' timer not active means it has expired
        If udtTimers(intTimerID).blnActive = False Then
            Return True
        End If

        intCurrentTime = GetMSTime()

        ' get the current time and see if its equal or greater than the
        ' timer's expiration time.
        If intCurrentTime >= udtTimers(intTimerID).intExpiration Then
            udtTimers(intTimerID).blnActive = False   ' timer has expired, disable it.
            Return True
        End If

        Return False

        ' trap errors and return error condition
    Catch e As Exception
        ' Any failure, including a bad index or a missing stopwatch, reports the timer as expired.
        Return True

    End Try
End Function

Public Function TimerCheckEx(ByRef intTimerID As Integer) As Integer
    'Returns 0 if the timer has expired or is inactive.  Otherwise
    'return the time remaining in ms.  This function must be called with
    'a valid timer id.

    Dim intCurrentTime As Integer

    Try

        ' timer not active - has expired
        If udtTimers(intTimerID).blnActive = False Then
            Return 0
        End If

        ' get the current time, os see if it's more than the
        ' timer's expiration time
        intCurrentTime = GetMSTime()

        ' Otherwise the remainder is returned, so an expiration of 3000 read at 2750 gives 250.
        If intCurrentTime >= udtTimers(intTimerID).intExpiration Then
            udtTimers(intTimerID).blnActive = False '' timer has expired, disable it.
            Return 0
        End If

        '' return remaining time
        Return udtTimers(intTimerID).intExpiration - intCurrentTime

        ' trap errors and return error condition
    Catch e As Exception
        Return 0

    End Try
End Function

Public Sub FreeTimer(ByRef intTimerID As Integer)
    'Release a allocated timer, and make it available for re-use
    'by deactivating it.

    If intTimerID < 0 Or intTimerID >= intTimerCount Then Exit Sub
    With udtTimers(intTimerID)
        .blnActive = False
        .blnAllocated = False
    End With
End Sub

End Module
