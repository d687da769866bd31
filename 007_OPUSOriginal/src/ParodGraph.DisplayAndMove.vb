' Part of the ParodGraph periodontal chart control: it redraws one examination cell after a
' keystroke, paints the PLI/GI grid, turns mouse clicks into VB6-style button, shift and twip
' values, moves the current registration position, and finds the tooth under an examination cell.
' The routines share the control's state: objGraphicTeeth holds rows of teeth, and each tooth
' holds coordinate cells tagged with an examination type. They also read current row, tooth and
' cell fields and the objCurrentTooth record. MovePosition changes that position and DisplayValue
' draws at it. Each routine reports a runtime error by raising ActiveXControlError with its own
' name instead of throwing.
Imports System.Drawing
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.Original.clsGraphicTeeth
Imports OPUS.Original.modMovement

Partial Public Class ParodGraph
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Finds the coordinate cell of the current tooth for the examination type intEffectExamine,
    ''' clears the sub-area chosen by intEffectCell with ClearExamine, and then, unless varKeyascii
    ''' is -1, has CalculateExaminesCoordinates draw the new value there. A value of -1 therefore
    ''' only clears the cell. Which sub-area is used, and whether anything is drawn, depends on the
    ''' examination type, the tooth row, the tooth number and the tooth's status.
    ''' </summary>
    Public Sub DisplayValue(ByVal varKeyascii As Object, ByRef intEffectExamine As EnumExamineType, ByRef intEffectCell As Short)

        Dim intCurrentCelle As Short, intCellCount As Short
        Dim intTNr As Short, intLastCell As Short
        Dim blnFoundIt As Boolean
        Dim intRow As Short, intCellNumber As Short
        Dim sngOneCellWidth As Single
        Dim objGToothRow As clsGraphicToothRow
        Dim objGTooth As clsGraphicTooth
        Dim objCoords As clsCoordinates
        Dim bGood As Boolean
        On Error GoTo ErrorHandler

        ' intCurrentCelle counts tooth positions within the current row, from 1 to 16. It is
        ' passed on to CalculateExaminesCoordinates as the position of the tooth.
        intCurrentCelle = 1
        objGToothRow = objGraphicTeeth(intCurrentToothRow)
        ' Both loops end at the first coordinate cell whose type matches, so only one cell per
        ' call is cleared or drawn. If no tooth in the row has the current tooth number, nothing
        ' happens.
        Do While intCurrentCelle <= 16 And blnFoundIt = False
            objGTooth = objGToothRow.Item(intCurrentCelle)
            ' Status 0, 4, 5 and 6 are the statuses MovePosition also accepts as usable. Only
            ' teeth with these statuses get every examination type below; teeth with any other
            ' status take the Else branch, which handles PLI and GI only.
            If objGTooth.Status = 0 Or objGTooth.Status = 4 Or objGTooth.Status = 5 Or objGTooth.Status = 6 Then
                intTNr = objGTooth.ToothNumber
                intCellCount = objGTooth.Count
                If intTNr = intCurrentToothNumber Then
                    intRow = 1
                    Do While intRow <= intCellCount And blnFoundIt = False
                        ' intCellNumber is set only on the match that also ends this loop, so
                        ' intLastCell is still 0 when it reaches ClearExamine.
                        intLastCell = intCellNumber
                        objCoords = objGTooth.Item(intRow)
                        If objCoords.ExamineType = intEffectExamine Then
                            intCellNumber = GetNumberOfCells(intEffectExamine)
                            blnFoundIt = True
                            Select Case intEffectExamine
                                Case EnumExamineType.opExInv
                                    If intCurrentToothRow = 1 Or intCurrentToothRow = 4 Then
                                        Select Case intTNr
                                            ' Inv is drawn only on rows 1 and 4 and only for teeth
                                            ' 16–18, 26–28, 36–38 and 46–48. It covers the whole
                                            ' cell from x1 to x4, and its width is x4 − x1.
                                            Case 16 To 18, 26 To 28, 36 To 38, 46 To 48
                                                ClearExamine(objCoords.x1, objCoords.x4, objCoords.y1, objCoords.y2, objCoords.x1, objCoords.x2, objCoords.x3, objCoords.x4, objCoords.y1, objCoords.y2, intEffectCell, intLastCell, intTNr)
                                                If varKeyascii <> -1 Then
                                                    CalculateExaminesCoordinates(intCurrentCelle, CStr(varKeyascii), objCoords.x1, objCoords.x2, objCoords.x3, objCoords.x4, objCoords.y1, objCoords.y2, objCoords.x4 - objCoords.x1, intEffectCell, intCurrentToothRow, intTNr, intCurrentPLIGIPos, intEffectExamine)
                                                End If
                                        End Select
                                    End If
                                Case EnumExamineType.opExAdvInv
                                    If intCurrentToothRow = 1 Or intCurrentToothRow = 4 Then
                                        ' bGood lists the teeth that take AdvInv: 14, 16–18, 24,
                                        ' 26–28, 36–38 and 46–48, plus 15 and 25 when ShowFurc1525
                                        ' is set. Any other tooth is neither cleared nor drawn.
                                        bGood = False
                                        Select Case intTNr
                                            Case 14
                                                bGood = True
                                            Case 16 To 18
                                                bGood = True
                                            Case 24
                                                bGood = True
                                            Case 15, 25
                                                If ShowFurc1525 = True Then bGood = True
                                            Case 26 To 28
                                                bGood = True
                                            Case 36 To 38
                                                bGood = True
                                            Case 46 To 48
                                                bGood = True
                                        End Select
                                        If bGood = True Then

                                            ' Cell 1 uses the left part x1..x2 when x2 is positive
                                            ' and the whole cell when it is not. Cell 2 uses the
                                            ' whole cell, and any other cell uses the right part
                                            ' x3..x4. For example, with x1=100, x2=0 and x4=400,
                                            ' cell 1 clears 100..400.
                                            Select Case intEffectCell
                                                Case 1
                                                    If objCoords.x2 > 0 Then
                                                        ClearExamine(objCoords.x1, objCoords.x2, objCoords.y1, objCoords.y2, objCoords.x1, objCoords.x2, objCoords.x3, objCoords.x4, objCoords.y1, objCoords.y2, intEffectCell, intLastCell, intTNr)
                                                    Else
                                                        ClearExamine(objCoords.x1, objCoords.x4, objCoords.y1, objCoords.y2, objCoords.x1, objCoords.x2, objCoords.x3, objCoords.x4, objCoords.y1, objCoords.y2, intEffectCell, intLastCell, intTNr)
                                                    End If
                                                Case 2
                                                    ClearExamine(objCoords.x1, objCoords.x4, objCoords.y1, objCoords.y2, objCoords.x1, objCoords.x2, objCoords.x3, objCoords.x4, objCoords.y1, objCoords.y2, intEffectCell, intLastCell, intTNr)
                                                Case Else
                                                    ClearExamine(objCoords.x3, objCoords.x4, objCoords.y1, objCoords.y2, objCoords.x1, objCoords.x2, objCoords.x3, objCoords.x4, objCoords.y1, objCoords.y2, intEffectCell, intLastCell, intTNr)
                                            End Select
                                            ' The width passed must match the area just cleared.
                                            ' With x1=100, x2=200, x3=300 and x4=400, cell 1 gets
                                            ' 100, cell 2 gets 300 and cell 3 gets 100.
                                            If varKeyascii <> -1 Then
                                                Select Case intEffectCell
                                                    Case 1
                                                        If objCoords.x2 > 0 Then
                                                            CalculateExaminesCoordinates(intCurrentCelle, CStr(varKeyascii), objCoords.x1, objCoords.x2, objCoords.x3, objCoords.x4, objCoords.y1, objCoords.y2, objCoords.x2 - objCoords.x1, intEffectCell, intCurrentToothRow, intTNr, intCurrentPLIGIPos, intEffectExamine)
                                                        Else
                                                            CalculateExaminesCoordinates(intCurrentCelle, CStr(varKeyascii), objCoords.x1, objCoords.x2, objCoords.x3, objCoords.x4, objCoords.y1, objCoords.y2, objCoords.x4 - objCoords.x1, intEffectCell, intCurrentToothRow, intTNr, intCurrentPLIGIPos, intEffectExamine)
                                                        End If
                                                    Case 2
                                                        CalculateExaminesCoordinates(intCurrentCelle, CStr(varKeyascii), objCoords.x1, objCoords.x2, objCoords.x3, objCoords.x4, objCoords.y1, objCoords.y2, objCoords.x4 - objCoords.x1, intEffectCell, intCurrentToothRow, intTNr, intCurrentPLIGIPos, intEffectExamine)
                                                    Case Else
                                                        CalculateExaminesCoordinates(intCurrentCelle, CStr(varKeyascii), objCoords.x1, objCoords.x2, objCoords.x3, objCoords.x4, objCoords.y1, objCoords.y2, objCoords.x4 - objCoords.x3, intEffectCell, intCurrentToothRow, intTNr, intCurrentPLIGIPos, intEffectExamine)
                                                End Select
                                            End If
                                        End If
                                    End If
                                ' On rows 1 and 4 these types are cleared and drawn only for cell
                                ' 2, over the full x1..x4 width. For any other row or cell the
                                ' match ends the search and nothing is drawn.
                                Case EnumExamineType.opExMob, EnumExamineType.opExSupraCalculus, 14
                                    If intCurrentToothRow = 1 Or intCurrentToothRow = 4 Then 'Hvis dette er overkjeven
                                        If intEffectCell = 2 Then ' Hvis dette er palatin celle
                                            ClearExamine(objCoords.x1, objCoords.x4, objCoords.y1, objCoords.y2, objCoords.x1, objCoords.x2, objCoords.x3, objCoords.x4, objCoords.y1, objCoords.y2, intEffectCell, intLastCell, intTNr)
                                            If varKeyascii <> -1 Then
                                                CalculateExaminesCoordinates(intCurrentCelle, CStr(varKeyascii), objCoords.x1, objCoords.x2, objCoords.x3, objCoords.x4, objCoords.y1, objCoords.y2, objCoords.x4 - objCoords.x1, intEffectCell, intCurrentToothRow, intTNr, intCurrentPLIGIPos, intEffectExamine)
                                            End If
                                        End If
                                    End If
                                ' PLI and GI are drawn only when the tooth is in row 1 at position
                                ' 1 and the cell is 1, using the pocket cell width. Every other
                                ' combination finds the cell but leaves it untouched.
                                Case EnumExamineType.opExPLI, EnumExamineType.opExGI
                                    If intCurrentToothRow = 1 Then
                                        If intCurrentCelle = 1 Then
                                            If intEffectCell = 1 Then
                                                ClearExamine(objCoords.x1, objCoords.x2, objCoords.y1, objCoords.y2, objCoords.x1, objCoords.x2, objCoords.x3, objCoords.x4, objCoords.y1, objCoords.y2, intEffectCell, intLastCell, intTNr)
                                                If varKeyascii <> -1 Then
                                                    CalculateExaminesCoordinates(intCurrentCelle, CStr(varKeyascii), objCoords.x1, objCoords.x2, objCoords.x3, objCoords.x4, objCoords.y1, objCoords.y2, GetToothCellWidth(EnumExamineType.opExPocket), intEffectCell, intCurrentToothRow, intTNr, intCurrentPLIGIPos, intEffectExamine)
                                                End If
                                            End If
                                        End If
                                    End If
                                ' For the remaining types the cell is split into equal slices of
                                ' one cell width. Plaque uses its own width and everything else
                                ' uses the pocket width. With x1=1000 and a width of 60, cell 3
                                ' clears 1120..1180.
                                Case Else
                                    If intEffectExamine = EnumExamineType.opExPlaque Then
                                        sngOneCellWidth = GetToothCellWidth(EnumExamineType.opExPlaque)
                                    Else
                                        sngOneCellWidth = GetToothCellWidth(EnumExamineType.opExPocket)
                                    End If
                                    ClearExamine(objCoords.x1 + sngOneCellWidth * (intEffectCell - 1), objCoords.x1 + sngOneCellWidth * (intEffectCell - 1) + sngOneCellWidth, objCoords.y1, objCoords.y2, objCoords.x1, objCoords.x2, objCoords.x3, objCoords.x4, objCoords.y1, objCoords.y2, intEffectCell, intLastCell, intTNr)
                                    ' Here -1 is tested by comparing the text of the value; the
                                    ' other branches compare varKeyascii with the number -1
                                    ' late-bound.
                                    If varKeyascii.ToString <> "-1" Then
                                        CalculateExaminesCoordinates(intCurrentCelle, CStr(varKeyascii), objCoords.x1, objCoords.x2, objCoords.x3, objCoords.x4, objCoords.y1, objCoords.y2, sngOneCellWidth, intEffectCell, intCurrentToothRow, intTNr, intCurrentPLIGIPos, intEffectExamine)
                                    End If
                            End Select
                        End If
                        intRow = intRow + 1
                        ' Releasing the cell object on each pass leaves objCoords empty for the
                        ' next lookup.
                        objCoords = Nothing
                    Loop
                End If
            Else
                ' Teeth with any other status repeat the same search, but only the PLI/GI case
                ' acts. The effect is that a missing or replaced tooth can still show its PLI/GI
                ' value but no other examination.
                intTNr = objGTooth.ToothNumber
                intCellCount = objGTooth.Count
                If intTNr = intCurrentToothNumber Then
                    intRow = 1
                    Do While intRow <= intCellCount And blnFoundIt = False
                        intLastCell = intCellNumber
                        objCoords = objGTooth.Item(intRow)
                        If objCoords.ExamineType = intEffectExamine Then
                            intCellNumber = GetNumberOfCells(intEffectExamine)
                            blnFoundIt = True
                            Select Case intEffectExamine
                                Case EnumExamineType.opExPLI, EnumExamineType.opExGI
                                    If intCurrentToothRow = 1 Then
                                        If intCurrentCelle = 1 Then
                                            If intEffectCell = 1 Then
                                                ClearExamine(objCoords.x1, objCoords.x2, objCoords.y1, objCoords.y2, objCoords.x1, objCoords.x2, objCoords.x3, objCoords.x4, objCoords.y1, objCoords.y2, intEffectCell, intLastCell, intTNr)
                                                If varKeyascii <> -1 Then
                                                    CalculateExaminesCoordinates(intCurrentCelle, CStr(varKeyascii), objCoords.x1, objCoords.x2, objCoords.x3, objCoords.x4, objCoords.y1, objCoords.y2, GetToothCellWidth(EnumExamineType.opExPocket), intEffectCell, intCurrentToothRow, intTNr, intCurrentPLIGIPos, intEffectExamine)
                                                End If
                                            End If
                                        End If
                                    End If
                            End Select
                        End If
                        intRow = intRow + 1
                        objCoords = Nothing
                    Loop
                End If
            End If
            ' The tooth reference is released before moving to the next position in the row.
            objGTooth = Nothing
            intCurrentCelle = intCurrentCelle + 1
        Loop
        objGToothRow = Nothing
        Exit Sub
ErrorHandler:
        ' Err is copied first because the event handler may run code that resets Err.
        Dim oErr As ErrObject : oErr = Err
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "DisplayValue", oErr))
    End Sub


    ''' <summary>
    ''' Fills the rectangle sngX1..sngX2 × sngY1..sngY2 with the cell background colour. For PLI and
    ''' GI it then overlays a grid of two rows by four columns.
    ''' </summary>
    Private Sub PaintPLIGI(ByVal sngX1 As Single, ByVal sngX2 As Single, ByVal sngX3 As Single, ByVal sngX4 As Single, ByVal sngY1 As Single, ByVal sngY2 As Single, ByVal opEnumExamine As EnumExamine)

        Dim intCounter As System.Int16
        Dim sngX As Single
        On Error GoTo ErrorHandler

        With picParod
            ' BarChartBackColourCells holds an OLE colour, so it is converted with
            ' ColorTranslator.FromOle before filling.
            Call DrawParodRectangleFilled(sngX1, sngY1, sngX2, sngY2, ColorTranslator.FromOle(CInt(Me.BarChartBackColourCells)))
            If opEnumExamine = EnumExamine.opExPLI Or opEnumExamine = EnumExamine.opExGI Then
                Call DrawParodRectangle(sngX1, sngY1, sngX2, sngY2, 2)
                ' The horizontal line at the vertical midpoint splits the grid into its upper and
                ' lower rows.
                Call DrawParodLine(sngX1, (sngY2 - sngY1) / 2 + sngY1, sngX2, (sngY2 - sngY1) / 2 + sngY1, 2)
                sngX = sngX1
                ' Four vertical lines are drawn at x1 + k·(x2 − x1)/4 for k = 0 to 3. With x1=0
                ' and x2=400 that gives lines at 0, 100, 200 and 300, and the rectangle already
                ' supplies the right edge at 400.
                For intCounter = 0 To 3
                    Call DrawParodLine(sngX, sngY1, sngX, sngY2, 2)
                    sngX = sngX + (sngX2 - sngX1) / 4
                Next intCounter
            End If

        End With
        Exit Sub
ErrorHandler:
        Dim oErr As ErrObject : oErr = Err
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "PaintPLIGI", oErr))
    End Sub

    ''' <summary>
    ''' Event data for KeyDown. It carries the key code and shift state as late-bound Object values,
    ''' copied from the ByRef arguments when it is built.
    ''' </summary>
    <System.Runtime.InteropServices.ProgId("KeyDownEventArgs_NET.KeyDownEventArgs")> _
    Public NotInheritable Class KeyDownEventArgs
        Inherits System.EventArgs

        Public KeyCode As Object
        Public Shift As Object

        Public Sub New(ByRef KeyCode As Object, ByRef Shift As Object)
            MyBase.New()
            Me.KeyCode = KeyCode
            Me.Shift = Shift
        End Sub

    End Class

    ''' <summary>
    ''' Event data for KeyPress, carrying the key value as an Object.
    ''' </summary>
    <System.Runtime.InteropServices.ProgId("KeyPressEventArgs_NET.KeyPressEventArgs")> _
    Public NotInheritable Class KeyPressEventArgs
        Inherits System.EventArgs

        Public keyascii As Object

        Public Sub New(ByRef keyascii As Object)
            MyBase.New()
            Me.keyascii = keyascii
        End Sub

    End Class

    ''' <summary>
    ''' Event data for MouseDown. It carries the VB6-style button and shift codes and the click
    ''' point in twips, as produced by picParod_MouseDown.
    ''' </summary>
    <System.Runtime.InteropServices.ProgId("MouseDownEventArgs_NET.MouseDownEventArgs")> _
    Public NotInheritable Class MouseDownEventArgs
        Inherits System.EventArgs

        Public Button As Object
        Public Shift As Object
        Public x As Object
        Public y As Object

        Public Sub New(ByRef Button As Object, ByRef Shift As Object, ByRef x As Object, ByRef y As Object)
            MyBase.New()
            Me.Button = Button
            Me.Shift = Shift
            Me.x = x
            Me.y = y
        End Sub

    End Class

    ''' <summary>
    ''' Event data for ActiveXControlError. Every routine here fills it with "ParodGraphCtrl2", its
    ''' own procedure name and the captured ErrObject.
    ''' </summary>
    <System.Runtime.InteropServices.ProgId("ActiveXControlErrorEventArgs_NET.ActiveXControlErrorEventArgs")> _
    Public NotInheritable Class ActiveXControlErrorEventArgs
        Inherits System.EventArgs

        Public strActiveXControl As String
        Public strProcedureName As String
        Public oErr As ErrObject

        Public Sub New(ByRef strActiveXControl As String, ByRef strProcedureName As String, ByRef oErr As ErrObject)
            MyBase.New()
            Me.strActiveXControl = strActiveXControl
            Me.strProcedureName = strProcedureName
            Me.oErr = oErr
        End Sub

    End Class

    ''' <summary>
    ''' Turns a .NET mouse press on the picture box into VB6-style values, stores them on the
    ''' control and raises either DblClick or MouseDown.
    ''' </summary>
    Private Sub picParod_MouseDown(eventSender As System.Object, eventArgs As System.Windows.Forms.MouseEventArgs) Handles picParod.MouseDown

        ' MouseButtons.Left, Right and Middle are &H100000, &H200000 and &H400000, so integer
        ' division by &H100000 gives the codes 1, 2 and 4.
        Dim button As Short = eventArgs.Button \ &H100000

        ' Keys.Shift, Control and Alt are &H10000, &H20000 and &H40000, so dividing ModifierKeys
        ' by &H10000 gives a bit mask of 1, 2 and 4. For example, Shift+Ctrl gives 3.
        Dim shift_Renamed As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000

        ' Coordinates are converted from pixels to twips, the unit the rest of the chart's layout
        ' uses.
        Dim x As Single = CSng(VB6.PixelsToTwipsX(eventArgs.X))
        Dim y As Single = CSng(VB6.PixelsToTwipsY(eventArgs.Y))

        ' The stored values are set before the event is raised, so a handler can already read them
        ' from the control.
        ParodCurrentX = x
        ParodCurrentY = y
        ParodButton = button
        ParodShift = shift_Renamed

        ' A press with Clicks greater than 1 raises only DblClick, with no event data, and not
        ' MouseDown.
        If eventArgs.Clicks > 1 Then
            RaiseEvent DblClick(Me, Nothing)
        Else
            RaiseEvent MouseDown(Me, New ParodGraph.MouseDownEventArgs(button, shift_Renamed, x, y))
        End If

    End Sub

    ''' <summary>
    ''' Snapshot of the current registration position: the cell's x1..x4 and y1..y2 corners, the
    ''' tooth number and name, the examination type, the row, the cell, the PLI/GI position and the
    ''' tooth status. MovePosition keeps it in objCurrentTooth and copies it to objLastTooth.
    ''' </summary>
    Public Structure CurrentTooth
        Public sngCX1 As Single
        Public sngCX2 As Single
        Public sngCX3 As Single
        Public sngCX4 As Single
        Public sngCY1 As Single
        Public sngCY2 As Single
        Public intCToothNr As Short
        Public strCToothName As String
        Public intCExamineType As EnumExamine
        Public intCRow As Short
        Public intCCell As Short
        Public intCPLIGIPos As Short
        Public enumCStatus As ToothStatus
    End Structure

    Public Enum EnumBarChartDesgin
        opRegDesign = 0
        'Skjerm deles i to likeverdige deler, øvre og nedre del
        opToothInMiddle = 1
        'Skjerm deles i tre deler, 1/3 til navn fra tann, 2/3 tilex punkt.
        opTooth = 2 'Tilpasses tenner størrelse
    End Enum

    Public Enum EnumExamine
        opExPocket = 1
        opExPlaque = 2
        opExBleeding = 3
        opExRet = 4
        opExInv = 5
        opExAdvInv = 6
        opExMob = 7
        opExPLI = 8
        opExGI = 9
        opExStatus = 10
        opExToothName = 11
        opExSuppuration = 12
        opExSubCalculus = 13
        opExSupraCalculus = 14
        ' Examinations of another version of the chart that its members read (ShowSelectedTooth, ValidateKeyPress,
        ' LocateTooth); this chart lays out no cell of them: the next free values.
        opExTooth = 15
        opExGM = 16
        opExGMCrown = 17
        opExPMSR = 18
        opExIM = 19
        opExDesc1 = 20
        opExDesc2 = 21
        opExGingMargin = 22
        opExMobility = 23
        opExFurcation = 24
        opExMobility2 = 25
    End Enum

    ''' <summary>
    ''' Directions passed to MovePosition. opSelected and opPrev move only under the perio-probe
    ''' method, and opFirst is treated as opNext once the first move is made.
    ''' </summary>
    Public Enum EnumMove
        opFirst = 0
        opNext = 1
        opPrev = 2
        opLeft = 3
        opRight = 4
        opDown = 5
        opUp = 6
        opSelected = 7
    End Enum

    Public Enum EnumRegMethod
        opStandardMethod = 1
        opToothMethod = 2
        opPocketToothMethod = 3
        opFurcMobPocketToothMethod = 4
        opPerioProbeMethod = 5
    End Enum

    ''' <summary>
    ''' Registration methods that MovePosition switches on through RegisterMethod. Any value not
    ''' matched there falls to MoveStandard2.
    ''' </summary>
    Public Enum EnumRegisterMethod
        opStandard = 1
        opToothByTooth = 2
        opPocketToothByTooth = 3
        opFurcMobPocketToothByTooth = 4
        opPerioProbe = 5
        ' Methods of another version that frmPeriodontal.MovePosition reads; the options window stores 1 to 5 only:
        ' the next free values.
        opPerioTotal = 6
        opPerioSide = 7
    End Enum

    Public Enum EnumTypeOfPerioRegistration
        op2Point = 2
        op4Point = 4
        op6Point = 6
    End Enum

    Public Enum EnumTypeOfBarChartDesgin
        opRegularDesign = 0
        opToothByToothInMiddle = 1
        opToothByTooth = 2
        ' Another version's names of the designs (PaintToothNumber): the designs this chart sets under theirs, so
        ' each design paints its tooth numbers; BoP, which no setting gives, the next free value.
        old = opRegularDesign
        standard = opToothByToothInMiddle
        PdOnly = opToothByTooth
        BoP = 3
    End Enum

    Public Enum EnumShowPocketAsType
        opRegular = 0
        opShowDiff = 1
        opShowRed = 2
    End Enum

    Private Enum ToothHistorySpace
        Space1 = 6
        Space2 = 7
        Space3 = 13
        Space4 = 14
        Space5 = 20
    End Enum

    ''' <summary>
    ''' Handler signatures for the control's events. Most are parameterless notifications that a
    ''' property has changed.
    ''' </summary>
    Public Delegate Sub ActiveXControlErrorEventHandler(ByVal Sender As Object, ByVal e As ParodGraph.ActiveXControlErrorEventArgs)
    Public Delegate Sub BPLIGIChangeEventHandler()
    Public Delegate Sub BarChartBackColourCellsChangeEventHandler()
    Public Delegate Sub BarChartBackColourChangeEventHandler()
    Public Delegate Sub BarChartTextColourChangeEventHandler()
    Public Delegate Sub BleedingChangeEventHandler()
    Public Delegate Sub DblClickEventHandler(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub GIChangeEventHandler()
    Public Delegate Sub HalfSizeChangeEventHandler()
    Public Delegate Sub InvChangeEventHandler()
    Public Delegate Sub InvolmAdvancedChangeEventHandler()
    Public Delegate Sub KeyDownEventHandler(ByVal Sender As Object, ByVal e As ParodGraph.KeyDownEventArgs)
    Public Delegate Sub KeyPressEventHandler(ByVal Sender As Object, ByVal e As ParodGraph.KeyPressEventArgs)
    Public Delegate Sub MobChangeEventHandler()
    Public Delegate Sub MouseDownEventHandler(ByVal Sender As Object, ByVal e As ParodGraph.MouseDownEventArgs)
    Public Delegate Sub NumbersChartBackColourCellsChangeEventHandler()
    Public Delegate Sub NumbersChartBackColourChangeEventHandler()
    Public Delegate Sub NumbersChartTextColourChangeEventHandler()
    Public Delegate Sub PLIChangeEventHandler()
    Public Delegate Sub PileGettingWorseColourChangeEventHandler()
    Public Delegate Sub PileImprovementColourChangeEventHandler()
    Public Delegate Sub PlaqueChangeEventHandler()
    Public Delegate Sub RegisterMethodChangeEventHandler()
    Public Delegate Sub RetChangeEventHandler()
    Public Delegate Sub RowBleedingChangeEventHandler()
    Public Delegate Sub RowBleedingVisualChangeEventHandler()
    Public Delegate Sub RowInvChangeEventHandler()
    Public Delegate Sub RowMobChangeEventHandler()
    Public Delegate Sub RowPlaqueChangeEventHandler()
    Public Delegate Sub RowRetChangeEventHandler()
    Public Delegate Sub RowSubCalculusChangeEventHandler()
    Public Delegate Sub RowSuppurationChangeEventHandler()
    Public Delegate Sub RowSupraCalculusChangeEventHandler()
    Public Delegate Sub ScaleStartChangeEventHandler()
    Public Delegate Sub ShowFurc1525ChangeEventHandler()
    Public Delegate Sub ShowPocketAsChangeEventHandler()
    Public Delegate Sub ShowValueChangeEventHandler()
    Public Delegate Sub SubCalculusChangeEventHandler()
    Public Delegate Sub SuppurationChangeEventHandler()
    Public Delegate Sub SupraCalculusChangeEventHandler()
    Public Delegate Sub SurfaceBuccalChangeEventHandler()
    Public Delegate Sub SurfaceDistalChangeEventHandler()
    Public Delegate Sub SurfaceDistoBuccalChangeEventHandler()
    Public Delegate Sub SurfaceDistoLingualChangeEventHandler()
    Public Delegate Sub SurfaceDistoPalatinalChangeEventHandler()
    Public Delegate Sub SurfaceLingualChangeEventHandler()
    Public Delegate Sub SurfaceMesialChangeEventHandler()
    Public Delegate Sub SurfaceMesioBuccalChangeEventHandler()
    Public Delegate Sub SurfaceMesioLingualChangeEventHandler()
    Public Delegate Sub SurfaceMesioPalatinalChangeEventHandler()
    Public Delegate Sub SurfacePalatinalChangeEventHandler()
    Public Delegate Sub ToothHistoryBackColourCellsChangeEventHandler()
    Public Delegate Sub ToothHistoryBackColourChangeEventHandler()
    Public Delegate Sub ToothHistoryTextColourChangeEventHandler()


    ''' <summary>
    ''' Moves the current registration position one step in direction m, using the current
    ''' RegisterMethod. It keeps calling itself until the position lands on an accepted tooth, then
    ''' returns the row of the new position. It returns 0 at once when no tooth in the chart has a
    ''' usable status.
    ''' </summary>
    Public Function MovePosition(ByRef strToothName As String, ByVal m As EnumMove) As Short
        Dim enumCurrentToothRegisterMethod As EnumMovement
        Dim blnContinue As Boolean
        On Error GoTo ErrorHandler
        ' The current position is checked before anything is read from objCurrentTooth.
        CheckIfCurrentStillExists()
        '-- Do not set lastpos to selected pos. if not
        '-- called via select position, but called from internal
        '-- source via select position --- junks up the toothstatus
        If intCallAgain = 0 Then objLastTooth = objCurrentTooth
        ' The scan sets blnContinue when at least one tooth has status 0, 4, 5 or 6. Without one,
        ' every move would be rejected and the recursion below would never find a target.
        For Each objGraphicToothRow In objGraphicTeeth
            For Each objGraphicTooth In objGraphicToothRow
                If objGraphicTooth.Status = 0 Or objGraphicTooth.Status = 4 Or objGraphicTooth.Status = 5 Or objGraphicTooth.Status = 6 Then
                    blnContinue = True
                End If
            Next objGraphicTooth
        Next
        If blnContinue = False Then Exit Function

        Select Case m
            ' opSelected and opPrev cause a move only under the perio-probe method. Under any
            ' other method they leave the position where it is.
            Case EnumMove.opSelected, EnumMove.opPrev
                Select Case RegisterMethod
                    Case EnumRegisterMethod.opPerioProbe
                        enumCurrentToothRegisterMethod = m
                        DoMove(enumCurrentToothRegisterMethod, objCurrentTooth.intCCell, objCurrentTooth.intCExamineType, objCurrentTooth.intCPLIGIPos, objCurrentTooth.intCRow, objCurrentTooth.intCToothNr)
                        m = enumCurrentToothRegisterMethod
                End Select
            ' Each tooth-by-tooth method has its own mover. Under perio probe, DoMove takes the
            ' movement value and m is reassigned from it afterwards.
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
                    ' MoveStandard2 handles opStandard and any other RegisterMethod value.
                    Case Else
                        Call MoveStandard2()
                End Select
        End Select

        ' The direction passed to a recursive retry becomes opNext, not opFirst.
        If m = EnumMove.opFirst Then m = EnumMove.opNext

        ' The status is read from the graph rather than trusted from the snapshot. GetToothIndex
        ' turns the tooth number into the tooth's index in its row.
        If objCurrentTooth.intCToothNr <> 0 Then objCurrentTooth.enumCStatus = CType(objGraphicTeeth.Item(objCurrentTooth.intCRow).Item(GetToothIndex(objCurrentTooth.intCToothNr)).Status, ToothStatus)

        ' Normal teeth and implants, with or without a crown, are accepted: the snapshot is
        ' refreshed, the tooth number is printed, the name is returned and the current values are
        ' set.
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
                    ' No retry happens after opSelected or opPrev under a method other than perio
                    ' probe. Those made no move, so a retry would land on the same rejected tooth
                    ' again. intCallAgain keeps nested calls from overwriting objLastTooth.
                    If bStopMoving = False And Not ((m = EnumMove.opSelected Or m = EnumMove.opPrev) And RegisterMethod <> EnumRegisterMethod.opPerioProbe) Then
                        intCallAgain = intCallAgain + 1
                        MovePosition(strToothName, m)
                        intCallAgain = intCallAgain - 1
                    End If
                    bStopMoving = False
            End Select
        Else
            ' This is the same skip as for tooth 18 above, and it has no depth limit. The
            ' recursion ends only when a move lands on an accepted tooth, when bStopMoving is
            ' True, when this direction and method make no move, or when an error is raised.
            If bStopMoving = False And Not ((m = EnumMove.opSelected Or m = EnumMove.opPrev) And RegisterMethod <> EnumRegisterMethod.opPerioProbe) Then
                intCallAgain = intCallAgain + 1
                MovePosition(strToothName, m)
                intCallAgain = intCallAgain - 1
            End If
            bStopMoving = False
        End If

        ' The return value is the row of whatever position the last nested call settled on. After
        ' an error, the function returns without it.
        MovePosition = objCurrentTooth.intCRow

        Exit Function

ErrorHandler:
        Dim oErr As ErrObject : oErr = Err
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "MovePosition", oErr))
    End Function

    ''' <summary>
    ''' Returns what LocateTooth reports for a point inside the cell of the current examination type
    ''' (intExamineType) on tooth intToothNr in row intRow. The horizontal point depends on the type
    ''' and on intCurrentToothCell.
    ''' </summary>
    Public Function LocateTooth2(ByVal intRow As Short, ByVal intToothNr As Short) As String
        Dim intCurrentCelle As Short, intCellCount As Short, blnTennerFunnet As Boolean
        Dim objGTooth As clsGraphicTooth
        Dim objCoords As clsCoordinates
        On Error GoTo ErrorHandler

        ' A row or tooth number of 0 means no position, and LocateTooth is asked about the point
        ' (0, 0) instead.
        If intRow <> 0 And intToothNr <> 0 Then
            objGTooth = objGraphicTeeth.Item(intRow).Item(GetToothIndex(intToothNr))
            intCurrentCelle = 1
            intCellCount = objGTooth.Count
            ' The loop stops at the first cell of the matching type. If no cell matches, the
            ' function returns Nothing.
            Do While intCurrentCelle <= intCellCount And blnTennerFunnet = False
                objCoords = objGTooth.Item(intCurrentCelle)
                If objCoords.ExamineType = intExamineType Then
                    blnTennerFunnet = True
                    ' And binds tighter than Or, so the row-4 test applies only to AdvInv. For
                    ' Mob, Inv, SubCalculus and SupraCalculus, the left edge x1 is used in every
                    ' row.
                    If intExamineType = EnumExamine.opExMob Or intExamineType = EnumExamine.opExInv Or intExamineType = EnumExamine.opExSubCalculus Or intExamineType = EnumExamine.opExSupraCalculus Or intExamineType = EnumExamine.opExAdvInv And intCurrentToothRow = 4 Then
                        LocateTooth2 = LocateTooth(objCoords.x1, objCoords.y1, "")
                    ElseIf intExamineType = EnumExamine.opExAdvInv Then
                        If intCurrentToothCell = 1 Then
                            LocateTooth2 = LocateTooth(objCoords.x1, objCoords.y1, "")
                        Else
                            LocateTooth2 = LocateTooth(objCoords.x3, objCoords.y1, "")
                        End If
                    Else
                        ' This gives the middle of the current cell. With sngToothWidth=300 and 3
                        ' cells, cell 2 gives x1 + 100 × 1.5 = x1 + 150.
                        LocateTooth2 = LocateTooth(objCoords.x1 + sngToothWidth / GetNumberOfCells(CType(intExamineType, EnumExamineType)) * (intCurrentToothCell - 0.5), objCoords.y1, "")
                    End If
                End If
                objCoords = Nothing
                intCurrentCelle = intCurrentCelle + 1
            Loop
            objGTooth = Nothing
        Else
            ' The empty tooth name is passed just as in the other calls, but with the point (0,
            ' 0).
            LocateTooth2 = LocateTooth(0, 0, "")
        End If

        Exit Function
ErrorHandler:
        Dim oErr As ErrObject : oErr = Err
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "LocateTooth2", oErr))
        Exit Function

    End Function
End Class
