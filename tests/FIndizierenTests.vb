Imports WindowsApplication1

''' <summary>
''' Tests the indexing window FIndizieren, which loads a document, collects partner, person, number,
''' type and date fields, and writes them to eArchiv.sdf. It can also queue the document in
''' Arbeitsvorrat.sdf. NeuerPartner clears the form with cbHoldIdx off and fills a complete new
''' partner, so one Button5 click after it writes Partner, Person, four Nummern rows and an Idx row.
''' Tests check the boxes after Leave events raised through Verlasse, dialogs answered through
''' Meldungen, and rows read back through Abfrage.
''' </summary>
Public Class FIndizierenTests
    Inherits FormTest

    ''' <summary>Fills a new partner with person and all four numbers.</summary>
    Private Sub NeuerPartner(ByVal f As FIndizieren)
        ' cbHoldIdx must be off before Neu; with it on, Neu keeps partner and numbers, as I3
        ' shows.
        f.cbHoldIdx.Checked = False
        f.NeuToolStripMenuItem.PerformClick()
        f.cbAnrede.Text = "Frau Dr."
        f.tbPName.Text = "Weber"
        f.tbPVName.Text = "Lisa"
        f.tbPOrt.Text = "Bonn"
        f.tbPerson.Text = "Tom"
        f.tbKDNr.Text = "K7"
        f.tbLFNr.Text = "L7"
        f.tbBKonto.Text = "B7"
        f.tbVPolice.Text = "V7"
        ' Group and number are given already padded to five characters, the stored form.
        f.tbDokG.Text = "    1"
        f.tbDokNr.Text = "    1"
    End Sub

    <Fact>
    Public Sub I1_Dokument_oeffnen_laedt_die_Indexwerte()
        Dim f As FIndizieren = Indizieren()
        ' Cancelling the file dialog loads nothing, so Button10 stays disabled.
        Meldungen(Sub() f.Button1.PerformClick(), DialogResult.Cancel)
        Assert.False(f.Button10.Enabled)
        ' The chosen file's index fills the fields and opens the preview; cbZuBez reflects that
        ' a.pdf is unpaid.
        Meldungen(Sub() f.Button1.PerformClick(), datei:=Dok("a.pdf"))
        Assert.Equal(Dok("a.pdf"), f.lbDokName.Text)
        Assert.Equal("Müller", f.tbPName.Text)
        Assert.Equal("Rechnung", f.tbDokBez.Text)
        Assert.True(f.cbZuBez.Checked)
        Assert.Equal("Vorschau - " & Dok("a.pdf"), Forms.FVorschau.Text)
    End Sub

    <Fact>
    Public Sub I2_speichern_schreibt_Anrede_Partner_Person_Nummern_Index_und_reiht_ein()
        Dim f As FIndizieren = Indizieren()
        File.WriteAllText(Dok("d.pdf"), "d")
        f.lbDokName.Text = Dok("d.pdf")
        NeuerPartner(f)
        ' With this box checked, saving also queues the document, which the Vorrat row below
        ' confirms.
        f.cbzubearbeiten.Checked = True
        f.Button5.PerformClick()
        Assert.Contains("Frau Dr.", f.cbAnrede.Items.Cast(Of String))
        ' The partner key is name, first name and city joined by spaces.
        Assert.Equal({"Weber Lisa Bonn", "Frau Dr."}, Abfrage("eArchiv.sdf", "Select PKey, Anrede from Partner where Name = 'Weber'", 2).Single())
        ' The person key is the partner key followed directly by the person name.
        Assert.Equal({"Weber Lisa BonnTom", "Tom"}, Abfrage("eArchiv.sdf", "Select PKey, Person from Person where Partner = 'Weber Lisa Bonn'", 2).Single())
        ' Each of the four number boxes becomes its own row, here ordered by kind.
        Assert.Equal({"Bankkonto-Nr", "Kunden-Nr", "Nr bei Lieferant", "VersPolice-Nr"},
                     Abfrage("eArchiv.sdf", "Select Art from Nummern where Partner = 'Weber Lisa Bonn' order by Art").Select(Function(z) z(0)))
        Assert.Equal({"Weber", "    1"}, Abfrage("eArchiv.sdf", "Select Name, DokNr from Idx where IKey = '" & Dok("d.pdf") & "'", 2).Single())
        Assert.Equal(Dok("d.pdf"), Abfrage("Arbeitsvorrat.sdf", "Select VKey from Vorrat").Single()(0))

        f.tbDokNr.Text = "    2"
        ' A second save of the same document updates its Idx row; Single shows no duplicate was
        ' added.
        f.Button5.PerformClick()
        Assert.Equal("    2", Abfrage("eArchiv.sdf", "Select DokNr from Idx where IKey = '" & Dok("d.pdf") & "'").Single()(0))
    End Sub

    <Fact>
    Public Sub I2_ohne_Dokument_oder_Partner_wird_nichts_gespeichert()
        Dim f As FIndizieren = Indizieren()
        Assert.Equal("kein Dokument geladen", f.lbDokName.Text)
        NeuerPartner(f)
        f.Button5.PerformClick()
        ' Without a loaded document the label turns red, and not even the partner is written.
        Assert.Equal(Color.Red, f.lbDokName.BackColor)
        Assert.Empty(Abfrage("eArchiv.sdf", "Select PKey from Partner where Name = 'Weber'"))

        File.WriteAllText(Dok("d.pdf"), "d")
        f.lbDokName.Text = Dok("d.pdf")
        f.cbHoldIdx.Checked = False
        f.NeuToolStripMenuItem.PerformClick()
        ' A document with an emptied form still writes no Idx row.
        f.Button5.PerformClick()
        Assert.Empty(Abfrage("eArchiv.sdf", "Select IKey from Idx where IKey = '" & Dok("d.pdf") & "'"))
    End Sub

    <Fact>
    Public Sub I3_Neu_leert_alles_oder_nur_was_eArchiv_ini_abschaltet()
        Dim f As FIndizieren = Indizieren()
        f.lbDokName.Text = Dok("a.pdf")
        ' With cbHoldIdx on, Neu keeps partner and numbers but clears document type and aliases.
        f.NeuToolStripMenuItem.PerformClick()
        Assert.Equal("Müller", f.tbPName.Text)
        Assert.Equal("K100", f.tbKDNr.Text)
        Assert.Equal("", f.tbDokG.Text)
        Assert.Equal("", f.tbAlias1.Text)
        f.cbHoldIdx.Checked = False
        f.Button7.PerformClick()
        Assert.Equal("", f.tbPName.Text)
        Assert.Equal("", f.tbKDNr.Text)
    End Sub

    <Fact>
    Public Sub I4_naechstes_Dokument_ohne_Indexwerte()
        Dim f As FIndizieren = Indizieren()
        File.WriteAllText(Dok("d.pdf"), "d")
        File.WriteAllText(Dok("e.pdf"), "e")
        ' With no document loaded, the next-document command leaves the label unchanged.
        f.NächstesDokumentToolStripMenuItem.PerformClick()
        Assert.Equal("kein Dokument geladen", f.lbDokName.Text)
        f.lbDokName.Text = Dok("c.pdf")
        f.tbRGNr.Text = "R9"
        ' The command first saves c.pdf's fields, RGNr R9 included, then loads d.pdf as the first
        ' unindexed file.
        f.NächstesDokumentToolStripMenuItem.PerformClick()
        Assert.Equal("R9", Abfrage("eArchiv.sdf", "Select RGNr from Idx where IKey = '" & Dok("c.pdf") & "'").Single()(0))
        Assert.Equal(Dok("d.pdf"), f.lbDokName.Text)
        Assert.Equal("noch zu indizierende Dokumente: 2", f.lv2.Columns(0).Text)
        Assert.Equal({Dok("d.pdf"), Dok("e.pdf")}, f.lv2.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        f.NächstesDokumentToolStripMenuItem.PerformClick()
        Assert.Equal(Dok("e.pdf"), f.lbDokName.Text)
        ' Thumbs.db is skipped, and d and e are both saved by now, so the command reports that
        ' everything is indexed.
        File.WriteAllText(Dok("Thumbs.db"), "")
        Dim texte = Meldungen(Sub() f.NächstesDokumentToolStripMenuItem.PerformClick())
        Assert.Equal({"Es sind alle Dokumente dieses Verzeichnisses indiziert"}, texte)
    End Sub

    <Fact>
    Public Sub I4_naechstes_Dokument_behaelt_nur_was_eArchiv_ini_einschaltet()
        Dim f As FIndizieren = Indizieren()
        File.WriteAllText(Dok("e.pdf"), "e")
        Meldungen(Sub() f.Button1.PerformClick(), datei:=Dok("c.pdf"))
        ' Opening c.pdf also shows its main document a.pdf.
        Assert.Equal(Dok("a.pdf"), f.lbHauptDok.Text)
        f.Button10.PerformClick()
        Assert.Equal(Dok("e.pdf"), f.lbDokName.Text)
        ' Partner, number and person carry over to e.pdf, while RGNr, type and main document are
        ' cleared.
        Assert.Equal({"Müller", "K100", "Eva", "", "", ""}, {f.tbPName.Text, f.tbKDNr.Text, f.tbPerson.Text, f.tbRGNr.Text, f.tbDokBez.Text, f.lbHauptDok.Text})
    End Sub

    <Fact>
    Public Sub I5_Indexwerte_loeschen_nach_OK()
        Dim f As FIndizieren = Indizieren()
        f.lbDokName.Text = Dok("b.pdf")
        ' Cancelling the question keeps the Idx row; the menu item asks and deletes on
        ' confirmation.
        Meldungen(Sub() f.Button11.PerformClick(), DialogResult.Cancel)
        Assert.Single(Abfrage("eArchiv.sdf", "Select IKey from Idx where IKey = '" & Dok("b.pdf") & "'"))
        Dim texte = Meldungen(Sub() f.IndexwertelöschenToolStripMenuItem.PerformClick())
        Assert.Equal({"Sie wollen die Indexwerte diese Dokumentes löschen?"}, texte)
        Assert.Empty(Abfrage("eArchiv.sdf", "Select IKey from Idx where IKey = '" & Dok("b.pdf") & "'"))
    End Sub

    <Fact>
    Public Sub I6_Hauptdokument_klammern()
        Dim f As FIndizieren = Indizieren()
        f.lbDokName.Text = Dok("b.pdf")
        ' Button9 picks the main document through the file dialog, and saving stores it as
        ' HauptDok.
        Meldungen(Sub() f.Button9.PerformClick(), datei:=Dok("a.pdf"))
        Assert.Equal(Dok("a.pdf"), f.lbHauptDok.Text)
        f.Button5.PerformClick()
        Assert.Equal(Dok("a.pdf"), Abfrage("eArchiv.sdf", "Select HauptDok from Idx where IKey = '" & Dok("b.pdf") & "'").Single()(0))
    End Sub

    <Fact>
    Public Sub I7_Nummern_fuellen_den_Partner()
        Dim f As FIndizieren = Indizieren()
        ' Leaving a known number looks up its owner and fills name and city.
        Verlasse(f.tbLFNr, "L200")
        Assert.Equal("Müller", f.tbPName.Text)
        Assert.Equal("Berlin", f.tbPOrt.Text)

        File.WriteAllText(Dok("d.pdf"), "d")
        f.lbDokName.Text = Dok("d.pdf")
        NeuerPartner(f)
        f.Button5.PerformClick()
        f.cbHoldIdx.Checked = False
        f.Button7.PerformClick()
        ' After Weber is saved, V7 alone restores name and salutation on a cleared form.
        Verlasse(f.tbVPolice, "V7")
        Assert.Equal("Weber", f.tbPName.Text)
        Assert.Equal("Frau Dr.", f.cbAnrede.Text)
    End Sub

    <Fact>
    Public Sub I8_Dokumentart_wird_nachgeschlagen()
        Dim f As FIndizieren = Indizieren()
        ' Leave pads the group to five characters, and once the number is known the description is
        ' looked up.
        Verlasse(f.tbDokG, "1")
        Verlasse(f.tbDokNr, "2")
        Assert.Equal("    1", f.tbDokG.Text)
        Assert.Equal("Brief", f.tbDokBez.Text)
    End Sub

    <Fact>
    Public Sub I9_Datumsfelder_und_zu_bezahlen()
        Dim f As FIndizieren = Indizieren()
        f.cbZuBez.Checked = True
        ' Entering a payment date expands it and clears the to-be-paid box.
        Verlasse(f.tbZlgDat, "150624")
        Assert.Equal("15.06.2024", f.tbZlgDat.Text)
        Assert.False(f.cbZuBez.Checked)
        ' Day 32 is invalid, so the box is emptied and turned red.
        Verlasse(f.tbErlDat, "32.01.24")
        Assert.Equal("", f.tbErlDat.Text)
        Assert.Equal(Color.Red, f.tbErlDat.BackColor)
    End Sub

    <Fact>
    Public Sub I10_Apostrophe_werden_Backticks()
        Dim f As FIndizieren = Indizieren()
        ' Leave replaces apostrophes with backticks, as the queue status does.
        Verlasse(f.tbPName, "O'Neil")
        Verlasse(f.tbAlias3, "Peter's")
        Assert.Equal("O`Neil", f.tbPName.Text)
        Assert.Equal("Peter`s", f.tbAlias3.Text)
    End Sub

    <Fact>
    Public Sub I11_Menues_Knoepfe_und_Beschriftungen_oeffnen_ihre_Fenster()
        Dim f As FIndizieren = Indizieren()
        f.DokumentenartToolStripMenuItem.PerformClick()
        f.Button2.PerformClick()
        Ereignis(f.Label16, "Click")
        f.EinstellungenToolStripMenuItem.PerformClick()
        f.LizenzToolStripMenuItem.PerformClick()
        ' FDokOhneIndex stays visible even when the following message is cancelled.
        Meldungen(Sub() f.Button12.PerformClick(), DialogResult.Cancel)
        For Each fenster As Form In {Forms.FDokArt, Forms.FPartner, Forms.FPerson, Forms.FEinstellungen, Forms.FLizenz, Forms.FDokOhneIndex}
            Assert.True(fenster.Visible, fenster.Name)
        Next
        ' Label12 opens FNummern with VersPol checked, and Label11 then switches it to LFNr.
        Ereignis(f.Label12, "Click")
        Assert.True(Forms.FNummern.Visible And Forms.FNummern.rbVersPol.Checked)
        Ereignis(f.Label11, "Click")
        Assert.True(Forms.FNummern.rbLFNr.Checked)
        Assert.StartsWith("eArchiv Version", Meldungen(Sub() f.ÜberToolStripMenuItem.PerformClick()).Single())
    End Sub

    <Fact>
    Public Sub I12_Ende_frischt_die_Suche_auf_und_schliesst()
        Dim f As FIndizieren = Indizieren()
        File.WriteAllText(Dok("d.pdf"), "d")
        f.lbDokName.Text = Dok("d.pdf")
        NeuerPartner(f)
        f.Button5.PerformClick()
        ' Button4 closes the window and refreshes FSuche's partner list with the newly saved
        ' partner.
        f.Button4.PerformClick()
        Assert.True(f.IsDisposed)
        Assert.Contains("Weber Lisa Bonn", Forms.FSuche.cbPartner.Items.Cast(Of String))
    End Sub
End Class
