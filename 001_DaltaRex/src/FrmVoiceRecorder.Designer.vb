<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmVoiceRecorder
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmVoiceRecorder))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CmdRecord = New System.Windows.Forms.Button()
        Me.CmdOK = New System.Windows.Forms.Button()
        Me.CmdStop = New System.Windows.Forms.Button()
        Me.CmdSaveAs = New System.Windows.Forms.Button()
        Me.comboDevices = New System.Windows.Forms.ComboBox()
        Me.radioButtonWasapi = New System.Windows.Forms.RadioButton()
        Me.radioButtonWaveIn = New System.Windows.Forms.RadioButton()
        Me.LabelStatus = New System.Windows.Forms.Label()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.TxtDescription = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtTitle = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtTime = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CmdPlay = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.utilities_voice_recorder
        Me.PictureBox1.Location = New System.Drawing.Point(12, 312)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'CmdRecord
        '
        Me.CmdRecord.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdRecord.Image = CType(resources.GetObject("CmdRecord.Image"), System.Drawing.Image)
        Me.CmdRecord.Location = New System.Drawing.Point(335, 35)
        Me.CmdRecord.Name = "CmdRecord"
        Me.CmdRecord.Size = New System.Drawing.Size(147, 143)
        Me.CmdRecord.TabIndex = 5
        Me.CmdRecord.UseVisualStyleBackColor = True
        '
        'CmdOK
        '
        Me.CmdOK.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdOK.Location = New System.Drawing.Point(272, 330)
        Me.CmdOK.Name = "CmdOK"
        Me.CmdOK.Size = New System.Drawing.Size(100, 30)
        Me.CmdOK.TabIndex = 9
        Me.CmdOK.Text = "Close"
        Me.CmdOK.UseVisualStyleBackColor = True
        '
        'CmdStop
        '
        Me.CmdStop.Enabled = False
        Me.CmdStop.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdStop.Location = New System.Drawing.Point(335, 186)
        Me.CmdStop.Name = "CmdStop"
        Me.CmdStop.Size = New System.Drawing.Size(147, 30)
        Me.CmdStop.TabIndex = 6
        Me.CmdStop.Text = "Stop"
        Me.CmdStop.UseVisualStyleBackColor = True
        '
        'CmdSaveAs
        '
        Me.CmdSaveAs.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSaveAs.Location = New System.Drawing.Point(335, 222)
        Me.CmdSaveAs.Name = "CmdSaveAs"
        Me.CmdSaveAs.Size = New System.Drawing.Size(147, 30)
        Me.CmdSaveAs.TabIndex = 7
        Me.CmdSaveAs.Text = "Save as file..."
        Me.CmdSaveAs.UseVisualStyleBackColor = True
        '
        'comboDevices
        '
        Me.comboDevices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboDevices.FormattingEnabled = True
        Me.comboDevices.Location = New System.Drawing.Point(105, 34)
        Me.comboDevices.Name = "comboDevices"
        Me.comboDevices.Size = New System.Drawing.Size(224, 25)
        Me.comboDevices.TabIndex = 2
        '
        'radioButtonWasapi
        '
        Me.radioButtonWasapi.AutoSize = True
        Me.radioButtonWasapi.BackColor = System.Drawing.Color.Transparent
        Me.radioButtonWasapi.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radioButtonWasapi.ForeColor = System.Drawing.Color.White
        Me.radioButtonWasapi.Location = New System.Drawing.Point(12, 35)
        Me.radioButtonWasapi.Name = "radioButtonWasapi"
        Me.radioButtonWasapi.Size = New System.Drawing.Size(86, 24)
        Me.radioButtonWasapi.TabIndex = 1
        Me.radioButtonWasapi.TabStop = True
        Me.radioButtonWasapi.Text = "WASAPI"
        Me.radioButtonWasapi.UseVisualStyleBackColor = False
        '
        'radioButtonWaveIn
        '
        Me.radioButtonWaveIn.AutoSize = True
        Me.radioButtonWaveIn.BackColor = System.Drawing.Color.Transparent
        Me.radioButtonWaveIn.Checked = True
        Me.radioButtonWaveIn.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radioButtonWaveIn.ForeColor = System.Drawing.Color.White
        Me.radioButtonWaveIn.Location = New System.Drawing.Point(12, 12)
        Me.radioButtonWaveIn.Name = "radioButtonWaveIn"
        Me.radioButtonWaveIn.Size = New System.Drawing.Size(77, 24)
        Me.radioButtonWaveIn.TabIndex = 0
        Me.radioButtonWaveIn.TabStop = True
        Me.radioButtonWaveIn.Text = "waveIn"
        Me.radioButtonWaveIn.UseVisualStyleBackColor = False
        '
        'LabelStatus
        '
        Me.LabelStatus.AutoSize = True
        Me.LabelStatus.BackColor = System.Drawing.Color.Transparent
        Me.LabelStatus.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelStatus.ForeColor = System.Drawing.Color.White
        Me.LabelStatus.Location = New System.Drawing.Point(66, 335)
        Me.LabelStatus.Name = "LabelStatus"
        Me.LabelStatus.Size = New System.Drawing.Size(44, 25)
        Me.LabelStatus.TabIndex = 26
        Me.LabelStatus.Text = "idle"
        '
        'CmdSave
        '
        Me.CmdSave.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSave.Location = New System.Drawing.Point(382, 330)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(100, 30)
        Me.CmdSave.TabIndex = 8
        Me.CmdSave.Text = "Save"
        Me.CmdSave.UseVisualStyleBackColor = True
        '
        'TxtDescription
        '
        Me.TxtDescription.Location = New System.Drawing.Point(12, 127)
        Me.TxtDescription.MaxLength = 1024
        Me.TxtDescription.Multiline = True
        Me.TxtDescription.Name = "TxtDescription"
        Me.TxtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtDescription.Size = New System.Drawing.Size(317, 125)
        Me.TxtDescription.TabIndex = 4
        Me.TxtDescription.Text = "n/a"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(9, 107)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 17)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "Description:"
        '
        'TxtTitle
        '
        Me.TxtTitle.Location = New System.Drawing.Point(12, 79)
        Me.TxtTitle.MaxLength = 255
        Me.TxtTitle.Name = "TxtTitle"
        Me.TxtTitle.Size = New System.Drawing.Size(317, 25)
        Me.TxtTitle.TabIndex = 3
        Me.TxtTitle.Text = "n/a"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(9, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 17)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "Title:"
        '
        'TxtTime
        '
        Me.TxtTime.Location = New System.Drawing.Point(71, 261)
        Me.TxtTime.MaxLength = 255
        Me.TxtTime.Name = "TxtTime"
        Me.TxtTime.ReadOnly = True
        Me.TxtTime.Size = New System.Drawing.Size(258, 25)
        Me.TxtTime.TabIndex = 33
        Me.TxtTime.Text = "0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(9, 265)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 17)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Seconds:"
        '
        'CmdPlay
        '
        Me.CmdPlay.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdPlay.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdPlay.Image = My.Resources.play
        Me.CmdPlay.Location = New System.Drawing.Point(441, 261)
        Me.CmdPlay.Name = "CmdPlay"
        Me.CmdPlay.Size = New System.Drawing.Size(41, 39)
        Me.CmdPlay.TabIndex = 35
        Me.CmdPlay.UseVisualStyleBackColor = True
        '
        'FrmVoiceRecorder
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = My.Resources.black_pattern1
        Me.ClientSize = New System.Drawing.Size(494, 372)
        Me.Controls.Add(Me.CmdPlay)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtTime)
        Me.Controls.Add(Me.TxtDescription)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TxtTitle)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.LabelStatus)
        Me.Controls.Add(Me.comboDevices)
        Me.Controls.Add(Me.radioButtonWasapi)
        Me.Controls.Add(Me.radioButtonWaveIn)
        Me.Controls.Add(Me.CmdSaveAs)
        Me.Controls.Add(Me.CmdStop)
        Me.Controls.Add(Me.CmdOK)
        Me.Controls.Add(Me.CmdRecord)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmVoiceRecorder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TeldeliaDiary Voice Recorder"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents CmdRecord As System.Windows.Forms.Button
    Friend WithEvents CmdOK As System.Windows.Forms.Button
    Friend WithEvents CmdStop As System.Windows.Forms.Button
    Friend WithEvents CmdSaveAs As System.Windows.Forms.Button
    Private WithEvents comboDevices As System.Windows.Forms.ComboBox
    Private WithEvents radioButtonWasapi As System.Windows.Forms.RadioButton
    Private WithEvents radioButtonWaveIn As System.Windows.Forms.RadioButton
    Friend WithEvents LabelStatus As System.Windows.Forms.Label
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents TxtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtTime As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CmdPlay As System.Windows.Forms.Button
End Class
