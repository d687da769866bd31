Option Strict Off
Option Explicit On
' Journal's own members that stood nowhere, written in their smallest working form from their callers (issue 14):
' ClearData calls SetDirtyFalse and UnSelectTeeth calls ResetChosenTeeth (Journal.13.vb); VelgFraBase (Journal.frm.2.vb)
' and frmJrLinje (Journal.DefInstance.CalculateSVTVR()) call CalculateSVTVR.
Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Clears the flags of TnDirty, the teeth whose content differs from what was read in (RensTenner's
    ''' ReDim), so the next load starts clean.
    ''' </summary>
    Private Sub SetDirtyFalse()
        ReDim TnDirty(88)
    End Sub

    ''' <summary>
    ''' Drops the teeth and surfaces chosen for a new journal line on the record graphics.
    ''' </summary>
    Private Sub ResetChosenTeeth()
        Me.JournalStatus1.ClearMarkedSurfaces()
    End Sub

    ''' <summary>
    ''' The Swedish (OpusLang 1) dental-care subsidy totals over the grid's done rows (status u, stu, psu), which
    ''' ProcessJournalRow leaves to this method: the fee (Hon) less the subsidy refund (Insurance1) is the patient's
    ''' share, the refund the insurance's (totalFK1), and the TVR values of Insurance2 the TVR 2008 sum.
    ''' </summary>
    Public Sub CalculateSVTVR()
        Dim fee, refund, tvr As Double
        For Each row As DataGridViewRow In DV.Rows
            Select Case LCase(DataKonv.IkkeNull(row.Cells(SSCol.Status).Value))
                Case "u", "stu", "psu"
                    fee = fee + DataKonv.IkkeNullTall(row.Cells(SSCol.Hon).Value)
                    refund = refund + DataKonv.IkkeNullTall(row.Cells(SSCol.Insurance1).Value)
                    tvr = tvr + DataKonv.IkkeNullTall(row.Cells(SSCol.Insurance2).Value)
            End Select
        Next
        totalFK1 = refund
        lblFKArvodeSum.Text = VB6.Format(refund, "Fixed")
        lblPatAvgSum.Text = VB6.Format(fee - refund, "Fixed")
        lblTVR2008Sum.Text = VB6.Format(tvr, "Fixed")
    End Sub
End Class
