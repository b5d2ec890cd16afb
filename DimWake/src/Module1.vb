Imports System.Runtime.InteropServices
Imports MouseKeyboardLibrary
Imports System.Windows.Forms
Module Module1
    <DllImport("inpout32.dll", EntryPoint:="Inp32", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
      Public Function Inp(ByVal PortAddress As Integer) As Integer
    End Function

    <DllImport("inpout32.dll", EntryPoint:="Out32", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
      Public Sub Outp(ByVal PortAddress As Integer, ByVal Value As Integer)
    End Sub
    Public Const addr As Byte = 78
    Public Const dataport As Byte = 79
    Private Const Reset As Integer = 1
    Private Const SCK As Integer = 2
    Private Const MISO As Integer = 4
    Private Const MOSI As Integer = 8
    Public Din As Byte = 0
    Public Dout As Byte = 0
    Public Sub Main()
        ' 建立滑鼠掛勾
        Dim mouseHook As New MouseHook
        ' 建立鍵盤掛勾
        Dim keyboardHook As New KeyboardHook
        AddHandler keyboardHook.KeyPress, AddressOf keyboardHook_KeyPress
        AddHandler mouseHook.MouseDown, AddressOf mouseHook_MouseDown
        AddHandler mouseHook.MouseMove, AddressOf mouseHook_MouseMove

        ' 啟動
        mouseHook.Start()
        keyboardHook.Start()
        ' Application.Run with no form keeps a message loop on this thread, which the global hooks
        ' need to deliver events.
        Application.Run()
    End Sub
    Private Sub keyboardHook_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        WakeUP()
    End Sub
    Private Sub mouseHook_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        WakeUP()
    End Sub
    Private Sub mouseHook_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        WakeUP()
    End Sub
    ''' <summary>
    ''' Runs on every key press, click and mouse move, so each event repeats the whole register
    ''' sequence.
    ''' </summary>
    Private Sub WakeUP()
        Outp(addr, &H87)
        Outp(addr, &H87)
        Outp(addr, 7)

        Outp(dataport, 8)


        Outp(addr, &HE4)
        Din = Inp(dataport)
        ' Keeps the high four bits and sets the low four to 4, e.g. &HA3 becomes &HA4.
        Outp(dataport, (Inp(dataport) And 240) Or 4)

        Outp(addr, &HE5)
        Outp(dataport, &H1F)

        ' Each test reads the port again, so the two branches may see different values.
        If (Inp(dataport) And Reset) = 0 Then
            Outp(addr, &HAA)
        ElseIf (Inp(dataport) And MISO) = 0 Then
            SendSck(0)
            SendSck(1)
        End If
    End Sub

    Private Function DataPortIn()
        Return Inp(dataport)
    End Function

    Private Sub DataPortOutL(ByVal value)
        Din = Inp(dataport)
        Outp(dataport, Inp(dataport) And value)
    End Sub
    Private Sub DataPortOutH(ByVal value)
        Din = Inp(dataport)
        Outp(dataport, Inp(dataport) Or value)
    End Sub
    Public Sub SendSck(ByVal data As Byte)
        If (data = 0) Then
            ' Gives &HFD, so the AND clears only the SCK bit.
            Dout = SCK Xor &HFF
            DataPortOutL(Dout)
        Else
            Dout = SCK
            DataPortOutH(Dout)
        End If
    End Sub

End Module
