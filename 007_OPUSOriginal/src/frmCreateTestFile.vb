' Collects the settings for building a test file and stores them in shared fields of modTestFile,
' where other code can read them after the dialog closes. Load fills the system combo with four
' entries, each tagged with a numeric system code as item data. Both the selection handler and OK
' read that code, and only code 2 needs a creditor number. OK writes intCreateSystem before it
' validates anything, so a later failed check still leaves the new system code in place. Cancel
' closes the form without writing any field.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmCreateTestFile
	'UPGRADE_WARNING: Windows Controls that has been upgraded to .NET Controls might have introduced incompatibilities. Click for more Into
	Private Sub cboSystem_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSystem.SelectedIndexChanged
           If cboSystem.SelectedIndex <> -1 Then
               ' The item data code decides whether the creditor fields show, so the label text
               ' can change without affecting this logic.
               Select Case CInt(GetItemData(cboSystem, cboSystem.SelectedIndex))
                   Case 2
                       lblCreditorNo.Visible = True
                       txtCreditorNo.Visible = True
                   Case Else
                       lblCreditorNo.Visible = False
                       txtCreditorNo.Visible = False
               End Select
           End If
	End Sub
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	'UPGRADE_WARNING: Windows Controls that has been upgraded to .NET Controls might have introduced incompatibilities. Click for more Into
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		If cboSystem.SelectedIndex <> -1 Then
			modTestFile.intCreateSystem = CShort(GetItemData(cboSystem, cboSystem.SelectedIndex))
			Select Case modTestFile.intCreateSystem
				Case 2
					txtCreditorNo.Visible = True
					' Trimmed input must be exactly eight digits: "1234567" fails on length,
					' "1234567A" fails the pattern, and "00012345" passes and is stored as 12345.
					If Len(Trim(txtCreditorNo.Text)) <> 8 Or Not (Trim(txtCreditorNo.Text) Like "########") Then
						MsgBox("Enter creditornumber for choosen provider!")
						Exit Sub
					Else
						modTestFile.lngCreateCreditorNr = CInt(Trim(txtCreditorNo.Text))
					End If
			End Select
			Dim intTop As Short
			' TryParse rejects text that is not a number and values outside the Short range, so
			' "40000" or "abc" both show the message.
			If Not Short.TryParse(Trim(txtMaxRecords.Text), intTop) Then
				MsgBox("Enter max records!")
				Exit Sub
			End If
			modTestFile.intCreateTop = intTop
		Else
			MsgBox("Choose system!")
			Exit Sub
		End If
		' The form closes only after every check has passed.
		Me.Close()
	End Sub
	'UPGRADE_WARNING: Event frmCreateTestFile.Load may fire when form is initialized. Click for more Into
       Private Sub frmCreateTestFile_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
           ' The second argument is the system code that GetItemData returns in both handlers.
           cboSystem.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("DK: FI - Finanssektorens standardformat", 2))
           cboSystem.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("SE: Postgirot", 4))
           cboSystem.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("SE: Bankgirot", 5))
           cboSystem.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("N: BBS", 6))
       End Sub
   End Class
