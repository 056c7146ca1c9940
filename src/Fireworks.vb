' Plays an explosion display at the centre of the grid, one step per tick of the fireworks timer.
' FireWorks_Run clears the board, fixes the centre and starts the timer. Each FireWorks_Tick then
' either launches a ring of eight debris sprites or moves the live ones. When a tick neither
' launches nor finds an unhit sprite, the timer is stopped and GameRun2 carries the game on.
Option Explicit On

Imports System.Math

Module Fireworks

    Public FirePhase As Int16 = 0

    Public Sub FireWorks_Run()
        Do_ClearGridAndSprites()
        ' Storing the division result in an Int16 rounds to the nearest even value: 15 / 2 = 7.5
        ' gives 8, and 13 / 2 = 6.5 gives 6.
        RowR = MatrixMaxRplus / 2
        ColR = MatrixMaxCplus / 2
        Com_Sound(K_SoundExplode)
        ' Starts at -1 so that the first tick raises it to 0 and launches at once.
        FirePhase = -1
        ExitTimer = False
        Frm_SubMarine.Tim_Fireworks.Enabled = True
    End Sub

    Private RowR As Int16
    Private ColR As Int16
    Private FireBangs As Boolean
    Public Sub FireWorks_Tick()
        If ExitTimer Then Exit Sub
        FirePhase = FirePhase + 1
        FireBangs = False
        Select Case FirePhase
            ' A new ring comes every fourth tick, five rings in all; each sprite's offset from the
            ' centre is also its step per move.
            Case 0, 4, 8, 12, 16
                Launch(-1, -1, T_Deb1)
                Launch(-1, 0, T_Deb2)
                Launch(-1, +1, T_Deb3)
                Launch(+1, -1, T_Deb4)
                Launch(+1, 0, T_Deb1)
                Launch(+1, +1, T_Deb2)
                Launch(0, -1, T_Deb3)
                Launch(0, +1, T_Deb4)
                FireBangs = True
            Case Else
                For I As Short = 1 To SpritesMax
                    If ExitTimer Then Exit Sub
                    SpriteID = I
                    If Sprites(SpriteID) IsNot Nothing Then
                        ThisSprite = Sprites(SpriteID)
                        ThisType = Types(ThisSprite.Type)
                        Row = ThisSprite.Row
                        Col = ThisSprite.Col
                        If ThisSprite.Hit Then
                            Do_Sprite_UnPaintKill()
                        Else
                            FireBangs = True
                            ThisBlock = Gmatrix(Row, Col)
                            Do_Move(Row, Col)
                        End If
                    End If
                Next I                                            'go through sprites
        End Select
        If Not FireBangs Then
            Frm_SubMarine.Tim_Fireworks.Enabled = False
            GameRun2()
        End If
    End Sub

    Private Sub Launch(ByVal R As Int16, ByVal C As Int16, ByVal Type As Int16)
        Do_Sprite_New(Type, RowR + R, ColR + C, R, C, False)   'inc greater than 1 for shell - dies too soon 
        ' Relies on ThisSprite referring to the sprite that Do_Sprite_New has just made.
        ThisSprite.NoOfMoves = 12
        Gmatrix.Sprite_Create(RowR + R, ColR + C)       'adds sprite to matrix
    End Sub

End Module
