''' <summary>
''' Creates, moves, bounces, stamps and removes sprites on the game grid, and settles what happens
''' when two sprites collide. Each routine works on shared globals rather than parameters: SpriteID,
''' ThisSprite, ThisType, Row and Col must point at the current sprite before a routine is called,
''' and Do_Sprite_New repoints them at the sprite it creates. Each new sprite takes the lowest free
''' slot in Sprites and bumps the live group and type counts, and release reverses both. Moves go
''' through Gmatrix and collisions record a HitRule on each sprite, which later game code acts on.
''' </summary>
Module CommonDo

    ''' <summary>
    ''' Type for the next debris piece; Do_BangLaunch1 cycles it from T_Deb1 to T_Deb4, so the
    ''' debris types must be consecutive values.
    ''' </summary>
    Dim Deb As Short = T_Deb1

    ''' <summary>
    ''' Scratch values shared by the launch, bounce and move routines; they hold nothing between
    ''' calls.
    ''' </summary>
    Dim TargetMinusLaunchCol As Short
    Dim TargetMinusLaunchRow As Short
    Dim RowInc As Short
    Dim ColInc As Short
    Dim RowNew As Integer
    Dim ColNew As Integer

    Public Sub Do_TargetLaunch(ByVal Type As Short, ByVal TargetRow As Short, ByVal TargetCol As Short, ByVal LaunchRow As Short, ByVal LaunchCol As Short)
        StackSub("Do_TargetLaunch")
        On Error GoTo ErrorHandler
        ' Fires only while three or fewer sprites of this type are alive, because any count above
        ' 2 exits before a shot is made.
        If LiveTypes(Type) > 2 Then Exit Sub
        Com_Sound(K_Soundshoot)
        ' The shot starts one column right of the launcher.
        Col = LaunchCol + 1
        Row = LaunchRow
        TargetMinusLaunchCol = TargetCol - Col
        TargetMinusLaunchRow = TargetRow - Row
        ' The axis with the larger converted delta steps a whole cell (100 hundredths), and the
        ' other steps in proportion. For example, 3 rows and 10 columns away gives ColInc 100 and
        ' RowInc 3*100/10 = 30.
        If Signed2UnsignedShort(TargetMinusLaunchCol) > Signed2UnsignedShort(TargetMinusLaunchRow) Then
            ColInc = 100
            RowInc = CShort(TargetMinusLaunchRow * 100 / TargetMinusLaunchCol)
        Else
            RowInc = 100
            ColInc = CShort(TargetMinusLaunchCol * 100 / TargetMinusLaunchRow)
        End If
        ' Signs are set from the deltas afterwards, so the shot heads towards the target in both
        ' axes.
        If TargetMinusLaunchCol < 0 Then
            ColInc = CShort(Signed2UnsignedSingle(ColInc) * -1.0)
        Else
            ColInc = CShort(Signed2UnsignedSingle(ColInc))
        End If
        If TargetMinusLaunchRow < 0 Then
            RowInc = CShort(Signed2UnsignedSingle(RowInc) * -1.0)
        Else
            RowInc = CShort(Signed2UnsignedSingle(RowInc))
        End If
        ' Doubling makes the shot travel two cells per move on its main axis, so 100 and 30 become
        ' 200 and 60.
        RowInc *= 2S
        ColInc *= 2S
        Do_Sprite_New(Type, Row, Col, RowInc, ColInc, True)
        Gmatrix.Sprite_Create(Row, Col)
        ' Each shot costs one point.
        User_ScoreAdd(-1)
        Exit Sub
