' Declares the form's buttons for the MSR data, per-track preamble and postamble, track separator
' and end-of-data terminator settings, as WithEvents fields so that methods can attach to their
' events with Handles clauses.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a different Button to one moves any Handles
    ''' bindings to the new instance.
    ''' </summary>
    Public WithEvents btnEndofDataTerminator As System.Windows.Forms.Button
    Public WithEvents btnTrackSeparator As System.Windows.Forms.Button
    Public WithEvents btnTrack3Postamble As System.Windows.Forms.Button
    Public WithEvents btnTrack3Preamble As System.Windows.Forms.Button
    Public WithEvents btnTrack2Postamble As System.Windows.Forms.Button
    Public WithEvents btnTrack2Preamble As System.Windows.Forms.Button
    Public WithEvents btnTrack1Postamble As System.Windows.Forms.Button
    Public WithEvents btnTrack1Preamble As System.Windows.Forms.Button
    Public WithEvents btnMsrDataPostamble As System.Windows.Forms.Button
    Public WithEvents btnMsrDataPreamble As System.Windows.Forms.Button
#End Region

End Class
