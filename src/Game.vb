Option Explicit On

Module Game

    '--------------------------------------------------------------------------------
    '  Constant Declarations
    '--------------------------------------------------------------------------------
Public Const TorpReturn As Short = 3

    '--------------------------------------------------------------------------------
    '  Variable Declarations
    '--------------------------------------------------------------------------------

    Public LevBombs() As Short = New Short() {0, 1, 2, 2, 3, 3, 4, 4, 5, 5, 6, 6, 7, 7, 8, 8, 9, 9, 10, 10, 11}
    ''' <summary>
    ''' Per-level tables indexed by Common.Level. Index 0 is unused, so the 21 entries cover levels
    ''' 1 to 20; higher levels use level 20's entry.
    ''' </summary>
    Public LevShipY() As Short = New Short() {0, 1, 1, 1, 1, 2, 2, 2, 3, 3, 3, 4, 4, 4, 5, 5, 5, 6, 6, 7, 8}
    Public LevShipR() As Short = New Short() {0, 1, 1, 2, 2, 2, 3, 3, 3, 4, 4, 4, 5, 5, 5, 6, 6, 6, 7, 7, 8}
    Public LevBombInc() As Short = New Short() {0, 50, 50, 50, 50, 100, 100, 100, 100, 100, 100, 100, 100, 100, 100, 100, 100, 100, 100, 100, 100}
    Private LastDirection As Short
    Private LastCol As Short
    Private GrillID As Short

    '--------------------------------------------------------------------------------
    '  Method Declarations
    '--------------------------------------------------------------------------------

Public Sub Sub_Launch()

        DebugStuff.StackSub("Sub_Launch")

        ' One sub at a time, at most one launch per 1.0 tick interval.
        If LiveGroups(G_Subma) >= 1 Then Exit Sub            'one sub at time
        If Ticking(TickSub, 1.0) Then Exit Sub

        ' sub location (either new position or restarting)
        If SubRestore Then
            ' A restored game keeps its lives; only a fresh launch costs one.
            Row = RowSubInit : Col = ColSubInit             ' restored latest game
            SubRestore = False
        Else
            Row = RowCave : Col = ColCave                   'sub starts in cave
            GotTorpH = 0 : GotTorpV = 0                     'needs new arm mod
            AirLevel = 0                                    'set tanks to full
            Lives -= 1
        End If

        Call Do_Sprite_New(T_Subma, Row, Col, 0, 0, False)
        ' Do_Sprite_New sets SpriteID, so it must be read after the call.
        SubID = SpriteID                                    ' need to get AFTER do call
        Gmatrix.Sprite_Create(Row, Col)
        If SubID = 0 Then Exit Sub                          ' none left
        UserFireKey = "" : UserMoveKey = ""
        AirLevel = 0 : Sub_ImageUpdate(0) : Sub_ReArm()
        SubInCave = True                                    ' yes, it is

    End Sub
Public Sub Game_PostMove()

        DebugStuff.StackSub("Game_PostMove")

        ' Only the sub sprite, and only when not hit.
        If SpriteID <> SubID Then Exit Sub
        If ThisSprite.Hit Then Exit Sub

        ' if you've reached the top (you got a grill), then relocate the sub

        ThisSprite.RowInc = 0 : ThisSprite.ColInc = 0       ' stop user further moves (after post moves)

        If SubInCave Then                                   ' finished cave start?
            Col = ThisSprite.Col
            ' how far away from grill to causes removal
            ' as well as letting user move sub to other places)

            If Col < ColGrill - SubWidth Then
                SubInCave = False                           ' no longer in cave
                Grill_Make()
            Else
                ' column is STILL over grill
            End If
        End If


    End Sub
Public Sub Sub_ReArm()

        DebugStuff.StackSub("Sub_ReArm")

        GotTorpH = 10 : GotTorpV = 20                       ' outta do it then
        Sprites(SubID).Hit = False                          ' be sure not hit
        Sprites(SubID).RowInc = 0 : Sprites(SubID).ColInc = 0 ' nor pushing on into the grill

    End Sub
