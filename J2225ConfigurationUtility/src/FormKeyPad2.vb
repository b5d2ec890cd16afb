''' <summary>
''' The touch keypad for the main screen's dim settings. loc, set by Button7_Click or
''' Button8_Click, says what the number is: 1 the dim timeout in minutes (0-255, 0 disables),
''' 2 the dim brightness in percent (5-95), kept on the reader in 5 % steps.
''' </summary>
Public Class FormKeyPad2

    Private Sub Key_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key0.Click, Key1.Click, Key2.Click, Key3.Click, Key4.Click, Key5.Click, Key6.Click, Key7.Click, Key8.Click, Key9.Click
        TextBox1.Text &= CType(sender, Button).Text
    End Sub

    Private Sub KeyClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyClear.Click
        TextBox1.Text = ""
    End Sub

    Private Sub KeyCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyCancel.Click
        Me.Close()
    End Sub

    Private Sub KeyEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyEnter.Click
        Dim low As Integer = 0, high As Integer = 255
        If loc = 2 Then low = 5 : high = 95
        If Not Integer.TryParse(TextBox1.Text, KeypadValue) OrElse KeypadValue < low OrElse KeypadValue > high Then
            MsgBox("Please enter a value from " & low & " to " & high & ".")
            Exit Sub
        End If
        SetProgramMode()
        If loc = 1 Then
            DimTimeout = KeypadValue
            Form1.WriteEEprom(DimTimeout, 144)
            If DimTimeout = 0 Then
                Form1.Label5.Text = "Disabled"
            Else
                Form1.Label5.Text = "Dim Timeout = " & DimTimeout & " Minutes"
            End If
        Else
            PWM_Duty = KeypadValue \ 5
            Form1.WriteEEprom(PWM_Duty, 143)
            Form1.Label10.Text = "Dim Brightness = " & PWM_Duty * 5 & "%"
        End If
        ResetProgramMode()
        Me.Close()
    End Sub

End Class
