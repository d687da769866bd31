' Edits the periodontal examination options held in PerioCol.MyParodSettings: which findings are
' recorded, the registration method, how many points per tooth are examined, and three colours for
' each of the tooth history, numbers chart and bar chart. Load copies the settings into the
' controls, and bLoading keeps the surface handler silent until Load ends. cmdOK writes the
' controls back and saves the whole group through PerioCol.Setting, so nothing is saved until
' then. Colours travel as OLE colour integers kept as strings, and each colour text box shows its
' colour only through its BackColor. Changing the point count while PerioCol holds measurements
' asks first and, on Yes, empties the collection.
Imports OPUS.Main.Support


Friend Class frmPeriodontalOptions
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Load and cmdOK both read and write through this collection's MyParodSettings, so the caller
	''' assigns it before the form is shown; the surface handler also empties it.
	''' </summary>
	Public WithEvents PerioCol As BPerios
	''' <summary>
	''' Default colours used by the reset buttons and error handlers, kept as the decimal text of an
	''' OLE colour and turned back with CInt and FromOle; for example White gives "16777215", which
	''' CInt reads back as 16777215 and FromOle turns into white.
	''' </summary>
	Private constStrBC As String = System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.ScrollBar).ToString()
	Private constStrBCC As String = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White).ToString()
	Private constStrTC As String = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black).ToString()
	''' <summary>
	''' Index of the point-count button currently accepted, 0 to 2, or -1 before Load has found one;
	''' the surface handler compares each new choice against it.
	''' </summary>
	Private intSurface As Short
    ''' <summary>
    ''' Stays True until the last line of Load, so checking a surface button while settings are
    ''' applied never prompts or clears measurements.
    ''' </summary>
    Private bLoading As Boolean = True
    ''' <summary>
    ''' Only cmdCancel sets this here, always to False.
    ''' </summary>
    Public bOptions As Boolean

''' <summary>
''' Puts the three bar chart swatches back to the defaults; only the controls change, and the
''' settings follow only if OK is pressed.
''' </summary>
Private Sub cmdResetBarChart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdResetBarChart.Click

		Me.txtBarChartBC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrBC))
		Me.txtBarChartBCC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrBCC))
		Me.txtBarChartTC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrTC))
	End Sub
''' <summary>
''' Every colour button shares ColorDialog1, so the dialog opens on whatever colour was chosen last.
''' Cancel leaves the swatch unchanged.
''' </summary>
Private Sub cmdBarChartBC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBarChartBC.Click
        Dim CD As System.Windows.Forms.ColorDialog
        On Error GoTo ErrHandler
        CD = ColorDialog1
		If CD.ShowDialog() = System.Windows.Forms.DialogResult.OK Then Me.txtBarChartBC.BackColor = CD.Color
		
		Exit Sub
' Any error while showing the dialog or assigning the colour resets this swatch to its default
' instead of leaving it half-changed.
ErrHandler: 
		Me.txtBarChartBC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrBC))
		Err.Clear()
	End Sub
Private Sub cmdBarChartBCC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBarChartBCC.Click
        Dim CD As System.Windows.Forms.ColorDialog
        On Error GoTo ErrHandler
        CD = ColorDialog1
        If CD.ShowDialog() = System.Windows.Forms.DialogResult.OK Then Me.txtBarChartBCC.BackColor = CD.Color

        Exit Sub
ErrHandler: 
		Me.txtBarChartBCC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrBCC))
		Err.Clear()
	End Sub
''' <summary>
''' The TC swatch holds a text colour. It is kept in the BackColor so it can be seen, and cmdOK
''' saves it as ForeColorChart2.
''' </summary>
Private Sub cmdBarChartTC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBarChartTC.Click
        Dim CD As System.Windows.Forms.ColorDialog
        On Error GoTo ErrHandler
        CD = ColorDialog1
        If CD.ShowDialog() = System.Windows.Forms.DialogResult.OK Then Me.txtBarChartTC.BackColor = CD.Color

        Exit Sub
