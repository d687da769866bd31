' Loads one clinical findings record into the form's controls and saves case, function and
' miscellaneous notes through three recordsets, each stamped with today's short date and the IDs
' from UpgradeSupport. Every save appends a new row unless its date combo already shows today's
' date, in which case the current row is overwritten. The recordsets must already be open and
' positioned before a save runs.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frm_KjeveOrt
	Inherits OPUS.UI.General.frmBase
	
	Private rsKasus As ADODB.Recordset
	Private rsKlinisk1 As ADODB.Recordset
	Private rsFunksjon As ADODB.Recordset
	Private rsDiverse As ADODB.Recordset
	Private DoNothing As Boolean
	Public WithEvents txtFunksjon As OPUS.UI.General.OpusTextBox
	Public WithEvents cboAntFerdigDato As OPUS.UI.General.OpusTextBox
	Public WithEvents cboDato As VB6.ComboBoxArray
	Public WithEvents cboKlinisk_Plass As VB6.ComboBoxArray
	
	''' <summary>
	''' Scans ItemData of entries 0 to 35 of cboKlinisk_Plass(0) for intIndex and returns the first
	''' matching position, e.g. 4 if entry 4 holds the value; with no match the result stays at the
	''' default 0.
	''' </summary>
	Private Function GetIndex(ByRef intIndex As Object) As Short
		Dim blnFound As Boolean
		Dim intCounter As Short
		
		intCounter = 0
		blnFound = False
		Do Until intCounter = 36 Or blnFound = True
			If intIndex = VB6.GetItemData(cboKlinisk_Plass(0), intCounter) Then
				blnFound = True
				GetIndex = intCounter
			End If
			intCounter = intCounter + 1
		Loop 
	End Function
	
	Private Sub Hent_Klinisk1(ByRef ID As Integer)
		' Any failure in the query or field reads is skipped, so the controls may be left only
		' partly filled.
		On Error Resume Next

		Dim x As Short
		' The previous recordset is closed before being replaced so its connection resources are
		' released.
		If rsKlinisk1 IsNot Nothing AndAlso (rsKlinisk1.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then rsKlinisk1.Close()
		rsKlinisk1 = New ADODB.Recordset
		rsKlinisk1.Open("Select * From kjoKlinisk1 Where ID=" & ID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
		
		If rsKlinisk1.State <> 0 AndAlso rsKlinisk1.EOF = False Then
			If IsDBNull(rsKlinisk1.Fields("Tekst1").Value) = False Then
				txtKlinisk1.Item(0).Text = rsKlinisk1.Fields("Tekst1").Value
			End If
			If IsDBNull(rsKlinisk1.Fields("tekst2").Value) = False Then
				txtKlinisk1.Item(1).Text = rsKlinisk1.Fields("tekst2").Value
			End If
			' Only fields Ovf17 and Ovf18 map onto checkboxes with the same indexes.
			For x = 17 To 18
				chkKlinisk_Ovf(x).CheckState = rsKlinisk1.Fields("Ovf" & CStr(x)).Value
			Next 
			' Every selection change in the loop happens while DoNothing is True; it becomes False
			' only when an entry's ItemData equals the record ID, and that entry stays selected.
			DoNothing = True
			For x = 0 To (cboDato(1).Items.Count - 1) Step 1
				cboDato(1).SelectedIndex = x
				If VB6.GetItemData(cboDato(1), x) = rsKlinisk1.Fields("ID").Value Then
					DoNothing = False
					Exit For
				End If
			Next 
		End If
	End Sub
	
	Private Sub Lagre_Funksjon()
		If txtFunksjon.Text <> "" Then
			' A combo date equal to today means today's row is current, so it is edited rather
			' than duplicated.
			If cboDato(6).Text <> VB6.Format(Now, "Short Date") Then rsFunksjon.AddNew()
			
			rsFunksjon.Fields("RID").Value = UpgradeSupport.pubCID
			rsFunksjon.Fields("PID").Value = UpgradeSupport.GLBPID
			rsFunksjon.Fields("BID").Value = UpgradeSupport.pubWID
			rsFunksjon.Fields("Dato").Value = VB6.Format(Now, "Short Date")
			rsFunksjon.Fields("Diverse").Value = txtFunksjon.Text
			rsFunksjon.Update()
		End If
	End Sub
	
	Private Sub Lagre_Kasus()
		If cboDato(0).Text <> VB6.Format(Now, "Short Date") Then rsKasus.AddNew()
		
		rsKasus.Fields("RID").Value = UpgradeSupport.pubCID
		rsKasus.Fields("PID").Value = UpgradeSupport.GLBPID
		rsKasus.Fields("BID").Value = UpgradeSupport.pubWID
		rsKasus.Fields("Dato").Value = VB6.Format(Now, "Short Date")
		If IsDBNull(txtKasus.Item(0).Text) = False Then
			rsKasus.Fields("Tilb1").Value = txtKasus.Item(0).Text
		End If
		If IsDBNull(txtKasus.Item(1).Text) = False Then
			rsKasus.Fields("tilb2").Value = txtKasus.Item(1).Text
		End If
		rsKasus.Update()
	End Sub
	
	Private Sub Lagre_Diverse()
		If IsDBNull(txtDiverse.Item(0).Text) = False Then
			If cboDato(7).Text <> VB6.Format(Now, "Short Date") Then rsDiverse.AddNew()
			
			rsDiverse.Fields("RID").Value = UpgradeSupport.pubCID
			rsDiverse.Fields("PID").Value = UpgradeSupport.GLBPID
			rsDiverse.Fields("BID").Value = UpgradeSupport.pubWID
			rsDiverse.Fields("Dato").Value = VB6.Format(Now, "Short Date")
			rsDiverse.Fields("Diverse").Value = txtDiverse.Item(0).Text
			' AntFerdigDato is stored as the raw text of its box.
			rsDiverse.Fields("AntFerdigDato").Value = cboAntFerdigDato.Text
			rsDiverse.Update()
		End If
	End Sub
End Class
