<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FDokArt
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FDokArt))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbGruppe = New System.Windows.Forms.TextBox()
        Me.tbNr = New System.Windows.Forms.TextBox()
        Me.tbBez = New System.Windows.Forms.TextBox()
        Me.btSpeichern = New System.Windows.Forms.Button()
        Me.btEnde = New System.Windows.Forms.Button()
        Me.btÜbernehmen = New System.Windows.Forms.Button()
        Me.lv = New System.Windows.Forms.ListView()
        Me.btloeschen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Gruppe"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(65, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(18, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Nr"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(124, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Bezeichnung"
        '
        'tbGruppe
        '
        Me.tbGruppe.Location = New System.Drawing.Point(12, 25)
        Me.tbGruppe.Name = "tbGruppe"
        Me.tbGruppe.Size = New System.Drawing.Size(50, 20)
        Me.tbGruppe.TabIndex = 0
        Me.tbGruppe.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbNr
        '
        Me.tbNr.Location = New System.Drawing.Point(68, 26)
        Me.tbNr.Name = "tbNr"
        Me.tbNr.Size = New System.Drawing.Size(50, 20)
        Me.tbNr.TabIndex = 1
        Me.tbNr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbBez
        '
        Me.tbBez.Location = New System.Drawing.Point(124, 25)
        Me.tbBez.Name = "tbBez"
        Me.tbBez.Size = New System.Drawing.Size(438, 20)
        Me.tbBez.TabIndex = 2
        '
        'btSpeichern
        '
        Me.btSpeichern.Location = New System.Drawing.Point(569, 22)
        Me.btSpeichern.Name = "btSpeichern"
        Me.btSpeichern.Size = New System.Drawing.Size(85, 23)
        Me.btSpeichern.TabIndex = 4
        Me.btSpeichern.Text = "&Speichern"
        Me.btSpeichern.UseVisualStyleBackColor = True
        '
        'btEnde
        '
        Me.btEnde.Location = New System.Drawing.Point(568, 109)
        Me.btEnde.Name = "btEnde"
        Me.btEnde.Size = New System.Drawing.Size(85, 23)
        Me.btEnde.TabIndex = 6
        Me.btEnde.Text = "&Ende"
        Me.btEnde.UseVisualStyleBackColor = True
        '
        'btÜbernehmen
        '
        Me.btÜbernehmen.Location = New System.Drawing.Point(569, 51)
        Me.btÜbernehmen.Name = "btÜbernehmen"
        Me.btÜbernehmen.Size = New System.Drawing.Size(84, 23)
        Me.btÜbernehmen.TabIndex = 5
        Me.btÜbernehmen.Text = "&Übernehmen"
        Me.btÜbernehmen.UseVisualStyleBackColor = True
        '
        'lv
        '
        Me.lv.FullRowSelect = True
        Me.lv.Location = New System.Drawing.Point(12, 52)
        Me.lv.Name = "lv"
        Me.lv.Size = New System.Drawing.Size(550, 500)
        Me.lv.TabIndex = 7
        Me.lv.UseCompatibleStateImageBehavior = False
        Me.lv.View = System.Windows.Forms.View.Details
        '
        'btloeschen
        '
        Me.btloeschen.Location = New System.Drawing.Point(568, 80)
        Me.btloeschen.Name = "btloeschen"
        Me.btloeschen.Size = New System.Drawing.Size(85, 23)
        Me.btloeschen.TabIndex = 8
        Me.btloeschen.Text = "löschen"
        Me.btloeschen.UseVisualStyleBackColor = True
        '
        'FDokArt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(656, 557)
        Me.Controls.Add(Me.btloeschen)
        Me.Controls.Add(Me.lv)
        Me.Controls.Add(Me.btÜbernehmen)
        Me.Controls.Add(Me.btEnde)
        Me.Controls.Add(Me.btSpeichern)
        Me.Controls.Add(Me.tbBez)
        Me.Controls.Add(Me.tbNr)
        Me.Controls.Add(Me.tbGruppe)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FDokArt"
        Me.Text = "Dokumenten-Arten"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbGruppe As System.Windows.Forms.TextBox
    Friend WithEvents tbNr As System.Windows.Forms.TextBox
    Friend WithEvents tbBez As System.Windows.Forms.TextBox
    Friend WithEvents btSpeichern As System.Windows.Forms.Button
    Friend WithEvents btEnde As System.Windows.Forms.Button
    Friend WithEvents btÜbernehmen As System.Windows.Forms.Button
    Friend WithEvents lv As System.Windows.Forms.ListView
    Friend WithEvents btloeschen As System.Windows.Forms.Button
End Class
