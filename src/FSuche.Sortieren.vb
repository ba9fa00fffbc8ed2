' Re-sorts the search result list lv by a clicked column, flipping between ascending and
' descending when the same column is clicked again. It first works out each column's index from
' the same checkboxes and tbzuSuch text that decide which columns exist. It then copies every row
' into an Index object, keyed by the clicked column's text in a SortedDictionary. A second
' dictionary keyed by integers turns that order into ascending or descending, and lv is cleared
' and rebuilt in the new order. The fields wReihenfolge and wCol carry the direction and column
' between clicks, and SpalteDok is set to the DokumentName column index.
Option Explicit On

Partial Public Class FSuche
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The handler needs the current lv columns to follow the layout this method builds. The index
    ''' computation, the Columns.Add calls and the SubItems.Add calls must all take the checkboxes
    ''' in the same order, or rows would be read from and written to the wrong columns.
    ''' </summary>
    Private Sub lvColumnClick(ByVal o As Object, ByVal e As ColumnClickEventArgs) _
    Handles lv.ColumnClick
        Dim zNachname, zVorname, zDatumDok, zDatumEing, zDatumBez, zDatumErl, zPerson As Integer
        Dim zKdNr, zLFNr, zBank, zRGNr, zBeleg, zPolice, zIKey As Integer
        Dim zSpalte As Integer
        Dim wertListe As SortedDictionary(Of String, Index)
        Dim nr As Int32
        Dim pDatenObjekt As Index
        Dim sortListe As SortedDictionary(Of Int32, Index)
        Dim pDatenObjekt2 As Index
        Dim listItm As ListViewItem
        Dim wert As String
        Dim zPersonNr As Integer
        Dim zAlias As Integer


        ' The direction flips on each click: empty or " ASC" becomes " DESC", and anything else
        ' becomes " ASC". The leading space matters because later checks compare against " DESC"
        ' exactly.
        If wReihenfolge = "" Or wReihenfolge = " ASC" Then
            wReihenfolge = " DESC"
        Else
            wReihenfolge = " ASC"
        End If

        ' A click on a different column overrides the flip, so a new column always starts
        ' ascending; only repeated clicks on the same column alternate.
        If wCol <> e.Column Then
            wReihenfolge = " ASC"
            wCol = e.Column      ' sortierte Spalte bestimmen
        End If

        ' -1 marks a column that is not shown. The e.Column comparisons below never match it,
        ' because clicked indices are zero or more, and the With block skips it.
        zNachname = -1 : zVorname = -1 : zDatumDok = -1
        zDatumEing = -1 : zDatumBez = -1 : zDatumErl = -1
        zKdNr = -1 : zLFNr = -1 : zBank = -1
        zPolice = -1 : zBeleg = -1 : zRGNr = -1
        zAlias = -1 : zIKey = -1 : zPerson = -1
        zPersonNr = -1 : zSpalte = -1

        bnDossier.ForeColor = Color.Black
        My.Forms.FVorschau.WebBrowser1.Navigate("about:blank")
        
        'Namensfelder kommen immer
        zSpalte = zSpalte + 1
        ' Starting zSpalte at -1 and incrementing before each assignment makes the first three
        ' columns 0, 1 and 2, and each checked option then takes the next free index. Example:
        ' with only cbNrKD and cbRG checked and tbzuSuch empty, zKdNr is 3, zRGNr 4, zIKey 5,
        ' zPerson 6 and zPersonNr 7.
        zNachname = zSpalte
        zSpalte = zSpalte + 1
        zVorname = zSpalte
        zSpalte = zSpalte + 1
        zDatumDok = zSpalte
        If cbDatumEing.Checked = True Then
            zSpalte = zSpalte + 1
            zDatumEing = zSpalte
        End If
        If cbDatumZlg.Checked = True Then
            zSpalte = zSpalte + 1
            zDatumBez = zSpalte
        End If
        If cbDatumErl.Checked = True Then
            zSpalte = zSpalte + 1
            zDatumErl = zSpalte
        End If
        If cbNrKD.Checked = True Then
            zSpalte = zSpalte + 1
            zKdNr = zSpalte
        End If
        If cbLF.Checked = True Then
            zSpalte = zSpalte + 1
            zLFNr = zSpalte
        End If
        If cbBankkonto.Checked = True Then
            zSpalte = zSpalte + 1
            zBank = zSpalte
        End If
        If cbVersPol.Checked = True Then
            zSpalte = zSpalte + 1
            zPolice = zSpalte
        End If
        If cbBeleg.Checked = True Then
            zSpalte = zSpalte + 1
            zBeleg = zSpalte
        End If
        If cbRG.Checked = True Then
            zSpalte = zSpalte + 1
            zRGNr = zSpalte
        End If
        ' The alias column exists only while the search text is non-empty at click time, the same
        ' test used when its header is added below.
        If tbzuSuch.Text <> "" Then
            zSpalte = zSpalte + 1
            zAlias = zSpalte
        End If
        ' zIKey lands on the DokumentName column, which always follows the last optional column.
        zSpalte = zSpalte + 1
        zIKey = zSpalte
        ' This value is computed from the columns before the list is cleared; it is set again
        ' after the rebuild, where it equals zIKey.
        SpalteDok = lv.Columns.Count - 1    'die Spalte unmittelbar vor den Personendaten
        zSpalte = zSpalte + 1
        zPerson = zSpalte
        zSpalte = zSpalte + 1
        zPersonNr = zSpalte

        lv.View = View.Details

        ' Starting at 1000000000 gives every appended row number ten digits, so no two rows get
        ' the same key ("1" in row 12 and "11" in row 2 would both give "112").
        nr = 1000000000
        wertListe = New SortedDictionary(Of String, Index)
        For Each listItm In lv.Items
            nr = nr + 1
            wert = ""
            If (e.Column = zNachname) Then
                ' The row number is appended so every row gets its own key.
                ' Otherwise SortedDictionary.Add throws on the duplicate. Keys compare as text, so
                ' numbers sort by digits: "100…" comes before "20…".
                wert = listItm.SubItems(zNachname).Text & nr
            End If
            If (e.Column = zVorname) Then
                wert = listItm.SubItems(zVorname).Text & nr
            End If
            If (e.Column = zDatumDok) Then
                ' Date keys are built as year, month, day so that text comparison orders them by
                ' date. Assuming a day-month-year text with two-digit day and month such as
                ' dd.mm.yyyy, the key becomes yyyymmdd followed by the row number; other formats
                ' still give a unique key, just not a date order.
                wert = Microsoft.VisualBasic.Right(listItm.SubItems(zDatumDok).Text, 4) _
                    & Mid(listItm.SubItems(zDatumDok).Text, 4, 2) _
                    & Microsoft.VisualBasic.Left(listItm.SubItems(zDatumDok).Text, 2) & nr
            End If
            If (e.Column = zDatumEing) Then
                wert = Microsoft.VisualBasic.Right(listItm.SubItems(zDatumEing).Text, 4) _
                    & Mid(listItm.SubItems(zDatumEing).Text, 4, 2) _
                    & Microsoft.VisualBasic.Left(listItm.SubItems(zDatumEing).Text, 2) & nr
            End If
            If (e.Column = zDatumBez) Then
                wert = Microsoft.VisualBasic.Right(listItm.SubItems(zDatumBez).Text, 4) _
                    & Mid(listItm.SubItems(zDatumBez).Text, 4, 2) _
                    & Microsoft.VisualBasic.Left(listItm.SubItems(zDatumBez).Text, 2) & nr
            End If
            If (e.Column = zDatumErl) Then
                wert = Microsoft.VisualBasic.Right(listItm.SubItems(zDatumErl).Text, 4) _
                    & Mid(listItm.SubItems(zDatumErl).Text, 4, 2) _
                    & Microsoft.VisualBasic.Left(listItm.SubItems(zDatumErl).Text, 2) & nr
            End If
            If (e.Column = zKdNr) Then
                wert = listItm.SubItems(zKdNr).Text & nr
            End If
            If (e.Column = zLFNr) Then
                wert = listItm.SubItems(zLFNr).Text & nr
            End If
            If (e.Column = zBank) Then
                wert = listItm.SubItems(zBank).Text & nr
            End If
            If (e.Column = zPolice) Then
                wert = listItm.SubItems(zPolice).Text & nr
            End If
            If (e.Column = zBeleg) Then
                wert = listItm.SubItems(zBeleg).Text & nr
            End If
            If (e.Column = zRGNr) Then
                wert = listItm.SubItems(zRGNr).Text & nr
            End If
            If (e.Column = zAlias) Then
                wert = listItm.SubItems(zAlias).Text & nr
            End If
            If (e.Column = zIKey) Then
                wert = listItm.SubItems(zIKey).Text & nr
            End If
            If (e.Column = zPerson) Then
                wert = listItm.SubItems(zPerson).Text & nr
            End If
            If (e.Column = zPersonNr) Then
                wert = listItm.SubItems(zPersonNr).Text & nr
            End If

            ' Each row is copied into an Index object holding every visible column, because
            ' lv.Clear later discards the ListViewItems themselves.
            pDatenObjekt = New Index()
            With pDatenObjekt
                If zIKey >= 0 Then .IKey = listItm.SubItems(zIKey).Text
                If zVorname >= 0 Then .Name = listItm.SubItems(zVorname).Text
                ' The first column (zNachname) is stored in .Vorname and the second in .Name. The
                ' rebuild reads .Vorname into the first column and .Name into the second, so each
                ' value returns to its own position.
                If zNachname >= 0 Then .Vorname = listItm.SubItems(zNachname).Text
                If zDatumDok >= 0 Then .DatumDok = listItm.SubItems(zDatumDok).Text
                If zDatumEing >= 0 Then .DatumEing = listItm.SubItems(zDatumEing).Text
                If zDatumBez >= 0 Then .DatumBez = listItm.SubItems(zDatumBez).Text
                If zDatumErl >= 0 Then .DatumErl = listItm.SubItems(zDatumErl).Text
                If zKdNr >= 0 Then .KundenNr = listItm.SubItems(zKdNr).Text
                If zLFNr >= 0 Then .LFNr = listItm.SubItems(zLFNr).Text
                If zBank >= 0 Then .Bank = listItm.SubItems(zBank).Text
                If zPolice >= 0 Then .Police = listItm.SubItems(zPolice).Text
                If zBeleg >= 0 Then .BelegNr = listItm.SubItems(zBeleg).Text
                If zRGNr >= 0 Then .RGNr = listItm.SubItems(zRGNr).Text
                If zAlias >= 0 Then .Alias1 = listItm.SubItems(zAlias).Text
                If zPerson >= 0 Then .Person = listItm.SubItems(zPerson).Text
                If zPersonNr >= 0 Then .PersonNr = listItm.SubItems(zPersonNr).Text
                ' wertListe enumerates its values in ascending key order, which is the ascending
                ' sort order of the clicked column.
                wertListe.Add(wert, pDatenObjekt)
            End With
        Next
        'die einzelnen Zeilen werden hintereinander in eine (temporäre) Tabelle übertragen
        nr = 0
        ' For descending, numbering counts down from the row count, so the first entry of
        ' wertListe gets the highest key. Example with three rows: ascending gives keys 1, 2, 3;
        ' descending gives 2, 1, 0, and because sortListe enumerates in ascending key order the
        ' rows come out reversed.
        If wReihenfolge = " DESC" Then nr = lv.Items.Count()
        sortListe = New SortedDictionary(Of Int32, Index)
        For Each eintrag As Index In wertListe.Values
            ' Keys stay unique in both directions because each step moves by exactly one, so
            ' sortListe.Add never meets a duplicate.
            If wReihenfolge = " DESC" Then nr = nr - 1 Else nr = nr + 1
            sortListe.Add(nr, eintrag)
        Next
        ' Clear removes the columns as well as the rows, so the header is rebuilt below, and no
        ' row stays selected afterwards; an empty list simply ends up with headers and no rows.
        lv.Clear()
        lv.FullRowSelect = True
        'Neue Zeilen anfügen
        'Spalten wie in ListView1 anlegen
        'Änderungen: Die Spalten zahlungsdatum, Bemerkungen, Auszugsdatum, GZ kd, GZ BK wurden eliminiert
        '           Die Durchsuchung nach Partnern wurde eliminiert
        lv.Columns.Add("Dokument", 200)
        lv.Columns.Add("Partner", 100)
        lv.Columns.Add("Datum", 80)
        If (cbDatumEing.Checked = True) Then lv.Columns.Add("Eingangsdatum", 70)
        If (cbDatumZlg.Checked = True) Then lv.Columns.Add("Zahlungsdatum", 70)
        If (cbDatumErl.Checked = True) Then lv.Columns.Add("Erledigt am", 70)
        If (cbNrKD.Checked = True) Then lv.Columns.Add("Kunden-Nr", 80)
        If (cbLF.Checked = True) Then lv.Columns.Add("Nr bei Lieferanten", 80)
        If (cbBankkonto.Checked = True) Then lv.Columns.Add("Bankkonto", 100)
        If (cbVersPol.Checked = True) Then lv.Columns.Add("Versicherungspolice", 100)
        If (cbBeleg.Checked = True) Then lv.Columns.Add("Beleg-Nr", 80)
        If (cbRG.Checked = True) Then lv.Columns.Add("RG-Nr", 80)
        If tbzuSuch.Text <> "" Then lv.Columns.Add("freier Zusatztext", 100)
        'hier wird die Spalte dok festgehalten
        lv.Columns.Add("DokumentName", 300)
        ' After the rebuild SpalteDok points at the DokumentName column, which holds each row's
        ' IKey.
        SpalteDok = lv.Columns.Count - 1  'die Spalte unmittelbar vor den Personendaten
        lv.Columns.Add("Person", 150)
        lv.Columns.Add("Personen-Nr", 80)
        lv.View = View.Details

        ' Rows are appended in sortListe's ascending key order, which already carries the chosen
        ' direction. Each optional SubItem is added under the same condition as its header, so the
        ' cells stay aligned with the columns.
        For Each pDatenObjekt2 In sortListe.Values()
            listItm = lv.Items.Add(pDatenObjekt2.Vorname)
            listItm.SubItems.Add(pDatenObjekt2.Name)
            listItm.SubItems.Add(pDatenObjekt2.DatumDok)
            If cbDatumEing.Checked = True Then listItm.SubItems.Add(pDatenObjekt2.DatumEing)
            If cbDatumZlg.Checked Then listItm.SubItems.Add(pDatenObjekt2.DatumBez)
            If cbDatumErl.Checked = True Then listItm.SubItems.Add(pDatenObjekt2.DatumErl)
            If cbNrKD.Checked = True Then listItm.SubItems.Add(pDatenObjekt2.KundenNr)
            If cbLF.Checked = True Then listItm.SubItems.Add(pDatenObjekt2.LFNr)
            If cbBankkonto.Checked = True Then listItm.SubItems.Add(pDatenObjekt2.Bank)
            If cbVersPol.Checked = True Then listItm.SubItems.Add(pDatenObjekt2.Police)
            If cbBeleg.Checked = True Then listItm.SubItems.Add(pDatenObjekt2.BelegNr)
            If (cbRG.Checked = True) Then listItm.SubItems.Add(pDatenObjekt2.RGNr)
            If tbzuSuch.Text <> "" Then listItm.SubItems.Add(pDatenObjekt2.Alias1)
            listItm.SubItems.Add(pDatenObjekt2.IKey)
            listItm.SubItems.Add(pDatenObjekt2.Person)
            listItm.SubItems.Add(pDatenObjekt2.PersonNr)
        Next

    End Sub

End Class
