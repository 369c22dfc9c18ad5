<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class trigfn
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.inv = New System.Windows.Forms.CheckBox()
        Me.fsin = New System.Windows.Forms.Button()
        Me.fcos = New System.Windows.Forms.Button()
        Me.ftan = New System.Windows.Forms.Button()
        Me.fln = New System.Windows.Forms.Button()
        Me.fsqrt = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'inv
        '
        Me.inv.AutoSize = True
        Me.inv.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inv.Location = New System.Drawing.Point(0, 6)
        Me.inv.Name = "inv"
        Me.inv.Size = New System.Drawing.Size(44, 19)
        Me.inv.TabIndex = 0
        Me.inv.Text = "inv"
        Me.inv.UseVisualStyleBackColor = True
        '
        'fsin
        '
        Me.fsin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fsin.Location = New System.Drawing.Point(51, 3)
        Me.fsin.Name = "fsin"
        Me.fsin.Size = New System.Drawing.Size(48, 25)
        Me.fsin.TabIndex = 1
        Me.fsin.Text = "sin"
        Me.fsin.UseVisualStyleBackColor = True
        '
        'fcos
        '
        Me.fcos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fcos.Location = New System.Drawing.Point(102, 3)
        Me.fcos.Name = "fcos"
        Me.fcos.Size = New System.Drawing.Size(48, 25)
        Me.fcos.TabIndex = 2
        Me.fcos.Text = "cos"
        Me.fcos.UseVisualStyleBackColor = True
        '
        'ftan
        '
        Me.ftan.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ftan.Location = New System.Drawing.Point(153, 3)
        Me.ftan.Name = "ftan"
        Me.ftan.Size = New System.Drawing.Size(48, 25)
        Me.ftan.TabIndex = 3
        Me.ftan.Text = "tan"
        Me.ftan.UseVisualStyleBackColor = True
        '
        'fln
        '
        Me.fln.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fln.Location = New System.Drawing.Point(204, 3)
        Me.fln.Name = "fln"
        Me.fln.Size = New System.Drawing.Size(48, 25)
        Me.fln.TabIndex = 4
        Me.fln.Text = "ln"
        Me.fln.UseVisualStyleBackColor = True
        '
        'fsqrt
        '
        Me.fsqrt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fsqrt.Location = New System.Drawing.Point(255, 3)
        Me.fsqrt.Name = "fsqrt"
        Me.fsqrt.Size = New System.Drawing.Size(48, 25)
        Me.fsqrt.TabIndex = 5
        Me.fsqrt.Text = "sqrt"
        Me.fsqrt.UseVisualStyleBackColor = True
        '
        'trigfn
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.fsqrt)
        Me.Controls.Add(Me.fln)
        Me.Controls.Add(Me.ftan)
        Me.Controls.Add(Me.fcos)
        Me.Controls.Add(Me.fsin)
        Me.Controls.Add(Me.inv)
        Me.Name = "trigfn"
        Me.Size = New System.Drawing.Size(306, 31)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents inv As System.Windows.Forms.CheckBox
    Friend WithEvents fsin As System.Windows.Forms.Button
    Friend WithEvents fcos As System.Windows.Forms.Button
    Friend WithEvents ftan As System.Windows.Forms.Button
    Friend WithEvents fln As System.Windows.Forms.Button
    Friend WithEvents fsqrt As System.Windows.Forms.Button
End Class
