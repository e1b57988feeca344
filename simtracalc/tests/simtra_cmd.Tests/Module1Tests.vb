''' <summary>
''' Starts simtra_cmd.exe from the test output folder under mono as a child process, then checks
''' that each unrecognised option makes it exit with code 1 and print a message naming that option.
''' </summary>
Public Class Module1Tests
    Private Shared Function RunCmd(arguments As String, ByRef output As String) As Integer
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "simtra_cmd.exe")
        Dim info As New Diagnostics.ProcessStartInfo("mono", """" & exe & """ " & arguments)
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        Using p As Diagnostics.Process = Diagnostics.Process.Start(info)
            ' Output is read to the end before waiting, so the child cannot block on a full
            ' redirected pipe.
            output = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return p.ExitCode
        End Using
    End Function

    <Theory>
    <InlineData("--output out", "Unknow parameter: --output")>
    <InlineData("--verbose", "Unknow parameter: --verbose")>
    Public Sub Unknown_option_is_named_and_exits_1(arguments As String, message As String)
        Dim output As String = Nothing
        Assert.Equal(1, RunCmd(arguments, output))
        Assert.Contains(message, output)
    End Sub
End Class
