''' <summary>
''' Runs one automatic backup of a scheme folder whose path arrives as the first command-line
''' argument, then closes the program. Load stores that path in Scheme_Path and starts TimerMain,
''' and the first tick disables the timer, shows progress text and calls Backup_WorkScheme. That
''' call copies DB.MDB into a Backup subfolder and writes a log, then the process ends with End. The
''' user cannot close the form. Each handler sends errors to MFC_ErrorPrompt, where Abort ends the
''' program and Retry reruns the failing line.
''' </summary>
Public Class Form_Main

    ''' <summary>
    ''' Set once in Load from argument index 1 and read by the timer tick; it stays empty when no
    ''' argument is given.
    ''' </summary>
    Dim Scheme_Path As String = ""    '当前操作的方案文件的路径
    Dim Module_Name As String = "Form_Main"    '当前模块名

    '关闭窗体
    Private Sub Form_Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error GoTo Error_Handle
        '---主体程序开始---
        e.Cancel = True
        '---主体程序结束---
        Exit Sub
Error_Handle:
        Select Case MFC_ErrorPrompt("Form_Main_FormClosing", _
                                  Module_Name, _
                                  Err.Description)
            Case MsgBoxResult.Abort
                '退出
                Call MFC_End()
                Exit Sub
            Case MsgBoxResult.Retry
                '重试
                Resume
            Case MsgBoxResult.Ignore
                '忽略
                Resume Next
        End Select
    End Sub

    '方案文件被打开时运行
    '系统级自动运行程序
    '自动备份工具方案参数：
    '   Path    方案文件地址
    Private Sub Form_Main_Load(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo Error_Handle
        '---主体程序开始---
        Dim Command_Parameters() As String      '命令行参数数组
        Dim Loop_Index As Integer
        Command_Parameters = System.Environment.GetCommandLineArgs()
        ' Index 0 is the executable path, so only index 1 is kept and any further arguments are
        ' ignored.
        For Loop_Index = 0 To UBound(Command_Parameters, 1)
            If Loop_Index = 1 Then
                Scheme_Path = Command_Parameters(Loop_Index).Trim()
            End If
        Next
        ' Without a path there is nothing to back up, so the form is hidden, a notice is shown and
        ' the process is terminated.
        If Scheme_Path = "" Then
            Me.Hide()
            MsgBox("本程序由系统在内部调用，不单独运行。感谢您的支持。", MsgBoxStyle.SystemModal Or MsgBoxStyle.Information, Title_Normal)
            End
        End If
        ' The backup is deferred to the timer so the form can appear and paint before the work
        ' starts.
        TimerMain.Enabled = True
        '---主体程序结束---
        Exit Sub
Error_Handle:
        Select Case MFC_ErrorPrompt("Form_Main_Load", _
                                         Module_Name, _
                                         Err.Description)
            Case MsgBoxResult.Abort
                '退出
                Call MFC_End()
                Exit Sub
            Case MsgBoxResult.Retry
                '重试
                Resume
            Case MsgBoxResult.Ignore
                '忽略
                Resume Next
        End Select
    End Sub

    '备份工作方案文件中包含的所有方案
    '--参数--
    ' Path          工作方案文件存放的路径
    '--返回值--
    ' True          操作成功
    ' False         提示错误
    Private Function Backup_WorkScheme(ByVal Path As String) As Boolean
        On Error GoTo Error_Handle
        '---主体程序开始---
        Dim DB_File_Name As String = "DB.MDB"

        ' False stays the result on every early Exit Function below, so the caller skips the
        ' success sound and message.
        Backup_WorkScheme = False
        Path = MFC_FullPath(Path)
        If MFC_FolderExists(Path & "Backup") = False Then
            Call MFC_CreatePath(Path & "Backup", True)
            If MFC_FolderExists(Path & "Backup") = False Then
                Exit Function
            End If
        End If
        ' Any old backup is deleted first and checked again; if it is still there, the function
        ' gives up rather than copy over it.
        If MFC_FileExists(Path & "Backup\" & DB_File_Name) = True Then
            Call MFC_DeleteFile(Path & "Backup\" & DB_File_Name, False, False)
            If MFC_FileExists(Path & "Backup\" & DB_File_Name) = True Then
                Exit Function
            End If
        End If
        ' DB.MDB is copied from the scheme folder itself; if the copy fails, no log entries are
        ' written.
        If MFC_CopyFile(Path & DB_File_Name, Path & "Backup\" & DB_File_Name, True) = False Then
            Exit Function
        End If

        ' 方案信息
        Call MFC_PutINI("Information", "BackupDateTime", MFC_FormatDateTimeByDate(Now()), Path & "Backup\Log.txt", True)
        Call MFC_PutINI("Information", "ComputerName", MFC_ComputerName(), Path & "Backup\Log.txt", True)
        Call MFC_PutINI("Information", "UserName", MFC_WindowsLoginUserName(), Path & "Backup\Log.txt", True)

        Backup_WorkScheme = True
        '---主体程序结束---
        Exit Function
Error_Handle:
        Select Case MFC_ErrorPrompt("Backup_WorkScheme", _
                                    Module_Name, _
                                    Err.Description)
            Case MsgBoxResult.Abort
                '退出
                Call MFC_End()
                Exit Function
            Case MsgBoxResult.Retry
                '重试
                Resume
            ' Unlike the other handlers, Ignore here leaves the function, so it returns False
            ' instead of resuming.
            Case MsgBoxResult.Ignore
                '忽略
                Exit Function
        End Select
    End Function

    Private Sub TimerMain_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerMain.Tick
        On Error GoTo Error_Handle
        '---主体程序开始---
        Dim LoopIndex As Integer

        ' Disabling the timer first makes the backup run once even though the tick pumps messages
        ' below.
        TimerMain.Enabled = False

        LabelTip.Text = "正在进行自动备份..."
        LabelTip.Refresh()
        ' The loop runs 51 times at 10 ms, about half a second, repainting and calling DoEvents so
        ' the progress text stays visible.
        For LoopIndex = 0 To 50
            System.Threading.Thread.Sleep(10)
            LabelClock.Refresh()
            Me.Refresh()
            System.Windows.Forms.Application.DoEvents()
        Next

        If Backup_WorkScheme(Scheme_Path) = True Then
            Call MFC_MediaSoundPlayer(MFC_FullPath(MFC_GetAppPath()) & "Backup.wav")
            LabelTip.Text = "自动备份已经完成!"
            LabelTip.Refresh()
            ' The loop runs 101 times at 10 ms, about one second, to show the completion text
            ' before exit.
            For LoopIndex = 0 To 100
                System.Threading.Thread.Sleep(10)
                LabelClock.Refresh()
                Me.Refresh()
                System.Windows.Forms.Application.DoEvents()
            Next
        End If

        End
        '---主体程序结束---
        Exit Sub
' The End above ends the process after the backup whether or not it succeeded, so this label is
' reached only on an error.
Error_Handle:
        Select Case MFC_ErrorPrompt("TimerMain_Tick", _
                                    Module_Name, _
                                    Err.Description)
            Case MsgBoxResult.Abort
                '退出
                Call MFC_End()
                Exit Sub
            Case MsgBoxResult.Retry
                '重试
                Resume
            Case MsgBoxResult.Ignore
                '忽略
                Resume Next
        End Select
    End Sub
End Class
