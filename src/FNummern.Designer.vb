<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FNummern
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FNummern))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbAlle = New System.Windows.Forms.RadioButton()
        Me.rbVersPol = New System.Windows.Forms.RadioButton()
        Me.rbBankKto = New System.Windows.Forms.RadioButton()
        Me.rbLFNr = New System.Windows.Forms.RadioButton()
        Me.rbKDNr = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbNr = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btÜbernehmen = New System.Windows.Forms.Button()
        Me.btEnde = New System.Windows.Forms.Button()
        Me.lv = New System.Windows.Forms.ListView()
        Me.btspeichern = New System.Windows.Forms.Button()
        Me.btlöschen = New System.Windows.Forms.Button()
        Me.cbPartner = New System.Windows.Forms.ComboBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbAlle)
        Me.GroupBox1.Controls.Add(Me.rbVersPol)
        Me.GroupBox1.Controls.Add(Me.rbBankKto)
        Me.GroupBox1.Controls.Add(Me.rbLFNr)
        Me.GroupBox1.Controls.Add(Me.rbKDNr)
        Me.GroupBox1.Location = New System.Drawing.Point(517, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(136, 140)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Art"
        '
        'rbAlle
        '
        Me.rbAlle.AutoSize = True
        Me.rbAlle.Location = New System.Drawing.Point(7, 20)
        Me.rbAlle.Name = "rbAlle"
        Me.rbAlle.Size = New System.Drawing.Size(42, 17)
        Me.rbAlle.TabIndex = 4
        Me.rbAlle.TabStop = True
        Me.rbAlle.Text = "Alle"
        Me.rbAlle.UseVisualStyleBackColor = True
        '
        'rbVersPol
        '
        Me.rbVersPol.AutoSize = True
        Me.rbVersPol.Location = New System.Drawing.Point(6, 115)
        Me.rbVersPol.Name = "rbVersPol"
        Me.rbVersPol.Size = New System.Drawing.Size(120, 17)
        Me.rbVersPol.TabIndex = 3
        Me.rbVersPol.TabStop = True
        Me.rbVersPol.Text = "Versicherungspolice"
        Me.rbVersPol.UseVisualStyleBackColor = True
        '
        'rbBankKto
        '
        Me.rbBankKto.AutoSize = True
        Me.rbBankKto.Location = New System.Drawing.Point(6, 91)
        Me.rbBankKto.Name = "rbBankKto"
        Me.rbBankKto.Size = New System.Drawing.Size(91, 17)
        Me.rbBankKto.TabIndex = 2
        Me.rbBankKto.TabStop = True
        Me.rbBankKto.Text = "Bankkonto-Nr"
        Me.rbBankKto.UseVisualStyleBackColor = True
        '
        'rbLFNr
        '
        Me.rbLFNr.AutoSize = True
        Me.rbLFNr.Location = New System.Drawing.Point(6, 67)
        Me.rbLFNr.Name = "rbLFNr"
        Me.rbLFNr.Size = New System.Drawing.Size(117, 17)
        Me.rbLFNr.TabIndex = 1
        Me.rbLFNr.TabStop = True
        Me.rbLFNr.Text = "Nr beim Lieferanten"
        Me.rbLFNr.UseVisualStyleBackColor = True
        '
        'rbKDNr
        '
        Me.rbKDNr.AutoSize = True
        Me.rbKDNr.Location = New System.Drawing.Point(6, 43)
        Me.rbKDNr.Name = "rbKDNr"
        Me.rbKDNr.Size = New System.Drawing.Size(76, 17)
        Me.rbKDNr.TabIndex = 0
        Me.rbKDNr.TabStop = True
        Me.rbKDNr.Text = "Kunden-Nr"
        Me.rbKDNr.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Nummer"
        '
        'tbNr
        '
        Me.tbNr.Location = New System.Drawing.Point(12, 29)
        Me.tbNr.Name = "tbNr"
        Me.tbNr.Size = New System.Drawing.Size(112, 20)
        Me.tbNr.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(127, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Partner"
        '
        'btÜbernehmen
        '
        Me.btÜbernehmen.Location = New System.Drawing.Point(517, 158)
        Me.btÜbernehmen.Name = "btÜbernehmen"
        Me.btÜbernehmen.Size = New System.Drawing.Size(136, 23)
        Me.btÜbernehmen.TabIndex = 3
        Me.btÜbernehmen.Text = "&Übernehmen"
        Me.btÜbernehmen.UseVisualStyleBackColor = True
        '
        'btEnde
        '
        Me.btEnde.Location = New System.Drawing.Point(517, 250)
        Me.btEnde.Name = "btEnde"
        Me.btEnde.Size = New System.Drawing.Size(135, 23)
        Me.btEnde.TabIndex = 6
        Me.btEnde.Text = "&Ende"
        Me.btEnde.UseVisualStyleBackColor = True
        '
        'lv
        '
        Me.lv.Alignment = System.Windows.Forms.ListViewAlignment.SnapToGrid
        Me.lv.Cursor = System.Windows.Forms.Cursors.Default
        Me.lv.FullRowSelect = True
        Me.lv.GridLines = True
        Me.lv.Location = New System.Drawing.Point(12, 56)
        Me.lv.MultiSelect = False
        Me.lv.Name = "lv"
        Me.lv.Size = New System.Drawing.Size(499, 416)
        Me.lv.TabIndex = 7
        Me.lv.UseCompatibleStateImageBehavior = False
        Me.lv.View = System.Windows.Forms.View.Details
        '
        'btspeichern
        '
        Me.btspeichern.Location = New System.Drawing.Point(517, 187)
        Me.btspeichern.Name = "btspeichern"
        Me.btspeichern.Size = New System.Drawing.Size(136, 27)
        Me.btspeichern.TabIndex = 4
        Me.btspeichern.Text = "speichern"
        Me.btspeichern.UseVisualStyleBackColor = True
        '
        'btlöschen
        '
        Me.btlöschen.Location = New System.Drawing.Point(517, 221)
        Me.btlöschen.Name = "btlöschen"
        Me.btlöschen.Size = New System.Drawing.Size(136, 23)
        Me.btlöschen.TabIndex = 5
        Me.btlöschen.Text = "löschen"
        Me.btlöschen.UseVisualStyleBackColor = True
        '
        'cbPartner
        '
        Me.cbPartner.FormattingEnabled = True
        Me.cbPartner.Location = New System.Drawing.Point(130, 28)
        Me.cbPartner.Name = "cbPartner"
        Me.cbPartner.Size = New System.Drawing.Size(381, 21)
        Me.cbPartner.TabIndex = 1
        '
        'FNummern
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(665, 484)
        Me.Controls.Add(Me.cbPartner)
        Me.Controls.Add(Me.btlöschen)
        Me.Controls.Add(Me.btspeichern)
        Me.Controls.Add(Me.lv)
        Me.Controls.Add(Me.btEnde)
        Me.Controls.Add(Me.btÜbernehmen)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tbNr)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FNummern"
        Me.Text = "Nummern suchen"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbVersPol As System.Windows.Forms.RadioButton
    Friend WithEvents rbBankKto As System.Windows.Forms.RadioButton
    Friend WithEvents rbLFNr As System.Windows.Forms.RadioButton
    Friend WithEvents rbKDNr As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbNr As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btÜbernehmen As System.Windows.Forms.Button
    Friend WithEvents btEnde As System.Windows.Forms.Button
    Friend WithEvents rbAlle As System.Windows.Forms.RadioButton
    Friend WithEvents lv As System.Windows.Forms.ListView
    Friend WithEvents btspeichern As System.Windows.Forms.Button
    Friend WithEvents btlöschen As System.Windows.Forms.Button
    Friend WithEvents cbPartner As System.Windows.Forms.ComboBox
End Class
