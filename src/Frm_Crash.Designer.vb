<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Crash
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
        Me.Lnk_Crash = New System.Windows.Forms.LinkLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Lab_Status = New System.Windows.Forms.Label
        Me.But_Exit = New System.Windows.Forms.Button
        Me.Pan_Done = New System.Windows.Forms.Panel
        Me.Lab_Instruct = New System.Windows.Forms.Label
        Me.Pan_Done.SuspendLayout()
        Me.SuspendLayout()
        '
        'Lnk_Crash
        '
        Me.Lnk_Crash.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lnk_Crash.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.Lnk_Crash.Location = New System.Drawing.Point(223, 113)
        Me.Lnk_Crash.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lnk_Crash.Name = "Lnk_Crash"
        Me.Lnk_Crash.Size = New System.Drawing.Size(109, 24)
        Me.Lnk_Crash.TabIndex = 0
        Me.Lnk_Crash.TabStop = True
        Me.Lnk_Crash.Text = "Zenvodor Site"
        Me.Lnk_Crash.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 22)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(580, 42)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Sorry, the program has crashed."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Lab_Status
        '
        Me.Lab_Status.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab_Status.Location = New System.Drawing.Point(13, 64)
        Me.Lab_Status.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lab_Status.Name = "Lab_Status"
        Me.Lab_Status.Size = New System.Drawing.Size(573, 38)
        Me.Lab_Status.TabIndex = 2
        Me.Lab_Status.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'But_Exit
        '
        Me.But_Exit.BackColor = System.Drawing.SystemColors.ControlDark
        Me.But_Exit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.But_Exit.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.But_Exit.Location = New System.Drawing.Point(502, 113)
        Me.But_Exit.Name = "But_Exit"
        Me.But_Exit.Size = New System.Drawing.Size(54, 31)
        Me.But_Exit.TabIndex = 98
        Me.But_Exit.Text = "Exit"
        Me.But_Exit.UseVisualStyleBackColor = False
        '
        'Pan_Done
        '
        Me.Pan_Done.Controls.Add(Me.Lab_Instruct)
        Me.Pan_Done.Controls.Add(Me.But_Exit)
        Me.Pan_Done.Controls.Add(Me.Lnk_Crash)
        Me.Pan_Done.Location = New System.Drawing.Point(17, 157)
        Me.Pan_Done.Name = "Pan_Done"
        Me.Pan_Done.Size = New System.Drawing.Size(569, 153)
        Me.Pan_Done.TabIndex = 100
        '
        'Lab_Instruct
        '
        Me.Lab_Instruct.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab_Instruct.ForeColor = System.Drawing.Color.Red
        Me.Lab_Instruct.Location = New System.Drawing.Point(13, 10)
        Me.Lab_Instruct.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lab_Instruct.Name = "Lab_Instruct"
        Me.Lab_Instruct.Size = New System.Drawing.Size(543, 83)
        Me.Lab_Instruct.TabIndex = 99
        Me.Lab_Instruct.Text = "Please attach all the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Then follow instructions for s" & _
            "ending debug data to the embarrassed author."
        Me.Lab_Instruct.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Frm_Crash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.NavajoWhite
        Me.CancelButton = Me.But_Exit
        Me.ClientSize = New System.Drawing.Size(603, 327)
        Me.Controls.Add(Me.Pan_Done)
        Me.Controls.Add(Me.Lab_Status)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Frm_Crash"
        Me.Text = "Crash"
        Me.Pan_Done.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Lnk_Crash As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Lab_Status As System.Windows.Forms.Label
    Friend WithEvents But_Exit As System.Windows.Forms.Button
    Friend WithEvents Pan_Done As System.Windows.Forms.Panel
    Friend WithEvents Lab_Instruct As System.Windows.Forms.Label
End Class
