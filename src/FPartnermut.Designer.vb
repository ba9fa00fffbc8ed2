<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FPartnermut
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FPartnermut))
        Me.lbPartner = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbName = New System.Windows.Forms.TextBox()
        Me.tbVorname = New System.Windows.Forms.TextBox()
        Me.tbAdr1 = New System.Windows.Forms.TextBox()
        Me.tbAdr2 = New System.Windows.Forms.TextBox()
        Me.tbAdr3 = New System.Windows.Forms.TextBox()
        Me.tbPLZ = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tbOrt = New System.Windows.Forms.TextBox()
        Me.bnspeichern = New System.Windows.Forms.Button()
        Me.bnabbrechen = New System.Windows.Forms.Button()
        Me.cbAnrede = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.bnlöschen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbPartner
        '
        Me.lbPartner.AutoSize = True
        Me.lbPartner.Location = New System.Drawing.Point(11, 9)
        Me.lbPartner.Name = "lbPartner"
        Me.lbPartner.Size = New System.Drawing.Size(39, 13)
        Me.lbPartner.TabIndex = 0
        Me.lbPartner.Text = "Label1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Name"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(239, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Vorname"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 90)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Adresse"
        '
        'tbName
        '
        Me.tbName.Location = New System.Drawing.Point(63, 61)
        Me.tbName.Name = "tbName"
        Me.tbName.Size = New System.Drawing.Size(170, 20)
        Me.tbName.TabIndex = 2
        '
        'tbVorname
        '
        Me.tbVorname.Location = New System.Drawing.Point(294, 61)
        Me.tbVorname.Name = "tbVorname"
        Me.tbVorname.Size = New System.Drawing.Size(141, 20)
        Me.tbVorname.TabIndex = 2
        '
        'tbAdr1
        '
        Me.tbAdr1.Location = New System.Drawing.Point(63, 87)
        Me.tbAdr1.Name = "tbAdr1"
        Me.tbAdr1.Size = New System.Drawing.Size(372, 20)
        Me.tbAdr1.TabIndex = 2
        '
        'tbAdr2
        '
        Me.tbAdr2.Location = New System.Drawing.Point(63, 113)
        Me.tbAdr2.Name = "tbAdr2"
        Me.tbAdr2.Size = New System.Drawing.Size(372, 20)
        Me.tbAdr2.TabIndex = 2
        '
        'tbAdr3
        '
        Me.tbAdr3.Location = New System.Drawing.Point(63, 139)
        Me.tbAdr3.Name = "tbAdr3"
        Me.tbAdr3.Size = New System.Drawing.Size(372, 20)
        Me.tbAdr3.TabIndex = 2
        '
        'tbPLZ
        '
        Me.tbPLZ.Location = New System.Drawing.Point(63, 165)
        Me.tbPLZ.Name = "tbPLZ"
        Me.tbPLZ.Size = New System.Drawing.Size(66, 20)
        Me.tbPLZ.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 168)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "PLZ Ort"
        '
        'tbOrt
        '
        Me.tbOrt.Location = New System.Drawing.Point(135, 165)
        Me.tbOrt.Name = "tbOrt"
        Me.tbOrt.Size = New System.Drawing.Size(300, 20)
        Me.tbOrt.TabIndex = 2
        '
        'bnspeichern
        '
        Me.bnspeichern.Location = New System.Drawing.Point(198, 200)
        Me.bnspeichern.Name = "bnspeichern"
        Me.bnspeichern.Size = New System.Drawing.Size(75, 23)
        Me.bnspeichern.TabIndex = 3
        Me.bnspeichern.Text = "speichern"
        Me.bnspeichern.UseVisualStyleBackColor = True
        '
        'bnabbrechen
        '
        Me.bnabbrechen.Location = New System.Drawing.Point(360, 200)
        Me.bnabbrechen.Name = "bnabbrechen"
        Me.bnabbrechen.Size = New System.Drawing.Size(75, 23)
        Me.bnabbrechen.TabIndex = 4
        Me.bnabbrechen.Text = "abbrechen"
        Me.bnabbrechen.UseVisualStyleBackColor = True
        '
        'cbAnrede
        '
        Me.cbAnrede.FormattingEnabled = True
        Me.cbAnrede.Location = New System.Drawing.Point(63, 34)
        Me.cbAnrede.Name = "cbAnrede"
        Me.cbAnrede.Size = New System.Drawing.Size(372, 21)
        Me.cbAnrede.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Anrede"
        '
        'bnlöschen
        '
        Me.bnlöschen.Location = New System.Drawing.Point(279, 200)
        Me.bnlöschen.Name = "bnlöschen"
        Me.bnlöschen.Size = New System.Drawing.Size(75, 23)
        Me.bnlöschen.TabIndex = 7
        Me.bnlöschen.Text = "löschen"
        Me.bnlöschen.UseVisualStyleBackColor = True
        '
        'FPartnermut
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(446, 232)
        Me.Controls.Add(Me.bnlöschen)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbAnrede)
        Me.Controls.Add(Me.bnabbrechen)
        Me.Controls.Add(Me.bnspeichern)
        Me.Controls.Add(Me.tbOrt)
        Me.Controls.Add(Me.tbPLZ)
        Me.Controls.Add(Me.tbAdr3)
        Me.Controls.Add(Me.tbAdr2)
        Me.Controls.Add(Me.tbAdr1)
        Me.Controls.Add(Me.tbVorname)
        Me.Controls.Add(Me.tbName)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbPartner)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FPartnermut"
        Me.Text = "Partner mutieren"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbPartner As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbName As System.Windows.Forms.TextBox
    Friend WithEvents tbVorname As System.Windows.Forms.TextBox
    Friend WithEvents tbAdr1 As System.Windows.Forms.TextBox
    Friend WithEvents tbAdr2 As System.Windows.Forms.TextBox
    Friend WithEvents tbAdr3 As System.Windows.Forms.TextBox
    Friend WithEvents tbPLZ As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbOrt As System.Windows.Forms.TextBox
    Friend WithEvents bnspeichern As System.Windows.Forms.Button
    Friend WithEvents bnabbrechen As System.Windows.Forms.Button
    Friend WithEvents cbAnrede As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bnlöschen As System.Windows.Forms.Button
End Class
