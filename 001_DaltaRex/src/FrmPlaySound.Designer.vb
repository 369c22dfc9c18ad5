<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPlaySound
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelTitle = New System.Windows.Forms.Label()
        Me.LabelStatus = New System.Windows.Forms.Label()
        Me.CmdPlay = New System.Windows.Forms.Button()
        Me.CmdStop = New System.Windows.Forms.Button()
        Me.CmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelTitle
        '
        Me.LabelTitle.Location = New System.Drawing.Point(12, 12)
        Me.LabelTitle.Name = "LabelTitle"
        Me.LabelTitle.Size = New System.Drawing.Size(360, 20)
        Me.LabelTitle.TabIndex = 3
        Me.LabelTitle.Text = "n/a"
        '
        'LabelStatus
        '
        Me.LabelStatus.Location = New System.Drawing.Point(12, 40)
        Me.LabelStatus.Name = "LabelStatus"
        Me.LabelStatus.Size = New System.Drawing.Size(360, 20)
        Me.LabelStatus.TabIndex = 4
        Me.LabelStatus.Text = "n/a"
        '
        'CmdPlay
        '
        Me.CmdPlay.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdPlay.Image = Global.DaltaRex.My.Resources.Resources.play
        Me.CmdPlay.Location = New System.Drawing.Point(12, 70)
        Me.CmdPlay.Name = "CmdPlay"
        Me.CmdPlay.Size = New System.Drawing.Size(41, 39)
        Me.CmdPlay.TabIndex = 0
        Me.CmdPlay.UseVisualStyleBackColor = True
        '
        'CmdStop
        '
        Me.CmdStop.Enabled = False
        Me.CmdStop.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdStop.Image = Global.DaltaRex.My.Resources.Resources.stop_playback
        Me.CmdStop.Location = New System.Drawing.Point(59, 70)
        Me.CmdStop.Name = "CmdStop"
        Me.CmdStop.Size = New System.Drawing.Size(41, 39)
        Me.CmdStop.TabIndex = 1
        Me.CmdStop.UseVisualStyleBackColor = True
        '
        'CmdClose
        '
        Me.CmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdClose.Location = New System.Drawing.Point(272, 79)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(100, 30)
        Me.CmdClose.TabIndex = 2
        Me.CmdClose.Text = "Close"
        Me.CmdClose.UseVisualStyleBackColor = True
        '
        'FrmPlaySound
        '
        Me.CancelButton = Me.CmdClose
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(384, 121)
        Me.Controls.Add(Me.LabelTitle)
        Me.Controls.Add(Me.LabelStatus)
        Me.Controls.Add(Me.CmdPlay)
        Me.Controls.Add(Me.CmdStop)
        Me.Controls.Add(Me.CmdClose)
        Me.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPlaySound"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Play voice recording"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelTitle As System.Windows.Forms.Label
    Friend WithEvents LabelStatus As System.Windows.Forms.Label
    Friend WithEvents CmdPlay As System.Windows.Forms.Button
    Friend WithEvents CmdStop As System.Windows.Forms.Button
    Friend WithEvents CmdClose As System.Windows.Forms.Button
End Class
