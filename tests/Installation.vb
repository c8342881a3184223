''' <summary>
''' The built program started with mono as its own process, from a program folder inside a new
''' install folder, and driven through the X server with xdotool and wmctrl as a user would. Mono
''' names each control's X window after its text, so buttons are found by their text.
''' </summary>
Public Class Installation
    Implements IDisposable

    Public Const Title As String = "GPL Head Movement Manager"
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName(), "HeadMovementManager")
    Public ReadOnly SettingsFile As String = Path.Combine(Folder, "Head Movement Settings.ini")
    Public ReadOnly Program As Process

    Public Sub New(ByVal withDonor As Boolean, ByVal settings As String)
        Directory.CreateDirectory(Folder)
        For Each name As String In If(withDonor, {"HeadMovementManager.exe", Session.PatchName}, {"HeadMovementManager.exe"})
            File.Copy(Path.Combine(Session.ProgramFolder, name), Path.Combine(Folder, name))
        Next
        File.WriteAllText(SettingsFile, settings)
        Program = Process.Start(New ProcessStartInfo("mono", "HeadMovementManager.exe") With {.WorkingDirectory = Folder, .UseShellExecute = False})
    End Sub

    ' Whether a visible window with exactly this name shows within that many seconds.
    Public Function Shows(ByVal name As String, Optional ByVal seconds As Integer = 10) As Boolean
        Return Run("xdotool", "search --sync --onlyvisible --name ""^" & name & "$""", seconds) = 0
    End Function

    Public Sub ClickOn(ByVal button As String)
        Assert.True(Shows(button), button & " is not shown")
        Run("xdotool", "search --onlyvisible --name ""^" & button & "$"" mousemove --window %1 5 5 click 1")
    End Sub

    ' Closes the main window the way the window manager's close button does, and answers the
    ' question it asks. A close can miss while a dialog that just closed still has the focus.
    Public Sub CloseAndAnswer(ByVal button As String)
        For attempt As Integer = 1 To 3
            Run("wmctrl", "-c """ & Title & """")
            If Shows(button, 3) Then Exit For
        Next
        ClickOn(button)
    End Sub

    Private Function Run(ByVal command As String, ByVal arguments As String, Optional ByVal seconds As Integer = 10) As Integer
        Using tool As Process = Process.Start(New ProcessStartInfo("timeout", seconds & " " & command & " " & arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            tool.StandardOutput.ReadToEnd()
            tool.WaitForExit()
            Return tool.ExitCode
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Program.HasExited Then Program.Kill()
        Directory.Delete(Directory.GetParent(Folder).FullName, True)
    End Sub

End Class
