Imports Submarine

''' <summary>
''' Choosing the player: the users list, the stored password that PassOK checks, and the menu for
''' the chosen player's saved game and sound setting.
''' </summary>
Public Class PlayerTests

  <Fact>
  Public Sub AKnownPlayer_IsChosenOnlyWithTheRightPassword()
    ' Ann and pw1 answer the dialogs shown as the window opens, which is why Ann comes before Cy
    ' in List=Ann:Cy:.
    StartGame("", "Ann", "pw1")
    Reply("Cy", "pw2")
    Menu_SelectPlayerName()
    Assert.Equal("Cy", UserName)
    ' A wrong password keeps Cy and shows exactly one message.
    Reply("Ann", "wrong")
    Menu_SelectPlayerName()
    Assert.Equal("Cy", UserName)
    Assert.Equal("Wrong password", Assert.Single(Messages))
    Reply("Ann", "pw1")
    Menu_SelectPlayerName()
    Assert.Equal("Ann", UserName)
    ' The text is split on vbLf and trimmed because WriteAllLines may end lines with vbCrLf.
    Assert.Equal("Last=Ann", Split(Ini(), vbLf).Single(Function(Line) Line.StartsWith("Last=")).TrimEnd())
    Assert.Contains("List=Ann:Cy:", Ini())
  End Sub

  <Fact>
  Public Sub CancelOrNoPassword_KeepsThePlayer_AndNobodyIsNotListed()
    StartGame("[Users]" & vbLf & "List=Bob:" & vbLf & "Last=Bob" & vbLf, "")
    ' Harness treats a blank answer as a cancel and clicks But_Exit.
    Reply("")
    Menu_SelectPlayerName()
    Assert.Equal("Bob", UserName)
    Reply("Dee", "")
    Menu_SelectPlayerName()
    Assert.Equal("Bob", UserName)
    Assert.Equal("New user cannot be created without a password", Assert.Single(Messages))
    ' Nobody needs no password. Its second dialog gets a blank answer, and the name is still
    ' chosen but left out of List.
    Reply("Nobody")
    Menu_SelectPlayerName()
    Assert.Equal("Nobody", UserName)
    Assert.Contains("List=Bob:" & vbLf, Ini().Replace(vbCrLf, vbLf))
  End Sub

  <Fact>
  Public Sub AGameSavedAtExit_IsOfferedAfterARestart_AndResumesItsLevelAndLives()
    Dim Game = StartGame("[Users]" & vbLf & "List=Bob:" & vbLf & "Last=Bob" & vbLf, "")
    NewGame()
    Tick(12)
    Userscore = 620
    Tick()
    Game.But_Exit.PerformClick()
    ' The file saved at exit seeds a fresh start, which must offer the old game.
    Game = StartGame(Ini(), "")
    Assert.True(Game.But_OldGame.Visible)
    Assert.Equal("&New Game", Game.But_NewGame.Text)
    ' A second exit with no game played must keep the saved game for the third start.
    Game.But_Exit.PerformClick()
    Game = StartGame(Ini(), "")
    Menu_OldGame()
    Fireworks()
    Assert.Equal("Level 2", Game.Lab_Level.Text)
    Assert.Equal("4 lives", Game.Lab_Lives.Text)
    Assert.Equal("Score 620", Game.Lab_Score.Text)
  End Sub

  <Fact>
  Public Sub AfterASwitch_TheMenuShowsTheNewPlayersGameAndSound()
    Dim Game = StartGame("[Users]" & vbLf & "List=Bob:" & vbLf & "Last=Bob" & vbLf & "[Bob Game]" & vbLf & "Score=5" & vbLf, "")
    ' Turning sound off for Bob must not carry over to Cy, who also has no saved game.
    Click("But_SoundOn2Off_Click")
    Reply("Cy", "pw2")
    Click("But_Menu_SelectPlayerName_Click")
    Assert.False(Game.But_OldGame.Visible)
    Assert.Equal("&Start Game", Game.But_NewGame.Text)
    Assert.True(Game.But_SoundOn2Off.Visible)
    Assert.False(Game.But_SoundOff2On.Visible)
    Click("But_SoundOn2Off_Click")
    Assert.True(Game.But_SoundOff2On.Visible)
    ' Cy's sound setting is stored as "False" in a section named after the player.
    Assert.Equal("False", C_INIgetSK("Cy", "Sound", ""))
  End Sub

End Class
