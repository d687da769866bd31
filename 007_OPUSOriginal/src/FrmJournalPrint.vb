''' <summary>
''' Collects who ordered a journal printout, an optional claim ID and a copy count, and hands them
''' to the caller through public fields. OK checks the orderer, builds strRecordText, parses the
''' count and returns DialogResult OK, while Close returns Cancel. Tag is "EfK" only for the
''' post-check option.
''' </summary>
Friend Class frmJournalPrint
	Inherits OPUS.UI.General.frmBase
	
	Public strRecordText As String
	Public numberOfCopies As Integer
	Public claimID As String


	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Try
			Dim strCustomer As String = ""
			' Cleared first so that a Tag left by an earlier attempt does not survive when another
			' option is chosen.
			Me.Tag = Nothing
            If optPatient.Checked Then
                strCustomer = "Patient"
            ElseIf optFK.Checked Then
                strCustomer = "Försäkringskassan"
            ElseIf optFK_ESB.Checked Then
                strCustomer = "Efterhandskontroll (Försäkringskassan)"
                Me.Tag = "EfK"
            Else
                strCustomer = txtOther.Text
                If strCustomer.Length = 0 Then
                    OPUS.UI.General.UserMessage.ShowInformation("Du måste fylla i vem som har beställt utskriften!")
                    txtOther.Focus()
                    Exit Sub
                End If
            End If
            ' For example, Patient with claim 123 and 2 copies gives "Beställare: Patient,
            ' ärendeid: 123, antal kopior 2".
            strRecordText = "Beställare: " & strCustomer
            If txtClaimId.Text <> "" Then
                strRecordText &= ", ärendeid: " & txtClaimId.Text
            End If
            strRecordText &= ", antal kopior " & txtAntall.Text
            ' A count that is not numeric or is out of Short range throws here and goes to VisErr.
            ' The dialog stays open, but strRecordText has already been overwritten.
            numberOfCopies = Short.Parse(txtAntall.Text)
            claimID = txtClaimId.Text
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
		Catch ex As Exception
			VisErr(Me, ex, "frmJournalPrint.cmdOK_Click")
		End Try
	End Sub
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Try
			Me.DialogResult = Windows.Forms.DialogResult.Cancel
			Me.Close()
		Catch ex As Exception
			VisErr(Me, ex, "frmJournalPrint.cmdClose_Click")
		End Try
	End Sub
	
	
	
	Private Sub frmJournalPrint_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		' Errors while loading captions are skipped so the form still opens.
		On Error Resume Next
		
		Me.Text = UpgradeSupport.LoadResString(3625) 'Journalutskrift
		lblNoOf.Text = UpgradeSupport.LoadResString(5305)
		cmdOK.Text = UpgradeSupport.LoadResString(3)
		cmdClose.Text = UpgradeSupport.LoadResString(4)
		
		
	End Sub
End Class
