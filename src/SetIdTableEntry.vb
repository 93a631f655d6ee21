''' <summary>
''' One table record: twelve flag bytes, object list and type, and label.
''' </summary>
Public Class SetIdTableEntry
    Public Values(11) As Byte
    Public ObjectList As Byte
    Public ObjectType As Byte
    Public ObjectName As String
End Class
