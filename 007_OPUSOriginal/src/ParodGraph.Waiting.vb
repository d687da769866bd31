' Left out: members of ParodGraph moved unchanged out of its pieces (the file each names); each waits for the first error named above it.
' Re-checked s7-T: DrawToothUpperGraph, DrawToothLowerGraph, DrawToothGraphs (ParodGraph.9.vb), PaintPile2 and PaintAllDeeps2 (ParodGraph.12.vb) came back. 9 wait; first errors: PrintAllExamines2: BC30451 'eStatus' is not declared; LocateTooth: BC30456 'opExGM' is not a member of 'ParodGraph.EnumExamine'; MovePosition: BC30451 'MoveFurcMobPocketToothByTooth' is not declared; PaintToothNumber: BC30456 'old' is not a member of 'ParodGraph.EnumTypeOfBarChartDesgin'; PrintToothText: BC30456 'opPresentAndOk' is not a member of 'ParodGraph.ToothStatus'; PrintToothNumber: BC30451 'PaintToothNumber' is not declared; 3 more with other first errors.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class ParodGraph
    ' From ParodGraph.10.vb; waits for: BC30456: 'PdOnly' is not a member of 'ParodGraph.EnumTypeOfBarChartDesgin'.
    Private Sub PaintToothNumber(ByVal intToothNr As Short, ByVal strToothNr As String, ByVal sngX As Single, ByVal sngY As Single)

        On Error GoTo PaintToothNumber_Error

        ' Runs before objCurrentTooth is read below.
        CheckIfCurrentStillExists()
        Dim centerString As Single
        Select Case TypeOfBarChartDesgin

            Case EnumTypeOfBarChartDesgin.old, EnumTypeOfBarChartDesgin.standard
                With picParod
                    ' Centres the number in the tooth. Example: X 1000, tooth width 600, textWidth
                    ' 200 gives 1000 + 300 - 100 = 1200.
                    centerString = ((sngToothWidth / 2) + sngX) - (textWidth / 2)
                    ' The current tooth is drawn bold in the active colour, except while PLI or GI
                    ' is entered, where the quarter-cell cursor marks the position instead.
                    If intToothNr = objCurrentTooth.intCToothNr And objCurrentTooth.intCExamineType <> EnumExamine.opExPLI And objCurrentTooth.intCExamineType <> EnumExamine.opExGI Then
                        ' The background is filled first so the new number covers whatever was
                        ' drawn there before.
                        DrawParodRectangleFilled(sngX, sngY, sngX + sngToothWidth, sngY + textHeight, ColorTranslator.FromOle(CInt(BarChartBackColour)))
                        DrawParodString(strToothNr, New Font(.Font.FontFamily, .Font.Size, FontStyle.Bold), ColorTranslator.FromOle(CInt(constStrActiveColour)), centerString, sngY)
                    Else
                        DrawParodRectangleFilled(sngX, sngY, sngX + sngToothWidth, sngY + textHeight, ColorTranslator.FromOle(CInt(BarChartBackColour)))
                        DrawParodString(strToothNr, .Font, ColorTranslator.FromOle(CInt(BarChartTextColour)), centerString, sngY)
                    End If
                End With
            Case EnumTypeOfBarChartDesgin.PdOnly, EnumTypeOfBarChartDesgin.BoP
                With picParod
                    ' Centres a block 1.5 text widths wide. Example: X 1000, width 600, textWidth
                    ' 200 gives (600 - 300) / 2 + 1000 = 1150.
                    centerString = ((sngToothWidth - (textWidth * 1.5)) / 2) + sngX
                    If intToothNr = objCurrentTooth.intCToothNr And objCurrentTooth.intCExamineType <> EnumExamine.opExPLI And objCurrentTooth.intCExamineType <> EnumExamine.opExGI Then
                        DrawParodRectangleFilled(sngX, sngY, sngX + sngToothWidth, sngY + textHeight, ColorTranslator.FromOle(CInt(BarChartBackColour)))
                        DrawParodString(strToothNr, New Font(.Font.FontFamily, .Font.Size, FontStyle.Bold), ColorTranslator.FromOle(CInt(constStrActiveColour)), centerString, sngY)
                    Else
                        DrawParodRectangleFilled(sngX, sngY, sngX + sngToothWidth, sngY + textHeight, ColorTranslator.FromOle(CInt(BarChartBackColour)))
                        DrawParodString(strToothNr, .Font, ColorTranslator.FromOle(CInt(BarChartTextColour)), centerString, sngY)
                    End If
                End With
        End Select
        ' Called for every tooth. MarkTooth itself acts only on the current one.
        MarkTooth(intToothNr, strToothNr, sngX, sngY)
        Exit Sub

PaintToothNumber_Error:
        ' On any error the event is raised and the method returns, so the rest of this drawing,
        ' including MarkTooth, is skipped.
        RaiseEvent ActiveXControlError(Me, New OPUS.Original.ParodGraph.ActiveXControlErrorEventArgs("ParodGraphCtrl2", "PaintToothNumber", Err()))

    End Sub
End Class

