Option Explicit On
Option Strict On


''' <summary>
''' Holds the settings for one kind of sprite: its scoring, row limits, action and bomb limits, cell
''' size, left and right images, and a table of drawing codes for up to five layers. Values come in
''' through the constructor, LayersMisc_Put, LayerItem_Put and ImagesPut. They go out through the
''' properties, and LayersMisc_Get and Layer_Get copy them into the shared Rules object for drawing.
''' LayersMisc_Put must run before ImagesPut, because ImagesPut copies the cell width and height
''' into layer 0; if they are not yet set, layer 0 gets a size of zero.
''' </summary>
Public Class SpriteType
    Inherits Object

    Private TypeVal As Short
    Private GroupVal As Short
    Private PointsVal As Short

    Private MinRowVal As Short
    Private MaxRowVal As Short
    Private MaxActionVal As Short
    Private MaxBombsVal As Short
    Private ColWidthVal As Short
    Private RowHeightVal As Short
    Private NoOfLayersVal As Short

    ''' <summary>
    ''' Rows are layers 0 to 4 and columns are six per-layer codes, addressed by the K_Pic
    ''' constants: draw code, colour, width, height, row offset and column offset.
    ''' </summary>
    Private Layersval(4, 5) As Short

    Private LeftIval As Image
    Private RightIval As Image
    ''' <summary>
    ''' Only ImagesPut sets this flag, and LayersMisc_Get passes it on to Rules.PaintImage.
    ''' </summary>
    Private PaintImageVal As Boolean = False

    Private StampWhenHitGroupVal As Short = 0
    ''' <summary>
    ''' Set only in the constructor, from TypeNames, so it stays Nothing when Type is 0.
    ''' </summary>
    Private TypeName As String

    Public ReadOnly Property Name() As String
        Get
            Return TypeName
        End Get
    End Property

    Public Property Type() As Short
        Get
            Return Me.TypeVal
        End Get
        Set(ByVal Value As Short)
            Me.TypeVal = Value
        End Set
    End Property

    Public Property Group() As Short
        Get
            Return Me.GroupVal
        End Get
        Set(ByVal Value As Short)
            Me.GroupVal = Value
        End Set
    End Property

    Public Property Points() As Short
        Get
            Return Me.PointsVal
        End Get
        Set(ByVal Value As Short)
            Me.PointsVal = Value
        End Set
    End Property

    Public Property MaxBombs() As Short
        Get
            Return Me.MaxBombsVal
        End Get
        Set(ByVal Value As Short)
            Me.MaxBombsVal = Value
        End Set
    End Property

    Public Property RowHeight() As Short
        Get
            Return Me.RowHeightVal
        End Get
        Set(ByVal Value As Short)
            Me.RowHeightVal = Value
        End Set
    End Property

    Public Property ColWidth() As Short
        Get
            Return Me.ColWidthVal
        End Get
        Set(ByVal Value As Short)
            Me.ColWidthVal = Value
        End Set
    End Property


    Public Property MinRow() As Short
        Get
            Return Me.MinRowVal
        End Get
        Set(ByVal Value As Short)
            Me.MinRowVal = Value
        End Set
    End Property

    Public Property MaxRow() As Short
        Get
            Return Me.MaxRowVal
        End Get
        Set(ByVal Value As Short)
            Me.MaxRowVal = Value
        End Set
    End Property

    Public Property MaxAction() As Short
        Get
            Return Me.MaxActionVal
        End Get
        Set(ByVal Value As Short)
            Me.MaxActionVal = Value
        End Set
    End Property

    Public Property StampWhenHitGroup() As Short
        Get
            Return Me.StampWhenHitGroupVal
        End Get
        Set(ByVal Value As Short)
            Me.StampWhenHitGroupVal = Value
        End Set
    End Property

    Public Property LeftI() As System.Drawing.Image
        Get
            Return Me.LeftIval
        End Get
        Set(ByVal Value As System.Drawing.Image)
            Me.LeftIval = Value
        End Set
    End Property

    Public Property RightI() As System.Drawing.Image
        Get
            Return Me.RightIval
        End Get
        Set(ByVal Value As System.Drawing.Image)
            Me.RightIval = Value
        End Set
    End Property

    Public Property NoOfLayers() As Short
        Get
            Return Me.NoOfLayersVal
        End Get
        Set(ByVal Value As Short)
            Me.NoOfLayersVal = Value
        End Set
    End Property

    ''' <summary>
    ''' Colour code of layer 0, which ImagesPut resets to 0.
    ''' </summary>
    Public ReadOnly Property FirstColor() As Short
        Get
            Return Me.Layersval(0, K_PicC)
        End Get
    End Property

    Public Property FirstDrawCode() As Short
        Get
            Return Me.Layersval(0, K_PicD)
        End Get
        Set(ByVal Value As Short)
            Me.Layersval(0, K_PicD) = Value
        End Set
    End Property


    ''' <summary>
    ''' MaxAction defaults to 99 and MaxBombs defaults to 0.
    ''' </summary>
    Public Sub New(ByVal Type As Short, ByVal Group As Short, ByVal Points As Short, _
                   ByVal MinRow As Short, ByVal MaxRow As Short, _
                   Optional ByVal MaxAction As Short = 99, Optional ByVal MaxBombs As Short = 0)
        MyBase.New()
        Me.TypeVal = Type
        ' A type of 0 leaves every other field at its default, including Name.
        If Type = 0 Then Exit Sub

        Me.GroupVal = Group
        Me.PointsVal = Points

        Me.MinRowVal = MinRow
        Me.MaxRowVal = MaxRow
        ' A MaxRow of 0 becomes 9999, and MaxActionVal is then left at 0.
        If Me.MaxRowVal = 0 Then
            Me.MaxRowVal = 9999
        Else
            Me.MaxActionVal = MaxAction
            ' Stop breaks into the debugger when a nonzero MaxRow comes with MaxAction still at
            ' its default of 99.
            If MaxAction = 99 Then Stop
        End If
        Me.TypeName = TypeNames(Type)

        Me.MaxBombsVal = MaxBombs
    End Sub

    ''' <summary>
    ''' Sets layer 0 to draw the image over the whole cell with no offset. For example, after
    ''' LayersMisc_Put(1, 32, 16), layer 0 gets width 32 and height 16.
    ''' </summary>
    Public Sub ImagesPut(ByVal LeftP As Image, ByVal RightP As Image)
        Me.LeftIval = LeftP
        Me.RightIval = RightP
        Me.PaintImageVal = True
        Me.Layersval(0, K_PicD) = Draw_Image
        Me.Layersval(0, K_PicC) = 0
        Me.Layersval(0, K_PicW) = Me.ColWidthVal
        Me.Layersval(0, K_PicH) = Me.RowHeightVal
        Me.Layersval(0, K_PicRO) = 0
        Me.Layersval(0, K_PicCO) = 0
    End Sub

    ''' <summary>
    ''' Replaces only the images; the paint flag and the layer 0 codes stay unchanged.
    ''' </summary>
    Public Sub ImagesUpdate(ByVal LeftP As Image, ByVal RightP As Image)
        Me.LeftIval = LeftP
        Me.RightIval = RightP
    End Sub

    ''' <summary>
    ''' LayerNo must be 0 to 4 and InfoN must be 0 to 5, otherwise the array index throws.
    ''' </summary>
    Public Sub LayerItem_Put(ByVal LayerNo As Short, ByVal InfoN As Short, ByVal LayerInfo As Short)
        Me.Layersval(LayerNo, InfoN) = LayerInfo
    End Sub

    Public Sub LayersMisc_Put(ByVal NoOfLayers As Short, ByVal ColWidth As Short, ByVal RowHeight As Short)
        Me.NoOfLayersVal = NoOfLayers
        Me.RowHeightVal = RowHeight
        Me.ColWidthVal = ColWidth
    End Sub

    ''' <summary>
    ''' Copies the cell height, cell width and paint flag into Rules as the row and column
    ''' adjustment limits.
    ''' </summary>
    Public Sub LayersMisc_Get()
        NoOfLayers = Me.NoOfLayersVal
        Rules.RowAdjMax = Me.RowHeightVal
        Rules.ColAdjMax = Me.ColWidthVal
        Rules.PaintImage = Me.PaintImageVal
    End Sub

    ''' <summary>
    ''' Copies the six codes of one layer into the Rules fields; LayerNo must be 0 to 4.
    ''' </summary>
    Public Sub Layer_Get(ByVal LayerNo As Short)
        Rules.LayerDrawCode = Me.Layersval(LayerNo, K_PicD)
        Rules.LayerColorCode = Me.Layersval(LayerNo, K_PicC)
        Rules.LayerColWidth = Me.Layersval(LayerNo, K_PicW)
        Rules.LayerRowHeight = Me.Layersval(LayerNo, K_PicH)
        Rules.LayerRowOffset = Me.Layersval(LayerNo, K_PicRO)
        Rules.LayerColOffset = Me.Layersval(LayerNo, K_PicCO)
    End Sub
End Class
