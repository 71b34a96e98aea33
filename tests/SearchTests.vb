Imports DordeRex.Windows.Forms

''' <summary>
''' The Search control on a host form that follows its conventions: a name holding "Open", a TabControl
''' "Tabs" with a page "TabPrest", and a button "BtCancel".
''' </summary>
Public Class SearchTests
    Implements IDisposable

    Private ReadOnly host As New Form With {.Name = "FrmOpenArticle"}
    ''' <summary>
    ''' ArticlesDep is defined only for SysDep DEP1; Key names the column whose value the control
    ''' takes as its text.
    ''' </summary>
    Private ReadOnly search As New Search With {.PSName = "ArticlesDep", .SysDep = "DEP1", .Key = "ArtRefExt", .Lg = "FR", .User = "u1"}
    ''' <summary>
    ''' The other box gives the focus somewhere to go, so leaving the Search control runs its check.
    ''' </summary>
    Private ReadOnly other As New TextBox With {.Top = 40}
    ''' <summary>
    ''' Every GetingResult is recorded, Nothing included, so results.Last() is always the latest
    ''' report.
    ''' </summary>
    Private ReadOnly results As New List(Of Dictionary(Of String, String))

    Public Sub New()
        TestData.Reset()
        Dim tabs As New TabControl With {.Name = "Tabs", .Dock = DockStyle.Fill}
        Dim page As New TabPage With {.Name = "TabPrest"}
        page.Controls.AddRange({search, other, New Button With {.Name = "BtCancel", .Top = 70}})
        tabs.TabPages.Add(page)
        host.Controls.Add(tabs)
        AddHandler search.GetingResult, Sub(sender, e) results.Add(e.Result)
        ' The host must be shown, because Focus only takes effect on visible controls.
        host.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        host.Dispose()
    End Sub

    ''' <summary>
    ''' Focus moves away inside Run, so a popup that leaving opens is handed to pick.
    ''' </summary>
    Private Sub TypeAndLeave(code As String, Optional pick As Action(Of FrmDbSearch) = Nothing)
        search.Text = code
        search.Control.Focus()
        Gui.Run(Of FrmDbSearch)(Sub() other.Focus(), pick)
    End Sub

    Private Shared Sub PickAfterSearch(popup As FrmDbSearch, row As Integer)
        ' Searching first lists the rows for the popup's text, so the double-click has a row to
        ' pick.
        Find(Of Button)(popup, "BtSearch").PerformClick()
        Gui.Raise(Find(Of DataGridView)(popup, "DataGridResult"), "OnCellDoubleClick", New DataGridViewCellEventArgs(0, row))
    End Sub

    <Fact>
    Public Sub TheButtonOpensTheLookupAndReportsThePick()
        search.Text = "AB2"
        Dim opened = ""
        Gui.Run(Of FrmDbSearch)(Sub() Find(Of Button)(search, "btSearch").PerformClick(),
                                Sub(popup)
                                    opened = String.Join("|", popup.PsName, popup.value, popup.Lg, popup.SysDep, popup.User)
                                    PickAfterSearch(popup, 0)
                                End Sub)
        ' The popup receives the control's PSName, its typed text, Lg, SysDep and User.
        Assert.Equal("ArticlesDep|AB2|FR|DEP1|u1", opened)
        Assert.Equal("AB200", search.Text)
        Assert.Equal("Ecrou", results.Last()("ArtDes"))

        ' Cancelling the popup with Escape reports Nothing.
        Gui.Run(Of FrmDbSearch)(Sub() Find(Of Button)(search, "btSearch").PerformClick(),
                                Sub(popup) Gui.Press(Find(Of TextBox)(popup, "TxtSearch"), Keys.Escape))
        Assert.Null(results.Last())
    End Sub

    <Fact>
    Public Sub LeavingWithTheCodeOfOneRowTakesIt()
        ' AB200 is the only code that starts with "AB200", so it is taken without a popup.
        TypeAndLeave("AB200")
        Assert.Equal("Ecrou", results.Last()("ArtDes"))
    End Sub

    <Fact>
    Public Sub SeveralRowsAreTakenWhenTheFirstIsTheCodeElseThePopupOpens()
        ' AB100 matches both AB100 and AB1000, but the first row equals the code, so it is taken
        ' without a popup.
        TypeAndLeave("AB100")
        Assert.Equal("Vis", results.Last()("ArtDes"))

        Dim popupText = ""
        ' "AB" matches three rows and the first, AB100, is not "AB", so the popup opens; row 2 is
        ' AB200.
        TypeAndLeave("AB", Sub(popup)
                               popupText = popup.value
                               PickAfterSearch(popup, 2)
                           End Sub)
        Assert.Equal("AB", popupText)
        Assert.Equal("AB200", search.Text)
        Assert.Equal("Ecrou", results.Last()("ArtDes"))
    End Sub

    <Fact>
    Public Sub NoMatchOrNoLookupReportsNothing()
        ' A code with no row reports Nothing.
        TypeAndLeave("ZZZ")
        Assert.Null(results.Last())

        ' With no lookup name, even an existing code reports Nothing.
        search.PSName = ""
        TypeAndLeave("AB200")
        Assert.Null(results.Last())
    End Sub
End Class
