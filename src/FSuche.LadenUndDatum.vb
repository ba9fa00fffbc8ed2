' Prepares the search form and normalises typed dates. On load, migDaten runs first when
' eArchiv.sdf is missing. Vrb is then opened, and the queries set on Bf fill the partner list and
' a list of distinct document directories. The buttons open FIndizieren with the selected document
' name, or close the connection and then the form. Three Leave handlers share one rule:
' six-character input is expanded with dots, then parsed and rewritten as a short date. Invalid
' input is cleared and marked red.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.IO
Partial Public Class FSuche
    Inherits System.Windows.Forms.Form

    Private Sub FSuche_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The file name has no directory, so it is checked against the current working directory,
        ' before any connection is opened.
        If Not File.Exists("eArchiv.sdf") Then
            migDaten()
        End If

        If Vrb.State = ConnectionState.Closed Then
            Vrb.Open()
        End If
        lizenzcheck()

        Me.AcceptButton = bnSuchen
        Me.CancelButton = bnLeer
        ' Checked again after lizenzcheck so the readers below run on an open connection.
        If Vrb.State = ConnectionState.Closed Then
            Vrb.Open()
        End If
        Dim dr As SqlCeDataReader ' Datenreader
        Bf.CommandText = "Select * from Partner order by PKey asc"
        dr = Bf.ExecuteReader
        Do While dr.Read()
            ' Only column 0 of each Partner row is added, in PKey order.
            cbPartner.Items.Add(dr.GetValue(0))
        Loop
        dr.Close()

        'fertig mit Partner

        Dim dateipfad As String

        Bf.CommandText = "Select * from Idx order by IKey asc"
        dr = Bf.ExecuteReader
        Do While dr.Read()
            ' Column 0 of Idx is used as a file path and only its directory is kept, e.g.
            ' C:\Archiv\a.pdf gives C:\Archiv; Contains keeps each directory listed once.
            dateipfad = System.IO.Path.GetDirectoryName(CStr(dr.GetValue(0))) ' Dateipfad
            ' Neu gefunden
            If Not cbDokPfad.Items.Contains(dateipfad) Then
                cbDokPfad.Items.Add(dateipfad)
            End If
        Loop
        dr.Close()

        ' Editing controls start disabled when the form loads.
        btbez.Enabled = False
        tbbezDat.Enabled = False
        bnBearbeiten.Enabled = False

        wCol = -1

    End Sub



    Private Sub bnIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnIndex.Click

        If Vrb.State = ConnectionState.Closed Then
            Vrb.Open()
        End If
        FIndizieren.Show()
        bnIndex.ForeColor = Color.Green

        ' With no row selected in lv, the label on FIndizieren keeps its previous text.
        If lv.SelectedItems.Count > 0 Then
            Dim datz As ListViewItem = lv.SelectedItems.Item(0)
            FIndizieren.lbDokName.Text = datz.SubItems(SpalteDok).Text
        End If
    End Sub

    Private Sub bnEnde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnEnde.Click
        ' The shared connection is closed before the form itself.
        Vrb.Close()
        Me.Close()
    End Sub

    Private Sub tbDatumvom_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatumvom.Leave

        If tbDatumvom.Text = "" Then GoTo fertig
        ' Six characters are read as DDMMYY, so 010224 becomes 01.02.24 before parsing.
        If Len(tbDatumvom.Text) = 6 Then
            tbDatumvom.Text = Microsoft.VisualBasic.Left(tbDatumvom.Text, 2) + "." + Mid(tbDatumvom.Text, 3, 2) + "." + Microsoft.VisualBasic.Right(tbDatumvom.Text, 2)
        End If
        tbDatumvom.BackColor = Color.White
        Dim dt As Date
        ' Parsing follows the current culture; on failure the field is emptied, turned red and
        ' refocused so the user has to correct it.
        If Not DateTime.TryParse(tbDatumvom.Text, dt) Then
            tbDatumvom.Text = ""
            tbDatumvom.BackColor = Color.Red
            tbDatumvom.Focus()
        Else
            tbDatumvom.Text = FormatDateTime(dt, DateFormat.ShortDate)
        End If

fertig:
    End Sub

    Private Sub tbDatumbis_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbDatumbis.Leave
        If tbDatumbis.Text = "" Then GoTo fertig
        ' Same DDMMYY expansion and validation as tbDatumvom_Leave.
        If Len(tbDatumbis.Text) = 6 Then
            tbDatumbis.Text = Microsoft.VisualBasic.Left(tbDatumbis.Text, 2) + "." + Mid(tbDatumbis.Text, 3, 2) + "." + Microsoft.VisualBasic.Right(tbDatumbis.Text, 2)
        End If
        tbDatumbis.BackColor = Color.White
        Dim dt As Date
        If Not DateTime.TryParse(tbDatumbis.Text, dt) Then
            tbDatumbis.Text = ""
            tbDatumbis.BackColor = Color.Red
            tbDatumbis.Focus()
        Else
            tbDatumbis.Text = FormatDateTime(dt, DateFormat.ShortDate)
        End If
fertig:
    End Sub


    Private Sub tbbezDat_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbbezDat.Leave
        If tbbezDat.Text = "" Then GoTo fertig
        ' Same DDMMYY expansion and validation as tbDatumvom_Leave.
        If Len(tbbezDat.Text) = 6 Then
            tbbezDat.Text = Microsoft.VisualBasic.Left(tbbezDat.Text, 2) + "." + Mid(tbbezDat.Text, 3, 2) + "." + Microsoft.VisualBasic.Right(tbbezDat.Text, 2)
        End If
        tbbezDat.BackColor = Color.White
        Dim dt As Date
        If Not DateTime.TryParse(tbbezDat.Text, dt) Then
            tbbezDat.Text = ""
            tbbezDat.BackColor = Color.Red
            tbbezDat.Focus()
        Else
            tbbezDat.Text = FormatDateTime(dt, DateFormat.ShortDate)
        End If
fertig:
    End Sub
End Class
