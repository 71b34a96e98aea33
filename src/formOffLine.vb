''' <summary>
''' Offline notice dialog. OK closes it, and whenever the form closes with the disable box ticked,
''' it writes the string False to showOfflineAlert under the current user's DordeRex registry key.
''' </summary>
Public Class formOffLine

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

    Private Sub formOffLine_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If chkDisable.Checked Then
            Dim keyPath As String = "HKEY_CURRENT_USER\Software\DordeRex"
            Dim valueName As String = "showOfflineAlert"
            Dim value As String = "False"
            Microsoft.Win32.Registry.SetValue(keyPath, valueName, value, Microsoft.Win32.RegistryValueKind.String)
        End If
    End Sub
End Class