ErrorHandler:
        DebugCrash()
    End Sub

    Public Sub Do_BangLaunch(ByVal R As Short, ByVal C As Short)
        StackSub("Do_BangLaunch")
        On Error GoTo ErrorHandler
        ' LastRow and LastCol are the exploding sprite's bottom and right cells, so the debris
        ' starts just outside its box.
        Dim LastRow As Short = R + ThisType.RowHeight - 1
        Dim LastCol As Short = C + ThisType.ColWidth - 1
        ' The case is chosen once, up front. That matters because every Do_BangLaunch1 call
        ' repoints ThisSprite at the new debris. R_Deb2 throws 4 pieces diagonally, R_Deb3 adds
        ' one to the left (5), and R_Deb4 throws 8 in all directions.
        Select Case ThisSprite.HitRule
            Case R_Deb2
                Do_BangLaunch1(LastRow + 1, LastCol + 1, 1, 1)
                Do_BangLaunch1(R - 1, LastCol + 1, -1, 1)
                Do_BangLaunch1(LastRow + 1, C - 1, 1, -1)
                Do_BangLaunch1(R - 1, C - 1, -1, -1)
            Case R_Deb3
                Do_BangLaunch1(LastRow + 1, LastCol + 1, 1, 1)
                Do_BangLaunch1(R - 1, LastCol + 1, -1, 1)
                Do_BangLaunch1(LastRow + 1, C - 1, 1, -1)
                Do_BangLaunch1(R, C - 1, 0, -1)
                Do_BangLaunch1(R - 1, C - 1, -1, -1)
            Case R_Deb4
                Do_BangLaunch1(LastRow + 1, LastCol + 1, 1, 1)
                Do_BangLaunch1(R, LastCol + 1, 0, 1)
                Do_BangLaunch1(R - 1, LastCol + 1, -1, 1)
                Do_BangLaunch1(LastRow + 1, C - 1, 1, -1)
                Do_BangLaunch1(R, C - 1, 0, -1)
                Do_BangLaunch1(R - 1, C - 1, -1, -1)
                Do_BangLaunch1(LastRow + 1, C, 1, 0)
                Do_BangLaunch1(R - 1, LastCol, -1, 0)
        End Select
        Exit Sub
ErrorHandler:
        DebugCrash()
    End Sub


    Private Sub Do_BangLaunch1(ByVal RowB As Short, ByVal ColB As Short, ByVal RowI As Short, ByVal ColI As Short)
        Do_Sprite_New(Deb, RowB, ColB, RowI, ColI, False)
        ' Do_Move kills a sprite once NoOfMoves drops below 2, so debris lasts only a few moves.
        ThisSprite.NoOfMoves = C_Random(2S, 4S)
        Gmatrix.Sprite_Create(RowB, ColB)
        Deb += 1S
        If Deb > T_Deb4 Then Deb = T_Deb1
    End Sub

    Public Sub Do_BombLaunch()
        StackSub("Do_BombLaunch")
        On Error GoTo ErrorHandler
        ' Each gate exits quietly, in this order: the launcher's own bomb limit, the level's cap
        ' on live bombs, the bomb timer, and a random skip. Level is clamped to the top index of
        ' each level table.
        If ThisSprite.LiveBombs >= ThisType.MaxBombs Then Exit Sub
        If LiveGroups(G_Bombs) >= LevBombs(Math.Min(Level, UBound(LevBombs))) Then Exit Sub
        If Ticking(TickBomb, 0.5F) Then Exit Sub
        If C_Chance(1, 3) Then Exit Sub
        ' A bomb starts two rows above SeaLevel and two columns right of the launcher.
        Row = SeaLevel - 2
        Col = ThisSprite.Col + 2S
        If Do_InDrawArea(Row, Col) = False Then Exit Sub
        Com_Sound(K_SoundBombsdrop)
        ThisSprite.LiveBombs += 1S
        ' Origin is saved before Do_Sprite_New repoints ThisSprite at the bomb.
        ' Do_Sprite_UnPaintKill later uses it to decrement the launcher's LiveBombs.
        Origin = SpriteID
        ' A negative row step in hundredths moves the bomb up the rows, to lower row numbers.
        Do_Sprite_New(T_Bombs, Row, Col, -LevBombInc(Math.Min(Level, UBound(LevBombInc))), 0S, True)
        ThisSprite.Origin = Origin
        Gmatrix.Sprite_Create(Row, Col)
        TickReSet(TickBomb)
        Exit Sub
ErrorHandler:
        DebugCrash()
    End Sub

    Public Sub Do_StampIt()
        'stamp the sprite onto the grid and release it
        StackSub("Do_StampIt")
        On Error GoTo ErrorHandler
        ' The sprite is unpainted from the live grid and painted by Painter at the same Row and
        ' Col before its slot is freed.
        Gmatrix.Sprite_Unpaint(Row, Col)
        Painter.Sprite(Row, Col)
        Do_IDrelease()
        Exit Sub
