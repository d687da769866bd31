' Lets the user edit one journal row held in objJr.rs, mainly its rate option, minutes and price,
' together with its insurance list and price list. The Load handler runs the setup in a fixed
' order: it fills the minute choices, checks language and compensation rules, loads the insurance
' and price list combos, calls FillPrices, and only then restores the saved rate option, minutes
' and price from the record. The five rate option handlers share one sequence:
' ControlSettings(False), then ShowAmount, then ShowToothTechnique. A selection in lstHon
' recomputes the price from the minutes through SettDeb. rowHasSpecRefPrice decides whether the
' high reference price checkbox is offered.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmEndreJrBel
	Inherits OPUS.UI.General.frmBase
	''' <summary>
	''' Filled only on the InsuranceSystem 200807 path of Load, from the web service, for the
	''' insurance list selected in the combo.
	''' </summary>
	Private dsReferencePriceList As DataSet
	''' <summary>
	''' Holds the result of rowHasSpecRefPrice and decides whether cbUseHighRefPrice is shown.
	''' </summary>
	Private useSpecializedRefPrice As Boolean
    ''' <summary>
    ''' Price list index captured at the very end of Load, after FillPrices and the restored record
    ''' values.
    ''' </summary>
    Dim _loadedPricelistIndex As Integer
    ''' <summary>
    ''' Comes from the Tann column, but is replaced by the ToothPosition column whenever the two
    ''' differ, so ToothPosition wins.
    ''' </summary>
    Dim _toothPosition As String
    ''' <summary>
    ''' When False, Load hides optTVR2008Compensation67.
    ''' </summary>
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
	
	
	''' <summary>
	''' Runs only for the option that becomes checked, so the option being unchecked does not repeat
	''' the work.
	''' </summary>
	Private Sub EgenOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EgenOpt.CheckedChanged
		If eventSender.Checked Then
			ControlSettings(False)
			ShowAmount()
			ShowToothTechnique()
		End If
	End Sub

    Private Sub frmEndreJrBel_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Short

        PrepareForPermissions()

        sTranslate()
		
		' Adds 24 minute choices: 5, 10, and so on up to 120.
		For i = 5 To 120 Step 5
			txtMin.Items.Add(CStr(i))
		Next i
		
        fordelingLoaded = Ikkenull(objJr.rs("Fordeling").Value)
        _isCompensation67 = OPUS.BusinessLogic.Helpers.SioValidatorHelper.IsCompentation67(objPas.PasFDato, fordelingLoaded)
        If _isCompensation67 = False Then
            optTVR2008Compensation67.Visible = False
        End If

        _toothPosition = Convert.ToString(objJr.rs("Tann").Value)
        If _toothPosition <> (Convert.ToString(objJr.rs("ToothPosition").Value)) Then
            _toothPosition = Convert.ToString(objJr.rs("ToothPosition").Value)
        End If      
		' When OpusLang is 3, the Kela fields are shown, and a row with a nonzero Debitering gets
		' a message and the form closes.
		If UpgradeSupport.OpusLang = 3 Then
			txtDKSFU.Visible = True
			lblKela.Visible = True
			If CInt(IkkeNullTall(objJr.rs("Debitering").Value)) <> 0 Then
                OPUS.UI.General.UserMessage.ShowInformation(UpgradeSupport.LoadResString(7556))
				Me.Close()
			End If
		Else
			txtDKSFU.Visible = False
			lblKela.Visible = False
		End If
		
		ShowToothTechnique()
		
        If OpusLang = 1 And IkkeNullTall(objJr.rs("InsuranceSystem").Value) = 200807 Then
            If IsDBNull(objJr.rs("InsuranceList_GUID").Value) Then
                OPUS.UI.General.LoadComboBox.LoadCboInsuranceList(cboInsurancelist, GetCurrentInsuranceList)
            Else
                OPUS.UI.General.LoadComboBox.LoadCboInsuranceList(cboInsurancelist, New Guid(CStr(objJr.rs("InsuranceList_GUID").Value)))
            End If

            Dim dt As DataTable = cboInsurancelist.DataSource

            ' Removing a row while enumerating dt.Rows breaks the enumerator, so after each
            ' removal the scan restarts from this label until no row with another InsuranceSystem
            ' remains.
            Again:
            For Each rowItem As DataRow In dt.Rows
                If rowItem("InsuranceSystem") <> "200807" Then
                    dt.Rows.Remove(rowItem)
                    GoTo Again
                End If
            Next

            cboInsurancelist.DataSource = dt

            SetInsuranceSystem()

            ' Runs after SetInsuranceSystem, so it uses whatever insurance list the combo has
            ' selected at that point.
            dsReferencePriceList = OPUS.Global.OpusGlobal.Instance.DentalWebService.GetReferencePriceList(cboInsurancelist.SelectedValue)

            useSpecializedRefPrice = rowHasSpecRefPrice()


            ' A null PriceType counts as 0; only PriceType 1 pre-checks the box.
            If useSpecializedRefPrice Then
                Dim iPrisType As Integer = 0
                If Not IsDBNull(objJr.rs("PriceType").Value) Then
                    iPrisType = (objJr.rs("PriceType").Value)
                End If
                cbUseHighRefPrice.Visible = True
                If iPrisType = 1 Then
                    cbUseHighRefPrice.Checked = True
                End If

            Else
                cbUseHighRefPrice.Visible = False
                ' With the checkbox hidden, the reference price label and box move up into its
                ' place at y = 176.
                lblReferencePrice.Location = New Point(6, 176)
                txtReferencePrice.Location = New Point(72, 176)
            End If
            SetTVR2008()
        Else
            ' Narrows the form by 150 and shifts both buttons left by the same 150, so their
            ' offset from the right edge stays the same.
            Me.Width = CInt(Me.Width - 150)
            OKPB.Left = CInt(OKPB.Left - 150)
            AvbrytPB.Left = CInt(AvbrytPB.Left - 150)

            Dim selectedInsurancelist As Guid

            ' For OpusLang 3, from a fixed year onward, Guid.Empty is passed instead of the
            ' current insurance list.
            If OpusLang = 3 Then
                If Today.Year >= 2023 Then
                    selectedInsurancelist = Guid.Empty
                Else
                    selectedInsurancelist = GetCurrentInsuranceList()
                End If
            Else
                selectedInsurancelist = GetCurrentInsuranceList()
            End If

            OPUS.UI.General.LoadComboBox.LoadCboInsuranceList(cboInsurancelist, selectedInsurancelist)

            cbUseHighRefPrice.Visible = False
            lblReferencePrice.Location = New Point(6, 176)
            txtReferencePrice.Location = New Point(72, 176)
        End If

        ' A row without PriceList_GUID loads the combo with the True flag; otherwise its stored
        ' list is selected.
        If IsDBNull(objJr.rs("PriceList_GUID").Value) Then
            OPUS.UI.General.LoadComboBox.LoadCboPriceList(cboPricelist, True)
        Else
            OPUS.UI.General.LoadComboBox.LoadCboPriceList(cboPricelist, New Guid(CStr(objJr.rs("PriceList_GUID").Value)))
        End If

        ' Prices are filled before the rate option is restored, so the CheckedChanged handlers
        ' that setting Checked triggers run with prices already loaded.
        FillPrices()

		
		' An unrecognised Takst letter leaves every option unchecked; only a null Takst falls back
		' to EgenOpt.
		If objJr.rs("Takst").Value IsNot System.DBNull.Value Then
			Select Case objJr.rs("Takst").Value
                Case "H"
                    HøyOpt.Checked = True
                Case "M"
                    MiddelsOpt.Checked = True
                Case "L"
                    LavOpt.Checked = True
                Case "E"
                    EgenOpt.Checked = True
                Case "T"
                    TidsdebOpt.Checked = True
            End Select
		Else
			EgenOpt.Checked = True
		End If
		
		If Not IsDBNull(objJr.rs("TidsDebTid").Value) Then
			txtMin.Text = objJr.rs("TidsDebTid").Value
		End If

        ' Hon from the record is used only when the handlers above have left txtPrice empty.
        If (txtPrice.Text = "") AndAlso (Not IsDBNull(objJr.rs("Hon").Value)) Then
			txtPrice.Text = objJr.rs("Hon").Value
		End If
		
		_loadedPricelistIndex = cboPricelist.SelectedIndex
		
		' Set last, once every control has been filled from the record.
		bLoaded = True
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
	
	''' <summary>
	''' The price is minutes / 60 times the item data of the selected lstHon entry, formatted with
	''' no decimals; for example, 30 minutes with item data 1200 gives 600. With no selection or
	''' non-numeric minutes, the price is cleared.
	''' </summary>
	Private Sub SettDeb()
		If lstHon.SelectedIndex > -1 And IsNumeric(txtMin.Text) Then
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
	''' Maps the row's BID to an ActorID through EmployeeActor and returns the workstation setting
	''' for that actor converted to Boolean. With no actor found (ID 0), or on any exception, it
	''' returns False.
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
			' Only the first matching row is read; no match leaves selectedActorID at 0.
			If Not RS.EOF Then
				selectedActorID = DataKonv.IkkeNullTall(RS("ActorID").Value)
			End If
			RS.Close()
			
			RS = Nothing
			
			If selectedActorID = 0 Then Return False
			
			Return CBool((New OPUS.Global.OpusSetting(False)).GetSetting(9000, 21, selectedActorID, OPUS.Main.SettingType.WorkStation))
		Catch ex As Exception
			Return False
		End Try
		
	End Function

End Class
