' Stand-in for MouseKeyboardLibrary's Windows global hooks: the whole X display's pointer and
' keyboard, read from libX11.
Friend Module X11
    Public Declare Function XOpenDisplay Lib "libX11.so.6" (ByVal name As IntPtr) As IntPtr
    Public Declare Function XDefaultRootWindow Lib "libX11.so.6" (ByVal display As IntPtr) As IntPtr
    Public Declare Function XQueryPointer Lib "libX11.so.6" (ByVal display As IntPtr, ByVal window As IntPtr, ByRef root As IntPtr, ByRef child As IntPtr,
        ByRef rootX As Integer, ByRef rootY As Integer, ByRef windowX As Integer, ByRef windowY As Integer, ByRef mask As UInteger) As Boolean
    Public Declare Function XQueryKeymap Lib "libX11.so.6" (ByVal display As IntPtr, ByVal keys As Byte()) As Integer
    Public Declare Function XkbKeycodeToKeysym Lib "libX11.so.6" (ByVal display As IntPtr, ByVal keycode As Byte, ByVal group As Integer, ByVal level As Integer) As IntPtr
    Public ReadOnly Display As IntPtr = XOpenDisplay(IntPtr.Zero)
End Module
