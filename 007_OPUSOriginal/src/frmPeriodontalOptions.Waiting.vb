' Left out: members of frmPeriodontalOptions moved unchanged out of its pieces (the file each names); each waits for the first error named above it.
' Re-checked s7-T (with today's forms in): 2 wait, none compiles yet; first errors: cmdOK_Click: BC30456 'BackColorHistory' is not a member of 'ParodSettings'; frmPeriodontalOptions_Load: BC30456 'BackColorChart1' is not a member of 'ParodSettings'.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmPeriodontalOptions
    ' From frmPeriodontalOptions.vb; waits for: BC30456: 'BackColorChart1' is not a member of 'ParodSettings'.
	Private Sub frmPeriodontalOptions_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		' A bad or missing setting skips only that statement, so the rest of the form still loads.
		On Error Resume Next
		
		' Sentinel meaning no point count chosen yet. It is read by optSurface_CheckedChanged.
		intSurface = - 1
		Call Me.Translate()
		
		' ParodSettings
		With PerioCol
			' Colours are stored as OLE colour integers. The text boxes only show a colour through
			' BackColor, and cmdOK_Click reads it back from there.
			Me.txtNumbersChartBC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(.MyParodSettings(OPUS.Main.ParodSettings.BackColorChart1).Value))
			Me.txtNumbersChartBCC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(.MyParodSettings(OPUS.Main.ParodSettings.BackColorChart1Cel).Value))
			Me.txtNumbersChartTC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(.MyParodSettings(OPUS.Main.ParodSettings.ForeColorChart1).Value))
			Me.txtBarChartBC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(.MyParodSettings(OPUS.Main.ParodSettings.BackColorChart2).Value))
			Me.txtBarChartBCC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(.MyParodSettings(OPUS.Main.ParodSettings.BackColorChart2Cel).Value))
			Me.txtBarChartTC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(.MyParodSettings(OPUS.Main.ParodSettings.ForeColorChart2).Value))
			Me.txtToothHistoryBC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(.MyParodSettings(OPUS.Main.ParodSettings.BackColorHistory).Value))
			Me.txtToothHistoryBCC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(.MyParodSettings(OPUS.Main.ParodSettings.BackColorHistoryCel).Value))
			Me.txtToothHistoryTC.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(.MyParodSettings(OPUS.Main.ParodSettings.ForeColorHistory).Value))
			
			' Visual and Inv are applied before their parent boxes, since a disabled control can
			' still hold a value.
			If CBool(.MyParodSettings(OPUS.Main.ParodSettings.Visual).Value) = True Then
				Me.chkVisual.CheckState = System.Windows.Forms.CheckState.Checked
			Else
				Me.chkVisual.CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
			
			If CBool(.MyParodSettings(OPUS.Main.ParodSettings.Inv).Value) = True Then
				Me.optAdvanced.Checked = True
			Else
				Me.optSimple.Checked = True
			End If
			
			' Boxes start unchecked from the designer, so only True needs applying. Checking
			' Plaque, Bleeding or Inv fires their CheckStateChanged handlers, which enable the
			' dependent groups.
			If CBool(.MyParodSettings(OPUS.Main.ParodSettings.Plaque).Value) = True Then
				Me.chkPlaque.CheckState = System.Windows.Forms.CheckState.Checked
			End If
			
			If CBool(.MyParodSettings(OPUS.Main.ParodSettings.Bleeding).Value) = True Then
				Me.chkBlood.CheckState = System.Windows.Forms.CheckState.Checked
			End If
			
			If CBool(.MyParodSettings(OPUS.Main.ParodSettings.Ret).Value) = True Then
				Me.chkRet.CheckState = System.Windows.Forms.CheckState.Checked
			End If
			
			If CBool(.MyParodSettings(OPUS.Main.ParodSettings.Mob).Value) = True Then
				Me.chkMob.CheckState = System.Windows.Forms.CheckState.Checked
			End If
			
			If CBool(.MyParodSettings(OPUS.Main.ParodSettings.DoInv).Value) = True Then
				Me.chkInv.CheckState = System.Windows.Forms.CheckState.Checked
			End If
			
			If CBool(.MyParodSettings(OPUS.Main.ParodSettings.PLIGI).Value) = True Then
				Me.chkPLIGI.CheckState = System.Windows.Forms.CheckState.Checked
			End If
			
			If CBool(.MyParodSettings(OPUS.Main.ParodSettings.DoSuppuration).Value) = True Then
				Me.chkSuppuration.CheckState = System.Windows.Forms.CheckState.Checked
			End If
			
			If CBool(.MyParodSettings(OPUS.Main.ParodSettings.SubCalculus).Value) = True Then
				Me.chkSubCalculus.CheckState = System.Windows.Forms.CheckState.Checked
			End If
			
			If CBool(.MyParodSettings(OPUS.Main.ParodSettings.SupraCalculus).Value) = True Then
				Me.chkSupraCalculus.CheckState = System.Windows.Forms.CheckState.Checked
			End If

			If CBool(.MyParodSettings(OPUS.Main.ParodSettings.DoVoxit).Value) = True Then
				Me.chkVoxit.CheckState = System.Windows.Forms.CheckState.Checked
			End If

			' This mapping must match the values 1 to 5 written in cmdOK_Click.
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
		End With

        ' Cleared last so that option changes made while filling the form never trigger the
        ' clear-measurements prompt.
        bLoading = False
	End Sub
