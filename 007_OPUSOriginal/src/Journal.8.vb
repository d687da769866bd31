Option Strict Off
Option Explicit On

Imports log4net
Imports Rallavik.BusinessLogic
Imports Rallavik.ERecept
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.[Global]
Imports OPUS.UI.General.UserMessage

Imports OPUS.UI

Partial Public Class Journal
	Inherits OPUS.UI.General.frmBase

	'EV-125245-->
	'EV-125245<--

#Region "Updating values for Refprice change"

    Public Sub UpdateOldPlanedValues(ByVal currentInsuranceList As Guid, ByRef row As ADODB.Fields, ByRef id As Integer)
        'Do nothing with clinic interface
    End Sub

    Public Sub UpdateOldFKHonValues(ByRef row As ADODB.Fields)
        'Do nothing with clinic interface
    End Sub

    ''' <summary>
    ''' Every value sent comes from the current record of objJr.rs, which must be positioned on the
    ''' record being repriced. Guid.Parse throws when InsuranceList_GUID is not a GUID string.
    ''' </summary>
    Public Sub ChangeRefPrice(ByRef row As ADODB.Fields, ByVal elevatedPrice As Boolean)
        Dim ID As Integer = objJr.rs("ID").Value
        Dim diagCode As String = objJr.rs("DiagnosisCode").Value
        Dim takstID As String = objJr.rs("TakstID").Value
        Dim insuranceList As Guid = Guid.Parse(objJr.rs("InsuranceList_GUID").Value)
        Dim refPrice As Decimal = objJr.rs("Hon").Value
        OpusGlobal.Instance.DentalWebService.UpdateJournalRecordSetRefPrice(ID, insuranceList, takstID, diagCode, refPrice, elevatedPrice)
    End Sub

#End Region

    ''' <summary>
    ''' Scrolls so the last row is the first displayed and clears the selection; skipped on an empty
    ''' grid, where the index would be -1.
    ''' </summary>
    Friend Sub PosSS()
        If DV.RowCount > 0 Then
            DV.FirstDisplayedScrollingRowIndex = DV.RowCount - 1
            Me.DeselectGridRows()
        End If
    End Sub

    ''' <summary>
    ''' Resets on Status1 the teeth flagged in TnDirty for 11-18, 21-28, 31-38 and 41-48, then
    ''' clears the flags and the marked surfaces. When TnDirty is Nothing, nothing runs, not even
    ''' ClearMarkedSurfaces.
    ''' </summary>
    Private Sub RensTenner()
		'
		Dim i As Short
		'
		If (Not (TnDirty) Is Nothing) Then
			For i = 11 To 18
				' TnDirty is Short and Option Strict is Off, so True converts to -1 here; only an
				' entry of -1 counts as dirty, and a stored 1 is skipped.
				If (TnDirty(i) = True) Then
					Status1.XReset(i)
				End If
			Next 
			For i = 21 To 28
				If (TnDirty(i) = True) Then
					Status1.XReset(i)
				End If
			Next 
			For i = 31 To 38
				If (TnDirty(i) = True) Then
					Status1.XReset(i)
				End If
			Next 
			For i = 41 To 48
				If (TnDirty(i) = True) Then
					Status1.XReset(i)
				End If
			Next 
			' ReDim without Preserve allocates indices 0 to 88, all 0, which clears every flag at
			' once; the bound must stay at least 48 for the loops above.
			ReDim TnDirty(88)
            Me.JournalStatus1.ClearMarkedSurfaces()
		End If
		
	End Sub
	
	''' <summary>
	''' Sets each tooth caption in the four ranges from GetToothName.
	''' </summary>
	Private Sub SettTLabler()
		'
		Dim i As Short
		'
		For i = 11 To 18
			Status1.TnLCaption(i) = GetToothName(i)
		Next 
		For i = 21 To 28
			Status1.TnLCaption(i) = GetToothName(i)
		Next 
		For i = 31 To 38
			Status1.TnLCaption(i) = GetToothName(i)
		Next 
		For i = 41 To 48
			Status1.TnLCaption(i) = GetToothName(i)
		Next 
		'
	End Sub
	




    ''' <summary>
    ''' Asks only when the journal row has a record in Cat whose ConfirmationAnswer is not -1; with
    ''' no such record it returns yesDelete without prompting. Every branch assigns a value, so none
    ''' is never returned.
    ''' </summary>
    Private Function DoDeleteCardPaymentByPayTerminal(ByVal journalID As Integer) As DeleteCardPaymentByPayTerminal
        Dim retValue As DeleteCardPaymentByPayTerminal = DeleteCardPaymentByPayTerminal.none
        Dim SQLString As String = ""

        Dim RsBet As New ADODB.RecordsetClass
        SQLString = "SELECT TOP 1 ID FROM Cat WHERE RefID = " & journalID & "and ConfirmationAnswer != -1"
        RsBet.Open(SQLString, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        If RsBet.EOF = False Then
            If ShowWarningQuestion(Me, LoadResString("Journal_Msg_DeletePayTerminalCardPayment") & vbCrLf & vbCrLf & LoadResString(2870)) = System.Windows.Forms.DialogResult.Yes Then
                retValue = DeleteCardPaymentByPayTerminal.yesDelete
            Else
                retValue = DeleteCardPaymentByPayTerminal.noDoNotDelete
            End If
        Else
            retValue = DeleteCardPaymentByPayTerminal.yesDelete
        End If

        RsBet.Close()

        Return retValue
    End Function


End Class
