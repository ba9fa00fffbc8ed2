Imports WindowsApplication1

''' <summary>
''' Tests the search window FSuche. Suche seeds the standard three documents only when Index.dat is
''' absent, so tests that write their own Index.dat keep their data. Gewaehlt runs a search and
''' selects a hit by document name, and Spalte reads a column by its header text, so assertions do
''' not depend on column positions. Tests cover filtering, date input, sorting, dossier, marking as
''' paid, clearing, group boxes and the hand-off to the queue and indexing windows.
''' </summary>
Public Class FSucheTests
    Inherits FormTest

    Private Function Suche() As FSuche
        If Not File.Exists("Index.dat") Then DreiDokumente()
        Dim f As FSuche = Forms.FSuche
        f.Show()
        Return f
    End Function

    ''' <summary>Searches and selects the hit with the given document name.</summary>
    Private Function Gewaehlt(ByVal dokName As String, Optional ByVal unbezahlt As Boolean = False) As FSuche
        Dim f As FSuche = Suche()
        f.cbUnbez.Checked = unbezahlt
        f.bnSuchen.PerformClick()
        ' IndexOf gives -1 for a missing hit and Items(-1) throws, so the test fails here.
        Dim nr As Integer = Spalte(f, "DokumentName").IndexOf(Dok(dokName))
        f.lv.Items(nr).Selected = True
        Return f
    End Function

    Private Function Spalte(ByVal f As FSuche, ByVal titel As String) As List(Of String)
        ' First throws when no header has this text.
        Dim nr As Integer = f.lv.Columns.Cast(Of ColumnHeader).First(Function(c) c.Text = titel).Index
        Return f.lv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(nr).Text).ToList()
    End Function

    <Fact>
    Public Sub S1_Start_legt_das_Archiv_an_und_fuellt_Partner_und_Pfad()
        Dim f As FSuche = Suche()
        ' Showing the window creates eArchiv.sdf and fills partners and the docs path.
        Assert.True(File.Exists("eArchiv.sdf"))
        Assert.Equal({"Müller Hans Berlin", "Schmidt Anna Köln"}, f.cbPartner.Items.Cast(Of String))
        Assert.Equal({Path.Combine(Ordner, "docs")}, f.cbDokPfad.Items.Cast(Of String))
    End Sub

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub S2_ohne_gueltige_Lizenz_hoechstens_20_Treffer(ByVal mitErfundenemCode As Boolean)
        ' Twenty-two matching rows exceed the limit of 20 that applies without a valid licence.
        Datei("Index.dat", Enumerable.Range(1, 22).Select(Function(i) IdxZeile("d" & i & ".pdf", "Müller", "Hans", "Berlin", "    1", "05.03.2021")).ToArray())
        ' The second case adds a licence with an invented code, which must be limited the same way
        ' as no licence.
        If mitErfundenemCode Then Datei("Lizenz.dat", "Test GmbH·12345·Testort·ABCDE·FGHIJ·KLMNO·PQRST·UVWXY·31.12.2099")
        Dim f As FSuche = Suche()
        Dim texte As List(Of String) = Meldungen(Sub() f.bnSuchen.PerformClick())
        Assert.Equal(20, f.lv.Items.Count)
        Assert.StartsWith("Lizenz ungültig oder abgelaufen", Assert.Single(texte))
    End Sub

    <Fact>
    Public Sub S3_suchen_filtert_und_zaehlt_die_Treffer()
        Dim f As FSuche = Suche()
        ' Lowercase "müller" still matches. With the date from 01.01.2022 on, a.pdf (2021) drops
        ' out, leaving only c.pdf.
        f.cbPartner.Text = "müller"
        f.tbDatumvom.Text = "01.01.2022"
        f.cbDatumDok.Checked = True
        f.bnSuchen.PerformClick()
        Assert.Equal({Dok("c.pdf")}, Spalte(f, "DokumentName"))
        Assert.Equal({"Brief"}, Spalte(f, "Dokument"))
        Assert.Equal("1 Treffer", f.rtbIndex.Text)
        f.cbPartner.Text = "*köln*"
        f.tbDatumvom.Text = ""
        ' "*köln*" with the text "steuer" finds nothing; without the partner the text still
        ' matches "Steuer 2021" regardless of case.
        f.tbzuSuch.Text = "steuer"
        f.bnSuchen.PerformClick()
        Assert.Equal("0 Treffer", f.rtbIndex.Text)
        f.cbPartner.Text = ""
        f.bnSuchen.PerformClick()
        Assert.Equal({"Steuer 2021"}, Spalte(f, "freier Zusatztext"))
        ' "*" alone matches all three documents.
        f.cbPartner.Text = "*"
        f.tbzuSuch.Text = ""
        f.bnSuchen.PerformClick()
        Assert.Equal("3 Treffer", f.rtbIndex.Text)
    End Sub

    <Fact>
    Public Sub S4_Datumsfelder_erweitern_pruefen_und_faerben()
        Dim f As FSuche = Suche()
        f.tbDatumvom.Text = "050321"
        Ereignis(f.tbDatumvom, "Leave")
        Assert.Equal("05.03.2021", f.tbDatumvom.Text)
        ' 31.02 does not exist, so the box is emptied and turned red.
        f.tbDatumbis.Text = "31.02.2021"
        Ereignis(f.tbDatumbis, "Leave")
        Assert.Equal("", f.tbDatumbis.Text)
        Assert.Equal(Color.Red, f.tbDatumbis.BackColor)
        ' Single-digit day and month are padded and the two-digit year expanded.
        f.tbbezDat.Text = "1.7.21"
        Ereignis(f.tbbezDat, "Leave")
        Assert.Equal("01.07.2021", f.tbbezDat.Text)
    End Sub

    <Fact>
    Public Sub S5_Dokumentart_wird_nachgeschlagen()
        Dim f As FSuche = Suche()
        f.tbDokArtG.Text = "1"
        Ereignis(f.tbDokArtG, "Leave")
        f.tbDokArtNr.Text = "2"
        Ereignis(f.tbDokArtNr, "Leave")
        ' The number is padded to five characters before the lookup of Brief.
        Assert.Equal("    2", f.tbDokArtNr.Text)
        Assert.Equal("Brief", f.tbDokArtBez.Text)
    End Sub

    <Fact>
    Public Sub S6_Auswahl_zeigt_Indexdaten_und_Vorschau()
        Dim f As FSuche = Gewaehlt("a.pdf")
        Assert.StartsWith("Dokumentname: " & Dok("a.pdf"), f.rtbIndex.Text)
        Assert.Contains("Rechnung", f.rtbIndex.Text)
        Assert.Contains("ist noch zu bezahlen", f.rtbIndex.Text)
        Assert.True(Forms.FVorschau.Visible)
        Assert.Equal("Vorschau - " & Dok("a.pdf"), Forms.FVorschau.Text)
    End Sub

    <Fact>
    Public Sub S7_Spaltenklick_sortiert_Daten_als_Daten_und_kehrt_um()
        Dim f As FSuche = Suche()
        f.bnSuchen.PerformClick()
        Ereignis(f.lv, "ColumnClick", New ColumnClickEventArgs(2))
        ' As text "01.01.2023" would sort first, so this order shows the column is compared as
        ' dates.
        Assert.Equal({"05.03.2021", "10.04.2022", "01.01.2023"}, Spalte(f, "Datum"))
        Ereignis(f.lv, "ColumnClick", New ColumnClickEventArgs(2))
        Assert.Equal({"01.01.2023", "10.04.2022", "05.03.2021"}, Spalte(f, "Datum"))
        ' Whole rows move with the sort, not just the date cells.
        Assert.Equal({Dok("c.pdf"), Dok("b.pdf"), Dok("a.pdf")}, Spalte(f, "DokumentName"))
    End Sub

    <Fact>
    Public Sub S7_Spaltenklick_bei_Text_und_Zeilennummer_wie_in_anderer_Zeile()
        ' The partner "A Hans Berlin1" in row 1 and "A Hans Berlin" in row 11 both gave the key "A Hans Berlin11".
        Datei("Index.dat", Enumerable.Range(1, 11).Select(Function(i) IdxZeile("d" & i & ".pdf", "A", "Hans", If(i = 1, "Berlin1", If(i = 11, "Berlin", "Köln")), "    1", "05.03.2021")).ToArray())
        Dim f As FSuche = Suche()
        f.bnSuchen.PerformClick()
        Ereignis(f.lv, "ColumnClick", New ColumnClickEventArgs(1))
        ' Take(3) checks only the head; the nine Köln rows follow.
        Assert.Equal({"A Hans Berlin", "A Hans Berlin1", "A Hans Köln"}, Spalte(f, "Partner").Take(3))
    End Sub

    <Fact>
    Public Sub S8_Dossier_listet_Haupt_und_Unterdokumente()
        DreiDokumente()
        ' d.pdf names a.pdf as its main document and has a type group with no description, hence
        ' the empty Dokument cell.
        File.AppendAllLines("Index.dat", {IdxZeile("d.pdf", "Müller", "Hans", "Berlin", "    9", "01.02.2023", hauptDok:=Dok("a.pdf"))})
        Dim f As FSuche = Gewaehlt("c.pdf")
        ' c.pdf belongs to a.pdf, so the dossier lists the main document first and then its
        ' sub-documents.
        f.bnDossier.PerformClick()
        Assert.Equal({Dok("a.pdf"), Dok("c.pdf"), Dok("d.pdf")}, Spalte(f, "DokumentName"))
        Assert.Equal({"Rechnung", "Brief", ""}, Spalte(f, "Dokument"))
    End Sub

    <Fact>
    Public Sub S9_bezahlt_setzt_Datum_und_faerbt_gruen()
        ' The unpaid filter keeps a.pdf and enables btbez.
        Dim f As FSuche = Gewaehlt("a.pdf", unbezahlt:=True)
        Assert.True(f.btbez.Enabled)
        f.tbbezDat.Text = "15.06.2024"
        f.btbez.PerformClick()
        Assert.Equal(Color.Green, f.lv.SelectedItems(0).BackColor)
        f.bnSuchen.PerformClick()
        ' The paid document no longer matches the unpaid search.
        Assert.Equal(0, f.lv.Items.Count)
        Gewaehlt("a.pdf")
        Assert.Contains("Zahlungsdatum: 15.06.2024", f.rtbIndex.Text)
        Assert.Contains("ist bezahlt", f.rtbIndex.Text)
    End Sub

    <Fact>
    Public Sub S10_Maske_leeren()
        Dim f As FSuche = Gewaehlt("a.pdf")
        f.tbPerson.Text = "Eva"
        f.cbDatumAlle.Checked = True
        ' bnLeer clears fields, boxes, hits and index text, and leaves the preview empty.
        f.bnLeer.PerformClick()
        Assert.Equal("", f.tbPerson.Text)
        Assert.False(f.cbDatumDok.Checked)
        Assert.Equal(0, f.lv.Items.Count)
        Assert.Equal("", f.rtbIndex.Text)
        Assert.Equal("Vorschau - (leer)", Forms.FVorschau.Text)
    End Sub

    <Fact>
    Public Sub S11_Alle_Boxen_setzen_ihre_Gruppe()
        Dim f As FSuche = Suche()
        f.cbNrAlle.Checked = True
        Assert.True(f.cbRG.Checked And f.cbPersonNr.Checked And f.cbVersPol.Checked)
        f.cbNrAlle.Checked = False
        Assert.False(f.cbRG.Checked Or f.cbPersonNr.Checked Or f.cbVersPol.Checked)
        f.cbDatumAlle.Checked = True
        Assert.True(f.cbDatumErl.Checked And f.cbDatumZlg.Checked)
        f.cbDatumAlle.Checked = False
        Assert.False(f.cbDatumErl.Checked Or f.cbDatumZlg.Checked)
    End Sub

    <Fact>
    Public Sub S12_zum_Bearbeiten_einmal_in_den_Arbeitsvorrat()
        Dim f As FSuche = Gewaehlt("b.pdf")
        f.bnBearbeiten.PerformClick()
        ' The second click must not add a second queue row; inAFach holds today's date.
        f.bnBearbeiten.PerformClick()
        Dim vorrat = Abfrage("Arbeitsvorrat.sdf", "Select VKey, inAFach from Vorrat", 2)
        Assert.Equal(Dok("b.pdf"), Assert.Single(vorrat)(0))
        Assert.Equal(Today.ToString("dd.MM.yyyy"), vorrat(0)(1))
    End Sub

    <Fact>
    Public Sub S13_Bearbeitungsfach_oeffnet_den_Arbeitsvorrat()
        Dim f As FSuche = Suche()
        f.bnBearbFach.PerformClick()
        Assert.True(Forms.FBearbeiten.Visible)
    End Sub

    <Fact>
    Public Sub S14_indizieren_uebergibt_das_Dokument()
        Dim f As FSuche = Gewaehlt("b.pdf")
        ' The selected document and its partner are handed to FIndizieren.
        f.bnIndex.PerformClick()
        Assert.True(Forms.FIndizieren.Visible)
        Assert.Equal(Dok("b.pdf"), Forms.FIndizieren.lbDokName.Text)
        Assert.Equal("Schmidt", Forms.FIndizieren.tbPName.Text)
    End Sub

    <Fact>
    Public Sub S15_Ende_schliesst_das_Programm()
        Dim f As FSuche = Suche()
        f.bnEnde.PerformClick()
        Assert.True(f.IsDisposed)
    End Sub
End Class
