<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmChangePassword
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmChangePassword))
        Me.TxtPwd = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtPass1 = New System.Windows.Forms.TextBox()
        Me.TxtPass2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CmdCancel = New System.Windows.Forms.Button()
        Me.CmdOK = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CmdCopyPwd = New System.Windows.Forms.Button()
        Me.CmdGeneratePwd = New System.Windows.Forms.Button()
        Me.ChkHide = New System.Windows.Forms.CheckBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TxtPwd
        '
        Me.TxtPwd.BackColor = System.Drawing.Color.Snow
        Me.TxtPwd.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPwd.Location = New System.Drawing.Point(12, 32)
        Me.TxtPwd.MaxLength = 128
        Me.TxtPwd.Name = "TxtPwd"
        Me.TxtPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtPwd.Size = New System.Drawing.Size(564, 33)
        Me.TxtPwd.TabIndex = 16
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(175, 20)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Current password:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(12, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(147, 20)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "New password:"
        '
        'TxtPass1
        '
        Me.TxtPass1.BackColor = System.Drawing.Color.Snow
        Me.TxtPass1.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPass1.Location = New System.Drawing.Point(12, 94)
        Me.TxtPass1.MaxLength = 128
        Me.TxtPass1.Name = "TxtPass1"
        Me.TxtPass1.Size = New System.Drawing.Size(564, 33)
        Me.TxtPass1.TabIndex = 19
        '
        'TxtPass2
        '
        Me.TxtPass2.BackColor = System.Drawing.Color.Snow
        Me.TxtPass2.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPass2.Location = New System.Drawing.Point(12, 153)
        Me.TxtPass2.MaxLength = 128
        Me.TxtPass2.Name = "TxtPass2"
        Me.TxtPass2.Size = New System.Drawing.Size(564, 33)
        Me.TxtPass2.TabIndex = 20
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(12, 130)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 20)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Confirm:"
        '
        'CmdCancel
        '
        Me.CmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdCancel.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdCancel.Location = New System.Drawing.Point(476, 250)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.Size = New System.Drawing.Size(100, 30)
        Me.CmdCancel.TabIndex = 23
        Me.CmdCancel.Text = "Cancel"
        Me.CmdCancel.UseVisualStyleBackColor = True
        '
        'CmdOK
        '
        Me.CmdOK.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdOK.Location = New System.Drawing.Point(582, 250)
        Me.CmdOK.Name = "CmdOK"
        Me.CmdOK.Size = New System.Drawing.Size(100, 30)
        Me.CmdOK.TabIndex = 22
        Me.CmdOK.Text = "OK"
        Me.CmdOK.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Resources.lock
        Me.PictureBox1.Location = New System.Drawing.Point(12, 232)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 62
        Me.PictureBox1.TabStop = False
        '
        'CmdCopyPwd
        '
        Me.CmdCopyPwd.AutoSize = True
        Me.CmdCopyPwd.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CmdCopyPwd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdCopyPwd.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdCopyPwd.Image = CType(resources.GetObject("CmdCopyPwd.Image"), System.Drawing.Image)
        Me.CmdCopyPwd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdCopyPwd.Location = New System.Drawing.Point(538, 192)
        Me.CmdCopyPwd.Name = "CmdCopyPwd"
        Me.CmdCopyPwd.Size = New System.Drawing.Size(38, 38)
        Me.CmdCopyPwd.TabIndex = 63
        Me.CmdCopyPwd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdCopyPwd.UseVisualStyleBackColor = True
        '
        'CmdGeneratePwd
        '
        Me.CmdGeneratePwd.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdGeneratePwd.Location = New System.Drawing.Point(582, 97)
        Me.CmdGeneratePwd.Name = "CmdGeneratePwd"
        Me.CmdGeneratePwd.Size = New System.Drawing.Size(100, 30)
        Me.CmdGeneratePwd.TabIndex = 64
        Me.CmdGeneratePwd.Text = "Generate"
        Me.CmdGeneratePwd.UseVisualStyleBackColor = True
        '
        'ChkHide
        '
        Me.ChkHide.AutoSize = True
        Me.ChkHide.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkHide.Location = New System.Drawing.Point(582, 133)
        Me.ChkHide.Name = "ChkHide"
        Me.ChkHide.Size = New System.Drawing.Size(64, 25)
        Me.ChkHide.TabIndex = 65
        Me.ChkHide.Text = "Hide"
        Me.ChkHide.UseVisualStyleBackColor = True
        '
        'FrmChangePassword
        '
        Me.AcceptButton = Me.CmdOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = My.Resources.Resources.black_pattern1
        Me.CancelButton = Me.CmdCancel
        Me.ClientSize = New System.Drawing.Size(694, 292)
        Me.Controls.Add(Me.CmdGeneratePwd)
        Me.Controls.Add(Me.ChkHide)
        Me.Controls.Add(Me.CmdCopyPwd)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.CmdCancel)
        Me.Controls.Add(Me.CmdOK)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TxtPass2)
        Me.Controls.Add(Me.TxtPass1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtPwd)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmChangePassword"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Changing database password"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtPwd As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtPass1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtPass2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CmdCancel As System.Windows.Forms.Button
    Friend WithEvents CmdOK As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents CmdCopyPwd As System.Windows.Forms.Button
    Friend WithEvents CmdGeneratePwd As System.Windows.Forms.Button
    Friend WithEvents ChkHide As System.Windows.Forms.CheckBox
End Class
