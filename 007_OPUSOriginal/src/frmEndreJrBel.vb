Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmEndreJrBel
	Inherits OPUS.UI.General.frmBase
	Private dsReferencePriceList As DataSet
	Private useSpecializedRefPrice As Boolean
    Dim _loadedPricelistIndex As Integer
    Dim _toothPosition As String
    Private _isCompensation67 As Boolean

    Public WithEvents txtMin As OPUS.UI.General.OpusComboBox
    Public WithEvents TidsdebOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents EgenOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents LavOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents MiddelsOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents HøyOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents lstHon As OPUS.UI.General.OpusListBox
    Public WithEvents txtPrice As OPUS.UI.General.OpusTextBox
    Public WithEvents AvbrytPB As OPUS.UI.General.OpusButton
    Public WithEvents OKPB As OPUS.UI.General.OpusButton
    Friend WithEvents cboInsurancelist As OPUS.UI.General.OpusComboBox
    Friend WithEvents cboPricelist As OPUS.UI.General.OpusComboBox
    Public WithEvents txtDKSFU As System.Windows.Forms.TextBox
    Friend WithEvents lblKela As System.Windows.Forms.Label
    Public WithEvents txtReferencePrice As System.Windows.Forms.TextBox
    Public WithEvents lblReferencePrice As System.Windows.Forms.Label
    Friend WithEvents cbUseHighRefPrice As System.Windows.Forms.CheckBox
    Public WithEvents optTVR2008Compensation67 As System.Windows.Forms.RadioButton

    Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
		Me.Close()
	End Sub
	
	
	Private Sub EgenOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EgenOpt.CheckedChanged
		' Unchecking the previous option also raises this event, so only the newly checked option
		' acts.
		If eventSender.Checked Then
			ControlSettings(False)
			ShowAmount()
			ShowToothTechnique()
		End If
	End Sub


	
	
	
	Private Sub HøyOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HøyOpt.CheckedChanged
		If eventSender.Checked Then
			ControlSettings(False)
			ShowAmount()
			ShowToothTechnique()
		End If
	End Sub
	
	
	Private Sub LavOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LavOpt.CheckedChanged
		If eventSender.Checked Then
			ControlSettings(False)
			ShowAmount()
			ShowToothTechnique()
		End If
	End Sub
	
	
	Private Sub lstHon_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstHon.SelectedIndexChanged
		SettDeb()
	End Sub
	
	Private Sub SettDeb()
		' Without a selected rate or a numeric minute count the price is cleared.
		If lstHon.SelectedIndex > -1 And IsNumeric(txtMin.Text) Then
			' Time-based fee is minutes / 60 times the hourly rate held as item data on the chosen
			' rate, rounded to a whole amount; 45 minutes at 800 per hour gives 600.
			txtPrice.Text = VB6.Format((CShort(txtMin.Text) / 60) * VB6.GetItemData(lstHon, lstHon.SelectedIndex), "####0")
			
		Else
			txtPrice.Text = ""
		End If
	End Sub
	
	Private Sub MiddelsOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MiddelsOpt.CheckedChanged
		If eventSender.Checked Then
			ControlSettings(False)
			ShowAmount()
			ShowToothTechnique()
		End If
	End Sub
	
	''' <summary>
	''' Returns False when the provider has no actor or any step fails; otherwise returns setting
	''' 9000/21 for that actor.
	''' </summary>
	Private Function rowHasSpecRefPrice() As Boolean
		
		'-----------------------------------------------------------------------------------------------
		' Is specialized referenceprice allowed for this row
		' Procedure : rowHasSpecRefPrice
		' DateTime  : 2011-11-02
		'------------------------------------------------------------------------------------------------
		
		Try
			Dim BID As Integer ' The specific provider ID, EmployeeLicenseID
			BID = objJr.rs("BID").Value
			
			Dim selectedActorID As Integer = 0
			
			Dim RS As ADODB.Recordset
			RS = New ADODB.Recordset
			RS.Open("Select ActorID from EmployeeActor Where EmployeeLicenseID = " & BID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
			If Not RS.EOF Then
				selectedActorID = DataKonv.IkkeNullTall(RS("ActorID").Value)
			End If
			RS.Close()
			
			RS = Nothing
			
			' Zero means no EmployeeActor row or a null ActorID.
			If selectedActorID = 0 Then Return False
			
			Return CBool((New OPUS.Global.OpusSetting(False)).GetSetting(9000, 21, selectedActorID, OPUS.Main.SettingType.WorkStation))
		Catch ex As Exception
			Return False
		End Try
		
	End Function

End Class
