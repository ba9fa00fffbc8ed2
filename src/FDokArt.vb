' A Windows form for maintaining document types stored in the DokArt table of a local SQL Server
' Compact database, keyed by a five-character group plus a five-character number. Selecting a list
' row loads its fields into the text boxes. Saving inserts or updates the row, and deleting
' removes it, after which Anzeigen reloads the list. Double-clicking a row or pressing
' btÜbernehmen copies the chosen type into the FIndizieren form and closes this one. All queries
' run through one open connection and the single command Bf, and the tempStop flag suppresses
' refreshes and field clean-up while code fills the fields.
Imports System.Data.SqlServerCe

Public Class FDokArt

    Dim AlleDokArt As SortedDictionary(Of String, DokArt)
    Dim AlleDokBez As SortedDictionary(Of String, DokArt)
    ''' <summary>
    ''' Set to True while code writes the text boxes, so Anzeigen and the Leave handlers skip their
    ''' work during that time.
    ''' </summary>
    Dim tempStop As Boolean
    Dim oldkey As String
    ' -- Datenbankzugriff:
    Dim SQLDB As String = "Data Source=eArchiv.sdf"
    Dim engine As New SqlCeEngine(SQLDB)
    Dim Vrb As New SqlCeConnection(SQLDB)
    Dim Bf As SqlCeCommand = Vrb.CreateCommand

    Private Sub FDokArt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' One connection stays open until the form closes, and all queries share the command Bf.
        If Vrb.State = ConnectionState.Closed Then Vrb.Open()
        Anzeigen()
        tempStop = False
    End Sub

    Private Sub FDokArt_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Vrb.Close()
    End Sub

    Private Sub btEnde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEnde.Click
        Me.Close()
    End Sub

    Private Sub btSpeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSpeichern.Click
        ' -- Satz neu anhängen oder ggf. überschreiben:
        If tbGruppe.Text = "" Or tbNr.Text = "" Then
            ' -- nichts speichern, leere "Keys"
        Else

            ' -- ersetze in Text <tbNr>, <tbBez>
            tbNr.Text = Replace(tbNr.Text, "'", "`")
            tbBez.Text = Replace(tbBez.Text, "'", "`")
            ' Both parts are right-aligned to five characters. Group "12" and number "3" become "
            ' 12" and "    3", giving the key "   12    3". Longer input keeps only its last five
            ' characters.
            tbGruppe.Text = Microsoft.VisualBasic.Right(Space(5) + tbGruppe.Text, 5)
            tbNr.Text = Microsoft.VisualBasic.Right(Space(5) + tbNr.Text, 5)
            Dim AKey As String
            AKey = tbGruppe.Text + tbNr.Text

            Dim rd As SqlCeDataReader
            Bf.CommandText = "Select * from DokArt where DKey = @DKey"
            Bf.Parameters.Clear()
            Bf.Parameters.AddWithValue("@DKey", AKey)
            ' This lookup only decides between Update and Insert. The @DKey parameter stays in
            ' Bf.Parameters and is reused by whichever statement follows.
            rd = Bf.ExecuteReader
            If rd.Read Then
                ' -- "AKey" schon vorhanden, also Update vorbereiten und "Anzeige" neu lesen
                ' -- Update: <Bez> für "Key"
                Bf.CommandText = "Update Dokart set "
                Bf.CommandText += "Gruppe=@Gruppe, "
                Bf.CommandText += "Nr=@Nr, "
                Bf.CommandText += "Bez=@Bez"
                Bf.CommandText += " where DKey = @DKey"
            Else
                ' -- "AKey" neu anhängen:
                Bf.CommandText = "Insert into Dokart (DKey, Gruppe, Nr, Bez) values ("
                Bf.CommandText += "@DKey, "
                Bf.CommandText += "@Gruppe, "
                Bf.CommandText += "@Nr, "
                Bf.CommandText += "@Bez)"
            End If
            ' The reader is closed before the same command runs the write.
            rd.Close()
            Bf.Parameters.AddWithValue("@Gruppe", tbGruppe.Text)
            Bf.Parameters.AddWithValue("@Nr", tbNr.Text)
            Bf.Parameters.AddWithValue("@Bez", tbBez.Text)
            Bf.ExecuteNonQuery()
            Anzeigen()
        End If

    End Sub
    Private Sub tbGruppe_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbGruppe.Leave
        If tempStop = True Then Exit Sub
        ' Apostrophes are removed here, while tbNr and tbBez turn them into backticks. A field of
        ' only spaces is emptied, so the empty-key checks in the buttons still catch it.
        tbGruppe.Text = Microsoft.VisualBasic.Right(Space(5) + Replace(tbGruppe.Text, "'", ""), 5)
        If tbGruppe.Text = "     " Then tbGruppe.Text = ""
    End Sub

    Private Sub tbNr_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNr.Leave
        ' -- ersetze in Text <tbNr>
        If tempStop = True Then Exit Sub
        tbNr.Text = Microsoft.VisualBasic.Right(Space(5) + Replace(tbNr.Text, "'", "`"), 5)
        If tbNr.Text = "     " Then tbNr.Text = ""
    End Sub
    Private Sub tbBez_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbBez.Leave
        ' -- ersetze in Text <tbBez>
        If tempStop = True Then Exit Sub
        tbBez.Text = Replace(tbBez.Text, "'", "`")
    End Sub
    ''' <summary>
    ''' Rebuilds the list from every DokArt row. It is skipped while tempStop is set.
    ''' </summary>
    Private Sub Anzeigen()
        Dim rd As SqlCeDataReader
        Dim row As ListViewItem
        'Neue Zeilen der ListView anfügen:
        If Not tempStop Then

            ' Clear drops columns as well as items, so the headers are added again on each call.
            lv.Clear()
            '' - Spaltenüberschriften:
            lv.Columns.Add("Grp / Nr", 94)
            lv.Columns.Add("Bezeichnung", 300)
            lv.Columns(0).TextAlign = HorizontalAlignment.Right

            ' -- Cursor alle Sätze lesen:
            Bf.CommandText = "Select * from DokArt"
            Bf.Parameters.Clear()
            rd = Bf.ExecuteReader
            While rd.Read
                ' Ordinals 1 to 3 are read as Gruppe, Nr and Bez. The first column shows them as
                ' "Gruppe/Nr", e.g. "   12/    3".
                row = lv.Items.Add(rd.GetValue(1) & "/" & rd.GetValue(2))
                row.SubItems.Add(rd.GetValue(3))
            End While
            rd.Close()

        End If
    End Sub
    Private Sub lv_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv.DoubleClick
        ' -- Zellen in das "Form" übertragen:
        If lv.SelectedItems.Count > 0 Then
            tempStop = True
            ' - Key lesen <Id>
            Dim ad As ListViewItem = lv.SelectedItems(0)
            ' For values saved with five-character padding, the first and last five characters of
            ' "   12/    3" rebuild the key "   12    3" without the slash.
            Dim AKey As String = Microsoft.VisualBasic.Left(ad.SubItems(0).Text, 5) + Microsoft.VisualBasic.Right(ad.SubItems(0).Text, 5)
            ' -- Zellen in "Form" übertragen:
            Dim rd As SqlCeDataReader
            Bf.CommandText = "Select * from DokArt where DKey = @DKey"
            Bf.Parameters.Clear()
            Bf.Parameters.AddWithValue("@DKey", AKey)
            rd = Bf.ExecuteReader
            If rd.Read Then
                tbGruppe.Text = rd.GetValue(1)
                tbNr.Text = rd.GetValue(2)
                tbBez.Text = rd.GetValue(3)
                ' -- Rückgabe an FIndizieren:
                FIndizieren.tbDokG.Text = tbGruppe.Text
                FIndizieren.tbDokNr.Text = tbNr.Text
                FIndizieren.tbDokBez.Text = tbBez.Text
            End If
            rd.Close()
        End If

        tempStop = False
        Me.Close()
    End Sub
    Private Sub btÜbernehmen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btÜbernehmen.Click
        ' -- Nur den Text mit <Click> übernehmen
        If tbGruppe.Text = "" Or tbNr.Text = "" Then
            ' -- nichts zurückstellen, leere "Keys"
        Else

            Dim AKey As String
            ' The key is built from the field texts as they stand, without the padding that
            ' btSpeichern applies. The Leave handlers pad tbGruppe and tbNr when focus leaves
            ' them.
            AKey = tbGruppe.Text + tbNr.Text

            Dim rd As SqlCeDataReader
            Bf.CommandText = "Select * from DokArt where DKey = @DKey"
            Bf.Parameters.Clear()
            Bf.Parameters.AddWithValue("@DKey", AKey)
            rd = Bf.ExecuteReader
            If rd.Read Then
                ' -- "AKey" gefunden, also Rückgabe der Dokumentenart
                tbGruppe.Text = rd.GetValue(1)
                tbNr.Text = rd.GetValue(2)
                tbBez.Text = rd.GetValue(3)
                ' -- Rückgabe an FIndizieren:
                FIndizieren.tbDokG.Text = tbGruppe.Text
                FIndizieren.tbDokNr.Text = tbNr.Text
                FIndizieren.tbDokBez.Text = tbBez.Text
            End If
            rd.Close()
            ' The form closes only when both key fields are filled, whether or not the key was
            ' found.
            Me.Close()

        End If

    End Sub
    Private Sub lv_ItemSelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lv.ItemSelectionChanged
        ' The tempStop check keeps this handler from running again while it fills the fields
        ' itself.
        If lv.SelectedItems.Count > 0 And Not tempStop Then
            tempStop = True
            ' - Key lesen
            Dim ad As ListViewItem = lv.SelectedItems(0)
            Dim AKey As String = Microsoft.VisualBasic.Left(ad.SubItems(0).Text, 5) + Microsoft.VisualBasic.Right(ad.SubItems(0).Text, 5)
            ' -- Zellen in "Form" übertragen:
            Dim rd As SqlCeDataReader
            Bf.CommandText = "Select * from DokArt where DKey = @DKey"
            Bf.Parameters.Clear()
            Bf.Parameters.AddWithValue("@DKey", AKey)
            rd = Bf.ExecuteReader
            If rd.Read Then
                tbGruppe.Text = rd.GetValue(1)
                tbNr.Text = rd.GetValue(2)
                tbBez.Text = rd.GetValue(3)
            End If
            rd.Close()
            ' Records the key of the row last loaded into the fields.
            oldkey = AKey
        End If
        tempStop = False
    End Sub

    Private Sub btloeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btloeschen.Click
        'Zum Löschen muss:
        ' -- Satz in Abbreviation DokArt und Nr gefunden werden,
        ' -- Problem des Aktuellen oldkeys & womöglich bereits geändertem Text 
        '   der zu löschende Key muss sich in .text befinden also bei Änderung das geänderte Text.key
        If tbGruppe.Text = "" Or tbNr.Text = "" Then
            ' -- nichts löschen, leere "Keys"
        Else
            ' The same padding as in btSpeichern, so the key that is asked about and deleted
            ' matches the stored DKey format.
            tbGruppe.Text = Microsoft.VisualBasic.Right(Space(5) + tbGruppe.Text, 5)
            tbNr.Text = Microsoft.VisualBasic.Right(Space(5) + tbNr.Text, 5)
            Dim AKey As String = tbGruppe.Text + tbNr.Text
            If MsgBox("Wollen Sie die Dokumentenart " + AKey + " wirklich löschen?", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit Sub

            Dim rd As SqlCeDataReader
            Bf.CommandText = "Select * from DokArt where DKey = @DKey"
            Bf.Parameters.Clear()
            Bf.Parameters.AddWithValue("@DKey", AKey)

            rd = Bf.ExecuteReader
            ' The row's existence is read into a flag, so the reader can be closed before Delete
            ' runs on the same command.
            Dim gefunden As Boolean = rd.Read
            rd.Close()
            If gefunden Then
                ' -- "AKey" schon vorhanden, also Delete vorbereiten und "Anzeige" neu lesen
                Bf.CommandText = "Delete DokArt where DKey = @DKey"
                ' Still bound to the @DKey parameter set for the lookup above.
                Bf.ExecuteNonQuery()
            End If
            ' The list is reloaded whether or not a row was deleted.
            Anzeigen()
        End If
    End Sub
    Private Sub lvColumnClick(ByVal o As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lv.ColumnClick
        ' -- sortieren... 
        If lv.Items.Count > 0 Then

            Dim swap As String
            For i = 0 To lv.Items.Count - 1
                For m = i + 1 To lv.Items.Count - 1
                    ' An exchange sort on the clicked column, comparing upper-cased text. For each
                    ' position i, any later row that compares smaller swaps places with it. With
                    ' "b", "A", "c", the first pass swaps "b" and "A", giving A, b, c in ascending
                    ' order.
                    If UCase(lv.Items(i).SubItems(e.Column).Text) > UCase(lv.Items(m).SubItems(e.Column).Text) Then
                        ' -- swap nach "e.column".. .0 ist Gruppe, .1 ist Bez
                        swap = lv.Items(i).SubItems(0).Text
                        lv.Items(i).SubItems(0).Text = lv.Items(m).SubItems(0).Text
                        lv.Items(m).SubItems(0).Text = swap
                        swap = lv.Items(i).SubItems(1).Text
                        lv.Items(i).SubItems(1).Text = lv.Items(m).SubItems(1).Text
                        lv.Items(m).SubItems(1).Text = swap
                    End If
                Next
            Next
        End If

    End Sub
End Class
