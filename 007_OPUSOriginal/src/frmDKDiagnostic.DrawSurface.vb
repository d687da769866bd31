' Paints a coloured marking for one of five tooth surfaces onto a small PictureBox per tooth,
' plotting each shape by hand as rows of one-pixel lines and filled rectangles at fixed pixel
' coordinates. XSurface picks a shape set from idx, which falls into one of three groups, and a
' surface from Fl 1 to 5. It sends every piece to drawLine or fillRectangle together with the
' PictureBox that ToothP.Item(idx) returns. Both helpers get their own Graphics from
' CreateGraphics and release it, and the pen or brush, after each call, so no drawing state is
' kept between calls. The only shared state read is the ToothP collection.
Partial Friend Class frmDKDiagnostic
    Inherits UI.General.frmBase

    ''' <summary>
    ''' Draws one segment from (x1,y1) to (x2,y2) in colour Farge with a one-pixel pen on pic.
    ''' XSurface uses it for the rows of an outline whose span changes from row to row, including
    ''' calls where both ends are the same point.
    ''' </summary>
    Private Sub drawLine(ByVal Farge As Color, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal pic As PictureBox)

        Dim dX As Integer = x2 - x1
        Dim dY As Integer = y2 - y1
        Dim Pen1 As New Pen(Farge, 1.0!)
        ' The Graphics from CreateGraphics paints the control's current surface, not its Image, so
        ' these pixels last only until the control next repaints, and XSurface must be called
        ' again to show the marking after that.
        Using g As Graphics = pic.CreateGraphics
            g.DrawLine(Pen1, x1, y1, x2, y2)
        End Using
        ' The pen is disposed after the Using block has released the Graphics, so each call frees
        ' both GDI+ objects it created.
        Pen1.Dispose()

    End Sub

    ''' <summary>
    ''' Fills the area with corners (x1,y1) and (x2,y2) in colour Farge on pic, passing the plain
    ''' differences on as width and height, so x2 and y2 act as exclusive bounds.
    ''' </summary>
    Private Sub fillRectangle(ByVal Farge As Color, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal pic As PictureBox)

        Dim dX As Integer = x2 - x1
        Dim dY As Integer = y2 - y1
        Dim Brush1 As SolidBrush
        Brush1 = New SolidBrush(Farge)
        Using g As Graphics = pic.CreateGraphics
            ' With width dX and height dY the fill covers columns x1 to x2-1 and rows y1 to y2-1.
            ' For example, (9, 10, 24, 14) fills 15 columns, 9 to 23, on the 4 rows 10 to 13. When
            ' x2 equals x1 or y2 equals y1, one side is zero and nothing is filled.
            g.FillRectangle(Brush1, x1, y1, dX, dY)
        End Using
        Brush1.Dispose()

    End Sub


    ''' <summary>
    ''' Paints surface Fl of tooth idx in colour Farge onto ToothP.Item(idx). The caller chooses
    ''' colour, tooth and surface, and this method only plots them. It never assigns its ByRef
    ''' arguments, so callers see them unchanged.
    ''' </summary>
    Friend Sub XSurface(ByRef Farge As Color, ByRef idx As Short, ByRef Fl As Short)
        ' Within each idx group, Fl 1 to 5 picks occlusal, distal, labial/facial, mesial or
        ' lingual/oral, as the Norwegian comments name them. Any other Fl value matches no Case
        ' and draws nothing.
        Select Case idx
            ' This group puts the occlusal wedge at the top (rows 7 to 24) and the lingual/oral
            ' oval at the bottom (rows 32 to 44).
            Case 41 To 43, 31 To 33
                Select Case Fl
                    Case 1
                        'Tanns okklusale - øvre + nedre + hjørnetenner
                        Call drawLine(Farge, 14, 7, 19, 7, ToothP.Item(idx))
                        Call drawLine(Farge, 12, 8, 21, 8, ToothP.Item(idx))
                        Call drawLine(Farge, 10, 9, 23, 9, ToothP.Item(idx))
                        ' The three fills below the tip lines narrow the wedge as it descends:
                        ' columns 9 to 23 on rows 10 to 13, 10 to 22 on rows 15 to 19, then 11 to
                        ' 21 on rows 21 to 24.
                        Call fillRectangle(Farge, 9, 10, 24, 14, ToothP.Item(idx))
                        Call fillRectangle(Farge, 10, 15, 23, 20, ToothP.Item(idx))
                        Call fillRectangle(Farge, 11, 21, 22, 25, ToothP.Item(idx))
                        'Tanns distale - øvre + nedre + hjørnetenner
                    Case 2
                        ' The distal outline hugs the left edge from row 12 to row 38. It uses
                        ' single rows where the edge steps and fills where several rows share one
                        ' span, and it reaches column 1 from row 28 onward.
                        Call drawLine(Farge, 7, 12, 7, 12, ToothP.Item(idx))
                        Call drawLine(Farge, 6, 13, 7, 13, ToothP.Item(idx))
                        Call drawLine(Farge, 5, 14, 7, 14, ToothP.Item(idx))
                        Call drawLine(Farge, 5, 15, 8, 15, ToothP.Item(idx))
                        Call fillRectangle(Farge, 4, 16, 8, 18, ToothP.Item(idx))
                        Call fillRectangle(Farge, 3, 19, 8, 20, ToothP.Item(idx))
                        Call fillRectangle(Farge, 2, 21, 9, 25, ToothP.Item(idx))
                        Call fillRectangle(Farge, 2, 26, 10, 27, ToothP.Item(idx))
                        Call fillRectangle(Farge, 1, 28, 10, 31, ToothP.Item(idx))

                        ' These rows taper the lower end of the distal shape, each row one pixel
                        ' shorter on the right than the last. The shape ends in the single point
                        ' (3,38).
                        Call drawLine(Farge, 1, 32, 9, 32, ToothP.Item(idx))
                        Call drawLine(Farge, 1, 33, 8, 33, ToothP.Item(idx))
                        Call drawLine(Farge, 1, 34, 7, 34, ToothP.Item(idx))
                        Call drawLine(Farge, 1, 35, 6, 35, ToothP.Item(idx))
                        Call drawLine(Farge, 2, 36, 5, 36, ToothP.Item(idx))
                        Call drawLine(Farge, 2, 37, 4, 37, ToothP.Item(idx))
                        Call drawLine(Farge, 3, 38, 3, 38, ToothP.Item(idx))
                        'Tanns labiale/faciale - øvre + nedre + hjørnetenner
                    Case 3
                        ' Labial/facial is one block: columns 12 to 20 on rows 27 to 29, given
                        ' fillRectangle's exclusive ends.
                        Call fillRectangle(Farge, 12, 27, 21, 30, ToothP.Item(idx))
                        'Tanns mesiale- øvre + nedre + hjørnetenner
                    Case 4
                        ' The mesial outline on the right edge covers the same rows 12 to 38 and
                        ' roughly mirrors the distal one left to right. For example, distal row 13
                        ' spans columns 6 to 7 and mesial row 13 spans columns 26 to 27.
                        Call drawLine(Farge, 26, 12, 26, 12, ToothP.Item(idx))
                        Call drawLine(Farge, 26, 13, 27, 13, ToothP.Item(idx))
                        Call drawLine(Farge, 26, 14, 28, 14, ToothP.Item(idx))
                        Call drawLine(Farge, 25, 15, 28, 15, ToothP.Item(idx))
                        Call fillRectangle(Farge, 25, 16, 29, 18, ToothP.Item(idx))
                        Call fillRectangle(Farge, 25, 19, 30, 20, ToothP.Item(idx))
                        Call fillRectangle(Farge, 24, 21, 31, 25, ToothP.Item(idx))
                        Call fillRectangle(Farge, 23, 26, 31, 27, ToothP.Item(idx))
                        Call fillRectangle(Farge, 23, 28, 32, 31, ToothP.Item(idx))

                        Call drawLine(Farge, 24, 32, 32, 32, ToothP.Item(idx))
                        Call drawLine(Farge, 25, 33, 32, 33, ToothP.Item(idx))
                        Call drawLine(Farge, 26, 34, 32, 34, ToothP.Item(idx))
                        Call drawLine(Farge, 27, 35, 32, 35, ToothP.Item(idx))
                        Call drawLine(Farge, 28, 36, 31, 36, ToothP.Item(idx))
                        Call drawLine(Farge, 29, 37, 31, 37, ToothP.Item(idx))
                        Call drawLine(Farge, 30, 38, 30, 38, ToothP.Item(idx))

                        'Tanns linguale/orale - øvre + nedre + hjørnetenner
                    Case 5
                        ' The lingual/oral oval widens by one pixel on each side per row, reaching
                        ' columns 4 to 29 on row 39.
                        Call drawLine(Farge, 11, 32, 22, 32, ToothP.Item(idx))
                        Call drawLine(Farge, 10, 33, 23, 33, ToothP.Item(idx))
                        Call drawLine(Farge, 9, 34, 24, 34, ToothP.Item(idx))
                        Call drawLine(Farge, 8, 35, 25, 35, ToothP.Item(idx))
                        Call drawLine(Farge, 7, 36, 26, 36, ToothP.Item(idx))
                        Call drawLine(Farge, 6, 37, 27, 37, ToothP.Item(idx))
                        Call drawLine(Farge, 5, 38, 28, 38, ToothP.Item(idx))
                        Call drawLine(Farge, 4, 39, 29, 39, ToothP.Item(idx))

                        ' It then narrows again, faster near the end, and closes with columns 12
                        ' to 21 on row 44.
                        Call drawLine(Farge, 5, 40, 28, 40, ToothP.Item(idx))
                        Call drawLine(Farge, 6, 41, 27, 41, ToothP.Item(idx))
                        Call drawLine(Farge, 7, 42, 26, 42, ToothP.Item(idx))
                        Call drawLine(Farge, 9, 43, 24, 43, ToothP.Item(idx))
                        Call drawLine(Farge, 12, 44, 21, 44, ToothP.Item(idx))
                End Select

            ' In this group the occlusal and lingual shapes are exact top-to-bottom mirrors, with
            ' row r of one matching row 48 - r of the other. For example, occlusal row 10 and
            ' lingual row 38 both span columns 4 to 31.
            Case 14 To 18, 24 To 28, 44 To 48, 34 To 38
                Select Case Fl
                    Case 1
                        'Tanns okklusale - øvre + nedre + hjørnetenner
                        Call drawLine(Farge, 9, 7, 26, 7, ToothP.Item(idx))
                        Call drawLine(Farge, 7, 8, 28, 8, ToothP.Item(idx))
                        Call drawLine(Farge, 5, 9, 30, 9, ToothP.Item(idx))
                        Call drawLine(Farge, 4, 10, 31, 10, ToothP.Item(idx))
                        Call drawLine(Farge, 5, 11, 30, 11, ToothP.Item(idx))
                        Call drawLine(Farge, 6, 12, 29, 12, ToothP.Item(idx))
                        Call drawLine(Farge, 7, 13, 28, 13, ToothP.Item(idx))
                        Call drawLine(Farge, 8, 14, 27, 14, ToothP.Item(idx))
                        Call drawLine(Farge, 9, 15, 26, 15, ToothP.Item(idx))
                        Call drawLine(Farge, 10, 16, 25, 16, ToothP.Item(idx))
                        Call drawLine(Farge, 11, 17, 24, 17, ToothP.Item(idx))
                        'Tanns distale - øvre + nedre + hjørnetenner
                    Case 2
                        ' The distal edge runs from row 11 to row 37. Lines widen from the point
                        ' (3,11) to columns 1 to 9 on row 17, a fill covers rows 18 to 29, and
                        ' lines taper back to the point (3,37).
                        Call drawLine(Farge, 3, 11, 3, 11, ToothP.Item(idx))
                        Call drawLine(Farge, 3, 12, 4, 12, ToothP.Item(idx))
                        Call drawLine(Farge, 2, 13, 5, 13, ToothP.Item(idx))
                        Call drawLine(Farge, 2, 14, 6, 14, ToothP.Item(idx))
                        Call drawLine(Farge, 1, 15, 7, 15, ToothP.Item(idx))
                        Call drawLine(Farge, 1, 16, 8, 16, ToothP.Item(idx))
                        Call drawLine(Farge, 1, 17, 9, 17, ToothP.Item(idx))
                        Call fillRectangle(Farge, 1, 18, 10, 30, ToothP.Item(idx))
                        ' The lower taper is listed from row 37 up to row 31. Order does not
                        ' matter, because every piece has the same colour on the same control.
                        Call drawLine(Farge, 3, 37, 3, 37, ToothP.Item(idx))
                        Call drawLine(Farge, 3, 36, 4, 36, ToothP.Item(idx))
                        Call drawLine(Farge, 2, 35, 5, 35, ToothP.Item(idx))
                        Call drawLine(Farge, 2, 34, 6, 34, ToothP.Item(idx))
                        Call drawLine(Farge, 1, 33, 7, 33, ToothP.Item(idx))
                        Call drawLine(Farge, 1, 32, 8, 32, ToothP.Item(idx))
                        Call drawLine(Farge, 1, 31, 9, 31, ToothP.Item(idx))
                        Call fillRectangle(Farge, 1, 31, 9, 31, ToothP.Item(idx))

                        'Tanns labiale/faciale - øvre + nedre + hjørnetenner
                    Case 3
                        ' Labial/facial block: columns 12 to 22 on rows 19 to 28.
                        Call fillRectangle(Farge, 12, 19, 23, 29, ToothP.Item(idx))

                        'Tanns mesiale- øvre + nedre + hjørnetenner
                    Case 4
                        ' The mesial edge is the right-hand counterpart of distal. It runs from
                        ' the point (32,11) out to column 34, fills columns 25 to 33 on rows 18 to
                        ' 29, and tapers back to the point (32,37).
                        Call drawLine(Farge, 32, 11, 32, 11, ToothP.Item(idx))
                        Call drawLine(Farge, 31, 12, 32, 12, ToothP.Item(idx))
                        Call drawLine(Farge, 30, 13, 33, 13, ToothP.Item(idx))
                        Call drawLine(Farge, 29, 14, 33, 14, ToothP.Item(idx))
                        Call drawLine(Farge, 28, 15, 34, 15, ToothP.Item(idx))
                        Call drawLine(Farge, 27, 16, 34, 16, ToothP.Item(idx))
                        Call drawLine(Farge, 26, 17, 34, 17, ToothP.Item(idx))
                        Call fillRectangle(Farge, 25, 18, 34, 30, ToothP.Item(idx))

                        Call drawLine(Farge, 32, 37, 32, 37, ToothP.Item(idx))
                        Call drawLine(Farge, 31, 36, 32, 36, ToothP.Item(idx))
                        Call drawLine(Farge, 30, 35, 33, 35, ToothP.Item(idx))
                        Call drawLine(Farge, 29, 34, 33, 34, ToothP.Item(idx))
                        Call drawLine(Farge, 28, 33, 34, 33, ToothP.Item(idx))
                        Call drawLine(Farge, 27, 32, 34, 32, ToothP.Item(idx))
                        Call drawLine(Farge, 26, 31, 34, 31, ToothP.Item(idx))

                        'Tanns linguale/orale - øvre + nedre + hjørnetenner
                    Case 5
                        ' The lingual/oral band is the occlusal band turned upside down, listed
                        ' from row 41 upward to row 31.
                        Call drawLine(Farge, 9, 41, 26, 41, ToothP.Item(idx))
                        Call drawLine(Farge, 7, 40, 28, 40, ToothP.Item(idx))
                        Call drawLine(Farge, 5, 39, 30, 39, ToothP.Item(idx))
                        Call drawLine(Farge, 4, 38, 31, 38, ToothP.Item(idx))
                        Call drawLine(Farge, 5, 37, 30, 37, ToothP.Item(idx))
                        Call drawLine(Farge, 6, 36, 29, 36, ToothP.Item(idx))
                        Call drawLine(Farge, 7, 35, 28, 35, ToothP.Item(idx))
                        Call drawLine(Farge, 8, 34, 27, 34, ToothP.Item(idx))
                        Call drawLine(Farge, 9, 33, 26, 33, ToothP.Item(idx))
                        Call drawLine(Farge, 10, 32, 25, 32, ToothP.Item(idx))
                        Call drawLine(Farge, 11, 31, 24, 31, ToothP.Item(idx))
                End Select


            ' Every idx outside the first two groups lands here, so no idx is left without a shape
            ' set.
            Case Else
                Select Case Fl
                    Case 1
                        'Tanns okklusale - øvre + nedre + hjørnetenner
                        Call drawLine(Farge, 11, 19, 22, 19, ToothP.Item(idx))
                        Call drawLine(Farge, 10, 18, 23, 18, ToothP.Item(idx))
                        Call drawLine(Farge, 9, 17, 24, 17, ToothP.Item(idx))
                        Call drawLine(Farge, 8, 16, 25, 16, ToothP.Item(idx))
                        Call drawLine(Farge, 7, 15, 26, 15, ToothP.Item(idx))
                        Call drawLine(Farge, 6, 14, 27, 14, ToothP.Item(idx))
                        Call drawLine(Farge, 5, 13, 28, 13, ToothP.Item(idx))
                        Call drawLine(Farge, 4, 12, 29, 12, ToothP.Item(idx))
                        Call drawLine(Farge, 5, 11, 28, 11, ToothP.Item(idx))
                        Call drawLine(Farge, 6, 10, 27, 10, ToothP.Item(idx))
                        Call drawLine(Farge, 7, 9, 26, 9, ToothP.Item(idx))
                        Call drawLine(Farge, 9, 8, 24, 8, ToothP.Item(idx))
                        Call drawLine(Farge, 12, 7, 21, 7, ToothP.Item(idx))
                        'Tanns distale - øvre + nedre + hjørnetenner
                    Case 2
                        ' Distal is the first group's distal outline flipped: the point at (7,12)
                        ' there becomes (7,39) here, and the outline rises to a point at (3,13).
                        Call drawLine(Farge, 7, 39, 7, 39, ToothP.Item(idx))
                        Call drawLine(Farge, 6, 38, 7, 38, ToothP.Item(idx))
                        Call drawLine(Farge, 5, 37, 7, 37, ToothP.Item(idx))
                        Call drawLine(Farge, 5, 36, 8, 36, ToothP.Item(idx))
                        Call fillRectangle(Farge, 4, 33, 8, 35, ToothP.Item(idx))
                        Call fillRectangle(Farge, 3, 31, 8, 32, ToothP.Item(idx))
                        Call fillRectangle(Farge, 2, 26, 9, 30, ToothP.Item(idx))
                        Call fillRectangle(Farge, 2, 24, 10, 25, ToothP.Item(idx))
                        Call fillRectangle(Farge, 1, 20, 10, 23, ToothP.Item(idx))
                        Call drawLine(Farge, 1, 19, 9, 19, ToothP.Item(idx))
                        Call drawLine(Farge, 1, 18, 8, 18, ToothP.Item(idx))
                        Call drawLine(Farge, 1, 17, 7, 17, ToothP.Item(idx))
                        Call drawLine(Farge, 1, 16, 6, 16, ToothP.Item(idx))
                        Call drawLine(Farge, 2, 15, 5, 15, ToothP.Item(idx))
                        Call drawLine(Farge, 2, 14, 4, 14, ToothP.Item(idx))
                        Call drawLine(Farge, 3, 13, 3, 13, ToothP.Item(idx))
                        'Tanns labiale/faciale - øvre + nedre + hjørnetenner
                    Case 3
                        ' Labial/facial block: columns 12 to 20 on rows 21 to 23.
                        Call fillRectangle(Farge, 12, 21, 21, 24, ToothP.Item(idx))
                        'Tanns mesiale- øvre + nedre + hjørnetenner
                    Case 4
                        ' Mesial is the first group's mesial outline flipped, running from the
                        ' point (26,39) up to the point (30,13).
                        Call drawLine(Farge, 26, 39, 26, 39, ToothP.Item(idx))
                        Call drawLine(Farge, 26, 38, 27, 38, ToothP.Item(idx))
                        Call drawLine(Farge, 26, 37, 28, 37, ToothP.Item(idx))
                        Call drawLine(Farge, 25, 36, 28, 36, ToothP.Item(idx))
                        Call fillRectangle(Farge, 25, 33, 29, 35, ToothP.Item(idx))
                        Call fillRectangle(Farge, 25, 31, 30, 32, ToothP.Item(idx))
                        Call fillRectangle(Farge, 24, 26, 31, 30, ToothP.Item(idx))
                        Call fillRectangle(Farge, 23, 24, 31, 25, ToothP.Item(idx))
                        Call fillRectangle(Farge, 23, 20, 32, 23, ToothP.Item(idx))
                        Call drawLine(Farge, 24, 19, 32, 19, ToothP.Item(idx))
                        Call drawLine(Farge, 25, 18, 32, 18, ToothP.Item(idx))
                        Call drawLine(Farge, 26, 17, 32, 17, ToothP.Item(idx))
                        Call drawLine(Farge, 27, 16, 32, 16, ToothP.Item(idx))
                        Call drawLine(Farge, 28, 15, 31, 15, ToothP.Item(idx))
                        Call drawLine(Farge, 29, 14, 31, 14, ToothP.Item(idx))
                        Call drawLine(Farge, 30, 13, 30, 13, ToothP.Item(idx))
                        'Tanns linguale/orale - øvre + nedre + hjørnetenner
                    Case 5
                        ' The lingual/oral wedge is listed from its narrow bottom row 44 upward.
                        ' The fills below narrow from columns 9 to 23 to columns 11 to 21 as they
                        ' rise to row 26.
                        Call drawLine(Farge, 14, 44, 19, 44, ToothP.Item(idx))
                        Call drawLine(Farge, 12, 43, 21, 43, ToothP.Item(idx))
                        Call drawLine(Farge, 10, 42, 23, 42, ToothP.Item(idx))
                        Call fillRectangle(Farge, 9, 37, 24, 41, ToothP.Item(idx))
                        Call fillRectangle(Farge, 10, 31, 23, 36, ToothP.Item(idx))
                        Call fillRectangle(Farge, 11, 26, 22, 30, ToothP.Item(idx))
                End Select

        End Select
    End Sub

End Class
