' Left out: members moved unchanged out of RALLAVIK/Original/Journal.2.vb; they wait for frm_LockLine (stands nowhere; its LockType enum with it).
Imports OPUS.Original
Imports System.Data.SqlClient
Imports ActiveReports.Chart
Imports ActiveReports.Chart.Interfaces
Imports ADODB
Imports RALLAVIK.Structs
Imports RecordGraphics
Imports Infragistics.Win.UltraWinGrid
Imports System.Windows.Forms.DataVisualization.Charting
Imports Infragistics.Win
Imports RALLAVIK.UI
Imports RALLAVIK.UI.Components
Imports RALLAVIK.UI.General
Imports RALLAVIK.BusinessLogic
Imports RALLAVIK.BusinessLogic.Structs
Imports RALLAVIK.BusinessLogic.Entities
Imports OPUS.Global
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility.VB6

Namespace Global.OPUS.Original
Partial Public Class Journal

    Private Sub LockUnlockLine(ByVal Lock As LockType, ByVal journalID As Long)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'alle linjer kan låses, men kun de som har TvrID=0
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Select Case Lock
            Case LockType.Lock, LockType.Delete, LockType.PermDelete
                If ((BNum(objJr.rs.Fields("TVRID").Value) = 0) And (objJr.rs.Fields("Fakturert").Value = False)) Then
                    UserMessage.ShowInformation(ProjectResources.Journal_CannotBeLocked)
                    Exit Sub
                ElseIf ((BNum(objJr.rs.Fields("TVRID").Value) > 0) And (objJr.rs.Fields("Fakturert").Value = False)) Then
                    UserMessage.ShowInformation(ProjectResources.Journal_CannotLockLine_IsPartOfUnpaidInvoice)
                    Exit Sub
                ElseIf ((BNum(objJr.rs.Fields("TVRID").Value) > 0) And (objJr.rs.Fields("Fakturert").Value = True)) Then
                    '''''''''''''''''''''''''''''''''''''''''''''
                    ' Sjekk om avkortingslinje tilhører en usendt trygdeoppgjørsavregning
                    ' I såfall gis en advarsel av typen: "Linjen kan ikke låses. Den er en del av en fakturert men usendt stønadskvittering"
                    ' Denne sjekk er ikke tilstrekkelig for 100% dekning av saken da det i prinsippet kan være flere stønadskvitteringer som er usendt.
                    ''''''''''''''''''''''''''''''''''''''''''''''
                    Dim objRs As New Recordset
                    objRs.Open("Select * From Journal Where TVRID=" & BNum(objJr.rs.Fields("TVRID").Value) _
                             & " AND (Kode=32000 or Kode=32001) AND PID=" & FinnTVRPID(-32000), AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                    If objRs.EOF = False Then
                        If BNum(objRs.Fields("FaktID").Value) = 0 Then
                            UserMessage.ShowInformation(ProjectResources.Journal_CannotLockLine_IsPartOfUnsentInsuranceClaim)
                            Exit Sub
                        End If
                    End If
                End If
        End Select

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'alle linjer kan låses, men kun de som har TvrID=0
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Select Case Lock
            Case LockType.Lock
                If UserMessage.ShowQuestion(ProjectResources.LockJournalRowConfirmation) = DialogResult.Yes Then
                    Dim frm As New frm_LockLine(GLBPID, objJr.rs.Fields("ID").Value, frm_LockLine.LockType.Lock)
                    frm.ShowDialog()
                    VelgFraBase(True, False)
                End If
            Case LockType.Delete
                If UserMessage.ShowQuestion(ProjectResources.DeleteJournalRowConfirmation) = DialogResult.Yes Then
                    Dim frm As New frm_LockLine(GLBPID, objJr.rs.Fields("ID").Value, frm_LockLine.LockType.Delete)
                    frm.ShowDialog()
                    VelgFraBase(True, False)
                End If

            Case LockType.PermDelete
                If UserMessage.ShowQuestion(ProjectResources.DeleteJournalRowPermanentlyConfirmation) = DialogResult.Yes Then
                    Dim frm As New frm_LockLine(GLBPID, objJr.rs.Fields("ID").Value, frm_LockLine.LockType.PermDelete)
                    frm.ShowDialog()
                    VelgFraBase(True, False)
                End If

            Case LockType.Unlock
                If UserMessage.ShowQuestion(ProjectResources.UnlockJournalRowConfirmation) = DialogResult.Yes Then
                    Dim frm As New frm_LockLine(GLBPID, objJr.rs.Fields("ID").Value, frm_LockLine.LockType.Unlock)
                    frm.ShowDialog()
                    VelgFraBase(True, False)
                End If
        End Select
    End Sub

End Class
End Namespace
