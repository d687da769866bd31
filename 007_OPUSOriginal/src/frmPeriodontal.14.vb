Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports OPUS.Main

Partial Friend Class frmPeriodontal
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Improvement colour used when BarChartStepBlue is on, held as an OLE colour integer.
	''' </summary>

	
	


	''' <summary>
	''' Applies the practice's settings for the given view to that view's control. It does nothing
	''' until the form has loaded.
	''' </summary>
	Private Sub Settings(ByVal opEnumView As clsUOPeriodontal.EnumView)
        On Error GoTo PROC_ERR

        If bLoaded = False Then Exit Sub

		If Not PerioCol Is Nothing Then
            ' The speech box is cleared whichever way the setting goes, so earlier text never
            ' stays visible.
            If CBool(PerioCol.MyParodSettings(ParodSettings.ShowSpeech).Value) Then
				txtSpeech.Visible = True
				txtSpeech.Text = ""
			Else
                txtSpeech.Text = ""
                txtSpeech.Visible = False
			End If
		End If
		
		Select Case opEnumView
            Case clsUOPeriodontal.EnumView.opVisualTeeth
                Me.VisualTeeth1.Inv = UpgradeSupport.LoadResString("parod_238") 'Inv
                Me.VisualTeeth1.Mob = UpgradeSupport.LoadResString("parod_239") 'Mob
                Me.VisualTeeth1.GI = UpgradeSupport.LoadResString("parod_240") 'GI
                Me.VisualTeeth1.PLI = UpgradeSupport.LoadResString("parod_241") 'PLI
                Me.VisualTeeth1.Approx = UpgradeSupport.LoadResString("parod_316") 'Approx
                Me.VisualTeeth1.BuccLing = UpgradeSupport.LoadResString("parod_315") 'BuccLing
                Me.VisualTeeth1.UpdateSettings()

            Case clsUOPeriodontal.EnumView.opBarChart
                With ParodGraph1
                    ' With BarChartStepBlue on, improvement uses the fixed constant colour, worse
                    ' pockets use constStrWorseColour, and pockets show as differences. With it
                    ' off, improvement takes the cell background colour, and pockets show in red
                    ' or regular form depending on BarChartColorRedIfMore3mm.
                    If CBool(PerioCol.MyParodSettings(ParodSettings.BarChartStepBlue).Value) Then
                        strImproveColour = CStr(constStrImpColour)
                        ' Colours are passed on as OLE colour integers written as strings.
                        strPileGettingWorseColour = CStr(ColorTranslator.ToOle(constStrWorseColour))
                        .ShowPocketAs = ParodGraph.EnumShowPocketAsType.opShowDiff
                    Else
                        strImproveColour = PerioCol.MyParodSettings(ParodSettings.BarChartBackColourCells).Value
                        strPileGettingWorseColour = CStr(ColorTranslator.ToOle(constStrWorseNoColour))
                        If CBool(PerioCol.MyParodSettings(ParodSettings.BarChartColorRedIfMore3mm).Value) Then
                            .ShowPocketAs = ParodGraph.EnumShowPocketAsType.opShowRed
                        Else
                            .ShowPocketAs = ParodGraph.EnumShowPocketAsType.opRegular
                        End If
                    End If

                    .TypeOfBarChartDesgin = ParodGraph.EnumTypeOfBarChartDesgin.opToothByTooth
                    .ShowFurc1525 = objUOPeriodontal.ShowFurc1525
                    .ShowValue = True
                    .SurfaceBuccal = UpgradeSupport.LoadResString("parod_297") 'Buccal
                    .SurfaceDistal = UpgradeSupport.LoadResString("parod_305") 'Distal
                    .SurfaceDistoBuccal = UpgradeSupport.LoadResString("parod_296") 'Disto-Buccal
                    .SurfaceDistoLingual = UpgradeSupport.LoadResString("parod_299") 'Disto-Lingual
                    .SurfaceDistoPalatinal = UpgradeSupport.LoadResString("parod_302") 'Disto-Palatinal
                    .SurfaceLingual = UpgradeSupport.LoadResString("parod_300") 'Lingual
                    .SurfaceMesial = UpgradeSupport.LoadResString("parod_306") 'Mesial
                    .SurfaceMesioBuccal = UpgradeSupport.LoadResString("parod_298") 'Mesio-Buccal
                    .SurfaceMesioLingual = UpgradeSupport.LoadResString("parod_301") 'Mesio-Lingual
                    .SurfaceMesioPalatinal = UpgradeSupport.LoadResString("parod_304") 'Mesio-Palatinal
                    .SurfacePalatinal = UpgradeSupport.LoadResString("parod_303") 'Palatinal
                    .BarChartBackColour = CStr(PerioCol.MyParodSettings(ParodSettings.BarChartBackColour).Value)
                    .BarChartBackColourCells = CStr(PerioCol.MyParodSettings(ParodSettings.BarChartBackColourCells).Value)
                    .BarChartTextColour = CStr(PerioCol.MyParodSettings(ParodSettings.BarChartTextColour).Value)
                    .RegisterMethod = CType(PerioCol.MyParodSettings(ParodSettings.BarChartRegisterMethod).Value, ParodGraph.EnumRegisterMethod)
                    .HalfSize = CBool(PerioCol.MyParodSettings(ParodSettings.BarChartShowHalfSize).Value)
                    .ScaleStart = CShort(PerioCol.MyParodSettings(ParodSettings.BarChartStart).Value)
                    .PileImprovementColour = strImproveColour
                    .PileGettingWorseColour = strPileGettingWorseColour
                    .RowPlaque = CBool(PerioCol.MyParodSettings(ParodSettings.BarChartShowPlaque).Value)
                    .RowBleeding = CBool(PerioCol.MyParodSettings(ParodSettings.BarChartShowBleeding).Value)
                    .RowRet = CBool(PerioCol.MyParodSettings(ParodSettings.BarChartShowRet).Value)
                    .RowMob = CBool(PerioCol.MyParodSettings(ParodSettings.BarChartShowMob).Value)
                    .RowInv = CBool(PerioCol.MyParodSettings(ParodSettings.BarChartShowInv).Value)
                    .RowSuppuration = CBool(PerioCol.MyParodSettings(ParodSettings.BarChartShowSuppuration).Value)
                    .RowSubCalculus = CBool(PerioCol.MyParodSettings(ParodSettings.BarChartShowSubCalculus).Value)
                    .RowSupraCalculus = CBool(PerioCol.MyParodSettings(ParodSettings.BarChartShowSupraCalculus).Value)

                    ' Advanced involvement can only be shown together with the involvement row.
                    If .RowInv = True Then
                        .InvolmAdvanced = CBool(PerioCol.MyParodSettings(ParodSettings.BarChartShowInvAdvanced).Value)
                    Else
                        .InvolmAdvanced = False
                    End If
                    ' BPLIGI is only taken from the settings when the plaque row or the bleeding
                    ' row is shown.
                    If .RowPlaque = True Or .RowBleeding = True Then
                        .BPLIGI = CBool(PerioCol.MyParodSettings(ParodSettings.BarChartShowBPLIGI).Value)
                    Else
                        .BPLIGI = False
                    End If

                    .BleedingVisual = CBool(PerioCol.MyParodSettings(ParodSettings.BarChartShowBleedingVisual).Value)
                    .Bleeding = UpgradeSupport.LoadResString("parod_204") 'Bleeding
                    .GI = UpgradeSupport.LoadResString("parod_240") 'GI
                    .Inv = UpgradeSupport.LoadResString("parod_238") 'Inv
                    .Mob = UpgradeSupport.LoadResString("parod_239") 'Mob
                    .Plaque = UpgradeSupport.LoadResString("parod_242") 'Plaque
                    .PLI = UpgradeSupport.LoadResString("parod_241") 'PLI
                    .Ret = UpgradeSupport.LoadResString("parod_243") 'Ret
                    .SubCalculus = UpgradeSupport.LoadResString("parod_259") 'SubCalculus
                    .SupraCalculus = UpgradeSupport.LoadResString("parod_260") 'SupraCalculus
                    .Suppuration = UpgradeSupport.LoadResString("parod_261") 'Suppuration

                    ' Only tooth-by-tooth pocket registration and probe registration set
                    ' bPeriProbe.
                    Select Case .RegisterMethod
                        Case ParodGraph.EnumRegisterMethod.opPocketToothByTooth, ParodGraph.EnumRegisterMethod.opPerioProbe
                            bPeriProbe = True
                        Case Else
                            bPeriProbe = False
                    End Select
                End With

            Case clsUOPeriodontal.EnumView.opNrChart
                strNrChartBackColour = CStr(PerioCol.MyParodSettings(ParodSettings.NrChartBackColor).Value)
                strNrChartBackColourCells = CStr(PerioCol.MyParodSettings(ParodSettings.NrChartBackColorCells).Value)
                strNrChartTextColour = CStr(PerioCol.MyParodSettings(ParodSettings.NrChartTextColor).Value)

                ' This makes the same colour choice as the bar chart, without setting a pocket
                ' display mode. The results are kept in the form's fields.
                If CBool(PerioCol.MyParodSettings(ParodSettings.BarChartStepBlue).Value) Then
                    strImproveColour = CStr(constStrImpColour)
                    strPileGettingWorseColour = CStr(ColorTranslator.ToOle(constStrWorseColour))
                Else
                    strImproveColour = PerioCol.MyParodSettings(ParodSettings.BarChartBackColourCells).Value
                    strPileGettingWorseColour = CStr(ColorTranslator.ToOle(constStrWorseNoColour))
                End If

            Case clsUOPeriodontal.EnumView.opToothHistory
                With ParodGraph1
                    .SurfaceBuccal = UpgradeSupport.LoadResString("parod_297") 'Buccal
                    .SurfaceDistal = UpgradeSupport.LoadResString("parod_305") 'Distal
                    .SurfaceDistoBuccal = UpgradeSupport.LoadResString("parod_296") 'Disto-Buccal
                    .SurfaceDistoLingual = UpgradeSupport.LoadResString("parod_299") 'Disto-Lingual
                    .SurfaceDistoPalatinal = UpgradeSupport.LoadResString("parod_302") 'Disto-Palatinal
                    .SurfaceLingual = UpgradeSupport.LoadResString("parod_300") 'Lingual
                    .SurfaceMesial = UpgradeSupport.LoadResString("parod_306") 'Mesial
                    .SurfaceMesioBuccal = UpgradeSupport.LoadResString("parod_298") 'Mesio-Buccal
                    .SurfaceMesioLingual = UpgradeSupport.LoadResString("parod_301") 'Mesio-Lingual
                    .SurfaceMesioPalatinal = UpgradeSupport.LoadResString("parod_304") 'Mesio-Palatinal
                    .SurfacePalatinal = UpgradeSupport.LoadResString("parod_303") 'Palatinal

                    .ToothHistoryBackColour = CStr(PerioCol.MyParodSettings(ParodSettings.ToothHistoryBackColour).Value)
                    .ToothHistoryBackColourCells = CStr(PerioCol.MyParodSettings(ParodSettings.ToothHistoryBackColourCells).Value)
                    .ToothHistoryTextColour = CStr(PerioCol.MyParodSettings(ParodSettings.ToothHistoryTextColour).Value)
                End With
        End Select
        Exit Sub

PROC_ERR:
        ShowMessage(Err, "Settings")
	End Sub
End Class
