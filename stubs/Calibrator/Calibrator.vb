' Stand-in for the calibrator hardware (a device, not rebuilt): it opens its end of a socat pty
' pair and answers the program as shared/STANDIN.md describes. Every packet is built from the
' state that the commands made: the pads, the relay, the dwell seconds and whether a run is going.
' Usage: mono Calibrator.exe /tmp/ttyCAL.dev
Imports System.IO
Imports System.Threading

Module Calibrator

    Private ReadOnly gate As New Object     'One lock: the state, and one packet at a time
    Private output As FileStream
    Private pads As Integer                 'Bits 0..6: the 1, 2, 4 .. 64 dB pads in
    Private onAntenna As Boolean = True     'The cal relay
    Private running As Boolean              'A step calibration is going
    Private run As Thread                   'The thread that steps the current run
    Private dwellSeconds As Integer = 10    'How long each step is held

    Sub Main(args As String())
        Dim input As New FileStream(args(0), FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
        output = New FileStream(args(0), FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
        Dim command(0) As Byte
        Do While input.Read(command, 0, 1) = 1
            Select Case command(0)
                Case &H53                           'Status request
                    SyncLock gate
                        SendStatus()
                    End SyncLock
                Case &HA To &H10                    'Pad in
                    SyncLock gate
                        pads = pads Or (1 << (command(0) - &HA))
                    End SyncLock
                Case &H14 To &H1A                   'Pad out
                    SyncLock gate
                        pads = pads And Not (1 << (command(0) - &H14))
                    End SyncLock
                Case &H84                           'Relay to the calibration path
                    SyncLock gate
                        onAntenna = False
                        SendStatus()
                    End SyncLock
                Case &H85                           'Relay back to the antenna, and any run ends
                    SyncLock gate
                        onAntenna = True
                        running = False
                        SendStatus()
                    End SyncLock
                Case &HA0, &HA1                     'Step calibration, cold to hot or hot to cold
                    Dim coldToHot As Boolean = command(0) = &HA0
                    SyncLock gate
                        If Not running Then
                            running = True
                            run = New Thread(Sub() StepRun(coldToHot))
                            run.IsBackground = True
                            run.Start()
                        End If
                    End SyncLock
                Case &HAC                           'Dwell time: the next byte is the seconds
                    If input.Read(command, 0, 1) = 1 Then
                        SyncLock gate
                            dwellSeconds = command(0)
                        End SyncLock
                    End If
            End Select
        Loop
    End Sub

    ' Steps the pads through 0, 3, 6 .. 48 dB (hot to cold) or back (cold to hot) on the
    ' calibration path, holding each step for the dwell time; 0x85 ends it early.
    Private Sub StepRun(coldToHot As Boolean)
        For stepIndex As Integer = 0 To 16
            Dim heldUntil As DateTime
            SyncLock gate
                If Ended() Then Exit Sub
                onAntenna = False
                pads = 3 * If(coldToHot, 16 - stepIndex, stepIndex)
                SendStatus()
                heldUntil = DateTime.UtcNow.AddSeconds(dwellSeconds)
            End SyncLock
            Do While DateTime.UtcNow < heldUntil
                Thread.Sleep(20)
                SyncLock gate
                    If Ended() Then Exit Sub
                End SyncLock
            Loop
        Next
        SyncLock gate
            If Ended() Then Exit Sub
            running = False
            onAntenna = True
            SendStatus()
        End SyncLock
    End Sub

    ' Called with the lock held: whether this thread's run is over, even if a new one has begun.
    Private Function Ended() As Boolean
        Return Not running OrElse run IsNot Thread.CurrentThread
    End Function

    ' One status packet: s1 bit 0 is the relay on the antenna, s2 bits 0..6 the pads and bit 7 a
    ' run going, then 0xFF. A short gap after it keeps each packet apart on the link.
    Private Sub SendStatus()
        Dim packet As Byte() = {CByte(If(onAntenna, 1, 0)), CByte(pads Or If(running, &H80, 0)), &HFF}
        output.Write(packet, 0, 3)
        output.Flush()
        Thread.Sleep(30)
    End Sub

End Module
