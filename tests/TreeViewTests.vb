''' <summary>
''' Binds a five-row DataSet to the library's TreeView through the RelationName, KeyName and
''' ValueName columns, then checks the tree it builds, its key searches and its selection events.
''' The rows are listed with children before parents; still, each child lands under its parent's
''' key, rows whose parent is "0" form the roots, and siblings come out in text order. Each test
''' gets a fresh shown host and a freshly bound tree, and Dispose frees them. SearchPath and
''' SearchNode find a node by key, returning an empty path or Nothing when no node matches.
''' Selecting a node raises TreeViewSelectionChanged and sets FullPath with a trailing separator. A
''' double-click on the inner control "TrvData" raises TreeViewDoubleClickChanged.
''' </summary>
Public Class TreeViewTests
    Implements IDisposable

    Private ReadOnly host As New Form
    Private ReadOnly tree As New TreeView

    Public Sub New()
        Dim table As New DataTable
        table.Columns.Add("idt_Key")
        table.Columns.Add("Parent")
        table.Columns.Add("Label")
        table.Rows.Add("3", "1", "Orders")
        table.Rows.Add("2", "1", "Invoices")
        table.Rows.Add("1", "0", "Docs")
        table.Rows.Add("4", "0", "Archive")
        table.Rows.Add("5", "2", "2026")
        Dim ds As New DataSet
        ds.Tables.Add(table)
        host.Controls.Add(tree)
        host.Show()
        tree.DataSource = ds
        tree.RelationName = "Parent"
        tree.KeyName = "idt_Key"
        tree.ValueName = "Label"
        tree.DataBind()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        host.Dispose()
    End Sub

    <Fact>
    Public Sub DataBindPutsChildrenUnderTheirParentKey()
        Assert.Equal({"Archive", "Docs"}, tree.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.Equal({"Invoices", "Orders"}, tree.Nodes("1").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.Equal("2026", tree.Nodes("1").Nodes("2").Nodes("5").Text)
        tree.ExpandAll()
        Assert.True(tree.Nodes("1").IsExpanded)
    End Sub

    <Fact>
    Public Sub SearchFindsANodeByKey()
        Assert.Equal("Docs\Invoices\2026", tree.SearchPath("5", True))
        Assert.Equal("Orders", tree.SearchNode("3", True).Text)
        Assert.Equal("", tree.SearchPath("9", True))
        Assert.Equal("", tree.SearchPath("", True))
        Assert.Null(tree.SearchNode("9", True))
        Assert.Null(tree.SearchNode("3", False))
    End Sub

    <Fact>
    Public Sub SelectingANodeSetsFullPathAndRaisesEvents()
        Dim selected As TreeNode = Nothing
        Dim doubleClicked = False
        AddHandler tree.TreeViewSelectionChanged, Sub(sender, e) selected = e.Node
        AddHandler tree.TreeViewDoubleClickChanged, Sub(sender, e) doubleClicked = True
        tree.SelectedNode = tree.SearchNode("3", True)
        Assert.Equal("Orders", selected.Text)
        Assert.Equal("Docs\Orders\", tree.FullPath)
        Gui.Raise(tree.Controls("TrvData"), "OnDoubleClick", EventArgs.Empty)
        Assert.True(doubleClicked)
    End Sub
End Class