ErrHandler: 
		Me.txtBarChartTC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrTC))
		Err.Clear()
	End Sub
''' <summary>
''' Same reset as the bar chart, for the tooth history swatches.
''' </summary>
Private Sub cmdResetToothHistory_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdResetToothHistory.Click
		
		Me.txtToothHistoryBC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrBC))
		Me.txtToothHistoryBCC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrBCC))
		Me.txtToothHistoryTC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrTC))
	End Sub
Private Sub cmdToothHistoryBC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdToothHistoryBC.Click
        Dim CD As System.Windows.Forms.ColorDialog
        On Error GoTo ErrHandler
        CD = ColorDialog1
        If CD.ShowDialog() = System.Windows.Forms.DialogResult.OK Then Me.txtToothHistoryBC.BackColor = CD.Color

        Exit Sub
ErrHandler: 
		Me.txtToothHistoryBC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrBC))
		Err.Clear()
	End Sub
Private Sub cmdToothHistoryBCC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdToothHistoryBCC.Click
        Dim CD As System.Windows.Forms.ColorDialog
        On Error GoTo ErrHandler
        CD = ColorDialog1
        If CD.ShowDialog() = System.Windows.Forms.DialogResult.OK Then Me.txtToothHistoryBCC.BackColor = CD.Color

        Exit Sub
ErrHandler: 
		Me.txtToothHistoryBCC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrBCC))
		Err.Clear()
	End Sub
Private Sub cmdToothHistoryTC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdToothHistoryTC.Click
        Dim CD As System.Windows.Forms.ColorDialog
        On Error GoTo ErrHandler
        CD = ColorDialog1
        If CD.ShowDialog() = System.Windows.Forms.DialogResult.OK Then Me.txtToothHistoryTC.BackColor = CD.Color

        Exit Sub
ErrHandler: 
		Me.txtToothHistoryTC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrTC))
		Err.Clear()
	End Sub
''' <summary>
''' Same reset as the bar chart, for the numbers chart swatches.
''' </summary>
Private Sub cmdResetNumbersChart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdResetNumbersChart.Click
		
		Me.txtNumbersChartBC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrBC))
		Me.txtNumbersChartBCC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrBCC))
		Me.txtNumbersChartTC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrTC))
	End Sub
Private Sub cmdNumbersChartBC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNumbersChartBC.Click
        Dim CD As System.Windows.Forms.ColorDialog
        On Error GoTo ErrHandler
        CD = ColorDialog1
        If CD.ShowDialog() = System.Windows.Forms.DialogResult.OK Then Me.txtNumbersChartBC.BackColor = CD.Color

        Exit Sub
ErrHandler: 
		Me.txtNumbersChartBC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrBC))
		Err.Clear()
	End Sub
Private Sub cmdNumbersChartBCC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNumbersChartBCC.Click
        Dim CD As System.Windows.Forms.ColorDialog
        On Error GoTo ErrHandler
        CD = ColorDialog1
        If CD.ShowDialog() = System.Windows.Forms.DialogResult.OK Then Me.txtNumbersChartBCC.BackColor = CD.Color

        Exit Sub
ErrHandler: 
		Me.txtNumbersChartBCC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrBCC))
		Err.Clear()
	End Sub
Private Sub cmdNumbersChartTC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNumbersChartTC.Click
        Dim CD As System.Windows.Forms.ColorDialog
        On Error GoTo ErrHandler
        CD = ColorDialog1
        If CD.ShowDialog() = System.Windows.Forms.DialogResult.OK Then Me.txtNumbersChartTC.BackColor = CD.Color

        Exit Sub
ErrHandler: 
		Me.txtNumbersChartTC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrTC))
		Err.Clear()
	End Sub
