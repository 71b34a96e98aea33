Imports DordeRex.Windows.Forms

Public Class FrmDbSearchTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from the six Article rows
    ''' with no saved match mode.
    ''' </summary>
    Public Sub New()
        TestData.Reset()
    End Sub

    Private Shared Function Lookup(psName As String, Optional user As String = "u1") As FrmDbSearch
        ' An empty SysDep matches the "Articles" and "ArticlesMulti" definitions, and an empty
        ' value opens the grid with no rows.
        Return New FrmDbSearch With {.PsName = psName, .Lg = "FR", .SysDep = "", .User = user, .value = ""}
    End Function

    ''' <summary>
    ''' Shows the dialog as a caller does; act runs once it is up, and Escape closes it unless act did.
    ''' </summary>
    Private Shared Function Show(dialog As FrmDbSearch, act As Action(Of FrmDbSearch)) As DialogResult
        ' ShowDialog blocks inside Run, whose timer hands the dialog to the act callback; result
        ' is set only after the dialog closes.
        Dim result As DialogResult
        Gui.Run(Of FrmDbSearch)(Sub() result = dialog.ShowDialog(),
                                Sub(d)
                                    act(d)
                                    ' Escape goes through TxtSearch's PreProcessMessage and
                                    ' cancels the dialog, so Show always returns.
                                    If d.Visible Then Gui.Press(Find(Of TextBox)(d, "TxtSearch"), Keys.Escape)
                                End Sub)
        Return result
    End Function

    Private Shared Sub Type(dialog As Form, text As String)
        Find(Of TextBox)(dialog, "TxtSearch").Text = text
    End Sub

    Private Shared Function Rows(dialog As Form) As String()
        ' The first cell holds ArtRefExt, because every lookup selects ArtRefExt, ArtDes.
        Return Find(Of DataGridView)(dialog, "DataGridResult").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray()
    End Function

    Private Shared Function Label(dialog As Form) As String
        Return Find(Of Label)(dialog, "LblFilter").Text
    End Function

    <Fact>
    Public Sub OpensWithTheDefinitionOfItsStoredProcedure()
        ' A stored defaultValueFilter of '1' for u1 makes the match-mode combo open at index 1.
        TestData.Execute("INSERT INTO UserParam VALUES ('u1', 'dbSearch', 'defaultValueFilter', '1')")
        ' These are filled inside the act callback, because the dialog is closed by the time Show
        ' returns.
        Dim headers As String() = Nothing, mode = -1, shown As String() = Nothing, label = ""
        Show(Lookup("Articles"), Sub(d)
                                     headers = Find(Of DataGridView)(d, "DataGridResult").Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText).ToArray()
                                     label = FrmDbSearchTests.Label(d)
                                     mode = Find(Of ComboBox)(d, "CmbFilter").SelectedIndex
                                     shown = Rows(d)
                                 End Sub)
        ' The headers come from the definition's 'Ref,Designation', and the filter label names the
        ' first searched column.
        Assert.Equal({"Ref", "Designation"}, headers)
        Assert.Equal("Ref", label)
        Assert.Equal(1, mode)
        Assert.Empty(shown)
    End Sub

    <Fact>
    Public Sub SearchListsRowsStartingWithOrContainingTheText()
        Dim startsWith As String() = Nothing, contains As String() = Nothing, quoted As String() = Nothing, again As String() = Nothing
        Show(Lookup("Articles"), Sub(d)
                                     ' In mode 0, typing filters at once to codes that start with
                                     ' "AB": AB999 fails pasactif=1 and XAB30 does not start with
                                     ' AB.
                                     Type(d, "AB")
                                     startsWith = Rows(d)
                                     ' Changing the mode reruns the filter, and "contains" adds
                                     ' XAB30.
                                     Find(Of ComboBox)(d, "CmbFilter").SelectedIndex = 1
                                     contains = Rows(d)
                                     ' The quote in "O'B" must still match O'BRIEN as plain text.
                                     Type(d, "O'B")
                                     quoted = Rows(d)
                                     Type(d, "AB2")
                                     TestData.Execute("INSERT INTO Article VALUES ('AB201', 'Ecrou large', 1)")
                                     ' BtSearch reruns the query, so AB201, inserted after typing,
                                     ' now appears next to AB200.
                                     Find(Of Button)(d, "BtSearch").PerformClick()
                                     again = Rows(d)
                                 End Sub)
        Assert.Equal({"AB100", "AB1000", "AB200"}, startsWith)
        Assert.Equal({"AB100", "AB1000", "AB200", "XAB30"}, contains)
        Assert.Equal({"O'BRIEN"}, quoted)
        Assert.Equal({"AB200", "AB201"}, again)
    End Sub

    <Fact>
    Public Sub TheMatchModeComesBackForThatUser()
        ' Setting mode 1 for u1 here is saved; a new dialog for u1 gets 1 back, while u2 has no
        ' saved mode and gets 0.
        Show(Lookup("Articles"), Sub(d) Find(Of ComboBox)(d, "CmbFilter").SelectedIndex = 1)
        Dim again = -1, other = -1
        Show(Lookup("Articles"), Sub(d) again = Find(Of ComboBox)(d, "CmbFilter").SelectedIndex)
        Show(Lookup("Articles", "u2"), Sub(d) other = Find(Of ComboBox)(d, "CmbFilter").SelectedIndex)
        Assert.Equal(1, again)
        Assert.Equal(0, other)
    End Sub

    <Fact>
    Public Sub AHeaderClickOrSeveralSearchKeysChangeTheSearchedColumns()
        Dim byHeader As String() = Nothing, headerLabel = "", multi As String() = Nothing, multiLabel = ""
        Show(Lookup("Articles"), Sub(d)
                                     ' RowIndex -1 on column 1 is a header click that moves the
                                     ' search to Designation, so "Ec" matches only Ecrou (AB200).
                                     Gui.Raise(Find(Of DataGridView)(d, "DataGridResult"), "OnColumnHeaderMouseClick",
                                               New DataGridViewCellMouseEventArgs(1, -1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
                                     headerLabel = Label(d)
                                     Type(d, "Ec")
                                     byHeader = Rows(d)
                                 End Sub)
        ' ArticlesMulti searches ArtRefExt,ArtDes and labels itself "Multi". "R" then matches only
        ' the designation Rondelle (XAB30).
        Show(Lookup("ArticlesMulti"), Sub(d)
                                          multiLabel = Label(d)
                                          Type(d, "R")
                                          multi = Rows(d)
                                      End Sub)
        Assert.Equal("Designation", headerLabel)
        Assert.Equal({"AB200"}, byHeader)
        Assert.Equal("Multi", multiLabel)
        Assert.Equal({"XAB30"}, multi)
    End Sub

    <Fact>
    Public Sub EnterOrADoubleClickPicksARowAndEscapeCancels()
        Dim entered = Lookup("Articles")
        Assert.Equal(DialogResult.OK, Show(entered, Sub(d)
                                                        Type(d, "AB")
                                                        ' Enter picks the first listed row, AB100, and fills
                                                        ' result by column name.
                                                        Gui.Raise(Find(Of TextBox)(d, "TxtSearch"), "OnKeyPress", New KeyPressEventArgs(ControlChars.Cr))
                                                    End Sub))
        Assert.Equal("AB100", entered.result("ArtRefExt"))
        Assert.Equal("Vis", entered.result("ArtDes"))

        Dim clicked = Lookup("Articles")
        Assert.Equal(DialogResult.OK, Show(clicked, Sub(d)
                                                        Type(d, "AB")
                                                        ' Row index 2 of AB100, AB1000, AB200 is AB200.
                                                        Gui.Raise(Find(Of DataGridView)(d, "DataGridResult"), "OnCellDoubleClick", New DataGridViewCellEventArgs(0, 2))
                                                    End Sub))
        Assert.Equal("AB200", clicked.result("ArtRefExt"))

        Dim cancelled = Lookup("Articles")
        ' Escape gives Cancel and leaves result empty.
        Assert.Equal(DialogResult.Cancel, Show(cancelled, Sub(d) Type(d, "AB")))
        Assert.Empty(cancelled.result)
    End Sub
End Class
