''' <summary>
''' Runs FoxWPSApp.exe, answers its FoxWPS notice, and requires exit code 0.
''' </summary>
Public Class FoxWPSAppTests

    <Fact>
    Public Sub ShowsItsNoticeAndQuits()
        Using Program As Process = Start("FoxWPSApp.exe")
            Assert.True(AnswerNotice(Program, "FoxWPS"))
            Assert.Equal(0, Program.ExitCode)
        End Using
    End Sub

End Class
