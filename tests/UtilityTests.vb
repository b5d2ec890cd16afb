''' <summary>
''' The configuration utility's jobs, run on its own window in this process: Form1 starts once,
''' and each test drives its controls as a user does.
''' </summary>
<TestFixture, SingleThreaded>
Public Class UtilityTests

    Private storedCycles As Integer

    <OneTimeSetUp>
    Public Sub StartUtility()
        Directory.SetCurrentDirectory(Root)
        storedCycles = Eeprom(156)
        Main.Show()
        Application.DoEvents()
    End Sub

    Private Sub Click(ByVal tab As Integer, ByVal button As Object)
        Main.TabControl1.SelectedIndex = tab
        Application.DoEvents()
        button.PerformClick()
        Application.DoEvents()
    End Sub

    <Test, Order(1)>
    Public Sub StartFindsTheReaderAndShowsItsCounters()
        Assert.That(NCflag, [Is].False)
        Assert.That(Main.SaveToMSR.Enabled, [Is].True)
        Assert.That(Main.Label3.Text, [Is].EqualTo("Power-On Hours = 300"))
        Assert.That(Main.Label11.Text, [Is].EqualTo("Power Cycles = " & storedCycles \ 2))
        Assert.That(Main.Delay.Items.Count, [Is].EqualTo(255))
        Assert.That(dcp2, [Is].EqualTo(storedCycles - 2), "one start is taken off the doubled DC count")
    End Sub

    <Test>
    Public Sub PowerOnHoursAreTheSameOnEveryLoad()
        Click(1, Main.LoadFromMSR)
        Click(1, Main.LoadFromMSR)
        Assert.That(Main.Label3.Text, [Is].EqualTo("Power-On Hours = 300"))
    End Sub

    Private Sub Keypad(ByVal button As Button, ByVal keys As String)
        WhenOpen(Function(f) TypeOf f Is FormKeyPad2,
                 Sub(f)
                     Dim pad = CType(f, FormKeyPad2)
                     For Each k In keys
                         CType(pad.Controls("Key" & k), Button).PerformClick()
                     Next
                     pad.KeyEnter.PerformClick()
                 End Sub)
        Click(0, button)
    End Sub

    <Test>
    Public Sub KeypadSetsTheDimTimeoutOnTheReader()
        Keypad(Main.Button7, "12")
        Assert.That(Main.Label5.Text, [Is].EqualTo("Dim Timeout = 12 Minutes"))
        Assert.That(Eeprom(144), [Is].EqualTo(12))
        Keypad(Main.Button7, "0")
        Click(1, Main.LoadFromMSR)
        Assert.That(Main.Label5.Text, [Is].EqualTo("Disabled"))
    End Sub

    <Test>
    Public Sub KeypadSetsTheBrightnessInFivePercentSteps()
        Keypad(Main.Button8, "35")
        Assert.That(Main.Label10.Text, [Is].EqualTo("Dim Brightness = 35%"))
        Assert.That(Eeprom(143), [Is].EqualTo(7))
    End Sub

    <Test>
    Public Sub KeypadRefusesValuesOutsideThePromptAndStaysOpen()
        SetEeprom(143, 10)
        SetEeprom(144, 5)
        For Each entry In {(Main.Button7, "256"), (Main.Button8, "4"), (Main.Button8, "96"), (Main.Button8, "")}
            Dim messages = CountMessages()
            Dim stillOpen As Boolean
            WhenOpen(Function(f) TypeOf f Is FormKeyPad2,
                     Sub(f)
                         Dim pad = CType(f, FormKeyPad2)
                         pad.TextBox1.Text = entry.Item2
                         pad.KeyEnter.PerformClick()
                         stillOpen = pad.Visible
                         pad.KeyCancel.PerformClick()
                     End Sub)
            Click(0, entry.Item1)
            Assert.That(messages(), [Is].EqualTo(1), entry.Item2)
            Assert.That(stillOpen, [Is].True, entry.Item2)
        Next
        Assert.That(Eeprom(143), [Is].EqualTo(10))
        Assert.That(Eeprom(144), [Is].EqualTo(5))
    End Sub

    <Test>
    Public Sub SaveToReaderVerifiesAndLoadBringsItBack()
        Click(1, Main.Normal)
        Main.BeepOff.Checked = True
        Main.LRC.Checked = True
        Main.Track2.Checked = False
        Main.Delay.SelectedIndex = 7
        Main.Keyboard.SelectedIndex = 2
        Main.iButtonKeyboardData.Checked = True
        Main.MsrDataPreamble.Text = "^BAB"
        Main.Track1Preamble.Text = "ABCDEFGHIJK"
        Main.Track1Postamble.Text = "^1^"
        Dim messages = CountMessages()
        Click(1, Main.SaveToMSR)
        Assert.That(messages(), [Is].EqualTo(0), "verify errors")
        Click(1, Main.BeepOn)
        Main.LRC.Checked = False
        Main.Track2.Checked = True
        Main.Delay.SelectedIndex = 0
        Main.Keyboard.SelectedIndex = 0
        Main.iButtonRawData.Checked = True
        Main.MsrDataPreamble.Text = ""
        Click(1, Main.LoadFromMSR)
        Assert.That(Main.BeepOff.Checked And Main.LRC.Checked And Not Main.Track2.Checked And Main.iButtonKeyboardData.Checked, [Is].True)
        Assert.That(Main.Delay.SelectedIndex, [Is].EqualTo(7))
        Assert.That(Main.Keyboard.SelectedIndex, [Is].EqualTo(2))
        Assert.That(Main.MsrDataPreamble.Text, [Is].EqualTo("^BAB"))
        Assert.That(Main.Track1Preamble.Text & Main.Track1Postamble.Text, [Is].EqualTo("ABCDEFGHIJ^1^"), "the first 10 bytes, carets kept as they are")
        SetEeprom(9, 255)
        Click(1, Main.LoadFromMSR)
        Assert.That(Main.Delay.SelectedIndex = 0 And Main.Enabled, [Is].True, "an erased delay byte loads as None")
    End Sub

    <Test>
    Public Sub ResetButtonWritesAddressZeroAndReloads()
        SetEeprom(0, 0)
        Main.Track1.Checked = Not Main.Track1.Checked
        Click(1, Main.Button5)
        Assert.That(Eeprom(0), [Is].EqualTo(255))
        Assert.That(Main.Track1.Checked, [Is].EqualTo(Eeprom(6) = 1))
    End Sub

    <Test>
    Public Sub EmulationResetsTheFieldsAndOposLocksTheMsrFields()
        Click(1, Main.OPOS)
        Assert.That(Main.MsrDataPreamble.Text, [Is].EqualTo("^Q^R^S^T"))
        Assert.That(Main.TrackSeparator.Text, [Is].EqualTo("^["))
        Dim messages = CountMessages()
        Click(2, Main.btnTrack1Preamble)
        Assert.That(messages(), [Is].EqualTo(1))
        Assert.That(Form2Shown.Visible Or Not Main.Enabled, [Is].False)
        Click(2, Main.Button3)
        Assert.That(Form2Shown.Visible, [Is].True, "iButton fields stay editable")
        Form2Shown.Close()
        Click(1, Main.Normal)
        Assert.That(Main.MsrDataPreamble.Text & Main.TrackSeparator.Text, [Is].Empty)
        Assert.That(Main.EndofDataTerminator.Text, [Is].EqualTo("^M"))
    End Sub

    Private ReadOnly Property Form2Shown As Form2
        Get
            Return J2_225_Configuration_Utility.My.MyProject.Forms.Form2
        End Get
    End Property

    ''' <summary>A key of the on-screen keyboard by its index in creation order.</summary>
    Private Function Key(ByVal index As Integer) As Button
        Return CType(Form2Shown.Controls(bi - index), Button)
    End Function

    <Test>
    Public Sub OnScreenKeyboardEditsAFieldWithCtrlCodes()
        Click(1, Main.Normal)
        Click(2, Main.btnTrack2Postamble)
        Assert.That(Main.Enabled, [Is].False)
        Key(40).PerformClick() ' Z
        Key(39).PerformClick() ' Shift
        Key(40).PerformClick() ' z
        Key(51).PerformClick() ' Ctrl
        Assert.That(Key(14).Text, [Is].EqualTo("DC1" & vbNewLine & "^Q"), "the Q key shows the code it types")
        Assert.That(Key(46).Text, [Is].EqualTo("CR" & vbNewLine & "^M"))
        Assert.That(Key(39).Text, [Is].EqualTo("SHIFT"))
        Key(14).PerformClick()
        Key(51).PerformClick()
        Assert.That(Key(14).Text, [Is].EqualTo("q"))
        Key(14).PerformClick()
        Key(13).PerformClick() ' Backspace
        Key(38).PerformClick() ' Done
        Assert.That(Main.Track2Postamble.Text, [Is].EqualTo("Zz^Q"))
        Assert.That(Form2Shown.Visible, [Is].False)
        Assert.That(Main.Enabled, [Is].True)
    End Sub

    <Test>
    Public Sub OnScreenKeyboardRefusesMoreThanTenBytesAndClosingCancels()
        Click(1, Main.Normal)
        Click(2, Main.btnTrackSeparator)
        Form2Shown.tb1.Text = "^A^B^C^D^E^F^G^H^I^J^K"
        Dim messages = CountMessages()
        Key(38).PerformClick()
        Application.DoEvents()
        Assert.That(messages(), [Is].EqualTo(1))
        Assert.That(Form2Shown.Visible, [Is].True)
        Form2Shown.Close()
        Assert.That(Form2Shown.Visible, [Is].False)
        Assert.That(Main.Enabled, [Is].True)
        Assert.That(Main.TrackSeparator.Text, [Is].Empty)
    End Sub

    <Test>
    Public Sub OnScreenKeyboardTypesTheUnshiftedLayoutAfterShiftInAnEarlierEdit()
        Click(1, Main.Normal)
        Click(2, Main.btnMsrDataPreamble)
        Key(39).PerformClick() ' Shift
        Key(40).PerformClick() ' z
        Key(38).PerformClick() ' Done
        Click(2, Main.btnTrackSeparator)
        Assert.That(Key(1).Text & Key(14).Text, [Is].EqualTo("1Q"))
        Key(1).PerformClick()
        Key(14).PerformClick()
        Key(38).PerformClick()
        Assert.That(Main.MsrDataPreamble.Text & Main.TrackSeparator.Text, [Is].EqualTo("z1Q"))
    End Sub

    <Test>
    Public Sub ClearAllOkAndTheTabsShowTheirButtons()
        Click(1, Main.Normal)
        Click(2, Main.btnClearAll)
        Assert.That(Main.EndofDataTerminator.Text & Main.iButtonPreamble.Text & Main.iButtonLiftOff.Text, [Is].Empty)
        Assert.That(Main.SaveToFile.Visible, [Is].True)
        Click(2, Main.btnOK)
        Assert.That(Main.TabControl1.SelectedIndex, [Is].EqualTo(0))
        For Each page In {0, 3, 4}
            Main.TabControl1.SelectedIndex = page
            Assert.That(Main.LoadFromFile.Visible Or Main.SaveToMSR.Visible, [Is].False)
        Next
    End Sub

    <Test>
    Public Sub FileRoundTripAcrossAnEmulationChange()
        Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".txt")
        Click(1, Main.OPOS)
        Main.BeepOff.Checked = True
        Main.ErrBeepOff.Checked = True
        Main.Track3.Checked = False
        Main.Delay.SelectedIndex = 9
        Main.Keyboard.SelectedIndex = 3
        Main.iButtonKeyboardData.Checked = True
        Main.Track1Postamble.Text = "^M^J"
        Main.iButtonPostamble.Text = "~"
        DimTimeout = 17
        PWM_Duty = 9
        ChooseFile(file)
        Click(1, Main.SaveToFile)
        Click(1, Main.Normal)
        DimTimeout = 0
        PWM_Duty = 0
        ChooseFile(file)
        Click(1, Main.LoadFromFile)
        Assert.That(Main.OPOS.Checked And Main.BeepOff.Checked And Main.ErrBeepOff.Checked And Not Main.Track3.Checked, [Is].True)
        Assert.That({Main.Delay.SelectedIndex, Main.Keyboard.SelectedIndex, DimTimeout, PWM_Duty}, [Is].EqualTo({9, 3, 17, 9}))
        Assert.That(Main.iButtonKeyboardData.Checked, [Is].True)
        Assert.That(Main.Track1Postamble.Text & Main.MsrDataPreamble.Text & Main.iButtonPostamble.Text, [Is].EqualTo("^M^J^Q^R^S^T~"))
    End Sub

    <Test>
    Public Sub FileThatEndsAfterTheTerminatorLoads()
        Dim file = Path.Combine(Path.GetTempPath(), "settings-old.txt")
        IO.File.WriteAllLines(file, {"errbeep=no", "beep=no", "emulation=normal", "sendlrc=no", "sendsentinels=yes",
            "track1enable=yes", "track2enable=no", "track3enable=yes", "delay=4", "^B", "", "", "", "", "", "", "", "", "^C", "end"})
        Click(1, Main.OPOS)
        Main.iButtonPreamble.Text = ""
        ChooseFile(file)
        Click(1, Main.LoadFromFile)
        Assert.That(Main.Normal.Checked And Main.BeepOff.Checked And Main.ErrBeepOff.Checked And Not Main.Track2.Checked, [Is].True)
        Assert.That(Main.Delay.SelectedIndex, [Is].EqualTo(4))
        Assert.That(Main.MsrDataPreamble.Text & Main.EndofDataTerminator.Text, [Is].EqualTo("^B^C"))
        Assert.That(Main.iButtonPreamble.Text, [Is].EqualTo("||||||"))
    End Sub

    <Test>
    Public Sub FirmwareIsProgrammedVerifiedAndShown()
        Dim messages = CountMessages()
        Main.TextBox1.Text = ""
        Click(3, Main.Button1)
        Assert.That(messages(), [Is].EqualTo(1), "an empty path is refused")
        Dim file = Path.Combine(Path.GetTempPath(), "firmware.hex")
        ' Words &H40 on hold the text, low byte first; a gap before it is padded with &HFF.
        IO.File.WriteAllLines(file, {":020000000C945E", ":100080004669726D776172652076312E300000000E", ":00000001FF"})
        ChooseFile(file)
        Click(3, Main.Button2)
        Assert.That(Main.TextBox1.Text, [Is].EqualTo(file))
        messages = CountMessages()
        Click(3, Main.Button1)
        Assert.That(messages(), [Is].EqualTo(0), "verify errors")
        Assert.That(Main.Label1.Text, [Is].EqualTo("Firmware v1.0"))
        Assert.That(Main.Enabled, [Is].True)
        IO.File.WriteAllLines(file, {":020000000C945E", ":100080004669726D776172652076312E310000000E"})
        Click(3, Main.Button1)
        Assert.That(Main.Label1.Text, [Is].EqualTo("Firmware v1.1"), "a file without the end record")
    End Sub

    <Test>
    Public Sub FuseBitsAreReadThenRepaired()
        SetProgramMode()
        Sendtoatmelx(&HAC, &HA0, 0, &H62, "p")
        ResetProgramMode()
        Click(4, Main.Button9)
        Assert.That(Main.Label4.Text & " " & Main.Label12.Text & " " & Main.Label15.Text, [Is].EqualTo("Low = 62 High = DF Extended = F9"))
        Assert.That(Main.Button11.Visible And Main.Label16.Visible, [Is].True)
        Click(4, Main.Button11)
        Assert.That(Main.Label4.Text & " " & Main.Label12.Text, [Is].EqualTo("Low = E2 High = D4"))
        Assert.That(Main.Button11.Visible Or Main.Label16.Visible, [Is].False)
        Assert.That(Main.Label17.Visible, [Is].True)
    End Sub

    <Test>
    Public Sub EepromIsProgrammedFromTheImageAndVerified()
        SetEeprom(143, 1)
        SetEeprom(150, 0)
        Dim firmware = Main.Label1.Text
        Dim messages = CountMessages()
        Click(4, Main.Button10)
        Assert.That(messages(), [Is].EqualTo(0), "verify errors")
        Assert.That(Main.Label1.Text, [Is].EqualTo(firmware), "the progress panel, not the firmware text, tells the steps")
        Assert.That(Eeprom(143), [Is].EqualTo(10))
        Assert.That(Eeprom(150), [Is].EqualTo(12))
        Assert.That(Main.Enabled, [Is].True)
        Dim image = Path.Combine(Root, "c:", "eeprom.hex")
        Try
            IO.File.WriteAllLines(image, Array.FindAll(IO.File.ReadAllLines(image), Function(l) l <> ":00000001FF"))
            SetEeprom(143, 1)
            Click(4, Main.Button10)
            Assert.That(Eeprom(143), [Is].EqualTo(10), "an image without the end record")
        Finally
            IO.File.Copy(Path.Combine(Root, "stubs", "inpout32", "eeprom.hex"), image, True)
        End Try
    End Sub

    <Test>
    Public Sub AboutShowsTheVersionAndOkCloses()
        Main.AboutToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Dim about = J2_225_Configuration_Utility.My.MyProject.Forms.AboutBox1
        Assert.That(about.Visible, [Is].True)
        Assert.That(about.LabelVersion.Text, [Does].StartWith("Version 1.0"))
        about.OKButton.PerformClick()
        Application.DoEvents()
        Assert.That(about.Visible, [Is].False)
    End Sub
End Class
