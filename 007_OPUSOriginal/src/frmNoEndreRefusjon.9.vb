Imports Opus
Imports euro
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmNoEndreRefusjon
	Inherits OPUS.UI.General.frmBase
    ''' <summary>
    ''' These numeric values are the results of CheckEditMode and select a case in LockEditMode.
    ''' </summary>
    Private Enum _editMode
        Standard = 0
        BehDato = 1
        NoEdit = 2
    End Enum

    ''' <summary>
    ''' Marks the date or time as changed by the user.
    ''' </summary>
    Private Sub cboBehTime_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBehTime.Click
        isDirtyDatoTid = True
    End Sub

    ''' <summary>
    ''' Reads the journal row to decide how much may be edited. A missing row gives Standard. TVRID
    ''' above zero locks everything, whatever Fakturert is. A zero TVRID that is invoiced allows
    ''' only date and time. A negative TVRID matches no branch and stays Standard.
    ''' </summary>
    Private Function CheckEditMode(ByVal _id As Integer) As _editMode
        Dim rsData As New ADODB.Recordset
        CheckEditMode = _editMode.Standard
        rsData.Open("Select ID,FaktID,BetID,Fakturert,TVRID From Journal Where ID=" & _id, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If rsData.EOF = False Then
            If BNum(rsData.Fields("TVRID").Value) > 0 Then
                CheckEditMode = _editMode.NoEdit
            ElseIf BNum(rsData.Fields("TVRID").Value) = 0 And rsData.Fields("Fakturert").Value = False Then
                CheckEditMode = _editMode.Standard
            ElseIf BNum(rsData.Fields("TVRID").Value) = 0 And rsData.Fields("Fakturert").Value = True Then
                CheckEditMode = _editMode.BehDato

            End If
        End If
    End Function
    ''' <summary>
    ''' Modes not listed leave every control as it is.
    ''' </summary>
    Private Sub LockEditMode(ByVal _mode As _editMode)
        Select Case _mode
            Case _editMode.Standard
                fraNoTrygdRef.Enabled = True
                fraHon.Enabled = True
                cboNoTrygdetakst.Enabled = True
                dtpBehDato.Enabled = True
                cboBehTime.Enabled = True
                cmdFinnBehTid.Enabled = True
                OKPB.Enabled = True
            Case _editMode.NoEdit
                fraNoTrygdRef.Enabled = False
                fraHon.Enabled = False
                cboNoTrygdetakst.Enabled = False
                dtpBehDato.Enabled = False
                cboBehTime.Enabled = False
                cmdFinnBehTid.Enabled = False
                OKPB.Enabled = False
            ' Invoiced entries keep the date, time, find-time and OK controls, so a save can
            ' change only when the treatment took place, not its tariff or fee.
            Case _editMode.BehDato
                fraNoTrygdRef.Enabled = False
                fraHon.Enabled = False
                cboNoTrygdetakst.Enabled = False
                dtpBehDato.Enabled = True
                cboBehTime.Enabled = True
                cmdFinnBehTid.Enabled = True
                OKPB.Enabled = True
        End Select
    End Sub
End Class
