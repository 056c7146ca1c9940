''' <summary>
''' Holds program-wide state shared by every form, such as the current user, score, level, tick
''' counter and flags, with helpers that read and change it. Subforms are positioned over a main
''' form, shown modally, then disposed. Timing compares a caller-held tick mark with the shared
''' TimerTick, and folder creation ends the program through C_Abort on failure.
''' </summary>
Module Common
#Region "Developement Bugs"
  Public Bug1 As Boolean
  Public Bug2 As Boolean
#End Region

#Region "Common Variables"
  Public NumberOfUsers As Short
  Public NameList() As String
  Public UserName As String
  Public Userscore As Long

  Public Level As Short
  Public PrevLevel As Short

  Public SoundFlag As Boolean

  Public ExitTimer As Boolean = False
  Public CriticalError As Boolean = False
  Public Debugging As Boolean = False
  Public Debug1 As Boolean = False
  Public DebugCt As Integer = 0 'may not need defining here - can declare within proc

  Public Const Nobody As String = "Nobody"
  Public Const AdminUser As String = "Admin"
  Public Const DebugUser As String = "Vbug"

  Public TrophyPlayer As String
  Public TrophyScore, TrophyLevel As Long
  Public TrophyDate, Q_Answer As String

  ' Question ans data types
  Public Const Q_Numeric As Short = 1
  Public Const Q_Alpha As Short = 2
  Public Const Q_AlphaNum As Short = 3
  Public Const Q_Password As Short = 4

  Public InfoFile As String
  Public User As New UserClass

  Public TimerTick As Long
  Public TicksPerSec As Short
  Public UserMoveKey As String = ""
  Public UserFireKey As String = ""

  Public Const HelpAbout As String = "[About]"
  Public Const HelpRules As String = "[Rules]"

#End Region

#Region "SubForms Launching Routine"
  Public Sub Launch_SubForm(ByVal MainForm As Form, ByVal SubForm As Object, Optional ByVal Param1 As String = "", Optional ByVal Param2 As String = "", Optional ByVal Param3 As String = "")
    Dim NewLeft As Short
    ' Centres the subform horizontally over the main form, or left-aligns it when wider: main Left
    ' 100 and Width 800 with subform Width 400 gives 100 + 400/2 = 300.
    If MainForm.Width < SubForm.Width Then
      NewLeft = MainForm.Left
    Else
      NewLeft = MainForm.Left + (MainForm.Width - SubForm.Width) / 2
    End If

    ' SubForm is late-bound, so initialise gets the position plus every parameter up to the last
    ' non-empty one, passing earlier empty ones as empty strings.
    If Param3 <> "" Then
      SubForm.initialise(NewLeft, MainForm.Top, Param1, Param2, Param3)
    ElseIf Param2 <> "" Then
      SubForm.initialise(NewLeft, MainForm.Top, Param1, Param2)
    ElseIf Param1 <> "" Then
      SubForm.initialise(NewLeft, MainForm.Top, Param1)
    Else
      SubForm.initialise(NewLeft, MainForm.Top)
    End If

    ' ShowDialog blocks until the subform closes, after which it is disposed and cannot be shown
    ' again.
    SubForm.ShowDialog()
    SubForm.Dispose()
  End Sub

  Public Sub Launch_SubFormS(ByVal MainForm As Form, ByVal SubForm As Form)
    SubForm.ShowDialog()
    SubForm.Dispose()
  End Sub

  Public Sub LocateSubForm(ByVal MainForm As Form, ByRef SubForm As Form)
    If MainForm.Width < SubForm.Width Then
      SubForm.Left = MainForm.Left
    Else
      SubForm.Left = MainForm.Left + (MainForm.Width - SubForm.Width) / 2
    End If
    SubForm.Top = MainForm.Top
  End Sub

#End Region

#Region "Time Calculations"
  Public Function Ticking(ByRef MyTicker As Short, ByVal Secs As Single) As Boolean
    ' True until Secs * TicksPerSec ticks pass since MyTicker; at 20 ticks per second and Secs
    ' 1.5, a mark of 100 turns False at tick 130 and moves to 130.
    If TimerTick - MyTicker < Secs * TicksPerSec Then
      Return True
    End If
    MyTicker = TimerTick
    Return False
  End Function

  Public Sub TickReSet(ByRef MyTicker As Short)
    MyTicker = TimerTick
  End Sub
#End Region

