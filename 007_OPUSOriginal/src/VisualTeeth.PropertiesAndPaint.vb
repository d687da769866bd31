' Holds the label texts of a tooth chart control and paints examination values into per-tooth text
' boxes laid over a picture box. FillWithValues must run first, because it builds the shared
' objGraphicTeeth collection of four rows of sixteen teeth, each with a status and a name.
' ClearTeeth and PaintTeeth2 then walk that collection in the same order. PaintTeeth2 takes values
' from a flat string array through one running offset, so every tooth must use a fixed number of
' entries for the exam type whether or not it is painted. ClearPicture resets the cells and the
' PLI/GI boxes, and UpdateSettings copies the label properties onto the labels.
Option Strict Off
Option Explicit On

Partial Public Class VisualTeeth
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Colors are OLE (BGR) integers, turned into System.Drawing colors with
    ''' ColorTranslator.FromOle; the notes give the resulting RGB.
    ''' </summary>
    Private Const constStrBleedingColor As Integer = &H8080FF 'RGB(255, 128, 128)
    Private Const constStrPlaqueColor As Integer = &HC0C0C0 'RGB(192, 192, 192)
    Private Const constStrDefaultBackColor As Integer = &HFFFF00 'RGB(0, 255, 255)
    ''' <summary>
    ''' Each label property stores its text in a backing field and raises a change event; the
    ''' visible labels only take the new text when UpdateSettings runs.
    ''' </summary>
    Property GI() As String
        Get
            GI = mstrGI
        End Get
        Set(ByVal Value As String)
            mstrGI = Value
            RaiseEvent GIChange()
        End Set
    End Property
    Property PLI() As String
        Get
            PLI = mstrPLI
        End Get
        Set(ByVal Value As String)
            mstrPLI = Value
            RaiseEvent InvChange()
        End Set
    End Property
    Property Approx() As String
        Get
            Approx = mstrApprox
        End Get
        Set(ByVal Value As String)
            mstrApprox = Value
            RaiseEvent ApproxChange()
        End Set
    End Property
    Property BuccLing() As String
        Get
            BuccLing = mstrBuccLing
        End Get
        Set(ByVal Value As String)
            mstrBuccLing = Value
            RaiseEvent BuccLingChange()
        End Set
    End Property
    Property Inv() As String
        Get
            Inv = mstrInv
        End Get
        Set(ByVal Value As String)
            mstrInv = Value
            RaiseEvent InvChange()
        End Set
    End Property
    Property Mob() As String
        Get
            Mob = mstrMob
        End Get
        Set(ByVal Value As String)
            mstrMob = Value
            RaiseEvent MobChange()
        End Set
    End Property
    ''' <summary>
    ''' Returns the picture box's current Image, which PaintTeeth2 replaces on each call; the
    ''' overlay text boxes are separate controls and are not drawn into it.
    ''' </summary>
    ReadOnly Property Picture() As System.Drawing.Image
        Get
            Picture = Me.picVisualTeeth.Image
        End Get
    End Property
    Sub ClearPicture()
        ' With Resume Next, a failed call or a missing control index is skipped and the rest of
        ' the reset still runs.
        On Error Resume Next
        Dim g As System.Drawing.Graphics
        ' CreateGraphics clears only the on-screen surface; the Image assigned by PaintTeeth2
        ' stays set.
        g = Me.picVisualTeeth.CreateGraphics
        g.Clear(Me.picVisualTeeth.BackColor)
        g.Dispose()
        Dim intToothNr As Short
        ' Tooth numbers 11 to 48 are walked, and 19, 20, 29, 30, 39 and 40 are skipped, leaving
        ' the ranges 11–18, 21–28, 31–38 and 41–48.
        For intToothNr = 11 To 48
            Select Case intToothNr
                Case 19, 20, 29, 30, 39, 40
                Case Else
                    ' Restores the default color and makes visible again any cells that ClearTeeth
                    ' hid for teeth with status 1 or 2.
                    tK1(intToothNr).BackColor = System.Drawing.ColorTranslator.FromOle(constStrDefaultBackColor)
                    tK2(intToothNr).BackColor = System.Drawing.ColorTranslator.FromOle(constStrDefaultBackColor)
                    tK3(intToothNr).BackColor = System.Drawing.ColorTranslator.FromOle(constStrDefaultBackColor)
                    tK4(intToothNr).BackColor = System.Drawing.ColorTranslator.FromOle(constStrDefaultBackColor)
                    tK1(intToothNr).Visible = True
                    tK2(intToothNr).Visible = True
                    tK3(intToothNr).Visible = True
                    tK4(intToothNr).Visible = True
                    tK1(intToothNr).Text = ""
                    tK2(intToothNr).Text = ""
                    tK3(intToothNr).Text = ""
                    tK4(intToothNr).Text = ""
                    tMob(intToothNr).Text = ""
                    Select Case intToothNr
                        ' Furcation boxes are only touched for 16–18, 26–28, 36–38 and 46–48, the
                        ' same teeth PaintTeeth2 fills for opExInv.
                        Case 16 To 18, 26 To 28, 36 To 38, 46 To 48
                            tInv(intToothNr).Text = ""
                    End Select
            End Select
        Next intToothNr
        Dim lngIndex As Short
        ' The PLI and GI rows have boxes 1 to 8, matching the eight entries PaintTeeth2 reads for
        ' those exams.
        For lngIndex = 1 To 8
            tPLI(lngIndex).Text = ""
            tGI(lngIndex).Text = ""
            tPLI(lngIndex).BackColor = System.Drawing.ColorTranslator.FromOle(constStrDefaultBackColor)
            tGI(lngIndex).BackColor = System.Drawing.ColorTranslator.FromOle(constStrDefaultBackColor)
        Next lngIndex
    End Sub
    ''' <summary>
    ''' Assigning through the properties raises each change event; these defaults are also the
    ''' fallbacks used in UserControl_ReadProperties.
    ''' </summary>
    Private Sub UserControl_InitProperties()
        Mob = "Mob"
        Inv = "Furc"
        PLI = "PLI"
        GI = "GI"
        Approx = "A"
        BuccLing = "B/L"
    End Sub
    Private Sub UserControl_ReadProperties(ByRef PropBag As Object)
        ' PropBag is late bound; each ReadProperty returns the saved value, or the given default
        ' when none was stored.
        With PropBag
            Mob = .ReadProperty("Mob", "Mob")
            Inv = .ReadProperty("Inv", "Furc")
            PLI = .ReadProperty("PLI", "PLI")
            GI = .ReadProperty("GI", "GI")
            Approx = .ReadProperty("Approx", "A")
            BuccLing = .ReadProperty("BuccLing", "B/L")
        End With
    End Sub
    Private Sub VisualTeeth_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        On Error Resume Next
        Dim sngNewLeft As Single
        ' While printing, the picture is pinned at the origin; otherwise it is centred, with the
        ' arithmetic done in twips.
        If bPrinting Then
            Me.picVisualTeeth.Left = 0
            Me.picVisualTeeth.Top = 0
        Else
            ' Example with 15 twips per pixel: control 1000 px and picture 600 px give 15000/2 −
            ' 9000/2 = 3000 twips, which the shift below reduces to 2500 twips, about 167 px.
            sngNewLeft = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(Me.Width) / 2 - Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(Me.picVisualTeeth.Width) / 2
            ' The picture moves 500 twips left of centre only when the centred offset exceeds 500,
            ' so it never goes left of that margin rule into negative positions.
            If sngNewLeft > 500 Then
                sngNewLeft = sngNewLeft - 500
            End If
            Me.picVisualTeeth.Left = CInt(Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsX(sngNewLeft))
            Me.picVisualTeeth.Top = CInt(Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsY(Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(Me.Height) / 2 - Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(Me.picVisualTeeth.Height) / 2))
        End If
    End Sub
    ''' <summary>
    ''' Both labels of each pair (index 0 and 1) get the same text; the property setters do not
    ''' touch labels, so this must be called after changing them.
    ''' </summary>
    Sub UpdateSettings()
        Me.lblInv(0).Text = Inv
        Me.lblInv(1).Text = Inv
        lblMob(0).Text = Mob
        lblMob(1).Text = Mob
        lblPLI.Text = PLI
        lblGI.Text = GI
        lblApprox(0).Text = Approx
        lblApprox(1).Text = Approx
        lblGlattfl(0).Text = BuccLing
        lblGlattfl(1).Text = BuccLing
    End Sub
    ''' <summary>
    ''' Maps a chart row and cell position to surface 1–4, which picks tK1..tK4 in PaintTeeth2. Rows
    ''' 1 and 3 give 2 for cell 1 and 1 for cell 2; rows 2 and 4 give 4 and 3. Any other row or cell
    ''' returns 0, which matches no case in the callers, so nothing is written.
    ''' </summary>
    Private Function GetSurface(ByVal intToothNr As Short, ByVal intRow As Short, ByVal intCell As Short) As Short
        Select Case intRow
            Case 1 ' oberer Kiefer vestibulär
                Select Case intCell
                    Case 1
                        GetSurface = 2 'M
                    Case 2
                        GetSurface = 1 'D
                End Select
            Case 3 ' unterer Kiefer vestibulär
                Select Case intCell
                    Case 1
                        GetSurface = 2 'M
                    Case 2
                        GetSurface = 1 'D
                End Select
            Case 2 ' oberer Kiefer palatinal
                Select Case intCell
                    Case 1
                        GetSurface = 4 'M
                    Case 2
                        GetSurface = 3 'D
                End Select
            Case 4 ' unterer Kiefer lingual
                Select Case intCell
                    Case 1
                        GetSurface = 4 'M
                    Case 2
                        GetSurface = 3 'D
                End Select
        End Select
    End Function
    Sub PaintTeeth(ByRef intData() As Short, ByRef opEnumExamine As ParodGraph.EnumExamine)

    End Sub
    ''' <summary>
    ''' Rebuilds the picture bitmap, then places one exam's values from strData into the text boxes.
    ''' PLI and GI read fixed indexes 1 to 8. All other exams read through lngOffset, which starts
    ''' at 0 and advances per tooth in collection order.
    ''' </summary>
    Sub PaintTeeth2(ByRef strData() As String, ByRef opEnumExamine As ParodGraph.EnumExamine)
        Dim strText As String
        Dim intToothNr As Short
        Dim lngOffset As Short
        Dim intCell As Short
        Dim intRow As Short
        Dim bIsToothCell As Boolean
        Dim g As System.Drawing.Graphics
        Dim imageNew As System.Drawing.Image
        Dim strBackColor As String

        ' Any runtime error jumps to the handler, which reports it through the ActiveXControlError
        ' event.
        On Error GoTo PaintTeeth2_Error


        ' The previous image is disposed before a new bitmap the size of the picture box replaces
        ' it.
        If Not picVisualTeeth.Image Is Nothing Then picVisualTeeth.Image.Dispose()
        Dim vbBrush As New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        imageNew = New System.Drawing.Bitmap(picVisualTeeth.Width, picVisualTeeth.Height)
        g = System.Drawing.Graphics.FromImage(imageNew)
        ' The background is copied into the bitmap first so that ClearTeeth's outlines are drawn
        ' on top of it.
        If Not picVisualTeeth.BackgroundImage Is Nothing Then g.DrawImage(picVisualTeeth.BackgroundImage, New System.Drawing.Point(0, 0))
        Call ClearTeeth(g)
        g.Save()
        g.Dispose()
        vbBrush.Dispose()
        picVisualTeeth.Image = imageNew
        Select Case opEnumExamine
            Case ParodGraph.EnumExamine.opExPLI
                ' Empty entries leave the existing box text as it was; only ClearPicture blanks
                ' these boxes.
                For lngOffset = 1 To 8
                    If strData(lngOffset) <> "" Then
                        tPLI(lngOffset).Text = strData(lngOffset)
                    End If
                Next lngOffset
            Case ParodGraph.EnumExamine.opExGI
                For lngOffset = 1 To 8
                    If strData(lngOffset) <> "" Then
                        tGI(lngOffset).Text = strData(lngOffset)
                    End If
                Next lngOffset
            Case Else
                ' The teeth are walked in the order FillWithValues built: row 1 is 18..11 then
                ' 21..28, and row 3 is 48..41 then 31..38.
                For Each objGraphicToothRow In objGraphicTeeth
                    intRow = objGraphicToothRow.ToothRow
                    For Each objGraphicTooth In objGraphicToothRow
                        intToothNr = objGraphicTooth.ToothNumber
                        With picVisualTeeth
                            ' Tooth-name mode writes the stored name and takes no entries from
                            ' strData.
                            If opEnumExamine = ParodGraph.EnumExamine.opExToothName Then
                                TnL(intToothNr).Text = objGraphicTooth.ToothName
                            Else
                                Select Case objGraphicTooth.Status
                                    ' Teeth with status 1, 2 or 3 are not painted, but the offset
                                    ' still advances by as many entries as a painted tooth would
                                    ' take in this exam, so later teeth stay aligned. Continue For
                                    ' then moves to the next tooth.
                                    Case 1, 2, 3
                                        .ForeColor = constStrTextColor
                                        Select Case opEnumExamine
                                            Case ParodGraph.EnumExamine.opExPocket, ParodGraph.EnumExamine.opExPlaque, ParodGraph.EnumExamine.opExBleeding
                                                lngOffset = lngOffset + 2
                                            Case ParodGraph.EnumExamine.opExInv
                                                If intRow = 1 Or intRow = 4 Then
                                                    Select Case intToothNr
                                                        Case 16 To 18, 26 To 28, 36 To 38, 46 To 48
                                                            lngOffset = lngOffset + 1
                                                    End Select
                                                End If
                                            Case ParodGraph.EnumExamine.opExMob
                                                If intRow = 1 Or intRow = 4 Then
                                                    lngOffset = lngOffset + 1
                                                End If
                                        End Select
                                        Continue For
                                    Case 0
                                    Case 4
                                    Case 5
                                    Case 6
                                    ' Any other status skips the tooth without moving the offset.
                                    Case Else
                                        Continue For
                                End Select
                                Select Case opEnumExamine
                                    Case ParodGraph.EnumExamine.opExPlaque, ParodGraph.EnumExamine.opExBleeding
                                        ' Each tooth takes two entries. Example: the first tooth
                                        ' of row 1 is 18, so strData(0) goes to cell 1, which is
                                        ' surface 2 (tK2), and strData(1) goes to cell 2, which is
                                        ' surface 1 (tK1).
                                        For intCell = 1 To 2
                                            strText = strData(lngOffset)
                                            Select Case strText
                                                ' Only "0" to "3" mark a surface; empty or other
                                                ' text leaves that cell's color unchanged, and no
                                                ' color is reset here.
                                                Case "0", "1", "2", "3"
                                                    bIsToothCell = True
                                                Case Else
                                                    bIsToothCell = False
                                            End Select
                                            If bIsToothCell Then
                                                If opEnumExamine = ParodGraph.EnumExamine.opExBleeding Then
                                                    ' The Integer constant becomes its decimal text in
                                                    ' the String variable, and CInt parses it back for
                                                    ' FromOle.
                                                    strBackColor = constStrBleedingColor
                                                Else 'Plaque
                                                    strBackColor = constStrPlaqueColor
                                                End If
                                                Select Case GetSurface(intToothNr, intRow, intCell)
                                                    Case 1
                                                        tK1(intToothNr).BackColor = System.Drawing.ColorTranslator.FromOle(CInt(strBackColor))
                                                    Case 2
                                                        tK2(intToothNr).BackColor = System.Drawing.ColorTranslator.FromOle(CInt(strBackColor))
                                                    Case 3
                                                        tK3(intToothNr).BackColor = System.Drawing.ColorTranslator.FromOle(CInt(strBackColor))
                                                    Case 4
                                                        tK4(intToothNr).BackColor = System.Drawing.ColorTranslator.FromOle(CInt(strBackColor))
                                                End Select
                                            End If
                                            lngOffset = lngOffset + 1
                                        Next intCell
                                    Case ParodGraph.EnumExamine.opExInv
                                        ' Furcation uses one entry per molar (16–18, 26–28, 36–38,
                                        ' 46–48), and only in rows 1 and 4; other teeth take no
                                        ' entry.
                                        If intRow = 1 Or intRow = 4 Then
                                            Select Case intToothNr
                                                Case 16 To 18, 26 To 28, 36 To 38, 46 To 48
                                                    If strData(lngOffset) <> "" Then
                                                        tInv(intToothNr).Text = strData(lngOffset)
                                                    End If
                                                    lngOffset = lngOffset + 1
                                            End Select
                                        End If
                                    Case ParodGraph.EnumExamine.opExMob
                                        ' Mobility uses one entry per tooth in rows 1 and 4 only.
                                        If intRow = 1 Or intRow = 4 Then
                                            If strData(lngOffset) <> "" Then
                                                tMob(intToothNr).Text = strData(lngOffset)
                                            End If
                                            lngOffset = lngOffset + 1
                                        End If
                                    Case ParodGraph.EnumExamine.opExPocket
                                        Dim strInt As String
                                        ' Two entries per tooth. "10", "11" and "12" are shown as
                                        ' "A", "B" and "C", so a value "11" displays as "B".
                                        ' Unlike furcation and mobility, an empty entry here
                                        ' clears the cell text.
                                        For intCell = 1 To 2
                                            Select Case strData(lngOffset)
                                                Case ""
                                                    strInt = ""
                                                Case CType(10, String)
                                                    strInt = "A"
                                                Case CType(11, String)
                                                    strInt = "B"
                                                Case CType(12, String)
                                                    strInt = "C"
                                                Case Else
                                                    strInt = strData(lngOffset)
                                            End Select

                                            Select Case GetSurface(intToothNr, intRow, intCell)
                                                Case 1
                                                    tK1(intToothNr).Text = strInt
                                                Case 2
                                                    tK2(intToothNr).Text = strInt
                                                Case 3
                                                    tK3(intToothNr).Text = strInt
                                                Case 4
                                                    tK4(intToothNr).Text = strInt
                                            End Select
                                            lngOffset = lngOffset + 1
                                        Next intCell
                                    Case Else
                                End Select
                            End If
                        End With
                    Next objGraphicTooth
                Next objGraphicToothRow
        End Select
        Exit Sub


