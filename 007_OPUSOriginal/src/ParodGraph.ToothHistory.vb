' Paints the history view for one tooth onto picParod. A fresh bitmap replaces the old image, a
' header of column numbers 1 to 6 is drawn, and each enabled examination row is stacked downward
' beneath it. PaintGraphicToothHistory is the only public entry point; it keeps a running Y
' position in twips and passes it ByRef to each private row painter, which draws its cells and
' moves that Y past its own height, after which the caller adds a fixed 150 gap. Each painter
' reads its own row of strValue (0 Inv, 1 Mob, 2 both calculus rows, 4 AdvInv, 5 plaque) and
' leaves a column empty for "-" or "X". All painters share one horizontal grid: the width minus a
' 250 margin on each side is split into six equal slots, and cells are placed relative to each
' slot's centre.
Imports System.Drawing.Text
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class ParodGraph
    Inherits System.Windows.Forms.UserControl

#Region "Properties"

    ' Private variable(s).
#End Region

#Region "Events"

#End Region

#Region "Global Textgraphic data "

#End Region

#Region "Constants - ParodGraph method(s)"

    ' Cell height preferences.

#End Region

#Region "Methods - ParodGraph of Tooth"

    ''' <summary>
    ''' Builds the whole picture for one tooth. intToothNr selects which involvement rows apply, and
    ''' strValue holds the examination values by row and column. The Row* flags, BPLIGI,
    ''' InvolmAdvanced and ShowFurc1525 decide which rows appear. The space left below those rows is
    ''' split into two periodontal halves drawn with the same sequence of painters. Any runtime
    ''' error jumps to the handler at the end, which raises ActiveXControlError instead of throwing.
    ''' </summary>
    Public Sub PaintGraphicToothHistory(ByRef intToothNr As Short, ByRef strValue(,) As String)
        On Error GoTo ErrPaintGraphicToothHistory
        ' All sizes are in twips: cells are 250 wide, the header is drawn 50 down, and 150
        ' (sngCellHeightTand) separates stacked rows. The cell height comes from
        ' constSngCellHeight.
        Dim sngCellWidth As Single = 250
        Dim sngCellHeight As Single = constSngCellHeight
        Dim sngSpace As Single = 50
        Dim sngRowHeight As Single
        Dim sngCellHeightTand As Single = 150

        Label1.Visible = False

        With picParod

            ' A blank bitmap the size of the control replaces the image, and the previous image is
            ' read out first and then disposed, so each repaint starts empty and the old bitmap's
            ' resources are released.
            Dim cTempPic2 As Image = New Bitmap(picParod.Width, picParod.Height)
            Dim temp As Image = picParod.Image
            If temp IsNot Nothing Then temp.Dispose()
            picParod.Image = cTempPic2

            ' The colour settings are OLE colour values, converted here with
            ' ColorTranslator.FromOle.
            .BackColor = System.Drawing.ColorTranslator.FromOle(ToothHistoryBackColour)
            .ForeColor = System.Drawing.ColorTranslator.FromOle(ToothHistoryTextColour)

            ' The number of perio fields per half is 1 for 2-point registration, 2 for 4-point and
            ' 3 for any other type. The second-half perio painters receive it as their last
            ' argument, where the first half passes 0.
            Dim intNumberOfPerioFields As Short
            Select Case TypeOfRegistration
                Case EnumTypeOfPerioRegistration.op2Point : intNumberOfPerioFields = 1
                Case EnumTypeOfPerioRegistration.op4Point : intNumberOfPerioFields = 2
                Case Else : intNumberOfPerioFields = 3
            End Select

            Dim fntFont As Font
            fntFont = New Font(strFontFamily, 9, FontStyle.Regular)

            Dim sngCellSpaceWidth As Single
            ' Six equal column slots fill the width minus 250 on each side. Example: a width of
            ' 3500 twips gives slots of 500, so column 1 is centred at 500 and column 6 at 3000,
            ' and a 250-wide cell in column 1 spans 375 to 625.
            sngCellSpaceWidth = ((PixelsToTwipsX(.Width) - 500) / 6)

            ' Select Case True runs only the first true case. The plaque-style header is therefore
            ' drawn only when none of Mob, Inv, SubCalculus or SupraCalculus is shown. The two
            ' headers differ only in how far each number is shifted left of the cell centre:
            ' textWidth/6 versus the full textWidth.
            Select Case True
                Case RowMob, RowInv, RowSubCalculus, RowSupraCalculus
                    Dim sngLeftCellPos As Single
                    Dim sngRightCellPos As Single
                    Dim intColumnIndex As Short
                    For intColumnIndex = 1 To 6
                        sngLeftCellPos = (250 + (sngCellSpaceWidth / 2)) + (sngCellSpaceWidth * (intColumnIndex - 1)) - (sngCellWidth / 2)
                        sngRightCellPos = sngLeftCellPos + sngCellWidth
                        DrawParodString(intColumnIndex.ToString, fntFont, ColorTranslator.FromOle(ToothHistoryTextColour), sngLeftCellPos + (((sngRightCellPos - sngLeftCellPos) / 2) - (textWidth / 6)), sngSpace)
                    Next
                Case RowPlaque
                    If BPLIGI = False Then
                        Dim sngLeftCellPos As Single
                        Dim sngRightCellPos As Single
                        Dim intColumnIndex As Short
                        For intColumnIndex = 1 To 6
                            sngLeftCellPos = (250 + (sngCellSpaceWidth / 2)) + (sngCellSpaceWidth * (intColumnIndex - 1)) - (sngCellWidth / 2)
                            sngRightCellPos = sngLeftCellPos + sngCellWidth
                            DrawParodString(intColumnIndex.ToString, fntFont, ColorTranslator.FromOle(ToothHistoryTextColour), sngLeftCellPos + (((sngRightCellPos - sngLeftCellPos) / 2) - (textWidth)), sngSpace)
                        Next
                    End If
            End Select
            fntFont.Dispose()

            ' The first row starts below the header, at 50 plus 1.25 text heights.
            sngRowHeight = sngSpace + (textHeight * 1.25)

            ' Each painter moves sngRowHeight down by its own height through the ByRef argument;
            ' the 150 added here is the gap before the next row.
            If RowMob Then
                PaintGraphicMobToothHistory(sngRowHeight, sngCellWidth, sngCellHeight, strValue)
                sngRowHeight = sngRowHeight + sngCellHeightTand
            End If

            ' Which involvement rows appear depends on the tooth number. For 16–18, 26–28, 36–38
            ' and 46–48 the advanced row (when InvolmAdvanced is set) comes first, and the plain
            ' row follows below it because both move the same Y. For 14 and 24 only the advanced
            ' row is drawn, but the gap is added even when that row is not. For 15 and 25 the row
            ' and its gap appear only when ShowFurc1525 and InvolmAdvanced are both set. Any other
            ' tooth gets nothing.
            If RowInv Then
                Select Case intToothNr
                    Case 16 To 18, 26 To 28, 36 To 38, 46 To 48
                        If InvolmAdvanced Then
                            PaintGraphicAdvInvToothHistory(sngRowHeight, sngCellWidth, sngCellHeight, intToothNr, strValue)
                        End If
                        PaintGraphicInvToothHistory(sngRowHeight, sngCellWidth, sngCellHeight, intToothNr, strValue)
                        sngRowHeight = sngRowHeight + sngCellHeightTand
                    Case 14, 24
                        If InvolmAdvanced Then
                            PaintGraphicAdvInvToothHistory(sngRowHeight, sngCellWidth, sngCellHeight, intToothNr, strValue)
                        End If
                        sngRowHeight = sngRowHeight + sngCellHeightTand
                    Case 15, 25
                        If ShowFurc1525 And InvolmAdvanced Then
                            PaintGraphicAdvInvToothHistory(sngRowHeight, sngCellWidth, sngCellHeight, intToothNr, strValue)
                            sngRowHeight = sngRowHeight + sngCellHeightTand
                        End If
                End Select

            End If

            If RowSubCalculus Then
                PaintGraphicSubCalculusToothHistory(sngRowHeight, sngCellWidth, sngCellHeight, strValue)
                sngRowHeight = sngRowHeight + sngCellHeightTand
            End If
            If RowSupraCalculus Then
                PaintGraphicSupraCalculusToothHistory(sngRowHeight, sngCellWidth, sngCellHeight, strValue)
                sngRowHeight = sngRowHeight + sngCellHeightTand
            End If

            ' Plaque is skipped while BPLIGI is set, which matches the choice of header above.
            If RowPlaque And BPLIGI = False Then
                PaintGraphicPlaqueToothHistory(sngRowHeight, sngCellWidth, sngCellHeight, intToothNr, strValue)
                sngRowHeight = sngRowHeight + sngCellHeightTand
            End If


            ' The Y reached here is where the perio area begins. It is saved so that the height
            ' taken by the first-half rows can be measured afterwards.
            Dim sngRowHeightPerio As Single
            sngRowHeightPerio = sngRowHeight
            Dim sngEditPerioHeight As Single
            ' Each of the two perio halves gets half of the height left below this point, less two
            ' 150 gaps. Example: a control 6000 twips tall with rows ending at 1200 gives (4800 /
            ' 2) - 300 = 2100 per half.
            sngEditPerioHeight = ((PixelsToTwipsY(picParod.Height) - sngRowHeight) / 2) - (sngCellHeightTand * 2)

            ' First half: surfaces, then the optional Ret, Suppuration and Bleeding rows, all
            ' passed 0 as their last argument. Bleeding is again suppressed by BPLIGI.
            PrintSurfacesToothHistory(sngRowHeight, intToothNr, 1)
            If RowRet Then
                PaintGraphicRetToothHistory(sngRowHeight, sngCellWidth, sngCellHeight, strValue, 0)
            End If

            If RowSuppuration Then
                PaintGraphicSuppurationToothHistory(sngRowHeight, sngCellWidth, sngCellHeight, strValue, 0)
            End If
            If RowBleeding And BPLIGI = False Then
                PaintGraphicBleedingToothHistory(sngRowHeight, sngCellWidth, sngCellHeight, strValue, 0)
            End If

            ' Whatever height those rows added to sngRowHeight is subtracted from the pocket area,
            ' so the first half's rows and its pocket graph together stay within the share
            ' computed above. The reduced value is then reused unchanged for the second half.
            sngEditPerioHeight = (sngEditPerioHeight - (sngRowHeight - sngRowHeightPerio))

            PaintGraphicPocketToothHistory(sngRowHeight, sngCellWidth, sngEditPerioHeight, strValue, 0)

            ' The second half starts after one gap and repeats the same sequence, this time
            ' passing the perio field count instead of 0.
            sngRowHeight = sngRowHeight + sngCellHeightTand
            PrintSurfacesToothHistory(sngRowHeight, intToothNr, 2)
            If RowRet Then
                PaintGraphicRetToothHistory(sngRowHeight, sngCellWidth, sngCellHeight, strValue, intNumberOfPerioFields)
            End If
            If RowSuppuration Then
                PaintGraphicSuppurationToothHistory(sngRowHeight, sngCellWidth, sngCellHeight, strValue, intNumberOfPerioFields)
            End If
            If RowBleeding And BPLIGI = False Then
                PaintGraphicBleedingToothHistory(sngRowHeight, sngCellWidth, sngCellHeight, strValue, intNumberOfPerioFields)
            End If
            PaintGraphicPocketToothHistory(sngRowHeight, sngCellWidth, sngEditPerioHeight, strValue, intNumberOfPerioFields)
        End With
        ' Exit Sub keeps the normal path from falling into the error handler.
        Exit Sub

ErrPaintGraphicToothHistory:
        ' Err is sent together with the control and method names so the host can report the
        ' failure. Any rows drawn before the error remain on the bitmap.
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "PaintGraphicToothHistory", Err))
    End Sub

    ' Draw Inv picture in ruler.
    Private Sub PaintGraphicInvToothHistory(ByRef sngBeginY As Single, ByVal sngCellWidth As Single, ByVal sngCellHeight As Single, ByVal intToothNr As Short, ByRef strValue(,) As String)
        ' Draws the plain involvement row from strValue row 0: one centred cell per column, each
        ' labelled with a surface name on its left, and the Inv caption at both ends of the row.
        Dim fntRoman As New Font("Times New Roman", 9, FontStyle.Regular)
        Dim sngCellSpaceWidth As Single
        Dim intColumnIndex As Short
        Dim sngLeftCellPos As Single
        Dim sngRightCellPos As Single
        Dim fntFont As Font
        fntFont = New Font(strFontFamily, 9, FontStyle.Regular)

        With picParod
            sngCellSpaceWidth = ((PixelsToTwipsX(.Width) - 500) / 6)
            For intColumnIndex = 1 To 6
                sngLeftCellPos = (250 + (sngCellSpaceWidth / 2)) + (sngCellSpaceWidth * (intColumnIndex - 1)) - (sngCellWidth / 2)
                sngRightCellPos = sngLeftCellPos + sngCellWidth
                ' "-" and "X" leave the column empty. Any other value draws the cell, even one
                ' that is not a number, and Val of that value then decides which numeral is shown.
                Select Case strValue(0, intColumnIndex - 1)
                    Case "-", "X"
                        ' Not examined
                    Case Else
                        DrawParodString(GetSurfaceName(EnumExamine.opExInv, 2, 1, 18), fntFont, Color.Black, sngLeftCellPos - 150, sngBeginY)
                        DrawParodRectangleFilled(sngLeftCellPos, sngBeginY, sngRightCellPos, sngBeginY + sngCellHeight, ColorTranslator.FromOle(ToothHistoryBackColourCells))
                        DrawParodRectangle(sngLeftCellPos, sngBeginY, sngRightCellPos, sngBeginY + sngCellHeight, 1)
                        ' Val gives 0 for empty or non-numeric text, which leaves the cell blank.
                        ' 3 shows III, 2 shows II, and every other non-zero value, including 1, 4
                        ' or a negative number, shows I. The shift left of centre grows with the
                        ' numeral's width: textWidth/3, /5 and /6.
                        If Val(strValue(0, intColumnIndex - 1)) Then
                            Select Case Val(strValue(0, intColumnIndex - 1))
                                Case 3
                                    DrawParodString("III", fntRoman, Color.Black, sngLeftCellPos + (((sngRightCellPos - sngLeftCellPos) / 2) - (textWidth / 3)), sngBeginY)
                                Case 2
                                    DrawParodString("II", fntRoman, Color.Black, sngLeftCellPos + (((sngRightCellPos - sngLeftCellPos) / 2) - (textWidth / 5)), sngBeginY)
                                Case Else
                                    DrawParodString("I", fntRoman, Color.Black, sngLeftCellPos + (((sngRightCellPos - sngLeftCellPos) / 2) - (textWidth / 6)), sngBeginY)
                            End Select
                        End If
                End Select
            Next
            ' The row caption is drawn once at the left margin, ending near 400 twips, and again
            ' 450 twips in from the right edge.
            DrawParodString(Inv, fntFont, Color.Black, 400 - textWidth, sngBeginY)
            DrawParodString(Inv, fntFont, Color.Black, PixelsToTwipsX(.Width) - 450, sngBeginY)
            fntFont.Dispose()
            fntRoman.Dispose()

        End With
        ' Moves the caller's Y past this row; the caller adds the gap after it.
        sngBeginY = sngBeginY + sngCellHeight
    End Sub

    ' Draw AdvInv picture in ruler.
    Private Sub PaintGraphicAdvInvToothHistory(ByRef sngBeginY As Single, ByVal sngCellWidth As Single, ByVal sngCellHeight As Single, ByVal intToothNr As Short, ByRef strValue(,) As String)
        ' Draws the advanced involvement row from strValue row 4, using intStrValueIndex, which
        ' starts at 0, to consume the entries in order. Teeth 14–18 and 24–28 get two cells per
        ' column and use 12 entries; every other tooth gets one centred cell per column and uses
        ' 6. No row caption is drawn.
        Dim sngCellSpaceWidth As Single
        Dim intColumnIndex As Short
        Dim sngRightCellPos As Single
        Dim sngLeftCellPos As Single
        Dim sngCellCenterPos As Single
        Dim intStrValueIndex As Short
        Dim fntFont As Font
        fntFont = New Font(strFontFamily, 9, FontStyle.Regular)
        Dim fntRoman As New Font("Times New Roman", 9, FontStyle.Regular)


        With picParod
            Select Case intToothNr
                Case 14 To 18, 24 To 28
                    sngCellSpaceWidth = ((PixelsToTwipsX(.Width) - 500) / 6)
                    For intColumnIndex = 1 To 6
                        ' The two cells sit on either side of the column centre with half a cell
                        ' width between them. Example: a centre of 500 and a width of 250 give a
                        ' left cell from 187.5 to 437.5 and a right cell from 562.5 to 812.5.
                        sngCellCenterPos = (250 + (sngCellSpaceWidth / 2)) + (sngCellSpaceWidth * (intColumnIndex - 1))
                        sngLeftCellPos = sngCellCenterPos - (sngCellWidth * 1.25)
                        sngRightCellPos = sngLeftCellPos + sngCellWidth

                        ' The left cell reads the even entry and is labelled on its left; numerals
                        ' follow the same Val rule as the plain involvement row.
                        Select Case strValue(4, intStrValueIndex)
                            Case "-", "X"
                                ' Not examined
                            Case Else
                                DrawParodString(GetSurfaceName(EnumExamine.opExAdvInv, 1, 1, 18), fntFont, Color.Black, sngLeftCellPos - 150, sngBeginY)
                                DrawParodRectangleFilled(sngLeftCellPos, sngBeginY, sngRightCellPos, sngBeginY + sngCellHeight, ColorTranslator.FromOle(ToothHistoryBackColourCells))
                                DrawParodRectangle(sngLeftCellPos, sngBeginY, sngRightCellPos, sngBeginY + sngCellHeight, 1)
                                If Val(strValue(4, intStrValueIndex)) Then
                                    Select Case Val(strValue(4, intStrValueIndex))
                                        Case 3
                                            DrawParodString("III", fntRoman, Color.Black, sngLeftCellPos + (((sngRightCellPos - sngLeftCellPos) / 2) - (textWidth / 3)), sngBeginY)
                                        Case 2
                                            DrawParodString("II", fntRoman, Color.Black, (sngLeftCellPos + (((sngRightCellPos - sngLeftCellPos) / 2) - (textWidth / 5.5))), sngBeginY)
                                        Case Else
                                            DrawParodString("I", fntRoman, Color.Black, sngLeftCellPos + (((sngRightCellPos - sngLeftCellPos) / 2) - (textWidth / 6)), sngBeginY)
                                    End Select
                                End If
                        End Select

                        ' The index moves on even when the entry was "-" or "X", so column n
                        ' always reads entries 2n-2 and 2n-1.
                        intStrValueIndex = intStrValueIndex + 1
                        sngLeftCellPos = sngCellCenterPos + (sngCellWidth * 0.25)
                        sngRightCellPos = sngLeftCellPos + sngCellWidth

                        Select Case strValue(4, intStrValueIndex)
                            Case "-", "X"
                                ' Not examined
                            Case Else
                                ' The right cell's label is placed 25 twips past its right edge
                                ' rather than on its left.
                                DrawParodString(GetSurfaceName(EnumExamine.opExAdvInv, 3, 1, 18), fntFont, Color.Black, sngRightCellPos + 25, sngBeginY)
                                DrawParodRectangleFilled(sngLeftCellPos, sngBeginY, sngRightCellPos, sngBeginY + sngCellHeight, ColorTranslator.FromOle(ToothHistoryBackColourCells))
                                DrawParodRectangle(sngLeftCellPos, sngBeginY, sngRightCellPos, sngBeginY + sngCellHeight, 1)
                                If Val(strValue(4, intStrValueIndex)) Then
                                    Select Case Val(strValue(4, intStrValueIndex))
                                        Case 3
                                            DrawParodString("III", fntRoman, Color.Black, sngLeftCellPos + (((sngRightCellPos - sngLeftCellPos) / 2) - (textWidth / 3)), sngBeginY)
                                        Case 2
                                            DrawParodString("II", fntRoman, Color.Black, (sngLeftCellPos + (((sngRightCellPos - sngLeftCellPos) / 2) - (textWidth / 5.5))), sngBeginY)
                                        Case Else
                                            DrawParodString("I", fntRoman, Color.Black, sngLeftCellPos + (((sngRightCellPos - sngLeftCellPos) / 2) - (textWidth / 6)), sngBeginY)
                                    End Select
                                End If
                        End Select
                        intStrValueIndex = intStrValueIndex + 1

                    Next
                Case Else
                    ' One centred cell per column, reading entries 0 to 5. The surface label for
                    ' teeth 31–48 differs from the one used for all other teeth.
                    sngCellSpaceWidth = ((PixelsToTwipsX(.Width) - 500) / 6)
                    For intColumnIndex = 1 To 6
                        sngCellCenterPos = (250 + (sngCellSpaceWidth / 2)) + (sngCellSpaceWidth * (intColumnIndex - 1))
                        sngLeftCellPos = sngCellCenterPos - (sngCellWidth / 2)
                        sngRightCellPos = sngLeftCellPos + sngCellWidth

                        Select Case strValue(4, intStrValueIndex)
                            Case "-", "X"
                                ' Not examined
                            Case Else
                                Select Case intToothNr
                                    Case 31 To 48
                                        DrawParodString(GetSurfaceName(EnumExamine.opExAdvInv, 2, 4, 48), fntFont, Color.Black, sngLeftCellPos - 150, sngBeginY)
                                    Case Else
                                        DrawParodString(GetSurfaceName(EnumExamine.opExAdvInv, 2, 1, 18), fntFont, Color.Black, sngLeftCellPos - 150, sngBeginY)
                                End Select
                                DrawParodRectangleFilled(sngLeftCellPos, sngBeginY, sngRightCellPos, sngBeginY + sngCellHeight, ColorTranslator.FromOle(ToothHistoryBackColourCells))
                                DrawParodRectangle(sngLeftCellPos, sngBeginY, sngRightCellPos, sngBeginY + sngCellHeight, 1)
                                If Val(strValue(4, intStrValueIndex)) Then
                                    Select Case Val(strValue(4, intStrValueIndex))
                                        Case 3
                                            DrawParodString("III", fntRoman, Color.Black, sngLeftCellPos + (((sngRightCellPos - sngLeftCellPos) / 2) - (textWidth / 3)), sngBeginY)
                                        Case 2
                                            DrawParodString("II", fntRoman, Color.Black, (sngLeftCellPos + (((sngRightCellPos - sngLeftCellPos) / 2) - (textWidth / 5.5))), sngBeginY)
                                        Case Else
                                            DrawParodString("I", fntRoman, Color.Black, sngLeftCellPos + (((sngRightCellPos - sngLeftCellPos) / 2) - (textWidth / 6)), sngBeginY)
                                    End Select
                                End If
                        End Select
                        ' The increment sits outside the Select Case, so skipped entries still
                        ' advance the index.
                        intStrValueIndex = intStrValueIndex + 1
                    Next
            End Select
            fntFont.Dispose()
            fntRoman.Dispose()


        End With
        sngBeginY = sngBeginY + sngCellHeight
    End Sub

    ' Draw Mob in ruler
    Private Sub PaintGraphicMobToothHistory(ByRef sngBeginY As Single, ByVal sngCellWidth As Single, ByVal sngCellHeight As Single, ByRef strValue(,) As String)
        ' Draws the Mob row from strValue row 1. Each examined value is written as text in a
        ' centred cell with no Val check, so an empty string still draws an empty cell. The Mob
        ' caption appears at both ends of the row.
        Dim sngCellSpaceWidth As Single
        Dim intColumnIndex As Short
        Dim sngLeftCellPos As Single
        Dim sngRightCellPos As Single
        Dim fntFont As Font
        fntFont = New Font(strFontFamily, 9, FontStyle.Regular)

        With picParod
            sngCellSpaceWidth = ((PixelsToTwipsX(.Width) - 500) / 6)
            For intColumnIndex = 1 To 6
                sngLeftCellPos = (250 + (sngCellSpaceWidth / 2)) + (sngCellSpaceWidth * (intColumnIndex - 1)) - (sngCellWidth / 2)
                sngRightCellPos = sngLeftCellPos + sngCellWidth
                ' "-" and "X" leave the column empty.
                Select Case strValue(1, intColumnIndex - 1)
                    Case "-", "X"
                    Case Else
                        DrawParodRectangleFilled(sngLeftCellPos, sngBeginY, sngRightCellPos, sngBeginY + sngCellHeight, ColorTranslator.FromOle(ToothHistoryBackColourCells))
                        DrawParodRectangle(sngLeftCellPos, sngBeginY, sngRightCellPos, sngBeginY + sngCellHeight, 1)
                        DrawParodString(strValue(1, intColumnIndex - 1), fntFont, Color.Black, sngLeftCellPos + (((sngRightCellPos - sngLeftCellPos) / 2) - (textWidth / 3.5)), sngBeginY)
                End Select
            Next
            DrawParodString(Mob, fntFont, Color.Black, 400 - textWidth, sngBeginY)
            DrawParodString(Mob, fntFont, Color.Black, PixelsToTwipsX(.Width) - 450, sngBeginY)
            fntFont.Dispose()
        End With
        sngBeginY = sngBeginY + sngCellHeight
    End Sub

    ' Draw SubCalculus picture in ruler.
    Private Sub PaintGraphicSubCalculusToothHistory(ByRef sngBeginY As Single, ByVal sngCellWidth As Single, ByVal sngCellHeight As Single, ByRef strValue(,) As String)
        ' Draws the SubCalculus row from strValue row 2. Each examined column gets a cell, and a
        ' value whose Val is non-zero adds image 2 of ImgListBlood, sized 8 by 9 pixels, at the
        ' centre of the cell.
        Dim sngCellSpaceWidth As Single
        Dim intColumnIndex As Short
        Dim sngLeftCellPos As Single
        Dim sngRightCellPos As Single
        Dim sngImageWidth As Single
        Dim sngImageHeight As Single
        Dim fntFont As Font
        fntFont = New Font(strFontFamily, 9, FontStyle.Regular)

        With picParod
            sngCellSpaceWidth = ((PixelsToTwipsX(.Width) - 500) / 6)
            For intColumnIndex = 1 To 6
                sngLeftCellPos = (250 + (sngCellSpaceWidth / 2)) + (sngCellSpaceWidth * (intColumnIndex - 1)) - (sngCellWidth / 2)
                sngRightCellPos = sngLeftCellPos + sngCellWidth
                Select Case strValue(2, intColumnIndex - 1)
                    Case "-", "X"
                        ' Not examined
                    Case Else
                        DrawParodRectangleFilled(sngLeftCellPos, sngBeginY, sngRightCellPos, sngBeginY + sngCellHeight, ColorTranslator.FromOle(ToothHistoryBackColourCells))
                        .ForeColor = ColorTranslator.FromOle(ToothHistoryTextColour)
                        DrawParodRectangle(sngLeftCellPos, sngBeginY, sngRightCellPos, sngBeginY + sngCellHeight, 1)
                        If Val(strValue(2, intColumnIndex - 1)) Then
                            sngImageWidth = 8
                            sngImageHeight = 9
                            ' The image is centred by converting its size to twips and adding half
                            ' the spare space to the cell's left and top. Example: if 8 pixels
                            ' convert to 120 twips, a 250-wide cell places the image 65 twips in
                            ' from its left edge.
                            DrawParodImage(ImgListBlood.Images(2), ((sngRightCellPos - sngLeftCellPos - PixelsToTwipsX(sngImageWidth)) / 2) + sngLeftCellPos, ((sngCellHeight - PixelsToTwipsX(sngImageHeight)) / 2) + sngBeginY, sngImageWidth, sngImageHeight)
                        End If
                End Select
            Next
            DrawParodString(SubCalculus, fntFont, Color.Black, 400 - textWidth, sngBeginY)
            DrawParodString(SubCalculus, fntFont, Color.Black, PixelsToTwipsX(.Width) - 450, sngBeginY)
            fntFont.Dispose()
        End With
        sngBeginY = sngBeginY + sngCellHeight
    End Sub
    ' Draw SupraCalculus picture in ruler.
    Private Sub PaintGraphicSupraCalculusToothHistory(ByRef sngBeginY As Single, ByVal sngCellWidth As Single, ByVal sngCellHeight As Single, ByRef strValue(,) As String)
        ' Uses the same layout as SubCalculus and reads the same strValue row 2, but marks
        ' non-zero values with image 3 of ImgListBlood.
        Dim sngCellSpaceWidth As Single
        Dim intColumnIndex As Short
        Dim sngLeftCellPos As Single
        Dim sngRightCellPos As Single
        Dim sngImageWidth As Single
        Dim sngImageHeight As Single
        Dim fntFont As Font
        fntFont = New Font(strFontFamily, 9, FontStyle.Regular)

        With picParod

            sngCellSpaceWidth = ((PixelsToTwipsX(.Width) - 500) / 6)
            For intColumnIndex = 1 To 6
                sngLeftCellPos = (250 + (sngCellSpaceWidth / 2)) + (sngCellSpaceWidth * (intColumnIndex - 1)) - (sngCellWidth / 2)
                sngRightCellPos = sngLeftCellPos + sngCellWidth
                Select Case strValue(2, intColumnIndex - 1)
                    Case "-", "X"
                        ' Not examined
                    Case Else
                        DrawParodRectangleFilled(sngLeftCellPos, sngBeginY, sngRightCellPos, sngBeginY + sngCellHeight, ColorTranslator.FromOle(ToothHistoryBackColourCells))
                        DrawParodRectangle(sngLeftCellPos, sngBeginY, sngRightCellPos, sngBeginY + sngCellHeight, 1)
                        If Val(strValue(2, intColumnIndex - 1)) Then
                            sngImageWidth = 8
                            sngImageHeight = 9
                            ' Centres the image the same way as in the SubCalculus row.
                            DrawParodImage(ImgListBlood.Images(3), ((sngRightCellPos - sngLeftCellPos - PixelsToTwipsX(sngImageWidth)) / 2) + sngLeftCellPos, ((sngCellHeight - PixelsToTwipsX(sngImageHeight)) / 2) + sngBeginY, sngImageWidth, sngImageHeight)
                        End If
                End Select
            Next
            DrawParodString(SupraCalculus, fntFont, Color.Black, 400 - textWidth, sngBeginY)
            DrawParodString(SupraCalculus, fntFont, Color.Black, PixelsToTwipsX(.Width) - 450, sngBeginY)

            fntFont.Dispose()
        End With
        sngBeginY = sngBeginY + sngCellHeight
    End Sub

    ' Draw Plaque picture in ruler.
    Private Sub PaintGraphicPlaqueToothHistory(ByRef sngBeginY As Single, ByVal sngCellWidth As Single, ByVal sngCellHeight As Single, ByVal intToothNr As Short, ByRef strValue(,) As String)
        ' Draws the plaque row as a cross of up to four cells per column from strValue row 5, four
        ' entries per column. Entry +1 goes on top, +0 on the left and +3 on the right of the
        ' middle line, and +2 at the bottom. The top and bottom cells appear only when the
        ' registration type is not 2-point.
        Dim sngCellSpaceWidth As Single
        Dim sngRowHeight As Single
        Dim intColumnIndex As Short
        Dim sngCellCenterPos As Single
        Dim sngLeftCellPos As Single
        Dim sngRightCellPos As Single
        Dim sngTextRowPos As Single
        Dim intStrValueIndex As Short
        Dim fntFont As Font
        fntFont = New Font(strFontFamily, 9, FontStyle.Regular)


        With picParod
            sngCellSpaceWidth = ((PixelsToTwipsX(.Width) - 500) / 6)
            ' sngRowHeight holds the row's starting Y so that every column restarts there. The
            ' caller's Y is therefore set by the last column only.
            sngRowHeight = sngBeginY
            For intColumnIndex = 1 To 6
                sngBeginY = sngRowHeight
                sngCellCenterPos = (250 + (sngCellSpaceWidth / 2)) + (sngCellSpaceWidth * (intColumnIndex - 1))
                sngLeftCellPos = sngCellCenterPos - (sngCellWidth / 2)
                sngRightCellPos = sngLeftCellPos + sngCellWidth
                ' The "-"/"X" test runs before the 2-point test, so those markers skip the cell in
                ' either mode.
                Select Case strValue(5, intStrValueIndex + 1)
                    Case "-", "X"
                        ' Not examined
                    Case Else
                        If TypeOfRegistration <> EnumTypeOfPerioRegistration.op2Point Then
                            Select Case intToothNr
                                Case 31 To 48
                                    DrawParodString(GetSurfaceName(EnumExamine.opExPlaque, 1, 4, 48), fntFont, Color.Black, sngLeftCellPos - 150, sngBeginY)
                                Case Else
                                    DrawParodString(GetSurfaceName(EnumExamine.opExPlaque, 2, 1, 18), fntFont, Color.Black, sngLeftCellPos - 150, sngBeginY)
                            End Select
                            DrawParodRectangleFilled(sngLeftCellPos, sngBeginY, sngRightCellPos, sngBeginY + sngCellHeight, ColorTranslator.FromOle(ToothHistoryBackColourCells))
                            DrawParodRectangle(sngLeftCellPos, sngBeginY, sngRightCellPos, sngBeginY + sngCellHeight, 1)
                            ' An empty value still draws the cell, just without text.
                            If strValue(5, intStrValueIndex + 1) <> "" Then
                                DrawParodString(strValue(5, intStrValueIndex + 1), fntFont, Color.Black, sngLeftCellPos + (((sngRightCellPos - sngLeftCellPos) / 2) - (textWidth / 3.5)), sngBeginY)
                            End If
                        End If
                End Select
                ' The middle line sits 1.25 cell heights lower, and its Y is kept for the row
                ' caption. Example: with a cell height of 200 the three lines are at +0, +250 and
                ' +500, and after the final cell height is added the caller's Y ends 700 below
                ' where it started.
                sngBeginY = sngBeginY + (sngCellHeight * 1.25)
                sngTextRowPos = sngBeginY

                ' The left cell spans from 1.75 to 0.75 cell widths left of centre, leaving a
                ' quarter-cell gap beside the centred top and bottom cells. With width 250 and
                ' centre 500 it runs from 62.5 to 312.5, and the right cell from 687.5 to 937.5.
                sngLeftCellPos = sngCellCenterPos - (sngCellWidth * 1.75)
                sngRightCellPos = sngLeftCellPos + sngCellWidth

                Select Case strValue(5, intStrValueIndex + 0)
                    Case "-", "X"
                        ' Not examined
                    Case Else
                        ' The surface label depends on whether the tooth is in 31–48 and, for
                        ' those teeth, on whether registration is 2-point.
                        Select Case intToothNr
                            Case 31 To 48
                                If TypeOfRegistration = EnumTypeOfPerioRegistration.op2Point Then
                                    DrawParodString(GetSurfaceName(EnumExamine.opExPlaque, 1, 4, 48), fntFont, Color.Black, sngLeftCellPos - 150, sngBeginY)
                                Else
                                    DrawParodString(GetSurfaceName(EnumExamine.opExPlaque, 1, 3, 48), fntFont, Color.Black, sngLeftCellPos - 150, sngBeginY)
                                End If
                            Case Else
                                DrawParodString(GetSurfaceName(EnumExamine.opExPlaque, 1, 1, 18), fntFont, Color.Black, sngLeftCellPos - 150, sngBeginY)
                        End Select
                        DrawParodRectangleFilled(sngLeftCellPos, sngBeginY, sngRightCellPos, sngBeginY + sngCellHeight, ColorTranslator.FromOle(ToothHistoryBackColourCells))
                        DrawParodRectangle(sngLeftCellPos, sngBeginY, sngRightCellPos, sngBeginY + sngCellHeight, 1)
                        If strValue(5, intStrValueIndex + 0) <> "" Then
                            DrawParodString(strValue(5, intStrValueIndex + 0), fntFont, Color.Black, sngLeftCellPos + (((sngRightCellPos - sngLeftCellPos) / 2) - (textWidth / 3.5)), sngBeginY)
                        End If
                End Select

                sngLeftCellPos = sngCellCenterPos + (sngCellWidth * 0.75)
                sngRightCellPos = sngLeftCellPos + sngCellWidth

                Select Case strValue(5, intStrValueIndex + 3)
                    Case "-", "X"
                        ' Not examined
                    Case Else
                        ' As on the left, the right cell's label choice for teeth 31–48 depends on
                        ' the 2-point test; the label is drawn 25 twips past the cell's right
                        ' edge.
                        Select Case intToothNr
                            Case 31 To 48
                                If TypeOfRegistration = EnumTypeOfPerioRegistration.op2Point Then
                                    DrawParodString(GetSurfaceName(EnumExamine.opExPlaque, 2, 3, 48), fntFont, Color.Black, sngRightCellPos + 25, sngBeginY)
                                Else
                                    DrawParodString(GetSurfaceName(EnumExamine.opExPlaque, 2, 4, 48), fntFont, Color.Black, sngRightCellPos + 25, sngBeginY)
                                End If
                            Case Else
                                DrawParodString(GetSurfaceName(EnumExamine.opExPlaque, 2, 2, 18), fntFont, Color.Black, sngRightCellPos + 25, sngBeginY)
                        End Select
                        DrawParodRectangleFilled(sngLeftCellPos, sngBeginY, sngRightCellPos, sngBeginY + sngCellHeight, ColorTranslator.FromOle(ToothHistoryBackColourCells))
                        DrawParodRectangle(sngLeftCellPos, sngBeginY, sngRightCellPos, sngBeginY + sngCellHeight, 1)
                        If strValue(5, intStrValueIndex + 3) <> "" Then
                            DrawParodString(strValue(5, intStrValueIndex + 3), fntFont, Color.Black, sngLeftCellPos + (((sngRightCellPos - sngLeftCellPos) / 2) - (textWidth / 3.5)), sngBeginY)
                        End If
                End Select

                sngBeginY = sngBeginY + (sngCellHeight * 1.25)

                sngLeftCellPos = sngCellCenterPos - (sngCellWidth / 2)
                sngRightCellPos = sngLeftCellPos + sngCellWidth

                ' Bottom cell, centred under the top one; like the top cell, it is drawn only when
                ' the registration type is not 2-point.
                Select Case strValue(5, intStrValueIndex + 2)
                    Case "-", "X"
                        ' Not examined
                    Case Else
                        If TypeOfRegistration <> EnumTypeOfPerioRegistration.op2Point Then
                            Select Case intToothNr
                                Case 31 To 48
                                    DrawParodString(GetSurfaceName(EnumExamine.opExPlaque, 2, 3, 48), fntFont, Color.Black, sngLeftCellPos - 150, sngBeginY)
                                Case Else
                                    DrawParodString(GetSurfaceName(EnumExamine.opExPlaque, 1, 2, 18), fntFont, Color.Black, sngLeftCellPos - 150, sngBeginY)
                            End Select
                            DrawParodRectangleFilled(sngLeftCellPos, sngBeginY, sngRightCellPos, sngBeginY + sngCellHeight, ColorTranslator.FromOle(ToothHistoryBackColourCells))
                            DrawParodRectangle(sngLeftCellPos, sngBeginY, sngRightCellPos, sngBeginY + sngCellHeight, 1)
                            If strValue(5, intStrValueIndex + 2) <> "" Then
                                DrawParodString(strValue(5, intStrValueIndex + 2), fntFont, Color.Black, sngLeftCellPos + (((sngRightCellPos - sngLeftCellPos) / 2) - (textWidth / 3.5)), sngBeginY)
                            End If
                        End If
                End Select

                ' Four entries per column, so column n uses entries 4n-4 to 4n-1, which is 0 to 23
                ' across all six columns.
                intStrValueIndex = intStrValueIndex + 4

            Next
            ' Only the first character of the Plaque caption is drawn, at both ends of the middle
            ' line, which has the same Y in every column.
            DrawParodString(Mid(Plaque, 1, 1), fntFont, Color.Black, 400 - textWidth, sngTextRowPos)
            DrawParodString(Mid(Plaque, 1, 1), fntFont, Color.Black, PixelsToTwipsX(.Width) - 450, sngTextRowPos)
            fntFont.Dispose()
        End With
        ' Adds one more cell height, so the caller's Y ends below the bottom line of the cross.
        sngBeginY = sngBeginY + sngCellHeight
    End Sub
#End Region

End Class
