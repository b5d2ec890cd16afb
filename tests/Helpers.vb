''' <summary>
''' What the tests share: the utility's own Form1 (its default instance, as the program uses it),
''' answering the dialogs it opens, and the user's input on the display through xdotool. The
''' device is the stand-in's state file that the test command names.
''' </summary>
Friend Module Helpers
    Public ReadOnly Root As String = Path.GetFullPath(Path.Combine(TestContext.CurrentContext.TestDirectory, "..", "..", "..", ".."))

    Public ReadOnly Property Main As Form1
        Get
            Return J2_225_Configuration_Utility.My.MyProject.Forms.Form1
        End Get
    End Property

    ''' <summary>Runs act on the first visible open form that test picks, from the loop that shows it.</summary>
    Public Sub WhenOpen(ByVal test As Func(Of Form, Boolean), ByVal act As Action(Of Form))
        Dim poll As New Timer With {.Interval = 50}
        AddHandler poll.Tick, Sub()
                                  For Each f As Form In Application.OpenForms
                                      If f.Visible AndAlso test(f) Then
                                          poll.Stop()
                                          act(f)
                                          Exit For
                                      End If
                                  Next
                              End Sub
        poll.Start()
    End Sub

    Public Function IsMessageBox(ByVal f As Form) As Boolean
        Return f.GetType().Name = "MessageBoxForm"
    End Function

    ''' <summary>Counts the message boxes that open from now on, and closes each.</summary>
    Public Function CountMessages() As Func(Of Integer)
        Dim count As Integer = 0
        Dim poll As New Timer With {.Interval = 50}
        AddHandler poll.Tick, Sub()
                                  For Each f As Form In Application.OpenForms
                                      If f.Visible AndAlso IsMessageBox(f) Then count += 1 : f.Close() : Exit For
                                  Next
                              End Sub
        poll.Start()
        Return Function()
                   poll.Stop()
                   Return count
               End Function
    End Function

    ''' <summary>Types a path into the file dialog that opens next and presses Enter, as a user.</summary>
    Public Sub ChooseFile(ByVal file As String)
        WhenOpen(Function(f) f.GetType().Name = "DialogForm",
                 Sub(f)
                     Xdo("type", "--delay", "5", file)
                     Xdo("key", "Return")
                 End Sub)
    End Sub

    Public Sub Xdo(ByVal ParamArray args() As String)
        Run("xdotool", args).WaitForExit(20000)
    End Sub

    Public Function Run(ByVal file As String, ByVal ParamArray args() As String) As Process
        Dim info As New ProcessStartInfo(file, String.Join(" ", Array.ConvertAll(args, Function(a) """" & a & """"))) With {.UseShellExecute = False, .WorkingDirectory = Root}
        Return Process.Start(info)
    End Function

    ''' <summary>One EEPROM byte, read through the utility's own programming sequence.</summary>
    Public Function Eeprom(ByVal address As Integer) As Byte
        SetProgramMode()
        Eeprom = Main.ReadEEProm(address, 0)
        ResetProgramMode()
    End Function

    Public Sub SetEeprom(ByVal address As Integer, ByVal value As Byte)
        SetProgramMode()
        Main.WriteEEprom(value, address)
        ResetProgramMode()
    End Sub
End Module