Public Sub Sub_ImageUpdate(ByVal LevelInc As Short)

        DebugStuff.StackSub("Sub_ImageUpdate")

        If SubID = 0 Then Exit Sub                          ' no sub
        AirLevel += LevelInc                                ' change current air level

        ' Sets the shared SpriteID, ThisSprite and ThisType to the sub. Callers see these changed
        ' after the call.
        SpriteID = SubID                                    ' ID, Row and col are packed into sprites
        ThisSprite = Sprites(SubID)                         '
        ThisType = Types(T_Subma)                           ' change to update sprite type image

        Select Case AirLevel

            Case 0
                ThisType.ImagesUpdate(My.Resources.SubLeft, My.Resources.SubRight)
            Case 1
                ThisType.ImagesUpdate(My.Resources.SubLeft1, My.Resources.SubRight1)
            Case 2
                ThisType.ImagesUpdate(My.Resources.SubLeft2, My.Resources.SubRight2)
            Case 3
                ThisType.ImagesUpdate(My.Resources.SubLeft3, My.Resources.SubRight3)
            Case 4
                ThisType.ImagesUpdate(My.Resources.SubLeft4, My.Resources.SubRight4)
                Com_Sound(K_SoundAirLow)
            ' Also catches a negative AirLevel. It returns before the redraw and the TickAir
            ' reset, and leaves SubID at 0.
            Case Else
                Com_Sound(K_SoundFog)
                Do_StampActivate()
                SubID = 0 : Exit Sub                        ' none left
        End Select
        Row = ThisSprite.Row : Col = ThisSprite.Col
        ' Moving to the same cell forces the matrix to pick up the new image.
        Gmatrix.Sprite_Move(Row, Col, Row, Col)             ' force the new array counter & image
        TickReSet(TickAir)                                  ' needed for timer control
    End Sub
Public Sub Sub_ProcessCommand()

        DebugStuff.StackSub("Sub_ProcessCommand")

        If ThisSprite.Hit Then Exit Sub

        Select Case UserMoveKey
            Case Keys.Left
                Sub_UserCommand1(0, -1)
            Case Keys.Right
                Sub_UserCommand1(0, 1)
            ' Row numbers grow upward: the bed is at MatrixMinR and sea level is above it, so Up
            ' is +1 and Down is -1.
            Case Keys.Up
                Sub_UserCommand1(1, 0)
            Case Keys.Down
                Sub_UserCommand1(-1, 0)
        End Select

        Select Case UserFireKey
            Case Keys.Space, Keys.Enter
                Torp_Launch()
                UserFireKey = "" ' wait for next keystroke
        End Select

    End Sub
    Private Sub Sub_UserCommand1(ByVal RowInc As Short, ByVal ColInc As Short)


        ThisSprite.RowInc = RowInc : ThisSprite.ColInc = ColInc
        ' Cleared so one keypress gives one step. Game_PostMove zeroes the increments after the
        ' move.
        UserMoveKey = ""

    End Sub
Public Function Game_RowAboveMaxProcess() As Boolean

        DebugStuff.StackSub("Game_RowAboveMaxProcess")

        ' Type 1 (the sub) surfacing refills the air. Type 4 is the vertical torpedo. Any other
        ' type falls through and returns False.
        Select Case ThisSprite.Type
            Case T_Subma
                AirLevel = 0 : Sub_ImageUpdate(0)
                Return True
            Case T_Torps
                If Common.Level > 3 Then
                    ' auto refire torps when moved up top
                    ThisSprite.RowInc = -LevBombInc(Math.Min(Common.Level, UBound(LevBombInc))) : ThisSprite.RowFract = SeaLevel * 100
                    ThisSprite.Hit = False
                    Gmatrix.Sprite_Move(Row, Col, SeaLevel, Col) ' so reset will work
                    Return True
                Else
                    ThisSprite.HitRule = R_Dies ' rule not report
                    Return False
                End If

        End Select

    End Function
Public Sub Ship_Launch()

        DebugStuff.StackSub("Ship_Launch")

        If Common.Ticking(TickShip, 2.0) Then Exit Sub
        ' Ship_Launch1 returns Nothing when neither ship fits, and CType turns that into 0.
        Type = CType(Ship_Launch1(), Short)
        If Type = 0 Then Call Ship_Launch2() : Exit Sub ' none of the above
        Row = SeaLevel                                      'initial values

        Select Case Common.C_Random(1, 2)
            Case 1
                Col = MatrixMaxC - 1 : RowInc = 0 : ColInc = -1 ' going backwards
            Case 2
                Col = MatrixMinC + 1 : RowInc = 0 : ColInc = 1 ' going forwards

        End Select

        Call Do_Sprite_New(Type, Row, Col, RowInc, ColInc, False)
        Gmatrix.Sprite_Create(Row, Col)
        ' Kept so a yacht launch follows the last ship's column and direction.
        LastDirection = ColInc  ' incase 'insurance' launch is done
        LastCol = Col
        Common.TickReSet(TickShip)

    End Sub
    Private Function Ship_Launch1() As Object

        ' try for middling ship

        If Common.C_Chance(2, 3) AndAlso LiveTypes(T_ShipY) < LevShipY(Math.Min(Common.Level, UBound(LevShipY))) Then Return T_ShipY
        If LiveTypes(T_ShipR) < LevShipR(Math.Min(Common.Level, UBound(LevShipR))) Then Return T_ShipR
        Return Nothing
    End Function
    Private Sub Ship_Launch2()

        '  Here we have a max to accomadate addtl ship launches and a slower
        '  reurn time (since little demand)
        If LiveTypes(T_Yacht) > 1 Then Exit Sub             'no > than 2 yachts
        If Common.Ticking(TickYacht, 3.0) Then Exit Sub
        Col = LastCol    ' insurance launch (if too many rockets)
        Call Do_Sprite_New(T_Yacht, SeaLevel, Col, 0, LastDirection, False)
        Gmatrix.Sprite_Create(SeaLevel, Col)
        Common.TickReSet(TickYacht)

    End Sub
