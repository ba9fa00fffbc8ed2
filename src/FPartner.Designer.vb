<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FPartner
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FPartner))
        Me.lv = New System.Windows.Forms.ListView()
        Me.btUNahme = New System.Windows.Forms.Button()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.tbSuche = New System.Windows.Forms.TextBox()
        Me.btEnde = New System.Windows.Forms.Button()
        Me.bnMut = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lv
        '
        Me.lv.GridLines = True
        Me.lv.Location = New System.Drawing.Point(12, 39)
        Me.lv.Name = "lv"
        Me.lv.Size = New System.Drawing.Size(711, 391)
        Me.lv.TabIndex = 3
        Me.lv.UseCompatibleStateImageBehavior = False
        '
        'btUNahme
        '
        Me.btUNahme.Location = New System.Drawing.Point(532, 12)
        Me.btUNahme.Name = "btUNahme"
        Me.btUNahme.Size = New System.Drawing.Size(76, 23)
        Me.btUNahme.TabIndex = 1
        Me.btUNahme.Text = "&Übernehmen"
        Me.btUNahme.UseVisualStyleBackColor = True
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(12, 39)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(711, 391)
        Me.ListView1.TabIndex = 1
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'tbSuche
        '
        Me.tbSuche.Location = New System.Drawing.Point(13, 12)
        Me.tbSuche.Name = "tbSuche"
        Me.tbSuche.Size = New System.Drawing.Size(513, 20)
        Me.tbSuche.TabIndex = 0
        '
        'btEnde
        '
        Me.btEnde.Location = New System.Drawing.Point(678, 12)
        Me.btEnde.Name = "btEnde"
        Me.btEnde.Size = New System.Drawing.Size(45, 23)
        Me.btEnde.TabIndex = 2
        Me.btEnde.Text = "&Ende"
        Me.btEnde.UseVisualStyleBackColor = True
        '
        'bnMut
        '
        Me.bnMut.Location = New System.Drawing.Point(614, 12)
        Me.bnMut.Name = "bnMut"
        Me.bnMut.Size = New System.Drawing.Size(58, 23)
        Me.bnMut.TabIndex = 4
        Me.bnMut.Text = "mutieren"
        Me.bnMut.UseVisualStyleBackColor = True
        '
        'FPartner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(735, 442)
        Me.Controls.Add(Me.bnMut)
        Me.Controls.Add(Me.btEnde)
        Me.Controls.Add(Me.tbSuche)
        Me.Controls.Add(Me.btUNahme)
        Me.Controls.Add(Me.lv)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FPartner"
        Me.Text = "Partner suchen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lv As System.Windows.Forms.ListView
    Friend WithEvents btUNahme As System.Windows.Forms.Button
    Friend WithEvents ListView1 As System.Windows.Forms.ListView

    Friend WithEvents tbSuche As System.Windows.Forms.TextBox
    Friend WithEvents btEnde As System.Windows.Forms.Button
    Friend WithEvents bnMut As System.Windows.Forms.Button
End Class
