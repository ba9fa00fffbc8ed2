' Holds one flat record of string properties, including the same address fields as Partner, five
' alias slots and four date fields kept as text rather than dates. Only Unbez has logic: it stores
' a Boolean and converts it on each get and set.
Imports System
Public Class Index

    Public Property IKey As String
    Public Property Name As String
    Public Property Vorname As String
    Public Property Adr1 As String
    Public Property Adr2 As String
    Public Property Adr3 As String
    Public Property PLZ As String
    Public Property Ort As String
    Public Property KundenNr As String
    Public Property LFNr As String
    Public Property Alias1 As String
    Public Property Alias2 As String
    Public Property Alias3 As String
    Public Property Alias4 As String
    Public Property Alias5 As String
    Public Property Bank As String
    Public Property Police As String
    Public Property Person As String
    Public Property PersonNr As String
    Public Property DokGr As String
    Public Property DokNr As String
    Public Property BelegNr As String
    Public Property RGNr As String
    Public Property DatumDok As String
    Public Property DatumEing As String
    Public Property DatumBez As String
    Public Property DatumErl As String
    Public Property HauptDok As String
    Private mUnbez As Boolean
    Public Property Unbez As String
        Get
            Return CStr(mUnbez)
        End Get
        Set(value As String)
            ' CBool accepts "True" or "False" in any case, or a number where nonzero gives True;
            ' other text throws InvalidCastException.
            mUnbez = CBool(value)
        End Set
    End Property
End Class
