''' <summary>
''' Starts the built programs with mono, as a user does, on the Xvfb display named by DISPLAY.
''' </summary>
Module Run

    Function Start(ByVal Exe As String, Optional ByVal Argument As String = "") As Process
        Dim Info As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Exe) & """ " & Argument)
        Info.UseShellExecute = False
        Info.EnvironmentVariables("MONO_IOMAP") = "all"
        Return Process.Start(Info)
    End Function

    ''' <summary>
    ''' True when the program ends by itself within Seconds; otherwise it is killed.
    ''' </summary>
    Function Ended(ByVal Program As Process, ByVal Seconds As Integer) As Boolean
        If Program.WaitForExit(Seconds * 1000) Then Return True
        Program.Kill()
        Return False
    End Function

    Private Function Xdotool(ByVal Arguments As String) As String
        Dim Info As New ProcessStartInfo("xdotool", Arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8}
        Using Tool As Process = Process.Start(Info)
            Dim Output As String = Tool.StandardOutput.ReadToEnd()
            Tool.WaitForExit()
            Return Output.Trim()
        End Using
    End Function

    ''' <summary>
    ''' Waits up to 30 s for the program's notice box named Title and answers it with Enter, again
    ''' each half second while it stays open; True when it was answered and the program then ended.
    ''' </summary>
    Function AnswerNotice(ByVal Program As Process, ByVal Title As String) As Boolean
        Dim Answered As Boolean = False
        For Tries As Integer = 1 To 60
            If Program.HasExited Then Exit For
            ' xdotool's search matches no name outside ASCII, so each visible window's name is
            ' compared here.
            For Each Window As String In Xdotool("search --onlyvisible --name ^").Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                If Xdotool("getwindowname " & Window) = Title Then
                    Xdotool("key --window " & Window & " Return")
                    Answered = True
                End If
            Next
            Threading.Thread.Sleep(500)
        Next
        Return Ended(Program, 30) And Answered
    End Function

End Module
