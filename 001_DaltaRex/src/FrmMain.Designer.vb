<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TV = New System.Windows.Forms.TreeView()
        Me.PanelEntry = New System.Windows.Forms.Panel()
        Me.LabelTitle = New System.Windows.Forms.Label()
        Me.TxtTitle = New System.Windows.Forms.TextBox()
        Me.LabelDate = New System.Windows.Forms.Label()
        Me.DTPDate = New System.Windows.Forms.DateTimePicker()
        Me.LabelTags = New System.Windows.Forms.Label()
        Me.TxtTags = New System.Windows.Forms.TextBox()
        Me.RTB = New System.Windows.Forms.RichTextBox()
        Me.MnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuNewDB = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuOpenDB = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCloseDB = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuChangePassword = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCompact = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuNewNote = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuCollections = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuNewContact = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuNewPasswordEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuOpenEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuAttachments = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuVoiceNotes = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuVideos = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuEncryptNote = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuEncryptText = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuBlog = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuTrash = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuRestore = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuShowTrash = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCalculator = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuAESEncrypt = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.PanelEntry.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuFile, Me.MnuEntry, Me.MnuTools})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(884, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'MnuFile
        '
        Me.MnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuNewDB, Me.MnuOpenDB, Me.MnuCloseDB, Me.ToolStripSeparator1, Me.MnuChangePassword, Me.MnuCompact, Me.MnuExport, Me.ToolStripSeparator2, Me.MnuExit})
        Me.MnuFile.Name = "MnuFile"
        Me.MnuFile.Text = "&File"
        '
        'MnuNewDB
        '
        Me.MnuNewDB.Name = "MnuNewDB"
        Me.MnuNewDB.Text = "&New..."
        '
        'MnuOpenDB
        '
        Me.MnuOpenDB.Name = "MnuOpenDB"
        Me.MnuOpenDB.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.MnuOpenDB.Text = "&Open..."
        '
        'MnuCloseDB
        '
        Me.MnuCloseDB.Name = "MnuCloseDB"
        Me.MnuCloseDB.Text = "&Close"
        '
        'MnuChangePassword
        '
        Me.MnuChangePassword.Name = "MnuChangePassword"
        Me.MnuChangePassword.Text = "Change &password..."
        '
        'MnuCompact
        '
        Me.MnuCompact.Name = "MnuCompact"
        Me.MnuCompact.Text = "Co&mpact"
        '
        'MnuExport
        '
        Me.MnuExport.Name = "MnuExport"
        Me.MnuExport.Text = "&Export journal..."
        '
        'MnuExit
        '
        Me.MnuExit.Name = "MnuExit"
        Me.MnuExit.Text = "E&xit"
        '
        'MnuEntry
        '
        Me.MnuEntry.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuNewNote, Me.MnuSave, Me.ToolStripSeparator3, Me.MnuCollections, Me.MnuNewContact, Me.MnuNewPasswordEntry, Me.MnuOpenEntry, Me.ToolStripSeparator4, Me.MnuAttachments, Me.MnuVoiceNotes, Me.MnuVideos, Me.MnuEncryptNote, Me.MnuEncryptText, Me.MnuBlog, Me.ToolStripSeparator5, Me.MnuTrash, Me.MnuRestore, Me.MnuDelete, Me.MnuShowTrash})
        Me.MnuEntry.Name = "MnuEntry"
        Me.MnuEntry.Text = "&Entry"
        '
        'MnuNewNote
        '
        Me.MnuNewNote.Name = "MnuNewNote"
        Me.MnuNewNote.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.MnuNewNote.Text = "&New note"
        '
        'MnuSave
        '
        Me.MnuSave.Name = "MnuSave"
        Me.MnuSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.MnuSave.Text = "&Save"
        '
        'MnuCollections
        '
        Me.MnuCollections.Name = "MnuCollections"
        Me.MnuCollections.Text = "&Collections..."
        '
        'MnuNewContact
        '
        Me.MnuNewContact.Name = "MnuNewContact"
        Me.MnuNewContact.Text = "New &contact"
        '
        'MnuNewPasswordEntry
        '
        Me.MnuNewPasswordEntry.Name = "MnuNewPasswordEntry"
        Me.MnuNewPasswordEntry.Text = "New pass&word entry"
        '
        'MnuOpenEntry
        '
        Me.MnuOpenEntry.Name = "MnuOpenEntry"
        Me.MnuOpenEntry.Text = "&Open"
        '
        'MnuAttachments
        '
        Me.MnuAttachments.Name = "MnuAttachments"
        Me.MnuAttachments.Text = "&Attachments..."
        '
        'MnuVoiceNotes
        '
        Me.MnuVoiceNotes.Name = "MnuVoiceNotes"
        Me.MnuVoiceNotes.Text = "&Voice notes..."
        '
        'MnuVideos
        '
        Me.MnuVideos.Name = "MnuVideos"
        Me.MnuVideos.Text = "V&ideos..."
        '
        'MnuEncryptNote
        '
        Me.MnuEncryptNote.Name = "MnuEncryptNote"
        Me.MnuEncryptNote.Text = "Encrypt &note..."
        '
        'MnuEncryptText
        '
        Me.MnuEncryptText.Name = "MnuEncryptText"
        Me.MnuEncryptText.Text = "Encrypt &text..."
        '
        'MnuBlog
        '
        Me.MnuBlog.Name = "MnuBlog"
        Me.MnuBlog.Text = "&Publish to blog..."
        '
        'MnuTrash
        '
        Me.MnuTrash.Name = "MnuTrash"
        Me.MnuTrash.Text = "Move to t&rash"
        '
        'MnuRestore
        '
        Me.MnuRestore.Name = "MnuRestore"
        Me.MnuRestore.Text = "R&estore"
        '
        'MnuDelete
        '
        Me.MnuDelete.Name = "MnuDelete"
        Me.MnuDelete.Text = "&Delete permanently"
        '
        'MnuShowTrash
        '
        Me.MnuShowTrash.Name = "MnuShowTrash"
        Me.MnuShowTrash.CheckOnClick = True
        Me.MnuShowTrash.Text = "Show tras&h"
        '
        'MnuTools
        '
        Me.MnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuCalculator, Me.MnuAESEncrypt})
        Me.MnuTools.Name = "MnuTools"
        Me.MnuTools.Text = "&Tools"
        '
        'MnuCalculator
        '
        Me.MnuCalculator.Name = "MnuCalculator"
        Me.MnuCalculator.Text = "&Calculator..."
        '
        'MnuAESEncrypt
        '
        Me.MnuAESEncrypt.Name = "MnuAESEncrypt"
        Me.MnuAESEncrypt.Text = "&Text and file encryption..."
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 24)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TV)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.RTB)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelEntry)
        Me.SplitContainer1.Size = New System.Drawing.Size(884, 537)
        Me.SplitContainer1.SplitterDistance = 260
        Me.SplitContainer1.TabIndex = 1
        '
        'TV
        '
        Me.TV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TV.HideSelection = False
        Me.TV.Location = New System.Drawing.Point(0, 0)
        Me.TV.Name = "TV"
        Me.TV.Size = New System.Drawing.Size(260, 537)
        Me.TV.TabIndex = 0
        '
        'PanelEntry
        '
        Me.PanelEntry.Controls.Add(Me.TxtTags)
        Me.PanelEntry.Controls.Add(Me.LabelTags)
        Me.PanelEntry.Controls.Add(Me.DTPDate)
        Me.PanelEntry.Controls.Add(Me.LabelDate)
        Me.PanelEntry.Controls.Add(Me.TxtTitle)
        Me.PanelEntry.Controls.Add(Me.LabelTitle)
        Me.PanelEntry.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelEntry.Location = New System.Drawing.Point(0, 0)
        Me.PanelEntry.Name = "PanelEntry"
        Me.PanelEntry.Size = New System.Drawing.Size(620, 64)
        Me.PanelEntry.TabIndex = 0
        '
        'LabelTitle
        '
        Me.LabelTitle.AutoSize = True
        Me.LabelTitle.Location = New System.Drawing.Point(6, 9)
        Me.LabelTitle.Name = "LabelTitle"
        Me.LabelTitle.Size = New System.Drawing.Size(30, 13)
        Me.LabelTitle.TabIndex = 0
        Me.LabelTitle.Text = "Title:"
        '
        'TxtTitle
        '
        Me.TxtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtTitle.Location = New System.Drawing.Point(48, 6)
        Me.TxtTitle.Name = "TxtTitle"
        Me.TxtTitle.Size = New System.Drawing.Size(340, 20)
        Me.TxtTitle.TabIndex = 1
        '
        'LabelDate
        '
        Me.LabelDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelDate.AutoSize = True
        Me.LabelDate.Location = New System.Drawing.Point(396, 9)
        Me.LabelDate.Name = "LabelDate"
        Me.LabelDate.Size = New System.Drawing.Size(33, 13)
        Me.LabelDate.TabIndex = 2
        Me.LabelDate.Text = "Date:"
        '
        'DTPDate
        '
        Me.DTPDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DTPDate.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.DTPDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPDate.Location = New System.Drawing.Point(436, 6)
        Me.DTPDate.Name = "DTPDate"
        Me.DTPDate.Size = New System.Drawing.Size(176, 20)
        Me.DTPDate.TabIndex = 3
        '
        'LabelTags
        '
        Me.LabelTags.AutoSize = True
        Me.LabelTags.Location = New System.Drawing.Point(6, 37)
        Me.LabelTags.Name = "LabelTags"
        Me.LabelTags.Size = New System.Drawing.Size(34, 13)
        Me.LabelTags.TabIndex = 4
        Me.LabelTags.Text = "Tags:"
        '
        'TxtTags
        '
        Me.TxtTags.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtTags.Location = New System.Drawing.Point(48, 34)
        Me.TxtTags.Name = "TxtTags"
        Me.TxtTags.Size = New System.Drawing.Size(564, 20)
        Me.TxtTags.TabIndex = 5
        '
        'RTB
        '
        Me.RTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RTB.Location = New System.Drawing.Point(0, 64)
        Me.RTB.Name = "RTB"
        Me.RTB.Size = New System.Drawing.Size(620, 473)
        Me.RTB.TabIndex = 1
        Me.RTB.Text = ""
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FrmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DaltaRex"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.PanelEntry.ResumeLayout(False)
        Me.PanelEntry.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TV As System.Windows.Forms.TreeView
    Friend WithEvents PanelEntry As System.Windows.Forms.Panel
    Friend WithEvents LabelTitle As System.Windows.Forms.Label
    Friend WithEvents TxtTitle As System.Windows.Forms.TextBox
    Friend WithEvents LabelDate As System.Windows.Forms.Label
    Friend WithEvents DTPDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents LabelTags As System.Windows.Forms.Label
    Friend WithEvents TxtTags As System.Windows.Forms.TextBox
    Friend WithEvents RTB As System.Windows.Forms.RichTextBox
    Friend WithEvents MnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuNewDB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuOpenDB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCloseDB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuChangePassword As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCompact As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuNewNote As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuCollections As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuNewContact As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuNewPasswordEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuOpenEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuAttachments As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuVoiceNotes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuVideos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuEncryptNote As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuEncryptText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuBlog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuTrash As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuRestore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuShowTrash As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCalculator As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuAESEncrypt As System.Windows.Forms.ToolStripMenuItem
End Class
