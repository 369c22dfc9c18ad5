<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class memory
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
        Me.E = New System.Windows.Forms.Button()
        Me.Y = New System.Windows.Forms.Button()
        Me.B = New System.Windows.Forms.Button()
        Me.D = New System.Windows.Forms.Button()
        Me.C = New System.Windows.Forms.Button()
        Me.F = New System.Windows.Forms.Button()
        Me.M = New System.Windows.Forms.Button()
        Me.X = New System.Windows.Forms.Button()
        Me.A = New System.Windows.Forms.Button()
        Me.memsub = New System.Windows.Forms.CheckBox()
        Me.memadd = New System.Windows.Forms.CheckBox()
        Me.memsto = New System.Windows.Forms.CheckBox()
        Me.viewall = New System.Windows.Forms.Button()
        Me.Clear = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'E
        '
        Me.E.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.E.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.E.Location = New System.Drawing.Point(148, 35)
        Me.E.Name = "E"
        Me.E.Size = New System.Drawing.Size(28, 28)
        Me.E.TabIndex = 17
        Me.E.Text = "Ε"
        Me.E.UseVisualStyleBackColor = True
        '
        'Y
        '
        Me.Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Y.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Y.Location = New System.Drawing.Point(284, 35)
        Me.Y.Name = "Y"
        Me.Y.Size = New System.Drawing.Size(28, 28)
        Me.Y.TabIndex = 16
        Me.Y.Text = "Ψ"
        Me.Y.UseVisualStyleBackColor = True
        '
        'B
        '
        Me.B.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.B.Location = New System.Drawing.Point(46, 35)
        Me.B.Name = "B"
        Me.B.Size = New System.Drawing.Size(28, 28)
        Me.B.TabIndex = 15
        Me.B.Text = "Β"
        Me.B.UseVisualStyleBackColor = True
        '
        'D
        '
        Me.D.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.D.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.D.Location = New System.Drawing.Point(114, 35)
        Me.D.Name = "D"
        Me.D.Size = New System.Drawing.Size(28, 28)
        Me.D.TabIndex = 14
        Me.D.Text = "Δ"
        Me.D.UseVisualStyleBackColor = True
        '
        'C
        '
        Me.C.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C.Location = New System.Drawing.Point(80, 35)
        Me.C.Name = "C"
        Me.C.Size = New System.Drawing.Size(28, 28)
        Me.C.TabIndex = 13
        Me.C.Text = "Γ"
        Me.C.UseVisualStyleBackColor = True
        '
        'F
        '
        Me.F.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.F.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.F.Location = New System.Drawing.Point(182, 35)
        Me.F.Name = "F"
        Me.F.Size = New System.Drawing.Size(28, 28)
        Me.F.TabIndex = 12
        Me.F.Text = "Ζ"
        Me.F.UseVisualStyleBackColor = True
        '
        'M
        '
        Me.M.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.M.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M.Location = New System.Drawing.Point(216, 35)
        Me.M.Name = "M"
        Me.M.Size = New System.Drawing.Size(28, 28)
        Me.M.TabIndex = 11
        Me.M.Text = "Μ"
        Me.M.UseVisualStyleBackColor = True
        '
        'X
        '
        Me.X.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.X.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.X.Location = New System.Drawing.Point(250, 35)
        Me.X.Name = "X"
        Me.X.Size = New System.Drawing.Size(28, 28)
        Me.X.TabIndex = 10
        Me.X.Text = "Χ"
        Me.X.UseVisualStyleBackColor = True
        '
        'A
        '
        Me.A.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.A.Location = New System.Drawing.Point(12, 35)
        Me.A.Name = "A"
        Me.A.Size = New System.Drawing.Size(28, 28)
        Me.A.TabIndex = 9
        Me.A.Text = "Α"
        Me.A.UseVisualStyleBackColor = True
        '
        'memsub
        '
        Me.memsub.AutoSize = True
        Me.memsub.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.memsub.Location = New System.Drawing.Point(134, 12)
        Me.memsub.Name = "memsub"
        Me.memsub.Size = New System.Drawing.Size(51, 19)
        Me.memsub.TabIndex = 18
        Me.memsub.Text = "Sub"
        Me.memsub.UseVisualStyleBackColor = True
        '
        'memadd
        '
        Me.memadd.AutoSize = True
        Me.memadd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.memadd.Location = New System.Drawing.Point(78, 12)
        Me.memadd.Name = "memadd"
        Me.memadd.Size = New System.Drawing.Size(50, 19)
        Me.memadd.TabIndex = 19
        Me.memadd.Text = "Add"
        Me.memadd.UseVisualStyleBackColor = True
        '
        'memsto
        '
        Me.memsto.AutoSize = True
        Me.memsto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.memsto.Location = New System.Drawing.Point(12, 12)
        Me.memsto.Name = "memsto"
        Me.memsto.Size = New System.Drawing.Size(60, 19)
        Me.memsto.TabIndex = 20
        Me.memsto.Text = "Store"
        Me.memsto.UseVisualStyleBackColor = True
        '
        'viewall
        '
        Me.viewall.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.viewall.Location = New System.Drawing.Point(190, 10)
        Me.viewall.Name = "viewall"
        Me.viewall.Size = New System.Drawing.Size(67, 22)
        Me.viewall.TabIndex = 21
        Me.viewall.Text = "View All"
        Me.viewall.UseVisualStyleBackColor = True
        '
        'Clear
        '
        Me.Clear.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Clear.Location = New System.Drawing.Point(263, 10)
        Me.Clear.Name = "Clear"
        Me.Clear.Size = New System.Drawing.Size(49, 22)
        Me.Clear.TabIndex = 22
        Me.Clear.Text = "Clear"
        Me.Clear.UseVisualStyleBackColor = True
        '
        'memory
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(322, 73)
        Me.ControlBox = False
        Me.Controls.Add(Me.Clear)
        Me.Controls.Add(Me.viewall)
        Me.Controls.Add(Me.memsto)
        Me.Controls.Add(Me.memadd)
        Me.Controls.Add(Me.memsub)
        Me.Controls.Add(Me.E)
        Me.Controls.Add(Me.Y)
        Me.Controls.Add(Me.B)
        Me.Controls.Add(Me.D)
        Me.Controls.Add(Me.C)
        Me.Controls.Add(Me.F)
        Me.Controls.Add(Me.M)
        Me.Controls.Add(Me.X)
        Me.Controls.Add(Me.A)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "memory"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents E As System.Windows.Forms.Button
    Friend WithEvents Y As System.Windows.Forms.Button
    Friend WithEvents B As System.Windows.Forms.Button
    Friend WithEvents D As System.Windows.Forms.Button
    Friend WithEvents C As System.Windows.Forms.Button
    Friend WithEvents F As System.Windows.Forms.Button
    Friend WithEvents M As System.Windows.Forms.Button
    Friend WithEvents X As System.Windows.Forms.Button
    Friend WithEvents A As System.Windows.Forms.Button
    Friend WithEvents memsub As System.Windows.Forms.CheckBox
    Friend WithEvents memadd As System.Windows.Forms.CheckBox
    Friend WithEvents memsto As System.Windows.Forms.CheckBox
    Friend WithEvents viewall As System.Windows.Forms.Button
    Friend WithEvents Clear As System.Windows.Forms.Button
End Class
