' Collects diagnostic text lines in a fixed-size ring buffer through DebugStore and flushes them,
' oldest first, to the DebugINI file with Debug_Put. The dump routines walk Gmatrix and the
' Sprites table to log each block and sprite, but only while the Debugging or Debug1 flag is set;
' the ...Yes wrappers switch Debugging on for one dump and then off. A small stack of call names
' records the current routine path and is logged with the sprite list. DebugInit must be called
' before Debug_Put or DebugCrash, since both use the stored master form.
Option Explicit On

Imports System.Windows.Forms

Module DebugStuff

    ''' <summary>
    ''' Index of the top entry in Stack; StackMain resets it to 0 and StackSub raises it until the
    ''' last slot, 10, is reached.
    ''' </summary>
    Public StackNo As Int16
    Public Stack(10) As String

    Private Master As Form

    Private Key As Integer = 0
    Private Slot As Short = 0
    Private Const SlotMax As Int16 = 1000
    ''' <summary>
    ''' Paired with DatArray: each used slot holds the running Key of the line stored there, and 0
    ''' marks a slot that was never used or was already written.
    ''' </summary>
    Private KeyArray(SlotMax) As Integer
    Private DatArray(SlotMax) As String

    Public Sub StackMain(ByVal Name As String)
        StackNo = 0
        Stack(StackNo) = Name
    End Sub

    Public Sub StackSub(ByVal Name As String)
        ' When all 11 entries are in use the depth stays at 10 and the top entry is replaced by a
        ' marker, so deeper calls are not recorded.
        If StackNo = Stack.Length - 1 Then
            Stack(Stack.Length - 1) = "Stack Hi"
        Else
            StackNo = StackNo + 1
            Stack(StackNo) = Name
        End If
    End Sub

    Public Sub StoreStack()
        For I As Short = 0 To StackNo
            DebugStore("Stack " & I & ": " & Stack(I))
        Next I
    End Sub

    Public Sub D_InfoDisplay(ByVal UserName As String, Optional ByVal Info As String = "")
        If UserName = DebugUser Then
            MsgBox("MyINIfolder=" & INI_File & " vsn " & INIversion & vbCr & _
                                        "DebugINI=" & DebugINI & vbCr & Info, MsgBoxStyle.Information, MsgBoxTitle & " " & UserName)
        End If
    End Sub

    Public Sub D_All(ByVal Title As String)
        If Debug1 = False AndAlso Debugging = False Then Exit Sub
        DebugStore(Title & " sprites <<<")
        Dim TheR As Short
        Dim TheC As Short
        ' Covers the full matrix including the border rows and columns.
        For TheR = MatrixMinR To MatrixMaxR
            For TheC = MatrixMinC To MatrixMaxC
                ThisBlock = Gmatrix.Item(TheR, TheC)
                If ThisBlock IsNot Nothing Then D_one(Title, TheR, TheC)
            Next
        Next
        DebugStore(Title & " sprites >>>")
        ' Debug1 is a one-shot request that is cleared after a single dump, while Debugging keeps
        ' its value.
        Debug1 = False
    End Sub

    Public Sub D_OneYes(ByVal Title As String, ByVal Row As Short, ByVal Col As Short)
        ' Forces logging for this one block and writes the buffer out at once; Debugging is left
        ' False afterwards whatever it was before.
        Debugging = True
        D_one(Title, Row, Col)
        Debug_Put()
        Debugging = False
    End Sub

    Public Sub D_one(ByVal Title As String, ByVal Row As Short, ByVal Col As Short)
        If Debugging = False AndAlso Debug1 = False Then Exit Sub
        ThisBlock = Gmatrix.Item(Row, Col)
        If ThisBlock Is Nothing Then
            DebugStore(Title & " @" & Row & "," & Col & ": Empty")
            Exit Sub
        End If
        Dim MyType As String = ""
        ThisSprite = Sprites(ThisBlock.SpriteID)
        If ThisSprite Is Nothing Then
            DebugStore(Title & " @" & Row & "," & Col & " : ID=" & ThisBlock.SpriteID & " block exists but Sprites empty")
        Else
            ' Types not listed leave MyType empty, so the line shows the type number with empty
            ' brackets.
            Select Case ThisSprite.Type
                Case T_Subma
                    MyType = "UFO1"
                Case T_Torps
                    MyType = "Shell"
                Case T_Deb1
                    MyType = "bang1"
                Case T_Deb2
                    MyType = "bang2"
            End Select
            DebugStore(Title & " @" & Row & "," & Col & " : ID=" & ThisBlock.SpriteID & ": Type=" & ThisSprite.Type & "(" & MyType & ")" _
                                & " : inc=" & ThisSprite.RowInc & "," & ThisSprite.ColInc _
                                & " : move=" & ThisSprite.NoOfMoves & " : hit=" & ThisSprite.Hit _
                                & " : rule=" & ThisSprite.HitRule)
        End If
    End Sub

    Public Sub Debug_Masters()
        If Debugging = False Then Exit Sub
        StoreStack()
        If Bug1 Then DebugStore("Bug1 set")
        If Bug2 Then DebugStore("Bug2 set")
        Dim Store As String = "Masters: "
        ' Only live sprites from 1 to SpritesMax appear, each as its number, type code and row,col
        ' position.
        For I As Short = 1 To SpritesMax
            If Sprites(I) IsNot Nothing Then
                Store = Store & I & SpriteXlate(Sprites(I).Type) & "@" _
                        & Sprites(I).Row & "," & Sprites(I).Col & " "
            End If
        Next I
        DebugStore(Store)

        For I As Short = 1 To SpritesMax
            If Sprites(I) IsNot Nothing Then
                Select Case Sprites(I).Group
                    Case G_Rocks, G_ReArm   'rocks and the grill
                        'skip - these causes double print
                    Case Else
                        DebugStore("Sprite " & I & " = " & Sprites(I).DebugInfo_Get)
                End Select
            End If
        Next I
    End Sub

    Public Sub DebugCrash()
        ' ExitTimer makes the tick handlers return early, and both game timers are stopped, so no
        ' further moves run while the crash form saves the state.
        ExitTimer = True
        Frm_SubMarine.Tim_Fireworks.Enabled = False
        Frm_SubMarine.Timer_Main.Enabled = False
        DebugStore("Err = " & Err.Description)
        ' Uses the form passed to DebugInit; once this call returns, End stops the whole program.
        Launch_SubFormS(Master, Frm_Crash)
        End
    End Sub

    Public Sub D_MatYesPut()
        Debugging = True
        D_Mat()
        Debug_Put()
        Debugging = False
    End Sub

    Public Sub D_MatYes()
        Debugging = True
        D_Mat()
        Debugging = False
    End Sub

    Public Sub D_Mat()
        If Debugging = False Then Exit Sub
        Dim R As Short
        Dim C As Short
        Dim Store As String
        Dim Has As Boolean
        Dim T As String
        Dim S As Short
        T = Format(Now, "@ HH:mm:ssfff")
        DebugStore("============================= " & T & " ============================= ")
        Debug_Masters()
        Store = "Map: "
        ' The ruler skips the first and last columns, as the rows below do, so each three-digit
        ' column number sits above its four-character cell.
        For C = MatrixMinC + 1 To MatrixMaxC - 1
            Store = Store & Format(C, "000") & " "
        Next
        DebugStore(Store)
        ' Rows print from top to bottom, and rows with no blocks are left out; for example, row 5
        ' with block 7 and no sprite in the second shown column prints as "05 : --- 07? ... : 05".
        For R = MatrixMaxR To MatrixMinR Step -1
            Store = ""
            Has = False
            For C = MatrixMinC + 1 To MatrixMaxC - 1
                ThisBlock = Gmatrix(R, C)
                If ThisBlock Is Nothing Then
                    Store = Store & "--- "
                    Continue For
                End If
                S = ThisBlock.SpriteID
                If Sprites(S) Is Nothing Then
                    Store = Store & Format(ThisBlock.SpriteID, "00") & "? "
                    Has = True
                Else
                    Type = Sprites(S).Type
                    Store = Store & Format(ThisBlock.SpriteID, "00") & SpriteXlate(Type) & " "
                    Has = True
                End If
            Next
            If Has Then DebugStore(Format(R, "00") & " : " & Store & " : " & Format(R, "00"))
        Next
        Store = "Map: "
        For C = MatrixMinC + 1 To MatrixMaxC - 1
            Store = Store & Format(C, "000") & " "
        Next
        DebugStore(Store)
        DebugStore(" ")
        DebugStore(" ")
    End Sub

    Public Sub DZ(ByVal Title As String, ByVal Row As Short, ByVal Col As Short)
    End Sub

    Public Sub DebugInit(ByVal MasterForm As Form)
        Master = MasterForm
    End Sub

    Public Sub DebugStore(ByVal Data As String)
        ' Key is never reset, so every line gets a unique order number even after the ring wraps;
        ' Slot cycles from 1 to SlotMax. Example: after 1005 calls, slots 1 to 5 hold keys 1001 to
        ' 1005, and the lines with keys 1 to 5 are lost.
        Key = Key + 1
        Slot = Slot + 1
        If Slot > SlotMax Then Slot = 1
        KeyArray(Slot) = Key
        DatArray(Slot) = Data
    End Sub

    Public Sub Debug_Put()
        If Slot = 0 Then Exit Sub
        Master.Text = "Writing debugs"
        Master.Refresh()
        ' Sorting the keys carries each text along with its key, so the lines come out oldest
        ' first however far the ring has wrapped; the zero keys sort to the front and are skipped
        ' below.
        Array.Sort(KeyArray, DatArray)
        C_INIputFSK(DebugINI, MsgBoxTitle, "¬", "¬")
        C_INIputFSK(DebugINI, MsgBoxTitle, "000000", "Debug written on " & Format(Now, "dd MMM yy @ HH:mm:ss:ff"))
        ' Each entry is named by its six-digit key, so lines from several flushes keep their order
        ' in the file; clearing the key frees the slot.
        For I As Short = 1 To SlotMax
            If KeyArray(I) <> 0 Then
                C_INIputFSK(DebugINI, MsgBoxTitle, Format(KeyArray(I), "000000"), DatArray(I))
                KeyArray(I) = 0
            End If
        Next
        Master.Text = "Done writing debugs"
        Master.Refresh()
        Slot = 0
    End Sub

End Module
