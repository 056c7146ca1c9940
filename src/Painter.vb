#Const NoImages = True
Option Explicit On
Imports System.Drawing.Drawing2D

Module Painter

   Dim PaintColor As Color  'real cooler
   Dim ColAdj As Short
   Dim RowAdj As Short

   Public Sub PaintSky()

      'Called after all blocks redrawn (or time limit)
      '     TopRow set in CreateScreen

      Dim Height As Short
      Dim Width As Short
      Dim PointBL As Point
      Dim Point As Point

      Width = ((Rules.MatrixMaxC - Rules.MatrixMinC) + 1) * Rules.BlockSize
      Height = ((Rules.MatrixMaxR - Rules.SeaLevel) + 1) * Rules.BlockSize

      Point = New Point(Rules.MatrixMinC * Rules.BlockSize, Rules.SeaLevel * Rules.BlockSize)
      PointBL = PointTranslator.TranslateToBL(Point)
      Rules.PanGame.CreateGraphics().DrawImage(Rules.SkyZap, PointBL.X, PointBL.Y - Height, Width, Height)


   End Sub
   ''' <summary>
   ''' Height 0 means a block of the layer's own row height. Any other value is a height in rows, so
   ''' an obstacle cannot ask for zero rows.
   ''' </summary>
   Private Sub PaintTheImage(ByVal Row As Short, ByVal Col As Short, ByVal Pimage As Image, _
                           Optional ByVal Height As Short = 0)

      Dim Width As Short
      Dim Point As Point
      Dim PointBL As Point

      Width = Rules.LayerColWidth * Rules.BlockSize
      If Height = 0 Then
         'blocks
         Height = Rules.LayerRowHeight * Rules.BlockSize
      Else
         'obstacles, may have different Height
         Height = Height * Rules.BlockSize
      End If

      Point = New Point(Col * Rules.BlockSize, Row * Rules.BlockSize) 'starting point of image
      PointBL = PointTranslator.TranslateToBL(Point)
      ' TranslateToBL gives the bottom left corner but DrawImage wants the top left, hence Y -
      ' Height. With BlockSize 10 and 3 rows that is 30 pixels up.
      Rules.PanGame.CreateGraphics().DrawImage(Pimage, PointBL.X, PointBL.Y - Height, Width, Height)

   End Sub
   ''' <summary>
   ''' Rows count upward from the bottom, so Row &gt;= SeaLevel is sky.
   ''' </summary>
   Public Sub ImageZap(ByVal Row As Short, ByVal Col As Short)

      ' Row may be sky/sea/both in 1 var type
      Select Case Row
         Case Is >= Rules.SeaLevel   'sky, 1 image
            PaintTheImage(Row, Col, Rules.SkyZap)
         ' A block starting below sea level but reaching it gets both backgrounds. With SeaLevel
         ' 20, RowHeight 3 and Row 18, sky is painted from row 20 for 1 row and sea from row 18
         ' for 2 rows.
         Case Is >= Rules.SeaLevel - Rules.ThisType.RowHeight + 1
            'part sea part sky = 2 imges
            PaintTheImage(Rules.SeaLevel, Col, Rules.SkyZap, Row + Rules.ThisType.RowHeight - Rules.SeaLevel)
            PaintTheImage(Row, Col, Rules.SeaZap, Rules.SeaLevel - Row)
         Case Else   'sea, 1 image
            PaintTheImage(Row, Col, Rules.SeaZap)
      End Select

   End Sub
   Public Sub Sprite(ByVal Row As Short, ByVal Col As Short)

      'Draw character at current level
      '    without expanding when several sprites at same location

      Dim Point1 As Point
      Dim Point2 As Point
      Dim Point3 As Point   'bottom left of snake
      Dim PointBL As Point
      Dim Width As Short
      Dim Height As Short
      Dim i As Short = 0

#If NoImages Then
      Dim EllipseSize As Size

#End If
      If Rules.PaintImage Then
         'sub only has images (see Reset)
         If Rules.ThisSprite.ColIncPrev > 0 Then   'check for recent move in the right direction
            ' A positive ColIncPrev picks the right-facing image. Zero or a leftward move shows
            ' the left-facing one.
            PaintTheImage(Row, Col, Rules.ThisType.RightI)
         Else
            PaintTheImage(Row, Col, Rules.ThisType.LeftI)
         End If
         Exit Sub
      End If

      'if not image, or image not found
      'each layer in turn
      For i = 0 To Rules.ThisType.NoOfLayers - 1
         ' Layer_Get loads the Layer* values read by every line below, so it must come first in
         ' each pass.
         Rules.ThisType.Layer_Get(i)              'fill object data for current layer

         ColAdj = Col + Rules.LayerColOffset   'move from Col to Col Adj for this layer
         RowAdj = Row + Rules.LayerRowOffset

         PaintColor = CommonDo.Do_Num2Color(Rules.LayerColorCode)

         Point1 = New Point(ColAdj * Rules.BlockSize, RowAdj * Rules.BlockSize)   'starting point of image
         Point3 = Point1
         Point2 = New Point(Point1.X + Rules.BlockSize * Rules.LayerColWidth, _
                            Point1.Y + Rules.BlockSize * Rules.LayerRowHeight)
         PointBL = PointTranslator.TranslateToBL(Point3)      'bottom left of image
         Point3 = PointTranslator.TranslateToBL(Point2)      'opposite corner of image

         'pixels
         Width = Point3.X - PointBL.X
         Height = Point3.Y - PointBL.Y

#If NoImages Then
         'one pixel past block to right & top?

         Select Case Rules.LayerDrawCode

            Case Draw_GradientEllipse      'Ellipse gradient

               Dim Pointstart As Point
               Dim Pointfin As Point
               Dim linearGrBrush As LinearGradientBrush

               Pointstart = PointTranslator.TranslateToBL(Point1)       'bottom left of rec
               ' The gradient runs one block plus 4 pixels past the right edge and 4 pixels above
               ' the top, so the ellipse never reaches pure white.
               Pointfin = New Point(Pointstart.X + ((Rules.BlockSize * (Rules.LayerColWidth + 1)) + 4), Pointstart.Y - Rules.BlockSize * Rules.LayerRowHeight - 4)

               'Set the mulit-colored Drawing2D.LinearGradientBrush.
               linearGrBrush = New Drawing2D.LinearGradientBrush(Pointstart, _
                      Pointfin, _
                      PaintColor, _
                      Color.White)
               Rules.PanGame.CreateGraphics().FillEllipse(linearGrBrush, New Rectangle(PointBL, New Size(Width, Height)))


            Case Draw_SolidBlob      '3 Ellipse solid
               Dim Brush As SolidBrush

               Brush = New SolidBrush(PaintColor)
               Rules.PanGame.CreateGraphics().FillEllipse(Brush, New Rectangle(PointBL, New Size(Width, Height)))

            Case Draw_SmallSolidBlob      'Ellipse smaller
               Dim Brush As SolidBrush
               Brush = New SolidBrush(PaintColor)

               ' 70% of the cell, anchored at the same corner. A 20 by 20 cell gives 14 by 14.
               EllipseSize = New Size(CInt(Width * 0.7), CInt(Height * 0.7))
               Rules.PanGame.CreateGraphics().FillEllipse(Brush, New Rectangle(PointBL, EllipseSize))
               ' This leaves the whole sub, so layers after a code 2 layer are not drawn.
               Exit Sub

            Case Draw_SolidRectangle
               Rectangle(RowAdj, ColAdj, RowAdj + Rules.LayerRowHeight, _
               ColAdj + Rules.LayerColWidth, PaintColor)
         End Select
#End If

      Next i

   End Sub
   Public Sub DrawZap(ByVal Row As Short, ByVal Col As Short)
      ' for movement.vb
      'AnyBlock (see Rules.ThisType.Zap) not sprite
      'sky/sea must come after all non-sky/sea drawing prior to next drawzap

      Dim Point As Point
      Dim PointBL As Point
      Dim Brush As SolidBrush

      ' Sky colour at or above sea level, sea colour below it, one block in size.
      Point = New Point(Col * Rules.BlockSize, Row * Rules.BlockSize)
      Brush = New SolidBrush(Rules.SeaColor)

      If Row >= Rules.SeaLevel Then Brush.Color = Rules.SkyColor

      PointBL = PointTranslator.TranslateToBL(Point)
      Rules.PanGame.CreateGraphics().FillRectangle(Brush, _
                 New RectangleF(PointBL.X, PointBL.Y - Rules.BlockSize, _
                 Rules.BlockSize, Rules.BlockSize))
   End Sub
   ''' <summary>
   ''' Margins are whole blocks on the same grid, so they line up with the play area.
   ''' </summary>
   Public Sub Margins()
      'MatrixMin & Max set in rules
      '       Inside the Form
      'Right margin
      Rectangle(0, Rules.MatrixMaxC + 1, Rules.MatrixMaxRplus, Rules.MatrixMaxCplus, Color.NavajoWhite)

      'Left margin
      Rectangle(0, 0, Rules.MatrixMaxRplus, Rules.MatrixMinC, Color.NavajoWhite)

      'Top margin
      Rectangle(Rules.MatrixMaxR + 1, 0, Rules.MatrixMaxRplus, Rules.MatrixMaxCplus, Color.NavajoWhite)

      'Bottom margin
      Rectangle(0, 0, Rules.MatrixMinR, Rules.MatrixMaxCplus, Color.NavajoWhite)

   End Sub

   Private Sub Rectangle(ByVal RowS As Short, ByVal ColS As Short, ByVal RowF As Short, ByVal ColF As Short, ByVal ColorP As Color)

      'used for margins (above) and layer draw code 4.
      '    start by BottomLeft
      '    FillRectangle width & height use Off Plus extra cols
      '    Start of rectangle is upper left

      Dim Point As Point
      Dim PointBL As Point
      Dim SolidBrush As SolidBrush
      Dim Width As Short
      Dim Height As Short

      Point = New Point(ColS * Rules.BlockSize, RowS * Rules.BlockSize)
      PointBL = PointTranslator.TranslateToBL(Point)
      SolidBrush = New SolidBrush(ColorP)

      ' ColF and RowF are exclusive. ColS 2 to ColF 5 with BlockSize 10 gives 30 pixels.
      Width = (ColF - ColS) * Rules.BlockSize
      Height = (RowF - RowS) * Rules.BlockSize

      ' The top edge is the translated bottom minus Height, as in PaintTheImage.
      Rules.PanGame.CreateGraphics().FillRectangle(SolidBrush, _
                 New RectangleF(PointBL.X, PointBL.Y - Height, _
                 Width, Height))


   End Sub

End Module
