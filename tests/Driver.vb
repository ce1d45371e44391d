' Test helper: shows a Form1, connects it to the calibrator stand-in (the port in CAL_PORT, set by
' stubs/start.sh), pumps its messages while a test waits, and answers the modal boxes it opens.
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Calibrator_Controller
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Class Driver
    Implements IDisposable

    Public Shared ReadOnly Port As String = Environment.GetEnvironmentVariable("CAL_PORT")
    Public ReadOnly Form As New Form1()

    Shared Sub New()
        Launcher.SerialPump.Start()
        Dim guard As New Thread(AddressOf CancelForgottenBoxes)
        guard.IsBackground = True
        guard.Start()
    End Sub

    ' So that no test hangs: a box that no test answers is cancelled after five seconds.
    Private Shared Sub CancelForgottenBoxes()
        Dim firstSeen As New Dictionary(Of Form, DateTime)
        Do
            Thread.Sleep(500)
            For Each box As Form In New ArrayList(Application.OpenForms)
                If TypeOf box Is Form1 Then Continue For
                If Not firstSeen.ContainsKey(box) Then firstSeen(box) = DateTime.UtcNow
                If DateTime.UtcNow - firstSeen(box) > TimeSpan.FromSeconds(5) Then box.DialogResult = DialogResult.Cancel
            Next
        Loop
    End Sub

    Public Sub New(Optional connect As Boolean = True)
        Form.Show()
        Pump()
        If connect Then
            Combo("cmbPort").Text = Port
            Press("btnConnect")
            WaitFor(Function() Button("btnCalRy").Text = "ANT")
        End If
    End Sub

    Public Function Find(name As String) As Control
        Return Form.Controls.Find(name, True)(0)
    End Function

    Public Function Button(name As String) As Button
        Return CType(Find(name), Button)
    End Function

    Public Function Combo(name As String) As ComboBox
        Return CType(Find(name), ComboBox)
    End Function

    Public Sub Type(name As String, text As String)
        Find(name).Text = text
    End Sub

    Public Sub Check(name As String, value As Boolean)
        Dim box As Object = Find(name)
        box.Checked = value
        Pump()
    End Sub

    Public Sub Press(name As String)
        Button(name).PerformClick()
        Pump()
    End Sub

    Public Sub Key(key As Keys)
        Dim msg As New Message()
        GetType(Form1).GetMethod("ProcessCmdKey", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Form, {msg, key})
        Pump()
    End Sub

    Public Function Pads() As Integer
        Dim value As Integer = 0
        For Each size As Integer In {1, 2, 4, 8, 16, 32, 64}
            If Button("btn" & size & "dBAtt").BackColor = Drawing.Color.Cyan Then value += size
        Next
        Return value
    End Function

    ' Clicks the pad buttons whose state differs from value, and waits for the status to show it.
    Public Sub SetPads(value As Integer)
        For Each size As Integer In {1, 2, 4, 8, 16, 32, 64}
            If ((Pads() And size) <> 0) <> ((value And size) <> 0) Then
                Dim before As Integer = Pads()
                Press("btn" & size & "dBAtt")
                WaitFor(Function() Pads() <> before)
            End If
        Next
    End Sub

    Public Sub Pump(Optional milliseconds As Integer = 50)
        Dim until As DateTime = DateTime.UtcNow.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(5)
        Loop While DateTime.UtcNow < until
    End Sub

    Public Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Double = 5)
        Dim until As DateTime = DateTime.UtcNow.AddSeconds(seconds)
        Do Until condition()
            If DateTime.UtcNow > until Then Throw New TimeoutException("condition not met in " & seconds & " s")
            Pump(10)
        Loop
    End Sub

    ' Runs action and answers each modal box it opens, on whatever thread, until count have been
    ' seen: reply gets the box (a message box is closed with OK when reply is Nothing). Returns
    ' "caption: message" for each.
    Public Function Boxes(action As Action, Optional count As Integer = 1, Optional reply As Action(Of Form) = Nothing) As List(Of String)
        Dim seen As New List(Of String)
        Dim handled As New List(Of Form)
        Dim done As Boolean = False
        Dim watcher As New Thread(
            Sub()
                Do Until done
                    Thread.Sleep(50)
                    For Each box As Form In New ArrayList(Application.OpenForms)
                        If TypeOf box Is Form1 OrElse handled.Contains(box) OrElse Not box.Visible Then Continue For
                        handled.Add(box)
                        Thread.Sleep(100)
                        Dim message As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                        SyncLock seen
                            seen.Add(box.Text & ": " & If(message Is Nothing, "", message.GetValue(box)))
                        End SyncLock
                        If reply Is Nothing Then box.DialogResult = DialogResult.OK Else box.Invoke(Sub() reply(box))
                    Next
                Loop
            End Sub)
        watcher.IsBackground = True
        watcher.Start()
        Try
            action()
            WaitFor(Function() seen.Count >= count)
            Pump(200)
        Finally
            done = True
        End Try
        Return seen
    End Function

    Public Shared Function NewFolder() As String
        Return IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "cal-test-" & Guid.NewGuid().ToString("N"))).FullName
    End Function

    ' Turns logging on and chooses folder in the log folder chooser; returns this month's file.
    Public Function LogTo(folder As String) As String
        Check("chkbxUseLogFile", True)
        Dim chooser As Object = GetType(Form1).GetProperty("FolderBrowserDialog1", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Form)
        Boxes(Sub() Press("btnLogFilePath"), reply:=Sub(dialog)
                                                       chooser.SelectedPath = folder
                                                       CType(Child(dialog, Function(c) c.Text = "OK"), Button).PerformClick()
                                                   End Sub)
        Return IO.Path.Combine(folder, "Cal Log " & DateTime.UtcNow.ToString("yyyy MM") & ".csv")
    End Function

    ' The first control inside parent, at any depth, that match accepts.
    Public Shared Function Child(parent As Control, match As Func(Of Control, Boolean)) As Control
        For Each inner As Control In parent.Controls
            Dim found As Control = If(match(inner), inner, Child(inner, match))
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ' Leaves the stand-in on the antenna with no run going, disconnects and closes the form.
    Public Sub Dispose() Implements IDisposable.Dispose
        If Button("btnConnect").Text.StartsWith("Disconnect") Then
            For Each timer As String In {"btnTimer", "btnTimerTransit"}
                If Button(timer).BackColor = Drawing.Color.Pink Then Press(timer)
            Next
            If Button("btnCalRy").Text <> "ANT" Then
                If Button("btnCalRy").Text <> "CAL" Then
                    Press("btnManualRun")
                    WaitFor(Function() Button("btnCalRy").Text = "CAL")
                End If
                Press("btnCalRy")
                WaitFor(Function() Button("btnCalRy").Text = "ANT")
            End If
            Press("btnConnect")
        End If
        Form.Close()
        Form.Dispose()
    End Sub

End Class