''' <summary>
''' chkPLIGI and its frame stay enabled while either plaque or bleeding is checked. chkVisual
''' depends on bleeding alone. Disabling a box leaves its check state as it is, so cmdOK still saves
''' it.
''' </summary>
Private Sub chkBlood_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBlood.CheckStateChanged
		
		On Error Resume Next
		
		If Me.chkBlood.CheckState = System.Windows.Forms.CheckState.Checked Then
			If Me.chkPLIGI.Enabled = False Then
				Me.chkPLIGI.Enabled = True
				Me.fraPLIGI.Enabled = True
			End If
			Me.fraPLIGI.Enabled = True
			Me.chkVisual.Enabled = True
		Else
			' Only when plaque is also unchecked does the PLIGI choice lose its last reason to be
			' available.
			If Me.chkPlaque.CheckState <> System.Windows.Forms.CheckState.Checked Then
				Me.chkPLIGI.Enabled = False
				Me.fraPLIGI.Enabled = False
			End If
			' Sets the frame a second time from the plaque state, so it ends enabled exactly when
			' plaque is checked.
			Me.fraPLIGI.Enabled = (Me.chkPlaque.CheckState = System.Windows.Forms.CheckState.Checked)
			Me.chkVisual.Enabled = False
		End If
	End Sub
''' <summary>
''' The advanced/simple choice can be used only while the checkbox is ticked. optAdvanced still
''' decides the Inv setting on OK either way.
''' </summary>
Private Sub chkInv_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkInv.CheckStateChanged
		
		On Error Resume Next
		
		If Me.chkInv.CheckState = System.Windows.Forms.CheckState.Checked Then
			Me.fraInv.Enabled = True
			Me.optAdvanced.Enabled = True
			Me.optSimple.Enabled = True
		Else
			Me.fraInv.Enabled = False
			Me.optAdvanced.Enabled = False
			Me.optSimple.Enabled = False
		End If
	End Sub
''' <summary>
''' Mirrors the bleeding handler for the PLIGI controls but leaves chkVisual alone.
''' </summary>
Private Sub chkPlaque_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPlaque.CheckStateChanged
		
		On Error Resume Next
		
		If Me.chkPlaque.CheckState = System.Windows.Forms.CheckState.Checked Then
			If Me.chkPLIGI.Enabled = False Then
				Me.fraPLIGI.Enabled = True
				Me.chkPLIGI.Enabled = True
			End If
		Else
			' Bleeding still checked keeps the PLIGI controls enabled.
			If Me.chkBlood.CheckState <> System.Windows.Forms.CheckState.Checked Then
				Me.fraPLIGI.Enabled = False
				Me.chkPLIGI.Enabled = False
			End If
		End If
	End Sub
''' <summary>
''' Closes without writing anything, so every control edit is dropped; only cmdOK copies controls
''' into the settings.
''' </summary>
Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
		On Error Resume Next
        bOptions = False
		Me.Close()
	End Sub
