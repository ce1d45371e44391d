<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.cmbPort = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpbxAuto = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.btnTransitsFile = New System.Windows.Forms.Button()
        Me.btnTimerTransit = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtTransitHours = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblTimeUntilNextCal = New System.Windows.Forms.Label()
        Me.lblTimeUntilLabel = New System.Windows.Forms.Label()
        Me.btnTimer = New System.Windows.Forms.Button()
        Me.txtCalTime = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtRepeatHours = New System.Windows.Forms.TextBox()
        Me.grpbxManual = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.rbtnHtoC = New System.Windows.Forms.RadioButton()
        Me.rbtnCtoH = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.grpbxStepButtons = New System.Windows.Forms.GroupBox()
        Me.rbtn1dB = New System.Windows.Forms.RadioButton()
        Me.rbtn3dB = New System.Windows.Forms.RadioButton()
        Me.rbtn5dB = New System.Windows.Forms.RadioButton()
        Me.btnCalRy = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.btnAttPlus1 = New System.Windows.Forms.Button()
        Me.btnAttMinus1 = New System.Windows.Forms.Button()
        Me.btn64dBAtt = New System.Windows.Forms.Button()
        Me.btn32dBAtt = New System.Windows.Forms.Button()
        Me.btn16dBAtt = New System.Windows.Forms.Button()
        Me.btn8dBAtt = New System.Windows.Forms.Button()
        Me.btn4dBAtt = New System.Windows.Forms.Button()
        Me.btn2dBAtt = New System.Windows.Forms.Button()
        Me.btn1dBAtt = New System.Windows.Forms.Button()
        Me.btnManualRun = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.btnLogFilePath = New System.Windows.Forms.Button()
        Me.chkbxUseLogFile = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtStepDwellTime = New System.Windows.Forms.TextBox()
        Me.btnSetStepDelay = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.grpbxParams = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtStepAttInsLoss = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtSplitterInsertionLoss = New System.Windows.Forms.TextBox()
        Me.chkbxSplitter = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtNoiseFigure = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtFeedLineLoss = New System.Windows.Forms.TextBox()
        Me.txtNoiseGenTemp = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblAntTemplbl = New System.Windows.Forms.Label()
        Me.lblObserved = New System.Windows.Forms.Label()
        Me.lblTempatCalPlane = New System.Windows.Forms.Label()
        Me.lblAntTemp = New System.Windows.Forms.Label()
        Me.grpbxTemps = New System.Windows.Forms.GroupBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.grpbxFirmware = New System.Windows.Forms.GroupBox()
        Me.grpbxLog = New System.Windows.Forms.GroupBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.grpbxAuto.SuspendLayout()
        Me.grpbxManual.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.grpbxStepButtons.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.grpbxParams.SuspendLayout()
        Me.grpbxTemps.SuspendLayout()
        Me.grpbxFirmware.SuspendLayout()
        Me.grpbxLog.SuspendLayout()
        Me.SuspendLayout()
        '
        'SerialPort1
        '
        '
        'btnConnect
        '
        Me.btnConnect.BackColor = System.Drawing.Color.LightGreen
        Me.btnConnect.Location = New System.Drawing.Point(184, 10)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(147, 23)
        Me.btnConnect.TabIndex = 2
        Me.btnConnect.Text = "Connect to Calibrator"
        Me.btnConnect.UseVisualStyleBackColor = False
        '
        'cmbPort
        '
        Me.cmbPort.FormattingEnabled = True
        Me.cmbPort.Location = New System.Drawing.Point(61, 12)
        Me.cmbPort.Name = "cmbPort"
        Me.cmbPort.Size = New System.Drawing.Size(77, 21)
        Me.cmbPort.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(30, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Port:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpbxAuto
        '
        Me.grpbxAuto.BackColor = System.Drawing.SystemColors.Control
        Me.grpbxAuto.Controls.Add(Me.Label22)
        Me.grpbxAuto.Controls.Add(Me.btnTransitsFile)
        Me.grpbxAuto.Controls.Add(Me.btnTimerTransit)
        Me.grpbxAuto.Controls.Add(Me.Label21)
        Me.grpbxAuto.Controls.Add(Me.txtTransitHours)
        Me.grpbxAuto.Controls.Add(Me.Label20)
        Me.grpbxAuto.Controls.Add(Me.GroupBox6)
        Me.grpbxAuto.Controls.Add(Me.GroupBox4)
        Me.grpbxAuto.Controls.Add(Me.lblTimeUntilNextCal)
        Me.grpbxAuto.Controls.Add(Me.lblTimeUntilLabel)
        Me.grpbxAuto.Controls.Add(Me.btnTimer)
        Me.grpbxAuto.Controls.Add(Me.txtCalTime)
        Me.grpbxAuto.Controls.Add(Me.Label6)
        Me.grpbxAuto.Controls.Add(Me.Label5)
        Me.grpbxAuto.Controls.Add(Me.Label4)
        Me.grpbxAuto.Controls.Add(Me.Label3)
        Me.grpbxAuto.Controls.Add(Me.txtRepeatHours)
        Me.grpbxAuto.Location = New System.Drawing.Point(11, 44)
        Me.grpbxAuto.Name = "grpbxAuto"
        Me.grpbxAuto.Size = New System.Drawing.Size(332, 173)
        Me.grpbxAuto.TabIndex = 30
        Me.grpbxAuto.TabStop = False
        Me.grpbxAuto.Text = "Calibration Schedule Setup"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.SystemColors.Control
        Me.Label22.Location = New System.Drawing.Point(26, 146)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(103, 13)
        Me.Label22.TabIndex = 502
        Me.Label22.Text = "Transits file location:"
        '
        'btnTransitsFile
        '
        Me.btnTransitsFile.Image = CType(resources.GetObject("btnTransitsFile.Image"), System.Drawing.Image)
        Me.btnTransitsFile.Location = New System.Drawing.Point(130, 141)
        Me.btnTransitsFile.Name = "btnTransitsFile"
        Me.btnTransitsFile.Size = New System.Drawing.Size(23, 23)
        Me.btnTransitsFile.TabIndex = 502
        Me.btnTransitsFile.UseVisualStyleBackColor = True
        '
        'btnTimerTransit
        '
        Me.btnTimerTransit.BackColor = System.Drawing.Color.LightGreen
        Me.btnTimerTransit.Location = New System.Drawing.Point(206, 141)
        Me.btnTimerTransit.Name = "btnTimerTransit"
        Me.btnTimerTransit.Size = New System.Drawing.Size(114, 23)
        Me.btnTimerTransit.TabIndex = 502
        Me.btnTimerTransit.Text = "Engage Timer"
        Me.btnTimerTransit.UseVisualStyleBackColor = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(155, 117)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(87, 13)
        Me.Label21.TabIndex = 503
        Me.Label21.Text = "hours from transit"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTransitHours
        '
        Me.txtTransitHours.Location = New System.Drawing.Point(110, 114)
        Me.txtTransitHours.Name = "txtTransitHours"
        Me.txtTransitHours.Size = New System.Drawing.Size(43, 20)
        Me.txtTransitHours.TabIndex = 502
        Me.txtTransitHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.SystemColors.Control
        Me.Label20.Location = New System.Drawing.Point(33, 117)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(76, 13)
        Me.Label20.TabIndex = 34
        Me.Label20.Text = "Run step cal ±"
        '
        'GroupBox6
        '
        Me.GroupBox6.Location = New System.Drawing.Point(14, 105)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(306, 2)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Location = New System.Drawing.Point(14, 42)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(306, 2)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        '
        'lblTimeUntilNextCal
        '
        Me.lblTimeUntilNextCal.AutoSize = True
        Me.lblTimeUntilNextCal.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeUntilNextCal.Location = New System.Drawing.Point(208, 18)
        Me.lblTimeUntilNextCal.Name = "lblTimeUntilNextCal"
        Me.lblTimeUntilNextCal.Size = New System.Drawing.Size(68, 16)
        Me.lblTimeUntilNextCal.TabIndex = 8
        Me.lblTimeUntilNextCal.Text = "00:00:00"
        Me.lblTimeUntilNextCal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTimeUntilLabel
        '
        Me.lblTimeUntilLabel.AutoSize = True
        Me.lblTimeUntilLabel.Location = New System.Drawing.Point(86, 20)
        Me.lblTimeUntilLabel.Name = "lblTimeUntilLabel"
        Me.lblTimeUntilLabel.Size = New System.Drawing.Size(118, 13)
        Me.lblTimeUntilLabel.TabIndex = 7
        Me.lblTimeUntilLabel.Text = "Time until next step cal:"
        '
        'btnTimer
        '
        Me.btnTimer.BackColor = System.Drawing.Color.LightGreen
        Me.btnTimer.Location = New System.Drawing.Point(206, 75)
        Me.btnTimer.Name = "btnTimer"
        Me.btnTimer.Size = New System.Drawing.Size(114, 23)
        Me.btnTimer.TabIndex = 33
        Me.btnTimer.Text = "Engage Timer"
        Me.btnTimer.UseVisualStyleBackColor = False
        '
        'txtCalTime
        '
        Me.txtCalTime.Location = New System.Drawing.Point(110, 77)
        Me.txtCalTime.Name = "txtCalTime"
        Me.txtCalTime.Size = New System.Drawing.Size(43, 20)
        Me.txtCalTime.TabIndex = 32
        Me.txtCalTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(155, 80)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "UTC"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(54, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Starting at"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(155, 54)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "hours"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Location = New System.Drawing.Point(13, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Run step cal every"
        '
        'txtRepeatHours
        '
        Me.txtRepeatHours.Location = New System.Drawing.Point(110, 51)
        Me.txtRepeatHours.Name = "txtRepeatHours"
        Me.txtRepeatHours.Size = New System.Drawing.Size(43, 20)
        Me.txtRepeatHours.TabIndex = 31
        Me.txtRepeatHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'grpbxManual
        '
        Me.grpbxManual.Controls.Add(Me.Panel1)
        Me.grpbxManual.Controls.Add(Me.GroupBox2)
        Me.grpbxManual.Controls.Add(Me.Label18)
        Me.grpbxManual.Controls.Add(Me.grpbxStepButtons)
        Me.grpbxManual.Controls.Add(Me.btnCalRy)
        Me.grpbxManual.Controls.Add(Me.GroupBox5)
        Me.grpbxManual.Controls.Add(Me.btnManualRun)
        Me.grpbxManual.Cursor = System.Windows.Forms.Cursors.Default
        Me.grpbxManual.Location = New System.Drawing.Point(354, 207)
        Me.grpbxManual.Name = "grpbxManual"
        Me.grpbxManual.Size = New System.Drawing.Size(332, 169)
        Me.grpbxManual.TabIndex = 500
        Me.grpbxManual.TabStop = False
        Me.grpbxManual.Text = "Manual Calibrator Control"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.rbtnHtoC)
        Me.Panel1.Controls.Add(Me.rbtnCtoH)
        Me.Panel1.Location = New System.Drawing.Point(80, 46)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(245, 23)
        Me.Panel1.TabIndex = 501
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(-1, 5)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(52, 13)
        Me.Label19.TabIndex = 502
        Me.Label19.Text = "Direction:"
        '
        'rbtnHtoC
        '
        Me.rbtnHtoC.AutoSize = True
        Me.rbtnHtoC.Checked = True
        Me.rbtnHtoC.Location = New System.Drawing.Point(162, 3)
        Me.rbtnHtoC.Name = "rbtnHtoC"
        Me.rbtnHtoC.Size = New System.Drawing.Size(78, 17)
        Me.rbtnHtoC.TabIndex = 1
        Me.rbtnHtoC.TabStop = True
        Me.rbtnHtoC.Text = "Hot to Cold"
        Me.rbtnHtoC.UseVisualStyleBackColor = True
        '
        'rbtnCtoH
        '
        Me.rbtnCtoH.AutoSize = True
        Me.rbtnCtoH.Location = New System.Drawing.Point(65, 3)
        Me.rbtnCtoH.Name = "rbtnCtoH"
        Me.rbtnCtoH.Size = New System.Drawing.Size(78, 17)
        Me.rbtnCtoH.TabIndex = 0
        Me.rbtnCtoH.Text = "Cold to Hot"
        Me.rbtnCtoH.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(13, 74)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(306, 2)
        Me.GroupBox2.TabIndex = 502
        Me.GroupBox2.TabStop = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(261, 81)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(53, 13)
        Me.Label18.TabIndex = 501
        Me.Label18.Text = "Man Step"
        '
        'grpbxStepButtons
        '
        Me.grpbxStepButtons.Controls.Add(Me.rbtn1dB)
        Me.grpbxStepButtons.Controls.Add(Me.rbtn3dB)
        Me.grpbxStepButtons.Controls.Add(Me.rbtn5dB)
        Me.grpbxStepButtons.Location = New System.Drawing.Point(255, 81)
        Me.grpbxStepButtons.Margin = New System.Windows.Forms.Padding(0)
        Me.grpbxStepButtons.Name = "grpbxStepButtons"
        Me.grpbxStepButtons.Padding = New System.Windows.Forms.Padding(0)
        Me.grpbxStepButtons.Size = New System.Drawing.Size(65, 78)
        Me.grpbxStepButtons.TabIndex = 8
        Me.grpbxStepButtons.TabStop = False
        '
        'rbtn1dB
        '
        Me.rbtn1dB.AutoSize = True
        Me.rbtn1dB.Location = New System.Drawing.Point(11, 55)
        Me.rbtn1dB.Name = "rbtn1dB"
        Me.rbtn1dB.Size = New System.Drawing.Size(47, 17)
        Me.rbtn1dB.TabIndex = 2
        Me.rbtn1dB.Text = "1 dB"
        Me.rbtn1dB.UseVisualStyleBackColor = True
        '
        'rbtn3dB
        '
        Me.rbtn3dB.AutoSize = True
        Me.rbtn3dB.Checked = True
        Me.rbtn3dB.Location = New System.Drawing.Point(11, 35)
        Me.rbtn3dB.Name = "rbtn3dB"
        Me.rbtn3dB.Size = New System.Drawing.Size(47, 17)
        Me.rbtn3dB.TabIndex = 1
        Me.rbtn3dB.TabStop = True
        Me.rbtn3dB.Text = "3 dB"
        Me.rbtn3dB.UseVisualStyleBackColor = True
        '
        'rbtn5dB
        '
        Me.rbtn5dB.AutoSize = True
        Me.rbtn5dB.Location = New System.Drawing.Point(11, 15)
        Me.rbtn5dB.Name = "rbtn5dB"
        Me.rbtn5dB.Size = New System.Drawing.Size(47, 17)
        Me.rbtn5dB.TabIndex = 0
        Me.rbtn5dB.Text = "5 dB"
        Me.rbtn5dB.UseVisualStyleBackColor = True
        '
        'btnCalRy
        '
        Me.btnCalRy.BackColor = System.Drawing.SystemColors.Control
        Me.btnCalRy.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCalRy.Location = New System.Drawing.Point(14, 18)
        Me.btnCalRy.Name = "btnCalRy"
        Me.btnCalRy.Size = New System.Drawing.Size(60, 49)
        Me.btnCalRy.TabIndex = 2
        Me.btnCalRy.Text = "––––"
        Me.btnCalRy.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btnAttPlus1)
        Me.GroupBox5.Controls.Add(Me.btnAttMinus1)
        Me.GroupBox5.Controls.Add(Me.btn64dBAtt)
        Me.GroupBox5.Controls.Add(Me.btn32dBAtt)
        Me.GroupBox5.Controls.Add(Me.btn16dBAtt)
        Me.GroupBox5.Controls.Add(Me.btn8dBAtt)
        Me.GroupBox5.Controls.Add(Me.btn4dBAtt)
        Me.GroupBox5.Controls.Add(Me.btn2dBAtt)
        Me.GroupBox5.Controls.Add(Me.btn1dBAtt)
        Me.GroupBox5.Location = New System.Drawing.Point(14, 81)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(235, 79)
        Me.GroupBox5.TabIndex = 7
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Attenuator Pads"
        '
        'btnAttPlus1
        '
        Me.btnAttPlus1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAttPlus1.Location = New System.Drawing.Point(207, 49)
        Me.btnAttPlus1.Name = "btnAttPlus1"
        Me.btnAttPlus1.Size = New System.Drawing.Size(22, 23)
        Me.btnAttPlus1.TabIndex = 8
        Me.btnAttPlus1.Text = "+"
        Me.btnAttPlus1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAttPlus1.UseVisualStyleBackColor = True
        '
        'btnAttMinus1
        '
        Me.btnAttMinus1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAttMinus1.Location = New System.Drawing.Point(178, 49)
        Me.btnAttMinus1.Name = "btnAttMinus1"
        Me.btnAttMinus1.Size = New System.Drawing.Size(22, 23)
        Me.btnAttMinus1.TabIndex = 7
        Me.btnAttMinus1.Text = "–"
        Me.btnAttMinus1.UseVisualStyleBackColor = True
        '
        'btn64dBAtt
        '
        Me.btn64dBAtt.Location = New System.Drawing.Point(121, 49)
        Me.btn64dBAtt.Name = "btn64dBAtt"
        Me.btn64dBAtt.Size = New System.Drawing.Size(51, 23)
        Me.btn64dBAtt.TabIndex = 6
        Me.btn64dBAtt.Text = "64 dB"
        Me.btn64dBAtt.UseVisualStyleBackColor = True
        '
        'btn32dBAtt
        '
        Me.btn32dBAtt.Location = New System.Drawing.Point(64, 49)
        Me.btn32dBAtt.Name = "btn32dBAtt"
        Me.btn32dBAtt.Size = New System.Drawing.Size(51, 23)
        Me.btn32dBAtt.TabIndex = 5
        Me.btn32dBAtt.Text = "32 dB"
        Me.btn32dBAtt.UseVisualStyleBackColor = True
        '
        'btn16dBAtt
        '
        Me.btn16dBAtt.Location = New System.Drawing.Point(7, 49)
        Me.btn16dBAtt.Name = "btn16dBAtt"
        Me.btn16dBAtt.Size = New System.Drawing.Size(51, 23)
        Me.btn16dBAtt.TabIndex = 4
        Me.btn16dBAtt.Text = "16 dB"
        Me.btn16dBAtt.UseVisualStyleBackColor = True
        '
        'btn8dBAtt
        '
        Me.btn8dBAtt.Location = New System.Drawing.Point(178, 20)
        Me.btn8dBAtt.Name = "btn8dBAtt"
        Me.btn8dBAtt.Size = New System.Drawing.Size(51, 23)
        Me.btn8dBAtt.TabIndex = 3
        Me.btn8dBAtt.Text = "8 dB"
        Me.btn8dBAtt.UseVisualStyleBackColor = True
        '
        'btn4dBAtt
        '
        Me.btn4dBAtt.Location = New System.Drawing.Point(121, 20)
        Me.btn4dBAtt.Name = "btn4dBAtt"
        Me.btn4dBAtt.Size = New System.Drawing.Size(51, 23)
        Me.btn4dBAtt.TabIndex = 2
        Me.btn4dBAtt.Text = "4 dB"
        Me.btn4dBAtt.UseVisualStyleBackColor = True
        '
        'btn2dBAtt
        '
        Me.btn2dBAtt.Location = New System.Drawing.Point(64, 20)
        Me.btn2dBAtt.Name = "btn2dBAtt"
        Me.btn2dBAtt.Size = New System.Drawing.Size(51, 23)
        Me.btn2dBAtt.TabIndex = 1
        Me.btn2dBAtt.Text = "2 dB"
        Me.btn2dBAtt.UseVisualStyleBackColor = True
        '
        'btn1dBAtt
        '
        Me.btn1dBAtt.Location = New System.Drawing.Point(7, 20)
        Me.btn1dBAtt.Name = "btn1dBAtt"
        Me.btn1dBAtt.Size = New System.Drawing.Size(51, 23)
        Me.btn1dBAtt.TabIndex = 0
        Me.btn1dBAtt.Text = "1 dB"
        Me.btn1dBAtt.UseVisualStyleBackColor = True
        '
        'btnManualRun
        '
        Me.btnManualRun.BackColor = System.Drawing.Color.LightSkyBlue
        Me.btnManualRun.Location = New System.Drawing.Point(80, 18)
        Me.btnManualRun.Name = "btnManualRun"
        Me.btnManualRun.Size = New System.Drawing.Size(240, 27)
        Me.btnManualRun.TabIndex = 5
        Me.btnManualRun.Text = "Run Calibration"
        Me.btnManualRun.UseVisualStyleBackColor = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.SystemColors.Control
        Me.Label23.Location = New System.Drawing.Point(169, 24)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(84, 13)
        Me.Label23.TabIndex = 503
        Me.Label23.Text = "Log file location:"
        '
        'btnLogFilePath
        '
        Me.btnLogFilePath.Image = CType(resources.GetObject("btnLogFilePath.Image"), System.Drawing.Image)
        Me.btnLogFilePath.Location = New System.Drawing.Point(253, 19)
        Me.btnLogFilePath.Name = "btnLogFilePath"
        Me.btnLogFilePath.Size = New System.Drawing.Size(23, 23)
        Me.btnLogFilePath.TabIndex = 4
        Me.btnLogFilePath.UseVisualStyleBackColor = True
        '
        'chkbxUseLogFile
        '
        Me.chkbxUseLogFile.AutoSize = True
        Me.chkbxUseLogFile.Checked = True
        Me.chkbxUseLogFile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkbxUseLogFile.Location = New System.Drawing.Point(50, 23)
        Me.chkbxUseLogFile.Name = "chkbxUseLogFile"
        Me.chkbxUseLogFile.Size = New System.Drawing.Size(100, 17)
        Me.chkbxUseLogFile.TabIndex = 3
        Me.chkbxUseLogFile.Text = "Log calibrations"
        Me.chkbxUseLogFile.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(47, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Step dwell (s):"
        '
        'txtStepDwellTime
        '
        Me.txtStepDwellTime.Location = New System.Drawing.Point(121, 20)
        Me.txtStepDwellTime.Name = "txtStepDwellTime"
        Me.txtStepDwellTime.Size = New System.Drawing.Size(43, 20)
        Me.txtStepDwellTime.TabIndex = 1
        Me.txtStepDwellTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnSetStepDelay
        '
        Me.btnSetStepDelay.Location = New System.Drawing.Point(192, 18)
        Me.btnSetStepDelay.Name = "btnSetStepDelay"
        Me.btnSetStepDelay.Size = New System.Drawing.Size(84, 23)
        Me.btnSetStepDelay.TabIndex = 2
        Me.btnSetStepDelay.Text = "Save to PIC"
        Me.btnSetStepDelay.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'grpbxParams
        '
        Me.grpbxParams.Controls.Add(Me.Label14)
        Me.grpbxParams.Controls.Add(Me.Label15)
        Me.grpbxParams.Controls.Add(Me.txtStepAttInsLoss)
        Me.grpbxParams.Controls.Add(Me.Label13)
        Me.grpbxParams.Controls.Add(Me.Label12)
        Me.grpbxParams.Controls.Add(Me.Label11)
        Me.grpbxParams.Controls.Add(Me.Label10)
        Me.grpbxParams.Controls.Add(Me.txtSplitterInsertionLoss)
        Me.grpbxParams.Controls.Add(Me.chkbxSplitter)
        Me.grpbxParams.Controls.Add(Me.Label9)
        Me.grpbxParams.Controls.Add(Me.Label7)
        Me.grpbxParams.Controls.Add(Me.txtNoiseFigure)
        Me.grpbxParams.Controls.Add(Me.Label8)
        Me.grpbxParams.Controls.Add(Me.txtFeedLineLoss)
        Me.grpbxParams.Controls.Add(Me.txtNoiseGenTemp)
        Me.grpbxParams.Location = New System.Drawing.Point(11, 224)
        Me.grpbxParams.Name = "grpbxParams"
        Me.grpbxParams.Size = New System.Drawing.Size(332, 152)
        Me.grpbxParams.TabIndex = 40
        Me.grpbxParams.TabStop = False
        Me.grpbxParams.Text = "System Parameters"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(76, 46)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(146, 13)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "Step attenuator insertion loss:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(267, 46)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(20, 13)
        Me.Label15.TabIndex = 13
        Me.Label15.Text = "dB"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtStepAttInsLoss
        '
        Me.txtStepAttInsLoss.Location = New System.Drawing.Point(223, 43)
        Me.txtStepAttInsLoss.Name = "txtStepAttInsLoss"
        Me.txtStepAttInsLoss.Size = New System.Drawing.Size(43, 20)
        Me.txtStepAttInsLoss.TabIndex = 42
        Me.txtStepAttInsLoss.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(268, 72)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(20, 13)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "dB"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(268, 98)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(20, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "dB"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(268, 124)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(20, 13)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "dB"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(268, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(23, 13)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "MK"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSplitterInsertionLoss
        '
        Me.txtSplitterInsertionLoss.Location = New System.Drawing.Point(223, 69)
        Me.txtSplitterInsertionLoss.Name = "txtSplitterInsertionLoss"
        Me.txtSplitterInsertionLoss.Size = New System.Drawing.Size(43, 20)
        Me.txtSplitterInsertionLoss.TabIndex = 44
        Me.txtSplitterInsertionLoss.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkbxSplitter
        '
        Me.chkbxSplitter.AutoSize = True
        Me.chkbxSplitter.Checked = True
        Me.chkbxSplitter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkbxSplitter.Location = New System.Drawing.Point(48, 70)
        Me.chkbxSplitter.Name = "chkbxSplitter"
        Me.chkbxSplitter.Size = New System.Drawing.Size(177, 17)
        Me.chkbxSplitter.TabIndex = 43
        Me.chkbxSplitter.Text = "Splitter in use with insertion loss:"
        Me.chkbxSplitter.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(40, 98)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(182, 13)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Line loss from feed point to cal plane:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(91, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(131, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Noise source temperature:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNoiseFigure
        '
        Me.txtNoiseFigure.Location = New System.Drawing.Point(223, 121)
        Me.txtNoiseFigure.Name = "txtNoiseFigure"
        Me.txtNoiseFigure.Size = New System.Drawing.Size(43, 20)
        Me.txtNoiseFigure.TabIndex = 46
        Me.txtNoiseFigure.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(54, 124)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(168, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Receiver noise figure at cal plane:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFeedLineLoss
        '
        Me.txtFeedLineLoss.Location = New System.Drawing.Point(223, 95)
        Me.txtFeedLineLoss.Name = "txtFeedLineLoss"
        Me.txtFeedLineLoss.Size = New System.Drawing.Size(43, 20)
        Me.txtFeedLineLoss.TabIndex = 45
        Me.txtFeedLineLoss.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNoiseGenTemp
        '
        Me.txtNoiseGenTemp.Location = New System.Drawing.Point(223, 17)
        Me.txtNoiseGenTemp.Name = "txtNoiseGenTemp"
        Me.txtNoiseGenTemp.Size = New System.Drawing.Size(43, 20)
        Me.txtNoiseGenTemp.TabIndex = 41
        Me.txtNoiseGenTemp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(15, 23)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(90, 13)
        Me.Label16.TabIndex = 11
        Me.Label16.Text = "Observed"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(122, 23)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(90, 13)
        Me.Label17.TabIndex = 12
        Me.Label17.Text = "At Cal Plane"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAntTemplbl
        '
        Me.lblAntTemplbl.Location = New System.Drawing.Point(229, 23)
        Me.lblAntTemplbl.Name = "lblAntTemplbl"
        Me.lblAntTemplbl.Size = New System.Drawing.Size(90, 13)
        Me.lblAntTemplbl.TabIndex = 13
        Me.lblAntTemplbl.Text = "Equiv Ant Temp"
        Me.lblAntTemplbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblObserved
        '
        Me.lblObserved.BackColor = System.Drawing.Color.AliceBlue
        Me.lblObserved.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblObserved.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblObserved.ForeColor = System.Drawing.Color.Black
        Me.lblObserved.Location = New System.Drawing.Point(15, 41)
        Me.lblObserved.Name = "lblObserved"
        Me.lblObserved.Size = New System.Drawing.Size(90, 20)
        Me.lblObserved.TabIndex = 14
        Me.lblObserved.Text = "––––––"
        Me.lblObserved.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTempatCalPlane
        '
        Me.lblTempatCalPlane.BackColor = System.Drawing.Color.AliceBlue
        Me.lblTempatCalPlane.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTempatCalPlane.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempatCalPlane.ForeColor = System.Drawing.Color.Black
        Me.lblTempatCalPlane.Location = New System.Drawing.Point(122, 41)
        Me.lblTempatCalPlane.Name = "lblTempatCalPlane"
        Me.lblTempatCalPlane.Size = New System.Drawing.Size(90, 20)
        Me.lblTempatCalPlane.TabIndex = 15
        Me.lblTempatCalPlane.Text = "––––––"
        Me.lblTempatCalPlane.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAntTemp
        '
        Me.lblAntTemp.BackColor = System.Drawing.Color.AliceBlue
        Me.lblAntTemp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAntTemp.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAntTemp.ForeColor = System.Drawing.Color.Black
        Me.lblAntTemp.Location = New System.Drawing.Point(229, 41)
        Me.lblAntTemp.Name = "lblAntTemp"
        Me.lblAntTemp.Size = New System.Drawing.Size(90, 20)
        Me.lblAntTemp.TabIndex = 16
        Me.lblAntTemp.Text = "––––––"
        Me.lblAntTemp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpbxTemps
        '
        Me.grpbxTemps.Controls.Add(Me.lblAntTemp)
        Me.grpbxTemps.Controls.Add(Me.lblObserved)
        Me.grpbxTemps.Controls.Add(Me.lblTempatCalPlane)
        Me.grpbxTemps.Controls.Add(Me.Label16)
        Me.grpbxTemps.Controls.Add(Me.Label17)
        Me.grpbxTemps.Controls.Add(Me.lblAntTemplbl)
        Me.grpbxTemps.Location = New System.Drawing.Point(354, 8)
        Me.grpbxTemps.Name = "grpbxTemps"
        Me.grpbxTemps.Size = New System.Drawing.Size(332, 75)
        Me.grpbxTemps.TabIndex = 9
        Me.grpbxTemps.TabStop = False
        Me.grpbxTemps.Text = "Noise Tempertures"
        '
        'grpbxFirmware
        '
        Me.grpbxFirmware.Controls.Add(Me.Label2)
        Me.grpbxFirmware.Controls.Add(Me.txtStepDwellTime)
        Me.grpbxFirmware.Controls.Add(Me.btnSetStepDelay)
        Me.grpbxFirmware.Location = New System.Drawing.Point(354, 148)
        Me.grpbxFirmware.Name = "grpbxFirmware"
        Me.grpbxFirmware.Size = New System.Drawing.Size(332, 52)
        Me.grpbxFirmware.TabIndex = 501
        Me.grpbxFirmware.TabStop = False
        Me.grpbxFirmware.Text = "Firmware Configuration"
        '
        'grpbxLog
        '
        Me.grpbxLog.Controls.Add(Me.Label23)
        Me.grpbxLog.Controls.Add(Me.chkbxUseLogFile)
        Me.grpbxLog.Controls.Add(Me.btnLogFilePath)
        Me.grpbxLog.Location = New System.Drawing.Point(354, 90)
        Me.grpbxLog.Name = "grpbxLog"
        Me.grpbxLog.Size = New System.Drawing.Size(332, 52)
        Me.grpbxLog.TabIndex = 502
        Me.grpbxLog.TabStop = False
        Me.grpbxLog.Text = "Log File Configuration"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(695, 384)
        Me.Controls.Add(Me.grpbxLog)
        Me.Controls.Add(Me.grpbxFirmware)
        Me.Controls.Add(Me.grpbxTemps)
        Me.Controls.Add(Me.grpbxParams)
        Me.Controls.Add(Me.grpbxManual)
        Me.Controls.Add(Me.grpbxAuto)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbPort)
        Me.Controls.Add(Me.btnConnect)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "QUAVEREX Calibrator Controller 1.3"
        Me.grpbxAuto.ResumeLayout(False)
        Me.grpbxAuto.PerformLayout()
        Me.grpbxManual.ResumeLayout(False)
        Me.grpbxManual.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.grpbxStepButtons.ResumeLayout(False)
        Me.grpbxStepButtons.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.grpbxParams.ResumeLayout(False)
        Me.grpbxParams.PerformLayout()
        Me.grpbxTemps.ResumeLayout(False)
        Me.grpbxFirmware.ResumeLayout(False)
        Me.grpbxFirmware.PerformLayout()
        Me.grpbxLog.ResumeLayout(False)
        Me.grpbxLog.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents cmbPort As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpbxAuto As System.Windows.Forms.GroupBox
    Friend WithEvents grpbxManual As System.Windows.Forms.GroupBox
    Friend WithEvents txtStepDwellTime As System.Windows.Forms.TextBox
    Friend WithEvents btnSetStepDelay As System.Windows.Forms.Button
    Friend WithEvents btnManualRun As System.Windows.Forms.Button
    Friend WithEvents btnCalRy As System.Windows.Forms.Button
    Friend WithEvents txtCalTime As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtRepeatHours As System.Windows.Forms.TextBox
    Friend WithEvents btnTimer As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btn64dBAtt As System.Windows.Forms.Button
    Friend WithEvents btn32dBAtt As System.Windows.Forms.Button
    Friend WithEvents btn16dBAtt As System.Windows.Forms.Button
    Friend WithEvents btn8dBAtt As System.Windows.Forms.Button
    Friend WithEvents btn4dBAtt As System.Windows.Forms.Button
    Friend WithEvents btn2dBAtt As System.Windows.Forms.Button
    Friend WithEvents btn1dBAtt As System.Windows.Forms.Button
    Friend WithEvents lblTimeUntilNextCal As System.Windows.Forms.Label
    Friend WithEvents lblTimeUntilLabel As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grpbxParams As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtFeedLineLoss As System.Windows.Forms.TextBox
    Friend WithEvents txtNoiseFigure As System.Windows.Forms.TextBox
    Friend WithEvents txtNoiseGenTemp As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtSplitterInsertionLoss As System.Windows.Forms.TextBox
    Friend WithEvents chkbxSplitter As System.Windows.Forms.CheckBox
    Friend WithEvents btnAttPlus1 As System.Windows.Forms.Button
    Friend WithEvents btnAttMinus1 As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtStepAttInsLoss As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblAntTemplbl As System.Windows.Forms.Label
    Friend WithEvents lblObserved As System.Windows.Forms.Label
    Friend WithEvents lblTempatCalPlane As System.Windows.Forms.Label
    Friend WithEvents lblAntTemp As System.Windows.Forms.Label
    Friend WithEvents grpbxTemps As System.Windows.Forms.GroupBox
    Friend WithEvents btnLogFilePath As System.Windows.Forms.Button
    Friend WithEvents chkbxUseLogFile As System.Windows.Forms.CheckBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents grpbxStepButtons As System.Windows.Forms.GroupBox
    Friend WithEvents rbtn1dB As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn3dB As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn5dB As System.Windows.Forms.RadioButton
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents rbtnHtoC As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnCtoH As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents btnTransitsFile As System.Windows.Forms.Button
    Friend WithEvents btnTimerTransit As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtTransitHours As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents grpbxFirmware As System.Windows.Forms.GroupBox
    Friend WithEvents grpbxLog As System.Windows.Forms.GroupBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

End Class
