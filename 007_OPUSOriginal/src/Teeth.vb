' Draws two dental charts on a user control. PaintDeepestDeep fills red bars for 32 per-tooth
' depth values on picTeethDeep. MarkTooth fills one blue column for a chosen tooth number on
' picTeethMark. Each public method swaps in a blank bitmap, sets intMode so the shared
' DrawParodRectangleFilled helper paints the right picture box, resizes the control and its parent
' form, and lays out positions in twips. It then draws an overlay image whose key colour is made
' transparent, so the fills show through, and reports any runtime error through the
' ActiveXControlError event instead of throwing it.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Drawing

Friend Class Teeth
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Raised by the error handler of each public method, carrying the control name, the failing
    ''' method's name and the Err object.
    ''' </summary>
    Public Event ActiveXControlError(ByVal Sender As Object, ByVal e As ActiveXControlErrorEventArgs)

    ''' <summary>
    ''' Chooses the drawing target for DrawParodRectangleFilled: 1 means picTeethMark, any other
    ''' value means picTeethDeep. Each public method sets it before its first fill.
    ''' </summary>
    Dim intMode As Integer = 0

    ''' <summary>
    ''' intData must hold at least 32 entries: indexes 0 to 15 for the upper row and 16 to 31 for
    ''' the lower row. A shorter array causes an index error that reaches the error handler after
    ''' part of the chart is drawn. A value of zero or below draws nothing for that tooth.
    ''' </summary>
    Public Sub PaintDeepestDeep(ByRef intData() As Short)

        Dim sngX1 As Single
        Dim sngX2 As Single
        Dim sngY1 As Single
        Dim sngY2 As Single
        Dim sngHeight As Single
        Dim sngDepth As Single
        Dim intCount As Short
        Dim bckTooth As Image

        On Error GoTo ErrorHandler

        ' A fresh blank bitmap replaces the previous chart, so each call paints from scratch. The
        ' old image is disposed only after the picture box no longer refers to it.
        bckTooth = New Bitmap(Me.picTeethDeep.Width, Me.picTeethDeep.Height)

        intMode = 0

        Dim imgOld As Image = Me.picTeethDeep.Image
        Me.picTeethDeep.Image = bckTooth
        If imgOld IsNot Nothing Then imgOld.Dispose()
        Me.picTeethDeep.Visible = True

        Me.Size = New System.Drawing.Size(Me.picTeethDeep.Width, Me.picTeethDeep.Height)
        ' The parent form gets 25 extra pixels of height. If there is no parent form, this line
        ' fails into the error handler.
        Me.ParentForm.Size = New System.Drawing.Size(Me.picTeethDeep.Width, Me.picTeethDeep.Height + 25)

        ' Column width per tooth in twips: the picture width minus 850 twips of margin, split into
        ' 16 columns.
        sngHeight = ((Compatibility.VB6.Support.PixelsToTwipsX(Me.picTeethDeep.Width) - 850) / 16)

        With Me.picTeethDeep
            For intCount = 0 To 31
                ' At the start of each row, x resets to 350 twips and the vertical band is chosen.
                ' With picture height H in twips, the upper band runs from H/5.5 to H/3.01, and
                ' the lower band from 2H/3.01 to 4.8H/5.5.
                If intCount = 0 Or intCount = 16 Then
                    sngX1 = 350
                    If intCount = 0 Then
                        sngY2 = Compatibility.VB6.Support.PixelsToTwipsY(.Height) / 3.01
                        sngY1 = Compatibility.VB6.Support.PixelsToTwipsY(.Height) / 5.5
                    Else
                        sngY2 = (Compatibility.VB6.Support.PixelsToTwipsY(.Height) / 5.5) * 4.8
                        sngY1 = (Compatibility.VB6.Support.PixelsToTwipsY(.Height) / 3.01) * 2
                    End If
                End If

                ' Depth is scaled so a value of 12 fills the whole band. For H = 3000 twips the
                ' upper band spans about 545 to 997, so one unit is about 37.6 twips and a value
                ' of 6 gives about 226 twips.
                sngDepth = ((sngY2 - sngY1) / 12) * intData(intCount)

                If intData(intCount) > 0 Then
                    ' Upper bars grow upward from the band's lower edge sngY2, and lower bars grow
                    ' downward from sngY1. Case numbers are positions 1 to 32 whose x offset or
                    ' width is adjusted; positions 1 and 17 start at x 0.
                    If intCount < 16 Then
                        Select Case intCount + 1
                            Case 1
                                DrawParodRectangleFilled(0, sngY2 - sngDepth, sngX1 + sngHeight, sngY2, Color.Red)
                            Case 3
                                DrawParodRectangleFilled(sngX1, sngY2 - sngDepth, (sngX1 + (sngHeight * 1.25)), sngY2, Color.Red)
                            Case 4
                                DrawParodRectangleFilled(sngX1 + 100, sngY2 - sngDepth, sngX1 + 100 + sngHeight, sngY2, Color.Red)
                            Case 9
                                DrawParodRectangleFilled(sngX1 + 75, sngY2 - sngDepth, sngX1 + 75 + sngHeight, sngY2, Color.Red)
                            Case 10
                                DrawParodRectangleFilled(sngX1 + 75, sngY2 - sngDepth, sngX1 + 75 + sngHeight, sngY2, Color.Red)
                            Case 11
                                DrawParodRectangleFilled(sngX1 + 100, sngY2 - sngDepth, sngX1 + 100 + (sngHeight * 1.15), sngY2, Color.Red)
                            Case 15
                                DrawParodRectangleFilled(sngX1, sngY2 - sngDepth, (sngX1 + (sngHeight * 1.25)), sngY2, Color.Red)
                            Case 16
                                DrawParodRectangleFilled(sngX1 + 75, sngY2 - sngDepth, (sngX1 + 75 + (sngHeight * 1.25)), sngY2, Color.Red)
                            Case Else
                                DrawParodRectangleFilled(sngX1, sngY2 - sngDepth, sngX1 + sngHeight, sngY2, Color.Red)
                        End Select
                    Else
                        Select Case intCount + 1
                            Case 17
                                DrawParodRectangleFilled(0, sngY1, (sngX1 + (sngHeight / 1.5)), sngY1 + sngDepth, Color.Red)
                            Case 18
                                DrawParodRectangleFilled(sngX1 - 75, sngY1, sngX1 - 75 + sngHeight + 125, sngY1 + sngDepth, Color.Red)
                            Case 19
                                DrawParodRectangleFilled(sngX1, sngY1, sngX1 + (sngHeight * 1.2), sngY1 + sngDepth, Color.Red)
                            Case 20
                                DrawParodRectangleFilled(sngX1 + 50, sngY1, sngX1 + 50 + sngHeight, sngY1 + sngDepth, Color.Red)
                            Case 23
                                DrawParodRectangleFilled(sngX1 - 30, sngY1, sngX1 + sngHeight, sngY1 + sngDepth, Color.Red)
                            Case 25
                                DrawParodRectangleFilled(sngX1 - 30, sngY1, sngX1 + sngHeight, sngY1 + sngDepth, Color.Red)
                            Case 28
                                DrawParodRectangleFilled(sngX1, sngY1, sngX1 + sngHeight * 1, sngY1 + sngDepth, Color.Red)
                            Case 30
                                DrawParodRectangleFilled(sngX1 + 75, sngY1, sngX1 + 75 + sngHeight, sngY1 + sngDepth, Color.Red)
                            Case 31
                                DrawParodRectangleFilled(sngX1 + 75, sngY1, sngX1 + 75 + (sngHeight * 1.15), sngY1 + sngDepth, Color.Red)
                            Case 32
                                DrawParodRectangleFilled(sngX1 + 125, sngY1, sngX1 + 125 + (sngHeight * 2), sngY1 + sngDepth, Color.Red)
                            Case Else
                                DrawParodRectangleFilled(sngX1, sngY1, sngX1 + sngHeight, sngY1 + sngDepth, Color.Red)
                        End Select
                    End If
                End If

                ' Advances even when nothing was drawn, so every tooth keeps its own column.
                sngX1 = sngX1 + sngHeight

            Next intCount
        End With

        Dim grDraw As Graphics
        Dim ImageDeep As Bitmap

        grDraw = Drawing.Graphics.FromImage(Me.picTeethDeep.Image)


        ImageDeep = Me.picTeethDeep2.Image
        ' Grey RGB(198,198,198) pixels in the picTeethDeep2 image become transparent, so the red
        ' bars beneath stay visible once the outline is drawn over them. This changes that image
        ' itself.
        ImageDeep.MakeTransparent(System.Drawing.ColorTranslator.FromOle(VB.RGB(198, 198, 198)))

        grDraw.DrawImage(ImageDeep, 0, 0, ImageDeep.Width, ImageDeep.Height)
        grDraw.Dispose()


        Exit Sub
' Any error above lands here, such as a short intData array or a picture box without an image.
' Whatever was drawn before the error stays on the new bitmap.
ErrorHandler:
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("Teeth", "PaintDeepestDeep", VB.Err))

    End Sub

    ''' <summary>
    ''' Numbers below 30 search the upper row in the order 18 to 11, then 21 to 28. Other numbers
    ''' search the lower row in the order 48 to 41, then 31 to 38.
    ''' </summary>
    Public Sub MarkTooth(ByVal intToothNumber As Short)

        Dim sngX1 As Single
        Dim sngX2 As Single
        Dim sngY1 As Single
        Dim sngY2 As Single
        Dim sngHeight As Single
        Dim intCount As Short
        Dim bckTooth As Image
        Dim booFound As Boolean

        On Error GoTo ErrorHandler

        bckTooth = New Bitmap(Me.picTeethMark.Width, Me.picTeethMark.Height)

        intMode = 1

        Dim imgOld As Image = Me.picTeethMark.Image
        Me.picTeethMark.Image = bckTooth
        If imgOld IsNot Nothing Then imgOld.Dispose()
        Me.picTeethMark.Visible = True

        Me.Size = New System.Drawing.Size(Me.picTeethMark.Width, Me.picTeethMark.Height)
        Me.ParentForm.Size = New System.Drawing.Size(Me.picTeethMark.Width, (Me.picTeethMark.Height + 25))

        ' Unlike PaintDeepestDeep, the column width here is the full picture width in twips
        ' divided by 16, with no margin.
        sngHeight = (Compatibility.VB6.Support.PixelsToTwipsX(Me.picTeethMark.Width) / 16)

        intCount = 1
        With Me.picTeethMark
            ' Each pass moves x one column to the right until a match is found. After the loop,
            ' sngX1 is the left edge of the matched column.
            Do While intCount <= 16 And Not booFound
                If intToothNumber < 30 Then

                    ' Upper band runs from the top down to H/1.9, with x starting at 150 twips.
                    If intCount = 1 Then
                        sngX1 = 150
                        sngY2 = Compatibility.VB6.Support.PixelsToTwipsY(Me.picTeethMark.Height) / 1.9
                        sngY1 = 0
                    Else
                        sngX1 = sngX1 + sngHeight
                    End If

                    If intToothNumber = VB.Choose(intCount, 18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28) Then
                        booFound = True
                    End If
                Else
                    ' Lower band runs from H/1.85 to the bottom, with x starting at 145 twips.
                    If intCount = 1 Then
                        sngX1 = 145
                        sngY2 = Compatibility.VB6.Support.PixelsToTwipsY(.Height)
                        sngY1 = (Compatibility.VB6.Support.PixelsToTwipsY(.Height) / 1.85)
                    Else
                        sngX1 = sngX1 + sngHeight
                    End If

                    If intToothNumber = VB.Choose(intCount, 48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38) Then
                        booFound = True
                    End If
                End If
                intCount = intCount + 1
            Loop
        End With

        ' The loop ends one past the matched position, hence the decrement. Numbers above 30 shift
        ' to positions 17 to 32: tooth 36 matches position 14 and becomes 30, while tooth 21 stays
        ' at 9 with x = 150 + 8 column widths. An unmatched number ends at 16, plus 16 if above
        ' 30. Tooth number 30 itself searches the lower row but is not shifted.
        intCount = intCount - 1
        If intToothNumber > 30 Then
            intCount = intCount + 16
        End If

        ' Toward the right of each row, positions move the rectangle left and narrow it by fixed
        ' twip amounts. Lower positions 22 and 27 to 32 also start 25 twips higher.
        If intCount < 17 Then
            If intCount = 1 Then
                DrawParodRectangleFilled(0, sngY1, sngX1 + sngHeight, sngY2, Color.Blue)
            ElseIf intCount = 6 Then
                DrawParodRectangleFilled(sngX1, sngY1, sngX1 + sngHeight - 25, sngY2, Color.Blue)
            ElseIf intCount = 7 Then
                DrawParodRectangleFilled(sngX1 - 25, sngY1, sngX1 + sngHeight - 100, sngY2, Color.Blue)
            ElseIf intCount = 8 Then
                DrawParodRectangleFilled(sngX1 - 100, sngY1, sngX1 + sngHeight - 150, sngY2, Color.Blue)
            ElseIf intCount = 9 Then
                DrawParodRectangleFilled(sngX1 - 150, sngY1, sngX1 + sngHeight - 150, sngY2, Color.Blue)
            ElseIf intCount = 10 Then
                DrawParodRectangleFilled(sngX1 - 150, sngY1, sngX1 + sngHeight - 175, sngY2, Color.Blue)
            ElseIf intCount = 11 Then
                DrawParodRectangleFilled(sngX1 - 175, sngY1, sngX1 + sngHeight - 225, sngY2, Color.Blue)
            ElseIf intCount = 12 Then
                DrawParodRectangleFilled(sngX1 - 225, sngY1, sngX1 + sngHeight - 250, sngY2, Color.Blue)
            ElseIf intCount = 13 Then
                DrawParodRectangleFilled(sngX1 - 250, sngY1, sngX1 + sngHeight - 300, sngY2, Color.Blue)
            ElseIf intCount = 14 Then
                DrawParodRectangleFilled(sngX1 - 300, sngY1, sngX1 + sngHeight - 325, sngY2, Color.Blue)
            ElseIf intCount = 15 Then
                DrawParodRectangleFilled(sngX1 - 300, sngY1, sngX1 + sngHeight - 325, sngY2, Color.Blue)
            ElseIf intCount = 16 Then
                DrawParodRectangleFilled(sngX1 - 400, sngY1, sngX1 + sngHeight - 325, sngY2, Color.Blue)
            Else
                DrawParodRectangleFilled(sngX1, sngY1, sngX1 + sngHeight, sngY2, Color.Blue)
            End If
        Else
            Select Case intCount
                Case 17
                    DrawParodRectangleFilled(0, sngY1, sngX1 + (sngHeight / 1), sngY2, Color.Blue)
                Case 18
                    DrawParodRectangleFilled(sngX1 - 10, sngY1, sngX1 + sngHeight + 25, sngY2, Color.Blue)
                Case 19
                    DrawParodRectangleFilled(sngX1 + 60, sngY1, sngX1 + (sngHeight * 1.2), sngY2, Color.Blue)
                Case 20
                    DrawParodRectangleFilled(sngX1 + 90, sngY1, sngX1 + sngHeight, sngY2, Color.Blue)
                Case 22
                    DrawParodRectangleFilled(sngX1, sngY1 - 25, sngX1 + sngHeight, sngY2, Color.Blue)
                Case 23
                    DrawParodRectangleFilled(sngX1, sngY1, sngX1 + sngHeight - 25, sngY2, Color.Blue)
                Case 24
                    DrawParodRectangleFilled(sngX1 - 25, sngY1, sngX1 + sngHeight - 50, sngY2, Color.Blue)
                Case 25
                    DrawParodRectangleFilled(sngX1 - 50, sngY1, sngX1 + sngHeight - 75, sngY2, Color.Blue)
                Case 26
                    DrawParodRectangleFilled(sngX1 - 75, sngY1, sngX1 + sngHeight - 150, sngY2, Color.Blue)
                Case 27
                    DrawParodRectangleFilled(sngX1 - 150, sngY1 - 25, sngX1 + sngHeight - 225, sngY2, Color.Blue)
                Case 28
                    DrawParodRectangleFilled(sngX1 - 200, sngY1 - 25, sngX1 + sngHeight - 300, sngY2, Color.Blue)
                Case 29
                    DrawParodRectangleFilled(sngX1 - 275, sngY1 - 25, sngX1 + sngHeight - 375, sngY2, Color.Blue)
                Case 30
                    DrawParodRectangleFilled(sngX1 - 350, sngY1 - 25, sngX1 + sngHeight - 350, sngY2, Color.Blue)
                Case 31
                    DrawParodRectangleFilled(sngX1 - 350, sngY1 - 25, sngX1 + sngHeight - 350, sngY2, Color.Blue)
                Case 32
                    DrawParodRectangleFilled(sngX1 - 350, sngY1 - 25, sngX1 + sngHeight - 350, sngY2, Color.Blue)
                Case Else
                    DrawParodRectangleFilled(sngX1, sngY1, sngX1 + sngHeight, sngY2, Color.Blue)
            End Select
        End If

        Dim grDraw As Graphics
        Dim ImageMark As Bitmap

        grDraw = Drawing.Graphics.FromImage(Me.picTeethMark.Image)


        ImageMark = Me.picTeethMark2.Image
        ' Pure green pixels in the picTeethMark2 image are made transparent before it is drawn
        ' over the blue mark, changing that image itself.
        ImageMark.MakeTransparent(System.Drawing.ColorTranslator.FromOle(VB.RGB(0, 255, 0)))

        grDraw.DrawImage(ImageMark, 0, 0, ImageMark.Width, ImageMark.Height)
        grDraw.Dispose()

        Exit Sub
ErrorHandler:
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("Teeth", "MarkTooth", VB.Err))

    End Sub

    ''' <summary>
    ''' Converts a rectangle given by two twip corners to a pixel Rectangle and fills it on the
    ''' picture box chosen by intMode. All four values, vertical ones included, use the horizontal
    ''' twips-to-pixels conversion. The target picture box must already hold an Image; both public
    ''' methods assign one before calling.
    ''' </summary>
    Private Sub DrawParodRectangleFilled(ByVal sngX1 As Single, ByVal sngY1 As Single, ByVal sngX2 As Single, ByVal sngY2 As Single, ByVal fillColor As Color)

        Dim grDraw As Graphics
        Dim rect As New Rectangle(CInt(Compatibility.VB6.Support.TwipsToPixelsX(sngX1)), CInt(Compatibility.VB6.Support.TwipsToPixelsX(sngY1)), CInt(Compatibility.VB6.Support.TwipsToPixelsX(sngX2 - sngX1)), CInt(Compatibility.VB6.Support.TwipsToPixelsX(sngY2 - sngY1)))

        If intMode = 1 Then
            grDraw = Drawing.Graphics.FromImage(Me.picTeethMark.Image)
        Else
            grDraw = Drawing.Graphics.FromImage(Me.picTeethDeep.Image)
        End If
        Dim myBrush As New SolidBrush(fillColor)

        grDraw.FillRectangle(myBrush, rect)

        myBrush.Dispose()
        grDraw.Dispose()

    End Sub

    ''' <summary>
    ''' Drops the image and background references of both chart picture boxes and resets their
    ''' background layout.
    ''' </summary>
    Private Sub UserControl_Terminate()
        Me.picTeethDeep.BackgroundImageLayout = Windows.Forms.ImageLayout.None
        Me.picTeethDeep.BackgroundImage = Nothing
        Me.picTeethDeep.Image = Nothing
        Me.picTeethMark.BackgroundImageLayout = Windows.Forms.ImageLayout.None
        Me.picTeethMark.BackgroundImage = Nothing
        Me.picTeethMark.Image = Nothing

    End Sub

    ''' <summary>
    ''' Event data for ActiveXControlError: the control name, the procedure name and the Err object
    ''' from the failing call.
    ''' </summary>
    <System.Runtime.InteropServices.ProgId("ActiveXControlErrorEventArgs_NET.ActiveXControlErrorEventArgs")> _
    Public NotInheritable Class ActiveXControlErrorEventArgs
        Inherits System.EventArgs

        Public strActiveXControl As String
        Public strProcedureName As String
        Public oErr As ErrObject

        ''' <summary>
        ''' The ByRef parameters are only read and stored, never written back.
        ''' </summary>
        Public Sub New(ByRef strActiveXControl As String, ByRef strProcedureName As String, ByRef oErr As ErrObject)
            Me.strActiveXControl = strActiveXControl
            Me.strProcedureName = strProcedureName
            Me.oErr = oErr
        End Sub
    End Class

End Class
