' One test a job of shared/JOBS.md (J1 to J13), through Form1 and the calibrator stand-in.
Imports System.Drawing
Imports System.IO
Imports System.IO.Ports
Imports System.Reflection
Imports System.Windows.Forms
Imports Calibrator_Controller
Imports Xunit

Public Class JobTests

    ' J4 and J13 work from these System Parameters: 1 MK source, 27 dB of pads (+0.01 dB
    ' correction) and 2.99 dB insertion loss make 30 dB, 3 dB noise figure, 10 dB feed loss.
    Private Shared Sub SetParameters(d As Driver, splitter As Boolean)
        ' 27 is 16 + 8 + 2 + 1, so J04 can check the 16 dB pad in and the 4 dB pad out.
        d.SetPads(27)
        d.Type("txtNoiseGenTemp", "1")
        d.Type("txtStepAttInsLoss", "2.99")
        d.Type("txtSplitterInsertionLoss", "10")
        d.Type("txtNoiseFigure", "3")
        d.Type("txtFeedLineLoss", "10")
        ' A CheckBox raises no CheckedChanged when set to the value it already has. Flipping it
        ' away and back ensures that at least one change, and so a fresh status, happens.
        d.Check("chkbxSplitter", Not splitter)                 'Each change asks for a status
        d.Check("chkbxSplitter", splitter)
    End Sub

    <Fact>
    Public Sub J01_StartOpensForm1OffLine()
        Dim program As Assembly = GetType(Form1).Assembly
        ' The entry point's declaring type is the application class, and it is built with its
        ' non-public constructor. Calling OnCreateMainForm on it must leave a Form1 as MainForm,
        ' the form the program starts with.
        Dim app As Object = Activator.CreateInstance(program.EntryPoint.DeclaringType, True)
        app.GetType().GetMethod("OnCreateMainForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(app, Nothing)
        Assert.IsType(Of Form1)(app.GetType().GetProperty("MainForm", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(app))
        Assert.True(app.SaveMySettingsOnExit)
        ' connect:=False keeps the form off line, so every group that needs the calibrator must
        ' still be disabled.
        Using d As New Driver(connect:=False)
            For Each group As String In {"grpbxAuto", "grpbxManual", "grpbxTemps", "grpbxFirmware"}
                Assert.False(d.Find(group).Enabled)
            Next
            ' The port list must hold exactly the system's port names, in the same order.
            Assert.Equal(SerialPort.GetPortNames(), d.Combo("cmbPort").Items.Cast(Of String)().ToArray())
            Assert.Equal("Connect to Calibrator", d.Button("btnConnect").Text)
        End Using
    End Sub

    <Fact>
    Public Sub J02_ValuesStoredAtClosingComeBack()
        Using d As New Driver(connect:=False)
            d.Type("txtNoiseFigure", "2.75")
            d.Type("txtCalTime", "0930")
            d.Check("chkbxSplitter", False)
        End Using
        ' A second Form1 must show the values that the first one stored.
        Using d As New Driver(connect:=False)
            Assert.Equal("2.75", d.Find("txtNoiseFigure").Text)
            Assert.Equal("0930", d.Find("txtCalTime").Text)
            Assert.False(CType(d.Find("chkbxSplitter"), CheckBox).Checked)
        End Using
    End Sub

    <Fact>
    Public Sub J03_ConnectAndDisconnect()
        Using d As New Driver()
            Assert.Equal(Color.Pink, d.Button("btnConnect").BackColor)
            Assert.Equal("Disconnect from Calibrator", d.Button("btnConnect").Text)
            Assert.True(d.Find("grpbxFirmware").Enabled)
            d.Press("btnCalRy")                                 'Leaves the relay on the calibration path
            ' With the relay on the calibration path and no run going, the relay button shows
            ' dashes instead of ANT or CAL.
            d.WaitFor(Function() d.Button("btnCalRy").Text = "–––––")
            d.Press("btnConnect")
            Assert.Equal("Connect to Calibrator", d.Button("btnConnect").Text)
            For Each group As String In {"grpbxAuto", "grpbxManual", "grpbxTemps", "grpbxFirmware"}
                Assert.False(d.Find(group).Enabled)
            Next
            ' Once disconnected, the antenna temperature label goes back to its dashes.
            Assert.Equal("––––––", d.Find("lblAntTemp").Text)
            d.Combo("cmbPort").Text = Driver.Port & ".gone"     'A port that is not there: a message, no crash
            ' Boxes returns "caption: message" for each box, and Single requires exactly one.
            Assert.StartsWith("Port Not Available: Cannot open serial port", d.Boxes(Sub() d.Press("btnConnect")).Single())
            Assert.Equal("Connect to Calibrator", d.Button("btnConnect").Text)
            d.Combo("cmbPort").Text = Driver.Port               'A reply on the calibration path is a reply
            d.Press("btnConnect")
            Assert.Equal("Disconnect from Calibrator", d.Button("btnConnect").Text)
        End Using
    End Sub

    ''' <summary>
    ''' The status packet sets the relay and pad buttons. The three labels show figures worked out
    ''' from the pads and the parameter boxes.
    ''' </summary>
    <Fact>
    Public Sub J04_StatusShowsRelayPadsAndTemperatures()
        Using d As New Driver()
            SetParameters(d, splitter:=False)
            d.WaitFor(Function() d.Find("lblAntTemp").Text = "10.3 kK")
            Assert.Equal(Color.Cyan, d.Button("btnCalRy").BackColor)
            ' 27 dB means the 16 dB pad is in (cyan) and the 4 dB pad is out.
            Assert.Equal(Color.Cyan, d.Button("btn16dBAtt").BackColor)
            Assert.NotEqual(Color.Cyan, d.Button("btn4dBAtt").BackColor)
            Assert.Equal("1.29 kK", d.Find("lblTempatCalPlane").Text)
            Assert.Equal("1.58 kK", d.Find("lblObserved").Text)
        End Using
    End Sub

    <Fact>
    Public Sub J05_PadButtonTogglesThePad()
        Using d As New Driver()
            d.SetPads(0)
            d.Press("btn32dBAtt")
            ' Each press toggles one pad, and the test waits for the status to show 32 and then 0.
            d.WaitFor(Function() d.Pads() = 32)
            d.Press("btn32dBAtt")
            d.WaitFor(Function() d.Pads() = 0)
        End Using
    End Sub

    <Fact>
    Public Sub J06_StepsUpAndDownByTheChosenSize()
        Using d As New Driver()
            ' 10 dB is 8 + 2, so the steps below are 10 + 5 = 15, 15 + 3 = 18, 18 − 1 = 17 and 17
            ' − 1 = 16.
            d.SetPads(10)
            d.Check("rbtn5dB", True)
            d.Press("btnAttPlus1")
            d.WaitFor(Function() d.Pads() = 15)
            d.Check("rbtn3dB", True)
            ' The Up and Down keys reach the form through ProcessCmdKey and step by the chosen
            ' size, as the plus and minus buttons do.
            d.Key(Keys.Up)
            d.WaitFor(Function() d.Pads() = 18)
            d.Check("rbtn1dB", True)
            d.Key(Keys.Down)
            d.WaitFor(Function() d.Pads() = 17)
            d.Press("btnAttMinus1")
            d.WaitFor(Function() d.Pads() = 16)
        End Using
    End Sub

    <Fact>
    Public Sub J07_RelayButtonSwitchesTheRelay()
        Using d As New Driver()
            d.Press("btnCalRy")                                 '0x84: calibration path
            d.WaitFor(Function() d.Button("btnCalRy").Text = "–––––")
            ' On the calibration path with no run, the relay button loses its cyan colour.
            Assert.Equal(SystemColors.Control, d.Button("btnCalRy").BackColor)
            d.Press("btnManualRun")
            d.WaitFor(Function() d.Button("btnCalRy").Text = "CAL")
            d.Press("btnCalRy")                                 '0x85 while a run shows: antenna, run ends
            d.WaitFor(Function() d.Button("btnCalRy").Text = "ANT")
            ' The run ends with the 0x85 command, so the run button goes back to its idle text.
            Assert.Equal("Run Calibration", d.Button("btnManualRun").Text)
        End Using
    End Sub

    <Fact>
    Public Sub J08_ManualRunStartsInTheChosenDirection()
        Using d As New Driver()
            ' The insertion loss is added to the pad setting on the run button: 48 + 0.5 reads
            ' "48.5 dB Attenuation".
            d.Type("txtStepAttInsLoss", "0.5")
            d.Check("chkbxSplitter", False)
            d.Check("rbtnCtoH", True)
            d.Press("btnManualRun")                             '0xA0 starts at 48 dB
            d.WaitFor(Function() d.Button("btnManualRun").Text = "48.5 dB Attenuation")
            ' While a run is going, the relay button is yellow.
            Assert.Equal(Color.Yellow, d.Button("btnCalRy").BackColor)
            ' A second start while the run shows is refused with one box, and no command is sent.
            Dim boxes As List(Of String) = d.Boxes(Sub() d.Press("btnManualRun"))
            Assert.Equal({"Calibration in Progress: Calibration already in progress."}, boxes)
            d.Press("btnCalRy")
            d.WaitFor(Function() d.Button("btnCalRy").Text = "ANT")
            d.Check("rbtnHtoC", True)
            ' The first hot-to-cold step sets pads to 3 × 0 = 0.
            d.Press("btnManualRun")                             '0xA1 starts at 0 dB
            d.WaitFor(Function() d.Button("btnManualRun").Text = "0.5 dB Attenuation")
        End Using
    End Sub

    <Fact>
    Public Sub J09_DwellTimeIsSavedToTheCalibrator()
        Using d As New Driver()
            d.Type("txtStepAttInsLoss", "0")
            d.Check("chkbxSplitter", False)
            d.Type("txtStepDwellTime", "1")
            d.Press("btnSetStepDelay")
            d.Check("rbtnHtoC", True)
            d.Press("btnManualRun")
            d.WaitFor(Function() d.Button("btnManualRun").Text = "0 dB Attenuation")
            ' With a 1 s dwell, the second step (3 dB) must show within 2.5 s. The default 10 s
            ' dwell would time out here.
            d.WaitFor(Function() d.Button("btnManualRun").Text = "3 dB Attenuation", 2.5)
        End Using
    End Sub

    <Fact>
    Public Sub J10_EachStatusIsLoggedToTheMonthlyFile()
        Dim folder As String = Driver.NewFolder()
        Dim file As String
        Dim lines As String()
        Using d As New Driver()
            ' Pads start at 0 so that the two presses below give statuses of exactly 1 and then 3.
            d.SetPads(0)
            ' LogTo turns logging on, picks the folder through the real folder dialog, and returns
            ' this month's file name.
            file = d.LogTo(folder)
            d.Press("btn1dBAtt")
            d.Press("btn2dBAtt")
            d.WaitFor(Function() d.Pads() = 3)
            ' The file is read before its folder is deleted. By then it holds the header and one
            ' line for each pad status.
            lines = IO.File.ReadAllLines(file)
            Directory.Delete(folder, True)                      'A folder gone: a message, no crash
            Assert.StartsWith("Log File Error: Cannot write to log file", d.Boxes(Sub() d.Press("btn4dBAtt")).Single())
            ' Logging goes off so that the statuses sent while the driver closes open no more
            ' error boxes.
            d.Check("chkbxUseLogFile", False)
        End Using
        Assert.StartsWith("Date,Timestamp,Cal Ry State,Att Setting (dB)", lines(0))
        ' Three lines: the header, the status after the 1 dB press and the status after the 2 dB
        ' press.
        Assert.Equal(3, lines.Length)
        ' Field 2 is the relay state and field 3 the logged attenuation. The 3 dB of pads is
        ' logged as the measured 2.93, not 3.
        Assert.Equal({"ANT", "2.93"}, lines(2).Split(","c).Skip(2).Take(2).ToArray())
    End Sub

    <Fact>
    Public Sub J11_DailyTimerCountsDownAndRuns()
        Using d As New Driver()
            ' The start time is one minute ahead in UTC, written as HHmm.
            Dim target As DateTime = DateTime.UtcNow.AddMinutes(1)
            d.Type("txtCalTime", target.ToString("HHmm"))
            d.Type("txtRepeatHours", "1")
            d.Press("btnTimer")
            Assert.Equal("Disengage Timer", d.Button("btnTimer").Text)
            ' While the daily timer is engaged, the transit timer cannot be engaged.
            Assert.False(d.Button("btnTimerTransit").Enabled)
            ' The countdown first shows less than ten minutes.
            d.WaitFor(Function() d.Find("lblTimeUntilNextCal").Text.StartsWith("00:0"))
            d.WaitFor(Function() d.Button("btnCalRy").Text = "CAL", 65)
            ' After the run starts, the next target is one repeat hour later, so the countdown
            ' starts again at 00:59.
            d.WaitFor(Function() d.Find("lblTimeUntilNextCal").Text.StartsWith("00:59:"))
            d.Press("btnTimer")
            Assert.Equal("Engage Timer", d.Button("btnTimer").Text)
            Assert.True(d.Button("btnTimerTransit").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub J12_TransitTimerRunsBeforeTheTransit()
        Dim transits As String = Path.GetTempFileName()
        ' The file always holds one transit a day in the past, which must be skipped.
        Dim past As String = DateTime.UtcNow.AddDays(-1).ToString("yyyy-MM-dd HH:mm:ss")
        IO.File.WriteAllLines(transits, {past})
        Using d As New Driver()
            ' The transit file is chosen through the real Open dialog. ChooseFile types the path
            ' and presses Open.
            d.Boxes(Sub() d.Press("btnTransitsFile"), reply:=Sub(dialog) ChooseFile(dialog, transits))
            d.Type("txtTransitHours", "0.1")
            Assert.Contains("Error in transits file subroutine", d.Boxes(Sub() d.Press("btnTimerTransit")).Single())
            Assert.Equal("Engage Timer", d.Button("btnTimerTransit").Text)     'No future transit: not engaged
            ' With a 0.1 h (6 min) offset, the run is due 6 min before this transit, about 3 s
            ' from now.
            Dim transit As DateTime = DateTime.UtcNow.AddHours(0.1).AddSeconds(3)
            IO.File.WriteAllLines(transits, {past, transit.ToString("yyyy-MM-dd HH:mm:ss")})
            d.Press("btnTimerTransit")
            Assert.Equal("Disengage Timer", d.Button("btnTimerTransit").Text)
            Assert.False(d.Button("btnTimer").Enabled)
            d.WaitFor(Function() d.Button("btnCalRy").Text = "CAL", 10)
            ' The string comparison waits until the label has left the short countdown before the
            ' run and shows the next target.
            d.WaitFor(Function() d.Find("lblTimeUntilNextCal").Text > "00:01")     'Next: 0.1 h after the transit
            ' The next run is due 6 min after the transit, which is about 6 min away. That gives a
            ' countdown of about 12 min, with 20 s of slack.
            Assert.InRange(TimeSpan.Parse(d.Find("lblTimeUntilNextCal").Text).TotalSeconds, 11 * 60 + 40, 12 * 60)
            d.Press("btnTimerTransit")
            Assert.True(d.Button("btnTimer").Enabled)
            ' A new transit, again about 6 min away, is written, and the timer is engaged again.
            IO.File.WriteAllLines(transits, {past, DateTime.UtcNow.AddHours(0.1).AddSeconds(3).ToString("yyyy-MM-dd HH:mm:ss")})
            d.Press("btnTimerTransit")
            ' The form's timer is read by reflection so the reply below can see whether it was
            ' still ticking when the box opened.
            Dim timer As Timer = GetType(Form1).GetProperty("Timer1", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(d.Form)
            Dim tickingAtBox As Boolean = False                 'No later transit: the timer stops before its one message
            Dim answer As Action(Of Form) = Sub(box)
                                                tickingAtBox = tickingAtBox Or timer.Enabled
                                                timer.Enabled = False                           'So that a fault fails, not stacks boxes
                                                box.DialogResult = DialogResult.OK
                                            End Sub
            ' The file is rewritten with only the past transit. When the run about 3 s later looks
            ' for the next transit, it finds none and gives exactly one box.
            Assert.Contains("Error in timer reset subroutine", d.Boxes(Sub() IO.File.WriteAllLines(transits, {past}), reply:=answer).Single())
            Assert.False(tickingAtBox)
            Assert.Equal("Engage Timer", d.Button("btnTimerTransit").Text)
        End Using
        IO.File.Delete(transits)
    End Sub

    Private Shared Sub ChooseFile(dialog As Control, file As String)
        ' The file name box in the Open dialog is the only editable combo box that Child looks
        ' for. Child searches depth-first and returns the first match.
        Driver.Child(dialog, Function(c) TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown).Text = file
        CType(Driver.Child(dialog, Function(c) TypeOf c Is Button AndAlso c.Text = "Open"), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub J13_SplitterLossCountsOnlyWhenChecked()
        Using d As New Driver()
            SetParameters(d, splitter:=True)
            ' With the splitter checked, its 10 dB counts, and the calibration-plane figure drops
            ' from J04's 1.29 kK to 390 K.
            d.WaitFor(Function() d.Find("lblAntTemp").Text = "1.29 kK" AndAlso d.Find("lblTempatCalPlane").Text = "390 K")
            Assert.Equal("679 K", d.Find("lblObserved").Text)
            d.Check("chkbxSplitter", False)
            ' Unchecking the splitter disables its loss box, and the calibration-plane figure goes
            ' back to J04's 1.29 kK.
            Assert.False(d.Find("txtSplitterInsertionLoss").Enabled)
            d.WaitFor(Function() d.Find("lblTempatCalPlane").Text = "1.29 kK")
        End Using
    End Sub

End Class