ErrorHandler:
        DebugCrash()
    End Sub
    Public Sub Do_StampActivate()
        StackSub("Do_StampActivate")
        On Error GoTo ErrorHandler
        ' This check reads ThisSprite as it stands, before it is reloaded from Sprites(SpriteID).
        If Types(ThisSprite.Type).StampWhenHitGroup = 0 Then Stop
        ThisSprite = Sprites(SpriteID)
        ThisSprite.UseFract = True
        ' Switching to fractional movement needs the position in hundredths. A RowInc of -50 then
        ' moves half a row per move towards lower rows.
        ThisSprite.RowFract = ThisSprite.Row * 100S
        ThisSprite.ColFract = ThisSprite.Col * 100S
        ThisSprite.RowInc = -50S
        ThisSprite.ColInc = 0S
        ' From now on, Do_HitNotify1 gives R_Stamp only when the hitter's group equals
        ' StampWhenHitGroup.
        ThisSprite.StampActivated = True
        Exit Sub
ErrorHandler:
        DebugCrash()
    End Sub


    Public Sub Do_Bounce(ByVal Row As Short, ByVal Col As Short)
        StackSub("Do_Bounce")
        ' move a sprite by inverting the increments. used by trigonic_form
        On Error GoTo ErrorHandler
        ThisSprite.Hit = False

        'change the sprites inb course
        RowInc = ThisSprite.RowInc
        ColInc = ThisSprite.ColInc
        RowInc = -RowInc
        ColInc = -ColInc
        ' The reversed step is applied at once, so the sprite goes back the way it came on this
        ' move.
        If ThisSprite.UseFract Then
            ThisSprite.RowFract += RowInc
            RowNew = CInt(ThisSprite.RowFract / 100)
            ThisSprite.ColFract += ColInc
            ColNew = CInt(ThisSprite.ColFract / 100)
        Else
            RowNew = Row + RowInc
            ColNew = Col + ColInc
        End If
        ThisSprite.RowInc = RowInc
        ThisSprite.ColInc = ColInc
        'for targided only
        If Sprites(SpriteID) Is Nothing = False Then
            Gmatrix.Sprite_Move(Row, Col, RowNew, ColNew)
        End If
        Exit Sub
ErrorHandler:
        DebugCrash()
    End Sub

    Public Sub Do_Move(ByVal Row As Short, ByVal Col As Short)
        StackSub("Do_Move")
        ' The main sprite mover. bounces if hits edge of grid
        On Error GoTo ErrorHandler
        ' Stationary sprites skip the move count and the edge checks.
        If ThisSprite.RowInc = 0S And ThisSprite.ColInc = 0S Then Exit Sub

        'reduce moves by one  if its below 99
        Select Case ThisSprite.NoOfMoves
            Case Is < 2
                Do_SayDie()
            Case Is < 99S
                ThisSprite.NoOfMoves -= 1S
        End Select

        If ThisSprite.UseFract Then
            ThisSprite.RowFract = ThisSprite.RowFract + ThisSprite.RowInc
            ' CInt rounds half to even, so a RowFract of 250 gives row 2 and 350 gives row 4.
            RowNew = CInt(ThisSprite.RowFract / 100)
            ThisSprite.ColFract = ThisSprite.ColFract + ThisSprite.ColInc
            ColNew = CInt(ThisSprite.ColFract / 100)
        Else
            RowNew = Row + ThisSprite.RowInc
            ColNew = Col + ThisSprite.ColInc
        End If

        ' Cases are tested in order, so leaving the matrix top kills the sprite before the MinRow
        ' bounce is considered.
        Select Case RowNew
            Case Is < MatrixMinR
                Do_SayDie()
                Exit Sub
            Case Is < ThisType.MinRow

                ' In fractional mode, the reversed step is added to the already advanced value,
                ' which puts the sprite back on its previous row. Without fractions, it steps the
                ' other way from Row.
                ThisSprite.RowInc = -ThisSprite.RowInc
                If ThisSprite.UseFract Then
                    ThisSprite.RowFract = ThisSprite.RowFract + ThisSprite.RowInc
                    RowNew = CInt(ThisSprite.RowFract / 100)
                Else
                    RowNew = Row + ThisSprite.RowInc
                End If
            ' The sprite's bottom row has passed MaxRow. For example, with MaxRow 40 and RowHeight
            ' 3, any RowNew of 38 or more triggers MaxAction.
            Case Is >= (ThisType.MaxRow - ThisType.RowHeight) + 1S
                ' beyond the bottom of the sea
                ThisSprite.Hit = True
                ThisSprite.HitRule = ThisType.MaxAction
                ' A True result stops the move, so the grid is left untouched.
                If Game_RowAboveMaxProcess() Then Exit Sub
        End Select

        Gmatrix.Sprite_Move(Row, Col, RowNew, ColNew)
        Game_PostMove()
        Exit Sub