Partial Public Class ParodGraph
    ' From ParodGraph.10.vb; waits for: BC30456: 'opPresentAndOk' is not a member of 'ParodGraph.ToothStatus'.
    Public Sub PrintToothText(ByRef varArrayToothNames() As String)
        ' in dieser Prozedur wird der Text bzw. das Bitmap periodontologischer Werte in den Graph eingetragen
        ' diese werden mittels globaler Variablen incl. dem aktuellen Cursorstatus an diese Prozedur weitergegeben !!!
        On Error GoTo PrintToothText_Error

        Dim intArrayColumn As Short, intToothNr As Short
        Dim Examine As EnumExamine
        Dim sngX1Twips As Single, sngX2Twips As Single, sngX3Twips As Single, sngX4Twips As Single
        Dim sngY1Twips As Single, sngY2Twips As Single
        Dim intToothRow As Short
        Dim sngToothLeftX As Single
        Dim sngToothTextStartX As Single
        ' A local copy shadowing the field of the same name. All scale and label text uses this
        ' family at a fixed 9 points.
        Dim strFontFamily As String = Me.strFontFamily
        Dim FontSize As Single = 9
        Dim sngRawToothTextStartY As Single
        Dim sngRawPLIGITextHeight As Single

        CheckIfCurrentStillExists()
        Dim myRWKToothsIterator As System.Collections.IEnumerator = objGraphicTeeth.GetEnumerator()
        Dim myRWKToothIterator As System.Collections.IEnumerator
        Dim myCoordinatesIterator As System.Collections.IEnumerator
        Dim i As Short

        Do While myRWKToothsIterator.MoveNext
            Me.objGraphicToothRow = CType(myRWKToothsIterator.Current, OPUS.Original.clsGraphicToothRow)
            ' ArrayColumn
            intArrayColumn = 1
            intToothRow = Me.objGraphicToothRow.ToothRow
            myRWKToothIterator = objGraphicToothRow.GetEnumerator

            Do While myRWKToothIterator.MoveNext
                Me.objGraphicTooth = CType(myRWKToothIterator.Current, OPUS.Original.clsGraphicTooth)
                ' Test f die Textausgabe
                intToothNr = Me.objGraphicTooth.ToothNumber
                sngToothLeftX = Me.objGraphicTooth.ToothBeginX

                myCoordinatesIterator = objGraphicTooth.GetEnumerator
                Do While myCoordinatesIterator.MoveNext
                    Me.objCoordinates = CType(myCoordinatesIterator.Current, OPUS.Original.clsCoordinates)
                    ' Advanced invasion coordinates are skipped here entirely, so they get neither
                    ' tooth numbers nor labels.
                    If Me.objCoordinates.ExamineType <> EnumExamine.opExAdvInv Then
                        With objCoordinates
                            sngX1Twips = .x1
                            sngX2Twips = .x2
                            sngX3Twips = .x3
                            sngX4Twips = .x4
                            sngY1Twips = .y1
                            sngY2Twips = .y2
                            Examine = .ExamineType
                        End With
                        With picParod
                            'Nur die Taschen für den Drucker eintragen. Da mit der Phone auch Werte schon eingetragen werden, die noch nicht im Drucker sind.
                            If Examine = EnumExamine.opExPocket AndAlso (objGraphicTooth.Status = ToothStatus.opPresentAndOk Or _
                                                                         objGraphicTooth.Status = ToothStatus.opMissingOrExtractedToday Or _
                                                                         objGraphicTooth.Status = ToothStatus.opMissingOrExtractedPreviously Or _
                                                                         objGraphicTooth.Status = ToothStatus.opTooth) Then
                                If intToothRow = 1 Then
                                    PaintToothNumber(objGraphicTooth.ToothNumber, objGraphicTooth.ToothName, sngToothLeftX, sngToothNrY(0))
                                ElseIf intToothRow = 4 Then
                                    PaintToothNumber(objGraphicTooth.ToothNumber, objGraphicTooth.ToothName, sngToothLeftX, sngToothNrY(1))
                                End If
                            End If

                            ' intArrayColumn restarts at 1 for every row. Labels appear only
                            ' beside the first tooth (left) and the 16th tooth (right). A row with
                            ' fewer than 16 teeth gets no right-hand labels.
                            If intArrayColumn = 1 Or intArrayColumn = 16 Then
                                If intArrayColumn <> 1 Then
                                    'rechts
                                    sngToothTextStartX = sngToothLeftX + sngToothWidth + 65
                                Else
                                    'links
                                    sngToothTextStartX = sngToothLeftX - 125
                                End If
                                Select Case Examine
                                    Case EnumExamine.opExPocket
                                        If intToothRow = 1 OrElse intToothRow = 2 Then
                                            If intToothRow = 1 Then
                                                ' ToothGraph gives pixels, and they are converted to
                                                ' twips to match the other coordinates. Subtracting
                                                ' textHeight / 1.5 lifts the text so it sits around
                                                ' the gum line rather than below it.
                                                sngRawToothTextStartY = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(Me._toothGraphUpperJaw.UpperGumLevelY) - textHeight / 1.5
                                            Else
                                                sngRawToothTextStartY = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(Me._toothGraphUpperJaw.LowerGumLevelY) - textHeight / 1.5
                                            End If
                                            sngRawPLIGITextHeight = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(Me._toothGraphUpperJaw.YOneMmInPixels)

                                        Else
                                            If intToothRow = 3 Then
                                                sngRawToothTextStartY = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(Me._toothGraphLowerJaw.UpperGumLevelY) - textHeight / 1.5
                                            Else
                                                sngRawToothTextStartY = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(Me._toothGraphLowerJaw.LowerGumLevelY) - textHeight / 1.5
                                            End If
                                            sngRawPLIGITextHeight = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(Me._toothGraphLowerJaw.YOneMmInPixels)
                                        End If
                                        Dim ausrichtungMs12_34 As Integer
                                        ' Upper-jaw rows (1, 2) count the scale upward from the
                                        ' gum line and lower-jaw rows (3, 4) count downward.
                                        ' Example: start 2000, 1 mm = 60 twips, value 6, upper row
                                        ' gives 2000 - 360 = 1640.
                                        If intToothRow = 1 OrElse intToothRow = 2 Then
                                            ' Ms 12 34
                                            ausrichtungMs12_34 = -1
                                        Else
                                            ausrichtungMs12_34 = 1
                                        End If
                                        Dim HalfSizeArray() As Integer
                                        If HalfSize Then
                                            ' In half-size mode the scale is labelled every 2 mm
                                            ' up to 12. Otherwise only 6 and 12 are labelled.
                                            HalfSizeArray = New Integer() {2, 4, 6, 8, 10, 12}
                                        Else
                                            HalfSizeArray = New Integer() {6, 12}
                                        End If
                                        If intArrayColumn = 1 Then
                                            For Each intToothNo As Integer In HalfSizeArray
                                                'Tiefe wo die Zahl eingetragen wird
                                                If intToothNo < 10 Then
                                                    'Bei einziffern Zahlen soll die Zahl selbst mehr nach rechts geruckt werden
                                                    DrawParodString(CStr(intToothNo), New Font(strFontFamily, FontSize, FontStyle.Regular), ColorTranslator.FromOle(CInt(BarChartTextColour)), CSng(sngToothTextStartX - textWidth / 1.5), sngRawToothTextStartY + ausrichtungMs12_34 * (sngRawPLIGITextHeight * intToothNo))
                                                Else
                                                    ' Two-digit values are moved left by the full
                                                    ' textWidth. Single-digit ones are moved by
                                                    ' textWidth / 1.5, which is textWidth / 3 less.
                                                    ' Example: textWidth 300 gives 300 versus 200.
                                                    DrawParodString(CStr(intToothNo), New Font(strFontFamily, FontSize, FontStyle.Regular), ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX - textWidth, sngRawToothTextStartY + ausrichtungMs12_34 * (sngRawPLIGITextHeight * intToothNo))
                                                End If
                                            Next
                                        Else
                                            For Each intToothNo As Integer In HalfSizeArray
                                                If intToothNo < 10 Then
                                                    'Bei einziffern Zahlen soll die Zahl selbst mehr nach rechts geruckt werden
                                                    DrawParodString(CStr(intToothNo), New Font(strFontFamily, FontSize, FontStyle.Regular), ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX + CSng(textWidth / 3), sngRawToothTextStartY + ausrichtungMs12_34 * (sngRawPLIGITextHeight * intToothNo))
                                                Else
                                                    DrawParodString(CStr(intToothNo), New Font(strFontFamily, FontSize, FontStyle.Regular), ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX, sngRawToothTextStartY + ausrichtungMs12_34 * (sngRawPLIGITextHeight * intToothNo))
                                                End If
                                            Next
                                        End If
                                        'Die oberste Zahl eintragen.
                                        If intArrayColumn = 1 Then
                                            ' ScaleStart is written at the gum line itself, with
                                            ' no depth offset.
                                            DrawParodString(CType(ScaleStart, String), New Font(strFontFamily, FontSize, FontStyle.Regular), ColorTranslator.FromOle(CInt(BarChartTextColour)), CSng(sngToothTextStartX - textWidth / 1.5), sngRawToothTextStartY)
                                        Else
                                            DrawParodString(CType(ScaleStart, String), New Font(strFontFamily, FontSize, FontStyle.Regular), ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX + CSng(textWidth / 3), sngRawToothTextStartY)
                                        End If
                                    Case EnumExamine.opExPLI
                                        ' Same precedence as in MarkTooth: (HalfSize And UpperJaw)
                                        ' Or Not HalfSize. The PLI and GI labels are written once,
                                        ' at the first column only.
                                        If intArrayColumn = 1 AndAlso (HalfSize = True And UpperJaw = True Or HalfSize = False) Then
                                            ' The PLI label sits 500 twips left of the cell and
                                            ' the GI label sits 250 twips right of it. Both are
                                            ' placed one quarter of the cell height below its top.
                                            DrawParodString(PLI, New Font(strFontFamily, FontSize, FontStyle.Regular), ColorTranslator.FromOle(CInt(BarChartTextColour)), sngX1Twips - 500, ((sngY2Twips - sngY1Twips) / 4) + sngY1Twips)
                                        End If
                                    Case EnumExamine.opExGI
                                        If intArrayColumn = 1 AndAlso (HalfSize = True And UpperJaw = True Or HalfSize = False) Then
                                            DrawParodString(GI, New Font(strFontFamily, FontSize, FontStyle.Regular), ColorTranslator.FromOle(CInt(BarChartTextColour)), sngX2Twips + 250, ((sngY2Twips - sngY1Twips) / 4) + sngY1Twips)
                                        End If
                                End Select
                                ' This Select runs independently of the first one. The row names
                                ' go at the top of the coordinate's cell, and in the left column
                                ' they are moved left by textWidth.
                                Select Case Examine
                                    Case EnumExamine.opExPlaque
                                        If intArrayColumn = 1 Then
                                            DrawParodString(Plaque, New Font(strFontFamily, FontSize, FontStyle.Regular), ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX - textWidth, sngY1Twips)
                                        Else
                                            DrawParodString(Plaque, New Font(strFontFamily, FontSize, FontStyle.Regular), ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX, sngY1Twips)
                                        End If
                                    Case EnumExamine.opExBleeding
                                        If intArrayColumn = 1 Then
                                            DrawParodString(Bleeding, New Font(strFontFamily, FontSize, FontStyle.Regular), ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX - textWidth, sngY1Twips)
                                        Else
                                            DrawParodString(Bleeding, New Font(strFontFamily, FontSize, FontStyle.Regular), ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX, sngY1Twips)
                                        End If
                                    Case EnumExamine.opExRet
                                        If intArrayColumn = 1 Then
                                            DrawParodString(Ret, New Font(strFontFamily, FontSize, FontStyle.Regular), ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX - textWidth, sngY1Twips)
                                        Else
                                            DrawParodString(Ret, New Font(strFontFamily, FontSize, FontStyle.Regular), ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX, sngY1Twips)
                                        End If
                                    Case EnumExamine.opExInv
                                        If intArrayColumn = 1 Then
                                            DrawParodString(Inv, New Font(strFontFamily, FontSize, FontStyle.Regular), ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX - textWidth, sngY1Twips)
                                        Else
                                            DrawParodString(Inv, New Font(strFontFamily, FontSize, FontStyle.Regular), ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX, sngY1Twips)
                                        End If
                                    Case EnumExamine.opExMob
                                        If intArrayColumn = 1 Then
                                            DrawParodString(Mob, New Font(strFontFamily, FontSize, FontStyle.Regular), ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX - textWidth, sngY1Twips)
                                        Else
                                            DrawParodString(Mob, New Font(strFontFamily, FontSize, FontStyle.Regular), ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX, sngY1Twips)
                                        End If
                                    Case EnumExamine.opExSubCalculus
                                        If intArrayColumn = 1 Then
                                            DrawParodString(SubCalculus, New Font(strFontFamily, FontSize, FontStyle.Regular), ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX - textWidth, sngY1Twips)
                                        Else
                                            DrawParodString(SubCalculus, New Font(strFontFamily, FontSize, FontStyle.Regular), ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX, sngY1Twips)
                                        End If
                                    Case EnumExamine.opExSupraCalculus
                                        If intArrayColumn = 1 Then
                                            DrawParodString(SupraCalculus, New Font(strFontFamily, FontSize, FontStyle.Regular), ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX - textWidth, sngY1Twips)
                                        Else
                                            DrawParodString(SupraCalculus, New Font(strFontFamily, FontSize, FontStyle.Regular), ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX, sngY1Twips)
                                        End If
                                    Case EnumExamine.opExSuppuration
                                        If intArrayColumn = 1 Then
                                            DrawParodString(Suppuration, New Font(strFontFamily, FontSize, FontStyle.Regular), ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX - textWidth, sngY1Twips)
                                        Else
                                            DrawParodString(Suppuration, New Font(strFontFamily, FontSize, FontStyle.Regular), ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX, sngY1Twips)
                                        End If
                                End Select
                            End If
                        End With
                    End If
                Loop
                ' A non-generic IEnumerator need not implement IDisposable, hence the TryCast
                ' before Dispose.
                Dim myCoordinatesIteratorToDispose As System.IDisposable = TryCast(myCoordinatesIterator, System.IDisposable)
                If Not myCoordinatesIteratorToDispose Is Nothing Then
                    myCoordinatesIteratorToDispose.Dispose()
                End If
                ' Nchsten Zahn - sngToothWidth
                intArrayColumn = CShort(intArrayColumn + 1)
                i = CShort(i + 1)
            Loop
            Dim myRWKToothIteratorToDispose As System.IDisposable = TryCast(myRWKToothIterator, System.IDisposable)
            If Not myRWKToothIteratorToDispose Is Nothing Then
                myRWKToothIteratorToDispose.Dispose()
            End If

        Loop
        Dim myRWKToothsIteratorToDispose As System.IDisposable = TryCast(myRWKToothsIterator, System.IDisposable)
        If Not myRWKToothsIteratorToDispose Is Nothing Then
            myRWKToothsIteratorToDispose.Dispose()
        End If

        Exit Sub

