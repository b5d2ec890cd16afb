''' <summary>
''' DimWake as it runs beside the utility: started as installed, woken by input on the display,
''' closed by the utility's start and started again by its exit. These run before the utility's
''' own window opens in this process.
''' </summary>
<TestFixture, Order(1)>
Public Class DimWakeTests
    Private Const Installed As String = "/program files/j2 retail systems/dimwake/dimwake.exe"

    ''' <summary>The device's state file, as the stand-in lays it out: Form1 stays unmade here.</summary>
    Private Function Device() As Byte()
        Dim file = Environment.GetEnvironmentVariable("INPOUT32_STATE")
        Return If(IO.File.Exists(file), IO.File.ReadAllBytes(file), New Byte(&H20407) {})
    End Function

    Private Function WakePulses() As Integer
        Return BitConverter.ToInt32(Device(), &H20404)
    End Function

    Private Sub AssertWakes(ByVal ParamArray input() As String)
        Dim before = WakePulses()
        For Each action In input
            Xdo(action.Split(" "c))
            Threading.Thread.Sleep(150)
        Next
        Threading.Thread.Sleep(300)
        Assert.That(WakePulses(), [Is].GreaterThan(before), String.Join(", ", input))
    End Sub

    <Test>
    Public Sub EachKeyClickAndMoveWakesTheDisplay()
        Dim dimwake = Run(Installed)
        Try
            Threading.Thread.Sleep(2500)
            AssertWakes("mousemove 20 20")
            AssertWakes("mousedown 1", "mouseup 1")
            AssertWakes("keydown Shift_L", "keyup Shift_L")
            Assert.That(dimwake.HasExited, [Is].False)
        Finally
            Run("pkill", "-f", "DimWake.exe").WaitForExit()
        End Try
    End Sub

    <Test>
    Public Sub UtilityClosesDimWakeAndRestartsItOnExit()
        Dim dimwake = Run(Installed)
        Threading.Thread.Sleep(2500)
        AssertWakes("mousemove 30 30")
        Using state = IO.File.OpenWrite(Environment.GetEnvironmentVariable("INPOUT32_STATE"))
            state.Position = &H20000 + 156
            state.WriteByte(132)
        End Using
        ' Under a mono named after it, each copy of the utility finds the others by that name.
        Dim named = Path.Combine(Path.GetTempPath(), "J2225ConfigurationUtility")
        Run("cp", "--remove-destination", "/usr/bin/mono", named).WaitForExit()
        Dim program = Path.Combine(Root, "J2225ConfigurationUtility/src/bin/Debug/net48/J2225ConfigurationUtility.exe")
        Dim utility = Run(named, program)
        Try
            Xdo("search", "--sync", "--name", "Configuration Utility")
            Threading.Thread.Sleep(1500)
            Assert.That(dimwake.HasExited, [Is].True, "closed at start")
            Assert.That(Run(named, program).WaitForExit(10000), [Is].True, "a second copy ends")
            Assert.That(Device()(&H20000 + 156), [Is].EqualTo(132), "the second copy leaves the reader alone")
            Xdo("mousemove", "802", "594", "click", "1") ' Exit
            Assert.That(utility.WaitForExit(10000), [Is].True)
            Assert.That({Device()(&H20000 + 156), Device()(&H20000 + 157)}, [Is].EqualTo({130, 0}), "one start taken off the doubled DC count")
            Threading.Thread.Sleep(2500)
            AssertWakes("mousemove 40 40")
        Finally
            Run("pkill", "-f", "DimWake.exe").WaitForExit()
            Run("pkill", "-f", "J2225ConfigurationUtility.exe").WaitForExit()
        End Try
    End Sub
End Class
