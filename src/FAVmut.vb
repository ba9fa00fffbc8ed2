' Lets a user edit one work-queue entry and then either save it or close the case. Load reads the
' Vorrat row in Arbeitsvorrat.sdf whose key is the text of lbDateiname. Saving appends the due
' date and status to the free text and updates that row. Closing the case writes a plain-text
' history file, copies the matching Idx row of eArchiv.sdf into an index row for that file, and
' deletes the Vorrat row. Each database has one connection and one reused command whose parameters
' are cleared before every statement, so statements on the same command must run one after
' another.
Imports System.Data.SqlServerCe

Public Class FAVmut

    Dim BSQLDB As String = "Data Source=Arbeitsvorrat.sdf"
    Dim BVrb As SqlCeConnection = New SqlCeConnection(BSQLDB)
    Dim BBf As SqlCeCommand = BVrb.CreateCommand
    Private Brdr As SqlCeDataReader     'DatenReader

    Dim SQLDB As String = "Data Source=eArchiv.sdf"
    Dim Vrb As SqlCeConnection = New SqlCeConnection(SQLDB)
    Dim Bf As SqlCeCommand = Vrb.CreateCommand
    Private rdr As SqlCeDataReader
    Private Sub FAVmut_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' lbDateiname must already hold the entry key when the form loads, because it is the only
        ' filter for this lookup.
        If BVrb.State = ConnectionState.Closed Then BVrb.Open()

        BBf.CommandText = "Select * from Vorrat where VKey = @VKey"
        BBf.Parameters.Clear()
        BBf.Parameters.AddWithValue("@VKey", lbDateiname.Text)
        Brdr = BBf.ExecuteReader

        ' Columns are read by position, 2 to 4 as due date, status and free text, so the Vorrat
        ' column order must not change. With no matching row, the three fields keep their designer
        ' contents.
        If Brdr.Read Then
            tbWartenbis.Text = Brdr.GetValue(2)
            tbStatus.Text = Brdr.GetValue(3)
            rtbFreitext.Text = Brdr.GetValue(4)
        End If
        ' The reader is closed right after the single row is read, because BBf is reused later for
        ' the update and the delete.
        Brdr.Close()


    End Sub

    ''' <summary>
    ''' Both connections are released with the window.
    ''' </summary>
    Private Sub FAVmut_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        BVrb.Close()
        Vrb.Close()
    End Sub

    Private Sub tbWartenbis_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbWartenbis.Leave
        Dim datum As Date
        ' An empty field counts as no due date, and it skips both the reformatting and the colour
        ' reset.
        If tbWartenbis.Text = "" Then Exit Sub

        ' Six characters are taken as a compact DDMMYY entry, and dots are inserted before
        ' parsing, so DDMMYY becomes DD.MM.YY. Any other length is parsed as typed.
        If Len(tbWartenbis.Text) = 6 Then
            tbWartenbis.Text = Microsoft.VisualBasic.Left(tbWartenbis.Text, 2) & "." &
                                Mid(tbWartenbis.Text, 3, 2) & "." &
                                Microsoft.VisualBasic.Right(tbWartenbis.Text, 2)
        End If
        ' The colour is reset first, so a red mark from an earlier failed entry disappears once
        ' the input parses.
        tbWartenbis.BackColor = Color.White
        ' Parsing uses the current culture. On failure the field is emptied, marked red and given
        ' focus again, so the invalid text cannot be saved.
        If Not Date.TryParse(tbWartenbis.Text, datum) Then
            tbWartenbis.Text = ""
            tbWartenbis.BackColor = Color.Red
            tbWartenbis.Focus()
        Else
            ' A valid date is rewritten in the short-date format, and that text is what gets
            ' stored as Termin.
            tbWartenbis.Text = FormatDateTime(tbWartenbis.Text, DateFormat.ShortDate)
        End If


    End Sub

    Private Sub tbStatus_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbStatus.Leave
        ' After the field is left, the status text holds backticks instead of apostrophes. Saving
        ' and case closing both use this converted text.
        tbStatus.Text = Replace(tbStatus.Text, "'", "`")
    End Sub

    Private Sub bnspeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnspeichern.Click
        ' Every click appends to the free text again. A due date adds a new line "Termin gesetzt:
        ' <date>; " and the status follows on the same line. A status without a date gets its own
        ' new line. For date d and status s, the text grows by CRLF & "Termin gesetzt: d; s".
        If tbWartenbis.Text <> "" Then rtbFreitext.Text += vbCrLf & "Termin gesetzt: " & tbWartenbis.Text & "; "
        If tbStatus.Text <> "" Then
            If tbWartenbis.Text = "" Then rtbFreitext.Text += vbCrLf
            rtbFreitext.Text += tbStatus.Text
        End If

        '******   .sdf Archivierung    ********
        BBf.CommandText = "Update Vorrat set "
        BBf.CommandText += "Termin=@Termin, "
        BBf.CommandText += "Status=@Status, "
        BBf.CommandText += "freierText=@freierText "
        BBf.CommandText += "where VKey = @VKey"
        BBf.Parameters.Clear()
        ' All values are passed as the text shown in the controls, including the date in
        ' short-date format.
        BBf.Parameters.AddWithValue("@Termin", tbWartenbis.Text)
        BBf.Parameters.AddWithValue("@Status", tbStatus.Text)
        BBf.Parameters.AddWithValue("@freierText", rtbFreitext.Text)
        BBf.Parameters.AddWithValue("@VKey", lbDateiname.Text)
        ' Only the row with the key from lbDateiname is changed. If no such row exists, nothing
        ' changes and no error is raised.
        BBf.ExecuteNonQuery()

        ' Anzeige is called only after the update has run, and the window stays open for further
        ' edits.
        FBearbeiten.Anzeige()
    End Sub

    Private Sub bnFallbeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnFallbeenden.Click


        '*****  Neues History Dokument erzeugen *********
        Dim History As String = "Partner:" & vbTab & lbPartner.Text & vbCrLf & vbCrLf
        History += "Dokumentenart:" & vbTab & lbDokArt.Text & vbCrLf & vbCrLf
        History += "letzter Status:" & vbTab & tbStatus.Text & vbCrLf & vbCrLf
        History += rtbFreitext.Text & vbCrLf & vbCrLf
        History += "Fall wurde am " & FormatDateTime(Now, DateFormat.ShortDate) & ", " & FormatDateTime(Now, DateFormat.ShortTime) & " abgeschlossen."
        ' The file name is the entry key plus "-H.txt". WriteAllText replaces an existing file of
        ' that name.
        System.IO.File.WriteAllText(lbDateiname.Text & "-H.txt", History)


        '******   .sdf Archivierung    ********
        Dim dat As Index
        ' The archive connection is opened only in this handler.
        If Vrb.State = ConnectionState.Closed Then Vrb.Open()

        Bf.CommandText = "Select * from Idx where IKey = @IKey"
        Bf.Parameters.Clear()
        Bf.Parameters.AddWithValue("@IKey", lbDateiname.Text)
        rdr = Bf.ExecuteReader

        ' If the entry has no Idx row, no history index row is written, yet the Vorrat row below
        ' is still deleted.
        If rdr.Read Then
            dat = New Index

            ' The 29 columns are copied by position into dat, so the Idx column order must match
            ' these positions.
            With dat
                .IKey = rdr.GetValue(0)
                .Name = rdr.GetValue(1)
                .Vorname = rdr.GetValue(2)
                .Adr1 = rdr.GetValue(3)
                .Adr2 = rdr.GetValue(4)
                .Adr3 = rdr.GetValue(5)
                .PLZ = rdr.GetValue(6)
                .Ort = rdr.GetValue(7)
                .KundenNr = rdr.GetValue(8)
                .LFNr = rdr.GetValue(9)
                .Bank = rdr.GetValue(10)
                .Police = rdr.GetValue(11)
                .Person = rdr.GetValue(12)
                .PersonNr = rdr.GetValue(13)
                .DokGr = rdr.GetValue(14)
                .DokNr = rdr.GetValue(15)
                .BelegNr = rdr.GetValue(16)
                .RGNr = rdr.GetValue(17)
                .DatumDok = rdr.GetValue(18)
                .DatumEing = rdr.GetValue(19)
                .DatumBez = rdr.GetValue(20)
                .DatumErl = rdr.GetValue(21)
                .HauptDok = rdr.GetValue(22)
                .Alias1 = rdr.GetValue(23)
                .Alias2 = rdr.GetValue(24)
                .Alias3 = rdr.GetValue(25)
                .Alias4 = rdr.GetValue(26)
                .Alias5 = rdr.GetValue(27)
                .Unbez = rdr.GetValue(28)
                ' The first reader is closed before Bf runs the second lookup.
                rdr.Close()


                Bf.CommandText = "Select * from Idx where IKey = @IKey"
                Bf.Parameters.Clear()
                ' The history row's key is the history file name. A later closing of the same
                ' entry therefore finds this row and takes the update branch instead of inserting
                ' a second row.
                Bf.Parameters.AddWithValue("@IKey", lbDateiname.Text & "-H.txt")
                rdr = Bf.ExecuteReader

                If rdr.Read Then
                    Bf.CommandText = "Update Idx set "
                    Bf.CommandText += "Name=@Name, "
                    Bf.CommandText += "Vorname=@Vorname, "
                    Bf.CommandText += "Adr1=@Adr1, "
                    Bf.CommandText += "Adr2=@Adr2, "
                    Bf.CommandText += "Adr3=@Adr3, "
                    Bf.CommandText += "PLZ=@PLZ, "
                    Bf.CommandText += "Ort=@Ort, "
                    Bf.CommandText += "KundenNr=@KundenNr, "
                    Bf.CommandText += "LFNr=@LFNr, "
                    Bf.CommandText += "Bank=@Bank, "
                    Bf.CommandText += "Police=@Police, "
                    Bf.CommandText += "Person=@Person, "
                    Bf.CommandText += "PNr=@PNr, "
                    Bf.CommandText += "DokGr=@DokGr, "
                    Bf.CommandText += "DokNr=@DokNr, "
                    Bf.CommandText += "BelegNr=@BelegNr, "
                    Bf.CommandText += "RGNr=@RGNr, "
                    Bf.CommandText += "DatumDok=@DatumDok, "
                    Bf.CommandText += "DatumEing=@DatumEing, "
                    Bf.CommandText += "DatumBez=@DatumBez, "
                    Bf.CommandText += "DatumErl=@DatumErl, "
                    Bf.CommandText += "HauptDok=@HauptDok, "
                    Bf.CommandText += "Alias1=@Alias1, "
                    Bf.CommandText += "Alias2=@Alias2, "
                    Bf.CommandText += "Alias3=@Alias3, "
                    Bf.CommandText += "Alias4=@Alias4, "
                    Bf.CommandText += "Alias5=@Alias5, "
                    Bf.CommandText += "Unbez=@Unbez "
                    Bf.CommandText += "where IKey = @IKey"
                    Bf.Parameters.Clear()
                    ' Parameters are cleared inside each branch, so Alias5 must be added after
                    ' that Clear and the shared parameters after End If. Both branches append
                    ' "; History" to the main document's Alias5, not to the stored history value,
                    ' so it appears only once.
                    Bf.Parameters.AddWithValue("@Alias5", .Alias5 & "; History")
                Else
                    ' The insert names IKey plus the same 28 columns the update sets, in the same
                    ' order.
                    Bf.CommandText = "Insert into Idx (IKey, Name, Vorname, Adr1, Adr2, Adr3, PLZ, Ort, KundenNr, LFNr, Bank, Police, Person, PNr, "
                    Bf.CommandText += "DokGr, DokNr, BelegNr, RGNr, DatumDok, DatumEing, DatumBez, DatumErl, HauptDok, Alias1, Alias2, Alias3, Alias4, Alias5, Unbez) values ("
                    Bf.CommandText += "@IKey, "
                    Bf.CommandText += "@Name, "
                    Bf.CommandText += "@Vorname, "
                    Bf.CommandText += "@Adr1, "
                    Bf.CommandText += "@Adr2, "
                    Bf.CommandText += "@Adr3, "
                    Bf.CommandText += "@PLZ, "
                    Bf.CommandText += "@Ort, "
                    Bf.CommandText += "@KundenNr, "
                    Bf.CommandText += "@LFNr, "
                    Bf.CommandText += "@Bank, "
                    Bf.CommandText += "@Police, "
                    Bf.CommandText += "@Person, "
                    Bf.CommandText += "@PNr, "
                    Bf.CommandText += "@DokGr, "
                    Bf.CommandText += "@DokNr, "
                    Bf.CommandText += "@BelegNr, "
                    Bf.CommandText += "@RGNr, "
                    Bf.CommandText += "@DatumDok, "
                    Bf.CommandText += "@DatumEing, "
                    Bf.CommandText += "@DatumBez, "
                    Bf.CommandText += "@DatumErl, "
                    Bf.CommandText += "@HauptDok, "
                    Bf.CommandText += "@Alias1, "
                    Bf.CommandText += "@Alias2, "
                    Bf.CommandText += "@Alias3, "
                    Bf.CommandText += "@Alias4, "
                    Bf.CommandText += "@Alias5, "
                    Bf.CommandText += "@Unbez)"
                    Bf.Parameters.Clear()
                    Bf.Parameters.AddWithValue("@Alias5", .Alias5 & "; History")
                End If
                rdr.Close()
                ' The shared parameters are added after the branch, so both statements get the
                ' same values. IKey is the WHERE key for the update and the new key for the
                ' insert.
                Bf.Parameters.AddWithValue("@IKey", lbDateiname.Text & "-H.txt")
                Bf.Parameters.AddWithValue("@Name", .Name)
                Bf.Parameters.AddWithValue("@Vorname", .Vorname)
                Bf.Parameters.AddWithValue("@Adr1", .Adr1)
                Bf.Parameters.AddWithValue("@Adr2", .Adr2)
                Bf.Parameters.AddWithValue("@Adr3", .Adr3)
                Bf.Parameters.AddWithValue("@PLZ", .PLZ)
                Bf.Parameters.AddWithValue("@Ort", .Ort)
                Bf.Parameters.AddWithValue("@KundenNr", .KundenNr)
                Bf.Parameters.AddWithValue("@LFNr", .LFNr)
                Bf.Parameters.AddWithValue("@Bank", .Bank)
                Bf.Parameters.AddWithValue("@Police", .Police)
                Bf.Parameters.AddWithValue("@Person", .Person)
                ' The value read into PersonNr is stored in the column PNr.
                Bf.Parameters.AddWithValue("@PNr", .PersonNr)
                Bf.Parameters.AddWithValue("@DokGr", .DokGr)
                Bf.Parameters.AddWithValue("@DokNr", .DokNr)
                Bf.Parameters.AddWithValue("@BelegNr", .BelegNr)
                Bf.Parameters.AddWithValue("@RGNr", .RGNr)
                Bf.Parameters.AddWithValue("@DatumDok", .DatumDok)
                Bf.Parameters.AddWithValue("@DatumEing", .DatumEing)
                Bf.Parameters.AddWithValue("@DatumBez", .DatumBez)
                Bf.Parameters.AddWithValue("@DatumErl", .DatumErl)
                ' HauptDok is set to the main entry key rather than the copied value, which links
                ' the history row to its document.
                Bf.Parameters.AddWithValue("@HauptDok", lbDateiname.Text)
                Bf.Parameters.AddWithValue("@Alias1", .Alias1)
                Bf.Parameters.AddWithValue("@Alias2", .Alias2)
                Bf.Parameters.AddWithValue("@Alias3", .Alias3)
                Bf.Parameters.AddWithValue("@Alias4", .Alias4)
                Bf.Parameters.AddWithValue("@Unbez", .Unbez)
                MsgBox(Bf.CommandText)
                ' Writes the history index row. Apart from IKey, HauptDok and Alias5, the fields
                ' are copied unchanged from the main document's row.
                Bf.ExecuteNonQuery()
            End With
        End If


        '******   Vorrat entfernen    ********
        BBf.CommandText = "Delete Vorrat where VKey = @VKey"
        BBf.Parameters.Clear()
        BBf.Parameters.AddWithValue("@VKey", lbDateiname.Text)
        BBf.ExecuteNonQuery()

        ' Anzeige runs after the delete, and then the form closes.
        FBearbeiten.Anzeige()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without writing anything, so unsaved edits in the fields are dropped. Anzeige is
    ''' still called before closing.
    ''' </summary>
    Private Sub btEnde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEnde.Click
        FBearbeiten.Anzeige()
        Me.Close()
    End Sub
End Class
