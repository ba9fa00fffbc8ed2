<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FIndizieren
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FIndizieren))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbPName = New System.Windows.Forms.TextBox()
        Me.tbPAdr1 = New System.Windows.Forms.TextBox()
        Me.tbPAdr2 = New System.Windows.Forms.TextBox()
        Me.tbPPLZ = New System.Windows.Forms.TextBox()
        Me.tbPOrt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tbDokG = New System.Windows.Forms.TextBox()
        Me.tbDokNr = New System.Windows.Forms.TextBox()
        Me.tbDokBez = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tbKDNr = New System.Windows.Forms.TextBox()
        Me.tbLFNr = New System.Windows.Forms.TextBox()
        Me.tbVPolice = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.tbBelegNr = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.tbBKonto = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.tbPersonNr = New System.Windows.Forms.TextBox()
        Me.tbPerson = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.tbErlDat = New System.Windows.Forms.TextBox()
        Me.tbZlgDat = New System.Windows.Forms.TextBox()
        Me.tbEingDat = New System.Windows.Forms.TextBox()
        Me.tbDokDat = New System.Windows.Forms.TextBox()
        Me.tbRGNr = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.tbPVName = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.tbPAdr3 = New System.Windows.Forms.TextBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.AktionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NeuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LadenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DokumentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PartnerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PersonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeziehungsnummerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DokumentenartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HauptdokumentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DokumenteOhneIndexwerteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NächstesDokumentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IndexwertelöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ÜberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EinstellungenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LizenzToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lbHauptDok = New System.Windows.Forms.Label()
        Me.lbDokName = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ofd = New System.Windows.Forms.OpenFileDialog()
        Me.fbd = New System.Windows.Forms.FolderBrowserDialog()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.tbAlias1 = New System.Windows.Forms.TextBox()
        Me.tbAlias2 = New System.Windows.Forms.TextBox()
        Me.tbAlias3 = New System.Windows.Forms.TextBox()
        Me.tbAlias4 = New System.Windows.Forms.TextBox()
        Me.tbAlias5 = New System.Windows.Forms.TextBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.cbSave = New System.Windows.Forms.CheckBox()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.cbZuBez = New System.Windows.Forms.CheckBox()
        Me.cbHoldIdx = New System.Windows.Forms.CheckBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cbAnrede = New System.Windows.Forms.ComboBox()
        Me.cbzubearbeiten = New System.Windows.Forms.CheckBox()
        Me.lv2 = New System.Windows.Forms.ListView()
        Me.GroupBox1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 147)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name Vorname"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 173)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Adresse"
        '
        'tbPName
        '
        Me.tbPName.Location = New System.Drawing.Point(95, 144)
        Me.tbPName.Name = "tbPName"
        Me.tbPName.Size = New System.Drawing.Size(141, 20)
        Me.tbPName.TabIndex = 0
        '
        'tbPAdr1
        '
        Me.tbPAdr1.Location = New System.Drawing.Point(95, 170)
        Me.tbPAdr1.Name = "tbPAdr1"
        Me.tbPAdr1.Size = New System.Drawing.Size(285, 20)
        Me.tbPAdr1.TabIndex = 2
        '
        'tbPAdr2
        '
        Me.tbPAdr2.Location = New System.Drawing.Point(95, 196)
        Me.tbPAdr2.Name = "tbPAdr2"
        Me.tbPAdr2.Size = New System.Drawing.Size(285, 20)
        Me.tbPAdr2.TabIndex = 3
        '
        'tbPPLZ
        '
        Me.tbPPLZ.Location = New System.Drawing.Point(95, 248)
        Me.tbPPLZ.Name = "tbPPLZ"
        Me.tbPPLZ.Size = New System.Drawing.Size(58, 20)
        Me.tbPPLZ.TabIndex = 5
        '
        'tbPOrt
        '
        Me.tbPOrt.Location = New System.Drawing.Point(159, 248)
        Me.tbPOrt.Name = "tbPOrt"
        Me.tbPOrt.Size = New System.Drawing.Size(221, 20)
        Me.tbPOrt.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 251)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "PLZ Ort"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Dokumentdatum"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(97, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Eingang am"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(182, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Zahlung am"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(270, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "erledigt am"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 304)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Dokumentenart"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(115, 304)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(69, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Bezeichnung"
        '
        'tbDokG
        '
        Me.tbDokG.Location = New System.Drawing.Point(9, 320)
        Me.tbDokG.Name = "tbDokG"
        Me.tbDokG.Size = New System.Drawing.Size(47, 20)
        Me.tbDokG.TabIndex = 13
        Me.tbDokG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbDokNr
        '
        Me.tbDokNr.Location = New System.Drawing.Point(62, 320)
        Me.tbDokNr.Name = "tbDokNr"
        Me.tbDokNr.Size = New System.Drawing.Size(50, 20)
        Me.tbDokNr.TabIndex = 14
        Me.tbDokNr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbDokBez
        '
        Me.tbDokBez.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbDokBez.ForeColor = System.Drawing.Color.Black
        Me.tbDokBez.Location = New System.Drawing.Point(118, 320)
        Me.tbDokBez.Name = "tbDokBez"
        Me.tbDokBez.Size = New System.Drawing.Size(262, 20)
        Me.tbDokBez.TabIndex = 15
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(390, 147)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Kunden-Nr"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(390, 173)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(79, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Nr bei Lieferant"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(390, 225)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(102, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Versicherungspolice"
        '
        'tbKDNr
        '
        Me.tbKDNr.Location = New System.Drawing.Point(496, 144)
        Me.tbKDNr.Name = "tbKDNr"
        Me.tbKDNr.Size = New System.Drawing.Size(133, 20)
        Me.tbKDNr.TabIndex = 7
        '
        'tbLFNr
        '
        Me.tbLFNr.Location = New System.Drawing.Point(496, 170)
        Me.tbLFNr.Name = "tbLFNr"
        Me.tbLFNr.Size = New System.Drawing.Size(133, 20)
        Me.tbLFNr.TabIndex = 8
        '
        'tbVPolice
        '
        Me.tbVPolice.Location = New System.Drawing.Point(496, 222)
        Me.tbVPolice.Name = "tbVPolice"
        Me.tbVPolice.Size = New System.Drawing.Size(133, 20)
        Me.tbVPolice.TabIndex = 10
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(390, 304)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Beleg-Nr"
        '
        'tbBelegNr
        '
        Me.tbBelegNr.Location = New System.Drawing.Point(393, 320)
        Me.tbBelegNr.Name = "tbBelegNr"
        Me.tbBelegNr.Size = New System.Drawing.Size(92, 20)
        Me.tbBelegNr.TabIndex = 16
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(493, 304)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(71, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Rechnung-Nr"
        '
        'tbBKonto
        '
        Me.tbBKonto.Location = New System.Drawing.Point(496, 196)
        Me.tbBKonto.Name = "tbBKonto"
        Me.tbBKonto.Size = New System.Drawing.Size(133, 20)
        Me.tbBKonto.TabIndex = 9
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label15.Location = New System.Drawing.Point(6, 277)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(40, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Person"
        '
        'tbPersonNr
        '
        Me.tbPersonNr.Location = New System.Drawing.Point(496, 274)
        Me.tbPersonNr.Name = "tbPersonNr"
        Me.tbPersonNr.Size = New System.Drawing.Size(133, 20)
        Me.tbPersonNr.TabIndex = 12
        '
        'tbPerson
        '
        Me.tbPerson.Location = New System.Drawing.Point(95, 274)
        Me.tbPerson.Name = "tbPerson"
        Me.tbPerson.Size = New System.Drawing.Size(285, 20)
        Me.tbPerson.TabIndex = 11
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.tbErlDat)
        Me.GroupBox1.Controls.Add(Me.tbZlgDat)
        Me.GroupBox1.Controls.Add(Me.tbEingDat)
        Me.GroupBox1.Controls.Add(Me.tbDokDat)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 346)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(371, 61)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Datum"
        '
        'tbErlDat
        '
        Me.tbErlDat.Location = New System.Drawing.Point(273, 33)
        Me.tbErlDat.Name = "tbErlDat"
        Me.tbErlDat.Size = New System.Drawing.Size(82, 20)
        Me.tbErlDat.TabIndex = 4
        '
        'tbZlgDat
        '
        Me.tbZlgDat.Location = New System.Drawing.Point(185, 33)
        Me.tbZlgDat.Name = "tbZlgDat"
        Me.tbZlgDat.Size = New System.Drawing.Size(82, 20)
        Me.tbZlgDat.TabIndex = 3
        '
        'tbEingDat
        '
        Me.tbEingDat.Location = New System.Drawing.Point(97, 33)
        Me.tbEingDat.Name = "tbEingDat"
        Me.tbEingDat.Size = New System.Drawing.Size(82, 20)
        Me.tbEingDat.TabIndex = 2
        '
        'tbDokDat
        '
        Me.tbDokDat.Location = New System.Drawing.Point(9, 33)
        Me.tbDokDat.Name = "tbDokDat"
        Me.tbDokDat.Size = New System.Drawing.Size(82, 20)
        Me.tbDokDat.TabIndex = 1
        '
        'tbRGNr
        '
        Me.tbRGNr.Location = New System.Drawing.Point(496, 320)
        Me.tbRGNr.Name = "tbRGNr"
        Me.tbRGNr.Size = New System.Drawing.Size(133, 20)
        Me.tbRGNr.TabIndex = 17
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label16.Location = New System.Drawing.Point(390, 277)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(66, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Personen-Nr"
        '
        'tbPVName
        '
        Me.tbPVName.Location = New System.Drawing.Point(242, 144)
        Me.tbPVName.Name = "tbPVName"
        Me.tbPVName.Size = New System.Drawing.Size(138, 20)
        Me.tbPVName.TabIndex = 1
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(390, 199)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(73, 13)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Bankkonto-Nr"
        '
        'tbPAdr3
        '
        Me.tbPAdr3.Location = New System.Drawing.Point(95, 222)
        Me.tbPAdr3.Name = "tbPAdr3"
        Me.tbPAdr3.Size = New System.Drawing.Size(285, 20)
        Me.tbPAdr3.TabIndex = 4
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AktionToolStripMenuItem, Me.LadenToolStripMenuItem, Me.InfoToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(642, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'AktionToolStripMenuItem
        '
        Me.AktionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SpeichernToolStripMenuItem, Me.NeuToolStripMenuItem, Me.SpeichernToolStripMenuItem1, Me.EndeToolStripMenuItem})
        Me.AktionToolStripMenuItem.Name = "AktionToolStripMenuItem"
        Me.AktionToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.AktionToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.AktionToolStripMenuItem.Text = "&Aktion"
        '
        'SpeichernToolStripMenuItem
        '
        Me.SpeichernToolStripMenuItem.Name = "SpeichernToolStripMenuItem"
        Me.SpeichernToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.SpeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.SpeichernToolStripMenuItem.Text = "&Suchen"
        '
        'NeuToolStripMenuItem
        '
        Me.NeuToolStripMenuItem.Name = "NeuToolStripMenuItem"
        Me.NeuToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NeuToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.NeuToolStripMenuItem.Text = "Neu"
        '
        'SpeichernToolStripMenuItem1
        '
        Me.SpeichernToolStripMenuItem1.Name = "SpeichernToolStripMenuItem1"
        Me.SpeichernToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SpeichernToolStripMenuItem1.Size = New System.Drawing.Size(168, 22)
        Me.SpeichernToolStripMenuItem1.Text = "Speichern"
        '
        'EndeToolStripMenuItem
        '
        Me.EndeToolStripMenuItem.Name = "EndeToolStripMenuItem"
        Me.EndeToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.EndeToolStripMenuItem.Text = "Ende"
        '
        'LadenToolStripMenuItem
        '
        Me.LadenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DokumentToolStripMenuItem, Me.PartnerToolStripMenuItem, Me.PersonToolStripMenuItem, Me.BeziehungsnummerToolStripMenuItem, Me.DokumentenartToolStripMenuItem, Me.HauptdokumentToolStripMenuItem, Me.DokumenteOhneIndexwerteToolStripMenuItem, Me.NächstesDokumentToolStripMenuItem, Me.IndexwertelöschenToolStripMenuItem})
        Me.LadenToolStripMenuItem.Name = "LadenToolStripMenuItem"
        Me.LadenToolStripMenuItem.Size = New System.Drawing.Size(51, 20)
        Me.LadenToolStripMenuItem.Text = "&Laden"
        '
        'DokumentToolStripMenuItem
        '
        Me.DokumentToolStripMenuItem.Name = "DokumentToolStripMenuItem"
        Me.DokumentToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.DokumentToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.DokumentToolStripMenuItem.Text = "&Dokument"
        '
        'PartnerToolStripMenuItem
        '
        Me.PartnerToolStripMenuItem.Name = "PartnerToolStripMenuItem"
        Me.PartnerToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.PartnerToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.PartnerToolStripMenuItem.Text = "&Partner"
        '
        'PersonToolStripMenuItem
        '
        Me.PersonToolStripMenuItem.Name = "PersonToolStripMenuItem"
        Me.PersonToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.PersonToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.PersonToolStripMenuItem.Text = "P&erson"
        '
        'BeziehungsnummerToolStripMenuItem
        '
        Me.BeziehungsnummerToolStripMenuItem.Name = "BeziehungsnummerToolStripMenuItem"
        Me.BeziehungsnummerToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D1), System.Windows.Forms.Keys)
        Me.BeziehungsnummerToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.BeziehungsnummerToolStripMenuItem.Text = "&Beziehungsnummer"
        '
        'DokumentenartToolStripMenuItem
        '
        Me.DokumentenartToolStripMenuItem.Name = "DokumentenartToolStripMenuItem"
        Me.DokumentenartToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.DokumentenartToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.DokumentenartToolStripMenuItem.Text = "D&okumentenart"
        '
        'HauptdokumentToolStripMenuItem
        '
        Me.HauptdokumentToolStripMenuItem.Name = "HauptdokumentToolStripMenuItem"
        Me.HauptdokumentToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.HauptdokumentToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.HauptdokumentToolStripMenuItem.Text = "&Hauptdokument"
        '
        'DokumenteOhneIndexwerteToolStripMenuItem
        '
        Me.DokumenteOhneIndexwerteToolStripMenuItem.Name = "DokumenteOhneIndexwerteToolStripMenuItem"
        Me.DokumenteOhneIndexwerteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.DokumenteOhneIndexwerteToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.DokumenteOhneIndexwerteToolStripMenuItem.Text = "Dok&umente ohne Indexwerte"
        '
        'NächstesDokumentToolStripMenuItem
        '
        Me.NächstesDokumentToolStripMenuItem.Name = "NächstesDokumentToolStripMenuItem"
        Me.NächstesDokumentToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Right), System.Windows.Forms.Keys)
        Me.NächstesDokumentToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.NächstesDokumentToolStripMenuItem.Text = "&nächstes Dokument"
        '
        'IndexwertelöschenToolStripMenuItem
        '
        Me.IndexwertelöschenToolStripMenuItem.Name = "IndexwertelöschenToolStripMenuItem"
        Me.IndexwertelöschenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Delete), System.Windows.Forms.Keys)
        Me.IndexwertelöschenToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.IndexwertelöschenToolStripMenuItem.Text = "Indexwerte &löschen"
        '
        'InfoToolStripMenuItem
        '
        Me.InfoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ÜberToolStripMenuItem, Me.EinstellungenToolStripMenuItem, Me.LizenzToolStripMenuItem})
        Me.InfoToolStripMenuItem.Name = "InfoToolStripMenuItem"
        Me.InfoToolStripMenuItem.Size = New System.Drawing.Size(49, 20)
        Me.InfoToolStripMenuItem.Text = "&Extras"
        '
        'ÜberToolStripMenuItem
        '
        Me.ÜberToolStripMenuItem.Name = "ÜberToolStripMenuItem"
        Me.ÜberToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.ÜberToolStripMenuItem.Text = "Über"
        '
        'EinstellungenToolStripMenuItem
        '
        Me.EinstellungenToolStripMenuItem.Name = "EinstellungenToolStripMenuItem"
        Me.EinstellungenToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.EinstellungenToolStripMenuItem.Text = "Einstellungen"
        '
        'LizenzToolStripMenuItem
        '
        Me.LizenzToolStripMenuItem.Name = "LizenzToolStripMenuItem"
        Me.LizenzToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.LizenzToolStripMenuItem.Text = "Lizenz"
        '
        'lbHauptDok
        '
        Me.lbHauptDok.AutoSize = True
        Me.lbHauptDok.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbHauptDok.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbHauptDok.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lbHauptDok.Location = New System.Drawing.Point(6, 100)
        Me.lbHauptDok.Name = "lbHauptDok"
        Me.lbHauptDok.Size = New System.Drawing.Size(12, 15)
        Me.lbHauptDok.TabIndex = 0
        Me.lbHauptDok.Text = " "
        '
        'lbDokName
        '
        Me.lbDokName.AutoSize = True
        Me.lbDokName.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lbDokName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDokName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDokName.Location = New System.Drawing.Point(6, 76)
        Me.lbDokName.Name = "lbDokName"
        Me.lbDokName.Size = New System.Drawing.Size(38, 15)
        Me.lbDokName.TabIndex = 0
        Me.lbDokName.Text = "kein Dokument geladen"
        '
        'ListView1
        '
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ListView1.GridLines = True
        Me.ListView1.Location = New System.Drawing.Point(0, 300)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(655, 462)
        Me.ListView1.TabIndex = 3
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.List
        '
        'Button1
        '
        Me.Button1.AccessibleDescription = ""
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(191, 27)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(40, 40)
        Me.Button1.TabIndex = 41
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(283, 27)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(44, 40)
        Me.Button2.TabIndex = 43
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(333, 27)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(40, 40)
        Me.Button3.TabIndex = 44
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(96, 27)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(40, 40)
        Me.Button4.TabIndex = 48
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(50, 27)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(40, 40)
        Me.Button5.TabIndex = 26
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(376, 27)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(40, 40)
        Me.Button6.TabIndex = 45
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.Location = New System.Drawing.Point(4, 27)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(40, 40)
        Me.Button7.TabIndex = 47
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.Location = New System.Drawing.Point(422, 27)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(40, 40)
        Me.Button8.TabIndex = 46
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.Location = New System.Drawing.Point(237, 27)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(40, 40)
        Me.Button9.TabIndex = 42
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(9, 414)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(122, 13)
        Me.Label18.TabIndex = 40
        Me.Label18.Text = "zusätzliche Suchbegriffe"
        '
        'tbAlias1
        '
        Me.tbAlias1.Location = New System.Drawing.Point(9, 431)
        Me.tbAlias1.Name = "tbAlias1"
        Me.tbAlias1.Size = New System.Drawing.Size(620, 20)
        Me.tbAlias1.TabIndex = 21
        '
        'tbAlias2
        '
        Me.tbAlias2.Location = New System.Drawing.Point(9, 457)
        Me.tbAlias2.Name = "tbAlias2"
        Me.tbAlias2.Size = New System.Drawing.Size(620, 20)
        Me.tbAlias2.TabIndex = 22
        '
        'tbAlias3
        '
        Me.tbAlias3.Location = New System.Drawing.Point(9, 483)
        Me.tbAlias3.Name = "tbAlias3"
        Me.tbAlias3.Size = New System.Drawing.Size(620, 20)
        Me.tbAlias3.TabIndex = 23
        '
        'tbAlias4
        '
        Me.tbAlias4.Location = New System.Drawing.Point(9, 509)
        Me.tbAlias4.Name = "tbAlias4"
        Me.tbAlias4.Size = New System.Drawing.Size(620, 20)
        Me.tbAlias4.TabIndex = 24
        '
        'tbAlias5
        '
        Me.tbAlias5.Location = New System.Drawing.Point(9, 535)
        Me.tbAlias5.Name = "tbAlias5"
        Me.tbAlias5.Size = New System.Drawing.Size(620, 20)
        Me.tbAlias5.TabIndex = 25
        '
        'Button10
        '
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.Location = New System.Drawing.Point(587, 29)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(42, 40)
        Me.Button10.TabIndex = 49
        Me.Button10.UseVisualStyleBackColor = True
        '
        'cbSave
        '
        Me.cbSave.AutoSize = True
        Me.cbSave.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbSave.Location = New System.Drawing.Point(450, 75)
        Me.cbSave.Name = "cbSave"
        Me.cbSave.Size = New System.Drawing.Size(180, 17)
        Me.cbSave.TabIndex = 50
        Me.cbSave.Text = "sichern bei Dokumentenwechsel"
        Me.cbSave.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Image = CType(resources.GetObject("Button12.Image"), System.Drawing.Image)
        Me.Button12.Location = New System.Drawing.Point(542, 29)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(40, 40)
        Me.Button12.TabIndex = 51
        Me.Button12.UseVisualStyleBackColor = True
        '
        'cbZuBez
        '
        Me.cbZuBez.AutoSize = True
        Me.cbZuBez.Location = New System.Drawing.Point(393, 382)
        Me.cbZuBez.Name = "cbZuBez"
        Me.cbZuBez.Size = New System.Drawing.Size(83, 17)
        Me.cbZuBez.TabIndex = 19
        Me.cbZuBez.Text = "zu bezahlen"
        Me.cbZuBez.UseVisualStyleBackColor = True
        '
        'cbHoldIdx
        '
        Me.cbHoldIdx.AutoSize = True
        Me.cbHoldIdx.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbHoldIdx.Location = New System.Drawing.Point(507, 98)
        Me.cbHoldIdx.Name = "cbHoldIdx"
        Me.cbHoldIdx.Size = New System.Drawing.Size(122, 17)
        Me.cbHoldIdx.TabIndex = 50
        Me.cbHoldIdx.Text = "Indexwerte behalten"
        Me.cbHoldIdx.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.Location = New System.Drawing.Point(468, 27)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(40, 40)
        Me.Button11.TabIndex = 52
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 119)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(41, 13)
        Me.Label19.TabIndex = 53
        Me.Label19.Text = "Anrede"
        '
        'cbAnrede
        '
        Me.cbAnrede.FormattingEnabled = True
        Me.cbAnrede.Location = New System.Drawing.Point(95, 116)
        Me.cbAnrede.Name = "cbAnrede"
        Me.cbAnrede.Size = New System.Drawing.Size(285, 21)
        Me.cbAnrede.TabIndex = 54
        '
        'cbzubearbeiten
        '
        Me.cbzubearbeiten.AutoSize = True
        Me.cbzubearbeiten.Location = New System.Drawing.Point(496, 382)
        Me.cbzubearbeiten.Name = "cbzubearbeiten"
        Me.cbzubearbeiten.Size = New System.Drawing.Size(90, 17)
        Me.cbzubearbeiten.TabIndex = 20
        Me.cbzubearbeiten.Text = "zu bearbeiten"
        Me.cbzubearbeiten.UseVisualStyleBackColor = True
        '
        'lv2
        '
        Me.lv2.FullRowSelect = True
        Me.lv2.GridLines = True
        Me.lv2.Location = New System.Drawing.Point(9, 561)
        Me.lv2.Name = "lv2"
        Me.lv2.Size = New System.Drawing.Size(621, 172)
        Me.lv2.TabIndex = 55
        Me.lv2.UseCompatibleStateImageBehavior = False
        Me.lv2.View = System.Windows.Forms.View.Details
        '
        'FIndizieren
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(642, 745)
        Me.Controls.Add(Me.lv2)
        Me.Controls.Add(Me.cbzubearbeiten)
        Me.Controls.Add(Me.cbAnrede)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.cbZuBez)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.cbHoldIdx)
        Me.Controls.Add(Me.cbSave)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.tbAlias5)
        Me.Controls.Add(Me.tbAlias4)
        Me.Controls.Add(Me.tbAlias3)
        Me.Controls.Add(Me.tbAlias2)
        Me.Controls.Add(Me.tbAlias1)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.tbRGNr)
        Me.Controls.Add(Me.tbBelegNr)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lbDokName)
        Me.Controls.Add(Me.lbHauptDok)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbDokBez)
        Me.Controls.Add(Me.tbPerson)
        Me.Controls.Add(Me.tbPOrt)
        Me.Controls.Add(Me.tbDokNr)
        Me.Controls.Add(Me.tbDokG)
        Me.Controls.Add(Me.tbBKonto)
        Me.Controls.Add(Me.tbVPolice)
        Me.Controls.Add(Me.tbLFNr)
        Me.Controls.Add(Me.tbPersonNr)
        Me.Controls.Add(Me.tbKDNr)
        Me.Controls.Add(Me.tbPPLZ)
        Me.Controls.Add(Me.tbPAdr3)
        Me.Controls.Add(Me.tbPAdr2)
        Me.Controls.Add(Me.tbPAdr1)
        Me.Controls.Add(Me.tbPVName)
        Me.Controls.Add(Me.tbPName)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FIndizieren"
        Me.Tag = "Dokument auswählen"
        Me.Text = "eArchiv - Indizieren"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbPName As System.Windows.Forms.TextBox
    Friend WithEvents tbPAdr1 As System.Windows.Forms.TextBox
    Friend WithEvents tbPAdr2 As System.Windows.Forms.TextBox
    Friend WithEvents tbPPLZ As System.Windows.Forms.TextBox
    Friend WithEvents tbPOrt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tbDokG As System.Windows.Forms.TextBox
    Friend WithEvents tbDokNr As System.Windows.Forms.TextBox
    Friend WithEvents tbDokBez As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents tbKDNr As System.Windows.Forms.TextBox
    Friend WithEvents tbLFNr As System.Windows.Forms.TextBox
    Friend WithEvents tbVPolice As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents tbBelegNr As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents tbBKonto As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents tbPersonNr As System.Windows.Forms.TextBox
    Friend WithEvents tbPerson As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tbErlDat As System.Windows.Forms.TextBox
    Friend WithEvents tbZlgDat As System.Windows.Forms.TextBox
    Friend WithEvents tbEingDat As System.Windows.Forms.TextBox
    Friend WithEvents tbDokDat As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents tbPVName As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents tbRGNr As System.Windows.Forms.TextBox
    Friend WithEvents tbPAdr3 As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents LadenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DokumentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeziehungsnummerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PartnerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AktionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PersonToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DokumentenartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HauptdokumentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lbHauptDok As System.Windows.Forms.Label
    Friend WithEvents lbDokName As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents NeuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ofd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents fbd As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents tbAlias1 As System.Windows.Forms.TextBox
    Friend WithEvents tbAlias2 As System.Windows.Forms.TextBox
    Friend WithEvents tbAlias3 As System.Windows.Forms.TextBox
    Friend WithEvents tbAlias4 As System.Windows.Forms.TextBox
    Friend WithEvents tbAlias5 As System.Windows.Forms.TextBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents cbSave As System.Windows.Forms.CheckBox
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents DokumenteOhneIndexwerteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NächstesDokumentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbZuBez As System.Windows.Forms.CheckBox
    Friend WithEvents cbHoldIdx As System.Windows.Forms.CheckBox
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents InfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÜberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LizenzToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IndexwertelöschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cbAnrede As System.Windows.Forms.ComboBox
    Friend WithEvents cbzubearbeiten As System.Windows.Forms.CheckBox
    Friend WithEvents lv2 As System.Windows.Forms.ListView
    Friend WithEvents EinstellungenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
