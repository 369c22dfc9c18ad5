<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCalculator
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
        Me.display = New System.Windows.Forms.TextBox()
        Me.k7 = New System.Windows.Forms.Button()
        Me.k8 = New System.Windows.Forms.Button()
        Me.k9 = New System.Windows.Forms.Button()
        Me.kdiv = New System.Windows.Forms.Button()
        Me.kopen = New System.Windows.Forms.Button()
        Me.k4 = New System.Windows.Forms.Button()
        Me.k5 = New System.Windows.Forms.Button()
        Me.k6 = New System.Windows.Forms.Button()
        Me.kmul = New System.Windows.Forms.Button()
        Me.kclose = New System.Windows.Forms.Button()
        Me.k1 = New System.Windows.Forms.Button()
        Me.k2 = New System.Windows.Forms.Button()
        Me.k3 = New System.Windows.Forms.Button()
        Me.ksub = New System.Windows.Forms.Button()
        Me.kpow = New System.Windows.Forms.Button()
        Me.k0 = New System.Windows.Forms.Button()
        Me.kdot = New System.Windows.Forms.Button()
        Me.ki = New System.Windows.Forms.Button()
        Me.kadd = New System.Windows.Forms.Button()
        Me.clr = New System.Windows.Forms.Button()
        Me.eqls = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'display
        '
        Me.display.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.display.Location = New System.Drawing.Point(12, 12)
        Me.display.Name = "display"
        Me.display.Size = New System.Drawing.Size(224, 26)
        Me.display.TabIndex = 0
        Me.display.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'k7
        '
        Me.k7.Location = New System.Drawing.Point(12, 50)
        Me.k7.Name = "k7"
        Me.k7.Size = New System.Drawing.Size(40, 32)
        Me.k7.TabIndex = 1
        Me.k7.Text = "7"
        Me.k7.UseVisualStyleBackColor = True
        '
        'k8
        '
        Me.k8.Location = New System.Drawing.Point(58, 50)
        Me.k8.Name = "k8"
        Me.k8.Size = New System.Drawing.Size(40, 32)
        Me.k8.TabIndex = 2
        Me.k8.Text = "8"
        Me.k8.UseVisualStyleBackColor = True
        '
        'k9
        '
        Me.k9.Location = New System.Drawing.Point(104, 50)
        Me.k9.Name = "k9"
        Me.k9.Size = New System.Drawing.Size(40, 32)
        Me.k9.TabIndex = 3
        Me.k9.Text = "9"
        Me.k9.UseVisualStyleBackColor = True
        '
        'kdiv
        '
        Me.kdiv.Location = New System.Drawing.Point(150, 50)
        Me.kdiv.Name = "kdiv"
        Me.kdiv.Size = New System.Drawing.Size(40, 32)
        Me.kdiv.TabIndex = 4
        Me.kdiv.Text = "÷"
        Me.kdiv.UseVisualStyleBackColor = True
        '
        'kopen
        '
        Me.kopen.Location = New System.Drawing.Point(196, 50)
        Me.kopen.Name = "kopen"
        Me.kopen.Size = New System.Drawing.Size(40, 32)
        Me.kopen.TabIndex = 5
        Me.kopen.Text = "("
        Me.kopen.UseVisualStyleBackColor = True
        '
        'k4
        '
        Me.k4.Location = New System.Drawing.Point(12, 88)
        Me.k4.Name = "k4"
        Me.k4.Size = New System.Drawing.Size(40, 32)
        Me.k4.TabIndex = 6
        Me.k4.Text = "4"
        Me.k4.UseVisualStyleBackColor = True
        '
        'k5
        '
        Me.k5.Location = New System.Drawing.Point(58, 88)
        Me.k5.Name = "k5"
        Me.k5.Size = New System.Drawing.Size(40, 32)
        Me.k5.TabIndex = 7
        Me.k5.Text = "5"
        Me.k5.UseVisualStyleBackColor = True
        '
        'k6
        '
        Me.k6.Location = New System.Drawing.Point(104, 88)
        Me.k6.Name = "k6"
        Me.k6.Size = New System.Drawing.Size(40, 32)
        Me.k6.TabIndex = 8
        Me.k6.Text = "6"
        Me.k6.UseVisualStyleBackColor = True
        '
        'kmul
        '
        Me.kmul.Location = New System.Drawing.Point(150, 88)
        Me.kmul.Name = "kmul"
        Me.kmul.Size = New System.Drawing.Size(40, 32)
        Me.kmul.TabIndex = 9
        Me.kmul.Text = "×"
        Me.kmul.UseVisualStyleBackColor = True
        '
        'kclose
        '
        Me.kclose.Location = New System.Drawing.Point(196, 88)
        Me.kclose.Name = "kclose"
        Me.kclose.Size = New System.Drawing.Size(40, 32)
        Me.kclose.TabIndex = 10
        Me.kclose.Text = ")"
        Me.kclose.UseVisualStyleBackColor = True
        '
        'k1
        '
        Me.k1.Location = New System.Drawing.Point(12, 126)
        Me.k1.Name = "k1"
        Me.k1.Size = New System.Drawing.Size(40, 32)
        Me.k1.TabIndex = 11
        Me.k1.Text = "1"
        Me.k1.UseVisualStyleBackColor = True
        '
        'k2
        '
        Me.k2.Location = New System.Drawing.Point(58, 126)
        Me.k2.Name = "k2"
        Me.k2.Size = New System.Drawing.Size(40, 32)
        Me.k2.TabIndex = 12
        Me.k2.Text = "2"
        Me.k2.UseVisualStyleBackColor = True
        '
        'k3
        '
        Me.k3.Location = New System.Drawing.Point(104, 126)
        Me.k3.Name = "k3"
        Me.k3.Size = New System.Drawing.Size(40, 32)
        Me.k3.TabIndex = 13
        Me.k3.Text = "3"
        Me.k3.UseVisualStyleBackColor = True
        '
        'ksub
        '
        Me.ksub.Location = New System.Drawing.Point(150, 126)
        Me.ksub.Name = "ksub"
        Me.ksub.Size = New System.Drawing.Size(40, 32)
        Me.ksub.TabIndex = 14
        Me.ksub.Text = "-"
        Me.ksub.UseVisualStyleBackColor = True
        '
        'kpow
        '
        Me.kpow.Location = New System.Drawing.Point(196, 126)
        Me.kpow.Name = "kpow"
        Me.kpow.Size = New System.Drawing.Size(40, 32)
        Me.kpow.TabIndex = 15
        Me.kpow.Text = "^"
        Me.kpow.UseVisualStyleBackColor = True
        '
        'k0
        '
        Me.k0.Location = New System.Drawing.Point(12, 164)
        Me.k0.Name = "k0"
        Me.k0.Size = New System.Drawing.Size(40, 32)
        Me.k0.TabIndex = 16
        Me.k0.Text = "0"
        Me.k0.UseVisualStyleBackColor = True
        '
        'kdot
        '
        Me.kdot.Location = New System.Drawing.Point(58, 164)
        Me.kdot.Name = "kdot"
        Me.kdot.Size = New System.Drawing.Size(40, 32)
        Me.kdot.TabIndex = 17
        Me.kdot.Text = "."
        Me.kdot.UseVisualStyleBackColor = True
        '
        'ki
        '
        Me.ki.Location = New System.Drawing.Point(104, 164)
        Me.ki.Name = "ki"
        Me.ki.Size = New System.Drawing.Size(40, 32)
        Me.ki.TabIndex = 18
        Me.ki.Text = "i"
        Me.ki.UseVisualStyleBackColor = True
        '
        'kadd
        '
        Me.kadd.Location = New System.Drawing.Point(150, 164)
        Me.kadd.Name = "kadd"
        Me.kadd.Size = New System.Drawing.Size(40, 32)
        Me.kadd.TabIndex = 19
        Me.kadd.Text = "+"
        Me.kadd.UseVisualStyleBackColor = True
        '
        'clr
        '
        Me.clr.Location = New System.Drawing.Point(196, 164)
        Me.clr.Name = "clr"
        Me.clr.Size = New System.Drawing.Size(40, 32)
        Me.clr.TabIndex = 20
        Me.clr.Text = "C"
        Me.clr.UseVisualStyleBackColor = True
        '
        'eqls
        '
        Me.eqls.Location = New System.Drawing.Point(12, 202)
        Me.eqls.Name = "eqls"
        Me.eqls.Size = New System.Drawing.Size(224, 32)
        Me.eqls.TabIndex = 21
        Me.eqls.Text = "="
        Me.eqls.UseVisualStyleBackColor = True
        '
        'FormCalculator
        '
        Me.AcceptButton = Me.eqls
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(248, 246)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Controls.Add(Me.eqls)
        Me.Controls.Add(Me.clr)
        Me.Controls.Add(Me.kadd)
        Me.Controls.Add(Me.ki)
        Me.Controls.Add(Me.kdot)
        Me.Controls.Add(Me.k0)
        Me.Controls.Add(Me.kpow)
        Me.Controls.Add(Me.ksub)
        Me.Controls.Add(Me.k3)
        Me.Controls.Add(Me.k2)
        Me.Controls.Add(Me.k1)
        Me.Controls.Add(Me.kclose)
        Me.Controls.Add(Me.kmul)
        Me.Controls.Add(Me.k6)
        Me.Controls.Add(Me.k5)
        Me.Controls.Add(Me.k4)
        Me.Controls.Add(Me.kopen)
        Me.Controls.Add(Me.kdiv)
        Me.Controls.Add(Me.k9)
        Me.Controls.Add(Me.k8)
        Me.Controls.Add(Me.k7)
        Me.Controls.Add(Me.display)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FormCalculator"
        Me.Text = "Calculator"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents display As System.Windows.Forms.TextBox
    Friend WithEvents k7 As System.Windows.Forms.Button
    Friend WithEvents k8 As System.Windows.Forms.Button
    Friend WithEvents k9 As System.Windows.Forms.Button
    Friend WithEvents kdiv As System.Windows.Forms.Button
    Friend WithEvents kopen As System.Windows.Forms.Button
    Friend WithEvents k4 As System.Windows.Forms.Button
    Friend WithEvents k5 As System.Windows.Forms.Button
    Friend WithEvents k6 As System.Windows.Forms.Button
    Friend WithEvents kmul As System.Windows.Forms.Button
    Friend WithEvents kclose As System.Windows.Forms.Button
    Friend WithEvents k1 As System.Windows.Forms.Button
    Friend WithEvents k2 As System.Windows.Forms.Button
    Friend WithEvents k3 As System.Windows.Forms.Button
    Friend WithEvents ksub As System.Windows.Forms.Button
    Friend WithEvents kpow As System.Windows.Forms.Button
    Friend WithEvents k0 As System.Windows.Forms.Button
    Friend WithEvents kdot As System.Windows.Forms.Button
    Friend WithEvents ki As System.Windows.Forms.Button
    Friend WithEvents kadd As System.Windows.Forms.Button
    Friend WithEvents clr As System.Windows.Forms.Button
    Friend WithEvents eqls As System.Windows.Forms.Button
End Class
