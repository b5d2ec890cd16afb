' Handles the settings page of Form1: it fills the MSR setting controls with mode defaults, saves
' and loads them as a text file, and writes them to the MSR EEPROM with a read-back check. The
' file and the EEPROM follow the same broad order: the on/off settings and delay come first, then
' the thirteen special-character fields in one fixed order, then the keyboard index and the
' iButton data mode. Every EEPROM write sits between SetProgramMode and ResetProgramMode.
' WriteEEprom skips bytes that already hold the wanted value. ConvertControl turns caret notation
' into the fixed 10-byte blocks that the EEPROM writer expects.
Imports System.IO
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens Form2 as the editor for one field: ButtonNumber records which button asked, the label
    ''' gets the heading and the text box gets the current data. Buttons numbered 3 to 12 are
    ''' refused while OPOS is checked, so Bnum 5 in that mode only shows the message box. Form1 is
    ''' left disabled on return, and nothing in this method enables it again.
    ''' </summary>
    Public Sub ShowEdit(ByVal Bnum, ByVal ShowData, ByVal MSRAdvancef, ByVal heading)
        If Bnum >= 3 And Bnum <= 12 And OPOS.Checked = True Then
            MsgBox("Advanced Data can not be modified in OPOS mode")
            Exit Sub
        End If
        Me.Enabled = False
        ButtonNumber = Bnum
        Form2.Lb1.Text = heading
        Form2.tb1.Text = ShowData
        Form2.tb1.SelectionStart = 0
        ' Selecting 99 characters from position 0 covers the whole text of any field up to that
        ' length, so the first keystroke replaces it.
        Form2.tb1.SelectionLength = 99
        Form2.DrawTextUpper()
        Form2.Show()
        Form2.BringToFront()
        ' Lets Form2 paint and come to the front before this handler returns.
        Application.DoEvents()

    End Sub


    ''' <summary>
    ''' Empties all thirteen special-character fields; the check boxes, delay, keyboard and mode
    ''' choices keep their values.
    ''' </summary>
    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        MsrDataPreamble.Text = ""                             'Special char data: preamble and postamble
        MsrDataPostamble.Text = ""
        Track1Preamble.Text = ""
        Track1Postamble.Text = ""
        Track2Preamble.Text = ""
        Track2Postamble.Text = ""
        Track3Preamble.Text = ""
        Track3Postamble.Text = ""
        TrackSeparator.Text = ""
        EndofDataTerminator.Text = ""
        iButtonPreamble.Text = ""
        iButtonPostamble.Text = ""
        iButtonLiftOff.Text = ""

    End Sub


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        TabControl1.SelectedIndex = 0  'Move to main screen

    End Sub

    ''' <summary>
    ''' Closing the window takes the same exit path as the exit button. That path writes the two dcp
    ''' values to the EEPROM, may start helper programs, and ends the process with End.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ExitProgram_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Escape, Chr(27), returns the tab control to page 0; every other key is ignored.
    ''' </summary>
    Public Sub CheckEsc(ByVal data)

        If data = Chr(27) Then
            TabControl1.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Each KeyPress handler below only forwards the key to CheckEsc, so Escape works whichever
    ''' settings button has focus.
    ''' </summary>
    Private Sub btnOK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnOK.KeyPress
        CheckEsc(e.KeyChar)
    End Sub

    Private Sub btnMsrDataPreamble_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnMsrDataPreamble.KeyPress
        CheckEsc(e.KeyChar)
    End Sub

    Private Sub btnMsrDataPostamble_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnMsrDataPostamble.KeyPress
        CheckEsc(e.KeyChar)
    End Sub

    Private Sub btnTrack1Preamble_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnTrack1Preamble.KeyPress
        CheckEsc(e.KeyChar)
    End Sub

    Private Sub btnTrack1Postamble_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnTrack1Postamble.KeyPress
        CheckEsc(e.KeyChar)
    End Sub

    Private Sub btnTrack2Preamble_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnTrack2Preamble.KeyPress
        CheckEsc(e.KeyChar)
    End Sub

    Private Sub btnTrack2Postamble_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnTrack2Postamble.KeyPress
        CheckEsc(e.KeyChar)
    End Sub

    Private Sub btnTrack3Preamble_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnTrack3Preamble.KeyPress
        CheckEsc(e.KeyChar)
    End Sub

    Private Sub btnTrack3Postamble_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnTrack3Postamble.KeyPress
        CheckEsc(e.KeyChar)
    End Sub

    Private Sub btnTrackSeparator_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnTrackSeparator.KeyPress
        CheckEsc(e.KeyChar)
    End Sub
    Private Sub btnEndofDataTerminator_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnEndofDataTerminator.KeyPress
        CheckEsc(e.KeyChar)
    End Sub

    Private Sub Button3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Button3.KeyPress
        CheckEsc(e.KeyChar)
    End Sub

    Private Sub Button4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Button4.KeyPress
        CheckEsc(e.KeyChar)
    End Sub
    ''' <summary>
    ''' Loads the OPOS defaults. The MSR preamble is ^Q^R^S^T, which ConvertControl turns into bytes
    ''' 17 to 20. Tracks are separated by ^[ (27) and the data ends with ^M (13). All tracks and
    ''' sentinels are on, LRC is off, the delay index is 3 and both beeps are on. The handler does
    ''' not test OPOS.Checked, so it runs on every change of that state, checked or unchecked, and
    ''' overwrites any edited fields.
    ''' </summary>
    Private Sub OPOS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPOS.CheckedChanged
        MsrDataPreamble.Text = "^Q^R^S^T"        'Special char data: preamble and postamble
        EndofDataTerminator.Text = "^M"
        TrackSeparator.Text = "^["

        MsrDataPostamble.Text = ""
        Track1Preamble.Text = ""
        Track1Postamble.Text = ""
        Track2Preamble.Text = ""
        Track2Postamble.Text = ""
        Track3Preamble.Text = ""
        Track3Postamble.Text = ""

        Sentinels.Checked = True
        LRC.Checked = False
        Track1.Checked = True
        Track2.Checked = True
        Track3.Checked = True
        ' The iButton defaults are the same in both modes.
        iButtonPreamble.Text = "||||||"                   'Special char data: preamble 
        iButtonPostamble.Text = "`"                      'Special char data: Postamble
        iButtonLiftOff.Text = "||||||`"
        Delay.SelectedIndex = 3
        BeepOn.Checked = True
        ErrBeepOn.Checked = True

    End Sub

    ''' <summary>
    ''' Sets the same defaults as the OPOS handler, except that the MSR preamble and track separator
    ''' are empty, leaving only ^M as terminator. Like that handler, it runs on any change of
    ''' Normal.Checked, in either direction.
    ''' </summary>
    Private Sub Normal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Normal.CheckedChanged

        MsrDataPreamble.Text = ""                    'Special char data: preamble 
        EndofDataTerminator.Text = "^M"
        TrackSeparator.Text = ""

        MsrDataPostamble.Text = ""
        Track1Preamble.Text = ""
        Track1Postamble.Text = ""
        Track2Preamble.Text = ""
        Track2Postamble.Text = ""
        Track3Preamble.Text = ""
        Track3Postamble.Text = ""

        iButtonPreamble.Text = "||||||"                   'Special char data: preamble 
        iButtonPostamble.Text = "`"                      'Special char data: Postamble
        iButtonLiftOff.Text = "||||||`"

        Sentinels.Checked = True
        LRC.Checked = False
        Track1.Checked = True
        Track2.Checked = True
        Track3.Checked = True
        Delay.SelectedIndex = 3
        BeepOn.Checked = True
        ErrBeepOn.Checked = True

    End Sub

    ''' <summary>
    ''' Writes dcp1 to address 157 and dcp2 to 156 inside one program-mode session, then starts each
    ''' helper program whose flag is set. The folder test picks the x86 Program Files path when that
    ''' folder exists on the current drive, and the plain path otherwise. The End statement that
    ''' follows stops the process at once, so no code after a call to this method runs.
    ''' </summary>
    Private Sub ExitProgram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitProgram.Click
        SetProgramMode()
        WriteEEprom(dcp1, 157)
        WriteEEprom(dcp2, 156)
        ResetProgramMode()
        If Health = True Then
            If Directory.Exists("\program files (x86)") Then
                System.Diagnostics.Process.Start("c:\program files (x86)\j2 retail systems\health\j2 health controller.exe")
            Else
                System.Diagnostics.Process.Start("c:\program files\j2 retail systems\health\j2 health controller.exe")
            End If
        End If
        If DimWake = True Then
            If Directory.Exists("\program files (x86)") Then
                System.Diagnostics.Process.Start("c:\program files (x86)\j2 retail systems\dimwake\dimwake.exe")
            Else
                System.Diagnostics.Process.Start("c:\program files\j2 retail systems\dimwake\dimwake.exe")
            End If
        End If
        End

    End Sub

    Private Sub LoadFromFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadFromFile.Click


        ' Clearing the name makes the dialog open without the last chosen file; Cancel then leaves
        ' every setting untouched.
        OpenFileDialog1.FileName = ""


        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        Dim infile As New IO.StreamReader(OpenFileDialog1.FileName)
        Dim indata As String = ""
        Dim iindex As Byte

        Dim msg1 As String
        ' Reads the key=value lines up to and including the delay line, which ends them.
        Do

            indata = infile.ReadLine()
            ' Math.Max turns the -1 that IndexOf returns for a line without "=" into 0.
            iindex = Math.Max(indata.IndexOf("="), 0)

            ' IndexOf is 0-based and Mid is 1-based, so the key is the first iindex characters and
            ' the value starts at iindex + 2. Example: "beep=yes" gives iindex 4, key "beep",
            ' value "yes". A line without "=" gives an empty key and is skipped.
            msg1 = Mid(indata, 1, iindex)

            Select Case msg1
                Case "errbeep"
                    ' Any value other than "yes" selects the off button; the same rule holds for
                    ' beep, sentinels and the three tracks.
                    If Mid(indata, iindex + 2) = "yes" Then
                        ErrBeepOn.Checked = True
                    Else
                        ErrBeepOff.Checked = True
                    End If

                Case "beep"
                    If Mid(indata, iindex + 2) = "yes" Then
                        BeepOn.Checked = True
                    Else
                        BeepOff.Checked = True
                    End If

                ' Changing the emulation fires the mode handler, which resets beeps, tracks, delay
                ' and all text fields to that mode's defaults. Beeps read from earlier lines are
                ' put back; the text fields are read again after this loop.
                Case "emulation"
                    Dim beepwasoff As Boolean = BeepOff.Checked, errbeepwasoff As Boolean = ErrBeepOff.Checked
                    If Mid(indata, iindex + 2) = "normal" Then
                        Normal.Checked = True
                    Else
                        OPOS.Checked = True
                    End If
                    If beepwasoff Then BeepOff.Checked = True
                    If errbeepwasoff Then ErrBeepOff.Checked = True

                Case "sendlrc"
                    ' This key is tested for "no" instead, so any other value, including "yes",
                    ' checks LRC.
                    If Mid(indata, iindex + 2) = "no" Then
                        LRC.Checked = False
                    Else
                        LRC.Checked = True
                    End If
                Case "sendsentinels"
                    If Mid(indata, iindex + 2) = "yes" Then
                        Sentinels.Checked = True
                    Else
                        Sentinels.Checked = False
                    End If
                Case "track1enable"
                    If Mid(indata, iindex + 2) = "yes" Then
                        Track1.Checked = True
                    Else
                        Track1.Checked = False
                    End If


                Case "track2enable"
                    If Mid(indata, iindex + 2) = "yes" Then
                        Track2.Checked = True
                    Else
                        Track2.Checked = False
                    End If

                Case "track3enable"
                    If Mid(indata, iindex + 2) = "yes" Then
                        Track3.Checked = True
                    Else
                        Track3.Checked = False
                    End If

                Case "delay"
                    ' The text after "=" is converted to an index, so "delay=3" selects item 3.
                    ' SelectionLength 0 then clears any text highlighting in the box.
                    Delay.SelectedIndex = Mid(indata, iindex + 2)
                    Delay.SelectionLength = 0

                Case Else
                    ' Empty keys and unknown keys fall through here and are ignored. DimTimeout
                    ' and Brightness set the DimTimeout and PWM_Duty values that SavetoFile writes
                    ' back.
                    If msg1 = "" Then

                    ElseIf msg1 = "DimTimeout" Then
                        DimTimeout = CInt(Mid(indata, iindex + 2))
                    ElseIf msg1 = "Brightness" Then
                        PWM_Duty = CInt(Mid(indata, iindex + 2))
                    End If

            End Select
        Loop Until msg1 = "delay"


        ' The ten lines after the delay line carry no keys and are assigned purely by position, in
        ' the order SavetoFile writes them. One missing or extra line shifts every later field.
        MsrDataPreamble.Text = infile.ReadLine()
        MsrDataPostamble.Text = infile.ReadLine()
        Track1Preamble.Text = infile.ReadLine()
        Track1Postamble.Text = infile.ReadLine()
        Track2Preamble.Text = infile.ReadLine()
        Track2Postamble.Text = infile.ReadLine()
        Track3Preamble.Text = infile.ReadLine()
        Track3Postamble.Text = infile.ReadLine()
        TrackSeparator.Text = infile.ReadLine()
        EndofDataTerminator.Text = infile.ReadLine()

        indata = infile.ReadLine()

        ' A file that ends after the terminator line has "end" here. The iButton fields then get
        ' their mode defaults, and the keyboard and data-mode settings keep their current values.
        If indata = "end" Then  'fix for file save without ibuutonpreamble stuff
            iButtonPreamble.Text = "||||||"
            iButtonPostamble.Text = "`"
            iButtonLiftOff.Text = "||||||`"
            infile.Close()
            Exit Sub
        End If
        ' Otherwise this line and the next two are the iButton fields, followed by the keyboard
        ' index and the data mode.
        iButtonPreamble.Text = indata
        iButtonPostamble.Text = infile.ReadLine()
        iButtonLiftOff.Text = infile.ReadLine()
        ' A keyboard line that cannot be used as an index falls back to item 0.
        Try
            Keyboard.SelectedIndex = infile.ReadLine()
        Catch
            Keyboard.SelectedIndex = 0
        End Try
        Try
            indata = infile.ReadLine()
            ' "0" selects raw iButton data and anything else selects keyboard data; any exception
            ' in this step is ignored.
            If indata = "0" Then
                iButtonRawData.Checked = True
            Else
                iButtonKeyboardData.Checked = True
            End If
        Catch ex As Exception

        End Try
        infile.Close()
    End Sub

    ''' <summary>
    ''' The emulation line is written first so that loading, which resets the other settings and
    ''' the fields when the mode changes, reads them in afterwards. The delay line ends the
    ''' key=value lines.
    ''' </summary>
    Private Sub SavetoFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToFile.Click
        Dim iarray As New ArrayList
        iarray.Clear()

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        ' Settings are written as yes/no, and emulation as normal/opos, which are the spellings
        ' LoadFromFile tests for.
        If Normal.Checked = True Then
            iarray.Add("emulation=normal")
        Else
            iarray.Add("emulation=opos")
        End If
        If ErrBeepOn.Checked = True Then
            iarray.Add("errbeep=yes")
        Else
            iarray.Add("errbeep=no")
        End If
        If BeepOn.Checked = True Then
            iarray.Add("beep=yes")
        Else
            iarray.Add("beep=no")
        End If
        If LRC.Checked = True Then
            iarray.Add("sendlrc=yes")
        Else
            iarray.Add("sendlrc=no")
        End If
        If Sentinels.Checked = True Then
            iarray.Add("sendsentinels=yes")
        Else
            iarray.Add("sendsentinels=no")
        End If
        If Track1.Checked = True Then
            iarray.Add("track1enable=yes")
        Else
            iarray.Add("track1enable=no")
        End If
        If Track2.Checked = True Then
            iarray.Add("track2enable=yes")
        Else
            iarray.Add("track2enable=no")
        End If
        If Track3.Checked = True Then
            iarray.Add("track3enable=yes")
        Else
            iarray.Add("track3enable=no")
        End If
        ' DimTimeout and Brightness must come before the delay line, because the loader stops
        ' reading keys once it reaches delay.
        iarray.Add("DimTimeout=" & DimTimeout)
        iarray.Add("Brightness=" & PWM_Duty)
        iarray.Add("delay=" & Delay.SelectedIndex)
        ' The text fields follow without keys, in the exact order LoadFromFile assigns them.
        iarray.Add(MsrDataPreamble.Text)
        iarray.Add(MsrDataPostamble.Text)
        iarray.Add(Track1Preamble.Text)
        iarray.Add(Track1Postamble.Text)
        iarray.Add(Track2Preamble.Text)
        iarray.Add(Track2Postamble.Text)
        iarray.Add(Track3Preamble.Text)
        iarray.Add(Track3Postamble.Text)
        iarray.Add(TrackSeparator.Text)
        iarray.Add(EndofDataTerminator.Text)
        iarray.Add(iButtonPreamble.Text)
        iarray.Add(iButtonPostamble.Text)
        iarray.Add(iButtonLiftOff.Text)
        iarray.Add(Keyboard.SelectedIndex)
        If iButtonRawData.Checked = True Then
            iarray.Add("0")
        Else
            iarray.Add("1")
        End If
        ' LoadFromFile looks for "end" only where the iButton preamble would be. In a file that
        ' has those fields, this line follows the data mode and is never read.
        iarray.Add("end")


        ' StreamWriter replaces any existing file at the chosen path.
        Dim outfile As New IO.StreamWriter(SaveFileDialog1.FileName)
        For Each line As String In iarray
            outfile.WriteLine(line)
        Next
        outfile.Close()

    End Sub

    ''' <summary>
    ''' Writes every setting to the MSR EEPROM and then reads it back. Addresses 1 to 9 hold
    ''' errbeep, beep, normal mode, LRC, sentinels, tracks 1 to 3 and the delay index. Addresses 10
    ''' to 139 hold the thirteen text fields at 10 bytes each. Address 140 holds the keyboard index
    ''' and 141 the iButton data mode.
    ''' </summary>
    Private Sub SavetoMSR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToMSR.Click
        ' The form stays disabled, with the progress panel shown, until the write and verify
        ' finish or the user cancels at a verify error.
        Me.Enabled = False
        Dim address As Integer
        Dim iArray As New ArrayList
        Dim iArray2 As New ArrayList
        iArray.Clear()
        iArray2.Clear()
        ProgressBar1.Value = 0
        Panel1.Show()
        Label2.Text = "Saving to MSR"
        Application.DoEvents()

        Panel1.BringToFront()

        If ErrBeepOn.Checked = True Then
            iArray.Add(1)
        Else
            iArray.Add(0)
        End If
        If BeepOn.Checked = True Then
            iArray.Add(1)
        Else
            iArray.Add(0)
        End If
        ' Normal emulation is stored as 1 and OPOS as 0.
        If Normal.Checked = True Then
            iArray.Add(1)
        Else
            iArray.Add(0)
        End If
        ' LRC is stored inverted: checked writes 0 and unchecked writes 1.
        If LRC.Checked = True Then
            iArray.Add(0)
        Else
            iArray.Add(1)
        End If
        If Sentinels.Checked = True Then
            iArray.Add(1)
        Else
            iArray.Add(0)
        End If
        If Track1.Checked = True Then
            iArray.Add(1)
        Else
            iArray.Add(0)
        End If
        If Track2.Checked = True Then
            iArray.Add(1)
        Else
            iArray.Add(0)
        End If
        If Track3.Checked = True Then
            iArray.Add(1)
        Else
            iArray.Add(0)
        End If
        iArray.Add(Delay.SelectedIndex)
        iArray2.Add(ConvertControl(MsrDataPreamble.Text))
        iArray2.Add(ConvertControl(MsrDataPostamble.Text))
        iArray2.Add(ConvertControl(Track1Preamble.Text))
        iArray2.Add(ConvertControl(Track1Postamble.Text))
        iArray2.Add(ConvertControl(Track2Preamble.Text))
        iArray2.Add(ConvertControl(Track2Postamble.Text))
        iArray2.Add(ConvertControl(Track3Preamble.Text))
        iArray2.Add(ConvertControl(Track3Postamble.Text))
        iArray2.Add(ConvertControl(TrackSeparator.Text))
        iArray2.Add(ConvertControl(EndofDataTerminator.Text))
        iArray2.Add(ConvertControl(iButtonPreamble.Text))
        iArray2.Add(ConvertControl(iButtonPostamble.Text))
        iArray2.Add(ConvertControl(iButtonLiftOff.Text))

        SetProgramMode()
        ' One progress step per flag byte and one per text field: 9 + 13 = 22.
        ProgressBar1.Maximum = iArray.Count + iArray2.Count
        address = 1       ' Save Data to MSR 

        For Each x As Byte In iArray
            WriteEEprom(x, address)
            ProgressBar1.Value += 1
            address += 1  ' EEp location
        Next
        For Each line As String In iArray2
            ' Always writes 10 bytes, which relies on ConvertControl returning at least 10
            ' characters.
            For b As Byte = 1 To 10
                WriteEEprom(Asc(Mid(line, b, 1)), address)
                address += 1  ' EEp location
            Next
            ProgressBar1.Value += 1

        Next

        ' The keyboard index and data mode take the two addresses after the last text byte, 140
        ' and 141.
        WriteEEprom(Keyboard.SelectedIndex, address)
        address += 1  ' EEp location
        If iButtonRawData.Checked = True Then
            WriteEEprom(0, address)
        Else
            WriteEEprom(1, address)
        End If


        Label2.Text = "Verifying Saved Settings"
        Application.DoEvents()
        ProgressBar1.Value = 0
        ' Verification walks both lists again from address 1, so it covers addresses 1 to 139.
        address = 1
        For Each x As Byte In iArray
            If x <> ReadEEProm(address, 0) Then
                ' On a mismatch, OK moves on to the next byte. Cancel ends program mode, sets
                ' FlagCancel and returns without checking the rest.
                If MsgBox("Verify ERROR  good = " & Hex(x) & "  bad = " & Hex(ReadEEProm(address, 0)) & "     address = " & Hex(address), MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                    ResetProgramMode()
                    Panel1.Hide()
                    FlagCancel = True
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            ProgressBar1.Value += 1
            address += 1                         ' EEp location
        Next


        For Each line As String In iArray2
            For b As Byte = 1 To 10
                If ReadEEProm(address, 0) <> Asc(Mid(line, b, 1)) Then
                    If MsgBox("Verify ERROR  good = " & Asc(Mid(line, b, 1)) & "  bad = " & Hex(ReadEEProm(address, 0)) & "     address = " & Hex(address), MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                        ResetProgramMode()
                        Panel1.Hide()
                        FlagCancel = True
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                address += 1  ' EEp location
            Next
            ProgressBar1.Value += 1

        Next
        ' On the normal path, program mode is closed only after both the write and the verify
        ' passes.
        ResetProgramMode()

        Panel1.Hide()
        Me.Enabled = True
    End Sub


    ''' <summary>
    ''' Reads the current byte first and sends the write command, followed by a PollRdy wait, only
    ''' when the value differs from x. Unchanged settings therefore cost no write.
    ''' </summary>
    Public Sub WriteEEprom(ByVal x As Byte, ByVal address As Integer)
        Dim ah, al As Byte
        Dim readback As Byte

        ' Only bits 8 and 9 go to the high byte and bits 0 to 7 to the low byte. Address 300
        ' (&H12C) gives ah 1 and al &H2C; bits above 9 are dropped.
        ah = ((address And &H300) / 256)
        al = address And &HFF

        readback = Sendtoatmelx(&HA0, ah, al, 0, "r")
        If readback <> x Then
            Sendtoatmelx(&HC0, ah, al, x, "n")
            PollRdy()
        End If
    End Sub

    ''' <summary>
    ''' Converts caret notation to control characters and pads the result to at least 10 characters
    ''' with Chr(255), so each field fills one fixed 10-byte block in the reader's memory. Example:
    ''' "^Q^R^S^T" becomes Chr(17), Chr(18), Chr(19), Chr(20) followed by six Chr(255); an empty
    ''' field becomes ten Chr(255).
    ''' </summary>
    Function ConvertControl(ByVal data As String) As String
        Dim tempstr, tempstr2 As String
        tempstr = ""
        tempstr2 = ""
        Dim temp As Integer

        ' The loop bound is data.Length, read once when the loop starts; an empty string skips the
        ' loop and yields ten Chr(255).
        For a As Byte = 1 To data.Length
            If Mid(data, a, 1) = "^" AndAlso Mid(data, a + 1, 1) >= "@" Then
                ' The character after "^" maps to its code minus 64, so "^M" gives 13 and "^["
                ' gives 27. A "^" at the end or before a character below "@" is kept as it is.
                temp = Asc(Mid(data, a + 1, 1)) - 64
                tempstr += Chr(temp)
                ' This step skips the letter just consumed, and the loop's own step then moves to
                ' the character after the pair.
                a += 1
            Else
                tempstr += Mid(data, a, 1)
            End If
        Next

        For a As Byte = 1 To 10
            tempstr2 += Chr(255)
        Next


        ' Shorter results are filled up to 10 characters with the 255 filler built above. Longer
        ' ones are returned whole, and only their first 10 characters are written.
        If tempstr.Length < 10 Then
            ' For "^M" the converted text has length 1, so nine filler characters are appended.
            tempstr += Mid(tempstr2, 1, 10 - tempstr.Length)
        End If
        Return tempstr

    End Function

End Class
