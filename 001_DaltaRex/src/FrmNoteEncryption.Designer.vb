<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmNoteEncryption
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmNoteEncryption))
        Me.CmdCancel = New System.Windows.Forms.Button()
        Me.CmdCopyPwd = New System.Windows.Forms.Button()
        Me.CmdGeneratePwd = New System.Windows.Forms.Button()
        Me.ChkHide = New System.Windows.Forms.CheckBox()
        Me.TxtPassword = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CmdDecrypt = New System.Windows.Forms.Button()
        Me.CmdEncrypt = New System.Windows.Forms.Button()
        Me.TxtStatus = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CmdCancel
        '
        Me.CmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdCancel.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdCancel.Location = New System.Drawing.Point(582, 239)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.Size = New System.Drawing.Size(100, 45)
        Me.CmdCancel.TabIndex = 7
        Me.CmdCancel.Text = "Close"
        Me.CmdCancel.UseVisualStyleBackColor = True
        '
        'CmdCopyPwd
        '
        Me.CmdCopyPwd.AutoSize = True
        Me.CmdCopyPwd.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CmdCopyPwd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdCopyPwd.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdCopyPwd.Image = CType(resources.GetObject("CmdCopyPwd.Image"), System.Drawing.Image)
        Me.CmdCopyPwd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdCopyPwd.Location = New System.Drawing.Point(530, 168)
        Me.CmdCopyPwd.Name = "CmdCopyPwd"
        Me.CmdCopyPwd.Size = New System.Drawing.Size(38, 38)
        Me.CmdCopyPwd.TabIndex = 4
        Me.CmdCopyPwd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdCopyPwd.UseVisualStyleBackColor = True
        '
        'CmdGeneratePwd
        '
        Me.CmdGeneratePwd.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdGeneratePwd.Location = New System.Drawing.Point(582, 101)
        Me.CmdGeneratePwd.Name = "CmdGeneratePwd"
        Me.CmdGeneratePwd.Size = New System.Drawing.Size(100, 30)
        Me.CmdGeneratePwd.TabIndex = 2
        Me.CmdGeneratePwd.Text = "Generate"
        Me.CmdGeneratePwd.UseVisualStyleBackColor = True
        '
        'ChkHide
        '
        Me.ChkHide.AutoSize = True
        Me.ChkHide.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkHide.Location = New System.Drawing.Point(582, 137)
        Me.ChkHide.Name = "ChkHide"
        Me.ChkHide.Size = New System.Drawing.Size(64, 25)
        Me.ChkHide.TabIndex = 3
        Me.ChkHide.Text = "Hide"
        Me.ChkHide.UseVisualStyleBackColor = True
        '
        'TxtPassword
        '
        Me.TxtPassword.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPassword.Location = New System.Drawing.Point(16, 102)
        Me.TxtPassword.MaxLength = 1024
        Me.TxtPassword.Multiline = True
        Me.TxtPassword.Name = "TxtPassword"
        Me.TxtPassword.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtPassword.Size = New System.Drawing.Size(552, 60)
        Me.TxtPassword.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(12, 81)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(146, 21)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "Specify password:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(185, 21)
        Me.Label2.TabIndex = 51
        Me.Label2.Text = "Entry document status:"
        '
        'CmdDecrypt
        '
        Me.CmdDecrypt.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdDecrypt.Image = My.Resources.Resources.document_decrypt
        Me.CmdDecrypt.Location = New System.Drawing.Point(142, 168)
        Me.CmdDecrypt.Name = "CmdDecrypt"
        Me.CmdDecrypt.Size = New System.Drawing.Size(120, 62)
        Me.CmdDecrypt.TabIndex = 6
        Me.CmdDecrypt.Text = "Decrypt..."
        Me.CmdDecrypt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdDecrypt.UseVisualStyleBackColor = True
        '
        'CmdEncrypt
        '
        Me.CmdEncrypt.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdEncrypt.Image = My.Resources.Resources.dot_encrypt
        Me.CmdEncrypt.Location = New System.Drawing.Point(16, 168)
        Me.CmdEncrypt.Name = "CmdEncrypt"
        Me.CmdEncrypt.Size = New System.Drawing.Size(120, 62)
        Me.CmdEncrypt.TabIndex = 5
        Me.CmdEncrypt.Text = "Encrypt..."
        Me.CmdEncrypt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdEncrypt.UseVisualStyleBackColor = True
        '
        'TxtStatus
        '
        Me.TxtStatus.BackColor = System.Drawing.Color.IndianRed
        Me.TxtStatus.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtStatus.ForeColor = System.Drawing.Color.White
        Me.TxtStatus.Location = New System.Drawing.Point(16, 33)
        Me.TxtStatus.MaxLength = 0
        Me.TxtStatus.Name = "TxtStatus"
        Me.TxtStatus.ReadOnly = True
        Me.TxtStatus.Size = New System.Drawing.Size(552, 35)
        Me.TxtStatus.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Resources.lock
        Me.PictureBox1.Location = New System.Drawing.Point(12, 236)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 57
        Me.PictureBox1.TabStop = False
        '
        'FrmNoteEncryption
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = My.Resources.Resources.black_pattern1
        Me.ClientSize = New System.Drawing.Size(694, 292)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TxtStatus)
        Me.Controls.Add(Me.CmdDecrypt)
        Me.Controls.Add(Me.CmdEncrypt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CmdCopyPwd)
        Me.Controls.Add(Me.CmdGeneratePwd)
        Me.Controls.Add(Me.ChkHide)
        Me.Controls.Add(Me.TxtPassword)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CmdCancel)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmNoteEncryption"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Note/Diary entry encryption/decryption"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CmdCancel As System.Windows.Forms.Button
    Friend WithEvents CmdCopyPwd As System.Windows.Forms.Button
    Friend WithEvents CmdGeneratePwd As System.Windows.Forms.Button
    Friend WithEvents ChkHide As System.Windows.Forms.CheckBox
    Friend WithEvents TxtPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CmdDecrypt As System.Windows.Forms.Button
    Friend WithEvents CmdEncrypt As System.Windows.Forms.Button
    Friend WithEvents TxtStatus As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
