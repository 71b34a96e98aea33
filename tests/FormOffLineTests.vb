Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Both tests read and write one registry value, so test parallelization is turned off for the
''' assembly.
''' </summary>
Public Class FormOffLineTests
    Const KeyPath As String = "HKEY_CURRENT_USER\Software\DordeRex"

    Private Shared Function CloseWithBox(ticked As Boolean) As Object
        ' The value is removed first so that whatever is read afterwards comes only from this
        ' close; False stops a missing value from throwing.
        Using key = Registry.CurrentUser.CreateSubKey("Software\DordeRex")
            key.DeleteValue("showOfflineAlert", False)
        End Using
        Using form As New formOffLine
            form.Show()
            CType(form.Controls("chkDisable"), CheckBox).Checked = ticked
            CType(form.Controls("btnOk"), Button).PerformClick()
            Assert.False(form.Visible)
        End Using
        ' Nothing comes back when the close wrote no value.
        Return Registry.GetValue(KeyPath, "showOfflineAlert", Nothing)
    End Function

    <Fact>
    Public Sub TickedBoxSavesTheAlertAsOff()
        ' A ticked box stores the string "False".
        Assert.Equal("False", CloseWithBox(True))
    End Sub

    <Fact>
    Public Sub ClearBoxSavesNothing()
        Assert.Null(CloseWithBox(False))
    End Sub
End Class
