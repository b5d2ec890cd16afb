' Builds a virtual keyboard at run time and uses it to edit short strings for Form1. MakeKeyBoard
' creates the text box, 54 buttons and a label. It sets bi and fills ControlString, and the
' DrawText and DrawControl routines later label and enable the keys from those values. Clicks and
' typed keys append to tb1, either as plain characters or as "^X" control pairs. ButtonNumber
' selects which characters are allowed and which Form1 field ExtractData writes. ShiftFlag and
' ControlButtonFlag choose the layer being shown, and hiding instead of closing keeps the built
' keyboard for reuse.
Imports System
Imports System.String
Imports System.IO.Ports
Imports System.Runtime.InteropServices

Public Class Form2

    ''' <summary>
    ''' Holds the buttons in creation order. A button's index here is its key identity: the click
    ''' handler and the layout strings are indexed by it.
    ''' </summary>
    Dim m_items As New ArrayList()
    ''' <summary>
    ''' Layout origin for the buttons: offsetx is subtracted from every left edge, and offsety is
    ''' the top of the first row.
    ''' </summary>
    Dim offsetx = 4, offsety = 80
    ''' <summary>
    ''' True while the lowercase/symbol layer is shown. DrawTextLower shows that layer, and
    ''' DrawTextUpper clears the flag.
    ''' </summary>
    Dim ShiftFlag = False
    ''' <summary>
    ''' True while the keyboard is in control-character mode, where keys append "^" plus an
    ''' uppercase character.
    ''' </summary>
    Dim ControlButtonFlag As Boolean = False
    ''' <summary>
    ''' Set on the first physical Ctrl KeyDown and cleared on KeyUp, so auto-repeat of a held Ctrl
    ''' does not toggle control mode again.
    ''' </summary>
    Dim kdflag As Boolean = False
    Public tb1 As New TextBox()
    Public Lb1 As New Label()
    Public Lb2 As New Label()
    Public Cbox As New ComboBox()
    Public buttonfont As Font = New Font("arial", 13, FontStyle.Regular)
    Public buttonfontbackspace As Font = New Font("arial", 8, FontStyle.Bold)
    Public buttonfontcontrol As Font = New Font("arial", 12, FontStyle.Regular)
    ''' <summary>
    ''' Used as SelectionStart to put the caret at the end of tb1, since a start beyond the text
    ''' length places the caret after the last character.
    ''' </summary>
    Public EndofText As Byte = 99
    ''' <summary>
    ''' Button captions for control mode, indexed by Controls position rather than by m_items index;
    ''' FormControl sizes and fills it.
    ''' </summary>
    Public ControlString() As String = {}

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Uses the cursor's Tag to remember whether it was hidden ("1"), so Cursor.Hide and
    ''' Cursor.Show calls stay paired.
    ''' </summary>
    Public Sub togglecursor()
        If (Me.Cursor.Tag <> "1") Then
            Cursor.Hide()
            Me.Cursor.Tag = "1"
        Else
            If (Me.Cursor.Tag = "1") Then
                Cursor.Show()
                Me.Cursor.Tag = "0"

            End If
        End If
    End Sub
    ''' <summary>
    ''' The order of the AddButton/AddButtonS calls fixes the m_items indices the handlers test: 13
    ''' is Backspace, 38 Done, 39 and 50 Shift, 51 and 53 Ctrl, and 52 Space.
    ''' </summary>
    Public Sub MakeKeyBoard()
        tb1.SelectionStart = EndofText
        AddTextbox()
        Dim i As Byte
        For i = 1 To 14
            AddButton(i, 1, 10) '1st Row
        Next
        For i = 1 To 13
            AddButton(i, 2, 35) '2nd Row
        Next
        For i = 1 To 11
            AddButton(i, 3, 60) '3rd Row
        Next
        ' Done key, m_items index 38, placed at the right end of the third row.
        AddButtonS(3, 665, 113)
        AddButtonS(4, 10, 80)
        For i = 1 To 10
            AddButton(i, 4, 90) '4th Row
        Next
        AddButtonS(4, 640, 133)
        AddButtonS(5, 7, 96)
        AddButtonS(5, 200, 400)
        AddButtonS(5, 698, 86)
        AddLabela()
        Me.Text = "Virtual Keyboard"
        ' Each new button is brought to the front, which moves it to Controls index 0, so m_items
        ' index x sits at Controls index bi - x. With 54 buttons plus tb1 and Lb1, Count is 56 and
        ' bi is 53.
        bi = Me.Controls.Count - 3
        ' Must run after bi is set, because ControlString is sized from it.
        FormControl()
    End Sub
    ''''''''''''''''''''''''''''''''''''''''''''''' ADD CONTROLS '''''''''''''''''''''''''''''''''''''''''''''''''

    Public Sub AddCombobox()
        ' Sets up the function-key picker next to the text box; choosing an entry inserts it as
        ' "{Fn}" through CboxChanged.
        Cbox.Parent = Me

        Cbox.Top = 43
        Cbox.Left = 600
        Cbox.BringToFront()
        Me.Controls.Add(Cbox)
        Cbox.MaxDropDownItems = 20
        AddHandler Cbox.SelectionChangeCommitted, AddressOf CboxChanged

        Cbox.Items.Add("F1")
        Cbox.Items.Add("F2")
        Cbox.Items.Add("F3")
        Cbox.Items.Add("F4")
        Cbox.Items.Add("F5")
        Cbox.Items.Add("F6")
        Cbox.Items.Add("F7")
        Cbox.Items.Add("F8")
        Cbox.Items.Add("F9")
        Cbox.Items.Add("F10")
        Cbox.Items.Add("F11")
        Cbox.Items.Add("F12")

    End Sub
    Public Sub AddLabela()
        Dim f4 As Font = New Font("arial", 12, FontStyle.Regular)
        Lb1.Parent = Me
        Lb1.Top = 15
        ' Aligns the label with the text box above it and centres its text over the same width.
        Lb1.Left = tb1.Left
        Lb1.Font = f4
        Lb1.Width = tb1.Width
        Lb1.TextAlign = ContentAlignment.MiddleCenter
        Me.Controls.Add(Lb1)
    End Sub
    Public Sub AddLabelb()
        Dim f4 As Font = New Font("arial", 12, FontStyle.Regular)
        Lb2.Parent = Me
        Lb2.Top = 15
        ' Places the caption 25 pixels left of the combo box, so the combo box position must be
        ' set first.
        Lb2.Left = Cbox.Left - 25
        Lb2.Font = f4
        Lb2.Width = 500
        Lb2.Text = "Insert Special Character"
        Me.Controls.Add(Lb2)
    End Sub
    Public Sub AddTextbox()
        Dim f4 As Font = New Font("arial", 16, FontStyle.Regular)
        tb1.Parent = Me
        tb1.Left = 100
        tb1.Top = 40
        tb1.Width = 430
        tb1.Height = 30
        tb1.Font = f4
        Me.Controls.Add(tb1)
        tb1.BringToFront()
        ' The three handlers filter typed keys, toggle control mode from the physical Ctrl key,
        ' and reset that toggle on release.
        AddHandler tb1.KeyPress, AddressOf Tb1keypress
        AddHandler tb1.KeyDown, AddressOf Tb1KeyDown
        AddHandler tb1.KeyUp, AddressOf Tb1KeyUp
    End Sub
    ''' <summary>
    ''' Adds a 55x55 key in column i of a row, starting at x. For example, row 2 with i = 1 and x =
    ''' 35 gives left 31 and top 135.
    ''' </summary>
    Public Sub AddButton(ByVal i, ByVal row, ByVal x)

        Dim f2 As Font = New Font("arial", 16, FontStyle.Regular)
        Dim btna As Button = New Button()
        btna.Parent = Me
        ' Columns step by the key width (55) and rows by the key height (55), so keys in a row
        ' touch each other.
        btna.Bounds = New Rectangle(x - offsetx + ((i - 1) * 55), offsety + ((row - 1) * 55), 55, 55)

        btna.Font = f2
        btna.TabStop = False

        m_items.Add(btna)
        Me.Controls.Add(btna)
        btna.BringToFront()

        AddHandler btna.Click, AddressOf ButtonArrayClick
        AddHandler btna.MouseDown, AddressOf ButtonArrayMousedown

    End Sub
    ''' <summary>
    ''' Adds a key of any width at an absolute x in a row. For example, Space (row 5, x 200, width
    ''' 400) lands at left 196 and top 300.
    ''' </summary>
    Public Sub AddButtonS(ByVal row, ByVal x, ByVal width)

        Dim f2 As Font = New Font("arial", 14, FontStyle.Regular)
        Dim btna As Button
        Dim height As Byte = 55
        btna = New Button()
        btna.Parent = Me
        btna.TabStop = False
        btna.Bounds = New Rectangle(x - offsetx, offsety + ((row - 1) * height), width, 55)

        btna.Font = f2
        m_items.Add(btna)
        Me.Controls.Add(btna)
        btna.BringToFront()

        AddHandler btna.Click, AddressOf ButtonArrayClick
        AddHandler btna.MouseDown, AddressOf ButtonArrayMousedown

    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''' Cbox Change '''''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub CboxChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Appends the chosen function key in braces, such as "{F5}". ExtractData counts each of
        ' those characters separately.
        tb1.Text = tb1.Text + "{" & Cbox.SelectedItem & "}"
        ' Clearing the selection empties the combo box so the same key can be chosen again.
        Cbox.SelectedIndex = -1
        tb1.SelectionStart = 999
        tb1.SelectionLength = 0
        tb1.Focus()
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''' Tb1KeyDown '''''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub Tb1KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Physical Ctrl is ignored for ButtonNumber 0, 1, 2, 13, 14 and 15. For the other values,
        ' the first Ctrl KeyDown toggles control mode like the on-screen Ctrl key.
        Select Case ButtonNumber
            Case 0, 1, 2, 13, 14, 15
            Case Else
                If kdflag = False Then
                    If e.KeyCode = Keys.ControlKey Then
                        DrawControl()
                        kdflag = True
                    End If
                    Exit Sub
                End If
        End Select

    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''' Tb1KeyUp '''''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub Tb1KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        kdflag = False
    End Sub
    ''''''''''''''''''''''''''''''''''''''''''''''' TB1 KEYPRESS '''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub Tb1keypress(ByVal o As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim ti, tmin, tmax As Byte
        Dim allowed As String = ""

        ' Typing while any text is selected clears the whole field first, not just the selection.
        If tb1.SelectionLength <> 0 Then
            tb1.Text = ""
        End If

        ' ButtonNumber 0 accepts uppercase letters, digits and some punctuation, plus Enter and
        ' Esc. ButtonNumber 1 and 2 accept only digits, ":<=>", Enter and Esc.
        If ButtonNumber = 0 Then
            allowed = """" + vbCr + Chr(27) + "!#$&`()*+,-./0123456789:;<=>@ABCDEFGHIJKLMNOPQRSTUVWXYZ[\]^_"
        End If
        If ButtonNumber = 1 Or ButtonNumber = 2 Then
            allowed = vbCr + Chr(27) + "0123456789:<=>"
        End If
        ' Scans the allowed list and empties it when the key is found. A list still non-empty
        ' after the loop means the key is not allowed, so it is swallowed and nothing below runs.
        If ButtonNumber = 0 Or ButtonNumber = 1 Or ButtonNumber = 2 Then
            tmin = 1
            tmax = allowed.Length

            For ti = tmin To tmax
                If e.KeyChar = Mid(allowed, ti, 1) Then
                    allowed = ""
                    Exit For
                End If
            Next
            If allowed <> "" Then
                e.Handled = True
                Exit Sub
            End If
        End If

        Select Case e.KeyChar
            Case Chr(8)
                e.Handled = True
                If tb1.Text.Length <> 0 Then
                    If tb1.Text.Length > 1 Then
                        ' Checks the next-to-last character for "^" so a control pair is removed
                        ' as one unit. For example, "AB^M" becomes "AB", and "ABC" becomes "AB".
                        If Mid$(tb1.Text, tb1.Text.Length - 1, 1) = "^" Then
                            tb1.Text = Mid$(tb1.Text, 1, tb1.Text.Length - 2)
                        Else
                            tb1.Text = Mid$(tb1.Text, 1, tb1.Text.Length - 1)
                        End If
                    Else
                        tb1.Text = Mid$(tb1.Text, 1, tb1.Text.Length - 1)
                    End If
                End If
            ' Enter commits the text through KeyDone, and Esc discards it through ExitForm2.
            Case Chr(13)
                KeyDone()
            Case Chr(27)
                ExitForm2()
            Case Else
        End Select
        ' In control mode the typed key is not inserted itself. Letters and "[\]^_@" are appended
        ' as "^" plus the uppercase character. The keys 2, 6 and - stand for @, ^ and _, so typing
        ' "m" appends "^M" and "6" appends "^^".
        If ControlButtonFlag = True Then
            e.Handled = True
            Select Case Asc(e.KeyChar)
                Case Asc("A") To Asc("Z"), Asc("a") To Asc("z"), Asc("[") To Asc("_"), Asc("@"), Asc("^"), Asc("2"), Asc("6"), Asc("-")
                    If e.KeyChar = "2" Then
                        e.KeyChar = "@"
                    End If
                    If e.KeyChar = "6" Then
                        e.KeyChar = "^"
                    End If
                    If e.KeyChar = "-" Then
                        e.KeyChar = "_"
                    End If
                    tb1.Text = tb1.Text + "^" + UCase(e.KeyChar)
            End Select
        End If
        ' Moves the caret to the end after every key, since all editing here appends or trims at
        ' the end.
        tb1.SelectionStart = EndofText
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''' mousedown '''''''''''''''''''''''''''''''''''''''''''''''''

    Public Sub ButtonArrayMousedown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' A right-click on any key shows or hides the mouse pointer.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            togglecursor()
        End If
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''' BUTTON CLICK '''''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub ButtonArrayClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim a As String
        Dim i As Integer
        Dim str1 As String
        Dim str As String

        ' ButtonNumber 1 and 2 swap ";" and ",." for ":" and "<>" so their keys give the
        ' characters their filter allows. Position i+1 in each string is the character of m_items
        ' index i.
        If ButtonNumber = 1 Or ButtonNumber = 2 Then
            str1 = "`1234567890-= QWERTYUIOP[]\ASDFGHJKL:'  ZXCVBNM<>/    "
        Else
            str1 = "`1234567890-= QWERTYUIOP[]\ASDFGHJKL;'  ZXCVBNM,./    "

        End If

        ' Layer used while ShiftFlag is True. Its letters are lowercase, and its other characters
        ' are the shifted symbols.
        str = "~!@#$%^&*()_+ qwertyuiop{}|asdfghjkl:""  zxcvbnm<>?    "
        tb1.Focus()
        ' The clicked button's m_items index selects both the action and the character.
        i = m_items.IndexOf(sender)
        Select Case i
            ' Same pair-aware trimming as the Backspace branch in Tb1keypress.
            Case 13 'backspace key
                If tb1.Text.Length <> 0 Then
                    If tb1.Text.Length > 1 Then
                        If Mid$(tb1.Text, tb1.Text.Length - 1, 1) = "^" Then
                            tb1.Text = Mid$(tb1.Text, 1, tb1.Text.Length - 2)
                        Else
                            tb1.Text = Mid$(tb1.Text, 1, tb1.Text.Length - 1)
                        End If
                    Else
                        tb1.Text = Mid$(tb1.Text, 1, tb1.Text.Length - 1)
                    End If
                End If
                tb1.SelectionStart = EndofText
                Exit Sub

            Case 38
                tb1.SelectionStart = EndofText
                tb1.SelectionLength = 0
                KeyDone()
                Exit Sub

            ' Either Shift key leaves control mode and flips between the two character layers.
            Case 39, 50
                    ControlButtonFlag = False
                    If ShiftFlag = True Then
                        DrawTextUpper()
                        ShiftFlag = False
                    Else
                        DrawTextLower()
                        ShiftFlag = True
                    End If
                    Exit Sub

            ' Either Ctrl key toggles control mode through DrawControl.
            Case 51, 53 ' ctrl key pressed
                DrawControl()
                Exit Sub

            Case Else
                If tb1.SelectionLength <> 0 Then
                    tb1.Text = ""
                End If
                Try
                    ' For example, i = 14 gives "Q" from str1 or "q" from str, and i = 52 gives a
                    ' space in both.
                    If ShiftFlag = False Then
                        a = Mid$(str1, i + 1, 1)
                    Else
                        a = Mid$(str, i + 1, 1)
                    End If

                    If ControlButtonFlag = False Then
                    tb1.Text = tb1.Text + a
                    Else
                        If a = "2" Then
                            a = "@"
                        End If

                        If a = "6" Then
                            a = "^"
                        End If

                        If a = "-" Then
                            a = "_"
                        End If
                        ' Space is appended as a plain space even in control mode. Any other key
                        ' becomes a "^" pair with the same 2/6/- substitutions as typed keys.
                        If Not a = " " Then
                            tb1.Text = tb1.Text + "^" + UCase(a)

                        Else
                            tb1.Text = tb1.Text + " "
                        End If
                    End If
                    tb1.SelectionStart = EndofText
                Catch
                End Try
        End Select

    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''' KEYDONE ''''''''''''''''''''''''''''''''''''''''''''

    Private Sub KeyDone()
        ' The text is cleared and the form hidden only when ExtractData accepts it; otherwise the
        ' text stays for editing.
        If ExtractData() = True Then
            tb1.Text = ""
            Me.Hide()

        End If
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''' CONTROL KEYBOARD TEXT '''''''''''''''''''''''''''''''''''''''''''''''''

    Public Sub DrawTextUpper()

        Dim a As String = ""
        Dim x As Short, str1 As String

        ' Labels keys with the unshifted layer. The ButtonNumber 1 and 2 variant matches the one
        ' ButtonArrayClick uses.
        If ButtonNumber = 1 Or ButtonNumber = 2 Then
            str1 = "`1234567890-= QWERTYUIOP[]\ASDFGHJKL:'  ZXCVBNM<>/ "
        Else
            str1 = "`1234567890-= QWERTYUIOP[]\ASDFGHJKL;'  ZXCVBNM,./ "

        End If
        ' Showing this layer always ends control mode and clears ShiftFlag.
        ControlButtonFlag = False
        ShiftFlag = False
        ' x is the m_items index, and Controls(bi - x) is the same button, because creation order
        ' and Controls order are reversed.
        For x = bi To 0 Step -1
            Select Case x
                Case 13
                    a = "Back" + vbNewLine + "Space"
                    Me.Controls(Math.Abs(x - bi)).Font = buttonfontbackspace
                Case 38
                    a = "Done"
                Case 39, 50
                    a = "shift"
                Case 51, 53
                    a = "Ctrl"
                Case 52
                    a = "Space"
                Case Else
                    a = Mid$(str1, x + 1, 1)

            End Select

            Me.Controls(Math.Abs(x - bi)).Text = a
            Me.Controls(Math.Abs(x - bi)).Enabled = True
            ' The Ctrl keys are hidden for ButtonNumber 0 to 2 and shown for all other values.
            Select Case ButtonNumber
                Case 0, 1, 2
                    If x = 51 Or x = 53 Then
                        Me.Controls(Math.Abs(x - bi)).Visible = False
                    End If
                Case Else
                    If x = 51 Or x = 53 Then
                        Me.Controls(Math.Abs(x - bi)).Visible = True
                    End If
            End Select


            ' For ButtonNumber 1 and 2, disables every key outside the digits, "=", ":", "<", ">",
            ' Backspace, Done and Space.
            If ButtonNumber = 1 Or ButtonNumber = 2 Then
                Select Case x
                    Case 0, 11, 14 To 35, 37, 39, 40, 41, 42 To 46, 49 To 51, 53
                        Me.Controls(Math.Abs(x - bi)).Enabled = False
                    Case Else

                End Select
            End If

            ' The two-line Back/Space caption gets the smaller bold font, and every other key gets
            ' the regular font.
            If a.StartsWith("Back") Then
                Me.Controls(Math.Abs(x - bi)).Font = buttonfontbackspace
            Else
                Me.Controls(Math.Abs(x - bi)).Font = buttonfont
            End If

        Next

    End Sub
    ''' <summary>
    ''' Labels keys with the shifted layer. Unlike DrawTextUpper, it leaves ShiftFlag to its caller.
    ''' </summary>
    Private Sub DrawTextLower()
        Dim a As String
        Dim x As Short, str As String
        str = "~!@#$%^&*()_+ qwertyuiop{}|asdfghjkl:""  zxcvbnm<>? "
        ControlButtonFlag = False
        For x = bi To 0 Step -1
            Select Case x
                Case 13
                    a = "Back" + vbNewLine + "Space"
                Case 38
                    a = "Done"
                Case 39, 50
                    a = "SHIFT"
                Case 51, 53
                    a = "Ctrl"
                Case 52
                    a = "Space"
                Case Else
                    a = Mid$(str, x + 1, 1)
            End Select
            ' A single "&" in button text is taken as a mnemonic marker and not shown, so it is
            ' doubled to display it.
            If a = "&" Then
                a = "&&"
            End If
            Me.Controls(Math.Abs(x - bi)).Text = a
            Me.Controls(Math.Abs(x - bi)).Enabled = True
            ' For ButtonNumber 0, disables the lowercase letters and the symbols its filter
            ' rejects (~, %, ?), plus both Ctrl keys.
            If ButtonNumber = 0 Then
                Select Case x
                    Case 0, 5, 14 To 35, 40, 41, 42 To 46, 49, 51, 53
                        Me.Controls(Math.Abs(x - bi)).Enabled = False
                    Case Else
                End Select
            End If

            If a.StartsWith("Back") Then
                Me.Controls(Math.Abs(x - bi)).Font = buttonfontbackspace
            Else
                Me.Controls(Math.Abs(x - bi)).Font = buttonfont
            End If
        Next

    End Sub

    ''' <summary>
    ''' Toggles control mode. Turning it off redraws the layer ShiftFlag selects; turning it on
    ''' relabels the keys with ControlString.
    ''' </summary>
    Private Sub DrawControl()
        Dim x
        If ControlButtonFlag = True Then
            ControlButtonFlag = False
            If ShiftFlag = False Then
                DrawTextUpper()
            Else
                DrawTextLower()
            End If
            Exit Sub
        End If
        ControlButtonFlag = True
        For x = 0 To bi
            Select Case x
                ' This loop indexes Controls directly, so ControlString(x) labels Controls(x).
                ' Keys with no control name are disabled and blanked.
                Case 4 To 6, 16, 17, 41, 43 To 46, 48 To 50, 52, 53
                    Me.Controls.Item(x).enabled = False
                    Me.Controls.Item(x).text = ControlString(x)
                ' Controls 0 to 3, 14, 15 and 40 are the Ctrl, Space, Shift, Done and Backspace
                ' keys (m_items 53 down to 50, 39, 38 and 13). They keep their captions.
                Case 0 To 3, 14, 15, 40
                    Me.Controls.Item(x).enabled = True
                Case Else
                    Me.Controls.Item(x).text = ControlString(x)
                    Me.Controls.Item(x).font = buttonfontcontrol
                    Me.Controls.Item(x).Enabled = True
            End Select
        Next
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''''''''''''''''''''''''''''' CONTROL FUNCTION and STRING''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub FormControl()
        Dim x
        ' Sized to bi + 1 entries, one per button. Unnamed keys get a single space.
        ReDim ControlString(bi)
        For x = 0 To bi
            ControlString(x) = " "
        Next
        ' Indices are Controls positions. For example, 7 is m_items 46, which str1 maps to "M",
        ' hence "^M"; 51 is m_items 2, the "2" key that stands for "@".
        ControlString(51) = "NUL" + vbNewLine + "^@" 'SPACE
        ControlString(47) = "RS" + vbNewLine + "^^"
        ControlString(42) = "US" + vbNewLine + "^_"
        ControlString(39) = "DC1" + vbNewLine + "^Q"
        ControlString(38) = "ETB" + vbNewLine + "^W"
        ControlString(37) = "ENQ" + vbNewLine + "^E"
        ControlString(36) = "DC2" + vbNewLine + "^R"
        ControlString(35) = "DC4" + vbNewLine + "^T"
        ControlString(34) = "EM" + vbNewLine + "^Y"
        ControlString(33) = "NAK" + vbNewLine + "^U"
        ControlString(32) = "HT" + vbNewLine + "^I"
        ControlString(31) = "SI" + vbNewLine + "^O"
        ControlString(30) = "DLE" + vbNewLine + "^P"
        ControlString(29) = "ESC" + vbNewLine + "^["
        ControlString(28) = "GS" + vbNewLine + "^]"
        ControlString(27) = "FS" + vbNewLine + "^\"
        ControlString(26) = "SOH" + vbNewLine + "^A"
        ControlString(25) = "DC3" + vbNewLine + "^S"
        ControlString(24) = "EOT" + vbNewLine + "^D"
        ControlString(23) = "ACK" + vbNewLine + "^F"
        ControlString(22) = "BEL" + vbNewLine + "^G"
        ControlString(21) = "BS" + vbNewLine + "^H"
        ControlString(20) = "LF" + vbNewLine + "^J"
        ControlString(19) = "VT" + vbNewLine + "^K"
        ControlString(18) = "FF" + vbNewLine + "^L"
        ControlString(13) = "SUB" + vbNewLine + "^Z"
        ControlString(12) = "CAN" + vbNewLine + "^X"
        ControlString(11) = "ETX" + vbNewLine + "^C"
        ControlString(10) = "SYN" + vbNewLine + "^V"
        ControlString(9) = "STX" + vbNewLine + "^B"
        ControlString(8) = "SO" + vbNewLine + "^N"
        ControlString(7) = "CR" + vbNewLine + "^M"

    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''' EXTRACT DATA '''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Private Function ExtractData() As Boolean
        Dim i As Byte, j As Byte

        i = 0
        ' A "^" and the character after it count as one byte, so "^M^JAB" counts 4 and "^^"
        ' counts 1. A function key inserted from the combo box, such as "{F10}", counts 5.
        For j = 1 To tb1.TextLength
            If Mid(tb1.Text, j, 1) = "^" Then
                j = j + 1
            End If
            i = i + 1
        Next
        ' Text over 10 bytes is rejected with a message, and the form stays open.
        If i > 10 Then 'Number of allowed bytes=10
            MsgBox("Limit of 10 characters")
            Return False
        End If
        ' Copies the text into the Form1 field chosen by ButtonNumber. Values outside 3 to 15
        ' write no field but still return True.
        Select Case ButtonNumber
            Case 3
                Form1.MsrDataPreamble.Text = tb1.Text
            Case 4
                Form1.MsrDataPostamble.Text = tb1.Text
            Case 5
                Form1.Track1Preamble.Text = tb1.Text
            Case 6
                Form1.Track1Postamble.Text = tb1.Text
            Case 7
                Form1.Track2Preamble.Text = tb1.Text
            Case 8
                Form1.Track2Postamble.Text = tb1.Text
            Case 9
                Form1.Track3Preamble.Text = tb1.Text
            Case 10
                Form1.Track3Postamble.Text = tb1.Text
            Case 11
                Form1.TrackSeparator.Text = tb1.Text
            Case 12
                Form1.EndofDataTerminator.Text = tb1.Text
            Case 13
                Form1.iButtonPreamble.Text = tb1.Text
            Case 14
                Form1.iButtonPostamble.Text = tb1.Text
            Case 15
                Form1.iButtonLiftOff.Text = tb1.Text
        End Select
        ' Form1 is re-enabled on a successful entry, just as ExitForm2 does on cancel.
        Form1.Enabled = True
        Return True
    End Function

    Private Sub Form2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is cancelled and the form hidden instead, so the buttons and ControlString built
        ' once stay valid for the next use.
        e.Cancel = True
        ExitForm2()
    End Sub
    ''' <summary>
    ''' Discards the current text, hides the keyboard and gives control back to Form1.
    ''' </summary>
    Public Sub ExitForm2()
        tb1.Text = ""
        Me.Hide()
        Form1.Enabled = True
    End Sub

End Class
