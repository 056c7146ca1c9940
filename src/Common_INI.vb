''' <summary>
''' The settings file: a plain INI file ([Section] lines, then Key=Value lines) read and written
''' here. The key "¬" removes a whole section and the value "¬" removes a key.
''' </summary>
Module Common_INI

  ''' <summary>
  ''' MsgBoxTitle names both the settings folder and the INI file's base name in
  ''' C_CreateMyINIfolder, so it must be set before that call.
  ''' </summary>
  Public MsgBoxTitle As String = ""
  ''' <summary>
  ''' Every get and put without an explicit File argument reads and rewrites this path, so it must
  ''' be set before the first of them.
  ''' </summary>
  Public INI_File As String = ""
  ''' <summary>
  ''' The section that C_INIputgetK uses, so set it before calling C_INIputgetK.
  ''' </summary>
  Public INI_Sect As String = ""
  Public DebugINI As String = ""
  Public CrashFolder As String = ""

  ''' <summary>
  ''' Zap removes only when it is the whole key or the whole value; on a section that does not
  ''' exist, either form changes nothing and writes nothing.
  ''' </summary>
  Private Const Zap As String = "¬"

#Region "Folder"
  Public Sub C_CreateMyINIfolder()
    Dim Folder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), MsgBoxTitle)
    C_Create_Folder(Folder)
    INI_File = IO.Path.Combine(Folder, MsgBoxTitle & ".ini")
    ' CrashFolder ends with a separator so that a file name can be appended directly, as in
    ' CrashFolder & "##debug.ini".
    CrashFolder = IO.Path.Combine(Folder, "Crash") & IO.Path.DirectorySeparatorChar
    DebugINI = IO.Path.Combine(Folder, "##debug.ini")
  End Sub
#End Region

#Region "Get and Put"
  ''' <summary>
  ''' The whole file is read on each call, the first matching header wins, and a missing file,
  ''' section or key gives DefaultValue.
  ''' </summary>
  Public Function C_INIgetSK(ByVal Section As String, ByVal Key As String, ByVal DefaultValue As String) As String
    Dim Lines As List(Of String) = INI_Lines(INI_File)
    Dim Start As Integer = SectionStart(Lines, Section)
    If Start < 0 Then Return DefaultValue
    Dim Found As Integer = KeyLine(Lines, Start, SectionEnd(Lines, Start), Key)
    If Found < 0 Then Return DefaultValue
    ' Everything after the first "=" is the value, so the line "Dat=a=b" returns "a=b".
    Return Lines(Found).Substring(Lines(Found).IndexOf("="c) + 1)
  End Function

  Public Sub C_INIputSK(ByVal Section As String, ByVal Key As String, ByVal Value As String)
    C_INIputFSK(INI_File, Section, Key, Value)
  End Sub

  ''' <summary>
  ''' This is a read-modify-write of the whole file. An existing key keeps its line position, a new
  ''' key goes at the end of its section (just before the next header), and a missing section is
  ''' appended at the end of the file.
  ''' </summary>
  Public Sub C_INIputFSK(ByVal File As String, ByVal Section As String, ByVal Key As String, ByVal Value As String)
    Dim Lines As List(Of String) = INI_Lines(File)
    Dim Start As Integer = SectionStart(Lines, Section)
    If Start < 0 Then
      If Key = Zap OrElse Value = Zap Then Exit Sub
      Lines.Add("[" & Section & "]")
      ' With the header as the last line, SectionEnd returns Lines.Count, so a new key is appended
      ' right after the header.
      Start = Lines.Count - 1
    End If
    Dim Finish As Integer = SectionEnd(Lines, Start)
    If Key = Zap Then
      Lines.RemoveRange(Start, Finish - Start)
    Else
      Dim Found As Integer = KeyLine(Lines, Start, Finish, Key)
      If Found >= 0 Then
        Lines.RemoveAt(Found)
        ' The replacement line is inserted where the old line was, so rewriting a key does not
        ' move it.
        Finish = Found
      End If
      If Value <> Zap Then Lines.Insert(Finish, Key & "=" & Value)
    End If
    ' The file is rewritten even when nothing changed, such as when a missing key is removed from
    ' an existing section.
    IO.File.WriteAllLines(File, Lines)
  End Sub

  ''' <summary>
  ''' "put" writes Value; "get" reads it back into the caller's variable, or DefaultValue.
  ''' </summary>
  Public Sub C_INIputgetSK(ByVal Action As String, ByVal Section As String, ByVal Key As String, ByRef Value As Object, ByVal DefaultValue As Object)
    ' Any Action other than "put" reads. Because Value is ByRef As Object, a caller's Short, Long
    ' or Boolean variable receives the text converted back to its own type.
    If Action = "put" Then
      C_INIputSK(Section, Key, CStr(Value))
    Else
      Value = C_INIgetSK(Section, Key, CStr(DefaultValue))
    End If
  End Sub

  Public Sub C_INIputgetK(ByVal Action As String, ByVal Key As String, ByRef Value As Object, ByVal DefaultValue As Object)
    C_INIputgetSK(Action, INI_Sect, Key, Value, DefaultValue)
  End Sub
#End Region

#Region "Form Position"
  ''' <summary>
  ''' The current position is passed as the text default, so a missing key leaves the form where it
  ''' is.
  ''' </summary>
  Public Sub C_INIgetFormPosn(ByVal MyForm As Form, ByVal Section As String)
    MyForm.Left = C_INIgetSK(Section, "Left", MyForm.Left)
    MyForm.Top = C_INIgetSK(Section, "Top", MyForm.Top)
  End Sub

  Public Sub C_INIputFormPosn(ByVal MyForm As Form, ByVal Section As String)
    C_INIputSK(Section, "Left", MyForm.Left)
    C_INIputSK(Section, "Top", MyForm.Top)
  End Sub
#End Region

#Region "File Lines"
  Private Function INI_Lines(ByVal File As String) As List(Of String)
    ' With no file, reads fall to their defaults and the first put creates the file.
    If Not C_File_Exist(File) Then Return New List(Of String)
    Return New List(Of String)(IO.File.ReadAllLines(File))
  End Function

  Private Function SectionStart(ByVal Lines As List(Of String), ByVal Section As String) As Integer
    ' Only an exact bracketed line matches; case is ignored and spaces are not trimmed. FindIndex
    ' returns -1 when the section is absent.
    Return Lines.FindIndex(Function(Line) String.Equals(Line, "[" & Section & "]", StringComparison.OrdinalIgnoreCase))
  End Function

  ' The next section's header, or the end of the file.
  Private Function SectionEnd(ByVal Lines As List(Of String), ByVal Start As Integer) As Integer
    Dim Finish As Integer = Start + 1
    Do While Finish < Lines.Count AndAlso Not Lines(Finish).StartsWith("[")
      Finish += 1
    Loop
    ' The returned bound is exclusive, so a section's lines run from Start+1 to Finish-1.
    Return Finish
  End Function

  Private Function KeyLine(ByVal Lines As List(Of String), ByVal Start As Integer, ByVal Finish As Integer, ByVal Key As String) As Integer
    For Found As Integer = Start + 1 To Finish - 1
      ' The text before the first "=" is compared with the key, ignoring case. A line without "="
      ' is compared whole.
      If String.Equals(Lines(Found).Split("="c)(0), Key, StringComparison.OrdinalIgnoreCase) Then Return Found
    Next
    Return -1
  End Function
#End Region

End Module
