' Edits one partner record in a local SQL Server Compact database through one shared connection
' and one shared command. Loading opens the connection, fills the salutation list from table
' Anrede and remembers the key the form was opened with. Saving replaces that row under a key
' built from name, first name and place, then adds an unknown salutation to Anrede. Deleting
' removes the row named by the label, and closing the form closes the connection.
Imports System.Data.SqlServerCe
Public Class FPartnermut
    Dim AllePartner As SortedDictionary(Of String, Partner)
    Dim oldPKey As String
    Dim tempStop As Boolean = False
    Dim SQLDB As String = "Data Source=eArchiv.sdf"
    Dim Vrb As New SqlCeConnection(SQLDB)
    ''' <summary>
    ''' Every query in the form runs through this one command, so each step resets its text and
    ''' parameters, and the reader is closed before the next query.
    ''' </summary>
    Dim Bf As SqlCeCommand = Vrb.CreateCommand()
    Dim rdr As SqlCeDataReader
    Private Sub FPartnermut_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If FVorschau.Visible = True Then
            FVorschau.WebBrowser1.Navigate("about:blank")
        End If
        FVorschau.Text = ("Vorschau - (leer)")
        FSuche.bnIndex.ForeColor = Color.Black
        Vrb.Close()
    End Sub
    Private Sub FPartnermut_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        If Vrb.State = ConnectionState.Closed Then
            Vrb.Open()
        End If
        CancelButton = bnabbrechen
        AcceptButton = bnspeichern
        ' The label's text at load is the key of the row being edited; saving uses it to find the
        ' row to replace.
        oldPKey = lbPartner.Text
        Bf.CommandText = ("Select * from Anrede order by Titel asc")
        Bf.Parameters.Clear()
        rdr = Bf.ExecuteReader()
        cbAnrede.Items.Clear()
        While rdr.Read
            cbAnrede.Items.Add(rdr.GetValue(0))
        End While
        rdr.Close()
    End Sub
    Private Sub bnspeichern_Click(sender As Object, e As System.EventArgs) Handles bnspeichern.Click
        ' Nothing happens, without a message, when all three key fields are blank; one filled
        ' field is enough.
        If tbName.Text = "" And tbVorname.Text = "" And tbOrt.Text = "" Then
        Else
            ' Blank parts stay in the key with their separators, so name "Muster", empty first
            ' name and place "Bern" give "Muster  Bern" with two spaces.
            Dim sPKey As String = tbName.Text & " " & tbVorname.Text & " " & tbOrt.Text
            Bf.Transaction = Vrb.BeginTransaction()
            Bf.CommandText = ("Select * from Partner where PKey = @PKey")
            Bf.Parameters.Clear()
            Bf.Parameters.AddWithValue("@PKey", oldPKey)
            rdr = Bf.ExecuteReader()
            ' The old row is deleted and a new one inserted, so an edit can change the key; its
            ' customer and supplier numbers move to the new row.
            Dim KundenNr As Object = "", LFNr As Object = ""
            ' For a new partner no row matches, so both numbers stay empty strings and only the
            ' insert runs.
            If rdr.Read Then
                ' Positions 8 and 9 follow the column order of Partner as returned by Select *.
                KundenNr = rdr.GetValue(8)
                LFNr = rdr.GetValue(9)
                ' The delete reuses the @PKey parameter still bound to the old key.
                Bf.CommandText = ("Delete Partner where PKey = @PKey")
                Bf.ExecuteNonQuery()
            End If
            rdr.Close()
            Bf.CommandText = ("Insert into Partner (PKey, Name, Vorname, Adr1, Adr2, Adr3, PLZ, Ort, KundenNr, LFNr, Anrede) values (")
            Bf.CommandText += ("@PKey, ")
            Bf.CommandText += ("@Name, ")
            Bf.CommandText += ("@Vorname, ")
            Bf.CommandText += ("@Adr1, ")
            Bf.CommandText += ("@Adr2, ")
            Bf.CommandText += ("@Adr3, ")
            Bf.CommandText += ("@PLZ, ")
            Bf.CommandText += ("@Ort, ")
            Bf.CommandText += ("@KundenNr, @LFNr, ")
            Bf.CommandText += "@Anrede)"
            Bf.Parameters.Clear()
            Bf.Parameters.AddWithValue("@PKey", sPKey)
            Bf.Parameters.AddWithValue("@Name", tbName.Text)
            Bf.Parameters.AddWithValue("@Vorname", tbVorname.Text)
            Bf.Parameters.AddWithValue("@Adr1", tbAdr1.Text)
            Bf.Parameters.AddWithValue("@Adr2", tbAdr2.Text)
            Bf.Parameters.AddWithValue("@Adr3", tbAdr3.Text)
            Bf.Parameters.AddWithValue("@PLZ", tbPLZ.Text)
            Bf.Parameters.AddWithValue("@Ort", tbOrt.Text)
            Bf.Parameters.AddWithValue("@KundenNr", KundenNr)
            Bf.Parameters.AddWithValue("@LFNr", LFNr)
            Bf.Parameters.AddWithValue("@Anrede", cbAnrede.Text)
            ' Delete and insert are one transaction: if the insert fails, for instance because
            ' another partner has the new key, the old row stays.
            Try
                Bf.ExecuteNonQuery()
            Catch ex As Exception
                Bf.Transaction.Rollback()
                Bf.Transaction = Nothing
                MsgBox("Der Partner wurde nicht gespeichert: " & ex.Message)
                Exit Sub
            End Try
            Bf.Transaction.Commit()
            Bf.Transaction = Nothing
            ' A further save in this window replaces the row just written.
            oldPKey = sPKey
            ' This lookup runs after the commit, so a new salutation is added outside the partner
            ' transaction.
            Bf.CommandText = ("Select * from Anrede where Titel = @Titel")
            Bf.Parameters.Clear()
            Bf.Parameters.AddWithValue("@Titel", cbAnrede.Text)
            rdr = Bf.ExecuteReader()
            If Not rdr.Read Then
                ' The insert reuses the @Titel parameter set just above.
                Bf.CommandText = ("Insert into Anrede (Titel) values (@Titel)")
                Bf.ExecuteNonQuery()
            End If
            rdr.Close()
            ' The list is reloaded so a newly added salutation appears in sorted order.
            cbAnrede.Items.Clear()
            Bf.CommandText = ("Select * from Anrede order by Titel asc")
            Bf.Parameters.Clear()
            rdr = Bf.ExecuteReader()
            While rdr.Read
                cbAnrede.Items.Add(rdr.GetValue(0))
            End While
            rdr.Close()

        End If
    End Sub

    Private Sub bnabbrechen_Click(sender As Object, e As System.EventArgs) Handles bnabbrechen.Click
        Close()
    End Sub
    Private Sub bnlöschen_Click(sender As Object, e As System.EventArgs) Handles bnlöschen.Click
        Bf.CommandText = ("Select * from Partner where PKey = @PKey")
        Bf.Parameters.Clear()
        ' The row is looked up by the label's current text, and it is deleted only if it exists
        ' and the user confirms.
        Bf.Parameters.AddWithValue("@PKey", lbPartner.Text)
        rdr = Bf.ExecuteReader()
        If rdr.Read Then
            ' The reader is closed before leaving so the shared command can run again.
            If MsgBox("Wollen Sie diesen Partner wirklich löschen?", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then rdr.Close() : Exit Sub
            Bf.CommandText = ("Delete Partner where PKey = @PKey")
            Bf.ExecuteNonQuery()
        End If
        rdr.Close()
    End Sub
End Class
