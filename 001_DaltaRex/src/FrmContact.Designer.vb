<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmContact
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmContact))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtFN = New System.Windows.Forms.TextBox()
        Me.TxtLN = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CmbCategory = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtCompany = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageHome = New System.Windows.Forms.TabPage()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TxtHomeEmail = New System.Windows.Forms.TextBox()
        Me.TxtHomeCell2 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TxtHomeCell1 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxtHomePhone2 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TxtHomePhone1 = New System.Windows.Forms.TextBox()
        Me.TxtHomeCountry = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TxtHomeState = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtHomeCode = New System.Windows.Forms.TextBox()
        Me.TxtHomeCity = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtHomeAddress = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TabPageWork = New System.Windows.Forms.TabPage()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TxtWorkEmail = New System.Windows.Forms.TextBox()
        Me.TxtWorkCell2 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TxtWorkCell1 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TxtWorkPhone2 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TxtWorkPhone1 = New System.Windows.Forms.TextBox()
        Me.TxtWorkCountry = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TxtWorkState = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TxtWorkCode = New System.Windows.Forms.TextBox()
        Me.TxtWorkCity = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TxtWorkAddress = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TabPagePhone = New System.Windows.Forms.TabPage()
        Me.CmdUpdatePhoneNo = New System.Windows.Forms.Button()
        Me.LVPhone = New System.Windows.Forms.ListView()
        Me.CmdDeletePhoneNo = New System.Windows.Forms.Button()
        Me.CmdNewPhoneNo = New System.Windows.Forms.Button()
        Me.CmbPhoneType = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TxtPhoneNo = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TabPageWWW = New System.Windows.Forms.TabPage()
        Me.CmdUpdateWebsite = New System.Windows.Forms.Button()
        Me.LVWebsites = New System.Windows.Forms.ListView()
        Me.CmdDelWebsite = New System.Windows.Forms.Button()
        Me.CmdNewWebsite = New System.Windows.Forms.Button()
        Me.CmbWebsiteType = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TxtWebsite = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TabPagePersonal = New System.Windows.Forms.TabPage()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TxtPersonalNotes = New System.Windows.Forms.TextBox()
        Me.TxtChildren = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TxtPartner = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TabPagePhoto = New System.Windows.Forms.TabPage()
        Me.PanelPhotographSpread = New System.Windows.Forms.Panel()
        Me.PicBoxPhotograph = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TSPhotograph = New System.Windows.Forms.ToolStrip()
        Me.TSBBrowsePhoto = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBRemovePhoto = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBPreviewPhoto = New System.Windows.Forms.ToolStripButton()
        Me.TabPageDesc = New System.Windows.Forms.TabPage()
        Me.TxtDescription = New System.Windows.Forms.TextBox()
        Me.TabPageTags = New System.Windows.Forms.TabPage()
        Me.TxtTags = New System.Windows.Forms.TextBox()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.CmdCancel = New System.Windows.Forms.Button()
        Me.TxtMobile = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TxtDOB = New System.Windows.Forms.TextBox()
        Me.CmdDOB = New System.Windows.Forms.Button()
        Me.CmdProtect = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPageHome.SuspendLayout()
        Me.TabPageWork.SuspendLayout()
        Me.TabPagePhone.SuspendLayout()
        Me.TabPageWWW.SuspendLayout()
        Me.TabPagePersonal.SuspendLayout()
        Me.TabPagePhoto.SuspendLayout()
        Me.PanelPhotographSpread.SuspendLayout()
        CType(Me.PicBoxPhotograph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TSPhotograph.SuspendLayout()
        Me.TabPageDesc.SuspendLayout()
        Me.TabPageTags.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Contact
        Me.PictureBox1.Location = New System.Drawing.Point(16, 446)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 17
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(12, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 21)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "First Name:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(343, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 21)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Last Name:"
        '
        'TxtFN
        '
        Me.TxtFN.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.TxtFN.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFN.Location = New System.Drawing.Point(117, 11)
        Me.TxtFN.MaxLength = 255
        Me.TxtFN.Name = "TxtFN"
        Me.TxtFN.Size = New System.Drawing.Size(220, 25)
        Me.TxtFN.TabIndex = 20
        '
        'TxtLN
        '
        Me.TxtLN.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.TxtLN.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLN.Location = New System.Drawing.Point(462, 10)
        Me.TxtLN.MaxLength = 255
        Me.TxtLN.Name = "TxtLN"
        Me.TxtLN.Size = New System.Drawing.Size(220, 25)
        Me.TxtLN.TabIndex = 21
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(12, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 21)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Category:"
        '
        'CmbCategory
        '
        Me.CmbCategory.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.CmbCategory.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.CmbCategory.FormattingEnabled = True
        Me.CmbCategory.Location = New System.Drawing.Point(117, 42)
        Me.CmbCategory.MaxLength = 255
        Me.CmbCategory.Name = "CmbCategory"
        Me.CmbCategory.Size = New System.Drawing.Size(220, 25)
        Me.CmbCategory.TabIndex = 23
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(343, 43)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 21)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "Company:"
        '
        'TxtCompany
        '
        Me.TxtCompany.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.TxtCompany.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCompany.Location = New System.Drawing.Point(462, 41)
        Me.TxtCompany.MaxLength = 1024
        Me.TxtCompany.Name = "TxtCompany"
        Me.TxtCompany.Size = New System.Drawing.Size(220, 25)
        Me.TxtCompany.TabIndex = 25
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageHome)
        Me.TabControl1.Controls.Add(Me.TabPageWork)
        Me.TabControl1.Controls.Add(Me.TabPagePhone)
        Me.TabControl1.Controls.Add(Me.TabPageWWW)
        Me.TabControl1.Controls.Add(Me.TabPagePersonal)
        Me.TabControl1.Controls.Add(Me.TabPagePhoto)
        Me.TabControl1.Controls.Add(Me.TabPageDesc)
        Me.TabControl1.Controls.Add(Me.TabPageTags)
        Me.TabControl1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(12, 103)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(670, 334)
        Me.TabControl1.TabIndex = 26
        '
        'TabPageHome
        '
        Me.TabPageHome.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPageHome.Controls.Add(Me.Label23)
        Me.TabPageHome.Controls.Add(Me.TxtHomeEmail)
        Me.TabPageHome.Controls.Add(Me.TxtHomeCell2)
        Me.TabPageHome.Controls.Add(Me.Label13)
        Me.TabPageHome.Controls.Add(Me.TxtHomeCell1)
        Me.TabPageHome.Controls.Add(Me.Label12)
        Me.TabPageHome.Controls.Add(Me.TxtHomePhone2)
        Me.TabPageHome.Controls.Add(Me.Label11)
        Me.TabPageHome.Controls.Add(Me.Label10)
        Me.TabPageHome.Controls.Add(Me.TxtHomePhone1)
        Me.TabPageHome.Controls.Add(Me.TxtHomeCountry)
        Me.TabPageHome.Controls.Add(Me.Label9)
        Me.TabPageHome.Controls.Add(Me.TxtHomeState)
        Me.TabPageHome.Controls.Add(Me.Label8)
        Me.TabPageHome.Controls.Add(Me.Label7)
        Me.TabPageHome.Controls.Add(Me.TxtHomeCode)
        Me.TabPageHome.Controls.Add(Me.TxtHomeCity)
        Me.TabPageHome.Controls.Add(Me.Label6)
        Me.TabPageHome.Controls.Add(Me.TxtHomeAddress)
        Me.TabPageHome.Controls.Add(Me.Label5)
        Me.TabPageHome.Location = New System.Drawing.Point(4, 24)
        Me.TabPageHome.Name = "TabPageHome"
        Me.TabPageHome.Size = New System.Drawing.Size(662, 306)
        Me.TabPageHome.TabIndex = 0
        Me.TabPageHome.Text = "Home address"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(7, 253)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(57, 21)
        Me.Label23.TabIndex = 42
        Me.Label23.Text = "Email:"
        '
        'TxtHomeEmail
        '
        Me.TxtHomeEmail.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeEmail.Location = New System.Drawing.Point(85, 253)
        Me.TxtHomeEmail.MaxLength = 1024
        Me.TxtHomeEmail.Name = "TxtHomeEmail"
        Me.TxtHomeEmail.Size = New System.Drawing.Size(220, 25)
        Me.TxtHomeEmail.TabIndex = 41
        '
        'TxtHomeCell2
        '
        Me.TxtHomeCell2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeCell2.Location = New System.Drawing.Point(439, 212)
        Me.TxtHomeCell2.MaxLength = 255
        Me.TxtHomeCell2.Name = "TxtHomeCell2"
        Me.TxtHomeCell2.Size = New System.Drawing.Size(220, 25)
        Me.TxtHomeCell2.TabIndex = 40
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(311, 212)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(57, 21)
        Me.Label13.TabIndex = 39
        Me.Label13.Text = "Cell#2"
        '
        'TxtHomeCell1
        '
        Me.TxtHomeCell1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeCell1.Location = New System.Drawing.Point(85, 212)
        Me.TxtHomeCell1.MaxLength = 255
        Me.TxtHomeCell1.Name = "TxtHomeCell1"
        Me.TxtHomeCell1.Size = New System.Drawing.Size(220, 25)
        Me.TxtHomeCell1.TabIndex = 38
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(7, 212)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(57, 21)
        Me.Label12.TabIndex = 37
        Me.Label12.Text = "Cell#1"
        '
        'TxtHomePhone2
        '
        Me.TxtHomePhone2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomePhone2.Location = New System.Drawing.Point(439, 173)
        Me.TxtHomePhone2.MaxLength = 255
        Me.TxtHomePhone2.Name = "TxtHomePhone2"
        Me.TxtHomePhone2.Size = New System.Drawing.Size(220, 25)
        Me.TxtHomePhone2.TabIndex = 36
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(311, 173)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(77, 21)
        Me.Label11.TabIndex = 35
        Me.Label11.Text = "Phone#2"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(7, 173)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(77, 21)
        Me.Label10.TabIndex = 34
        Me.Label10.Text = "Phone#1"
        '
        'TxtHomePhone1
        '
        Me.TxtHomePhone1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomePhone1.Location = New System.Drawing.Point(85, 173)
        Me.TxtHomePhone1.MaxLength = 255
        Me.TxtHomePhone1.Name = "TxtHomePhone1"
        Me.TxtHomePhone1.Size = New System.Drawing.Size(220, 25)
        Me.TxtHomePhone1.TabIndex = 33
        '
        'TxtHomeCountry
        '
        Me.TxtHomeCountry.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeCountry.Location = New System.Drawing.Point(439, 133)
        Me.TxtHomeCountry.MaxLength = 255
        Me.TxtHomeCountry.Name = "TxtHomeCountry"
        Me.TxtHomeCountry.Size = New System.Drawing.Size(220, 25)
        Me.TxtHomeCountry.TabIndex = 32
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(311, 133)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(75, 21)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "Country:"
        '
        'TxtHomeState
        '
        Me.TxtHomeState.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeState.Location = New System.Drawing.Point(85, 133)
        Me.TxtHomeState.MaxLength = 255
        Me.TxtHomeState.Name = "TxtHomeState"
        Me.TxtHomeState.Size = New System.Drawing.Size(220, 25)
        Me.TxtHomeState.TabIndex = 30
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(5, 133)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 21)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "State:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(311, 94)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(104, 21)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "Postal Code:"
        '
        'TxtHomeCode
        '
        Me.TxtHomeCode.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeCode.Location = New System.Drawing.Point(439, 94)
        Me.TxtHomeCode.MaxLength = 255
        Me.TxtHomeCode.Name = "TxtHomeCode"
        Me.TxtHomeCode.Size = New System.Drawing.Size(220, 25)
        Me.TxtHomeCode.TabIndex = 27
        '
        'TxtHomeCity
        '
        Me.TxtHomeCity.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeCity.Location = New System.Drawing.Point(85, 94)
        Me.TxtHomeCity.MaxLength = 255
        Me.TxtHomeCity.Name = "TxtHomeCity"
        Me.TxtHomeCity.Size = New System.Drawing.Size(220, 25)
        Me.TxtHomeCity.TabIndex = 26
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(5, 94)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 21)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "City:"
        '
        'TxtHomeAddress
        '
        Me.TxtHomeAddress.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeAddress.Location = New System.Drawing.Point(85, 19)
        Me.TxtHomeAddress.MaxLength = 1024
        Me.TxtHomeAddress.Multiline = True
        Me.TxtHomeAddress.Name = "TxtHomeAddress"
        Me.TxtHomeAddress.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtHomeAddress.Size = New System.Drawing.Size(574, 60)
        Me.TxtHomeAddress.TabIndex = 24
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(5, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 21)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Address:"
        '
        'TabPageWork
        '
        Me.TabPageWork.BackColor = System.Drawing.Color.Gainsboro
        Me.TabPageWork.Controls.Add(Me.Label24)
        Me.TabPageWork.Controls.Add(Me.TxtWorkEmail)
        Me.TabPageWork.Controls.Add(Me.TxtWorkCell2)
        Me.TabPageWork.Controls.Add(Me.Label14)
        Me.TabPageWork.Controls.Add(Me.TxtWorkCell1)
        Me.TabPageWork.Controls.Add(Me.Label15)
        Me.TabPageWork.Controls.Add(Me.TxtWorkPhone2)
        Me.TabPageWork.Controls.Add(Me.Label16)
        Me.TabPageWork.Controls.Add(Me.Label17)
        Me.TabPageWork.Controls.Add(Me.TxtWorkPhone1)
        Me.TabPageWork.Controls.Add(Me.TxtWorkCountry)
        Me.TabPageWork.Controls.Add(Me.Label18)
        Me.TabPageWork.Controls.Add(Me.TxtWorkState)
        Me.TabPageWork.Controls.Add(Me.Label19)
        Me.TabPageWork.Controls.Add(Me.Label20)
        Me.TabPageWork.Controls.Add(Me.TxtWorkCode)
        Me.TabPageWork.Controls.Add(Me.TxtWorkCity)
        Me.TabPageWork.Controls.Add(Me.Label21)
        Me.TabPageWork.Controls.Add(Me.TxtWorkAddress)
        Me.TabPageWork.Controls.Add(Me.Label22)
        Me.TabPageWork.Location = New System.Drawing.Point(4, 24)
        Me.TabPageWork.Name = "TabPageWork"
        Me.TabPageWork.Size = New System.Drawing.Size(662, 306)
        Me.TabPageWork.TabIndex = 1
        Me.TabPageWork.Text = "Work address"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(7, 253)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(57, 21)
        Me.Label24.TabIndex = 60
        Me.Label24.Text = "Email:"
        '
        'TxtWorkEmail
        '
        Me.TxtWorkEmail.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkEmail.Location = New System.Drawing.Point(85, 253)
        Me.TxtWorkEmail.MaxLength = 1024
        Me.TxtWorkEmail.Name = "TxtWorkEmail"
        Me.TxtWorkEmail.Size = New System.Drawing.Size(220, 25)
        Me.TxtWorkEmail.TabIndex = 59
        '
        'TxtWorkCell2
        '
        Me.TxtWorkCell2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkCell2.Location = New System.Drawing.Point(439, 212)
        Me.TxtWorkCell2.MaxLength = 255
        Me.TxtWorkCell2.Name = "TxtWorkCell2"
        Me.TxtWorkCell2.Size = New System.Drawing.Size(220, 25)
        Me.TxtWorkCell2.TabIndex = 58
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(311, 212)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(57, 21)
        Me.Label14.TabIndex = 57
        Me.Label14.Text = "Cell#2"
        '
        'TxtWorkCell1
        '
        Me.TxtWorkCell1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkCell1.Location = New System.Drawing.Point(85, 212)
        Me.TxtWorkCell1.MaxLength = 255
        Me.TxtWorkCell1.Name = "TxtWorkCell1"
        Me.TxtWorkCell1.Size = New System.Drawing.Size(220, 25)
        Me.TxtWorkCell1.TabIndex = 56
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(7, 212)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(57, 21)
        Me.Label15.TabIndex = 55
        Me.Label15.Text = "Cell#1"
        '
        'TxtWorkPhone2
        '
        Me.TxtWorkPhone2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkPhone2.Location = New System.Drawing.Point(439, 173)
        Me.TxtWorkPhone2.MaxLength = 255
        Me.TxtWorkPhone2.Name = "TxtWorkPhone2"
        Me.TxtWorkPhone2.Size = New System.Drawing.Size(220, 25)
        Me.TxtWorkPhone2.TabIndex = 54
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(311, 173)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(77, 21)
        Me.Label16.TabIndex = 53
        Me.Label16.Text = "Phone#2"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(7, 173)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(77, 21)
        Me.Label17.TabIndex = 52
        Me.Label17.Text = "Phone#1"
        '
        'TxtWorkPhone1
        '
        Me.TxtWorkPhone1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkPhone1.Location = New System.Drawing.Point(85, 173)
        Me.TxtWorkPhone1.MaxLength = 255
        Me.TxtWorkPhone1.Name = "TxtWorkPhone1"
        Me.TxtWorkPhone1.Size = New System.Drawing.Size(220, 25)
        Me.TxtWorkPhone1.TabIndex = 51
        '
        'TxtWorkCountry
        '
        Me.TxtWorkCountry.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkCountry.Location = New System.Drawing.Point(439, 133)
        Me.TxtWorkCountry.MaxLength = 255
        Me.TxtWorkCountry.Name = "TxtWorkCountry"
        Me.TxtWorkCountry.Size = New System.Drawing.Size(220, 25)
        Me.TxtWorkCountry.TabIndex = 50
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(311, 133)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(75, 21)
        Me.Label18.TabIndex = 49
        Me.Label18.Text = "Country:"
        '
        'TxtWorkState
        '
        Me.TxtWorkState.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkState.Location = New System.Drawing.Point(85, 133)
        Me.TxtWorkState.MaxLength = 255
        Me.TxtWorkState.Name = "TxtWorkState"
        Me.TxtWorkState.Size = New System.Drawing.Size(220, 25)
        Me.TxtWorkState.TabIndex = 48
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(5, 133)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(53, 21)
        Me.Label19.TabIndex = 47
        Me.Label19.Text = "State:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(311, 94)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(104, 21)
        Me.Label20.TabIndex = 46
        Me.Label20.Text = "Postal Code:"
        '
        'TxtWorkCode
        '
        Me.TxtWorkCode.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkCode.Location = New System.Drawing.Point(439, 94)
        Me.TxtWorkCode.MaxLength = 255
        Me.TxtWorkCode.Name = "TxtWorkCode"
        Me.TxtWorkCode.Size = New System.Drawing.Size(220, 25)
        Me.TxtWorkCode.TabIndex = 45
        '
        'TxtWorkCity
        '
        Me.TxtWorkCity.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkCity.Location = New System.Drawing.Point(85, 94)
        Me.TxtWorkCity.MaxLength = 255
        Me.TxtWorkCity.Name = "TxtWorkCity"
        Me.TxtWorkCity.Size = New System.Drawing.Size(220, 25)
        Me.TxtWorkCity.TabIndex = 44
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(5, 94)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(44, 21)
        Me.Label21.TabIndex = 43
        Me.Label21.Text = "City:"
        '
        'TxtWorkAddress
        '
        Me.TxtWorkAddress.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkAddress.Location = New System.Drawing.Point(85, 19)
        Me.TxtWorkAddress.MaxLength = 1024
        Me.TxtWorkAddress.Multiline = True
        Me.TxtWorkAddress.Name = "TxtWorkAddress"
        Me.TxtWorkAddress.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtWorkAddress.Size = New System.Drawing.Size(574, 60)
        Me.TxtWorkAddress.TabIndex = 42
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(5, 19)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(74, 21)
        Me.Label22.TabIndex = 41
        Me.Label22.Text = "Address:"
        '
        'TabPagePhone
        '
        Me.TabPagePhone.BackColor = System.Drawing.Color.Tan
        Me.TabPagePhone.Controls.Add(Me.CmdUpdatePhoneNo)
        Me.TabPagePhone.Controls.Add(Me.LVPhone)
        Me.TabPagePhone.Controls.Add(Me.CmdDeletePhoneNo)
        Me.TabPagePhone.Controls.Add(Me.CmdNewPhoneNo)
        Me.TabPagePhone.Controls.Add(Me.CmbPhoneType)
        Me.TabPagePhone.Controls.Add(Me.Label34)
        Me.TabPagePhone.Controls.Add(Me.TxtPhoneNo)
        Me.TabPagePhone.Controls.Add(Me.Label33)
        Me.TabPagePhone.Location = New System.Drawing.Point(4, 24)
        Me.TabPagePhone.Name = "TabPagePhone"
        Me.TabPagePhone.Size = New System.Drawing.Size(662, 306)
        Me.TabPagePhone.TabIndex = 7
        Me.TabPagePhone.Text = "Phone numbers"
        '
        'CmdUpdatePhoneNo
        '
        Me.CmdUpdatePhoneNo.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdUpdatePhoneNo.Location = New System.Drawing.Point(441, 60)
        Me.CmdUpdatePhoneNo.Name = "CmdUpdatePhoneNo"
        Me.CmdUpdatePhoneNo.Size = New System.Drawing.Size(100, 30)
        Me.CmdUpdatePhoneNo.TabIndex = 53
        Me.CmdUpdatePhoneNo.Text = "Update"
        Me.CmdUpdatePhoneNo.UseVisualStyleBackColor = True
        '
        'LVPhone
        '
        Me.LVPhone.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LVPhone.FullRowSelect = True
        Me.LVPhone.GridLines = True
        Me.LVPhone.Location = New System.Drawing.Point(9, 60)
        Me.LVPhone.MultiSelect = False
        Me.LVPhone.Name = "LVPhone"
        Me.LVPhone.Size = New System.Drawing.Size(316, 224)
        Me.LVPhone.TabIndex = 52
        Me.LVPhone.UseCompatibleStateImageBehavior = False
        Me.LVPhone.View = System.Windows.Forms.View.List
        '
        'CmdDeletePhoneNo
        '
        Me.CmdDeletePhoneNo.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdDeletePhoneNo.Location = New System.Drawing.Point(335, 96)
        Me.CmdDeletePhoneNo.Name = "CmdDeletePhoneNo"
        Me.CmdDeletePhoneNo.Size = New System.Drawing.Size(100, 30)
        Me.CmdDeletePhoneNo.TabIndex = 51
        Me.CmdDeletePhoneNo.Text = "Delete"
        Me.CmdDeletePhoneNo.UseVisualStyleBackColor = True
        '
        'CmdNewPhoneNo
        '
        Me.CmdNewPhoneNo.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdNewPhoneNo.Location = New System.Drawing.Point(335, 60)
        Me.CmdNewPhoneNo.Name = "CmdNewPhoneNo"
        Me.CmdNewPhoneNo.Size = New System.Drawing.Size(100, 30)
        Me.CmdNewPhoneNo.TabIndex = 50
        Me.CmdNewPhoneNo.Text = "New"
        Me.CmdNewPhoneNo.UseVisualStyleBackColor = True
        '
        'CmbPhoneType
        '
        Me.CmbPhoneType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPhoneType.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.CmbPhoneType.FormattingEnabled = True
        Me.CmbPhoneType.Location = New System.Drawing.Point(427, 19)
        Me.CmbPhoneType.MaxLength = 255
        Me.CmbPhoneType.Name = "CmbPhoneType"
        Me.CmbPhoneType.Size = New System.Drawing.Size(220, 25)
        Me.CmbPhoneType.TabIndex = 48
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(331, 19)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(83, 21)
        Me.Label34.TabIndex = 47
        Me.Label34.Text = "Category:"
        '
        'TxtPhoneNo
        '
        Me.TxtPhoneNo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPhoneNo.Location = New System.Drawing.Point(85, 19)
        Me.TxtPhoneNo.MaxLength = 1024
        Me.TxtPhoneNo.Name = "TxtPhoneNo"
        Me.TxtPhoneNo.Size = New System.Drawing.Size(240, 25)
        Me.TxtPhoneNo.TabIndex = 46
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(5, 19)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(63, 21)
        Me.Label33.TabIndex = 45
        Me.Label33.Text = "Phone:"
        '
        'TabPageWWW
        '
        Me.TabPageWWW.BackColor = System.Drawing.Color.LightGray
        Me.TabPageWWW.Controls.Add(Me.CmdUpdateWebsite)
        Me.TabPageWWW.Controls.Add(Me.LVWebsites)
        Me.TabPageWWW.Controls.Add(Me.CmdDelWebsite)
        Me.TabPageWWW.Controls.Add(Me.CmdNewWebsite)
        Me.TabPageWWW.Controls.Add(Me.CmbWebsiteType)
        Me.TabPageWWW.Controls.Add(Me.Label25)
        Me.TabPageWWW.Controls.Add(Me.TxtWebsite)
        Me.TabPageWWW.Controls.Add(Me.Label26)
        Me.TabPageWWW.Location = New System.Drawing.Point(4, 24)
        Me.TabPageWWW.Name = "TabPageWWW"
        Me.TabPageWWW.Size = New System.Drawing.Size(662, 306)
        Me.TabPageWWW.TabIndex = 3
        Me.TabPageWWW.Text = "WWW"
        '
        'CmdUpdateWebsite
        '
        Me.CmdUpdateWebsite.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdUpdateWebsite.Location = New System.Drawing.Point(446, 62)
        Me.CmdUpdateWebsite.Name = "CmdUpdateWebsite"
        Me.CmdUpdateWebsite.Size = New System.Drawing.Size(100, 30)
        Me.CmdUpdateWebsite.TabIndex = 61
        Me.CmdUpdateWebsite.Text = "Update"
        Me.CmdUpdateWebsite.UseVisualStyleBackColor = True
        '
        'LVWebsites
        '
        Me.LVWebsites.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LVWebsites.FullRowSelect = True
        Me.LVWebsites.GridLines = True
        Me.LVWebsites.Location = New System.Drawing.Point(14, 102)
        Me.LVWebsites.MultiSelect = False
        Me.LVWebsites.Name = "LVWebsites"
        Me.LVWebsites.Size = New System.Drawing.Size(638, 184)
        Me.LVWebsites.TabIndex = 60
        Me.LVWebsites.UseCompatibleStateImageBehavior = False
        Me.LVWebsites.View = System.Windows.Forms.View.List
        '
        'CmdDelWebsite
        '
        Me.CmdDelWebsite.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdDelWebsite.Location = New System.Drawing.Point(552, 62)
        Me.CmdDelWebsite.Name = "CmdDelWebsite"
        Me.CmdDelWebsite.Size = New System.Drawing.Size(100, 30)
        Me.CmdDelWebsite.TabIndex = 59
        Me.CmdDelWebsite.Text = "Delete"
        Me.CmdDelWebsite.UseVisualStyleBackColor = True
        '
        'CmdNewWebsite
        '
        Me.CmdNewWebsite.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdNewWebsite.Location = New System.Drawing.Point(340, 62)
        Me.CmdNewWebsite.Name = "CmdNewWebsite"
        Me.CmdNewWebsite.Size = New System.Drawing.Size(100, 30)
        Me.CmdNewWebsite.TabIndex = 58
        Me.CmdNewWebsite.Text = "New"
        Me.CmdNewWebsite.UseVisualStyleBackColor = True
        '
        'CmbWebsiteType
        '
        Me.CmbWebsiteType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbWebsiteType.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.CmbWebsiteType.FormattingEnabled = True
        Me.CmbWebsiteType.Location = New System.Drawing.Point(432, 21)
        Me.CmbWebsiteType.MaxLength = 255
        Me.CmbWebsiteType.Name = "CmbWebsiteType"
        Me.CmbWebsiteType.Size = New System.Drawing.Size(220, 25)
        Me.CmbWebsiteType.TabIndex = 57
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(336, 21)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(83, 21)
        Me.Label25.TabIndex = 56
        Me.Label25.Text = "Category:"
        '
        'TxtWebsite
        '
        Me.TxtWebsite.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWebsite.Location = New System.Drawing.Point(90, 21)
        Me.TxtWebsite.MaxLength = 1024
        Me.TxtWebsite.Name = "TxtWebsite"
        Me.TxtWebsite.Size = New System.Drawing.Size(240, 25)
        Me.TxtWebsite.TabIndex = 55
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(10, 21)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(76, 21)
        Me.Label26.TabIndex = 54
        Me.Label26.Text = "Website:"
        '
        'TabPagePersonal
        '
        Me.TabPagePersonal.BackColor = System.Drawing.Color.AliceBlue
        Me.TabPagePersonal.Controls.Add(Me.Label30)
        Me.TabPagePersonal.Controls.Add(Me.TxtPersonalNotes)
        Me.TabPagePersonal.Controls.Add(Me.TxtChildren)
        Me.TabPagePersonal.Controls.Add(Me.Label29)
        Me.TabPagePersonal.Controls.Add(Me.TxtPartner)
        Me.TabPagePersonal.Controls.Add(Me.Label28)
        Me.TabPagePersonal.Location = New System.Drawing.Point(4, 24)
        Me.TabPagePersonal.Name = "TabPagePersonal"
        Me.TabPagePersonal.Size = New System.Drawing.Size(662, 306)
        Me.TabPagePersonal.TabIndex = 4
        Me.TabPagePersonal.Text = "Personal"
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(5, 84)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(105, 57)
        Me.Label30.TabIndex = 52
        Me.Label30.Text = "Additional Notes:"
        '
        'TxtPersonalNotes
        '
        Me.TxtPersonalNotes.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPersonalNotes.Location = New System.Drawing.Point(116, 84)
        Me.TxtPersonalNotes.MaxLength = 1024
        Me.TxtPersonalNotes.Multiline = True
        Me.TxtPersonalNotes.Name = "TxtPersonalNotes"
        Me.TxtPersonalNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtPersonalNotes.Size = New System.Drawing.Size(530, 148)
        Me.TxtPersonalNotes.TabIndex = 51
        '
        'TxtChildren
        '
        Me.TxtChildren.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtChildren.Location = New System.Drawing.Point(116, 53)
        Me.TxtChildren.MaxLength = 1024
        Me.TxtChildren.Name = "TxtChildren"
        Me.TxtChildren.Size = New System.Drawing.Size(530, 25)
        Me.TxtChildren.TabIndex = 50
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(5, 53)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(79, 21)
        Me.Label29.TabIndex = 49
        Me.Label29.Text = "Children:"
        '
        'TxtPartner
        '
        Me.TxtPartner.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPartner.Location = New System.Drawing.Point(116, 19)
        Me.TxtPartner.MaxLength = 255
        Me.TxtPartner.Name = "TxtPartner"
        Me.TxtPartner.Size = New System.Drawing.Size(530, 25)
        Me.TxtPartner.TabIndex = 48
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(5, 19)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(70, 21)
        Me.Label28.TabIndex = 47
        Me.Label28.Text = "Partner:"
        '
        'TabPagePhoto
        '
        Me.TabPagePhoto.Controls.Add(Me.PanelPhotographSpread)
        Me.TabPagePhoto.Controls.Add(Me.Panel1)
        Me.TabPagePhoto.Location = New System.Drawing.Point(4, 24)
        Me.TabPagePhoto.Name = "TabPagePhoto"
        Me.TabPagePhoto.Size = New System.Drawing.Size(662, 306)
        Me.TabPagePhoto.TabIndex = 5
        Me.TabPagePhoto.Text = "Photograph"
        Me.TabPagePhoto.UseVisualStyleBackColor = True
        '
        'PanelPhotographSpread
        '
        Me.PanelPhotographSpread.AutoScroll = True
        Me.PanelPhotographSpread.AutoScrollMinSize = New System.Drawing.Size(6000, 6000)
        Me.PanelPhotographSpread.AutoSize = True
        Me.PanelPhotographSpread.BackColor = System.Drawing.Color.DimGray
        Me.PanelPhotographSpread.Controls.Add(Me.PicBoxPhotograph)
        Me.PanelPhotographSpread.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelPhotographSpread.Location = New System.Drawing.Point(0, 29)
        Me.PanelPhotographSpread.Name = "PanelPhotographSpread"
        Me.PanelPhotographSpread.Size = New System.Drawing.Size(662, 277)
        Me.PanelPhotographSpread.TabIndex = 1
        '
        'PicBoxPhotograph
        '
        Me.PicBoxPhotograph.BackColor = System.Drawing.Color.Gainsboro
        Me.PicBoxPhotograph.Location = New System.Drawing.Point(0, 0)
        Me.PicBoxPhotograph.Name = "PicBoxPhotograph"
        Me.PicBoxPhotograph.Size = New System.Drawing.Size(5500, 5500)
        Me.PicBoxPhotograph.TabIndex = 0
        Me.PicBoxPhotograph.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.TSPhotograph)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(662, 29)
        Me.Panel1.TabIndex = 0
        '
        'TSPhotograph
        '
        Me.TSPhotograph.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.TSPhotograph.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBBrowsePhoto, Me.ToolStripSeparator1, Me.TSBRemovePhoto, Me.ToolStripSeparator2, Me.TSBPreviewPhoto})
        Me.TSPhotograph.Location = New System.Drawing.Point(0, 0)
        Me.TSPhotograph.Name = "TSPhotograph"
        Me.TSPhotograph.Size = New System.Drawing.Size(662, 29)
        Me.TSPhotograph.TabIndex = 0
        '
        'TSBBrowsePhoto
        '
        Me.TSBBrowsePhoto.Image = CType(resources.GetObject("TSBBrowsePhoto.Image"), System.Drawing.Image)
        Me.TSBBrowsePhoto.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBBrowsePhoto.Name = "TSBBrowsePhoto"
        Me.TSBBrowsePhoto.Size = New System.Drawing.Size(137, 26)
        Me.TSBBrowsePhoto.Text = "Browse photograph"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 29)
        '
        'TSBRemovePhoto
        '
        Me.TSBRemovePhoto.Image = CType(resources.GetObject("TSBRemovePhoto.Image"), System.Drawing.Image)
        Me.TSBRemovePhoto.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBRemovePhoto.Name = "TSBRemovePhoto"
        Me.TSBRemovePhoto.Size = New System.Drawing.Size(76, 26)
        Me.TSBRemovePhoto.Text = "Remove"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 29)
        '
        'TSBPreviewPhoto
        '
        Me.TSBPreviewPhoto.Image = CType(resources.GetObject("TSBPreviewPhoto.Image"), System.Drawing.Image)
        Me.TSBPreviewPhoto.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBPreviewPhoto.Name = "TSBPreviewPhoto"
        Me.TSBPreviewPhoto.Size = New System.Drawing.Size(74, 26)
        Me.TSBPreviewPhoto.Text = "Preview"
        '
        'TabPageDesc
        '
        Me.TabPageDesc.Controls.Add(Me.TxtDescription)
        Me.TabPageDesc.Location = New System.Drawing.Point(4, 24)
        Me.TabPageDesc.Name = "TabPageDesc"
        Me.TabPageDesc.Padding = New System.Windows.Forms.Padding(10)
        Me.TabPageDesc.Size = New System.Drawing.Size(662, 306)
        Me.TabPageDesc.TabIndex = 6
        Me.TabPageDesc.Text = "Description"
        Me.TabPageDesc.UseVisualStyleBackColor = True
        '
        'TxtDescription
        '
        Me.TxtDescription.BackColor = System.Drawing.Color.Thistle
        Me.TxtDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtDescription.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDescription.Location = New System.Drawing.Point(10, 10)
        Me.TxtDescription.MaxLength = 1024
        Me.TxtDescription.Multiline = True
        Me.TxtDescription.Name = "TxtDescription"
        Me.TxtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtDescription.Size = New System.Drawing.Size(642, 286)
        Me.TxtDescription.TabIndex = 26
        '
        'TabPageTags
        '
        Me.TabPageTags.Controls.Add(Me.TxtTags)
        Me.TabPageTags.Location = New System.Drawing.Point(4, 24)
        Me.TabPageTags.Name = "TabPageTags"
        Me.TabPageTags.Padding = New System.Windows.Forms.Padding(10)
        Me.TabPageTags.Size = New System.Drawing.Size(662, 306)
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
        Me.TxtTags.Size = New System.Drawing.Size(642, 286)
        Me.TxtTags.TabIndex = 27
        '
        'CmdSave
        '
        Me.CmdSave.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSave.Location = New System.Drawing.Point(582, 480)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(100, 30)
        Me.CmdSave.TabIndex = 27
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
        Me.CmdCancel.TabIndex = 28
        Me.CmdCancel.Text = "Cancel"
        Me.CmdCancel.UseVisualStyleBackColor = True
        '
        'TxtMobile
        '
        Me.TxtMobile.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.TxtMobile.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMobile.Location = New System.Drawing.Point(462, 72)
        Me.TxtMobile.MaxLength = 255
        Me.TxtMobile.Name = "TxtMobile"
        Me.TxtMobile.Size = New System.Drawing.Size(220, 25)
        Me.TxtMobile.TabIndex = 29
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.White
        Me.Label31.Location = New System.Drawing.Point(343, 72)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(92, 21)
        Me.Label31.TabIndex = 30
        Me.Label31.Text = "Mobile no."
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.White
        Me.Label32.Location = New System.Drawing.Point(12, 76)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(79, 21)
        Me.Label32.TabIndex = 32
        Me.Label32.Text = "Birthday:"
        '
        'TxtDOB
        '
        Me.TxtDOB.BackColor = System.Drawing.Color.Ivory
        Me.TxtDOB.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDOB.Location = New System.Drawing.Point(117, 73)
        Me.TxtDOB.MaxLength = 35534
        Me.TxtDOB.Name = "TxtDOB"
        Me.TxtDOB.ReadOnly = True
        Me.TxtDOB.Size = New System.Drawing.Size(187, 25)
        Me.TxtDOB.TabIndex = 33
        '
        'CmdDOB
        '
        Me.CmdDOB.AutoSize = True
        Me.CmdDOB.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CmdDOB.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdDOB.Location = New System.Drawing.Point(310, 72)
        Me.CmdDOB.Name = "CmdDOB"
        Me.CmdDOB.Size = New System.Drawing.Size(27, 27)
        Me.CmdDOB.TabIndex = 34
        Me.CmdDOB.Text = "..."
        Me.CmdDOB.UseVisualStyleBackColor = True
        '
        'CmdProtect
        '
        Me.CmdProtect.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdProtect.Location = New System.Drawing.Point(366, 480)
        Me.CmdProtect.Name = "CmdProtect"
        Me.CmdProtect.Size = New System.Drawing.Size(100, 30)
        Me.CmdProtect.TabIndex = 35
        Me.CmdProtect.Text = "Protect..."
        Me.CmdProtect.UseVisualStyleBackColor = True
        '
        'FrmContact
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = My.Resources.black_pattern1
        Me.CancelButton = Me.CmdCancel
        Me.ClientSize = New System.Drawing.Size(694, 522)
        Me.Controls.Add(Me.CmdProtect)
        Me.Controls.Add(Me.CmdDOB)
        Me.Controls.Add(Me.TxtDOB)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.TxtMobile)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.CmdCancel)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TxtCompany)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.CmbCategory)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TxtLN)
        Me.Controls.Add(Me.TxtFN)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmContact"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Contact"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageHome.ResumeLayout(False)
        Me.TabPageHome.PerformLayout()
        Me.TabPageWork.ResumeLayout(False)
        Me.TabPageWork.PerformLayout()
        Me.TabPagePhone.ResumeLayout(False)
        Me.TabPagePhone.PerformLayout()
        Me.TabPageWWW.ResumeLayout(False)
        Me.TabPageWWW.PerformLayout()
        Me.TabPagePersonal.ResumeLayout(False)
        Me.TabPagePersonal.PerformLayout()
        Me.TabPagePhoto.ResumeLayout(False)
        Me.TabPagePhoto.PerformLayout()
        Me.PanelPhotographSpread.ResumeLayout(False)
        CType(Me.PicBoxPhotograph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TSPhotograph.ResumeLayout(False)
        Me.TSPhotograph.PerformLayout()
        Me.TabPageDesc.ResumeLayout(False)
        Me.TabPageDesc.PerformLayout()
        Me.TabPageTags.ResumeLayout(False)
        Me.TabPageTags.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtFN As System.Windows.Forms.TextBox
    Friend WithEvents TxtLN As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CmbCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtCompany As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageHome As System.Windows.Forms.TabPage
    Friend WithEvents TabPageWork As System.Windows.Forms.TabPage
    Friend WithEvents TabPageWWW As System.Windows.Forms.TabPage
    Friend WithEvents TabPagePersonal As System.Windows.Forms.TabPage
    Friend WithEvents TabPagePhoto As System.Windows.Forms.TabPage
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents CmdCancel As System.Windows.Forms.Button
    Friend WithEvents TabPageDesc As System.Windows.Forms.TabPage
    Friend WithEvents TxtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TSPhotograph As System.Windows.Forms.ToolStrip
    Friend WithEvents PanelPhotographSpread As System.Windows.Forms.Panel
    Friend WithEvents PicBoxPhotograph As System.Windows.Forms.PictureBox
    Friend WithEvents TSBBrowsePhoto As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSBRemovePhoto As System.Windows.Forms.ToolStripButton
    Friend WithEvents TxtHomeAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtHomeCity As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TxtHomeCode As System.Windows.Forms.TextBox
    Friend WithEvents TxtHomeCountry As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TxtHomeState As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TxtHomePhone2 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TxtHomePhone1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtHomeCell2 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TxtHomeCell1 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TxtWorkCell2 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TxtWorkCell1 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TxtWorkPhone2 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TxtWorkPhone1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtWorkCountry As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TxtWorkState As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TxtWorkCode As System.Windows.Forms.TextBox
    Friend WithEvents TxtWorkCity As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TxtWorkAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TxtHomeEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TxtWorkEmail As System.Windows.Forms.TextBox
    Friend WithEvents TxtPartner As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents TxtChildren As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TxtPersonalNotes As System.Windows.Forms.TextBox
    Friend WithEvents TxtMobile As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSBPreviewPhoto As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabPagePhone As System.Windows.Forms.TabPage
    Friend WithEvents TxtPhoneNo As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents CmbPhoneType As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents CmdDeletePhoneNo As System.Windows.Forms.Button
    Friend WithEvents CmdNewPhoneNo As System.Windows.Forms.Button
    Friend WithEvents LVPhone As System.Windows.Forms.ListView
    Friend WithEvents CmdUpdatePhoneNo As System.Windows.Forms.Button
    Friend WithEvents CmdUpdateWebsite As System.Windows.Forms.Button
    Friend WithEvents LVWebsites As System.Windows.Forms.ListView
    Friend WithEvents CmdDelWebsite As System.Windows.Forms.Button
    Friend WithEvents CmdNewWebsite As System.Windows.Forms.Button
    Friend WithEvents CmbWebsiteType As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TxtWebsite As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TabPageTags As System.Windows.Forms.TabPage
    Friend WithEvents TxtTags As System.Windows.Forms.TextBox
    Friend WithEvents TxtDOB As System.Windows.Forms.TextBox
    Friend WithEvents CmdDOB As System.Windows.Forms.Button
    Friend WithEvents CmdProtect As System.Windows.Forms.Button
End Class
