<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class calculator
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PolarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.expression = New System.Windows.Forms.TextBox()
        Me.Angle = New System.Windows.Forms.ComboBox()
        Me.L = New System.Windows.Forms.Button()
        Me.eqls = New System.Windows.Forms.Button()
        Me.answer = New System.Windows.Forms.TextBox()
        Me.trigfn = New trigfn()
        Me.comment = New System.Windows.Forms.TextBox()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ModeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(330, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'ModeToolStripMenuItem
        '
        Me.ModeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PolarToolStripMenuItem})
        Me.ModeToolStripMenuItem.Name = "ModeToolStripMenuItem"
        Me.ModeToolStripMenuItem.Text = "Mode"
        '
        'PolarToolStripMenuItem
        '
        Me.PolarToolStripMenuItem.CheckOnClick = True
        Me.PolarToolStripMenuItem.Name = "PolarToolStripMenuItem"
        Me.PolarToolStripMenuItem.Text = "Polar"
        '
        'expression
        '
        Me.expression.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.expression.Location = New System.Drawing.Point(12, 32)
        Me.expression.Name = "expression"
        Me.expression.Size = New System.Drawing.Size(306, 26)
        Me.expression.TabIndex = 1
        '
        'Angle
        '
        Me.Angle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Angle.Items.AddRange(New Object() {"radian", "degree", "grade"})
        Me.Angle.Location = New System.Drawing.Point(12, 66)
        Me.Angle.Name = "Angle"
        Me.Angle.Size = New System.Drawing.Size(90, 21)
        Me.Angle.TabIndex = 2
        '
        'L
        '
        Me.L.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L.Location = New System.Drawing.Point(228, 64)
        Me.L.Name = "L"
        Me.L.Size = New System.Drawing.Size(42, 25)
        Me.L.TabIndex = 3
        Me.L.Text = "∠"
        Me.L.UseVisualStyleBackColor = True
        '
        'eqls
        '
        Me.eqls.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.eqls.Location = New System.Drawing.Point(276, 64)
        Me.eqls.Name = "eqls"
        Me.eqls.Size = New System.Drawing.Size(42, 25)
        Me.eqls.TabIndex = 4
        Me.eqls.Text = "="
        Me.eqls.UseVisualStyleBackColor = True
        '
        'answer
        '
        Me.answer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.answer.Location = New System.Drawing.Point(12, 96)
        Me.answer.Name = "answer"
        Me.answer.ReadOnly = True
        Me.answer.Size = New System.Drawing.Size(306, 26)
        Me.answer.TabIndex = 5
        Me.answer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'trigfn
        '
        Me.trigfn.Location = New System.Drawing.Point(12, 130)
        Me.trigfn.Name = "trigfn"
        Me.trigfn.Size = New System.Drawing.Size(306, 31)
        Me.trigfn.TabIndex = 6
        '
        'comment
        '
        Me.comment.Location = New System.Drawing.Point(12, 168)
        Me.comment.Multiline = True
        Me.comment.Name = "comment"
        Me.comment.ReadOnly = True
        Me.comment.Size = New System.Drawing.Size(306, 44)
        Me.comment.TabIndex = 7
        Me.comment.TabStop = False
        '
        'calculator
        '
        Me.AcceptButton = Me.eqls
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(330, 224)
        Me.Controls.Add(Me.comment)
        Me.Controls.Add(Me.trigfn)
        Me.Controls.Add(Me.answer)
        Me.Controls.Add(Me.eqls)
        Me.Controls.Add(Me.L)
        Me.Controls.Add(Me.Angle)
        Me.Controls.Add(Me.expression)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "calculator"
        Me.Text = "Scientific Calculator"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PolarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents expression As System.Windows.Forms.TextBox
    Friend WithEvents Angle As System.Windows.Forms.ComboBox
    Friend WithEvents L As System.Windows.Forms.Button
    Friend WithEvents eqls As System.Windows.Forms.Button
    Friend WithEvents answer As System.Windows.Forms.TextBox
    Friend WithEvents trigfn As trigfn
    Friend WithEvents comment As System.Windows.Forms.TextBox
End Class
