<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormKeyPad2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Key0 = New System.Windows.Forms.Button()
        Me.Key1 = New System.Windows.Forms.Button()
        Me.Key2 = New System.Windows.Forms.Button()
        Me.Key3 = New System.Windows.Forms.Button()
        Me.Key4 = New System.Windows.Forms.Button()
        Me.Key5 = New System.Windows.Forms.Button()
        Me.Key6 = New System.Windows.Forms.Button()
        Me.Key7 = New System.Windows.Forms.Button()
        Me.Key8 = New System.Windows.Forms.Button()
        Me.Key9 = New System.Windows.Forms.Button()
        Me.KeyClear = New System.Windows.Forms.Button()
        Me.KeyCancel = New System.Windows.Forms.Button()
        Me.KeyEnter = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(300, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Label1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(12, 40)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(300, 35)
        Me.TextBox1.TabIndex = 1
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Key0
        '
        Me.Key0.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Key0.Location = New System.Drawing.Point(12, 283)
        Me.Key0.Name = "Key0"
        Me.Key0.Size = New System.Drawing.Size(146, 60)
        Me.Key0.TabIndex = 2
        Me.Key0.TabStop = False
        Me.Key0.Text = "0"
        Me.Key0.UseVisualStyleBackColor = True
        '
        'Key1
        '
        Me.Key1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Key1.Location = New System.Drawing.Point(12, 217)
        Me.Key1.Name = "Key1"
        Me.Key1.Size = New System.Drawing.Size(70, 60)
        Me.Key1.TabIndex = 3
        Me.Key1.TabStop = False
        Me.Key1.Text = "1"
        Me.Key1.UseVisualStyleBackColor = True
        '
        'Key2
        '
        Me.Key2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Key2.Location = New System.Drawing.Point(88, 217)
        Me.Key2.Name = "Key2"
        Me.Key2.Size = New System.Drawing.Size(70, 60)
        Me.Key2.TabIndex = 4
        Me.Key2.TabStop = False
        Me.Key2.Text = "2"
        Me.Key2.UseVisualStyleBackColor = True
        '
        'Key3
        '
        Me.Key3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Key3.Location = New System.Drawing.Point(164, 217)
        Me.Key3.Name = "Key3"
        Me.Key3.Size = New System.Drawing.Size(70, 60)
        Me.Key3.TabIndex = 5
        Me.Key3.TabStop = False
        Me.Key3.Text = "3"
        Me.Key3.UseVisualStyleBackColor = True
        '
        'Key4
        '
        Me.Key4.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Key4.Location = New System.Drawing.Point(12, 151)
        Me.Key4.Name = "Key4"
        Me.Key4.Size = New System.Drawing.Size(70, 60)
        Me.Key4.TabIndex = 6
        Me.Key4.TabStop = False
        Me.Key4.Text = "4"
        Me.Key4.UseVisualStyleBackColor = True
        '
        'Key5
        '
        Me.Key5.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Key5.Location = New System.Drawing.Point(88, 151)
        Me.Key5.Name = "Key5"
        Me.Key5.Size = New System.Drawing.Size(70, 60)
        Me.Key5.TabIndex = 7
        Me.Key5.TabStop = False
        Me.Key5.Text = "5"
        Me.Key5.UseVisualStyleBackColor = True
        '
        'Key6
        '
        Me.Key6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Key6.Location = New System.Drawing.Point(164, 151)
        Me.Key6.Name = "Key6"
        Me.Key6.Size = New System.Drawing.Size(70, 60)
        Me.Key6.TabIndex = 8
        Me.Key6.TabStop = False
        Me.Key6.Text = "6"
        Me.Key6.UseVisualStyleBackColor = True
        '
        'Key7
        '
        Me.Key7.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Key7.Location = New System.Drawing.Point(12, 85)
        Me.Key7.Name = "Key7"
        Me.Key7.Size = New System.Drawing.Size(70, 60)
        Me.Key7.TabIndex = 9
        Me.Key7.TabStop = False
        Me.Key7.Text = "7"
        Me.Key7.UseVisualStyleBackColor = True
        '
        'Key8
        '
        Me.Key8.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Key8.Location = New System.Drawing.Point(88, 85)
        Me.Key8.Name = "Key8"
        Me.Key8.Size = New System.Drawing.Size(70, 60)
        Me.Key8.TabIndex = 10
        Me.Key8.TabStop = False
        Me.Key8.Text = "8"
        Me.Key8.UseVisualStyleBackColor = True
        '
        'Key9
        '
        Me.Key9.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Key9.Location = New System.Drawing.Point(164, 85)
        Me.Key9.Name = "Key9"
        Me.Key9.Size = New System.Drawing.Size(70, 60)
        Me.Key9.TabIndex = 11
        Me.Key9.TabStop = False
        Me.Key9.Text = "9"
        Me.Key9.UseVisualStyleBackColor = True
        '
        'KeyClear
        '
        Me.KeyClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyClear.Location = New System.Drawing.Point(164, 283)
        Me.KeyClear.Name = "KeyClear"
        Me.KeyClear.Size = New System.Drawing.Size(70, 60)
        Me.KeyClear.TabIndex = 12
        Me.KeyClear.TabStop = False
        Me.KeyClear.Text = "C"
        Me.KeyClear.UseVisualStyleBackColor = True
        '
        'KeyCancel
        '
        Me.KeyCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyCancel.Location = New System.Drawing.Point(240, 85)
        Me.KeyCancel.Name = "KeyCancel"
        Me.KeyCancel.Size = New System.Drawing.Size(72, 126)
        Me.KeyCancel.TabIndex = 13
        Me.KeyCancel.TabStop = False
        Me.KeyCancel.Text = "Cancel"
        Me.KeyCancel.UseVisualStyleBackColor = True
        '
        'KeyEnter
        '
        Me.KeyEnter.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyEnter.Location = New System.Drawing.Point(240, 217)
        Me.KeyEnter.Name = "KeyEnter"
        Me.KeyEnter.Size = New System.Drawing.Size(72, 126)
        Me.KeyEnter.TabIndex = 14
        Me.KeyEnter.TabStop = False
        Me.KeyEnter.Text = "Enter"
        Me.KeyEnter.UseVisualStyleBackColor = True
        '
        'FormKeyPad2
        '
        Me.AcceptButton = Me.KeyEnter
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.KeyCancel
        Me.ClientSize = New System.Drawing.Size(324, 385)
        Me.ControlBox = False
        Me.Controls.Add(Me.KeyEnter)
        Me.Controls.Add(Me.KeyCancel)
        Me.Controls.Add(Me.KeyClear)
        Me.Controls.Add(Me.Key9)
        Me.Controls.Add(Me.Key8)
        Me.Controls.Add(Me.Key7)
        Me.Controls.Add(Me.Key6)
        Me.Controls.Add(Me.Key5)
        Me.Controls.Add(Me.Key4)
        Me.Controls.Add(Me.Key3)
        Me.Controls.Add(Me.Key2)
        Me.Controls.Add(Me.Key1)
        Me.Controls.Add(Me.Key0)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormKeyPad2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Keypad"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Key0 As System.Windows.Forms.Button
    Friend WithEvents Key1 As System.Windows.Forms.Button
    Friend WithEvents Key2 As System.Windows.Forms.Button
    Friend WithEvents Key3 As System.Windows.Forms.Button
    Friend WithEvents Key4 As System.Windows.Forms.Button
    Friend WithEvents Key5 As System.Windows.Forms.Button
    Friend WithEvents Key6 As System.Windows.Forms.Button
    Friend WithEvents Key7 As System.Windows.Forms.Button
    Friend WithEvents Key8 As System.Windows.Forms.Button
    Friend WithEvents Key9 As System.Windows.Forms.Button
    Friend WithEvents KeyClear As System.Windows.Forms.Button
    Friend WithEvents KeyCancel As System.Windows.Forms.Button
    Friend WithEvents KeyEnter As System.Windows.Forms.Button
End Class