''' <summary>
''' Sets captions from the resource strings. With Resume Next, a string that fails to load skips
''' only its own line, so that control keeps its design-time text.
''' </summary>
Private Sub Translate()
		
		On Error Resume Next
		
		Me.Text = LoadResString("parod_117")
		Me.SSTabOption.TabPages.Item(0).Text = LoadResString("parod_276")
		Me.SSTabOption.TabPages.Item(1).Text = LoadResString("parod_277")
		Me.fraExamineDeep.Text = LoadResString("parod_278")
		Me.optSurface(0).Text = LoadResString("parod_293")
		Me.optSurface(1).Text = LoadResString("parod_294")
		Me.optSurface(2).Text = LoadResString("parod_295")
		Me.fraMethod.Text = LoadResString("parod_308")
		Me.optMethod(0).Text = LoadResString("parod_309")
		Me.optMethod(1).Text = LoadResString("parod_310")
		Me.optMethod(2).Text = LoadResString("parod_314")
		' Builds a caption from five resource strings, joined with spaces and commas.
		Me.optMethod(3).Text = LoadResString("parod_272") & " " & LoadResString("parod_238") & ", " & LoadResString("parod_273") & " " & LoadResString("parod_239") & ", " & LoadResString("parod_314")
		' Fixed text, not taken from resources.
		Me.optMethod(4).Text = "PeriProbe"
		Me.fraExamine.Text = LoadResString("parod_276")
		Me.chkPlaque.Text = LoadResString("parod_254")
		Me.chkBlood.Text = LoadResString("parod_255")
		Me.chkRet.Text = LoadResString("parod_256")
		Me.chkMob.Text = LoadResString("parod_257")
		Me.chkInv.Text = LoadResString("parod_258")
		Me.chkSuppuration.Text = LoadResString("parod_264")
		Me.chkSubCalculus.Text = LoadResString("parod_262")
		Me.chkSupraCalculus.Text = LoadResString("parod_263")
		Me.chkVisual.Text = LoadResString("parod_322")
		Me.fraInv.Text = LoadResString("parod_238")
		Me.optAdvanced.Text = LoadResString("parod_285")
		Me.optSimple.Text = LoadResString("parod_286")
		Me.fraPLIGI.Text = LoadResString("parod_254") & " / " & LoadResString("parod_255")
		Me.chkPLIGI.Text = LoadResString("parod_287")
		Me.fraToothHistory.Text = LoadResString("parod_214")
		Me.fraNumbersChart.Text = LoadResString("parod_212")
		Me.fraBarChart.Text = LoadResString("parod_208")
		Me.lblToothHistoryBC.Text = LoadResString("parod_288")
		Me.lblNumbersChartBC.Text = LoadResString("parod_288")
		Me.lblBarChartBC.Text = LoadResString("parod_288")
		Me.lblToothHistoryBCC.Text = LoadResString("parod_289")
		Me.lblNumbersChartBCC.Text = LoadResString("parod_289")
		Me.lblBarChartBCC.Text = LoadResString("parod_289")
		Me.lblToothHistoryTC.Text = LoadResString("parod_290")
		Me.lblNumbersChartTC.Text = LoadResString("parod_290")
		Me.lblBarChartTC.Text = LoadResString("parod_290")
		Me.cmdResetBarChart.Text = LoadResString("parod_291")
		Me.cmdResetToothHistory.Text = LoadResString("parod_291")
		Me.cmdResetNumbersChart.Text = LoadResString("parod_291")
		Me.cmdOK.Text = LoadResString("parod_112")
		Me.cmdCancel.Text = LoadResString("parod_113")

        Me.fraVoxit.Text = LoadResString("parod_501")
        Me.chkVoxit.Text = LoadResString("parod_501")

	End Sub

    ''' <summary>
    ''' Both the button being unchecked and the one being checked raise this event. Only the checked
    ''' one is handled, and nothing happens while Load is still running.
    ''' </summary>
    Private Sub optSurface_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSurface.CheckedChanged
        If Not bLoading = True Then
            If eventSender.Checked Then
                Dim Index As Short = optSurface.GetIndex(eventSender)
                Select Case True
                    ' With bLoading already False here, this arm is taken when intSurface is still
                    ' -1, so the first choice is accepted without asking.
                    Case Not bLoading = False, intSurface = -1
                        intSurface = Index
                    ' A change to a different point count. Re-checking the current button falls
                    ' through to Case Else and does nothing.
                    Case Not intSurface = Index
                        If PerioCol.Count > 0 Then
                            ' MsgBox returns 6 for Yes. The default button is No, so pressing
                            ' Enter keeps the existing measurements.
                            If Val(CStr(MsgBox(LoadResString("parod_307"), MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2))) = 6 Then
                                intSurface = Index
                                With PerioCol
                                    ' Removes the item at index Count on each pass until Count
                                    ' reaches 0. With 3 items it removes 3, then 2, then 1.
                                    Do Until PerioCol.Count <= 0
                                        .Remove(PerioCol.Count)
                                    Loop
                                End With
                            Else
                                ' Re-checks the previous button. Its event sees Index equal to
                                ' intSurface and does nothing, and the button just unchecked
                                ' raises an unchecked event, which is ignored.
                                Me.optSurface.Item(intSurface).Checked = True
                            End If
                        Else
                            intSurface = Index
                        End If
                    Case Else
                End Select
            End If
        End If
    End Sub


	''' <summary>
	''' Resume Next lets a missing or unreadable setting skip only its own line, and bLoading is
	''' still cleared at the end.
	''' </summary>
	Private Sub frmPeriodontalOptions_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		On Error Resume Next
		
		' -1 marks that no point count has been accepted yet, until the loop below finds the
		' checked button.
		intSurface = - 1
		Call Me.Translate()
		
		' ParodSettings
		With PerioCol
			' Each stored value is the decimal text of an OLE colour. CInt turns it back into the
			' integer and FromOle into a Color, as the reverse of the CStr(ToOle) in cmdOK.
			Me.txtNumbersChartBC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(.MyParodSettings(OPUS.Main.ParodSettings.BackColorChart1).Value))
			Me.txtNumbersChartBCC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(.MyParodSettings(OPUS.Main.ParodSettings.BackColorChart1Cel).Value))
			Me.txtNumbersChartTC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(.MyParodSettings(OPUS.Main.ParodSettings.ForeColorChart1).Value))
			Me.txtBarChartBC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(.MyParodSettings(OPUS.Main.ParodSettings.BackColorChart2).Value))
			Me.txtBarChartBCC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(.MyParodSettings(OPUS.Main.ParodSettings.BackColorChart2Cel).Value))
			Me.txtBarChartTC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(.MyParodSettings(OPUS.Main.ParodSettings.ForeColorChart2).Value))
			Me.txtToothHistoryBC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(.MyParodSettings(OPUS.Main.ParodSettings.BackColorHistory).Value))
			Me.txtToothHistoryBCC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(.MyParodSettings(OPUS.Main.ParodSettings.BackColorHistoryCel).Value))
			Me.txtToothHistoryTC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(.MyParodSettings(OPUS.Main.ParodSettings.ForeColorHistory).Value))
			
			' chkVisual is set before bleeding. Checking chkBlood below then fires its handler,
			' which enables chkVisual, and checking plaque or bleeding enables the PLIGI controls.
			' Boxes left unchecked keep their current Enabled state.
			If ParodSettingIsTrue(OPUS.Main.ParodSettings.Visual) = True Then
				Me.chkVisual.CheckState = System.Windows.Forms.CheckState.Checked
			Else
				Me.chkVisual.CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
			
			' A False or missing Inv setting selects the simple option.
			If ParodSettingIsTrue(OPUS.Main.ParodSettings.Inv) = True Then
				Me.optAdvanced.Checked = True
			Else
				Me.optSimple.Checked = True
			End If
			
			' Only True settings are applied below. A False setting leaves the box in its
			' design-time state.
			If ParodSettingIsTrue(OPUS.Main.ParodSettings.Plaque) = True Then
				Me.chkPlaque.CheckState = System.Windows.Forms.CheckState.Checked
			End If
			
			If ParodSettingIsTrue(OPUS.Main.ParodSettings.Bleeding) = True Then
				Me.chkBlood.CheckState = System.Windows.Forms.CheckState.Checked
			End If
			
			If ParodSettingIsTrue(OPUS.Main.ParodSettings.Ret) = True Then
				Me.chkRet.CheckState = System.Windows.Forms.CheckState.Checked
			End If
			
			If ParodSettingIsTrue(OPUS.Main.ParodSettings.Mob) = True Then
				Me.chkMob.CheckState = System.Windows.Forms.CheckState.Checked
			End If
			
			If ParodSettingIsTrue(OPUS.Main.ParodSettings.DoInv) = True Then
				Me.chkInv.CheckState = System.Windows.Forms.CheckState.Checked
			End If
			
			If ParodSettingIsTrue(OPUS.Main.ParodSettings.PLIGI) = True Then
				Me.chkPLIGI.CheckState = System.Windows.Forms.CheckState.Checked
			End If
			
			If ParodSettingIsTrue(OPUS.Main.ParodSettings.DoSuppuration) = True Then
				Me.chkSuppuration.CheckState = System.Windows.Forms.CheckState.Checked
			End If
			
			If ParodSettingIsTrue(OPUS.Main.ParodSettings.SubCalculus) = True Then
				Me.chkSubCalculus.CheckState = System.Windows.Forms.CheckState.Checked
			End If
			
			If ParodSettingIsTrue(OPUS.Main.ParodSettings.SupraCalculus) = True Then
				Me.chkSupraCalculus.CheckState = System.Windows.Forms.CheckState.Checked
			End If

			If ParodSettingIsTrue(OPUS.Main.ParodSettings.DoVoxit) = True Then
				Me.chkVoxit.CheckState = System.Windows.Forms.CheckState.Checked
			End If

			' Maps the stored method to a button. A value matching no case leaves every method
			' button as designed, and cmdOK then saves nothing for RegisterMethod.
			Select Case .MyParodSettings(OPUS.Main.ParodSettings.RegisterMethod).Value
				Case BPerios.EnumRegisterMethod.opStandard
                    Me.optMethod(0).Checked = True
                Case ParodGraph.EnumRegMethod.opToothMethod
                    Me.optMethod(1).Checked = True
				Case BPerios.EnumRegisterMethod.opPocketToothByTooth
                    Me.optMethod(2).Checked = True
                Case BPerios.EnumRegisterMethod.opFurcMobPocketToothByTooth
                    Me.optMethod(3).Checked = True
                Case BPerios.EnumRegisterMethod.opPerioProbe
                    Me.optMethod(4).Checked = True
			End Select

			' The caller checks the button of the examination's point count before the form loads;
			' a change away from it asks before the measurements are cleared.
			For intIndex As Short = 0 To 2
				' Records the checked button's index so the surface handler can return to it if a
				' change is refused. If none is checked, intSurface stays -1.
				If Me.optSurface(intIndex).Checked Then intSurface = intIndex
			Next
		End With

        ' Only from here does the surface handler start prompting.
        bLoading = False
	End Sub

	' Reads a Boolean setting. A missing or unconvertible value gives False.
	Private Function ParodSettingIsTrue(ByVal Setting As OPUS.Main.ParodSettings) As Boolean
		On Error Resume Next
		ParodSettingIsTrue = False
		ParodSettingIsTrue = CBool(PerioCol.MyParodSettings(Setting).Value)
	End Function
