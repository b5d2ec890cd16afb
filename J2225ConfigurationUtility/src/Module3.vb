Imports System.Runtime.InteropServices
Module Module3

    Public EEPromData As New ArrayList

    ''' <summary>
    ''' Record addresses are ignored and bytes are appended in file order, so the file must be
    ''' contiguous from address 0. Only the end-of-file record is excluded.
    ''' </summary>
    Public Sub GetEEpromData(ByVal FileName As String)
        Dim ProgramData As New ArrayList, linedata, AddData As String
        Dim NumBytes As Integer, j As Integer

        Dim sr As New System.IO.StreamReader(FileName)
        ProgramData.Clear()
        EEPromData.Clear()
        Do Until sr.EndOfStream
            linedata = sr.ReadLine
            If Mid$(linedata, 8, 4) = "01FF" Then Exit Do
            ProgramData.Add(linedata)
        Loop
        sr.Close()
        For Each linedata In ProgramData

            NumBytes = BinarytoDecimal(StringToBinary(Mid$(linedata, 2, 2)))
            For j = 0 To (NumBytes - 1)
                AddData = StringToBinary(Mid$(linedata, (j * 2) + 10, 2))
                EEPromData.Add(CByte(BinarytoDecimal(AddData)))

            Next
        Next
        Form1.ProgressBar1.Maximum = EEPromData.Count
        Form1.ProgressBar1.Value = 0
    End Sub

    ''' <summary>
    ''' Reloads EEPromData, which VerifyEEProm then compares against. Pages are 4 bytes.
    ''' </summary>
    Sub ProgramEEProm()

        Dim index As Integer = 0, data As Byte
        Dim bprog As Byte = 0, count As Integer = 0
        Form1.Label2.Text = "Writing EEprom Memory"
        Application.DoEvents()
        Form1.Panel1.Show()
        Form1.Panel1.BringToFront()
        GetEEpromData(EEpromfileName)

        For Each data In EEPromData
            ' &HFF bytes are not loaded but still advance bprog and index, so later bytes keep
            ' their addresses.
            If data <> &HFF Then Sendtoatmelx(&HC1, 0, bprog, data, "n")
            count += 1
            Form1.ProgressBar1.Value = count
            index += 1
            bprog += 1
            If bprog = 4 Then
                WriteEEpromMemoryPage(index - 1)
                bprog = 0
            End If
        Next
        If bprog <> 0 Then
            WriteEEpromMemoryPage(index - 1)

        End If

    End Sub
    ''' <summary>
    ''' Only bits 8-9 form the high byte, and the low byte has its two lowest bits cleared. For
    ''' example, &amp;H107 is sent as 1 and &amp;H04.
    ''' </summary>
    Private Sub WriteEEpromMemoryPage(ByVal Address As Integer)
        Dim b1, b2 As Byte
        b1 = (Address And &H300) / &H100
        b2 = Address And &HFC
        Sendtoatmelx(&HC2, b1, b2, 0, "n")
        PollRdy()

    End Sub


    ''' <summary>
    ''' Cancel on a mismatch stops, as in Verify. The panel is hidden once every byte has been
    ''' compared.
    ''' </summary>
    Public Sub VerifyEEProm()
        Dim good As Integer = 0
        Dim address As Integer = 0, data As Integer
        Dim laddress As Byte = 0, haddress As Byte = 0, progdata As Byte
        Form1.ProgressBar1.Value = 0
        Form1.Label2.Text = "Verifying EEprom Memory"
        For Each data In EEPromData

            laddress = (address And &HFF)
            haddress = (address And &H300) / &H100
            progdata = Sendtoatmelx(&HA0, haddress, laddress, 0, "r")
            If data <> progdata Then
                If (MsgBox("Verify ERROR EEprom good = " + Hex(data) + "  bad = " + Hex(progdata) + "     address = " + Hex(address), MsgBoxStyle.OkCancel)) = MsgBoxResult.Cancel Then
                    ResetProgramMode()
                    Form1.Panel1.Hide()
                    FlagCancel = True
                    Exit Sub
                Else
                End If
            End If
            good += 1
            Form1.ProgressBar1.Value = good
            address += 1
        Next
        Form1.Panel1.Hide()

    End Sub

End Module