ErrorHandler:
        DebugCrash()
    End Sub

    Public Sub Do_Sprite_New(ByVal TypeV As Short, ByVal RowV As Short, ByVal ColV As Short, ByVal RowIncV As Short, ByVal ColIncV As Short, Optional ByVal UseFractV As Boolean = False)
        StackSub("Do_Sprite_New")
        On Error GoTo ErrorHandler
        ' Do_IDassign sets SpriteID to the free slot that the new Sprite fills. Callers rely on
        ' ThisSprite being the new sprite afterwards.
        Do_IDassign()
        Type = TypeV
        Sprites(SpriteID) = New Sprite(SpriteID, TypeV, RowV, ColV, RowIncV, ColIncV, UseFractV)
        ThisSprite = Sprites(SpriteID)
        ' The counts are read from the new sprite, so it must be stored in Sprites first.
        Do_Counts(1)
        Exit Sub
ErrorHandler:
        DebugCrash()
    End Sub

    Public Sub Do_Sprite_UnPaintKill()
        StackSub("Do_Sprite_UnPaintKill")
        On Error GoTo ErrorHandler
        ' A bomb hands its launcher back one LiveBombs when removed, so the launcher can drop
        ' again. Origin 0 means no launcher.
        Origin = ThisSprite.Origin
        If Origin > 0 AndAlso Sprites(Origin) Is Nothing = False Then
            Sprites(Origin).LiveBombs -= 1S
        End If
        ' Unpaints at the shared Row and Col, which the caller must set to this sprite's position.
        Gmatrix.Sprite_Unpaint(Row, Col)
        Do_IDrelease()

        Exit Sub
ErrorHandler:
        DebugCrash()
    End Sub

    Public Sub Do_SayDie()
        StackSub("Do_SayDie")
        On Error GoTo ErrorHandler
        Sprites(SpriteID).HitRule = R_Dies
        Sprites(SpriteID).Hit = True
        Exit Sub
ErrorHandler:
        DebugCrash()
    End Sub
    Public Sub Do_ClearGridAndSprites()
        StackSub("Do_ClearGridAndSprites")
        On Error GoTo ErrorHandler
        Dim a As Short
        Dim b As Integer
        ' The shared globals are set for each occupied slot because Do_Sprite_UnPaintKill reads
        ' them rather than taking parameters.
        For a = 1S To SpritesMax
            SpriteID = a
            If Sprites(SpriteID) Is Nothing = False Then
                ThisSprite = Sprites(SpriteID)
                ThisType = Types(ThisSprite.Type)
                Row = ThisSprite.Row
                Col = ThisSprite.Col
                Do_Sprite_UnPaintKill()
            End If
        Next a
        ' Counts are zeroed again after the loop, and KillAll then clears whatever the grid still
        ' holds.
        For b = 1 To TypesGroupsMax
            LiveGroups(b) = 0S
            LiveTypes(b) = 0S
        Next b
        Gmatrix.KillAll()
        Exit Sub
