' Stand-in for the renderer library's Microsoft.DirectX.Direct3D.Cull: only the members the app calls.
Namespace Direct3D
    Public Enum Cull
        None
        Clockwise
        CounterClockwise
    End Enum
End Namespace
