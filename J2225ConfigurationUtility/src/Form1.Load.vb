' Sets up the configuration form when it loads and routes each preamble, postamble, separator and
' terminator button to a shared editor. The load handler quits if another copy is running, fills
' the delay list, sets default checkbox states and lays out the progress panel. It then reads a
' two-byte delay value from EEPROM between SetProgramMode and ResetProgramMode. If NCflag is False
' it reads the firmware revision and loads settings from the device; otherwise it marks the device
' as not connected and disables the load, save and related controls. Each edit button passes
' ShowEdit a distinct number from 3 to 15, with its text box contents and a title.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses on Button3_Click, Button4_Click and Button6_Click
    ''' below can bind to their Click events.
    ''' </summary>
    Public WithEvents Button4 As System.Windows.Forms.Button
    Public WithEvents Button3 As System.Windows.Forms.Button
    Public WithEvents Button6 As System.Windows.Forms.Button

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Ends at once when another process with this executable's name is already running, so only
        ' one copy drives the device.
        If Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length > 1 Then End
        CheckForHealth()
        CheckForDimWake()

        'setup end-of-string stuff
        Delay.Items.Add("None")
        ' Index 0 is "None" and index n holds "n ms", so the selected index equals the delay in
        ' milliseconds, from 1 to 254; a Byte counter covers this range without overflow.
        For X As Byte = 1 To 254 Step 1
            Delay.Items.Add(X & " ms")
            Delay.SelectedIndex = 0
            Delay.SelectionLength = 0
        Next

        'Beep on enable by default (can be changed within software) 
        Text = Text & "  " & version
        Form2.MakeKeyBoard()
        BeepOn.Checked = True
        ErrBeepOff.Checked = True
        LRC.Checked = False
        Sentinels.Checked = True
        Track1.Checked = True
        Track2.Checked = True
        Track3.Checked = False
        iButtonRawData.Checked = True

        'set defaults for no card connection cases
        Delay.SelectedIndex = 0
        Keyboard.SelectedIndex = 0
        Normal.Select()
        Panel1.Width = 304
        Panel1.Height = 132
        ProgressBar1.Width = 261
        ProgressBar1.Height = 25
        ProgressBar1.Top = 74
        ProgressBar1.Left = 21
        ' Centres the panel over the tab control; "/" gives a Double that is rounded on
        ' assignment, e.g. a tab control height of 400 gives Top + 200 - 66 = Top + 134.
        Panel1.Top = TabControl1.Top + ((TabControl1.Height / 2) - (Panel1.Height / 2))
        Panel1.Left = TabControl1.Left + ((TabControl1.Width / 2) - (Panel1.Width / 2))
        Label2.Width = ProgressBar1.Width
        Label2.Height = 13
        Label2.Top = 37
        Label2.Left = ProgressBar1.Left
        ' Keeps the label at least as wide as the progress bar and one text line high, whatever
        ' its text.
        Label2.MinimumSize = New Size(261, 13)
        Label2.TextAlign = ContentAlignment.MiddleCenter

        'make sure image is correct for first tab only
        TabControl1_SelectedIndexChanged(Nothing, Nothing)

        'set the correct programming mode
        SetProgramMode()

        'Get number of tx delay ms (EEPROM -> LocationAddr: 156) in hex format
        dcp1 = ReadEEProm(157, 1) ' Read high byte
        dcp2 = ReadEEProm(156, 1) ' Read low byte
        ' Combines the high and low bytes, halves, subtracts one and doubles, then splits the
        ' result back into bytes. For example, high 0 and low 10 give 5, then 4, then 8, so dcp2
        ' becomes 8 and dcp1 becomes 0. An odd sum halved by "/" is rounded to the nearest even
        ' whole number on conversion to UInt16.
        Dim dcp As UInt16 = ((dcp1 * 256 + dcp2) / 2) 'high byte * 256 (or high bit shifted left 8 times) + low byte
        dcp -= 1
        dcp = dcp * 2
        dcp2 = dcp And 255           ' get current ms delay from eeprom
        dcp1 = (dcp \ 256) And 255

        ResetProgramMode()

        If NCflag = False Then
            GetFirmwareRev()
            ' The click handler is called directly with Nothing arguments, so it must not rely on
            ' sender or e.
            LoadfromMSR_Click(Nothing, Nothing)
            Panel2.Show()
        Else
            ' On this path the settings stay at the defaults set earlier, since nothing is loaded
            ' from the device.
            Label1.Text = "DEVICE NOT CONNECTED"
            LoadFromMSR.Enabled = False
            SaveToMSR.Enabled = False
            Button5.Enabled = False
            GroupBox17.Enabled = False
        End If
        'reset the device to normal programming mode
        ResetProgramMode()

        ' Panel2 is shown on both the connected and not-connected paths.
        Panel2.Show()
    End Sub

    Private Sub btnMsrDataPreamble_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMsrDataPreamble.Click
        ShowEdit(3, MsrDataPreamble.Text, True, "MSR Preamble Data")
    End Sub

    Private Sub btnMsrDataPostamble_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMsrDataPostamble.Click
        ShowEdit(4, MsrDataPostamble.Text, True, "MSR Postamble Data")
    End Sub
    Private Sub btnTrack1Preamble_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrack1Preamble.Click
        ShowEdit(5, Track1Preamble.Text, True, "Track 1 Preamble Data")
    End Sub

    Private Sub btnTrack1Postamble_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrack1Postamble.Click
        ShowEdit(6, Track1Postamble.Text, True, "Track 1 Postamble Data")
    End Sub

    Private Sub btnTrack2Preamble_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrack2Preamble.Click
        ShowEdit(7, Track2Preamble.Text, True, "Track 2 Preamble Data")
    End Sub

    Private Sub btnTrack2Postamble_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrack2Postamble.Click
        ShowEdit(8, Track2Postamble.Text, True, "Track 2 Postamble Data")
    End Sub

    Private Sub btnTrack3Preamble_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrack3Preamble.Click
        ShowEdit(9, Track3Preamble.Text, True, "Track 3 Preamble Data")
    End Sub

    Private Sub btnTrack3Postamble_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrack3Postamble.Click
        ShowEdit(10, Track3Postamble.Text, True, "Track 3 Postamble Data")
    End Sub

    Private Sub btnTrackSeparator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrackSeparator.Click
        ShowEdit(11, TrackSeparator.Text, True, "Track Separator")
    End Sub

    Private Sub btnEndofDataTerminator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEndofDataTerminator.Click
        ShowEdit(12, EndofDataTerminator.Text, True, "End of Data Terminator")
    End Sub

    ''' <summary>
    ''' Button3, Button4 and Button6 follow the same pattern for the iButton fields, using numbers
    ''' 13, 14 and 15.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ShowEdit(13, iButtonPreamble.Text, True, "iButton Preamble")
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ShowEdit(14, iButtonPostamble.Text, True, "iButton Postamble")
    End Sub

    Private Sub Button6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button6.Click
        ShowEdit(15, iButtonLiftOff.Text, True, "iButton LiftOff")
    End Sub


End Class
