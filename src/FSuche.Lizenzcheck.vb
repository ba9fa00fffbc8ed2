' Validates the license row stored in the Lizenz table and records the result in the form-level
' flag wLicOK, using the shared connection Vrb and command Bf. Nine columns are read. Expected key
' characters are derived from the first three columns, the eighth and the date-shaped ninth. These
' are compared with fixed positions in columns four to eight, and the ninth column's expiry date
' is then compared with today.
Partial Public Class FSuche
    Inherits Form

#Region "Deklarationen"

#End Region

#Region "Methoden"

#Region "Lizenzcheck"

    Private Sub lizenzcheck()
        Dim Bf1 As Integer
        Dim wLiz As String
        Dim wCheck As Integer
        Dim rs As SqlServerCe.SqlCeDataReader
        Dim wAsc As Integer

        Dim wLic1 As String
        Dim wLic2 As String
        Dim wLic3 As String
        Dim wLic4 As String
        Dim wLic5 As String
        Dim wLic6 As String
        Dim wLic7 As String
        Dim wLic8 As String
        Dim wLic9 As String

        If Vrb.State = ConnectionState.Closed Then Vrb.Open()
        Bf.CommandText = "Select * from Lizenz"
        rs = Bf.ExecuteReader

        ' An empty table means no license; when rows exist, only the first one is evaluated.
        If Not rs.Read Then
            wLicOK = False
        Else
            wLic1 = rs.GetValue(0)
            wLic2 = rs.GetValue(1)
            wLic3 = rs.GetValue(2)
            wLic4 = rs.GetValue(3)
            wLic5 = rs.GetValue(4)
            wLic6 = rs.GetValue(5)
            wLic7 = rs.GetValue(6)
            wLic8 = rs.GetValue(7)
            wLic9 = rs.GetValue(8)

            wLicOK = True
            ' Checksum from the ninth column: characters 1–2 and 4–5 as numbers, plus digits 7–10
            ' weighted 1, 2, 1, 3, plus the last digit of the eighth column.
            wCheck = CInt(Val(Strings.Left(wLic9, 2)) + Val(Mid(wLic9, 4, 2)))
            wCheck = wCheck + (Val(Mid(wLic9, 7, 1)) + Val(Mid(wLic9, 8, 1)) * 2 + Val(Mid(wLic9, 9, 1)) + Val(Mid(wLic9, 10, 1)) * 3)
            wCheck = wCheck + Val(Strings.Right(wLic8, 1))

            Bf1 = 0
            wLiz = wLic4 & "-" & wLic5 & "-" & wLic6 & "-" & wLic7 & "-" & wLic8
            wAsc = 0
            ' Walks the joined segments, skipping the hyphen positions that sit between
            ' five-character segments; characters at even positions count twice, so i=2 doubles
            ' and i=3 adds once.
            For i = 2 To 29
                If i <> 6 And i <> 12 And i <> 18 And i <> 24 Then
                    If i / 2 = Int(i / 2) Then wAsc = wAsc + Asc(Mid(wLiz, i, 1)) * 2 Else wAsc = wAsc + Asc(Mid(wLiz, i, 1))
                End If
            Next
            ' Maps the sum to character codes 64–89; e.g. wAsc=1000 gives 1000 Mod 26 = 12, so 76,
            ' "L".
            Bf1 = wAsc Mod 26 + 64

            ' Builds an expected key in the same hyphenated layout; "x" only fills positions that
            ' are never compared.
            Dim wLic As String
            wLic = Chr(Bf1)
            wLic = wLic & "x" & Chr(Asc(Strings.Left(wLic1, 1)) + 7)
            wLic = wLic & "xx-" & Strings.Left(wLic3, 1)
            wLic = wLic & Chr(Asc(Mid(wLic1, 2, 1)) + 6)
            wLic = wLic & "x" & Chr(Val(Mid(wLic9, 4, 2)) + Val(Strings.Right(wLic8, 1)) + 32)
            wLic = wLic & "x-x" & Chr(Asc(Mid(wLic1, 4, 1)) + 4)
            wLic = wLic & "x" & Chr(Asc(Mid(wLic3, 2, 1)) + 3)
            wLic = wLic & "x-xx" & Chr(Asc(Mid(wLic2, 3, 1)) + 1)
            wLic = wLic & "xx-" & Chr(wCheck)
            wLic = wLic & "xxxx"

            ' Each check pairs a stored character with the derived character at the matching
            ' position of the expected key; any mismatch clears wLicOK.
            If Mid(wLic4, 1, 1) <> UCase(Mid(wLic, 1, 1)) Then wLicOK = False
            If Mid(wLic4, 3, 1) <> UCase(Mid(wLic, 3, 1)) Then wLicOK = False
            If Mid(wLic5, 1, 1) <> UCase(Mid(wLic, 7, 1)) Then wLicOK = False
            If Mid(wLic5, 2, 1) <> UCase(Mid(wLic, 8, 1)) Then wLicOK = False
            If Mid(wLic5, 4, 1) <> UCase(Mid(wLic, 10, 1)) Then wLicOK = False
            If Mid(wLic6, 2, 1) <> UCase(Mid(wLic, 14, 1)) Then wLicOK = False
            If Mid(wLic6, 4, 1) <> UCase(Mid(wLic, 16, 1)) Then wLicOK = False
            If Mid(wLic7, 3, 1) <> UCase(Mid(wLic, 21, 1)) Then wLicOK = False
            If Mid(wLic8, 1, 1) <> UCase(Mid(wLic, 25, 1)) Then wLicOK = False

            Dim wHeute As String
            wHeute = FormatDateTime(Now, DateFormat.ShortDate)
            ' Reorders the short date so a day.month.year form becomes yearmonthday, making string
            ' comparison follow date order.
            wHeute = Strings.Right(wHeute, 4) + Mid(wHeute, 4, 2) + Strings.Left(wHeute, 2)

            Dim wValid As String
            wValid = Strings.Right(wLic9, 4) + Mid(wLic9, 4, 2) + Strings.Left(wLic9, 2)

            ' Expired when the stored date, reordered the same way, sorts before today.
            If wValid < wHeute Then wLicOK = False

        End If

    End Sub

#End Region

#End Region

End Class
