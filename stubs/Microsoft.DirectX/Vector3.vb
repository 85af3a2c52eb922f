' Stand-in for the renderer library's Microsoft.DirectX.Vector3: only the members the app calls.
Public Structure Vector3
    Public X, Y, Z As Single

    Public Shared ReadOnly Empty As Vector3

    Public Sub New(x As Single, y As Single, z As Single)
        Me.X = x
        Me.Y = y
        Me.Z = z
    End Sub
End Structure
