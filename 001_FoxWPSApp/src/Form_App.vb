Public Class Form_App
    Private Sub Form_App_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shows a notice, then End terminates the process before the form appears.
        MsgBox("欢迎您使用本软件，感谢您的支持。本程序由系统调用，不单独运行。", MsgBoxStyle.Information, "FoxWPS")
        End
    End Sub
End Class
