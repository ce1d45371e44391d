' Stand-in for what Windows does and Mono does not: Mono's SerialPort never raises DataReceived.
' A background thread finds the open SerialPort fields of the open forms and, when bytes wait,
' raises the event through SerialPort's own OnDataReceived, so the form's handler runs as it would
' on Windows. Used by the launcher below and by the tests.
Imports System.IO.Ports
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms

Public Class SerialPump

    Private Shared started As Boolean

    Public Shared Sub Start()
        If started Then Exit Sub
        started = True
        Dim pump As New Thread(AddressOf Run)
        pump.IsBackground = True
        pump.Start()
    End Sub

    Private Shared Sub Run()
        Dim raise As MethodInfo = GetType(SerialPort).GetMethod("OnDataReceived", BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {GetType(SerialDataReceivedEventArgs)}, Nothing)
        Dim newArgs As ConstructorInfo = GetType(SerialDataReceivedEventArgs).GetConstructor(BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {GetType(SerialData)}, Nothing)
        Do
            Thread.Sleep(10)
            Try
                For Each form As Form In New ArrayList(Application.OpenForms)
                    For Each field As FieldInfo In form.GetType().GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                        If field.FieldType Is GetType(SerialPort) Then
                            Dim port As SerialPort = CType(field.GetValue(form), SerialPort)
                            If port IsNot Nothing AndAlso port.IsOpen AndAlso port.BytesToRead > 0 Then
                                raise.Invoke(port, {newArgs.Invoke({SerialData.Chars})})
                            End If
                        End If
                    Next
                Next
            Catch ex As Exception
                ' A port closed or a form gone while it was being looked at: try again next time.
            End Try
        Loop
    End Sub

End Class
