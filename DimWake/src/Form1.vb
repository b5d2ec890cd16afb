''' <summary>
''' Main never creates this form and runs its message loop without one.
''' </summary>
Public Class Form1

End Class
