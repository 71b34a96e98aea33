''' <summary>
''' Wraps a Windows Forms tree, TrvData, that DataBind fills from the first table of DataSource. A
''' RelationName value of "0" marks a root row, and any other value is the key of the parent node.
''' Each selection, and each double-click on a selected node, stores that node's path with a
''' trailing backslash in FullPath before raising the matching event.
''' </summary>
Public Class TreeView
    Public Event TreeViewSelectionChanged(ByVal sender As Object, ByVal ev As TreeViewEventArgs)
    Public Event TreeViewDoubleClickChanged(ByVal sender As Object, ByVal ev As EventArgs)
    ''' <summary>
    ''' Only Tables(0) of this set is read.
    ''' </summary>
    Dim _dsTree As DataSet
    Public Property DataSource() As DataSet
        Get
            Return _dsTree
        End Get
        Set(ByVal value As DataSet)
            _dsTree = value
        End Set
    End Property
    ''' <summary>
    ''' Column holding the parent node's key; it is also the first sort column when building.
    ''' </summary>
    Dim _relationName As String
    Public Property RelationName() As String
        Get
            Return _relationName
        End Get
        Set(ByVal value As String)
            _relationName = value
        End Set
    End Property
    ''' <summary>
    ''' Column whose trimmed value becomes each node's key, which the Find calls match against.
    ''' </summary>
    Dim _keyName As String
    Public Property KeyName() As String
        Get
            Return _keyName
        End Get
        Set(ByVal value As String)
            _keyName = value
        End Set
    End Property
    ''' <summary>
    ''' Column whose trimmed value is the node's text, and the second sort column.
    ''' </summary>
    Dim _valueName As String
    Public Property ValueName() As String
        Get
            Return _valueName
        End Get
        Set(ByVal value As String)
            _valueName = value
        End Set
    End Property
    Dim _fullPath As String
    Public Property FullPath() As String
        Get
            Return _fullPath
        End Get
        Set(ByVal value As String)
            _fullPath = value
        End Set
    End Property
    Public Property SelectedNode() As TreeNode
        Get
            Return TrvData.SelectedNode
        End Get
        Set(ByVal value As TreeNode)
            TrvData.SelectedNode = value
        End Set
    End Property
    ''' <summary>
    ''' Adds nodes to whatever the tree already holds; nothing is cleared first.
    ''' </summary>
    Public Sub DataBind()
        BuildTree()
    End Sub
    Public Sub ExpandAll()
        TrvData.ExpandAll()
    End Sub
    Public Sub Sort()
        TrvData.Sort()
    End Sub
    Public ReadOnly Property Nodes() As TreeNodeCollection
        Get
            Return TrvData.Nodes
        End Get
    End Property

    ''' <summary>
    ''' With no row, walks the sorted table, adding "0" rows as roots and calling itself for each
    ''' other row. A child is attached only if its parent node already exists when its row is
    ''' reached; otherwise the row is passed over. Any error, such as an unknown column name, ends
    ''' the build silently.
    ''' </summary>
    Private Sub BuildTree(Optional ByVal _row As DataRow = Nothing)
        Try
            Dim dataview As DataView
            Dim _data As DataTable
            _data = _dsTree.Tables(0)
            dataview = _data.DefaultView
            dataview.Sort = RelationName & ", " & ValueName
            _data = dataview.ToTable
            If IsNothing(_row) Then
                For Each itmRow As DataRow In _data.Rows
                    If itmRow(RelationName).ToString <> "0" Then
                        BuildTree(itmRow)
                    Else
                        TrvData.Nodes.Add(Trim(itmRow.Item(KeyName).ToString), Trim(itmRow.Item(ValueName).ToString))
                    End If
                Next
            Else
                Dim parentNode As TreeNode = Nothing
                ' Searches every level, and takes the first node when several share the parent
                ' key.
                parentNode = TrvData.Nodes.Find(Trim(_row(RelationName).ToString), True).FirstOrDefault()
                If Not parentNode Is Nothing Then
                    parentNode.Nodes.Add(Trim(_row.Item(KeyName).ToString), Trim(_row.Item(ValueName).ToString))
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TrvData_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TrvData.AfterSelect
        Try
            ' For root "A" with child "B", selecting B stores "A\B\" under the tree's default path
            ' separator.
            FullPath = String.Format("{0}\", e.Node.FullPath)
            RaiseEvent TreeViewSelectionChanged(sender, e)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the path of the first node whose key equals filter, without a trailing backslash. An
    ''' empty filter or no match returns an empty string.
    ''' </summary>
    Public Function SearchPath(ByVal filter As String, ByVal searchAllChildren As Boolean) As String
        Try
            If filter <> "" Then
                Return TrvData.Nodes.Find(filter, searchAllChildren).First().FullPath
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' An empty or unmatched filter makes Find or First throw, so the catch returns Nothing.
    ''' </summary>
    Public Function SearchNode(ByVal filter As String, ByVal searchAllChildren As Boolean) As TreeNode
        Try
            Return TrvData.Nodes.Find(filter, searchAllChildren).First()
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Without a selected node no path is stored and no event is raised.
    ''' </summary>
    Private Sub TrvData_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrvData.DoubleClick
        If TrvData.SelectedNode Is Nothing Then
            Exit Sub
        End If
        FullPath = String.Format("{0}\", TrvData.SelectedNode.FullPath)
        RaiseEvent TreeViewDoubleClickChanged(sender, e)
    End Sub
End Class
