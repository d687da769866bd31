Option Strict Off
Option Explicit On
' Left out: Journal's own members written from their callers (as Journal.Written.vb) that wait, like their callers, for
' members still in Journal.Gaps.vb: IterateJournalRows (VelgFraBase's row loop) calls ProcessJournalRow (its first
' error: 'ShowFordelningText' is not declared; see its comment there).
Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase
    ''' <summary>
    ''' The done button (cmdStart 11): the chosen planned rows of the grid are set done (SetDone: the planned row is
    ''' hidden and a done copy made), stopping where the Danish price check refuses; then the grid is fetched again.
    ''' </summary>
    Private Sub MerkUtført()
        Dim intSFU, intDanmark, intRev As Short
        For Each row As DataGridViewRow In DV.SelectedRows
            Dim id As Integer = CInt(DataKonv.IkkeNullTall(row.Cells(SSCol.ID).Value))
            If id > 0 AndAlso UCase(DataKonv.IkkeNull(row.Cells(SSCol.Status).Value)) = "P" Then
                If SetDone(id, intSFU, intDanmark, intRev) = -1 Then Exit For
            End If
        Next
        VelgFraBase(True, False)
    End Sub

    ''' <summary>
    ''' The delete button (cmdStart 3): the row the grid points at is deleted (SlettLinje), and the grid fetched again.
    ''' </summary>
    Private Sub Slett()
        If DV.CurrentRow Is Nothing Then
            UserMessage.ShowWarning(Me, LoadResString(4008))
            Exit Sub
        End If
        Dim id As Integer = CInt(DataKonv.IkkeNullTall(DV.CurrentRow.Cells(SSCol.ID).Value))
        If id <= 0 Then Exit Sub
        SeekToJournalRow(id, objJr.rs)
        If objJr.rs.EOF Then Exit Sub
        SlettLinje()
        VelgFraBase(True, False)
    End Sub

End Class
