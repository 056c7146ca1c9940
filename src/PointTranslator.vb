''' <summary>
''' Grid pixels count rows upward from the bottom of the game panel; the screen counts Y downward
''' from its top. Each translation flips Y about the panel's height, so each undoes the other.
''' </summary>
Module PointTranslator

   ' A grid pixel point to the screen point at its bottom left.
   Public Function TranslateToBL(ByVal Point As Point) As Point
      Return New Point(Point.X, Rules.PanGame.Height - Point.Y)
   End Function

   ' A screen point back to grid pixels.
   Public Function TranslateToTL(ByVal Point As Point) As Point
      Return New Point(Point.X, Rules.PanGame.Height - Point.Y)
   End Function

End Module