ErrorHandler:
        DebugCrash()
    End Sub

    ''' <summary>
    ''' True only when both Col and Row lie within MatrixMin..MatrixMax inclusive.
    ''' </summary>
    Public Function Do_InDrawArea(ByVal Row As Short, ByVal Col As Short) As Boolean
        Select Case Col
            Case Is < MatrixMinC, Is > MatrixMaxC
                Return False
            Case Else
                Select Case Row
                    Case Is < MatrixMinR, Is > MatrixMaxR
                        Return False
                End Select
        End Select
        Return True
    End Function
    ''' <summary>
    ''' The exact opposite of Do_InDrawArea: True when either coordinate lies outside the matrix
    ''' limits.
    ''' </summary>
    Public Function Do_WithinMargin(ByVal Row As Short, ByVal Col As Short) As Boolean
        Select Case Col
            Case Is < MatrixMinC, Is > MatrixMaxC
                Return True
            Case Else
                Select Case Row
                    Case Is < MatrixMinR, Is > MatrixMaxR
                        Return True
                End Select
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Like Do_WithinMargin, but the lower limit is 0 rather than MatrixMinR or MatrixMinC.
    ''' </summary>
    Public Function Do_OutOfBounds(ByVal Row As Short, ByVal Col As Short) As Boolean
        Select Case Col
            Case Is < 0S, Is > MatrixMaxC
                Return True
            Case Else
                Select Case Row
                    Case Is < 0S, Is > MatrixMaxR
                        Return True
                End Select
        End Select
        Return False
    End Function

    Public Sub Do_IDassign()
        StackSub("Do_IDassign")
        On Error GoTo ErrorHandler
        Dim a As Short
        ' Takes the lowest empty slot and never uses slot 0, so a SpriteID or Origin of 0 means
        ' none. If all slots are full, the loop ends and control falls into the handler.
        For a = 1S To SpritesMax
            If Sprites(a) Is Nothing Then
                SpriteID = a
                Exit Sub
            End If
        Next a
ErrorHandler:
        DebugCrash()
    End Sub

    Public Sub Do_IDrelease()
        StackSub("Do_IDassign")
        On Error GoTo ErrorHandler
        ' Counts are decremented while the slot is still filled, since Do_Counts reads Group and
        ' Type from it.
        Do_Counts(-1S)
        Sprites(SpriteID) = Nothing
        ' A released sprite can no longer stay recorded in SubID.
        If SubID = SpriteID Then SubID = 0
        SpriteID = 0S
        Exit Sub
ErrorHandler:
        DebugCrash()
    End Sub

    Private Sub Do_Counts(ByVal Inc As Short)
        Group = Sprites(SpriteID).Group
        LiveGroups(Group) += Inc
        ' A negative count means a sprite was released more times than it was created, and
        ' execution halts.
        If LiveGroups(Group) < 0S Then Stop
        Type = Sprites(SpriteID).Type
        LiveTypes(Type) += Inc
        If LiveTypes(Type) < 0S Then Stop
    End Sub

    Public Function Do_HitaSprite(ByVal Row As Short, ByVal Col As Short) As Boolean
        StackSub("Do_HitaSprite")
        'Check whether pixe l 0,0 of the sprite has hit a sprite 
        'irrelevant of wqhether pixel is tranparent.
        On Error GoTo ErrorHandler
        Dim StartCol As Short
        Dim LayerI As Short
        Dim StartRow As Short
        Dim ColI As Short
        Dim RowI As Short
        ' A small solid blob tests only its own cell. Other sprites test every cell of every
        ' layer's rectangle, transparent or not.
        Select Case ThisType.FirstDrawCode
            Case Draw_SmallSolidBlob
                If Gmatrix.Sprite_At(Row, Col) Is Nothing = False Then
                    HitSpriteID = Gmatrix.Sprite_At(Row, Col).SpriteID
                    If HitSpriteID <> SpriteID Then
                        Return True
                    End If
                End If
            Case Else
                For LayerI = 0S To ThisType.NoOfLayers - 1S
                    ' Layer_Get loads the layer's offsets and size into the shared Layer values
                    ' that the loops read.
                    ThisType.Layer_Get(LayerI)
                    StartCol = Col + LayerColOffset
                    StartRow = Row + LayerRowOffset
                    For ColI = 0S To LayerColWidth - 1S
                        For RowI = 0S To LayerRowHeight - 1S
                            If Gmatrix.Sprite_At(StartRow + RowI, StartCol + ColI) Is Nothing = False Then
                                HitSpriteID = Gmatrix.Sprite_At(StartRow + RowI, StartCol + ColI).SpriteID
                                ' The sprite's own cells are ignored. The first cell held by
                                ' another sprite ends the search, and HitSpriteID is left naming
                                ' it.
                                If HitSpriteID <> SpriteID Then
                                    Return True
                                End If
                            End If
                        Next RowI
                    Next ColI
                Next LayerI
        End Select
        Return False