PrintToothText_Error:
        RaiseEvent ActiveXControlError(Me, New OPUS.Original.ParodGraph.ActiveXControlErrorEventArgs("ParodGraphCtrl2", "PrintToothText", Err()))

    End Sub
End Class

Partial Public Class ParodGraph
    ' From ParodGraph.13.vb; waits for: BC30451: 'eStatus' is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' Draws one examine type across all tooth rows from strData, a flat list read in the order
    ''' rows and teeth are enumerated. After a resize it also rebuilds strToothName for the selected
    ''' site. Each kind of finding keeps its own read position: intCounted for per-site values,
    ''' intCountedMOB for mobility and calculus, and intCountedINV and intCountedADV for furcation.
    ''' All of these start at slot 0, while PLI and GI always read slots 1 to 8.
    ''' </summary>
    Sub PrintAllExamines2(ByRef strData() As String, ByRef opEnumExamine As EnumExamine, ByRef strToothName As String)
        Dim intROWCOUNT As Short
        Dim intPOSCOUNT As Short
        Dim intToothNumber As Short
        Dim intCOUNT As Short
        Dim intCounted As Short
        Dim intCountedMOB As Short
        Dim intCountedINV As Short
        Dim intCountedADV As Short
        Dim intINVPOSCOUNT As Short
        Dim lngCOUNT As Short
        Dim lngROWCOUNT As Short
        Dim intNumberOfCells As Short
        Dim bHit As Boolean

        'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC/commoner?keyword="9B7D5ADD-D8FE-4819-A36C-6DEC3998A169"'
        On Error GoTo PrintAllExamines2_Error

        For Each objGraphicToothRow In objGraphicTeeth
            ' intROWCOUNT is the tooth's 1-based position within the row and lngROWCOUNT is the
            ' row number. Both are passed on to CalculateExaminesCoordinates.
            intROWCOUNT = 1
            'UPGRADE_WARNING: Couldn't resolve default property of object objGraphicToothRow.ToothRow. Click for more: 'ms-help://MS.VSCC/commoner?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            lngROWCOUNT = objGraphicToothRow.ToothRow
            For Each objGraphicTooth In objGraphicToothRow
                With objGraphicTooth
                    intToothNumber = .ToothNumber
                    'UPGRADE_WARNING: Couldn't resolve default property of object opEnumExamine. Click for more: 'ms-help://MS.VSCC/commoner?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    intNumberOfCells = GetNumberOfCells(opEnumExamine)
                    bHit = False
                    lngCOUNT = 1
                    ' Only these four statuses count as a present tooth. For any other status the
                    ' slots the tooth would have used are still skipped below, so later teeth keep
                    ' reading their own values.
                    If .Status = eStatus.opATooth Or .Status = eStatus.opACoreTooth Or .Status = eStatus.opABridgeSupportTooth Or .Status = eStatus.opABridgeTooth Then
                        Do While lngCOUNT <= .Count And Not bHit
                            With .Item(lngCOUNT)
                                ' A slot is consumed only when an item of this examine type is
                                ' found, so strData alignment relies on every present tooth
                                ' carrying one. Only the first matching item is used.
                                If .ExamineType = opEnumExamine Then
                                    bHit = True
                                    For intCOUNT = 1 To intNumberOfCells
                                        If opEnumExamine = EnumExamine.opExMob Or opEnumExamine = EnumExamine.opExSubCalculus Or opEnumExamine = EnumExamine.opExSupraCalculus Then
                                            ' Mobility and both calculus types have one value per
                                            ' tooth, and only on rows 1 and 4. It is drawn at
                                            ' position 2 across the whole tooth width x4 - x1.
                                            If lngROWCOUNT = 1 Or lngROWCOUNT = 4 Then
                                                If intCOUNT = 1 Then

                                                    If strData(intCountedMOB) <> "" Then CalculateExaminesCoordinates(intROWCOUNT, _
                                                                                                                   strData(intCountedMOB), _
                                                                                                                    .x1, .x2, .x3, .x4, .y1, .y2, .x4 - .x1, _
                                                                                                                    2, _
                                                                                                                    lngROWCOUNT, _
                                                                                                                    intToothNumber, _
                                                                                                                    intPOSCOUNT, _
                                                                                                                    opEnumExamine)

                                                    intCountedMOB = intCountedMOB + 1

                                                End If
                                            End If
                                        ElseIf opEnumExamine = EnumExamine.opExInv Or opEnumExamine = EnumExamine.opExAdvInv And InvolmAdvanced Then
                                            ' And binds tighter than Or in the test above, so Inv
                                            ' is always taken and AdvInv only when InvolmAdvanced
                                            ' is set. Otherwise AdvInv falls through and draws
                                            ' nothing. Furcation values are handled once per
                                            ' tooth, on the first cell.
                                            If intCOUNT = 1 Then
                                                For intINVPOSCOUNT = 1 To 3
                                                    Select Case opEnumExamine
                                                        Case EnumExamine.opExInv
                                                            ' Inv has one value per tooth, at position 2 over
                                                            ' the full tooth width, and only for the listed
                                                            ' molars. Other teeth consume no Inv slot.
                                                            If intINVPOSCOUNT = 2 Then
                                                                Select Case intToothNumber
                                                                    Case 16, 17, 18, 26, 27, 28, 36, 37, 38, 46, 47, 48
                                                                        If strData(intCountedINV) <> "" Then
                                                                            CalculateExaminesCoordinates _
                                                                            (intROWCOUNT, _
                                                                             strData(intCountedINV), _
                                                                             .x1, .x2, .x3, .x4, .y1, .y2, .x4 - .x1, _
                                                                             intINVPOSCOUNT, _
                                                                             lngROWCOUNT, _
                                                                             intToothNumber, _
                                                                             intPOSCOUNT, _
                                                                             opEnumExamine)
                                                                        End If
                                                                        intCountedINV = intCountedINV + 1
                                                                End Select
                                                            End If
                                                        Case Else
                                                            Select Case intToothNumber
                                                                ' These upper teeth take two values: position 1 over
                                                                ' x1 to x2 and position 3 over x3 to x4. Position 2
                                                                ' is not read for them.
                                                                Case 14, 16, 17, 18, 24, 26, 27, 28
                                                                    If intINVPOSCOUNT = 1 Or intINVPOSCOUNT = 3 Then
                                                                        If strData(intCountedADV) <> "" Then
                                                                            If intINVPOSCOUNT = 1 Then
                                                                                CalculateExaminesCoordinates _
                                                                                (intROWCOUNT, _
                                                                                 strData(intCountedADV), _
                                                                                 .x1, .x2, .x3, .x4, .y1, .y2, .x2 - .x1, _
                                                                                 intINVPOSCOUNT, _
                                                                                 lngROWCOUNT, _
                                                                                 intToothNumber, _
                                                                                 intPOSCOUNT, _
                                                                                 opEnumExamine)
                                                                            ElseIf intINVPOSCOUNT = 2 Then
                                                                                CalculateExaminesCoordinates _
                                                                                (intROWCOUNT, _
                                                                                 strData(intCountedADV), _
                                                                                 .x1, .x2, .x3, .x4, .y1, .y2, .x4 - .x1, _
                                                                                 intINVPOSCOUNT, _
                                                                                 lngROWCOUNT, _
                                                                                 intToothNumber, _
                                                                                 intPOSCOUNT, _
                                                                                 opEnumExamine)
                                                                            Else
                                                                                CalculateExaminesCoordinates _
                                                                                (intROWCOUNT, _
                                                                                 strData(intCountedADV), _
                                                                                 .x1, .x2, .x3, .x4, .y1, .y2, .x4 - .x3, _
                                                                                 intINVPOSCOUNT, _
                                                                                 lngROWCOUNT, _
                                                                                 intToothNumber, _
                                                                                 intPOSCOUNT, _
                                                                                 opEnumExamine)
                                                                            End If
                                                                        End If
                                                                        intCountedADV = intCountedADV + 1
                                                                    End If
                                                                ' These lower molars take a single value at position
                                                                ' 2 over the full width x1 to x4.
                                                                Case 36, 37, 38, 46, 47, 48
                                                                    If intINVPOSCOUNT = 2 Then
                                                                        If strData(intCountedADV) <> "" Then
                                                                            If intINVPOSCOUNT = 1 Then
                                                                                CalculateExaminesCoordinates _
                                                                                (intROWCOUNT, _
                                                                                 strData(intCountedADV), _
                                                                                 .x1, .x2, .x3, .x4, .y1, .y2, .x2 - .x1, _
                                                                                 intINVPOSCOUNT, _
                                                                                 lngROWCOUNT, _
                                                                                 intToothNumber, _
                                                                                 intPOSCOUNT, _
                                                                                 opEnumExamine)
                                                                            ElseIf intINVPOSCOUNT = 2 Then
                                                                                CalculateExaminesCoordinates _
                                                                                (intROWCOUNT, _
                                                                                 strData(intCountedADV), _
                                                                                 .x1, .x2, .x3, .x4, .y1, .y2, .x4 - .x1, _
                                                                                 intINVPOSCOUNT, _
                                                                                 lngROWCOUNT, _
                                                                                 intToothNumber, _
                                                                                 intPOSCOUNT, _
                                                                                 opEnumExamine)
                                                                            Else
                                                                                CalculateExaminesCoordinates _
                                                                                (intROWCOUNT, _
                                                                                 strData(intCountedADV), _
                                                                                 .x1, .x2, .x3, .x4, .y1, .y2, .x4 - .x3, _
                                                                                 intINVPOSCOUNT, _
                                                                                 lngROWCOUNT, _
                                                                                 intToothNumber, _
                                                                                 intPOSCOUNT, _
                                                                                 opEnumExamine)
                                                                            End If
                                                                        End If
                                                                        intCountedADV = intCountedADV + 1
                                                                    End If
                                                                Case 15, 25
                                                                    If intINVPOSCOUNT = 1 Or intINVPOSCOUNT = 3 Then
                                                                        ' For 15 and 25 the values are drawn only when
                                                                        ' ShowFurc1525 is set.
                                                                        If ShowFurc1525 Then
                                                                            If strData(intCountedADV) <> "" Then
                                                                                If intINVPOSCOUNT = 1 Then
                                                                                    CalculateExaminesCoordinates _
                                                                                    (intROWCOUNT, _
                                                                                     strData(intCountedADV), _
                                                                                     .x1, .x2, .x3, .x4, .y1, .y2, .x2 - .x1, _
                                                                                     intINVPOSCOUNT, _
                                                                                     lngROWCOUNT, _
                                                                                     intToothNumber, _
                                                                                     intPOSCOUNT, _
                                                                                     opEnumExamine)
                                                                                ElseIf intINVPOSCOUNT = 2 Then
                                                                                    CalculateExaminesCoordinates _
                                                                                    (intROWCOUNT, _
                                                                                     strData(intCountedADV), _
                                                                                     .x1, .x2, .x3, .x4, .y1, .y2, .x4 - .x1, _
                                                                                     intINVPOSCOUNT, _
                                                                                     lngROWCOUNT, _
                                                                                     intToothNumber, _
                                                                                     intPOSCOUNT, _
                                                                                     opEnumExamine)
                                                                                Else
                                                                                    CalculateExaminesCoordinates _
                                                                                    (intROWCOUNT, _
                                                                                     strData(intCountedADV), _
                                                                                     .x1, .x2, .x3, .x4, .y1, .y2, .x4 - .x3, _
                                                                                     intINVPOSCOUNT, _
                                                                                     lngROWCOUNT, _
                                                                                     intToothNumber, _
                                                                                     intPOSCOUNT, _
                                                                                     opEnumExamine)
                                                                                End If
                                                                            End If
                                                                        End If
                                                                        intCountedADV = intCountedADV + 1
                                                                    End If
                                                            End Select
                                                    End Select
                                                Next
                                            End If
                                        ElseIf opEnumExamine = EnumExamine.opExPLI Or opEnumExamine = EnumExamine.opExGI Then
                                            ' PLI and GI are eight values drawn once for the whole
                                            ' chart, from the first tooth of row 1 on its first
                                            ' cell. And binds before Or, so the test is (HalfSize
                                            ' And UpperJaw) Or Not HalfSize, and a half-size
                                            ' lower-jaw chart draws none.
                                            If lngROWCOUNT = 1 AndAlso (HalfSize And UpperJaw Or Not HalfSize) AndAlso intROWCOUNT = 1 AndAlso intCOUNT = 1 Then
                                                For intPOSCOUNT = 1 To 8
                                                    If strData(intPOSCOUNT) <> "" Then
                                                        CalculateExaminesCoordinates _
                                                        (intROWCOUNT, _
                                                         strData(intPOSCOUNT), _
                                                         .x1, .x2, .x3, .x4, .y1, .y2, _
                                                         GetToothCellWidth(EnumExamineType.opExPocket), _
                                                         intCOUNT, _
                                                         lngROWCOUNT, _
                                                         intToothNumber, _
                                                         intPOSCOUNT, _
                                                         opEnumExamine)
                                                    End If
                                                Next
                                            End If
                                        ElseIf opEnumExamine <> EnumExamine.opExAdvInv AndAlso (strData(intCounted) <> "" And Not opEnumExamine = EnumExamine.opExPocket Or opEnumExamine = EnumExamine.opExPocket) Then
                                            ' These are the remaining per-site types, one slot per
                                            ' cell. The test reads (non-empty And Not pocket) Or
                                            ' pocket, so pocket is drawn even for an empty slot
                                            ' and other types only when their slot is non-empty.
                                            ' Advanced furcation never reaches this branch.
                                            Dim sngWidth As Single
                                            ' Plaque uses its own cell width, and every other
                                            ' per-site type uses the pocket cell width.
                                            If opEnumExamine = EnumExamine.opExPlaque Then
                                                sngWidth = GetToothCellWidth(EnumExamineType.opExPlaque)
                                            Else
                                                sngWidth = GetToothCellWidth(EnumExamineType.opExPocket)
                                            End If
                                            CalculateExaminesCoordinates(intROWCOUNT, strData(intCounted), .x1, .x2, .x3, .x4, .y1, .y2, sngWidth, intCOUNT, lngROWCOUNT, intToothNumber, intPOSCOUNT, opEnumExamine)
                                        End If
                                        ' This advances for every cell whatever the examine type,
                                        ' which keeps it in step with the absent-tooth branch that
                                        ' adds intNumberOfCells.
                                        intCounted = intCounted + 1
                                    Next intCOUNT
                                End If
                            End With
                            lngCOUNT = lngCOUNT + 1
                        Loop
                    Else
                        ' For an absent tooth, the slots it would have used are skipped so that
                        ' the next tooth reads its own data. In 6-point registration that is three
                        ' slots.
                        For intCOUNT = 1 To intNumberOfCells
                            intCounted = intCounted + 1
                        Next
                        ' PLI and GI are still drawn when the first tooth is absent. The other
                        ' cases only advance their own read position by the number of values a
                        ' present tooth would have used.
                        Select Case opEnumExamine
                            Case EnumExamine.opExPLI, EnumExamine.opExGI
                                lngCOUNT = 1
                                Do While lngCOUNT <= .Count And Not bHit
                                    With .Item(lngCOUNT)
                                        If .ExamineType = opEnumExamine Then
                                            bHit = True
                                            For intCOUNT = 1 To intNumberOfCells
                                                If lngROWCOUNT = 1 AndAlso (HalfSize And UpperJaw Or Not HalfSize) AndAlso intROWCOUNT = 1 AndAlso intCOUNT = 1 Then
                                                    For intPOSCOUNT = 1 To 8
                                                        If strData(intPOSCOUNT) <> "" Then
                                                            CalculateExaminesCoordinates _
                                                            (intROWCOUNT, _
                                                             strData(intPOSCOUNT), _
                                                             .x1, .x2, .x3, .x4, .y1, .y2, _
                                                             GetToothCellWidth(EnumExamineType.opExPocket), _
                                                             intCOUNT, _
                                                             lngROWCOUNT, _
                                                             intToothNumber, _
                                                             intPOSCOUNT, _
                                                             opEnumExamine)
                                                        End If
                                                    Next
                                                End If
                                            Next
                                        End If
                                    End With
                                    lngCOUNT = lngCOUNT + 1
                                Loop

                            Case EnumExamine.opExMob, EnumExamine.opExSubCalculus, EnumExamine.opExSupraCalculus
                                If lngROWCOUNT = 1 Or lngROWCOUNT = 4 Then
                                    intCountedMOB = intCountedMOB + 1
                                End If
                            Case EnumExamine.opExInv
                                Select Case intToothNumber
                                    Case 16, 17, 18, 26, 27, 28, 36, 37, 38, 46, 47, 48
                                        If lngROWCOUNT = 1 Or lngROWCOUNT = 4 Then
                                            intCountedINV = intCountedINV + 1
                                        End If
                                End Select
                            Case EnumExamine.opExAdvInv
                                Select Case intToothNumber
                                    Case 14, 16, 17, 18, 24, 26, 27, 28
                                        If lngROWCOUNT = 1 Or lngROWCOUNT = 4 Then
                                            ' Two slots, matching positions 1 and 3 for a present
                                            ' upper tooth of this group.
                                            intCountedADV = intCountedADV + 2
                                        End If
                                    Case 15, 25
                                        If ShowFurc1525 = True Then
                                            If lngROWCOUNT = 1 Or lngROWCOUNT = 4 Then
                                                intCountedADV = intCountedADV + 2
                                            End If
                                        End If
                                    ' One slot, matching position 2 for a present lower molar.
                                    Case 36, 37, 38, 46, 47, 48
                                        If lngROWCOUNT = 1 Or lngROWCOUNT = 4 Then
                                            intCountedADV = intCountedADV + 1
                                        End If
                                End Select
                        End Select
                    End If
                    intROWCOUNT = intROWCOUNT + 1
                End With
            Next
        Next

        ' Error handling is switched off from here on. A failure while locating the selected site
        ' is therefore not reported through ActiveXControlError but raised to the caller.
        On Error GoTo 0

        ' Runs only after a resize and with both a row and a tooth selected. It recomputes
        ' strToothName from the new coordinates of the current site.
        If (bResize And intCurrentToothRow <> 0) AndAlso intCurrentToothNumber <> 0 Then
            'UPGRADE_WARNING: Couldn't resolve default property of object intCurrentToothRow. Click for more: 'ms-help://MS.VSCC/commoner?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Couldn't resolve default property of object intCurrentToothNumber. Click for more: 'ms-help://MS.VSCC/commoner?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            With objGraphicTeeth.Item(intCurrentToothRow).Item(GetToothIndex(intCurrentToothNumber))
                bHit = False
                lngCOUNT = 1
                Do While lngCOUNT <= .Count And Not bHit
                    With .Item(lngCOUNT)
                        If .ExamineType = intExamineType Then
                            bHit = True

                            ' Whole-tooth findings, and AdvInv on row 4, are located at the
                            ' tooth's left edge.
                            If intExamineType = EnumExamine.opExMob Or intExamineType = EnumExamine.opExInv Or intExamineType = EnumExamine.opExSubCalculus Or intExamineType = EnumExamine.opExSupraCalculus Or (intExamineType = EnumExamine.opExAdvInv And intCurrentToothRow = 4) Then
                                'UPGRADE_WARNING: Couldn't resolve default property of object intCurrentToothRow. Click for more: 'ms-help://MS.VSCC/commoner?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                strToothName = LocateTooth(.x1, .y1, "")
                            ElseIf intExamineType = EnumExamine.opExAdvInv Then
                                ' AdvInv elsewhere has two sites: cell 1 at x1 and any other cell
                                ' at x3.
                                If intCurrentToothCell = 1 Then
                                    strToothName = LocateTooth(.x1, .y1, "")
                                Else
                                    strToothName = LocateTooth(.x3, .y1, "")
                                End If
                            Else
                                ' This is the centre of the current cell across sngToothWidth.
                                ' Example: width 30 with 3 cells and cell 2 gives x1 + 10 * 1.5 =
                                ' x1 + 15.
                                strToothName = LocateTooth(.x1 + sngToothWidth / GetNumberOfCells(intExamineType) * (intCurrentToothCell - 0.5), .y1, "")
                            End If
                        End If
                    End With
                    lngCOUNT = lngCOUNT + 1
                Loop
            End With
        End If
        Exit Sub

PrintAllExamines2_Error:

        ' Errors are reported through the event rather than thrown, and the remaining teeth are
        ' not processed.
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "PrintAllExamines2", Err))
    End Sub
End Class

Partial Public Class ParodGraph
    ' From ParodGraph.15.vb; waits for: BC30456: 'opExGM' is not a member of 'ParodGraph.EnumExamine'.
    ''' <summary>
    ''' Returns the selected tooth's name, "" when the click hits no cell, or previousToothName when
    ''' the hit tooth has status opMissingOrExtractedToday. After an error it returns whatever was
    ''' assigned so far, Nothing if nothing was.
    ''' </summary>
    Public Function LocateTooth(ByVal sngX As Single, ByVal sngY As Single, Optional ByVal previousToothName As String = "") As String
        ' locates the tooth and updates current tooth values,
        ' row y1,y2 - column x1-x4
        Dim bDoExit As Boolean
        Dim intSide As Short
        Dim bToothSurface As Boolean

        On Error GoTo PROC_ERR

        ' While bResize is set, the current tooth is located again without overwriting
        ' objLastTooth. The later repaint of the last tooth number is also skipped.
        If Not bResize Then
            Me.objLastTooth = Me.objCurrentTooth
            ResetobjCurrentTooth()
        End If

        Dim intRowPos As Short
        Dim intRows As Short
        Dim intColumnPos As Short
        intRowPos = 1
        ' The cells of the first tooth in row 1 serve as the row layout. intRows is that tooth's
        ' cell count, not a number of rows.
        intRows = CShort(Me.objGraphicTeeth.Item(intRowPos).Item(1).Count)
        intColumnPos = 1
        Do While intColumnPos <= intRows And Not bDoExit
            Dim objClickedTooth As clsCoordinates
            Dim sngY1, sngY2, sngX1, sngX2 As Single

            objClickedTooth = Me.objGraphicTeeth.Item(intRowPos).Item(1).Item(intColumnPos)

            If objClickedTooth.ExamineType = EnumExamine.opExPLI Or objClickedTooth.ExamineType = EnumExamine.opExGI Then
                sngY1 = objClickedTooth.y1
                sngY2 = objClickedTooth.y2
                ' The y bounds are strict here. A click exactly on y1 or y2 finds nothing in this
                ' pass and goes on to the second pass.
                If sngY > sngY1 And sngY < sngY2 Then
                    sngX1 = objClickedTooth.x1
                    sngX2 = objClickedTooth.x2
                    If sngX >= sngX1 And sngX <= sngX2 Then
                        bDoExit = True
                        ' The cell splits into an upper and a lower half and four equal columns.
                        ' Upper hits give sides 1 to 4 and lower hits give 5 to 8. Example:
                        ' x1=100, x2=500, sngX=250 in the lower half is below 100+400/4*2=300, so
                        ' side 6.
                        If sngY < sngY1 + (sngY2 - sngY1) / 2 Then
                            If sngX < sngX1 + (sngX2 - sngX1) / 4 Then
                                intSide = 1
                            ElseIf sngX < sngX1 + (sngX2 - sngX1) / 4 * 2 Then
                                intSide = 2
                            ElseIf sngX < sngX1 + (sngX2 - sngX1) / 4 * 3 Then
                                intSide = 3
                            Else
                                intSide = 4
                            End If
                        ElseIf sngX < sngX1 + (sngX2 - sngX1) / 4 Then
                            intSide = 5
                        ElseIf sngX < sngX1 + (sngX2 - sngX1) / 4 * 2 Then
                            intSide = 6
                        ElseIf sngX < sngX1 + (sngX2 - sngX1) / 4 * 3 Then
                            intSide = 7
                        Else
                            intSide = 8
                        End If

                        ' Tooth 18 of row 1 is recorded whichever column was hit. The hit side
                        ' goes in the fifth argument and 1 in the third, the reverse of the calls
                        ' in the second pass.
                        Me.objGraphicTeeth.UpdateSelectedTooth(Me.objCurrentTooth, CType(Me.objGraphicTeeth.Item(intRowPos).Item(Me.GetToothIndex(18)).Status, clsGraphicTeeth.ToothStatusType), 1, objClickedTooth.ExamineType, intSide, intRowPos, 18, objClickedTooth.x1, objClickedTooth.x2, objClickedTooth.x3, objClickedTooth.x4, objClickedTooth.y1, objClickedTooth.y2, Me.objGraphicTeeth.Item(intRowPos).Item(Me.GetToothIndex(18)).ToothName)

                        Me.PrintToothNumber()
                    End If
                End If
            End If
            objClickedTooth = Nothing
            intColumnPos = intColumnPos + 1
        Loop 'intColumnPos
        Dim intPos, intMax As Short
        If Not bDoExit Then
            intPos = 1
            intMax = CShort(Me.objGraphicTeeth.Count)
            Do While intPos <= intMax And Not bDoExit
                intColumnPos = 1
                ' Each row's layout is again taken from the cells of its first tooth.
                intRows = CShort(Me.objGraphicTeeth.Item(intPos).Item(1).Count)
                Do While intColumnPos <= intRows And Not bDoExit
                    ' GM and GMCrown rows are never selectable by click.
                    Select Case Me.objGraphicTeeth.Item(intPos).Item(1).Item(intColumnPos).ExamineType
                        Case EnumExamine.opExGM, EnumExamine.opExGMCrown
                        Case Else
                            Dim sngY1, sngY2 As Single
                            With Me.objGraphicTeeth.Item(intPos).Item(1)
                                sngY1 = .Item(intColumnPos).y1
                                sngY2 = .Item(intColumnPos).y2
                            End With

                            ' This bound is half-open: y1 counts as a hit and y2 does not.
                            If sngY < sngY2 And sngY >= sngY1 Then
                                Dim intCellType, Side, intSides, intCells As Short

                                intCellType = Me.objGraphicTeeth.Item(intPos).Item(1).Item(intColumnPos).ExamineType
                                Side = 1
                                ' Side walks every tooth of row intPos, with the examine type
                                ' fixed by the row cell that matched in y.
                                intSides = CShort(Me.objGraphicTeeth.Item(intPos).Count)
                                Do While Side <= intSides And Not bDoExit
                                    intRowPos = 1
                                    intCells = CShort(Me.objGraphicTeeth.Item(intPos).Item(Side).Count)
                                    Do While intRowPos <= intCells And Not bDoExit
                                        Dim objCell As clsCoordinates
                                        objCell = Me.objGraphicTeeth.Item(intPos).Item(Side).Item(intRowPos)
                                        'only compare selected tooth
                                        If intCellType = objCell.ExamineType Then
                                            Select Case intCellType
                                                Case EnumExamine.opExPMSR

                                                    If sngY >= objCell.y1 And sngY <= objCell.y2 Then
                                                        If sngX >= objCell.x1 And sngX <= objCell.x4 Then
                                                            If Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opNormal Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplant Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplantWithCrown Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opMissingOrExtractedToday Then
                                                                If intPos = 1 Then
                                                                    intSide = 2
                                                                Else
                                                                    intSide = 2
                                                                End If
                                                                bDoExit = True
                                                            End If
                                                        End If
                                                    End If
                                                Case EnumExamine.opExIM
                                                    Dim bShowSurface As Boolean
                                                    bShowSurface = False
                                                    Select Case Me.objGraphicTeeth.Item(intPos).Item(Side).ToothNumber
                                                        ' For teeth 15 and 25 the IM cell can only be hit
                                                        ' when ShowFurc1525 is set.
                                                        Case 15, 25
                                                            If Me.ShowFurc1525 Then
                                                                bShowSurface = True
                                                            End If
                                                        Case Else
                                                            bShowSurface = True
                                                    End Select
                                                    If bShowSurface Then
                                                        If sngY >= objCell.y1 And sngY <= objCell.y2 Then
                                                            If intPos = 1 Then
                                                                ' In row 1 a cell with x2 and x3 above 0 is split in
                                                                ' two. x1 to x2 gives side 1 and x3 to x4 gives side
                                                                ' 3. A click between x2 and x3 hits nothing.
                                                                If objCell.x2 > 0 And objCell.x3 > 0 Then
                                                                    If sngX >= objCell.x1 And sngX <= objCell.x2 Then
                                                                        If Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opNormal Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplant Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplantWithCrown Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opMissingOrExtractedToday Then
                                                                            intSide = 1
                                                                            bDoExit = True
                                                                        End If
                                                                    ElseIf sngX >= objCell.x3 And sngX <= objCell.x4 Then
                                                                        If Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opNormal Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplant Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplantWithCrown Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opMissingOrExtractedToday Then
                                                                            intSide = 3
                                                                            bDoExit = True
                                                                        End If
                                                                    End If
                                                                ElseIf sngX >= objCell.x1 And sngX <= objCell.x4 Then
                                                                    If Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opNormal Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplant Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplantWithCrown Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opMissingOrExtractedToday Then
                                                                        intSide = 2
                                                                        bDoExit = True
                                                                    End If
                                                                End If
                                                            ElseIf sngX >= objCell.x1 And sngX <= objCell.x4 Then
                                                                If Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opNormal Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplant Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplantWithCrown Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opMissingOrExtractedToday Then
                                                                    intSide = 2
                                                                    bDoExit = True
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                Case EnumExamine.opExPLI, EnumExamine.opExDesc1, EnumExamine.opExDesc2

                                                    Dim sngX11, sngX12, sngX13, sngX14 As Single
                                                    sngX11 = objCell.x1
                                                    sngX12 = objCell.x4
                                                    sngX13 = 0
                                                    sngX14 = 0
                                                    ' This case has no y test of its own and relies on
                                                    ' the row test above. Since sngX13 and sngX14 are 0,
                                                    ' only the span x1 to x4 can give a hit.
                                                    If (sngX >= sngX11 And sngX <= sngX12) Or (sngX >= sngX13 And sngX <= sngX14 And sngX13 <> 0 And sngX14 <> 0) Then
                                                        If Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opNormal Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplant Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplantWithCrown Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opMissingOrExtractedToday Then
                                                            bDoExit = True
                                                            intSide = 2
                                                        End If
                                                    End If
                                                    Exit Select
                                                Case Else
                                                    Dim sngX11, sngX12, sngX13, sngX14 As Single
                                                    sngX11 = objCell.x1
                                                    sngX12 = objCell.x4
                                                    sngX13 = 0
                                                    sngX14 = 0
                                                    If (sngX >= sngX11 And sngX <= sngX12) Or (sngX >= sngX13 And sngX <= sngX14 And sngX13 <> 0 And sngX14 <> 0) Then
                                                        If Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opNormal Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplant Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplantWithCrown Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opMissingOrExtractedToday Then
                                                            bDoExit = True
                                                            Dim sngCellWidth As Single
                                                            If objCell.ExamineType = EnumExamine.opExPlaque Then
                                                                sngCellWidth = GetToothCellWidth(EnumExamineType.opExPlaque)
                                                            Else
                                                                sngCellWidth = GetToothCellWidth(EnumExamineType.opExPocket)
                                                            End If

                                                            ' sngX13 is 0, so the side is decided by the
                                                            ' distance from ToothBeginX in cell widths. Example:
                                                            ' cell width 190 and ToothBeginX 1000 give side 3
                                                            ' from 1380, side 2 from 1190, else side 1.
                                                            If sngX >= sngX13 And sngX13 <> 0 Then
                                                                intSide = 3
                                                            ElseIf sngX13 > 0 Then
                                                                intSide = 1
                                                            ElseIf sngX >= (Me.objGraphicTeeth.Item(intPos).Item(Side).ToothBeginX + sngCellWidth * 2) Then
                                                                intSide = 3
                                                            ElseIf sngX >= Me.objGraphicTeeth.Item(intPos).Item(Side).ToothBeginX + sngCellWidth Or sngX >= (Me.sngToothWidth - Me.objGraphicTeeth.Item(intPos).Item(Side).ToothBeginX) / 3 + Me.objGraphicTeeth.Item(intPos).Item(Side).ToothBeginX And Me.intExamineType = EnumExamine.opExInv Then
                                                                intSide = 2
                                                            Else
                                                                intSide = 1
                                                            End If
                                                        End If
                                                    End If

                                            End Select
                                            ' For the remaining types the side is capped at that
                                            ' type's cell count. Example: side 3 on a two-cell
                                            ' type becomes 2. This runs for every cell of the
                                            ' matching type, hit or not.
                                            If intCellType <> EnumExamine.opExPMSR And intCellType <> EnumExamine.opExPLI And intCellType <> EnumExamine.opExIM And intCellType <> EnumExamine.opExDesc1 And intCellType <> EnumExamine.opExDesc2 And intCellType <> EnumExamine.opExGM And intCellType <> EnumExamine.opExGMCrown Then
                                                ' EnumExamine is turned into EnumExamineType by
                                                ' numeric value. Both enums must give the same
                                                ' number to the same examine type.
                                                If intSide > Me.GetNumberOfCells(CType(Val(CStr(intCellType)), clsGraphicTeeth.EnumExamineType)) Then
                                                    intSide = Me.GetNumberOfCells(CType(Val(CStr(intCellType)), clsGraphicTeeth.EnumExamineType))
                                                End If
                                            End If
                                            ' Normal teeth are stored as opNormal, and implants
                                            ' keep their own status. A tooth with status
                                            ' opMissingOrExtractedToday is not stored and its
                                            ' number is not printed. bDoExit still ends the
                                            ' search.
                                            If bDoExit Then
                                                If Me.objGraphicTeeth.Item(intPos).Item(Side).Status = clsGraphicTeeth.ToothStatusType.opNormal Then
                                                    Me.objGraphicTeeth.UpdateSelectedTooth(Me.objCurrentTooth, clsGraphicTeeth.ToothStatusType.opNormal, intSide, objCell.ExamineType, 1, intPos, Me.objGraphicTeeth.Item(intPos).Item(Side).ToothNumber, objCell.x1, objCell.x2, objCell.x3, objCell.x4, objCell.y1, objCell.y2, Me.objGraphicTeeth.Item(intPos).Item(Side).ToothName)
                                                ElseIf Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplant Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplantWithCrown Then
                                                    Me.objGraphicTeeth.UpdateSelectedTooth(Me.objCurrentTooth, Me.objGraphicTeeth.Item(intPos).Item(Side).Status, intSide, objCell.ExamineType, 1, intPos, Me.objGraphicTeeth.Item(intPos).Item(Side).ToothNumber, objCell.x1, objCell.x2, objCell.x3, objCell.x4, objCell.y1, objCell.y2, Me.objGraphicTeeth.Item(intPos).Item(Side).ToothName)
                                                End If
                                                If Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opMissingOrExtractedToday Then
                                                    bToothSurface = True
                                                Else
                                                    Me.PrintToothNumber()
                                                End If
                                            End If
                                        End If
                                        objCell = Nothing
                                        intRowPos = intRowPos + 1
                                    Loop  'intRowPos
                                    Side = Side + 1
                                Loop  'intSide
                            End If
                    End Select
                    intColumnPos = intColumnPos + 1
                Loop  'intColumnPos
                intPos = intPos + 1
            Loop  'intPos
        End If


        If Not bDoExit Then
            ' With no hit, the number of the previously selected tooth is painted again. This is
            ' skipped during resize and when no tooth was selected (number 0).
            If (Me.objLastTooth.enumCStatus = ToothStatus.opNormal Or Me.objLastTooth.enumCStatus = ToothStatus.opImplant Or Me.objLastTooth.enumCStatus = ToothStatus.opImplantWithCrown Or Me.objLastTooth.enumCStatus = ToothStatus.opMissingOrExtractedToday) And Me.objLastTooth.intCToothNr <> 0 And Not Me.bResize Then
                ' Tooth numbers below 31 are drawn at sngToothNrY(0) and all others at
                ' sngToothNrY(1).
                If Me.objLastTooth.intCToothNr < 31 Then
                    Me.PaintToothNumber(Me.objLastTooth.intCToothNr, Me.objLastTooth.strCToothName, Me.objGraphicTeeth.Item(Me.objLastTooth.intCRow).Item(Me.GetToothIndex(Me.objLastTooth.intCToothNr)).ToothBeginX, Me.sngToothNrY(0))
                Else
                    Me.PaintToothNumber(Me.objLastTooth.intCToothNr, Me.objLastTooth.strCToothName, Me.objGraphicTeeth.Item(Me.objLastTooth.intCRow).Item(Me.GetToothIndex(Me.objLastTooth.intCToothNr)).ToothBeginX, Me.sngToothNrY(1))
                End If
            End If
            ' Clearing the number here also skips MovePosition below.
            Me.objCurrentTooth.intCToothNr = 0
            LocateTooth = ""
        Else
            If bToothSurface Then
                ' A hit on a tooth with status opMissingOrExtractedToday keeps the previous
                ' selection, both the stored tooth and the returned name.
                Me.objCurrentTooth = Me.objLastTooth
                LocateTooth = previousToothName
            Else
                LocateTooth = Me.GetSelectedToothName()
            End If
        End If

        SetCurrentValues()

        If Not Me.objCurrentTooth.intCToothNr = 0 Then
            Me.MovePosition("", EnumMove.opSelected)
        End If
        ' The chart is repainted on every call, hit or not, so selection changes become visible.
        Me.picParod.Invalidate()
        Exit Function

