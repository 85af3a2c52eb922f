''' <summary>Names of collision types, their variants and course objects, read from SZSXml.xml.</summary>
Public Module SZSXml

    ''' <summary>Collision type names by the low 5 bits of a triangle's flag.</summary>
    Public kcltypes As Dictionary(Of UShort, String)

    ''' <summary>Variant names by type plus variant bits (5 to 7).</summary>
    Private kclvariants As Dictionary(Of UShort, String)

    Private kmpnames As Dictionary(Of UShort, String)

    ''' <summary>Reads SZSXml.xml from the program's folder.</summary>
    Public Sub LoadAll()
        Dim doc As New Xml.XmlDocument
        doc.Load(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SZSXml.xml"))
        kcltypes = New Dictionary(Of UShort, String)
        kclvariants = New Dictionary(Of UShort, String)
        kmpnames = New Dictionary(Of UShort, String)
        For Each t As Xml.XmlElement In doc.SelectNodes("/SZSXml/KclType")
            Dim id = Convert.ToUInt16(t.GetAttribute("id"), 16)
            kcltypes.Add(id, t.GetAttribute("name"))
            For Each v As Xml.XmlElement In t.SelectNodes("Variant")
                kclvariants.Add(CUShort(id Or (CInt(v.GetAttribute("id")) << 5)), v.GetAttribute("name"))
            Next
        Next
        For Each o As Xml.XmlElement In doc.SelectNodes("/SZSXml/Object")
            kmpnames.Add(Convert.ToUInt16(o.GetAttribute("id"), 16), o.GetAttribute("name"))
        Next
    End Sub

    Public Function GetKclType(ByVal type As UShort) As String
        Return kcltypes(type)
    End Function

    ''' <summary>The variant's name, or its number (bits 5 to 7) when it has none.</summary>
    Public Function GetKclVariant(ByVal flag As UShort) As String
        Dim key = CUShort(flag And &HFF)
        If kclvariants.ContainsKey(key) Then Return kclvariants(key)
        Return (key >> 5).ToString()
    End Function

    Public Function GetKclTypeValue(ByVal name As String) As UShort
        Return kcltypes.First(Function(p) p.Value = name).Key
    End Function

    ''' <summary>The type plus the bits of the variant named, or numbered, name.</summary>
    Public Function GetKclVariantValue(ByVal type As UShort, ByVal name As String) As UShort
        For Each p In kclvariants
            If (p.Key And &H1F) = type AndAlso p.Value = name Then Return p.Key
        Next
        Return CUShort(type Or (CInt(name) << 5))
    End Function

    ''' <summary>The object's id, or the name read as a hex number when no object has it.</summary>
    Public Function GetKMPID(ByVal name As String) As UShort
        For Each p In kmpnames
            If p.Value = name Then Return p.Key
        Next
        Return UShort.Parse(name, Globalization.NumberStyles.HexNumber)
    End Function

    ''' <summary>The object's name, or its id in hex when it has none.</summary>
    Public Function GetKMPName(ByVal id As UShort) As String
        If kmpnames.ContainsKey(id) Then Return kmpnames(id)
        Return id.ToString("X4")
    End Function
End Module
