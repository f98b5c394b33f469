''' <summary>
''' What the search found of one deleted object, as MainForm shows it in a grid row.
''' </summary>
Friend Class DeletedObject
    Public Name As String
    Public ObjectGuid As String
    Public ObjectSid As String
    Public ObjectClass As String
    Public LastKnownLocation As String
    Public Created As Date
    Public Deleted As Date
    Public Type As ObjectType
End Class