Private Sub Torp_Launch()

        DebugStuff.StackSub("Torp_Launch")

        ' ok to release yet?
        If Common.Ticking(TickTorp, 0.3) Then Exit Sub


        ' single torp (vertical) or multiple torps (left/right depending on last direction)?
        ' vertical is always done up higher in the sea
        If ThisSprite.Row >= (SeaLevel - 1) Then

            If GotTorpH = 0 Then Exit Sub                      ' no torps left
            GotTorpH -= 1                                      ' one if gone
            If ThisSprite.ColIncPrev > 0 Then
                ' target right
                Call Do_TargetLaunch(T_TorpH, SeaLevel, MatrixMaxC, SeaLevel, ThisSprite.Col + SubColTorpR)
            Else
                ' target left
                Call Do_TargetLaunch(T_TorpH, SeaLevel, MatrixMinC, SeaLevel, ThisSprite.Col + SubColTorpL)
            End If
        Else
            If GotTorpV = 0 Then Exit Sub                       ' none left
            GotTorpV -= 1                                       ' one is gone
            Call Do_TargetLaunch(T_Torps, 999, ThisSprite.Col, ThisSprite.Row + 4, ThisSprite.Col)

        End If

        ' Reached only when a torp was launched, so an empty magazine does not restart the delay.
        Call Common.TickReSet(TickTorp)

    End Sub
    Private Sub Grill_Make()

        DebugStuff.StackSub("Grill_Make")

        ' Only one grill (group 9) at a time.
        If LiveGroups(G_ReArm) = 1 Then Exit Sub
        ' Grill spans rows RowGrill to MatrixMinR + 6 (6 rows) and columns ColGrill to MatrixMaxC
        ' - 2 (2 columns).
        Init_Rocks1(T_ReArm, G_ReArm, My.Resources.Grill, RowGrill, MatrixMinR + 6, ColGrill, MatrixMaxC - 2)
        GrillID = SpriteID


    End Sub
    Private Sub Grill_Kill()

        DebugStuff.StackSub("Grill_Kill")

        If GrillID = 0 Then Exit Sub
        ' Do_SpriteUnPaintKill takes no arguments, so the shared sprite, type, Row and Col are
        ' loaded first.
        SpriteID = GrillID
        ThisSprite = Sprites(SpriteID)
        ThisType = Types(ThisSprite.Type)

        Row = ThisSprite.Row : Col = ThisSprite.Col
        Do_Sprite_UnPaintKill()                 ' true case
        GrillID = 0

    End Sub
Public Sub Init_RocksNgrill()

        ' bottom & sides

        Init_Rocks1(T_Rocks1, G_Rocks, My.Resources.RocksBed, MatrixMinR, MatrixMinR, MatrixMinC, MatrixMaxC)
        Init_Rocks1(T_Rocks2, G_Rocks, My.Resources.RocksL, MatrixMinR + 1, SeaLevel - 1, MatrixMinC, MatrixMinC)
        Init_Rocks1(T_Rocks3, G_Rocks, My.Resources.RocksR, MatrixMinR + 1, SeaLevel - 1, MatrixMaxC, MatrixMaxC)

        ' cave top
        Init_Rocks1(T_Rocks4, G_Rocks, My.Resources.CaveRoof, MatrixMinR + 7, MatrixMinR + 7, MatrixMaxC - 11, MatrixMaxC - 1)

        ' grill & sub

        RowGrill = MatrixMinR + 1
        ColGrill = MatrixMaxC - 3
        RowCave = MatrixMinR + 2
        ColCave = ColGrill - SubWidth
        Grill_Make()

    End Sub
    Private Sub Init_Rocks1(ByVal Type As Short, ByVal Group As Short, ByVal ImageF As System.Drawing.Image, ByVal Row As Short, ByVal RowF As Short, ByVal Col As Short, ByVal ColF As Short)

        Dim Wide, High As Short

        ' Both ends are inclusive: the cave roof from MatrixMaxC - 11 to MatrixMaxC - 1 is 11
        ' wide.
        Wide = ColF - Col + 1
        High = RowF - Row + 1

        ' A type is built only once. Later calls with the same Type keep its first image and size.
        If Types(Type) Is Nothing Then
            Types(Type) = New SpriteType(Type, Group, 0, 0, 0, 99, 0)
            Types(Type).LayersMisc_Put(1, Wide, High)
            Types(Type).ImagesPut(ImageF, ImageF)
        End If

        Do_Sprite_New(Type, Row, Col, 0, 0, False)      ' for main screen stuff
        Gmatrix.Sprite_Create(Row, Col)
    End Sub
