' Stand-in of the patch server's patch class: a patch, as its .sfp file holds it in XML.
Namespace PatchUploader
    Public Class NewSzsFilePatch
        Public Property Name As String
        Public Property Author As String
        Public Property Desc As String
        Public Property Changes As SzsFileChange() = New SzsFileChange() {}

        Friend Shared Function Read(ByVal fileName As String) As NewSzsFilePatch
            Using s As New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
                Return CType(New Xml.Serialization.XmlSerializer(GetType(NewSzsFilePatch)).Deserialize(s), NewSzsFilePatch)
            End Using
        End Function
    End Class

    ''' <summary>New bytes at an offset into the full data of the archive item at Path.</summary>
    Public Class SzsFileChange
        Public Property Path As String
        Public Property Offset As Integer
        Public Property Data As Byte()
    End Class
End Namespace
