<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCollections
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCollections))
        Me.CmdCancel = New System.Windows.Forms.Button()
        Me.CmdOK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CmbNewCollectionName = New System.Windows.Forms.ComboBox()
        Me.RadioRootCollection = New System.Windows.Forms.RadioButton()
        Me.RadioSubCollection = New System.Windows.Forms.RadioButton()
        Me.TV = New System.Windows.Forms.TreeView()
        Me.CMenuCollections = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UncheckChildCollectionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteCollectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdRefresh = New System.Windows.Forms.Button()
        Me.CmdDelete = New System.Windows.Forms.Button()
        Me.CmdUncheckAll = New System.Windows.Forms.Button()
        Me.CmdCheckAll = New System.Windows.Forms.Button()
        Me.TxtCollectionName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CmdUpdate = New System.Windows.Forms.Button()
        Me.CMenuCollections.SuspendLayout()
        Me.SuspendLayout()
        '
        'CmdCancel
        '
        Me.CmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdCancel.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdCancel.Location = New System.Drawing.Point(276, 463)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.Size = New System.Drawing.Size(100, 30)
        Me.CmdCancel.TabIndex = 7
        Me.CmdCancel.Text = "Done"
        Me.CmdCancel.UseVisualStyleBackColor = True
        '
        'CmdOK
        '
        Me.CmdOK.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdOK.Location = New System.Drawing.Point(382, 463)
        Me.CmdOK.Name = "CmdOK"
        Me.CmdOK.Size = New System.Drawing.Size(100, 30)
        Me.CmdOK.TabIndex = 6
        Me.CmdOK.Text = "Insert"
        Me.CmdOK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(5, 7)
        Me.Label1.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(405, 18)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Specify new (unused) collection name below:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmbNewCollectionName
        '
        Me.CmbNewCollectionName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CmbNewCollectionName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.CmbNewCollectionName.FormattingEnabled = True
        Me.CmbNewCollectionName.Location = New System.Drawing.Point(8, 28)
        Me.CmbNewCollectionName.MaxLength = 128
        Me.CmbNewCollectionName.Name = "CmbNewCollectionName"
        Me.CmbNewCollectionName.Size = New System.Drawing.Size(474, 21)
        Me.CmbNewCollectionName.TabIndex = 0
        '
        'RadioRootCollection
        '
        Me.RadioRootCollection.AutoSize = True
        Me.RadioRootCollection.BackColor = System.Drawing.Color.Transparent
        Me.RadioRootCollection.Checked = True
        Me.RadioRootCollection.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioRootCollection.Location = New System.Drawing.Point(8, 55)
        Me.RadioRootCollection.Name = "RadioRootCollection"
        Me.RadioRootCollection.Size = New System.Drawing.Size(183, 20)
        Me.RadioRootCollection.TabIndex = 1
        Me.RadioRootCollection.TabStop = True
        Me.RadioRootCollection.Text = "Create root collection"
        Me.RadioRootCollection.UseVisualStyleBackColor = False
        '
        'RadioSubCollection
        '
        Me.RadioSubCollection.AutoSize = True
        Me.RadioSubCollection.BackColor = System.Drawing.Color.Transparent
        Me.RadioSubCollection.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioSubCollection.Location = New System.Drawing.Point(8, 81)
        Me.RadioSubCollection.Name = "RadioSubCollection"
        Me.RadioSubCollection.Size = New System.Drawing.Size(200, 20)
        Me.RadioSubCollection.TabIndex = 2
        Me.RadioSubCollection.Text = "Create a child collection"
        Me.RadioSubCollection.UseVisualStyleBackColor = False
        '
        'TV
        '
        Me.TV.CheckBoxes = True
        Me.TV.ContextMenuStrip = Me.CMenuCollections
        Me.TV.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TV.FullRowSelect = True
        Me.TV.Location = New System.Drawing.Point(8, 107)
        Me.TV.Name = "TV"
        Me.TV.Size = New System.Drawing.Size(474, 255)
        Me.TV.TabIndex = 5
        '
        'CMenuCollections
        '
        Me.CMenuCollections.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CMenuCollections.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.ToolStripMenuItem1, Me.ToolStripSeparator10, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.ToolStripSeparator13, Me.ToolStripMenuItem6, Me.UncheckChildCollectionsToolStripMenuItem, Me.ToolStripSeparator14, Me.DeleteCollectionToolStripMenuItem})
        Me.CMenuCollections.Name = "CMenuCollections"
        Me.CMenuCollections.Size = New System.Drawing.Size(323, 232)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(322, 30)
        Me.ToolStripMenuItem2.Text = "Open all nodes..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(322, 30)
        Me.ToolStripMenuItem1.Text = "Close all nodes..."
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(319, 6)
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(322, 30)
        Me.ToolStripMenuItem4.Text = "Check all..."
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(322, 30)
        Me.ToolStripMenuItem5.Text = "Uncheck all..."
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(319, 6)
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(322, 30)
        Me.ToolStripMenuItem6.Text = "Check all child collections"
        '
        'UncheckChildCollectionsToolStripMenuItem
        '
        Me.UncheckChildCollectionsToolStripMenuItem.Name = "UncheckChildCollectionsToolStripMenuItem"
        Me.UncheckChildCollectionsToolStripMenuItem.Size = New System.Drawing.Size(322, 30)
        Me.UncheckChildCollectionsToolStripMenuItem.Text = "Uncheck all child collections"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(319, 6)
        '
        'DeleteCollectionToolStripMenuItem
        '
        Me.DeleteCollectionToolStripMenuItem.Name = "DeleteCollectionToolStripMenuItem"
        Me.DeleteCollectionToolStripMenuItem.Size = New System.Drawing.Size(322, 30)
        Me.DeleteCollectionToolStripMenuItem.Text = "Delete collection..."
        '
        'CmdRefresh
        '
        Me.CmdRefresh.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdRefresh.Location = New System.Drawing.Point(8, 463)
        Me.CmdRefresh.Name = "CmdRefresh"
        Me.CmdRefresh.Size = New System.Drawing.Size(100, 30)
        Me.CmdRefresh.TabIndex = 9
        Me.CmdRefresh.Text = "Refresh"
        Me.CmdRefresh.UseVisualStyleBackColor = True
        '
        'CmdDelete
        '
        Me.CmdDelete.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdDelete.Location = New System.Drawing.Point(114, 463)
        Me.CmdDelete.Name = "CmdDelete"
        Me.CmdDelete.Size = New System.Drawing.Size(100, 30)
        Me.CmdDelete.TabIndex = 8
        Me.CmdDelete.Text = "Delete"
        Me.CmdDelete.UseVisualStyleBackColor = True
        '
        'CmdUncheckAll
        '
        Me.CmdUncheckAll.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdUncheckAll.Location = New System.Drawing.Point(362, 71)
        Me.CmdUncheckAll.Name = "CmdUncheckAll"
        Me.CmdUncheckAll.Size = New System.Drawing.Size(120, 30)
        Me.CmdUncheckAll.TabIndex = 4
        Me.CmdUncheckAll.Text = "Uncheck all"
        Me.CmdUncheckAll.UseVisualStyleBackColor = True
        '
        'CmdCheckAll
        '
        Me.CmdCheckAll.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdCheckAll.Location = New System.Drawing.Point(236, 71)
        Me.CmdCheckAll.Name = "CmdCheckAll"
        Me.CmdCheckAll.Size = New System.Drawing.Size(120, 30)
        Me.CmdCheckAll.TabIndex = 3
        Me.CmdCheckAll.Text = "Check all"
        Me.CmdCheckAll.UseVisualStyleBackColor = True
        '
        'TxtCollectionName
        '
        Me.TxtCollectionName.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCollectionName.Location = New System.Drawing.Point(8, 386)
        Me.TxtCollectionName.MaxLength = 128
        Me.TxtCollectionName.Name = "TxtCollectionName"
        Me.TxtCollectionName.Size = New System.Drawing.Size(474, 27)
        Me.TxtCollectionName.TabIndex = 21
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 365)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(229, 18)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Selected collection name:"
        '
        'CmdUpdate
        '
        Me.CmdUpdate.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdUpdate.Location = New System.Drawing.Point(382, 427)
        Me.CmdUpdate.Name = "CmdUpdate"
        Me.CmdUpdate.Size = New System.Drawing.Size(100, 30)
        Me.CmdUpdate.TabIndex = 23
        Me.CmdUpdate.Text = "Update"
        Me.CmdUpdate.UseVisualStyleBackColor = True
        '
        'FrmCollections
        '
        Me.AcceptButton = Me.CmdOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = My.Resources.Resources.flowers_pattern1
        Me.CancelButton = Me.CmdCancel
        Me.ClientSize = New System.Drawing.Size(494, 502)
        Me.Controls.Add(Me.CmdCheckAll)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CmdUncheckAll)
        Me.Controls.Add(Me.TxtCollectionName)
        Me.Controls.Add(Me.CmdUpdate)
        Me.Controls.Add(Me.TV)
        Me.Controls.Add(Me.RadioSubCollection)
        Me.Controls.Add(Me.CmdDelete)
        Me.Controls.Add(Me.RadioRootCollection)
        Me.Controls.Add(Me.CmdRefresh)
        Me.Controls.Add(Me.CmbNewCollectionName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CmdOK)
        Me.Controls.Add(Me.CmdCancel)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCollections"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Collections"
        Me.CMenuCollections.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CmdCancel As System.Windows.Forms.Button
    Friend WithEvents CmdOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CmbNewCollectionName As System.Windows.Forms.ComboBox
    Friend WithEvents RadioRootCollection As System.Windows.Forms.RadioButton
    Friend WithEvents RadioSubCollection As System.Windows.Forms.RadioButton
    Friend WithEvents TV As System.Windows.Forms.TreeView
    Friend WithEvents CmdRefresh As System.Windows.Forms.Button
    Friend WithEvents CmdDelete As System.Windows.Forms.Button
    Friend WithEvents CmdUncheckAll As System.Windows.Forms.Button
    Friend WithEvents CmdCheckAll As System.Windows.Forms.Button
    Friend WithEvents CMenuCollections As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UncheckChildCollectionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteCollectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TxtCollectionName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CmdUpdate As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
End Class