PaintTeeth2_Error:
        ' The Err object is passed along with the control and method names.
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("VisualTeeth", "PaintTeeth2", Err()))



    End Sub
    ''' <summary>
    ''' For each tooth with status 1 or 2, hides its four cells and draws a 4-pixel white frame onto
    ''' the given Graphics where they were. Errors are skipped.
    ''' </summary>
    Private Sub ClearTeeth(ByRef _graphics As System.Drawing.Graphics)
        Dim sngStartPointX As Single
        Dim sngStartPointY, sngWidth As Single
        Dim sngHeight As Single
        Dim intIndex As Short
        Dim objPenRect As System.Drawing.Pen

        On Error Resume Next

        picVisualTeeth.ForeColor = System.Drawing.Color.White
        For Each objGraphicToothRow In objGraphicTeeth
            For Each objGraphicTooth In objGraphicToothRow
                intIndex = objGraphicTooth.ToothNumber
                With Me.picVisualTeeth
                    Select Case objGraphicTooth.Status
                        Case 1, 2
                            tK1(intIndex).Visible = False
                            tK2(intIndex).Visible = False
                            tK3(intIndex).Visible = False
                            tK4(intIndex).Visible = False
                            'clearing code for first line of cui
                            sngStartPointX = tK2(intIndex).Left
                            sngStartPointY = tK1(intIndex).Top
                            ' The frame runs from tK2's left edge to tK3's right edge and from
                            ' tK1's top to tK4's bottom, so it encloses the four cells' area.
                            sngWidth = tK3(intIndex).Right - tK2(intIndex).Left
                            sngHeight = tK4(intIndex).Bottom - tK1(intIndex).Top
                            Dim objRectangle As New System.Drawing.Rectangle(CInt(sngStartPointX), CInt(sngStartPointY), CInt(sngWidth), CInt(sngHeight))
                            'rectangle first exam
                            objPenRect = New System.Drawing.Pen(System.Drawing.Color.White, 4)
                            _graphics.DrawRectangle(objPenRect, objRectangle)
                            objPenRect.Dispose()
                            _graphics.Save()
                    End Select
                End With
            Next objGraphicTooth
        Next objGraphicToothRow
    End Sub
    ''' <summary>
    ''' Builds objGraphicTeeth, the four-row tooth collection that ClearTeeth and PaintTeeth2 depend
    ''' on, from tooth statuses and names.
    ''' </summary>
    Public Sub FillWithValues(ByRef intData() As Short, ByRef varArrayToothNames() As String)
        Dim intToothNr As Short
        Dim intRowOffset As Short
        Dim intArrayOffset As Short
        Dim intCellOffset As Short
        Dim intCounter As Short

        On Error GoTo FillWithValues_Error

        ' The shared collection is replaced at once; if an error occurs, a partly built collection
        ' remains.
        objGraphicTeeth = New clsGraphicTeeth
        For intRowOffset = 1 To 4
            ' Rows 1 and 2 start at tooth 18 and read statuses intData(1..16); rows 3 and 4 start
            ' at 48 and read intData(17..32), so each pair of rows shares the same statuses.
            If intRowOffset = 1 Or intRowOffset = 2 Then
                intToothNr = 18
            Else
                intToothNr = 48
            End If
            objGraphicToothRow = New clsGraphicToothRow
            objGraphicToothRow.ToothRow = intRowOffset
            If intRowOffset = 1 Or intRowOffset = 2 Then
                intArrayOffset = 1
            Else
                intArrayOffset = 17
            End If
            For intCellOffset = 1 To 16
                objGraphicTooth = New clsGraphicTooth
                With objGraphicTooth
                    .Status = intData(intArrayOffset)
                    .ToothNumber = intToothNr
                    ' intCounter starts at 0 and is not reset per row, so the four rows read names
                    ' varArrayToothNames(0) through (63).
                    .ToothName = varArrayToothNames(intCounter)
                    objGraphicToothRow.Add(objGraphicTooth)
                    objGraphicTooth = Nothing
                    ' Steps the tooth number across the jaw. Row 3 goes 48 down to 41, then 41
                    ' jumps to 31, then climbs to 38. After 28 or 38 it would go to 29 or 39, but
                    ' the sixteenth tooth ends the row first.
                    Select Case intToothNr
                        Case 12 To 18, 42 To 48
                            intToothNr = intToothNr - 1
                        Case 11
                            intToothNr = 21
                        Case 41
                            intToothNr = 31
                        Case 21 To 28, 31 To 38
                            intToothNr = intToothNr + 1
                    End Select
                End With
                intArrayOffset = intArrayOffset + 1
                intCounter = intCounter + 1
            Next intCellOffset
            objGraphicTeeth.Add(objGraphicToothRow)
            objGraphicToothRow = Nothing
        Next intRowOffset
        Exit Sub
' Reports the error through the event, just as PaintTeeth2 does.
FillWithValues_Error:
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("VisualTeeth", "FillWithValues", Err()))


    End Sub
End Class