PROC_ERR:
        ' Any error in the search is reported to the host through ActiveXControlError instead of
        ' being thrown.
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "LocateTooth", Err()))

    End Function
End Class

Partial Public Class ParodGraph
End Class

Partial Public Class ParodGraph
End Class

Partial Public Class ParodGraph
    ' From ParodGraphWork.vb; waits for: BC30451: 'MoveFurcMobPocketToothByTooth' is not declared. It may be inaccessible due to its protection level.
    Public Function MovePosition(ByRef strToothName As String, ByVal m As EnumMove) As Short
        Dim enumCurrentToothRegisterMethod As EnumMovement
        Dim blnContinue As Boolean
        On Error GoTo ErrorHandler
        CheckIfCurrentStillExists()
        '-- Do not set lastpos to selected pos. if not
        '-- called via select position, but called from internal
        '-- source via select position --- junks up the toothstatus
        If intCallAgain = 0 Then objLastTooth = objCurrentTooth
        ' The loop variables are the class fields objGraphicToothRow and objGraphicTooth, so after
        ' the scan they hold the last row and tooth. The scan never stops early. blnContinue
        ' becomes True if any tooth in any row has status 0, 4, 5 or 6.
        For Each objGraphicToothRow In objGraphicTeeth
            For Each objGraphicTooth In objGraphicToothRow
                If objGraphicTooth.Status = 0 Or objGraphicTooth.Status = 4 Or objGraphicTooth.Status = 5 Or objGraphicTooth.Status = 6 Then
                    blnContinue = True
                End If
            Next objGraphicTooth
        Next
        ' When no tooth has one of those statuses, nothing moves and the function returns 0,
        ' because the return value is only set at the end.
        If blnContinue = False Then Exit Function

        Select Case m
            ' For opSelected and opPrev, only the perio probe method moves. With any other method
            ' the current tooth stays where it is, and only the status check below runs.
            Case EnumMove.opSelected, EnumMove.opPrev
                Select Case RegisterMethod
                    Case EnumRegisterMethod.opPerioProbe
                        ' m is copied into the EnumMovement variable and read back after DoMove.
                        ' Any direction DoMove writes into it therefore carries into the rest of
                        ' this call and into recursive skip calls.
                        enumCurrentToothRegisterMethod = m
                        DoMove(enumCurrentToothRegisterMethod, objCurrentTooth.intCCell, objCurrentTooth.intCExamineType, objCurrentTooth.intCPLIGIPos, objCurrentTooth.intCRow, objCurrentTooth.intCToothNr)
                        m = enumCurrentToothRegisterMethod
                End Select
            Case Else
                Select Case RegisterMethod
                    Case EnumRegisterMethod.opToothByTooth
                        Call MoveToothByTooth()
                    Case EnumRegisterMethod.opPocketToothByTooth
                        Call MovePocketToothByTooth()
                    Case EnumRegisterMethod.opFurcMobPocketToothByTooth
                        Call MoveFurcMobPocketToothByTooth()
                    Case EnumRegisterMethod.opPerioProbe
                        enumCurrentToothRegisterMethod = m
                        DoMove(enumCurrentToothRegisterMethod, objCurrentTooth.intCCell, objCurrentTooth.intCExamineType, objCurrentTooth.intCPLIGIPos, objCurrentTooth.intCRow, objCurrentTooth.intCToothNr)
                        m = enumCurrentToothRegisterMethod
                    Case Else
                        Call MoveStandard2()
                End Select
        End Select

        ' opFirst is passed on as opNext to any recursive skip call below, so a nested call never
        ' repeats an opFirst move.
        If m = EnumMove.opFirst Then m = EnumMove.opNext

        ' Tooth number 0 means no tooth is current. Its stored status is then kept instead of
        ' being read from the chart.
        If objCurrentTooth.intCToothNr <> 0 Then objCurrentTooth.enumCStatus = CType(objGraphicTeeth.Item(objCurrentTooth.intCRow).Item(GetToothIndex(objCurrentTooth.intCToothNr)).Status, ToothStatus)

        If objCurrentTooth.enumCStatus = ToothStatus.opNormal Or objCurrentTooth.enumCStatus = ToothStatus.opImplant Or objCurrentTooth.enumCStatus = ToothStatus.opImplantWithCrown Then
            UpdateCurrentTooth()
            PrintToothNumber()
            strToothName = GetSelectedToothName()
            SetCurrentValues()
        ElseIf objCurrentTooth.intCToothNr = 18 Then
            Select Case objCurrentTooth.intCExamineType
                Case EnumExamine.opExInv, EnumExamine.opExPLI, EnumExamine.opExGI
                    UpdateCurrentTooth()
                    strToothName = GetSelectedToothName()
                    PrintToothNumber()
                    SetCurrentValues()
                Case Else
                    ' A skipped tooth is passed over by calling MovePosition again with the same
                    ' direction. intCallAgain stays above zero during the nested call, so
                    ' objLastTooth keeps the tooth the outermost call started from. When
                    ' bStopMoving is True the skip does not happen. The flag is cleared on the way
                    ' out, so it stops one level only.
                    If bStopMoving = False Then
                        intCallAgain = intCallAgain + 1
                        MovePosition(strToothName, m)
                        intCallAgain = intCallAgain - 1
                    End If
                    bStopMoving = False
            End Select
        Else
            ' This is the same skip as for tooth 18 above, and it has no depth limit. The
            ' recursion ends only when a move lands on an accepted tooth, when bStopMoving is
            ' True, or when an error is raised.
            If bStopMoving = False Then
                intCallAgain = intCallAgain + 1
                MovePosition(strToothName, m)
                intCallAgain = intCallAgain - 1
            End If
            bStopMoving = False
        End If

        ' The row is read after any nested calls, so it is the row of the tooth finally landed on.
        ' The nested calls' own return values are discarded.
        MovePosition = objCurrentTooth.intCRow

        Exit Function

