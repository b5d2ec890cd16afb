' Stand-in for MouseKeyboardLibrary's global keyboard hook: polls the X display's keymap on a
' Windows Forms timer, which the caller's message loop drives.
Public Class KeyboardHook
    Public Event KeyPress As KeyPressEventHandler
    Private WithEvents Poll As New Timer With {.Interval = 20}
    Private lastKeys(31) As Byte

    Public Sub Start()
        XQueryKeymap(Display, lastKeys)
        Poll.Start()
    End Sub

    Private Sub Poll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Poll.Tick
        Dim keys(31) As Byte
        XQueryKeymap(Display, keys)
        For code As Integer = 8 To 255
            If (keys(code \ 8) And Not lastKeys(code \ 8) And (1 << (code Mod 8))) <> 0 Then
                ' Latin-1 keysyms are their character; BackSpace, Tab, Return and Escape (&HFF08,
                ' &HFF09, &HFF0D, &HFF1B) keep their control code in the low byte.
                Dim keysym As Long = XkbKeycodeToKeysym(Display, CByte(code), 0, 0).ToInt64()
                RaiseEvent KeyPress(Me, New KeyPressEventArgs(ChrW(CInt(keysym And &HFF))))
            End If
        Next
        lastKeys = keys
    End Sub
End Class
