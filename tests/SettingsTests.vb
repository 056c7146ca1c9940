Imports Submarine

''' <summary>The settings file as the game reads and writes it through Common_INI.</summary>
Public Class SettingsTests

  Public Sub New()
    ' Each test writes to its own new file, which does not exist until the first put.
    INI_File = IO.Path.Combine(IO.Path.GetTempPath(), "subtests", Guid.NewGuid().ToString("N") & ".ini")
    IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(INI_File))
  End Sub

  <Fact>
  Public Sub AValueComesBackUnchanged_FromTheFile()
    ' The value contains "=" and a Zap character that is not the whole value, and it must come
    ' back unchanged.
    Dim Stored As String = "Œšœš‹Î a=b ¬x"
    C_INIputSK("Bob", "Dat", Stored)
    C_INIputSK("Users", "List", "Bob:")
    ' The second put replaces the first in place, so exactly one "Dat=" line remains.
    C_INIputSK("Bob", "Dat", Stored & "2")
    Assert.Equal(Stored & "2", C_INIgetSK("Bob", "Dat", ""))
    Assert.Equal("Bob:", C_INIgetSK("Users", "List", ""))
    Assert.Equal(1, Split(IO.File.ReadAllText(INI_File), "Dat=").Length - 1)
  End Sub

  <Fact>
  Public Sub TheKeyZap_RemovesTheWholeSectionOnly()
    C_INIputSK("Bob Game", "Score", "40")
    C_INIputSK("Bob Game", "Lives", "2")
    C_INIputSK("Users", "Last", "Bob")
    ' The Zap key drops Bob Game entirely and leaves Users untouched.
    C_INIputSK("Bob Game", "¬", "¬")
    Assert.Equal("none", C_INIgetSK("Bob Game", "Score", "none"))
    Assert.Equal("none", C_INIgetSK("Bob Game", "Lives", "none"))
    Assert.Equal("Bob", C_INIgetSK("Users", "Last", ""))
  End Sub

  <Fact>
  Public Sub TheValueZap_RemovesTheKeyOnly()
    C_INIputSK("Bob", "Sound", "True")
    ' The key "1" holds a comma-separated value, and the Short 1S later converts to the same key
    ' text.
    C_INIputSK("Bob", "1", "00000300,Bob,1,15 Dec 26")
    C_INIputSK("Bob", "Sound", "¬")
    Assert.Equal("none", C_INIgetSK("Bob", "Sound", "none"))
    Assert.Equal("00000300,Bob,1,15 Dec 26", C_INIgetSK("Bob", 1S, ""))
  End Sub

  <Fact>
  Public Sub TheGetForm_FillsTheCallersVariable_OrTheDefault()
    Dim Lives As Short = 3, Score As Long = 123456789012, Sound As Boolean = False
    INI_Sect = "Bob Game"
    ' On "put" the default is ignored, and CStr turns the Long and the Boolean into text.
    C_INIputgetK("put", "Lives", Lives, 1)
    C_INIputgetSK("put", "Bob Game", "Score", Score, "0")
    C_INIputgetSK("put", "Bob", "Sound", Sound, "true")
    Lives = 0 : Score = 0 : Sound = True
    C_INIputgetK("get", "Lives", Lives, 1)
    C_INIputgetSK("get", "Bob Game", "Score", Score, "0")
    C_INIputgetSK("get", "Bob", "Sound", Sound, "true")
    Assert.Equal(3S, Lives)
    Assert.Equal(123456789012, Score)
    Assert.False(Sound)
    ' The absent key Level gives the default 7, converted back into the Short variable.
    C_INIputgetK("get", "Level", Lives, 7)
    Assert.Equal(7S, Lives)
  End Sub

End Class
