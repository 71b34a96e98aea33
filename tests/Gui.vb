Imports System.Reflection
Imports System.Runtime.ExceptionServices

''' <summary>
''' Drives the library's forms as a user does: raises a control's events through its protected On...
''' methods, presses keys, and acts on a modal dialog once it is up.
''' </summary>
Module Gui
    Const Hidden As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    Sub Raise(control As Object, method As String, args As EventArgs)
        control.GetType().GetMethod(method, Hidden, Nothing, {args.GetType()}, Nothing).Invoke(control, {args})
    End Sub

    Sub Press(control As Control, key As Keys)
        Dim keyDown = Message.Create(control.Handle, &H100, New IntPtr(key), IntPtr.Zero)
        control.PreProcessMessage(keyDown)
    End Sub

    Function Find(Of T As Control)(parent As Control, name As String) As T
        Return CType(parent.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>
    ''' Calls open; each modal dialog of type T that comes up meanwhile is handed to act, which closes it.
    ''' Message boxes are closed as they come, so that none holds the run.
    ''' </summary>
    Sub Run(Of T As Form)(open As Action, Optional act As Action(Of T) = Nothing)
        Dim failure As Exception = Nothing
        Dim acted As T = Nothing
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                        box.Close()
                    Next
                    Dim dialog = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Modal AndAlso f.Visible)
                    If act Is Nothing OrElse dialog Is Nothing OrElse dialog Is acted Then Return
                    acted = dialog
                    Try
                        act(dialog)
                    Catch ex As Exception
                        failure = ex
                        dialog.Close()
                    End Try
                End Sub
            timer.Start()
            open()
        End Using
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub
End Module
