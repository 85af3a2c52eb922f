''' <summary>Class that encapsulates one file of a course archive in BridaRia.</summary>
<Serializable()> _
Public Class SZSData

    ''' <summary>The item's path in the archive, such as "./course.kcl".</summary>
    Public name As String

    Public header As Byte() = New Byte() {}

    Public data As Byte() = New Byte() {}

    ''' <summary>The header followed by the data; setting it splits again at the header's length.</summary>
    Public Overridable Property fullData() As Byte()
        Get
            Dim b(header.Length + data.Length - 1) As Byte
            header.CopyTo(b, 0)
            data.CopyTo(b, header.Length)
            Return b
        End Get
        Set(ByVal value As Byte())
            Dim h = Math.Min(header.Length, value.Length)
            header = New Byte(h - 1) {}
            data = New Byte(value.Length - h - 1) {}
            Array.Copy(value, header, h)
            Array.Copy(value, h, data, 0, data.Length)
        End Set
    End Property

    ''' <summary>A deep copy.</summary>
    Public Function Clone() As Object
        Using ms As New IO.MemoryStream
            Dim f As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
            f.Serialize(ms, Me)
            ms.Position = 0
            Return f.Deserialize(ms)
        End Using
    End Function

    Public Overrides Function ToString() As String
        Return name
    End Function
End Class
