Imports Submarine

''' <summary>The rules that play rests on: hits, points, air, the grill, levels and lives, the saved game.</summary>
Public Class PlayTests

  ' A new game for Bob, with its first sub out of the cave.
  Private Function SubOut() As Sprite
    ' The seed lists Bob as the last player. The "" reply cancels any dialog that opens while the
    ' window starts.
    StartGame("[Users]" & vbLf & "List=Bob:" & vbLf & "Last=Bob" & vbLf, "")
    NewGame()
    ' Twelve ticks bring the first sub to RowCave, as WindowTests also expects.
    Tick(12)
    Return Sprites(SubID)
  End Function

  ' The sub moved to Row, Col as the game moves a sprite.
  Private Function PutSub(ByVal Row As Short, ByVal Col As Short) As Sprite
    SpriteID = SubID : ThisSprite = Sprites(SubID) : ThisType = Types(T_Subma)
    Gmatrix.Sprite_Move(ThisSprite.Row, ThisSprite.Col, Row, Col)
    ' The sprite is read again from Sprites after the move, rather than taken from ThisSprite.
    Return Sprites(SubID)
  End Function

  ' A sprite made as the game makes one.
  Private Function Launch(ByVal SpriteType As Short, ByVal Row As Short, ByVal Col As Short, ByVal RowInc As Short) As Sprite
    ' Type is set first, and the tests treat the ThisSprite that is returned as the sprite just
    ' made.
    Type = SpriteType
    Do_Sprite_New(SpriteType, Row, Col, RowInc, 0, RowInc <> 0)
    Gmatrix.Sprite_Create(Row, Col)
    Return ThisSprite
  End Function

  <Fact>
  Public Sub DepthChargeOnTheSub_SinksItToTheBedAndTheNextSubCostsALife()
    SubOut()
    Dim Hit As Sprite = PutSub(MatrixMinR + 10S, MatrixMinC + 30S)
    Dim LivesBefore As Short = Lives
    ' The charge starts 4 rows and 6 columns off the sub with RowInc -50, and within 40 ticks it
    ' must sink the sub.
    Launch(T_Bombs, Hit.Row + 4S, Hit.Col + 6S, -50)
    Tick(40)
    ' The hit sub is replaced by a new sprite, while the old one rests on row MatrixMinR + 1.
    Assert.NotSame(Hit, Sprites(SubID))
    Assert.Equal(MatrixMinR + 1, Hit.Row)
    Assert.Equal(LivesBefore - 1, Lives)
    Assert.Equal(RowCave, Sprites(SubID).Row)
  End Sub

  <Fact>
  Public Sub TorpedoOnAShip_ExplodesItIntoDebrisAndScoresItsPoints()
    SubOut()
    Dim Hunter As Sprite = PutSub(SeaLevel - 12S, MatrixMinC + 30S)
    Dim Ship As Sprite = Launch(T_ShipR, SeaLevel, Hunter.Col - 2S, 0)
    ' With a score of 10, the expected total is 10 - 1 for the shot + 50 for the ship = 59.
    Userscore = 10
    Press(Keys.Space)
    Dim Ticks As Integer = 0
    ' The loop is capped at 20 ticks, so a miss fails the assert instead of hanging.
    Do While Array.IndexOf(Sprites, Ship) >= 0 AndAlso Ticks < 20
      Tick() : Ticks += 1
    Loop
    Assert.DoesNotContain(Ship, Sprites)
    Assert.True(LiveGroups(G_Debri) > 0)
    Assert.Equal(10 - 1 + 50, Userscore)
  End Sub

  <Fact>
  Public Sub EachShotCostsAPoint_AndTheScoreNeverDropsBelowZero()
    SubOut()
    PutSub(MatrixMinR + 10S, MatrixMinC + 30S)
    ' From a score of 1, the first shot reaches 0 and the second stays at 0. GotTorpV falling from
    ' 20 to 18 shows both shots were fired.
    Userscore = 1
    Press(Keys.Space)
    Assert.Equal(0, Userscore)
    Tick(2)
    Press(Keys.Space)
    Assert.Equal(0, Userscore)
    Assert.Equal(18, GotTorpV)
  End Sub

  <Fact>
  Public Sub AtTheSurface_SpaceFiresAHorizontalTorpedo()
    SubOut()
    PutSub(SeaLevel - 1S, MatrixMinC + 30S)
    Press(Keys.Space)
    ' At the surface, a shot spends a horizontal torpedo (10 to 9) and leaves the vertical count
    ' at 20.
    Assert.Equal(9, GotTorpH)
    Assert.Equal(20, GotTorpV)
  End Sub

  <Fact>
  Public Sub AirRunsDown_ThenOutOfAirTheSubSinks()
    Dim Diver As Sprite = SubOut()
    ' Setting TickAir 300 behind TimerTick makes the next tick due an air step. At AirLevel 4,
    ' that step loses the sub: SubID becomes 0 and the old sprite is stamped.
    TickAir = TimerTick - 300
    Tick()
    Assert.Equal(1, AirLevel)
    AirLevel = 4
    TickAir = TimerTick - 300
    Tick()
    Assert.Equal(0, SubID)
    Assert.True(Diver.StampActivated)
  End Sub

  <Fact>
  Public Sub SurfacingRefillsTheAir()
    SubOut()
    PutSub(SeaLevel - 2S, MatrixMinC + 30S)
    AirLevel = 3
    ' Two Up presses from SeaLevel - 2 reach the surface, which resets AirLevel to 0.
    Press(Keys.Up)
    Press(Keys.Up)
    Assert.Equal(0, AirLevel)
  End Sub

  <Fact>
  Public Sub TouchingTheGrill_ReArms_AndTheSubStillAnswersTheKeys()
    Dim Sub1 As Sprite = SubOut()
    Press(Keys.Space)
    Assert.Equal(19, GotTorpV)
    ' The fresh sub moves Right into the grill, which restores 20 vertical and 10 horizontal
    ' torpedoes.
    Press(Keys.Right)
    Tick()
    Assert.Equal(20, GotTorpV)
    Assert.Equal(10, GotTorpH)
    Dim Col As Short = Sub1.Col
    Press(Keys.Left)
    Assert.Equal(Col - 1, Sub1.Col)
  End Sub

  <Fact>
  Public Sub EachLevelOf500Points_GivesOneLife()
    Dim Game = StartGame("", "")
    NewGame()
    Tick(12)
    ' Scores of 500, 1000 and 1600 give levels 2, 3 and 4, and lives rise from 3 to 6, one per
    ' level.
    Userscore = 500
    Tick()
    Assert.Equal("Level 2", Game.Lab_Level.Text)
    Assert.Equal("4 lives", Game.Lab_Lives.Text)
    Userscore = 1000
    Tick()
    Assert.Equal("Level 3", Game.Lab_Level.Text)
    Userscore = 1600
    Tick()
    Assert.Equal("Level 4", Game.Lab_Level.Text)
    Assert.Equal("6 lives", Game.Lab_Lives.Text)
    ' Past level 20 the ships and depth charges keep coming as at level 20.
    Userscore = 10500
    ' Thirty ticks give the ships time to appear at level 22.
    Tick(30)
    Assert.Equal("Level 22", Game.Lab_Level.Text)
    Assert.True(LiveGroups(G_ShipR) + LiveGroups(G_ShipY) + LiveGroups(G_Yacht) > 0)
  End Sub

  <Fact>
  Public Sub ASavedGameWithoutASub_ResumesWithANewSubFromTheCave()
    ' The saved game holds 2 lives and no sub, so the resumed game shows 1 life after a new sub
    ' leaves the cave.
    Dim Game = StartGame("[Users]" & vbLf & "List=Bob:" & vbLf & "Last=Bob" & vbLf & "[Bob Game]" & vbLf & "Score=30" & vbLf & "Lives=2" & vbLf & "Level=1" & vbLf, "")
    Menu_OldGame()
    Fireworks()
    Tick(12)
    Assert.Equal(30, Userscore)
    Assert.Equal(RowCave, Sprites(SubID).Row)
    Assert.Equal("1 lives", Game.Lab_Lives.Text)
  End Sub

  <Fact>
  Public Sub Nobody_SavesNoGame()
    ' The empty seed lists no player, and after GameSave no section ending in " Game]" may exist.
    StartGame("", "")
    NewGame()
    Tick(12)
    Userscore = 90
    GameSave()
    Assert.DoesNotContain("Game]", Ini())
  End Sub

End Class
