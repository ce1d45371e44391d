Imports System.Threading
Imports System.IO
Imports System.IO.Ports

Public Class Form1

    '-----------------------------------------------------------
    Private myPort As Array
    Private TargetDT As DateTime                        'This is the UTC time that the timer reset subroutine will try to match
    Private Shared CountDownFrom As TimeSpan            'This holds the auto cal time of day for daily runs
    Private Shared Hrs As Integer                       'Hour part of the daily calibration "wake up" time
    Private Shared Mins As Integer                      'Minute part of the daily calibration "wake up" time
    Private Shared RepeatEveryHrs As Double             'Interval in hours between  auto calibrations when in daily mode
    Private Shared TransitHrs As Double                 'Interval in hours between auto cals when in transit mode
    Private Shared TransitTiming As Boolean             'True if running step cals relative to source transits
    Private Shared Tgen As Double                       'Temp in Kelvins of calibration noise source
    Private Shared Tant As Double                       'Temp in Kelvins of antenna (plus cable)
    Private Shared Latt As Double                       'Attenuator pad setting plus attenuator pad insertion loss plus splitter insertion loss (in dB)
    Private Shared Lattinsloss As Double                'Attenuator pad insertion loss (in dB)
    Private Shared Lcoax As Double                      'Feed cable loss in dB between cal plane and receiver input
    Private Shared NF As Double                         'Noise figure in dB of receiver
    Private Shared Tobs As Double                       'Temp in Kelvins as seen by receiver
    Private Shared Tcalplane As Double                  'Temp in Kelvins at calibration plane
    Private Shared Lsplitterinsloss As Double           'Insertion loss of RF splitter (if present, in dB)
    Private Shared UseLogFile As Boolean                'True if dumping each calibration to a monthly log file
    Private Shared LogFilePath As String                'File path to log file storage location
    Private Shared LogFileName                          'Filename for monthly log file
    Private Shared TransitsFilePath As String           'File path to file containing UTC transit times in .txt format
    Private Shared LogTime As DateTime                  'Structure to dump time of each calibration

    Private Const K As String = " K"
    Private Const kK As String = " kK"
    Private Const MK As String = " MK"
    Private Const GK As String = " GK"

    Private Shared attValue As Byte = 0     'max value is 0 to 127
    Private Shared attMeasured As Double = 0
    Private Shared T0 As Double = 290#

    Private Shared LogOutList(11) As String
    Private Shared LogHeaderLine As String = "Date,Timestamp,Cal Ry State,Att Setting (dB),T_ant,T_calplane,T_observed,Tgen (MK),Att Ins Loss (dB),Splitter Ins Loss (dB),Attn Total (dB),Feed Line Loss (dB),Noise Figure (dB)"

    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' ReceivedBytes runs on the serial port's thread and sets control properties directly.
        ' This flag stops WinForms from throwing on those cross-thread calls.
        Control.CheckForIllegalCrossThreadCalls = False
        myPort = IO.Ports.SerialPort.GetPortNames()
        For ComPort = 0 To UBound(myPort, 1)
            cmbPort.Items.Add(myPort(ComPort))
        Next ComPort

        If UBound(myPort, 1) >= 0 Then
            ' By default the last port listed is selected, and a saved port name below replaces
            ' it. With no ports, UBound is -1 and nothing is added.
            cmbPort.Text = cmbPort.Items.Item(UBound(myPort, 1))
        End If

        lblTimeUntilLabel.Enabled = False       'Initialize these timer elements in the "off" state
        lblTimeUntilNextCal.Enabled = False

        grpbxAuto.Enabled = False               'Initialize program in off-line state
        grpbxManual.Enabled = False
        grpbxTemps.Enabled = False
        grpbxFirmware.Enabled = False

        'Load last-saved user variables to the text boxes
        txtNoiseGenTemp.Text = My.Settings.UserNoiseGenTemp
        txtSplitterInsertionLoss.Text = My.Settings.UserSplitterInsertionLoss
        txtNoiseFigure.Text = My.Settings.UserNoiseFigure
        txtFeedLineLoss.Text = My.Settings.UserFeedLoss
        chkbxSplitter.Checked = My.Settings.UserUseSplitter
        txtStepAttInsLoss.Text = My.Settings.UserStepAttInsLoss
        txtStepDwellTime.Text = My.Settings.UserStepDwell
        UseLogFile = My.Settings.UserUseLogFile
        chkbxUseLogFile.Checked = UseLogFile
        btnLogFilePath.Enabled = UseLogFile
        LogFilePath = My.Settings.UserLogFilePath
        cmbPort.Text = My.Settings.UserComPortName
        TransitsFilePath = My.Settings.UserTransitsFilePath
        txtRepeatHours.Text = My.Settings.UserRepeatHours
        txtCalTime.Text = My.Settings.UserCalTime
        txtTransitHours.Text = My.Settings.UserTransitHours
        ' This is applied after UserStepDwell, so the UserDwellTime value is the one that ends up
        ' in the box.
        txtStepDwellTime.Text = My.Settings.UserDwellTime

    End Sub

    'This function used to enable mapping keyboard commands to form 
    'This allows up-down arrow keys to control attenuator stepping value
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Up and Down are consumed here, so they never reach the focused control. PerformClick
        ' does nothing while the button cannot be selected, for example when grpbxManual is
        ' disabled before connecting.
        If keyData = Keys.Up Then
            btnAttPlus1.PerformClick()
            Return True
        ElseIf keyData = Keys.Down Then
            btnAttMinus1.PerformClick()
            Return True
        Else
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If
    End Function


    Private Sub Form1_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        'Store user control values when ever app is closed
        My.Settings.UserNoiseGenTemp = txtNoiseGenTemp.Text
        My.Settings.UserSplitterInsertionLoss = txtSplitterInsertionLoss.Text
        My.Settings.UserNoiseFigure = txtNoiseFigure.Text
        My.Settings.UserFeedLoss = txtFeedLineLoss.Text
        My.Settings.UserUseSplitter = chkbxSplitter.Checked
        My.Settings.UserStepAttInsLoss = txtStepAttInsLoss.Text
        My.Settings.UserStepDwell = txtStepDwellTime.Text
        My.Settings.UserUseLogFile = UseLogFile
        My.Settings.UserLogFilePath = LogFilePath
        My.Settings.UserComPortName = cmbPort.Text
        My.Settings.UserTransitsFilePath = TransitsFilePath
        My.Settings.UserRepeatHours = txtRepeatHours.Text
        My.Settings.UserCalTime = txtCalTime.Text
        My.Settings.UserTransitHours = txtTransitHours.Text
        My.Settings.UserDwellTime = txtStepDwellTime.Text
    End Sub

    Private Sub btnConnect_Click(sender As System.Object, e As System.EventArgs) Handles btnConnect.Click
        If btnConnect.BackColor = Color.LightGreen Then

            'On USB-to-serial adapters plugged into USB, starts at 'COM2'
            'Can change by going to Device Manager, finding the 'Ports' header, opening,
            'clicking on the active port, right-click for 'Properties', then go to the 'Port Settings' tab
            'and 'Advanced...' where you can reassign the COM port number

            Try
                SerialPort1.PortName = cmbPort.Text

                ' The values must match the calibrator firmware: 57600 baud, 8 data bits, no parity
                ' and 1 stop bit.
                SerialPort1.BaudRate = 57600
                SerialPort1.Parity = Parity.None     'default settings are 'parity = none', 'data bits = 8' and 'stop bits = 1'
                SerialPort1.StopBits = StopBits.One
                SerialPort1.DataBits = 8

                SerialPort1.Open()                  'Open communication port
            Catch ex As Exception                   'No such port, or the port is in use
                MsgBox("Cannot open serial port " & cmbPort.Text & ". Original error: " & ex.Message, MsgBoxStyle.Exclamation, "Port Not Available")
                Exit Sub
            End Try

            Dim bytesToSend As Byte()
            'Send status request as a test transaction
            bytesToSend = {&H53}
            SerialPort1.Write(bytesToSend, 0, 1)

            Threading.Thread.Sleep(100)    'put the program to sleep while the reply comes back
            'Note though that we're on separate threads so that the delay should not block the incoming traffic
            'from the serial port

            If btnCalRy.Text = "––––" Then   'If Cal Ry text has not changed from its off-line default (a status sets
                '"ANT", "CAL" or five dashes), then we did not get our expected reply from the hardware device
                SerialPort1.Close()
                MsgBox("Cannot communicate with automatic calibrator hardware." + Chr(13) + Chr(10) + "Please check the serial port number and try again.", MsgBoxStyle.Exclamation, "No Hardware Found")
                Exit Sub
            End If

            btnConnect.BackColor = Color.Pink
            btnConnect.Text = "Disconnect from Calibrator"
            cmbPort.Enabled = False

            grpbxAuto.Enabled = True
            grpbxManual.Enabled = True
            grpbxTemps.Enabled = True
            grpbxFirmware.Enabled = True

        Else    'Button is in pink for connected state, so reset to non-conected state
            SerialPort1.Close()
            btnConnect.BackColor = Color.LightGreen
            btnConnect.Text = "Connect to Calibrator"
            cmbPort.Enabled = True
            Timer1.Enabled = False
            lblTimeUntilNextCal.Text = "00:00:00"
            btnTimer.BackColor = Color.LightGreen
            btnTimer.Text = "Start Timer"
            lblTimeUntilLabel.Enabled = False
            lblTimeUntilNextCal.Enabled = False
            txtRepeatHours.Enabled = True
            txtCalTime.Enabled = True

            btnCalRy.BackColor = SystemColors.Control   'Current cal ry status
            btnCalRy.UseVisualStyleBackColor = True

            btn1dBAtt.BackColor = SystemColors.Control   'Current attenuator status
            btn1dBAtt.UseVisualStyleBackColor = True
            btn2dBAtt.BackColor = SystemColors.Control   'Current attenuator status
            btn2dBAtt.UseVisualStyleBackColor = True
            btn4dBAtt.BackColor = SystemColors.Control   'Current attenuator status
            btn4dBAtt.UseVisualStyleBackColor = True
            btn8dBAtt.BackColor = SystemColors.Control   'Current attenuator status
            btn8dBAtt.UseVisualStyleBackColor = True
            btn16dBAtt.BackColor = SystemColors.Control   'Current attenuator status
            btn16dBAtt.UseVisualStyleBackColor = True
            btn32dBAtt.BackColor = SystemColors.Control   'Current attenuator status
            btn32dBAtt.UseVisualStyleBackColor = True
            btn64dBAtt.BackColor = SystemColors.Control   'Current attenuator status
            btn64dBAtt.UseVisualStyleBackColor = True

            grpbxAuto.Enabled = False
            grpbxManual.Enabled = False
            grpbxTemps.Enabled = False
            grpbxFirmware.Enabled = False

            lblTempatCalPlane.Text = "––––––"
            lblObserved.Text = "––––––"
            lblAntTemp.Text = "––––––"
            btnCalRy.Text = "––––"
        End If
    End Sub

    Private Sub SerialPort1_DataReceived(sender As System.Object, e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        'Handle the event that the receive buffer has new input waiting
        'This subroutine has to run on a separate thread from the rest of the program (unless synchronized with Invoke() )

        Dim SerialBytesCount As Integer             'Count of bytes waiting in receive buffer
        Dim inBytes() As Byte                       'Array of bytes from serial port
        ' At 57600 baud with 10 bits per byte, the three status bytes take about 0.52 ms. The 5 ms
        ' wait lets the whole packet be buffered before BytesToRead is sampled.
        Thread.Sleep(5)                             'Necessary in order to allow all of the serial bytes to arrive
        SerialBytesCount = SerialPort1.BytesToRead  'Get number of bytes waiting in serial port
        ReDim inBytes(SerialBytesCount - 1)         'Redefine array containing serial bytes to equal count of bytes waiting in buffer
        SerialPort1.Read(inBytes, 0, SerialBytesCount)   'Read all of the waiting serial bytes into array
        ReceivedBytes(inBytes, SerialBytesCount)
    End Sub

    ''' <summary>
    ''' Decodes one status packet, updates the pad and relay buttons and attValue, recomputes the
    ''' three temperatures from the current text boxes, and logs the reading when logging is on.
    ''' </summary>
    Private Sub ReceivedBytes(inBytes As Byte(), rx As Integer)
        'handling of changed status at comm port
        'This subroutine also runs on a separate thread


        If rx = 3 Then                  'We've got the three bytes of status from the calibrator system
            If inBytes(2) = 255 Then    'Check the end of packet flag
                LogTime = DateTime.UtcNow
                Dim Statusreport1 As Integer = inBytes(0)
                Dim Statusreport2 As Integer = inBytes(1)
                attValue = 0    'Attenuation level is summed from the bitwise pad statuses 1, 2, 4, 8, 16, 32, 64

                'Check for new Cal Ry status and post update
                If (Statusreport1 And 1) <> 0 Or (Statusreport1 And 8) <> 0 Then
                    btnCalRy.BackColor = Color.Cyan 'Cal ry is in antenna state
                    btnCalRy.Text = "ANT"

                Else
                    btnCalRy.BackColor = SystemColors.Control   'Gray if HOT or COLD but "middle of run"
                    btnCalRy.UseVisualStyleBackColor = True
                    btnCalRy.Text = "–––––"   'Used short dash char
                End If

                'Check for new Attenuator status, update numeric attenuation level and corresponding attennuator button statuses
                If (Statusreport2 And 1) <> 0 Then       '1 dB
                    btn1dBAtt.BackColor = Color.Cyan   'Current attenuator status
                    attValue = attValue + 1
                Else
                    btn1dBAtt.BackColor = SystemColors.Control   'Current attenuator status
                    btn1dBAtt.UseVisualStyleBackColor = True
                End If
                If (Statusreport2 And 2) <> 0 Then      '2 dB
                    btn2dBAtt.BackColor = Color.Cyan   'Current attenuator status
                    attValue = attValue + 2
                Else
                    btn2dBAtt.BackColor = SystemColors.Control   'Current attenuator status
                    btn2dBAtt.UseVisualStyleBackColor = True
                End If
                If (Statusreport2 And 4) <> 0 Then     '4 dB
                    btn4dBAtt.BackColor = Color.Cyan   'Current attenuator status
                    attValue = attValue + 4
                Else
                    btn4dBAtt.BackColor = SystemColors.Control   'Current attenuator status
                    btn4dBAtt.UseVisualStyleBackColor = True
                End If
                If (Statusreport2 And 8) <> 0 Then     '8 dB
                    btn8dBAtt.BackColor = Color.Cyan   'Current attenuator status
                    attValue = attValue + 8
                Else
                    btn8dBAtt.BackColor = SystemColors.Control   'Current attenuator status
                    btn8dBAtt.UseVisualStyleBackColor = True
                End If
                If (Statusreport2 And 16) <> 0 Then    '16 dB
                    btn16dBAtt.BackColor = Color.Cyan   'Current attenuator status
                    attValue = attValue + 16
                Else
                    btn16dBAtt.BackColor = SystemColors.Control   'Current attenuator status
                    btn16dBAtt.UseVisualStyleBackColor = True
                End If
                If (Statusreport2 And 32) <> 0 Then    '32 dB
                    btn32dBAtt.BackColor = Color.Cyan   'Current attenuator status
                    attValue = attValue + 32
                Else
                    btn32dBAtt.BackColor = SystemColors.Control   'Current attenuator status
                    btn32dBAtt.UseVisualStyleBackColor = True
                End If
                If (Statusreport2 And 64) <> 0 Then    '64 dB
                    btn64dBAtt.BackColor = Color.Cyan   'Current attenuator status
                    attValue = attValue + 64
                Else
                    btn64dBAtt.BackColor = SystemColors.Control   'Current attenuator status
                    btn64dBAtt.UseVisualStyleBackColor = True
                End If

                'Check for CAL Ry Energized Status and RUNNING state and update
                'calibration engine status
                If (Statusreport2 And 128) <> 0 Then   'is CAL running right now?
                    ' This runs after the ANT test above, so a running calibration always shows
                    ' yellow "CAL" even when a byte 0 ANT bit is also set. The log's CAL/ANT
                    ' column and btnCalRy_Click both key off this yellow.
                    btnCalRy.BackColor = Color.Yellow
                    btnCalRy.Text = "CAL"   'in either forward or reverse direction

                    'Update atteneuation level charted on the run button
                    btnManualRun.BackColor = Color.Cyan
                    Try
                        ' For example, attValue 12 with a 0.5 dB insertion loss shows "12.5 dB
                        ' Attenuation". The splitter branch below replaces this text when the
                        ' splitter is checked.
                        btnManualRun.Text = attValue + CDbl(txtStepAttInsLoss.Text) & " dB Attenuation"
                    Catch ex As Exception
                        MsgBox("Attenuator insertion loss must be a number >= 0.", MsgBoxStyle.Exclamation, "Invalid Attenuator Insertion Loss")
                    End Try

                    'Update splitter insertion loss charted on the run button if splitter is in use
                    If chkbxSplitter.Checked Then
                        Try
                            Lsplitterinsloss = CDbl(txtSplitterInsertionLoss.Text)
                            btnManualRun.Text = attValue + CDbl(txtStepAttInsLoss.Text) & " dB Attenuator  +  " & Lsplitterinsloss & " dB Splitter Loss"
                        Catch ex As Exception
                            MsgBox("Splitter insertion loss must be a number >= 0.", MsgBoxStyle.Exclamation, "Invalid Splitter Insertion Loss")
                        End Try
                    End If

                Else    'Cal process is not running according to CAL engage flag
                    btnManualRun.BackColor = Color.LightSkyBlue
                    btnManualRun.Text = "Run Calibration"
                End If

                'Collect Noise Generator temperature value
                Try
                    ' The box is in MK, so 1 becomes 1e6 K. If parsing fails, the message shows
                    ' and the previous Tgen stays in use. The same holds for each value read
                    ' below.
                    Tgen = CDbl(txtNoiseGenTemp.Text) * 1000000
                Catch ex As Exception
                    MsgBox("Noise source temp must be a number >= 0.", MsgBoxStyle.Exclamation, "Invalid Noise Source Temperture")
                End Try


                'Collect attenuator pad insertion loss value
                Try
                    Lattinsloss = CDbl(txtStepAttInsLoss.Text)
                Catch ex As Exception
                    MsgBox("Attenuator insertion loss must be a number >= 0.", MsgBoxStyle.Exclamation, "Invalid Attenuator Insertion Loss")
                End Try

                'Collect splitter insertion loss value if splitter in use
                If chkbxSplitter.Checked Then
                    Try
                        Lsplitterinsloss = CDbl(txtSplitterInsertionLoss.Text)
                    Catch ex As Exception
                        MsgBox("Splitter insertion loss must be a number >= 0.", MsgBoxStyle.Exclamation, "Invalid Splitter Insertion Loss")
                    End Try
                Else
                    ' With the splitter unchecked, its loss drops out of Latt.
                    Lsplitterinsloss = 0
                End If

                'Collect feed line loss value
                Try
                    Lcoax = CDbl(txtFeedLineLoss.Text)
                Catch ex As Exception
                    MsgBox("Feed line loss must be a number >= 0.", MsgBoxStyle.Exclamation, "Invalid Feed Line Loss")
                End Try

                'Collect Noise Figure of receiver value
                Try
                    NF = CDbl(txtNoiseFigure.Text)
                Catch ex As Exception
                    MsgBox("Noise figure must be a number >= 0.", MsgBoxStyle.Exclamation, "Invalid Noise Figure")
                End Try

                '---------------------------------------------------------------------------
                Dim attCorrdB As Double         'Correction in dB between nominal and measured attenuation for the current setting

                attCorrdB = 0
                ' Corrections exist only for the listed settings. Any other attValue keeps
                ' attCorrdB = 0, so attMeasured equals the nominal setting. For example, 12 gives
                ' 12.08 dB and 13 gives 13 dB.
                Select Case attValue
                    Case 0
                        attCorrdB = attCorrdB + 0.06
                    Case 3
                        attCorrdB = attCorrdB - 0.07
                    Case 6
                        attCorrdB = attCorrdB - 0.03
                    Case 9
                        attCorrdB = attCorrdB - 0.05
                    Case 12
                        attCorrdB = attCorrdB + 0.08
                    Case 15
                        attCorrdB = attCorrdB - 0.02
                    Case 18
                        attCorrdB = attCorrdB + 0.05
                    Case 21
                        attCorrdB = attCorrdB + 0.0
                    Case 24
                        attCorrdB = attCorrdB + 0.05
                    Case 27
                        attCorrdB = attCorrdB + 0.01
                    Case 30
                        attCorrdB = attCorrdB + 0.08
                    Case 33
                        attCorrdB = attCorrdB - 0.01
                    Case 36
                        attCorrdB = attCorrdB + 0.04
                    Case 39
                        attCorrdB = attCorrdB + 0.05
                    Case 42
                        attCorrdB = attCorrdB + 0.05
                    Case 45
                        attCorrdB = attCorrdB + 0.09
                    Case 48
                        attCorrdB = attCorrdB + 0.05
                    Case 64
                        attCorrdB = attCorrdB + 0.15
                End Select

                ' attMeasured carries the correction into Latt and the log's "Att Setting" column.
                ' The run button text uses the uncorrected attValue.
                attMeasured = attValue + attCorrdB

                'Compute Temp at Calibration Plane
                Latt = attMeasured + Lattinsloss + Lsplitterinsloss
                ' The source is attenuated by Latt, and the pads and splitter add T0 weighted by
                ' what they absorb. With Tgen = 1 MK and Latt = 30 dB this is 1e6*0.001 +
                ' 290*0.999 = 1289.71 K.
                Tcalplane = Tgen * 10 ^ (-Latt / 10) + T0 * (1 - (10 ^ (-Latt / 10)))
                Me.lblTempatCalPlane.Text = FormattedTemp(Tcalplane)

                'Compute Temp Seen by Receiver
                Tobs = Tcalplane + T0 * (10 ^ (NF / 10) - 1)
                Me.lblObserved.Text = FormattedTemp(Tobs)

                'Compute equiv antenna temp assuming it has unit gain
                Tant = (10 ^ (Lcoax / 10)) * (Tgen * 10 ^ (-Latt / 10) + T0 * (1 - (10 ^ (-Latt / 10))) - (T0 * (1 - (10 ^ (-Lcoax / 10)))))
                Me.lblAntTemp.Text = FormattedTemp(Tant)

                If UseLogFile Then
                    UpdateLogFile(LogTime)
                End If
            Else    'EOP flag byte is not what we expect
            End If
        Else        'Packet is not three bytes long
        End If

    End Sub

    Private Sub cmbPort_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbPort.SelectedIndexChanged
        ' SerialPort throws if PortName is changed while the port is open.
        If SerialPort1.IsOpen = False Then
            SerialPort1.PortName = cmbPort.Text
        Else
            MsgBox("CHanging the port number is Valid only if the port is closed", MsgBoxStyle.Critical, "Prohibited Operation")
        End If
    End Sub

    Private Sub btnSetStepDelay_Click(sender As System.Object, e As System.EventArgs) Handles btnSetStepDelay.Click
        '#########################################################################################################
        'Sends the step dwell time in seconds to the calibrator firmware.
        '#########################################################################################################
        Dim bytesToSend As Byte()       'Bytes to send to uC hardware
        Dim intvalue As Byte
        Dim bytesToSendS As Byte()

        Try
            ' CInt throws on non-numeric text, which the Catch handles. The 1 to 255 range check
            ' keeps intvalue within a Byte.
            If CInt(txtStepDwellTime.Text) < 1 Or CInt(txtStepDwellTime.Text) > 255 Then    'Time out of range
                MsgBox("Cal step dwell time must be an integer between 1 and 255 seconds inclusive.", MsgBoxStyle.Exclamation, "Invalid Dwell Time Value")
            Else    'Time conversion to binary successful and time is within bounds
                intvalue = CInt(txtStepDwellTime.Text)      'Convert to Byte and send message over serial
                bytesToSend = {&HAC, intvalue}           'Command, dwell time value in seconds
                SerialPort1.Write(bytesToSend, 0, 2)

                'Retrieve updated status flags after this command has completed
                bytesToSendS = {&H53}
                SerialPort1.Write(bytesToSendS, 0, 1)
            End If
        Catch ex As Exception
            MsgBox("Cal step dwell time must be an intgeer between 1 and 255 seconds inclusive.", MsgBoxStyle.Exclamation, "Invalid Delay Value")
            Exit Sub
        End Try
    End Sub

    Private Sub btnManualRun_Click(sender As System.Object, e As System.EventArgs) Handles btnManualRun.Click

        Dim bytesToSend1 As Byte()
        Dim bytesToSend0 As Byte()

        ' Cyan is set before the command is sent, so a second click is rejected before the first
        ' status reply arrives. The colour returns to LightSkyBlue only when a status packet shows
        ' bit 128 clear.
        If btnManualRun.BackColor = Color.Cyan Then
            MsgBox("Calibration already in progress.", MsgBoxStyle.Information, "Calibration in Progress")
            Exit Sub
        Else
            btnManualRun.BackColor = Color.Cyan
            If rbtnCtoH.Checked Then   'pressed CAL after selecting step direction cold to hot
                bytesToSend1 = {&HA0}
                SerialPort1.Write(bytesToSend1, 0, 1)
            Else
                bytesToSend0 = {&HA1}
                SerialPort1.Write(bytesToSend0, 0, 1)
            End If
        End If

    End Sub

    Private Sub btnCalRy_Click(sender As System.Object, e As System.EventArgs) Handles btnCalRy.Click
        Dim bytesToSend1 As Byte()
        Dim bytesToSend0 As Byte()

        ' The code sent depends on whether the last status showed CAL (yellow).
        If btnCalRy.BackColor = Color.Yellow Then
            bytesToSend1 = {&H85}
            SerialPort1.Write(bytesToSend1, 0, 1)
        Else
            bytesToSend0 = {&H84}
            SerialPort1.Write(bytesToSend0, 0, 1)
        End If

    End Sub

    Private Sub btn1dBAtt_Click(sender As System.Object, e As System.EventArgs) Handles btn1dBAtt.Click
        Dim bytesToSend1 As Byte()
        Dim bytesToSend0 As Byte()
        Dim bytesToSendS As Byte()

        ' Cyan means the last status showed this pad in, so the click sends the pad-out code. The
        ' status request that follows recolours the button from the hardware's reply.
        If btn1dBAtt.BackColor = Color.Cyan Then
            bytesToSend1 = {&H14}
            SerialPort1.Write(bytesToSend1, 0, 1)
        Else
            bytesToSend0 = {&HA}
            SerialPort1.Write(bytesToSend0, 0, 1)
        End If

        bytesToSendS = {&H53}
        SerialPort1.Write(bytesToSendS, 0, 1)
    End Sub

    Private Sub btn2dBAtt_Click(sender As System.Object, e As System.EventArgs) Handles btn2dBAtt.Click
        Dim bytesToSend1 As Byte()
        Dim bytesToSend0 As Byte()
        Dim bytesToSendS As Byte()

        If btn2dBAtt.BackColor = Color.Cyan Then
            bytesToSend1 = {&H15}
            SerialPort1.Write(bytesToSend1, 0, 1)
        Else
            bytesToSend0 = {&HB}
            SerialPort1.Write(bytesToSend0, 0, 1)
        End If

        bytesToSendS = {&H53}
        SerialPort1.Write(bytesToSendS, 0, 1)
    End Sub

    Private Sub btn4dBAtt_Click(sender As System.Object, e As System.EventArgs) Handles btn4dBAtt.Click
        Dim bytesToSend1 As Byte()
        Dim bytesToSend0 As Byte()
        Dim bytesToSendS As Byte()

        If btn4dBAtt.BackColor = Color.Cyan Then
            bytesToSend1 = {&H16}
            SerialPort1.Write(bytesToSend1, 0, 1)
        Else
            bytesToSend0 = {&HC}
            SerialPort1.Write(bytesToSend0, 0, 1)
        End If

        bytesToSendS = {&H53}
        SerialPort1.Write(bytesToSendS, 0, 1)
    End Sub

    Private Sub btn8dBAtt_Click(sender As System.Object, e As System.EventArgs) Handles btn8dBAtt.Click
        Dim bytesToSend1 As Byte()
        Dim bytesToSend0 As Byte()
        Dim bytesToSendS As Byte()

        If btn8dBAtt.BackColor = Color.Cyan Then
            bytesToSend1 = {&H17}
            SerialPort1.Write(bytesToSend1, 0, 1)
        Else
            bytesToSend0 = {&HD}
            SerialPort1.Write(bytesToSend0, 0, 1)
        End If

        bytesToSendS = {&H53}
        SerialPort1.Write(bytesToSendS, 0, 1)
    End Sub

    Private Sub btn16dBAtt_Click(sender As System.Object, e As System.EventArgs) Handles btn16dBAtt.Click
        Dim bytesToSend1 As Byte()
        Dim bytesToSend0 As Byte()
        Dim bytesToSendS As Byte()

        If btn16dBAtt.BackColor = Color.Cyan Then
            bytesToSend1 = {&H18}
            SerialPort1.Write(bytesToSend1, 0, 1)
        Else
            bytesToSend0 = {&HE}
            SerialPort1.Write(bytesToSend0, 0, 1)
        End If

        bytesToSendS = {&H53}
        SerialPort1.Write(bytesToSendS, 0, 1)
    End Sub

    Private Sub btn32dBAtt_Click(sender As System.Object, e As System.EventArgs) Handles btn32dBAtt.Click
        Dim bytesToSend1 As Byte()
        Dim bytesToSend0 As Byte()
        Dim bytesToSendS As Byte()

        If btn32dBAtt.BackColor = Color.Cyan Then
            bytesToSend1 = {&H19}
            SerialPort1.Write(bytesToSend1, 0, 1)
        Else
            bytesToSend0 = {&HF}
            SerialPort1.Write(bytesToSend0, 0, 1)
        End If

        bytesToSendS = {&H53}
        SerialPort1.Write(bytesToSendS, 0, 1)
    End Sub

    Private Sub btn64dBAtt_Click(sender As System.Object, e As System.EventArgs) Handles btn64dBAtt.Click
        Dim bytesToSend1 As Byte()
        Dim bytesToSend0 As Byte()
        Dim bytesToSendS As Byte()

        If btn64dBAtt.BackColor = Color.Cyan Then
            bytesToSend1 = {&H1A}
            SerialPort1.Write(bytesToSend1, 0, 1)
        Else
            bytesToSend0 = {&H10}
            SerialPort1.Write(bytesToSend0, 0, 1)
        End If

        bytesToSendS = {&H53}
        SerialPort1.Write(bytesToSendS, 0, 1)
    End Sub

    Private Sub btnTimer_Click(sender As System.Object, e As System.EventArgs) Handles btnTimer.Click
        'This sub handles the state and auto-cal time for the daily calibration mode.
        '-------------------------------------------------------------------------------------------------

        If btnTimer.BackColor = Color.Pink Then     'If Timer is currently on, then clicking will turn it off.
            Timer1.Enabled = False
            lblTimeUntilNextCal.Text = "00:00:00"   'Reset count down
            btnTimer.BackColor = Color.LightGreen
            btnTimer.Text = "Engage Timer"
            lblTimeUntilLabel.Enabled = False
            lblTimeUntilNextCal.Enabled = False
            txtRepeatHours.Enabled = True
            txtCalTime.Enabled = True

            Label20.Enabled = True              'Toggle the state of the transit-relative mode controls
            txtTransitHours.Enabled = True
            Label21.Enabled = True
            Label22.Enabled = True
            btnTransitsFile.Enabled = True
            btnTimerTransit.Enabled = True

        Else

            'Set UTC time-of-day for auto-cal to happen 
            If txtCalTime.Text.Length <> 4 Then
                MsgBox("Cal start time must be four numeric digits of the form HHMM", MsgBoxStyle.Exclamation, "Invalid Start Time")
                Exit Sub
            End If
            Try
                Hrs = CInt(Me.txtCalTime.Text.Substring(0, 2))
                Mins = CInt(Me.txtCalTime.Text.Substring(2, 2))

            Catch ex As Exception
                MsgBox("Cal start time must be four numeric digits of the form HHMM", MsgBoxStyle.Exclamation, "Invalid Start Time")
                Exit Sub
            End Try

            If Hrs < 0 Or Hrs > 23 Then 'If out of range ...
                MsgBox("Cal start time hours must be in the range 00 to 23", MsgBoxStyle.Exclamation, "Invalid Start Time")
                Exit Sub
            End If

            If Mins < 0 Or Mins > 59 Then   'If out of range ...
                MsgBox("Cal start time minutes must be in the range 00 to 59", MsgBoxStyle.Exclamation, "Invalid Start Time")
                Exit Sub
            End If

            'Repeat interval for auto-cals
            'Validation check for repeat interval and cal start time
            Try
                'If 24 is not evenly divisible by the repeat hours
                If CDec(Me.txtRepeatHours.Text) < 0 Or Math.Round(24 Mod CDec(Me.txtRepeatHours.Text), 10) > 0 Then 'If out of range (or not the result of a division into 24 ...
                    'Inform user that repeat period must be evenly divisible into 24
                    MsgBox("Cal repeat hours must be a number evenly divisible into 24", MsgBoxStyle.Exclamation, "Invalid Repeat Period")
                    Exit Sub
                End If
                RepeatEveryHrs = CDec(Me.txtRepeatHours.Text)
            Catch ex As Exception
                'Inform the user that the value must be some number that can be divided into 24 without a remainder
                MsgBox("Cal repeat hours must be a number evenly divisible into 24", MsgBoxStyle.Exclamation, "Invalid Repeat Period")
                Exit Sub
            End Try

            'Create time span structure for reset events
            CountDownFrom = TimeSpan.FromHours(Hrs) + TimeSpan.FromMinutes(Mins)

            'Initialize target time for auto-cal; will get checked and updated every tick of the timer
            Me.TargetDT = DateTime.UtcNow.Date.Add(CountDownFrom)
            ' For example, if it is 14:00 and the cal time is 0600, the first run is at 06:00
            ' tomorrow.
            If DateTime.Compare(TargetDT, DateTime.UtcNow) < 0 Then 'The daily auto-cal time already occurred
                TargetDT = TargetDT.Add(TimeSpan.FromDays(1))       'Set daily auto-cal time to occur at same time-of-day tomorrow
            End If

            'Set timer interval
            Timer1.Interval = 100
            Timer1.Enabled = True

            btnTimer.BackColor = Color.Pink
            btnTimer.Text = "Disengage Timer"
            lblTimeUntilLabel.Enabled = True
            lblTimeUntilNextCal.Enabled = True
            txtRepeatHours.Enabled = False
            txtCalTime.Enabled = False

            Label20.Enabled = False             'Toggle the state of the controls for the transits-based mode
            txtTransitHours.Enabled = False
            Label21.Enabled = False
            Label22.Enabled = False
            btnTransitsFile.Enabled = False
            ' Locks out transit mode while the daily timer runs.
            btnTimerTransit.Enabled = False

        End If

    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Dim TimeDiff As TimeSpan            'Time difference between set auto cal wake up time and clock time now
        Dim bytesToSend1 As Byte()
        Dim bytesToSend0 As Byte()
        Dim sr As StreamReader = Nothing
        Dim TransitTime As String
        Dim DateTimeOfTransit As DateTime

        TimeDiff = TargetDT.Subtract(DateTime.UtcNow)

        If TimeDiff.TotalMilliseconds > 0 Then  'Time is not up yet
            ' The "hh" format shows only the hours part, so a target a day or more away loses its
            ' days in this label.
            lblTimeUntilNextCal.Text = TimeDiff.ToString("hh\:mm\:ss")
        Else    'Zero the remaining time display, trigger calibraton start, and reset the timer
            lblTimeUntilNextCal.Text = "00:00:00"

            If rbtnCtoH.Checked Then   'pressed CAL after selecting step direction cold to hot
                bytesToSend1 = {&HA0}
                SerialPort1.Write(bytesToSend1, 0, 1)
            Else
                bytesToSend0 = {&HA1}
                SerialPort1.Write(bytesToSend0, 0, 1)
            End If

            ' TransitTiming is set True only by btnTimerTransit_Click. Otherwise the target
            ' advances by the daily repeat interval.
            If TransitTiming Then
                'Reset clock time of next auto cal
                Try
                    sr = New StreamReader(TransitsFilePath)
                    TransitTime = ""
                    Do
                        TransitTime = sr.ReadLine
                        ' Lines are taken as UTC and must be in rising time order, because the
                        ' scan stops at the first line that yields a future target.
                        ' DateTime.Compare ignores Kind, so the parsed times are compared as they
                        ' stand against UtcNow. At end of file ReadLine returns Nothing, Parse
                        ' throws, the timer is disengaged and the message box below reports it.
                        DateTimeOfTransit = DateTime.Parse(TransitTime)
                        TargetDT = DateTimeOfTransit.Subtract(TimeSpan.FromHours(TransitHrs))
                        ' Each transit gives two runs, TransitHrs before and TransitHrs after.
                        ' With TransitHrs = 2 and a transit at 12:00, the target is 10:00. If it
                        ' is already 11:00, the target becomes 14:00. After 14:00 has passed, the
                        ' scan moves on to the next line.
                        If DateTime.Compare(TargetDT, DateTime.UtcNow) < 0 Then 'Past transit time has passed, use next one after 2x interval
                            TargetDT = TargetDT.Add(TimeSpan.FromHours(TransitHrs * 2))
                        End If
                    Loop While DateTime.Compare(TargetDT, DateTime.UtcNow) <= 0
                Catch ex As Exception
                    btnTimerTransit_Click(sender, e)    'No next target: disengage first, so no later tick repeats the run
                    MessageBox.Show("Error in timer reset subroutine while reading transits file. Original error: " & ex.Message)
                Finally
                    If sr IsNot Nothing Then sr.Close()
                End Try

            Else    'Using daily mode
                'Reset clock time of next auto cal
                TargetDT = TargetDT.Add(TimeSpan.FromHours(RepeatEveryHrs))
            End If

        End If

    End Sub

    Private Sub chkbxSplitter_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkbxSplitter.CheckedChanged
        Dim bytesToSendS As Byte()

        If chkbxSplitter.Checked Then
            txtSplitterInsertionLoss.Enabled = True
        Else
            txtSplitterInsertionLoss.Enabled = False
        End If

        ' Writing to a closed SerialPort throws, so the status request is only sent when
        ' connected. The reply makes ReceivedBytes recompute the temperatures with the new
        ' splitter setting.
        If SerialPort1.IsOpen Then
            bytesToSendS = {&H53}
            SerialPort1.Write(bytesToSendS, 0, 1)
        End If
    End Sub

    ''' <summary>
    ''' Formats a temperature in kelvins to about three significant figures with a K, kK, MK or GK
    ''' suffix. For example, 1289.71 gives "1.29 kK" and 1548.5 gives "1.55 kK".
    ''' </summary>
    Function FormattedTemp(Temp As Double) As String            'Compress the displayed temp to two sig figs with SI unit extension
        '-----------------------------------------------------------------------------------
        'Function to format temps to 2 sigfigs with SI prefixes
        'Input is temp in Kelvins
        '----------------------------------------------------------
        Dim Negative As Boolean = False
        Dim strLabel As String

        ' The sign is stripped here so the range tests work on magnitude, and it is restored as a
        ' leading dash at the end.
        If Temp < 0 Then
            Negative = True
            Temp = -1 * Temp
        End If

        If Temp >= 1000000000 Then    '1000 MKelvins or more, use format "#.## GK"
            strLabel = Math.Round(Temp / 1000000000, 2) & GK
        ElseIf Temp < 1000000000 And Temp >= 100000000 Then
            '100 to 999 MKevins, use format "### MK"

            strLabel = Math.Round(Temp / 1000000, 0) & MK
        ElseIf Temp < 100000000 And Temp >= 10000000 Then   '10 to 99.999 Mkelvins, use format "##.# MK"
            strLabel = Math.Round(Temp / 1000000, 1) & MK
        ElseIf Temp < 10000000 And Temp >= 1000000 Then 'use format "#.## MK"
            strLabel = Math.Round(Temp / 1000000, 2) & MK
        ElseIf Temp < 1000000 And Temp >= 100000 Then    '--kK range
            strLabel = Math.Round(Temp / 1000, 0) & kK
        ElseIf Temp < 100000 And Temp >= 10000 Then    '--kK range
            strLabel = Math.Round(Temp / 1000, 1) & kK
        ElseIf Temp < 10000 And Temp >= 1000 Then    '--kK range
            strLabel = Math.Round(Temp / 1000, 2) & kK
        ElseIf Temp < 1000 And Temp >= 100 Then    '-K range
            strLabel = Math.Round(Temp, 0) & K
        ElseIf Temp < 100 And Temp >= 10 Then    '-K range
            strLabel = Math.Round(Temp, 1) & K
        Else    '-K range
            strLabel = Math.Round(Temp, 2) & K
        End If

        ' InStr is 1-based. A space at 2 or 3 means a whole number of one or two digits, which is
        ' padded to three significant figures. For example, "2 kK" becomes "2.00 kK" and "20 kK"
        ' becomes "20.0 kK". Results such as "2.5 kK" are left unpadded.
        If InStr(strLabel, " ") = 2 Then
            If InStr(strLabel, ".") < 1 Then
                strLabel = strLabel.Insert(strLabel.IndexOf(" "), ".00")
            End If
        ElseIf InStr(strLabel, " ") = 3 Then
            If InStr(strLabel, ".") < 1 Then
                strLabel = strLabel.Insert(strLabel.IndexOf(" "), ".0")
            End If
        End If

        If Negative Then    'Use a long dash - for negative temps
            strLabel = "–" & strLabel
        End If

        Return strLabel

    End Function

    Private Sub btnAttMinus1_Click(sender As System.Object, e As System.EventArgs) Handles btnAttMinus1.Click
        Dim Decrement As Byte

        'Determine decrement according to dB step selection button
        If attValue = 0 Then
            Exit Sub
        ElseIf rbtn5dB.Checked Then
            Decrement = 5
        ElseIf rbtn3dB.Checked Then
            Decrement = 3
        Else
            Decrement = 1
        End If

        ' Capping at attValue keeps the Byte result at 0 or more. For example, with attValue 2 and
        ' a 5 dB step the new setting is 0.
        If Decrement > attValue Then Decrement = attValue     'Do not step below 0 dB
        SetAttenuator(attValue - Decrement)

    End Sub

    Private Sub btnAttPlus1_Click(sender As System.Object, e As System.EventArgs) Handles btnAttPlus1.Click
        Dim Increment As Byte

        'Determine increment according to dB step selection button
        If attValue = 127 Then
            Exit Sub
        ElseIf rbtn5dB.Checked Then
            Increment = 5
        ElseIf rbtn3dB.Checked Then
            Increment = 3
        Else
            Increment = 1
        End If

        ' With attValue 125 and a 5 dB step, Increment becomes 2, giving 127. That is all seven
        ' pads in.
        If attValue + Increment > 127 Then Increment = 127 - attValue     'Do not step above 127 dB
        SetAttenuator(attValue + Increment)
    End Sub

    ''' <summary>
    ''' All seven pads are sent on every call, whatever their previous state. The codes &amp;HA to
    ''' &amp;H10 put a pad in, and &amp;H14 to &amp;H1A take it out. attValue is only updated when
    ''' the status reply arrives, so a second step pressed before that reply starts from the old
    ''' value.
    ''' </summary>
    Private Sub SetAttenuator(attSetting As Byte)
        'Method to set the attenuator level from a byte-type variable.
        'Assumes that cal path switches are already in cal state.

        'BytesToSendFlg is the code to request the status flag return
        Dim BytesToSendFlg, bytesToSend1dB, bytesToSend2dB, bytesToSend4dB, bytesToSend8dB, bytesToSend16dB, bytesToSend32dB, bytesToSend64dB As Byte()

        'set 1 db atten pad
        If (attSetting And &H1) Then
            bytesToSend1dB = {&HA}
            SerialPort1.Write(bytesToSend1dB, 0, 1)
        Else
            bytesToSend1dB = {&H14}
            SerialPort1.Write(bytesToSend1dB, 0, 1)
        End If

        ' set 2 db atten pad
        If (attSetting And &H2) Then
            bytesToSend2dB = {&HB}
            SerialPort1.Write(bytesToSend2dB, 0, 1)
        Else
            bytesToSend2dB = {&H15}
            SerialPort1.Write(bytesToSend2dB, 0, 1)
        End If

        ' set 4 db atten pad
        If (attSetting And &H4) Then
            bytesToSend4dB = {&HC}
            SerialPort1.Write(bytesToSend4dB, 0, 1)
        Else
            bytesToSend4dB = {&H16}
            SerialPort1.Write(bytesToSend4dB, 0, 1)
        End If

        ' set 8 db atten pad
        If (attSetting And &H8) Then
            bytesToSend8dB = {&HD}
            SerialPort1.Write(bytesToSend8dB, 0, 1)
        Else
            bytesToSend8dB = {&H17}
            SerialPort1.Write(bytesToSend8dB, 0, 1)
        End If

        ' set 16 db atten pad
        If (attSetting And &H10) Then
            bytesToSend16dB = {&HE}
            SerialPort1.Write(bytesToSend16dB, 0, 1)
        Else
            bytesToSend16dB = {&H18}
            SerialPort1.Write(bytesToSend16dB, 0, 1)
        End If

        ' set 32 db atten pad
        If (attSetting And &H20) Then
            bytesToSend32dB = {&HF}
            SerialPort1.Write(bytesToSend32dB, 0, 1)
        Else
            bytesToSend32dB = {&H19}
            SerialPort1.Write(bytesToSend32dB, 0, 1)
        End If

        ' set 64 db atten pad
        If (attSetting And &H40) Then
            bytesToSend64dB = {&H10}
            SerialPort1.Write(bytesToSend64dB, 0, 1)
        Else
            bytesToSend64dB = {&H1A}
            SerialPort1.Write(bytesToSend64dB, 0, 1)
        End If

        BytesToSendFlg = {&H53}
        SerialPort1.Write(BytesToSendFlg, 0, 1)

    End Sub

    Private Sub chkbxUseLogFile_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkbxUseLogFile.CheckedChanged
        UseLogFile = chkbxUseLogFile.Checked
        btnLogFilePath.Enabled = UseLogFile
    End Sub

    Private Sub btnLogFilePath_Click(sender As System.Object, e As System.EventArgs) Handles btnLogFilePath.Click
        'This sub sets the file path to the csv log file directory
        'Note this uses a folder browser dialog (from the toolbox) named 'FolderBrowserDialog1'

        If LogFilePath = "x" Then
            FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.Desktop
            FolderBrowserDialog1.ShowNewFolderButton = True
            FolderBrowserDialog1.Description = "Select Log Files Storage Folder"
            If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                LogFilePath = FolderBrowserDialog1.SelectedPath
            End If
        Else    'LogFilePath has been set at least once so set the initial path so user does not have to navigate to it again.
            FolderBrowserDialog1.SelectedPath = LogFilePath
            FolderBrowserDialog1.ShowNewFolderButton = True
            FolderBrowserDialog1.Description = "Select Log Files Storage Folder"
            If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                LogFilePath = FolderBrowserDialog1.SelectedPath
            End If
        End If

    End Sub

    Private Sub UpdateLogFile(TimeStamp As DateTime)
        'Subroutine to save logfile to disk each packet 

        Dim LogFileFullPath As String           'LogFilePath + LogFileName
        Dim strOutLine As String                'CSV data without header, read to log file through .writeline
        Dim s As Integer                        'index for forming string from array
        Dim T As StreamWriter                   'Object class as CSV file for data output

        ' This makes one file per UTC month of the reading. LogFilePath is expected without a
        ' trailing backslash, because the name supplies one.
        LogFileName = "\Cal Log " & TimeStamp.ToString("yyyy MM") & ".csv"
        LogFileFullPath = LogFilePath & LogFileName

        'Populate the array with temps and timestamp info to be output to comma-separated-value file
        LogOutList(0) = TimeStamp.ToString("dd MMM yyyy, HH:mm:ss.fff")
        ' The CAL/ANT column is read from btnCalRy's colour, so it is only right because
        ' ReceivedBytes sets that colour, including the yellow CAL override, before it calls
        ' UpdateLogFile.
        LogOutList(1) = IIf(btnCalRy.BackColor = Color.Yellow, "CAL", "ANT")    'Get whether calibration is running or not
        ' The temperature columns hold the formatted label strings, such as "1.29 kK", not raw
        ' kelvins.
        LogOutList(2) = attMeasured
        LogOutList(3) = Me.lblAntTemp.Text
        LogOutList(4) = Me.lblTempatCalPlane.Text
        LogOutList(5) = Me.lblObserved.Text
        LogOutList(6) = Me.txtNoiseGenTemp.Text
        LogOutList(7) = Me.txtStepAttInsLoss.Text
        ' This column logs the text box even when the splitter is unchecked. In that case Latt
        ' (Attn Total) was computed with a splitter loss of 0.
        LogOutList(8) = Me.txtSplitterInsertionLoss.Text
        LogOutList(9) = Latt
        LogOutList(10) = Me.txtFeedLineLoss.Text
        LogOutList(11) = Me.txtNoiseFigure.Text

        strOutLine = ""
        For s = 0 To 11
            strOutLine = strOutLine & LogOutList(s) & ","
        Next s

        ' The header is written only when the file is created, so each monthly file gets it once.
        Try
            If File.Exists(LogFileFullPath) Then
                T = File.AppendText(LogFileFullPath)        'open/apend file if present
                T.WriteLine(strOutLine)
                T.Flush()                                   'write to file
                T.Close()                                   'close file
            Else
                T = File.CreateText(LogFileFullPath)        'open file if not present
                T.WriteLine(LogHeaderLine)                  'create file with header
                T.WriteLine(strOutLine)                     'Write new line
                T.Flush()                                   'write both lines to file
                T.Close()                                   'close file
            End If
        Catch ex As Exception                           'No such folder, or the file is locked
            MsgBox("Cannot write to log file " & LogFileFullPath & ". Original error: " & ex.Message, MsgBoxStyle.Exclamation, "Log File Error")
        End Try

    End Sub

    ''' <summary>
    ''' Only the chosen path is stored here. The file is first read when transit mode is engaged.
    ''' </summary>
    Private Sub btnTransitsFile_Click(sender As System.Object, e As System.EventArgs) Handles btnTransitsFile.Click
        'Assumes the file is in text format without header one per line, each line containing
        'one UTC time and date in the form of "YYYY-MM-DD HH:MM:SS"
        'Note this sub does not check the validity of the contents of the file 

        Dim openFileDialog1 As New OpenFileDialog()

        openFileDialog1.InitialDirectory = TransitsFilePath
        openFileDialog1.Filter = "txt files (*.txt)|*.txt|All files (*.*)|*.*"
        openFileDialog1.FilterIndex = 1
        openFileDialog1.RestoreDirectory = False

        If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            TransitsFilePath = openFileDialog1.FileName
        End If

    End Sub

    Private Sub btnTimerTransit_Click(sender As System.Object, e As System.EventArgs) Handles btnTimerTransit.Click
        'Based on a text file listing UTC transit times, this code shifts the next
        'auto calibration time to the set number of hours before the next transit.
        'Resultant cal start time must be stated in UTC.
        'Run cal function triggers off of the flag TransitTiming set to True by this sub
        'and set back to False when this timer is disengaged.
        '
        'Timer will be reset with target times given by the next transit listed in the file
        'from the current time and advancing the target by 2x the interval between cal runs.  This
        'is done in the Timer1_Tick subroutine.

        Dim TransitTime As String
        Dim DateTimeOfTransit As DateTime
        Dim sr As StreamReader = Nothing

        If btnTimerTransit.BackColor = Color.Pink Then     'If Timer currently running, then clicking will turn it off.
            TransitTiming = False                          'Set transit based auto cal flag off
            Timer1.Enabled = False
            lblTimeUntilNextCal.Text = "00:00:00"   'Reset count down
            btnTimerTransit.BackColor = Color.LightGreen
            btnTimerTransit.Text = "Engage Timer"
            lblTimeUntilLabel.Enabled = False
            lblTimeUntilNextCal.Enabled = False
            txtRepeatHours.Enabled = True
            txtCalTime.Enabled = True
            Label3.Enabled = True               'Toggle the state of the repeat-interval timer control
            Label4.Enabled = True
            Label5.Enabled = True
            Label6.Enabled = True

            txtTransitHours.Enabled = True
            btnTransitsFile.Enabled = True
            btnTimer.Enabled = True

        Else

            'validate input of interval time value
            'Options are 0.1 through 11.5 hours
            Try
                ' This allows from 0.1 to 11.5 hours. At 11.5, the before and after runs of one
                ' transit are 23 hours apart.
                If CDec(Me.txtTransitHours.Text) < 0.1 Or CDec(Me.txtTransitHours.Text) > 11.5 Then 'If out of range ...
                    MsgBox("Hours from transit must be a number >= 0.1 and <= 11.5", MsgBoxStyle.Exclamation, "Invalid Transit Offset")
                    Exit Sub
                End If
                TransitHrs = CDec(Me.txtTransitHours.Text)  'Update 'TransitHrs' variable
            Catch ex As Exception
                'Inform the user that the value must be a number in range
                MsgBox("Hours from transit must be a number >= 0.1 and <= 11.5", MsgBoxStyle.Exclamation, "Invalid Transit Offset")
                Exit Sub
            End Try

            'Find next transit
            Try
                sr = New StreamReader(TransitsFilePath)
                TransitTime = ""
                Do
                    TransitTime = sr.ReadLine
                    ' This is the same scan as in Timer1_Tick, and the two must be changed
                    ' together. The file is re-read from the top each time, so it can be edited
                    ' while the timer runs.
                    DateTimeOfTransit = DateTime.Parse(TransitTime)
                    TargetDT = DateTimeOfTransit.Subtract(TimeSpan.FromHours(TransitHrs))
                    If DateTime.Compare(TargetDT, DateTime.UtcNow) < 0 Then 'Past transit time has passed, use next one after 2x interval
                        TargetDT = TargetDT.Add(TimeSpan.FromHours(TransitHrs * 2))
                    End If
                Loop While DateTime.Compare(TargetDT, DateTime.UtcNow) <= 0

            Catch ex As Exception
                MessageBox.Show("Error in transits file subroutine. Original error: " & ex.Message)
                Exit Sub                            'No future transit: the timer is not engaged
            Finally
                If sr IsNot Nothing Then sr.Close()
            End Try

            TransitTiming = True    'Update state flag for transit-based auto calibration
            'Set timer interval
            Timer1.Interval = 100
            Timer1.Enabled = True
            btnTimerTransit.BackColor = Color.Pink
            btnTimerTransit.Text = "Disengage Timer"
            lblTimeUntilLabel.Enabled = True
            lblTimeUntilNextCal.Enabled = True
            txtRepeatHours.Enabled = False
            txtCalTime.Enabled = False
            Label3.Enabled = False              'Toggle the state of the period-timer auto-cal repeat time
            Label4.Enabled = False
            Label5.Enabled = False
            Label6.Enabled = False

            txtTransitHours.Enabled = False
            btnTransitsFile.Enabled = False
            ' Each timer mode disables the other mode's start button, so TransitTiming is never
            ' True while the daily timer is engaged.
            btnTimer.Enabled = False

        End If
    End Sub

    Private Sub Label14_Click(sender As System.Object, e As System.EventArgs) Handles Label14.Click

    End Sub

End Class
