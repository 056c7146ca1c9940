Option Explicit On

Module TrophyStuff
    ''' <summary>
    ''' Each entry is "score,player,level,date" with the score padded to eight digits, so sorting
    ''' the strings orders them by score.
    ''' </summary>
    Dim TrophyList(999) As String
    ''' <summary>
    ''' GameScorePut clears this flag, so the next read rebuilds the list.
    ''' </summary>
    Dim TrophyListGot As Boolean = False
    Dim ItemNo As Short
    Dim ThisUserName As String
    Public NoOfGames

    ''' <summary>
    ''' Placed at index 0 before sorting; Trophy_GetList skips it, while Trophy_GetRank can still
    ''' rank a player against its zero score.
    ''' </summary>
    Const TrophyDummy As String = "00000000,Nobody,000,18 Mar 10"

    ''' <summary>
    ''' The saved games of every listed player, one line a game, best first.
    ''' </summary>
    Public Function Trophy_GetList() As String
        StackSub("Trophy_GetList")
        If Not TrophyListGot Then Trophy_Load()
        Trophy_GetList = ""
        ' NoOfGames is the highest index, and the dummy entry is included in that count.
        For Entry As Short = 0 To NoOfGames
            ' Skips the dummy and any entry without a comma, such as the "¬" default returned for
            ' a missing game key.
            If TrophyList(Entry) = TrophyDummy OrElse InStr(TrophyList(Entry), ",") = 0 Then Continue For
            Trophy_Split(Entry)
            Trophy_GetList &= TrophyPlayer & "  " & Format(TrophyScore, "#,##0") & "  level " & TrophyLevel & "  " & TrophyDate & vbCrLf
        Next Entry
    End Function
    Private Sub Trophy_Load()
        User.UserListGet()
        NoOfGames = 0
        ReDim TrophyList(NoOfGames)
        TrophyList(NoOfGames) = TrophyDummy                             'Dummy at the end
        For UserNo As Short = 0 To NumberOfUsers - 1
            ThisUserName = NameList(UserNo)
            Dim No As Short
            No = C_INIgetSK(ThisUserName, "Last", "0")
            ' Each player's games are stored under keys 1 to "Last".
            For GameNo As Short = 1 To No
                NoOfGames += 1
                ReDim Preserve TrophyList(NoOfGames)
                TrophyList(NoOfGames) = C_INIgetSK(ThisUserName, GameNo, "¬")
            Next GameNo
        Next UserNo
        ' Because the scores are zero-padded, reversing the ascending sort puts the best score
        ' first: "00001200,..." comes before "00000950,...".
        Array.Sort(TrophyList)
        Array.Reverse(TrophyList)
        TrophyListGot = True
    End Sub
    Public Function Trophy_GetRank() As String
        If Userscore = 0 Then Return ""
        If Not TrophyListGot Then Trophy_Load()
        ' Returns the first place whose score does not exceed the user's. For example, a score of
        ' 1000 against 1200 and 950 gives rank 2.
        For Place As Short = 0 To NoOfGames
            Trophy_Split(Place)                     'Get the items in the list into variables
            If Userscore >= TrophyScore Then Return "You are ranked number" & Str(Place + 1)
        Next Place
        Return ""
    End Function
    Public Sub Trophy_Split(ByVal N As Short)
        Dim Fields As String()
        Fields = Split(TrophyList(N), ",")
        TrophyScore = Val(Fields(0))
        TrophyPlayer = Fields(1)
        TrophyLevel = Val(Fields(2))
        TrophyDate = Fields(3)
    End Sub
    Public Sub GameScorePut()                       'Put the game result into the ini file for this player
        Dim Last As Short
        ' The next game key is one past the stored count; a player with no games yet starts at 1.
        Last = C_INIgetSK(UserName, "Last", "0") + 1
        C_INIputSK(UserName, Last, Format(Userscore, "00000000") & "," & UserName & "," & _
                     CStr(Level) & "," & Format(Now, "dd MMM yy"))
        C_INIputSK(UserName, "Last", CStr(Last))
        TrophyListGot = False
    End Sub

End Module
