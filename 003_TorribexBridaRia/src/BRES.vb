''' <summary>Class that encapsulates brres files in BridaRia.</summary>
''' <remarks>BRES files normally contain model and textures.</remarks>
<Serializable()> _
Public Class BRES
    Inherits SZSData

    ''' <summary>
    ''' Entries held inside this archive; each new instance starts empty.
    ''' </summary>
    Public Children As New List(Of SZSData)
End Class
