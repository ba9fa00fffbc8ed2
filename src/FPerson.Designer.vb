<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FPerson
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FPerson))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbPartner = New System.Windows.Forms.TextBox()
        Me.tbPerson = New System.Windows.Forms.TextBox()
        Me.tbPersonNr = New System.Windows.Forms.TextBox()
        Me.btÜbernehmen = New System.Windows.Forms.Button()
        Me.btEnde = New System.Windows.Forms.Button()
        Me.lv = New System.Windows.Forms.ListView()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Partner"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(218, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Person"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(424, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Personen-Nr"
        '
        'tbPartner
        '
        Me.tbPartner.Location = New System.Drawing.Point(15, 26)
        Me.tbPartner.Name = "tbPartner"
        Me.tbPartner.Size = New System.Drawing.Size(200, 20)
        Me.tbPartner.TabIndex = 0
        '
        'tbPerson
        '
        Me.tbPerson.Location = New System.Drawing.Point(221, 26)
        Me.tbPerson.Name = "tbPerson"
        Me.tbPerson.Size = New System.Drawing.Size(200, 20)
        Me.tbPerson.TabIndex = 1
        '
        'tbPersonNr
        '
        Me.tbPersonNr.Location = New System.Drawing.Point(427, 25)
        Me.tbPersonNr.Name = "tbPersonNr"
        Me.tbPersonNr.Size = New System.Drawing.Size(150, 20)
        Me.tbPersonNr.TabIndex = 2
        '
        'btÜbernehmen
        '
        Me.btÜbernehmen.Location = New System.Drawing.Point(584, 22)
        Me.btÜbernehmen.Name = "btÜbernehmen"
        Me.btÜbernehmen.Size = New System.Drawing.Size(101, 23)
        Me.btÜbernehmen.TabIndex = 3
        Me.btÜbernehmen.Text = "&Übernehmen"
        Me.btÜbernehmen.UseVisualStyleBackColor = True
        '
        'btEnde
        '
        Me.btEnde.Location = New System.Drawing.Point(584, 52)
        Me.btEnde.Name = "btEnde"
        Me.btEnde.Size = New System.Drawing.Size(101, 23)
        Me.btEnde.TabIndex = 4
        Me.btEnde.Text = "&Ende"
        Me.btEnde.UseVisualStyleBackColor = True
        '
        'lv
        '
        Me.lv.GridLines = True
        Me.lv.Location = New System.Drawing.Point(13, 53)
        Me.lv.Name = "lv"
        Me.lv.Size = New System.Drawing.Size(565, 437)
        Me.lv.TabIndex = 6
        Me.lv.UseCompatibleStateImageBehavior = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(584, 52)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(101, 23)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "&Ende"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'FPerson
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(697, 502)
        Me.Controls.Add(Me.lv)
        Me.Controls.Add(Me.btEnde)
        Me.Controls.Add(Me.btÜbernehmen)
        Me.Controls.Add(Me.tbPersonNr)
        Me.Controls.Add(Me.tbPerson)
        Me.Controls.Add(Me.tbPartner)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FPerson"
        Me.Text = "Person suchen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbPartner As System.Windows.Forms.TextBox
    Friend WithEvents tbPerson As System.Windows.Forms.TextBox
    Friend WithEvents tbPersonNr As System.Windows.Forms.TextBox
    Friend WithEvents btÜbernehmen As System.Windows.Forms.Button
    Friend WithEvents btEnde As System.Windows.Forms.Button
    Friend WithEvents lv As System.Windows.Forms.ListView
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
