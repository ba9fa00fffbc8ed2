Imports WindowsApplication1

''' <summary>
''' Tests for the work-queue window FBearbeiten. Bearbeiten seeds three documents, queues c, a and b
''' from FSuche and opens the queue. Aendern selects one entry and opens FAVmut. The tests then
''' click, sort and leave text boxes, and check three things: which entries sit in lvB (due) or lvT
''' (scheduled), the Vorrat table read back through Abfrage, and the history file written when a
''' case is closed.
''' </summary>
Public Class ArbeitsvorratTests
    Inherits FormTest

    ''' <summary>Queues c, a and b with "zum Bearbeiten" and opens the work queue from the search window.</summary>
    Private Function Bearbeiten() As FBearbeiten
        DreiDokumente()
        Dim s As FSuche = Forms.FSuche
        s.Show()
        ' The hits exist only after this search click; without it the lookup below finds no row
        ' and First throws.
        s.bnSuchen.PerformClick()
        ' The order c, a, b is the queue order W1 expects, and W3 relies on it differing from date
        ' order.
        For Each name In {"c.pdf", "a.pdf", "b.pdf"}
            ' Clearing first means each bnBearbeiten click queues only the one document selected
            ' in this pass.
            s.lv.SelectedItems.Clear()
            ' Column Count - 3 of the search list carries the document name; First throws when no
            ' row matches, so a missing document fails the test right here.
            s.lv.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(s.lv.Columns.Count - 3).Text = Dok(name)).Selected = True
            s.bnBearbeiten.PerformClick()
        Next
        s.bnBearbFach.PerformClick()
        Return Forms.FBearbeiten
    End Function

    Private Function Dokumente(ByVal lv As ListView) As List(Of String)
        ' The last column of lvB and lvT carries the document key, and the list keeps display
        ' order, so callers assert sequence as well as content.
        Return lv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(lv.Columns.Count - 1).Text).ToList()
    End Function

    ''' <summary>Selects the entry of the given document in the Bearbeiten list and opens FAVmut with ändern.</summary>
    Private Function Aendern(ByVal f As FBearbeiten, ByVal name As String) As FAVmut
        f.lvB.SelectedItems.Clear()
        ' IndexOf gives -1 for an unlisted document, and Items(-1) throws, so a missing entry
        ' fails the test instead of selecting another row.
        f.lvB.Items(Dokumente(f.lvB).IndexOf(Dok(name))).Selected = True
        f.bnMut.PerformClick()
        Return Forms.FAVmut
    End Function

    <Fact>
    Public Sub W1_oeffnen_zeigt_faellige_Eintraege_in_gewaehlter_Ansicht()
        Dim f As FBearbeiten = Bearbeiten()
        ' There are seventeen headers, ending with the empty one whose cells Dokumente reads;
        ' Status sits at Count - 3, which W6 uses.
        Assert.Equal({"Dokumentdatum", "Partner", "Name", "Vorname", "PLZ", "Ort", "Kunden-Nr", "Dokumentname", "Dokumentenart",
                      "Beleg-Nr", "Rechnung-Nr", "Eingang am", "in Bearbeitung seit", "Termin", "Status", "freier Text", ""},
                     f.lvB.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text))
        Assert.Equal({Dok("c.pdf"), Dok("a.pdf"), Dok("b.pdf")}, Dokumente(f.lvB))
        ' Row 1 is a.pdf because the queue keeps the insertion order c, a, b.
        Assert.Equal({"05.03.2021", "Müller Hans Berlin", "Müller"}, f.lvB.Items(1).SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(3).Select(Function(s) s.Text))
        Assert.Equal("Rechnung", f.lvB.Items(1).SubItems(8).Text)
        Assert.Equal(0, f.lvT.Items.Count)
    End Sub

    <Fact>
    Public Sub W2_Ansicht_aendern_speichert_und_baut_neu()
        Dim f As FBearbeiten = Bearbeiten()
        f.tcB.SelectedTab = f.tp3
        f.cbPerson.Checked = True
        ' With Person on, tbR11 set to "0" and Dokumentdatum off, the expected header puts Person
        ' first and drops Dokumentdatum.
        f.tbR11.Text = "0"
        f.cbDokDat.Checked = False
        ' Returning to tp1 is what applies the changed view and rebuilds the lists.
        f.tcB.SelectedTab = f.tp1
        Dim erwartet = {"Person", "Partner", "Name"}
        Assert.Equal(erwartet, f.lvB.Columns.Cast(Of ColumnHeader).Take(3).Select(Function(c) c.Text))
        Assert.Equal("Eva", f.lvB.Items(0).Text)
        f.bnEnde.PerformClick()
        ' The reopened window shows the same headers even in its empty lvT, so the view was stored
        ' rather than held in the closed form.
        Forms.FSuche.bnBearbFach.PerformClick()
        Assert.Equal(erwartet, Forms.FBearbeiten.lvT.Columns.Cast(Of ColumnHeader).Take(3).Select(Function(c) c.Text))
    End Sub

    <Fact>
    Public Sub W3_Spaltenklick_sortiert_Daten_als_Daten_und_kehrt_um()
        Dim f As FBearbeiten = Bearbeiten()
        Ereignis(f.lvB, "ColumnClick", New ColumnClickEventArgs(0))
        ' The dates are a 05.03.2021, b 10.04.2022 and c 01.01.2023. Compared as text,
        ' "01.01.2023" would come first and give c, a, b, so a, b, c shows they are compared as
        ' dates.
        Assert.Equal({Dok("a.pdf"), Dok("b.pdf"), Dok("c.pdf")}, Dokumente(f.lvB))
        Ereignis(f.lvB, "ColumnClick", New ColumnClickEventArgs(0))
        Assert.Equal({Dok("c.pdf"), Dok("b.pdf"), Dok("a.pdf")}, Dokumente(f.lvB))
        ' A different column starts ascending again, putting both Müller rows before Schmidt.
        Ereignis(f.lvB, "ColumnClick", New ColumnClickEventArgs(1))
        Assert.Equal({"Müller Hans Berlin", "Müller Hans Berlin", "Schmidt Anna Köln"}, f.lvB.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
    End Sub

    <Fact>
    Public Sub W3_Spaltenklick_in_leerer_Liste_und_nach_faellig_gewordenem_Termin()
        Dim f As FBearbeiten = Bearbeiten()
        ' A column click on the still empty lvT must not throw.
        Ereignis(f.lvT, "ColumnClick", New ColumnClickEventArgs(0))
        Abfrage("Arbeitsvorrat.sdf", "Update Vorrat set Termin = '31.12.2099'")
        f.tcB.SelectedTab = f.tp3
        ' The tab round trip rebuilds both lists, so all three now-scheduled entries land in lvT.
        f.tcB.SelectedTab = f.tp1
        Assert.Equal(3, f.lvT.Items.Count)
        Ereignis(f.lvB, "ColumnClick", New ColumnClickEventArgs(0))
        ' Setting a.pdf's Termin to today makes it due. The expected b, c shows that the column
        ' click re-reads the queue rather than only reordering, so a.pdf drops out of lvT.
        Abfrage("Arbeitsvorrat.sdf", "Update Vorrat set Termin = '" & Today.ToString("dd.MM.yyyy") & "' where VKey = '" & Dok("a.pdf") & "'")
        Ereignis(f.lvT, "ColumnClick", New ColumnClickEventArgs(0))
        Assert.Equal({Dok("b.pdf"), Dok("c.pdf")}, Dokumente(f.lvT))
    End Sub

    <Fact>
    Public Sub W4_Auswahl_oeffnet_die_Vorschau()
        Dim f As FBearbeiten = Bearbeiten()
        ' Setting Selected alone opens the preview and enables bnMut.
        f.lvB.Items(2).Selected = True
        Assert.True(Forms.FVorschau.Visible)
        Assert.Equal("Vorschau - " & Dok("b.pdf"), Forms.FVorschau.Text)
        Assert.True(f.bnMut.Enabled)
    End Sub

    <Fact>
    Public Sub W5_aendern_oeffnet_den_Eintrag()
        Dim m As FAVmut = Aendern(Bearbeiten(), "a.pdf")
        Assert.True(m.Visible)
        Assert.Equal({"Müller Hans Berlin", "Rechnung", Dok("a.pdf"), "", ""}, {m.lbPartner.Text, m.lbDokArt.Text, m.lbDateiname.Text, m.tbWartenbis.Text, m.tbStatus.Text})
    End Sub

    <Fact>
    Public Sub W6_speichern_setzt_Termin_Status_Text_und_terminiert()
        Dim f As FBearbeiten = Bearbeiten()
        Dim m As FAVmut = Aendern(f, "a.pdf")
        ' 32.13 is no valid date, so the box turns red.
        Verlasse(m.tbWartenbis, "32.13.2099")
        Assert.Equal(Color.Red, m.tbWartenbis.BackColor)
        Verlasse(m.tbWartenbis, "31.12.2099")
        Verlasse(m.tbStatus, "Rückruf's")
        m.bnspeichern.PerformClick()
        ' The apostrophe is stored as a backtick, and the free text gains a line break followed by
        ' the Termin note and the status.
        Assert.Equal({"31.12.2099", "Rückruf`s", vbCrLf & "Termin gesetzt: 31.12.2099; Rückruf`s"},
                     Abfrage("Arbeitsvorrat.sdf", "Select Termin, Status, freierText from Vorrat where VKey = '" & Dok("a.pdf") & "'", 3).Single())
        ' A future Termin moves a.pdf from the due list into lvT.
        Assert.Equal({Dok("c.pdf"), Dok("b.pdf")}, Dokumente(f.lvB))
        Assert.Equal({Dok("a.pdf")}, Dokumente(f.lvT))
        Assert.Equal("Rückruf`s", f.lvT.Items(0).SubItems(f.lvT.Columns.Count - 3).Text)
        Ereignis(f.lvT, "ColumnClick", New ColumnClickEventArgs(0))
        Assert.Equal({Dok("a.pdf")}, Dokumente(f.lvT))
    End Sub

    <Fact>
    Public Sub W5_aendern_bei_offenem_Fenster_zeigt_und_speichert_den_neuen_Eintrag()
        Dim f As FBearbeiten = Bearbeiten()
        Dim m As FAVmut = Aendern(f, "a.pdf")
        m.tbStatus.Text = "Rückruf"
        m.bnspeichern.PerformClick()
        ' Opening another entry while FAVmut is still open must show b's empty values, not a's
        ' status.
        m = Aendern(f, "b.pdf")
        Assert.Equal({Dok("b.pdf"), "", ""}, {m.lbDateiname.Text, m.tbStatus.Text, m.rtbFreitext.Text})
        m.tbStatus.Text = "erledigt"
        m.bnspeichern.PerformClick()
        ' Without a Termin, only the status is appended to the free text after a line break.
        Assert.Equal({"Rückruf", vbCrLf & "Rückruf", "erledigt", vbCrLf & "erledigt"},
                     Abfrage("Arbeitsvorrat.sdf", "Select Status, freierText from Vorrat where VKey in ('" & Dok("a.pdf") & "', '" & Dok("b.pdf") & "') order by VKey", 2).SelectMany(Function(z) z))
    End Sub

    <Fact>
    Public Sub W7_Fall_beenden_schreibt_Historie_und_entfernt_den_Eintrag()
        Dim f As FBearbeiten = Bearbeiten()
        Dim m As FAVmut = Aendern(f, "b.pdf")
        m.tbStatus.Text = "erledigt"
        ' Meldungen confirms the question when the case is closed; the history file then holds the
        ' last status and is indexed with HauptDok pointing to b.pdf.
        Meldungen(Sub() m.bnFallbeenden.PerformClick())
        Assert.Contains("letzter Status:" & vbTab & "erledigt", File.ReadAllText(Dok("b.pdf") & "-H.txt"))
        Assert.Equal({Dok("b.pdf"), "Schmidt"}, Abfrage("eArchiv.sdf", "Select HauptDok, Name from Idx where IKey = '" & Dok("b.pdf") & "-H.txt'", 2).Single())
        Assert.Empty(Abfrage("Arbeitsvorrat.sdf", "Select VKey from Vorrat where VKey = '" & Dok("b.pdf") & "'"))
        Assert.Equal({Dok("c.pdf"), Dok("a.pdf")}, Dokumente(f.lvB))
        Assert.True(m.IsDisposed)
    End Sub

    <Fact>
    Public Sub W8_Ende_schliesst_und_frischt_auf()
        Dim f As FBearbeiten = Bearbeiten()
        Dim m As FAVmut = Aendern(f, "c.pdf")
        ' Emptying lvB by hand makes the count of 3 below prove that btEnde reloads the list from
        ' the queue.
        f.lvB.Items.Clear()
        m.btEnde.PerformClick()
        Assert.True(m.IsDisposed)
        Assert.Equal(3, f.lvB.Items.Count)
        f.bnEnde.PerformClick()
        Assert.True(f.IsDisposed)
    End Sub
End Class
