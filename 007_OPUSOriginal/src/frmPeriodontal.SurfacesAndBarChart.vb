' Applies the stored periodontal display settings to the form's chart controls and gathers
' per-tooth measurement values as strings for the bar chart. Settings prepares labels, colours and
' row options for one view at a time and writes shared form fields such as the improvement and
' worsening colours and bPeriProbe. GetBarChartData reads the examination record named by the
' selected tab's Tag and fills the caller's strData array, and for pockets also strCompareData, in
' a fixed tooth order. For per-surface examinations it calls GetSurface to turn a chart cell, row
' and tooth number into the surface index used to read each value. Both routines depend on
' PerioCol being loaded first; Settings does nothing until bLoaded is set.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports OPUS.Main

Partial Friend Class frmPeriodontal
	Inherits System.Windows.Forms.Form
	

	
	


	''' <summary>
	''' Configures only the control that belongs to the requested view: VisualTeeth1 captions, the
	''' ParodGraph1 bar chart, the colour fields for the number chart, or the ParodGraph1
	''' tooth-history labels. Any view value with no case here changes nothing beyond the speech
	''' box.
	''' </summary>
	Private Sub Settings(ByVal opEnumView As clsUOPeriodontal.EnumView)
        On Error GoTo PROC_ERR

        ' Guards against running while the form is still loading, when the settings collection and
        ' controls may not yet be ready.
        If bLoaded = False Then Exit Sub

		' The speech box is shown or hidden from the ShowSpeech setting and cleared in both cases.
		' When PerioCol is Nothing, the box is left exactly as it was.
		If Not PerioCol Is Nothing Then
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
                ' All six captions come from the resource strings before UpdateSettings is called,
                ' so the control refreshes once with the complete set.
                Me.VisualTeeth1.Inv = UpgradeSupport.LoadResString("parod_238") 'Inv
                Me.VisualTeeth1.Mob = UpgradeSupport.LoadResString("parod_239") 'Mob
                Me.VisualTeeth1.GI = UpgradeSupport.LoadResString("parod_240") 'GI
                Me.VisualTeeth1.PLI = UpgradeSupport.LoadResString("parod_241") 'PLI
                Me.VisualTeeth1.Approx = UpgradeSupport.LoadResString("parod_316") 'Approx
                Me.VisualTeeth1.BuccLing = UpgradeSupport.LoadResString("parod_315") 'BuccLing
                Me.VisualTeeth1.UpdateSettings()

            Case clsUOPeriodontal.EnumView.opBarChart
                With ParodGraph1
                    ' With BarChartStepBlue on, the chart shows pocket differences, using the
                    ' constant improvement colour and an OLE-converted worsening colour. The
                    ' colour fields are set before the With block assigns them to the chart
                    ' further down.
                    If CBool(PerioCol.MyParodSettings(ParodSettings.BarChartStepBlue).Value) Then
                        strImproveColour = CStr(constStrImpColour)
                        strPileGettingWorseColour = CStr(ColorTranslator.ToOle(constStrWorseColour))
                        .ShowPocketAs = ParodGraph.EnumShowPocketAsType.opShowDiff
                    Else
                        ' Without step-blue, the improvement colour is the cell background colour,
                        ' so improvement piles match the cells. The worsening colour comes from
                        ' the no-colour constant instead.
                        strImproveColour = PerioCol.MyParodSettings(ParodSettings.BarChartBackColourCells).Value
                        strPileGettingWorseColour = CStr(ColorTranslator.ToOle(constStrWorseNoColour))
                        ' Only when step-blue is off does the red-above-3mm setting choose between
                        ' opShowRed and opRegular.
                        If CBool(PerioCol.MyParodSettings(ParodSettings.BarChartColorRedIfMore3mm).Value) Then
                            .ShowPocketAs = ParodGraph.EnumShowPocketAsType.opShowRed
                        Else
                            .ShowPocketAs = ParodGraph.EnumShowPocketAsType.opRegular
                        End If
                    End If

                    ' The bar chart is always laid out tooth by tooth, whatever the settings say.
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
                    ' Colours are passed to the graph as strings converted from the setting
                    ' values, not as Color objects.
                    .BarChartBackColour = CStr(PerioCol.MyParodSettings(ParodSettings.BarChartBackColour).Value)
                    .BarChartBackColourCells = CStr(PerioCol.MyParodSettings(ParodSettings.BarChartBackColourCells).Value)
                    .BarChartTextColour = CStr(PerioCol.MyParodSettings(ParodSettings.BarChartTextColour).Value)
                    .RegisterMethod = CType(PerioCol.MyParodSettings(ParodSettings.BarChartRegisterMethod).Value, ParodGraph.EnumRegisterMethod)
                    .HalfSize = CBool(PerioCol.MyParodSettings(ParodSettings.BarChartShowHalfSize).Value)
                    ' ScaleStart is narrowed with CShort, so a setting value outside the Short
                    ' range raises an error and jumps to PROC_ERR.
                    .ScaleStart = CShort(PerioCol.MyParodSettings(ParodSettings.BarChartStart).Value)
                    ' These two values come from the branch at the top of this case and must stay
                    ' after it.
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

                    ' The advanced-involvement flag only takes effect when the involvement row is
                    ' shown; otherwise it is forced off regardless of its own setting.
                    If .RowInv = True Then
                        .InvolmAdvanced = CBool(PerioCol.MyParodSettings(ParodSettings.BarChartShowInvAdvanced).Value)
                    Else
                        .InvolmAdvanced = False
                    End If
                    ' BPLIGI needs the plaque row, the bleeding row or both to be visible. With
                    ' both rows hidden, it is cleared.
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

                    ' bPeriProbe becomes True for the tooth-by-tooth pocket and perio-probe
                    ' registration methods, and False for any other method. It is read from the
                    ' value just assigned to the graph.
                    Select Case .RegisterMethod
                        Case ParodGraph.EnumRegisterMethod.opPocketToothByTooth, ParodGraph.EnumRegisterMethod.opPerioProbe
                            bPeriProbe = True
                        Case Else
                            bPeriProbe = False
                    End Select
                End With

            Case clsUOPeriodontal.EnumView.opNrChart
                ' The number chart does not configure ParodGraph1. It only stores its back, cell
                ' and text colours in form fields.
                strNrChartBackColour = CStr(PerioCol.MyParodSettings(ParodSettings.NrChartBackColor).Value)
                strNrChartBackColourCells = CStr(PerioCol.MyParodSettings(ParodSettings.NrChartBackColorCells).Value)
                strNrChartTextColour = CStr(PerioCol.MyParodSettings(ParodSettings.NrChartTextColor).Value)

                ' Uses the same step-blue rule as the bar chart to choose the improvement and
                ' worsening colours, but sets no pocket display mode.
                If CBool(PerioCol.MyParodSettings(ParodSettings.BarChartStepBlue).Value) Then
                    strImproveColour = CStr(constStrImpColour)
                    strPileGettingWorseColour = CStr(ColorTranslator.ToOle(constStrWorseColour))
                Else
                    strImproveColour = PerioCol.MyParodSettings(ParodSettings.BarChartBackColourCells).Value
                    strPileGettingWorseColour = CStr(ColorTranslator.ToOle(constStrWorseNoColour))
                End If

            ' Tooth history needs only the surface captions and its own three colour settings on
            ' ParodGraph1.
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

