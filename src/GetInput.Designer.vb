<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GetInput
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GetInput))
        Me.But_Exit = New System.Windows.Forms.Button
        Me.Txt_Answer = New System.Windows.Forms.TextBox
        Me.Lab_Question = New System.Windows.Forms.Label
        Me.But_OK = New System.Windows.Forms.Button
        Me.Lab_Rules = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'But_Exit
        '
        Me.But_Exit.AutoSize = True
        Me.But_Exit.BackColor = System.Drawing.SystemColors.ControlDark
        Me.But_Exit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.But_Exit.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.But_Exit.Location = New System.Drawing.Point(223, 151)
        Me.But_Exit.Name = "But_Exit"
        Me.But_Exit.Size = New System.Drawing.Size(84, 32)
        Me.But_Exit.TabIndex = 18
        Me.But_Exit.Text = "Cancel"
        Me.But_Exit.UseVisualStyleBackColor = False
        '
        'Txt_Answer
        '
        Me.Txt_Answer.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Answer.ForeColor = System.Drawing.Color.Red
        Me.Txt_Answer.Location = New System.Drawing.Point(63, 88)
        Me.Txt_Answer.MaxLength = 20
        Me.Txt_Answer.Name = "Txt_Answer"
        Me.Txt_Answer.Size = New System.Drawing.Size(225, 29)
        Me.Txt_Answer.TabIndex = 17
        '
        'Lab_Question
        '
        Me.Lab_Question.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab_Question.Location = New System.Drawing.Point(1, 9)
        Me.Lab_Question.Name = "Lab_Question"
        Me.Lab_Question.Size = New System.Drawing.Size(335, 31)
        Me.Lab_Question.TabIndex = 19
        Me.Lab_Question.Text = "Type the answer and press Enter"
        Me.Lab_Question.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'But_OK
        '
        Me.But_OK.AutoSize = True
        Me.But_OK.BackColor = System.Drawing.SystemColors.ControlDark
        Me.But_OK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.But_OK.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.But_OK.Location = New System.Drawing.Point(44, 151)
        Me.But_OK.Name = "But_OK"
        Me.But_OK.Size = New System.Drawing.Size(84, 32)
        Me.But_OK.TabIndex = 20
        Me.But_OK.Text = "OK"
        Me.But_OK.UseVisualStyleBackColor = False
        '
        'Lab_Rules
        '
        Me.Lab_Rules.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab_Rules.Location = New System.Drawing.Point(1, 40)
        Me.Lab_Rules.Name = "Lab_Rules"
        Me.Lab_Rules.Size = New System.Drawing.Size(335, 31)
        Me.Lab_Rules.TabIndex = 21
        Me.Lab_Rules.Text = "#rules#"
        Me.Lab_Rules.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GetInput
        '
        Me.AcceptButton = Me.But_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.BackColor = System.Drawing.Color.NavajoWhite
        Me.CancelButton = Me.But_Exit
        Me.ClientSize = New System.Drawing.Size(337, 215)
        Me.ControlBox = False
        Me.Controls.Add(Me.Lab_Rules)
        Me.Controls.Add(Me.But_OK)
        Me.Controls.Add(Me.But_Exit)
        Me.Controls.Add(Me.Txt_Answer)
        Me.Controls.Add(Me.Lab_Question)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GetInput"
        Me.Text = "MyInputText"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents But_Exit As System.Windows.Forms.Button
    Friend WithEvents Txt_Answer As System.Windows.Forms.TextBox
    Friend WithEvents Lab_Question As System.Windows.Forms.Label
    Friend WithEvents But_OK As System.Windows.Forms.Button
    Friend WithEvents Lab_Rules As System.Windows.Forms.Label
End Class
