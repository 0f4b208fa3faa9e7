''' <summary>
''' Runs Backup.exe on a scratch folder and checks what it leaves there. With a database present, it
''' copies DB.MDB into Backup and rewrites the Information section of Backup\Log.txt. With no
''' database, it shows a notice and writes neither file. xUnit builds a new instance for each test,
''' so each test gets its own random folder, which Dispose deletes along with its contents.
''' </summary>
Public Class BackupTests
    Implements IDisposable

    Private ReadOnly Scheme As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Scheme, True)
    End Sub

    <Fact>
    Public Sub CopiesTheDatabaseAndWritesTheLog()
        Dim Today As String = Format(Now, "yyyy-MM-dd")
        Directory.CreateDirectory(Path.Combine(Scheme, "Backup"))
        File.WriteAllBytes(Path.Combine(Scheme, "DB.MDB"), {1, 2, 3, 4})
        ' The stale two-byte copy must be overwritten by the four-byte database.
        File.WriteAllBytes(Path.Combine(Scheme, "Backup", "DB.MDB"), {9, 9})
        ' The old date must be replaced, and the Other section must survive untouched after the
        ' rewritten section.
        File.WriteAllLines(Path.Combine(Scheme, "Backup", "Log.txt"), {"[Information]", "BackupDateTime=2001-01-01", "[Other]", "Kept=1"})

        Using Program As Process = Start("Backup.exe", Scheme)
            Assert.True(Ended(Program, 60))
        End Using

        Assert.Equal(New Byte() {1, 2, 3, 4}, File.ReadAllBytes(Path.Combine(Scheme, "Backup", "DB.MDB")))
        Dim Log() As String = File.ReadAllLines(Path.Combine(Scheme, "Backup", "Log.txt"))
        ' Six lines: the header, three keys, then the two kept lines.
        Assert.Equal(6, Log.Length)
        Assert.Equal("[Information]", Log(0))
        ' The trailing space is there because a time follows the date.
        Assert.StartsWith("BackupDateTime=" & Today & " ", Log(1))
        Assert.Equal("ComputerName=" & Environment.MachineName, Log(2))
        Assert.Equal("UserName=" & Environment.UserName, Log(3))
        Assert.Equal({"[Other]", "Kept=1"}, Log.Skip(4))
    End Sub

    <Fact>
    Public Sub WithoutArgumentShowsItsNoticeAndQuits()
        Using Program As Process = Start("Backup.exe")
            Assert.True(AnswerNotice(Program, Title_Normal))
            Assert.Equal(0, Program.ExitCode)
        End Using
    End Sub

    <Fact>
    Public Sub WithoutDatabaseMakesNoBackup()
        ' The failed copy prompts before the program ends.
        Using Program As Process = Start("Backup.exe", Scheme)
            Assert.True(AnswerNotice(Program, Title_Normal))
        End Using

        Assert.False(File.Exists(Path.Combine(Scheme, "Backup", "DB.MDB")))
        Assert.False(File.Exists(Path.Combine(Scheme, "Backup", "Log.txt")))
    End Sub

End Class
