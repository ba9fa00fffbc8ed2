Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports WindowsApplication1
Imports Formulare = WindowsApplication1.My.MyProject

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test runs in a fresh working folder with German culture and new default form instances,
''' as the program itself joins them through My.Forms.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Protected Const T As String = "·"
    Protected ReadOnly Ordner As String

    Protected Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        Ordner = Path.Combine(Path.GetTempPath(), "eArchivTest-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(Ordner, "docs"))
        Directory.SetCurrentDirectory(Ordner)
        Datei("Partner.dat", "Müller Hans Berlin·Müller·Hans·Hauptstr. 1···10115·Berlin·K100·L200",
                             "Schmidt Anna Köln·Schmidt·Anna·Ring 2···50667·Köln·K300·")
        Datei("Person.dat", "Müller Hans BerlinEva·Eva·P1·Müller Hans Berlin")
        Datei("Nummern.dat", "K100Kunden-NrMüller Hans Berlin·K100·Kunden-Nr·Müller Hans Berlin", "L200Nr bei LieferantMüller Hans Berlin·L200·Nr bei Lieferant·Müller Hans Berlin")
        Datei("DokArt.dat", "    1    1·    1·    1·Rechnung", "    1    2·    1·    2·Brief")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "eArchiv.ini"), "eArchiv.ini")
    End Sub

    ''' <summary>The document path in the test folder.</summary>
    Protected Function Dok(ByVal name As String) As String
        Return Path.Combine(Ordner, "docs", name)
    End Function

    ''' <summary>An Index.dat line: 29 fields, Unbez last.</summary>
    Protected Function IdxZeile(ByVal dokName As String, ByVal name As String, ByVal vorname As String, ByVal ort As String,
                                ByVal dokNr As String, ByVal datum As String, Optional ByVal hauptDok As String = "",
                                Optional ByVal unbez As String = "False", Optional ByVal alias1 As String = "") As String
        File.WriteAllText(Dok(dokName), "Dokument " & dokName)
        Return String.Join(T, {Dok(dokName), name, vorname, "Hauptstr. 1", "", "", "10115", ort, "K100", "L200", "", "", "Eva", "P1",
                               "    1", dokNr, "B1", "R1", datum, datum, "", "", hauptDok, alias1, "", "", "", "", unbez})
    End Function

    ''' <summary>Three documents: a (unpaid invoice), b, and c filed under a as its main document.</summary>
    Protected Sub DreiDokumente()
        Datei("Index.dat", IdxZeile("a.pdf", "Müller", "Hans", "Berlin", "    1", "05.03.2021", unbez:="True", alias1:="Steuer 2021"),
                           IdxZeile("b.pdf", "Schmidt", "Anna", "Köln", "    2", "10.04.2022"),
                           IdxZeile("c.pdf", "Müller", "Hans", "Berlin", "    2", "01.01.2023", hauptDok:=Dok("a.pdf")))
    End Sub

    ''' <summary>Opens the indexing window from the search window, as the user does, with no document.</summary>
    Friend Function Indizieren() As FIndizieren
        DreiDokumente()
        Forms.FSuche.Show()
        Forms.FSuche.bnIndex.PerformClick()
        Return Forms.FIndizieren
    End Function

    Protected Sub Verlasse(ByVal feld As Control, ByVal text As String)
        feld.Text = text
        Ereignis(feld, "Leave")
    End Sub

    Protected Sub Datei(ByVal name As String, ByVal ParamArray zeilen() As String)
        File.WriteAllLines(name, zeilen)
    End Sub

    Friend ReadOnly Property Forms As Formulare.MyForms
        Get
            Return Formulare.Forms
        End Get
    End Property

    ''' <summary>Raises a protected On… event method, as the window system does (Leave, ColumnClick…).</summary>
    Protected Sub Ereignis(ByVal ziel As Object, ByVal name As String, Optional ByVal args As EventArgs = Nothing)
        ziel.GetType().GetMethod("On" & name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public,
                                 Nothing, If(args Is Nothing, {GetType(EventArgs)}, {args.GetType()}), Nothing) _
            .Invoke(ziel, {If(args, EventArgs.Empty)})
    End Sub

    ''' <summary>
    ''' Runs the action and answers each message box it opens with the given button, and a file or folder
    ''' dialog with OK (after typing the given file name) or Cancel; returns the message texts.
    ''' </summary>
    Protected Function Meldungen(ByVal aktion As Action, Optional ByVal antwort As DialogResult = DialogResult.OK,
                                 Optional ByVal datei As String = Nothing) As List(Of String)
        Dim texte As New List(Of String)
        Dim uhr As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler uhr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     Select Case f.GetType().Name
                                         Case "MessageBoxForm"
                                             texte.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                                             f.DialogResult = antwort
                                         Case "DialogForm"
                                             If antwort <> DialogResult.OK Then
                                                 CType(f.CancelButton, Button).PerformClick()
                                             Else
                                                 Dim name As ComboBox = f.Controls.OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                                 If datei IsNot Nothing Then name.Text = datei
                                                 CType(f.AcceptButton, Button).PerformClick()
                                             End If
                                     End Select
                                 Next
                             End Sub
        uhr.Start()
        Try
            aktion()
        Finally
            uhr.Stop()
        End Try
        Return texte
    End Function

    ''' <summary>Reads the first columns of the rows of a database in the working folder, through the stand-in.</summary>
    Protected Function Abfrage(ByVal datenbank As String, ByVal sql As String, Optional ByVal spalten As Integer = 1) As List(Of Object())
        Dim vrb As New Data.SqlServerCe.SqlCeConnection("Data Source=" & datenbank)
        vrb.Open()
        Dim bf = vrb.CreateCommand()
        bf.CommandText = sql
        Dim rdr = bf.ExecuteReader()
        Dim zeilen As New List(Of Object())
        While rdr.Read()
            zeilen.Add(Enumerable.Range(0, spalten).Select(Function(i) rdr.GetValue(i)).ToArray())
        End While
        vrb.Close()
        Return zeilen
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p As PropertyInfo In GetType(Formulare.MyForms).GetProperties()
            If p.CanWrite Then p.SetValue(Formulare.Forms, Nothing)
        Next
    End Sub
End Class
