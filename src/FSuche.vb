' Declares a Windows Forms search window and the state behind it, splitting the form class across
' partial files. It holds check boxes, text boxes, combo boxes, buttons, a list view and a rich
' text box. It also holds sorted lookup tables and two SQL Server Compact database handles. The
' second handle set repeats the first one's pattern: engine, connection, command and reader. The
' constructor builds the controls, and Dispose releases the designer's component container before
' the base form cleans up.
Imports System.Data.SqlServerCe
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FSuche
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events through Handles clauses, and the
    ''' field keeps that binding if the control instance is replaced.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbRG As System.Windows.Forms.CheckBox
    Friend WithEvents cbBeleg As System.Windows.Forms.CheckBox
    Friend WithEvents tbNr As System.Windows.Forms.TextBox
    Friend WithEvents cbVersPol As System.Windows.Forms.CheckBox
    Friend WithEvents cbBankkonto As System.Windows.Forms.CheckBox
    Friend WithEvents cbLF As System.Windows.Forms.CheckBox
    Friend WithEvents cbNrKD As System.Windows.Forms.CheckBox
    Friend WithEvents cbNrAlle As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbPerson As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents tbDokArtBez As System.Windows.Forms.TextBox
    Friend WithEvents tbDokArtNr As System.Windows.Forms.TextBox
    Friend WithEvents tbDokArtG As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbDokName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cbDatumErl As System.Windows.Forms.CheckBox
    Friend WithEvents cbDatumZlg As System.Windows.Forms.CheckBox
    Friend WithEvents cbDatumEing As System.Windows.Forms.CheckBox
    Friend WithEvents cbDatumDok As System.Windows.Forms.CheckBox
    Friend WithEvents cbDatumAlle As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tbDatumbis As System.Windows.Forms.TextBox
    Friend WithEvents tbDatumvom As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tbzuSuch As System.Windows.Forms.TextBox
    Friend WithEvents bnSuchen As System.Windows.Forms.Button
    Friend WithEvents bnEnde As System.Windows.Forms.Button
    Friend WithEvents lv As System.Windows.Forms.ListView
    Friend WithEvents bnIndex As System.Windows.Forms.Button
    Friend WithEvents bnLeer As System.Windows.Forms.Button
    Friend WithEvents bnDossier As System.Windows.Forms.Button
    Friend WithEvents cbUnbez As System.Windows.Forms.CheckBox
    Friend WithEvents rtbIndex As System.Windows.Forms.RichTextBox
    Friend WithEvents cbPartner As System.Windows.Forms.ComboBox
    Friend WithEvents cbDokPfad As System.Windows.Forms.ComboBox
    Friend WithEvents cbPersonNr As System.Windows.Forms.CheckBox
    Friend WithEvents btbez As System.Windows.Forms.Button
    Friend WithEvents tbbezDat As System.Windows.Forms.TextBox
    Friend WithEvents bnBearbeiten As System.Windows.Forms.Button
    Friend WithEvents bnBearbFach As System.Windows.Forms.Button

    ''' <summary>
    ''' Each table is keyed by string and keeps its entries sorted by key with the default string
    ''' comparer, so enumerating one yields entries in key order. A duplicate key cannot be added
    ''' twice.
    ''' </summary>
    Private AllePartner As SortedDictionary(Of String, Partner)
    Private AllePersonen As SortedDictionary(Of String, Person)
    Private AlleDokArt As SortedDictionary(Of String, DokArt)
    ''' <summary>
    ''' AlleIndex, AlleIdx and AlleDossier share the Index value type, so the same entry objects can
    ''' sit in more than one of them.
    ''' </summary>
    Private AlleIndex As SortedDictionary(Of String, Index)
    Private AlleIdx As SortedDictionary(Of String, Index)
    Private AlleNummern As SortedDictionary(Of String, Nummer)
    Private AlleDossier As SortedDictionary(Of String, Index)

    Private wDokName As String
    Private wDokPfad As String
    Private wHauptDokName As String
    Private wHauptDokPfad As String
    Private wReihenfolge As String
    ''' <summary>
    ''' Starts False for every new form instance.
    ''' </summary>
    Private tempStop As Boolean = False
    Private wLicOK As Boolean
    Private SpalteDok As Integer
    Private wMarkZeile As Integer
    Private wCol As Integer
    Private AI() As String
    ''' <summary>
    ''' A relative Data Source is resolved against the process's working directory, not the
    ''' executable's folder.
    ''' </summary>
    Private SQLDB As String = "Data Source=eArchiv.sdf"
    Private engine As New SqlCeEngine(SQLDB)
    ''' <summary>
    ''' The connection is created closed at field initialisation, before the constructor body runs,
    ''' so it must be opened before Bf can execute.
    ''' </summary>
    Private Vrb As New SqlCeConnection(SQLDB)
    ''' <summary>
    ''' Bf stays bound to Vrb for the form's whole lifetime, and callers reuse it by changing its
    ''' command text.
    ''' </summary>
    Private Bf As SqlCeCommand = Vrb.CreateCommand()
    Private rdr As SqlCeDataReader
    ''' <summary>
    ''' Second local database file with its own engine, connection, command and reader, kept apart
    ''' from the eArchiv.sdf set so each can work on its own.
    ''' </summary>
    Private BSQLDB As String = "Data Source=Arbeitsvorrat.sdf"
    Private Bengine As New SqlCeEngine(BSQLDB)
    Private BVrb As New SqlCeConnection(BSQLDB)
    Private BBf As SqlCeCommand = BVrb.CreateCommand()
    Private Brdr As SqlCeDataReader

    ''' <summary>
    ''' InitializeComponent must run before any code touches the WithEvents control fields, which
    ''' are Nothing until then.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees the base form is disposed even if disposing the component container
        ' throws.
        Try
            ' components stays Nothing when no designer component was added, hence the check
            ' before calling Dispose.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
