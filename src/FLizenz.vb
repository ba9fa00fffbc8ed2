Imports System.Data.SqlServerCe

Public Class FLizenz
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Definition der Variablen für die SQLCE-Datenbank-Verwaltung
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Dim SQLDB As String = "Data Source=eArchiv.sdf"
    Dim engine As SqlCeEngine = New SqlCeEngine(SQLDB)

    ''' <summary>
    ''' The connection and the single command Bf built on it are shared by the load and save
    ''' handlers, so Bf's CommandText and Parameters are reused and must be reset before each new
    ''' statement.
    ''' </summary>
    Dim Vrb As SqlCeConnection = New SqlCeConnection(SQLDB)
    Dim Bf As SqlCeCommand = Vrb.CreateCommand
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub FLizenz_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mySQLReader As SqlCeDataReader

        ' The connection is opened only here, and only if it is closed; the save handler never
        ' opens it itself, so it depends on this form having loaded first.
        If Vrb.State = ConnectionState.Closed Then Vrb.Open()

        ' Only the first row is read, because the table is treated as holding at most one licence
        ' record; column positions 0 to 8 must stay in the order Name, PLZ, Ort, LC1 to LC5, Datum
        ' used by the insert below.
        Bf.CommandText = "Select * from Lizenz"
        mySQLReader = Bf.ExecuteReader
        If mySQLReader.Read Then
            tbName.Text = mySQLReader.GetValue(0)    'Name
            tbPLZ.Text = mySQLReader.GetValue(1)    'PLZ
            tbOrt.Text = mySQLReader.GetValue(2)    'Ort
            tbLC1.Text = mySQLReader.GetValue(3)    'LC1
            tbLC2.Text = mySQLReader.GetValue(4)    'LC2
            tbLC3.Text = mySQLReader.GetValue(5)    'LC3
            tbLC4.Text = mySQLReader.GetValue(6)    'LC4
            tbLC5.Text = mySQLReader.GetValue(7)    'LC5
            tbDatum.Text = mySQLReader.GetValue(8)          'Datum
        End If

    End Sub

    Private Sub tbDatum_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatum.Leave
        Dim tempDatum As DateTime

        ' An empty date is accepted as it is, with no colouring or parsing.
        If tbDatum.Text = "" Then Exit Sub

        ' Six plain digits are expanded with dots before parsing, e.g. "150324" becomes
        ' "15.03.24".
        If Len(tbDatum.Text) = 6 Then tbDatum.Text = Strings.Left(tbDatum.Text, 2) + "." + Mid(tbDatum.Text, 3, 2) + "." + Strings.Right(tbDatum.Text, 2)
        tbDatum.BackColor = Color.White
        ' On failure the box is cleared, turned red and given focus again, so the user has to
        ' correct it; on success it is rewritten in the current culture's short date format.
        If DateTime.TryParse(tbDatum.Text, tempDatum) = False Then
            tbDatum.Text = ""
            tbDatum.BackColor = Color.Red
            tbDatum.Focus()
        Else
            tbDatum.Text = FormatDateTime(tbDatum.Text, DateFormat.ShortDate)
        End If
    End Sub

    ''' <summary>
    ''' Checks the entered licence blocks against name, Ort, PLZ, date and the last digit of LC5,
    ''' reports the result, then stores all fields whatever the result was.
    ''' </summary>
    Private Sub btspeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btspeichern.Click
        Dim prueftag As Integer     'Tag zur Berechnung des ASCII-Codes
        Dim code As String          'zu codierender string
        Dim asciiCode As Integer    'ASCII-Code des 1. Zeichens des Lizenzcodes
        Dim prueftest As Integer    '2stelliger Code für die berechnung des 3. Zeichens des Lizenzcodes
        Dim ergcode As String       'codierter string
        Dim lczOK As Boolean        'wird auf flase gesetzt wenn ein Zeichen nicht OK ist

        Dim mySQLReader As SqlCeDataReader

        If tbLC1.Text = "" Then Exit Sub
        '''''''''''''''''''''''''''''''''''''
        'Erzeugen der Lizenz-Prüfziffer
        '''''''''''''''''''''''''''''''''''''
        lczOK = True
            ' The date is read at fixed positions as dd.mm.yyyy; for "15.03.2024" the sum is
            ' 15+3=18, then digits 2,0,2,4 give 2+0*2+2+4*3=16, so 34, and a last LC5 digit of 7
            ' makes 41.
            prueftag = Val(Strings.Left(tbDatum.Text, 2)) + Val(Mid(tbDatum.Text, 4, 2))
            prueftag = prueftag + (Val(Mid(tbDatum.Text, 7, 1)) + Val(Mid(tbDatum.Text, 8, 1)) * 2 + Val(Mid(tbDatum.Text, 9, 1)) + Val(Mid(tbDatum.Text, 10, 1)) * 3)
            prueftag = prueftag + Val(Strings.Right(tbLC5.Text, 1))
            asciiCode = 0
            ' With five characters per block, positions 6, 12, 18 and 24 are hyphens, which the
            ' loop skips along with position 1, the check character itself; shorter blocks make
            ' Mid return an empty string and Asc then throws.
            code = tbLC1.Text + "-" + tbLC2.Text + "-" + tbLC3.Text + "-" + tbLC4.Text + "-" + tbLC5.Text
            prueftest = 0
            For i = 2 To 29
                If i <> 6 And i <> 12 And i <> 18 And i <> 24 Then
                    ' Characters at even positions count double.
                    If i / 2 = Int(i / 2) Then
                        prueftest = prueftest + Asc(Mid(code, i, 1)) * 2
                    Else
                        prueftest = prueftest + Asc(Mid(code, i, 1))
                    End If
                End If
            Next

            ' The remainder 0 to 25 plus 64 gives codes 64 to 89, so "@" or A to Y; a sum of 1000
            ' gives 12, so 76, which is "L".
            asciiCode = prueftest Mod 26 + 64
            ergcode = Chr(asciiCode)

            ' The x characters only fill positions that are never compared; Name needs at least
            ' four characters, Ort two and PLZ three, or Asc of an empty Mid result throws.
            ergcode = ergcode + "x" + Chr(Asc(Strings.Left(tbName.Text, 1)) + 7)
            ergcode = ergcode + "xx-" + Strings.Left(tbOrt.Text, 1)
            ergcode = ergcode + Chr(Asc(Mid(tbName.Text, 2, 1)) + 6)
            ergcode = ergcode + "x" + Chr(Val(Mid(tbDatum.Text, 4, 2)) + Val(Strings.Right(tbLC5.Text, 1)) + 32)
            ergcode = ergcode + "x-x" + Chr(Asc(Mid(tbName.Text, 4, 1)) + 4)
            ergcode = ergcode + "x" + Chr(Asc(Mid(tbOrt.Text, 2, 1)) + 3)
            ergcode = ergcode + "x-xx" + Chr(Asc(Mid(tbPLZ.Text, 3, 1)) + 1)
            ergcode = ergcode + "xx-" + Chr(prueftag)
            ergcode = ergcode + "xxxx"

            ' Each comparison uses the same position in the joined code, e.g. LC2 starts at
            ' position 7; only the computed side is uppercased, so a lowercase letter typed into a
            ' block fails.
            If Mid(tbLC1.Text, 1, 1) <> UCase(Mid(ergcode, 1, 1)) Then lczOK = False
            If Mid(tbLC1.Text, 3, 1) <> UCase(Mid(ergcode, 3, 1)) Then lczOK = False
            If Mid(tbLC2.Text, 1, 1) <> UCase(Mid(ergcode, 7, 1)) Then lczOK = False
            If Mid(tbLC2.Text, 2, 1) <> UCase(Mid(ergcode, 8, 1)) Then lczOK = False
            If Mid(tbLC2.Text, 4, 1) <> UCase(Mid(ergcode, 10, 1)) Then lczOK = False
            If Mid(tbLC3.Text, 2, 1) <> UCase(Mid(ergcode, 14, 1)) Then lczOK = False
            If Mid(tbLC3.Text, 4, 1) <> UCase(Mid(ergcode, 16, 1)) Then lczOK = False
            If Mid(tbLC4.Text, 3, 1) <> UCase(Mid(ergcode, 21, 1)) Then lczOK = False
            If Mid(tbLC5.Text, 1, 1) <> UCase(Mid(ergcode, 25, 1)) Then lczOK = False

            ' No exit follows either message, so saving goes ahead for an invalid code as well.
            If lczOK = False Then MsgBox("Lizenzcode ungültig!")
            If lczOK = True Then MsgBox("Lizenzcode OK")

        '''''''''''''''''''''''''''''''''''''
        ' Eintragen der Werte in die Tabelle Lizenz
        '''''''''''''''''''''''''''''''''''''

        '----------------- Test von insert oder Update --------------------
        Bf.Parameters.Clear()
        Bf.CommandText = "Select * from Lizenz"
        mySQLReader = Bf.ExecuteReader
        ' An empty table takes the insert path; otherwise the update carries no WHERE clause and
        ' rewrites every row, which fits the single-record layout.
        If Not mySQLReader.Read Then        ' --> satz existiert noch nicht
            Bf.CommandText = "insert into Lizenz (Name, PLZ, Ort, LC1, LC2, LC3, LC4, LC5, Datum) values ("
            Bf.CommandText = Bf.CommandText & "@Name, "
            Bf.CommandText = Bf.CommandText & "@PLZ, "
            Bf.CommandText = Bf.CommandText & "@Ort, "
            Bf.CommandText = Bf.CommandText & "@LC1, "
            Bf.CommandText = Bf.CommandText & "@LC2, "
            Bf.CommandText = Bf.CommandText & "@LC3, "
            Bf.CommandText = Bf.CommandText & "@LC4, "
            Bf.CommandText = Bf.CommandText & "@LC5, "
            Bf.CommandText = Bf.CommandText & "@Datum)"

        Else
            Bf.CommandText = "Update Lizenz set "
            Bf.CommandText = Bf.CommandText & "Name=@Name, "
            Bf.CommandText = Bf.CommandText & "PLZ=@PLZ, "
            Bf.CommandText = Bf.CommandText & "Ort=@Ort, "
            Bf.CommandText = Bf.CommandText & "LC1=@LC1, "
            Bf.CommandText = Bf.CommandText & "LC2=@LC2, "
            Bf.CommandText = Bf.CommandText & "LC3=@LC3, "
            Bf.CommandText = Bf.CommandText & "LC4=@LC4, "
            Bf.CommandText = Bf.CommandText & "LC5=@LC5, "
            Bf.CommandText = Bf.CommandText & "Datum=@Datum"
        End If
            ' Parameters are added after either statement is built, and their names match both, so
            ' one list serves insert and update; Datum is stored as the box text.
            Bf.Parameters.AddWithValue("@Name", tbName.Text)
            Bf.Parameters.AddWithValue("@PLZ", tbPLZ.Text)
            Bf.Parameters.AddWithValue("@Ort", tbOrt.Text)
            Bf.Parameters.AddWithValue("@LC1", tbLC1.Text)
            Bf.Parameters.AddWithValue("@LC2", tbLC2.Text)
            Bf.Parameters.AddWithValue("@LC3", tbLC3.Text)
            Bf.Parameters.AddWithValue("@LC4", tbLC4.Text)
            Bf.Parameters.AddWithValue("@LC5", tbLC5.Text)
            Bf.Parameters.AddWithValue("@Datum", tbDatum.Text)
            Bf.ExecuteNonQuery()
            ' Clearing the parameters leaves Bf empty for the next statement that uses it.
            Bf.Parameters.Clear()

    End Sub

    Private Sub btEnde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEnde.Click
        Me.Close()
    End Sub

End Class
