Imports System.IO
Imports System.Reflection
Imports TestSupport

''' <summary>
''' Runs Sub Main of the Preferences.exe beside it, in this process, and prints each window that
''' it opens as a line "title: text" (closing it), so that a test can read what a user would see.
''' </summary>
Module Probe
    <STAThread>
    Sub Main()
        Dim program As Assembly = Assembly.LoadFrom(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Preferences.exe"))
        Dim start As MethodInfo = program.GetType("Preferences.basUtil").GetMethod("Main", BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim messages = Ui.Run(Sub() start.Invoke(Nothing, Nothing),
                              Sub(window)
                                  Console.WriteLine(window.Text & ":")
                                  window.Close()
                              End Sub)
        For Each message As String In messages
            Console.WriteLine("VeldaTix: " & message)
        Next
    End Sub
End Module
