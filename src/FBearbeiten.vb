' Shows the documents of a work queue in two lists: lvB holds entries whose Termin is today or
' earlier, and lvT holds entries with a later Termin. Which columns appear, and in what order, is
' set on an Ansicht tab and saved in the Ansicht table of Arbeitsvorrat.sdf. Load and the tab
' handler turn those settings into sortable keys in lvSort, and Anzeige uses them to build both
' lists from Vorrat rows, each joined by key to Idx and DokArt in eArchiv.sdf. Every row carries
' its document key in a hidden last column. The preview handler, bnMut and the column-click
' handlers all rely on that key to open, edit or reload the row.
Imports System.Data
Imports System.Data.SqlServerCe
Imports System.io
Imports System.text

Public Class FBearbeiten

    Dim AlleIdx As SortedDictionary(Of String, Index)
    ''' <summary>
    ''' Elements 1 to 24 hold one key per column. Characters 1 and 2 are the display position taken
    ''' from the matching tbR box, 3 and 4 the field code that Anzeige maps to an Idx value, 5 to 7
    ''' the column width, and the rest the header. For example, Name checked with tbR2 = "3" gives
    ''' "0302100Name": position 03, field 2, width 100, header Name. Unchosen columns hold "9999".
    ''' Element 0 is never assigned.
    ''' </summary>
    Dim lvSort(24) 'Sortierkriterien
    ''' <summary>
    ''' Set whenever the Ansicht tab is shown. tcB_SelectedIndexChanged saves the settings and
    ''' rebuilds the lists only while this is set and a list tab is then chosen; afterwards it
    ''' clears the flag.
    ''' </summary>
    Dim WarAufAnsicht As Boolean = False
    'SQL Suchparameter
    Dim SQLDB As String = "Data Source=eArchiv.sdf"
    ''' <summary>
    ''' Connection to eArchiv.sdf, used through Bf for the Idx and DokArt lookups. It is opened on
    ''' demand wherever a query needs it.
    ''' </summary>
    Dim Vrb As New SqlCeConnection(SQLDB)
    ''' <summary>
    ''' Bf and rdr are shared by Anzeige, bnMut_Click and both column-click handlers. Each of them
    ''' closes rdr before running Bf again, and resets Bf's CommandText and parameters for every
    ''' query.
    ''' </summary>
    Dim Bf As SqlCeCommand = Vrb.CreateCommand
    Dim rdr As SqlCeDataReader
    'SQL Bearbeiten Anzeigeparameter
    Dim BSQLDB As String = "Data Source=Arbeitsvorrat.sdf"
    ''' <summary>
    ''' Connection to Arbeitsvorrat.sdf, used through BBf for the saved Ansicht settings and for the
    ''' Vorrat work queue.
    ''' </summary>
    Dim BVrb As New SqlCeConnection(BSQLDB)
    Dim BBf As SqlCeCommand = BVrb.CreateCommand
    Dim Brdr As SqlCeDataReader
    'Sortierung Bearbeiten Anzeige
    Dim wReihenfolge As String = ""
    ''' <summary>
    ''' wReihenfolge holds " ASC" or " DESC", or is empty before the first click; wCol holds the
    ''' last clicked column index. Both column-click handlers share these two fields, so a click in
    ''' one list continues the direction left by the other whenever the column index matches.
    ''' </summary>
    Dim wCol As Integer = -1


    ''' <summary>
    ''' Reads the saved view settings into the checkboxes and position boxes, builds and sorts the
    ''' column keys, then fills both lists. Anzeige needs lvSort built and sorted before it runs.
    ''' </summary>
    Private Sub FBearbeiten_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Anzeigeparameter abrufen
        If BVrb.State = ConnectionState.Closed Then
            BVrb.Open()
        End If
        ' Ansicht is read as two rows, in the order tcB_SelectedIndexChanged writes them. The
        ' first row supplies the 23 checkbox flags and the second the 24 position texts. If a row
        ' is missing, the matching controls keep their current values.
        BBf.CommandText = "Select * from Ansicht"
        Brdr = BBf.ExecuteReader
        If Brdr.Read Then
            ' The tab handler inserts the flags as quoted True or False text, and assigning them
            ' to Checked converts them back to Boolean.
            cbPartner.Checked = Brdr.GetValue(0)
            cbName.Checked = Brdr.GetValue(1)
            cbVorname.Checked = Brdr.GetValue(2)
            cbAdresse.Checked = Brdr.GetValue(3)
            cbPLZ.Checked = Brdr.GetValue(4)
            cbOrt.Checked = Brdr.GetValue(5)
            cbKDNr.Checked = Brdr.GetValue(6)
            cbLFNr.Checked = Brdr.GetValue(7)
            cbBank.Checked = Brdr.GetValue(8)
            cbPolice.Checked = Brdr.GetValue(9)
            cbPerson.Checked = Brdr.GetValue(10)
            cbPersonNr.Checked = Brdr.GetValue(11)
            cbDokPfad.Checked = Brdr.GetValue(12)
            cbDokName.Checked = Brdr.GetValue(13)
            cbDokArt.Checked = Brdr.GetValue(14)
            cbBeleg.Checked = Brdr.GetValue(15)
            cbRGNr.Checked = Brdr.GetValue(16)
            cbAlias.Checked = Brdr.GetValue(17)
            cbDokDat.Checked = Brdr.GetValue(18)
            cbEinDat.Checked = Brdr.GetValue(19)
            cbZlgDat.Checked = Brdr.GetValue(20)
            cbErlDat.Checked = Brdr.GetValue(21)
            cbinBearbseit.Checked = Brdr.GetValue(22)
        End If
        If Brdr.Read Then
            ' Positions are stored and shown as text. They are only interpreted when the keys are
            ' built below.
            tbR1.Text = Brdr.GetValue(0)
            tbR2.Text = Brdr.GetValue(1)
            tbR3.Text = Brdr.GetValue(2)
            tbR4.Text = Brdr.GetValue(3)
            tbR5.Text = Brdr.GetValue(4)
            tbR6.Text = Brdr.GetValue(5)
            tbR7.Text = Brdr.GetValue(6)
            tbR8.Text = Brdr.GetValue(7)
            tbR9.Text = Brdr.GetValue(8)
            tbR10.Text = Brdr.GetValue(9)
            tbR11.Text = Brdr.GetValue(10)
            tbR12.Text = Brdr.GetValue(11)
            tbR13.Text = Brdr.GetValue(12)
            tbR14.Text = Brdr.GetValue(13)
            tbR15.Text = Brdr.GetValue(14)
            tbR16.Text = Brdr.GetValue(15)
            tbR17.Text = Brdr.GetValue(16)
            tbR18.Text = Brdr.GetValue(17)
            tbR19.Text = Brdr.GetValue(18)
            tbR20.Text = Brdr.GetValue(19)
            tbR21.Text = Brdr.GetValue(20)
            tbR22.Text = Brdr.GetValue(21)
            tbR23.Text = Brdr.GetValue(22)
            tbR24.Text = Brdr.GetValue(23)
        End If
        Brdr.Close()

        ' Every slot starts as the end marker, so columns that are not checked sort behind all
        ' chosen ones.
        For LX As Integer = 1 To 24
            lvSort(LX) = "9999"
        Next
        'Sortierkriterien injizieren
        If cbPartner.Checked Then lvSort(1) = Strings.Right("00" & tbR1.Text, 2) & "01100" & "Partner"
        If cbName.Checked Then lvSort(2) = Strings.Right("00" & tbR2.Text, 2) & "02100" & "Name"
        If cbVorname.Checked Then lvSort(3) = Strings.Right("00" & tbR3.Text, 2) & "03100" & "Vorname"
        If cbAdresse.Checked Then lvSort(4) = Strings.Right("00" & tbR4.Text, 2) & "04100" & "Adresse"
        If cbPLZ.Checked Then lvSort(5) = Strings.Right("00" & tbR5.Text, 2) & "05050" & "PLZ"
        If cbOrt.Checked Then lvSort(6) = Strings.Right("00" & tbR6.Text, 2) & "06100" & "Ort"
        If cbKDNr.Checked Then lvSort(7) = Strings.Right("00" & tbR7.Text, 2) & "07050" & "Kunden-Nr"
        If cbLFNr.Checked Then lvSort(8) = Strings.Right("00" & tbR8.Text, 2) & "08050" & "Nr bei Lieferant"
        If cbBank.Checked Then lvSort(9) = Strings.Right("00" & tbR9.Text, 2) & "09100" & "Bankkonto"
        If cbPolice.Checked Then lvSort(10) = Strings.Right("00" & tbR10.Text, 2) & "10100" & "Versicherungspolice"
        If cbPerson.Checked Then lvSort(11) = Strings.Right("00" & tbR11.Text, 2) & "11100" & "Person"
        If cbPersonNr.Checked Then lvSort(12) = Strings.Right("00" & tbR12.Text, 2) & "12050" & "Person-Nr"
        If cbDokPfad.Checked Then lvSort(13) = Strings.Right("00" & tbR13.Text, 2) & "13100" & "Dokumentenpfad"
        If cbDokName.Checked Then lvSort(14) = Strings.Right("00" & tbR14.Text, 2) & "14100" & "Dokumentname"
        If cbDokArt.Checked Then lvSort(15) = Strings.Right("00" & tbR15.Text, 2) & "15200" & "Dokumentenart"
        If cbBeleg.Checked Then lvSort(16) = Strings.Right("00" & tbR16.Text, 2) & "16080" & "Beleg-Nr"
        If cbRGNr.Checked Then lvSort(17) = Strings.Right("00" & tbR17.Text, 2) & "17080" & "Rechnung-Nr"
        If cbAlias.Checked Then lvSort(18) = Strings.Right("00" & tbR18.Text, 2) & "18300" & "Suchbegriff"
        If cbDokDat.Checked Then lvSort(19) = Strings.Right("00" & tbR19.Text, 2) & "19080" & "Dokumentdatum"
        If cbEinDat.Checked Then lvSort(20) = Strings.Right("00" & tbR20.Text, 2) & "20080" & "Eingang am"
        If cbZlgDat.Checked Then lvSort(21) = Strings.Right("00" & tbR21.Text, 2) & "21080" & "bezahlt am"
        If cbErlDat.Checked Then lvSort(22) = Strings.Right("00" & tbR22.Text, 2) & "22080" & "Erledigt am"
        If cbinBearbseit.Checked Then lvSort(23) = Strings.Right("00" & tbR23.Text, 2) & "23080" & "in Bearbeitung seit"
        ' Termin is added whether or not any checkbox is set, so every list always has a Termin
        ' column.
        lvSort(24) = Strings.Right("00" & tbR24.Text, 2) & "24080" & "Termin"
        ' Sorting orders the keys by position. Element 0 stays Nothing and sorts first, leaving
        ' the chosen keys at index 1 onward, followed by the "9999" markers. A key with position
        ' 99 still sorts before "9999", because its third character is 0, 1 or 2.
        Array.Sort(lvSort)
        'Listview abrufen
        Anzeige()
    End Sub

    Private Sub bnEnde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnEnde.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Rebuilds lvB and lvT from scratch. It adds one column per chosen key, then Status, free text
    ''' and a hidden key column, then one item per Vorrat row that has a matching Idx row. A Vorrat
    ''' row without an Idx row produces no item.
    ''' </summary>
    Sub Anzeige()
        Dim SF As Integer
        Dim Spalte As Integer
        Dim Item As ListViewItem
        Dim freierText, DokKey, inAFach, Termin, Status, Wert As String
        Dim HeuteSort, TerminSort As String
        Dim DK As Integer
        lvB.Clear()
        lvT.Clear()
        'add columns
        For Spalte = 1 To 24
            ' Because lvSort is sorted, the first end marker means there are no more chosen
            ' columns.
            If lvSort(Spalte) = "9999" Then Exit For
            ' Characters 5 to 7 give the width, for example "100". Mid from character 8 gives the
            ' header text.
            SF = Val(Mid(lvSort(Spalte), 5, 3))
            lvB.Columns.Add(Mid(lvSort(Spalte), 8, 20), SF)
            lvT.Columns.Add(Mid(lvSort(Spalte), 8, 20), SF)
        Next
        lvB.Columns.Add("Status", 200)
        lvT.Columns.Add("Status", 200)
        lvB.Columns.Add("freier Text", 1000)
        lvT.Columns.Add("freier Text", 1000)
        ' Zero-width column that holds DokKey. bnMut, the preview and the sort handlers all read it as
        ' the last column, so it must stay last.
        lvB.Columns.Add("", 0)
        lvT.Columns.Add("", 0)

        ' Both connections are opened only if closed, because Anzeige also runs after a tab
        ' change, not only from Load.
        If BVrb.State = ConnectionState.Closed Then BVrb.Open()
        If Vrb.State = ConnectionState.Closed Then Vrb.Open()

        BBf.CommandText = "Select * from Vorrat"
        ' Clear parameters left on the shared BBf command, since this query takes none.
        BBf.Parameters.Clear()
        Brdr = BBf.ExecuteReader
        Item = Nothing
        ' Vorrat columns are read by position: 0 is the document key, 1 the date it entered the
        ' work tray, 2 Termin, 3 Status and 4 the free text.
        Do While Brdr.Read
            ' DokKey is the key used for Idx. It is also stored in the hidden column and later opened
            ' as the preview path.
            DokKey = Brdr.GetValue(0) 'Dokpfad
            inAFach = Brdr.GetValue(1)
            Termin = Brdr.GetValue(2) 'Termin drin
            Status = Brdr.GetValue(3)
            freierText = Brdr.GetValue(4)
            Bf.CommandText = "Select * from Idx where IKey = @Key"
            Bf.Parameters.Clear()
            Bf.Parameters.AddWithValue("@Key", DokKey)
            ' Only the first Idx row for the key is used.
            rdr = Bf.ExecuteReader
            If rdr.Read Then
                For DK = 1 To 24
                    If lvSort(DK) = "9999" Then Exit For
                    ' Characters 3 and 4 give the field code that picks the value for this column.
                    ' For example, "0302100Name" yields 2, so Wert becomes Idx column 1.
                    SF = Val(Mid(lvSort(DK), 3, 2))
                    Wert = ""
                    ' Idx columns are read by position. Partner joins the values at 1, 2 and 7
                    ' with single spaces.
                    If SF = 1 Then Wert = rdr.GetValue(1) & " " & rdr.GetValue(2) & " " & rdr.GetValue(7) 'Partner
                    If SF = 2 Then Wert = rdr.GetValue(1) 'Name
                    If SF = 3 Then Wert = rdr.GetValue(2) 'Vorname
                    If SF = 4 Then
                        ' Address parts are appended only when non-empty, each followed by a space
                        ' except the last.
                        If rdr.GetValue(3) <> "" Then Wert = Wert + rdr.GetValue(3) + " " 'Strasse
                        If rdr.GetValue(4) <> "" Then Wert = Wert + rdr.GetValue(4) + " " 'Nr
                        If rdr.GetValue(5) <> "" Then Wert = Wert + rdr.GetValue(5) 'Zusatz
                    End If
                    If SF = 5 Then Wert = rdr.GetValue(6) 'PLZ
                    If SF = 6 Then Wert = rdr.GetValue(7) 'Ort
                    If SF = 7 Then Wert = rdr.GetValue(8) 'KdNr
                    If SF = 8 Then Wert = rdr.GetValue(9) 'LFNr
                    If SF = 9 Then Wert = rdr.GetValue(10) 'Bankkonto
                    If SF = 10 Then Wert = rdr.GetValue(11) 'Police
                    If SF = 11 Then Wert = rdr.GetValue(12) 'Person
                    If SF = 12 Then Wert = rdr.GetValue(13) 'PersonNr
                    ' Field codes 13 and 14 split the path in Idx column 0 into its folder and its
                    ' file name.
                    If SF = 13 Then Wert = Path.GetDirectoryName(rdr.GetValue(0)) 'DokPfad
                    If SF = 14 Then Wert = Path.GetFileName(rdr.GetValue(0)) 'Dokname
                    If SF = 15 Then
                        ' The document type key is Idx columns 14 and 15 concatenated. Its display
                        ' name is column 3 of the matching DokArt row; if no row matches, the key
                        ' itself is shown.
                        Wert = rdr.GetValue(14) & rdr.GetValue(15)
                        Bf.CommandText = "Select * from DokArt where DKey = @Key"
                        Bf.Parameters.Clear()
                        Bf.Parameters.AddWithValue("@Key", Wert)
                        ' rdr must be closed before Bf runs the DokArt query. Afterwards Idx is
                        ' queried and read again, so the columns after this one still read the
                        ' same Idx row. Without the re-read, those later GetValue calls would use
                        ' a closed reader.
                        rdr.Close()
                        rdr = Bf.ExecuteReader
                        If rdr.Read Then
                            Wert = rdr.GetValue(3)
                        End If
                        rdr.Close()
                        Bf.CommandText = "Select * from Idx where IKey = @Key"
                        Bf.Parameters.Clear()
                        Bf.Parameters.AddWithValue("@Key", DokKey)
                        rdr = Bf.ExecuteReader
                        rdr.Read()
                    End If 'Dokart
                    If SF = 16 Then Wert = rdr.GetValue(16) 'Beleg
                    If SF = 17 Then Wert = rdr.GetValue(17) 'RGNr
                    If SF = 18 Then
                        ' Up to five search terms from Idx columns 23 to 27 are joined with
                        ' spaces, skipping any that are empty.
                        If rdr.GetValue(23) <> "" Then Wert = Wert + rdr.GetValue(23) + " " 'Alias
                        If rdr.GetValue(24) <> "" Then Wert = Wert + rdr.GetValue(24) + " " 'Alias
                        If rdr.GetValue(25) <> "" Then Wert = Wert + rdr.GetValue(25) + " " 'Alias
                        If rdr.GetValue(26) <> "" Then Wert = Wert + rdr.GetValue(26) + " " 'Alias
                        If rdr.GetValue(27) <> "" Then Wert = Wert + rdr.GetValue(27) 'Alias
                    End If
                    If SF = 19 Then Wert = rdr.GetValue(18) 'DokDat
                    If SF = 20 Then Wert = rdr.GetValue(19) 'EingDat
                    If SF = 21 Then Wert = rdr.GetValue(20) 'ZlgDat
                    If SF = 22 Then Wert = rdr.GetValue(21) 'ErlDat
                    If SF = 23 Then Wert = inAFach 'im Bearbeitungsfach seit
                    If SF = 24 Then Wert = Termin 'Termin
                    ' Today's short date and Termin are both rearranged from dd.mm.yyyy into
                    ' yyyymmdd, so comparing the strings follows calendar order. This only holds
                    ' when the short date has day, month and year at those character positions.
                    HeuteSort = Strings.Right(FormatDateTime(Now, DateFormat.ShortDate), 4) & Mid(FormatDateTime(Now, DateFormat.ShortDate), 4, 2) & Strings.Left(FormatDateTime(Now, DateFormat.ShortDate), 2)
                    TerminSort = Strings.Right(Termin, 4) & Mid(Termin, 4, 2) & Strings.Left(Termin, 2)

                    ' An empty Termin gives an empty TerminSort, which compares lower than today,
                    ' so such a row goes to lvB. The item is created on the first column; later
                    ' columns add subitems to it.
                    If TerminSort <= HeuteSort Then
                        If DK = 1 Then
                            Item = lvB.Items.Add(Wert)
                        End If
                    End If
                    If TerminSort > HeuteSort Then
                        If DK = 1 Then
                            Item = lvT.Items.Add(Wert)
                        End If
                    End If

                    ' Termin is fixed for the whole row, and one of the two comparisons above is
                    ' always true. So Item is always the entry created for DK = 1 in whichever
                    ' list was chosen then.
                    If DK > 1 Then
                        Item.SubItems.Add(Wert)
                    End If
                Next DK
                ' These three follow the chosen columns in the same order as the fixed headers. DokKey
                ' lands in the zero-width column.
                Item.SubItems.Add(Status)
                Item.SubItems.Add(freierText)
                Item.SubItems.Add(DokKey) 'IKey
            End If
            ' Closing the reader per row frees Bf for the next Vorrat row's Idx lookup.
            rdr.Close()
        Loop
        Brdr.Close()

    End Sub
    ''' <summary>
    ''' Clears the selection in both lists on every tab change, so bnMut and the preview only act on
    ''' a selection made afterwards. Only a switch from the Ansicht tab to Bearbeiten or terminiert
    ''' saves the view and rebuilds the lists.
    ''' </summary>
    Private Sub tcB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcB.SelectedIndexChanged
        Dim X As Integer

        lvT.SelectedItems.Clear()
        lvB.SelectedItems.Clear()
        If tcB.SelectedTab.Text = "Ansicht" Then WarAufAnsicht = True

        If WarAufAnsicht = True Then
            If tcB.SelectedTab.Text = "Bearbeiten" Or tcB.SelectedTab.Text = "terminiert" Then
                'write Ansichteintrag
                BBf.Parameters.Clear()
                ' The table is emptied and refilled with exactly two rows, flags first and
                ' positions second, which is the order Load reads them in.
                BBf.CommandText = "Delete Ansicht"
                BBf.ExecuteNonQuery()
                ' Val of an empty or non-numeric text is 0. In that case Termin gets position 24,
                ' placing it after every column given a lower position.
                If Val(tbR24.Text) = 0 Then tbR24.Text = "24"
                ' Each Checked value is written inside quotes as True or False. The Termin flag is
                ' always written as True, matching the Termin column that is always shown.
                BBf.CommandText = "Insert into Ansicht (Partner, Name, Vorname, Adresse, PLZ, Ort, KDNr, LFNr, Bank, Police, "
                BBf.CommandText = BBf.CommandText & "Person, PersonNr, DokPfad, DokName, DokArt, Beleg, RGNr, Alias, DokDat, EinDat, ZlgDat, ErlDat, inAFach, Termin) values ('"
                BBf.CommandText = BBf.CommandText & cbPartner.Checked & "', '"
                BBf.CommandText = BBf.CommandText & cbName.Checked & "', '"
                BBf.CommandText = BBf.CommandText & cbVorname.Checked & "', '"
                BBf.CommandText = BBf.CommandText & cbAdresse.Checked & "', '"
                BBf.CommandText = BBf.CommandText & cbPLZ.Checked & "', '"
                BBf.CommandText = BBf.CommandText & cbOrt.Checked & "', '"
                BBf.CommandText = BBf.CommandText & cbKDNr.Checked & "', '"
                BBf.CommandText = BBf.CommandText & cbLFNr.Checked & "', '"
                BBf.CommandText = BBf.CommandText & cbBank.Checked & "', '"
                BBf.CommandText = BBf.CommandText & cbPolice.Checked & "', '"
                BBf.CommandText = BBf.CommandText & cbPerson.Checked & "', '"
                BBf.CommandText = BBf.CommandText & cbPersonNr.Checked & "', '"
                BBf.CommandText = BBf.CommandText & cbDokPfad.Checked & "', '"
                BBf.CommandText = BBf.CommandText & cbDokName.Checked & "', '"
                BBf.CommandText = BBf.CommandText & cbDokArt.Checked & "', '"
                BBf.CommandText = BBf.CommandText & cbBeleg.Checked & "', '"
                BBf.CommandText = BBf.CommandText & cbRGNr.Checked & "', '"
                BBf.CommandText = BBf.CommandText & cbAlias.Checked & "', '"
                BBf.CommandText = BBf.CommandText & cbDokDat.Checked & "', '"
                BBf.CommandText = BBf.CommandText & cbEinDat.Checked & "', '"
                BBf.CommandText = BBf.CommandText & cbZlgDat.Checked & "', '"
                BBf.CommandText = BBf.CommandText & cbErlDat.Checked & "', '"
                BBf.CommandText = BBf.CommandText & cbinBearbseit.Checked & "', '"
                BBf.CommandText = BBf.CommandText & "True')"
                BBf.ExecuteNonQuery()
                ' The second row stores the position texts in the same columns, passed as
                ' parameters; @Zeile fills the Partner column.
                BBf.CommandText = "Insert into Ansicht (Partner, Name, Vorname, Adresse, PLZ, Ort, KDNr, LFNr, Bank, Police, "
                BBf.CommandText = BBf.CommandText & "Person, PersonNr, DokPfad, DokName, DokArt, Beleg, RGNr, Alias, DokDat, EinDat, ZlgDat, ErlDat, inAFach, Termin) values ("
                BBf.CommandText = BBf.CommandText & "@Zeile, @R2, @R3, @R4, @R5, @R6, @R7, @R8, @R9, @R10, @R11, @R12, "
                BBf.CommandText = BBf.CommandText & "@R13, @R14, @R15, @R16, @R17, @R18, @R19, @R20, @R21, @R22, @R23, @R24)"
                BBf.Parameters.AddWithValue("@Zeile", tbR1.Text)
                BBf.Parameters.AddWithValue("@R2", tbR2.Text)
                BBf.Parameters.AddWithValue("@R3", tbR3.Text)
                BBf.Parameters.AddWithValue("@R4", tbR4.Text)
                BBf.Parameters.AddWithValue("@R5", tbR5.Text)
                BBf.Parameters.AddWithValue("@R6", tbR6.Text)
                BBf.Parameters.AddWithValue("@R7", tbR7.Text)
                BBf.Parameters.AddWithValue("@R8", tbR8.Text)
                BBf.Parameters.AddWithValue("@R9", tbR9.Text)
                BBf.Parameters.AddWithValue("@R10", tbR10.Text)
                BBf.Parameters.AddWithValue("@R11", tbR11.Text)
                BBf.Parameters.AddWithValue("@R12", tbR12.Text)
                BBf.Parameters.AddWithValue("@R13", tbR13.Text)
                BBf.Parameters.AddWithValue("@R14", tbR14.Text)
                BBf.Parameters.AddWithValue("@R15", tbR15.Text)
                BBf.Parameters.AddWithValue("@R16", tbR16.Text)
                BBf.Parameters.AddWithValue("@R17", tbR17.Text)
                BBf.Parameters.AddWithValue("@R18", tbR18.Text)
                BBf.Parameters.AddWithValue("@R19", tbR19.Text)
                BBf.Parameters.AddWithValue("@R20", tbR20.Text)
                BBf.Parameters.AddWithValue("@R21", tbR21.Text)
                BBf.Parameters.AddWithValue("@R22", tbR22.Text)
                BBf.Parameters.AddWithValue("@R23", tbR23.Text)
                BBf.Parameters.AddWithValue("@R24", tbR24.Text)
                BBf.ExecuteNonQuery()
                ' Clear the parameters so later commands on BBf do not carry these 24 values.
                BBf.Parameters.Clear()
                WarAufAnsicht = False
                ' The keys are rebuilt exactly as in Load, so any change to the key layout must be
                ' made in both places.
                For X = 1 To 24
                    lvSort(X) = "9999"
                Next
                If cbPartner.Checked Then lvSort(1) = Strings.Right("00" & tbR1.Text, 2) & "01100" & "Partner"
                If cbName.Checked Then lvSort(2) = Strings.Right("00" & tbR2.Text, 2) & "02100" & "Name"
                If cbVorname.Checked Then lvSort(3) = Strings.Right("00" & tbR3.Text, 2) & "03100" & "Vorname"
                If cbAdresse.Checked Then lvSort(4) = Strings.Right("00" & tbR4.Text, 2) & "04100" & "Adresse"
                If cbPLZ.Checked Then lvSort(5) = Strings.Right("00" & tbR5.Text, 2) & "05050" & "PLZ"
                If cbOrt.Checked Then lvSort(6) = Strings.Right("00" & tbR6.Text, 2) & "06100" & "Ort"
                If cbKDNr.Checked Then lvSort(7) = Strings.Right("00" & tbR7.Text, 2) & "07050" & "Kunden-Nr"
                If cbLFNr.Checked Then lvSort(8) = Strings.Right("00" & tbR8.Text, 2) & "08050" & "Nr bei Lieferant"
                If cbBank.Checked Then lvSort(9) = Strings.Right("00" & tbR9.Text, 2) & "09100" & "Bankkonto"
                If cbPolice.Checked Then lvSort(10) = Strings.Right("00" & tbR10.Text, 2) & "10100" & "Versicherungspolice"
                If cbPerson.Checked Then lvSort(11) = Strings.Right("00" & tbR11.Text, 2) & "11100" & "Person"
                If cbPersonNr.Checked Then lvSort(12) = Strings.Right("00" & tbR12.Text, 2) & "12050" & "Person-Nr"
                If cbDokPfad.Checked Then lvSort(13) = Strings.Right("00" & tbR13.Text, 2) & "13100" & "Dokumentenpfad"
                If cbDokName.Checked Then lvSort(14) = Strings.Right("00" & tbR14.Text, 2) & "14100" & "Dokumentname"
                If cbDokArt.Checked Then lvSort(15) = Strings.Right("00" & tbR15.Text, 2) & "15200" & "Dokumentenart"
                If cbBeleg.Checked Then lvSort(16) = Strings.Right("00" & tbR16.Text, 2) & "16080" & "Beleg-Nr"
                If cbRGNr.Checked Then lvSort(17) = Strings.Right("00" & tbR17.Text, 2) & "17080" & "Rechnung-Nr"
                If cbAlias.Checked Then lvSort(18) = Strings.Right("00" & tbR18.Text, 2) & "18300" & "Suchbegriff"
                If cbDokDat.Checked Then lvSort(19) = Strings.Right("00" & tbR19.Text, 2) & "19080" & "Dokumentdatum"
                If cbEinDat.Checked Then lvSort(20) = Strings.Right("00" & tbR20.Text, 2) & "20080" & "Eingang am"
                If cbZlgDat.Checked Then lvSort(21) = Strings.Right("00" & tbR21.Text, 2) & "21080" & "bezahlt am"
                If cbErlDat.Checked Then lvSort(22) = Strings.Right("00" & tbR22.Text, 2) & "22080" & "Erledigt am"
                If cbinBearbseit.Checked Then lvSort(23) = Strings.Right("00" & tbR23.Text, 2) & "23080" & "in Bearbeitung seit"
                lvSort(24) = Strings.Right("00" & tbR24.Text, 2) & "24080" & "Termin"

                Array.Sort(lvSort)
                'Listview abrufen
                Anzeige()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens FAVmut for the single selected row, filling its partner, file name and document type
    ''' labels from Idx and DokArt. Without exactly one selected row in a list, that list's block
    ''' does nothing.
    ''' </summary>
    Private Sub bnMut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnMut.Click
        Dim DokKey As String
        Dim DKey As String
        If lvB.SelectedItems.Count = 1 Then
            FAVmut.Close() ' so that its Load reads the new entry
            Dim X As ListViewItem = lvB.SelectedItems(0)
            ' The document key sits in the hidden last column, so its index is the column count
            ' minus one.
            DokKey = X.SubItems(lvB.Columns.Count - 1).Text
            Bf.CommandText = "Select * from Idx where IKey = @Key"
            Bf.Parameters.Clear()
            Bf.Parameters.AddWithValue("@Key", DokKey)
            rdr = Bf.ExecuteReader
            If rdr.Read Then
                FAVmut.lbPartner.Text = rdr.GetValue(1) & " " & rdr.GetValue(2) & " " & rdr.GetValue(7) 'Partner
                FAVmut.lbDateiname.Text = DokKey  'Dateiname
                ' Same document type lookup as in Anzeige: the key is Idx columns 14 and 15, the
                ' name is DokArt column 3. If no DokArt row matches, lbDokArt is not set here.
                DKey = rdr.GetValue(14) & rdr.GetValue(15)
                Bf.CommandText = "Select * from DokArt where DKey = @Key"
                Bf.Parameters.Clear()
                Bf.Parameters.AddWithValue("@Key", DKey)
                ' rdr is closed first so Bf can run the DokArt query.
                rdr.Close()
                rdr = Bf.ExecuteReader
                If rdr.Read Then
                    FAVmut.lbDokArt.Text = rdr.GetValue(3)
                End If
                rdr.Close()
            End If
            rdr.Close()
            FAVmut.Show()

        End If
        ' Same steps for a single selection in lvT. If both lists had one, FAVmut is closed again
        ' and refilled from the lvT row.
        If lvT.SelectedItems.Count = 1 Then
            FAVmut.Close() ' so that its Load reads the new entry
            Dim X As ListViewItem = lvT.SelectedItems(0)
            DokKey = X.SubItems(lvT.Columns.Count - 1).Text
            Bf.CommandText = "Select * from Idx where IKey = @Key"
            Bf.Parameters.Clear()
            Bf.Parameters.AddWithValue("@Key", DokKey)
            rdr = Bf.ExecuteReader
            If rdr.Read Then
                FAVmut.lbPartner.Text = rdr.GetValue(1) & " " & rdr.GetValue(2) & " " & rdr.GetValue(7) 'Partner
                FAVmut.lbDateiname.Text = DokKey  'Dateiname
                DKey = rdr.GetValue(14) & rdr.GetValue(15)
                Bf.CommandText = "Select * from DokArt where DKey = @Key"
                Bf.Parameters.Clear()
                Bf.Parameters.AddWithValue("@Key", DKey)
                rdr.Close()
                rdr = Bf.ExecuteReader
                If rdr.Read Then
                    FAVmut.lbDokArt.Text = rdr.GetValue(3)
                End If
                rdr.Close()
            End If
            rdr.Close()
            FAVmut.Show()
        End If

    End Sub

    ''' <summary>
    ''' Handles selection in either list. It shows the selected row's document in FVorschau, sized
    ''' to the screen, and enables bnMut.
    ''' </summary>
    Private Sub lvB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
   lvB.SelectedIndexChanged, lvT.SelectedIndexChanged
        Dim Pfad As String
        Dim Item As ListViewItem
        Dim Hoehe, Breite As Integer

        If lvB.SelectedItems.Count = 0 And lvT.SelectedItems.Count = 0 Then Exit Sub
        Item = Nothing
        ' The lvB column count is used for both lists. This works because every rebuild gives both
        ' lists the same layout from lvSort.
        Dim X As Integer = lvB.Columns.Count - 1
        If lvB.SelectedItems.Count = 1 Then Item = lvB.SelectedItems(0)
        ' If both lists have a single selection, the lvT row is shown.
        If lvT.SelectedItems.Count = 1 Then Item = lvT.SelectedItems(0)
        ' The hidden column holds the document key from Vorrat, which is used directly as the path
        ' to open.
        Pfad = Item.SubItems(X).Text

        Hoehe = My.Computer.Screen.WorkingArea.Height
        Breite = My.Computer.Screen.WorkingArea.Width
        FVorschau.Height = Hoehe
        ' Width follows the 210 to 297 ratio of a portrait page. For example, a working height of
        ' 1000 gives a width of about 707.
        FVorschau.Width = Hoehe * 210 / 297
        FVorschau.Text = "Vorschau - " & Pfad
        FVorschau.WebBrowser1.Navigate(Pfad)
        FVorschau.Show()
        ' Placing the window at working-area width minus its own width puts it flush with the
        ' right edge at the top.
        FVorschau.Location = New Point(Breite - FVorschau.Width, 0)
        bnMut.Enabled = True
    End Sub

    ''' <summary>
    ''' Sorts lvB by the clicked column. It orders the rows' document keys by cell text, then clears
    ''' lvB and rebuilds each row from Vorrat and Idx in that order. The first click on a column
    ''' sorts ascending, and each repeat click on it reverses the direction.
    ''' </summary>
    Private Sub lvBColumnClick(ByVal o As Object, ByVal e As ColumnClickEventArgs) Handles lvB.ColumnClick
        Dim SortDict As SortedDictionary(Of String, Index)
        Dim SortDictSecond As SortedDictionary(Of Integer, Index)
        Dim Item As ListViewItem
        Dim X As String
        Dim Datums As Boolean = False
        Dim SF As Integer

        ' An empty list has nothing to sort.
        If lvB.Items.Count = 0 Then Exit Sub
        'Sortier Reihenfolge umschalten
        If wReihenfolge = "" Or wReihenfolge = " ASC" Then wReihenfolge = " DESC" Else wReihenfolge = " ASC"
        'wenn andere Spalte geklickt, dann Sortierreihenfolge aufsteigend
        If wCol <> e.Column Then wReihenfolge = " ASC" : wCol = e.Column

        'Spalte auf Datum prüfen
        X = lvB.Items.Item(0).SubItems(wCol).Text 'Wert- 1. Eintrag
        ' The column counts as dates only if the first row's text has 10 characters with dots at
        ' positions 3 and 6, that is dd.mm.yyyy. The other rows are not checked.
        Datums = False
        If Len(X) = 10 Then 'Datum
            If Mid(X, 3, 1) = "." And Mid(X, 6, 1) = "." Then
                Datums = True
            End If
        End If

        'Temp Dictionary befüllen *********
        lvB.View = View.Details
        Item = Nothing
        Dim LX As Integer = 0
        SortDict = New SortedDictionary(Of String, Index)
        For Each Item In lvB.Items
            LX = LX + 1
            ' The key is the cell text plus a 10-digit running number. For example, "abc" in the
            ' third row gives "abc0000000003". Equal texts therefore keep their list order and
            ' never collide in the dictionary.
            X = Item.SubItems(wCol).Text + Strings.Right("0000000000" & LX, 10) 'LV Eintrag + LFNR
            If Datums Then
                ' Dates are keyed as yyyymmdd plus the running number, so they sort in calendar
                ' order rather than by day.
                X = Strings.Right(Item.SubItems.Item(wCol).Text, 4) + Mid(Item.SubItems.Item(wCol).Text, 4, 2) + Strings.Left(Item.SubItems.Item(wCol).Text, 2) + Strings.Right("0000000000" & LX, 10) 'LV Eintrag + LFNR
            End If
            Dim Zeile As New Index
            ' Only the document key from the hidden column is kept; the row's values are reloaded
            ' from the database afterwards.
            Zeile.IKey = Item.SubItems(lvB.Columns.Count - 1).Text 'IKey
            SortDict.Add(X, Zeile)
        Next

        'Temp Dictionary in Ziel-dictionary sortiert kopieren **********
        LX = 0
        ' Ascending numbers the keys 1, 2, 3 and so on. Descending starts at the item count and
        ' counts down to 0, so with three rows the smallest text gets 2 and the largest gets 0.
        ' Enumerating the integer keys then yields the reverse order.
        If wReihenfolge = " DESC" Then LX = lvB.Items.Count
        SortDictSecond = New SortedDictionary(Of Integer, Index)
        For Each Element In SortDict.Values
            If wReihenfolge = " DESC" Then
                LX = LX - 1
            Else
                LX = LX + 1
            End If
            SortDictSecond.Add(LX, Element)
        Next

        'sortiertes Dictionary auslesen und in ListView eintragen ********

        'listview löschen **** 
        lvB.Clear()

        'add columns
        For Spalte As Integer = 1 To 24
            ' Columns are rebuilt as in Anzeige, but only for lvB, using the same lvSort keys.
            If lvSort(Spalte) = "9999" Then Exit For
            SF = Val(Mid(lvSort(Spalte), 5, 3))
            lvB.Columns.Add(Mid(lvSort(Spalte), 8, 20), SF)
        Next
        lvB.Columns.Add("Status", 200)
        lvB.Columns.Add("freier Text", 1000)
        lvB.Columns.Add("", 0)

        If BVrb.State = ConnectionState.Closed Then BVrb.Open()
        If Vrb.State = ConnectionState.Closed Then Vrb.Open()


        Dim DokKey, inAFach, Termin, Status, Wert As String
        Dim DK As Integer

        For Each Element In SortDictSecond.Values
            'Data eintragen
            Item = Nothing

            ' Vorrat is matched on VKey using the value from the hidden column, which is the DokKey
            ' stored by Anzeige.
            BBf.CommandText = "Select * from Vorrat where VKey = @Key"
            BBf.Parameters.Clear()
            BBf.Parameters.AddWithValue("@Key", Element.IKey)
            ' Vorrat is read again for each key, so Termin, Status and free text reflect the table
            ' as it is now, not the old list.
            Brdr = BBf.ExecuteReader
            BBf.Parameters.Clear()
            If Brdr.Read Then
                DokKey = Brdr.GetValue(0)
                inAFach = Brdr.GetValue(1)
                Termin = Brdr.GetValue(2)
                Status = Brdr.GetValue(3)
                Dim freierText As String = Brdr.GetValue(4)
                Bf.CommandText = "Select * from Idx where IKey = @Key"
                Bf.Parameters.Clear()
                Bf.Parameters.AddWithValue("@Key", DokKey)
                rdr = Bf.ExecuteReader
                If rdr.Read Then
                    For DK = 1 To 24
                        If lvSort(DK) = "9999" Then Exit For
                        ' The same field-code mapping as in Anzeige, including the DokArt lookup
                        ' and the re-read of Idx.
                        SF = Val(Mid(lvSort(DK), 3, 2))
                        Wert = ""
                        If SF = 1 Then Wert = rdr.GetValue(1) & " " & rdr.GetValue(2) & " " & rdr.GetValue(7) 'Partner
                        If SF = 2 Then Wert = rdr.GetValue(1) 'Name
                        If SF = 3 Then Wert = rdr.GetValue(2) 'Vorname
                        If SF = 4 Then
                            If rdr.GetValue(3) <> "" Then Wert = Wert + rdr.GetValue(3) + " " 'Strasse
                            If rdr.GetValue(4) <> "" Then Wert = Wert + rdr.GetValue(4) + " " 'Nr
                            If rdr.GetValue(5) <> "" Then Wert = Wert + rdr.GetValue(5) 'Zusatz
                        End If
                        If SF = 5 Then Wert = rdr.GetValue(6) 'PLZ
                        If SF = 6 Then Wert = rdr.GetValue(7) 'Ort
                        If SF = 7 Then Wert = rdr.GetValue(8) 'KdNr
                        If SF = 8 Then Wert = rdr.GetValue(9) 'LFNr
                        If SF = 9 Then Wert = rdr.GetValue(10) 'Bankkonto
                        If SF = 10 Then Wert = rdr.GetValue(11) 'Police
                        If SF = 11 Then Wert = rdr.GetValue(12) 'Person
                        If SF = 12 Then Wert = rdr.GetValue(13) 'PersonNr
                        If SF = 13 Then Wert = Path.GetDirectoryName(rdr.GetValue(0)) 'DokPfad
                        If SF = 14 Then Wert = Path.GetFileName(rdr.GetValue(0)) 'Dokname
                        If SF = 15 Then
                            Wert = rdr.GetValue(14) & rdr.GetValue(15)
                            Bf.CommandText = "Select * from DokArt where DKey = @Key"
                            Bf.Parameters.Clear()
                            Bf.Parameters.AddWithValue("@Key", Wert)
                            rdr.Close()
                            rdr = Bf.ExecuteReader
                            If rdr.Read Then
                                Wert = rdr.GetValue(3)
                            End If
                            rdr.Close()
                            Bf.CommandText = "Select * from Idx where IKey = @Key"
                            Bf.Parameters.Clear()
                            Bf.Parameters.AddWithValue("@Key", DokKey)
                            rdr = Bf.ExecuteReader
                            rdr.Read()
                        End If 'Dokart
                        If SF = 16 Then Wert = rdr.GetValue(16) 'Beleg
                        If SF = 17 Then Wert = rdr.GetValue(17) 'RGNr
                        If SF = 18 Then
                            If rdr.GetValue(23) <> "" Then Wert = Wert + rdr.GetValue(23) + " " 'Alias
                            If rdr.GetValue(24) <> "" Then Wert = Wert + rdr.GetValue(24) + " " 'Alias
                            If rdr.GetValue(25) <> "" Then Wert = Wert + rdr.GetValue(25) + " " 'Alias
                            If rdr.GetValue(26) <> "" Then Wert = Wert + rdr.GetValue(26) + " " 'Alias
                            If rdr.GetValue(27) <> "" Then Wert = Wert + rdr.GetValue(27) 'Alias
                        End If
                        If SF = 19 Then Wert = rdr.GetValue(18) 'DokDat
                        If SF = 20 Then Wert = rdr.GetValue(19) 'EingDat
                        If SF = 21 Then Wert = rdr.GetValue(20) 'ZlgDat
                        If SF = 22 Then Wert = rdr.GetValue(21) 'ErlDat
                        If SF = 23 Then Wert = inAFach 'im Bearbeitungsfach seit
                        If SF = 24 Then Wert = Termin 'Termin
                        Dim HeuteSort As String = Strings.Right(FormatDateTime(Now, DateFormat.ShortDate), 4) & Mid(FormatDateTime(Now, DateFormat.ShortDate), 4, 2) & Strings.Left(FormatDateTime(Now, DateFormat.ShortDate), 2)
                        Dim TerminSort As String = Strings.Right(Termin, 4) & Mid(Termin, 4, 2) & Strings.Left(Termin, 2)

                        ' An item is created only when Termin is today or earlier, the same rule
                        ' Anzeige uses for lvB.
                        If TerminSort <= HeuteSort Then
                            If DK = 1 Then Item = lvB.Items.Add(Wert)
                        End If
                        If DK > 1 Then Item.SubItems.Add(Wert)
                    Next DK
                    Item.SubItems.Add(Status)
                    Item.SubItems.Add(freierText)
                    Item.SubItems.Add(DokKey) 'IKey
                End If
                rdr.Close()
            End If
            Brdr.Close()
        Next
    End Sub

    ''' <summary>
    ''' The same sort procedure as lvBColumnClick, applied to lvT. It shares wReihenfolge and wCol
    ''' with that handler.
    ''' </summary>
    Private Sub lvTColumnClick(ByVal o As Object, ByVal e As ColumnClickEventArgs) Handles lvT.ColumnClick
        Dim SortDict As SortedDictionary(Of String, Index)
        Dim SortDictSecond As SortedDictionary(Of Integer, Index)
        Dim Item As ListViewItem
        Dim X As String
        Dim Datums As Boolean = False
        Dim SF As Integer

        ' An empty list has nothing to sort.
        If lvT.Items.Count = 0 Then Exit Sub
        'Sortier Reihenfolge umschalten
        If wReihenfolge = "" Or wReihenfolge = " ASC" Then wReihenfolge = " DESC" Else wReihenfolge = " ASC"
        'wenn andere Spalte geklickt, dann Sortierreihenfolge aufsteigend
        If wCol <> e.Column Then wReihenfolge = " ASC" : wCol = e.Column

        'Spalte auf Datum prüfen
        X = lvT.Items.Item(0).SubItems(wCol).Text 'Wert- 1. Eintrag
        ' Date detection looks only at the first row of the clicked column, as in lvBColumnClick.
        Datums = False
        If Len(X) = 10 Then 'Datum
            If Mid(X, 3, 1) = "." And Mid(X, 6, 1) = "." Then
                Datums = True
            End If
        End If

        'Temp Dictionary befüllen *********
        lvT.View = View.Details
        Item = Nothing
        Dim LX As Integer = 0
        SortDict = New SortedDictionary(Of String, Index)
        For Each Item In lvT.Items
            LX = LX + 1
            ' The running number keeps keys unique and keeps equal texts in their current order.
            X = Item.SubItems(wCol).Text + Strings.Right("0000000000" & LX, 10) 'LV Eintrag + LFNR
            If Datums Then
                X = Strings.Right(Item.SubItems.Item(wCol).Text, 4) + Mid(Item.SubItems.Item(wCol).Text, 4, 2) + Strings.Left(Item.SubItems.Item(wCol).Text, 2) + Strings.Right("0000000000" & LX, 10) 'LV Eintrag + LFNR
            End If
            Dim Zeile As New Index
            Zeile.IKey = Item.SubItems(lvT.Columns.Count - 1).Text 'IKey
            SortDict.Add(X, Zeile)
        Next

        'Temp Dictionary in Ziel-dictionary sortiert kopieren **********
        LX = 0
        ' Descending assigns integer keys from count minus one down to 0, so reading them in
        ' ascending order reverses the string order.
        If wReihenfolge = " DESC" Then LX = lvT.Items.Count
        SortDictSecond = New SortedDictionary(Of Integer, Index)
        For Each Element In SortDict.Values
            If wReihenfolge = " DESC" Then
                LX = LX - 1
            Else
                LX = LX + 1
            End If
            SortDictSecond.Add(LX, Element)
        Next

        'sortiertes Dictionary auslesen und in ListView eintragen ********

        'listview löschen **** 
        lvT.Clear()

        'add columns
        For Spalte As Integer = 1 To 24
            ' lvT gets the same column layout as Anzeige gives it, so the hidden key column stays
            ' last.
            If lvSort(Spalte) = "9999" Then Exit For
            SF = Val(Mid(lvSort(Spalte), 5, 3))
            lvT.Columns.Add(Mid(lvSort(Spalte), 8, 20), SF)
        Next
        lvT.Columns.Add("Status", 200)
        lvT.Columns.Add("freier Text", 1000)
        lvT.Columns.Add("", 0)

        If BVrb.State = ConnectionState.Closed Then BVrb.Open()
        If Vrb.State = ConnectionState.Closed Then Vrb.Open()


        Dim DokKey, inAFach, Termin, Status, Wert As String
        Dim DK As Integer

        For Each Element In SortDictSecond.Values
            'Data eintragen
            Item = Nothing

            ' Vorrat is matched on VKey using the document key taken from the hidden column.
            BBf.CommandText = "Select * from Vorrat where VKey = @Key"
            BBf.Parameters.Clear()
            BBf.Parameters.AddWithValue("@Key", Element.IKey)
            Brdr = BBf.ExecuteReader
            BBf.Parameters.Clear()
            If Brdr.Read Then
                DokKey = Brdr.GetValue(0)
                inAFach = Brdr.GetValue(1)
                Termin = Brdr.GetValue(2)
                Status = Brdr.GetValue(3)
                Dim freierText As String = Brdr.GetValue(4)
                Bf.CommandText = "Select * from Idx where IKey = @Key"
                Bf.Parameters.Clear()
                Bf.Parameters.AddWithValue("@Key", DokKey)
                rdr = Bf.ExecuteReader
                If rdr.Read Then
                    For DK = 1 To 24
                        If lvSort(DK) = "9999" Then Exit For
                        ' Field code from characters 3 and 4 of the key, as in Anzeige.
                        SF = Val(Mid(lvSort(DK), 3, 2))
                        Wert = ""
                        If SF = 1 Then Wert = rdr.GetValue(1) & " " & rdr.GetValue(2) & " " & rdr.GetValue(7) 'Partner
                        If SF = 2 Then Wert = rdr.GetValue(1) 'Name
                        If SF = 3 Then Wert = rdr.GetValue(2) 'Vorname
                        If SF = 4 Then
                            If rdr.GetValue(3) <> "" Then Wert = Wert + rdr.GetValue(3) + " " 'Strasse
                            If rdr.GetValue(4) <> "" Then Wert = Wert + rdr.GetValue(4) + " " 'Nr
                            If rdr.GetValue(5) <> "" Then Wert = Wert + rdr.GetValue(5) 'Zusatz
                        End If
                        If SF = 5 Then Wert = rdr.GetValue(6) 'PLZ
                        If SF = 6 Then Wert = rdr.GetValue(7) 'Ort
                        If SF = 7 Then Wert = rdr.GetValue(8) 'KdNr
                        If SF = 8 Then Wert = rdr.GetValue(9) 'LFNr
                        If SF = 9 Then Wert = rdr.GetValue(10) 'Bankkonto
                        If SF = 10 Then Wert = rdr.GetValue(11) 'Police
                        If SF = 11 Then Wert = rdr.GetValue(12) 'Person
                        If SF = 12 Then Wert = rdr.GetValue(13) 'PersonNr
                        If SF = 13 Then Wert = Path.GetDirectoryName(rdr.GetValue(0)) 'DokPfad
                        If SF = 14 Then Wert = Path.GetFileName(rdr.GetValue(0)) 'Dokname
                        If SF = 15 Then
                            Wert = rdr.GetValue(14) & rdr.GetValue(15)
                            Bf.CommandText = "Select * from DokArt where DKey = @Key"
                            Bf.Parameters.Clear()
                            Bf.Parameters.AddWithValue("@Key", Wert)
                            rdr.Close()
                            rdr = Bf.ExecuteReader
                            If rdr.Read Then
                                Wert = rdr.GetValue(3)
                            End If
                            rdr.Close()
                            Bf.CommandText = "Select * from Idx where IKey = @Key"
                            Bf.Parameters.Clear()
                            Bf.Parameters.AddWithValue("@Key", DokKey)
                            rdr = Bf.ExecuteReader
                            rdr.Read()
                        End If 'Dokart
                        If SF = 16 Then Wert = rdr.GetValue(16) 'Beleg
                        If SF = 17 Then Wert = rdr.GetValue(17) 'RGNr
                        If SF = 18 Then
                            If rdr.GetValue(23) <> "" Then Wert = Wert + rdr.GetValue(23) + " " 'Alias
                            If rdr.GetValue(24) <> "" Then Wert = Wert + rdr.GetValue(24) + " " 'Alias
                            If rdr.GetValue(25) <> "" Then Wert = Wert + rdr.GetValue(25) + " " 'Alias
                            If rdr.GetValue(26) <> "" Then Wert = Wert + rdr.GetValue(26) + " " 'Alias
                            If rdr.GetValue(27) <> "" Then Wert = Wert + rdr.GetValue(27) 'Alias
                        End If
                        If SF = 19 Then Wert = rdr.GetValue(18) 'DokDat
                        If SF = 20 Then Wert = rdr.GetValue(19) 'EingDat
                        If SF = 21 Then Wert = rdr.GetValue(20) 'ZlgDat
                        If SF = 22 Then Wert = rdr.GetValue(21) 'ErlDat
                        If SF = 23 Then Wert = inAFach 'im Bearbeitungsfach seit
                        If SF = 24 Then Wert = Termin 'Termin
                        Dim HeuteSort As String = Strings.Right(FormatDateTime(Now, DateFormat.ShortDate), 4) & Mid(FormatDateTime(Now, DateFormat.ShortDate), 4, 2) & Strings.Left(FormatDateTime(Now, DateFormat.ShortDate), 2)
                        Dim TerminSort As String = Strings.Right(Termin, 4) & Mid(Termin, 4, 2) & Strings.Left(Termin, 2)

                        ' Only rows whose Termin is still after today are added to lvT; a row that
                        ' has become due since the list was built is left out.
                        If TerminSort > HeuteSort Then
                            If DK = 1 Then Item = lvT.Items.Add(Wert)
                        End If
                        ' Once the first column has been skipped, Item stays Nothing and the
                        ' remaining columns of the row add nothing.
                        If DK > 1 And Item IsNot Nothing Then Item.SubItems.Add(Wert)
                    Next DK
                    ' Status, free text and the key are added only for rows that got an item,
                    ' keeping the hidden key in the last column.
                    If Item IsNot Nothing Then
                        Item.SubItems.Add(Status)
                        Item.SubItems.Add(freierText)
                        Item.SubItems.Add(DokKey) 'IKey
                    End If
                End If
                rdr.Close()
            End If
            Brdr.Close()
        Next
    End Sub

End Class
