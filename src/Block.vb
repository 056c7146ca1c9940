''' <summary>
''' Holds one block's sprite ID and a flag marking it for deletion, each exposed as a read-write
''' property. The constructor takes the sprite ID and starts every block unmarked, with a move count
''' of zero.
''' </summary>
Public Class Block

#Region "CONSTANTS (aka class variables)"

  Private DeleteVal As Boolean
  Private NoOfMovesVal As Short

#End Region

#Region "VARIABLES (aka Class Properties)"
    Private SpriteIDval As Short
    Private ColAdj, RowAdj As Short
    Private PaintColor As Color

    Public Property SpriteID() As Short
        Get
            Return (SpriteIDval)
        End Get
        Set(ByVal SpriteID As Short)
            SpriteIDval = SpriteID
        End Set
    End Property

    Public Property MarkedForDeletion() As Boolean
        Get
            Return (DeleteVal)
        End Get
        Set(ByVal NewValue As Boolean)
            DeleteVal = NewValue
        End Set
    End Property

#End Region

#Region "New Block Definition"

    Public Sub New(ByVal newSpriteID As Short)
        ' Setting both here means a new block is never already marked for deletion.
        DeleteVal = False : NoOfMovesVal = 0
        SpriteIDval = newSpriteID
    End Sub

#End Region

#Region "Behaviour"

#End Region

End Class
