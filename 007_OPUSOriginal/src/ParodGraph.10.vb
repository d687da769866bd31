Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class ParodGraph
    Inherits System.Windows.Forms.UserControl

    '*** parodont Werte


    '*****************************************************
    ' Define Functions
    '*****************************************************

    ''' <summary>
    ''' Shadows the base MouseDown, so handlers receive VB6-style button and shift codes and twip
    ''' coordinates.
    ''' </summary>
    Public Shadows Event MouseDown As MouseDownEventHandler



    Private Sub DrawParodRectangle(ByVal sngX1 As Single, ByVal sngY1 As Single, ByVal sngX2 As Single, ByVal sngY2 As Single, Optional ByVal penWidth As Single = 1)
        ' Inputs are twips and are converted to pixels, and CInt rounds them to whole pixels.
        ' picParod.Image must be set. Nothing here refreshes picParod, so the caller must
        ' invalidate it to show the change.
        Dim RectX As Rectangle = New Rectangle(CInt(TwipsToPixelsX(sngX1)), CInt(TwipsToPixelsX(sngY1)), CInt(TwipsToPixelsX(sngX2 - sngX1)), CInt(TwipsToPixelsX(sngY2 - sngY1)))
        Dim Graph As Graphics = Graphics.FromImage(picParod.Image)
        Dim MyPen As New Pen(Color.Black, penWidth)
        Graph.DrawRectangle(MyPen, RectX)
        MyPen.Dispose()
    End Sub


    Private Sub DrawParodRectangleFilled(ByVal sngX1 As Single, ByVal sngY1 As Single, ByVal sngX2 As Single, ByVal sngY2 As Single, ByVal fillColor As Color)
        Dim RectX As Rectangle
        ' Normalises a downward-drawn range. Example: Y1 300, Y2 100 gives top 100 and height 200
        ' twips. Equal values give zero height.
        If sngY2 - sngY1 > 0 Then
            RectX = New Rectangle(CInt(TwipsToPixelsX(sngX1)), CInt(TwipsToPixelsX(sngY1)), CInt(TwipsToPixelsX(sngX2 - sngX1)), CInt(TwipsToPixelsX(sngY2 - sngY1)))
        Else
            RectX = New Rectangle(CInt(TwipsToPixelsX(sngX1)), CInt(TwipsToPixelsX(sngY2)), CInt(TwipsToPixelsX(sngX2 - sngX1)), CInt(TwipsToPixelsX(sngY1 - sngY2)))
        End If
        Dim Graph As Graphics = Graphics.FromImage(picParod.Image)
        Dim MyBrush As New SolidBrush(fillColor)
        Graph.FillRectangle(MyBrush, RectX)
        MyBrush.Dispose()
    End Sub


    Private Sub DrawParodLine(ByVal sngX1 As Single, ByVal sngY1 As Single, ByVal sngX2 As Single, ByVal sngY2 As Single, Optional ByVal penWidth As Single = 1)
        Dim Graph As Graphics = Graphics.FromImage(picParod.Image)
        Dim MyPen As New Pen(Color.Black, penWidth)
        Graph.DrawLine(MyPen, CSng(TwipsToPixelsX(sngX1)), CSng(TwipsToPixelsX(sngY1)), CSng(TwipsToPixelsX(sngX2)), CSng(TwipsToPixelsX(sngY2)))
        MyPen.Dispose()
    End Sub

    Private Sub DrawParodString(ByVal text As String, ByVal font As Font, ByVal color As Color, ByVal sngX1 As Single, ByVal sngY1 As Single)
        Dim Graph As Graphics = Graphics.FromImage(picParod.Image)
        Dim MyBrush As New SolidBrush(color)
        Graph.DrawString(text, font, MyBrush, CSng(TwipsToPixelsX(sngX1)), CSng(TwipsToPixelsX(sngY1)))
        MyBrush.Dispose()
    End Sub

    Private Sub DrawParodImage(ByVal drawImage As System.Drawing.Image, ByVal sngX1 As Single, ByVal sngY1 As Single, ByVal width As Single, ByVal height As Single)
        Dim Graph As Graphics = Graphics.FromImage(picParod.Image)
        ' The position is converted from twips, but width and height are used as given, in pixels.
        Graph.DrawImage(drawImage, CSng(TwipsToPixelsX(sngX1)), CSng(TwipsToPixelsX(sngY1)), width, height)
    End Sub

    Private Sub MarkCurrentMeasure(ByVal sngX1 As Single, ByVal sngY1 As Single, ByVal sngX2 As Single, ByVal sngY2 As Single, ByVal pen As Pen)
        ' The highlight is the Label1 control laid over the cell, not pixels in the image. It is
        ' moved rather than redrawn, and it receives the clicks that Label1_MouseDown passes on.
        If Label1.Visible = False Then Label1.Visible = True
        Label1.Size = New Size(CInt(TwipsToPixelsX(sngX2 - sngX1)), CInt(TwipsToPixelsX(sngY2 - sngY1)))
        Label1.Location = New Point(CInt(TwipsToPixelsX(sngX1)), CInt(TwipsToPixelsX(sngY1)))
    End Sub



    Private Sub MarkTooth(ByVal intToothNr As Short, _
      ByVal strToothNr As String, _
      ByVal sngX As Single, _
      ByVal sngY As Single)

        On Error GoTo MarkTooth_Error

        With objCurrentTooth
            'Do not mark extracted tooth (today)
            If Me.objCurrentTooth.enumCStatus = ToothStatus.opMissingOrExtractedToday Then
                Exit Sub
            End If
            ' A tooth number of 0 means there is no current tooth, so nothing is marked.
            If .intCToothNr <> 0 AndAlso intToothNr = .intCToothNr Then
                Dim intCells As Short
                Dim sngCurrentCursorX As Single
                Dim sngCellBorder As Single
                Dim intCell As Short
                Dim y2 As Single

                sngCellBorder = PixelsToTwipsX(1)
                intCells = GetNumberOfCells(.intCExamineType)
                ' Cursor markieren
                If .intCExamineType = EnumExamine.opExPLI Or .intCExamineType = EnumExamine.opExGI Then
                    ' And binds tighter than Or, so this reads (HalfSize And UpperJaw) Or Not
                    ' HalfSize. In half-size mode only the upper jaw gets a PLI/GI cursor.
                    If HalfSize = True And UpperJaw = True Or HalfSize = False Then

                        intCell = 1
                        sngCurrentCursorX = .sngCX1
                        Do While intCell <= 4
                            ' intCPLIGIPos 1 to 4 picks a quarter cell in the upper half and 5 to
                            ' 8 picks the same quarter in the lower half. Setting intCell to 4
                            ' ends the loop after this pass. Example: position 6 matches at
                            ' intCell 2, so the mark starts one quarter width right of sngCX1, in
                            ' the lower half.
                            If intCell = .intCPLIGIPos Or intCell = .intCPLIGIPos - 4 Then
                                intCell = 4
                                If .intCPLIGIPos < 5 Then
                                    MarkCurrentMeasure(sngCurrentCursorX, .sngCY1, sngCurrentCursorX + ((.sngCX2 - .sngCX1) / 4), (((.sngCY2 - .sngCY1) / 2) + .sngCY1), New Pen(Color.Blue, 3))
                                Else
                                    y2 = (((.sngCY2 - .sngCY1) / 2) + .sngCY1)
                                    MarkCurrentMeasure(sngCurrentCursorX, y2, sngCurrentCursorX + ((.sngCX2 - .sngCX1) / 4), y2 + ((.sngCY2 - .sngCY1) / 2), New Pen(Color.Blue, 3))
                                End If
                            End If
                            sngCurrentCursorX = sngCurrentCursorX + ((.sngCX2 - .sngCX1) / 4)

                            intCell = CShort(intCell + 1)
                        Loop
                    End If

                ElseIf .intCExamineType = EnumExamine.opExInv Or _
                        .intCExamineType = EnumExamine.opExMob Or _
                        .intCExamineType = EnumExamine.opExSubCalculus Or _
                        .intCExamineType = EnumExamine.opExSupraCalculus Or _
                        (.intCExamineType = EnumExamine.opExAdvInv And .intCCell = 2) Then
                    MarkCurrentMeasure(.sngCX1, .sngCY1, .sngCX4, .sngCY2, New Pen(Color.Blue, 3))
                ' Advanced invasion cell 2 is already caught above and marks the full width. For
                ' cell 1 the half up to sngCX2 is used only when sngCX2 is above zero, otherwise
                ' the full width. Any other cell number marks X3 to X4.
                ElseIf .intCExamineType = EnumExamine.opExAdvInv Then
                    If .intCCell = 1 Then
                        If .sngCX2 > 0 Then
                            MarkCurrentMeasure(.sngCX1, .sngCY1, .sngCX2, .sngCY2, New Pen(Color.Blue, 3))
                        Else
                            MarkCurrentMeasure(.sngCX1, .sngCY1, .sngCX4, .sngCY2, New Pen(Color.Blue, 3))
                        End If
                    Else
                        MarkCurrentMeasure(.sngCX3, .sngCY1, .sngCX4, .sngCY2, New Pen(Color.Blue, 3))
                    End If
                Else
                    Select Case .intCCell
                        Case 1
                            MarkCurrentMeasure(.sngCX1, .sngCY1, .sngCX2, .sngCY2, New Pen(Color.Blue, 3))
                        Case 2
                            ' The middle cell is widened by one pixel (sngCellBorder in twips) so
                            ' the highlight also covers the border line on its right.
                            MarkCurrentMeasure(.sngCX2, .sngCY1, .sngCX3 + sngCellBorder, .sngCY2, New Pen(Color.Blue, 3))
                        Case Else
                            MarkCurrentMeasure(.sngCX3, .sngCY1, .sngCX4, .sngCY2, New Pen(Color.Blue, 3))
                    End Select
                End If
            End If
        End With

        Exit Sub