''' <summary>
''' Copies every control back into MyParodSettings and saves the group. Resume Next lets one failing
''' write be skipped without stopping the save.
''' </summary>
Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

		On Error Resume Next
		
		With PerioCol
			' The reverse of the Load conversion. For example, a white swatch is stored as
			' "16777215".
			.MyParodSettings(OPUS.Main.ParodSettings.BackColorHistory).Value = CStr(System.Drawing.ColorTranslator.ToOle(Me.txtToothHistoryBC.BackColor))
			.MyParodSettings(OPUS.Main.ParodSettings.BackColorHistoryCel).Value = CStr(System.Drawing.ColorTranslator.ToOle(Me.txtToothHistoryBCC.BackColor))
			.MyParodSettings(OPUS.Main.ParodSettings.ForeColorHistory).Value = CStr(System.Drawing.ColorTranslator.ToOle(Me.txtToothHistoryTC.BackColor))
			.MyParodSettings(OPUS.Main.ParodSettings.BackColorChart1).Value = CStr(System.Drawing.ColorTranslator.ToOle(Me.txtNumbersChartBC.BackColor))
			.MyParodSettings(OPUS.Main.ParodSettings.BackColorChart1Cel).Value = CStr(System.Drawing.ColorTranslator.ToOle(Me.txtNumbersChartBCC.BackColor))
			.MyParodSettings(OPUS.Main.ParodSettings.ForeColorChart1).Value = CStr(System.Drawing.ColorTranslator.ToOle(Me.txtNumbersChartTC.BackColor))
			.MyParodSettings(OPUS.Main.ParodSettings.BackColorChart2).Value = CStr(System.Drawing.ColorTranslator.ToOle(Me.txtBarChartBC.BackColor))
			.MyParodSettings(OPUS.Main.ParodSettings.BackColorChart2Cel).Value = CStr(System.Drawing.ColorTranslator.ToOle(Me.txtBarChartBCC.BackColor))
			.MyParodSettings(OPUS.Main.ParodSettings.ForeColorChart2).Value = CStr(System.Drawing.ColorTranslator.ToOle(Me.txtBarChartTC.BackColor))
			' Booleans are stored as they are. ParodSettingIsTrue reads them back with CBool.
			.MyParodSettings(OPUS.Main.ParodSettings.Plaque).Value = Me.chkPlaque.Checked
			.MyParodSettings(OPUS.Main.ParodSettings.Bleeding).Value = Me.chkBlood.Checked
			.MyParodSettings(OPUS.Main.ParodSettings.Ret).Value = Me.chkRet.Checked
			.MyParodSettings(OPUS.Main.ParodSettings.Mob).Value = Me.chkMob.Checked
			.MyParodSettings(OPUS.Main.ParodSettings.DoInv).Value = Me.chkInv.Checked
			.MyParodSettings(OPUS.Main.ParodSettings.DoSuppuration).Value = Me.chkSuppuration.Checked 'chkSuppuration
			.MyParodSettings(OPUS.Main.ParodSettings.SubCalculus).Value = Me.chkSubCalculus.Checked 'chkSubCalculus
			.MyParodSettings(OPUS.Main.ParodSettings.SupraCalculus).Value = Me.chkSupraCalculus.Checked 'chkSupraCalculus
			.MyParodSettings(OPUS.Main.ParodSettings.Visual).Value = Me.chkVisual.Checked 'chkVisual
			.MyParodSettings(OPUS.Main.ParodSettings.Inv).Value = Me.optAdvanced.Checked 'optAdvanced
			.MyParodSettings(OPUS.Main.ParodSettings.PLIGI).Value = Me.chkPLIGI.Checked 'chkPLIGI
			.MyParodSettings(OPUS.Main.ParodSettings.DoVoxit).Value = Me.chkVoxit.Checked
			' Button 0 stores 2 points, button 1 stores 4, and anything else stores 6. If no
			' surface button is checked, 6 is stored.
			Select Case True
				Case Me.optSurface(0).Checked
                    .MyParodSettings(OPUS.Main.ParodSettings.SurfaceExaminations).Value = 2
				Case Me.optSurface(1).Checked
                    .MyParodSettings(OPUS.Main.ParodSettings.SurfaceExaminations).Value = 4
				Case Else
                    .MyParodSettings(OPUS.Main.ParodSettings.SurfaceExaminations).Value = 6
			End Select
			
			' Button n stores n + 1, so optMethod(3) stores 4. With no method checked, the
			' previous RegisterMethod value is kept.
			Select Case True
                Case Me.optMethod(0).Checked
                    .MyParodSettings(OPUS.Main.ParodSettings.RegisterMethod).Value = 1
                Case Me.optMethod(1).Checked
                    .MyParodSettings(OPUS.Main.ParodSettings.RegisterMethod).Value = 2
                Case Me.optMethod(2).Checked
                    .MyParodSettings(OPUS.Main.ParodSettings.RegisterMethod).Value = 3
                Case Me.optMethod(3).Checked
                    .MyParodSettings(OPUS.Main.ParodSettings.RegisterMethod).Value = 4
                Case Me.optMethod(4).Checked
                    .MyParodSettings(OPUS.Main.ParodSettings.RegisterMethod).Value = 5
			End Select

            ' Writes the whole settings group in one call after every value has been updated.
            .Setting.SaveSettingGroup(.MyParodSettings)

        End With
	End Sub
End Class
