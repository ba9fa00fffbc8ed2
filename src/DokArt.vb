''' <summary>
''' Document type: DKey is group and number joined, each padded to 5 characters.
''' </summary>
Public Class DokArt

    Public Property DKey As String
    Public Property Gruppe As String
    Public Property Nr As String
    Public Property Bez As String

End Class
