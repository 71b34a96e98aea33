' A text box with a search button that resolves the typed text against the lookup named by PSName
' through FrmDbSearch. It does this by showing that form as a modal dialog, or by running its
' query silently when focus leaves the control. Both paths copy PSName, Text, Lg, SysDep and User
' into a new FrmDbSearch and read the matched row dictionary back. They write that dictionary's
' entry under Key into the text box and raise GetingResult with a ResultEventArgs holding the
' dictionary, or Nothing when nothing matched. Popsearch keeps the last form created, so the leave
' handler can check its selectedChoice and skip validation after a dialog choice.
Imports DordeRex.Windows.Common
Imports Miridor.Common.Library

Namespace Forms
Public Class Search
    Implements System.ComponentModel.INotifyPropertyChanged
    ''' <summary>
    ''' Last FrmDbSearch created by openSearch or getResult. It stays Nothing until the first search
    ''' and is still referenced after openSearch disposes it, so its selectedChoice can be read
    ''' later.
    ''' </summary>
    Dim Popsearch As DordeRex.Windows.Forms.FrmDbSearch = Nothing
    Dim _LostFocus As Integer = 0

    Public Event PropertyChanged(ByVal obj As System.Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Protected Sub OnPropertyChanged(ByVal name As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(name))
    End Sub

    ''' <summary>
    ''' Hands out the inner text box's bindings, so bindings added to this control bind to
    ''' txtSearch.
    ''' </summary>
    Public ReadOnly Property DataBindings() As System.Windows.Forms.ControlBindingsCollection
        Get
            Return txtSearch.DataBindings
        End Get
    End Property


    Public ReadOnly Property Control() As TextBox
        Get
            Return Me.txtSearch
        End Get
    End Property

    ''' <summary>
    ''' Forwards to txtSearch, so setting Text also raises txtSearch.TextChanged and, through it,
    ''' TextChangedControl.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return Me.txtSearch.Text
        End Get
        Set(ByVal value As String)
            Me.txtSearch.Text = value
        End Set
    End Property

    Dim _key As String
    ''' <summary>
    ''' Name of the result dictionary entry copied, trimmed, into the text box; for example, Key
    ''' "co_Code" with result co_Code = " A12 " gives Text "A12". The value "co_Code" also changes
    ''' leave validation when there is no parent form.
    ''' </summary>
    Public Property Key() As String
        Get
            Return _key
        End Get
        Set(ByVal value As String)
            _key = value
        End Set
    End Property

    Dim _lg As String
    Public Property Lg() As String
        Get
            Return _lg
        End Get
        Set(ByVal value As String)
            _lg = value
        End Set
    End Property

    Dim _sysDep As String = String.Empty
    Public Property SysDep() As String
        Get
            Return _sysDep
        End Get
        Set(ByVal value As String)
            _sysDep = value
        End Set
    End Property

    Dim _PSName As String
    Public Property PSName() As String
        Get
            Return _PSName
        End Get
        Set(ByVal value As String)
            _PSName = value
        End Set
    End Property

    Dim _user As String
    Public Property User() As String
        Get
            Return _user
        End Get
        Set(ByVal value As String)
            _user = value
        End Set
    End Property

    Public ReadOnly Property btSearchFocused() As Boolean
        Get
            Return btSearch.Focused
        End Get
    End Property

    ''' <summary>
    ''' Raised with the matched dictionary, or with Result Nothing when the lookup found no row or
    ''' PSName is empty.
    ''' </summary>
    <System.ComponentModel.Description("Raised when the Getting Values from PopUp Search")> _
    Public Event GetingResult(ByVal sender As Object, ByVal ev As ResultEventArgs)
    Public Event SearchChanged(ByVal sender As Object, ByVal ev As EventArgs)
    ''' <summary>
    ''' Relays txtSearch.TextChanged, passing the text box (not this control) as sender.
    ''' </summary>
    Public Event TextChangedControl(ByVal sender As Object, ByVal ev As EventArgs)

    Private Sub btSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSearch.Click
        openSearch()
    End Sub
    ''' <summary>
    ''' Results come back through frm_Closing, which runs during FormClosing while the dialog's
    ''' result is still readable; ShowDialog does not dispose the form, hence the explicit Dispose
    ''' afterwards.
    ''' </summary>
    Private Sub openSearch()
        Popsearch = New FrmDbSearch
        Popsearch.PsName = Me.PSName
        Popsearch.value = Me.Text
        Popsearch.Lg = Me.Lg
        Popsearch.SysDep = Me.SysDep
        Popsearch.User = Me.User
        AddHandler Popsearch.FormClosing, AddressOf frm_Closing
        Popsearch.StartPosition = FormStartPosition.CenterScreen
        Popsearch.ShowDialog(Me)
        Popsearch.Dispose()
    End Sub


    ''' <summary>
    ''' Runs on every close of the dialog, including a close with no choice; an empty result raises
    ''' GetingResult with Nothing and leaves the text unchanged.
    ''' </summary>
    Private Sub frm_Closing()
        Try
            Dim args = New ResultEventArgs

            If Popsearch.result.Count > 0 Then
                args.Result = Popsearch.result
                ' If Key is not in the dictionary the indexer throws, the catch ends the handler,
                ' and no event is raised.
                Me.Text = Trim(Popsearch.result(Key))
            Else
                args.Result = Nothing
            End If
            RaiseEvent GetingResult(Me, args)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RaiseEvent TextChangedControl(sender, e)
    End Sub

    ''' <summary>
    ''' Handles leaving either the text box or the button. Validation is skipped whenever an earlier
    ''' search form exists and its selectedChoice is True.
    ''' </summary>
    Private Sub txtSearch_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.Leave, btSearch.Leave
        Try

            If Not Me.ParentForm Is Nothing Then
                ' On a form whose Name contains "Open" this validation runs, and the Tabs check
                ' below can run a second one.
                If Me.ParentForm.Name.Contains("Open") Then
                    If Popsearch Is Nothing Then
                        validateAffCode()
                    Else
                        If Popsearch.selectedChoice = False Then
                            validateAffCode()
                        End If
                    End If
                End If
                ' If the form has no control named Tabs, First throws and the catch ends the
                ' handler, leaving only the "Open" check above in effect.
                If DirectCast(Me.ParentForm.Controls.Find("Tabs", True).First, TabControl).SelectedTab.Name = "TabPrest" Then
                    If Popsearch Is Nothing Then
                        validatePrestCode()
                        _LostFocus += 1
                    Else
                        If Popsearch.selectedChoice = False Then
                            validatePrestCode()
                        End If
                    End If
                Else
                    ' Leaving while the form's BtCancel button has focus does not validate.
                    If Not DirectCast(Me.ParentForm.Controls.Find("BtCancel", True).First, Button).Focused Then
                        If Popsearch Is Nothing Then
                            validateAffCode()
                        Else
                            If Popsearch.selectedChoice = False Then
                                validateAffCode()
                            End If
                        End If
                    End If
                End If
            Else
                ' Without a parent form, validation always runs except when Key is "co_Code" and
                ' the text is empty.
                If Not Key = "co_Code" Then
                    validateAffCode()
                Else
                    If Key = "co_Code" And Not String.IsNullOrEmpty(Me.Text) Then
                        validateAffCode()
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' ActiveControl is Nothing once neither inner control is active. Only then does a failed
    ''' lookup show the TopMessageV2 error text and put focus back in the text box; otherwise
    ''' getResult runs silently. validateAffCode below takes the same steps.
    ''' </summary>
    Sub validatePrestCode()
        If Me.ActiveControl Is Nothing Then
            Dim msg As String
            If Not getResult() Then
                msg = CommonInfoIntradoc.TopMessageV2(Common.Db, "Search", "ErrorAffaire", "Affaire", Lg, "", "TopPortal")
                MessageBox.Show(msg, "Erreur", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtSearch.Focus()
            End If
        Else
            getResult()
        End If
    End Sub

    Sub validateAffCode()
        If Me.ActiveControl Is Nothing Then
            Dim msg As String
            If Not getResult() Then
                msg = CommonInfoIntradoc.TopMessageV2(Common.Db, "Search", "ErrorAffaire", "Affaire", Lg, "", "TopPortal")
                MessageBox.Show(msg, "Erreur", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtSearch.Focus()
            End If
        Else
            getResult()
        End If
    End Sub


    ''' <summary>
    ''' Returns False only when PSName is empty or the query returns no rows. One row always
    ''' replaces the text and raises GetingResult. With several rows, only the first is checked,
    ''' case-insensitively, against the text. For example, text "ab" with first key "AB" raises the
    ''' event, while first key "ABC" opens the dialog, unless selectedChoice on the new instance is
    ''' True. The several-row case returns True either way.
    ''' </summary>
    Private Function getResult() As Boolean
        If Not String.IsNullOrEmpty(Me.PSName) Then
            Dim arg As ResultEventArgs

            ' Replaces Popsearch, so a later leave reads selectedChoice from this instance.
            Popsearch = New FrmDbSearch
            Popsearch.PsName = Me.PSName
            Popsearch.value = Me.Text
            Popsearch.Lg = Me.Lg
            Popsearch.SysDep = Me.SysDep
            Popsearch.User = Me.User
            Popsearch.ExecutePs(Me.PSName)

            arg = New ResultEventArgs

            Dim count As Integer = Popsearch.dsResult.Tables(0).Rows.Count
            If count = 1 Then
                Popsearch.FillResult(0)
                arg.Result = Popsearch.result
                Me.Text = Trim(Popsearch.result(Key))
                RaiseEvent GetingResult(Me, arg)
                Return True
            Else
                If count > 0 Then
                    Popsearch.FillResult(0)
                    arg.Result = Popsearch.result
                    If Me.Text.ToUpper = Trim(Popsearch.result(Key)).ToUpper Then
                        RaiseEvent GetingResult(Me, arg)
                        Return True
                    Else
                        If Popsearch.selectedChoice = False Then
                            openSearch()
                        End If
                        Return True
                    End If
                Else
                    arg.Result = Nothing
                    RaiseEvent GetingResult(Me, arg)
                    Return False
                End If
            End If
        Else
            Dim args As ResultEventArgs
            args = New ResultEventArgs
            args.Result = Nothing
            RaiseEvent GetingResult(Me, args)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Forwards focus to the text box, so focusing the control puts the caret in txtSearch.
    ''' </summary>
    Private Sub Search_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        Me.txtSearch.Focus()
    End Sub

    Private Sub Search_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtSearch.Focus()
        _LostFocus = 0
    End Sub
End Class

''' <summary>
''' Not derived from EventArgs; Result is the string-keyed row dictionary, or Nothing when no row
''' was found.
''' </summary>
Public Class ResultEventArgs
    Dim _result As Dictionary(Of String, String)
    Public Property Result() As Dictionary(Of String, String)
        Get
            Return Me._result
        End Get
        Set(ByVal value As Dictionary(Of String, String))
            Me._result = value
        End Set
    End Property
End Class
End Namespace
