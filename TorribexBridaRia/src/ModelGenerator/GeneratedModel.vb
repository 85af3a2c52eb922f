' Holds a generated model as an ordered list of layers.
Namespace ModelGenerator
    Public Class GeneratedModel
        Public Layers As New List(Of GeneratedModelLayer)
    End Class
End Namespace
