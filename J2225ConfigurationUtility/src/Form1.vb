' Declares the controls, shared fields and teardown of a tabbed settings window. Buttons load and
' save settings from a file or to and from "MSR". Radio buttons, check boxes, combo boxes and
' preamble, postamble and separator text boxes hold the individual options, and a progress bar,
' labels and a menu strip sit alongside them. The constructor only runs InitializeComponent.
' Dispose releases the components container before handing over to the base Form, so the class
' holds state and lifetime but no event logic of its own.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each field is WithEvents, so any handler in the class with a Handles clause on it is hooked
    ''' when a control is assigned to the field and unhooked from the old control when the field is
    ''' reassigned. Friend lets other code in the same assembly reach the controls directly.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' SaveToMSR, SaveToFile and LoadFromFile, together with LoadFromMSR further down, are the
    ''' entry points that move settings between the controls and either a file or "MSR". Their
    ''' handlers are declared elsewhere in the partial class.
    ''' </summary>
    Friend WithEvents SaveToMSR As System.Windows.Forms.Button
    Friend WithEvents SaveToFile As System.Windows.Forms.Button
    Friend WithEvents LoadFromFile As System.Windows.Forms.Button
    Friend WithEvents ExitProgram As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BeepOn As System.Windows.Forms.RadioButton
    Friend WithEvents BeepOff As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Delay As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Sentinels and LRC are independent check boxes, so both, either or neither may be set. OPOS
    ''' and Normal are radio buttons, which the framework keeps mutually exclusive only when they
    ''' share a container.
    ''' </summary>
    Friend WithEvents Sentinels As System.Windows.Forms.CheckBox
    Friend WithEvents LRC As System.Windows.Forms.CheckBox
    Friend WithEvents OPOS As System.Windows.Forms.RadioButton
    Friend WithEvents Normal As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Track3 As System.Windows.Forms.CheckBox
    Friend WithEvents Track2 As System.Windows.Forms.CheckBox
    Friend WithEvents Track1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents EndofDataTerminator As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents TrackSeparator As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Track3Postamble As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Track3Preamble As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Track2Postamble As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Track2Preamble As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents Track1Postamble As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents Track1Preamble As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents MsrDataPostamble As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents MsrDataPreamble As System.Windows.Forms.TextBox
    Friend WithEvents btnClearAll As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    ''' <summary>
    ''' These dialogs supply the paths for LoadFromFile and SaveToFile. Neither dialog writes or
    ''' reads any file by itself.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents LoadFromMSR As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents ErrBeepOff As System.Windows.Forms.RadioButton
    Friend WithEvents ErrBeepOn As System.Windows.Forms.RadioButton
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents iButtonPostamble As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents iButtonPreamble As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents iButtonLiftOff As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    Friend WithEvents Keyboard As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox23 As System.Windows.Forms.GroupBox
    Friend WithEvents iButtonRawData As System.Windows.Forms.RadioButton
    Friend WithEvents iButtonKeyboardData As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label

    ''' <summary>
    ''' Declared with Dim at class level, so it is Private and starts at 0 until some code assigns
    ''' it.
    ''' </summary>
    Dim ead As Integer
    ''' <summary>
    ''' With no As clause this public field is typed Object holding the string, so code that needs a
    ''' String has to convert it.
    ''' </summary>
    Public version = "v0.4"

    ''' <summary>
    ''' Any constructor code added later that uses the controls belongs after this call, because
    ''' until they are assigned the WithEvents fields are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base disposal run even if disposing the container throws, so
        ' the form's own resources are still released.
        Try
            ' disposing is True on an explicit Dispose or Close call and False from finalization,
            ' when other managed objects may already be gone and must not be touched. The Nothing
            ' test covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Running last lets the base Form finish its own cleanup after the container's
            ' components are gone.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
