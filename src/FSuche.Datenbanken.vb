' Builds and fills local SQL Server Compact databases and feeds the search form's lists and work
' queue from them. migDaten creates the main database, then creates each table in turn and, if a
' matching .dat file exists, inserts one row per text line split on "·". Arbeitsvorrat creates a
' second database holding the Vorrat and Ansicht tables. bnBearbeiten_Click and bnBearbFach_Click
' call it first whenever Arbeitsvorrat.sdf is missing. Vrb stays open once opened, and the later
' handlers reopen it only when it is closed. Suchefill reads Partner and Idx to fill two combo
' boxes.
Imports System.Data.SqlServerCe
Imports System.IO
Partial Public Class FSuche
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates the database and every table, so it expects a fresh database file. Each table is
    ''' created before its file is read, so an empty table still exists when its .dat file is
    ''' absent. Each input line must hold at least as many "·"-separated fields as the insert reads,
    ''' or the index lookup throws partway through the import. Fields beyond that count are ignored.
    ''' </summary>
    Private Sub migDaten()
        engine.CreateDatabase()
        ' The connection opened here stays open after the method ends, and later methods rely on
        ' it.
        Vrb.Open()
        '·		Partner  nvarchar(150)	nvarchar(50)	nvarchar(20)	nvarchar(100)
        '	nvarchar(100)	nvarchar(100)	nvarchar(10)	nvarchar(100)	nvarchar(30)	nvarchar(30)	nvarchar(100)
        Bf.CommandText = "Create Table Anrede (Titel nvarchar (100) primary key)"
        Bf.ExecuteNonQuery()


        ' PKey is the primary key, so a repeated first field in Partner.dat makes that insert fail
        ' and stops the import.
        Bf.CommandText = "Create Table Partner (PKey nvarchar (150) primary key, Name nvarchar (50), Vorname nvarchar(20), Adr1 nvarchar(100), Adr2 nvarchar(100), Adr3 nvarchar (100), PLZ nvarchar(10), Ort nvarchar (100), KundenNr nvarchar (30), LFNr nvarchar(30), Anrede nvarchar(100))"
        Bf.ExecuteNonQuery()


        If File.Exists("Partner.dat") Then
            Using PFile As StreamReader = File.OpenText("Partner.dat")
                Do Until PFile.EndOfStream
                    Dim sZeile As String = PFile.ReadLine
                    ' Each field is quoted as a string literal, with single quotes doubled. For a
                    ' line "A·O'Neil·…", PKey becomes 'A' and Name becomes 'O''Neil', which the
                    ' database stores as O'Neil.
                    Bf.CommandText = "Insert into Partner (PKey, Name, Vorname, Adr1, Adr2, Adr3, PLZ, Ort, KundenNr, LFNr, Anrede) values ('"
                    Bf.CommandText &= Replace(sZeile.Split("·")(0), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(1), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(2), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(3), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(4), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(5), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(6), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(7), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(8), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(9), "'", "''") & "', '"
                    ' After field 9 the text already ends in ", '", so appending "')" makes Anrede
                    ' the empty string ''. Only ten fields of the line (0 to 9) are read for the
                    ' eleven columns.
                    Bf.CommandText &= "')"
                    Bf.ExecuteNonQuery()
                Loop

            End Using
        End If
        '·		Person nvarchar(100)	nvarchar(30)	nvarchar(150)
        Bf.CommandText = "Create Table Person (PKey nvarchar(150) primary key, Person nvarchar(100), PNr nvarchar(30), Partner nvarchar(150))"
        Bf.ExecuteNonQuery()
        If File.Exists("Person.dat") Then
            Using PFile As StreamReader = File.OpenText("Person.dat")
                Do Until PFile.EndOfStream
                    Dim sZeile As String = PFile.ReadLine
                    ' Reads fields 0 to 3, so "P1·Anna·07·A" becomes ('P1', 'Anna', '07', 'A').
                    Bf.CommandText = "Insert into Person (PKey, Person, PNr, Partner) values ('"
                    Bf.CommandText &= Replace(sZeile.Split("·")(0), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(1), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(2), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(3), "'", "''") & "')"
                    Bf.ExecuteNonQuery()
                Loop

            End Using
        End If

        ' Nummern is created and filled in the same way as Person, with NKey as the primary key.
        Bf.CommandText = "Create Table Nummern (NKey nvarchar(150) primary key, Nummer nvarchar(50), Art nvarchar(20), Partner nvarchar(150))"
        Bf.ExecuteNonQuery()
        If File.Exists("Nummern.dat") Then
            Using PFile As StreamReader = File.OpenText("Nummern.dat")
                Do Until PFile.EndOfStream
                    Dim sZeile As String = PFile.ReadLine
                    Bf.CommandText = "Insert into Nummern (NKey, Nummer, Art, Partner) values ('"
                    Bf.CommandText &= Replace(sZeile.Split("·")(0), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(1), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(2), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(3), "'", "''") & "')"
                    Bf.ExecuteNonQuery()
                Loop

            End Using
        End If
        '·Dokumentenart  nvarchar(5)	nvarchar(5)	nvarchar(50)
        'DKey nvarchar(10)
        Bf.CommandText = "Create Table DokArt (DKey nvarchar(10) primary key, Gruppe nvarchar(5), Nr nvarchar(5), Bez nvarchar(50))"
        Bf.ExecuteNonQuery()
        If File.Exists("DokArt.dat") Then
            Using PFile As StreamReader = File.OpenText("DokArt.dat")
                Do Until PFile.EndOfStream
                    Dim sZeile As String = PFile.ReadLine
                    Bf.CommandText = "Insert into DokArt (DKey, Gruppe, Nr, Bez) values ('"
                    Bf.CommandText &= Replace(sZeile.Split("·")(0), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(1), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(2), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(3), "'", "''") & "')"
                    Bf.ExecuteNonQuery()
                Loop

            End Using
        End If
        ' IKey allows 300 characters, which is wider than any other key here. Its values are later
        ' treated as file paths in Suchefill.
        Bf.CommandText = "Create Table Idx (IKey nvarchar(300) primary key, Name nvarchar (50), Vorname nvarchar(20), Adr1 nvarchar(100), Adr2 nvarchar(100), Adr3 nvarchar (100), PLZ nvarchar(10), Ort nvarchar (100), "
        Bf.CommandText &= "KundenNr nvarchar(50), LFNr nvarchar(50), Bank nvarchar(50), Police nvarchar(50), "
        Bf.CommandText &= "Person nvarchar(100), PNr nvarchar(30), "
        Bf.CommandText &= "DokGr nvarchar(5), DokNr nvarchar(5), BelegNr nvarchar(50), RGNr nvarchar(50), "
        Bf.CommandText &= "DatumDok nvarchar(10), DatumEing nvarchar(10), DatumBez nvarchar(10), DatumErl nvarchar(10), "
        Bf.CommandText &= "HauptDok nvarchar(300), Alias1 nvarchar(200), Alias2 nvarchar(200), Alias3 nvarchar(200), Alias4 nvarchar(200), Alias5 nvarchar(200), Unbez nvarchar(5))"
        Bf.ExecuteNonQuery()
        If File.Exists("Index.dat") Then
            Using PFile As StreamReader = File.OpenText("Index.dat")
                Do Until PFile.EndOfStream
                    Bf.CommandText = "Insert into Idx (IKey, Name, Vorname, Adr1, Adr2, Adr3, PLZ, Ort, "
                    Bf.CommandText &= "KundenNr, LfNr, Bank, Police, Person, PNr, DokGr, DokNr, BelegNr, RGNr, "
                    Bf.CommandText &= "DatumDok, DatumEing, DatumBez, DatumErl, HauptDok, Alias1, Alias2, Alias3, Alias4, Alias5, Unbez) values ('"
                    Dim sZeile As String = PFile.ReadLine
                    ' Twenty-nine fields (0 to 28) map one to one onto the 29 Idx columns, from
                    ' IKey to Unbez.
                    Bf.CommandText &= Replace(sZeile.Split("·")(0), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(1), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(2), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(3), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(4), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(5), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(6), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(7), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(8), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(9), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(10), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(11), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(12), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(13), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(14), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(15), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(16), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(17), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(18), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(19), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(20), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(21), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(22), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(23), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(24), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(25), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(26), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(27), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(28), "'", "''") & "')"
                    Bf.ExecuteNonQuery()
                Loop

            End Using
        End If
        '·LC1 nvarchar(5)	LC2 nvarchar(5)	LC3 nvarchar(5)	LC4 nvarchar(5)	LC5 nvarchar(5)	

        Bf.CommandText = "Create Table Lizenz (Name nvarchar(100), PLZ nvarchar(10), Ort nvarchar(50), LC1 nvarchar(5), LC2 nvarchar(5), LC3 nvarchar(5), LC4 nvarchar(5), LC5 nvarchar(5), Datum nvarchar(10))"
        Bf.ExecuteNonQuery()

        If File.Exists("Lizenz.dat") Then
            Using PFile As StreamReader = File.OpenText("Lizenz.dat")
                Do Until PFile.EndOfStream
                    Dim sZeile As String = PFile.ReadLine
                    ' Reads fields 0 to 8 into the nine Lizenz columns in declaration order.
                    Bf.CommandText = "Insert into Lizenz (Name, PLZ, Ort, LC1, LC2, LC3, LC4, LC5, Datum) values ('"
                    Bf.CommandText &= Replace(sZeile.Split("·")(0), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(1), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(2), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(3), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(4), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(5), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(6), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(7), "'", "''") & "', '"
                    Bf.CommandText &= Replace(sZeile.Split("·")(8), "'", "''") & "')"
                    Bf.ExecuteNonQuery()
                Loop

            End Using
        End If
    End Sub

    ''' <summary>
    ''' Swaps apostrophes for backticks when the box loses focus, so "O'Neil" becomes "O`Neil". The
    ''' three handlers below do the same for their own boxes.
    ''' </summary>
    Private Sub tbPerson_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPerson.Leave
        tbPerson.Text = Replace(tbPerson.Text, "'", "`")
    End Sub

    Private Sub tbzuSuch_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbzuSuch.Leave
        tbzuSuch.Text = Replace(tbzuSuch.Text, "'", "`")
    End Sub

    Private Sub tbNr_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNr.Leave
        tbNr.Text = Replace(tbNr.Text, "'", "`")

    End Sub

    Private Sub tbDokArtBez_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbDokArtBez.Leave
        tbDokArtBez.Text = Replace(tbDokArtBez.Text, "'", "`")
    End Sub

    ''' <summary>
    ''' Adds the selected list entry to the Vorrat table in the second database, but only if that
    ''' key exists in Idx and is not yet in Vorrat. Nothing happens when no item is selected.
    ''' </summary>
    Private Sub bnBearbeiten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnBearbeiten.Click
        Dim Key As String
        If lv.SelectedItems.Count > 0 Then
            If Vrb.State = ConnectionState.Closed Then
                Vrb.Open()
            End If
            Dim Fndrow As ListViewItem = lv.SelectedItems.Item(0)
            ' The document key is read from the subitem at column SpalteDok. It must match an
            ' Idx.IKey exactly for the lookup below to find it.
            Key = Fndrow.SubItems.Item(SpalteDok).Text
            Bf.CommandText = "Select * from Idx where IKey ='" & Replace(Key, "'", "''") & "'"
            Dim idxrdr As SqlCeDataReader = Bf.ExecuteReader
            If idxrdr.Read Then
                ' The second database is created on first use, before it is opened.
                If File.Exists("Arbeitsvorrat.sdf") = False Then
                    Arbeitsvorrat()
                End If

                ' The connection is opened only when closed, so repeated clicks reuse an open
                ' connection.
                If BVrb.State = ConnectionState.Closed Then
                    BVrb.Open()
                End If
                BBf.CommandText = "Select * from Vorrat where VKey ='" & Replace(Key, "'", "''") & "'"
                Brdr = BBf.ExecuteReader
                ' Inserting only when no row was found keeps a second click on the same entry from
                ' repeating the VKey primary key.
                If Brdr.Read = False Then
                    BBf.CommandText = "Insert into Vorrat (VKey, inAFach, Termin, Status, freierText) values('"
                    BBf.CommandText &= Replace(Key, "'", "''") & "', '"
                    ' inAFach receives today's short date string, while Termin, Status and
                    ' freierText start as empty strings.
                    BBf.CommandText &= FormatDateTime(Now, DateFormat.ShortDate) & "', '', '', '')"
                    BBf.ExecuteNonQuery()
                End If
                ' Brdr is closed inside the found branch. Nothing opens it when Idx has no
                ' matching row.
                Brdr.Close()
            End If
            idxrdr.Close()


        End If

    End Sub

    ''' <summary>
    ''' Ensures the work-queue database exists before FBearbeiten is shown.
    ''' </summary>
    Private Sub bnBearbFach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnBearbFach.Click
        If File.Exists("Arbeitsvorrat.sdf") = False Then
            Arbeitsvorrat()
        End If

        FBearbeiten.Show()
    End Sub

    ''' <summary>
    ''' Creates the second database and its two tables. It is called only after a check that
    ''' Arbeitsvorrat.sdf does not exist.
    ''' </summary>
    Public Sub Arbeitsvorrat()
        Bengine.CreateDatabase()
        BVrb.Open()
        ' VKey is the work-queue key taken from Idx.IKey, so it has the same 300-character width.
        BBf.CommandText = "Create Table Vorrat (VKey nvarchar (300) primary key, inAFach ntext, Termin ntext, Status ntext, freierText ntext)"
        BBf.ExecuteNonQuery()

        ' Ansicht has one ntext column per listed field and no key.
        BBf.CommandText = "Create Table Ansicht (Partner ntext, Name ntext, Vorname ntext, Adresse ntext, PLZ ntext, Ort ntext, KDNr ntext, LFNr ntext, Bank ntext, Police ntext, "
        BBf.CommandText &= "Person ntext, PersonNr ntext, DokPfad ntext, DokName ntext, DokArt ntext, Beleg ntext, RGNr ntext, Alias ntext, DokDat ntext, EinDat ntext, ZlgDat ntext, ErlDat ntext, inAFach ntext, Termin ntext)"
        BBf.ExecuteNonQuery()
        ' The first row stores a 'True' or 'False' string for each column.
        BBf.CommandText = "Insert into Ansicht (Partner, Name, Vorname, Adresse, PLZ, Ort, KDNr, LFNr, Bank, Police, "
        BBf.CommandText &= "Person, PersonNr, DokPfad, DokName, DokArt, Beleg, RGNr, Alias, DokDat, EinDat, ZlgDat, ErlDat, inAFach, Termin)"
        BBf.CommandText &= " values ('True','True','True','False','True','True','True','False','False','False','False','False','False','True','True','True','True','False','True','True','False','False','True','True')"
        BBf.ExecuteNonQuery()

        ' The second row stores a number string for each column. Columns marked 'False' in the
        ' first row get '0' here, and the others get nonzero numbers.
        BBf.CommandText = "Insert into Ansicht (Partner, Name, Vorname, Adresse, PLZ, Ort, KDNr, LFNr, Bank, Police, "
        BBf.CommandText &= "Person, PersonNr, DokPfad, DokName, DokArt, Beleg, RGNr, Alias, DokDat, EinDat, ZlgDat, ErlDat, inAFach, Termin)"
        BBf.CommandText &= " values ('2','3','4','0','5','6','7','0','0','0','0','0','0','8','9','10','11','0','1','12','0','0','13','14')"
        BBf.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Clears and refills both combo boxes on each call, so calling it again does not duplicate
    ''' entries.
    ''' </summary>
    Public Sub Suchefill()
        cbPartner.Items.Clear()
        If Vrb.State = ConnectionState.Closed Then
            Vrb.Open()
        End If
        Bf.CommandText = "Select * from Partner order by PKey asc"
        Dim PartnerRDR As SqlCeDataReader = Bf.ExecuteReader
        Do While PartnerRDR.Read
            ' Column 0 is PKey, so the box lists partner keys in ascending order.
            cbPartner.Items.Add(PartnerRDR.GetValue(0))
        Loop
        PartnerRDR.Close()

        cbDokPfad.Items.Clear()
        Bf.CommandText = "Select * from Idx order by IKey asc"
        Dim IdxRDR As SqlCeDataReader = Bf.ExecuteReader
        Dim Pfad As String
        Do While IdxRDR.Read
            ' Each IKey is treated as a file path and only its directory part is kept. For
            ' example, "C:\Docs\a.pdf" gives "C:\Docs".
            Pfad = Path.GetDirectoryName(CStr(IdxRDR.GetValue(0)))
            ' The Contains check lists each directory once. Because rows come sorted by IKey,
            ' directories appear in the order they are first met.
            If cbDokPfad.Items.Contains(Pfad) = False Then
                cbDokPfad.Items.Add(Pfad)
            End If
        Loop
        IdxRDR.Close()
    End Sub
End Class
