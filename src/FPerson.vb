' Lets the user find a person row in the eArchiv.sdf SQL Server Compact database and hand it to
' the FIndizieren form, together with its partner's name, address and numbers. Load fills the list
' with every Person row. Typing in any of the three boxes rebuilds the list from that value
' onward, sorted by the matching column. Selecting a row copies it into the boxes. Double-clicking
' a row or pressing btÜbernehmen looks up Person, Partner and Nummern in turn, then closes the
' form. All queries share one connection, one command Bf and one reader field rdr, so each reader
' must be closed before the next query runs.
Imports System.Data.SqlServerCe

Public Class FPerson
    Dim AllePersonen As SortedDictionary(Of String, Person)
    Dim AllePersonenNr As SortedDictionary(Of String, Person)
    Dim AllePartner As SortedDictionary(Of String, Partner)
    ''' <summary>
    ''' While True, the three list-building methods return without doing anything; the selection
    ''' handler sets it around its writes to the text boxes.
    ''' </summary>
    Dim tempStop As Boolean

    Dim SQLDB As String = "Data Source=eArchiv.sdf"
    Dim engine As SqlCeEngine = New SqlCeEngine(SQLDB)
    ''' <summary>
    ''' Opened in Load and closed in FormClosed; Bf stays bound to it for the whole life of the
    ''' form.
    ''' </summary>
    Dim Vrb As SqlCeConnection = New SqlCeConnection(SQLDB)
    Dim Bf As SqlCeCommand = Vrb.CreateCommand()
    Dim rdr As SqlCeDataReader

    Private Sub FPerson_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Vrb.Close()
    End Sub

    Private Sub FPerson_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Open fails on a connection that is already open, so it is only called when the
        ' connection is closed, for example when the same form instance is shown again after
        ' FormClosed.
        If (Vrb.State = ConnectionState.Closed) Then Vrb.Open()
        tempStop = False

        lv.FullRowSelect = True
        lv.Columns.Add("Partner", 150)
        lv.Columns.Add("Person", 100)
        lv.Columns.Add("Personen-Nr", 200)
        lv.View = View.Details

        Bf.CommandText = "Select * from Person"
        rdr = Bf.ExecuteReader()
        While rdr.Read
            ' Person columns: 1 is the person, 2 the person number, 3 the partner; the partner
            ' becomes the item text, so SubItems(0) holds it later.
            Dim lvItem As ListViewItem = lv.Items.Add(rdr.GetValue(3))
            lvItem.SubItems.Add(rdr.GetValue(1))
            lvItem.SubItems.Add(rdr.GetValue(2))
        End While
        rdr.Close()
    End Sub


    Private Sub btEnde_Click(sender As System.Object, e As System.EventArgs) Handles btEnde.Click
        Me.Close()
    End Sub

    Private Sub tbPartner_TextChanged(sender As System.Object, e As System.EventArgs) Handles tbPartner.TextChanged
        ' Writing the text back raises TextChanged again only when an apostrophe was replaced;
        ' that second pass finds nothing to change, so it goes one level deep and stops.
        tbPartner.Text = HoKo(tbPartner.Text)
        Call Anzeigen()
    End Sub

    Private Sub tbPerson_TextChanged(sender As System.Object, e As System.EventArgs) Handles tbPerson.TextChanged
        tbPerson.Text = HoKo(tbPerson.Text)
        Call AnzeigenP()
    End Sub

    Private Sub tbPersonNr_TextChanged(sender As System.Object, e As System.EventArgs) Handles tbPersonNr.TextChanged
        tbPersonNr.Text = HoKo(tbPersonNr.Text)
        Call AnzeigenNr()
    End Sub

    Private Sub Anzeigen()
        If tempStop Then
        Else
            ' Clear also removes the columns, so they are added again on each rebuild, with other
            ' widths than Load used.
            lv.Clear()
            lv.FullRowSelect = True
            lv.Columns.Add("Partner", 80)
            lv.Columns.Add("Person", 150)
            lv.Columns.Add("Personen-Nr", 150)
            lv.View = View.Details

            ' The >= makes this a jump-to list rather than a prefix filter: typing M shows every
            ' partner that sorts at M or later, Z rows included, ordered by key.
            Bf.CommandText = "Select * from Person where Partner >= @Wert order by PKey asc"
            Bf.Parameters.Clear()
            Bf.Parameters.AddWithValue("@Wert", tbPartner.Text)
            rdr = Bf.ExecuteReader()
            While rdr.Read
                Dim lvItem As ListViewItem = lv.Items.Add(rdr.GetValue(3))
                lvItem.SubItems.Add(rdr.GetValue(1))
                lvItem.SubItems.Add(rdr.GetValue(2))
            End While
            rdr.Close()
        End If

    End Sub


    Private Sub AnzeigenNr()
        If tempStop Then
        Else
            lv.Clear()
            lv.FullRowSelect = True
            lv.Columns.Add("Partner", 80)
            lv.Columns.Add("Person", 150)
            lv.Columns.Add("Personen-Nr", 150)
            lv.View = View.Details

            ' The same jump-to search, on the person number and sorted by it, so the closest match
            ' for the typed number comes first.
            Bf.CommandText = "Select * from Person where PNr >= @Wert order by PNr asc"
            Bf.Parameters.Clear()
            Bf.Parameters.AddWithValue("@Wert", tbPersonNr.Text)
            rdr = Bf.ExecuteReader()
            While rdr.Read
                Dim lvItem As ListViewItem = lv.Items.Add(rdr.GetValue(3))
                lvItem.SubItems.Add(rdr.GetValue(1))
                lvItem.SubItems.Add(rdr.GetValue(2))
            End While
            rdr.Close()
        End If
    End Sub


    Private Sub AnzeigenP()
        If tempStop Then
        Else
            lv.Clear()
            lv.FullRowSelect = True
            lv.Columns.Add("Partner", 80)
            lv.Columns.Add("Person", 150)
            lv.Columns.Add("Personen-Nr", 150)
            lv.View = View.Details

            ' The same jump-to search on the person name, sorted by name.
            Bf.CommandText = "Select * from Person where Person >= @Wert order by Person asc"
            Bf.Parameters.Clear()
            Bf.Parameters.AddWithValue("@Wert", tbPerson.Text)
            rdr = Bf.ExecuteReader()
            While rdr.Read
                Dim lvItem As ListViewItem = lv.Items.Add(rdr.GetValue(3))
                lvItem.SubItems.Add(rdr.GetValue(1))
                lvItem.SubItems.Add(rdr.GetValue(2))
            End While
            rdr.Close()
        End If
    End Sub


    Private Sub lv_DblClick(sender As System.Object, e As System.EventArgs) Handles lv.DoubleClick
        If lv.SelectedItems.Count = 1 Then
            Dim lvz As ListViewItem = lv.SelectedItems(0)
            ' The key is the partner text followed by the person text, e.g. partner X and person Y
            ' give XY; SubItems(0) is the item text, which is the partner.
            Dim PKey As String = lvz.SubItems(0).Text & lvz.SubItems(1).Text

            Bf.CommandText = "Select * from Person where PKey = @Wert"
            Bf.Parameters.Clear()
            Bf.Parameters.AddWithValue("@Wert", PKey)
            rdr = Bf.ExecuteReader()
            ' The boxes and FIndizieren's person fields are filled only when the key matches;
            ' otherwise they keep their current text.
            If (rdr.Read) Then
                tbPartner.Text = rdr.GetValue(3)
                tbPerson.Text = rdr.GetValue(1)
                tbPersonNr.Text = rdr.GetValue(2)

                FIndizieren.tbPerson.Text = rdr.GetValue(1)
                FIndizieren.tbPersonNr.Text = rdr.GetValue(2)
            End If
            rdr.Close()

            Bf.CommandText = "Select * from Partner where PKey = @Wert"
            Bf.Parameters.Clear()
            ' Uses the partner just read back into tbPartner as the key of the Partner table.
            Bf.Parameters.AddWithValue("@Wert", tbPartner.Text)
            rdr = Bf.ExecuteReader()
            If (rdr.Read) Then
                FIndizieren.tbPName.Text = rdr.GetValue(1)
                FIndizieren.tbPVName.Text = rdr.GetValue(2)
                FIndizieren.tbPAdr1.Text = rdr.GetValue(3)
                FIndizieren.tbPAdr2.Text = rdr.GetValue(4)
                FIndizieren.tbPAdr3.Text = rdr.GetValue(5)
                FIndizieren.tbPPLZ.Text = rdr.GetValue(6)
                FIndizieren.tbPOrt.Text = rdr.GetValue(7)

                ' Only the first matching row is used, and column 1 holds the number. If none
                ' matches, the number stays empty.
                FIndizieren.tbKDNr.Text = ""
                FIndizieren.tbLFNr.Text = ""
                Bf.CommandText = "Select * from Nummern where Art = 'Kunden-Nr' and Partner = @Wert"
                Bf.Parameters.Clear()
                Bf.Parameters.AddWithValue("@Wert", tbPartner.Text)
                ' The Partner reader is closed only here, after its values were copied and before
                ' rdr is replaced by the Nummern query.
                rdr.Close()
                rdr = Bf.ExecuteReader()
                If (rdr.Read) Then
                    FIndizieren.tbKDNr.Text = rdr.GetValue(1)
                End If
                rdr.Close()

                Bf.CommandText = "Select * from Nummern where Art = 'Nr bei Lieferant' and Partner = @Wert"
                Bf.Parameters.Clear()
                Bf.Parameters.AddWithValue("@Wert", tbPartner.Text)
                rdr = Bf.ExecuteReader()
                If (rdr.Read) Then
                    FIndizieren.tbLFNr.Text = rdr.GetValue(1)
                End If
                rdr.Close()
            End If
            rdr.Close()
        End If

        ' Runs even when no single row is selected, so any double-click closes the form.
        Me.Close()
    End Sub


    Private Sub lv_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lv.SelectedIndexChanged
        ' Writing the three boxes below raises their TextChanged handlers. With tempStop set,
        ' those handlers skip rebuilding the list. A rebuild would clear lv, including the
        ' selected item, and reuse Bf and rdr while this reader is still open.
        tempStop = True

        If lv.SelectedItems.Count = 1 Then
            Dim lvz As ListViewItem = lv.SelectedItems(0)
            Dim PKey As String = lvz.SubItems(0).Text & lvz.SubItems(1).Text

            Bf.CommandText = "Select * from Person where PKey = @Wert"
            Bf.Parameters.Clear()
            Bf.Parameters.AddWithValue("@Wert", PKey)
            rdr = Bf.ExecuteReader()
            If (rdr.Read) Then
                tbPartner.Text = rdr.GetValue(3)
                tbPerson.Text = rdr.GetValue(1)
                tbPersonNr.Text = rdr.GetValue(2)
            End If
            rdr.Close()
        End If
        tempStop = False
    End Sub


    Private Sub btÜbernehmen_Click(sender As System.Object, e As System.EventArgs) Handles btÜbernehmen.Click
        ' Both fields must be filled; otherwise nothing is looked up and the form stays open.
        If tbPerson.Text = "" Or tbPersonNr.Text = "" Then
        Else
            ' Uses the same key layout as the list handlers but builds it from the boxes, so text
            ' typed by hand must match a stored partner and person exactly.
            Dim PKey As String = tbPartner.Text & tbPerson.Text

            Bf.CommandText = "Select * from Person where PKey = @Wert"
            Bf.Parameters.Clear()
            Bf.Parameters.AddWithValue("@Wert", PKey)
            rdr = Bf.ExecuteReader()
            If (rdr.Read) Then
                tbPartner.Text = rdr.GetValue(3)
                tbPerson.Text = rdr.GetValue(1)
                tbPersonNr.Text = rdr.GetValue(2)

                FIndizieren.tbPerson.Text = rdr.GetValue(1)
                FIndizieren.tbPersonNr.Text = rdr.GetValue(2)
            End If
            rdr.Close()

            Bf.CommandText = "Select * from Partner where PKey = @Wert"
            Bf.Parameters.Clear()
            Bf.Parameters.AddWithValue("@Wert", tbPartner.Text)
            rdr = Bf.ExecuteReader()
            If (rdr.Read) Then
                FIndizieren.tbPName.Text = rdr.GetValue(1)
                FIndizieren.tbPVName.Text = rdr.GetValue(2)
                FIndizieren.tbPAdr1.Text = rdr.GetValue(3)
                FIndizieren.tbPAdr2.Text = rdr.GetValue(4)
                FIndizieren.tbPAdr3.Text = rdr.GetValue(5)
                FIndizieren.tbPPLZ.Text = rdr.GetValue(6)
                FIndizieren.tbPOrt.Text = rdr.GetValue(7)

                FIndizieren.tbKDNr.Text = ""
                FIndizieren.tbLFNr.Text = ""
                Bf.CommandText = "Select * from Nummern where Art = 'Kunden-Nr' and Partner = @Wert"
                Bf.Parameters.Clear()
                Bf.Parameters.AddWithValue("@Wert", tbPartner.Text)
                rdr.Close()
                rdr = Bf.ExecuteReader()
                If (rdr.Read) Then
                    FIndizieren.tbKDNr.Text = rdr.GetValue(1)
                End If
                rdr.Close()

                Bf.CommandText = "Select * from Nummern where Art = 'Nr bei Lieferant' and Partner = @Wert"
                Bf.Parameters.Clear()
                Bf.Parameters.AddWithValue("@Wert", tbPartner.Text)
                rdr = Bf.ExecuteReader()
                If (rdr.Read) Then
                    FIndizieren.tbLFNr.Text = rdr.GetValue(1)
                End If
                rdr.Close()
            End If
            rdr.Close()

            ' Closes even if no Person row matched.
            Me.Close()
        End If


    End Sub


    ''' <summary>
    ''' Example: O'Neil becomes O`Neil, both in the box and in the value the list queries compare
    ''' against.
    ''' </summary>
    Function HoKo(ByVal s As String) As String
        ' Replace gives Nothing for an empty text; & "" turns that back into "".
        Return Replace(s, "'", "`") & ""
    End Function


End Class
