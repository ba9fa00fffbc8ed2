Imports WindowsApplication1

Public Class FSucheTests
    Inherits FormTest

    Private Function Suche() As FSuche
        Datei("Index.dat", IdxZeile("a.pdf", "Müller", "Hans", "Berlin", "    1", "05.03.2021", unbez:="True", alias1:="Steuer 2021"),
                           IdxZeile("b.pdf", "Schmidt", "Anna", "Köln", "    2", "10.04.2022"),
                           IdxZeile("c.pdf", "Müller", "Hans", "Berlin", "    2", "01.01.2023", hauptDok:=Dok("a.pdf")))
        Dim f As FSuche = Forms.FSuche
        f.Show()
        Return f
    End Function

    Private Function Spalte(ByVal f As FSuche, ByVal titel As String) As List(Of String)
        Dim nr As Integer = f.lv.Columns.Cast(Of ColumnHeader).First(Function(c) c.Text = titel).Index
        Return f.lv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(nr).Text).ToList()
    End Function

    <Fact>
    Public Sub S1_Start_legt_das_Archiv_an_und_fuellt_Partner_und_Pfad()
        Dim f As FSuche = Suche()
        Assert.True(File.Exists("eArchiv.sdf"))
        Assert.Equal({"Müller Hans Berlin", "Schmidt Anna Köln"}, f.cbPartner.Items.Cast(Of String))
        Assert.Equal({Path.Combine(Ordner, "docs")}, f.cbDokPfad.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub S3_suchen_filtert_und_zaehlt_die_Treffer()
        Dim f As FSuche = Suche()
        f.cbPartner.Text = "müller"
        f.tbDatumvom.Text = "01.01.2022"
        f.cbDatumDok.Checked = True
        f.bnSuchen.PerformClick()
        Assert.Equal({Dok("c.pdf")}, Spalte(f, "DokumentName"))
        Assert.Equal({"Brief"}, Spalte(f, "Dokument"))
        Assert.Equal("1 Treffer", f.rtbIndex.Text)
    End Sub
End Class
