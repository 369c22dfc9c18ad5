<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAESEncrypt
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAESEncrypt))
        Me.CmdEncryptFile = New System.Windows.Forms.Button()
        Me.CmdCancel = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtPassword = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CmdEncrypt = New System.Windows.Forms.Button()
        Me.CmdDecrypt = New System.Windows.Forms.Button()
        Me.CmdDecryptFile = New System.Windows.Forms.Button()
        Me.CmdCopy = New System.Windows.Forms.Button()
        Me.ChkHide = New System.Windows.Forms.CheckBox()
        Me.CmdSaveAndExit = New System.Windows.Forms.Button()
        Me.CmdGeneratePwd = New System.Windows.Forms.Button()
        Me.CmdCopyPwd = New System.Windows.Forms.Button()
        Me.RTBSource = New System.Windows.Forms.RichTextBox()
        Me.CxtMenuSource = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RTBTransformed = New System.Windows.Forms.RichTextBox()
        Me.CxtMenuTransformed = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CxtMenuSource.SuspendLayout()
        Me.CxtMenuTransformed.SuspendLayout()
        Me.SuspendLayout()
        '
        'CmdEncryptFile
        '
        Me.CmdEncryptFile.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdEncryptFile.Location = New System.Drawing.Point(476, 406)
        Me.CmdEncryptFile.Name = "CmdEncryptFile"
        Me.CmdEncryptFile.Size = New System.Drawing.Size(100, 30)
        Me.CmdEncryptFile.TabIndex = 10
        Me.CmdEncryptFile.Text = "Encrypt file..."
        Me.CmdEncryptFile.UseVisualStyleBackColor = True
        '
        'CmdCancel
        '
        Me.CmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdCancel.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdCancel.Location = New System.Drawing.Point(370, 406)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.Size = New System.Drawing.Size(100, 30)
        Me.CmdCancel.TabIndex = 11
        Me.CmdCancel.Text = "Close"
        Me.CmdCancel.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Resources.lock
        Me.PictureBox1.Location = New System.Drawing.Point(12, 388)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 29
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(146, 21)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "Specify password:"
        '
        'TxtPassword
        '
        Me.TxtPassword.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPassword.Location = New System.Drawing.Point(16, 33)
        Me.TxtPassword.MaxLength = 1024
        Me.TxtPassword.Multiline = True
        Me.TxtPassword.Name = "TxtPassword"
        Me.TxtPassword.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtPassword.Size = New System.Drawing.Size(552, 60)
        Me.TxtPassword.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(12, 128)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 21)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "source text"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(12, 255)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(138, 21)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "transformed text"
        '
        'CmdEncrypt
        '
        Me.CmdEncrypt.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdEncrypt.Location = New System.Drawing.Point(582, 148)
        Me.CmdEncrypt.Name = "CmdEncrypt"
        Me.CmdEncrypt.Size = New System.Drawing.Size(100, 30)
        Me.CmdEncrypt.TabIndex = 5
        Me.CmdEncrypt.Text = "Encrypt..."
        Me.CmdEncrypt.UseVisualStyleBackColor = True
        '
        'CmdDecrypt
        '
        Me.CmdDecrypt.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdDecrypt.Location = New System.Drawing.Point(582, 184)
        Me.CmdDecrypt.Name = "CmdDecrypt"
        Me.CmdDecrypt.Size = New System.Drawing.Size(100, 30)
        Me.CmdDecrypt.TabIndex = 6
        Me.CmdDecrypt.Text = "Decrypt..."
        Me.CmdDecrypt.UseVisualStyleBackColor = True
        '
        'CmdDecryptFile
        '
        Me.CmdDecryptFile.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdDecryptFile.Location = New System.Drawing.Point(582, 406)
        Me.CmdDecryptFile.Name = "CmdDecryptFile"
        Me.CmdDecryptFile.Size = New System.Drawing.Size(100, 30)
        Me.CmdDecryptFile.TabIndex = 9
        Me.CmdDecryptFile.Text = "Decrypt file..."
        Me.CmdDecryptFile.UseVisualStyleBackColor = True
        '
        'CmdCopy
        '
        Me.CmdCopy.AutoSize = True
        Me.CmdCopy.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CmdCopy.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdCopy.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdCopy.Image = CType(resources.GetObject("CmdCopy.Image"), System.Drawing.Image)
        Me.CmdCopy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdCopy.Location = New System.Drawing.Point(574, 341)
        Me.CmdCopy.Name = "CmdCopy"
        Me.CmdCopy.Size = New System.Drawing.Size(38, 38)
        Me.CmdCopy.TabIndex = 8
        Me.CmdCopy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdCopy.UseVisualStyleBackColor = True
        '
        'ChkHide
        '
        Me.ChkHide.AutoSize = True
        Me.ChkHide.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkHide.Location = New System.Drawing.Point(582, 68)
        Me.ChkHide.Name = "ChkHide"
        Me.ChkHide.Size = New System.Drawing.Size(64, 25)
        Me.ChkHide.TabIndex = 2
        Me.ChkHide.Text = "Hide"
        Me.ChkHide.UseVisualStyleBackColor = True
        '
        'CmdSaveAndExit
        '
        Me.CmdSaveAndExit.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSaveAndExit.Location = New System.Drawing.Point(264, 406)
        Me.CmdSaveAndExit.Name = "CmdSaveAndExit"
        Me.CmdSaveAndExit.Size = New System.Drawing.Size(100, 30)
        Me.CmdSaveAndExit.TabIndex = 12
        Me.CmdSaveAndExit.Text = "Save and exit"
        Me.CmdSaveAndExit.UseVisualStyleBackColor = True
        Me.CmdSaveAndExit.Visible = False
        '
        'CmdGeneratePwd
        '
        Me.CmdGeneratePwd.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdGeneratePwd.Location = New System.Drawing.Point(582, 32)
        Me.CmdGeneratePwd.Name = "CmdGeneratePwd"
        Me.CmdGeneratePwd.Size = New System.Drawing.Size(100, 30)
        Me.CmdGeneratePwd.TabIndex = 1
        Me.CmdGeneratePwd.Text = "Generate"
        Me.CmdGeneratePwd.UseVisualStyleBackColor = True
        '
        'CmdCopyPwd
        '
        Me.CmdCopyPwd.AutoSize = True
        Me.CmdCopyPwd.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CmdCopyPwd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdCopyPwd.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdCopyPwd.Image = CType(resources.GetObject("CmdCopyPwd.Image"), System.Drawing.Image)
        Me.CmdCopyPwd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdCopyPwd.Location = New System.Drawing.Point(530, 99)
        Me.CmdCopyPwd.Name = "CmdCopyPwd"
        Me.CmdCopyPwd.Size = New System.Drawing.Size(38, 38)
        Me.CmdCopyPwd.TabIndex = 3
        Me.CmdCopyPwd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdCopyPwd.UseVisualStyleBackColor = True
        '
        'RTBSource
        '
        Me.RTBSource.ContextMenuStrip = Me.CxtMenuSource
        Me.RTBSource.Location = New System.Drawing.Point(16, 152)
        Me.RTBSource.Name = "RTBSource"
        Me.RTBSource.Size = New System.Drawing.Size(552, 96)
        Me.RTBSource.TabIndex = 4
        Me.RTBSource.Text = ""
        '
        'CxtMenuSource
        '
        Me.CxtMenuSource.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClearToolStripMenuItem, Me.ToolStripSeparator2, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.ToolStripSeparator1, Me.SelectAllToolStripMenuItem})
        Me.CxtMenuSource.Name = "CxtMenuSource"
        Me.CxtMenuSource.Size = New System.Drawing.Size(121, 104)
        '
        'ClearToolStripMenuItem
        '
        Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
        Me.ClearToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.ClearToolStripMenuItem.Text = "Clear"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(117, 6)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(117, 6)
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select all"
        '
        'RTBTransformed
        '
        Me.RTBTransformed.ContextMenuStrip = Me.CxtMenuTransformed
        Me.RTBTransformed.Location = New System.Drawing.Point(16, 279)
        Me.RTBTransformed.Name = "RTBTransformed"
        Me.RTBTransformed.ReadOnly = True
        Me.RTBTransformed.Size = New System.Drawing.Size(552, 96)
        Me.RTBTransformed.TabIndex = 7
        Me.RTBTransformed.Text = ""
        '
        'CxtMenuTransformed
        '
        Me.CxtMenuTransformed.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyAllToolStripMenuItem})
        Me.CxtMenuTransformed.Name = "CxtMenuTransformed"
        Me.CxtMenuTransformed.Size = New System.Drawing.Size(118, 26)
        '
        'CopyAllToolStripMenuItem
        '
        Me.CopyAllToolStripMenuItem.Name = "CopyAllToolStripMenuItem"
        Me.CopyAllToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.CopyAllToolStripMenuItem.Text = "Copy all"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(66, 378)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(197, 65)
        Me.Label4.TabIndex = 48
        Me.Label4.Text = "Warning: Re-saving an encrypted entry in Word Editor, shall corrupt the encrypted" & _
            " document inevitably. Corrupt (encrypted) diary entry cannot be decrypted at all" & _
            "."
        '
        'FrmAESEncrypt
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = My.Resources.Resources.black_pattern1
        Me.CancelButton = Me.CmdCancel
        Me.ClientSize = New System.Drawing.Size(694, 452)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.RTBTransformed)
        Me.Controls.Add(Me.RTBSource)
        Me.Controls.Add(Me.CmdCopyPwd)
        Me.Controls.Add(Me.CmdGeneratePwd)
        Me.Controls.Add(Me.CmdSaveAndExit)
        Me.Controls.Add(Me.CmdCopy)
        Me.Controls.Add(Me.ChkHide)
        Me.Controls.Add(Me.CmdDecryptFile)
        Me.Controls.Add(Me.CmdDecrypt)
        Me.Controls.Add(Me.CmdEncrypt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtPassword)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CmdEncryptFile)
        Me.Controls.Add(Me.CmdCancel)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAESEncrypt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Text encryption and decryption using a password"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CxtMenuSource.ResumeLayout(False)
        Me.CxtMenuTransformed.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CmdEncryptFile As System.Windows.Forms.Button
    Friend WithEvents CmdCancel As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CmdEncrypt As System.Windows.Forms.Button
    Friend WithEvents CmdDecrypt As System.Windows.Forms.Button
    Friend WithEvents CmdDecryptFile As System.Windows.Forms.Button
    Friend WithEvents CmdCopy As System.Windows.Forms.Button
    Friend WithEvents ChkHide As System.Windows.Forms.CheckBox
    Friend WithEvents CmdSaveAndExit As System.Windows.Forms.Button
    Friend WithEvents CmdGeneratePwd As System.Windows.Forms.Button
    Friend WithEvents CmdCopyPwd As System.Windows.Forms.Button
    Friend WithEvents RTBSource As System.Windows.Forms.RichTextBox
    Friend WithEvents RTBTransformed As System.Windows.Forms.RichTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CxtMenuSource As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ClearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CxtMenuTransformed As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
