''' <summary>
''' A grid of cells in which each cell holds a Block tagged with a sprite ID, or Nothing when the
''' cell is empty. Sprite_Create and Sprite_Move write the current sprite's shape into the cells
''' layer by layer, then ask Painter to redraw. They work on shared state: SpriteID, ThisType,
''' ThisSprite and the layer values that Layer_Get loads. Sprite_Create picks ThisType itself, but
''' Sprite_Move and Sprite_Unpaint use whatever ThisType already holds. Margin cells are never read
''' from the array: BlockEmpty treats them as empty, and BlockExists and Sprite_At treat them as
''' having no block.
''' </summary>
Public Class Grid
    Private matrix(,) As Block
    ''' <summary>
    ''' Scratch origin of the current layer, shared by the unpaint and paint loops.
    ''' </summary>
    Private ColAdj, RowAdj As Short

    ''' <summary>
    ''' Returns False after Do_SayDie when the target is out of bounds. It also returns False, with
    ''' nothing moved, when Do_HitNotify reports True. Otherwise it erases the sprite at its old
    ''' cell, paints it at the new cell and returns True.
    ''' </summary>
    Public Function Sprite_Move(ByVal Row As Short, ByVal Col As Short, _
            ByVal RowN As Integer, ByVal ColN As Integer) As Boolean

        StackSub("Sprite_Move")

        ThisType.LayersMisc_Get()

        If Do_OutOfBounds(RowN, ColN) Then
            Do_SayDie()
            Sprite_Move = False
            Exit Function
        End If

        If Do_HitaSprite(RowN, ColN) Then
            If Do_HitNotify(SpriteID, HitSpriteID) Then
                Exit Function
            End If
        End If

        ' The erase must come before the paint. If the order were reversed, cells shared by the
        ' old and new positions would be cleared after the new shape was painted.
        Sprite_Unpaint(Row, Col)
        Sprite_Create_Paint(RowN, ColN)

        Sprite_Move = True

    End Function

    Public Sub Sprite_Unpaint(ByVal Row As Short, ByVal Col As Short)

        StackSub("Sprite_Unpaint")

        ThisType.LayersMisc_Get()

        Select Case ThisType.FirstDrawCode

            Case Draw_SmallSolidBlob
                ' BlockExists is False for margin cells, so those are never cleared. For an
                ' existing blob, DrawZap replaces the Painter.ImageZap call below because of the
                ' Exit Sub.
                If Me.BlockExists(Row, Col) Then
                    DrawZap(Row, Col)
                    Me.matrix(Row, Col) = Nothing
                    Exit Sub
                End If

            Case Else
                For LayerA As Short = 0 To ThisType.NoOfLayers - 1
                    ThisType.Layer_Get(LayerA)
                    ' Layer offsets move the origin: with Row 10, LayerRowOffset 2 and
                    ' LayerRowHeight 3, rows 12 to 14 are cleared.
                    ColAdj = Col + LayerColOffset
                    RowAdj = Row + LayerRowOffset
                    For ACol As Short = 0 To LayerColWidth - 1
                        For ARow As Short = 0 To LayerRowHeight - 1
                            ' Every block in the shape's area is cleared, whichever sprite ID it
                            ' carries.
                            If BlockExists(RowAdj + ARow, ColAdj + ACol) = True Then
                                Me.matrix(RowAdj + ARow, ColAdj + ACol) = Nothing
                            End If
                        Next
                    Next
                Next
        End Select

        Painter.ImageZap(Row, Col)

    End Sub

    Public Function Sprite_Create(ByVal Row As Short, ByVal Col As Short) As Boolean

        StackSub("Sprite_Create")

        If Sprites(SpriteID) Is Nothing Then
            Stop
        End If

        ThisType = Types([Type])
        ThisType.LayersMisc_Get()

        If Do_OutOfBounds(Row, Col) Then
            Do_IDrelease()
            Sprite_Create = False
            Exit Function
        End If

        ' After a collision, the hit sprite's Hit flag is reset, the new ID is released and
        ' nothing is drawn.
        If Do_HitaSprite(Row, Col) Then
            Sprites(HitSpriteID).Hit = False
            Do_IDrelease()
            Sprite_Create = False
            Exit Function
        End If

        Me.Sprite_Create_Paint(Row, Col)
        Sprite_Create = True
    End Function

    Private Sub Sprite_Create_Paint(ByVal Row As Short, ByVal Col As Short)

        StackSub("Sprite_Create_Paint")

        If Sprites(SpriteID) Is Nothing Then
            Stop
            DebugStuff.D_MatYesPut()
        End If

        ' Draw.

        Select Case ThisType.FirstDrawCode

            Case Draw_SmallSolidBlob ' nuke
                If Do_InDrawArea(Row, Col) = True Then
                    Me.matrix(Row, Col) = New Block(SpriteID)
                End If

            Case Else ' FASTER!!!
                For LayerA As Short = 0 To ThisType.NoOfLayers - 1
                    ThisType.Layer_Get(LayerA) ' separates shape into layers.
                    RowAdj = Row + LayerRowOffset
                    ColAdj = Col + LayerColOffset
                    For ACol As Short = 0 To LayerColWidth - 1
                        For ARow As Short = 0 To LayerRowHeight - 1
                            If Do_InDrawArea(RowAdj + ARow, ColAdj + ACol) Then

                                ' Hole layers remove blocks instead of adding them, so a later
                                ' layer can cut gaps into an earlier one and the order of layers
                                ' matters.
                                If LayerDrawCode = Draw_Hole Then
                                    ' zap blocks that need to be zapped, not added!!
                                    If Me.matrix(RowAdj + ARow, ColAdj + ACol) Is Nothing = False Then
                                        Me.matrix(RowAdj + ARow, ColAdj + ACol) = Nothing
                                    End If
                                Else
                                    Me.matrix(RowAdj + ARow, ColAdj + ACol) = New Block(SpriteID)
                                End If

                            End If
                        Next
                    Next
                Next
        End Select

        ' Records the new origin on the current sprite.
        ThisSprite.Row = Row
        ThisSprite.Col = Col

        Painter.Sprite(Row, Col)
        Painter.Margins()

    End Sub

    ' if it returns 'true' then equals clear...an empty block is a BLOCK.
    Public Function BlockEmpty(ByVal Row As Short, ByVal Col As Short) As Boolean
        ' Margin cells count as empty here, while BlockExists reports False for them, so each
        ' check treats them as free.
        If Do_WithinMargin(Row, Col) Then Return True
        Return Me.matrix(Row, Col) Is Nothing
    End Function

    ''' <summary>
    ''' The Block in that cell, or Nothing for an empty cell and for a margin cell.
    ''' </summary>
    Public Function Sprite_At(ByVal Row As Short, ByVal Col As Short) As Block
        If Do_WithinMargin(Row, Col) Then Return Nothing
        Return Me.matrix(Row, Col)
    End Function

    Public Function BlockExists(ByVal Row As Short, ByVal Col As Short) As Boolean
        If Do_WithinMargin(Row, Col) Then Return False
        Return Not Me.matrix(Row, Col) Is Nothing
    End Function

    Public Sub KillAll()
        For Row As Short = 0 To MatrixMaxRplus
            For Col As Short = 0 To MatrixMaxCplus
                Me.matrix(Row, Col) = Nothing
            Next
        Next
    End Sub

    Public Sub New()
        ' Both bounds are inclusive, so each dimension has one more cell than its Max value.
        ReDim Me.matrix(MatrixMaxRplus, MatrixMaxCplus)
        For Row As Short = 0 To MatrixMaxRplus
            For Col As Short = 0 To MatrixMaxCplus
                ' A new grid starts with a Block(0) in every cell, not Nothing, so BlockExists is
                ' True everywhere until KillAll or an unpaint clears the cells.
                Me.matrix(Row, Col) = New Block(0)
            Next
        Next
    End Sub

    ''' <summary>
    ''' The indexer reads and writes the array directly with no margin check, unlike BlockEmpty,
    ''' Sprite_At and BlockExists.
    ''' </summary>
    Default Public Property Item(ByVal row As Integer, _
                        ByVal Col As Integer) As Block
        Get
            Return Me.matrix(row, Col)
        End Get
        Set(ByVal value As Block)
            Me.matrix(row, Col) = value
        End Set
    End Property
End Class
