Imports Miridor.Common.DBInteraction
Imports Miridor.Common.Library
Imports System.Data
Imports System.Drawing
Namespace Forms
Public Class FrmDbSearch


#Region "Public Properties"

    'Parameters.
    Public Property key As String
    Public Property GenFilter As String
    Public Property DefaultQuery As String
    Public Property Query As String
    Public Property value As String
    Public Property isMultiple As Boolean = False
    Public Property Params As Dictionary(Of String, String)
    Public Property Columns As Dictionary(Of String, String)
    Public Property result As Dictionary(Of String, String) = Nothing
    Public Property FirstSearch As Boolean
    Public Property PsName As String
    Public Property OrderBy As String

    Public Property Lg As String
    Public Property SysDep As String = String.Empty
    Public Property User As String

    Public Property dsResult As DataSet

#End Region

    Public Property defaultValueFilter As Integer
        Get
            ' The match mode is stored per user, and 0 (starts-with) is used when nothing is
            ' saved.
            Return UserParamHelper.GetParam(Of Integer)(Common.Db, User, "dbSearch", "defaultValueFilter", 0)

        End Get
        Set(value As Integer)
            UserParamHelper.SetParam(Common.Db, User, "dbSearch", "defaultValueFilter", value.ToString)

        End Set
    End Property

    Public Property selectedChoice As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "events"

    Private Sub MeKeyPressed(sender As Object, e As KeyPressEventArgs) Handles TxtSearch.KeyPress, DataGridResult.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            If Not IsNothing(Me.DataGridResult.CurrentRow) Then
                Me.FillResult(Me.DataGridResult.CurrentRow.Index) 'fill the results
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Handle cell click on the DataGridResult.
    ''' Verify that the user want to make multiple search.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    ''' 
    Private Sub DataGridResult_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridResult.CellClick
        'Determine if the user has clicked on the blank bar.
        If e.RowIndex = -1 And e.ColumnIndex = -1 Then
            isMultiple = True
            LblFilter.Text = "Multi"

        End If
    End Sub
    Public Sub FillResult(ByVal RowIndex As Integer)
        If result Is Nothing Then
            result = New Dictionary(Of String, String)
        End If
        For i = 0 To Me.DataGridResult.Rows(RowIndex).Cells.Count - 1
            ' Add throws if a DataPropertyName is already in result, so result must be empty
            ' before each fill.
            result.Add(DataGridResult.Columns(i).DataPropertyName, DataGridResult.Rows(RowIndex).Cells(i).Value.ToString)

        Next
    End Sub
    Private Sub DataGridResult_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridResult.CellDoubleClick
        Try
            Me.FillResult(e.RowIndex) ' fill the results,related with the  selected row.
            Me.selectedChoice = True
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            result.Clear()
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End Try

    End Sub
    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        ' Cancel is reset before the FormClosing event is raised, so only handlers of that event
        ' can still stop the close.
        e.Cancel = False
        MyBase.OnFormClosing(e)
    End Sub
    ''' <summary>
    ''' Modify the behaviour of the column header upon the cell Painting. Change color of the
    ''' Selection indicator to blue.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    ''' 
    Private isPainting As Boolean = False

    Private Sub DataGridResult_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles DataGridResult.CellPainting


        'We focus on rowIndex and columnIndex -1 wich represents the blank bar in front of the header.
        If e.RowIndex = -1 And e.ColumnIndex = -1 Then

            e.Graphics.Clear(Color.Gray)
            Using starFont As New Font("Arial", 10, FontStyle.Bold)
                e.Graphics.DrawString("*", starFont, Brushes.Blue, New Point(e.CellBounds.Width / 3, 4))
            End Using
            e.Handled = True
            isPainting = True

        ElseIf e.ColumnIndex >= 0 AndAlso e.Value.ToString.ToLower.Trim = "*" Then
            e.CellStyle.ForeColor = System.Drawing.Color.Red
            e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        End If


    End Sub
    ''' <summary>
    ''' Handle ColumnHeadermouseClick .
    ''' Reconstruct the 'Where' part of the query using the appropriate Key(comuln name).
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    ''' 
    Private Sub DataGridResult_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGridResult.ColumnHeaderMouseClick
        'Re initialize the boolean that is used to define if the user has made multiple research or not.
        isMultiple = False

        ' A header click leaves multi mode and makes that column the search key.
        LblFilter.Text = DataGridResult.Columns(e.ColumnIndex).HeaderText
        key = DataGridResult.Columns(e.ColumnIndex).DataPropertyName
        Me.Search()
    End Sub
    Private Sub BtSearch_Click(sender As Object, e As EventArgs) Handles BtSearch.Click
        Me.Search()
    End Sub

    Private Sub TxtSearch_TextChanged(sender As Object, e As EventArgs) Handles TxtSearch.TextChanged
        Me.Search()
    End Sub