MarkTooth_Error:
        RaiseEvent ActiveXControlError(Me, New ParodGraph.ActiveXControlErrorEventArgs("ParodGraphCtrl2", "MarkTooth", Err()))

    End Sub

    ''' <summary>
    ''' Sends focus back to the control so the highlight label never keeps keyboard focus.
    ''' </summary>
    Private Sub Label1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.GotFocus
        Me.Focus()
    End Sub

    Private Sub Label1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseDown
        ' Integer division turns the WinForms flags into VB6-style codes. MouseButtons.Left
        ' (&H100000) gives 1, Right gives 2 and Middle gives 4. XButton1 and XButton2 give 8 and
        ' 16.
        Dim button As Short = e.Button \ &H100000
        ' Likewise Keys.Shift (&H10000) gives 1, Control gives 2 and Alt gives 4, and combined
        ' modifiers add up, so Shift+Ctrl gives 3.
        Dim shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim x As Single = CSng(PixelsToTwipsX(e.X))
        Dim y As Single = CSng(PixelsToTwipsY(e.Y))
        ' Event coordinates are twips relative to the whole control, so the label's own offset is
        ' added to the click point inside the label.
        RaiseEvent MouseDown(Me, New MouseDownEventArgs(button, shift, x + PixelsToTwipsX(Me.Label1.Left), y + PixelsToTwipsX(Me.Label1.Top)))
    End Sub

End Class
