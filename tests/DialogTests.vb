Imports WindowsApplication1

''' <summary>
''' Tests the lookup and maintenance dialogs reached from FIndizieren: document types, partners,
''' persons, numbers, unindexed documents, settings and licence. Each test opens a dialog through a
''' button, label or menu item of the indexing window and drives it. It then checks the dialog's
''' rows through Zeilen, the fields handed back to FIndizieren, the tables read through Abfrage, or
''' written files. Confirmations go through Meldungen. Passing DialogResult.Cancel keeps the record,
''' while a call without it lets the deletion go through.
''' </summary>
Public Class DialogTests
    Inherits FormTest

    Private Function Zeilen(ByVal lv As ListView) As List(Of String)
        ' Each row becomes one string of its cell texts joined by "|", so a single comparison
        ' checks both the values and the row order.
        Return lv.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToList()
    End Function

    Private Sub Waehle(ByVal lv As ListView, ByVal nr As Integer)
        ' Setting Selected raises the list's selection change, the same path the dialogs use to
        ' fill their edit fields from a row.
        lv.Items(nr).Selected = True
    End Sub

    <Fact>
    Public Sub D1_Dokumentart_speichern_waehlen_loeschen_sortieren()
        Indizieren().Button8.PerformClick()
        Dim f As FDokArt = Forms.FDokArt
        ' The list shows group and number right-aligned in five characters and joined by "/",
        ' followed by the description.
        Assert.Equal({"    1/    1|Rechnung", "    1/    2|Brief"}, Zeilen(f.lv))
        f.tbGruppe.Text = "2"
        f.tbNr.Text = "1"
        f.tbBez.Text = "Vertrag"
        ' The second save uses the same group and number, so it overwrites this row rather than
        ' adding one; Single below checks that.
        f.btSpeichern.PerformClick()
        f.tbBez.Text = "Mietvertrag"
        f.btSpeichern.PerformClick()
        ' Entered "2" and "1" are stored padded to five characters, and DKey is group followed by
        ' number.
        Assert.Equal({"    2    1", "Mietvertrag"}, Abfrage("eArchiv.sdf", "Select DKey, Bez from DokArt where Gruppe = '    2'", 2).Single())
        ' Column 1 sorts by description: Brief, Mietvertrag, Rechnung.
        Ereignis(f.lv, "ColumnClick", New ColumnClickEventArgs(1))
        Assert.Equal({"    1/    2|Brief", "    2/    1|Mietvertrag", "    1/    1|Rechnung"}, Zeilen(f.lv))
        ' After the sort, index 2 is Rechnung, whose description the selection copies into tbBez.
        Waehle(f.lv, 2)
        Assert.Equal("Rechnung", f.tbBez.Text)
        ' Cancelling the confirmation keeps all three types.
        Meldungen(Sub() f.btloeschen.PerformClick(), DialogResult.Cancel)
        Assert.Equal(3, f.lv.Items.Count)
        Meldungen(Sub() f.btloeschen.PerformClick())
        Assert.Equal({"    1/    2|Brief", "    2/    1|Mietvertrag"}, Zeilen(f.lv))
    End Sub

    <Fact>
    Public Sub D1_Dokumentart_uebernehmen_und_Doppelklick()
        Dim fi As FIndizieren = Indizieren()
        fi.Button8.PerformClick()
        Waehle(Forms.FDokArt.lv, 1)
        ' The double-click hands group, number and description to FIndizieren, padded as stored.
        Ereignis(Forms.FDokArt.lv, "DoubleClick")
        Assert.Equal({"    1", "    2", "Brief"}, {fi.tbDokG.Text, fi.tbDokNr.Text, fi.tbDokBez.Text})
        fi.Button8.PerformClick()
        Dim f As FDokArt = Forms.FDokArt
        Waehle(f.lv, 0)
        ' Übernehmen copies the selected type and disposes the dialog.
        f.btÜbernehmen.PerformClick()
        Assert.Equal("Rechnung", fi.tbDokBez.Text)
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub D1_ohne_Gruppe_wird_nichts_gespeichert()
        Indizieren().Button8.PerformClick()
        Dim f As FDokArt = Forms.FDokArt
        ' Verlasse raises Leave on the emptied group, so saving afterwards writes nothing and the
        ' table keeps its two rows.
        Verlasse(f.tbGruppe, "")
        Verlasse(f.tbNr, "5")
        f.tbBez.Text = "Ohne Gruppe"
        f.btSpeichern.PerformClick()
        Assert.Equal(2, Abfrage("eArchiv.sdf", "Select DKey from DokArt").Count)
    End Sub

    <Fact>
    Public Sub D2_Partner_suchen_waehlen_und_uebernehmen()
        Dim fi As FIndizieren = Indizieren()
        fi.Button2.PerformClick()
        Dim f As FPartner = Forms.FPartner
        ' Typing filters the list as the text changes; "S" leaves only Schmidt.
        f.tbSuche.Text = "S"
        Assert.Equal({"Schmidt|Anna|50667|Köln"}, Zeilen(f.lv))
        f.tbSuche.Text = ""
        Waehle(f.lv, 0)
        ' Selecting a row puts the partner key into tbSuche and already fills FPartnermut, before
        ' bnMut shows it.
        Assert.Equal("Müller Hans Berlin", f.tbSuche.Text)
        Assert.Equal("Hauptstr. 1", Forms.FPartnermut.tbAdr1.Text)
        f.bnMut.PerformClick()
        Assert.True(Forms.FPartnermut.Visible)
        ' Übernehmen copies name, city and both stored numbers into FIndizieren and also sets the
        ' partner in FSuche.
        f.btUNahme.PerformClick()
        Assert.Equal({"Müller", "Berlin", "K100", "L200"}, {fi.tbPName.Text, fi.tbPOrt.Text, fi.tbKDNr.Text, fi.tbLFNr.Text})
        Assert.Equal("Müller Hans Berlin", Forms.FSuche.cbPartner.Text)

        fi.Button2.PerformClick()
        Waehle(Forms.FPartner.lv, 1)
        Ereignis(Forms.FPartner.lv, "DoubleClick")
        ' Schmidt has no stored numbers, so the earlier K100 and L200 are cleared rather than
        ' kept.
        Assert.Equal({"Schmidt", "Köln", "50667", "", ""}, {fi.tbPName.Text, fi.tbPOrt.Text, fi.tbPPLZ.Text, fi.tbKDNr.Text, fi.tbLFNr.Text})
        Assert.Equal("Schmidt Anna Köln", Forms.FSuche.cbPartner.Text)
    End Sub

    <Fact>
    Public Sub D3_Partner_aendern_zweimal_speichern_loeschen_abbrechen()
        Indizieren().Button2.PerformClick()
        Waehle(Forms.FPartner.lv, 1)
        Forms.FPartner.bnMut.PerformClick()
        Dim f As FPartnermut = Forms.FPartnermut
        f.tbOrt.Text = "Bonn"
        f.cbAnrede.Text = "Frau"
        ' The key is built from name, first name and city, so moving to Bonn renames the record
        ' and leaves no Köln key behind.
        f.bnspeichern.PerformClick()
        Assert.Equal({"Müller Hans Berlin", "Schmidt Anna Bonn"}, Abfrage("eArchiv.sdf", "Select PKey from Partner order by PKey").Select(Function(z) z(0)))
        ' A new salutation is added to the combo list on save.
        Assert.Contains("Frau", f.cbAnrede.Items.Cast(Of String))
        f.tbAdr1.Text = "Ring 3"
        f.bnspeichern.PerformClick()
        ' The second save on the open dialog updates the renamed record and keeps its KundenNr.
        Assert.Equal({"Schmidt Anna Bonn", "Ring 3", "K300"}, Abfrage("eArchiv.sdf", "Select PKey, Adr1, KundenNr from Partner where Name = 'Schmidt'", 3).Single())
        f.tbName.Text = "Müller"
        f.tbVorname.Text = "Hans"
        f.tbOrt.Text = "Berlin"
        ' The new values would produce the existing key "Müller Hans Berlin", so saving is refused
        ' with a message and the table is unchanged.
        Assert.StartsWith("Der Partner wurde nicht gespeichert", Meldungen(Sub() f.bnspeichern.PerformClick()).Single())
        Assert.Equal({"Müller Hans Berlin", "Schmidt Anna Bonn"}, Abfrage("eArchiv.sdf", "Select PKey from Partner order by PKey").Select(Function(z) z(0)))
        f.bnabbrechen.PerformClick()
        Assert.True(f.IsDisposed)

        ' Clearing the search restores the full list, so row 0 is Müller again.
        Forms.FPartner.tbSuche.Text = ""
        Waehle(Forms.FPartner.lv, 0)
        Forms.FPartner.bnMut.PerformClick()
        Meldungen(Sub() Forms.FPartnermut.bnlöschen.PerformClick(), DialogResult.Cancel)
        Assert.Equal(2, Abfrage("eArchiv.sdf", "Select PKey from Partner").Count)
        Meldungen(Sub() Forms.FPartnermut.bnlöschen.PerformClick())
        Assert.Equal("Schmidt Anna Bonn", Abfrage("eArchiv.sdf", "Select PKey from Partner").Single()(0))
    End Sub

    <Fact>
    Public Sub D4_Person_filtern_waehlen_und_uebernehmen()
        ' Seeds two persons, Eva under Müller and Otto under Schmidt.
        Datei("Person.dat", "Müller Hans BerlinEva·Eva·P1·Müller Hans Berlin", "Schmidt Anna KölnOtto·Otto·P2·Schmidt Anna Köln")
        Dim fi As FIndizieren = Indizieren()
        fi.Button3.PerformClick()
        Dim f As FPerson = Forms.FPerson
        Assert.Equal(2, f.lv.Items.Count)
        f.tbPartner.Text = "S"
        Assert.Equal({"Schmidt Anna Köln|Otto|P2"}, Zeilen(f.lv))
        f.tbPerson.Text = "F"
        Assert.Equal({"Schmidt Anna Köln|Otto|P2"}, Zeilen(f.lv))
        ' Both rows return, so the number box filters on its own value rather than together with
        ' the partner box.
        f.tbPersonNr.Text = "P"
        Assert.Equal(2, f.lv.Items.Count)
        Waehle(f.lv, 0)
        ' Filling the boxes from the selection does not refilter the list.
        Assert.Equal(2, f.lv.Items.Count)
        Assert.Equal({"Müller Hans Berlin", "Eva", "P1"}, {f.tbPartner.Text, f.tbPerson.Text, f.tbPersonNr.Text})
        ' The double-click copies person and number as well as the partner's name and numbers.
        Ereignis(f.lv, "DoubleClick")
        Assert.Equal({"Eva", "P1", "Müller", "K100", "L200"}, {fi.tbPerson.Text, fi.tbPersonNr.Text, fi.tbPName.Text, fi.tbKDNr.Text, fi.tbLFNr.Text})

        fi.PersonToolStripMenuItem.PerformClick()
        Forms.FPerson.tbPartner.Text = "Schmidt Anna Köln"
        Forms.FPerson.tbPerson.Text = "Otto"
        Forms.FPerson.tbPersonNr.Text = "P2"
        ' Übernehmen works from exactly typed values without a selected row.
        Forms.FPerson.btÜbernehmen.PerformClick()
        Assert.Equal({"Otto", "Schmidt"}, {fi.tbPerson.Text, fi.tbPName.Text})
    End Sub

    <Fact>
    Public Sub D4_Doppelklick_und_uebernehmen_bringen_keine_fremden_Nummern()
        Datei("Person.dat", "Müller Hans BerlinEva·Eva·P1·Müller Hans Berlin", "Schmidt Anna KölnOtto·Otto·P2·Schmidt Anna Köln")
        Dim fi As FIndizieren = Indizieren()
        ' Both the double-click path and the Übernehmen path must clear numbers that the chosen
        ' partner does not own.
        For Each doppelklick As Boolean In {True, False}
            fi.tbKDNr.Text = "K100"
            fi.tbLFNr.Text = "L200"
            fi.Button3.PerformClick()
            Waehle(Forms.FPerson.lv, 1)
            If doppelklick Then Ereignis(Forms.FPerson.lv, "DoubleClick") Else Forms.FPerson.btÜbernehmen.PerformClick()
            Assert.Equal({"Otto", "Schmidt", "", ""}, {fi.tbPerson.Text, fi.tbPName.Text, fi.tbKDNr.Text, fi.tbLFNr.Text})
        Next
    End Sub

    <Fact>
    Public Sub D4_Person_Filter_leeren_zeigt_wieder_alle()
        Datei("Person.dat", "Müller Hans BerlinEva·Eva·P1·Müller Hans Berlin", "Schmidt Anna KölnOtto·Otto·P2·Schmidt Anna Köln")
        Indizieren().Button3.PerformClick()
        Dim f As FPerson = Forms.FPerson
        Dim felder As TextBox() = {f.tbPartner, f.tbPerson, f.tbPersonNr}
        Dim werte As String() = {"S", "O", "P2"}
        ' Each filter alone narrows the list to one row, and clearing it restores both rows.
        For i As Integer = 0 To 2
            felder(i).Text = werte(i)
            Assert.Single(f.lv.Items)
            felder(i).Text = ""
            Assert.Equal(2, f.lv.Items.Count)
        Next
    End Sub

    <Fact>
    Public Sub D5_Nummern_filtern_speichern_loeschen_sortieren()
        Indizieren().Button6.PerformClick()
        Dim f As FNummern = Forms.FNummern
        ' Rows show the number, the partner key and the kind of number.
        Assert.Equal({"K100|Müller Hans Berlin|Kunden-Nr", "L200|Müller Hans Berlin|Nr bei Lieferant"}, Zeilen(f.lv))
        f.tbNr.Text = "L"
        Assert.Equal({"L200|Müller Hans Berlin|Nr bei Lieferant"}, Zeilen(f.lv))
        f.tbNr.Text = ""
        ' rbKDNr limits the list to Kunden-Nr entries.
        f.rbKDNr.Checked = True
        Assert.Equal({"K100|Müller Hans Berlin|Kunden-Nr"}, Zeilen(f.lv))

        f.tbNr.Text = "A7"
        f.cbPartner.Text = "Niemand"
        ' A partner not in the list is refused with a message and nothing is saved.
        Assert.Equal({"bitte vorhandenen Partner wählen"}, Meldungen(Sub() f.btspeichern.PerformClick()))
        f.cbPartner.Text = "Schmidt Anna Köln"
        f.btspeichern.PerformClick()
        ' NKey is number, kind and partner concatenated; the kind comes from the checked radio
        ' button.
        Assert.Equal({"A7Kunden-NrSchmidt Anna Köln", "A7", "Kunden-Nr"}, Abfrage("eArchiv.sdf", "Select * from Nummern where Nummer = 'A7'", 3).Single())

        f.tbNr.Text = ""
        f.rbAlle.Checked = True
        Waehle(f.lv, 0)
        Assert.Equal({"A7", "Schmidt Anna Köln"}, {f.tbNr.Text, f.cbPartner.Text})
        ' Selecting the A7 row switches the radio button back to that row's kind.
        Assert.True(f.rbKDNr.Checked)
        f.tbNr.Text = "A8"
        f.btspeichern.PerformClick()
        ' Saving a changed number replaces the record, so Schmidt still has one row, now keyed A8.
        Assert.Equal("A8Kunden-NrSchmidt Anna Köln", Abfrage("eArchiv.sdf", "Select NKey from Nummern where Partner = 'Schmidt Anna Köln'").Single()(0))

        f.cbPartner.Text = ""
        Ereignis(f.lv, "ColumnClick", New ColumnClickEventArgs(1))
        ' rbKDNr is still checked from the selection, so only the two Kunden-Nr rows show, sorted
        ' by partner.
        Assert.Equal({"K100", "A8"}, f.lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        Waehle(f.lv, 1)
        Meldungen(Sub() f.btlöschen.PerformClick(), DialogResult.Cancel)
        Assert.Equal(3, Abfrage("eArchiv.sdf", "Select NKey from Nummern").Count)
        ' The row is selected again before the second delete.
        Waehle(f.lv, 1)
        Meldungen(Sub() f.btlöschen.PerformClick())
        Assert.Equal(2, Abfrage("eArchiv.sdf", "Select NKey from Nummern").Count)
    End Sub

    <Fact>
    Public Sub D5_Nummern_uebernehmen_und_Doppelklick()
        Dim fi As FIndizieren = Indizieren()
        fi.Button6.PerformClick()
        Waehle(Forms.FNummern.lv, 1)
        Ereignis(Forms.FNummern.lv, "DoubleClick")
        Assert.Equal({"L200", "Müller", "Berlin"}, {fi.tbLFNr.Text, fi.tbPName.Text, fi.tbPOrt.Text})
        fi.tbPName.Text = ""
        ' Clicking Label10 opens FNummern for typed input.
        Ereignis(fi.Label10, "Click")
        Forms.FNummern.tbNr.Text = "K100"
        Forms.FNummern.cbPartner.Text = "Müller Hans Berlin"
        Forms.FNummern.btÜbernehmen.PerformClick()
        Assert.Equal({"K100", "Müller"}, {fi.tbKDNr.Text, fi.tbPName.Text})
    End Sub

    <Fact>
    Public Sub D6_Dokumente_ohne_Indexwerte()
        Dim fi As FIndizieren = Indizieren()
        File.WriteAllText(Dok("d.pdf"), "d")
        Meldungen(Sub() fi.Button12.PerformClick())
        Dim f As FDokOhneIndex = Forms.FDokOhneIndex
        ' The first header shows the scanned docs folder.
        Assert.Equal(Path.Combine(Ordner, "docs"), f.lv.Columns(0).Text)
        Assert.Equal({Dok("d.pdf")}, f.lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        Waehle(f.lv, 0)
        ' The double-click loads d.pdf into FIndizieren, enables Button10 and sets the remaining
        ' count to 1.
        Ereignis(f.lv, "DoubleClick")
        Assert.Equal(Dok("d.pdf"), fi.lbDokName.Text)
        Assert.True(fi.Button10.Enabled)
        Assert.Equal("noch zu indizierende Dokumente: 1", fi.lv2.Columns(0).Text)
    End Sub

    <Fact>
    Public Sub D7_Einstellungen_laden_speichern_und_alle_Suchbegriffe()
        ' Twenty comma-separated flags, one per settings box.
        File.WriteAllText("eArchiv.ini", "False,False,False,False,False,True,False,False,False,False,False,True,False,False,False,True,True,True,True,True")
        Indizieren().EinstellungenToolStripMenuItem.PerformClick()
        Dim f As FEinstellungen = Forms.FEinstellungen
        Assert.True(f.cbPerson.Checked And f.cbErlDat.Checked And f.cbSBalle.Checked)
        Assert.False(f.cbPartner.Checked Or f.cbZlgDat.Checked)
        f.cbSB3.Checked = False
        ' Unchecking one search-term box clears the "alle" box.
        Assert.False(f.cbSBalle.Checked)
        f.cbBank.Checked = True
        f.cbZlgDat.Checked = True
        f.btSpeichern.PerformClick()
        ' Compared with the loaded string, exactly positions 4, 13 and 18 flip, matching the three
        ' boxes changed above.
        Assert.Equal("False,False,False,True,False,True,False,False,False,False,False,True,True,False,False,True,True,False,True,True", File.ReadAllText("eArchiv.ini"))
        f.cbSBalle.Checked = True
        ' Checking "alle" sets every box of its group again.
        Assert.True(f.cbSB3.Checked)
    End Sub

    <Fact>
    Public Sub D8_Lizenz_anzeigen_pruefen_und_speichern()
        Datei("Lizenz.dat", "Test GmbH·12345·Testort·ABCDE·FGHIJ·KLMNO·PQRST·UVWXY·31.12.2099")
        Indizieren().LizenzToolStripMenuItem.PerformClick()
        Dim f As FLizenz = Forms.FLizenz
        Assert.Equal({"Test GmbH", "ABCDE", "31.12.2099"}, {f.tbName.Text, f.tbLC1.Text, f.tbDatum.Text})
        ' Six digits are read as day, month and two-digit year and expanded to the twenty-first
        ' century.
        Verlasse(f.tbDatum, "311229")
        Assert.Equal("31.12.2029", f.tbDatum.Text)
        Verlasse(f.tbDatum, "morgen")
        Assert.Equal(Color.Red, f.tbDatum.BackColor)
        f.tbDatum.Text = "31.12.2030"
        f.tbLC2.Text = "ZZZZZ"
        Assert.Equal({"Lizenzcode ungültig!"}, Meldungen(Sub() f.btspeichern.PerformClick()))
        ' After the message the row holds the entered LC2 and date.
        Assert.Equal({"ZZZZZ", "31.12.2030"}, Abfrage("eArchiv.sdf", "Select LC2, Datum from Lizenz", 2).Single())
    End Sub
End Class
