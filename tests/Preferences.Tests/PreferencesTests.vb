Imports System.Diagnostics
Imports System.IO
Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each case runs the program in a process of its own, from a folder that holds the program's
''' files, less any that the case takes away.
''' </summary>
Public Class PreferencesTests
    Implements IDisposable

    ''' <summary>
    ''' InfoKey is opened under HKEY_LOCAL_MACHINE. Every case that calls SetLanguage writes its
    ''' Language value there, and Dispose puts back the value that was read when the instance was
    ''' built.
    ''' </summary>
    Private Const InfoKey As String = "Software\VeldaTix\Desktop\8.0"
    ''' <summary>
    ''' Install copies each of these names from the test assembly's own folder, so all of them must
    ''' be built beside it. A case passes some of these names to Install to leave those files out.
    ''' </summary>
    Private Shared ReadOnly ProgramFiles() As String = {"Preferences", "Preferences.exe", "Preferences.exe.config", "libadvapi32stub.so", "Microsoft.VisualBasic.Compatibility.dll", "esPref.dll", "PreferencesProbe.exe", "VBTestSupport.dll"}

    ''' <summary>
    ''' xUnit builds a new instance for each case, so each case gets its own folder under the temp
    ''' path. The "N" format gives 32 hex digits with no hyphens.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "Preferences" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' This is read before any case changes the value. It is Nothing when either the key or the
    ''' value is absent, and Dispose then deletes the value instead of restoring it.
    ''' </summary>
    Private ReadOnly language As Object = Registry.LocalMachine.OpenSubKey(InfoKey)?.GetValue("Language")
    Private ReadOnly started As New List(Of Process)

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Processes that are still running are killed first, so that deleting the folder does not
        ' meet files they still hold.
        For Each p In started
            If Not p.HasExited Then p.Kill()
        Next
        Directory.Delete(folder, True)
        Using key = Registry.LocalMachine.CreateSubKey(InfoKey)
            ' Passing False to DeleteValue means it does not throw when the value is already gone.
            If language Is Nothing Then key.DeleteValue("Language", False) Else key.SetValue("Language", language)
        End Using
    End Sub

    Private Sub Install(ByVal ParamArray missing() As String)
        Directory.CreateDirectory(folder)
        For Each name In ProgramFiles.Except(missing)
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name), Path.Combine(folder, name))
        Next
        ' File.Copy does not carry over the execute bit, so the launcher "Preferences" is given it
        ' back before any case starts it.
        Process.Start("chmod", "+x """ & Path.Combine(folder, "Preferences") & """").WaitForExit()
    End Sub

    Private Shared Sub SetLanguage(ByVal value As String)
        Using key = Registry.LocalMachine.CreateSubKey(InfoKey)
            key.SetValue("Language", value)
        End Using
    End Sub

    Private Function Start(ByVal program As String, ByVal arguments As String) As Process
        ' UseShellExecute must be False for RedirectStandardOutput to work. The working directory
        ' is the install folder, so the program runs among its copied neighbours.
        Dim info As New ProcessStartInfo(program, arguments) With {.WorkingDirectory = folder, .UseShellExecute = False, .RedirectStandardOutput = True}
        Dim p = Process.Start(info)
        started.Add(p)
        Return p
    End Function

    ''' <summary>Runs the program's start through the probe; gives what it showed.</summary>
    Private Function RunProgram() As String
        Dim p = Start("mono", "PreferencesProbe.exe")
        ' Output is read to the end before waiting, so that the probe never blocks on a full pipe.
        ' The 60 second wait then only confirms that it exited.
        Dim output = p.StandardOutput.ReadToEnd()
        Assert.True(p.WaitForExit(60000))
        Return output.Trim()
    End Function

    <Fact>
    Public Sub D1_Opens_the_preferences_dialog()
        Install()

        Assert.Equal("VeldaTix Preferences:", RunProgram())
    End Sub

    <Theory>
    <InlineData("English", "The preferences component of VeldaTix has not been registered properly.")>
    <InlineData("German", "Archivdatei esPref.dll fehlt oder ist nicht richtig registriert.")>
    Public Sub D1_Without_the_component_the_not_registered_message_shows_in_the_language_set(ByVal language As String, ByVal message As String)
        Install("esPref.dll")
        SetLanguage(language)

        Assert.Equal("VeldaTix: " & message, RunProgram())
    End Sub

    <Fact>
    Public Sub D1_Another_error_gives_the_internal_error_message()
        ' With the stub library removed, the failure is not the missing component. The generic
        ' message therefore shows in English, even though German is set.
        Install("libadvapi32stub.so")
        SetLanguage("German")

        Assert.Equal("VeldaTix: An internal error occured.  If the problem persists, contact your vendor.", RunProgram())
    End Sub

    <Fact>
    Public Sub D1_A_second_instance_leaves_at_once()
        Install()
        Dim first = Start(Path.Combine(folder, "Preferences"), "Preferences.exe")
        ' The first instance gets three seconds to start before the second is launched.
        Threading.Thread.Sleep(3000)

        Dim second = Start(Path.Combine(folder, "Preferences"), "Preferences.exe")

        Assert.True(second.WaitForExit(10000))
        ' Only the second instance is expected to leave. The first stays alive until Dispose kills
        ' it.
        Assert.False(first.HasExited)
    End Sub
End Class
