<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPasswordEntry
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPasswordEntry))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageGeneral = New System.Windows.Forms.TabPage()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CmbCategory = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtAnswer = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtQuestion = New System.Windows.Forms.TextBox()
        Me.CmdCopyUserName = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtAcID = New System.Windows.Forms.TextBox()
        Me.CmdCopyPwd = New System.Windows.Forms.Button()
        Me.CmdCopyUserID = New System.Windows.Forms.Button()
        Me.ChkHide = New System.Windows.Forms.CheckBox()
        Me.TxtLocation = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtComments = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtPassword = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TxtPwdEmail = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TxtUserName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtTitle = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TabPageDesc = New System.Windows.Forms.TabPage()
        Me.TxtDescription = New System.Windows.Forms.TextBox()
        Me.TabPageTags = New System.Windows.Forms.TabPage()
        Me.TxtTags = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.CmdCancel = New System.Windows.Forms.Button()
        Me.CmdProtect = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPageGeneral.SuspendLayout()
        Me.TabPageDesc.SuspendLayout()
        Me.TabPageTags.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageGeneral)
        Me.TabControl1.Controls.Add(Me.TabPageDesc)
        Me.TabControl1.Controls.Add(Me.TabPageTags)
        Me.TabControl1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(670, 444)
        Me.TabControl1.TabIndex = 14
        '
        'TabPageGeneral
        '
        Me.TabPageGeneral.BackColor = System.Drawing.Color.GhostWhite
        Me.TabPageGeneral.Controls.Add(Me.Label8)
        Me.TabPageGeneral.Controls.Add(Me.CmbCategory)
        Me.TabPageGeneral.Controls.Add(Me.Label7)
        Me.TabPageGeneral.Controls.Add(Me.TxtAnswer)
        Me.TabPageGeneral.Controls.Add(Me.Label4)
        Me.TabPageGeneral.Controls.Add(Me.TxtQuestion)
        Me.TabPageGeneral.Controls.Add(Me.CmdCopyUserName)
        Me.TabPageGeneral.Controls.Add(Me.Label3)
        Me.TabPageGeneral.Controls.Add(Me.TxtAcID)
        Me.TabPageGeneral.Controls.Add(Me.CmdCopyPwd)
        Me.TabPageGeneral.Controls.Add(Me.CmdCopyUserID)
        Me.TabPageGeneral.Controls.Add(Me.ChkHide)
        Me.TabPageGeneral.Controls.Add(Me.TxtLocation)
        Me.TabPageGeneral.Controls.Add(Me.Label2)
        Me.TabPageGeneral.Controls.Add(Me.TxtComments)
        Me.TabPageGeneral.Controls.Add(Me.Label1)
        Me.TabPageGeneral.Controls.Add(Me.TxtPassword)
        Me.TabPageGeneral.Controls.Add(Me.Label23)
        Me.TabPageGeneral.Controls.Add(Me.TxtPwdEmail)
        Me.TabPageGeneral.Controls.Add(Me.Label10)
        Me.TabPageGeneral.Controls.Add(Me.TxtUserName)
        Me.TabPageGeneral.Controls.Add(Me.Label6)
        Me.TabPageGeneral.Controls.Add(Me.TxtTitle)
        Me.TabPageGeneral.Controls.Add(Me.Label5)
        Me.TabPageGeneral.Location = New System.Drawing.Point(4, 24)
        Me.TabPageGeneral.Name = "TabPageGeneral"
        Me.TabPageGeneral.Size = New System.Drawing.Size(662, 416)
        Me.TabPageGeneral.TabIndex = 0
        Me.TabPageGeneral.Text = "General"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(7, 50)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 21)
        Me.Label8.TabIndex = 61
        Me.Label8.Text = "Category:"
        '
        'CmbCategory
        '
        Me.CmbCategory.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.CmbCategory.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.CmbCategory.FormattingEnabled = True
        Me.CmbCategory.Location = New System.Drawing.Point(154, 50)
        Me.CmbCategory.MaxLength = 255
        Me.CmbCategory.Name = "CmbCategory"
        Me.CmbCategory.Size = New System.Drawing.Size(505, 25)
        Me.CmbCategory.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(7, 174)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(105, 21)
        Me.Label7.TabIndex = 58
        Me.Label7.Text = "Pwd answer:"
        '
        'TxtAnswer
        '
        Me.TxtAnswer.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAnswer.Location = New System.Drawing.Point(154, 174)
        Me.TxtAnswer.MaxLength = 1024
        Me.TxtAnswer.Name = "TxtAnswer"
        Me.TxtAnswer.Size = New System.Drawing.Size(505, 25)
        Me.TxtAnswer.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(7, 143)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(118, 21)
        Me.Label4.TabIndex = 56
        Me.Label4.Text = "Pwd question:"
        '
        'TxtQuestion
        '
        Me.TxtQuestion.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtQuestion.Location = New System.Drawing.Point(154, 143)
        Me.TxtQuestion.MaxLength = 1024
        Me.TxtQuestion.Name = "TxtQuestion"
        Me.TxtQuestion.Size = New System.Drawing.Size(505, 25)
        Me.TxtQuestion.TabIndex = 4
        '
        'CmdCopyUserName
        '
        Me.CmdCopyUserName.AutoSize = True
        Me.CmdCopyUserName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CmdCopyUserName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdCopyUserName.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdCopyUserName.Image = CType(resources.GetObject("CmdCopyUserName.Image"), System.Drawing.Image)
        Me.CmdCopyUserName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdCopyUserName.Location = New System.Drawing.Point(525, 207)
        Me.CmdCopyUserName.Name = "CmdCopyUserName"
        Me.CmdCopyUserName.Size = New System.Drawing.Size(38, 38)
        Me.CmdCopyUserName.TabIndex = 7
        Me.CmdCopyUserName.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdCopyUserName.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(7, 256)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 21)
        Me.Label3.TabIndex = 53
        Me.Label3.Text = "Account ID:"
        '
        'TxtAcID
        '
        Me.TxtAcID.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAcID.Location = New System.Drawing.Point(154, 246)
        Me.TxtAcID.MaxLength = 512
        Me.TxtAcID.Name = "TxtAcID"
        Me.TxtAcID.Size = New System.Drawing.Size(365, 35)
        Me.TxtAcID.TabIndex = 8
        '
        'CmdCopyPwd
        '
        Me.CmdCopyPwd.AutoSize = True
        Me.CmdCopyPwd.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CmdCopyPwd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdCopyPwd.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdCopyPwd.Image = CType(resources.GetObject("CmdCopyPwd.Image"), System.Drawing.Image)
        Me.CmdCopyPwd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdCopyPwd.Location = New System.Drawing.Point(525, 289)
        Me.CmdCopyPwd.Name = "CmdCopyPwd"
        Me.CmdCopyPwd.Size = New System.Drawing.Size(38, 38)
        Me.CmdCopyPwd.TabIndex = 11
        Me.CmdCopyPwd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdCopyPwd.UseVisualStyleBackColor = True
        '
        'CmdCopyUserID
        '
        Me.CmdCopyUserID.AutoSize = True
        Me.CmdCopyUserID.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CmdCopyUserID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdCopyUserID.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdCopyUserID.Image = CType(resources.GetObject("CmdCopyUserID.Image"), System.Drawing.Image)
        Me.CmdCopyUserID.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdCopyUserID.Location = New System.Drawing.Point(525, 248)
        Me.CmdCopyUserID.Name = "CmdCopyUserID"
        Me.CmdCopyUserID.Size = New System.Drawing.Size(38, 38)
        Me.CmdCopyUserID.TabIndex = 9
        Me.CmdCopyUserID.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdCopyUserID.UseVisualStyleBackColor = True
        '
        'ChkHide
        '
        Me.ChkHide.AutoSize = True
        Me.ChkHide.Checked = True
        Me.ChkHide.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkHide.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkHide.Location = New System.Drawing.Point(566, 293)
        Me.ChkHide.Name = "ChkHide"
        Me.ChkHide.Size = New System.Drawing.Size(64, 25)
        Me.ChkHide.TabIndex = 12
        Me.ChkHide.Text = "Hide"
        Me.ChkHide.UseVisualStyleBackColor = True
        '
        'TxtLocation
        '
        Me.TxtLocation.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLocation.Location = New System.Drawing.Point(154, 81)
        Me.TxtLocation.MaxLength = 1024
        Me.TxtLocation.Name = "TxtLocation"
        Me.TxtLocation.Size = New System.Drawing.Size(505, 25)
        Me.TxtLocation.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(7, 328)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(141, 21)
        Me.Label2.TabIndex = 47
        Me.Label2.Text = "Comments/Note:"
        '
        'TxtComments
        '
        Me.TxtComments.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtComments.Location = New System.Drawing.Point(154, 328)
        Me.TxtComments.MaxLength = 1024
        Me.TxtComments.Multiline = True
        Me.TxtComments.Name = "TxtComments"
        Me.TxtComments.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtComments.Size = New System.Drawing.Size(505, 60)
        Me.TxtComments.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(7, 297)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 21)
        Me.Label1.TabIndex = 45
        Me.Label1.Text = "Password:"
        '
        'TxtPassword
        '
        Me.TxtPassword.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPassword.Location = New System.Drawing.Point(154, 287)
        Me.TxtPassword.MaxLength = 512
        Me.TxtPassword.Name = "TxtPassword"
        Me.TxtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtPassword.Size = New System.Drawing.Size(365, 35)
        Me.TxtPassword.TabIndex = 10
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(5, 112)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(133, 21)
        Me.Label23.TabIndex = 42
        Me.Label23.Text = "Password email:"
        '
        'TxtPwdEmail
        '
        Me.TxtPwdEmail.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPwdEmail.Location = New System.Drawing.Point(154, 112)
        Me.TxtPwdEmail.MaxLength = 1024
        Me.TxtPwdEmail.Name = "TxtPwdEmail"
        Me.TxtPwdEmail.Size = New System.Drawing.Size(505, 25)
        Me.TxtPwdEmail.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(7, 215)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(91, 21)
        Me.Label10.TabIndex = 34
        Me.Label10.Text = "Username:"
        '
        'TxtUserName
        '
        Me.TxtUserName.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtUserName.Location = New System.Drawing.Point(154, 205)
        Me.TxtUserName.MaxLength = 512
        Me.TxtUserName.Name = "TxtUserName"
        Me.TxtUserName.Size = New System.Drawing.Size(365, 35)
        Me.TxtUserName.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(5, 81)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(127, 21)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Location/HTTP:"
        '
        'TxtTitle
        '
        Me.TxtTitle.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTitle.Location = New System.Drawing.Point(154, 19)
        Me.TxtTitle.MaxLength = 1024
        Me.TxtTitle.Name = "TxtTitle"
        Me.TxtTitle.Size = New System.Drawing.Size(505, 25)
        Me.TxtTitle.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(5, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 21)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Title:"
        '
        'TabPageDesc
        '
        Me.TabPageDesc.Controls.Add(Me.TxtDescription)
        Me.TabPageDesc.Location = New System.Drawing.Point(4, 24)
        Me.TabPageDesc.Name = "TabPageDesc"
        Me.TabPageDesc.Padding = New System.Windows.Forms.Padding(10)
        Me.TabPageDesc.Size = New System.Drawing.Size(662, 416)
        Me.TabPageDesc.TabIndex = 6
        Me.TabPageDesc.Text = "Description"
        Me.TabPageDesc.UseVisualStyleBackColor = True
        '
        'TxtDescription
        '
        Me.TxtDescription.BackColor = System.Drawing.Color.Lavender
        Me.TxtDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtDescription.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDescription.Location = New System.Drawing.Point(10, 10)
        Me.TxtDescription.MaxLength = 1024
        Me.TxtDescription.Multiline = True
        Me.TxtDescription.Name = "TxtDescription"
        Me.TxtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtDescription.Size = New System.Drawing.Size(642, 396)
        Me.TxtDescription.TabIndex = 17
        Me.TxtDescription.Text = "n/a"
        '
        'TabPageTags
        '
        Me.TabPageTags.Controls.Add(Me.TxtTags)
        Me.TabPageTags.Location = New System.Drawing.Point(4, 24)
        Me.TabPageTags.Name = "TabPageTags"
        Me.TabPageTags.Padding = New System.Windows.Forms.Padding(10)
        Me.TabPageTags.Size = New System.Drawing.Size(662, 416)
        Me.TabPageTags.TabIndex = 8
        Me.TabPageTags.Text = "Tags (Separated by comma ,)"
        Me.TabPageTags.UseVisualStyleBackColor = True
        '
        'TxtTags
        '
        Me.TxtTags.BackColor = System.Drawing.Color.GhostWhite
        Me.TxtTags.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtTags.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTags.Location = New System.Drawing.Point(10, 10)
        Me.TxtTags.MaxLength = 255
        Me.TxtTags.Multiline = True
        Me.TxtTags.Name = "TxtTags"
        Me.TxtTags.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtTags.Size = New System.Drawing.Size(642, 396)
        Me.TxtTags.TabIndex = 18
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Resources.[lock]
        Me.PictureBox1.Location = New System.Drawing.Point(12, 462)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 28
        Me.PictureBox1.TabStop = False
        '
        'CmdSave
        '
        Me.CmdSave.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSave.Location = New System.Drawing.Point(582, 480)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(100, 30)
        Me.CmdSave.TabIndex = 15
        Me.CmdSave.Text = "Save"
        Me.CmdSave.UseVisualStyleBackColor = True
        '
        'CmdCancel
        '
        Me.CmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdCancel.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdCancel.Location = New System.Drawing.Point(472, 480)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.Size = New System.Drawing.Size(100, 30)
        Me.CmdCancel.TabIndex = 16
        Me.CmdCancel.Text = "Cancel"
        Me.CmdCancel.UseVisualStyleBackColor = True
        '
        'CmdProtect
        '
        Me.CmdProtect.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdProtect.Location = New System.Drawing.Point(366, 480)
        Me.CmdProtect.Name = "CmdProtect"
        Me.CmdProtect.Size = New System.Drawing.Size(100, 30)
        Me.CmdProtect.TabIndex = 37
        Me.CmdProtect.Text = "Protect..."
        Me.CmdProtect.UseVisualStyleBackColor = True
        '
        'FrmPasswordEntry
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = My.Resources.Resources.black_pattern1
        Me.ClientSize = New System.Drawing.Size(694, 522)
        Me.Controls.Add(Me.CmdProtect)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.CmdCancel)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPasswordEntry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Password entry"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageGeneral.ResumeLayout(False)
        Me.TabPageGeneral.PerformLayout()
        Me.TabPageDesc.ResumeLayout(False)
        Me.TabPageDesc.PerformLayout()
        Me.TabPageTags.ResumeLayout(False)
        Me.TabPageTags.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TxtPwdEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TxtUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TabPageDesc As System.Windows.Forms.TabPage
    Friend WithEvents TxtDescription As System.Windows.Forms.TextBox
    Friend WithEvents TabPageTags As System.Windows.Forms.TabPage
    Friend WithEvents TxtTags As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents CmdCancel As System.Windows.Forms.Button
    Friend WithEvents TxtPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtComments As System.Windows.Forms.TextBox
    Friend WithEvents TxtLocation As System.Windows.Forms.TextBox
    Friend WithEvents ChkHide As System.Windows.Forms.CheckBox
    Friend WithEvents CmdCopyUserID As System.Windows.Forms.Button
    Friend WithEvents CmdCopyPwd As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtAcID As System.Windows.Forms.TextBox
    Friend WithEvents CmdCopyUserName As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtQuestion As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TxtAnswer As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CmbCategory As System.Windows.Forms.ComboBox
    Friend WithEvents CmdProtect As System.Windows.Forms.Button
End Class
