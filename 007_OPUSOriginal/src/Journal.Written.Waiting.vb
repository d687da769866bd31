Option Strict Off
Option Explicit On
' Left out: Journal's own members written from their callers (as Journal.Written.vb) that wait, like their callers, for
' members still in Journal.Gaps.vb: IterateJournalRows (VelgFraBase's row loop) calls ProcessJournalRow (its first
' error: 'ShowFordelningText' is not declared; see its comment there).
Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' VelgFraBase's pass over objJr from its current record to the end: each record becomes a grid row through
    ''' ProcessJournalRow (which adds only the rows to show), and the flags that colour the filter buttons after the
    ''' load are raised: hidden rows (Skjult) for the deleted button, planned rows (P, STP) for the planned button and
    ''' the psychologist's diagnosis, planned and completed rows (PSD, PSP, PSU) for their three buttons.
    ''' </summary>
    Private Sub IterateJournalRows(ByVal rows As List(Of DataGridViewRow), ByVal visTenner As Boolean, ByVal employeeBlId As Long, ByVal employeeId As Long, _
                                   ByRef kjInnUpdated As Boolean, ByRef visSlettede As Boolean, ByRef isPsychologistDiagnosePresent As Boolean, _
                                   ByRef isPsychologistTreatmentPlanned As Boolean, ByRef isPsychologistTreatmentCompleted As Boolean)
        Do While Not objJr.rs.EOF
            If DataKonv.IkkeNullBool(objJr.rs.Fields("Skjult").Value) Then visSlettede = True
            Select Case UCase(DataKonv.IkkeNull(objJr.rs.Fields("Status").Value))
                Case "P", "STP"
                    kjInnUpdated = True
                Case "PSD"
                    isPsychologistDiagnosePresent = True
                Case "PSP"
                    isPsychologistTreatmentPlanned = True
                Case "PSU"
                    isPsychologistTreatmentCompleted = True
            End Select
            ProcessJournalRow(rows)
            objJr.rs.MoveNext()
        Loop
    End Sub
End Class
