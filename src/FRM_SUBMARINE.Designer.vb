<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SubMarine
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SubMarine))
        Me.Timer_Main = New System.Windows.Forms.Timer(Me.components)
        Me.Pan_Game = New System.Windows.Forms.PictureBox()
        Me.But_NewGame = New System.Windows.Forms.Button()
        Me.Lab_Score = New System.Windows.Forms.Label()
        Me.Lab_Lives = New System.Windows.Forms.Label()
        Me.But_OldGame = New System.Windows.Forms.Button()
        Me.Lab_InfoBox = New System.Windows.Forms.Label()
        Me.Pan_Menu = New System.Windows.Forms.Panel()
        Me.Lab_Menu_PlayerName = New System.Windows.Forms.Label()
        Me.But_Menu_SelectPlayerName = New System.Windows.Forms.Label()
        Me.But_SoundOn2Off = New System.Windows.Forms.PictureBox()
        Me.But_SoundOff2On = New System.Windows.Forms.PictureBox()
        Me.But_Menu_About = New System.Windows.Forms.PictureBox()
        Me.But_Menu_Rules = New System.Windows.Forms.PictureBox()
        Me.But_Menu_Trophy = New System.Windows.Forms.PictureBox()
        Me.Pic_Margin = New System.Windows.Forms.PictureBox()
        Me.Lab_Ranking = New System.Windows.Forms.Label()
        Me.But_Menu = New System.Windows.Forms.Button()
        Me.Grab = New System.Windows.Forms.TextBox()
        Me.Pic_Sky = New System.Windows.Forms.PictureBox()
        Me.Lab_TorpV = New System.Windows.Forms.Label()
        Me.Lab_Level = New System.Windows.Forms.Label()
        Me.Pan_InfoBut = New System.Windows.Forms.Panel()
        Me.Lab_TorpH = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Tim_Fireworks = New System.Windows.Forms.Timer(Me.components)
        Me.But_Exit = New System.Windows.Forms.Button()
        CType(Me.Pan_Game, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pan_Menu.SuspendLayout()
        CType(Me.But_SoundOn2Off, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.But_SoundOff2On, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.But_Menu_About, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.But_Menu_Rules, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.But_Menu_Trophy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_Margin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_Sky, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pan_InfoBut.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer_Main
        '
        '
        'Pan_Game
        '
        Me.Pan_Game.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(126, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.Pan_Game.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Pan_Game.InitialImage = Nothing
        Me.Pan_Game.Location = New System.Drawing.Point(-2, -1)
        Me.Pan_Game.Name = "Pan_Game"
        Me.Pan_Game.Size = New System.Drawing.Size(1200, 500)
        Me.Pan_Game.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pan_Game.TabIndex = 11
        Me.Pan_Game.TabStop = False
        '
        'But_NewGame
        '
        Me.But_NewGame.AutoSize = True
        Me.But_NewGame.BackColor = System.Drawing.Color.Red
        Me.But_NewGame.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.But_NewGame.Location = New System.Drawing.Point(60, 102)
        Me.But_NewGame.Name = "But_NewGame"
        Me.But_NewGame.Size = New System.Drawing.Size(106, 32)
        Me.But_NewGame.TabIndex = 13
        Me.But_NewGame.Text = "&New Game"
        Me.But_NewGame.UseVisualStyleBackColor = False
        '
        'Lab_Score
        '
        Me.Lab_Score.BackColor = System.Drawing.Color.NavajoWhite
        Me.Lab_Score.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lab_Score.Font = New System.Drawing.Font("Comic Sans MS", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab_Score.ForeColor = System.Drawing.Color.Red
        Me.Lab_Score.Location = New System.Drawing.Point(190, 9)
        Me.Lab_Score.Name = "Lab_Score"
        Me.Lab_Score.Size = New System.Drawing.Size(131, 29)
        Me.Lab_Score.TabIndex = 14
        Me.Lab_Score.Text = "Score 9,999"
        '
        'Lab_Lives
        '
        Me.Lab_Lives.BackColor = System.Drawing.Color.NavajoWhite
        Me.Lab_Lives.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lab_Lives.Font = New System.Drawing.Font("Comic Sans MS", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab_Lives.ForeColor = System.Drawing.Color.Red
        Me.Lab_Lives.Location = New System.Drawing.Point(636, 9)
        Me.Lab_Lives.Name = "Lab_Lives"
        Me.Lab_Lives.Size = New System.Drawing.Size(85, 29)
        Me.Lab_Lives.TabIndex = 21
        Me.Lab_Lives.Text = "99 lives"
        '
        'But_OldGame
        '
        Me.But_OldGame.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.But_OldGame.BackColor = System.Drawing.Color.Red
        Me.But_OldGame.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.But_OldGame.Location = New System.Drawing.Point(60, 213)
        Me.But_OldGame.Name = "But_OldGame"
        Me.But_OldGame.Size = New System.Drawing.Size(106, 30)
        Me.But_OldGame.TabIndex = 22
        Me.But_OldGame.Text = "&Old Game"
        Me.But_OldGame.UseVisualStyleBackColor = False
        '
        'Lab_InfoBox
        '
        Me.Lab_InfoBox.BackColor = System.Drawing.Color.NavajoWhite
        Me.Lab_InfoBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Lab_InfoBox.Font = New System.Drawing.Font("Comic Sans MS", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab_InfoBox.ForeColor = System.Drawing.Color.Red
        Me.Lab_InfoBox.Location = New System.Drawing.Point(404, 305)
        Me.Lab_InfoBox.Name = "Lab_InfoBox"
        Me.Lab_InfoBox.Size = New System.Drawing.Size(316, 112)
        Me.Lab_InfoBox.TabIndex = 25
        Me.Lab_InfoBox.Text = "Score 9,999"
        Me.Lab_InfoBox.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Pan_Menu
        '
        Me.Pan_Menu.BackColor = System.Drawing.Color.NavajoWhite
        Me.Pan_Menu.Controls.Add(Me.Lab_Menu_PlayerName)
        Me.Pan_Menu.Controls.Add(Me.But_Menu_SelectPlayerName)
        Me.Pan_Menu.Controls.Add(Me.But_SoundOn2Off)
        Me.Pan_Menu.Controls.Add(Me.But_OldGame)
        Me.Pan_Menu.Controls.Add(Me.But_SoundOff2On)
        Me.Pan_Menu.Controls.Add(Me.But_NewGame)
        Me.Pan_Menu.Controls.Add(Me.But_Menu_About)
        Me.Pan_Menu.Controls.Add(Me.But_Menu_Rules)
        Me.Pan_Menu.Controls.Add(Me.But_Menu_Trophy)
        Me.Pan_Menu.Location = New System.Drawing.Point(250, 34)
        Me.Pan_Menu.Name = "Pan_Menu"
        Me.Pan_Menu.Size = New System.Drawing.Size(627, 344)
        Me.Pan_Menu.TabIndex = 31
        '
        'Lab_Menu_PlayerName
        '
        Me.Lab_Menu_PlayerName.BackColor = System.Drawing.Color.NavajoWhite
        Me.Lab_Menu_PlayerName.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab_Menu_PlayerName.ForeColor = System.Drawing.Color.Black
        Me.Lab_Menu_PlayerName.Location = New System.Drawing.Point(35, 17)
        Me.Lab_Menu_PlayerName.Name = "Lab_Menu_PlayerName"
        Me.Lab_Menu_PlayerName.Size = New System.Drawing.Size(329, 50)
        Me.Lab_Menu_PlayerName.TabIndex = 98
        Me.Lab_Menu_PlayerName.Text = "Usernameasdf"
        Me.Lab_Menu_PlayerName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'But_Menu_SelectPlayerName
        '
        Me.But_Menu_SelectPlayerName.BackColor = System.Drawing.Color.NavajoWhite
        Me.But_Menu_SelectPlayerName.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.But_Menu_SelectPlayerName.ForeColor = System.Drawing.Color.ForestGreen
        Me.But_Menu_SelectPlayerName.Location = New System.Drawing.Point(360, 33)
        Me.But_Menu_SelectPlayerName.Name = "But_Menu_SelectPlayerName"
        Me.But_Menu_SelectPlayerName.Size = New System.Drawing.Size(224, 25)
        Me.But_Menu_SelectPlayerName.TabIndex = 97
        Me.But_Menu_SelectPlayerName.Text = "Not you ? Click here"
        Me.But_Menu_SelectPlayerName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'But_SoundOn2Off
        '
        Me.But_SoundOn2Off.Image = CType(resources.GetObject("But_SoundOn2Off.Image"), System.Drawing.Image)
        Me.But_SoundOn2Off.Location = New System.Drawing.Point(263, 87)
        Me.But_SoundOn2Off.Name = "But_SoundOn2Off"
        Me.But_SoundOn2Off.Size = New System.Drawing.Size(65, 60)
        Me.But_SoundOn2Off.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.But_SoundOn2Off.TabIndex = 53
        Me.But_SoundOn2Off.TabStop = False
        '
        'But_SoundOff2On
        '
        Me.But_SoundOff2On.ErrorImage = CType(resources.GetObject("But_SoundOff2On.ErrorImage"), System.Drawing.Image)
        Me.But_SoundOff2On.Image = CType(resources.GetObject("But_SoundOff2On.Image"), System.Drawing.Image)
        Me.But_SoundOff2On.Location = New System.Drawing.Point(263, 87)
        Me.But_SoundOff2On.Name = "But_SoundOff2On"
        Me.But_SoundOff2On.Size = New System.Drawing.Size(65, 60)
        Me.But_SoundOff2On.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.But_SoundOff2On.TabIndex = 54
        Me.But_SoundOff2On.TabStop = False
        '
        'But_Menu_About
        '
        Me.But_Menu_About.ErrorImage = Nothing
        Me.But_Menu_About.Image = CType(resources.GetObject("But_Menu_About.Image"), System.Drawing.Image)
        Me.But_Menu_About.Location = New System.Drawing.Point(487, 198)
        Me.But_Menu_About.Name = "But_Menu_About"
        Me.But_Menu_About.Size = New System.Drawing.Size(76, 76)
        Me.But_Menu_About.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.But_Menu_About.TabIndex = 50
        Me.But_Menu_About.TabStop = False
        '
        'But_Menu_Rules
        '
        Me.But_Menu_Rules.Image = CType(resources.GetObject("But_Menu_Rules.Image"), System.Drawing.Image)
        Me.But_Menu_Rules.Location = New System.Drawing.Point(483, 87)
        Me.But_Menu_Rules.Name = "But_Menu_Rules"
        Me.But_Menu_Rules.Size = New System.Drawing.Size(80, 76)
        Me.But_Menu_Rules.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.But_Menu_Rules.TabIndex = 48
        Me.But_Menu_Rules.TabStop = False
        '
        'But_Menu_Trophy
        '
        Me.But_Menu_Trophy.Image = CType(resources.GetObject("But_Menu_Trophy.Image"), System.Drawing.Image)
        Me.But_Menu_Trophy.Location = New System.Drawing.Point(263, 198)
        Me.But_Menu_Trophy.Name = "But_Menu_Trophy"
        Me.But_Menu_Trophy.Size = New System.Drawing.Size(80, 70)
        Me.But_Menu_Trophy.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.But_Menu_Trophy.TabIndex = 47
        Me.But_Menu_Trophy.TabStop = False
        '
        'Pic_Margin
        '
        Me.Pic_Margin.BackColor = System.Drawing.Color.Chocolate
        Me.Pic_Margin.BackgroundImage = My.Resources.Resources.Navajo
        Me.Pic_Margin.Location = New System.Drawing.Point(1136, 380)
        Me.Pic_Margin.Name = "Pic_Margin"
        Me.Pic_Margin.Size = New System.Drawing.Size(26, 25)
        Me.Pic_Margin.TabIndex = 42
        Me.Pic_Margin.TabStop = False
        Me.Pic_Margin.Visible = False
        '
        'Lab_Ranking
        '
        Me.Lab_Ranking.BackColor = System.Drawing.Color.NavajoWhite
        Me.Lab_Ranking.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lab_Ranking.Font = New System.Drawing.Font("Comic Sans MS", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab_Ranking.ForeColor = System.Drawing.Color.Red
        Me.Lab_Ranking.Location = New System.Drawing.Point(419, 2)
        Me.Lab_Ranking.Name = "Lab_Ranking"
        Me.Lab_Ranking.Size = New System.Drawing.Size(261, 29)
        Me.Lab_Ranking.TabIndex = 33
        Me.Lab_Ranking.Text = "you are ranked number 99"
        Me.Lab_Ranking.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'But_Menu
        '
        Me.But_Menu.AutoSize = True
        Me.But_Menu.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.But_Menu.BackColor = System.Drawing.Color.Red
        Me.But_Menu.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.But_Menu.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.But_Menu.Location = New System.Drawing.Point(37, 8)
        Me.But_Menu.Name = "But_Menu"
        Me.But_Menu.Size = New System.Drawing.Size(63, 30)
        Me.But_Menu.TabIndex = 36
        Me.But_Menu.Text = "Menu"
        Me.But_Menu.UseVisualStyleBackColor = False
        '
        'Grab
        '
        Me.Grab.BackColor = System.Drawing.Color.NavajoWhite
        Me.Grab.Location = New System.Drawing.Point(1168, 459)
        Me.Grab.Name = "Grab"
        Me.Grab.Size = New System.Drawing.Size(8, 20)
        Me.Grab.TabIndex = 39
        '
        'Pic_Sky
        '
        Me.Pic_Sky.BackColor = System.Drawing.Color.FromArgb(CType(CType(187, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Pic_Sky.Location = New System.Drawing.Point(1136, 411)
        Me.Pic_Sky.Name = "Pic_Sky"
        Me.Pic_Sky.Size = New System.Drawing.Size(31, 33)
        Me.Pic_Sky.TabIndex = 41
        Me.Pic_Sky.TabStop = False
        Me.Pic_Sky.Visible = False
        '
        'Lab_TorpV
        '
        Me.Lab_TorpV.BackColor = System.Drawing.Color.NavajoWhite
        Me.Lab_TorpV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lab_TorpV.Font = New System.Drawing.Font("Comic Sans MS", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab_TorpV.ForeColor = System.Drawing.Color.Red
        Me.Lab_TorpV.Location = New System.Drawing.Point(872, 10)
        Me.Lab_TorpV.Name = "Lab_TorpV"
        Me.Lab_TorpV.Size = New System.Drawing.Size(44, 29)
        Me.Lab_TorpV.TabIndex = 43
        Me.Lab_TorpV.Text = "20"
        '
        'Lab_Level
        '
        Me.Lab_Level.BackColor = System.Drawing.Color.NavajoWhite
        Me.Lab_Level.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lab_Level.Font = New System.Drawing.Font("Comic Sans MS", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab_Level.ForeColor = System.Drawing.Color.Red
        Me.Lab_Level.Location = New System.Drawing.Point(420, 10)
        Me.Lab_Level.Name = "Lab_Level"
        Me.Lab_Level.Size = New System.Drawing.Size(98, 29)
        Me.Lab_Level.TabIndex = 44
        Me.Lab_Level.Text = "Level 99"
        Me.Lab_Level.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Pan_InfoBut
        '
        Me.Pan_InfoBut.Controls.Add(Me.Lab_TorpH)
        Me.Pan_InfoBut.Controls.Add(Me.Label3)
        Me.Pan_InfoBut.Controls.Add(Me.Label2)
        Me.Pan_InfoBut.Controls.Add(Me.Lab_Lives)
        Me.Pan_InfoBut.Controls.Add(Me.Lab_Level)
        Me.Pan_InfoBut.Controls.Add(Me.Lab_Score)
        Me.Pan_InfoBut.Controls.Add(Me.Lab_TorpV)
        Me.Pan_InfoBut.Controls.Add(Me.But_Menu)
        Me.Pan_InfoBut.Location = New System.Drawing.Point(-1, 451)
        Me.Pan_InfoBut.Name = "Pan_InfoBut"
        Me.Pan_InfoBut.Size = New System.Drawing.Size(1108, 48)
        Me.Pan_InfoBut.TabIndex = 45
        '
        'Lab_TorpH
        '
        Me.Lab_TorpH.BackColor = System.Drawing.Color.NavajoWhite
        Me.Lab_TorpH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lab_TorpH.Font = New System.Drawing.Font("Comic Sans MS", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab_TorpH.ForeColor = System.Drawing.Color.Red
        Me.Lab_TorpH.Location = New System.Drawing.Point(981, 10)
        Me.Lab_TorpH.Name = "Lab_TorpH"
        Me.Lab_TorpH.Size = New System.Drawing.Size(38, 29)
        Me.Lab_TorpH.TabIndex = 47
        Me.Lab_TorpH.Text = "99"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.NavajoWhite
        Me.Label3.Font = New System.Drawing.Font("Wingdings 3", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(1023, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 28)
        Me.Label3.TabIndex = 46
        Me.Label3.Text = ChrW(&HF044)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.NavajoWhite
        Me.Label2.Font = New System.Drawing.Font("Wingdings 3", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(916, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 25)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = ChrW(&HF04A)
        '
        'Tim_Fireworks
        '
        '
        'But_Exit
        '
        Me.But_Exit.AutoSize = True
        Me.But_Exit.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.But_Exit.BackColor = System.Drawing.Color.Red
        Me.But_Exit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.But_Exit.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.But_Exit.Location = New System.Drawing.Point(1113, 458)
        Me.But_Exit.Name = "But_Exit"
        Me.But_Exit.Size = New System.Drawing.Size(49, 30)
        Me.But_Exit.TabIndex = 46
        Me.But_Exit.Text = "Exit"
        Me.But_Exit.UseVisualStyleBackColor = False
        '
        'Frm_SubMarine
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.NavajoWhite
        Me.CancelButton = Me.But_Exit
        Me.ClientSize = New System.Drawing.Size(1200, 498)
        Me.Controls.Add(Me.But_Exit)
        Me.Controls.Add(Me.Pan_InfoBut)
        Me.Controls.Add(Me.Lab_InfoBox)
        Me.Controls.Add(Me.Pic_Margin)
        Me.Controls.Add(Me.Pic_Sky)
        Me.Controls.Add(Me.Lab_Ranking)
        Me.Controls.Add(Me.Pan_Menu)
        Me.Controls.Add(Me.Grab)
        Me.Controls.Add(Me.Pan_Game)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Frm_SubMarine"
        Me.Text = "UFO"
        CType(Me.Pan_Game, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pan_Menu.ResumeLayout(False)
        Me.Pan_Menu.PerformLayout()
        CType(Me.But_SoundOn2Off, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.But_SoundOff2On, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.But_Menu_About, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.But_Menu_Rules, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.But_Menu_Trophy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_Margin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_Sky, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pan_InfoBut.ResumeLayout(False)
        Me.Pan_InfoBut.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Timer_Main As System.Windows.Forms.Timer
    Friend WithEvents Pan_Game As System.Windows.Forms.PictureBox
    Friend WithEvents But_NewGame As System.Windows.Forms.Button
    Friend WithEvents Lab_Score As System.Windows.Forms.Label
    Friend WithEvents Lab_Lives As System.Windows.Forms.Label
    Friend WithEvents But_OldGame As System.Windows.Forms.Button
    Friend WithEvents Lab_InfoBox As System.Windows.Forms.Label
    Friend WithEvents Pan_Menu As System.Windows.Forms.Panel
    Friend WithEvents Lab_Menu_PlayerName As System.Windows.Forms.Label
    Friend WithEvents But_Menu_SelectPlayerName As System.Windows.Forms.Label
    Friend WithEvents But_SoundOn2Off As System.Windows.Forms.PictureBox
    Friend WithEvents But_SoundOff2On As System.Windows.Forms.PictureBox
    Friend WithEvents But_Menu_About As System.Windows.Forms.PictureBox
    Friend WithEvents But_Menu_Rules As System.Windows.Forms.PictureBox
    Friend WithEvents But_Menu_Trophy As System.Windows.Forms.PictureBox
    Friend WithEvents Lab_Ranking As System.Windows.Forms.Label
    Friend WithEvents But_Menu As System.Windows.Forms.Button
    Friend WithEvents Grab As System.Windows.Forms.TextBox
    Friend WithEvents Pic_Sky As System.Windows.Forms.PictureBox
    Friend WithEvents Pic_Margin As System.Windows.Forms.PictureBox
    Friend WithEvents Lab_TorpV As System.Windows.Forms.Label
    Friend WithEvents Lab_Level As System.Windows.Forms.Label
    Friend WithEvents Pan_InfoBut As System.Windows.Forms.Panel
    Friend WithEvents Tim_Fireworks As System.Windows.Forms.Timer
    Friend WithEvents Lab_TorpH As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents But_Exit As System.Windows.Forms.Button
End Class
