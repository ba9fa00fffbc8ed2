<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FBearbeiten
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FBearbeiten))
        Me.tcB = New System.Windows.Forms.TabControl()
        Me.tp1 = New System.Windows.Forms.TabPage()
        Me.lvB = New System.Windows.Forms.ListView()
        Me.tp2 = New System.Windows.Forms.TabPage()
        Me.lvT = New System.Windows.Forms.ListView()
        Me.tp3 = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbR10 = New System.Windows.Forms.TextBox()
        Me.tbR9 = New System.Windows.Forms.TextBox()
        Me.tbR8 = New System.Windows.Forms.TextBox()
        Me.tbR7 = New System.Windows.Forms.TextBox()
        Me.tbR24 = New System.Windows.Forms.TextBox()
        Me.tbR18 = New System.Windows.Forms.TextBox()
        Me.tbR6 = New System.Windows.Forms.TextBox()
        Me.tbR23 = New System.Windows.Forms.TextBox()
        Me.tbR17 = New System.Windows.Forms.TextBox()
        Me.tbR5 = New System.Windows.Forms.TextBox()
        Me.tbR22 = New System.Windows.Forms.TextBox()
        Me.tbR16 = New System.Windows.Forms.TextBox()
        Me.tbR4 = New System.Windows.Forms.TextBox()
        Me.tbR21 = New System.Windows.Forms.TextBox()
        Me.tbR15 = New System.Windows.Forms.TextBox()
        Me.tbR3 = New System.Windows.Forms.TextBox()
        Me.tbR12 = New System.Windows.Forms.TextBox()
        Me.tbR20 = New System.Windows.Forms.TextBox()
        Me.tbR14 = New System.Windows.Forms.TextBox()
        Me.tbR2 = New System.Windows.Forms.TextBox()
        Me.tbR1 = New System.Windows.Forms.TextBox()
        Me.tbR19 = New System.Windows.Forms.TextBox()
        Me.tbR13 = New System.Windows.Forms.TextBox()
        Me.tbR11 = New System.Windows.Forms.TextBox()
        Me.cbPersonNr = New System.Windows.Forms.CheckBox()
        Me.cbAlias = New System.Windows.Forms.CheckBox()
        Me.cbRGNr = New System.Windows.Forms.CheckBox()
        Me.cbBeleg = New System.Windows.Forms.CheckBox()
        Me.cbDokArt = New System.Windows.Forms.CheckBox()
        Me.cbDokName = New System.Windows.Forms.CheckBox()
        Me.cbinBearbseit = New System.Windows.Forms.CheckBox()
        Me.cbErlDat = New System.Windows.Forms.CheckBox()
        Me.cbZlgDat = New System.Windows.Forms.CheckBox()
        Me.cbEinDat = New System.Windows.Forms.CheckBox()
        Me.cbDokDat = New System.Windows.Forms.CheckBox()
        Me.cbDokPfad = New System.Windows.Forms.CheckBox()
        Me.cbPerson = New System.Windows.Forms.CheckBox()
        Me.cbPolice = New System.Windows.Forms.CheckBox()
        Me.cbBank = New System.Windows.Forms.CheckBox()
        Me.cbLFNr = New System.Windows.Forms.CheckBox()
        Me.cbKDNr = New System.Windows.Forms.CheckBox()
        Me.cbOrt = New System.Windows.Forms.CheckBox()
        Me.cbPLZ = New System.Windows.Forms.CheckBox()
        Me.cbAdresse = New System.Windows.Forms.CheckBox()
        Me.cbVorname = New System.Windows.Forms.CheckBox()
        Me.cbName = New System.Windows.Forms.CheckBox()
        Me.cbPartner = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.bnEnde = New System.Windows.Forms.Button()
        Me.bnMut = New System.Windows.Forms.Button()
        Me.tcB.SuspendLayout()
        Me.tp1.SuspendLayout()
        Me.tp2.SuspendLayout()
        Me.tp3.SuspendLayout()
        Me.SuspendLayout()
        '
        'tcB
        '
        Me.tcB.Controls.Add(Me.tp1)
        Me.tcB.Controls.Add(Me.tp2)
        Me.tcB.Controls.Add(Me.tp3)
        Me.tcB.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tcB.Location = New System.Drawing.Point(0, 12)
        Me.tcB.Name = "tcB"
        Me.tcB.SelectedIndex = 0
        Me.tcB.Size = New System.Drawing.Size(822, 414)
        Me.tcB.TabIndex = 0
        '
        'tp1
        '
        Me.tp1.BackColor = System.Drawing.Color.Gainsboro
        Me.tp1.Controls.Add(Me.lvB)
        Me.tp1.Location = New System.Drawing.Point(4, 22)
        Me.tp1.Name = "tp1"
        Me.tp1.Padding = New System.Windows.Forms.Padding(3)
        Me.tp1.Size = New System.Drawing.Size(814, 388)
        Me.tp1.TabIndex = 0
        Me.tp1.Text = "Bearbeiten"
        '
        'lvB
        '
        Me.lvB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvB.FullRowSelect = True
        Me.lvB.GridLines = True
        Me.lvB.Location = New System.Drawing.Point(3, 3)
        Me.lvB.Name = "lvB"
        Me.lvB.Size = New System.Drawing.Size(808, 382)
        Me.lvB.TabIndex = 0
        Me.lvB.UseCompatibleStateImageBehavior = False
        Me.lvB.View = System.Windows.Forms.View.Details
        '
        'tp2
        '
        Me.tp2.Controls.Add(Me.lvT)
        Me.tp2.Location = New System.Drawing.Point(4, 22)
        Me.tp2.Name = "tp2"
        Me.tp2.Padding = New System.Windows.Forms.Padding(3)
        Me.tp2.Size = New System.Drawing.Size(814, 388)
        Me.tp2.TabIndex = 1
        Me.tp2.Text = "terminiert"
        Me.tp2.UseVisualStyleBackColor = True
        '
        'lvT
        '
        Me.lvT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvT.FullRowSelect = True
        Me.lvT.GridLines = True
        Me.lvT.Location = New System.Drawing.Point(3, 3)
        Me.lvT.Name = "lvT"
        Me.lvT.Size = New System.Drawing.Size(808, 382)
        Me.lvT.TabIndex = 0
        Me.lvT.UseCompatibleStateImageBehavior = False
        Me.lvT.View = System.Windows.Forms.View.Details
        '
        'tp3
        '
        Me.tp3.BackColor = System.Drawing.Color.Gainsboro
        Me.tp3.Controls.Add(Me.Label3)
        Me.tp3.Controls.Add(Me.Label2)
        Me.tp3.Controls.Add(Me.tbR10)
        Me.tp3.Controls.Add(Me.tbR9)
        Me.tp3.Controls.Add(Me.tbR8)
        Me.tp3.Controls.Add(Me.tbR7)
        Me.tp3.Controls.Add(Me.tbR24)
        Me.tp3.Controls.Add(Me.tbR18)
        Me.tp3.Controls.Add(Me.tbR6)
        Me.tp3.Controls.Add(Me.tbR23)
        Me.tp3.Controls.Add(Me.tbR17)
        Me.tp3.Controls.Add(Me.tbR5)
        Me.tp3.Controls.Add(Me.tbR22)
        Me.tp3.Controls.Add(Me.tbR16)
        Me.tp3.Controls.Add(Me.tbR4)
        Me.tp3.Controls.Add(Me.tbR21)
        Me.tp3.Controls.Add(Me.tbR15)
        Me.tp3.Controls.Add(Me.tbR3)
        Me.tp3.Controls.Add(Me.tbR12)
        Me.tp3.Controls.Add(Me.tbR20)
        Me.tp3.Controls.Add(Me.tbR14)
        Me.tp3.Controls.Add(Me.tbR2)
        Me.tp3.Controls.Add(Me.tbR1)
        Me.tp3.Controls.Add(Me.tbR19)
        Me.tp3.Controls.Add(Me.tbR13)
        Me.tp3.Controls.Add(Me.tbR11)
        Me.tp3.Controls.Add(Me.cbPersonNr)
        Me.tp3.Controls.Add(Me.cbAlias)
        Me.tp3.Controls.Add(Me.cbRGNr)
        Me.tp3.Controls.Add(Me.cbBeleg)
        Me.tp3.Controls.Add(Me.cbDokArt)
        Me.tp3.Controls.Add(Me.cbDokName)
        Me.tp3.Controls.Add(Me.cbinBearbseit)
        Me.tp3.Controls.Add(Me.cbErlDat)
        Me.tp3.Controls.Add(Me.cbZlgDat)
        Me.tp3.Controls.Add(Me.cbEinDat)
        Me.tp3.Controls.Add(Me.cbDokDat)
        Me.tp3.Controls.Add(Me.cbDokPfad)
        Me.tp3.Controls.Add(Me.cbPerson)
        Me.tp3.Controls.Add(Me.cbPolice)
        Me.tp3.Controls.Add(Me.cbBank)
        Me.tp3.Controls.Add(Me.cbLFNr)
        Me.tp3.Controls.Add(Me.cbKDNr)
        Me.tp3.Controls.Add(Me.cbOrt)
        Me.tp3.Controls.Add(Me.cbPLZ)
        Me.tp3.Controls.Add(Me.cbAdresse)
        Me.tp3.Controls.Add(Me.cbVorname)
        Me.tp3.Controls.Add(Me.cbName)
        Me.tp3.Controls.Add(Me.cbPartner)
        Me.tp3.Controls.Add(Me.Label1)
        Me.tp3.Location = New System.Drawing.Point(4, 22)
        Me.tp3.Name = "tp3"
        Me.tp3.Size = New System.Drawing.Size(814, 388)
        Me.tp3.TabIndex = 2
        Me.tp3.Text = "Ansicht"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(523, 157)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 49
        Me.Label3.Text = "Termin"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Reihenfolge"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tbR10
        '
        Me.tbR10.Location = New System.Drawing.Point(38, 257)
        Me.tbR10.Name = "tbR10"
        Me.tbR10.Size = New System.Drawing.Size(23, 20)
        Me.tbR10.TabIndex = 34
        Me.tbR10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbR9
        '
        Me.tbR9.Location = New System.Drawing.Point(38, 231)
        Me.tbR9.Name = "tbR9"
        Me.tbR9.Size = New System.Drawing.Size(23, 20)
        Me.tbR9.TabIndex = 33
        Me.tbR9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbR8
        '
        Me.tbR8.Location = New System.Drawing.Point(38, 205)
        Me.tbR8.Name = "tbR8"
        Me.tbR8.Size = New System.Drawing.Size(23, 20)
        Me.tbR8.TabIndex = 32
        Me.tbR8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbR7
        '
        Me.tbR7.Location = New System.Drawing.Point(38, 179)
        Me.tbR7.Name = "tbR7"
        Me.tbR7.Size = New System.Drawing.Size(23, 20)
        Me.tbR7.TabIndex = 31
        Me.tbR7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbR24
        '
        Me.tbR24.Location = New System.Drawing.Point(475, 154)
        Me.tbR24.Name = "tbR24"
        Me.tbR24.Size = New System.Drawing.Size(23, 20)
        Me.tbR24.TabIndex = 48
        Me.tbR24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbR18
        '
        Me.tbR18.Location = New System.Drawing.Point(310, 153)
        Me.tbR18.Name = "tbR18"
        Me.tbR18.Size = New System.Drawing.Size(23, 20)
        Me.tbR18.TabIndex = 42
        Me.tbR18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbR6
        '
        Me.tbR6.Location = New System.Drawing.Point(38, 153)
        Me.tbR6.Name = "tbR6"
        Me.tbR6.Size = New System.Drawing.Size(23, 20)
        Me.tbR6.TabIndex = 30
        Me.tbR6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbR23
        '
        Me.tbR23.Location = New System.Drawing.Point(475, 128)
        Me.tbR23.Name = "tbR23"
        Me.tbR23.Size = New System.Drawing.Size(23, 20)
        Me.tbR23.TabIndex = 47
        Me.tbR23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbR17
        '
        Me.tbR17.Location = New System.Drawing.Point(310, 127)
        Me.tbR17.Name = "tbR17"
        Me.tbR17.Size = New System.Drawing.Size(23, 20)
        Me.tbR17.TabIndex = 41
        Me.tbR17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbR5
        '
        Me.tbR5.Location = New System.Drawing.Point(38, 127)
        Me.tbR5.Name = "tbR5"
        Me.tbR5.Size = New System.Drawing.Size(23, 20)
        Me.tbR5.TabIndex = 29
        Me.tbR5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbR22
        '
        Me.tbR22.Location = New System.Drawing.Point(475, 102)
        Me.tbR22.Name = "tbR22"
        Me.tbR22.Size = New System.Drawing.Size(23, 20)
        Me.tbR22.TabIndex = 46
        Me.tbR22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbR16
        '
        Me.tbR16.Location = New System.Drawing.Point(310, 101)
        Me.tbR16.Name = "tbR16"
        Me.tbR16.Size = New System.Drawing.Size(23, 20)
        Me.tbR16.TabIndex = 40
        Me.tbR16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbR4
        '
        Me.tbR4.Location = New System.Drawing.Point(38, 101)
        Me.tbR4.Name = "tbR4"
        Me.tbR4.Size = New System.Drawing.Size(23, 20)
        Me.tbR4.TabIndex = 28
        Me.tbR4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbR21
        '
        Me.tbR21.Location = New System.Drawing.Point(475, 76)
        Me.tbR21.Name = "tbR21"
        Me.tbR21.Size = New System.Drawing.Size(23, 20)
        Me.tbR21.TabIndex = 45
        Me.tbR21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbR15
        '
        Me.tbR15.Location = New System.Drawing.Point(310, 75)
        Me.tbR15.Name = "tbR15"
        Me.tbR15.Size = New System.Drawing.Size(23, 20)
        Me.tbR15.TabIndex = 39
        Me.tbR15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbR3
        '
        Me.tbR3.Location = New System.Drawing.Point(38, 75)
        Me.tbR3.Name = "tbR3"
        Me.tbR3.Size = New System.Drawing.Size(23, 20)
        Me.tbR3.TabIndex = 27
        Me.tbR3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbR12
        '
        Me.tbR12.Location = New System.Drawing.Point(178, 49)
        Me.tbR12.Name = "tbR12"
        Me.tbR12.Size = New System.Drawing.Size(23, 20)
        Me.tbR12.TabIndex = 36
        Me.tbR12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbR20
        '
        Me.tbR20.Location = New System.Drawing.Point(475, 50)
        Me.tbR20.Name = "tbR20"
        Me.tbR20.Size = New System.Drawing.Size(23, 20)
        Me.tbR20.TabIndex = 44
        Me.tbR20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbR14
        '
        Me.tbR14.Location = New System.Drawing.Point(310, 49)
        Me.tbR14.Name = "tbR14"
        Me.tbR14.Size = New System.Drawing.Size(23, 20)
        Me.tbR14.TabIndex = 38
        Me.tbR14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbR2
        '
        Me.tbR2.Location = New System.Drawing.Point(38, 49)
        Me.tbR2.Name = "tbR2"
        Me.tbR2.Size = New System.Drawing.Size(23, 20)
        Me.tbR2.TabIndex = 26
        Me.tbR2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbR1
        '
        Me.tbR1.Location = New System.Drawing.Point(38, 23)
        Me.tbR1.Name = "tbR1"
        Me.tbR1.Size = New System.Drawing.Size(23, 20)
        Me.tbR1.TabIndex = 25
        Me.tbR1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbR19
        '
        Me.tbR19.Location = New System.Drawing.Point(475, 24)
        Me.tbR19.Name = "tbR19"
        Me.tbR19.Size = New System.Drawing.Size(23, 20)
        Me.tbR19.TabIndex = 43
        Me.tbR19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbR13
        '
        Me.tbR13.Location = New System.Drawing.Point(310, 23)
        Me.tbR13.Name = "tbR13"
        Me.tbR13.Size = New System.Drawing.Size(23, 20)
        Me.tbR13.TabIndex = 37
        Me.tbR13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbR11
        '
        Me.tbR11.Location = New System.Drawing.Point(178, 23)
        Me.tbR11.Name = "tbR11"
        Me.tbR11.Size = New System.Drawing.Size(23, 20)
        Me.tbR11.TabIndex = 35
        Me.tbR11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cbPersonNr
        '
        Me.cbPersonNr.AutoSize = True
        Me.cbPersonNr.Location = New System.Drawing.Point(207, 51)
        Me.cbPersonNr.Name = "cbPersonNr"
        Me.cbPersonNr.Size = New System.Drawing.Size(73, 17)
        Me.cbPersonNr.TabIndex = 12
        Me.cbPersonNr.Text = "Person-Nr"
        Me.cbPersonNr.UseVisualStyleBackColor = True
        '
        'cbAlias
        '
        Me.cbAlias.AutoSize = True
        Me.cbAlias.Location = New System.Drawing.Point(339, 155)
        Me.cbAlias.Name = "cbAlias"
        Me.cbAlias.Size = New System.Drawing.Size(86, 17)
        Me.cbAlias.TabIndex = 18
        Me.cbAlias.Text = "Suchbegriffe"
        Me.cbAlias.UseVisualStyleBackColor = True
        '
        'cbRGNr
        '
        Me.cbRGNr.AutoSize = True
        Me.cbRGNr.Location = New System.Drawing.Point(339, 129)
        Me.cbRGNr.Name = "cbRGNr"
        Me.cbRGNr.Size = New System.Drawing.Size(95, 17)
        Me.cbRGNr.TabIndex = 17
        Me.cbRGNr.Text = "Rechnungs-Nr"
        Me.cbRGNr.UseVisualStyleBackColor = True
        '
        'cbBeleg
        '
        Me.cbBeleg.AutoSize = True
        Me.cbBeleg.Location = New System.Drawing.Point(339, 103)
        Me.cbBeleg.Name = "cbBeleg"
        Me.cbBeleg.Size = New System.Drawing.Size(67, 17)
        Me.cbBeleg.TabIndex = 16
        Me.cbBeleg.Text = "Beleg-Nr"
        Me.cbBeleg.UseVisualStyleBackColor = True
        '
        'cbDokArt
        '
        Me.cbDokArt.AutoSize = True
        Me.cbDokArt.Location = New System.Drawing.Point(339, 77)
        Me.cbDokArt.Name = "cbDokArt"
        Me.cbDokArt.Size = New System.Drawing.Size(99, 17)
        Me.cbDokArt.TabIndex = 15
        Me.cbDokArt.Text = "Dokumentenart"
        Me.cbDokArt.UseVisualStyleBackColor = True
        '
        'cbDokName
        '
        Me.cbDokName.AutoSize = True
        Me.cbDokName.Location = New System.Drawing.Point(339, 49)
        Me.cbDokName.Name = "cbDokName"
        Me.cbDokName.Size = New System.Drawing.Size(113, 17)
        Me.cbDokName.TabIndex = 14
        Me.cbDokName.Text = "Dokumentenname"
        Me.cbDokName.UseVisualStyleBackColor = True
        '
        'cbinBearbseit
        '
        Me.cbinBearbseit.AutoSize = True
        Me.cbinBearbseit.Location = New System.Drawing.Point(504, 129)
        Me.cbinBearbseit.Name = "cbinBearbseit"
        Me.cbinBearbseit.Size = New System.Drawing.Size(128, 17)
        Me.cbinBearbseit.TabIndex = 23
        Me.cbinBearbseit.Text = "in Bearbeitenfach seit"
        Me.cbinBearbseit.UseVisualStyleBackColor = True
        '
        'cbErlDat
        '
        Me.cbErlDat.AutoSize = True
        Me.cbErlDat.Location = New System.Drawing.Point(504, 104)
        Me.cbErlDat.Name = "cbErlDat"
        Me.cbErlDat.Size = New System.Drawing.Size(110, 17)
        Me.cbErlDat.TabIndex = 22
        Me.cbErlDat.Text = "Erledigungsdatum"
        Me.cbErlDat.UseVisualStyleBackColor = True
        '
        'cbZlgDat
        '
        Me.cbZlgDat.AutoSize = True
        Me.cbZlgDat.Location = New System.Drawing.Point(504, 78)
        Me.cbZlgDat.Name = "cbZlgDat"
        Me.cbZlgDat.Size = New System.Drawing.Size(99, 17)
        Me.cbZlgDat.TabIndex = 21
        Me.cbZlgDat.Text = "Zahlungsdatum"
        Me.cbZlgDat.UseVisualStyleBackColor = True
        '
        'cbEinDat
        '
        Me.cbEinDat.AutoSize = True
        Me.cbEinDat.Location = New System.Drawing.Point(504, 51)
        Me.cbEinDat.Name = "cbEinDat"
        Me.cbEinDat.Size = New System.Drawing.Size(99, 17)
        Me.cbEinDat.TabIndex = 20
        Me.cbEinDat.Text = "Eingangsdatum"
        Me.cbEinDat.UseVisualStyleBackColor = True
        '
        'cbDokDat
        '
        Me.cbDokDat.AutoSize = True
        Me.cbDokDat.Location = New System.Drawing.Point(504, 26)
        Me.cbDokDat.Name = "cbDokDat"
        Me.cbDokDat.Size = New System.Drawing.Size(104, 17)
        Me.cbDokDat.TabIndex = 19
        Me.cbDokDat.Text = "Dokumentdatum"
        Me.cbDokDat.UseVisualStyleBackColor = True
        '
        'cbDokPfad
        '
        Me.cbDokPfad.AutoSize = True
        Me.cbDokPfad.Location = New System.Drawing.Point(339, 26)
        Me.cbDokPfad.Name = "cbDokPfad"
        Me.cbDokPfad.Size = New System.Drawing.Size(108, 17)
        Me.cbDokPfad.TabIndex = 13
        Me.cbDokPfad.Text = "Dokumentenpfad"
        Me.cbDokPfad.UseVisualStyleBackColor = True
        '
        'cbPerson
        '
        Me.cbPerson.AutoSize = True
        Me.cbPerson.Location = New System.Drawing.Point(207, 25)
        Me.cbPerson.Name = "cbPerson"
        Me.cbPerson.Size = New System.Drawing.Size(59, 17)
        Me.cbPerson.TabIndex = 11
        Me.cbPerson.Text = "Person"
        Me.cbPerson.UseVisualStyleBackColor = True
        '
        'cbPolice
        '
        Me.cbPolice.AutoSize = True
        Me.cbPolice.Location = New System.Drawing.Point(67, 259)
        Me.cbPolice.Name = "cbPolice"
        Me.cbPolice.Size = New System.Drawing.Size(69, 17)
        Me.cbPolice.TabIndex = 10
        Me.cbPolice.Text = "Police-Nr"
        Me.cbPolice.UseVisualStyleBackColor = True
        '
        'cbBank
        '
        Me.cbBank.AutoSize = True
        Me.cbBank.Location = New System.Drawing.Point(67, 233)
        Me.cbBank.Name = "cbBank"
        Me.cbBank.Size = New System.Drawing.Size(92, 17)
        Me.cbBank.TabIndex = 9
        Me.cbBank.Text = "Bankkonto-Nr"
        Me.cbBank.UseVisualStyleBackColor = True
        '
        'cbLFNr
        '
        Me.cbLFNr.AutoSize = True
        Me.cbLFNr.Location = New System.Drawing.Point(67, 210)
        Me.cbLFNr.Name = "cbLFNr"
        Me.cbLFNr.Size = New System.Drawing.Size(98, 17)
        Me.cbLFNr.TabIndex = 8
        Me.cbLFNr.Text = "Nr bei Lieferant"
        Me.cbLFNr.UseVisualStyleBackColor = True
        '
        'cbKDNr
        '
        Me.cbKDNr.AutoSize = True
        Me.cbKDNr.Location = New System.Drawing.Point(67, 181)
        Me.cbKDNr.Name = "cbKDNr"
        Me.cbKDNr.Size = New System.Drawing.Size(77, 17)
        Me.cbKDNr.TabIndex = 7
        Me.cbKDNr.Text = "Kunden-Nr"
        Me.cbKDNr.UseVisualStyleBackColor = True
        '
        'cbOrt
        '
        Me.cbOrt.AutoSize = True
        Me.cbOrt.Location = New System.Drawing.Point(67, 155)
        Me.cbOrt.Name = "cbOrt"
        Me.cbOrt.Size = New System.Drawing.Size(40, 17)
        Me.cbOrt.TabIndex = 6
        Me.cbOrt.Text = "Ort"
        Me.cbOrt.UseVisualStyleBackColor = True
        '
        'cbPLZ
        '
        Me.cbPLZ.AutoSize = True
        Me.cbPLZ.Location = New System.Drawing.Point(67, 129)
        Me.cbPLZ.Name = "cbPLZ"
        Me.cbPLZ.Size = New System.Drawing.Size(46, 17)
        Me.cbPLZ.TabIndex = 5
        Me.cbPLZ.Text = "PLZ"
        Me.cbPLZ.UseVisualStyleBackColor = True
        '
        'cbAdresse
        '
        Me.cbAdresse.AutoSize = True
        Me.cbAdresse.Location = New System.Drawing.Point(67, 103)
        Me.cbAdresse.Name = "cbAdresse"
        Me.cbAdresse.Size = New System.Drawing.Size(64, 17)
        Me.cbAdresse.TabIndex = 4
        Me.cbAdresse.Text = "Adresse"
        Me.cbAdresse.UseVisualStyleBackColor = True
        '
        'cbVorname
        '
        Me.cbVorname.AutoSize = True
        Me.cbVorname.Location = New System.Drawing.Point(67, 77)
        Me.cbVorname.Name = "cbVorname"
        Me.cbVorname.Size = New System.Drawing.Size(68, 17)
        Me.cbVorname.TabIndex = 3
        Me.cbVorname.Text = "Vorname"
        Me.cbVorname.UseVisualStyleBackColor = True
        '
        'cbName
        '
        Me.cbName.AutoSize = True
        Me.cbName.Location = New System.Drawing.Point(67, 51)
        Me.cbName.Name = "cbName"
        Me.cbName.Size = New System.Drawing.Size(54, 17)
        Me.cbName.TabIndex = 2
        Me.cbName.Text = "Name"
        Me.cbName.UseVisualStyleBackColor = True
        '
        'cbPartner
        '
        Me.cbPartner.AutoSize = True
        Me.cbPartner.Location = New System.Drawing.Point(67, 26)
        Me.cbPartner.Name = "cbPartner"
        Me.cbPartner.Size = New System.Drawing.Size(60, 17)
        Me.cbPartner.TabIndex = 1
        Me.cbPartner.Text = "Partner"
        Me.cbPartner.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(85, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Ansicht"
        '
        'bnEnde
        '
        Me.bnEnde.Location = New System.Drawing.Point(764, 5)
        Me.bnEnde.Name = "bnEnde"
        Me.bnEnde.Size = New System.Drawing.Size(48, 23)
        Me.bnEnde.TabIndex = 3
        Me.bnEnde.Text = "Ende"
        Me.bnEnde.UseVisualStyleBackColor = True
        '
        'bnMut
        '
        Me.bnMut.Location = New System.Drawing.Point(699, 5)
        Me.bnMut.Name = "bnMut"
        Me.bnMut.Size = New System.Drawing.Size(59, 23)
        Me.bnMut.TabIndex = 1
        Me.bnMut.Text = "mutieren"
        Me.bnMut.UseVisualStyleBackColor = True
        '
        'FBearbeiten
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(822, 426)
        Me.Controls.Add(Me.bnMut)
        Me.Controls.Add(Me.bnEnde)
        Me.Controls.Add(Me.tcB)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FBearbeiten"
        Me.Text = "Arbeitsvorrat"
        Me.tcB.ResumeLayout(False)
        Me.tp1.ResumeLayout(False)
        Me.tp2.ResumeLayout(False)
        Me.tp3.ResumeLayout(False)
        Me.tp3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcB As System.Windows.Forms.TabControl
    Friend WithEvents tp1 As System.Windows.Forms.TabPage
    Friend WithEvents lvB As System.Windows.Forms.ListView
    Friend WithEvents tp2 As System.Windows.Forms.TabPage
    Friend WithEvents lvT As System.Windows.Forms.ListView
    Friend WithEvents tp3 As System.Windows.Forms.TabPage
    Friend WithEvents cbPersonNr As System.Windows.Forms.CheckBox
    Friend WithEvents cbAlias As System.Windows.Forms.CheckBox
    Friend WithEvents cbRGNr As System.Windows.Forms.CheckBox
    Friend WithEvents cbBeleg As System.Windows.Forms.CheckBox
    Friend WithEvents cbDokArt As System.Windows.Forms.CheckBox
    Friend WithEvents cbDokName As System.Windows.Forms.CheckBox
    Friend WithEvents cbinBearbseit As System.Windows.Forms.CheckBox
    Friend WithEvents cbErlDat As System.Windows.Forms.CheckBox
    Friend WithEvents cbZlgDat As System.Windows.Forms.CheckBox
    Friend WithEvents cbEinDat As System.Windows.Forms.CheckBox
    Friend WithEvents cbDokDat As System.Windows.Forms.CheckBox
    Friend WithEvents cbDokPfad As System.Windows.Forms.CheckBox
    Friend WithEvents cbPerson As System.Windows.Forms.CheckBox
    Friend WithEvents cbPolice As System.Windows.Forms.CheckBox
    Friend WithEvents cbBank As System.Windows.Forms.CheckBox
    Friend WithEvents cbLFNr As System.Windows.Forms.CheckBox
    Friend WithEvents cbKDNr As System.Windows.Forms.CheckBox
    Friend WithEvents cbOrt As System.Windows.Forms.CheckBox
    Friend WithEvents cbPLZ As System.Windows.Forms.CheckBox
    Friend WithEvents cbAdresse As System.Windows.Forms.CheckBox
    Friend WithEvents cbVorname As System.Windows.Forms.CheckBox
    Friend WithEvents cbName As System.Windows.Forms.CheckBox
    Friend WithEvents cbPartner As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bnEnde As System.Windows.Forms.Button
    Friend WithEvents bnMut As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbR10 As System.Windows.Forms.TextBox
    Friend WithEvents tbR9 As System.Windows.Forms.TextBox
    Friend WithEvents tbR8 As System.Windows.Forms.TextBox
    Friend WithEvents tbR7 As System.Windows.Forms.TextBox
    Friend WithEvents tbR24 As System.Windows.Forms.TextBox
    Friend WithEvents tbR18 As System.Windows.Forms.TextBox
    Friend WithEvents tbR6 As System.Windows.Forms.TextBox
    Friend WithEvents tbR23 As System.Windows.Forms.TextBox
    Friend WithEvents tbR17 As System.Windows.Forms.TextBox
    Friend WithEvents tbR5 As System.Windows.Forms.TextBox
    Friend WithEvents tbR22 As System.Windows.Forms.TextBox
    Friend WithEvents tbR16 As System.Windows.Forms.TextBox
    Friend WithEvents tbR4 As System.Windows.Forms.TextBox
    Friend WithEvents tbR21 As System.Windows.Forms.TextBox
    Friend WithEvents tbR15 As System.Windows.Forms.TextBox
    Friend WithEvents tbR3 As System.Windows.Forms.TextBox
    Friend WithEvents tbR12 As System.Windows.Forms.TextBox
    Friend WithEvents tbR20 As System.Windows.Forms.TextBox
    Friend WithEvents tbR14 As System.Windows.Forms.TextBox
    Friend WithEvents tbR2 As System.Windows.Forms.TextBox
    Friend WithEvents tbR1 As System.Windows.Forms.TextBox
    Friend WithEvents tbR19 As System.Windows.Forms.TextBox
    Friend WithEvents tbR13 As System.Windows.Forms.TextBox
    Friend WithEvents tbR11 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
