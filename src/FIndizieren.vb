' Runs the indexing form. The user opens a document file, enters partner, reference number,
' person, document-type and date values, and stores them in eArchiv.sdf under the document's full
' path as key. Setting lbDokName, either from the open dialog or from the next-document search,
' fires lbDokName_TextChanged, which loads any existing Idx row into the fields and shows the file
' in FVorschau. sichern writes Anrede, Partner, Person, Nummern and Idx in that order, and can
' also add a Vorrat row in Arbeitsvorrat.sdf. All eArchiv queries share the connection Vrb, the
' command Bf and the reader field rdr, and each handler closes its reader before Bf is used again.
Imports System.Data.SqlServerCe
Imports System.IO
Public Class FIndizieren

    Dim AllePartner As SortedDictionary(Of String, Partner)
    Dim AllePersonen As SortedDictionary(Of String, Person)
    Dim AlleDokArt As SortedDictionary(Of String, DokArt)
    Dim AlleIndex As SortedDictionary(Of String, Index)
    Dim AlleNummern As SortedDictionary(Of String, Nummer)

    Dim wDokName As String
    ''' <summary>
    ''' Folder of the current document. Button10_Click and lv2Fill recompute it from lbDokName
    ''' before using it, so the value set by the open dialog is not relied on.
    ''' </summary>
    Dim wDokPfad As String
    Dim wHauptDokName As String
    Dim wHauptDokPfad As String


    Dim tempStop As Boolean = False

    ''' <summary>
    ''' Connection string for the main database. Vrb and Bf below are built from it when the form is
    ''' created, so they exist before Load opens the connection.
    ''' </summary>
    Dim SQLDB As String = "Data Source=eArchiv.sdf"
    Dim engine As SqlCeEngine = New SqlCeEngine(SQLDB)

    Dim Vrb As New SqlCeConnection(SQLDB)
    ''' <summary>
    ''' Single command object for every eArchiv statement in this form. Each use overwrites
    ''' CommandText, so a statement is built and executed completely before the next one is
    ''' composed.
    ''' </summary>
    Dim Bf As SqlCeCommand = Vrb.CreateCommand

    ''' <summary>
    ''' Shared reader field. Every handler assigns it from Bf and closes it before returning, so no
    ''' handler depends on its state from an earlier call.
    ''' </summary>
    Dim rdr As SqlCeDataReader

    ''' <summary>
    ''' Second database holding the work queue table Vorrat. BVrb is opened only inside sichern, and
    ''' only when cbzubearbeiten is ticked.
    ''' </summary>
    Dim BSQLDB As String = "Data Source=Arbeitsvorrat.sdf"
    Dim BVrb As New SqlCeConnection(BSQLDB)
    Dim BBf As SqlCeCommand = BVrb.CreateCommand

    Dim Brdr As SqlCeDataReader

    ''' <summary>
    ''' Prepares the form: opens the main connection, makes Button4 the Escape button, attaches
    ''' tooltips and fills cbAnrede. cbSave and cbHoldIdx start ticked. By default, moving to the
    ''' next document therefore saves first, and leereMaske keeps fields according to eArchiv.ini.
    ''' </summary>
    Private Sub FIndizieren_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' The other handlers call Bf without checking the connection state, so this open has to
        ' come first.
        If Vrb.State = ConnectionState.Closed Then Vrb.Open()
        ' Escape now clicks Button4, which runs EndeToolStripMenuItem_Click and so refreshes
        ' FSuche before closing.
        Me.CancelButton = Button4
        Dim toolTip1 = New ToolTip()
        toolTip1.AutoPopDelay = 5000
        toolTip1.ShowAlways = True
        toolTip1.SetToolTip(Button7, "Eingabemaske leeren")
        toolTip1.SetToolTip(Button5, "Indexwerte speichern")
        toolTip1.SetToolTip(Button4, "Indizieren beenden")
        toolTip1.SetToolTip(Button1, "Dokument öffnen")
        toolTip1.SetToolTip(Button9, "Dokument klammern (hinzufügen)")
        toolTip1.SetToolTip(Button2, "Partner suchen")
        toolTip1.SetToolTip(Button3, "Person suchen")
        toolTip1.SetToolTip(Button6, "Nummer suchen")
        toolTip1.SetToolTip(Button8, "Dokumentenart suchen")
        toolTip1.SetToolTip(Button11, "Indexwerte löschen")
        toolTip1.SetToolTip(Button12, "Dateiverzeichnis mit Dokumenten ohne Indexwerte öffnen")
        toolTip1.SetToolTip(Button10, "nächstes Dokument ohne Indexwerte öffnen")

        Button10.Enabled = False
        cbSave.Checked = True
        cbHoldIdx.Checked = True

        ' The list is cleared first because sichern repeats this same fill after every save.
        ' Column 0 of Anrede is taken as the displayed text.
        cbAnrede.Items.Clear()
        Bf.CommandText = "Select * from Anrede order by Titel asc"
        rdr = Bf.ExecuteReader
        While rdr.Read
            cbAnrede.Items.Add(rdr.GetValue(0))
        End While
        rdr.Close()

    End Sub

    ''' <summary>
    ''' The preview is navigated to a blank page only when it is visible, but its caption is always
    ''' reset. The FSuche button colour is reset on every close.
    ''' </summary>
    Private Sub FIndizieren_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        If FVorschau.Visible Then FVorschau.WebBrowser1.Navigate("about:blank")
        FVorschau.Text = "Vorschau - " & "(leer)"
        FSuche.bnIndex.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Reached by the menu item, Button4 and Escape. FSuche.Suchefill runs before Me.Close and
    ''' therefore before FormClosing.
    ''' </summary>
    Private Sub EndeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndeToolStripMenuItem.Click, Button4.Click
        FSuche.Suchefill()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Saves without moving on. sichern returns without a message when name, first name and city
    ''' are all empty, and it marks lbDokName red when no document is loaded.
    ''' </summary>
    Private Sub SpeichernToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernToolStripMenuItem1.Click, Button5.Click
        sichern()
    End Sub

    ''' <summary>
    ''' Because tbDokBez.Click is in the handler list, clicking into the description box opens
    ''' FDokArt just like Button8 and the two labels.
    ''' </summary>
    Private Sub DokumentenartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DokumentenartToolStripMenuItem.Click, tbDokBez.Click, Button8.Click, Label9.Click, Label8.Click
        FDokArt.Show()
    End Sub

    Private Sub PartnerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PartnerToolStripMenuItem.Click, Button2.Click, Label1.Click, Label3.Click, Label19.Click, Label2.Click
        FPartner.Show()
    End Sub

    Private Sub PersonToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PersonToolStripMenuItem.Click, Button3.Click, Label16.Click, Label15.Click
        FPerson.Show()
    End Sub

    ''' <summary>
    ''' lbDokName is not reset here, so the loaded document remains the target of the next save.
    ''' </summary>
    Private Sub NeuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeuToolStripMenuItem.Click, Button7.Click
        leereMaske()
        Button10.Enabled = False
    End Sub

    ''' <summary>
    ''' With cbHoldIdx unticked, every field and both checkboxes are cleared. With it ticked,
    ''' eArchiv.ini is read as one comma-separated line of at least twenty flags, positions 0 to 19,
    ''' and each entry is converted to Boolean for the comparison. A field group is cleared only
    ''' where its flag is False, so a True flag carries that value over to the next document. For
    ''' example, a file starting 'True,False,' keeps the partner block and clears tbKDNr. A file
    ''' with fewer than twenty entries raises IndexOutOfRangeException.
    ''' </summary>
    Private Sub leereMaske()
        If cbHoldIdx.Checked = False Then
            tbPName.Text = ""
            tbPVName.Text = ""
            tbPAdr1.Text = ""
            tbPAdr2.Text = ""
            tbPAdr3.Text = ""
            tbPPLZ.Text = ""
            tbPOrt.Text = ""

            tbKDNr.Text = ""
            tbLFNr.Text = ""
            tbVPolice.Text = ""
            tbBKonto.Text = ""

            tbPerson.Text = ""
            tbPersonNr.Text = ""

            tbDokG.Text = ""
            tbDokNr.Text = ""
            tbDokBez.Text = ""

            tbBelegNr.Text = ""

            tbDokDat.Text = ""
            tbEingDat.Text = ""
            tbErlDat.Text = ""
            tbRGNr.Text = ""
            tbZlgDat.Text = ""

            tbAlias1.Text = ""
            tbAlias2.Text = ""
            tbAlias3.Text = ""
            tbAlias4.Text = ""
            tbAlias5.Text = ""

            cbZuBez.Checked = False
            cbzubearbeiten.Checked = False

        End If

        If cbHoldIdx.Checked = True Then

            ' The file is reread on every call, so a changed ini takes effect at the next clear
            ' without reopening the form.
            Dim ini_text As String = File.ReadAllText("eArchiv.ini")

            ' Flag 0 covers the whole partner block, from name to city. The flag order is 0
            ' partner, 1 customer number, 2 supplier number, 3 bank account, 4 policy, 5 person, 6
            ' document type, 7 receipt number, 8 invoice number, then the four dates.
            If ini_text.Split(",")(0) = False Then
                tbPName.Text = ""
                tbPVName.Text = ""
                tbPAdr1.Text = ""
                tbPAdr2.Text = ""
                tbPAdr3.Text = ""
                tbPPLZ.Text = ""
                tbPOrt.Text = ""
            End If
            If ini_text.Split(",")(1) = False Then
                tbKDNr.Text = ""
            End If
            If ini_text.Split(",")(2) = False Then
                tbLFNr.Text = ""
            End If
            If ini_text.Split(",")(3) = False Then
                tbBKonto.Text = ""
            End If
            If ini_text.Split(",")(4) = False Then
                tbVPolice.Text = ""
            End If
            ' One flag governs person name and person number together.
            If ini_text.Split(",")(5) = False Then
                tbPerson.Text = ""
                tbPersonNr.Text = ""
            End If
            ' Group, number and description of the document type are kept or cleared as one unit.
            If ini_text.Split(",")(6) = False Then
                tbDokG.Text = ""
                tbDokNr.Text = ""
                tbDokBez.Text = ""
            End If
            If ini_text.Split(",")(7) = False Then
                tbBelegNr.Text = ""
            End If
            If ini_text.Split(",")(8) = False Then
                tbRGNr.Text = ""
            End If
            If ini_text.Split(",")(9) = False Then
                tbDokDat.Text = ""
            End If
            If ini_text.Split(",")(10) = False Then
                tbEingDat.Text = ""
            End If
            If ini_text.Split(",")(11) = False Then
                tbErlDat.Text = ""
            End If
            If ini_text.Split(",")(12) = False Then
                tbZlgDat.Text = ""
            End If
            ' Flags 13 and 14 govern the two checkboxes, and flags 15 to 19 govern the five alias
            ' fields.
            If ini_text.Split(",")(13) = False Then
                cbZuBez.Checked = False
            End If
            If ini_text.Split(",")(14) = False Then
                cbzubearbeiten.Checked = False
            End If
            If ini_text.Split(",")(15) = False Then
                tbAlias1.Text = ""
            End If
            If ini_text.Split(",")(16) = False Then
                tbAlias2.Text = ""
            End If
            If ini_text.Split(",")(17) = False Then
                tbAlias3.Text = ""
            End If
            If ini_text.Split(",")(18) = False Then
                tbAlias4.Text = ""
            End If
            If ini_text.Split(",")(19) = False Then
                tbAlias5.Text = ""
            End If

        End If
        ' The main-document link is cleared regardless of cbHoldIdx and the flags.
        lbHauptDok.Text = ""
        wHauptDokPfad = ""
        wHauptDokName = ""

        tbPName.Focus()

    End Sub

    ''' <summary>
    ''' Picks a file and writes its full path to lbDokName. That fires lbDokName_TextChanged, which
    ''' loads existing index values and the preview. Cancelling changes nothing except the
    ''' background, which turns white again after the red marker set by sichern.
    ''' </summary>
    Private Sub DokumentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DokumentToolStripMenuItem.Click, Button1.Click, lbDokName.Click

        lbDokName.BackColor = Color.White

        Using openFileDialog1 As New OpenFileDialog
            If openFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Choosing the path that is already shown raises no TextChanged, so reopening the
                ' current file does not reload its stored values.
                lbDokName.Text = openFileDialog1.FileName
                wDokPfad = Path.GetDirectoryName(openFileDialog1.FileName)
                wDokName = Path.GetFileName(openFileDialog1.FileName)
                ' Enabled only once a document is opened, since the next document is searched in
                ' its folder.
                Button10.Enabled = True
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Runs on every change of lbDokName. It looks up the Idx row keyed by the full path. If one
    ''' exists, columns 1 to 28 fill the fields, the DokArt row supplies the description and the
    ''' Partner row supplies the salutation. With no row the fields keep whatever they held, which
    ''' Button10_Click relies on before it calls leereMaske. Finally the preview is sized and pinned
    ''' to the right edge of the screen.
    ''' </summary>
    Private Sub lbDokName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbDokName.TextChanged
        If Vrb.State = ConnectionState.Closed Then Vrb.Open()

        Dim DokId As String
        Dim DokArtId As String
        ' 'kein Dokument geladen' is the no-document text, also tested in sichern. Only for any
        ' other text is the preview navigated before the lookup.
        If lbDokName.Text <> "kein Dokument geladen" Then
            FVorschau.WebBrowser1.Navigate(lbDokName.Text)
            FVorschau.Text = "Vorschau - " & lbDokName.Text
            FVorschau.Show()
        End If
        Dim foundIdx As Boolean = True

        DokId = lbDokName.Text
        'suche den passenden Index für das geladene Dokument

        Bf.CommandText = "Select * from Idx where IKey = '" & SqlStr(DokId) & "'"
        rdr = Bf.ExecuteReader
        If rdr.Read Then
            ' Reads are positional: 0 is IKey, 1 to 7 the partner address, 8 to 11 the four
            ' numbers, 12 and 13 the person, 14 and 15 the document type, 16 and 17 receipt and
            ' invoice numbers, 18 to 21 the dates, 22 HauptDok, 23 to 27 the aliases and 28 Unbez.
            ' This assumes the table's column order equals the column list of the Insert in
            ' sichern.
            tbPName.Text = rdr.GetValue(1)
            tbPVName.Text = rdr.GetValue(2)
            tbPAdr1.Text = rdr.GetValue(3)
            tbPAdr2.Text = rdr.GetValue(4)
            tbPAdr3.Text = rdr.GetValue(5)
            tbPPLZ.Text = rdr.GetValue(6)
            tbPOrt.Text = rdr.GetValue(7)

            tbKDNr.Text = rdr.GetValue(8)
            tbLFNr.Text = rdr.GetValue(9)
            tbBKonto.Text = rdr.GetValue(10)
            tbVPolice.Text = rdr.GetValue(11)

            tbPerson.Text = rdr.GetValue(12)
            tbPersonNr.Text = rdr.GetValue(13)

            tbDokG.Text = rdr.GetValue(14)
            tbDokNr.Text = rdr.GetValue(15)

            tbBelegNr.Text = rdr.GetValue(16)
            tbRGNr.Text = rdr.GetValue(17)

            tbDokDat.Text = rdr.GetValue(18)
            tbEingDat.Text = rdr.GetValue(19)
            tbZlgDat.Text = rdr.GetValue(20)
            tbErlDat.Text = rdr.GetValue(21)
            lbHauptDok.Text = rdr.GetValue(22)

            tbAlias1.Text = rdr.GetValue(23)
            tbAlias2.Text = rdr.GetValue(24)
            tbAlias3.Text = rdr.GetValue(25)
            tbAlias4.Text = rdr.GetValue(26)
            tbAlias5.Text = rdr.GetValue(27)

            ' sichern stores Unbez as the text of a Boolean, 'True' or 'False', and the assignment
            ' converts it back.
            cbZuBez.Checked = rdr.GetValue(28)

            ' The DokArt key is padded group followed by padded number. For example, group 'A' and
            ' number '12' become '    A' and '   12', giving '    A   12'.
            DokArtId = tbDokG.Text & tbDokNr.Text
            Bf.CommandText = "Select * from DokArt where DKey = '" & SqlStr(DokArtId) & "'"
            ' The Idx reader is closed before Bf runs the DokArt query. The Close after End If
            ' handles the case where no Idx row was found.
            rdr.Close()
            rdr = Bf.ExecuteReader
            If rdr.Read Then
                tbDokBez.Text = rdr.GetValue(3)
            End If
            rdr.Close()

            ' Same key rule as in sichern: name, first name and city joined by single spaces.
            ' Column 10 of Partner is the salutation, matching the position of Anrede in sichern's
            ' Insert.
            Dim partnerId As String = tbPName.Text & " " & tbPVName.Text & " " & tbPOrt.Text
            Bf.CommandText = "Select * from Partner where PKey ='" & SqlStr(partnerId) & "'"
            rdr = Bf.ExecuteReader

            If rdr.Read Then
                cbAnrede.Text = rdr.GetValue(10)
            End If
            rdr.Close()
        End If
        rdr.Close()
        FVorschau.WebBrowser1.Navigate(lbDokName.Text)
        FVorschau.Text = "Vorschau - " & lbDokName.Text
        ' The preview takes the full working-area height and a width of height × 210 / 297. For
        ' example, 1040 px high gives CInt(735.35) = 735 px wide, and Location then puts it at the
        ' top right corner.
        Dim y As Integer = My.Computer.Screen.WorkingArea.Height
        Dim x As Integer = My.Computer.Screen.WorkingArea.Width
        FVorschau.Height = y
        FVorschau.Width = CInt(y * 210 / 297)
        FVorschau.Show()
        FVorschau.Location = New Point(x - FVorschau.Width, 0)

    End Sub

    ''' <summary>
    ''' The old link is cleared before the dialog opens, so cancelling leaves the document with no
    ''' main document. The chosen path reaches the HauptDok column of Idx only on the next sichern.
    ''' </summary>
    Private Sub HauptdokumentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HauptdokumentToolStripMenuItem.Click, lbHauptDok.Click, Button9.Click
        lbHauptDok.Text = ""
        wHauptDokPfad = ""
        wHauptDokName = ""
        Using openFileDialog1 As New OpenFileDialog
            If openFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                lbHauptDok.Text = openFileDialog1.FileName
                wHauptDokPfad = Path.GetDirectoryName(openFileDialog1.FileName)
                wHauptDokName = Path.GetFileName(openFileDialog1.FileName)
            End If
        End Using
    End Sub

    Private Sub BeziehungsnummerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeziehungsnummerToolStripMenuItem.Click, Button6.Click
        FNummern.Show()
    End Sub

    ''' <summary>
    ''' Replaces apostrophes with backticks and right-aligns the group in five characters. 'A'
    ''' becomes four spaces plus 'A', and longer input keeps only its last five characters, so
    ''' 'ABCDEFG' becomes 'CDEFG'. The handler is also wired to tbDokBez.Leave, so leaving the
    ''' description repeats the lookup and can overwrite a typed description with the stored one.
    ''' </summary>
    Private Sub tbDokG_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbDokG.Leave, tbDokBez.Leave
        tbDokG.Text = Strings.Right(Space(5) & Replace(tbDokG.Text, "'", "`"), 5)

        ' Without a number no DokArt key can be formed, so the lookup is left to tbDokNr_Leave.
        If tbDokNr.Text = "" Then Exit Sub
        Dim wDokId As String
        wDokId = tbDokG.Text & tbDokNr.Text
        Bf.CommandText = "Select * from DokArt where DKey = '" & SqlStr(wDokId) & "'"
        rdr = Bf.ExecuteReader
        If rdr.Read Then
            tbDokBez.Text = rdr.GetValue(3)
        End If
        rdr.Close()
    End Sub

    Private Sub tbDokNr_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbDokNr.Leave
        ' Same padding as the group. Once both fields have been left, the key built below has ten
        ' characters.
        tbDokNr.Text = Strings.Right(Space(5) & Replace(tbDokNr.Text, "'", "`"), 5)
        If tbDokNr.Text = "" Then Exit Sub
        Dim wDokId As String
        wDokId = tbDokG.Text & tbDokNr.Text
        Bf.CommandText = "Select * from DokArt where DKey = '" & SqlStr(wDokId) & "'"
        rdr = Bf.ExecuteReader
        If rdr.Read Then
            tbDokBez.Text = rdr.GetValue(3)
        End If
        rdr.Close()
    End Sub

    ''' <summary>
    ''' A six-character entry gets dots after its second and fourth characters, as in 'ddmmyy' to
    ''' 'dd.mm.yy', and is then parsed with the current culture. Text that does not parse is
    ''' cleared, marked red and focused again. Valid text is rewritten in the culture's short date
    ''' format, which is the form stored in Idx.
    ''' </summary>
    Private Sub tbDokDat_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDokDat.Leave
        Dim vdt As DateTime
        ' An empty field is allowed. Because this exit comes before the colour reset, a red marker
        ' from an earlier failed entry stays until a date is entered.
        If tbDokDat.Text = "" Then Exit Sub
        If Len(tbDokDat.Text) = 6 Then tbDokDat.Text = Strings.Left(tbDokDat.Text, 2) & "." & Mid(tbDokDat.Text, 3, 2) & "." & Strings.Right(tbDokDat.Text, 2)
        tbDokDat.BackColor = Color.White
        If DateTime.TryParse(tbDokDat.Text, vdt) = False Then
            tbDokDat.Text = ""
            tbDokDat.BackColor = Color.Red
            tbDokDat.Focus()
        Else
            tbDokDat.Text = FormatDateTime(tbDokDat.Text, DateFormat.ShortDate)

        End If
    End Sub

    ''' <summary>
    ''' Same normalisation as tbDokDat_Leave, applied to the receipt date.
    ''' </summary>
    Private Sub tbEingDat_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbEingDat.Leave
        Dim vdt As DateTime
        If tbEingDat.Text = "" Then Exit Sub
        If Len(tbEingDat.Text) = 6 Then tbEingDat.Text = Strings.Left(tbEingDat.Text, 2) & "." & Mid(tbEingDat.Text, 3, 2) & "." & Strings.Right(tbEingDat.Text, 2)
        tbEingDat.BackColor = Color.White
        If DateTime.TryParse(tbEingDat.Text, vdt) = False Then
            tbEingDat.Text = ""
            tbEingDat.BackColor = Color.Red
            tbEingDat.Focus()
        Else
            tbEingDat.Text = FormatDateTime(tbEingDat.Text, DateFormat.ShortDate)
        End If
    End Sub

    ''' <summary>
    ''' Same normalisation as tbDokDat_Leave. In addition, a valid date here unticks cbZuBez, which
    ''' sichern stores as Unbez.
    ''' </summary>
    Private Sub tbZlgDat_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbZlgDat.Leave
        Dim vdt As DateTime
        If tbZlgDat.Text = "" Then Exit Sub
        If Len(tbZlgDat.Text) = 6 Then tbZlgDat.Text = Strings.Left(tbZlgDat.Text, 2) & "." & Mid(tbZlgDat.Text, 3, 2) & "." & Strings.Right(tbZlgDat.Text, 2)
        tbZlgDat.BackColor = Color.White
        If DateTime.TryParse(tbZlgDat.Text, vdt) = False Then
            tbZlgDat.Text = ""
            tbZlgDat.BackColor = Color.Red
            tbZlgDat.Focus()
        Else
            tbZlgDat.Text = FormatDateTime(tbZlgDat.Text, DateFormat.ShortDate)
            cbZuBez.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Same normalisation as tbDokDat_Leave, applied to the completion date.
    ''' </summary>
    Private Sub tbErlDat_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbErlDat.Leave
        Dim vdt As DateTime
        If tbErlDat.Text = "" Then Exit Sub
        If Len(tbErlDat.Text) = 6 Then tbErlDat.Text = Strings.Left(tbErlDat.Text, 2) & "." & Mid(tbErlDat.Text, 3, 2) & "." & Strings.Right(tbErlDat.Text, 2)
        tbErlDat.BackColor = Color.White
        If DateTime.TryParse(tbErlDat.Text, vdt) = False Then
            tbErlDat.Text = ""
            tbErlDat.BackColor = Color.Red
            tbErlDat.Focus()
        Else
            tbErlDat.Text = FormatDateTime(tbErlDat.Text, DateFormat.ShortDate)

        End If
    End Sub


    ''' <summary>
    ''' Saves first when cbSave is ticked. It then scans the current document's folder for the first
    ''' file without an Idx row, loads it by setting lbDokName and refreshes lv2. Since that file
    ''' has no row, TextChanged leaves the previous values in the fields, and leereMaske then
    ''' decides which of them carry over.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click, NächstesDokumentToolStripMenuItem.Click
        If cbSave.Checked Then sichern()
        ' Needs a full path in lbDokName, which is why the button stays disabled until a document
        ' has been opened; the menu item is always there, so without a document nothing happens.
        wDokPfad = Path.GetDirectoryName(lbDokName.Text)
        ' For a bare name with no folder, such as the no-document text, GetDirectoryName returns
        ' an empty string, and the handler stops here.
        If wDokPfad = "" Then Exit Sub

        Dim files() As String = Directory.GetFiles(wDokPfad)

        ' Sorts the full paths with the default string comparison, so files are visited in name
        ' order. lv2Fill lists them in the same order.
        Array.Sort(files)

        Dim gefunden As Boolean = False
        Dim iFile As Integer
        ' Only files directly in the folder are checked, because GetFiles without options does not
        ' recurse. For an empty folder the loop does not run and the message is shown.
        For iFile = 0 To files.Count - 1
            ' Keys are full paths, so a file counts as indexed only if its path matches the one
            ' saved by sichern character for character.
            Bf.CommandText = "Select * from Idx where IKey ='" & SqlStr(files(iFile)) & "'"
            rdr = Bf.ExecuteReader
            ' The thumbnail cache Thumbs.db is no document and is passed over.
            If rdr.Read = False And Path.GetFileName(files(iFile)) <> "Thumbs.db" Then
                gefunden = True
                rdr.Close()
                Exit For
            End If
            rdr.Close()
        Next

        ' When every file has a row, the current document stays loaded and only the message
        ' appears.
        If gefunden = False Then
            MsgBox("Es sind alle Dokumente dieses Verzeichnisses indiziert")
        Else
            ' Exit For leaves iFile at the matching position, so files(iFile) is the first
            ' unindexed file.
            lbDokName.Text = files(iFile)
            leereMaske()

            lv2Fill()
        End If
    End Sub

    ''' <summary>
    ''' Persists the mask in a fixed order: Anrede, Partner, Person, the four Nummern kinds, Idx,
    ''' then the optional Vorrat entry. Each table follows the same pattern: select by key, build an
    ''' Update or Insert in Bf.CommandText, close the reader, then execute. No transaction is used,
    ''' so an exception midway leaves the tables already written in place.
    ''' </summary>
    Private Sub sichern()

        ' At least one of name, first name or city is required. With all three empty, nothing is
        ' stored and no message appears.
        If tbPName.Text = "" And tbPVName.Text = "" And tbPOrt.Text = "" Then Exit Sub

        'Überprüfe ob ein Dokument geladen ist
        lbDokName.BackColor = Color.White
        If lbDokName.Text = "kein Dokument geladen" Then
            lbDokName.BackColor = Color.Red
            Exit Sub
        End If


        ' A salutation typed into cbAnrede is inserted only when no Anrede row with that Titel
        ' exists, so repeated saves add no duplicates.
        If cbAnrede.Text <> "" Then
            Bf.CommandText = "Select * from Anrede where Titel ='" & SqlStr(cbAnrede.Text) & "'"
            rdr = Bf.ExecuteReader
            If rdr.Read = False Then
                Bf.CommandText = "Insert into Anrede (Titel) values ('" & SqlStr(cbAnrede.Text) & "')"
                Bf.ExecuteNonQuery()
            End If
            rdr.Close()
        End If


        ' Partner key example: name 'X', empty first name and city 'Y' give 'X  Y' with two
        ' spaces. Changing any of the three fields produces a new key and so inserts a new Partner
        ' row instead of changing the old one.
        Dim partnerId As String = tbPName.Text & " " & tbPVName.Text & " " & tbPOrt.Text
        Bf.CommandText = "Select * from Partner where PKey ='" & SqlStr(partnerId) & "'"
        rdr = Bf.ExecuteReader

        ' The Update rewrites address and salutation but leaves KundenNr and LFNr alone. The
        ' Insert below writes both as empty strings.
        If rdr.Read Then
            'update
            Bf.CommandText = "Update Partner set "
            Bf.CommandText &= "Name='" & SqlStr(tbPName.Text) & "', "
            Bf.CommandText &= "Vorname='" & SqlStr(tbPVName.Text) & "', "
            Bf.CommandText &= "Adr1='" & SqlStr(tbPAdr1.Text) & "', "
            Bf.CommandText &= "Adr2='" & SqlStr(tbPAdr2.Text) & "', "
            Bf.CommandText &= "Adr3='" & SqlStr(tbPAdr3.Text) & "', "
            Bf.CommandText &= "PLZ='" & SqlStr(tbPPLZ.Text) & "', "
            Bf.CommandText &= "Ort='" & SqlStr(tbPOrt.Text) & "', "
            Bf.CommandText &= "Anrede ='" & SqlStr(cbAnrede.Text) & "'"
            Bf.CommandText &= " where PKey = '" & SqlStr(partnerId) & "'"

        Else
            'insert
            Bf.CommandText = "Insert into Partner (PKey, Name, Vorname, Adr1, Adr2, Adr3, PLZ, Ort, KundenNr, LFNr, Anrede) values ('"
            Bf.CommandText &= SqlStr(partnerId) & "', '"
            Bf.CommandText &= SqlStr(tbPName.Text) & "', '"
            Bf.CommandText &= SqlStr(tbPVName.Text) & "', '"
            Bf.CommandText &= SqlStr(tbPAdr1.Text) & "', '"
            Bf.CommandText &= SqlStr(tbPAdr2.Text) & "', '"
            Bf.CommandText &= SqlStr(tbPAdr3.Text) & "', '"
            Bf.CommandText &= SqlStr(tbPPLZ.Text) & "', '"
            Bf.CommandText &= SqlStr(tbPOrt.Text) & "', '"

            Bf.CommandText &= "', '"
            Bf.CommandText &= "', '"
            Bf.CommandText &= SqlStr(cbAnrede.Text) & "')"
        End If
        ' The reader is closed before executing whichever statement the branch above built.
        rdr.Close()

        Bf.ExecuteNonQuery()

        ' A person is stored when its name or its number is filled. Its key is the partner key
        ' followed directly by the person name, so a number with no name gets the partner key
        ' itself as key.
        If tbPerson.Text <> "" Or tbPersonNr.Text <> "" Then
            Dim personId As String = partnerId & tbPerson.Text
            Bf.CommandText = "Select * from Person where PKey ='" & SqlStr(personId) & "'"
            rdr = Bf.ExecuteReader

            If rdr.Read Then
                'update

                Bf.CommandText = "Update Person set "
                Bf.CommandText &= "Person='" & SqlStr(tbPerson.Text) & "', "
                Bf.CommandText &= "PNr ='" & SqlStr(tbPersonNr.Text) & "', "
                Bf.CommandText &= "Partner ='" & SqlStr(partnerId) & "'"
                Bf.CommandText &= " where PKey = '" & SqlStr(personId) & "'"

            Else
                'insert

                Bf.CommandText = "Insert into Person (PKey, Person, PNr, Partner) values ('"
                Bf.CommandText &= SqlStr(personId) & "', '"
                Bf.CommandText &= SqlStr(tbPerson.Text) & "', '"
                Bf.CommandText &= SqlStr(tbPersonNr.Text) & "', '"
                Bf.CommandText &= SqlStr(partnerId) & "')"
            End If
            rdr.Close()
            Bf.ExecuteNonQuery()
        End If

        ' Each number kind uses the key number & kind text & partner key. For example, customer
        ' number '123' for partner 'X  Y' gives '123Kunden-NrX  Y'. The same kind text is stored
        ' in Art and searched for by the Leave handlers of the four number fields, so the literals
        ' must stay identical in both places.
        Dim nummerId As String = ""
        If tbKDNr.Text <> "" Then
            nummerId = tbKDNr.Text & "Kunden-Nr" & partnerId
            Bf.CommandText = "Select * from Nummern where NKey = '" & SqlStr(nummerId) & "'"
            rdr = Bf.ExecuteReader
            If rdr.Read Then
                Bf.CommandText = "Update Nummern set "
                Bf.CommandText &= "Nummer ='" & SqlStr(tbKDNr.Text) & "', "
                Bf.CommandText &= "Art ='Kunden-Nr', "
                Bf.CommandText &= "Partner ='" & SqlStr(partnerId) & "' where NKey ='" & SqlStr(nummerId) & "'"
            Else
                Bf.CommandText = "Insert into Nummern (NKey, Nummer, Art, Partner) values ('"
                Bf.CommandText &= SqlStr(nummerId) & "', '"
                Bf.CommandText &= SqlStr(tbKDNr.Text) & "', 'Kunden-Nr', '"
                Bf.CommandText &= SqlStr(partnerId) & "')"
            End If
            rdr.Close()
            Bf.ExecuteNonQuery()
        End If

        ' Same pattern for the supplier number, with kind text 'Nr bei Lieferant'.
        If tbLFNr.Text <> "" Then
            nummerId = tbLFNr.Text & "Nr bei Lieferant" & partnerId
            Bf.CommandText = "Select * from Nummern where NKey = '" & SqlStr(nummerId) & "'"
            rdr = Bf.ExecuteReader
            If rdr.Read Then
                Bf.CommandText = "Update Nummern set "
                Bf.CommandText &= "Nummer ='" & SqlStr(tbLFNr.Text) & "', "
                Bf.CommandText &= "Art ='Nr bei Lieferant', "
                Bf.CommandText &= "Partner ='" & SqlStr(partnerId) & "' where NKey ='" & SqlStr(nummerId) & "'"
            Else
                Bf.CommandText = "Insert into Nummern (NKey, Nummer, Art, Partner) values ('"
                Bf.CommandText &= SqlStr(nummerId) & "', '"
                Bf.CommandText &= SqlStr(tbLFNr.Text) & "', 'Nr bei Lieferant', '"
                Bf.CommandText &= SqlStr(partnerId) & "')"
            End If
            rdr.Close()
            Bf.ExecuteNonQuery()
        End If

        ' Same pattern for the bank account number, with kind text 'Bankkonto-Nr'.
        If tbBKonto.Text <> "" Then
            nummerId = tbBKonto.Text & "Bankkonto-Nr" & partnerId
            Bf.CommandText = "Select * from Nummern where NKey = '" & SqlStr(nummerId) & "'"
            rdr = Bf.ExecuteReader
            If rdr.Read Then
                Bf.CommandText = "Update Nummern set "
                Bf.CommandText &= "Nummer ='" & SqlStr(tbBKonto.Text) & "', "
                Bf.CommandText &= "Art ='Bankkonto-Nr', "
                Bf.CommandText &= "Partner ='" & SqlStr(partnerId) & "' where NKey ='" & SqlStr(nummerId) & "'"
            Else
                Bf.CommandText = "Insert into Nummern (NKey, Nummer, Art, Partner) values ('"
                Bf.CommandText &= SqlStr(nummerId) & "', '"
                Bf.CommandText &= SqlStr(tbBKonto.Text) & "', 'Bankkonto-Nr', '"
                Bf.CommandText &= SqlStr(partnerId) & "')"
            End If
            rdr.Close()
            Bf.ExecuteNonQuery()
        End If

        ' Same pattern for the policy number, with kind text 'VersPolice-Nr'.
        If tbVPolice.Text <> "" Then
            nummerId = tbVPolice.Text & "VersPolice-Nr" & partnerId
            Bf.CommandText = "Select * from Nummern where NKey = '" & SqlStr(nummerId) & "'"
            rdr = Bf.ExecuteReader
            If rdr.Read Then
                Bf.CommandText = "Update Nummern set "
                Bf.CommandText &= "Nummer ='" & SqlStr(tbVPolice.Text) & "', "
                Bf.CommandText &= "Art ='VersPolice-Nr', "
                Bf.CommandText &= "Partner ='" & SqlStr(partnerId) & "' where NKey ='" & SqlStr(nummerId) & "'"
            Else
                Bf.CommandText = "Insert into Nummern (NKey, Nummer, Art, Partner) values ('"
                Bf.CommandText &= SqlStr(nummerId) & "', '"
                Bf.CommandText &= SqlStr(tbVPolice.Text) & "', 'VersPolice-Nr', '"
                Bf.CommandText &= SqlStr(partnerId) & "')"
            End If
            rdr.Close()
            Bf.ExecuteNonQuery()
        End If

        ' The index key is the full path shown in lbDokName, the same value read back in
        ' lbDokName_TextChanged and matched in Button10_Click, lv2Fill and Button11_Click.
        Dim indexId As String = lbDokName.Text
        Bf.CommandText = "Select * from Idx where IKey ='" & SqlStr(indexId) & "'"
        rdr = Bf.ExecuteReader
        If rdr.Read Then
            'update
            Bf.CommandText = "Update Idx set "
            Bf.CommandText &= "Name ='" & SqlStr(tbPName.Text) & "', "
            Bf.CommandText &= "Vorname ='" & SqlStr(tbPVName.Text) & "', "
            Bf.CommandText &= "Adr1 ='" & SqlStr(tbPAdr1.Text) & "', "
            Bf.CommandText &= "Adr2 ='" & SqlStr(tbPAdr2.Text) & "', "
            Bf.CommandText &= "Adr3 ='" & SqlStr(tbPAdr3.Text) & "', "
            Bf.CommandText &= "PLZ ='" & SqlStr(tbPPLZ.Text) & "', "
            Bf.CommandText &= "Ort ='" & SqlStr(tbPOrt.Text) & "', "
            Bf.CommandText &= "KundenNr ='" & SqlStr(tbKDNr.Text) & "', "
            Bf.CommandText &= "LFNr ='" & SqlStr(tbLFNr.Text) & "', "
            Bf.CommandText &= "Bank ='" & SqlStr(tbBKonto.Text) & "', "
            Bf.CommandText &= "Police ='" & SqlStr(tbVPolice.Text) & "', "

            Bf.CommandText &= "Person ='" & SqlStr(tbPerson.Text) & "', "
            Bf.CommandText &= "PNr ='" & SqlStr(tbPersonNr.Text) & "', "

            Bf.CommandText &= "DokGr ='" & SqlStr(tbDokG.Text) & "', "
            Bf.CommandText &= "DokNr ='" & SqlStr(tbDokNr.Text) & "', "

            Bf.CommandText &= "BelegNr ='" & SqlStr(tbBelegNr.Text) & "', "
            Bf.CommandText &= "RGNr ='" & SqlStr(tbRGNr.Text) & "', "

            Bf.CommandText &= "DatumDok ='" & SqlStr(tbDokDat.Text) & "', "
            Bf.CommandText &= "DatumEing ='" & SqlStr(tbEingDat.Text) & "', "
            Bf.CommandText &= "DatumBez ='" & SqlStr(tbZlgDat.Text) & "', "
            Bf.CommandText &= "DatumErl ='" & SqlStr(tbErlDat.Text) & "', "
            Bf.CommandText &= "HauptDok ='" & SqlStr(lbHauptDok.Text) & "', "
            Bf.CommandText &= "Alias1 ='" & SqlStr(tbAlias1.Text) & "', "
            Bf.CommandText &= "Alias2 ='" & SqlStr(tbAlias2.Text) & "', "
            Bf.CommandText &= "Alias3 ='" & SqlStr(tbAlias3.Text) & "', "
            Bf.CommandText &= "Alias4 ='" & SqlStr(tbAlias4.Text) & "', "
            Bf.CommandText &= "Alias5 ='" & SqlStr(tbAlias5.Text) & "', "
            ' Unbez receives the Boolean's string form, 'True' or 'False'. It is not passed
            ' through SqlStr, since neither form contains a quote.
            Bf.CommandText &= "Unbez ='" & cbZuBez.Checked & "' where IKey ='" & SqlStr(indexId) & "'"

        Else

            ' The column order here must stay in step with the positional reads in
            ' lbDokName_TextChanged.
            Bf.CommandText = "Insert into idx (IKey, Name, Vorname, Adr1, Adr2, Adr3, PLZ, Ort, KundenNr, LFNr, Bank, Police, Person, PNr, "
            Bf.CommandText &= "DokGr, DokNr, BelegNr, RGNr, DatumDok, DatumEing, DatumBez, DatumErl, HauptDok, Alias1, Alias2, Alias3, Alias4, Alias5, Unbez) values ('"
            Bf.CommandText &= SqlStr(indexId) & "', '"
            Bf.CommandText &= SqlStr(tbPName.Text) & "', '"
            Bf.CommandText &= SqlStr(tbPVName.Text) & "', '"
            Bf.CommandText &= SqlStr(tbPAdr1.Text) & "', '"
            Bf.CommandText &= SqlStr(tbPAdr2.Text) & "', '"
            Bf.CommandText &= SqlStr(tbPAdr3.Text) & "', '"
            Bf.CommandText &= SqlStr(tbPPLZ.Text) & "', '"
            Bf.CommandText &= SqlStr(tbPOrt.Text) & "', '"
            Bf.CommandText &= SqlStr(tbKDNr.Text) & "', '"
            Bf.CommandText &= SqlStr(tbLFNr.Text) & "', '"
            Bf.CommandText &= SqlStr(tbBKonto.Text) & "', '"
            Bf.CommandText &= SqlStr(tbVPolice.Text) & "', '"
            Bf.CommandText &= SqlStr(tbPerson.Text) & "', '"
            Bf.CommandText &= SqlStr(tbPersonNr.Text) & "', '"

            Bf.CommandText &= SqlStr(tbDokG.Text) & "', '"
            Bf.CommandText &= SqlStr(tbDokNr.Text) & "', '"

            Bf.CommandText &= SqlStr(tbBelegNr.Text) & "', '"
            Bf.CommandText &= SqlStr(tbRGNr.Text) & "', '"

            Bf.CommandText &= SqlStr(tbDokDat.Text) & "', '"
            Bf.CommandText &= SqlStr(tbEingDat.Text) & "', '"
            Bf.CommandText &= SqlStr(tbZlgDat.Text) & "', '"
            Bf.CommandText &= SqlStr(tbErlDat.Text) & "', '"

            Bf.CommandText &= SqlStr(lbHauptDok.Text) & "', '"
            Bf.CommandText &= SqlStr(tbAlias1.Text) & "', '"
            Bf.CommandText &= SqlStr(tbAlias2.Text) & "', '"
            Bf.CommandText &= SqlStr(tbAlias3.Text) & "', '"
            Bf.CommandText &= SqlStr(tbAlias4.Text) & "', '"
            Bf.CommandText &= SqlStr(tbAlias5.Text) & "', '"
            Bf.CommandText &= cbZuBez.Checked & "')"
        End If
        rdr.Close()
        Bf.ExecuteNonQuery()
        ' Reloads cbAnrede so that a salutation inserted at the start of this save appears in the
        ' list.
        cbAnrede.Items.Clear()
        Bf.CommandText = "Select * from Anrede order by Titel asc"
        rdr = Bf.ExecuteReader
        While rdr.Read
            cbAnrede.Items.Add(rdr.GetValue(0))
        End While
        rdr.Close()

        ' With cbzubearbeiten ticked, the document is also queued. FSuche.Arbeitsvorrat is called
        ' first whenever the database file is missing.
        If cbzubearbeiten.Checked Then
            If Not File.Exists("Arbeitsvorrat.sdf") Then
                Call FSuche.Arbeitsvorrat()
            End If

            If BVrb.State = ConnectionState.Closed Then BVrb.Open()

            BBf.CommandText = "Select * from Vorrat where VKey ='" & SqlStr(indexId) & "'"
            Brdr = BBf.ExecuteReader
            ' A Vorrat row is added only when none exists for this path. inAFach gets today's
            ' short date and the other three columns stay empty, and an existing entry is left
            ' unchanged.
            If Brdr.Read = False Then
                BBf.CommandText = "Insert into Vorrat (VKey, inAFach, Termin, Status, freierText) values('"
                BBf.CommandText &= SqlStr(indexId) & "', '"
                BBf.CommandText &= FormatDateTime(Now(), DateFormat.ShortDate) & "', '"
                BBf.CommandText &= "', '"
                BBf.CommandText &= "', '"
                BBf.CommandText &= "')"
                BBf.ExecuteNonQuery()

            End If
            Brdr.Close()

        End If


    End Sub

    Private Sub DokumenteOhneIndexwerteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DokumenteOhneIndexwerteToolStripMenuItem.Click, Button12.Click
        FDokOhneIndex.Show()
    End Sub

    ''' <summary>
    ''' Deletes only the Idx row of the current document, after an OK/Cancel prompt. Without a row,
    ''' no prompt appears. Partner, Person and Nummern rows stay, and the fields keep their values,
    ''' so a later save recreates the row. rdr1 is a local reader, which leaves the shared rdr
    ''' untouched.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IndexwertelöschenToolStripMenuItem.Click, Button11.Click
        Bf.CommandText = "Select * from Idx where IKey ='" & SqlStr(lbDokName.Text) & "'"
        Dim rdr1 As SqlCeDataReader = Bf.ExecuteReader
        If rdr1.Read Then
            Dim msg As MsgBoxResult = MsgBox("Sie wollen die Indexwerte diese Dokumentes löschen?", MsgBoxStyle.OkCancel)
            If msg = MsgBoxResult.Cancel Then rdr1.Close() : Exit Sub
            Bf.CommandText = "Delete Idx where IKey ='" & SqlStr(lbDokName.Text) & "'"
            Bf.ExecuteNonQuery()
        End If
        rdr1.Close()

    End Sub

    Private Sub ÜberToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ÜberToolStripMenuItem.Click
        Dim msg As String
        msg = "eArchiv Version 1.1" & Chr(13) & Chr(13)
        msg &= "(c) Copyright by" & Chr(13)
        msg &= "Musterfirma Software" & Chr(13)
        msg &= "Musterstrasse 1" & Chr(13)
        msg &= "1000 Musterstadt" & Chr(13)
        msg &= "info@musterfirma.example" & Chr(13)
        MsgBox(msg)
    End Sub

    Private Sub LizenzToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LizenzToolStripMenuItem.Click
        FLizenz.Show()
    End Sub

    ''' <summary>
    ''' Replaces apostrophes, then finds a Nummern row with this number and kind 'Kunden-Nr'. Its
    ''' column 3, the partner key, is used to fill the partner block and salutation. If several rows
    ''' match, the first one returned wins. With no match, partnerKey stays empty, the Partner query
    ''' finds nothing, and the typed fields are left as they are.
    ''' </summary>
    Private Sub tbKDNr_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbKDNr.Leave
        tbKDNr.Text = HoKo(tbKDNr.Text)
        Bf.CommandText = "Select * from Nummern where Nummer = '" & SqlStr(tbKDNr.Text) & "' and Art = 'Kunden-Nr'"
        rdr = Bf.ExecuteReader
        Dim partnerKey As String = ""
        If rdr.Read Then
            partnerKey = rdr.GetValue(3)

        End If
        rdr.Close()
        Bf.CommandText = "Select * from Partner where PKey = '" & SqlStr(partnerKey) & "'"
        rdr = Bf.ExecuteReader
        If rdr.Read Then
            tbPName.Text = rdr.GetValue(1)
            tbPVName.Text = rdr.GetValue(2)
            tbPAdr1.Text = rdr.GetValue(3)
            tbPAdr2.Text = rdr.GetValue(4)
            tbPAdr3.Text = rdr.GetValue(5)
            tbPPLZ.Text = rdr.GetValue(6)
            tbPOrt.Text = rdr.GetValue(7)

            cbAnrede.Text = rdr.GetValue(10)

        End If
        rdr.Close()

    End Sub

    ''' <summary>
    ''' Same two-step lookup as tbKDNr_Leave, for kind 'Nr bei Lieferant'.
    ''' </summary>
    Private Sub tbLFNr_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbLFNr.Leave
        tbLFNr.Text = HoKo(tbLFNr.Text)
        Bf.CommandText = "Select * from Nummern where Nummer = '" & SqlStr(tbLFNr.Text) & "' and Art = 'Nr bei Lieferant'"
        rdr = Bf.ExecuteReader
        Dim partnerKey As String = ""
        If rdr.Read Then
            partnerKey = rdr.GetValue(3)

        End If
        rdr.Close()
        Bf.CommandText = "Select * from Partner where PKey = '" & SqlStr(partnerKey) & "'"
        rdr = Bf.ExecuteReader
        If rdr.Read Then
            tbPName.Text = rdr.GetValue(1)
            tbPVName.Text = rdr.GetValue(2)
            tbPAdr1.Text = rdr.GetValue(3)
            tbPAdr2.Text = rdr.GetValue(4)
            tbPAdr3.Text = rdr.GetValue(5)
            tbPPLZ.Text = rdr.GetValue(6)
            tbPOrt.Text = rdr.GetValue(7)
            cbAnrede.Text = rdr.GetValue(10)
        End If
        rdr.Close()
    End Sub


    ''' <summary>
    ''' Same two-step lookup as tbKDNr_Leave, for kind 'Bankkonto-Nr'.
    ''' </summary>
    Private Sub tbBKonto_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbBKonto.Leave
        tbBKonto.Text = HoKo(tbBKonto.Text)
        Bf.CommandText = "Select * from Nummern where Nummer = '" & SqlStr(tbBKonto.Text) & "' and Art = 'Bankkonto-Nr'"
        rdr = Bf.ExecuteReader
        Dim partnerKey As String = ""
        If rdr.Read Then
            partnerKey = rdr.GetValue(3)
        End If
        rdr.Close()
        Bf.CommandText = "Select * from Partner where PKey = '" & SqlStr(partnerKey) & "'"
        rdr = Bf.ExecuteReader
        If rdr.Read Then
            tbPName.Text = rdr.GetValue(1)
            tbPVName.Text = rdr.GetValue(2)
            tbPAdr1.Text = rdr.GetValue(3)
            tbPAdr2.Text = rdr.GetValue(4)
            tbPAdr3.Text = rdr.GetValue(5)
            tbPPLZ.Text = rdr.GetValue(6)
            tbPOrt.Text = rdr.GetValue(7)
            cbAnrede.Text = rdr.GetValue(10)
        End If
        rdr.Close()
    End Sub

    ''' <summary>
    ''' Same two-step lookup as tbKDNr_Leave, for kind 'VersPolice-Nr'.
    ''' </summary>
    Private Sub tbVPolice_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbVPolice.Leave
        tbVPolice.Text = HoKo(tbVPolice.Text)
        Bf.CommandText = "Select * from Nummern where Nummer = '" & SqlStr(tbVPolice.Text) & "' and Art = 'VersPolice-Nr'"
        rdr = Bf.ExecuteReader
        Dim partnerKey As String = ""
        If rdr.Read Then
            partnerKey = rdr.GetValue(3)
        End If
        rdr.Close()
        Bf.CommandText = "Select * from Partner where PKey = '" & SqlStr(partnerKey) & "'"
        rdr = Bf.ExecuteReader
        If rdr.Read Then
            tbPName.Text = rdr.GetValue(1)
            tbPVName.Text = rdr.GetValue(2)
            tbPAdr1.Text = rdr.GetValue(3)
            tbPAdr2.Text = rdr.GetValue(4)
            tbPAdr3.Text = rdr.GetValue(5)
            tbPPLZ.Text = rdr.GetValue(6)
            tbPOrt.Text = rdr.GetValue(7)
            cbAnrede.Text = rdr.GetValue(10)
        End If
        rdr.Close()
    End Sub

    ''' <summary>
    ''' This handler and the ones below each run HoKo on their own field, so apostrophes are
    ''' replaced before the value reaches a key or an SQL statement.
    ''' </summary>
    Private Sub cbAnrede_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbAnrede.Leave
        cbAnrede.Text = HoKo(cbAnrede.Text)
    End Sub

    Private Sub tbPName_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPName.Leave
        tbPName.Text = HoKo(tbPName.Text)
    End Sub

    Private Sub tbPVName_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPVName.Leave
        tbPVName.Text = HoKo(tbPVName.Text)
    End Sub

    Private Sub tbPAdr1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPAdr1.Leave
        tbPAdr1.Text = HoKo(tbPAdr1.Text)
    End Sub

    Private Sub tbPAdr2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPAdr2.Leave
        tbPAdr2.Text = HoKo(tbPAdr2.Text)
    End Sub

    Private Sub tbPAdr3_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPAdr3.Leave
        tbPAdr3.Text = HoKo(tbPAdr3.Text)
    End Sub

    Private Sub tbPPLZ_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPPLZ.Leave
        tbPPLZ.Text = HoKo(tbPPLZ.Text)
    End Sub

    Private Sub tbPOrt_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPOrt.Leave
        tbPOrt.Text = HoKo(tbPOrt.Text)
    End Sub

    Private Sub tbPerson_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPerson.Leave
        tbPerson.Text = HoKo(tbPerson.Text)
    End Sub

    Private Sub tbPersonNr_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPersonNr.Leave
        tbPersonNr.Text = HoKo(tbPersonNr.Text)
    End Sub

    ''' <summary>
    ''' Replaces every apostrophe with a backtick, so "it's" becomes "it`s". Unlike SqlStr, this
    ''' changes the text that is shown and stored.
    ''' </summary>
    Function HoKo(ByVal s As String) As String
        Return Replace(s, "'", "`")
    End Function

    ''' <summary>
    ''' Doubles each apostrophe for use inside a single-quoted SQL literal, so a'b becomes a''b,
    ''' while the stored value keeps a single apostrophe. Applied to the text values concatenated
    ''' into Bf and BBf.
    ''' </summary>
    Private Function SqlStr(ByVal s As String) As String
        Return Replace(s, "'", "''")
    End Function

    Private Sub tbDokBez_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbDokBez.Leave
        tbDokBez.Text = HoKo(tbDokBez.Text)
    End Sub

    Private Sub tbBelegNr_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbBelegNr.Leave
        tbBelegNr.Text = HoKo(tbBelegNr.Text)
    End Sub

    Private Sub tbRGNr_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbRGNr.Leave
        tbRGNr.Text = HoKo(tbRGNr.Text)
    End Sub

    Private Sub tbAlias1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbAlias1.Leave
        tbAlias1.Text = HoKo(tbAlias1.Text)
    End Sub

    Private Sub tbAlias2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbAlias2.Leave
        tbAlias2.Text = HoKo(tbAlias2.Text)
    End Sub

    Private Sub tbAlias3_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbAlias3.Leave
        tbAlias3.Text = HoKo(tbAlias3.Text)
    End Sub

    Private Sub tbAlias4_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbAlias4.Leave
        tbAlias4.Text = HoKo(tbAlias4.Text)
    End Sub

    Private Sub tbAlias5_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbAlias5.Leave
        tbAlias5.Text = HoKo(tbAlias5.Text)
    End Sub

    ''' <summary>
    ''' Lists the files in the current document's folder that have no Idx row, sorted, under a
    ''' header showing how many there are. Idx is queried twice per file, once to count and once to
    ''' list. ListView.Clear removes columns as well as items, so the single header column is added
    ''' again on each call.
    ''' </summary>
    Sub lv2Fill()
        wDokPfad = Path.GetDirectoryName(lbDokName.Text)

        Dim j As Integer = 0
        Dim files() As String = Directory.GetFiles(wDokPfad)

        For Each file As String In files
            Bf.CommandText = "Select * from Idx where IKey = '" & SqlStr(file) & "'"
            Dim rdr1 As SqlCeDataReader = Bf.ExecuteReader
            If rdr1.Read = False Then j += 1
            rdr1.Close()
        Next
        Array.Sort(files)

        lv2.Clear()
        lv2.Columns.Add("noch zu indizierende Dokumente: " & j, 600)

        For Each file As String In files
            Bf.CommandText = "Select * from Idx where IKey = '" & SqlStr(file) & "'"
            Dim rdr1 As SqlCeDataReader = Bf.ExecuteReader
            If rdr1.Read = False Then
                lv2.Items.Add(file)
            End If
            rdr1.Close()
        Next
    End Sub

    Private Sub EinstellungenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EinstellungenToolStripMenuItem.Click
        FEinstellungen.Show()
    End Sub

    ''' <summary>
    ''' Selects the customer-number option before showing FNummern. Labels 11, 17 and 12 do the same
    ''' for supplier, bank account and policy numbers.
    ''' </summary>
    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label10.Click
        FNummern.rbKDNr.Checked = True
        FNummern.Show()

    End Sub

    Private Sub Label11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label11.Click
        FNummern.rbLFNr.Checked = True
        FNummern.Show()
    End Sub

    Private Sub Label17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label17.Click
        FNummern.rbBankKto.Checked = True
        FNummern.Show()
    End Sub

    Private Sub Label12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label12.Click
        FNummern.rbVersPol.Checked = True
        FNummern.Show()
    End Sub
End Class