' Each recursion level has its own handler. An error in a nested call is reported there, and the
' caller still decrements intCallAgain. After reporting, the function returns 0.
ErrorHandler:
        Dim oErr As ErrObject : oErr = Err
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "MovePosition", oErr))
    End Function
End Class

Partial Public Class ParodGraph
    ' From ParodGraph.12.vb; waits for: BC30451: 'MovePosition' is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' Order matters here. The cells must be rebuilt before they are laid out, and the selection
    ''' can be moved only once coordinates exist. A tooth number of 0 means nothing is selected.
    ''' </summary>
    Private Sub DesignGraphic()
        Call SetupMovement(mopEnumRegisterMethod, mopEnumTypeOfRegistration)

        CreateGraphicClass()

        DesignGraphicToothByTooth()

        If objCurrentTooth.intCToothNr <> 0 Then
            Call MovePosition("", EnumMove.opSelected)
        End If
    End Sub
End Class

Partial Public Class ParodGraph
End Class

Partial Public Class ParodGraph
    ' From ParodGraph.16.vb; waits for: BC30451: 'PaintToothNumber' is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' Repaints the previous tooth's number first and then the current one's. When both are the
    ''' same tooth, the current one is painted last.
    ''' </summary>
    Private Sub PrintToothNumber()
        Dim uToothRect As clsGraphicTooth

        ' Only these statuses get a number. During a resize the previous tooth is skipped.
        If (objLastTooth.enumCStatus = ToothStatus.opNormal Or _
            objLastTooth.enumCStatus = ToothStatus.opImplant Or _
            objLastTooth.enumCStatus = ToothStatus.opImplantWithCrown Or _
            objLastTooth.enumCStatus = ToothStatus.opMissingOrExtractedToday) And _
            objLastTooth.intCToothNr > 0 And Not bResize Then

            uToothRect = _
                        objGraphicTeeth.Item(objLastTooth.intCRow) _
                                            (GetToothIndex(objLastTooth.intCToothNr))
            ' Teeth below 31 are upper teeth and use the top number line, and the rest use the
            ' line under the lower jaw.
            If objLastTooth.intCToothNr < 31 Then

                PaintToothNumber(objLastTooth.intCToothNr, objLastTooth.strCToothName, _
                        uToothRect.ToothBeginX, sngToothNrY(0))

            Else

                PaintToothNumber(objLastTooth.intCToothNr, objLastTooth.strCToothName, _
                        uToothRect.ToothBeginX, sngToothNrY(1))

            End If
            uToothRect = Nothing

        End If


        If (objCurrentTooth.enumCStatus = ToothStatus.opNormal Or _
                objCurrentTooth.enumCStatus = ToothStatus.opImplant Or _
                objCurrentTooth.enumCStatus = ToothStatus.opImplantWithCrown Or _
                objCurrentTooth.enumCStatus = ToothStatus.opMissingOrExtractedToday) And _
                objCurrentTooth.intCToothNr > 0 Then

            uToothRect = _
                        objGraphicTeeth.Item(objCurrentTooth.intCRow) _
                                            (GetToothIndex(objCurrentTooth.intCToothNr))
            If objCurrentTooth.intCToothNr < 31 Then

                PaintToothNumber(objCurrentTooth.intCToothNr, objCurrentTooth.strCToothName, _
                        uToothRect.ToothBeginX, sngToothNrY(0))

            Else

                PaintToothNumber(objCurrentTooth.intCToothNr, objCurrentTooth.strCToothName, _
                        uToothRect.ToothBeginX, sngToothNrY(1))

            End If
            uToothRect = Nothing
        Else
            ' A tooth with another status is still marked while the PLI/GI entry is on tooth 18.
            If objCurrentTooth.intCToothNr = 18 Then
                Select Case objCurrentTooth.intCExamineType
                    Case EnumExamine.opExPLI, EnumExamine.opExGI
                        uToothRect = _
                                    objGraphicTeeth.Item(objCurrentTooth.intCRow) _
                                                        (GetToothIndex(objCurrentTooth.intCToothNr))

                        MarkTooth(objCurrentTooth.intCToothNr, objCurrentTooth.strCToothName, _
                                  uToothRect.ToothBeginX, sngToothNrY(0))

                        uToothRect = Nothing

                End Select
            End If
        End If

    End Sub
