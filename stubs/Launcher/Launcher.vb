' Stand-in launcher for Mono: starts the SerialPump, then runs the program's own entry point.
' Usage: mono Launcher.exe path/to/CalibratorController.exe
Imports System.Reflection

Module Launcher

    <STAThread()>
    Sub Main(args As String())
        SerialPump.Start()
        Dim program As Assembly = Assembly.LoadFrom(args(0))
        Dim rest(args.Length - 2) As String
        Array.Copy(args, 1, rest, 0, rest.Length)
        program.EntryPoint.Invoke(Nothing, {rest})
    End Sub

End Module