#Region "Integer Functions"
  Public Function ApplySign(ByVal Num As Short) As Short
    If Num < 0 Then
      Return -1
    End If
    Return 1
  End Function

  Public Function Signed2UnsignedSingle(ByVal Num As Single) As Single
    If Num < 0 Then
      Return -Num
    End If
    Return Num
  End Function

  Public Function Signed2UnsignedShort(ByVal Num As Short) As Short
    If Num < 0 Then
      Return -Num
    End If
    Return Num
  End Function

  Public Function C_N2S(ByVal N As Short) As String
    Return Format(N, "00")
  End Function

  Public Function C_N1S(ByVal N As Short) As String
    Return Format(N, "0")
  End Function

  Public Function Sright(ByVal Cstring As String, ByVal Num As Short) As String
    ' Takes the last Num characters: "ABCDE" with 2 starts at position 4 and gives "DE".
    Return Mid(Cstring, Len(Cstring) - Num + 1)
  End Function

  Public Function Sleft(ByVal Cstring As String, ByVal Num As Short) As String
    Return Mid(Cstring, 1, Num)
  End Function

  Public Function C_Remainder(ByVal Num As Integer, ByVal Denom As Integer) As Integer
    ' Int rounds down, so the result takes the sign of Denom: -7 and 3 give Int(-2.33) = -3 and a
    ' remainder of 2.
    Dim Quotient As Integer = Int(Num / Denom)
    Return Num - Quotient * Denom
  End Function

  Public Function C_Chance(ByVal Yes As Short, ByVal Total As Short) As Boolean
    ' True with probability Yes / Total, e.g. 1 in 4 when Yes is 1 and Total 4.
    Return C_Random(1, Total) <= Yes
  End Function

  Public Function C_Random(ByRef First As Short, ByRef Last As Short) As Short
    Randomize()
    ' Rnd is below 1, so First 1 and Last 6 give Int of 0 to 5.99 plus 1, that is 1 to 6
    ' inclusive.
    Return Int(Rnd() * (Last - First + 1)) + First
  End Function

  Public Function C_RandomSign() As Short
    Randomize()
    ' Int(Rnd * 2) is 0 or 1, which maps to -1 or 1.
    Return Int(Rnd() * 2) * 2 - 1
  End Function
#End Region

#Region "Date & Time Conversions"

#End Region

#Region "File Access Routines"
  Public Sub C_Create_Folder(ByVal NewFolder As String)
    If My.Computer.FileSystem.DirectoryExists(NewFolder) Then
      Exit Sub
    End If
    ' Errors from CreateDirectory are held in Err rather than thrown, and any non-empty
    ' description ends the program through C_Abort.
    On Error Resume Next
    My.Computer.FileSystem.CreateDirectory(NewFolder)
    If Err.Description <> "" Then
      C_Abort("Cannot create folder: " & Err.Description)
    End If
  End Sub

  Public Sub C_File_Delete(ByVal Location As String)
    If C_File_Exist(Location) Then
      My.Computer.FileSystem.DeleteFile(Location)
    End If
  End Sub

  Public Function C_File_Exist(ByVal Location As String) As Boolean
    Return My.Computer.FileSystem.FileExists(Location)
  End Function

  Public Sub C_File_Copy(ByVal FromPath As String, ByVal ToPath As String)
    My.Computer.FileSystem.CopyFile(FromPath, ToPath, True)
  End Sub
#End Region

#Region "Fatal Error Handling Routine"
  Public Sub C_Abort(ByVal Message As String)
    ' After the message box closes, End stops the whole program at once.
    MsgBox(Message, MsgBoxStyle.Critical, Common_INI.MsgBoxTitle & " Fatal Error")
    End
  End Sub
#End Region

#Region "String Handling Routines"
  Public Function StrFixed_Rjustified(ByVal Info As String, ByVal Fixlen As Short) As String
    ' Pads on the left, then keeps the last Fixlen characters, so longer text loses its leading
    ' characters.
    Return Sright(StrDup(Fixlen + 1, " ") & Info, Fixlen)
  End Function

  Public Function StrFixed_Ljustified(ByVal Info As String, ByVal Fixlen As Short) As String
    Return Mid(Info & StrDup(Fixlen, " "), 1, Fixlen)
  End Function

  ''' <summary>
  ''' Item coordinates are taken relative to the box; sides are tested in the order left, top,
  ''' bottom, right, and the first one crossed is returned.
  ''' </summary>
  Public Function C_ItemInBox(ByVal Item As Object, ByVal Box As Object) As String
    If Item.Left < 0 Then
        Return "Left"
    End If

    If Item.top < 0 Then
        Return "High"
    End If

    If Item.Top + Item.Height > Box.Height Then
        Return "Low"
    End If

    If Item.Left + Item.Width > Box.Width Then
        Return "Right"
    End If

    Return ("OK")

  End Function

#End Region

#Region "User Increments"
  Public Function User_ScoreAdd(ByVal Increment As Object) As String
    ' A negative total is clamped to zero, so 50 plus -80 leaves 0; the result carries group
    ' separators, as in 1,234,567.
    Userscore = Userscore + Increment
    If Userscore < 0 Then
      Userscore = 0
    End If

    Return Format(Userscore, "#,##0")

  End Function

#End Region

End Module
