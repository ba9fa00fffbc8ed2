' Lists the files in a folder the user picks that have no row in the Idx table, matching each
' file's full path against IKey. On load, the folder picker starts at the directory of the most
' recently dated indexed document. The shared connection Vrb and command Bf serve every query and
' stay open until the form closes. Double-clicking a listed file hands it to the indexing and
' preview forms and closes this list.
Imports System.IO
Imports System.Data.SqlServerCe

Public Class FDokOhneIndex
    Dim AlleIndex As SortedDictionary(Of String, Index)
    Dim SQLDB As String = "Data Source=eArchiv.sdf"
    Dim engine As New SqlCeEngine(SQLDB)
    Dim Vrb As New SqlCeConnection(SQLDB)
    Dim Bf As SqlCeCommand = Vrb.CreateCommand

    Private Sub FDokOhneIndex_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Starts below any eight-digit date, so the first row always wins; with no rows Pfad stays
        ' empty and the picker opens at its default.
        Dim neueste As String = "00000000"
        Dim Pfad As String = ""
        Dim datum As String
        If Vrb.State = ConnectionState.Closed Then Vrb.Open()
        Dim re As SqlCeDataReader
        Bf.CommandText = "Select * from Idx"
        re = Bf.ExecuteReader
        Do While re.Read
            ' Reads column 18 as day.month.year and rebuilds it as yearmonthday, so comparing the
            ' text follows date order: "05.03.2021" gives "20210305".
            datum = Strings.Right(re.GetValue(18), 4) + Mid(re.GetValue(18), 4, 2) + Strings.Left(re.GetValue(18), 2)
            If neueste < datum Then neueste = datum : Pfad = System.IO.Path.GetDirectoryName(re.GetValue(0))
        Loop
        re.Close()

        Dim FBD As New FolderBrowserDialog
        Dim strPath As String = ""
        FBD.SelectedPath = Pfad
        If FBD.ShowDialog() = DialogResult.OK Then
            strPath = FBD.SelectedPath
        End If
        If strPath = "" Then Exit Sub
        lv.Clear()
        lv.FullRowSelect = True
        lv.Columns.Add(strPath, 600)
        lv.View = View.Details
        Dim z As Integer = -1

        ' The same files are checked twice. The first pass only counts the unindexed ones to size
        ' Alle, and the second fills it. With none, z stays -1 and Alle is empty.
        Dim filePaths() As String = Directory.GetFiles(strPath)
        Dim Dok As String
        For Each Dok In filePaths
            Bf.CommandText = "Select * from Idx where IKey = @IKey"
            Bf.Parameters.Clear()
            Bf.Parameters.AddWithValue("@IKey", Dok)
            re = Bf.ExecuteReader
            If Not re.Read Then z += 1
            re.Close()
        Next
        Dim Alle(z) As String
        z = -1
        For Each Dok In filePaths
            Bf.CommandText = "Select * from Idx where IKey = @IKey"
            Bf.Parameters.Clear()
            Bf.Parameters.AddWithValue("@IKey", Dok)
            re = Bf.ExecuteReader
            If Not re.Read Then z += 1 : Alle(z) = Dok
            re.Close()
        Next
        Bf.Parameters.Clear()
        Array.Sort(Alle)
        For i As Integer = 0 To z
            If Not Alle(i) = "" Then lv.Items.Add(Alle(i))
        Next
    End Sub

    Private Sub FDokOhneIndex_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Vrb.Close()
    End Sub

    Private Sub lv_DblClick(sender As System.Object, e As System.EventArgs) Handles lv.DoubleClick
        If lv.SelectedItems.Count > 0 Then
            Dim itm As ListViewItem
            itm = lv.SelectedItems.Item(0)
            ' The first sub-item holds the full path, which both the indexing form and the preview
            ' form use as the document to work on.
            FIndizieren.lbDokName.Text = itm.SubItems(0).Text
            FVorschau.WebBrowser1.Navigate(FIndizieren.lbDokName.Text)
            FVorschau.Text = FIndizieren.lbDokName.Text
            FVorschau.Show()
            FIndizieren.Button10.Enabled = True
            FIndizieren.lv2Fill()
            Me.Close()
        End If
    End Sub

End Class
