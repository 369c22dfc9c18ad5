<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSelectCalculatorUI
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
        Me.CmdSelect1 = New System.Windows.Forms.Button()
        Me.CmdSelect2 = New System.Windows.Forms.Button()
        Me.CmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'CmdSelect1
        '
        Me.CmdSelect1.BackColor = System.Drawing.Color.LightYellow
        Me.CmdSelect1.FlatAppearance.BorderSize = 0
        Me.CmdSelect1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdSelect1.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSelect1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdSelect1.Location = New System.Drawing.Point(10, 92)
        Me.CmdSelect1.Name = "CmdSelect1"
        Me.CmdSelect1.Size = New System.Drawing.Size(357, 75)
        Me.CmdSelect1.TabIndex = 1
        Me.CmdSelect1.Text = "Scientific Calculator #1"
        Me.CmdSelect1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdSelect1.UseVisualStyleBackColor = False
        '
        'CmdSelect2
        '
        Me.CmdSelect2.BackColor = System.Drawing.Color.LightYellow
        Me.CmdSelect2.FlatAppearance.BorderSize = 0
        Me.CmdSelect2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdSelect2.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSelect2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdSelect2.Location = New System.Drawing.Point(10, 173)
        Me.CmdSelect2.Name = "CmdSelect2"
        Me.CmdSelect2.Size = New System.Drawing.Size(357, 75)
        Me.CmdSelect2.TabIndex = 2
        Me.CmdSelect2.Text = "Scientific Calculator #2"
        Me.CmdSelect2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdSelect2.UseVisualStyleBackColor = False
        '
        'CmdCancel
        '
        Me.CmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdCancel.Font = New System.Drawing.Font("Verdana", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdCancel.Location = New System.Drawing.Point(237, 271)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.Size = New System.Drawing.Size(130, 60)
        Me.CmdCancel.TabIndex = 5
        Me.CmdCancel.Text = "Cancel"
        Me.CmdCancel.UseVisualStyleBackColor = True
        '
        'FrmSelectCalculatorUI
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(379, 343)
        Me.Controls.Add(Me.CmdCancel)
        Me.Controls.Add(Me.CmdSelect2)
        Me.Controls.Add(Me.CmdSelect1)
        Me.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSelectCalculatorUI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Calculator UI"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CmdSelect1 As System.Windows.Forms.Button
    Friend WithEvents CmdSelect2 As System.Windows.Forms.Button
    Friend WithEvents CmdCancel As System.Windows.Forms.Button
End Class
