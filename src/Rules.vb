' Holds the game's shared state and fixed tables: grid bounds taken from the game panel's size,
' the type, group, hit-rule and drawing codes, and the per-type definitions in Types.
' Process_Game_Params fills Types through Mimage and Paint, then fills the HitRules table pair by
' pair through HitRules_Set and validates it with HitRulesCheck. It must run before any Sprite
' with a nonzero ID is built, because that constructor reads group, stamp group and name from
' Types(Type). Sprite holds one live object's position, motion and hit state, and converts it to
' and from a comma-separated line. Many module fields, such as the Layer* values and RowAdjMax,
' are scratch state shared between routines.
Imports Microsoft.VisualBasic.FileIO
Imports Submarine.Common

Module Rules

    Public Const NoOfSpritesMax As Short = 12      '= 2 ^ No of bits on screen simultaneously

    '---------------------------------------------------------------------------------------------------------
    'Diagnostics
    Public Row, Col, RowInc, ColInc As Short 'used when debugging for MOD200
    Public UseFract As Boolean
    Public RowFract, ColFract As Short

    Public Type As Short        'ship,tank, etc
    Public Group As Short       'implicit rules of range and colours
    Public Origin As Short      'of sprites fired from mother
    Public HitSpriteID As Short 'stamp this one
    Public Lives As Short       'of mother
    '-----------------------------------------------------------------------------------------------------------

    '--------------------------------------------------------------------------------------------------------
    'NON GAME STUFF
    '---------------------------------------------------------------------------------------------------------
    Public SeaColor, SkyColor As System.Drawing.Color
    Public BlockSize As Short = 10
    ''' <summary>
    ''' Module fields initialise in textual order, so BlockSize must precede W and H, and W and H
    ''' must precede the Matrix bounds below. The result is the panel size in blocks; for example, a
    ''' 500-pixel-high panel gives H = 50.
    ''' </summary>
    Private W As Short = Frm_SubMarine.Pan_Game.Width / BlockSize
    Private H As Short = Frm_SubMarine.Pan_Game.Height / BlockSize

    Public MatrixMinR As Short = 5
    Public MatrixMinC As Short = 10
    ''' <summary>
    ''' These bounds are computed once, at module start, and are not recalculated. With H = 50,
    ''' MatrixMaxR is 45, MatrixMaxRplus is 50 and SeaLevel is 40. MatrixMaxCplus and MatrixMaxRplus
    ''' always equal W and H unless a bound is reassigned later.
    ''' </summary>
    Public MatrixMaxC As Short = W - MatrixMinC
    Public MatrixMaxR As Short = H - MatrixMinR
    Public MatrixMaxCplus As Short = MatrixMaxC + MatrixMinC
    Public MatrixMaxRplus As Short = MatrixMaxR + MatrixMinR
    Public SeaLevel As Short = MatrixMaxR - 5
    Public SkyZap As System.Drawing.Image = My.Resources.SkyZap
    Public SeaZap As System.Drawing.Image = My.Resources.SeaZap
    Public MarginZap As System.Drawing.Image = My.Resources.Navajo

    '------------------------------------------------------------------------------------------------------
    'GAME
    '------------------------------------------------------------------------------------------------------
    'PARAMS
    '------------------------------------------------------------------------------------------------------
    'for spr_Move Function
    Public SpritesMax As Short = 40    'no of simultaneous live sprites during a game
    ''' <summary>
    ''' A VB array bound is an upper index, so each array below sized by this value has 21 slots (0
    ''' to 20). That leaves room for type codes up to T_Stamp = 19. The bounds are read when the
    ''' arrays are created, so changing this value or SpritesMax afterwards does not resize them.
    ''' </summary>
    Public TypesGroupsMax As Short = 20

    ''' <summary>
    ''' The table is indexed by group against group, and groups 1 to 9 use indexes 1 to 9. After
    ''' HitRulesCheck each used cell holds one of the R_ codes.
    ''' </summary>
    Public HitRules(9, 9) As Short

    Public LiveTypes(TypesGroupsMax) As Short
    Public LiveGroups(TypesGroupsMax) As Short
    Public Sprites(SpritesMax) As Sprite
    Public Types(TypesGroupsMax) As SpriteType
    Public Gmatrix As Grid  'live sprites master copy
    Public SpriteID As Short = 0
    Public StampID As Short
    Public Trackit As Boolean = False
    Public ThisBlock As Block
    Public ThisSprite As Sprite
    Public ThisType As SpriteType
    Public PanGame As System.Windows.Forms.PictureBox
    Public LayerColWidth, LayerRowHeight As Short
    Public LayerDrawCode, LayerColorCode As Short
    Public LayerRowOffset, LayerColOffset As Short

    Public PaintImage As Boolean 'Prepare for call of DrawSprite and DeleteSprite for MOD 200 project
    Public RowAdjMax, ColAdjMax As Short

    '-------------------------------------------------------------------------------------------------
    'Global subs
    '-------------------------------------------------------------------------------------------------
    'The set of pre-defined sprite types and stamp types, and their images

    Public Colors() As Color = {Color.Black, Color.Blue, Color.Green, Color.Red, Color.Purple, Color.WhiteSmoke, Color.Brown, Color.DeepSkyBlue, Color.Gray}

    'Layer item indexes
    Public Const K_PicD As Short = 0
    ''' <summary>
    ''' K_PicD, declared just above, together with K_PicC through K_PicCO, gives the six positions
    ''' of one layer's items. Paint reads each six-value group in this order, and FimageH writes the
    ''' items in the same order.
    ''' </summary>
    Public Const K_PicC As Short = 1
    Public Const K_PicW As Short = 2
    Public Const K_PicH As Short = 3
    Public Const K_PicRO As Short = 4
    Public Const K_PicCO As Short = 5
    Public Const K_RowAdjMax As Short = 7
    Public Const K_ColAdjMax As Short = 8
    Public Const K_MinR As Short = 0
    Public Const K_HitP As Short = 1
    Public Const K_MaxR As Short = 2
    Public Const K_Group As Short = 3

    'Sprite types
    Public Const T_Subma As Short = 1
    ''' <summary>
    ''' T_Subma, declared just above, and these type codes index Types, SpriteXlate and TypeNames.
    ''' For example, T_Torps = 4 selects "T" and "Torp".
    ''' </summary>
    Public Const T_ShipR As Short = 2
    Public Const T_ShipY As Short = 3
    Public Const T_Torps As Short = 4
    Public Const T_Deb1 As Short = 5
    Public Const T_Deb2 As Short = 6
    Public Const T_Deb3 As Short = 7
    Public Const T_Deb4 As Short = 8
    Public Const T_Bombs As Short = 9
    Public Const T_Yacht As Short = 10
    Public Const T_Fire As Short = 11
    Public Const T_Rocks1 As Short = 12
    Public Const T_Rocks2 As Short = 13
    Public Const T_Rocks3 As Short = 14
    Public Const T_Rocks4 As Short = 15
    Public Const T_Rocks5 As Short = 16
    Public Const T_TorpH As Short = 17
    Public Const T_ReArm As Short = 18
    Public Const T_Stamp As Short = 19

    ''' <summary>
    ''' Both arrays have 20 entries, so indexes 0 to 19 line up with the type codes, and entry 0 has
    ''' no type.
    ''' </summary>
    Public SpriteXlate() As String = {" ", "S", "R", "Y", "T", "D", "D", "D", "D", "B", "Y", "F", "R", "R", "R", "R", "R", "H", "G", "s"}
    Public TypeNames() As String = {"", "Sub", "ShipR", "ShipY", "Torp", "Deb1", "Deb2", "Deb3", "Deb4", "Bomb", "Yacht", "Fire", "Rock1", "Rock2", "Rock3", "Rock4", "Rock5", "TorpH", "ReArm", "Stamp"}

    'Groups
    Public Const G_Subma As Short = 1
    ''' <summary>
    ''' G_Subma, declared just above, and these codes run from 1 to 9 to fit HitRules. T_Stamp is
    ''' defined with group 0, which has no row in the checked table.
    ''' </summary>
    Public Const G_ShipY As Short = 2
    Public Const G_Yacht As Short = 3
    Public Const G_Torps As Short = 4
    Public Const G_Debri As Short = 5
    Public Const G_Bombs As Short = 6
    Public Const G_ShipR As Short = 7
    Public Const G_Rocks As Short = 8
    Public Const G_ReArm As Short = 9

    'Hit rules
    Public Const R_Dies As Short = 1
    ''' <summary>
    ''' The codes start at 1 so that a stored 0 can never be a valid rule. HitRules_Set offsets them
    ''' by 99 until HitRulesCheck removes the offset.
    ''' </summary>
    Public Const R_Boun As Short = 2
    Public Const R_Igno As Short = 3
    Public Const R_NoUp As Short = 4
    Public Const R_Arms As Short = 5
    Public Const R_Stamp As Short = 6
    Public Const R_StAc As Short = 7
    Public Const R_Deb2 As Short = 8
    Public Const R_Deb3 As Short = 9
    Public Const R_Deb4 As Short = 10

    ' The hit rules by name, as the main timer reads them.
    Public Enum HR As Short
        ''' <summary>
        ''' Each name has exactly the value of its R_ constant, so an HR value compares directly
        ''' with a HitRules cell.
        ''' </summary>
        Kill = R_Dies
        Bounce = R_Boun
        Move = R_Igno
        [Stop] = R_NoUp
        ReArm = R_Arms
        Stamping = R_Stamp
        Activate = R_StAc
        TorpBang = R_Deb2
        BangKill = R_Deb3
        BangBelow = R_Deb4
    End Enum

    'Drawing methods
    Public Const Draw_GradientEllipse As Integer = 1
    ''' <summary>
    ''' The first value of each Paint layer selects one of these; for example, "2" is
    ''' Draw_SmallSolidBlob. FimageH uses Draw_Image for its body and Draw_Hole for its cut-out.
    ''' </summary>
    Public Const Draw_SmallSolidBlob As Integer = 2
    Public Const Draw_SolidBlob As Integer = 3
    Public Const Draw_SolidRectangle As Integer = 4
    Public Const Draw_Image As Integer = 5
    Public Const Draw_Hole As Integer = 6

    ''' <summary>
    ''' The rules picture on the menu: the game's rules in a message box.
    ''' </summary>
    Public Sub Show()
        MsgBox(My.Resources.Info, MsgBoxStyle.Information, MsgBoxTitle & " Rules")
    End Sub

    ''' <summary>
    ''' Call order matters here: types are defined first, SubWidth is set before the submarine type,
    ''' and HitRulesCheck comes last. Calling it again rebuilds every type and every rule pair from
    ''' scratch.
    ''' </summary>
    Public Sub Process_Game_Params()

        'Special characteristiscs of the various vessel types 
        'Only types defined here get generated during play
        'Types[] can be altered externally using this module

        '               Type    GroupID Points,Mnr&Mxr  Wdth&Hgt    ImageLeft / ImageRight  MaxBombs / NoOfMoves
        Mimage(T_Yacht, G_Yacht, -90, 0, 0, 4, 2, My.Resources.YachtLeft, My.Resources.YachtRight, 0, 0)   'Float Yacht 
        Mimage(T_ShipR, G_ShipR, 50, 0, 0, 8, 4, My.Resources.ShipRedLeftP, My.Resources.ShipRedRightP, 5, 0)   'Float Ship Red
        Mimage(T_ShipY, G_ShipY, 30, 0, 0, 8, 4, My.Resources.ShipYellowLeft, My.Resources.ShipYellowRight, 1, 0) 'Float Ship Yellow
        ' A MaxRow of SeaLevel + 2 is two rows below sea level; with SeaLevel 40 the torpedo limit
        ' is row 42. The same limit is given to the submarine below.
        Mimage(T_Torps, G_Torps, 0, 0, SeaLevel + 2, 1, 2, My.Resources.TorpedoP, My.Resources.TorpedoP, 0, 2) 'Torpedo
        Mimage(T_TorpH, G_Torps, 0, 0, 0, 2, 1, My.Resources.TorpH, My.Resources.TorpH, 0, 0) 'Torpedo Head on
        Mimage(T_Bombs, G_Bombs, 0, 0, 0, 2, 1, My.Resources.DepthCharge, My.Resources.DepthCharge, 0, 0) 'Depth Charge
        Mimage(T_Stamp, 0, 0, 0, 0, 0, 0, My.Resources.DepthCharge, My.Resources.DepthCharge, 0, 0) 'Stamp
        ' Must be set before Mimage(T_Subma, ...), which takes it as the Sub width.
        SubWidth = 7

        'Different ways of specifying images, component by component or whole object
        Mimage(T_Subma, G_Subma, 0, 0, SeaLevel + 2, SubWidth, 3, My.Resources.SubLeft, My.Resources.SubRight, 0, 4) 'Submarine All in one
        ' Set after Mimage because Mimage replaces Types(T_Subma). A sprite copies this value when it is
        ' created, so later changes do not reach existing sprites.
        Types(T_Subma).StampWhenHitGroup = G_Rocks
        ' These offsets sit just outside the submarine on each side. If ColWidth reflects the
        ' width 7 passed above, SubColTorpR is 8.
        SubColTorpL = -3
        ' Reads the width of Types(T_Subma), so it must follow Mimage(T_Subma, ...).
        SubColTorpR = Types(T_Subma).ColWidth + 1
        ' In "00 00 00 5" the fields give minimum row, points, maximum row and colour code, in
        ' that order. "2 3 1 1 0 0" is one layer: draw code 2, colour 3, a width and height of 1,
        ' and offsets of 0.
        Paint(T_Deb1, "00 00 00 5", "2 3 1 1 0 0") 'Sub pieces each redrawn from above whole object
        Paint(T_Deb2, "00 00 00 5", "2 4 1 1 0 0")
        Paint(T_Deb3, "00 00 00 5", "2 6 1 1 0 0")
        Paint(T_Deb4, "00 00 00 5", "2 7 1 1 0 0")

        'Fire
        Paint(T_Fire, "00 00 0 6", "2 3 1 1 0 0") 'Fire animated

        '___________________________________________________________________________________
        HitRules_Set(G_Subma, G_Subma, R_Boun, R_Boun)
        ' Each call fixes both directions of one pair of groups, and the 45 calls cover every
        ' unordered pair of groups 1 to 9 exactly once. Any pair left out would make HitRulesCheck
        ' find a zero cell.
        HitRules_Set(G_Subma, G_Torps, R_Deb4, R_Deb2)
        HitRules_Set(G_Subma, G_Debri, R_Deb4, R_Deb2)
        HitRules_Set(G_Subma, G_Bombs, R_StAc, R_Deb2)
        HitRules_Set(G_Subma, G_ShipY, R_Deb4, R_Deb4)
        HitRules_Set(G_Subma, G_Yacht, R_Deb3, R_Deb4)
        HitRules_Set(G_Subma, G_ShipR, R_Deb4, R_Deb4)
        HitRules_Set(G_Subma, G_Rocks, R_Deb4, R_Igno)
        HitRules_Set(G_Subma, G_ReArm, R_Arms, R_Igno)
        HitRules_Set(G_Torps, G_Torps, R_Deb4, R_Deb4)
        HitRules_Set(G_Torps, G_Debri, R_Deb4, R_Dies)
        HitRules_Set(G_Torps, G_Bombs, R_Deb4, R_Dies)
        HitRules_Set(G_Torps, G_ShipY, R_Dies, R_Deb4)
        HitRules_Set(G_Torps, G_Yacht, R_Dies, R_Deb3)
        HitRules_Set(G_Torps, G_ShipR, R_Dies, R_Deb4)
        HitRules_Set(G_Torps, G_Rocks, R_Deb2, R_Igno)
        HitRules_Set(G_Torps, G_ReArm, R_Igno, R_Igno)
        HitRules_Set(G_Debri, G_Debri, R_Dies, R_Dies)
        HitRules_Set(G_Debri, G_Bombs, R_Dies, R_Deb4)
        HitRules_Set(G_Debri, G_ShipY, R_Dies, R_Deb4)
        HitRules_Set(G_Debri, G_Yacht, R_Dies, R_Deb3)
        HitRules_Set(G_Debri, G_ShipR, R_Dies, R_Deb4)
        HitRules_Set(G_Debri, G_Rocks, R_Dies, R_Igno)
        HitRules_Set(G_Debri, G_ReArm, R_Igno, R_Igno)
        HitRules_Set(G_Bombs, G_Bombs, R_Dies, R_Dies)
        HitRules_Set(G_Bombs, G_ShipY, R_Dies, R_Dies)
        HitRules_Set(G_Bombs, G_Yacht, R_Dies, R_Dies)
        HitRules_Set(G_Bombs, G_ShipR, R_Dies, R_Dies)
        HitRules_Set(G_Bombs, G_Rocks, R_Deb4, R_Igno)
        HitRules_Set(G_Bombs, G_ReArm, R_Igno, R_Igno)
        HitRules_Set(G_ShipY, G_ShipY, R_Igno, R_Igno)
        HitRules_Set(G_ShipY, G_Yacht, R_Igno, R_Igno)
        HitRules_Set(G_ShipY, G_ShipR, R_Igno, R_Igno)
        HitRules_Set(G_ShipY, G_Rocks, R_Deb2, R_Igno)
        HitRules_Set(G_ShipY, G_ReArm, R_Igno, R_Igno)
        HitRules_Set(G_Yacht, G_Yacht, R_Igno, R_Igno)
        HitRules_Set(G_Yacht, G_ShipR, R_Igno, R_Igno)
        HitRules_Set(G_Yacht, G_Rocks, R_Deb2, R_Igno)
        HitRules_Set(G_Yacht, G_ReArm, R_Igno, R_Igno)
        HitRules_Set(G_ShipR, G_ShipR, R_Igno, R_Igno)
        HitRules_Set(G_ShipR, G_Rocks, R_Deb2, R_Igno)
        HitRules_Set(G_ShipR, G_ReArm, R_Igno, R_Igno)
        HitRules_Set(G_Rocks, G_Rocks, R_Igno, R_Igno)
        HitRules_Set(G_Rocks, G_ReArm, R_Igno, R_Igno)
        HitRules_Set(G_ReArm, G_ReArm, R_Igno, R_Igno)
        ' HitRulesCheck must run once, after the last HitRules_Set; a second run would subtract 99
        ' again and leave negative codes.
        HitRulesCheck()
    End Sub

    ''' <summary>
    ''' The submarine, ships, yacht, torpedoes, bomb and stamp types are each drawn from a single
    ''' image per direction. MaxAct is passed to the constructor before MaxBombs, which is the
    ''' reverse of this method's parameter order.
    ''' </summary>
    Private Sub Mimage(ByVal Type As Short, ByVal Group As Short, ByVal Points As Short,
                       ByVal MinRow As Short, ByVal MaxRow As Short, ByVal Width As Short, ByVal Height As Short, ByVal LeftP As Image, ByVal RightP As Image,
                       Optional ByVal MaxBombs As Short = 0, Optional ByVal MaxAct As Short = 0)
        'Params
        'Width & Height, as it stands
        'MaxRow- if not  zero, the limit that vessel row can float/fly to
        'LeftP and RightP - left and right images
        Types(Type) = New SpriteType(Type, Group, Points, MinRow, MaxRow, MaxAct, MaxBombs)
        ' Records one layer covering the whole Width by Height.
        Types(Type).LayersMisc_Put(1, Width, Height)
        Types(Type).ImagesPut(LeftP, RightP)
    End Sub

    ''' <summary>
    ''' The type is drawn as a full-size image (layer 0) with a WidthH by HeightH hole (layer 1)
    ''' placed at RowOffset and ColOffset. The same picture is used for both directions.
    ''' </summary>
    Private Sub FimageH(ByVal Type As Short, ByVal Group As Short, ByVal Width As Short, ByVal Height As Short, ByVal RowOffset As Short, ByVal ColOffset As Short,
                       ByVal WidthH As Short, ByVal HeightH As Short, ByVal Pic As Image)
        'Generates a very simple complex Type
        'F stands for going from left to right.  Looks no different from left

        Types(Type) = New SpriteType(Type, Group, 0, 0, 0, 99, 0)

        Types(Type).ImagesPut(Pic, Pic)
        Dim Item As Short 'make seperate layers at every fire level
        Item = 0
        Types(Type).LayerItem_Put(Item, K_PicD, Draw_Image)
        Types(Type).LayerItem_Put(Item, K_PicC, 0)
        Types(Type).LayerItem_Put(Item, K_PicW, Width)
        Types(Type).LayerItem_Put(Item, K_PicH, Height)
        Types(Type).LayerItem_Put(Item, K_PicRO, 0)
        Types(Type).LayerItem_Put(Item, K_PicCO, 0)

        Item += 1
        ' Only the hole layer carries offsets; the base image stays at 0,0.
        Types(Type).LayerItem_Put(Item, K_PicD, Draw_Hole)
        Types(Type).LayerItem_Put(Item, K_PicC, 0)
        Types(Type).LayerItem_Put(Item, K_PicW, WidthH)
        Types(Type).LayerItem_Put(Item, K_PicH, HeightH)
        Types(Type).LayerItem_Put(Item, K_PicRO, RowOffset)
        Types(Type).LayerItem_Put(Item, K_PicCO, ColOffset)

        ' The overall size is the full Width and Height, since the hole lies inside the image.
        Types(Type).LayersMisc_Put(2, Width, Height)
    End Sub

    ''' <summary>
    ''' The type is built from text rather than images: a four-field header and a list of six-value
    ''' layers. The overall extent is taken from the furthest layer edges.
    ''' </summary>
    Private Sub Paint(ByVal Type As Short, ByVal NonLayerInfo As String, ByVal LayersInfo As String)
        'Broken down Sub image in LayerInfo string, 
        'ultimately placed on top of already full size Sub at every level  
        'colors being read in are relative colors Note Black should be 0

        Dim NonLayerParams() As String = Split(NonLayerInfo)

        ' With "00 00 00 5" this is 5, and it is passed in the slot where Mimage passes the group.
        ' For the debris types that equals G_Debri; for Fire's "6" it equals G_Bombs.
        Dim ColorCode As Short = NonLayerParams(3) '0=Black, 1=qeAccurateBalckHoleColorCode, 2=ForeColorCode, 3=BacKColorCode

        ' The string fields convert implicitly to Short, and "00" becomes 0. MaxAct is fixed at 99
        ' and MaxBombs at 0.
        Types(Type) = New SpriteType(Type, ColorCode, NonLayerParams(1), NonLayerParams(0), NonLayerParams(2), 99, 0)

        ' Values must be separated by single spaces, because a double space yields an empty entry
        ' that Val reads as 0 and that shifts the grouping.
        Dim LayersParams() As String = Split(LayersInfo, " ")
        Dim Edge As Short
        ' The string must hold a whole number of six-value groups; for example, 6 values give one
        ' layer and 12 values give two.
        Dim LayersMax As Short = LayersParams.Length / 6

        'Fill Types().Layers() with info 
        For Layer As Short = 0 To LayersMax - 1
            For Item As Short = 0 To 5
                Types(Type).LayerItem_Put(Layer, Item, Val(LayersParams(Layer * 6 + Item)))
            Next Item
        Next Layer

        'Determine maximum size of vessel, and hence image size
        RowAdjMax = 0
        ' Both maxima restart at zero for each type. Because they are module fields, they keep the
        ' last painted type's extents afterwards.
        ColAdjMax = 0
        For Layer As Short = 0 To LayersMax - 1
            ' The loop reads the module's LayerRowOffset, LayerRowHeight, LayerColOffset and
            ' LayerColWidth right after this call, so it depends on Layer_Get loading them.
            Types(Type).Layer_Get(Layer)
            ' Edge is the bottom edge here and the right edge below.
            Edge = LayerRowOffset + LayerRowHeight
            If Edge > RowAdjMax Then
                RowAdjMax = Edge
            End If
            Edge = LayerColOffset + LayerColWidth
            If Edge > ColAdjMax Then
                ColAdjMax = Edge
            End If
        Next Layer
        ' ColAdjMax is passed as the width and RowAdjMax as the height, the same order Mimage
        ' uses. For "2 3 1 1 0 0" both are 0 + 1 = 1.
        Types(Type).LayersMisc_Put(LayersMax, ColAdjMax, RowAdjMax)
    End Sub
    ''' <summary>
    ''' The cell (G1, G2) gets R1 and the cell (G2, G1) gets R2. When G1 = G2, the second write
    ''' wins, so R2 is kept.
    ''' </summary>
    Private Sub HitRules_Set(ByVal G1 As Short, ByVal G2 As Short, ByVal R1 As Short, ByVal R2 As Short)
        ' The 99 offset marks a cell as set, so that HitRulesCheck can tell filled cells from
        ' untouched zeros.
        HitRules(G1, G2) = R1 + 99
        HitRules(G2, G1) = R2 + 99
        ' Only G1 raises GroupMax. The table is therefore checked up to the largest G1 given,
        ' which is 9 after the final G_ReArm call.
        If G1 > GroupMax Then
            GroupMax = G1
        End If
    End Sub

    ''' <summary>
    ''' This value is never reset, so it keeps the largest G1 seen across calls to
    ''' Process_Game_Params.
    ''' </summary>
    Private GroupMax As Short = 0 'stores max group number input as a parameter

    ''' <summary>
    ''' The check scans the square from 1 to GroupMax in both directions. It reports any cell never
    ''' set through C_Abort, then strips the 99 offset in the same pass.
    ''' </summary>
    Private Sub HitRulesCheck()
        For r As Short = 1 To GroupMax
            For c As Short = 1 To GroupMax
                If HitRules(r, c) = 0 Then
                    C_Abort("HitRulesCheck " & r & " v " & c)
                End If
                ' After this step, a cell set from R_Deb4 holds 10 again, and 99 + 1 returns to
                ' R_Dies.
                HitRules(r, c) -= 99
            Next c
        Next r
    End Sub
End Module

''' <summary>
''' One live object on the grid. Its group, stamp group and name are copied from Rules.Types at
''' construction, while position, increments, move count and hit state change during play.
''' </summary>
Public Class Sprite
    'This class defines generic sprite properties
    Private IDval As Short 'unique identifier, to third decimal place (0-999)
    Private Typeval As Short 'sprite type, always to left of decimal point
    Private Groupval As Short
    Private BaseIDval As Short = 0 'Base the sprite id on this, mostly for location purposes
    Private BaseNumberVal As Short 'Base of sprite that creates this sprite
    Private UseFractVal As Boolean = False
    Private TypeName As String
    '----------------------------------------------------------------------------------------
    'Amending location of torpedo - Location, Direction and Inc
    Private Rowval As Short 'constantly change during lifetime, not read back from locations to reduce confusion with reading at present location (ie gettting slot)
    Private Colval As Short 'constantly change during lifetime, not read back from locations
    ''' <summary>
    ''' A value of 99 is treated as "no move limit" by DebugInfo_Get, which shows the move count
    ''' only when it differs from 99.
    ''' </summary>
    Private Movesval As Short = 99 'constantly change during lifetime
    Private Hitval As Boolean = False
    Private HitRuleVal As Short
    Private OriginVal As Short = 0
    Private LiveBombsVal As Short = 0
    Private StampWhenHitGroupVal As Short
    Private StampActivatedVal As Boolean = False
    Private RowFractVal As Short = 0
    Private ColFractVal As Short = 0
    Private ColIncVal As Short = 0
    Private RowIncVal As Short = 0
    Private ColIncPrevVal As Short = 0  '1 - RIGHT -1 = LEFT

    'Properties and values
    Public Property ID() As Short
        Get
            Return IDval
        End Get
        Set(ByVal value As Short)
            IDval = value
        End Set
    End Property
    Public Property Type() As Short
        Get
            Return Typeval
        End Get
        Set(ByVal value As Short)
            Typeval = value
        End Set
    End Property
    Public ReadOnly Property StampWhenHitGroup() As Short
        Get
            Return StampWhenHitGroupVal
        End Get
    End Property
    Public Property Group() As Short
        Get
            Return Groupval
        End Get
        Set(ByVal value As Short)
            Groupval = value
        End Set
    End Property

    Public Property BaseID() As Short
        Get
            Return BaseIDval
        End Get
        Set(ByVal value As Short)
            BaseIDval = value
        End Set
    End Property
    Public Property BaseNumber() As Short
        Get
            Return BaseNumberVal
        End Get
        Set(ByVal value As Short)
            BaseNumberVal = value
        End Set
    End Property
    Public Property UseFract() As Boolean
        Get
            Return UseFractVal
        End Get
        Set(ByVal value As Boolean)
            UseFractVal = value
        End Set
    End Property
    Public Property LiveBombs() As Short
        Get
            Return LiveBombsVal
        End Get
        Set(ByVal value As Short)
            LiveBombsVal = value
        End Set
    End Property
    Public Property NoOfMoves() As Short
        Get
            Return Movesval
        End Get
        Set(ByVal value As Short)
            Movesval = value
        End Set
    End Property
    Public Property Row() As Short
        Get
            Return Rowval
        End Get
        Set(ByVal value As Short)
            Rowval = value
        End Set
    End Property
    Public Property Col() As Short
        Get
            Return Colval
        End Get
        Set(ByVal value As Short)
            Colval = value
        End Set
    End Property
    Public Property RowFract() As Short
        Get
            Return RowFractVal
        End Get
        Set(ByVal value As Short)
            RowFractVal = value
        End Set
    End Property
    Public Property ColFract() As Short
        Get
            Return ColFractVal
        End Get
        Set(ByVal value As Short)
            ColFractVal = value
        End Set
    End Property
    Public Property ColInc() As Short
        Get
            Return ColIncVal
        End Get
        Set(ByVal value As Short)
            ColIncVal = value

            ' The setter records only nonzero increments, so ColIncPrev keeps the last real
            ' direction through a stop. For example, setting 1 and then 0 leaves ColIncPrev at 1.
            If ColInc <> 0 Then
                ColIncPrevVal = ColInc
            End If
        End Set
    End Property
    ''' <summary>
    ''' Can only be changed by the ColInc setter or the constructor; AllInfo_Put leaves it as it
    ''' was.
    ''' </summary>
    Public ReadOnly Property ColIncPrev() As Short
        Get
            Return ColIncPrevVal
        End Get
    End Property
    Public Property RowInc() As Short
        Get
            Return RowIncVal
        End Get
        Set(ByVal value As Short)
            RowIncVal = value
        End Set
    End Property
    Public Property StampActivated() As Boolean
        Get
            Return StampActivatedVal
        End Get
        Set(ByVal value As Boolean)
            StampActivatedVal = value
        End Set
    End Property
    Public Property Origin() As Short
        Get
            Return OriginVal
        End Get
        Set(ByVal value As Short)
            OriginVal = value
        End Set
    End Property
    Public Property HitRule() As Short
        Get
            Return HitRuleVal
        End Get
        Set(ByVal value As Short)
            HitRuleVal = value
        End Set
    End Property
    Public Property Hit() As Boolean
        Get
            Return Hitval
        End Get
        Set(ByVal value As Boolean)
            Hitval = value

        End Set
    End Property
    '--------------------------------------------------------------------------------------------
    'Methods

    Public Sub New(ID As Short, Type As Short, Row As Short, Col As Short, RowInc As Short, ColInc As Short,
                   Optional UseFract As Boolean = False)
        'Constructor
        Me.IDval = ID : Me.Typeval = Type
        ' When ID is 0, only ID and Type are stored, and Types is never read. Such a placeholder
        ' can therefore be created before Process_Game_Params runs.
        If ID = 0 Then
            Exit Sub 'Created for variable declaration only
        Else
            Me.RowIncVal = RowInc
            Me.ColIncVal = ColInc
            ' The constructor writes the fields directly, bypassing the setter, so a starting
            ' ColInc of 0 also sets ColIncPrev to 0.
            Me.ColIncPrevVal = ColInc
            Me.Rowval = Row : Me.Colval = Col
            If UseFract = True Then
                ' Fractional positions are hundredths of a block; for example, row 12 becomes
                ' 1200. Row and Col must stay below 328 to fit in a Short.
                Me.RowFractVal = Row * 100 : Me.ColFractVal = Col * 100
            End If
            ' Reading Types(Type) requires that entry to have been built, which
            ' Process_Game_Params does for every type code from 1 to 19.
            Me.Groupval = Rules.Types(Type).Group
            Me.StampWhenHitGroupVal = Rules.Types(Type).StampWhenHitGroup

            TypeName = Rules.Types(Type).Name

            Me.UseFractVal = UseFract
        End If
    End Sub

    ''' <summary>
    ''' Writes 18 fields in a fixed order that AllInfo_Put reads back by position. ID, TypeName and
    ''' ColIncPrev are not included, and Booleans appear as True or False.
    ''' </summary>
    Public Function AllInfo_Get() As String
        'Pertinent attribues only
        AllInfo_Get = Typeval & "," & Groupval & "," & BaseIDval & "," & BaseNumberVal & "," & Rowval & "," & Colval & "," & Movesval & "," & LiveBombsVal & "," & RowFractVal & "," & ColFractVal & "," & ColIncVal & "," & RowIncVal & "," & Hitval & "," & HitRuleVal & "," & UseFractVal & "," & OriginVal & "," & StampWhenHitGroupVal & "," & StampActivatedVal
    End Function

    ''' <summary>
    ''' The line must have at least 18 comma-separated fields in AllInfo_Get's order. Each text
    ''' field converts implicitly to Short or Boolean, and any other text raises a conversion error.
    ''' </summary>
    Public Sub AllInfo_Put(ByVal CSV As String)
        'Pertinent attribues only
        Dim Params() As String = Split(CSV, ",")
        Typeval = Params(0)
        Groupval = Params(1)
        BaseIDval = Params(2)
        BaseNumberVal = Params(3)
        Rowval = Params(4)
        Colval = Params(5)
        Movesval = Params(6)
        LiveBombsVal = Params(7)
        RowFractVal = Params(8)
        ColFractVal = Params(9)
        ' Assigned directly, bypassing the ColInc property, so ColIncPrev does not follow the
        ' restored value.
        ColIncVal = Params(10)
        RowIncVal = Params(11)
        Hitval = Params(12)
        HitRuleVal = Params(13)
        UseFractVal = Params(14)
        OriginVal = Params(15)
        StampWhenHitGroupVal = Params(16)
        StampActivatedVal = Params(17)

    End Sub

    ''' <summary>
    ''' The result starts with the type name at a fixed width, then location and increments. Each
    ''' later part is added only when it differs from its default, so a fresh sprite shows just
    ''' name, Loc and Inc.
    ''' </summary>
    Public Function DebugInfo_Get() As String
        DebugInfo_Get = StrFixed_Ljustified(TypeName, 6) & " Loc " & Rowval & "/" & Colval & " Inc " & RowIncVal & "/" & ColIncVal
        ' 99 is the constructor's default move count, so a sprite that was never given a limit
        ' omits the Moves part.
        If Movesval <> 99 Then
            DebugInfo_Get = DebugInfo_Get & " Moves " & Movesval
        End If
        If UseFractVal = True Then
            DebugInfo_Get = DebugInfo_Get & " LocF=" & RowFractVal & "/" & ColFractVal

        End If
        If Hitval = True Then
            DebugInfo_Get = DebugInfo_Get & " Hit " & HitRuleVal
        End If
        If LiveBombsVal <> 0 Then
            DebugInfo_Get = DebugInfo_Get & " Bombs " & LiveBombsVal
        End If
        If OriginVal <> 0 Then
            DebugInfo_Get = DebugInfo_Get & " Origin " & OriginVal
        End If
        If BaseIDval <> 0 Then
            DebugInfo_Get = DebugInfo_Get & " BaseID " & BaseIDval & "/" & BaseNumberVal
        End If
        If StampActivatedVal = True Then
            DebugInfo_Get = DebugInfo_Get & " Stamp Activated " & StampWhenHitGroupVal
        End If
    End Function

End Class
