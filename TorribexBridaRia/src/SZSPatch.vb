Imports System.Xml.Serialization
Imports Torribex.BridaRia.PatchUploader

''' <summary>Patch files (.sfp): a patch's changes as XML, and their application to an archive's items.</summary>
Public Module SZSPatch

    Public Sub Save(ByVal patch As NewSzsFilePatch, ByVal fileName As String)
        Using s As New IO.FileStream(fileName, IO.FileMode.Create)
            Dim x As New XmlSerializer(GetType(NewSzsFilePatch))
            x.Serialize(s, patch)
        End Using
    End Sub

    Public Function Load(ByVal fileName As String) As NewSzsFilePatch
        Using s As New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
            Dim x As New XmlSerializer(GetType(NewSzsFilePatch))
            Return x.Deserialize(s)
        End Using
    End Function

    ''' <summary>Writes each change's bytes at its offset into the full data of the item it names.</summary>
    Public Sub Apply(ByVal patch As NewSzsFilePatch, ByVal items As List(Of SZSData))
        For Each c As SzsFileChange In patch.Changes
            Dim item As SZSData = items.First(Function(i) i.name = c.Path)
            Dim b As Byte() = item.fullData
            c.Data.CopyTo(b, c.Offset)
            item.fullData = b
        Next
    End Sub

End Module
