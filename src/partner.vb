' Holds a key plus name, address and number fields as strings, with no logic; Index repeats every
' field here except PKey.
Imports System
Public Class Partner

    Public Property PKey As String
    Public Property Name As String
    Public Property Vorname As String
    Public Property Adr1 As String
    Public Property Adr2 As String
    Public Property Adr3 As String
    Public Property PLZ As String
    Public Property Ort As String
    Public Property KundenNr As String
    Public Property LFNr As String

End Class
