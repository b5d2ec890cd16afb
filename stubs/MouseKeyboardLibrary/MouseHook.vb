' Stand-in for MouseKeyboardLibrary's global mouse hook: polls the X display's pointer on a
' Windows Forms timer, which the caller's message loop drives.
Public Class MouseHook
    Public Event MouseDown As MouseEventHandler
    Public Event MouseMove As MouseEventHandler
    Private WithEvents Poll As New Timer With {.Interval = 20}
    Private lastX, lastY As Integer, lastMask As UInteger
    Private Shared ReadOnly Buttons() As MouseButtons = {MouseButtons.Left, MouseButtons.Middle, MouseButtons.Right}

    Public Sub Start()
        Query(lastX, lastY, lastMask)
        Poll.Start()
    End Sub

    Private Sub Query(ByRef x As Integer, ByRef y As Integer, ByRef mask As UInteger)
        Dim root, child As IntPtr, windowX, windowY As Integer
        XQueryPointer(Display, XDefaultRootWindow(Display), root, child, x, y, windowX, windowY, mask)
    End Sub

    Private Sub Poll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Poll.Tick
        Dim x, y As Integer, mask As UInteger
        Query(x, y, mask)
        ' Button1Mask to Button3Mask are bits 8 to 10 of the pointer state.
        Dim pressed As UInteger = mask And Not lastMask
        For i As Integer = 0 To 2
            If (pressed And (&H100UI << i)) <> 0 Then RaiseEvent MouseDown(Me, New MouseEventArgs(Buttons(i), 1, x, y, 0))
        Next
        If x <> lastX OrElse y <> lastY Then RaiseEvent MouseMove(Me, New MouseEventArgs(MouseButtons.None, 0, x, y, 0))
        lastX = x : lastY = y : lastMask = mask
    End Sub
End Class
