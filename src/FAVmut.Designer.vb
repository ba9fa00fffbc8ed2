<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FAVmut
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FAVmut))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbWartenbis = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbStatus = New System.Windows.Forms.TextBox()
        Me.rtbFreitext = New System.Windows.Forms.RichTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.bnFallbeenden = New System.Windows.Forms.Button()
        Me.bnspeichern = New System.Windows.Forms.Button()
        Me.lbDateiname = New System.Windows.Forms.Label()
        Me.lbPartner = New System.Windows.Forms.Label()
        Me.lbDokArt = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btEnde = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Warten bis"
        '
        'tbWartenbis
        '
        Me.tbWartenbis.Location = New System.Drawing.Point(77, 77)
        Me.tbWartenbis.Name = "tbWartenbis"
        Me.tbWartenbis.Size = New System.Drawing.Size(100, 20)
        Me.tbWartenbis.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 107)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Status"
        '
        'tbStatus
        '
        Me.tbStatus.Location = New System.Drawing.Point(77, 104)
        Me.tbStatus.Name = "tbStatus"
        Me.tbStatus.Size = New System.Drawing.Size(918, 20)
        Me.tbStatus.TabIndex = 1
        '
        'rtbFreitext
        '
        Me.rtbFreitext.Location = New System.Drawing.Point(77, 131)
        Me.rtbFreitext.Name = "rtbFreitext"
        Me.rtbFreitext.Size = New System.Drawing.Size(918, 290)
        Me.rtbFreitext.TabIndex = 2
        Me.rtbFreitext.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 134)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "freier Text"
        '
        'bnFallbeenden
        '
        Me.bnFallbeenden.Location = New System.Drawing.Point(8, 379)
        Me.bnFallbeenden.Name = "bnFallbeenden"
        Me.bnFallbeenden.Size = New System.Drawing.Size(63, 42)
        Me.bnFallbeenden.TabIndex = 4
        Me.bnFallbeenden.Text = "Fall beenden"
        Me.bnFallbeenden.UseVisualStyleBackColor = True
        '
        'bnspeichern
        '
        Me.bnspeichern.Location = New System.Drawing.Point(917, 9)
        Me.bnspeichern.Name = "bnspeichern"
        Me.bnspeichern.Size = New System.Drawing.Size(78, 23)
        Me.bnspeichern.TabIndex = 3
        Me.bnspeichern.Text = "speichern"
        Me.bnspeichern.UseVisualStyleBackColor = True
        '
        'lbDateiname
        '
        Me.lbDateiname.AutoSize = True
        Me.lbDateiname.Location = New System.Drawing.Point(74, 49)
        Me.lbDateiname.Name = "lbDateiname"
        Me.lbDateiname.Size = New System.Drawing.Size(58, 13)
        Me.lbDateiname.TabIndex = 8
        Me.lbDateiname.Text = "Dateiname"
        '
        'lbPartner
        '
        Me.lbPartner.AutoSize = True
        Me.lbPartner.Location = New System.Drawing.Point(74, 9)
        Me.lbPartner.Name = "lbPartner"
        Me.lbPartner.Size = New System.Drawing.Size(41, 13)
        Me.lbPartner.TabIndex = 9
        Me.lbPartner.Text = "Partner"
        '
        'lbDokArt
        '
        Me.lbDokArt.AutoSize = True
        Me.lbDokArt.Location = New System.Drawing.Point(74, 29)
        Me.lbDokArt.Name = "lbDokArt"
        Me.lbDokArt.Size = New System.Drawing.Size(80, 13)
        Me.lbDokArt.TabIndex = 10
        Me.lbDokArt.Text = "Dokumentenart"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Partner"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 29)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "DokArt"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Dateiname"
        '
        'btEnde
        '
        Me.btEnde.Location = New System.Drawing.Point(917, 39)
        Me.btEnde.Name = "btEnde"
        Me.btEnde.Size = New System.Drawing.Size(78, 23)
        Me.btEnde.TabIndex = 14
        Me.btEnde.Text = "Ende"
        Me.btEnde.UseVisualStyleBackColor = True
        '
        'FAVmut
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1007, 430)
        Me.Controls.Add(Me.btEnde)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lbDokArt)
        Me.Controls.Add(Me.lbPartner)
        Me.Controls.Add(Me.lbDateiname)
        Me.Controls.Add(Me.bnspeichern)
        Me.Controls.Add(Me.bnFallbeenden)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.rtbFreitext)
        Me.Controls.Add(Me.tbStatus)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tbWartenbis)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FAVmut"
        Me.Text = "Eintrag mutieren"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbWartenbis As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbStatus As System.Windows.Forms.TextBox
    Friend WithEvents rtbFreitext As System.Windows.Forms.RichTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents bnFallbeenden As System.Windows.Forms.Button
    Friend WithEvents bnspeichern As System.Windows.Forms.Button
    Friend WithEvents lbDateiname As System.Windows.Forms.Label
    Friend WithEvents lbPartner As System.Windows.Forms.Label
    Friend WithEvents lbDokArt As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btEnde As System.Windows.Forms.Button
End Class
