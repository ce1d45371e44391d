' The rules, branches and error paths that the jobs rest on.
Imports System.Diagnostics
Imports System.IO
Imports System.IO.Ports
Imports System.Reflection
Imports System.Windows.Forms
Imports Calibrator_Controller
Imports Xunit

''' <summary>
''' Each test checks one validation rule or error path: the exact message box text, and that the
''' refused action left nothing engaged.
''' </summary>
Public Class RuleTests

    ' Types text into box, presses button, and returns the one message it gives.
    Private Shared Function Message(d As Driver, box As String, text As String, button As String) As String
        ' Typing alone gives no box. Only the button press checks the value.
        d.Type(box, text)
        Return d.Boxes(Sub() d.Press(button)).Single()
    End Function

    <Fact>
    Public Sub DwellTimeOutside1To255OrNotANumberIsRefused()
        Using d As New Driver()
            Dim range As String = "Invalid Dwell Time Value: Cal step dwell time must be an integer between 1 and 255 seconds inclusive."
            ' 0 and 256 lie just outside 1 to 255. A value that is not a number gives a different
            ' caption.
            Assert.Equal(range, Message(d, "txtStepDwellTime", "0", "btnSetStepDelay"))
            Assert.Equal(range, Message(d, "txtStepDwellTime", "256", "btnSetStepDelay"))
            Assert.StartsWith("Invalid Delay Value: ", Message(d, "txtStepDwellTime", "ten", "btnSetStepDelay"))
        End Using
    End Sub

    <Fact>
    Public Sub DailyTimerRefusesABadStartTimeOrRepeat()
        Using d As New Driver()
            ' A valid repeat of 6 is set first, so that each of the next four messages comes from
            ' the start time alone.
            d.Type("txtRepeatHours", "6")
            Dim shape As String = "Invalid Start Time: Cal start time must be four numeric digits of the form HHMM"
            ' "930" has three digits and "9h30" has a letter, so both fail the HHMM shape.
            Assert.Equal(shape, Message(d, "txtCalTime", "930", "btnTimer"))
            Assert.Equal(shape, Message(d, "txtCalTime", "9h30", "btnTimer"))
            ' 2400 fails the hours range and 2360 the minutes range, each with its own message.
            Assert.Equal("Invalid Start Time: Cal start time hours must be in the range 00 to 23", Message(d, "txtCalTime", "2400", "btnTimer"))
            Assert.Equal("Invalid Start Time: Cal start time minutes must be in the range 00 to 59", Message(d, "txtCalTime", "2360", "btnTimer"))
            ' A valid start time is set, so that only the repeat hours can fail.
            d.Type("txtCalTime", "2359")
            Dim repeat As String = "Invalid Repeat Period: Cal repeat hours must be a number evenly divisible into 24"
            ' 5 does not divide 24, and "six" is not a number. Both give the same message.
            Assert.Equal(repeat, Message(d, "txtRepeatHours", "5", "btnTimer"))
            Assert.Equal(repeat, Message(d, "txtRepeatHours", "six", "btnTimer"))
            Assert.Equal("Engage Timer", d.Button("btnTimer").Text)
        End Using
    End Sub

    <Fact>
    Public Sub DailyTargetAlreadyPassedTodayIsTomorrow()
        Using d As New Driver()
            ' A start time 2 minutes in the past (UTC) is not run today. With a 24 h repeat, the
            ' countdown is about 23:58.
            d.Type("txtCalTime", DateTime.UtcNow.AddMinutes(-2).ToString("HHmm"))
            d.Type("txtRepeatHours", "24")
            d.Press("btnTimer")
            d.WaitFor(Function() d.Find("lblTimeUntilNextCal").Text.StartsWith("23:5"))
        End Using
    End Sub

    <Fact>
    Public Sub TransitOffsetOutside0point1To11point5IsRefused()
        Using d As New Driver()
            Dim offset As String = "Invalid Transit Offset: Hours from transit must be a number >= 0.1 and <= 11.5"
            ' 0.09 and 11.6 lie just outside 0.1 to 11.5, and "one" is not a number. All three
            ' give the same message.
            Assert.Equal(offset, Message(d, "txtTransitHours", "0.09", "btnTimerTransit"))
            Assert.Equal(offset, Message(d, "txtTransitHours", "11.6", "btnTimerTransit"))
            Assert.Equal(offset, Message(d, "txtTransitHours", "one", "btnTimerTransit"))
            Assert.Equal("Engage Timer", d.Button("btnTimerTransit").Text)
        End Using
    End Sub

    <Fact>
    Public Sub ParameterBoxThatIsNotANumberGivesItsMessage()
        Using d As New Driver()
            Dim parameters As String() = {"txtNoiseGenTemp", "txtStepAttInsLoss", "txtSplitterInsertionLoss", "txtFeedLineLoss", "txtNoiseFigure"}
            ' The splitter is checked first so that unchecking it below is a real change that
            ' rechecks every parameter box.
            d.Check("chkbxSplitter", True)
            For Each box As String In parameters
                d.Type(box, "n/a")
            Next
            ' With the splitter unchecked, its loss box is not checked, so four boxes come in the
            ' order shown.
            Dim boxes As List(Of String) = d.Boxes(Sub() d.Check("chkbxSplitter", False), 4)
            Assert.Equal({"Invalid Noise Source Temperture", "Invalid Attenuator Insertion Loss", "Invalid Feed Line Loss", "Invalid Noise Figure"},
                         boxes.Select(Function(b) b.Substring(0, b.IndexOf(":"))))
            ' Checking the splitter again brings in its box, third of five.
            Assert.Equal("Invalid Splitter Insertion Loss: Splitter insertion loss must be a number >= 0.",
                         d.Boxes(Sub() d.Check("chkbxSplitter", True), 5)(2))
            ' The boxes are reset to numbers because the form stores them when it closes, and the
            ' next form would start from "n/a".
            For Each box As String In parameters
                d.Type(box, "1")
            Next
        End Using
    End Sub

    <Fact>
    Public Sub NoReplyGivesNoHardwareFoundAndClosesThePort()
        Dim silent As String = "/tmp/ttyQUIET"
        ' socat makes a pty pair with nothing on its other end, so the program's status request is
        ' never answered.
        Dim socat As Process = Process.Start("socat", "pty,raw,echo=0,link=" & silent & " pty,raw,echo=0,link=" & silent & ".dev")
        Try
            Using d As New Driver(connect:=False)
                ' socat creates the link file a moment after it starts.
                d.WaitFor(Function() File.Exists(silent))
                d.Combo("cmbPort").Text = silent
                Dim boxes As List(Of String) = d.Boxes(Sub() d.Press("btnConnect"))
                Assert.StartsWith("No Hardware Found: Cannot communicate with automatic calibrator hardware.", boxes.Single())
                Dim port As SerialPort = GetType(Form1).GetProperty("SerialPort1", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(d.Form)
                ' After no reply, the port must be closed again and the form left off line.
                Assert.False(port.IsOpen)
                Assert.Equal("Connect to Calibrator", d.Button("btnConnect").Text)
                Assert.False(d.Find("grpbxManual").Enabled)
            End Using
        Finally
            ' socat is killed even when an assertion fails, so the pty pair is not left for the
            ' next test.
            socat.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub StepsStopAt0And127()
        Using d As New Driver()
            d.Check("rbtn5dB", True)
            ' 125 + 5 would be 130, past the 127 that seven pads can give, so the step stops at
            ' 127. Likewise 2 − 5 stops at 0.
            d.SetPads(125)
            d.Press("btnAttPlus1")
            d.WaitFor(Function() d.Pads() = 127)
            d.SetPads(2)
            d.Press("btnAttMinus1")
            d.WaitFor(Function() d.Pads() = 0)
        End Using
    End Sub

    <Fact>
    Public Sub AttenuationCorrectionTableGivesTheMeasuredSetting()
        Dim folder As String = Driver.NewFolder()
        Dim file As String
        Using d As New Driver()
            file = d.LogTo(folder)
            ' Each setting is set in turn while logging is on, so each of these settings is logged
            ' at least once.
            For Each setting As Integer In {0, 12, 13, 64}
                d.SetPads(setting)
            Next
            d.Check("chkbxUseLogFile", False)
        End Using
        ' Column 3 is "Att Setting (dB)"; Skip(1) drops the header.
        Dim measured As List(Of String) = IO.File.ReadAllLines(file).Skip(1).Select(Function(line) line.Split(","c)(3)).ToList()
        ' Through the correction table, 0 is logged as 0.06, 12 as 12.08, 13 as 13 and 64 as
        ' 64.15.
        For Each expected As String In {"0.06", "12.08", "13", "64.15"}
            Assert.Contains(expected, measured)
        Next
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub FormattedTempKeepsThreeFiguresWithItsUnit()
        ' FormattedTemp is called directly on a Form1 that is never shown or connected.
        Using form As New Form1()
            ' Each value gets a unit of K, kK, MK or GK. For example, 1548.5 gives "1.55 kK" and
            ' 20000 gives "20.0 kK", and a negative value starts with an en dash.
            Dim cases As New Dictionary(Of Double, String) From {
                {2500000000.0, "2.5 GK"}, {250000000.0, "250 MK"}, {12340000.0, "12.3 MK"}, {2000000.0, "2.00 MK"},
                {123456, "123 kK"}, {20000, "20.0 kK"}, {1548.5, "1.55 kK"}, {500, "500 K"}, {20, "20.0 K"},
                {2, "2.00 K"}, {2.5, "2.5 K"}, {-1289.71, "–1.29 kK"}}
            For Each pair As KeyValuePair(Of Double, String) In cases
                Assert.Equal(pair.Value, form.FormattedTemp(pair.Key))
            Next
        End Using
    End Sub

End Class
