Partial Class FSuche
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FSuche))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cbPersonNr = New System.Windows.Forms.CheckBox()
        Me.cbRG = New System.Windows.Forms.CheckBox()
        Me.cbBeleg = New System.Windows.Forms.CheckBox()
        Me.tbNr = New System.Windows.Forms.TextBox()
        Me.cbVersPol = New System.Windows.Forms.CheckBox()
        Me.cbBankkonto = New System.Windows.Forms.CheckBox()
        Me.cbLF = New System.Windows.Forms.CheckBox()
        Me.cbNrKD = New System.Windows.Forms.CheckBox()
        Me.cbNrAlle = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbPerson = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cbDokPfad = New System.Windows.Forms.ComboBox()
        Me.bnDossier = New System.Windows.Forms.Button()
        Me.tbDokArtBez = New System.Windows.Forms.TextBox()
        Me.tbDokArtNr = New System.Windows.Forms.TextBox()
        Me.tbDokArtG = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbDokName = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cbDatumErl = New System.Windows.Forms.CheckBox()
        Me.cbDatumZlg = New System.Windows.Forms.CheckBox()
        Me.cbDatumEing = New System.Windows.Forms.CheckBox()
        Me.cbDatumDok = New System.Windows.Forms.CheckBox()
        Me.cbDatumAlle = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tbDatumbis = New System.Windows.Forms.TextBox()
        Me.tbDatumvom = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tbzuSuch = New System.Windows.Forms.TextBox()
        Me.bnSuchen = New System.Windows.Forms.Button()
        Me.bnEnde = New System.Windows.Forms.Button()
        Me.lv = New System.Windows.Forms.ListView()
        Me.bnIndex = New System.Windows.Forms.Button()
        Me.bnLeer = New System.Windows.Forms.Button()
        Me.cbUnbez = New System.Windows.Forms.CheckBox()
        Me.rtbIndex = New System.Windows.Forms.RichTextBox()
        Me.cbPartner = New System.Windows.Forms.ComboBox()
        Me.btbez = New System.Windows.Forms.Button()
        Me.tbbezDat = New System.Windows.Forms.TextBox()
        Me.bnBearbeiten = New System.Windows.Forms.Button()
        Me.bnBearbFach = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Partner"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cbPersonNr)
        Me.GroupBox1.Controls.Add(Me.cbRG)
        Me.GroupBox1.Controls.Add(Me.cbBeleg)
        Me.GroupBox1.Controls.Add(Me.tbNr)
        Me.GroupBox1.Controls.Add(Me.cbVersPol)
        Me.GroupBox1.Controls.Add(Me.cbBankkonto)
        Me.GroupBox1.Controls.Add(Me.cbLF)
        Me.GroupBox1.Controls.Add(Me.cbNrKD)
        Me.GroupBox1.Controls.Add(Me.cbNrAlle)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(408, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(136, 232)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Nummer"
        '
        'cbPersonNr
        '
        Me.cbPersonNr.AutoSize = True
        Me.cbPersonNr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPersonNr.Location = New System.Drawing.Point(6, 70)
        Me.cbPersonNr.Name = "cbPersonNr"
        Me.cbPersonNr.Size = New System.Drawing.Size(73, 17)
        Me.cbPersonNr.TabIndex = 8
        Me.cbPersonNr.Text = "Person-Nr"
        Me.cbPersonNr.UseVisualStyleBackColor = True
        '
        'cbRG
        '
        Me.cbRG.AutoSize = True
        Me.cbRG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbRG.Location = New System.Drawing.Point(5, 116)
        Me.cbRG.Name = "cbRG"
        Me.cbRG.Size = New System.Drawing.Size(76, 17)
        Me.cbRG.TabIndex = 7
        Me.cbRG.Text = "Rechnung"
        Me.cbRG.UseVisualStyleBackColor = True
        '
        'cbBeleg
        '
        Me.cbBeleg.AutoSize = True
        Me.cbBeleg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbBeleg.Location = New System.Drawing.Point(6, 93)
        Me.cbBeleg.Name = "cbBeleg"
        Me.cbBeleg.Size = New System.Drawing.Size(53, 17)
        Me.cbBeleg.TabIndex = 6
        Me.cbBeleg.Text = "Beleg"
        Me.cbBeleg.UseVisualStyleBackColor = True
        '
        'tbNr
        '
        Me.tbNr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbNr.Location = New System.Drawing.Point(6, 21)
        Me.tbNr.Name = "tbNr"
        Me.tbNr.Size = New System.Drawing.Size(121, 20)
        Me.tbNr.TabIndex = 0
        '
        'cbVersPol
        '
        Me.cbVersPol.AutoSize = True
        Me.cbVersPol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbVersPol.Location = New System.Drawing.Point(6, 208)
        Me.cbVersPol.Name = "cbVersPol"
        Me.cbVersPol.Size = New System.Drawing.Size(121, 17)
        Me.cbVersPol.TabIndex = 5
        Me.cbVersPol.Text = "Versicherungspolice"
        Me.cbVersPol.UseVisualStyleBackColor = True
        '
        'cbBankkonto
        '
        Me.cbBankkonto.AutoSize = True
        Me.cbBankkonto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbBankkonto.Location = New System.Drawing.Point(6, 185)
        Me.cbBankkonto.Name = "cbBankkonto"
        Me.cbBankkonto.Size = New System.Drawing.Size(78, 17)
        Me.cbBankkonto.TabIndex = 4
        Me.cbBankkonto.Text = "Bankkonto"
        Me.cbBankkonto.UseVisualStyleBackColor = True
        '
        'cbLF
        '
        Me.cbLF.AutoSize = True
        Me.cbLF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbLF.Location = New System.Drawing.Point(6, 162)
        Me.cbLF.Name = "cbLF"
        Me.cbLF.Size = New System.Drawing.Size(98, 17)
        Me.cbLF.TabIndex = 3
        Me.cbLF.Text = "Nr bei Lieferant"
        Me.cbLF.UseVisualStyleBackColor = True
        '
        'cbNrKD
        '
        Me.cbNrKD.AutoSize = True
        Me.cbNrKD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbNrKD.Location = New System.Drawing.Point(6, 139)
        Me.cbNrKD.Name = "cbNrKD"
        Me.cbNrKD.Size = New System.Drawing.Size(77, 17)
        Me.cbNrKD.TabIndex = 2
        Me.cbNrKD.Text = "Kunden-Nr"
        Me.cbNrKD.UseVisualStyleBackColor = True
        '
        'cbNrAlle
        '
        Me.cbNrAlle.AutoSize = True
        Me.cbNrAlle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbNrAlle.Location = New System.Drawing.Point(6, 47)
        Me.cbNrAlle.Name = "cbNrAlle"
        Me.cbNrAlle.Size = New System.Drawing.Size(43, 17)
        Me.cbNrAlle.TabIndex = 1
        Me.cbNrAlle.Text = "Alle"
        Me.cbNrAlle.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Person"
        '
        'tbPerson
        '
        Me.tbPerson.Location = New System.Drawing.Point(60, 40)
        Me.tbPerson.Name = "tbPerson"
        Me.tbPerson.Size = New System.Drawing.Size(333, 20)
        Me.tbPerson.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cbDokPfad)
        Me.GroupBox2.Controls.Add(Me.bnDossier)
        Me.GroupBox2.Controls.Add(Me.tbDokArtBez)
        Me.GroupBox2.Controls.Add(Me.tbDokArtNr)
        Me.GroupBox2.Controls.Add(Me.tbDokArtG)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.tbDokName)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(16, 66)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(386, 124)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Dokument"
        '
        'cbDokPfad
        '
        Me.cbDokPfad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDokPfad.FormattingEnabled = True
        Me.cbDokPfad.Location = New System.Drawing.Point(52, 19)
        Me.cbDokPfad.Name = "cbDokPfad"
        Me.cbDokPfad.Size = New System.Drawing.Size(325, 21)
        Me.cbDokPfad.TabIndex = 0
        '
        'bnDossier
        '
        Me.bnDossier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bnDossier.Location = New System.Drawing.Point(52, 98)
        Me.bnDossier.Name = "bnDossier"
        Me.bnDossier.Size = New System.Drawing.Size(123, 23)
        Me.bnDossier.TabIndex = 8
        Me.bnDossier.Text = "Dossier"
        Me.bnDossier.UseVisualStyleBackColor = True
        '
        'tbDokArtBez
        '
        Me.tbDokArtBez.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbDokArtBez.Location = New System.Drawing.Point(144, 72)
        Me.tbDokArtBez.Name = "tbDokArtBez"
        Me.tbDokArtBez.Size = New System.Drawing.Size(233, 20)
        Me.tbDokArtBez.TabIndex = 4
        '
        'tbDokArtNr
        '
        Me.tbDokArtNr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbDokArtNr.Location = New System.Drawing.Point(98, 72)
        Me.tbDokArtNr.Name = "tbDokArtNr"
        Me.tbDokArtNr.Size = New System.Drawing.Size(40, 20)
        Me.tbDokArtNr.TabIndex = 3
        Me.tbDokArtNr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbDokArtG
        '
        Me.tbDokArtG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbDokArtG.Location = New System.Drawing.Point(52, 72)
        Me.tbDokArtG.Name = "tbDokArtG"
        Me.tbDokArtG.Size = New System.Drawing.Size(40, 20)
        Me.tbDokArtG.TabIndex = 2
        Me.tbDokArtG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Art"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Name"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Pfad"
        '
        'tbDokName
        '
        Me.tbDokName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbDokName.Location = New System.Drawing.Point(52, 46)
        Me.tbDokName.Name = "tbDokName"
        Me.tbDokName.Size = New System.Drawing.Size(325, 20)
        Me.tbDokName.TabIndex = 1
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cbDatumErl)
        Me.GroupBox3.Controls.Add(Me.cbDatumZlg)
        Me.GroupBox3.Controls.Add(Me.cbDatumEing)
        Me.GroupBox3.Controls.Add(Me.cbDatumDok)
        Me.GroupBox3.Controls.Add(Me.cbDatumAlle)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.tbDatumbis)
        Me.GroupBox3.Controls.Add(Me.tbDatumvom)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(550, 7)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(162, 232)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Datum"
        '
        'cbDatumErl
        '
        Me.cbDatumErl.AutoSize = True
        Me.cbDatumErl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDatumErl.Location = New System.Drawing.Point(37, 165)
        Me.cbDatumErl.Name = "cbDatumErl"
        Me.cbDatumErl.Size = New System.Drawing.Size(60, 17)
        Me.cbDatumErl.TabIndex = 6
        Me.cbDatumErl.Text = "erledigt"
        Me.cbDatumErl.UseVisualStyleBackColor = True
        '
        'cbDatumZlg
        '
        Me.cbDatumZlg.AutoSize = True
        Me.cbDatumZlg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDatumZlg.Location = New System.Drawing.Point(37, 142)
        Me.cbDatumZlg.Name = "cbDatumZlg"
        Me.cbDatumZlg.Size = New System.Drawing.Size(65, 17)
        Me.cbDatumZlg.TabIndex = 5
        Me.cbDatumZlg.Text = "Zahlung"
        Me.cbDatumZlg.UseVisualStyleBackColor = True
        '
        'cbDatumEing
        '
        Me.cbDatumEing.AutoSize = True
        Me.cbDatumEing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDatumEing.Location = New System.Drawing.Point(37, 119)
        Me.cbDatumEing.Name = "cbDatumEing"
        Me.cbDatumEing.Size = New System.Drawing.Size(65, 17)
        Me.cbDatumEing.TabIndex = 4
        Me.cbDatumEing.Text = "Eingang"
        Me.cbDatumEing.UseVisualStyleBackColor = True
        '
        'cbDatumDok
        '
        Me.cbDatumDok.AutoSize = True
        Me.cbDatumDok.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDatumDok.Location = New System.Drawing.Point(37, 96)
        Me.cbDatumDok.Name = "cbDatumDok"
        Me.cbDatumDok.Size = New System.Drawing.Size(75, 17)
        Me.cbDatumDok.TabIndex = 3
        Me.cbDatumDok.Text = "Dokument"
        Me.cbDatumDok.UseVisualStyleBackColor = True
        '
        'cbDatumAlle
        '
        Me.cbDatumAlle.AutoSize = True
        Me.cbDatumAlle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDatumAlle.Location = New System.Drawing.Point(37, 73)
        Me.cbDatumAlle.Name = "cbDatumAlle"
        Me.cbDatumAlle.Size = New System.Drawing.Size(43, 17)
        Me.cbDatumAlle.TabIndex = 2
        Me.cbDatumAlle.Text = "Alle"
        Me.cbDatumAlle.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 50)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(20, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "bis"
        '
        'tbDatumbis
        '
        Me.tbDatumbis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbDatumbis.Location = New System.Drawing.Point(37, 47)
        Me.tbDatumbis.Name = "tbDatumbis"
        Me.tbDatumbis.Size = New System.Drawing.Size(119, 20)
        Me.tbDatumbis.TabIndex = 1
        '
        'tbDatumvom
        '
        Me.tbDatumvom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbDatumvom.Location = New System.Drawing.Point(37, 21)
        Me.tbDatumvom.Name = "tbDatumvom"
        Me.tbDatumvom.Size = New System.Drawing.Size(119, 20)
        Me.tbDatumvom.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(25, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Tag = "von-Datum eingeben, wann diese Rechnung bezahlt wurde und dann hier klicken."
        Me.Label7.Text = "von"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(13, 199)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 13)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Suchbegr."
        '
        'tbzuSuch
        '
        Me.tbzuSuch.Location = New System.Drawing.Point(68, 196)
        Me.tbzuSuch.Name = "tbzuSuch"
        Me.tbzuSuch.Size = New System.Drawing.Size(325, 20)
        Me.tbzuSuch.TabIndex = 5
        '
        'bnSuchen
        '
        Me.bnSuchen.Location = New System.Drawing.Point(718, 7)
        Me.bnSuchen.Name = "bnSuchen"
        Me.bnSuchen.Size = New System.Drawing.Size(102, 23)
        Me.bnSuchen.TabIndex = 7
        Me.bnSuchen.Text = "suchen"
        Me.bnSuchen.UseVisualStyleBackColor = True
        '
        'bnEnde
        '
        Me.bnEnde.Location = New System.Drawing.Point(718, 216)
        Me.bnEnde.Name = "bnEnde"
        Me.bnEnde.Size = New System.Drawing.Size(102, 23)
        Me.bnEnde.TabIndex = 10
        Me.bnEnde.Text = "Ende"
        Me.bnEnde.UseVisualStyleBackColor = True
        '
        'lv
        '
        Me.lv.GridLines = True
        Me.lv.HideSelection = False
        Me.lv.Location = New System.Drawing.Point(12, 245)
        Me.lv.Name = "lv"
        Me.lv.Size = New System.Drawing.Size(808, 408)
        Me.lv.TabIndex = 15
        Me.lv.UseCompatibleStateImageBehavior = False
        '
        'bnIndex
        '
        Me.bnIndex.Location = New System.Drawing.Point(718, 187)
        Me.bnIndex.Name = "bnIndex"
        Me.bnIndex.Size = New System.Drawing.Size(102, 23)
        Me.bnIndex.TabIndex = 9
        Me.bnIndex.Text = "indizieren"
        Me.bnIndex.UseVisualStyleBackColor = True
        '
        'bnLeer
        '
        Me.bnLeer.Location = New System.Drawing.Point(718, 36)
        Me.bnLeer.Name = "bnLeer"
        Me.bnLeer.Size = New System.Drawing.Size(102, 23)
        Me.bnLeer.TabIndex = 8
        Me.bnLeer.Text = "Maske leeren"
        Me.bnLeer.UseVisualStyleBackColor = True
        '
        'cbUnbez
        '
        Me.cbUnbez.AutoSize = True
        Me.cbUnbez.Location = New System.Drawing.Point(16, 222)
        Me.cbUnbez.Name = "cbUnbez"
        Me.cbUnbez.Size = New System.Drawing.Size(97, 17)
        Me.cbUnbez.TabIndex = 16
        Me.cbUnbez.Text = "unbezahlte RG"
        Me.cbUnbez.UseVisualStyleBackColor = True
        '
        'rtbIndex
        '
        Me.rtbIndex.Location = New System.Drawing.Point(12, 660)
        Me.rtbIndex.Name = "rtbIndex"
        Me.rtbIndex.Size = New System.Drawing.Size(808, 111)
        Me.rtbIndex.TabIndex = 17
        Me.rtbIndex.Text = ""
        '
        'cbPartner
        '
        Me.cbPartner.FormattingEnabled = True
        Me.cbPartner.Location = New System.Drawing.Point(60, 10)
        Me.cbPartner.Name = "cbPartner"
        Me.cbPartner.Size = New System.Drawing.Size(333, 21)
        Me.cbPartner.TabIndex = 0
        '
        'btbez
        '
        Me.btbez.Location = New System.Drawing.Point(116, 218)
        Me.btbez.Name = "btbez"
        Me.btbez.Size = New System.Drawing.Size(75, 23)
        Me.btbez.TabIndex = 19
        Me.btbez.Text = "bezahlt am:"
        Me.btbez.UseVisualStyleBackColor = True
        '
        'tbbezDat
        '
        Me.tbbezDat.Location = New System.Drawing.Point(197, 221)
        Me.tbbezDat.Name = "tbbezDat"
        Me.tbbezDat.Size = New System.Drawing.Size(196, 20)
        Me.tbbezDat.TabIndex = 20
        '
        'bnBearbeiten
        '
        Me.bnBearbeiten.Location = New System.Drawing.Point(718, 94)
        Me.bnBearbeiten.Name = "bnBearbeiten"
        Me.bnBearbeiten.Size = New System.Drawing.Size(102, 23)
        Me.bnBearbeiten.TabIndex = 21
        Me.bnBearbeiten.Text = "zum Bearbeiten"
        Me.bnBearbeiten.UseVisualStyleBackColor = True
        '
        'bnBearbFach
        '
        Me.bnBearbFach.Location = New System.Drawing.Point(718, 123)
        Me.bnBearbFach.Name = "bnBearbFach"
        Me.bnBearbFach.Size = New System.Drawing.Size(102, 23)
        Me.bnBearbFach.TabIndex = 22
        Me.bnBearbFach.Text = "Bearbeitungsfach"
        Me.bnBearbFach.UseVisualStyleBackColor = True
        '
        'FSuche
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(829, 780)
        Me.Controls.Add(Me.bnBearbFach)
        Me.Controls.Add(Me.bnBearbeiten)
        Me.Controls.Add(Me.tbbezDat)
        Me.Controls.Add(Me.btbez)
        Me.Controls.Add(Me.cbPartner)
        Me.Controls.Add(Me.rtbIndex)
        Me.Controls.Add(Me.cbUnbez)
        Me.Controls.Add(Me.lv)
        Me.Controls.Add(Me.bnEnde)
        Me.Controls.Add(Me.bnIndex)
        Me.Controls.Add(Me.bnLeer)
        Me.Controls.Add(Me.bnSuchen)
        Me.Controls.Add(Me.tbzuSuch)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.tbPerson)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FSuche"
        Me.Text = "eArchiv - Suche"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
