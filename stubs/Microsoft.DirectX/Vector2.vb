' Stand-in for the renderer library's Microsoft.DirectX.Vector2: only the members the app calls.
Public Structure Vector2
    Public X, Y As Single
End Structure