#End Region

    Private Sub FrmDbSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            'Initialization.
            result = New Dictionary(Of String, String)
            ' Must run first, because Search relies on DefaultQuery, Params and the Columns map
            ' built here.
            ExecutePs(PsName)
            ' Set before the text, whose TextChanged runs Search, which reads the label as a header.
            If isMultiple Then
                LblFilter.Text = "Multi"
            Else
                LblFilter.Text = DataGridResult.Columns(key).HeaderText
            End If
            'Fill default values.
            Me.TxtSearch.Text = value

            ' Changing the selection raises SelectedIndexChanged, which runs Search and writes the
            ' value back. A stored value outside 0 to 1 throws, and the Catch below reports it.
            CmbFilter.SelectedIndex = defaultValueFilter
            ' The grid is bound to this table, so clearing it makes the dialog open empty even
            ' though queries ran during loading.
            Me.dsResult.Tables(0).Clear()
            Me.DataGridResult.Update()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    Private Sub Search()
        If isMultiple = False Then
            ' Columns is keyed by display header, so LblFilter.Text must hold a header label here.
            ' In multi mode key is not read, because the Params keys are used instead.
            key = Columns(LblFilter.Text)
        End If
        value = TxtSearch.Text
        ConstructQuery()
        ExecuteQuery()
        ChangeHeaderGrid()
    End Sub

    ''' <summary>
    ''' Execute the Ps, then construct and execute the Query.
    ''' search key could be mulyiple.
    ''' </summary>
    ''' <param name="PsName"></param>
    ''' <remarks></remarks>
    Public Sub ExecutePs(ByVal PsName As String)
        Dim ds As DataSet

        ds = Common.Db.ExecuteDataSet("LookupGetDataV2", SysDep, PsName, Lg)
        DefaultQuery = CStr(ds.Tables(0).Rows(0)("Query"))
        OrderBy = CStr(ds.Tables(0).Rows(0)("OrderBy"))
        Dim searchKey = CStr(ds.Tables(0).Rows(0)("SearchKey"))
        Dim arrKy = searchKey.Split(",")
        ' A comma-separated SearchKey switches to multi-column mode, e.g. "ArtRefExt,ArtDes" gives
        ' "ArtRefExt like 'x%' or ArtDes like 'x%'".
        If arrKy.Length > 1 Then
            Me.isMultiple = True
            Params = New Dictionary(Of String, String)
            For Each ky In arrKy
                Params.Add(ky, value)

            Next

        Else
            Me.isMultiple = False

        End If
        key = arrKy(0)

        'Construct query.
        ConstructQuery()
        'Execute Query.
        ExecuteQuery()

        Columns = New Dictionary(Of String, String)
        'Get headers
        Dim strHeaders = CStr(ds.Tables(0).Rows(0)("Headers"))
        Dim arrHd = strHeaders.Split(",")
        Dim iHeader = 0

        For Each dCol As DataColumn In dsResult.Tables(0).Columns

            ' Headers pair with result columns by position, e.g. Headers "Ref,Designation" over
            ' ArtRefExt, ArtDes gives Columns("Ref") = "ArtRefExt". A repeated header label throws
            ' on Add.
            Columns.Add(arrHd(iHeader), dCol.ColumnName)
            iHeader += 1

        Next
        ChangeHeaderGrid()

    End Sub


    ''' <summary>
    ''' Construct the Where part of the Query.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ConstructQuery()

        'Sample Query:
        'Select ArtRefExt ,ArtRefInt ,ArtRefClt ,ArtDes From Article 
        'where ((ArtRefExt like '%6%' or ArtRefInt like '%6%' or ArtRefClt like '%6%' or ArtDes like '%6%') and pasactif=1 ) ORDER BY ArtRefExt
        Dim i As Integer
        Dim bHasWhere = False
        ' Single quotes are doubled so the typed text stays inside the quoted LIKE literal, e.g.
        ' O'Brien becomes O''Brien. A Nothing value becomes an empty pattern such as '%', which
        ' matches every non-null row.
        Dim sqlValue As String = If(value, String.Empty).Replace("'", "''")
        ' Only a lowercase, space-bounded " where " counts. In that case the filter is added with
        ' " and (" and closed at the end. Otherwise it starts a new where clause.
        If DefaultQuery.Contains(" where ") Then
            bHasWhere = True
            Query = DefaultQuery & " and ("
        Else
            Query = DefaultQuery & " where "

        End If
        'User choice in the combo.
        Dim UICFilter = 0

        ' The combo is still unselected while ExecutePs runs during Load, so the saved per-user
        ' choice is used.
        If Me.CmbFilter.SelectedIndex = -1 Then
            'Default value saved in the userParam file.
            UICFilter = defaultValueFilter
        Else
            UICFilter = Me.CmbFilter.SelectedIndex
        End If

        If isMultiple = False Then
            ' Index 0 (first combo item) means starts-with, e.g. "like '6%'". Any other index
            ' means contains, e.g. "like '%6%'".
            If UICFilter = 0 Then
                Query &= String.Format(" {0} like '{1}%'", key, sqlValue)
            Else
                Query &= String.Format(" {0} like '%{1}%'", key, sqlValue)
            End If

        Else
            i = 0
            For Each kvp As KeyValuePair(Of String, String) In Params

                If i = 0 Then
                    If UICFilter = 0 Then
                        Query &= String.Format(" {0} like '{1}%'", kvp.Key, sqlValue)
                    Else
                        Query &= String.Format(" {0} like '%{1}%'", kvp.Key, sqlValue)
                    End If
                    i += 1
                Else
                    If UICFilter = 0 Then
                        Query &= String.Format(" or {0} like '{1}%'", kvp.Key, sqlValue)
                    Else
                        Query &= String.Format(" or {0} like '%{1}%'", kvp.Key, sqlValue)
                    End If
                End If

            Next
        End If

        ' The closing parenthesis is appended only when the stored query already had a where clause.
        If bHasWhere = True Then
            Query &= ") " & OrderBy
        Else
            Query &= " " & OrderBy
        End If


    End Sub


    Private Sub ExecuteQuery()
        'Execute Query.
        dsResult = Common.Db.ExecuteDataSet(CommandType.Text, Query)

        DataGridResult.DataSource = dsResult.Tables(0)
        DataGridResult.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

    End Sub
    ''' <summary>
    ''' Change the headerText of the  DataGrid.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeHeaderGrid()
        Dim i As Integer = 0
        'Chane the Gridresult headerText for translation.
        For Each dCol As DataColumn In dsResult.Tables(0).Columns
            Dim coll = From c In Columns Where c.Value.Equals(dCol.ColumnName) Select c

            ' First throws if no header maps to this column. The index i assumes grid columns
            ' follow table column order.
            DataGridResult.Columns(i).HeaderText = coll.First.Key
            i += 1
        Next
    End Sub

    'Instruct the DBSearch to be closed when the escape key is pressed.
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        If keyData = Keys.Escape Then
            ' A modal form closed with DialogResult None reports Cancel, and result is left empty.
            Me.Close()
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub CmbFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbFilter.SelectedIndexChanged
        Me.Search()

        Me.defaultValueFilter = Me.CmbFilter.SelectedIndex
    End Sub
End Class
End Namespace
