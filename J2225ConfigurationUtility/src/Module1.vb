Module Module1
    Public Declare Function Inp Lib "inpout32.dll" Alias "Inp32" (ByVal PortAddress As Integer) As Integer
    Public Declare Sub Outp Lib "inpout32.dll" Alias "Out32" (ByVal PortAddress As Integer, ByVal Value As Integer)
    ''' <summary>
    ''' Filedata holds one flash byte per list position, so a byte's position is its byte address
    ''' and half of it is the word address.
    ''' </summary>
    Public DataRead As String, FileName As String = "c:\225_decoder.hex", Filedata As New ArrayList
    Public EEpromfileName As String = "c:\eeprom.hex"
    Public offset As Integer
    Public bv As String = ""
    Public bi As Byte, Din As Byte = 0, Dir As Byte = 0, Dout As Byte = 0
    Public Const addr As Byte = &H4E
    Public Const dataport As Byte = &H4F
    ''' <summary>
    ''' Bit masks of the programming lines in the GPIO data register. The clearing masks &amp;HFE,
    ''' &amp;HFD and &amp;HF7 in SendReset, SendSck and SendMOSI are these bits inverted and must
    ''' change with them.
    ''' </summary>
    Private Const Reset As Integer = &H1
    Private Const SCK As Integer = &H2
    Private Const MISO As Integer = &H4
    Private Const MOSI As Integer = &H8
    Public Rbyte1 As Byte, Rbyte2 As Byte, Rbyte3 As Byte, Rbyte4 As Byte
    Public tflag As Boolean = False
    Public strUserData As String
    Public HourCount As UInt32, MinuteCount As Byte, ButtonNumber As Byte = &HFF
    Public ACpowercycles, DCpowercycles, PowerUps, PowerDowns As UInt16
    Public PWM_Duty As Byte, FlagCancel As Boolean = False, NCflag As Boolean = False, DimTimeout As Byte
    Public KeypadValue As Integer, loc As Integer
    Public dcp1, dcp2 As UInt16
    Public fblow, fbhigh, fbextended As Byte, Health As Boolean = False
    Public ScreenWidth As Integer = Screen.PrimaryScreen.Bounds.Width, ScreenHeight As Integer = Screen.PrimaryScreen.Bounds.Height
    Public DimWake As Boolean = False

    ''' <summary>
    ''' Intel HEX fields are read by character position: count at 2-3, address at 4-7, type at 8-9,
    ''' data from 10. Checksums are not checked.
    ''' </summary>
    Public Sub GetFileData(ByVal FileName As String)
        Dim ProgramData As New ArrayList, linedata, AddData As String
        Dim NumBytes As Integer, offset As Decimal, i, j As Integer
        Dim NumBin As Decimal
        offset = 0
        Dim sr As New System.IO.StreamReader(FileName)
        ProgramData.Clear()
        Filedata.Clear()
        Do Until sr.EndOfStream
            linedata = sr.ReadLine
            ' The end-of-file record is found by its type and checksum text "01FF". Lines after it
            ' are ignored; a file without it is read to its end.
            If Mid$(linedata, 8, 4) = "01FF" Then Exit Do
            ' Extended address records are sent to the device as they are read and are not stored,
            ' so they do not move offset below.
            If Mid$(linedata, 8, 2) = "02" Then
                LoadExtendedAddress(linedata)
            Else
                ProgramData.Add(linedata)
            End If
        Loop
        sr.Close()
        For Each linedata In ProgramData
            AddData = StringToBinary(Mid$(linedata, 4, 4))
            NumBin = BinarytoDecimal(AddData)
            ' Gaps are filled with &HFF so list positions stay equal to addresses. For example, a
            ' record at &H0110 after 256 loaded bytes adds 16 padding bytes. A record below offset
            ' gets no padding and is simply appended.
            If NumBin <> offset Then
                For i = 1 To (NumBin - offset)
                    Filedata.Add(&HFF)
                    offset += 1
                Next
            Else
            End If
            NumBytes = BinarytoDecimal(StringToBinary(Mid$(linedata, 2, 2)))
            For j = 0 To (NumBytes - 1)
                AddData = StringToBinary(Mid$(linedata, (j * 2) + 10, 2))
                Filedata.Add(CByte(BinarytoDecimal(AddData)))
                offset += 1
            Next
        Next
        Form1.ProgressBar1.Maximum = Filedata.Count
        Form1.ProgressBar1.Value = 0
    End Sub

    ''' <summary>
    ''' A register is chosen by writing its number to addr, then accessed through dataport. The pin
    ''' helpers never re-select, so they act on &amp;HE5, which this leaves selected.
    ''' </summary>
    Sub GPIOSetup()
        Outp(addr, &H87)
        Outp(addr, &H87)
        Outp(addr, &H7)
        Outp(dataport, &H8)
        Outp(addr, &HE4)
        ' Keeps the upper four bits of register &HE4 and replaces only the lower four.
        Din = Inp(dataport)
        Outp(dataport, (Inp(dataport) And &HF0) Or &H4)
        Outp(addr, &HE5)
        Outp(dataport, &H1F)

    End Sub
    Sub GPIODisable()
        Outp(addr, &HE5)
        Outp(dataport, &HFF)
        Outp(addr, &HE4)
        Outp(dataport, &HFF)
        Outp(addr, &HAA)
    End Sub
    ''' <summary>
    ''' Even positions are loaded as the low byte of a word and odd positions as the high byte. A
    ''' page of &amp;H20 words is committed once full.
    ''' </summary>
    Sub Program()
        Dim index As Integer = 0, data As Byte
        Dim bprog As Byte = 0, count As Integer = 0
        Form1.Label2.Text = "Writing Flash Memory"
        Form1.Panel1.Show()
        Application.DoEvents()
        Form1.Panel1.BringToFront()

        For Each data In Filedata
            ' count counts bytes. index and bprog count words and advance only after the high
            ' byte, so a page holds 64 bytes.
            If (count / 2) = Int(count / 2) Then
                'even bytes
                Sendtoatmelx(&H40, 0, bprog, data, "n")
                count += 1
                Form1.ProgressBar1.Value = count
            Else
                Sendtoatmelx(&H48, 0, bprog, data, "n")
                index += 1
                bprog += 1
                count += 1
                Form1.ProgressBar1.Value = count
            End If
            If bprog = &H20 Then
                ' index - 1 is the word address of the last loaded word. For example, index 64
                ' gives &H3F, sent as high byte 0 and low byte &H20.
                WriteProgramMemoryPage(index - 1)
                bprog = 0
                Application.DoEvents()
            End If

        Next
        If bprog <> 0 Then
            WriteProgramMemoryPage(index - 1)
        End If
        SendStopBit()
    End Sub

    Private Sub SendStopBit()
        SendSck(0)
        SendMOSI(0)
        SendSck(1)
        SendMOSI(1)
    End Sub

    ''' <summary>
    ''' The low byte has its lower five bits cleared to match the 32-word page. The write then
    ''' blocks in PollRdy.
    ''' </summary>
    Private Sub WriteProgramMemoryPage(ByVal Address As Integer)
        Dim b1, b2 As Byte
        b1 = (Address And &HFF00) / &H100
        b2 = Address And &HE0
        Sendtoatmelx(&H4C, b1, b2, 0, "n")
        PollRdy()
    End Sub

    Function DecimaltoBinary(ByVal x As Integer) As String
        Dim limit As Integer, bv As String = ""
        For limit = 32 To 0 Step -1
            If x >= 2 ^ limit Then
                x -= 2 ^ limit
                bv += "1"
            Else
                bv += "0"
            End If
        Next
        For limit = 1 To bv.Length - 1
            If bv.Length = 8 Then Exit For
            If Mid(bv, 1, 1) = "0" Then bv = Mid(bv, 2)
        Next
        If bv.Length / 2 <> Int(bv.Length / 2) Then bv = "0" & bv
        Return bv
    End Function

    ''' <summary>
    ''' Keeps the four reply bytes in Rbyte1 to Rbyte4. "p" returns the reply to the third byte. Any
    ''' other value, "n" and "r" included, returns the reply to the fourth.
    ''' </summary>
    Function Sendtoatmelx(ByVal byte1 As Byte, ByVal byte2 As Byte, ByVal byte3 As Byte, ByVal byte4 As Byte, ByVal rbyte As String) As Byte
        Rbyte1 = WriteByte(byte1)
        Rbyte2 = WriteByte(byte2)
        Rbyte3 = WriteByte(byte3)
        Rbyte4 = WriteByte(byte4)
        If rbyte = "p" Then
            Return Rbyte3
        Else
            Return Rbyte4
        End If
    End Function

    ''' <summary>
    ''' Bits go out most significant first. MOSI is set while SCK is low, MISO is sampled while SCK
    ''' is high, and SCK is left low.
    ''' </summary>
    Private Function WriteByte(ByVal data As Byte) As Byte
        Dim rv As Byte = 0, i As Integer
        For i = 1 To 8
            rv = (rv << 1)
            If (data And 128) = 0 Then
                SendMOSI(0)
            Else
                SendMOSI(1)
            End If
            SendSck(1)
            rv += GetMISO()
            SendSck(0)
            data = (data << 1)
        Next
        Return rv
    End Function

    ''' <summary>
    ''' Overwrites the shared module-level bv on every call. A character that is not a hex digit
    ''' adds nothing, so the result comes out shorter.
    ''' </summary>
    Function StringToBinary(ByVal sValue As String) As String
        Dim i As Integer
        bv = ""
        For i = 1 To sValue.Length
            bv = bv & FormBinarystring(Mid(sValue, i, 1))
        Next
        Return bv
    End Function
    Function FormBinarystring(ByVal sHexChar As String) As String

        Dim bs As String = ""

        Select Case UCase(sHexChar)
            Case "0"
                bs = "0000"
            Case "1"
                bs = "0001"
            Case "2"
                bs = "0010"
            Case "3"
                bs = "0011"
            Case "4"
                bs = "0100"
            Case "5"
                bs = "0101"
            Case "6"
                bs = "0110"
            Case "7"
                bs = "0111"
            Case "8"
                bs = "1000"
            Case "9"
                bs = "1001"
            Case "A"
                bs = "1010"
            Case "B"
                bs = "1011"
            Case "C"
                bs = "1100"
            Case "D"
                bs = "1101"
            Case "E"
                bs = "1110"
            Case "F"
                bs = "1111"

        End Select

        Return bs

    End Function

    ''' <summary>
    ''' For example, "00010000" gives 16. An empty string gives 0.
    ''' </summary>
    Function BinarytoDecimal(ByVal sBin As String) As Integer
        Dim idx_value As Integer = 0, cntr As Integer, idx_base As Integer = 0
        For cntr = sBin.Length To 1 Step -1
            If Mid(sBin, cntr, 1) <> 0 Then
                idx_value += 2 ^ idx_base
            End If
            idx_base += 1
        Next
        Return idx_value
    End Function

    ''' <summary>
    ''' Each setter changes one bit by read-modify-write, so the other pins keep their state. Dout
    ''' holds the mask, not the pin level.
    ''' </summary>
    Sub SendReset(ByVal data As Byte)
        If data = 0 Then
            Dout = &HFE
            DataPortOutL(Dout)
        Else
            Dout = Reset
            DataPortOutH(Dout)
        End If
    End Sub
    Sub SendSck(ByVal data As Byte)
        If data = 0 Then
            Dout = &HFD
            DataPortOutL(Dout)
        Else
            Dout = SCK
            DataPortOutH(Dout)
        End If
    End Sub
    Sub SendMOSI(ByVal data As Byte)
        If data = 0 Then
            Dout = &HF7
            DataPortOutL(Dout)
        Else
            Dout = MOSI
            DataPortOutH(Dout)
        End If
    End Sub
    Function GetMISO() As Byte
        GetMISO = DataPortIn()
        If (GetMISO And MISO) = 0 Then
            GetMISO = 0
        Else
            GetMISO = 1
        End If
    End Function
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

   
    ''' <summary>
    ''' Reset is raised before GPIODisable reselects the registers.
    ''' </summary>
    Sub ResetProgramMode()
        SendReset(1)
        GPIODisable()
    End Sub
    ''' <summary>
    ''' The reply to the third byte must echo &amp;H53. A reply of &amp;HFF, as when MISO stays
    ''' high, sets NCflag, which is only ever set here.
    ''' </summary>
    Function SetProgramMode() As Integer
        Dim i As Byte
        GPIOSetup()
        SendSck(0)
        SendReset(0)
        SendReset(1)
        SendReset(0)
        wait(20)
        i = Sendtoatmelx(&HAC, &H53, 0, 0, "p")
        If i = &H53 Then
        ElseIf i = &HFF Then
            NCflag = True
        End If
    End Function
    ''' <summary>
    ''' Only the first data byte of the record is used. For example, ":020000021000EC" sends 16.
    ''' </summary>
    Sub LoadExtendedAddress(ByVal data As String)
        Dim ExtAddBin, ExtAdd As String
        ExtAddBin = StringToBinary(Mid$(data, 10, 2))
        ExtAdd = BinarytoDecimal(ExtAddBin)
        Sendtoatmelx(&H4D, 0, ExtAdd, 0, "n")

    End Sub

    Sub wait(ByVal ms As Integer)
        System.Threading.Thread.Sleep(ms)
    End Sub

    ''' <summary>
    ''' Reads back in Program's byte order: &amp;H20 for even positions and &amp;H28 for odd
    ''' positions, with the word address advancing after the odd byte. Cancel resets the device and
    ''' sets FlagCancel. OK continues.
    ''' </summary>
    Sub Verify()
        Dim good As Integer = 0
        Dim address As Integer = 0, fd As Integer
        Dim laddress As Byte = 0, haddress As Byte = 0, Progdata As Byte
        Form1.ProgressBar1.Value = 0
        Form1.Label2.Text = "Verifying Flash Memory"
        Application.DoEvents()
        For Each fd In Filedata
            laddress = (address And &HFF)
            haddress = (address And &HFF00) / &H100
            If (good / 2) = Int(good / 2) Then
                Progdata = Sendtoatmelx(&H20, haddress, laddress, 0, "r")
                If fd <> Progdata Then
                    If (MsgBox("Verify ERROR good = " + Hex(fd) + "h  bad = " + Hex(Progdata) + "h" + "     address = " + Hex(address) + "h", MsgBoxStyle.OkCancel)) = MsgBoxResult.Cancel Then
                        ResetProgramMode()
                        Form1.Panel1.Hide()
                        FlagCancel = True
                        Exit Sub
                    Else
                    End If
                End If
                good += 1
                Form1.ProgressBar1.Value = good
            Else
                Progdata = Sendtoatmelx(&H28, haddress, laddress, 0, "r")
                If fd <> Progdata Then
                    If (MsgBox("Verify ERROR good = " + Hex(fd) + "h  bad = " + Hex(Progdata) + "h" + "     address = " + Hex(address) + "h", MsgBoxStyle.OkCancel)) = MsgBoxResult.Cancel Then
                        ResetProgramMode()
                        Form1.Panel1.Hide()
                        FlagCancel = True
                        Exit Sub
                    Else
                    End If
                End If
                good += 1
                address += 1
            End If
            Form1.ProgressBar1.Value = good
            Application.DoEvents()
            SendStopBit()
        Next

    End Sub

    ''' <summary>
    ''' A reply stuck at &amp;HFF keeps this looping.
    ''' </summary>
    Sub PollRdy()
        Dim rdyflag As Byte
        
        Do
            rdyflag = Sendtoatmelx(&HF0, 0, 0, 0, "n")
        Loop Until (rdyflag And 1) = 0

    End Sub
    ''' <summary>
    ''' Reads text from word address &amp;H40, low byte then high byte, until a zero byte or a low
    ''' byte of &amp;HFF.
    ''' </summary>
    Sub GetFirmwareRev()
        Dim b1, b2, firmaddresslow As Byte, firmstring As String = ""
        SetProgramMode()
        firmaddresslow = &H40
        Do
            b1 = Sendtoatmelx(&H20, 0, firmaddresslow, 0, "r")
            If b1 = 0 Or b1 = &HFF Then Exit Do
            firmstring += Chr(b1)
            b2 = Sendtoatmelx(&H28, 0, firmaddresslow, 0, "r")
            If b2 = 0 Then Exit Do
            firmstring += Chr(b2)
            firmaddresslow += 1
        Loop
        ResetProgramMode()
        ' b1 is the last low byte read, so an &HFF after some text also shows NOT PROGRAMMED.
        If b1 = &HFF Then Form1.Label1.Text = "Firmware NOT PROGRAMMED" : Exit Sub
        If LCase(firmstring).Contains("firmware") Then
            Form1.Label1.Text = firmstring
        Else
            Form1.Label1.Text = ""

        End If

    End Sub

    Sub CheckForHealth()
        Dim x, y As Long
        Dim running() As Process
        running = Process.GetProcessesByName("j2 health controller")
        Health = False
        For Each proc As Process In running
            Health = True
            proc.Kill()

        Next

        Dim x1 As Integer = Cursor.Position.X
        Dim y1 As Integer = Cursor.Position.Y
        ' Sweeps the bottom-right corner in five rows 30 pixels apart, then restores the cursor.
        ' On a 1024x768 screen the rows run from y 753 to 633 and x from 1024 to 824. The screen
        ' size is read once, at module start.
        For y = 0 To 4
            For x = 0 To 200
                Cursor.Position = New Point(ScreenWidth - x, ScreenHeight - 15 - y * 30)
            Next
        Next

        Cursor.Position = New Point(x1, y1)


    End Sub
    ''' <summary>
    ''' DimWake tells the caller whether any process was running.
    ''' </summary>
    Sub CheckForDimWake()
        Dim running() As Process
        running = Process.GetProcessesByName("dimwake")
        DimWake = False
        For Each proc As Process In running
            DimWake = True
            proc.Kill()
        Next
    End Sub
End Module
