Imports Submarine

''' <summary>What a player does, one test each, run through the game's own window.</summary>
Public Class WindowTests

  <Fact>
  Public Sub Start_RestoresTheWindowAndLastPlayerAndShowsTheMenu()
    ' The window position is read from the [Submarine] section and the last player from [Users].
    Dim Game = StartGame("[Submarine]" & vbLf & "Left=123" & vbLf & "Top=45" & vbLf & "[Users]" & vbLf & "Last=Bob" & vbLf, "")
    Assert.Equal(123, Game.Left)
    Assert.Equal(45, Game.Top)
    Assert.True(Game.Pan_Menu.Visible)
    Assert.Equal("Bob", Game.Lab_Menu_PlayerName.Text)
    Assert.Equal("&Start Game", Game.But_NewGame.Text)
    ' A normal start shows no message box.
    Assert.Empty(Messages)
  End Sub

  <Fact>
  Public Sub Start_AsVbug_ShowsTheDebugInformation()
    ' Vbug as the last player shows one message naming the settings file.
    StartGame("[Users]" & vbLf & "Last=Vbug" & vbLf, "")
    Assert.Contains("MyINIfolder=" & INI_File, Assert.Single(Messages))
  End Sub

  <Fact>
  Public Sub ChoosePlayer_NewNameWithPassword_BecomesTheRememberedPlayer()
    ' The seed is empty, so Ann becomes a new listed player, is remembered as the last player, and
    ' starts with sound on.
    Dim Game = StartGame("", "")
    Reply("Ann", "pw1")
    Click("But_Menu_SelectPlayerName_Click")
    Assert.Equal("Ann", UserName)
    Assert.Equal("Ann", Game.Lab_Menu_PlayerName.Text)
    Assert.Contains("List=Ann:", Ini())
    Assert.Contains("Last=Ann", Ini())
    Assert.True(SoundFlag)
  End Sub

  <Fact>
  Public Sub NewGame_FireworksThenTheSubLeavesTheCaveWithThreeLives()
    Dim Game = StartGame("", "")
    ' NewGame hides the menu and starts the main timer. Twelve ticks later, the sub is at RowCave
    ' with 3 lives, level 1 and 20 vertical torpedoes.
    NewGame()
    Assert.False(Game.Pan_Menu.Visible)
    Assert.True(Game.Timer_Main.Enabled)
    Tick(12)
    Assert.NotEqual(0, SubID)
    Assert.Equal(RowCave, Sprites(SubID).Row)
    Assert.Equal("3 lives", Game.Lab_Lives.Text)
    Assert.Equal("Level 1", Game.Lab_Level.Text)
    Assert.Equal("20", Game.Lab_TorpV.Text)
  End Sub

  <Fact>
  Public Sub Play_ArrowMovesTheSubOneStepAndSpaceFiresATorpedoUp()
    StartGame("", "")
    NewGame()
    Tick(12)
    Dim Col As Short = Sprites(SubID).Col
    ' Each Press is a key-down plus two ticks, and each press moves the sub one column.
    For Steps As Integer = 1 To 12
      Press(Keys.Left)
    Next
    Assert.Equal(Col - 12, Sprites(SubID).Col)
    Press(Keys.Space)
    Assert.Equal(19, GotTorpV)
    Assert.Equal(1, LiveTypes(T_Torps))
  End Sub

  <Fact>
  Public Sub GameOver_ShowsTheScoreStoresTheTrophyAndRemovesTheSavedGame()
    Dim Game = StartGame("[Users]" & vbLf & "List=Bob:" & vbLf & "Last=Bob" & vbLf & "[Bob Game]" & vbLf & "Score=5" & vbLf, "")
    ' The earlier trophy of 300 for Bob makes a score of 250 rank second. The seeded [Bob Game]
    ' section must be gone after game over.
    Userscore = 300 : Level = 1 : GameScorePut()
    NewGame()
    Tick(12)
    ' With no lives left, one tick ends the game and resets the score to 0.
    Userscore = 250 : Lives = 0
    Tick()
    Assert.False(Game.Timer_Main.Enabled)
    Assert.Equal("Game over, final score 250" & vbCr & "You are ranked number 2", Game.Lab_InfoBox.Text)
    Assert.DoesNotContain("[Bob Game]", Ini())
    Assert.Contains("Bob  250  level 1", TrophyStuff.Trophy_GetList())
    Assert.Equal(0, Userscore)
  End Sub

  <Fact>
  Public Sub MenuDuringAGame_ThenOldGame_CarriesOnFromTheSavedState()
    Dim Game = StartGame("[Users]" & vbLf & "List=Bob:" & vbLf & "Last=Bob" & vbLf, "")
    NewGame()
    Tick(12)
    Press(Keys.Left)
    Press(Keys.Left)
    Dim Col As Short = Sprites(SubID).Col
    Userscore = 620
    ' The Menu button pauses the timer and offers the game just saved.
    Game.But_Menu.PerformClick()
    Assert.False(Game.Timer_Main.Enabled)
    Assert.True(Game.Pan_Menu.Visible)
    Assert.True(Game.But_OldGame.Visible)
    Assert.Equal("&New Game", Game.But_NewGame.Text)
    ' Zeroing the score and lives shows that resuming restores them: 620 points is level 2, so 4
    ' lives, and the sub's column is kept.
    Userscore = 0 : Lives = 0
    Menu_OldGame()
    Fireworks()
    Tick(12)
    Assert.Equal(620, Userscore)
    Assert.Equal("4 lives", Game.Lab_Lives.Text)
    Assert.Equal(Col, Sprites(SubID).Col)
  End Sub

  <Fact>
  Public Sub Sound_ThePictureTurnsItOffAndTheSettingIsKeptForThePlayer()
    Dim Game = StartGame("[Users]" & vbLf & "List=Bob:" & vbLf & "Last=Bob" & vbLf, "")
    ' A listed player starts with sound on, and turning it off survives a restart.
    Assert.True(SoundFlag)
    Click("But_SoundOn2Off_Click")
    Assert.False(SoundFlag)
    Assert.True(Game.But_SoundOff2On.Visible)
    StartGame(Ini(), "")
    Assert.False(SoundFlag)
  End Sub

  <Fact>
  Public Sub Trophies_ListTheGamesBestFirst()
    ' Cy has 1000 stored trophies of 10 points. Ann's 1,200 and Bob's 300 sort ahead of them, and
    ' the list ends with a line break, so the last element is empty.
    Dim Seed As String = "[Users]" & vbLf & "List=Bob:Ann:Cy:" & vbLf & "Last=Bob" & vbLf & "[Cy]" & vbLf & "Last=1000" & vbLf
    For Game As Integer = 1 To 1000
      Seed &= Game & "=00000010,Cy,1,15 Dec 26" & vbLf
    Next
    StartGame(Seed, "")
    Userscore = 300 : Level = 1 : GameScorePut()
    UserName = "Ann" : Userscore = 1200 : Level = 3 : GameScorePut()
    Dim Lines() As String = Split(TrophyStuff.Trophy_GetList(), vbCrLf)
    Assert.Equal("Ann  1,200  level 3  " & Format(Now, "dd MMM yy"), Lines(0))
    Assert.Equal("Bob  300  level 1  " & Format(Now, "dd MMM yy"), Lines(1))
    Assert.Equal("Cy  10  level 1  15 Dec 26", Lines(1001))
    Assert.Equal("", Lines(1002))
  End Sub

  <Fact>
  Public Sub Rules_ShowTheRulesText()
    StartGame("", "")
    ' The rules are shown as one message that mentions the arrow keys.
    Menu_Rules()
    Assert.Contains("arrow keys", Assert.Single(Messages))
  End Sub

  <Fact>
  Public Sub About_ShowsTBA()
    StartGame("", "")
    Menu_About()
    Assert.Equal("TBA", Assert.Single(Messages))
  End Sub

  <Fact>
  Public Sub Exit_SavesTheWindowPositionAndTheGameInProgress()
    Dim Game = StartGame("[Users]" & vbLf & "List=Bob:" & vbLf & "Last=Bob" & vbLf, "")
    NewGame()
    Tick(12)
    Userscore = 75
    ' The Exit button stores the moved window and writes the game in progress under [Bob Game],
    ' with Score as its first key.
    Game.Left = 210
    Game.But_Exit.PerformClick()
    Assert.Contains("Left=210", Ini())
    Assert.Contains("[Bob Game]" & vbLf & "Score=75", Ini().Replace(vbCrLf, vbLf))
  End Sub

  <Fact>
  Public Sub CrashReport_WritesTheDebugDataAndTheSettingsWithTheGame()
    StartGame("[Users]" & vbLf & "List=Bob:" & vbLf & "Last=Bob" & vbLf, "")
    NewGame()
    Tick(12)
    Userscore = 40
    ' Showing Frm_Crash copies the debug and settings files into CrashFolder and quotes the folder
    ' without its trailing separator.
    Dim Crash As New Frm_Crash
    Crash.Show()
    Assert.True(IO.File.Exists(CrashFolder & "##debug.ini"))
    Assert.Contains("Score=40", IO.File.ReadAllText(CrashFolder & "Submarine.ini"))
    Assert.Contains("'" & CrashFolder.TrimEnd(IO.Path.DirectorySeparatorChar) & "'", Crash.Lab_Instruct.Text)
    Crash.Hide()
  End Sub

End Class
