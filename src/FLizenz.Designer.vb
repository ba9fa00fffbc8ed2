<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FLizenz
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FLizenz))
        Me.tbLC1 = New System.Windows.Forms.TextBox()
        Me.tbName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbLC2 = New System.Windows.Forms.TextBox()
        Me.tbLC3 = New System.Windows.Forms.TextBox()
        Me.tbLC4 = New System.Windows.Forms.TextBox()
        Me.tbLC5 = New System.Windows.Forms.TextBox()
        Me.btspeichern = New System.Windows.Forms.Button()
        Me.btEnde = New System.Windows.Forms.Button()
        Me.tbPLZ = New System.Windows.Forms.TextBox()
        Me.tbOrt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbDatum = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'tbLC1
        '
        Me.tbLC1.Location = New System.Drawing.Point(74, 93)
        Me.tbLC1.Name = "tbLC1"
        Me.tbLC1.Size = New System.Drawing.Size(51, 20)
        Me.tbLC1.TabIndex = 3
        '
        'tbName
        '
        Me.tbName.Location = New System.Drawing.Point(74, 14)
        Me.tbName.Name = "tbName"
        Me.tbName.Size = New System.Drawing.Size(279, 20)
        Me.tbName.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Lizenzcode"
        '
        'tbLC2
        '
        Me.tbLC2.Location = New System.Drawing.Point(131, 93)
        Me.tbLC2.Name = "tbLC2"
        Me.tbLC2.Size = New System.Drawing.Size(51, 20)
        Me.tbLC2.TabIndex = 4
        '
        'tbLC3
        '
        Me.tbLC3.Location = New System.Drawing.Point(188, 93)
        Me.tbLC3.Name = "tbLC3"
        Me.tbLC3.Size = New System.Drawing.Size(51, 20)
        Me.tbLC3.TabIndex = 5
        '
        'tbLC4
        '
        Me.tbLC4.Location = New System.Drawing.Point(245, 93)
        Me.tbLC4.Name = "tbLC4"
        Me.tbLC4.Size = New System.Drawing.Size(51, 20)
        Me.tbLC4.TabIndex = 6
        '
        'tbLC5
        '
        Me.tbLC5.Location = New System.Drawing.Point(302, 93)
        Me.tbLC5.Name = "tbLC5"
        Me.tbLC5.Size = New System.Drawing.Size(51, 20)
        Me.tbLC5.TabIndex = 7
        '
        'btspeichern
        '
        Me.btspeichern.Location = New System.Drawing.Point(74, 145)
        Me.btspeichern.Name = "btspeichern"
        Me.btspeichern.Size = New System.Drawing.Size(75, 23)
        Me.btspeichern.TabIndex = 9
        Me.btspeichern.Text = "speichern"
        Me.btspeichern.UseVisualStyleBackColor = True
        '
        'btEnde
        '
        Me.btEnde.Location = New System.Drawing.Point(278, 145)
        Me.btEnde.Name = "btEnde"
        Me.btEnde.Size = New System.Drawing.Size(75, 23)
        Me.btEnde.TabIndex = 10
        Me.btEnde.Text = "Ende"
        Me.btEnde.UseVisualStyleBackColor = True
        '
        'tbPLZ
        '
        Me.tbPLZ.Location = New System.Drawing.Point(74, 40)
        Me.tbPLZ.Name = "tbPLZ"
        Me.tbPLZ.Size = New System.Drawing.Size(74, 20)
        Me.tbPLZ.TabIndex = 1
        '
        'tbOrt
        '
        Me.tbOrt.Location = New System.Drawing.Point(155, 41)
        Me.tbOrt.Name = "tbOrt"
        Me.tbOrt.Size = New System.Drawing.Size(198, 20)
        Me.tbOrt.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Name"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "PLZ / Ort"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 122)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "gültig bis"
        '
        'tbDatum
        '
        Me.tbDatum.Location = New System.Drawing.Point(74, 119)
        Me.tbDatum.Name = "tbDatum"
        Me.tbDatum.Size = New System.Drawing.Size(108, 20)
        Me.tbDatum.TabIndex = 8
        '
        'FLizenz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(368, 177)
        Me.Controls.Add(Me.tbDatum)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbOrt)
        Me.Controls.Add(Me.tbPLZ)
        Me.Controls.Add(Me.btEnde)
        Me.Controls.Add(Me.btspeichern)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tbName)
        Me.Controls.Add(Me.tbLC5)
        Me.Controls.Add(Me.tbLC4)
        Me.Controls.Add(Me.tbLC3)
        Me.Controls.Add(Me.tbLC2)
        Me.Controls.Add(Me.tbLC1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FLizenz"
        Me.Text = "Lizenz"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbLC1 As System.Windows.Forms.TextBox
    Friend WithEvents tbName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbLC2 As System.Windows.Forms.TextBox
    Friend WithEvents tbLC3 As System.Windows.Forms.TextBox
    Friend WithEvents tbLC4 As System.Windows.Forms.TextBox
    Friend WithEvents tbLC5 As System.Windows.Forms.TextBox
    Friend WithEvents btspeichern As System.Windows.Forms.Button
    Friend WithEvents btEnde As System.Windows.Forms.Button
    Friend WithEvents tbPLZ As System.Windows.Forms.TextBox
    Friend WithEvents tbOrt As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbDatum As System.Windows.Forms.TextBox
End Class
