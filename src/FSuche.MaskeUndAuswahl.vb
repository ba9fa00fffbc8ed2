' Implements the search form's input mask and result selection. A reset button empties every
' criterion, the result list and the preview. Two "all" checkboxes switch their groups of number
' and date checkboxes together. Selecting a result opens the document in the preview window and
' writes its index record into rtbIndex. Leaving either document-type box pads it to five
' characters and looks up the type's description. All queries share the command Bf and its
' connection Vrb, so each query clears Bf's parameters and closes its reader before Bf is used
' again.
Imports System.Data.SqlServerCe
Partial Public Class FSuche
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the form to its empty state without querying the database, and disables editing and
    ''' the payment controls until a new result is selected.
    ''' </summary>
    Private Sub bnLeer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnLeer.Click
        'Felder leeren, auf Bearbeitung verzichten
        bnBearbeiten.Enabled = False
        bnDossier.ForeColor = Color.Black

        lv.Clear()          'Ergebnisliste löschen

        cbPartner.Text = ""
        tbPerson.Text = ""
        tbNr.Text = ""

        ' Unchecking cbNrAlle first fires its CheckedChanged handler, which already clears the
        ' whole group; the following lines repeat that for the individual boxes.
        cbNrAlle.Checked = False
        cbPersonNr.Checked = False
        cbNrKD.Checked = False
        cbLF.Checked = False
        cbBankkonto.Checked = False
        cbVersPol.Checked = False
        cbBeleg.Checked = False
        cbRG.Checked = False

        cbDokPfad.Text = ""
        tbDokName.Text = ""
        tbDokArtG.Text = ""
        tbDokArtNr.Text = ""
        tbDokArtBez.Text = ""

        tbDatumvom.Text = ""
        tbDatumbis.Text = ""

        cbDatumAlle.Checked = False
        cbDatumDok.Checked = False
        cbDatumEing.Checked = False
        cbDatumZlg.Checked = False
        cbDatumErl.Checked = False

        tbzuSuch.Text = ""
        cbUnbez.Checked = False
        rtbIndex.Text = ""

        btbez.Enabled = False
        tbbezDat.Enabled = False

        FVorschau.Text = "Vorschau - " & "(leer)"
        FVorschau.WebBrowser1.Navigate("about:blank")       'Vorschau löschen
    End Sub

    ''' <summary>
    ''' Checking "all" sets all seven number checkboxes, and unchecking it clears all seven, so any
    ''' individual selection is lost when "all" is switched off.
    ''' </summary>
    Private Sub cbNrAlle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbNrAlle.CheckedChanged
        If cbNrAlle.Checked = True Then
            'Alle Checkboxen aktivieren
            cbPersonNr.Checked = True
            cbNrKD.Checked = True
            cbLF.Checked = True
            cbBankkonto.Checked = True
            cbVersPol.Checked = True
            cbBeleg.Checked = True
            cbRG.Checked = True
        End If

        If cbNrAlle.Checked = False Then
            cbPersonNr.Checked = False
            cbNrKD.Checked = False
            cbLF.Checked = False
            cbBankkonto.Checked = False
            cbVersPol.Checked = False
            cbBeleg.Checked = False
            cbRG.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as cbNrAlle for the four date checkboxes: "all" sets or clears each of them.
    ''' </summary>
    Private Sub cbDatumAlle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDatumAlle.CheckedChanged
        If cbDatumAlle.Checked = True Then
            'Alle Checkboxen aktivieren
            cbDatumDok.Checked = True
            cbDatumEing.Checked = True
            cbDatumErl.Checked = True
            cbDatumZlg.Checked = True
        End If

        If cbDatumAlle.Checked = False Then
            cbDatumDok.Checked = False
            cbDatumEing.Checked = False
            cbDatumErl.Checked = False
            cbDatumZlg.Checked = False
        End If
    End Sub

    Private Sub lv_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lv.SelectedIndexChanged
        '********************************************************************
        'Procedure für das Anzeigen der Vorschau und der Indexdaten im Tab "Suche"
        '********************************************************************

        If lv.SelectedItems.Count > 0 Then      'es ist ein Item aus der linken ListBox ausgewählt
            ' Only the first selected item is used, so a multi-selection shows just one document.
            Dim item As ListViewItem
            item = lv.SelectedItems(0)          'das ausgewählte Item

            '###############################################################################################
            'Vorschau-Fenster starten
            Dim DokName As String = item.SubItems(SpalteDok).Text   'Name des Dokuments aus der Liste

            ' The preview takes the full working-area height and an A4 portrait width, and is then
            ' docked to the top right corner.
            Dim rahmen As Rectangle = My.Computer.Screen.WorkingArea
            Dim H As Integer = rahmen.Height    'Höhe der Anzeige
            Dim W As Integer = rahmen.Width     'Breite der Anzeige

            FVorschau.Height = H                                            'Höhe der Vorschau
            ' Keeps the 210:297 A4 ratio; for H = 1040 the product 218400 / 297 = 735.35 is
            ' rounded to a width of 735.
            FVorschau.Width = H * 210 / 297                                 'Breite der Vorschau
            FVorschau.Text = "Vorschau - " & DokName                        'Text im Vorschaufenster
            FVorschau.WebBrowser1.Navigate(DokName)                         'Dokument im Vorschaufenster anzeigen
            FVorschau.Show()                                                'Vorschaufenster sichtbar machen
            ' Set after Show so the final width is known; with W = 1920 and width 735 the window
            ' starts at x = 1185.
            FVorschau.Location = New Point(W - FVorschau.Width, 0)          'oberer rechter Rand
            ' The payment controls are only enabled here, never disabled, so they stay active
            ' until bnLeer resets them.
            If cbUnbez.Checked = True Then
                btbez.Enabled = True
                tbbezDat.Enabled = True
            End If

            '###############################################################################################
            'Indexdaten abfragen

            Dim rdr As SqlCeDataReader                          'lokaler Reader
            ' Expects Vrb to be open already. The whole DokArt table is read into a dictionary on
            ' every selection, keyed by its first column.
            Bf.CommandText = "Select * from DokArt"             'Befehl für Datenbank
            rdr = Bf.ExecuteReader()                            'Reader initialisieren
            Dim dictDokArt As New SortedDictionary(Of String, DokArt)   'SortedDictionary anlegen (Datensatz)
            While rdr.Read()                                    'solange Reader Daten hat
                Dim ENTRY As New DokArt                         'mit neuer Instanz der Klasse
                With ENTRY
                    .DKey = rdr.GetValue(0)                     'Schlüsselfeld zuweisen
                    .Gruppe = rdr.GetValue(1)    'immer 4stellig (1. Gruppe im Verz.) initialisieren mit "Space(5)"!
                    .Nr = rdr.GetValue(2)
                    .Bez = rdr.GetValue(3)
                    ' Add throws on a duplicate DKey, so the key column must be unique.
                    dictDokArt.Add(.DKey, ENTRY)                'Datensatz in das Dictionary schreiben (primary key)
                End With
            End While
            ' The reader is closed before Bf runs the next query.
            rdr.Close()

            ' Parameters are cleared before and after the query because Bf is shared by every
            ' handler in the form.
            Bf.Parameters.Clear()
            Bf.CommandText = "Select * from Idx where IKey = @IKey"     'gibt Index-ID aus
            ' The list column holds the same value that is navigated to in the preview, and it
            ' serves as the index key IKey.
            Bf.Parameters.AddWithValue("@IKey", DokName)
            rdr = Bf.ExecuteReader()                            'Reader initialisieren
            Bf.Parameters.Clear()

            '##############################################################################
            'Indexdaten sammeln und anzeigen

            If rdr.Read() = True Then                           'es wurde mind. 1 DS gefunden
                rtbIndex.Text = "Dokumentname: " & rdr.GetValue(0) & vbNewLine      'Dokumentname anzeigen
                ' The document-type key is columns 14 and 15 concatenated, matching DKey, which is
                ' group and number joined. Checking ContainsKey first means an unknown type simply
                ' omits the type line instead of throwing.
                If dictDokArt.ContainsKey(rdr.GetValue(14) & rdr.GetValue(15)) Then     'ist die Dokumentart bekannt?
                    rtbIndex.Text &= rdr.GetValue(14) & "/" & rdr.GetValue(15) & " " & dictDokArt(rdr.GetValue(14) & rdr.GetValue(15)).Bez & vbNewLine & vbNewLine
                End If
                rtbIndex.Text &= rdr.GetValue(1) & " " & rdr.GetValue(2) & vbNewLine            'Anrede, Titel, Nachname
                If rdr.GetValue(3) <> "" Then rtbIndex.Text &= rdr.GetValue(3) & vbNewLine                 'Vorname
                If rdr.GetValue(4) <> "" Then rtbIndex.Text &= rdr.GetValue(4) & vbNewLine                 'Zusatz
                If rdr.GetValue(5) <> "" Then rtbIndex.Text &= rdr.GetValue(5) & vbNewLine                 'Straße
                rtbIndex.Text &= rdr.GetValue(6) & " " & rdr.GetValue(7) & vbNewLine            'PLZ, Ort
                If rdr.GetValue(8) <> "" Then rtbIndex.Text &= "Kunden-Nr: " & rdr.GetValue(8) & vbNewLine 'Kunden-Nr
                If rdr.GetValue(9) <> "" Then rtbIndex.Text &= "Nr bei Lieferant: " & rdr.GetValue(9) & vbNewLine   'Lieferanten-Nr
                If rdr.GetValue(10) <> "" Then rtbIndex.Text &= "Bankkonto-Nr: " & rdr.GetValue(10) & vbNewLine     'Bankverbindung-Nr
                If rdr.GetValue(11) <> "" Then rtbIndex.Text &= "Versicherungspolice: " & rdr.GetValue(11) & vbNewLine   'Versicherungspolice-Nr
                rtbIndex.Text &= vbNewLine & "Dokumentdatum: " & rdr.GetValue(18) & vbNewLine     'Dokumentdatum
                If rdr.GetValue(19) <> "" Then rtbIndex.Text &= "Eingangsdatum: " & rdr.GetValue(19) & vbNewLine     'Eingangsdatum
                If rdr.GetValue(20) <> "" Then rtbIndex.Text &= "Zahlungsdatum: " & rdr.GetValue(20) & vbNewLine     'Zahlungsdatum
                If rdr.GetValue(21) <> "" Then rtbIndex.Text &= "Erledigungsdatum: " & rdr.GetValue(21) & vbNewLine  'Erledigungsdatum
                ' The person line appears if either name part is non-empty.
                If rdr.GetValue(12) <> "" Or rdr.GetValue(13) <> "" Then rtbIndex.Text &= "Person: " & rdr.GetValue(12) & " " & rdr.GetValue(13) & vbNewLine    'Personenname
                If rdr.GetValue(16) <> "" Then rtbIndex.Text &= "Beleg-Nr: " & rdr.GetValue(16) & vbNewLine         'BelegNr
                If rdr.GetValue(17) <> "" Then rtbIndex.Text &= "Rechnung-Nr: " & rdr.GetValue(17) & vbNewLine      'Rechnungs-Nr
                ' Column 28 is the unpaid flag. "Paid" is only printed when the flag is false and
                ' a payment date (column 20) exists, so false without a date prints neither
                ' message.
                If rdr.GetValue(28) = True Then rtbIndex.Text &= "ist noch zu bezahlen" & vbNewLine
                If rdr.GetValue(28) = False And rdr.GetValue(20) <> "" Then rtbIndex.Text &= "ist bezahlt" & vbNewLine
                'sonstige Nummern
                If rdr.GetValue(23) <> "" Then rtbIndex.Text &= rdr.GetValue(23) & vbNewLine
                If rdr.GetValue(24) <> "" Then rtbIndex.Text &= rdr.GetValue(24) & vbNewLine
                If rdr.GetValue(25) <> "" Then rtbIndex.Text &= rdr.GetValue(25) & vbNewLine
                If rdr.GetValue(26) <> "" Then rtbIndex.Text &= rdr.GetValue(26) & vbNewLine
                If rdr.GetValue(27) <> "" Then rtbIndex.Text &= rdr.GetValue(27) & vbNewLine
                ' The main document reference is written last, framed by blank lines.
                If rdr.GetValue(22) <> "" Then rtbIndex.Text &= vbNewLine & "Hauptdokument: " & rdr.GetValue(22) & vbNewLine & vbNewLine 'Hauptdokument
            End If
            rdr.Close()

        End If
        ' Runs for every selection change, so clearing the selection disables editing again.
        bnBearbeiten.Enabled = lv.SelectedItems.Count > 0     'Bearbeiten-Schaltfläche nur mit gewähltem Dokument aktivieren
    End Sub

    ''' <summary>
    ''' Normalises the group code to five right-aligned characters, then shows the matching
    ''' document-type description.
    ''' </summary>
    Private Sub tbDokArtG_Leave(sender As System.Object, e As System.EventArgs) Handles tbDokArtG.Leave
        ' "12" becomes "     12" and then "   12"; an input longer than five characters keeps only
        ' its last five, so "1234567" becomes "34567".
        tbDokArtG.Text = Strings.Right(Space(5) & tbDokArtG.Text, 5)    'Space(5) voranstellen und nur die rechten 5 Stellen behalten
        ' An empty input becomes five spaces after padding, so it is reset to "" to count as empty
        ' again.
        If tbDokArtG.Text = "     " Then tbDokArtG.Text = ""            'wenn alle 5 Space, dann Textbox leeren

        ' With only one part filled, the key still contains the other part as "", e.g. "   12" &
        ' "".
        If tbDokArtG.Text = "" And tbDokArtNr.Text = "" Then Exit Sub                           'wenn beide Werte leer sind, Sub abbrechen
        If Vrb.State = ConnectionState.Closed Then Vrb.Open()                                   'Verbindung öffnen, falls geschlossen
        Bf.Parameters.Clear()
        Bf.CommandText = "Select * from DokArt where DKey = @DKey"
        Bf.Parameters.AddWithValue("@DKey", tbDokArtG.Text & _
                            tbDokArtNr.Text)
        ' Uses the shared reader rdr, not a local one.
        rdr = Bf.ExecuteReader()
        Bf.Parameters.Clear()
        ' If no type matches, tbDokArtBez keeps whatever description it showed before.
        If rdr.Read = True Then
            tbDokArtBez.Text = rdr.GetValue(3)                                  'Bezeichnung zuweisen
        End If
        rdr.Close()
    End Sub
    ''' <summary>
    ''' Same padding and lookup for the number part, so the description refreshes whichever of the
    ''' two boxes is left last.
    ''' </summary>
    Private Sub tbDokArtNr_Leave(sender As System.Object, e As System.EventArgs) Handles tbDokArtNr.Leave
        tbDokArtNr.Text = Strings.Right(Space(5) & tbDokArtNr.Text, 5)    'Space(5) voranstellen und nur die rechten 5 Stellen behalten
        If tbDokArtNr.Text = "     " Then tbDokArtNr.Text = ""            'wenn alle 5 Space, dann Textbox leeren

        If tbDokArtG.Text = "" And tbDokArtNr.Text = "" Then Exit Sub                           'wenn beide Werte leer sind, Sub abbrechen
        If Vrb.State = ConnectionState.Closed Then Vrb.Open()                                   'Verbindung öffnen, falls geschlossen
        Bf.Parameters.Clear()
        Bf.CommandText = "Select * from DokArt where DKey = @DKey"
        Bf.Parameters.AddWithValue("@DKey", tbDokArtG.Text & _
                            tbDokArtNr.Text)
        rdr = Bf.ExecuteReader()
        Bf.Parameters.Clear()
        If rdr.Read = True Then
            tbDokArtBez.Text = rdr.GetValue(3)                                  'Bezeichnung zuweisen
        End If
        rdr.Close()
    End Sub

End Class