Public Sub GameSave()

        DebugStuff.StackSub("GameSave")

        If User.UserNone Then Exit Sub                          ' no user, no save

        ' remove the game stuff completely
        'if user hasn't started a game

        Call Do_GameRemove()
        ' Removes the game even when nothing is saved. A zero score writes nothing.
        If Userscore = 0 Then Exit Sub

        INI_Sect = UserName & " Game"
        User.UserInfoPut()

        C_INIputgetK("put", "Lives", Lives, 1)
        C_INIputgetK("put", "Level", Level, 1)

        ' layer subs are handled with sprites
        ThisSprite = Sprites(SubID)
        ' Without a live sub, only lives and level are saved.
        If ThisSprite Is Nothing Then Exit Sub

        C_INIputgetK("put", "AirLevel", AirLevel, 1)
        C_INIputgetK("put", "GotTorpH", GotTorpH, 0)
        C_INIputgetK("put", "GotTorpV", GotTorpV, 0)

        C_INIputgetK("put", "SubRow", ThisSprite.Row, 0)
        C_INIputgetK("put", "SubCol", ThisSprite.Col, 0)


    End Sub
Public Sub GameLoad()

        DebugStuff.StackSub("GameLoad")

        User.UserInfoGet()
        INI_Sect = UserName & " Game"

        C_INIputgetK("get", "Lives", Lives, 1)
        C_INIputgetK("get", "Level", Level, 1)

        ' layer subs are handled with sprites

        C_INIputgetK("get", "AirLevel", AirLevel, 1)
        C_INIputgetK("get", "GotTorpH", GotTorpH, 0)
        C_INIputgetK("get", "GotTorpV", GotTorpV, 0)

        C_INIputgetK("get", "SubRow", RowSubInit, 0) : C_INIputgetK("get", "SubCol", ColSubInit, 0)
        ' A saved SubRow of 0 counts as no saved sub, so the next launch starts in the cave.
        SubRestore = (RowSubInit > 0)

    End Sub
Public Sub MakeLoads()

        DebugStuff.StackSub("MakeLoads")

        ' GameShowStatus adds a life for level 1 and the first launch takes one.
        Userscore = 0 : PrevLevel = 0 : Lives = 3
        SubRestore = False                                  ' sub starts in the cave
        Call GameRun()

    End Sub
Public Sub GameResume()

        DebugStuff.StackSub("GameResume")

        Call GameLoad()
        PrevLevel = Level                                   ' keep the saved lives
        Call GameRun()

    End Sub
Public Sub GameRun()

        DebugStuff.StackSub("GameRun")

        Call Frm_Menu.Menu_On(False)
        Frm_SubMarine.Refresh()

        '   add fun fireworks
        Call FireWorks_Run()

    End Sub
    Public Sub GameRun2()
        Call Do_ClearGridAndSprites()
        GameShowStatus()
        Painter.Margins()

        Call Init_RocksNgrill()
        Frm_SubMarine.Grab.Focus()

        ' Flags are set before the main timer starts so its first tick sees them.
        OnceOnly = True
        ExitTimer = False
        Frm_SubMarine.Timer_Main.Enabled = True
    End Sub

Public Sub GameShowStatus()
    ' new level?

    Level = Int(Userscore / 500) + 1
    If Level = 0 Then Level = 1

    ' A jump of several levels at once still adds only one life. The first pass (PrevLevel 0) also
    ' adds a life, but without the sound.
    If Level > PrevLevel Then

        ' if not first time, user gains a life

        If PrevLevel > 0 Then Com_Sound(K_SoundLives)
        Lives += 1 : PrevLevel = Level
    End If

    ' refresh status
    Frm_SubMarine.Lab_Level.Text = "Level " & CStr(Level)
    Frm_SubMarine.Lab_Lives.Text = CStr(Lives) & " lives"
    Frm_SubMarine.Lab_Ranking.Text = Trophy_GetRank()
    Frm_SubMarine.Lab_Ranking.Visible = (Frm_SubMarine.Lab_Ranking.Text <> "")
    Frm_SubMarine.Lab_Score.Text = "Score " & User_ScoreAdd(0)
    Frm_SubMarine.Lab_TorpV.Text = CStr(GotTorpV)
    Frm_SubMarine.Lab_TorpH.Text = CStr(GotTorpH)

End Sub
End Module
