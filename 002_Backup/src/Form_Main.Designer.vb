<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Main
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Main))
        Me.LabelTip = New System.Windows.Forms.Label()
        Me.LabelClock = New System.Windows.Forms.Label()
        Me.TimerMain = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'LabelTip
        '
        Me.LabelTip.AutoSize = True
        Me.LabelTip.Location = New System.Drawing.Point(64, 21)
        Me.LabelTip.Name = "LabelTip"
        Me.LabelTip.Size = New System.Drawing.Size(143, 12)
        Me.LabelTip.TabIndex = 0
        Me.LabelTip.Text = "正在准备进行自动备份..."
        '
        'LabelClock
        '
        Me.LabelClock.Image = CType(resources.GetObject("LabelClock.Image"), System.Drawing.Image)
        Me.LabelClock.Location = New System.Drawing.Point(12, 9)
        Me.LabelClock.Name = "LabelClock"
        Me.LabelClock.Size = New System.Drawing.Size(40, 38)
        Me.LabelClock.TabIndex = 204
        '
        'TimerMain
        '
        Me.TimerMain.Interval = 1000
        '
        'Form_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(364, 63)
        Me.ControlBox = False
        Me.Controls.Add(Me.LabelClock)
        Me.Controls.Add(Me.LabelTip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "自动备份工具"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelTip As System.Windows.Forms.Label
    Friend WithEvents LabelClock As System.Windows.Forms.Label
    Friend WithEvents TimerMain As System.Windows.Forms.Timer

End Class
