Imports DordeRex.Windows.Forms

''' <summary>
''' Hosts the library's controls as a program does: the Search control on a form that follows its
''' conventions, a TreeView bound to a DataSet, and the offline alert.
''' </summary>
Public Class FrmOpenExample

    ''' <summary>
    ''' The Search control passes this user on to the lookup popup it opens, and the popup keeps its
    ''' match mode per user.
    ''' </summary>
    Private Sub FrmOpenExample_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        SearchPrest.User = Environment.UserName

        ' Each row names its parent's key in idt_Relation, and "0" marks a top-level row, so
        ' Chantiers and Archives become roots while Devis and Factures sit under key 1.
        Dim folders As New DataTable
        folders.Columns.Add("idt_Key")
        folders.Columns.Add("idt_Relation")
        folders.Columns.Add("idt_Lib")
        folders.Rows.Add("1", "0", "Chantiers")
        folders.Rows.Add("2", "1", "Devis")
        folders.Rows.Add("3", "1", "Factures")
        folders.Rows.Add("4", "0", "Archives")
        Dim ds As New DataSet
        ds.Tables.Add(folders)
        TreeFolders.DataSource = ds
        ' These three column names must be set before DataBind, which reads the parent, key and
        ' text of each node from them.
        TreeFolders.RelationName = "idt_Relation"
        TreeFolders.KeyName = "idt_Key"
        TreeFolders.ValueName = "idt_Lib"
        TreeFolders.DataBind()
        TreeFolders.ExpandAll()
    End Sub

    ''' <summary>
    ''' Result is Nothing when the lookup is cancelled or finds nothing; otherwise it pairs column
    ''' names with values, shown as "ArtRefExt = AB200, ArtDes = Ecrou".
    ''' </summary>
    Private Sub SearchPrest_GetingResult(ByVal sender As Object, ByVal ev As ResultEventArgs) Handles SearchPrest.GetingResult
        If ev.Result Is Nothing Then
            LblResult.Text = "Aucun résultat"
        Else
            LblResult.Text = String.Join(", ", ev.Result.Select(Function(kv) kv.Key & " = " & kv.Value))
        End If
    End Sub

    Private Sub TreeFolders_TreeViewSelectionChanged(ByVal sender As Object, ByVal ev As TreeViewEventArgs) Handles TreeFolders.TreeViewSelectionChanged
        ' FullPath ends with a separator, e.g. "Chantiers\Devis\".
        LblPath.Text = TreeFolders.FullPath
    End Sub

    Private Sub BtOffLine_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtOffLine.Click
        ' Using disposes the alert, which a form shown with ShowDialog does not do when it closes.
        Using alert As New formOffLine
            alert.ShowDialog(Me)
        End Using
    End Sub

    Private Sub BtCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtCancel.Click
        Me.Close()
    End Sub
End Class