End Class

Partial Public Class ParodGraph
End Class

Partial Public Class ParodGraph
    ' From ParodGraphWork.vb; waits for: BC30451: 'LocateTooth' is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' Returns LocateTooth's result for a point in the current examine cell of the given tooth.
    ''' Only the row and tooth come from the parameters; the examine type, cell and row 4 test use
    ''' the class fields. A row or tooth of 0 asks for point 0,0. If the tooth has no entry for the
    ''' examine type, the result is Nothing.
    ''' </summary>
    Public Function LocateTooth2(ByVal intRow As Short, ByVal intToothNr As Short) As String
        Dim intCurrentCelle As Short, intCellCount As Short, blnTennerFunnet As Boolean
        Dim objGTooth As clsGraphicTooth
        Dim objCoords As clsCoordinates
        On Error GoTo ErrorHandler

        If intRow <> 0 And intToothNr <> 0 Then
            objGTooth = objGraphicTeeth.Item(intRow).Item(GetToothIndex(intToothNr))
            intCurrentCelle = 1
            intCellCount = objGTooth.Count
            Do While intCurrentCelle <= intCellCount And blnTennerFunnet = False
                objCoords = objGTooth.Item(intCurrentCelle)
                If objCoords.ExamineType = intExamineType Then
                    blnTennerFunnet = True
                    ' And binds tighter than Or, so the row 4 test applies only to opExAdvInv.
                    ' Mobility, involvement and both calculus types always locate at x1, and
                    ' advanced involvement in row 4 does too.
                    If intExamineType = EnumExamine.opExMob Or intExamineType = EnumExamine.opExInv Or intExamineType = EnumExamine.opExSubCalculus Or intExamineType = EnumExamine.opExSupraCalculus Or intExamineType = EnumExamine.opExAdvInv And intCurrentToothRow = 4 Then
                        LocateTooth2 = LocateTooth(objCoords.x1, objCoords.y1, "")
                    ElseIf intExamineType = EnumExamine.opExAdvInv Then
                        If intCurrentToothCell = 1 Then
                            LocateTooth2 = LocateTooth(objCoords.x1, objCoords.y1, "")
                        Else
                            LocateTooth2 = LocateTooth(objCoords.x3, objCoords.y1, "")
                        End If
                    Else
                        ' Aims at the middle of the current cell. Example: a tooth width of 240
                        ' split into 6 cells, cell 2, gives 240 / 6 * 1.5 = 60, so the point is x1
                        ' + 60.
                        LocateTooth2 = LocateTooth(objCoords.x1 + sngToothWidth / GetNumberOfCells(CType(intExamineType, EnumExamineType)) * (intCurrentToothCell - 0.5), objCoords.y1, "")
                    End If
                End If
                objCoords = Nothing
                intCurrentCelle = intCurrentCelle + 1
            Loop
            objGTooth = Nothing
        Else
            LocateTooth2 = LocateTooth(0, 0, "")
        End If

        Exit Function
