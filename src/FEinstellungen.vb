''' <summary>
''' A settings dialog that stores twenty checkbox states as one comma-separated line in eArchiv.ini,
''' in the working directory. Loading fills the boxes by field position, and saving writes them back
''' in the same order, so the two lists must change together. cbSBalle is never stored: it is
''' rebuilt on load, and the CheckedChanged handlers keep it in step with cbSB1 to cbSB5.
''' </summary>
Public Class FEinstellungen

    Private Sub FEinstellungen_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Einstellungsdatei Auslesen
        If System.IO.File.Exists("eArchiv.ini") = True Then
            Dim einstellungen As String = System.IO.File.ReadAllText("eArchiv.ini")
            ' The file must hold at least twenty fields, or a later index throws. Each field text,
            ' such as "True", is converted to Boolean on assignment. For example, in
            ' "True,False,True,…", field 0 checks cbPartner and field 1 clears cbKDNr.
            cbPartner.Checked = einstellungen.Split(",")(0)
            cbKDNr.Checked = einstellungen.Split(",")(1)
            cbLFNr.Checked = einstellungen.Split(",")(2)
            cbBank.Checked = einstellungen.Split(",")(3)
            cbPolice.Checked = einstellungen.Split(",")(4)
            cbPerson.Checked = einstellungen.Split(",")(5)
            cbDokArt.Checked = einstellungen.Split(",")(6)
            cbBeleg.Checked = einstellungen.Split(",")(7)
            cbRG.Checked = einstellungen.Split(",")(8)
            cbDokDat.Checked = einstellungen.Split(",")(9)
            cbEinDat.Checked = einstellungen.Split(",")(10)
            cbErlDat.Checked = einstellungen.Split(",")(11)
            cbZlgDat.Checked = einstellungen.Split(",")(12)
            cbzubez.Checked = einstellungen.Split(",")(13)
            cbzubearb.Checked = einstellungen.Split(",")(14)
            ' Fields 15 to 19 map to cbSB1 to cbSB5. Assigning them fires their CheckedChanged
            ' handlers, which may clear cbSBalle.
            cbSB1.Checked = einstellungen.Split(",")(15)
            cbSB2.Checked = einstellungen.Split(",")(16)
            cbSB3.Checked = einstellungen.Split(",")(17)
            cbSB4.Checked = einstellungen.Split(",")(18)
            cbSB5.Checked = einstellungen.Split(",")(19)

            ' cbSBalle is derived here rather than read from the file. It ends up checked only
            ' when all five SB boxes are true.
            cbSBalle.Checked = False
            If cbSB1.Checked = True Then
                If cbSB2.Checked = True Then
                    If cbSB3.Checked = True Then
                        If cbSB4.Checked = True Then
                            If cbSB5.Checked = True Then cbSBalle.Checked() = True
                        End If
                    End If
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Closes the dialog without writing, so unsaved changes are discarded.
    ''' </summary>
    Private Sub btAbbrechen_Click(sender As Object, e As EventArgs) Handles btAbbrechen.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checking it ticks all five SB boxes. Unchecking it changes none of them, so the boxes keep
    ''' their own states.
    ''' </summary>
    Private Sub cbSBalle_CheckedChanged(sender As Object, e As EventArgs) Handles cbSBalle.CheckedChanged
        If Me.cbSBalle.Checked = True Then
            Me.cbSB1.Checked = True
            Me.cbSB2.Checked = True
            Me.cbSB3.Checked = True
            Me.cbSB4.Checked = True
            Me.cbSB5.Checked = True

        End If
    End Sub

    ''' <summary>
    ''' Clearing any single SB box clears cbSBalle. cbSBalle's handler does nothing when it becomes
    ''' false, so this cannot loop back.
    ''' </summary>
    Private Sub cbSB1_CheckedChanged(sender As Object, e As EventArgs) Handles cbSB1.CheckedChanged
        If Me.cbSB1.Checked = False Then
            Me.cbSBalle.Checked = False
        End If
    End Sub


    Private Sub cbSB2_CheckedChanged(sender As Object, e As EventArgs) Handles cbSB2.CheckedChanged
        If Me.cbSB2.Checked = False Then
            Me.cbSBalle.Checked = False
        End If
    End Sub

    Private Sub cbSB3_CheckedChanged(sender As Object, e As EventArgs) Handles cbSB3.CheckedChanged
        If Me.cbSB3.Checked = False Then
            Me.cbSBalle.Checked = False
        End If
    End Sub

    Private Sub cbSB4_CheckedChanged(sender As Object, e As EventArgs) Handles cbSB4.CheckedChanged
        If Me.cbSB4.Checked = False Then
            Me.cbSBalle.Checked = False
        End If
    End Sub

    Private Sub cbSB5_CheckedChanged(sender As Object, e As EventArgs) Handles cbSB5.CheckedChanged
        If Me.cbSB5.Checked = False Then
            Me.cbSBalle.Checked = False
        End If
    End Sub

    Private Sub btSpeichern_Click(sender As Object, e As EventArgs) Handles btSpeichern.Click
        ' CStr of a Boolean yields "True" or "False", the same text the load converts back. The
        ' field order here must match the indexes used on load.
        Dim Einstellungen As String = CStr(cbPartner.Checked)
        Einstellungen += "," & CStr(cbKDNr.Checked)
        Einstellungen += "," & CStr(cbLFNr.Checked)
        Einstellungen += "," & CStr(cbBank.Checked)
        Einstellungen += "," & CStr(cbPolice.Checked)
        Einstellungen += "," & CStr(cbPerson.Checked)
        Einstellungen += "," & CStr(cbDokArt.Checked)
        Einstellungen += "," & CStr(cbBeleg.Checked)
        Einstellungen += "," & CStr(cbRG.Checked)
        Einstellungen += "," & CStr(cbDokDat.Checked)
        Einstellungen += "," & CStr(cbEinDat.Checked)
        Einstellungen += "," & CStr(cbErlDat.Checked)
        Einstellungen += "," & CStr(cbZlgDat.Checked)
        Einstellungen += "," & CStr(cbzubez.Checked)
        Einstellungen += "," & CStr(cbzubearb.Checked)
        Einstellungen += "," & CStr(cbSB1.Checked)
        Einstellungen += "," & CStr(cbSB2.Checked)
        Einstellungen += "," & CStr(cbSB3.Checked)
        Einstellungen += "," & CStr(cbSB4.Checked)
        Einstellungen += "," & CStr(cbSB5.Checked)
        ' Overwrites the whole file with the new line. The dialog stays open afterwards.
        System.IO.File.WriteAllText("eArchiv.ini", Einstellungen)
    End Sub
End Class
