''' <summary>
''' Public-field record: table number, names, record count, first and last dates.
''' </summary>
Class clsDBItem
    Public num As Integer
    Public tableName As String
    Public tableJapan As String
    Public record As Integer
    Public firstDate As String
    Public lastDate As String
End Class
