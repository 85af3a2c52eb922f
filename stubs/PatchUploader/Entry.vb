' Stand-in of the patch server's list entry: what the server browser's grid shows of a patch.
Namespace PatchUploader
    Public Class Entry
        Public Property Name As String
        Public Property Author As String
        ''' <summary>The number of changes.</summary>
        Public Property Changes As Integer
        Public Property Desc As String
    End Class
End Namespace
