<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEinstellungen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FEinstellungen))
        Me.cbzubez = New System.Windows.Forms.CheckBox()
        Me.cbzubearb = New System.Windows.Forms.CheckBox()
        Me.btSpeichern = New System.Windows.Forms.Button()
        Me.btAbbrechen = New System.Windows.Forms.Button()
        Me.cbSB5 = New System.Windows.Forms.CheckBox()
        Me.cbSB4 = New System.Windows.Forms.CheckBox()
        Me.cbSB3 = New System.Windows.Forms.CheckBox()
        Me.cbSB2 = New System.Windows.Forms.CheckBox()
        Me.cbSB1 = New System.Windows.Forms.CheckBox()
        Me.cbSBalle = New System.Windows.Forms.CheckBox()
        Me.cbErlDat = New System.Windows.Forms.CheckBox()
        Me.cbZlgDat = New System.Windows.Forms.CheckBox()
        Me.cbEinDat = New System.Windows.Forms.CheckBox()
        Me.cbDokDat = New System.Windows.Forms.CheckBox()
        Me.cbRG = New System.Windows.Forms.CheckBox()
        Me.cbBeleg = New System.Windows.Forms.CheckBox()
        Me.cbDokArt = New System.Windows.Forms.CheckBox()
        Me.cbPerson = New System.Windows.Forms.CheckBox()
        Me.cbPolice = New System.Windows.Forms.CheckBox()
        Me.cbBank = New System.Windows.Forms.CheckBox()
        Me.cbLFNr = New System.Windows.Forms.CheckBox()
        Me.cbKDNr = New System.Windows.Forms.CheckBox()
        Me.cbPartner = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cbzubez
        '
        Me.cbzubez.AutoSize = True
        Me.cbzubez.Location = New System.Drawing.Point(242, 223)
        Me.cbzubez.Name = "cbzubez"
        Me.cbzubez.Size = New System.Drawing.Size(83, 17)
        Me.cbzubez.TabIndex = 46
        Me.cbzubez.Text = "zu bezahlen"
        Me.cbzubez.UseVisualStyleBackColor = True
        '
        'cbzubearb
        '
        Me.cbzubearb.AutoSize = True
        Me.cbzubearb.Location = New System.Drawing.Point(347, 223)
        Me.cbzubearb.Name = "cbzubearb"
        Me.cbzubearb.Size = New System.Drawing.Size(90, 17)
        Me.cbzubearb.TabIndex = 45
        Me.cbzubearb.Text = "zu bearbeiten"
        Me.cbzubearb.UseVisualStyleBackColor = True
        '
        'btSpeichern
        '
        Me.btSpeichern.Location = New System.Drawing.Point(384, 336)
        Me.btSpeichern.Name = "btSpeichern"
        Me.btSpeichern.Size = New System.Drawing.Size(75, 23)
        Me.btSpeichern.TabIndex = 43
        Me.btSpeichern.Text = "speichern"
        Me.btSpeichern.UseVisualStyleBackColor = True
        '
        'btAbbrechen
        '
        Me.btAbbrechen.Location = New System.Drawing.Point(303, 336)
        Me.btAbbrechen.Name = "btAbbrechen"
        Me.btAbbrechen.Size = New System.Drawing.Size(75, 23)
        Me.btAbbrechen.TabIndex = 44
        Me.btAbbrechen.Text = "abbrechen"
        Me.btAbbrechen.UseVisualStyleBackColor = True
        '
        'cbSB5
        '
        Me.cbSB5.AutoSize = True
        Me.cbSB5.Location = New System.Drawing.Point(242, 296)
        Me.cbSB5.Name = "cbSB5"
        Me.cbSB5.Size = New System.Drawing.Size(89, 17)
        Me.cbSB5.TabIndex = 42
        Me.cbSB5.Text = "Suchbegriff 5"
        Me.cbSB5.UseVisualStyleBackColor = True
        '
        'cbSB4
        '
        Me.cbSB4.AutoSize = True
        Me.cbSB4.Location = New System.Drawing.Point(137, 296)
        Me.cbSB4.Name = "cbSB4"
        Me.cbSB4.Size = New System.Drawing.Size(89, 17)
        Me.cbSB4.TabIndex = 41
        Me.cbSB4.Text = "Suchbegriff 4"
        Me.cbSB4.UseVisualStyleBackColor = True
        '
        'cbSB3
        '
        Me.cbSB3.AutoSize = True
        Me.cbSB3.Location = New System.Drawing.Point(347, 273)
        Me.cbSB3.Name = "cbSB3"
        Me.cbSB3.Size = New System.Drawing.Size(89, 17)
        Me.cbSB3.TabIndex = 40
        Me.cbSB3.Text = "Suchbegriff 3"
        Me.cbSB3.UseVisualStyleBackColor = True
        '
        'cbSB2
        '
        Me.cbSB2.AutoSize = True
        Me.cbSB2.Location = New System.Drawing.Point(242, 273)
        Me.cbSB2.Name = "cbSB2"
        Me.cbSB2.Size = New System.Drawing.Size(89, 17)
        Me.cbSB2.TabIndex = 39
        Me.cbSB2.Text = "Suchbegriff 2"
        Me.cbSB2.UseVisualStyleBackColor = True
        '
        'cbSB1
        '
        Me.cbSB1.AutoSize = True
        Me.cbSB1.Location = New System.Drawing.Point(137, 273)
        Me.cbSB1.Name = "cbSB1"
        Me.cbSB1.Size = New System.Drawing.Size(89, 17)
        Me.cbSB1.TabIndex = 38
        Me.cbSB1.Text = "Suchbegriff 1"
        Me.cbSB1.UseVisualStyleBackColor = True
        '
        'cbSBalle
        '
        Me.cbSBalle.AutoSize = True
        Me.cbSBalle.Location = New System.Drawing.Point(15, 273)
        Me.cbSBalle.Name = "cbSBalle"
        Me.cbSBalle.Size = New System.Drawing.Size(105, 17)
        Me.cbSBalle.TabIndex = 37
        Me.cbSBalle.Text = "alle Suchbegriffe"
        Me.cbSBalle.UseVisualStyleBackColor = True
        '
        'cbErlDat
        '
        Me.cbErlDat.AutoSize = True
        Me.cbErlDat.Location = New System.Drawing.Point(347, 184)
        Me.cbErlDat.Name = "cbErlDat"
        Me.cbErlDat.Size = New System.Drawing.Size(95, 17)
        Me.cbErlDat.TabIndex = 36
        Me.cbErlDat.Text = "Erledigt-Datum"
        Me.cbErlDat.UseVisualStyleBackColor = True
        '
        'cbZlgDat
        '
        Me.cbZlgDat.AutoSize = True
        Me.cbZlgDat.Location = New System.Drawing.Point(242, 183)
        Me.cbZlgDat.Name = "cbZlgDat"
        Me.cbZlgDat.Size = New System.Drawing.Size(99, 17)
        Me.cbZlgDat.TabIndex = 35
        Me.cbZlgDat.Text = "Zahlungsdatum"
        Me.cbZlgDat.UseVisualStyleBackColor = True
        '
        'cbEinDat
        '
        Me.cbEinDat.AutoSize = True
        Me.cbEinDat.Location = New System.Drawing.Point(137, 184)
        Me.cbEinDat.Name = "cbEinDat"
        Me.cbEinDat.Size = New System.Drawing.Size(99, 17)
        Me.cbEinDat.TabIndex = 34
        Me.cbEinDat.Text = "Eingangsdatum"
        Me.cbEinDat.UseVisualStyleBackColor = True
        '
        'cbDokDat
        '
        Me.cbDokDat.AutoSize = True
        Me.cbDokDat.Location = New System.Drawing.Point(15, 184)
        Me.cbDokDat.Name = "cbDokDat"
        Me.cbDokDat.Size = New System.Drawing.Size(116, 17)
        Me.cbDokDat.TabIndex = 33
        Me.cbDokDat.Text = "Dokumentendatum"
        Me.cbDokDat.UseVisualStyleBackColor = True
        '
        'cbRG
        '
        Me.cbRG.AutoSize = True
        Me.cbRG.Location = New System.Drawing.Point(347, 139)
        Me.cbRG.Name = "cbRG"
        Me.cbRG.Size = New System.Drawing.Size(93, 17)
        Me.cbRG.TabIndex = 32
        Me.cbRG.Text = "Rechnung-Nr."
        Me.cbRG.UseVisualStyleBackColor = True
        '
        'cbBeleg
        '
        Me.cbBeleg.AutoSize = True
        Me.cbBeleg.Location = New System.Drawing.Point(242, 139)
        Me.cbBeleg.Name = "cbBeleg"
        Me.cbBeleg.Size = New System.Drawing.Size(67, 17)
        Me.cbBeleg.TabIndex = 31
        Me.cbBeleg.Text = "Beleg-Nr"
        Me.cbBeleg.UseVisualStyleBackColor = True
        '
        'cbDokArt
        '
        Me.cbDokArt.AutoSize = True
        Me.cbDokArt.Location = New System.Drawing.Point(15, 139)
        Me.cbDokArt.Name = "cbDokArt"
        Me.cbDokArt.Size = New System.Drawing.Size(99, 17)
        Me.cbDokArt.TabIndex = 30
        Me.cbDokArt.Text = "Dokumentenart"
        Me.cbDokArt.UseVisualStyleBackColor = True
        '
        'cbPerson
        '
        Me.cbPerson.AutoSize = True
        Me.cbPerson.Location = New System.Drawing.Point(15, 97)
        Me.cbPerson.Name = "cbPerson"
        Me.cbPerson.Size = New System.Drawing.Size(59, 17)
        Me.cbPerson.TabIndex = 29
        Me.cbPerson.Text = "Person"
        Me.cbPerson.UseVisualStyleBackColor = True
        '
        'cbPolice
        '
        Me.cbPolice.AutoSize = True
        Me.cbPolice.Location = New System.Drawing.Point(242, 97)
        Me.cbPolice.Name = "cbPolice"
        Me.cbPolice.Size = New System.Drawing.Size(121, 17)
        Me.cbPolice.TabIndex = 28
        Me.cbPolice.Text = "Versicherungspolice"
        Me.cbPolice.UseVisualStyleBackColor = True
        '
        'cbBank
        '
        Me.cbBank.AutoSize = True
        Me.cbBank.Location = New System.Drawing.Point(242, 73)
        Me.cbBank.Name = "cbBank"
        Me.cbBank.Size = New System.Drawing.Size(92, 17)
        Me.cbBank.TabIndex = 27
        Me.cbBank.Text = "Bankkonto-Nr"
        Me.cbBank.UseVisualStyleBackColor = True
        '
        'cbLFNr
        '
        Me.cbLFNr.AutoSize = True
        Me.cbLFNr.Location = New System.Drawing.Point(242, 49)
        Me.cbLFNr.Name = "cbLFNr"
        Me.cbLFNr.Size = New System.Drawing.Size(101, 17)
        Me.cbLFNr.TabIndex = 26
        Me.cbLFNr.Text = "Nr. bei Lieferant"
        Me.cbLFNr.UseVisualStyleBackColor = True
        '
        'cbKDNr
        '
        Me.cbKDNr.AutoSize = True
        Me.cbKDNr.Location = New System.Drawing.Point(242, 25)
        Me.cbKDNr.Name = "cbKDNr"
        Me.cbKDNr.Size = New System.Drawing.Size(77, 17)
        Me.cbKDNr.TabIndex = 25
        Me.cbKDNr.Text = "Kunden-Nr"
        Me.cbKDNr.UseVisualStyleBackColor = True
        '
        'cbPartner
        '
        Me.cbPartner.AutoSize = True
        Me.cbPartner.Location = New System.Drawing.Point(15, 25)
        Me.cbPartner.Name = "cbPartner"
        Me.cbPartner.Size = New System.Drawing.Size(60, 17)
        Me.cbPartner.TabIndex = 24
        Me.cbPartner.Text = "Partner"
        Me.cbPartner.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(471, 13)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Beim Dokumentenwechsel während des indizierens folgende Feldinhalte behalten:"
        '
        'FEinstellungen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(496, 375)
        Me.Controls.Add(Me.cbzubez)
        Me.Controls.Add(Me.cbzubearb)
        Me.Controls.Add(Me.btSpeichern)
        Me.Controls.Add(Me.btAbbrechen)
        Me.Controls.Add(Me.cbSB5)
        Me.Controls.Add(Me.cbSB4)
        Me.Controls.Add(Me.cbSB3)
        Me.Controls.Add(Me.cbSB2)
        Me.Controls.Add(Me.cbSB1)
        Me.Controls.Add(Me.cbSBalle)
        Me.Controls.Add(Me.cbErlDat)
        Me.Controls.Add(Me.cbZlgDat)
        Me.Controls.Add(Me.cbEinDat)
        Me.Controls.Add(Me.cbDokDat)
        Me.Controls.Add(Me.cbRG)
        Me.Controls.Add(Me.cbBeleg)
        Me.Controls.Add(Me.cbDokArt)
        Me.Controls.Add(Me.cbPerson)
        Me.Controls.Add(Me.cbPolice)
        Me.Controls.Add(Me.cbBank)
        Me.Controls.Add(Me.cbLFNr)
        Me.Controls.Add(Me.cbKDNr)
        Me.Controls.Add(Me.cbPartner)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FEinstellungen"
        Me.Text = "Einstellungen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbzubez As System.Windows.Forms.CheckBox
    Friend WithEvents cbzubearb As System.Windows.Forms.CheckBox
    Friend WithEvents btSpeichern As System.Windows.Forms.Button
    Friend WithEvents btAbbrechen As System.Windows.Forms.Button
    Friend WithEvents cbSB5 As System.Windows.Forms.CheckBox
    Friend WithEvents cbSB4 As System.Windows.Forms.CheckBox
    Friend WithEvents cbSB3 As System.Windows.Forms.CheckBox
    Friend WithEvents cbSB2 As System.Windows.Forms.CheckBox
    Friend WithEvents cbSB1 As System.Windows.Forms.CheckBox
    Friend WithEvents cbSBalle As System.Windows.Forms.CheckBox
    Friend WithEvents cbErlDat As System.Windows.Forms.CheckBox
    Friend WithEvents cbZlgDat As System.Windows.Forms.CheckBox
    Friend WithEvents cbEinDat As System.Windows.Forms.CheckBox
    Friend WithEvents cbDokDat As System.Windows.Forms.CheckBox
    Friend WithEvents cbRG As System.Windows.Forms.CheckBox
    Friend WithEvents cbBeleg As System.Windows.Forms.CheckBox
    Friend WithEvents cbDokArt As System.Windows.Forms.CheckBox
    Friend WithEvents cbPerson As System.Windows.Forms.CheckBox
    Friend WithEvents cbPolice As System.Windows.Forms.CheckBox
    Friend WithEvents cbBank As System.Windows.Forms.CheckBox
    Friend WithEvents cbLFNr As System.Windows.Forms.CheckBox
    Friend WithEvents cbKDNr As System.Windows.Forms.CheckBox
    Friend WithEvents cbPartner As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
