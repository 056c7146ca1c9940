Option Explicit On

Module TrophyStuff
    Dim TrophyList(999) As String
    Dim TrophyListGot As Boolean = False
    Dim ItemNo As Short
    Dim ThisUserName As String
    Public NoOfGames

    Const TrophyDummy As String = "00000000,Nobody,000,18 Mar 10"

    ''' <summary>
    ''' The saved games of every listed player, one line a game, best first.
    ''' </summary>
    Public Function Trophy_GetList() As String
        StackSub("Trophy_GetList")
        If Not TrophyListGot Then Trophy_Load()
        Trophy_GetList = ""
        For A13 As Short = 0 To NoOfGames
            If TrophyList(A13) = TrophyDummy OrElse InStr(TrophyList(A13), ",") = 0 Then Continue For
            Trophy_Split(A13)
            Trophy_GetList &= TrophyPlayer & "  " & Format(TrophyScore, "#,##0") & "  level " & TrophyLevel & "  " & TrophyDate & vbCrLf
        Next A13
    End Function
    Private Sub Trophy_Load()
        User.UserListGet()
        NoOfGames = 0
        ReDim TrophyList(NoOfGames)
        TrophyList(NoOfGames) = TrophyDummy                             'Dummy at the end
        For A16 As Short = 0 To NumberOfUsers - 1
            ThisUserName = NameList(A16)
            Dim No As Short
            No = C_INIgetSK(ThisUserName, "Last", "0")
            For A17 As Short = 1 To No
                NoOfGames += 1
                ReDim Preserve TrophyList(NoOfGames)
                TrophyList(NoOfGames) = C_INIgetSK(ThisUserName, A17, "¬")
            Next A17
        Next A16
        Array.Sort(TrophyList)
        Array.Reverse(TrophyList)
        TrophyListGot = True
    End Sub
    Public Function Trophy_GetRank() As String
        If Userscore = 0 Then Return ""
        If Not TrophyListGot Then Trophy_Load()
        For A14 As Short = 0 To NoOfGames
            Trophy_Split(A14)                       'Get the items in the list into variables
            If Userscore >= TrophyScore Then Return "You are ranked number" & Str(A14 + 1)
        Next A14
        Return ""
    End Function
    Public Sub Trophy_Split(ByVal N As Short)
        Dim A15 As String()
        A15 = Split(TrophyList(N), ",")
        TrophyScore = CType(Val(A15(0)), Long)
        TrophyPlayer = A15(1)
        TrophyLevel = CType(Val(A15(2)), Long)
        TrophyDate = A15(3)
    End Sub
    Public Sub GameScorePut()                       'Put the game result into the ini file for this player
        Dim Last As Short
        Last = CType(C_INIgetSK(UserName, "Last", "0") + 1, Short)
        C_INIputSK(UserName, Last, Format(Userscore, "00000000") & "," & UserName & "," & _
                     CStr(Level) & "," & Format(Now, "dd MMM yy"))
        C_INIputSK(UserName, "Last", CStr(Last))
        TrophyListGot = False
    End Sub

End Module
