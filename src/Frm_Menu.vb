' Shows or hides the menu panel on the main form and hands each menu button to its action. Menu_On
' sets the player name, which sound button shows and whether an old game can be resumed, and then
' InitMenuBoxes hides the info box while the menu is up.
Imports Submarine.Common

Public Module Frm_Menu

    Public Sub Menu_On(ByVal ShowMenu As Boolean)
        ' Turn menu on or offf
        StackMain("Menu_On")
        Frm_SubMarine.Pan_Menu.Visible = ShowMenu
        If ShowMenu Then
            Menu_SelectPlayerName()
            ' Both sound buttons sit at the same spot; only the one for the player's setting shows.
            Frm_SubMarine.But_SoundOn2Off.Visible = SoundFlag
            Frm_SubMarine.But_SoundOff2On.Visible = Not SoundFlag
            ' A score above zero means a game was under way, so Old Game is offered and the first
            ' button reads New Game.
            If Userscore > 0 Then
                Frm_SubMarine.But_NewGame.Visible = True
                Frm_SubMarine.But_NewGame.Text = "&New Game"
                Frm_SubMarine.But_OldGame.Visible = True
            Else
                Frm_SubMarine.But_NewGame.Visible = True
                Frm_SubMarine.But_NewGame.Text = "&Start Game"
                Frm_SubMarine.But_OldGame.Visible = False
            End If
            InitMenuBoxes()
        End If
    End Sub
    Private Sub InitMenuBoxes()
        StackMain("InitMenuBoxes")
        If UserName = "" Then
            Menu_SelectPlayerName()
        Else
            Frm_SubMarine.Lab_Menu_PlayerName.Text = UserName
        End If
        ' This relies on Menu_On setting Pan_Menu.Visible first, since the info box always takes
        ' the opposite visibility.
        Frm_SubMarine.Lab_InfoBox.Visible = Not Frm_SubMarine.Pan_Menu.Visible
    End Sub
    Public Sub Menu_SelectPlayerName()
        StackMain("Menu_SelectPlayerName")
        UserGet()
        Frm_SubMarine.Lab_Menu_PlayerName.Text = UserName
    End Sub
    Public Sub Menu_SoundOn2Off_Flip(ByVal SoundOn As Boolean)
        StackMain("Menu_SoundOn2Off_Flip")
        ' The two buttons swap, so pressing one shows the other.
        Frm_SubMarine.But_SoundOn2Off.Visible = SoundOn
        Frm_SubMarine.But_SoundOff2On.Visible = Not SoundOn
        User.SoundOnOff_Flip(SoundOn)
    End Sub
    Public Sub Menu_Rules()
        StackMain("Menu_Rules")
        Rules.Show()
    End Sub
    Public Sub Menu_Trophy()
        StackMain("Menu_Trophy")
        MsgBox(TrophyStuff.Trophy_GetList)
    End Sub
    Public Sub Menu_About()
        StackMain("Menu_About")
        MsgBox("TBA")
    End Sub
    Public Sub Menu_NewGame()
        StackMain("Menu_NewGame")
        MakeLoads()
    End Sub
    Public Sub Menu_OldGame()
        StackMain("Menu_OldGame")
        GameResume()
    End Sub
End Module