ErrorHandler:
        DebugCrash()
    End Function    'Check whether sprite hitsa sprite returns true

    Public Function Do_HitNotify(ByVal Sprite1 As Short, ByVal Sprite2 As Short) As Boolean
        StackSub("Do_HitNotify " & Sprite1 & " v " & Sprite2)
        On Error GoTo ErrorHandler
        ' Both sprites are told of the hit, but only Sprite1's result is returned, and it is False
        ' when its rule is R_Igno.
        Do_HitNotify1(Sprite2, Sprite1)
        Return Do_HitNotify1(Sprite1, Sprite2)
ErrorHandler:
        DebugCrash()
    End Function

    Public Function Do_HitNotifyTest(ByVal Sprite1 As Short, ByVal Sprite2 As Short) As Boolean
        StackSub("Do_HitNotify " & Sprite1 & " v " & Sprite2)

        If Sprites(Sprite1).Type = T_Subma AndAlso Sprites(Sprite2).Type = T_Bombs Then Bug1 = True : D_MatYes()
        If Sprites(Sprite2).Type = T_Subma AndAlso Sprites(Sprite1).Type = T_Bombs Then Bug2 = True : D_MatYes()
        Do_HitNotifyTest = Do_HitNotify1(Sprite1, Sprite2)
        Do_HitNotify1(Sprite2, Sprite1)
        D_Mat()
    End Function

    Public Function Do_HitNotify1(ByVal SpriteA As Short, ByVal SpriteB As Short) As Boolean
        Dim HitWhat As Short
        ' HitRules is indexed by the group of the sprite being told, then the group of the one
        ' hitting it.
        HitWhat = HitRules(Sprites(SpriteA).Group, Sprites(SpriteB).Group)
        If HitWhat = R_Igno Then Return False
        ' On a second hit in the same pass, the higher numbered rule wins, so a stronger outcome
        ' is never overwritten by a weaker one.
        If Sprites(SpriteA).Hit Then
            If Sprites(SpriteA).HitRule < HitWhat Then
                Sprites(SpriteA).HitRule = HitWhat
            End If
            Return True
        End If
        ' A stamp-activated sprite keeps its earlier HitRule unless hit by its stamp group, yet it
        ' is still marked Hit.
        If Sprites(SpriteA).StampActivated Then
            If Sprites(SpriteA).StampWhenHitGroup = Sprites(SpriteB).Group Then
                Sprites(SpriteA).HitRule = R_Stamp
            End If
        Else
            Sprites(SpriteA).HitRule = HitWhat
        End If
        Sprites(SpriteA).Hit = True
        Return True
    End Function

    Public Sub Do_HitPoints()
        User_ScoreAdd(ThisType.Points)
    End Sub

    Public Sub Do_GameRemove()
        ' Writes "¬" under the user's name followed by " Game".
        C_INIputSK(UserName & " Game", "¬", "¬")
    End Sub


    Public Function Do_Num2Color(ByVal Num As Short) As System.Drawing.Color
        'One off using the priors
        Return Colors(Num)
    End Function

    Public Function Do_Color2Num(ByVal Dcolor As System.Drawing.Color) As Short
        ' cant use the Prior(num) term - has to be reversed
        Dim a As Short
        ' The search starts at index 1 and returns the first match. With no match, the function
        ' ends without Return and gives 0.
        For a = 1S To Colors.Length - 1
            If Colors(a) = Dcolor Then Return a
        Next a
    End Function
    Public Sub Do_GetBlockInfo(ByVal point As Point)
        Dim pointNew As Point = PointTranslator.TranslateToTL(point)
        ' Integer division turns the translated pixels into cells. For example, X 95 with
        ' BlockSize 20 gives column 4. The results go into the shared Row and Col.
        Col = pointNew.X \ BlockSize
        Row = pointNew.Y \ BlockSize
    End Sub
    Public Sub Do_GetBlockLocation(ByVal point As Point, ByRef BlockRow As Short, ByRef BlockCol As Short)
        Dim pointNew As Point = PointTranslator.TranslateToTL(point)
        ' Same calculation as Do_GetBlockInfo, but the cell is returned through the ByRef
        ' arguments and the shared Row and Col are left unchanged.
        BlockCol = pointNew.X \ Rules.BlockSize
        BlockRow = pointNew.Y \ Rules.BlockSize
    End Sub

End Module
