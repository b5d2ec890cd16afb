' Reads and writes a card reader's settings, counters, firmware and fuse bytes through
' Sendtoatmelx, using command bytes from the Atmel AVR serial programming instruction set. Each
' device handler wraps its work in SetProgramMode and ResetProgramMode. LoadfromMSR_Click walks
' the EEPROM in a fixed address order, relying on ReadEEProm and GetEEPromString to advance the
' shared address counter ead and the shared ProgressBar1. Writes are followed by a verify step or
' a read-back, so the form reflects what the device now holds.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Settings sit at fixed addresses: flags and delay at 1–9, thirteen 10-byte strings at 10–139,
    ''' then keyboard, iButton mode and counters at 140–157. Each read adds one to ProgressBar1, 156
    ''' reads in all, which stays under the Maximum of 160.
    ''' </summary>
    Private Sub LoadfromMSR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadFromMSR.Click
        Me.Enabled = False
        ProgressBar1.Maximum = 160
        ProgressBar1.Value = 0
        Panel1.Show()
        Label2.Text = "Retrieving Settings"
        System.Windows.Forms.Application.DoEvents()
        Panel1.BringToFront()

        SetProgramMode()
        ' ead is the running address and each ReadEEProm call increments it, so the reads below
        ' must stay in this order to land on addresses 1 through 9.
        ead = 1
        If ReadEEProm(ead, 1) = 1 Then
            ErrBeepOn.Checked = True
        Else
            ErrBeepOff.Checked = True
        End If
        If ReadEEProm(ead, 1) = 1 Then
            BeepOn.Checked = True
        Else
            BeepOff.Checked = True
        End If
        If ReadEEProm(ead, 1) = 1 Then
            Normal.Checked = True
        Else
            OPOS.Checked = True
        End If

        'To change the polarity, reverse the existing checked condition.
        If ReadEEProm(ead, 1) = 1 Then
            LRC.Checked = False
        Else
            LRC.Checked = True
        End If

        If ReadEEProm(ead, 1) = 1 Then
            Sentinels.Checked = True
        Else
            Sentinels.Checked = False
        End If

        If ReadEEProm(ead, 1) = 1 Then
            Track1.Checked = True
        Else
            Track1.Checked = False
        End If
        If ReadEEProm(ead, 1) = 1 Then
            Track2.Checked = True
        Else
            Track2.Checked = False
        End If

        If ReadEEProm(ead, 1) = 1 Then
            Track3.Checked = True
        Else
            Track3.Checked = False
        End If

        ' The byte at address 9 is used directly as the list index. A value outside the list, such
        ' as an erased 255, selects "None".
        Try
            Delay.SelectedIndex = ReadEEProm(ead, 1)
        Catch
            Delay.SelectedIndex = 0
        End Try

        ' The preamble is at 10–19 and the postamble at 20–29, continuing in steps of ten up to
        ' the terminator at 100–109; reordering these lines would swap fields.
        MsrDataPreamble.Text = GetEEPromString()
        MsrDataPostamble.Text = GetEEPromString()
        Track1Preamble.Text = GetEEPromString()
        Track1Postamble.Text = GetEEPromString()
        Track2Preamble.Text = GetEEPromString()
        Track2Postamble.Text = GetEEPromString()
        Track3Preamble.Text = GetEEPromString()
        Track3Postamble.Text = GetEEPromString()
        TrackSeparator.Text = GetEEPromString()
        EndofDataTerminator.Text = GetEEPromString()

        ' The iButton strings continue at 110, 120 and 130, which leaves ead at 140.
        iButtonPreamble.Text = GetEEPromString()
        iButtonPostamble.Text = GetEEPromString()
        iButtonLiftOff.Text = GetEEPromString()

        Try
            ' From here addresses are passed explicitly, so ead still increments but is no longer
            ' used. An out-of-range byte makes SelectedIndex throw; the catch calls WriteEEprom
            ' with 0 and 140 and falls back to the first entry.
            Keyboard.SelectedIndex = ReadEEProm(140, 1)
        Catch
            WriteEEprom(0, 140)
            Keyboard.SelectedIndex = 0
        End Try
        If ReadEEProm(141, 1) = 0 Then
            iButtonRawData.Checked = True
        Else
            iButtonKeyboardData.Checked = True
        End If

        PWM_Duty = ReadEEProm(143, 1)
        DimTimeout = ReadEEProm(144, 1)
        ' Four bytes form a little-endian 32-bit count with 148 most significant: 145=0x10,
        ' 146=0x01 and zeros at 147 and 148 give 0x0110 = 272 hours.
        HourCount = ReadEEProm(148, 1)
        HourCount = (HourCount << 8) + ReadEEProm(147, 1)
        HourCount = (HourCount << 8) + ReadEEProm(146, 1)
        HourCount = (HourCount << 8) + ReadEEProm(145, 1)
        MinuteCount = ReadEEProm(149, 1)

        ' The AC count uses 151 as the high byte and 150 as the low byte, but only the DC count is
        ' displayed.
        ACpowercycles = ReadEEProm(151, 1)
        ACpowercycles <<= 8
        ACpowercycles += ReadEEProm(150, 1)

        DCpowercycles = ReadEEProm(157, 1)
        DCpowercycles <<= 8
        DCpowercycles += ReadEEProm(156, 1)
        ' The stored DC count is halved for display: bytes 0x00 and 0x0A give 10, shown as 5 power
        ' cycles.
        DCpowercycles >>= 1

        PowerUps = ReadEEProm(152, 1)
        ' The byte is widened to UShort before shifting because VB masks a Byte shift count by 7,
        ' so shifting a Byte by 8 would shift by 0.
        PowerUps += CUShort(ReadEEProm(153, 1)) << 8

        PowerDowns = ReadEEProm(154, 1)
        PowerDowns += CUShort(ReadEEProm(155, 1)) << 8

        Label3.Text = "Power-On Hours = " & HourCount
        Label11.Text = "Power Cycles = " & DCpowercycles

        If DimTimeout = 0 Then
            Label5.Text = "Disabled"
        Else
            Label5.Text = "Dim Timeout = " & DimTimeout & " Minutes"
        End If
        ' Duty is stored in 5% steps, so a stored 10 shows as 50%.
        Label10.Text = "Dim Brightness = " & PWM_Duty * 5 & "%"

        ResetProgramMode()
        Panel1.Hide()
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Reads ten consecutive bytes starting at ead. It skips 0xFF and writes control codes in caret
    ''' form: byte 13 becomes "^M" because 13 + 64 = 77, "M". Ten 0xFF bytes give an empty string.
    ''' </summary>
    Function GetEEPromString() As String
        Dim retstring As String = ""
        Dim data As Byte
        For i As Byte = 1 To 10
            data = ReadEEProm(ead, 1)
            If Not data = &HFF Then
                If data < 32 Then
                    data += 64
                    retstring += "^"
                End If
                retstring += Chr(data)
            End If
        Next
        Return retstring
    End Function
    ''' <summary>
    ''' The address is split into bits 8–9 (0–3) and a low byte for command &amp;HA0, the AVR EEPROM
    ''' read, and bits above 9 are dropped; 140 sends 0 and 140. ead is incremented whatever address
    ''' was passed. When incit = 1, ProgressBar1 also advances, and it throws if pushed past
    ''' Maximum.
    ''' </summary>
    Function ReadEEProm(ByVal address, ByVal incit) As Byte
        Dim back As Byte
        Dim addrbyte1 As Byte
        addrbyte1 = (address And &H300) / &H100
        Dim addrbyte2 As Byte
        addrbyte2 = (address And &HFF)
        back = Sendtoatmelx(&HA0, addrbyte1, addrbyte2, &H0, "r")
        If incit = 1 Then
            ProgressBar1.Value += 1
        End If

        ead += 1
        Return back
    End Function
    ''' <summary>
    ''' Chip erase (&amp;HAC &amp;H80) must precede Program, followed by Verify and a firmware
    ''' revision read. TextBox1 is the value checked, but FileName, set alongside it in
    ''' Button2_Click, is what gets loaded.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If TextBox1.Text = "" Then
            MsgBox("Please select a file.")
            Exit Sub
        End If
        Me.Enabled = False
        SetProgramMode()
        Sendtoatmelx(&HAC, &H80, 0, &H0, "n")
        PollRdy()
        GetFileData(FileName)
        Program()
        Verify()
        GetFirmwareRev()
        FlagCancel = False
        Panel1.Hide()
        Me.Enabled = True
        ResetProgramMode()

    End Sub
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' On tabs 0, 3 and 4 the four load/save buttons are hidden; on any other tab they are
        ' shown.
        If TabControl1.SelectedIndex = 3 Or TabControl1.SelectedIndex = 0 Or TabControl1.SelectedIndex = 4 Then
            LoadFromFile.Hide()
            SaveToFile.Hide()
            LoadFromMSR.Hide()
            SaveToMSR.Hide()
        Else
            LoadFromFile.Show()
            SaveToFile.Show()
            LoadFromMSR.Show()
            SaveToMSR.Show()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        OpenFileDialog1.FileName = "*.hex"
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        TextBox1.Text = OpenFileDialog1.FileName
        FileName = TextBox1.Text
    End Sub

    ''' <summary>
    ''' Routing Click to the CheckedChanged handler makes it run even when the radio button is
    ''' already checked, a case that raises no CheckedChanged.
    ''' </summary>
    Private Sub OPOS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPOS.Click
        OPOS_CheckedChanged(sender, e)
    End Sub

    Private Sub Normal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Normal.Click
        Normal_CheckedChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Writes 255 to EEPROM address 0 using &amp;HC0, the AVR EEPROM write, and leaves program
    ''' mode. It then waits in 15 steps of wait(100) before reading everything back.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click 'Save To MSR
        Me.Enabled = False
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = 15
        Panel1.Show()
        Label2.Text = "Saving Settings to MSR"
        Panel1.BringToFront()
        System.Windows.Forms.Application.DoEvents()

        SetProgramMode()
        Sendtoatmelx(&HC0, 0, 0, 255, "n")
        PollRdy()
        ResetProgramMode()
        For i As Byte = 1 To 15
            wait(100)
            ProgressBar1.Value += 1
        Next

        ' LoadfromMSR_Click sets ProgressBar1 to its own maximum of 160 and re-enables the form
        ' that this handler disabled.
        LoadfromMSR_Click(sender, e)

    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' loc = 1 marks the timeout prompt; Button8 reuses the same modal keypad with loc = 2 for
        ' brightness.
        loc = 1
        FormKeyPad2.Label1.Text = "Minutes (0-255 0=Disabled)"
        FormKeyPad2.TextBox1.Text = ""
        FormKeyPad2.ShowDialog()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        loc = 2
        FormKeyPad2.Label1.Text = "Dim Brightness % (5-95%)"
        FormKeyPad2.TextBox1.Text = ""
        FormKeyPad2.ShowDialog()
        System.Windows.Forms.Application.DoEvents()
    End Sub


    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox1.Show()
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Button11.Hide()
        Label16.Hide()
        SetProgramMode()
        ' &H50 and &H58, with a second byte of 0 or 8, are the AVR reads of the low, high and
        ' extended fuse bytes.
        fblow = Sendtoatmelx(&H50, 0, 0, 0, "r")
        fbhigh = Sendtoatmelx(&H58, 8, 0, 0, "r")
        fbextended = Sendtoatmelx(&H50, 8, 0, 0, "r")
        ResetProgramMode()
        Label4.Text = "Low = " & UCase(String.Format("{0:x}", fblow))
        Label12.Text = "High = " & UCase(String.Format("{0:x}", fbhigh))
        Label15.Text = "Extended = " & UCase(String.Format("{0:x}", fbextended))
        ' If any fuse differs from E2, D4 or F9, Button11 is revealed so the user can rewrite
        ' them. Label17 is shown on a match but never hidden here.
        If (Not (fblow = &HE2) Or Not (fbhigh = &HD4) Or Not (fbextended = &HF9)) Then
            Button11.Show()
            Label16.Show()
        Else
            Label17.Show()
        End If
    End Sub
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' ProgramEEProm and VerifyEEProm run inside a single program-mode session.
        Me.Enabled = False
        SetProgramMode()
        ProgramEEProm()
        VerifyEEProm()
        ResetProgramMode()
        Me.Enabled = True
    End Sub
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' Each fuse write (&HAC with &HA0, &HA8 or &HA4) gets its own program-mode session.
        ' Button9_Click then reads the fuses back and refreshes the labels.
        SetProgramMode()
        Sendtoatmelx(&HAC, &HA0, 0, &HE2, "p")
        ResetProgramMode()
        SetProgramMode()
        Sendtoatmelx(&HAC, &HA8, 0, &HD4, "p")
        ResetProgramMode()
        SetProgramMode()
        Sendtoatmelx(&HAC, &HA4, 0, &HF9, "p")
        ResetProgramMode()
        Button9_Click(sender, e)
    End Sub
End Class
