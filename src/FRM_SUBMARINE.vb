Imports Submarine.Common
Imports Submarine.Common_INI
Imports Submarine.MyCommon

Public Class Frm_SubMarine

    Private Graphics As System.Drawing.Graphics

    Private Sub Sub_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        StackMain("Sub_Load")
        MsgBoxTitle = "Submarine"
        ' The INI folder must exist before the saved form position is read from it.
        C_CreateMyINIfolder()
        C_INIgetFormPosn(Me, MsgBoxTitle)
        Text = MsgBoxTitle + Version

        DebugInit(Me)

        User.Initialise(Me) ' don't like using the module name
        User.LastUserGet()
        Menu_On(True)
        Lab_Ranking.Visible = False
        PanGame = Pan_Game
        ' Graphics and grid objects are created here, before the board is cleared.
        Initialise_Graphics()

        Do_ClearGridAndSprites()
        Process_Game_Params()

        D_InfoDisplay(UserName, "")

        Lab_Level.Text = ""
        Lab_Lives.Text = ""
        Lab_Score.Text = ""
        Lab_TorpV.Text = ""
        Lab_TorpH.Text = ""
        Lab_Ranking.Visible = False
        Timer_Main.Interval = 100
        ' 1000 ms / 100 ms gives 10 ticks per second.
        TicksPerSec = 1000 / Timer_Main.Interval
        Com_Sound(K_SoundBubble)
    End Sub

    Private Sub Timer_Main_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Main.Tick
        Dim I As Short

        StackMain("Timer_Main_Tick")
        ' ExitTimer is checked again inside the sprite loop, so a stop raised while one sprite is
        ' handled ends the tick at once.
        If ExitTimer Then
            Timer_Main.Enabled = False
            Exit Sub
        End If
        ' The sky is painted on the first tick only, and the tick count and every ticker start from
        ' zero there, so a game started after another waits no longer than the first one did.
        If OnceOnly Then
            PaintSky()
            TimerTick = 0
            TickAir = 0 : TickTorp = 0 : TickYacht = 0 : TickSub = 0 : TickShip = 0 : TickBomb = 0
            OnceOnly = False
        End If

        If Lives < 1 Then
            ' The timer is stopped first so game over runs just once.
            Timer_Main.Enabled = False
            ShowGameOver()
            Exit Sub
        End If

        For I = 1 To SpritesMax
            If ExitTimer Then Exit Sub
            SpriteID = I
            ' Slots run from 1 to SpritesMax; empty ones are skipped.
            If Sprites(SpriteID) IsNot Nothing Then
                ' ThisSprite, ThisType, Row and Col are shared state read by the Do_ routines
                ' below, so they must be set before any of them runs.
                ThisSprite = Sprites(SpriteID)
                ThisType = Types(ThisSprite.Type)
                Row = ThisSprite.Row
                Col = ThisSprite.Col
                StackMain("Timer_Loop for " & SpriteID)

                If Bug1 Then Debug_Masters()
                If Bug2 Then Debug_Masters()

                If ThisSprite.Hit Then
                    Select Case ThisSprite.HitRule
                        Case HR.Kill        'Me been load, hit by waves, get unpainted
                            Do_Sprite_UnPaintKill()
                        Case HR.Bounce      'Bounce a torp (right leaving angle same as coming in angle, land on sea okay)
                            Do_Bounce(Row, Col)
                        Case HR.Move        'Move bomb, dropped in wrong direction
                            ' Clearing Hit makes this rule act on one tick only.
                            ThisSprite.Hit = False
                            Do_Move(Row, Col)
                        Case HR.Stop        ' Enemy sub
                            ThisSprite.Hit = False
                            ThisSprite.RowInc = 0
                        Case HR.TorpBang, HR.BangKill, HR.BangBelow
                            Com_Sound(K_SoundExplode)
                            Do_Sprite_UnPaintKill()
                            ' Points count only when nonzero.
                            If ThisType.Points Then
                                User_ScoreAdd(ThisType.Points)
                            End If
                            Do_BangLaunch(Row, Col)
                        Case HR.ReArm
                            Sub_ReArm()
                        Case HR.Activate        ' Activating a Stamp
                            Do_StampActivate()
                            ' Zero matches no slot, since slots start at 1, so no sprite takes sub
                            ' commands until SubID is set again.
                            SubID = 0
                        Case HR.Stamping        ' Stamping a TF sub
                            Do_StampIt()
                        Case Else
                            ' Any other HitRule breaks into the debugger.
                            Stop
                    End Select
                Else        ' not Hit
                    Do_Move(Row, Col)


                    If SpriteID = SubID Then
                        Sub_ProcessCommand()                            'Sub only, reset descend if App asked him too
                    End If
                    Do_BombLaunch() 'If his ?, Launch bomb
                End If

            End If  'Sprite is active
        Next I
        Sub_Launch()
        TimerTick += 1
        If Not Ticking(TickAir, 30) Then Sub_ImageUpdate(1)

        Ship_Launch()
        GameShowStatus()
    End Sub


    Public Sub ShowGameOver()

        Com_Sound(K_SoundFog)
        ' Adding 0 reads the current score without changing it.
        Lab_InfoBox.Text = "Game over, final score " & User_ScoreAdd(0) & vbCr & TrophyStuff.Trophy_GetRank()
        Lab_InfoBox.Visible = True
        ' Refresh draws the message before the game is removed.
        Refresh()
        Do_GameRemove()
        GameScorePut()
        GameShowStatus()
        ' Cleared last, after the score is stored; with zero the menu offers only Start Game and
        ' closing skips the save.
        Userscore = 0
    End Sub

    Public Sub Initialise_Graphics()


        ' Drawing done through this Graphics is not kept when the control repaints.
        Graphics = Pan_Game.CreateGraphics()
        AddHandler MyBase.MouseDown, AddressOf IgnoreThis

        Gmatrix = New Grid
        ThisBlock = New Block(0)
        ThisType = New SpriteType(0, 0, 0, 0, 0, 99, 0)
        ThisSprite = New Sprite(0, 0, 0, 0, 0, 0, False)
        ' Sea and sky colours come from the designer back colours; Pic_Sky stays hidden and only
        ' holds its colour.
        SeaColor = Pan_Game.BackColor
        SkyColor = Pic_Sky.BackColor
        Gmatrix.KillAll()
    End Sub

    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        C_INIputFormPosn(Me, MsgBoxTitle)
        ' Only a game in progress is saved; behind the menu a game is saved already or only offered.
        If Userscore > 0 AndAlso Not Pan_Menu.Visible Then
            GameSave()
        End If
        Debug_Put()
    End Sub

    Private Sub Grab_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grab.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Space
                ' Only the latest key is kept for the timer to read; Handled stops the text box
                ' acting on it.
                UserFireKey = e.KeyCode
                e.Handled = True
            Case Keys.Left, Keys.Up, Keys.Right, Keys.Down
                UserMoveKey = e.KeyCode
                e.Handled = True
        End Select
    End Sub

    Private Sub IgnoreThis(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Just to stop the double-click stuff
    End Sub

    Private Sub ButExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_Exit.Click
        Close()
    End Sub

    Private Sub But_Menu_SelectPlayerName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_Menu_SelectPlayerName.Click
        ' The menu is shown anew, so it offers the chosen player's game and sound setting.
        Menu_On(True)
    End Sub

    Private Sub But_Menu_Rules_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_Menu_Rules.Click
        Menu_Rules()
    End Sub

    Private Sub But_SoundOn2Off_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_SoundOn2Off.Click
        Menu_SoundOn2Off_Flip(False)
    End Sub

    Private Sub But_SoundOn2On_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_SoundOff2On.Click
        Menu_SoundOn2Off_Flip(True)
    End Sub

    Private Sub But_Menu_Trophy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_Menu_Trophy.Click
        Menu_Trophy()
    End Sub

    Private Sub But_Menu_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_Menu_About.Click
        Menu_About()
    End Sub

    Private Sub But_Menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_Menu.Click
        ' The game stops behind the menu, and is saved first so Old Game can resume it.
        Timer_Main.Enabled = False
        GameSave()
        Menu_On(True)
    End Sub

    Private Sub But_Menu_NewGame(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_NewGame.Click
        Menu_NewGame()
    End Sub
    Private Sub But_Menu_OldGame(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_OldGame.Click
        Menu_OldGame()
    End Sub

    Private Sub Tim_Fireworks_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tim_Fireworks.Tick
        FireWorks_Tick()
    End Sub

End Class
