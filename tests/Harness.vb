Imports System.Reflection
Imports Submarine

''' <summary>
''' Runs the game's own window for the tests: the name and password dialogs are answered from
''' Answers, and each message box is closed with its text kept in Messages.
''' </summary>
Module Harness
  Public Answers As New Queue(Of String)
  Public Messages As New List(Of String)
  Private WithEvents Answerer As New Timer With {.Interval = 50, .Enabled = True}

  Public ReadOnly Property Main As Frm_SubMarine
    Get
      Return Submarine.My.MyProject.Forms.Frm_SubMarine
    End Get
  End Property

  ''' <summary>
  ''' A new process's state, a settings folder of its own holding Seed, then the window shown as the
  ''' player starts it, with Replies given to its dialogs.
  ''' </summary>
  Public Function StartGame(ByVal Seed As String, ByVal ParamArray Replies() As String) As Frm_SubMarine
    Submarine.My.MyProject.Forms.Frm_SubMarine = Nothing
    Dim Settings As String = IO.Path.Combine(IO.Path.GetTempPath(), "subtests", Guid.NewGuid().ToString("N"))
    Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Settings)
    IO.Directory.CreateDirectory(IO.Path.Combine(Settings, "Submarine"))
    IO.File.WriteAllText(IO.Path.Combine(Settings, "Submarine", "Submarine.ini"), Seed)
    Userscore = 0 : SoundFlag = False : Lives = 0 : SubID = 0 : ExitTimer = False
    Reply(Replies)
    Main.Show()
    Return Main
  End Function

  Public Sub Reply(ByVal ParamArray Replies() As String)
    Answers.Clear() : Messages.Clear()
    For Each Answer As String In Replies
      Answers.Enqueue(Answer)
    Next
  End Sub

  ''' <summary>Start Game on the menu, then the fireworks run through to the board.</summary>
  Public Sub NewGame()
    Menu_NewGame()
    Fireworks()
  End Sub

  Public Sub Fireworks()
    Do While Main.Tim_Fireworks.Enabled
      FireWorks_Tick()
    Loop
  End Sub

  ''' <summary>Ticks of the main timer.</summary>
  Public Sub Tick(Optional ByVal Count As Integer = 1)
    For I As Integer = 1 To Count
      Handler("Timer_Main_Tick").Invoke(Main, {Main, EventArgs.Empty})
    Next
  End Sub

  ''' <summary>A key pressed in the game: one tick takes the command, the next one moves.</summary>
  Public Sub Press(ByVal Key As Keys)
    Handler("Grab_KeyDown").Invoke(Main, {Main.Grab, New KeyEventArgs(Key)})
    Tick(2)
  End Sub

  ''' <summary>A click on a picture or label of the window, through its handler.</summary>
  Public Sub Click(ByVal HandlerName As String)
    Handler(HandlerName).Invoke(Main, {Main, EventArgs.Empty})
  End Sub

  Public Function Ini() As String
    Return IO.File.ReadAllText(INI_File)
  End Function

  Private Function Handler(ByVal Name As String) As MethodInfo
    Return GetType(Frm_SubMarine).GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance)
  End Function

  Private Sub Answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Answerer.Tick
    For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
      If Not Open.Visible Then Continue For
      Dim Dialog As GetInput = TryCast(Open, GetInput)
      If Dialog IsNot Nothing Then
        Dim Answer As String = If(Answers.Count > 0, Answers.Dequeue(), "")
        Dialog.Txt_Answer.Text = Answer
        If Answer = "" Then Dialog.But_Exit.PerformClick() Else Dialog.But_OK.PerformClick()
      ElseIf Open.GetType().Name = "MessageBoxForm" Then
        Messages.Add(Open.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Open))
        Open.Close()
      End If
    Next
  End Sub
End Module
