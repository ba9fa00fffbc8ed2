' Two button handlers on the search form act on the document selected in the list view lv, using
' the shared command Bf against a SQL Server Compact database. The dossier handler loads the
' document types into a lookup and resolves the selected row to its main document. It then
' rebuilds lv's columns from the current filter options and lists the main document, followed by
' the documents whose HauptDok points at it. The paid handler checks that the selected key exists,
' then stores the entered payment date and clears the unpaid flag. Both handlers read the key from
' the column index held in SpalteDok, which the dossier handler resets whenever it rebuilds the
' columns, and each reader is closed before Bf receives its next command.
Imports System.Data.SqlServerCe

Partial Public Class FSuche
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The button turns green on every click, but nothing else happens unless a row is selected.
    ''' </summary>
    Private Sub bnDossier_Click(sender As System.Object, e As System.EventArgs) Handles bnDossier.Click
        bnDossier.ForeColor = Color.Green
        If lv.SelectedItems.Count > 0 Then
            ' The document types are keyed by DKey, and SortedDictionary.Add throws on a repeated
            ' key, so DKey values in DokArt must be distinct.
            Dim DokL As New SortedDictionary(Of String, DokArt)
            Dim r As SqlCeDataReader
            Bf.CommandText = "Select * from DokArt"

            r = Bf.ExecuteReader
            Dim Dok As DokArt
            While r.Read
                Dok = New DokArt
                Dok.DKey = r.GetValue(0)
                Dok.Gruppe = r.GetValue(1)
                Dok.Nr = r.GetValue(2)
                Dok.Bez = r.GetValue(3)
                DokL.Add(Dok.DKey, Dok)
            End While
            r.Close()
            Dim itm As ListViewItem
            itm = lv.SelectedItems(0)
            ' SpalteDok still holds the index from the column layout in place before this click,
            ' which is the layout the selected row was built with.
            Dim HDokKey As String = itm.SubItems.Item(SpalteDok).Text
            Bf.CommandText = "Select * from Idx where IKey = @IKey"
            Bf.Parameters.Clear()
            Bf.Parameters.AddWithValue("@IKey", HDokKey)
            r = Bf.ExecuteReader
            Bf.Parameters.Clear()
            Dim HauptKey As String = ""
            If r.Read Then
                ' Column 22 holds the main document's key. If it is empty, the selected document
                ' is itself the main one, so its own key in column 0 is used. For example, with
                ' selected key A, an empty column 22 gives HauptKey A, and a column 22 of B gives
                ' HauptKey B.
                HauptKey = r.GetValue(22)
                If HauptKey = "" Then HauptKey = r.GetValue(0)
                ' The list is cleared and its columns rebuilt only when the selected key is found.
                ' Otherwise the old columns and items stay, and the rows below are appended to
                ' them.
                lv.Clear()
                lv.FullRowSelect = True
                lv.Columns.Add("Dokument", 200)
                If cbPartner.Text = "" Then
                    lv.Columns.Add("Partner", 100)
                End If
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
                If tbzuSuch.Text <> "" Then
                    lv.Columns.Add("freier Zusatztext", 100)
                End If

                lv.Columns.Add("DokumentName", 300)
                ' This records where DokumentName sits so the next dossier click and btbez can
                ' read the key from it. For example, with no partner filter and no options
                ' checked, the columns are Dokument, Partner, Datum and DokumentName, giving
                ' SpalteDok 3.
                SpalteDok = lv.Columns.Count - 1
                lv.Columns.Add("Person", 150)
                lv.Columns.Add("Personen-Nr", 80)
                lv.View = View.Details
            End If
            r.Close()



            Dim DokBez As String = ""
            Bf.CommandText = "Select * from Idx where IKey = @IKey"
            Bf.Parameters.Clear()
            Bf.Parameters.AddWithValue("@IKey", HauptKey)
            r = Bf.ExecuteReader
            Bf.Parameters.Clear()
            If r.Read Then
                ' Columns 14 and 15 are joined to form the type key. A key missing from DokL
                ' leaves DokBez empty, so the row shows no document name.
                Dim Dokart As String = r.GetValue(14) & r.GetValue(15)
                If DokL.ContainsKey(Dokart) Then DokBez = DokL.Item(Dokart).Bez

                itm = lv.Items.Add(DokBez)
                ' Subitems are added under the same conditions and in the same order as the
                ' columns above, so each value lands under its own heading.
                If cbPartner.Text = "" Then
                    itm.SubItems.Add(r.GetValue(1) & " " & r.GetValue(2) & " " & r.GetValue(7))
                End If
                itm.SubItems.Add(r.GetValue(18))
                If cbDatumEing.Checked Then itm.SubItems.Add(r.GetValue(19))
                If cbDatumZlg.Checked Then itm.SubItems.Add(r.GetValue(20))
                If cbDatumErl.Checked Then itm.SubItems.Add(r.GetValue(21))
                If cbNrKD.Checked Then itm.SubItems.Add(r.GetValue(8))
                If cbLF.Checked Then itm.SubItems.Add(r.GetValue(9))
                If cbBankkonto.Checked Then itm.SubItems.Add(r.GetValue(10))
                If cbVersPol.Checked Then itm.SubItems.Add(r.GetValue(11))
                If cbBeleg.Checked Then itm.SubItems.Add(r.GetValue(16))
                If cbRG.Checked Then itm.SubItems.Add(r.GetValue(17))
                If tbzuSuch.Text <> "" Then
                    Dim ZSText As String = ""
                    ' Columns 23 to 27 are tested in turn, so when several of them contain the
                    ' search text, the last match wins. String.Contains is case-sensitive.
                    If r.GetValue(23).Contains(tbzuSuch.Text) Then ZSText = r.GetValue(23)
                    If r.GetValue(24).Contains(tbzuSuch.Text) Then ZSText = r.GetValue(24)
                    If r.GetValue(25).Contains(tbzuSuch.Text) Then ZSText = r.GetValue(25)
                    If r.GetValue(26).Contains(tbzuSuch.Text) Then ZSText = r.GetValue(26)
                    If r.GetValue(27).Contains(tbzuSuch.Text) Then ZSText = r.GetValue(27)
                    itm.SubItems.Add(ZSText)
                End If
                ' The key and columns 12 and 13 fill DokumentName, Person and Personen-Nr. The key
                ' must stay at index SpalteDok for later clicks to find it.
                itm.SubItems.Add(r.GetValue(0))
                itm.SubItems.Add(r.GetValue(12))
                itm.SubItems.Add(r.GetValue(13))
            End If
            r.Close()


            ' The documents attached to the main one are appended after its row, in the order the
            ' reader returns them.
            Bf.CommandText = "Select * from Idx where HauptDok = @HauptDok"
            Bf.Parameters.Clear()
            Bf.Parameters.AddWithValue("@HauptDok", HauptKey)
            r = Bf.ExecuteReader
            Bf.Parameters.Clear()
            While r.Read

                ' As for the main document, an unknown type leaves the name empty.
                DokBez = ""
                If DokL.ContainsKey(r.GetValue(14) & r.GetValue(15)) Then DokBez = DokL.Item(r.GetValue(14) & r.GetValue(15)).Bez

                itm = lv.Items.Add(DokBez)
                If cbPartner.Text = "" Then itm.SubItems.Add(r.GetValue(1) & " " & r.GetValue(2) & " " & r.GetValue(7))
                itm.SubItems.Add(r.GetValue(18))
                If cbDatumEing.Checked Then itm.SubItems.Add(r.GetValue(19))
                If cbDatumZlg.Checked Then itm.SubItems.Add(r.GetValue(20))
                If cbDatumErl.Checked Then itm.SubItems.Add(r.GetValue(21))
                If cbNrKD.Checked Then itm.SubItems.Add(r.GetValue(8))

                If cbLF.Checked Then itm.SubItems.Add(r.GetValue(9))
                If cbBankkonto.Checked Then itm.SubItems.Add(r.GetValue(10))
                If cbVersPol.Checked Then itm.SubItems.Add(r.GetValue(11))
                If cbBeleg.Checked Then itm.SubItems.Add(r.GetValue(16))
                If cbRG.Checked Then itm.SubItems.Add(r.GetValue(17))
                If tbzuSuch.Text <> "" Then
                    Dim ZSText As String = ""
                    If r.GetValue(23).Contains(tbzuSuch.Text) Then ZSText = r.GetValue(23)
                    If r.GetValue(24).Contains(tbzuSuch.Text) Then ZSText = r.GetValue(24)
                    If r.GetValue(25).Contains(tbzuSuch.Text) Then ZSText = r.GetValue(25)
                    If r.GetValue(26).Contains(tbzuSuch.Text) Then ZSText = r.GetValue(26)
                    If r.GetValue(27).Contains(tbzuSuch.Text) Then ZSText = r.GetValue(27)
                    itm.SubItems.Add(ZSText)
                End If
                itm.SubItems.Add(r.GetValue(0))
                itm.SubItems.Add(r.GetValue(12))
                itm.SubItems.Add(r.GetValue(13))

            End While
            r.Close()
        End If
    End Sub

    Private Sub btbez_Click(sender As System.Object, e As System.EventArgs) Handles btbez.Click
        ' Nothing happens without a date, the unpaid filter checked and a selected row. Or
        ' evaluates all three conditions, but none of them has side effects.
        If tbbezDat.Text = "" Or cbUnbez.Checked = False Or lv.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Dim itm As ListViewItem
        itm = lv.SelectedItems(0)
        Dim HDokKey As String = itm.SubItems.Item(SpalteDok).Text
        Dim r As SqlCeDataReader
        Bf.CommandText = "Select * from Idx where IKey=@IKey"
        Bf.Parameters.Clear()
        Bf.Parameters.AddWithValue("@IKey", HDokKey)
        r = Bf.ExecuteReader
        Bf.Parameters.Clear()
        ' The update runs only if the key from the selected row exists in Idx.
        If Not r.Read Then
            r.Close()
            Exit Sub
        End If
        r.Close()
        ' The date is stored as the raw text from tbbezDat, without parsing, and Unbez receives
        ' the string 'False'.
        Bf.CommandText = "Update Idx set DatumBez = @DatumBez, Unbez = 'False' where IKey = @IKey"
        Bf.Parameters.Clear()
        Bf.Parameters.AddWithValue("@DatumBez", tbbezDat.Text)
        Bf.Parameters.AddWithValue("@IKey", HDokKey)
        Bf.ExecuteNonQuery()
        Bf.Parameters.Clear()
        ' Marking the row green shows it was updated, and the row stays in the list.
        lv.SelectedItems(0).BackColor = Color.Green
    End Sub

End Class
