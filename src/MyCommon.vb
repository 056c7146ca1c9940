Option Explicit On

Imports System.Math

Module MyCommon
   Public Const Version As String = "  Vsn 1.8"
   Public Const INIversion As Short = 1    'Routine INIfilecreate 

   'from iniGame    'Lives & Name are public in Common

   Public SubID As Short
   Public SubRow As Short
   Public SubCol As Short
   Public SubWidth As Short
   Public RowGrill As Short
   Public ColGrill As Short
   Public RowCave As Short
   Public ColCave As Short
   Public RowSubInit As Short
   Public ColSubInit As Short
   Public TickAir As Short
   Public AirLevel As Short

   Public SubInCave As Boolean
   'Collision detection around sub
   Public SubColTorpL As Short
   Public SubColTorpR As Short
   Public GotTorpH As Short
   Public GotTorpV As Short

   'only sound names needed in many places
   Public Const K_SoundExplode As String = "explode"
   Public Const K_Soundshoot As String = "shoot"
   Public Const K_SoundBombsdrop As String = "Bombsdrop"
   Public Const K_SoundAirLow As String = "airlow"
   Public Const K_SoundFog As String = "fog"
   Public Const K_SoundTrumpet As String = "trumpet"
   Public Const K_SoundBubble As String = "bubble"
   Public Const K_SoundLives As String = "life"
   Public Const K_SoundNoTorp As String = "notorp"

   Public SubRestore As Boolean = False
   Public TickTorp As Short = 0
   Public TickYacht As Short = 0
   Public TickSub As Short = 0
   Public TickShip As Short = 0
   Public TickBomb As Short = 0

   Public OnceOnly As Boolean = True

   Public Sub Com_SoundAlways(ByVal Wav As String)
      'This sound cannot be switched off

      Select Case Wav
         Case K_SoundExplode
            My.Computer.Audio.Play(My.Resources.EXPLODE, AudioPlayMode.Background)
      End Select

   End Sub

   Public Sub Com_Sound(ByVal Wav As String)
      'sounds according to parameter

      ' Every sound but the explosion is skipped while sound is switched off; only Com_SoundAlways
      ' plays regardless.
      If Not Common.SoundFlag Then Exit Sub

      ' My.Computer.Audio plays one sound at a time, so each Play cuts off whatever is still
      ' playing. A name with no Case plays nothing.
      Select Case Wav
         Case K_SoundExplode
            My.Computer.Audio.Play(My.Resources.implosion, AudioPlayMode.Background)
         Case K_SoundBombsdrop
            My.Computer.Audio.Play(My.Resources.Plunge, AudioPlayMode.Background)
         Case K_Soundshoot
            My.Computer.Audio.Play(My.Resources.firesoft, AudioPlayMode.Background)
         Case K_SoundLives
            My.Computer.Audio.Play(My.Resources.TestSnd, AudioPlayMode.Background)
         Case K_SoundNoTorp
            My.Computer.Audio.Play(My.Resources.splat8, AudioPlayMode.Background)
         Case K_SoundAirLow
            My.Computer.Audio.Play(My.Resources.awooga, AudioPlayMode.Background)
         Case K_SoundFog
            My.Computer.Audio.Play(My.Resources.Fog, AudioPlayMode.Background)
         Case K_SoundTrumpet
            My.Computer.Audio.Play(My.Resources.Fanfare, AudioPlayMode.Background)
         ' Bubbles loop until the next Play or a Stop, so any later effect ends them.
         Case K_SoundBubble
            My.Computer.Audio.Play(My.Resources.Bubbles, AudioPlayMode.BackgroundLoop)
      End Select
   End Sub


   Public Sub UserClassInfoPut()

      ' With no user there is nothing to save, so the settings file is left untouched.
      If Common.User.UserNone Then Exit Sub
      'Score
      C_INIputgetSK("put", Common.UserName & " Game", "Score", Common.Userscore, CStr(0))

   End Sub
   ''' <summary>
   ''' Section "&lt;UserName&gt; Game" and key "Score" must match UserClassInfoPut exactly or a
   ''' saved score is never read back. "0" is the default.
   ''' </summary>
   Public Sub UserClassInfoGet()
      'Username = Class name
      'Score
      C_INIputgetSK("get", Common.UserName & " Game", "Score", Common.Userscore, CStr(0))

   End Sub

   ''' <summary>
   ''' Asks the player's name. A known name needs its password, a new one sets a password and
   ''' joins the list; Cancel or a refused password keeps the player. The chosen player's sound
   ''' setting and saved score are then read, so the menu can offer that player's saved game.
   ''' </summary>
   Public Sub UserGet()
      GetInput.Initialise(Frm_SubMarine, "Enter your name", 12, Common.Q_AlphaNum, True, "Player")
      Launch_SubFormS(Frm_SubMarine, GetInput)
      Dim NewName As String = Common.Q_Answer
      Common.User.UserListGet()
      If NewName = "" Then
         ' Cancel keeps the player (the list ends with an empty name, so this comes first)
      ElseIf NewName = Common.Nobody OrElse Array.IndexOf(Common.NameList, NewName) >= 0 Then
         If Common.User.PassOK(NewName) Then Common.UserName = NewName
      ElseIf Common.User.NewPass(NewName) Then
         Common.User.UserAdd(NewName)
      End If
      Common.User.LastUserPut()
      Common.User.UserInfoGet()
   End Sub

   Public Sub UserClassRemove()

      CommonDo.Do_GameRemove()

   End Sub


End Module 'MyCommon
