' Runs a document search for the search form: it loads the person, number and document-type tables
' into dictionaries, then reads every row of the Idx index table and tests it against each filter
' field on the form. Each criterion starts as failed and passes when its field is empty or the row
' matches. A row goes into the list view only if all criteria pass. Options inside one criterion,
' such as several checked number kinds, are alternatives where any one match is enough. The same
' command object runs every query one after another.
Imports System.IO

Partial Public Class FSuche
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds the result list from scratch on every click. The edit button stays disabled until a
    ''' row is selected again.
    ''' </summary>
    Private Sub bnSuchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnSuchen.Click

        Dim rd As SqlServerCe.SqlCeDataReader

        Dim nTreffer As Integer = 0
        bnBearbeiten.Enabled = False

        'Suchen Personen
        Bf.CommandText = "Select * from Person"
        ' Each reader is closed before the shared command gets its next query, so only one reader
        ' is open at a time.
        rd = Bf.ExecuteReader
        AllePersonen = New SortedDictionary(Of String, Person)
        While rd.Read
            Dim Pers As New Person
            With Pers
                .PKey = rd.GetValue(0)
                .Person = rd.GetValue(1)
                .PNr = rd.GetValue(2)
                .Partner = rd.GetValue(3)
            End With
            ' Keyed by the first column; a repeated key makes SortedDictionary.Add throw and ends
            ' the search.
            AllePersonen.Add(Pers.PKey, Pers)
        End While
        rd.Close()

        'Suchen Personen-Nummern -----------------
        AlleNummern = New SortedDictionary(Of String, Nummer)
        Bf.CommandText = "Select * from Nummern"
        rd = Bf.ExecuteReader
        While rd.Read
            Dim PNr As New Nummer
            With PNr
                .NKey = rd.GetValue(0)
                .Nummer = rd.GetValue(1)
                .Art = rd.GetValue(2)
                .Partner = rd.GetValue(3)
            End With
            AlleNummern.Add(PNr.NKey, PNr)
        End While
        rd.Close()
        'Suchen Personen-Nummern

        'Suchen Dokument-Art ----------------
        Bf.CommandText = "Select * from DokArt"
        rd = Bf.ExecuteReader
        ' Keyed by the first column, which the lookups below expect to equal group text followed
        ' by number text.
        AlleDokArt = New SortedDictionary(Of String, DokArt)
        While rd.Read
            Dim da As New DokArt
            With da
                .DKey = rd.GetValue(0)
                .Gruppe = rd.GetValue(1)
                .Nr = rd.GetValue(2)
                .Bez = rd.GetValue(3)
            End With
            AlleDokArt.Add(da.DKey, da)
        End While
        rd.Close()

        ' Fills in the description when the typed group and number form a known key, e.g. group
        ' "A" and number "12" look up "A12".
        If AlleDokArt.ContainsKey(tbDokArtG.Text + tbDokArtNr.Text) Then
            tbDokArtBez.Text = AlleDokArt(tbDokArtG.Text + tbDokArtNr.Text).Bez
        End If

        'Suchen Dokument-Art

        ' Index-Datenbank durchsuchen, Dokumente in Listview eintragen ****

        bnDossier.ForeColor = Color.Black
        FVorschau.WebBrowser1.Navigate("about:blank")
        ' Clear removes the columns as well as the items, so the column set below can follow the
        ' current checkboxes.
        lv.Clear()

        lv.FullRowSelect = True
        lv.Columns.Add("Dokument", 200)
        lv.Columns.Add("Partner", 100)
        lv.Columns.Add("Datum", 80)
        If cbDatumEing.Checked Then lv.Columns.Add("Eingangsdatum", 70)
        If cbDatumZlg.Checked Then lv.Columns.Add("Zahlungsdatum", 70)
        If cbDatumErl.Checked Then lv.Columns.Add("Erledigt am", 70)
        If cbNrKD.Checked Then lv.Columns.Add("Kunden-Nr", 80)
        If cbLF.Checked Then lv.Columns.Add("Nr bei Lieferanten", 80)
        If cbBankkonto.Checked Then lv.Columns.Add("Bankkonto", 100)
        If cbVersPol.Checked Then lv.Columns.Add("Versicherungspolice", 100)
        If cbBeleg.Checked Then lv.Columns.Add("Beleg-Nr", 80)
        If cbRG.Checked Then lv.Columns.Add("RG-Nr", 80)
        If tbzuSuch.Text <> "" Then lv.Columns.Add("freier Zusatztext", 100)
        lv.Columns.Add("DokumentName", 300)
        ' Remembers where the full document path ends up. With no optional column shown this is
        ' index 3, after Dokument, Partner and Datum; each checked option shifts it right by one.
        SpalteDok = lv.Columns.Count - 1
        lv.Columns.Add("Person", 150)
        lv.Columns.Add("Personen-Nr", 80)
        lv.View = View.Details

        Dim nNr As Integer = 0
        Bf.CommandText = "Select * from Idx"
        rd = Bf.ExecuteReader

        While rd.Read
            Dim bWert As Boolean = False
            Dim bPerson As Boolean = False
            Dim bNummer As Boolean = False
            Dim bDatum As Boolean = False
            Dim bPfadName As Boolean = False
            Dim bDokArt As Boolean = False
            Dim bZusatzText As Boolean = False

            'Suche nach Partner
            Dim pa As String = rd.GetValue(1) & " " & rd.GetValue(2) & " " & rd.GetValue(7)
            ' Partner text is columns 1, 2 and 7 joined by spaces. A plain entry is a
            ' case-insensitive prefix test, e.g. "mey" matches "Meyer Hans Bern".
            If cbPartner.Text = "" Then bWert = True
            If cbPartner.Text <> "" And Strings.Left(UCase(pa), Len(cbPartner.Text)) = UCase(cbPartner.Text) Then
                bWert = True
            End If
            'Suche "*Text"
            If Strings.Left(cbPartner.Text, 1) = "*" And Strings.Right(cbPartner.Text, 1) = "*" Then
                ' A lone "*" leaves an empty text, which every partner contains.
                Dim pStr As String = Mid(cbPartner.Text, 2, Math.Max(Len(cbPartner.Text) - 2, 0))
                If InStr(UCase(pa), UCase(pStr)) > 0 Then
                    bWert = True
                End If
            End If

            If tbPerson.Text = "" Then bPerson = True
            ' Case-insensitive prefix test on the person column 12.
            If tbPerson.Text <> "" And UCase(Strings.Left(rd.GetValue(12), Len(tbPerson.Text))) = UCase(tbPerson.Text) Then
                bPerson = True
            End If

            ' With no number kind checked, the number criterion does not restrict anything.
            If Not cbNrAlle.Checked And Not cbPersonNr.Checked And Not cbBankkonto.Checked And Not cbNrKD.Checked And Not cbLF.Checked And Not cbVersPol.Checked And Not cbBeleg.Checked And Not cbRG.Checked Then bNummer = True
            If cbBankkonto.Checked Then
                ' For each checked kind, an empty number field needs only a non-empty value in
                ' that column. A typed number must be a case-sensitive prefix, e.g. "12" matches
                ' "12345" but not "0123".
                If tbNr.Text = "" And rd.GetValue(10) <> "" Then bNummer = True
                If tbNr.Text <> "" And Strings.Left(rd.GetValue(10), Len(tbNr.Text)) = tbNr.Text Then
                    bNummer = True
                End If
            End If
            If cbPersonNr.Checked Then
                If tbNr.Text = "" And rd.GetValue(13) <> "" Then bNummer = True
                If tbNr.Text <> "" And Strings.Left(rd.GetValue(13), Len(tbNr.Text)) = tbNr.Text Then
                    bNummer = True
                End If
            End If
            If cbNrKD.Checked Then
                If tbNr.Text = "" And rd.GetValue(8) <> "" Then bNummer = True
                If tbNr.Text <> "" And Strings.Left(rd.GetValue(8), Len(tbNr.Text)) = tbNr.Text Then
                    bNummer = True
                End If
            End If
            If cbLF.Checked Then
                If tbNr.Text = "" And rd.GetValue(9) <> "" Then bNummer = True
                If tbNr.Text <> "" And Strings.Left(rd.GetValue(9), Len(tbNr.Text)) = tbNr.Text Then
                    bNummer = True
                End If
            End If
            If cbVersPol.Checked Then
                If tbNr.Text = "" And rd.GetValue(11) <> "" Then bNummer = True
                If tbNr.Text <> "" And Strings.Left(rd.GetValue(11), Len(tbNr.Text)) = tbNr.Text Then
                    bNummer = True
                End If
            End If
            If cbBeleg.Checked Then
                If tbNr.Text = "" And rd.GetValue(16) <> "" Then bNummer = True
                If tbNr.Text <> "" And Strings.Left(rd.GetValue(16), Len(tbNr.Text)) = tbNr.Text Then
                    bNummer = True
                End If
            End If
            If cbRG.Checked Then
                If tbNr.Text = "" And rd.GetValue(17) <> "" Then bNummer = True
                If tbNr.Text <> "" And Strings.Left(rd.GetValue(17), Len(tbNr.Text)) = tbNr.Text Then
                    bNummer = True
                End If
            End If

            ' With no date kind checked, the date criterion does not restrict anything.
            If Not cbDatumAlle.Checked And Not cbDatumDok.Checked And Not cbDatumEing.Checked And Not cbDatumErl.Checked And Not cbDatumZlg.Checked Then bDatum = True
            Dim datBis As String = "99991231"
            Dim datVom As String = ""
            ' Turns a date typed as dd.mm.yyyy into yyyymmdd so that plain string comparison
            ' follows the calendar, e.g. "05.03.2021" becomes "20210305". An empty "from" field
            ' leaves datVom as "", which sorts before every date, so there is no lower bound.
            If tbDatumvom.Text <> "" Then datVom = Strings.Right(tbDatumvom.Text, 4) & Mid(tbDatumvom.Text, 4, 2) & Strings.Left(tbDatumvom.Text, 2)
            If tbDatumbis.Text <> "" Then datBis = Strings.Right(tbDatumbis.Text, 4) & Mid(tbDatumbis.Text, 4, 2) & Strings.Left(tbDatumbis.Text, 2)
            Dim datIndex As String
            If cbDatumDok.Checked Then
                ' Index dates in columns 18 to 21 are reordered the same way as the typed bounds.
                ' Both bounds are inclusive, so a document dated on the "to" day still matches.
                datIndex = Strings.Right(rd.GetValue(18), 4) & Mid(rd.GetValue(18), 4, 2) & Strings.Left(rd.GetValue(18), 2)
                If datVom <= datIndex And datBis >= datIndex Then bDatum = True
            End If
            If cbDatumEing.Checked Then
                datIndex = Strings.Right(rd.GetValue(19), 4) & Mid(rd.GetValue(19), 4, 2) & Strings.Left(rd.GetValue(19), 2)
                If datVom <= datIndex And datBis >= datIndex Then bDatum = True
            End If
            If cbDatumZlg.Checked Then
                datIndex = Strings.Right(rd.GetValue(20), 4) & Mid(rd.GetValue(20), 4, 2) & Strings.Left(rd.GetValue(20), 2)
                If datVom <= datIndex And datBis >= datIndex Then bDatum = True
            End If
            If cbDatumErl.Checked Then
                datIndex = Strings.Right(rd.GetValue(21), 4) & Mid(rd.GetValue(21), 4, 2) & Strings.Left(rd.GetValue(21), 2)
                If datVom <= datIndex And datBis >= datIndex Then bDatum = True
            End If

            'Path,Name
            Dim pad As String = ""
            Dim dna As String = ""
            ' Path and file name are split out only when one of the two filters is set. The path
            ' prefix test is case-sensitive, and the name is compared in upper case.
            If cbDokPfad.Text = "" And tbDokName.Text = "" Then bPfadName = True
            If Not bPfadName Then
                pad = Path.GetDirectoryName(rd.GetValue(0))
                dna = UCase(Path.GetFileName(rd.GetValue(0)))
            End If
            ' When a path filter is set but the path does not start with it, the name is not
            ' checked and the row fails.
            If cbDokPfad.Text <> "" And Strings.Left(pad, Len(cbDokPfad.Text)) = cbDokPfad.Text Then
                If tbDokName.Text = "" Then bPfadName = True
                If tbDokName.Text <> "" Then
                    ' A trailing "*" turns the name test into "sorts at or after the typed
                    ' prefix". With "B*", "ZETTEL.PDF" passes and "ANGEBOT.PDF" does not.
                    If Strings.Right(tbDokName.Text, 1) = "*" Then
                        If dna >= Strings.Left(UCase(tbDokName.Text), Len(tbDokName.Text) - 1) Then bPfadName = True
                    Else
                        If Strings.Left(dna, Len(tbDokName.Text)) = UCase(tbDokName.Text) Then bPfadName = True
                    End If
                End If
            End If
            If cbDokPfad.Text = "" And tbDokName.Text <> "" Then
                If Strings.Right(tbDokName.Text, 1) = "*" Then
                    If dna >= Strings.Left(UCase(tbDokName.Text), Len(tbDokName.Text) - 1) Then bPfadName = True
                Else
                    If Strings.Left(dna, Len(tbDokName.Text)) = UCase(tbDokName.Text) Then bPfadName = True
                End If
            End If

            'Dok.Art
            If tbDokArtG.Text = "" And tbDokArtNr.Text = "" And tbDokArtBez.Text = "" Then bDokArt = True
            ' A group alone is a prefix test on column 14. Group and number together must equal
            ' columns 14 and 15 exactly.
            If tbDokArtG.Text <> "" And tbDokArtNr.Text = "" And Strings.Left(rd.GetValue(14), Len(tbDokArtG.Text)) = tbDokArtG.Text Then bDokArt = True
            If tbDokArtG.Text <> "" And tbDokArtNr.Text <> "" Then
                If rd.GetValue(14) = tbDokArtG.Text And rd.GetValue(15) = tbDokArtNr.Text Then bDokArt = True
            End If
            ' With only a description typed, the row's group and number look up its type. A
            ' case-sensitive prefix of the description is then required. Rows whose type key is
            ' unknown fail.
            If tbDokArtG.Text = "" And tbDokArtNr.Text = "" And tbDokArtBez.Text <> "" Then
                If AlleDokArt.ContainsKey(rd.GetValue(14) & rd.GetValue(15)) = True Then
                    Dim d As String = AlleDokArt(rd.GetValue(14) & rd.GetValue(15)).Bez
                    If Strings.Left(d, Len(tbDokArtBez.Text)) = tbDokArtBez.Text Then bDokArt = True
                End If
            End If

            'ZusatzText
            Dim sTxt As String = ""
            ' Free text is a case-insensitive substring search over columns 23 to 27. sTxt keeps
            ' the last column that matched, for display.
            If tbzuSuch.Text = "" Then bZusatzText = True
            If tbzuSuch.Text <> "" And UCase(rd.GetValue(23)).Contains(UCase(tbzuSuch.Text)) Then
                bZusatzText = True
                sTxt = rd.GetValue(23)
            End If
            If tbzuSuch.Text <> "" And UCase(rd.GetValue(24)).Contains(UCase(tbzuSuch.Text)) Then
                bZusatzText = True
                sTxt = rd.GetValue(24)
            End If
            If tbzuSuch.Text <> "" And UCase(rd.GetValue(25)).Contains(UCase(tbzuSuch.Text)) Then
                bZusatzText = True
                sTxt = rd.GetValue(25)
            End If
            If tbzuSuch.Text <> "" And UCase(rd.GetValue(26)).Contains(UCase(tbzuSuch.Text)) Then
                bZusatzText = True
                sTxt = rd.GetValue(26)
            End If
            If tbzuSuch.Text <> "" And UCase(rd.GetValue(27)).Contains(UCase(tbzuSuch.Text)) Then
                bZusatzText = True
                sTxt = rd.GetValue(27)
            End If

            ' Unbezahlt
            Dim bUnbez As Boolean = False
            If cbUnbez.Checked = False Then bUnbez = True
            ' The unpaid filter keeps only rows whose column 28 is True.
            If cbUnbez.Checked = True And rd.GetValue(28) = True Then bUnbez = True

            nNr = nNr + 1

            ' Without a valid licence, no row is accepted once 20 rows have been listed.
            If Not wLicOK And nTreffer >= 20 Then bWert = False

            If bWert And bNummer And bDatum And bPerson And bPfadName And bDokArt And bZusatzText And bUnbez Then
                nTreffer = nTreffer + 1
                Dim sDokArt As String = ""
                ' Rows whose type key is missing from AlleDokArt show an empty first column.
                If AlleDokArt.ContainsKey(rd.GetValue(14) & rd.GetValue(15)) = True Then
                    sDokArt = AlleDokArt(rd.GetValue(14) & rd.GetValue(15)).Bez
                End If

                Dim zeile As ListViewItem = lv.Items.Add(sDokArt)

                ' Sub-items are added under the same conditions and in the same order as the
                ' columns above. Changing one list without the other shifts every later value into
                ' the wrong column.
                zeile.SubItems.Add(rd.GetValue(1) & " " & rd.GetValue(2) & " " & rd.GetValue(7))
                zeile.SubItems.Add(rd.GetValue(18))
                If cbDatumEing.Checked Then zeile.SubItems.Add(rd.GetValue(19))
                If cbDatumZlg.Checked Then zeile.SubItems.Add(rd.GetValue(20))
                If cbDatumErl.Checked Then zeile.SubItems.Add(rd.GetValue(21))
                If cbNrKD.Checked Then zeile.SubItems.Add(rd.GetValue(8))
                If cbLF.Checked Then zeile.SubItems.Add(rd.GetValue(9))
                If cbBankkonto.Checked Then zeile.SubItems.Add(rd.GetValue(10))
                If cbVersPol.Checked Then zeile.SubItems.Add(rd.GetValue(11))
                If cbBeleg.Checked Then zeile.SubItems.Add(rd.GetValue(16))
                If cbRG.Checked Then zeile.SubItems.Add(rd.GetValue(17))
                If tbzuSuch.Text <> "" Then zeile.SubItems.Add(sTxt)
                zeile.SubItems.Add(rd.GetValue(0))
                zeile.SubItems.Add(rd.GetValue(12))
                zeile.SubItems.Add(rd.GetValue(13))


            End If
            ' After the twentieth hit without a licence, the user is told and the loop is left at
            ' once. This jumps past the closing of the reader and past the hit count display.
            If Not wLicOK And nTreffer >= 20 Then
                MsgBox("Lizenz ungültig oder abgelaufen." & vbCrLf & vbCrLf & "Mit einer korrekten Lizenz werden mehr als 20 Dokumente angezeigt!")
                GoTo l1
            End If
        End While
        rd.Close()


        ' The count comes from the list view, so it equals the number of rows actually shown.
        rtbIndex.Text = lv.Items.Count & " Treffer"

l1:

    End Sub

End Class
