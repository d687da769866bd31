' Lays out the periodontal form's controls for the active chart view, builds the 64-entry
' tooth-name list used by the graphs, and stores single edited measurements in the in-memory
' PerioCol collection. ResizeControls places each view's content below toolStripParod2. Several
' views share TabStrip1, TabStrip2 and ParodGraph1, so changing one branch's layout can move what
' another view shows. Sizes mix pixels and twips, converted with the VB6 compatibility
' PixelsToTwips/TwipsToPixels helpers, so constants such as 200, 400 and 500 inside those
' expressions are twips (15 per pixel at 96 DPI).
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmPeriodontal
	Inherits System.Windows.Forms.Form
	

    ''' <summary>
    ''' Reads only the current sizes of the form, toolStripParod2 and a few controls, so calling it
    ''' again gives the same layout; an enum value with no matching case leaves every control
    ''' untouched.
    ''' </summary>
    Private Sub ResizeControls(ByVal opEnumView As clsUOPeriodontal.EnumView)

        On Error GoTo ErrorHandler

        Dim sglBaseWidth As Single
        Dim sglOldLeft As Single
        Dim sglOldWidth As Single
        Dim sglOldTop As Single
        Dim sglOldHeight As Single
        Dim lngNewTop As Integer
        Dim intOldTop As Short

        Select Case opEnumView
            Case clsUOPeriodontal.EnumView.opVisualTeeth
                ' Cleared first; only the bar-chart branch sets it again, when the half-size graph
                ' needs the scrollbar.
                bShowScroll = False   'to avoid that it gets visible in the wrong place

                ' Example: form 800x600 px, toolbar at top 0 with height 25 gives intOldTop 35,
                ' sglOldHeight 515, sglOldWidth 750.
                intOldTop = toolStripParod2.Top + toolStripParod2.Height + 10
                sglOldHeight = Me.Height - intOldTop - 50
                sglOldWidth = Me.Width - 50
                sglOldLeft = 25


                ' The notes panel is placed before TabStrip1 because TabStrip1's height is taken
                ' from TabStrip2.Top.
                If bParodNotes Then
                    With TabStrip2
                        .Width = CInt(sglOldWidth)
                        .Left = CInt(sglOldLeft)
                        ' 15% of the form height, anchored 50 px above the form's bottom edge: 600
                        ' px gives height 90 and top 460.
                        .Height = Me.Height * 0.15
                        .Top = Me.Height - .Height - 50
                        rtb.Width = CInt((sglOldWidth - 20))
                        rtb.Height = (.Height - 30 - cmdGetText.Height)
                        rtb.Left = CInt((sglOldLeft + 10))
                        rtb.Top = .Top + Tab2Page1.Top
                        ' Integer division centres the button horizontally within the content
                        ' area, directly under the text box.
                        cmdGetText.Left = CInt(((sglOldWidth - cmdGetText.Width) \ 2) + sglOldLeft)
                        cmdGetText.Top = rtb.Top + rtb.Height
                    End With
                    ' The selected tab caption must convert to a Date; if it does not, the error
                    ' jumps to the handler and TabStrip1 and the chart are not resized. Locked
                    ' notes become read-only, lose the white background and disable cmdGetText.
                    If Not IsNotesLocked2(CType(TabStrip1.SelectedTab.Text, Date)) Then
                        rtb.ReadOnly = False
                        rtb.BackColor = Color.White
                        cmdGetText.Enabled = True
                    Else
                        rtb.ReadOnly = True
                        rtb.BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
                        cmdGetText.Enabled = False
                    End If
                End If


                intOldTop = toolStripParod2.Top + toolStripParod2.Height + 10
                sglOldHeight = Me.Height - intOldTop - 50
                sglOldWidth = Me.Width - 50
                sglOldLeft = 25

                'Next, resize the TabStrip

                With TabStrip1
                    .Top = intOldTop
                    .Width = CInt(sglOldWidth)
                    If bParodNotes Then
                        ' With notes shown the tab strip stops 10 px above the notes panel: 460 -
                        ' 35 - 10 = 415 in the example.
                        .Height = TabStrip2.Top - .Top - 10
                    Else
                        .Height = sglOldHeight
                    End If

                    .Left = CInt(sglOldLeft)
                End With

                'Next, resize the VisualTeeth
                sglBaseWidth = PixelsToTwipsX(TabStrip1.Width) - 200
                lngNewTop = CInt(PixelsToTwipsY(TabStrip1.Top) + 400)

                With VisualTeeth1
                    .Width = CInt(TwipsToPixelsX(sglBaseWidth))
                    ' 500 twips shorter than the tab strip; with the 400-twip top offset this
                    ' leaves 100 twips below the control.
                    .Height = CInt(TwipsToPixelsY(PixelsToTwipsY(TabStrip1.Height) - 500))

                    ' Centres the control: half of the width difference in twips, plus the tab
                    ' strip's left edge, converted back to pixels.
                    .Left = CInt(TwipsToPixelsX(((PixelsToTwipsX(TabStrip1.Width) - PixelsToTwipsX(.Width)) \ 2) + PixelsToTwipsX(TabStrip1.Left)))
                    .Top = CInt(TwipsToPixelsY(lngNewTop))
                End With

            ' Notes panel and tab strip follow the same rules as the visual-teeth view; only the
            ' graph and its scrollbar differ.
            Case clsUOPeriodontal.EnumView.opBarChart

                bShowScroll = False  'to avoid that it gets visible in the wrong place

                intOldTop = toolStripParod2.Top + toolStripParod2.Height + 10
                sglOldHeight = Me.Height - intOldTop - 50
                sglOldWidth = Me.Width - 50
                sglOldLeft = 25

                If bParodNotes Then
                    With TabStrip2
                        .Width = CInt(sglOldWidth)
                        .Left = CInt(sglOldLeft)
                        .Height = Me.Height * 0.15
                        .Top = Me.Height - .Height - 50
                        rtb.Width = CInt((sglOldWidth - 20))
                        rtb.Height = (.Height - 30 - cmdGetText.Height)
                        rtb.Left = CInt((sglOldLeft + 10))
                        rtb.Top = .Top + Tab2Page1.Top
                        cmdGetText.Left = CInt(((sglOldWidth - cmdGetText.Width) \ 2) + sglOldLeft)
                        cmdGetText.Top = rtb.Top + rtb.Height
                    End With
                    If Not IsNotesLocked2(CType(TabStrip1.SelectedTab.Text, Date)) Then
                        rtb.ReadOnly = False
                        rtb.BackColor = Color.White
                        cmdGetText.Enabled = True
                    Else
                        rtb.ReadOnly = True
                        rtb.BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
                        cmdGetText.Enabled = False
                    End If
                End If


                intOldTop = toolStripParod2.Top + toolStripParod2.Height + 10
                sglOldHeight = Me.Height - intOldTop - 50
                sglOldWidth = Me.Width - 50
                sglOldLeft = 25

                'Next, resize the TabStrip

                With TabStrip1
                    .Top = intOldTop
                    .Width = CInt(sglOldWidth)
                    If bParodNotes Then
                        .Height = TabStrip2.Top - .Top - 10
                    Else
                        .Height = sglOldHeight
                    End If

                    .Left = CInt(sglOldLeft)
                End With

                'Next, resize the ParodGraph
                sglBaseWidth = PixelsToTwipsX(TabStrip1.Width) - 200
                lngNewTop = CInt(PixelsToTwipsY(TabStrip1.Top) + 400)

                With ParodGraph1
                    .Width = CInt(TwipsToPixelsX(sglBaseWidth))
                    .Height = CInt(TwipsToPixelsY(PixelsToTwipsY(TabStrip1.Height) - 500))

                    .Left = CInt(TwipsToPixelsX(((PixelsToTwipsX(TabStrip1.Width) - PixelsToTwipsX(.Width)) \ 2) + PixelsToTwipsX(TabStrip1.Left)))
                    .Top = CInt(TwipsToPixelsY(lngNewTop))

                    ' In half size the graph loses another 150 twips of width to make room for
                    ' VScroll1 at its right edge.
                    If .HalfSize Then
                        .Width = CInt(TwipsToPixelsX(sglBaseWidth - 150))
                        'after this, move the scrollbar

                        VScroll1.Left = CInt(TwipsToPixelsX(PixelsToTwipsX(.Left) + PixelsToTwipsX(.Width)))
                        ' The scrollbar starts 125 twips above the graph and is 225 twips taller,
                        ' so it ends 100 twips below it.
                        VScroll1.Top = CInt(TwipsToPixelsY(PixelsToTwipsY(.Top) - 125))
                        VScroll1.Height = CInt(TwipsToPixelsY(PixelsToTwipsY(.Height) + 225))


                        ' The scrollbar position mirrors the jaw shown: 0 for the upper jaw, 1
                        ' otherwise.
                        If .UpperJaw Then
                            VScroll1.Value = 0
                        Else
                            VScroll1.Value = 1
                        End If

                        ' The only place bShowScroll is set to True.
                        bShowScroll = True

                    End If
                End With
            ' In this branch sglOldLeft and sglOldWidth are twips, so the 25 and 50 here are
            ' twips, not pixels.
            Case clsUOPeriodontal.EnumView.opLineChart
                intOldTop = toolStripParod2.Top + toolStripParod2.Height + 10
                ' Each jaw chart gets half the free height minus 40 twips: 515 px is 7725 twips, \
                ' 2 gives 3862, minus 40 is 3822 twips, about 255 px.
                sglOldTop = (PixelsToTwipsY(Me.Height - (intOldTop) - 50)) \ 2 - 40
                sglOldLeft = 25
                sglOldWidth = PixelsToTwipsX(Me.Width) - 50


                intOldTop = toolStripParod2.Top + toolStripParod2.Height + 10

                _ChartJaw_0.Width = CShort(TwipsToPixelsX(sglOldWidth))
                _ChartJaw_0.Height = CInt(TwipsToPixelsY(sglOldTop))
                _ChartJaw_0.Top = intOldTop
                _ChartJaw_0.Left = CInt(TwipsToPixelsX(sglOldLeft))

                _ChartJaw_1.Width = CShort(TwipsToPixelsX(sglOldWidth))
                _ChartJaw_1.Height = CInt(TwipsToPixelsY(sglOldTop))
                ' The lower-jaw chart sits 10 px below the upper one.
                _ChartJaw_1.Top = _ChartJaw_0.Top + _ChartJaw_0.Height + 10
                _ChartJaw_1.Left = CInt(TwipsToPixelsX(sglOldLeft))

            ' TabStrip2 is not repositioned here; with notes shown, TabStrip1 uses its current
            ' top.
            Case clsUOPeriodontal.EnumView.opNrChart
                intOldTop = toolStripParod2.Top + toolStripParod2.Height + 10
                sglOldHeight = Me.Height - intOldTop - 50
                sglOldWidth = Me.Width - 50
                sglOldLeft = 25

                'Next, resize the TabStrip
                With TabStrip1
                    .Top = intOldTop
                    .Width = CInt(sglOldWidth)
                    If bParodNotes Then
                        .Height = TabStrip2.Top - .Top - 10
                    Else
                        .Height = sglOldHeight
                    End If
                    .Left = CInt(sglOldLeft)
                End With


                'Next, resize the NrChart
                With TDBNumbersChart
                    ' Pixel width 50 less than the tab strip; the centring on the next lines
                    ' leaves 25 px on each side.
                    sglBaseWidth = TabStrip1.Width - 50

                    lngNewTop = CInt(PixelsToTwipsY(TabStrip1.Top) + 400)
                    ' Tab strip height minus 75 px, in twips, shared equally by the two number
                    ' charts.
                    sglOldHeight = PixelsToTwipsX(TabStrip1.Height - (50 + 25))
                    sglOldLeft = TwipsToPixelsX(((PixelsToTwipsX(TabStrip1.Width) - PixelsToTwipsX(sglBaseWidth)) \ 2) + PixelsToTwipsX(TabStrip1.Left))
                    .Width = CInt(sglBaseWidth)
                    .Height = CInt(TwipsToPixelsY(sglOldHeight / 2))
                    .Left = CInt(sglOldLeft)
                    .Top = CInt(TwipsToPixelsY(lngNewTop))
                End With

                'and the second chart
                With TDBNumbersChart2
                    .Width = CInt(sglBaseWidth)
                    .Height = CInt(TwipsToPixelsY(sglOldHeight / 2))
                    .Left = CInt(sglOldLeft)
                    ' The second chart is stacked 25 px below the first, with the same width and
                    ' left.
                    .Top = TDBNumbersChart.Top + TDBNumbersChart.Height + 25
                End With
            ' Puts the navigation row (Teeth1, cmdPrevious, Frame1, cmdNext) at the top and
            ' ParodGraph1 below it.
            Case clsUOPeriodontal.EnumView.opToothHistory
                ' The frame has a fixed width of 3750 twips, 250 px at 96 DPI.
                sglBaseWidth = TwipsToPixelsX(3750)
                intOldTop = toolStripParod2.Top + toolStripParod2.Height + 10
                sglOldHeight = Me.Height - intOldTop - 50
                sglOldWidth = Me.Width - 50
                sglOldLeft = 25
                ' A value of 0 is replaced by 18 so MarkTooth always receives a nonzero tooth.
                If intMarkTooth = 0 Then
                    intMarkTooth = 18
                End If

                'set the size of the Teeth1 control
                'Because it seems that width and height of the ComboBoxes are fixed,
                'anchor size and position on them
                Teeth1.Height = 110
                Teeth1.Width = 270
                Teeth1.MarkTooth((intMarkTooth))
                ' Placed right to left: cmdNext flush with the right edge, Frame1 against its left
                ' side, and cmdPrevious left of Frame1 with cmdNext's width, so this order must be
                ' kept.
                cmdNext.Left = CInt(sglOldLeft + sglOldWidth - cmdNext.Width)
                cmdNext.Top = intOldTop
                cmdNext.Height = Teeth1.Height

                With Frame1
                    .Width = CInt(sglBaseWidth)
                    .Height = Teeth1.Height
                    .Top = intOldTop
                    .Left = CInt(cmdNext.Left - sglBaseWidth)
                    ' lblTooth is inset 120 twips from the frame's left and top and is 240 twips
                    ' narrower than the frame.
                    lblTooth.Width = CInt(TwipsToPixelsX((PixelsToTwipsX(.Width)) - 240))
                    lblTooth.Top = CInt(TwipsToPixelsY(120))
                    lblTooth.Left = CInt(TwipsToPixelsX(120))
                    lblTooth.Height = CInt(TwipsToPixelsY(300))
                    lblDate1.Width = 15
                    ' The date labels share one row below lblTooth, taking the remaining frame
                    ' height minus 240 twips.
                    lblDate1.Top = CInt(TwipsToPixelsY(PixelsToTwipsY(lblTooth.Top) + PixelsToTwipsY(lblTooth.Height)))
                    lblDate1.Height = CInt(TwipsToPixelsY((PixelsToTwipsY(.Height) - PixelsToTwipsY(lblTooth.Height)) - 240))

                    lblDate2.Width = 75
                    lblDate2.Top = lblDate1.Top
                    lblDate2.Height = lblDate1.Height

                    lblDate3.Width = 15
                    lblDate3.Top = lblDate1.Top
                    lblDate3.Height = lblDate1.Height

                    lblDate4.Width = 75
                    lblDate4.Top = lblDate1.Top
                    lblDate4.Height = lblDate1.Height

                    ' The pairs sit either side of the frame's centre with a 10 px gap each way:
                    ' for a 250 px frame, lblDate1 25, lblDate2 40, lblDate3 135, lblDate4 150.
                    lblDate2.Left = CInt(.Width \ 2 - lblDate2.Width - 10)
                    lblDate1.Left = lblDate2.Left - lblDate1.Width
                    lblDate3.Left = CInt(.Width \ 2 + 10)
                    lblDate4.Left = lblDate3.Left + lblDate3.Width
                End With

                cmdPrevious.Left = CInt(TwipsToPixelsX((PixelsToTwipsX(Frame1.Left) - PixelsToTwipsX(cmdNext.Width))))
                cmdPrevious.Top = intOldTop
                cmdPrevious.Height = Teeth1.Height

                Teeth1.Left = CInt(sglOldLeft)
                Teeth1.Top = intOldTop

                ' The graph fills the rest of the area 25 px below Teeth1: 515 - 110 - 25 = 380 px
                ' high in the example.
                With ParodGraph1
                    .Width = CInt(sglOldWidth)
                    .Height = CInt(sglOldHeight - Teeth1.Height - 25)
                    .Top = Teeth1.Top + Teeth1.Height + 25
                    .Left = CInt(sglOldLeft)
                End With
        End Select


        ' Keeps the normal path from falling into the handler.
        Exit Sub
ErrorHandler:
        ' Any error is reported through ShowMessage, and layout after the failing statement is not
        ' applied.
        ShowMessage(Err, "Resize")
    End Sub


    ''' <summary>
    ''' Fills the array with 64 display names: the 18-11, 21-28 sequence twice, then the 48-41,
    ''' 31-38 sequence twice, each translated by PerioCol.GetToothName for the current tooth system.
    ''' </summary>
    Private Sub MakeToothNameArray(ByRef varArrayToothNames() As String)
        ' A failing name lookup skips that assignment, leaving the element Nothing, and the loop
        ' continues.
        On Error Resume Next

        Dim i As Short
        Dim s As Short

        s = CShort(objUOPeriodontal.ToothSystem)
        ' ReDim without Preserve discards any earlier contents and makes indexes 0 to 63.
        ReDim varArrayToothNames(63)
        'Make a string array of names that can be used in the graph etc.
        With PerioCol
            For i = 0 To 63
                ' Choose is 1-based, hence i + 1: i = 0 and i = 16 both give 18, i = 32 gives 48,
                ' i = 63 gives 38.
                varArrayToothNames(i) = .GetToothName(Choose((i + 1), 18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28, 18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28, 48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38, 48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38), CShort(CShort(Val(CStr(s)))))
            Next i
        End With

    End Sub


    ''' <summary>
    ''' Writes one edited value into examination intPerioIndex of PerioCol, choosing the field from
    ''' strExamine; nothing is written to the database here.
    ''' </summary>
    Private Sub SetTemporaryToothData(ByVal intPerioIndex As Short, ByVal intToothNr As Short, ByVal intCell As Short, ByVal strExamine As String, ByVal varCharacter As Object, Optional ByVal intCurrentPos As Short = 0)

        'this routine stores temporarily the data in the ParodontCollection
        'as long as they are not saved, or the form is left
        On Error GoTo ErrorHandler

        Dim strToothNr As String
        With PerioCol
            strToothNr = CStr(intToothNr)
            ' strExamine is matched against the string form of each exam constant; an unmatched
            ' value stores nothing.
            Select Case strExamine
                Case CStr(clsUOPeriodontal.EXAM_DEPTH)
                    ' Per-site measurements are arrays on the tooth object, found by the tooth
                    ' number as a string key and indexed by intCell.
                    .Item(intPerioIndex).Item(strToothNr).Depth(CShort(Val(intCell))) = PerioCol.AdjustValueToDB(varCharacter)
                Case CStr(clsUOPeriodontal.EXAM_PLAQUE)
                    .Item(intPerioIndex).Item(strToothNr).Plaque(CShort(Val(intCell))) = PerioCol.AdjustValueToDB(varCharacter)
                Case CStr(clsUOPeriodontal.EXAM_RETRACTION)
                    .Item(intPerioIndex).Item(strToothNr).Ret(CShort(Val(intCell))) = PerioCol.AdjustValueToDB(varCharacter)
                Case CStr(clsUOPeriodontal.EXAM_SUPPURATION)
                    'This item has a Boolean value in the database
                    If varCharacter = "1" Then
                        .Item(intPerioIndex).Item(strToothNr).Suppuration(CShort(Val(intCell))) = True
                    Else
                        .Item(intPerioIndex).Item(strToothNr).Suppuration(CShort(Val(intCell))) = False
                    End If
                Case CStr(clsUOPeriodontal.EXAM_BLEEDING)
                    .Item(intPerioIndex).Item(strToothNr).Bleeding(CShort(Val(intCell))) = PerioCol.AdjustValueToDB(varCharacter)
                Case CStr(clsUOPeriodontal.EXAM_MOB)
                    ' Mobility is one value per tooth, so intCell is ignored.
                    .Item(intPerioIndex).Item(strToothNr).Mob = PerioCol.AdjustValueToDB(varCharacter)

                    'Set the Boolean properties
                Case CStr(clsUOPeriodontal.EXAM_SUBCALCULUS)
                    If varCharacter = "1" Then
                        .Item(intPerioIndex).Item(strToothNr).SubCalculus = True
                    Else
                        .Item(intPerioIndex).Item(strToothNr).SubCalculus = False
                    End If
                Case CStr(clsUOPeriodontal.EXAM_SUPRACALCULUS)
                    If varCharacter = "1" Then
                        .Item(intPerioIndex).Item(strToothNr).SupraCalculus = True
                    Else
                        .Item(intPerioIndex).Item(strToothNr).SupraCalculus = False
                    End If

                Case CStr(clsUOPeriodontal.EXAM_INV)
                    ' Inv is held on the examination itself, indexed by the numeric tooth number
                    ' rather than a tooth object.
                    .Item(intPerioIndex).Inv(intToothNr) = PerioCol.AdjustValueToDB(varCharacter)
                Case CStr(clsUOPeriodontal.EXAM_ADV_INV)
                    ' Cells 1 and 2 go to AdvInv1; any other cell number goes to AdvInv2.
                    If intCell = 1 Or intCell = 2 Then
                        .Item(intPerioIndex).AdvInv1(intToothNr) = PerioCol.AdjustValueToDB(varCharacter)
                    Else
                        .Item(intPerioIndex).AdvInv2(intToothNr) = PerioCol.AdjustValueToDB(varCharacter)
                    End If
                Case CStr(clsUOPeriodontal.EXAM_PLI)
                    ' PLI and GI are indexed by intCurrentPos, which defaults to 0 when the caller
                    ' omits it.
                    .Item(intPerioIndex).PLI(intCurrentPos) = PerioCol.AdjustValueToDB(varCharacter)
                Case CStr(clsUOPeriodontal.EXAM_GI)
                    .Item(intPerioIndex).GI(intCurrentPos) = PerioCol.AdjustValueToDB(varCharacter)
            End Select
        End With


        Exit Sub

ErrorHandler:
        ' Errors are reported under the form's Name, and the value is left unstored.
        ShowMessage(Err, Name)
    End Sub
End Class
