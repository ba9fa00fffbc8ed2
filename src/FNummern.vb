' A Windows Forms dialog that lists, filters, edits and deletes the numbers stored in the Nummern
' table of a local SQL Server Compact database, each tied to a type and a partner. The list can be
' built in two orders. Anzeigen reads rows sorted by NKey, and AnzeigenP sorts them by partner in
' memory. Selecting a row loads it into the edit controls and remembers its key in oldkey, which
' later save and delete operations act on. Double-click or Übernehmen copies the number and the
' partner's address data into FIndizieren and closes the dialog. All database work shares one
' connection and one command object.
Imports System.Data.SqlServerCe
Public Class FNummern

    'Hashtabelle oder Dictionary (in Visual Basic) machen Listen in geordneter Reihenfolge auf einfache Weise
    Private AlleNummern As SortedDictionary(Of String, Nummer)
    Private AlleNummernP As SortedDictionary(Of String, Nummer)
    Private AllePartner As SortedDictionary(Of String, Partner)
    'für das Ausschalten einer Funktion anzeigen um ein "Ereignis" 
    Private tempStop As Boolean

    Private tempWert As String
    ''' <summary>
    ''' NKey of the row last selected in the list or last saved. Speichern replaces this row and
    ''' Löschen deletes it. It stays Nothing until a row is selected.
    ''' </summary>
    Private oldkey As String

    'Datenbank
    Private SQLDB As String = "Data Source=eArchiv.sdf"
    Private engine As New SqlCeEngine(SQLDB)
    ''' <summary>
    ''' One connection serves the whole lifetime of the form. Load and Anzeigen open it if it is
    ''' closed, and FormClosed closes it.
    ''' </summary>
    Dim Vrb As New SqlCeConnection(SQLDB)
    ''' <summary>
    ''' A single command is reused by every handler. Each one sets CommandText and clears Parameters
    ''' before binding its own, so no parameters are left over from an earlier query.
    ''' </summary>
    Dim Bf As SqlCeCommand = Vrb.CreateCommand()

    ''' <summary>
    ''' Releases the shared connection. A later Load or Anzeigen reopens it if the form is shown
    ''' again.
    ''' </summary>
    Private Sub FNummern_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Vrb.Close()
    End Sub

    ''' <summary>
    ''' Opens the database, fills the partner combo, and preselects a filter if none is set. It then
    ''' builds the list, sorted by partner if a partner text exists and by number otherwise.
    ''' </summary>
    Private Sub FNummern_Load(sender As Object, e As EventArgs) Handles Me.Load

        If Vrb.State = ConnectionState.Closed Then
            Vrb.Open()
        End If

        ' Only the first column of each Partner row goes into the combo. Speichern later looks
        ' that same text up as PKey.
        Bf.CommandText = "Select * from Partner"
        Dim Breader As SqlCeDataReader = Bf.ExecuteReader()

        While Breader.Read()
            Me.cbPartner.Items.Add(Breader.GetValue(0))
        End While
        Breader.Close()

        ' Defaults to "Alle" only when none of the four specific type buttons is already checked.
        If Not rbKDNr.Checked Then
            If Not rbLFNr.Checked Then
                If Not rbBankKto.Checked Then
                    If Not rbVersPol.Checked Then ' sonst standartmäsig einschalten
                        rbAlle.Checked = True
                        ' Setting rbAlle before raising tempStop lets its CheckedChanged handler
                        ' build the list once. The flag then blocks the combo's change event while
                        ' the partner text is assembled from FIndizieren.
                        tempStop = True
                        If FIndizieren.tbPName.Text <> "" Then
                            Me.cbPartner.Text = FIndizieren.tbPName.Text & " " & FIndizieren.tbPVName.Text & " " & FIndizieren.tbPOrt.Text
                        End If
                        tempStop = False
                    End If
                End If
            End If
        End If

        ' When a partner name was carried over, the list is sorted and filtered by partner.
        ' Otherwise the unfiltered list sorted by number is shown.
        If cbPartner.Text <> "" Then
            AnzeigenP()
        End If

        If cbPartner.Text = "" Then
            Anzeigen()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the whole list from the database on every keystroke, so the number filter follows
    ''' the typed text.
    ''' </summary>
    Private Sub tbNr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNr.TextChanged
        Call Anzeigen()

    End Sub

    ''' <summary>
    ''' Choosing a partner switches the list to partner order.
    ''' </summary>
    Private Sub cbPartner_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPartner.SelectedIndexChanged
        Call AnzeigenP()
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for both the button being cleared and the one being set. The Checked
    ''' test makes only the newly selected button trigger a rebuild. The other type buttons follow
    ''' the same pattern.
    ''' </summary>
    Private Sub rbAlle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAlle.CheckedChanged
        If Me.rbAlle.Checked Then
            Call Anzeigen()
        End If
    End Sub

    Private Sub rbKDNr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbKDNr.CheckedChanged
        If Me.rbKDNr.Checked Then
            Call Anzeigen()
        End If
    End Sub

    Private Sub rbLFNr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbLFNr.CheckedChanged
        If Me.rbLFNr.Checked Then
            Call Anzeigen()
        End If
    End Sub

    Private Sub rbBankKto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbBankKto.CheckedChanged
        If Me.rbBankKto.Checked Then
            Call Anzeigen()
        End If
    End Sub

    Private Sub rbVersPol_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbVersPol.CheckedChanged
        If Me.rbVersPol.Checked Then
            Call Anzeigen()
        End If
    End Sub

    Private Sub lv_DblClick(ByVal sender As Object, ByVal e As EventArgs) Handles lv.DoubleClick
        If lv.SelectedItems.Count > 0 Then
            Dim selectedItem As ListViewItem = lv.SelectedItems(0)
            ' Rebuilds NKey from the row as Nummer & Art & Partner, using SubItems 0, 2 and 1. For
            ' example, "4711" with Partner "Meier" and Art "Kunden-Nr" gives "4711Kunden-NrMeier".
            Dim nKey As String = selectedItem.SubItems(0).Text & selectedItem.SubItems(2).Text & selectedItem.SubItems(1).Text
            ' When a number, a partner and a specific type are all set in the controls, the key is
            ' built from the controls instead of from the clicked row.
            If Me.tbNr.Text <> "" And Me.cbPartner.Text <> "" And Not rbAlle.Checked Then
                Dim art As String = ""
                If Me.rbBankKto.Checked Then art = "Bankkonto-Nr"
                If Me.rbKDNr.Checked Then art = "Kunden-Nr"
                If Me.rbLFNr.Checked Then art = "Nr bei Lieferant"
                If Me.rbVersPol.Checked Then art = "VersPolice-Nr"
                nKey = Me.tbNr.Text & art & Me.cbPartner.Text
            End If
            Bf.Parameters.Clear()
            Bf.CommandText = "Select * from Nummern where NKey = @NKey"
            Bf.Parameters.AddWithValue("@NKey", nKey)
            Dim Inhalt2 As SqlCeDataReader = Bf.ExecuteReader()
            Dim pid As String = ""
            ' The Art column decides which FIndizieren field receives the number. The Partner
            ' column becomes the key for the address lookup.
            If Inhalt2.Read Then
                If Inhalt2.GetValue(2) = "Kunden-Nr" Then FIndizieren.tbKDNr.Text = Inhalt2.GetValue(1)
                If Inhalt2.GetValue(2) = "Nr bei Lieferant" Then FIndizieren.tbLFNr.Text = Inhalt2.GetValue(1)
                If Inhalt2.GetValue(2) = "Bankkonto-Nr" Then FIndizieren.tbBKonto.Text = Inhalt2.GetValue(1)
                If Inhalt2.GetValue(2) = "VersPolice-Nr" Then FIndizieren.tbVPolice.Text = Inhalt2.GetValue(1)
                pid = Inhalt2.GetValue(3)
            End If
            Inhalt2.Close()
            Bf.Parameters.Clear()
            ' Looks up the partner by the stored Partner text and copies name, address, postcode,
            ' city and salutation into FIndizieren.
            Bf.CommandText = "Select * from Partner where PKey = @PKey"
            Bf.Parameters.AddWithValue("@PKey", pid)
            Dim Inhalt As SqlCeDataReader = Bf.ExecuteReader()
            If Inhalt.Read Then
                FIndizieren.tbPName.Text = Inhalt.GetValue(1)
                FIndizieren.tbPVName.Text = Inhalt.GetValue(2)
                FIndizieren.tbPAdr1.Text = Inhalt.GetValue(3)
                FIndizieren.tbPAdr2.Text = Inhalt.GetValue(4)
                FIndizieren.tbPAdr3.Text = Inhalt.GetValue(5)
                FIndizieren.tbPPLZ.Text = Inhalt.GetValue(6)
                FIndizieren.tbPOrt.Text = Inhalt.GetValue(7)
                FIndizieren.cbAnrede.Text = Inhalt.GetValue(10)
            End If
            Inhalt.Close()
        End If
        ' The dialog closes on every double-click, even when nothing is selected.
        Me.Close()
    End Sub

    Private Sub lv_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lv.SelectedIndexChanged
        ' Setting tbNr, cbPartner and the type buttons below would fire their change handlers.
        ' With the flag set, Anzeigen and AnzeigenP return at once, so the list and its selection
        ' are not rebuilt during this handler.
        tempStop = True ' um "Ereignis" vorübergehend abzuschalten
        If lv.SelectedItems.Count > 0 Then
            Dim selectedItem As ListViewItem = lv.SelectedItems(0)
            Dim nKey As String = selectedItem.SubItems(0).Text & selectedItem.SubItems(2).Text & selectedItem.SubItems(1).Text
            Bf.Parameters.Clear()
            Bf.CommandText = "Select * from Nummern where NKey = @NKey"
            Bf.Parameters.AddWithValue("@NKey", nKey)
            Dim Inhalt2 As SqlCeDataReader = Bf.ExecuteReader()
            If Inhalt2.Read Then
                Me.tbNr.Text = Inhalt2.GetValue(1)
                Me.cbPartner.Text = Inhalt2.GetValue(3)
                If Inhalt2.GetValue(2) = "Nr bei Lieferant" Then Me.rbLFNr.Checked = True
                If Inhalt2.GetValue(2) = "Kunden-Nr" Then Me.rbKDNr.Checked = True
                If Inhalt2.GetValue(2) = "VersPolice-Nr" Then Me.rbVersPol.Checked = True
                If Inhalt2.GetValue(2) = "Bankkonto-Nr" Then Me.rbBankKto.Checked = True
                ' Remembers the database key of the selected row so that Speichern and Löschen act
                ' on it.
                oldkey = Inhalt2.GetValue(0)
            End If
            Inhalt2.Close()
        End If
        tempStop = False
    End Sub

    
    Private Sub btÜbernehmen_Click(sender As Object, e As EventArgs) Handles btÜbernehmen.Click
        ' Both a number and a partner are required before anything is copied.
        If Me.tbNr.Text = "" Or Me.cbPartner.Text = "" Then
            Exit Sub
        End If
        Dim nKey As String = ""
        ' With "Alle" checked no type is known, so nKey stays empty.
        If Me.tbNr.Text <> "" And Me.cbPartner.Text <> "" And Not rbAlle.Checked Then
            Dim art As String = ""
            If Me.rbBankKto.Checked Then art = "Bankkonto-Nr"
            If Me.rbKDNr.Checked Then art = "Kunden-Nr"
            If Me.rbLFNr.Checked Then art = "Nr bei Lieferant"
            If Me.rbVersPol.Checked Then art = "VersPolice-Nr"
            nKey = Me.tbNr.Text & art & Me.cbPartner.Text
        End If
        ' Same two-step lookup as the double-click: the number goes into the FIndizieren field
        ' chosen by Art, then the partner's address is copied over.
        Bf.Parameters.Clear()
        Bf.CommandText = "Select * from Nummern where NKey = @NKey"
        Bf.Parameters.AddWithValue("@NKey", nKey)
        Dim Inhalt2 As SqlCeDataReader = Bf.ExecuteReader()
        Dim pid As String = ""
        If Inhalt2.Read Then
            If Inhalt2.GetValue(2) = "Kunden-Nr" Then FIndizieren.tbKDNr.Text = Inhalt2.GetValue(1)
            If Inhalt2.GetValue(2) = "Nr bei Lieferant" Then FIndizieren.tbLFNr.Text = Inhalt2.GetValue(1)
            If Inhalt2.GetValue(2) = "Bankkonto-Nr" Then FIndizieren.tbBKonto.Text = Inhalt2.GetValue(1)
            If Inhalt2.GetValue(2) = "VersPolice-Nr" Then FIndizieren.tbVPolice.Text = Inhalt2.GetValue(1)
            pid = Inhalt2.GetValue(3)
        End If
        Inhalt2.Close()
        Bf.Parameters.Clear()
        Bf.CommandText = "Select * from Partner where PKey = @PKey"
        Bf.Parameters.AddWithValue("@PKey", pid)
        Dim Inhalt As SqlCeDataReader = Bf.ExecuteReader()
        If Inhalt.Read Then
            FIndizieren.tbPName.Text = Inhalt.GetValue(1)
            FIndizieren.tbPVName.Text = Inhalt.GetValue(2)
            FIndizieren.tbPAdr1.Text = Inhalt.GetValue(3)
            FIndizieren.tbPAdr2.Text = Inhalt.GetValue(4)
            FIndizieren.tbPAdr3.Text = Inhalt.GetValue(5)
            FIndizieren.tbPPLZ.Text = Inhalt.GetValue(6)
            FIndizieren.tbPOrt.Text = Inhalt.GetValue(7)
            FIndizieren.cbAnrede.Text = Inhalt.GetValue(10)
        End If
        Inhalt.Close()

        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the edit controls as a Nummern row. It checks the partner, removes the previously
    ''' selected row, then updates or inserts under the key built from the current fields.
    ''' </summary>
    Private Sub btspeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btspeichern.Click
        Bf.Parameters.Clear()
        Bf.CommandText = "Select * from Partner where PKey = @PKey"
        ' The combo text must match an existing Partner key exactly. Otherwise the save stops with
        ' a message and focus returns to the combo.
        Bf.Parameters.AddWithValue("@PKey", Me.cbPartner.Text)
        Dim Inhalt3 As SqlCeDataReader = Bf.ExecuteReader()
        If Not Inhalt3.Read Then
            Inhalt3.Close()
            MsgBox("bitte vorhandenen Partner wählen")
            cbPartner.Focus()
            Exit Sub
        End If
        Inhalt3.Close()
        'den alten eintrag löschen
        If oldkey <> "" Then
            ' Removing the old row first means that a change to the number, type or partner
            ' replaces the entry instead of leaving the previous key behind.
            Bf.Parameters.Clear()
            Bf.CommandText = "Select * from Nummern where NKey = @NKey"
            Bf.Parameters.AddWithValue("@NKey", oldkey)
            Dim Inhalt4 As SqlCeDataReader = Bf.ExecuteReader()
            If Inhalt4.Read Then
                ' The @NKey parameter still bound to oldkey is reused by the delete.
                Bf.CommandText = "Delete Nummern where NKey = @NKey"
                Bf.ExecuteNonQuery()
            End If
            Inhalt4.Close()
        End If

        ' jetzt neuen eintrag 
        Dim art As String = ""
        If Me.rbBankKto.Checked Then art = "Bankkonto-Nr"
        If Me.rbKDNr.Checked Then art = "Kunden-Nr"
        If Me.rbLFNr.Checked Then art = "Nr bei Lieferant"
        If Me.rbVersPol.Checked Then art = "VersPolice-Nr"
        ' The key is built from the fields, as übernehmen does; whether it exists decides between
        ' update and insert.
        Dim nKey As String = Me.tbNr.Text & art & Me.cbPartner.Text
        ' Checks whether the new key already exists, which decides between Update and Insert.
        Bf.Parameters.Clear()
        Bf.CommandText = "Select * from Nummern where NKey = @NKey"
        Bf.Parameters.AddWithValue("@NKey", nKey)
        Dim Inhalt2 As SqlCeDataReader = Bf.ExecuteReader()
        ' Parameters are cleared before the statement is chosen and re-added after the reader
        ' closes. Both branches use the same four names.
        Bf.Parameters.Clear()
        If Inhalt2.Read() Then
            Bf.CommandText = "Update Nummern set "
            Bf.CommandText &= "Nummer=@Nummer, "
            Bf.CommandText &= "Art=@Art, "
            Bf.CommandText &= "Partner=@Partner"
            Bf.CommandText &= " where NKey = @NKey"
        Else
            Bf.CommandText = "Insert into Nummern (NKey, Nummer, Art, Partner) values ("
            Bf.CommandText &= "@NKey, "
            Bf.CommandText &= "@Nummer, "
            Bf.CommandText &= "@Art, "
            Bf.CommandText &= "@Partner)"
        End If
        Inhalt2.Close()
        Bf.Parameters.AddWithValue("@NKey", nKey)
        Bf.Parameters.AddWithValue("@Nummer", Me.tbNr.Text)
        Bf.Parameters.AddWithValue("@Art", art)
        Bf.Parameters.AddWithValue("@Partner", Me.cbPartner.Text)
        Bf.ExecuteNonQuery()
        ' The saved row becomes the current one, so a second save replaces it rather than adding
        ' another.
        oldkey = nKey

        ' Anzeigen clears the list itself as well, and returns without rebuilding when tempStop is
        ' set.
        lv.Clear()
        Anzeigen()
    End Sub

    ''' <summary>
    ''' The prompt shows oldkey, the key of the last selected or saved row.
    ''' </summary>
    Private Sub btlöschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btlöschen.Click
        If MsgBox("Wollen Sie die Nummer " & oldkey & " wirklich löschen?", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit Sub

        ' The delete runs only when exactly one list row is selected. The fields below are reset
        ' in either case.
        If lv.SelectedItems.Count = 1 Then
            Bf.Parameters.Clear()
            Bf.CommandText = "Delete Nummern where NKey = @NKey"
            ' If() turns an oldkey still at Nothing into an empty parameter value.
            Bf.Parameters.AddWithValue("@NKey", If(oldkey, ""))
            Bf.ExecuteNonQuery()
        End If
        ' Clearing tbNr fires TextChanged, which already rebuilds the list. The explicit Anzeigen
        ' afterwards covers the case where the text was already empty.
        oldkey = ""
        tbNr.Text = ""
        cbPartner.Text = ""
        lv.Clear()
        Anzeigen()
    End Sub

    Private Sub btEnde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEnde.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the list in NKey order, which starts with the number, keeping rows that pass both
    ''' the type filter and the text filters. It makes no change while tempStop is set.
    ''' </summary>
    Private Sub Anzeigen()

        If tempStop Then Exit Sub

        'DB öffnen
        If Vrb.State = ConnectionState.Closed Then
            Vrb.Open()
        End If
        ' ListView.Clear removes the columns as well as the items, so the three columns are added
        ' again on every rebuild.
        lv.Clear()
        lv.FullRowSelect = True
        lv.Columns.Add("Nummer", 118)
        lv.Columns.Add("Partner", 150)
        lv.Columns.Add("Art", 100)
        lv.View = View.Details

        Bf.Parameters.Clear()
        Bf.CommandText = "Select * from Nummern order by NKey"
        Dim Inhalt As SqlCeDataReader = Bf.ExecuteReader()
        While Inhalt.Read

            ' This is a string comparison, not a prefix match. Typing "47" keeps "4711" and "5000"
            ' but drops "12", and an empty box keeps every row.
            If Me.tbNr.Text <= Inhalt.GetValue(1) Then
                Dim artPasst As Boolean = False
                If rbAlle.Checked Then
                    artPasst = True
                End If
                If Me.rbKDNr.Checked And (Inhalt.GetValue(2) = "Kunden-Nr") Then artPasst = True
                If Me.rbLFNr.Checked And (Inhalt.GetValue(2) = "Nr bei Lieferant") Then artPasst = True
                If Me.rbBankKto.Checked And (Inhalt.GetValue(2) = "Bankkonto-Nr") Then artPasst = True
                If Me.rbVersPol.Checked And (Inhalt.GetValue(2) = "VersPolice-Nr") Then artPasst = True

                Dim partnerPasst As Boolean = False
                ' The partner filter works the same way: it keeps partners that sort at or after
                ' the combo text, and an empty combo keeps all.
                If Me.cbPartner.Text <> "" And (Me.cbPartner.Text <= Inhalt.GetValue(3)) Then partnerPasst = True
                If Me.cbPartner.Text = "" Then partnerPasst = True
                If artPasst And partnerPasst Then
                    ' Nummern
                    Dim item As ListViewItem = lv.Items.Add(Inhalt.GetValue(1))
                    ' Subitem order is Nummer, Partner, Art. Key reconstruction in the list
                    ' handlers depends on this order.
                    item.SubItems.Add(Inhalt.GetValue(3))
                    item.SubItems.Add(Inhalt.GetValue(2))
                End If
            End If
        End While
        Inhalt.Close()

    End Sub

    ''' <summary>
    ''' Same filters as Anzeigen except that the number box is ignored. Rows are ordered by partner
    ''' through a sorted dictionary. It does not open the connection itself and relies on Load or
    ''' Anzeigen having done so.
    ''' </summary>
    Private Sub AnzeigenP()
        If tempStop Then Exit Sub
        lv.Clear()
        lv.FullRowSelect = True
        lv.Columns.Add("Nummer", 118)
        lv.Columns.Add("Partner", 150)
        lv.Columns.Add("Art", 100)
        lv.View = View.Details

        ' erst die Nummern in das Dictionary einlesen
        Dim Nummern As SortedDictionary(Of String, Nummer) = New SortedDictionary(Of String, Nummer)
        Bf.Parameters.Clear()
        Bf.CommandText = "Select * from Nummern"
        Dim Inhalt As SqlCeDataReader = Bf.ExecuteReader()
        Dim k As String
        While Inhalt.Read
            Dim Nummer As New Nummer
            Nummer.NKey = Inhalt.GetValue(0)
            Nummer.Nummer = Inhalt.GetValue(1)
            Nummer.Art = Inhalt.GetValue(2)
            Nummer.Partner = Inhalt.GetValue(3)
            ' The sort key puts the partner first. For example, Partner "Meier" with NKey
            ' "4711Kunden-NrMeier" gives "Meier4711Kunden-NrMeier". Add throws if two rows produce
            ' the same key.
            k = Nummer.Partner & Nummer.NKey
            Nummern.Add(k, Nummer)
        End While
        Inhalt.Close()

        Dim Nnummer As Nummer
        ' SortedDictionary returns its values in ascending key order, so the list comes out
        ' grouped by partner and then by NKey.
        For Each Nnummer In Nummern.Values
            Dim artPasst As Boolean = False
            If rbAlle.Checked Then
                artPasst = True
            End If
            If Me.rbKDNr.Checked And Nnummer.Art = "Kunden-Nr" Then artPasst = True
            If Me.rbLFNr.Checked And Nnummer.Art = "Nr bei Lieferant" Then artPasst = True
            If Me.rbBankKto.Checked And Nnummer.Art = "Bankkonto-Nr" Then artPasst = True
            If Me.rbVersPol.Checked And Nnummer.Art = "VersPolice-Nr" Then artPasst = True


            Dim partnerPasst As Boolean = False
            ' Keeps partners that sort at or after the combo text. An empty combo keeps all.
            If Me.cbPartner.Text <> "" And Me.cbPartner.Text <= Nnummer.Partner Then partnerPasst = True
            If Me.cbPartner.Text = "" Then partnerPasst = True

            If artPasst And partnerPasst Then
                ' nun die werte in den Listview einfügen
                With Nnummer
                    Dim item As ListViewItem = lv.Items.Add(.Nummer)
                    item.SubItems.Add(.Partner)
                    item.SubItems.Add(.Art)
                End With
            End If
        Next

    End Sub

    ''' <summary>
    ''' A click on the Nummer header re-sorts by number and on Partner by partner. The Art column
    ''' does nothing.
    ''' </summary>
    Private Sub lvColumnClick(ByVal o As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lv.ColumnClick
        If e.Column = 0 Then Call Anzeigen()
        If e.Column = 1 Then Call AnzeigenP()
    End Sub
End Class