' Any runtime error in the method is reported through ShowMessage with the method name, and the
' remaining settings are skipped.
PROC_ERR:
        ShowMessage(Err, "Settings")
	End Sub

	''' <summary>
	''' Maps a chart position to a surface index: intCell is the measurement slot within a tooth (1
	''' based), intRow is the chart row 1 to 4, and intToothNo is the tooth number. Combinations
	''' with no matching case return 0, the default for Short.
	''' </summary>
	Private Function GetSurface(ByVal opEnumExamine As EnumExamine, ByVal intCell As Short, ByVal intRow As Short, ByVal intToothNo As Short, ByVal opEnumTypeOfRegistration As ParodGraph.EnumTypeOfPerioRegistration) As Short
        On Error GoTo PROC_ERR

        ' Plaque has its own table. Extraction-type examinations use the cell number directly. All
        ' other examinations share the table under Case Else.
        Select Case opEnumExamine
            Case EnumExamine.opExPlaque
                Select Case opEnumTypeOfRegistration
                    ' Two-point registration ignores cell and tooth. Rows 1 and 4 give surface 7,
                    ' and rows 2 and 3 give surface 8.
                    Case ParodGraph.EnumTypeOfPerioRegistration.op2Point
                        Select Case intRow
                            Case 1, 4
                                GetSurface = 7
                            Case Else
                                GetSurface = 8
                        End Select
                    ' Six-point: rows 1 and 4 use surfaces 1 to 3, and rows 2 and 3 use surfaces 4
                    ' to 6.
                    Case ParodGraph.EnumTypeOfPerioRegistration.op6Point
                        ' Cells 1 and 3 swap between teeth 11-18/41-48 and the other teeth. For
                        ' example, cell 1, row 1 gives 1 for tooth 16 but 3 for tooth 26, so the
                        ' same screen position reads mirrored surfaces on the two sides.
                        Select Case intCell
                            Case 1
                                Select Case intToothNo
                                    Case 11 To 18, 41 To 48
                                        'FirstPos
                                        Select Case intRow
                                            Case 1, 4
                                                GetSurface = 1
                                            Case Else
                                                GetSurface = 4
                                        End Select
                                    Case Else
                                        'IF Teeth
                                        Select Case intRow
                                            Case 1, 4
                                                GetSurface = 3
                                            Case Else
                                                GetSurface = 6
                                        End Select
                                End Select
                            ' The middle cell does not depend on the tooth: rows 1 and 4 give 2,
                            ' and any other row gives 5.
                            Case 2
                                Select Case intRow
                                    Case 1, 4
                                        GetSurface = 2
                                    Case Else
                                        GetSurface = 5
                                End Select
                            ' Mirror of cell 1. Tooth 16, row 2 gives 6, and tooth 26, row 2 gives
                            ' 4.
                            Case 3
                                Select Case intToothNo
                                    Case 11 To 18, 41 To 48
                                        'FirstPos
                                        Select Case intRow
                                            Case 1, 4
                                                GetSurface = 3
                                            Case Else
                                                GetSurface = 6
                                        End Select
                                    Case Else
                                        'IF Teeth
                                        Select Case intRow
                                            Case 1, 4
                                                GetSurface = 1
                                            Case Else
                                                GetSurface = 4
                                        End Select
                                End Select
                        End Select
                    ' Any registration other than two- or six-point uses the four-point table
                    ' below. It is identical to the op4Point branch for other examinations.
                    Case Else
                        Select Case intCell
                            Case 1
                                Select Case intToothNo
                                    Case 11 To 18, 41 To 48
                                        'FirstPos
                                        Select Case intRow
                                            ' Cell 1, teeth 11-18/41-48: rows 1 and 3 give 7, row
                                            ' 2 gives 5, and row 4 gives 2. Rows outside 1 to 4
                                            ' return 0.
                                            Case 1, 3
                                                GetSurface = 7
                                            Case 2
                                                GetSurface = 5
                                            Case 4
                                                GetSurface = 2
                                        End Select
                                    Case Else
                                        'If Teeth
                                        Select Case intRow
                                            ' Other teeth, cell 1: row 4 gives 2, rows 1 and 3
                                            ' give 8, and row 2 gives 5.
                                            Case 4
                                                GetSurface = 2
                                            Case 1, 3
                                                GetSurface = 8
                                            Case 2
                                                GetSurface = 5
                                        End Select
                                End Select
                            ' Cell 2 uses the opposite of 7 and 8 from cell 1. Tooth 16, row 2
                            ' gives 8, while tooth 26, row 2 gives 7. Rows 1 and 3 split between 2
                            ' and 5 depending on the tooth group.
                            Case 2
                                Select Case intToothNo
                                    Case 11 To 18, 41 To 48
                                        'FirstPos
                                        Select Case intRow
                                            Case 1
                                                GetSurface = 2
                                            Case 2, 4
                                                GetSurface = 8
                                            Case 3
                                                GetSurface = 5
                                        End Select
                                    Case Else
                                        'If Teeth
                                        Select Case intRow
                                            Case 2, 4
                                                GetSurface = 7
                                            Case 3
                                                GetSurface = 5
                                            Case 1
                                                GetSurface = 2
                                        End Select
                                End Select
                        End Select
                End Select

			' For these examinations the cell number already is the surface index, so it is
			' returned unchanged.
			Case EnumExamine.opExExtraction, EnumExamine.opExCariesDentine, EnumExamine.opExRoot, EnumExamine.opExPin, EnumExamine.opExPontic
                GetSurface = intCell

            ' Examinations other than plaque and the extraction group read surfaces by
            ' registration type. A registration type with no branch here returns 0.
            Case Else
                Select Case opEnumTypeOfRegistration
                    Case ParodGraph.EnumTypeOfPerioRegistration.op2Point
                        Select Case intRow
                            Case 1, 4
                                GetSurface = 7
                            Case Else
                                GetSurface = 8
                        End Select
                    ' Same four-point table as plaque uses, for example cell 2, tooth 16, row 3
                    ' gives 5, and cell 1, tooth 26, row 4 gives 2.
                    Case ParodGraph.EnumTypeOfPerioRegistration.op4Point
                        Select Case intCell
                            Case 1
                                Select Case intToothNo
                                    Case 11 To 18, 41 To 48
                                        'firstpos
                                        Select Case intRow
                                            Case 1, 3
                                                GetSurface = 7
                                            Case 2
                                                GetSurface = 5
                                            Case 4
                                                GetSurface = 2
                                        End Select
                                    Case Else
                                        'If Teeth
                                        Select Case intRow
                                            Case 4
                                                GetSurface = 2
                                            Case 1, 3
                                                GetSurface = 8
                                            Case 2
                                                GetSurface = 5
                                        End Select
                                End Select
                            Case 2
                                Select Case intToothNo
                                    Case 11 To 18, 41 To 48
                                        'firstpos
                                        Select Case intRow
                                            Case 1
                                                GetSurface = 2
                                            Case 2, 4
                                                GetSurface = 8
                                            Case 3
                                                GetSurface = 5
                                        End Select
                                    Case Else
                                        'If Teeth
                                        Select Case intRow
                                            Case 2, 4
                                                GetSurface = 7
                                            Case 3
                                                GetSurface = 5
                                            Case 1
                                                GetSurface = 2
                                        End Select
                                End Select
                        End Select
                    ' Same six-point table as plaque uses: row pairs 1/4 and 2/3 select the lower
                    ' or upper three surface indices, and cells 1 and 3 mirror by tooth group.
                    Case ParodGraph.EnumTypeOfPerioRegistration.op6Point
                        Select Case intCell
                            Case 1
                                Select Case intToothNo
                                    Case 11 To 18, 41 To 48
                                        'FirstPos
                                        Select Case intRow
                                            Case 1, 4
                                                GetSurface = 1
                                            Case Else
                                                GetSurface = 4
                                        End Select
                                    Case Else
                                        'IF Teeth
                                        Select Case intRow
                                            Case 1, 4
                                                GetSurface = 3
                                            Case Else
                                                GetSurface = 6
                                        End Select
                                End Select
                            Case 2
                                Select Case intRow
                                    Case 1, 4
                                        GetSurface = 2
                                    Case Else
                                        GetSurface = 5
                                End Select
                            Case 3
                                Select Case intToothNo
                                    Case 11 To 18, 41 To 48
                                        'FirstPos
                                        Select Case intRow
                                            Case 1, 4
                                                GetSurface = 3
                                            Case Else
                                                GetSurface = 6
                                        End Select
                                    Case Else
                                        'IF Teeth
                                        Select Case intRow
                                            Case 1, 4
                                                GetSurface = 1
                                            Case Else
                                                GetSurface = 4
                                        End Select
                                End Select
                        End Select
                End Select
        End Select
        Exit Function

PROC_ERR:
        ' An error is reported and the function returns whatever value had been assigned so far,
        ' normally 0.
        ShowMessage(Err, "GetSurface")
	End Function

	''' <summary>
	''' Fills strData with display strings for one examination type, taken from the record whose key
	''' is the selected tab's Tag. strData must already be sized by the caller for the number of
	''' entries the examination produces.
	''' </summary>
	Private Sub GetBarChartData(ByRef strData() As String, ByVal opEnumExamine As EnumExamine)
        On Error GoTo PROC_ERR

		Dim i, j As Integer
		Dim k, m As Short
		Dim n, o As Short
		Dim intSurface As Short
		Dim V() As Object
		
		' The selected tab's Tag holds the key of the examination record in PerioCol. A
		' non-numeric Tag fails CInt and goes to PROC_ERR.
		i = CInt(CStr(TabStrip1.SelectedTab.Tag))
		
		Select Case opEnumExamine
            ' Plaque and gingival indices are record-level arrays with eight entries, copied into
            ' strData(1) to strData(8). strData(0) is not written here.
            Case EnumExamine.opExPLI
                With PerioCol.Item(CStr(i))
                    j = 1
                    Do Until j > 8
                        strData(j) = PerioCol.ConvValFromDB(.PLI(CShort(j)))
                        j = j + 1
                    Loop
                End With
            Case EnumExamine.opExGI
                With PerioCol.Item(CStr(i))
                    j = 1
                    Do Until j > 8
                        strData(j) = PerioCol.ConvValFromDB(.GI(CShort(j)))
                        j = j + 1
                    Loop
                End With

            ' Per-surface examinations produce one entry per measured point on each tooth in each
            ' of four chart rows, written from strData(0) upward.
            Case EnumExamine.opExPocket, EnumExamine.opExPlaque, EnumExamine.opExBleeding, EnumExamine.opExRet, EnumExamine.opExSuppuration
                With PerioCol.Item(CStr(i))
                    j = 0
                    ' Rows 1 and 2 read the upper teeth and rows 3 and 4 the lower teeth. V is
                    ' assigned only when k is 1 or 3, so rows 2 and 4 reuse the list of the row
                    ' before.
                    For k = 1 To 4
                        Select Case k
                            Case 1
                                ' Tooth order runs from the outer upper right (18) to the outer
                                ' upper left (28) as displayed. The lower list runs from 48 to 38
                                ' in the same left-to-right order.
                                V = New Object() {18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28}
                            Case 3
                                V = New Object() {48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38}
                        End Select

                        ' m is the last slot index per tooth: 0 for two-point, 1 for four-point,
                        ' and 2 otherwise. A full six-point record therefore gives 4 rows × 16
                        ' teeth × 3 = 192 entries (j 0 to 191), four-point gives 128, and
                        ' two-point gives 64.
                        Select Case .PType
                            Case TPoint.op2P
                                m = 0
                            Case TPoint.op4P
                                m = 1
                            Case Else
                                m = 2
                        End Select

                        For n = 0 To CShort(UBound(V))
                            With .Item(V(n))
                                For o = 0 To m
                                    ' Slot o+1 and row k are translated into the surface index
                                    ' with the graph's current registration type, so the graph
                                    ' must already have TypeOfRegistration set for the values to
                                    ' line up.
                                    intSurface = GetSurface(opEnumExamine, CShort(o + 1), k, CShort(V(n)), ParodGraph1.TypeOfRegistration)
                                    Select Case opEnumExamine
                                        Case EnumExamine.opExPocket
                                            ' Pocket values also fill strCompareData at the same
                                            ' index, so the chart can compare each point with
                                            ' another examination.
                                            strData(j) = PerioCol.ConvValFromDB(.Pocket(Val(CStr(intSurface))))

                                            ' The comparison is the record on the next tab to the
                                            ' right, when more than one record exists and the
                                            ' current tab is not the last. Otherwise the values
                                            ' are compared with themselves, so no change is shown.
                                            If PerioCol.Count > 1 And (TabStrip1.SelectedIndex + 1) < TabStrip1.TabPages.Count Then
                                                ' An extracted tooth in the comparison record gives
                                                ' an empty comparison string instead of a pocket
                                                ' value.
                                                If PerioCol.Item(CStr(TabStrip1.TabPages(TabStrip1.SelectedIndex + 1).Tag))(CStr(V(n))).Status <> BTooth.EnumToothStatus.opExtraction Then
                                                    strCompareData(j) = PerioCol.ConvValFromDB(PerioCol.Item(CStr(TabStrip1.TabPages(TabStrip1.SelectedIndex + 1).Tag))(CStr(V(n))).Pocket(Val(CStr(intSurface))))
                                                Else
                                                    strCompareData(j) = ""
                                                End If
                                            Else
                                                strCompareData(j) = strData(j)
                                            End If

                                        Case EnumExamine.opExPlaque
                                            strData(j) = PerioCol.ConvValFromDB(.Plaque(Val(CStr(intSurface))))
                                        Case EnumExamine.opExRet
                                            strData(j) = PerioCol.ConvValFromDB(.Ret(Val(CStr(intSurface))))
                                        Case EnumExamine.opExBleeding
                                            strData(j) = PerioCol.ConvValFromDB(.Bleeding(Val(CStr(intSurface))))
                                        ' Suppuration is boolean, so it is written as "1" or "0"
                                        ' rather than through ConvValFromDB.
                                        Case EnumExamine.opExSuppuration
                                            If .Suppuration(Val(CStr(intSurface))) = True Then
                                                strData(j) = "1"
                                            Else
                                                strData(j) = "0"
                                            End If
                                    End Select
                                    ' j advances once per point in all five examinations, so the
                                    ' positions stay aligned between strData and strCompareData.
                                    j = j + 1
                                Next o
                            End With
                        Next n
                    Next k
                End With
            ' The remaining examinations store one value per tooth (advanced involvement stores
            ' one or two), read in the tooth order chosen below.
            Case Else
                Select Case opEnumExamine
                    Case EnumExamine.opExInv
                        j = 0
                        ' Involvement covers only the first three molars on each side of each jaw:
                        ' 12 teeth, written to strData(0) to strData(11).
                        V = New Object() {18, 17, 16, 26, 27, 28, 48, 47, 46, 36, 37, 38}
                    Case EnumExamine.opExAdvInv
                        j = 0
                        ' Advanced involvement adds the upper premolars 14, 15, 24 and 25 to the
                        ' molars, for 16 teeth in total.
                        V = New Object() {18, 17, 16, 15, 14, 24, 25, 26, 27, 28, 48, 47, 46, 36, 37, 38}
                    Case EnumExamine.opExStatus
                        ' Status starts writing at strData(1), so all 32 teeth occupy indices 1 to
                        ' 32. Mobility and the calculus examinations use indices 0 to 31.
                        j = 1
                        V = New Object() {18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28, 48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38}
                    Case EnumExamine.opExMob, EnumExamine.opExSubCalculus, EnumExamine.opExSupraCalculus
                        j = 0
                        V = New Object() {18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28, 48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38}
                End Select
                With PerioCol.Item(CStr(i))
                    For k = 0 To CShort(UBound(V))
                        Select Case opEnumExamine
                            Case EnumExamine.opExStatus
                                ' The tooth status enum is stored as its integer value in text
                                ' form.
                                strData(j) = CStr(CInt(.Item(CStr(V(k))).Status))
                            Case EnumExamine.opExMob
                                strData(j) = PerioCol.ConvValFromDB(.Item(CStr(V(k))).Mob)
                            Case EnumExamine.opExSubCalculus
                                If .Item(CStr(V(k))).SubCalculus = True Then
                                    strData(j) = "1"
                                Else
                                    strData(j) = "0"
                                End If
                            Case EnumExamine.opExSupraCalculus
                                If .Item(CStr(V(k))).SupraCalculus = True Then
                                    strData(j) = "1"
                                Else
                                    strData(j) = "0"
                                End If
                            Case EnumExamine.opExInv
                                ' Involvement is read from the record by tooth number, not from
                                ' the tooth item.
                                strData(j) = PerioCol.ConvValFromDB(.Inv(CShort(V(k))))
                            Case EnumExamine.opExAdvInv
                                ' Lower molars 36-38 and 46-48 give one value (AdvInv1). Every
                                ' other listed tooth gives two consecutive values (AdvInv1, then
                                ' AdvInv2). The 10 upper teeth give 20 entries and the 6 lower
                                ' teeth give 6, so entries run from 0 to 25.
                                Select Case V(k)
                                    Case 36 To 38, 46 To 48
                                        m = 1
                                    Case Else
                                        m = 2
                                End Select
                                o = 1
                                For n = 1 To m
                                    If o = 1 Then
                                        strData(j) = PerioCol.ConvValFromDB(.AdvInv1(CShort(V(k))))
                                    Else
                                        strData(j) = PerioCol.ConvValFromDB(.AdvInv2(CShort(V(k))))
                                    End If
                                    o = 2
                                    j = j + 1
                                Next n
                                j = j - 1
                        End Select
                        j = j + 1
                    Next k
                End With
        End Select
        Exit Sub

PROC_ERR:
        ' Errors are reported by method name, and strData keeps any entries filled before the
        ' failure.
        ShowMessage(Err, "GetBarChartData")

	End Sub
End Class