End Class

Partial Friend Class frmPeriodontalOptions
    ' From frmPeriodontalOptions.vb; waits for: BC30456: 'BackColorHistory' is not a member of 'ParodSettings'.
Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

		' A failure on one setting does not stop the rest from being assigned, or the group from
		' being saved.
		On Error Resume Next
		
		With PerioCol
			' Stored as the decimal string of the OLE colour, for example black is saved as "0".
			.MyParodSettings(OPUS.Main.ParodSettings.BackColorHistory).Value = CStr(System.Drawing.ColorTranslator.ToOle(Me.txtToothHistoryBC.BackColor))
			.MyParodSettings(OPUS.Main.ParodSettings.BackColorHistoryCel).Value = CStr(System.Drawing.ColorTranslator.ToOle(Me.txtToothHistoryBCC.BackColor))
			.MyParodSettings(OPUS.Main.ParodSettings.ForeColorHistory).Value = CStr(System.Drawing.ColorTranslator.ToOle(Me.txtToothHistoryTC.BackColor))
			.MyParodSettings(OPUS.Main.ParodSettings.BackColorChart1).Value = CStr(System.Drawing.ColorTranslator.ToOle(Me.txtNumbersChartBC.BackColor))
			.MyParodSettings(OPUS.Main.ParodSettings.BackColorChart1Cel).Value = CStr(System.Drawing.ColorTranslator.ToOle(Me.txtNumbersChartBCC.BackColor))
			.MyParodSettings(OPUS.Main.ParodSettings.ForeColorChart1).Value = CStr(System.Drawing.ColorTranslator.ToOle(Me.txtNumbersChartTC.BackColor))
			.MyParodSettings(OPUS.Main.ParodSettings.BackColorChart2).Value = CStr(System.Drawing.ColorTranslator.ToOle(Me.txtBarChartBC.BackColor))
			.MyParodSettings(OPUS.Main.ParodSettings.BackColorChart2Cel).Value = CStr(System.Drawing.ColorTranslator.ToOle(Me.txtBarChartBCC.BackColor))
			.MyParodSettings(OPUS.Main.ParodSettings.ForeColorChart2).Value = CStr(System.Drawing.ColorTranslator.ToOle(Me.txtBarChartTC.BackColor))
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
			' Button index 0 gives 2 points and index 1 gives 4. Index 2, or no selection, gives
			' 6.
			Select Case True
				Case Me.optSurface(0).Checked
                    .MyParodSettings(OPUS.Main.ParodSettings.SurfaceExaminations).Value = 2
				Case Me.optSurface(1).Checked
                    .MyParodSettings(OPUS.Main.ParodSettings.SurfaceExaminations).Value = 4
				Case Else
                    .MyParodSettings(OPUS.Main.ParodSettings.SurfaceExaminations).Value = 6
			End Select
			
			' Button index n is saved as n + 1. If nothing is checked, the stored method stays
			' unchanged.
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

            ' Saves the whole settings group in one call, after all values have been assigned.
            .Setting.SaveSettingGroup(.MyParodSettings)

        End With
	End Sub
End Class