ErrorHandler:
        Dim oErr As ErrObject : oErr = Err
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "LocateTooth2", oErr))
        Exit Function

    End Function
End Class

Partial Public Class ParodGraph
End Class

Partial Public Class ParodGraph
    ' From ParodGraph.9.vb; waits for: BC30451: 'DesignGraphic' is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' Rebuilds the bar chart image. It lays out the graphic, applies the status data, then
    ''' paints every tooth's cells on a fresh bitmap. varArrayToothNames must hold one name per
    ''' tooth, in the order the rows and teeth are enumerated. A short array ends in the error
    ''' event.
    ''' </summary>
    Public Sub PaintGraphic2(ByRef varArrayToothNames() As String, ByRef strToothName As String, ByRef strData() As String)
        Dim enumEx As EnumExamine
        Dim shtTooth As Short
        Dim shtRow As Short
        Dim shtToothIndex As Short

        Dim sngX1 As Single 'constant left margin
        Dim sngX2 As Single 'cell 1
        Dim sngX3 As Single 'cell 2
        Dim sngX4 As Single 'cell 3
        Dim sngY1 As Single 'constant top margin
        Dim sngY2 As Single 'bottom margin

        On Error GoTo ErrHandler

        ' DesignGraphic and SetToothStatus run first because the loop below reads each tooth's
        ' coordinates and Status.
        DesignGraphic()
        SetToothStatus(strData)

        ' BarChartBackColour holds an OLE colour value, hence the conversion.
        picParod.BackColor = ColorTranslator.FromOle(CInt(BarChartBackColour))

        ' Every call creates a new bitmap the size of picParod, so painting starts blank at
        ' the current control size. DrawToothUpperGraph and DrawToothLowerGraph draw on this
        ' image.
        Dim bmp As Image = New Bitmap(picParod.Width, picParod.Height)
        picParod.Image = bmp


        For Each objGraphicToothRow In objGraphicTeeth
            shtRow = objGraphicToothRow.ToothRow
            For Each objGraphicTooth In objGraphicToothRow
                shtTooth = objGraphicTooth.ToothNumber
                ' shtToothIndex starts at 0 and is not reset per row. The first tooth of row 2
                ' therefore takes the name that follows the last tooth of row 1.
                objGraphicTooth.ToothName = varArrayToothNames(shtToothIndex)

                ' Statuses 0, 4, 5 and 6 have every cell painted. Any other status paints only
                ' the PLI/GI grid.
                If objGraphicTooth.Status = 0 Or objGraphicTooth.Status = 4 _
                Or objGraphicTooth.Status = 5 Or objGraphicTooth.Status = 6 Then
                    For Each objCoordinates In objGraphicTooth
                        With objCoordinates
                            enumEx = .ExamineType
                            sngX1 = .x1
                            sngX2 = .x2
                            sngX3 = .x3
                            sngX4 = .x4
                            sngY1 = .y1
                            sngY2 = .y2
                        End With
                        With picParod
                            If ((enumEx <> EnumExamine.opExPlaque) Or (enumEx <> EnumExamine.opExBleeding)) And BPLIGI Or _
                                (enumEx <> EnumExamine.opExInv) Or _
                                (enumEx <> EnumExamine.opExAdvInv) Or _
                                (enumEx <> EnumExamine.opExMob) Then
                                'hvis status gi eller pli, plu eller gingivitt
                                If enumEx = EnumExamine.opExPLI Or _
                                enumEx = EnumExamine.opExGI Then
                                    ' The PLI/GI grid is drawn only from tooth 18's
                                    ' coordinates. It is painted once for each row that holds
                                    ' tooth 18, not once per tooth.
                                    If shtTooth = 18 Then
                                        PaintPLIGI(sngX1, sngX2, sngX3, sngX4, sngY1, sngY2, enumEx)
                                    End If
                                ElseIf enumEx = EnumExamine.opExAdvInv And shtRow = 1 Then
                                    PaintFullFurcationCells(shtTooth, sngX1, sngX2, sngX3, sngX4, sngY1, sngY2)
                                ElseIf enumEx = EnumExamine.opExInv Then
                                    PaintSimpleFurcationCells(enumEx, shtTooth, sngX1, sngX2, sngX3, _
                                                 sngX4, sngY1, sngY2)
                                Else
                                    DrawCell(enumEx, shtTooth, sngX1, sngX2, sngX3, _
                                             sngX4, sngY1, sngY2)
                                End If
                            End If
                        End With
                    Next objCoordinates
                Else
                    For Each objCoordinates In objGraphicTooth
                        'Teeth that are not in ToothStatus 0 only paint PLI and GI and Pocket value 18
                        With objCoordinates
                            enumEx = .ExamineType
                            sngX1 = .x1
                            sngX2 = .x2
                            sngX3 = .x3
                            sngX4 = .x4
                            sngY1 = .y1
                            sngY2 = .y2
                        End With
                        If ((enumEx <> EnumExamine.opExPlaque) Or (enumEx <> EnumExamine.opExBleeding)) And BPLIGI Or _
                                    (enumEx <> EnumExamine.opExInv) Or _
                                    (enumEx <> EnumExamine.opExAdvInv) Or _
                                    (enumEx <> EnumExamine.opExMob) Then
                            If enumEx = EnumExamine.opExPLI Or _
                            enumEx = EnumExamine.opExGI Then
                                If shtTooth = 18 Then
                                    PaintPLIGI(sngX1, sngX2, sngX3, sngX4, sngY1, sngY2, enumEx)
                                End If
                            End If
                        End If
                    Next objCoordinates
                End If
                shtToothIndex = shtToothIndex + 1
            Next objGraphicTooth
        Next objGraphicToothRow

        ' Both jaw graphs receive the same full status array, not a part for each jaw.
        _toothGraphUpperJaw.StatusData = strData
        _toothGraphLowerJaw.StatusData = strData

        UpdateCurrentTooth()

        ' strToothName is only cleared when there is no current tooth. Otherwise the caller's
        ' value is left as it was.
        If objCurrentTooth.intCToothNr = 0 Then strToothName = ""

        Exit Sub
' Errors from any step, including a short name array, are reported through ActiveXControlError.
' picParod may then show a partly painted image.
ErrHandler:
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "PaintGraphic2", Err))
    End Sub
End Class
