Option Strict Off
Option Explicit On
' Journal's graphics members: SettKnapper (Journal.SettKnapper.vb) and the journal options menu (cmdStart_Action in
' Journal.StartAction.vb, after it reloads
' _recordSettings) call ShowGraphics; the diagnosis buttons 10100/10200 (cmdDiag_MouseDown) and VelgFraBase call
' ResizeTeethBoxes after the teeth may have changed.
Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Shows the record graphics panel (JournalStatus1) when the record's setting asks for the new graphics (frmOpJour's
    ''' chkNewGraphics, RecordSettings.NewGraphics); newGraphics, which the layout code reads, is set here and nowhere
    ''' else. The callers show or hide the status control (Status1) by newGraphics themselves.
    ''' </summary>
    Private Sub ShowGraphics()
        newGraphics = _recordSettings(OPUS.Main.RecordSettings.NewGraphics).ValueToBool()
        JournalStatus1.Visible = newGraphics
    End Sub

    ''' <summary>
    ''' Fits the tooth boxes of the status control to its width (the control's own ResizeTeethBoxes).
    ''' </summary>
    Private Sub ResizeTeethBoxes()
        Dim width As Integer = Status1.Width
        Status1.ResizeTeethBoxes(width)
    End Sub
End Class
