''' <summary>
''' A Button that takes the arrow keys as input keys, so that they reach its KeyDown handler
''' instead of moving the focus.
''' </summary>
Public Class ButtonEx
    Inherits Button

    Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
        Select Case keyData And Keys.KeyCode
            Case Keys.Left, Keys.Right, Keys.Up, Keys.Down
                Return True
        End Select
        Return MyBase.IsInputKey(keyData)
    End Function
End Class
