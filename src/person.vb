''' <summary>
''' Plain string record of a key, PNr, Person and Partner.
''' </summary>
Public Class Person

    Public Property PKey As String
    Public Property PNr As String
    Public Property Person As String
    Public Property Partner As String

End Class
