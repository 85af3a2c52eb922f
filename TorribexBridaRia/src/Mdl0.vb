Imports Torribex.BridaRia.BitEndian

''' <summary>Class that encapsulates model data in BridaRia.</summary>
<Serializable()> _
Public Class Mdl0
    Inherits SZSData

End Class
