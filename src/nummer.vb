''' <summary>
''' Plain record of four strings: a key, Nummer, Art and Partner.
''' </summary>
Public Class Nummer

    Public Property NKey As String
    Public Property Nummer As String
    Public Property Art As String
    Public Property Partner As String

End Class
