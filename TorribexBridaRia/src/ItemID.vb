''' <summary>
''' Wraps a 16-bit ID that converts implicitly to and from UShort, and to and from String through
''' SZSXml lookups; ID-to-ID equality compares numbers, while ID-to-String equality compares names.
''' </summary>
Public Structure ItemID

    Friend id As UShort

    Private Sub New(ByVal val As UShort)
        id = val
    End Sub

    Public Shared Widening Operator CType(ByVal val As UShort) As ItemID
        Dim obj As New ItemID(val)
        Return obj
    End Operator

    Public Shared Widening Operator CType(ByVal val As ItemID) As UShort
        Return val.id
    End Operator

    ''' <summary>
    ''' The result is whatever SZSXml.GetKMPID returns for the text.
    ''' </summary>
    Public Shared Widening Operator CType(ByVal val As String) As ItemID
        Return SZSXml.GetKMPID(val)
    End Operator

    Public Shared Operator =(ByVal a As ItemID, ByVal b As ItemID) As Boolean
        Return a.id = b.id
    End Operator

    Public Shared Operator <>(ByVal a As ItemID, ByVal b As ItemID) As Boolean
        Return a.id <> b.id
    End Operator

    ''' <summary>
    ''' Compares by name: the ID becomes its SZSXml name through ToString, then is compared with b
    ''' as an ordinary string.
    ''' </summary>
    Public Shared Operator =(ByVal a As ItemID, ByVal b As String) As Boolean
        Return a.ToString = b
    End Operator

    Public Shared Operator <>(ByVal a As ItemID, ByVal b As String) As Boolean
        Return a.ToString <> b
    End Operator

    ''' <summary>
    ''' Mirrors the operator above so the String can sit on either side.
    ''' </summary>
    Public Shared Operator =(ByVal b As String, ByVal a As ItemID) As Boolean
        Return a.ToString = b
    End Operator

    Public Shared Operator <>(ByVal b As String, ByVal a As ItemID) As Boolean
        Return a.ToString <> b
    End Operator

    Public Overrides Function ToString() As String
        Return SZSXml.GetKMPName(id)
    End Function

End Structure
