' Lets the user pick a business partner from the Partner table of a local SQL Server Compact
' database and hand it to other forms. Loading opens the connection and fills the list. Typing in
' the search box refills the list. Selecting a row copies the partner's key into the search box
' and fills the edit form FPartnermut. A double-click or the accept button copies the partner into
' FSuche or FIndizieren, whichever is visible, and then closes the form. All queries share one
' connection and one command object.
Imports System.Data.SqlServerCe

Public Class FPartner

    Dim AllePartner As SortedDictionary(Of String, Partner)

    Dim tempStop As Boolean  'Verleversperre für den SelectedIndexChanged Event, damit er nicht beim füllen der Listview aktiv wird.

    Dim SQLDB As String = "Data Source=eArchiv.sdf"
    Dim engine As SqlCeEngine = New SqlCeEngine(SQLDB)
    Dim Vrb As New SqlCeConnection(SQLDB)

    ''' <summary>
    ''' Every handler reuses this one command, so each query first sets CommandText and clears
    ''' Parameters before adding its own.
    ''' </summary>
    Dim Bf As SqlCeCommand = Vrb.CreateCommand

    Dim rdr As SqlCeDataReader ' wird für die Abfragen aus der Partner-Datenbank benötigt

    Private Sub FPartner_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Vrb.Close()
    End Sub

    Private Sub FPartner_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Opening a connection that is already open throws an exception, so the state is checked
        ' first.
        If Vrb.State = ConnectionState.Closed Then Vrb.Open()

        Anzeigen()

        tempStop = False

        ' Stays disabled until a list row is selected, which enables it.
        bnMut.Enabled = False

    End Sub

    Private Sub btUNahme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btUNahme.Click
        ' With an empty search box nothing is transferred and the form only closes.
        If tbSuche.Text <> "" Then
            Dim Partner As String = tbSuche.Text

            If FSuche.Visible = True Then FSuche.cbPartner.Text = Partner

            If FIndizieren.Visible = True Then
                Bf.CommandText = "Select * from Partner where PKey = @PKey"
                Bf.Parameters.Clear()
                Bf.Parameters.AddWithValue("@PKey", Partner)

                Dim rdr As SqlCeDataReader = Bf.ExecuteReader

                If rdr.Read Then
                    ' Reads columns by position: 1 and 2 are the names, 3 to 5 the address lines,
                    ' 6 the PLZ, 7 the Ort, and 8 and 9 the two numbers.
                    FIndizieren.tbPName.Text = rdr.GetValue(1)
                    FIndizieren.tbPVName.Text = rdr.GetValue(2)
                    FIndizieren.tbPAdr1.Text = rdr.GetValue(3)
                    FIndizieren.tbPAdr2.Text = rdr.GetValue(4)
                    FIndizieren.tbPAdr3.Text = rdr.GetValue(5)
                    FIndizieren.tbPPLZ.Text = rdr.GetValue(6)
                    FIndizieren.tbPOrt.Text = rdr.GetValue(7)

                    FIndizieren.tbKDNr.Text = rdr.GetValue(8)
                    FIndizieren.tbLFNr.Text = rdr.GetValue(9)

                End If
                rdr.Close()
            End If

        End If
        Me.Close()
    End Sub

    Private Sub tbSuche_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSuche.TextChanged
        If Not tempStop Then Anzeigen()
    End Sub

    Private Sub Anzeigen()
        ' Clear removes the columns as well as the items, so the columns are added again on every
        ' refill.
        lv.Clear()

        lv.FullRowSelect = True

        lv.Columns.Add("Name", 150)
        lv.Columns.Add("Vorname", 80)
        lv.Columns.Add("PLZ", 50)
        lv.Columns.Add("Ort", 80)
        lv.View = View.Details

        ' The search text is a lower bound rather than a prefix, so typing "M" also lists keys
        ' that sort after it, such as those starting with "N".
        Bf.CommandText = "Select * from Partner where PKey >= @PKey"
        Bf.Parameters.Clear()
        Bf.Parameters.AddWithValue("@PKey", tbSuche.Text)


        Dim rdr As SqlCeDataReader = Bf.ExecuteReader

        While rdr.Read
            Dim item As ListViewItem = lv.Items.Add(rdr.GetValue(1))
            item.SubItems.Add(rdr.GetValue(2))
            item.SubItems.Add(rdr.GetValue(6))
            item.SubItems.Add(rdr.GetValue(7))
        End While
        rdr.Close()

    End Sub

    'Doppelklick auf holt die Daten zurück

    Private Sub lv_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv.DoubleClick
        If lv.SelectedItems.Count > 0 Then
            Dim lvItem As ListViewItem = lv.SelectedItems(0)
            ' Builds the key from Name, Vorname and Ort, skipping PLZ in column 2. For example,
            ' "X", "Y" and "Z" give "X Y Z", which is then matched against PKey.
            Dim Partner As String = lvItem.SubItems(0).Text + " " + lvItem.SubItems(1).Text + " " + lvItem.SubItems(3).Text

            If FSuche.Visible = True Then FSuche.cbPartner.Text = Partner

            If FIndizieren.Visible = True Then
                Bf.CommandText = "Select * from Partner where PKey = @PKey"
                Bf.Parameters.Clear()
                Bf.Parameters.AddWithValue("@PKey", Partner)

                Dim rdr As SqlCeDataReader = Bf.ExecuteReader

                If rdr.Read Then
                    FIndizieren.tbPName.Text = rdr.GetValue(1)
                    FIndizieren.tbPVName.Text = rdr.GetValue(2)
                    FIndizieren.tbPAdr1.Text = rdr.GetValue(3)
                    FIndizieren.tbPAdr2.Text = rdr.GetValue(4)
                    FIndizieren.tbPAdr3.Text = rdr.GetValue(5)
                    FIndizieren.tbPPLZ.Text = rdr.GetValue(6)
                    FIndizieren.tbPOrt.Text = rdr.GetValue(7)

                    '' Nummern isolieren
                    FIndizieren.tbKDNr.Text = ""
                    FIndizieren.tbLFNr.Text = ""

                    ' Both number boxes are cleared first, so a partner without a Nummern row
                    ' shows empty boxes instead of the previous partner's numbers.
                    Bf.CommandText = "Select * from Nummern where Art='Kunden-Nr' and Partner=@Partner"
                    Bf.Parameters.Clear()
                    Bf.Parameters.AddWithValue("@Partner", Partner)

                    ' The Partner reader is closed before the variable is reused for the Nummern
                    ' query.
                    rdr.Close()
                    rdr = Bf.ExecuteReader

                    If rdr.Read Then
                        ' Column 1 of the Nummern row holds the number itself, and the Art column
                        ' tells a customer number from a supplier number.
                        FIndizieren.tbKDNr.Text = rdr.GetValue(1)
                    End If
                    rdr.Close()

                    Bf.CommandText = "Select * from Nummern where Art='Nr bei Lieferant' and Partner=@Partner"
                    Bf.Parameters.Clear()
                    Bf.Parameters.AddWithValue("@Partner", Partner)

                    rdr = Bf.ExecuteReader

                    If rdr.Read Then
                       FIndizieren.tbLFNr.Text = rdr.GetValue(1)
                    End If
                    rdr.Close()
                End If
                ' Closes the Partner reader in the case where no partner row was found.
                rdr.Close()


            End If
        End If
        Me.Close()
    End Sub
    Private Sub btEnde_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btEnde.Click
        Me.Close()
    End Sub

    Private Sub lv_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv.SelectedIndexChanged
        ' Setting tbSuche.Text below raises TextChanged. This flag stops that handler from
        ' rebuilding the list, which would otherwise clear the current selection.
        tempStop = True
        ' Reacts only when exactly one row is selected. Deselecting, which leaves zero rows,
        ' changes nothing.
        If lv.SelectedItems.Count = 1 Then
            Dim lvItem As ListViewItem = lv.SelectedItems(0)
            Dim Partner As String = lvItem.SubItems(0).Text + " " + lvItem.SubItems(1).Text + " " + lvItem.SubItems(3).Text

            tbSuche.Text = Partner

            FPartnermut.lbPartner.Text = tbSuche.Text

            Bf.CommandText = "Select * from Partner where PKey = @PKey"
            Bf.Parameters.Clear()
            Bf.Parameters.AddWithValue("@PKey", Partner)

            rdr = Bf.ExecuteReader

            If rdr.Read Then

                FPartnermut.tbName.Text = rdr.GetValue(1)
                FPartnermut.tbVorname.Text = rdr.GetValue(2)
                FPartnermut.tbAdr1.Text = rdr.GetValue(3)
                FPartnermut.tbAdr2.Text = rdr.GetValue(4)
                FPartnermut.tbAdr3.Text = rdr.GetValue(5)
                FPartnermut.tbPLZ.Text = rdr.GetValue(6)
                FPartnermut.tbOrt.Text = rdr.GetValue(7)
                ' Column 10 holds the salutation, which is read only here.
                FPartnermut.cbAnrede.Text = rdr.GetValue(10)

            End If
            rdr.Close()
            bnMut.Enabled = True
        End If
        tempStop = False
    End Sub

    Private Sub bnMut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnMut.Click
        ' Shows the edit form that was filled when the row was selected.
        FPartnermut.Show()
    End Sub

    Function HoKo(ByVal s As String) As String
        ' Replaces each single quote with a backtick, so "a'b" becomes "a`b".
        Return Replace(s, "'", "`")
    End Function

End Class
