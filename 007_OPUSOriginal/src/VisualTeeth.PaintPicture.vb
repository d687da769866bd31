' Renders the tooth chart's input fields into one bitmap and shows it in the picture box
' picVisualTeeth, for use while printing. PaintPicture copies the background image, calls
' ClearTeeth, then draws each field's text at that field's own position. It fills a field's
' rectangle first when its BackColor matches one of two OLE colours. Any runtime error in
' PaintPicture is sent out through ActiveXControlError with an ActiveXControlErrorEventArgs.
' Terminate and WriteProperties clear the control's state and save its six string properties.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class VisualTeeth
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Declared WithEvents, so Handles clauses in the class can receive this object's events.
    ''' UserControl_Terminate sets it to Nothing together with the single-tooth and tooth-row
    ''' objects.
    ''' </summary>
    Private WithEvents objGraphicTeeth As clsGraphicTeeth

    ''' <summary>
    ''' ActiveXControlError passes the sender and an ActiveXControlErrorEventArgs. The five change
    ''' delegates below take no arguments at all.
    ''' </summary>
    Public Delegate Sub ActiveXControlErrorEventHandler(ByVal Sender As Object, ByVal e As ActiveXControlErrorEventArgs)
    Public Delegate Sub ApproxChangeEventHandler()
    Public Delegate Sub BuccLingChangeEventHandler()
    Public Delegate Sub GIChangeEventHandler()
    Public Delegate Sub InvChangeEventHandler()
    Public Delegate Sub MobChangeEventHandler()

    ''' <summary>
    ''' An OLE colour integer. It is turned into a Color through ColorTranslator.FromOle and used to
    ''' fill fields that match the second colour case.
    ''' </summary>
    Private Const constStrPlaqueColorPrint As Integer = 8421504

    ''' <summary>
    ''' Draws everything into a new off-screen bitmap and assigns it to the picture box only at the
    ''' end, so the box keeps its old image until drawing is done. Field positions come from each
    ''' control's Left and Top, so the bitmap copies the on-screen layout.
    ''' </summary>
    Public Sub PaintPicture()

        On Error GoTo ErrorHandler

        Dim iToothIndex As Short
        Dim pic_Renamed As System.Windows.Forms.PictureBox
        Dim objImage As System.Drawing.Image
        Dim objGraphics As System.Drawing.Graphics
        Dim b_Renamed As System.Drawing.SolidBrush
        Dim nK1 As Integer
        Dim nK2 As Integer
        Dim nK3 As Integer
        Dim bK As Boolean
        ' Subtracted from Left for almost every drawn field, but not for TnL, which moves that
        ' text two pixels to the left. Because it is Single, Left minus nCorrection is a Single,
        ' and CInt rounds it back to an integer. For example, Left 37 gives 35.
        Dim nCorrection As Single

        'HardCodeing of Position
        nCorrection = 2

        ' Set before any drawing starts and cleared again once the finished image has been
        ' assigned.
        bPrinting = True

        ' Sizes the control to the picture box, so the bitmap made below, which uses the box size,
        ' fills the whole control.
        Me.Height = picVisualTeeth.Height
        Me.Width = picVisualTeeth.Width

        b_Renamed = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        pic_Renamed = picVisualTeeth

        'release resources of the picture box as bitmaps are not disposed otherwise
        If Not pic_Renamed.Image Is Nothing Then
            pic_Renamed.Image.Dispose()
        End If

        ' The bitmap has the picture box's pixel size, and every draw call below goes to
        ' objGraphics and not to the screen.
        objImage = New System.Drawing.Bitmap(picVisualTeeth.Width, picVisualTeeth.Height)
        objGraphics = System.Drawing.Graphics.FromImage(objImage)

        If Not pic_Renamed.BackgroundImage Is Nothing Then
            ' Drawn at the origin at its own size, so the chart background sits underneath
            ' everything drawn after it.
            objGraphics.DrawImage(pic_Renamed.BackgroundImage, New System.Drawing.Point(0, 0))
        End If

        ' Runs after the background and before any text, so whatever it draws on objGraphics lies
        ' between the two.
        ClearTeeth(objGraphics)

        ' Covers indices 11 to 48 but skips 19, 20, 29, 30, 39 and 40. That leaves four runs:
        ' 11–18, 21–28, 31–38 and 41–48, which is 32 indices. Each one must exist in tMob, TnL,
        ' tK1, tK2, tK3 and tK4.
        For iToothIndex = 11 To 48
            If Not (((iToothIndex = 19) Or (iToothIndex = 20) Or (iToothIndex = 29) Or (iToothIndex = 30)) Or ((iToothIndex = 39) Or (iToothIndex = 40))) Then
                'TOOTH + TnL
                pic_Renamed.ForeColor = constStrTextColor
                ' Always drawn in black, at a Single position shifted by nCorrection.
                objGraphics.DrawString(tMob(iToothIndex).Text, Me.Font, New System.Drawing.SolidBrush(System.Drawing.Color.Black), tMob(iToothIndex).Left - nCorrection, tMob(iToothIndex).Top)

                ' The only field drawn without the nCorrection shift.
                objGraphics.DrawString(TnL(iToothIndex).Text, Me.Font, New System.Drawing.SolidBrush(pic_Renamed.ForeColor), New System.Drawing.Point(TnL(iToothIndex).Left, TnL(iToothIndex).Top))

                'K1
                bK = False
                ' Turns BackColor into its OLE integer so it can be matched against the integer
                ' literals below. Any other colour draws no fill and leaves bK False.
                nK1 = System.Drawing.ColorTranslator.ToOle(tK1(iToothIndex).BackColor)
                Select Case nK1
                    Case 8421631 'color rot
                        bK = True
                        pic_Renamed.ForeColor = constStrBleedingColorPrint
                        b_Renamed = New System.Drawing.SolidBrush(pic_Renamed.ForeColor)

                        ' Fills the field's full bounds before its text is drawn, so the text
                        ' appears on top of the fill.
                        objGraphics.FillRectangles(b_Renamed, New System.Drawing.RectangleF() {New System.Drawing.RectangleF(tK1(iToothIndex).Left, tK1(iToothIndex).Top, tK1(iToothIndex).Width, tK1(iToothIndex).Height)})

                    Case 12632256 'color grau
                        bK = True

                        pic_Renamed.ForeColor = System.Drawing.ColorTranslator.FromOle(constStrPlaqueColorPrint)
                        b_Renamed = New System.Drawing.SolidBrush(pic_Renamed.ForeColor)

                        objGraphics.FillRectangles(b_Renamed, New System.Drawing.RectangleF() {New System.Drawing.RectangleF(tK1(iToothIndex).Left, tK1(iToothIndex).Top, tK1(iToothIndex).Width, tK1(iToothIndex).Height)})

                End Select

                ' A filled field gets the alternative text colour and an unfilled one gets the
                ' normal text colour. ForeColor of the picture box is only used as a holder for
                ' the brush colour.
                If bK Then
                    pic_Renamed.ForeColor = constStrAlternativeTextColor
                Else
                    pic_Renamed.ForeColor = constStrTextColor
                End If
                ' Converts the shifted Left to an integer Point. For example, Left 120 gives
                ' CInt(118.0), which is 118.
                objGraphics.DrawString(tK1(iToothIndex).Text, Me.Font, New System.Drawing.SolidBrush(pic_Renamed.ForeColor), New System.Drawing.Point(CInt(tK1(iToothIndex).Left - nCorrection), tK1(iToothIndex).Top))

                'K2
                bK = False
                ' Uses the same two colour matches, fill and text-colour choice as the field
                ' above, this time applied to tK2.
                nK2 = System.Drawing.ColorTranslator.ToOle(tK2(iToothIndex).BackColor)
                Select Case nK2
                    Case 8421631 'color rot
                        bK = True
                        pic_Renamed.ForeColor = constStrBleedingColorPrint
                        b_Renamed = New System.Drawing.SolidBrush(pic_Renamed.ForeColor)
                        objGraphics.FillRectangles(b_Renamed, New System.Drawing.RectangleF() {New System.Drawing.RectangleF(tK2(iToothIndex).Left, tK2(iToothIndex).Top, tK2(iToothIndex).Width, tK2(iToothIndex).Height)})
                    Case 12632256 'color grau
                        bK = True
                        pic_Renamed.ForeColor = System.Drawing.ColorTranslator.FromOle(constStrPlaqueColorPrint)
                        b_Renamed = New System.Drawing.SolidBrush(pic_Renamed.ForeColor)
                        objGraphics.FillRectangles(b_Renamed, New System.Drawing.RectangleF() {New System.Drawing.RectangleF(tK2(iToothIndex).Left, tK2(iToothIndex).Top, tK2(iToothIndex).Width, tK2(iToothIndex).Height)})
                End Select

                If bK Then
                    pic_Renamed.ForeColor = constStrAlternativeTextColor
                Else
                    pic_Renamed.ForeColor = constStrTextColor
                End If
                objGraphics.DrawString(tK2(iToothIndex).Text, Me.Font, New System.Drawing.SolidBrush(pic_Renamed.ForeColor), New System.Drawing.Point(CInt(tK2(iToothIndex).Left - nCorrection), tK2(iToothIndex).Top))

                'K3
                bK = False
                ' Repeats that rule for tK3.
                nK3 = System.Drawing.ColorTranslator.ToOle(tK3(iToothIndex).BackColor)
                Select Case nK3
                    Case 8421631 'color rot
                        bK = True
                        pic_Renamed.ForeColor = constStrBleedingColorPrint
                        b_Renamed = New System.Drawing.SolidBrush(pic_Renamed.ForeColor)

                        objGraphics.FillRectangles(b_Renamed, New System.Drawing.RectangleF() {New System.Drawing.RectangleF(tK3(iToothIndex).Left, tK3(iToothIndex).Top, tK3(iToothIndex).Width, tK3(iToothIndex).Height)})

                    Case 12632256 'color grau
                        bK = True
                        pic_Renamed.ForeColor = System.Drawing.ColorTranslator.FromOle(constStrPlaqueColorPrint)
                        b_Renamed = New System.Drawing.SolidBrush(pic_Renamed.ForeColor)

                        objGraphics.FillRectangles(b_Renamed, New System.Drawing.RectangleF() {New System.Drawing.RectangleF(tK3(iToothIndex).Left, tK3(iToothIndex).Top, tK3(iToothIndex).Width, tK3(iToothIndex).Height)})
                End Select

                If bK Then
                    pic_Renamed.ForeColor = constStrAlternativeTextColor
                Else
                    pic_Renamed.ForeColor = constStrTextColor
                End If
                objGraphics.DrawString(tK3(iToothIndex).Text, Me.Font, New System.Drawing.SolidBrush(pic_Renamed.ForeColor), New System.Drawing.Point(CInt(tK3(iToothIndex).Left - nCorrection), tK3(iToothIndex).Top))

                'K4
                bK = False
                ' Repeats that rule for tK4, testing the converted colour directly without a
                ' separate variable.
                Select Case System.Drawing.ColorTranslator.ToOle(tK4(iToothIndex).BackColor)
                    Case 8421631 'color rot
                        bK = True
                        pic_Renamed.ForeColor = constStrBleedingColorPrint
                        b_Renamed = New System.Drawing.SolidBrush(pic_Renamed.ForeColor)

                        objGraphics.FillRectangles(b_Renamed, New System.Drawing.RectangleF() {New System.Drawing.RectangleF(tK4(iToothIndex).Left, tK4(iToothIndex).Top, tK4(iToothIndex).Width, tK4(iToothIndex).Height)})

                    Case 12632256 'color grau
                        bK = True
                        pic_Renamed.ForeColor = System.Drawing.ColorTranslator.FromOle(constStrPlaqueColorPrint)
                        b_Renamed = New System.Drawing.SolidBrush(pic_Renamed.ForeColor)

                        objGraphics.FillRectangles(b_Renamed, New System.Drawing.RectangleF() {New System.Drawing.RectangleF(tK4(iToothIndex).Left, tK4(iToothIndex).Top, tK4(iToothIndex).Width, tK4(iToothIndex).Height)})

                End Select

                If bK Then
                    pic_Renamed.ForeColor = constStrAlternativeTextColor
                Else
                    pic_Renamed.ForeColor = constStrTextColor
                End If

                objGraphics.DrawString(tK4(iToothIndex).Text, Me.Font, New System.Drawing.SolidBrush(pic_Renamed.ForeColor), New System.Drawing.Point(CInt(tK4(iToothIndex).Left - nCorrection), tK4(iToothIndex).Top))

            End If
        Next iToothIndex

        ' Reset because the loop may end with the alternative colour still set. All the label and
        ' index texts below share this one colour.
        pic_Renamed.ForeColor = constStrTextColor
        objGraphics.DrawString(lblPLI.Text, Me.Font, New System.Drawing.SolidBrush(pic_Renamed.ForeColor), New System.Drawing.Point(CInt(lblPLI.Left - nCorrection), lblPLI.Top))
        objGraphics.DrawString(lblGI.Text, Me.Font, New System.Drawing.SolidBrush(pic_Renamed.ForeColor), New System.Drawing.Point(CInt(lblGI.Left - nCorrection), lblGI.Top))

        'Here we draw the labels Apx and B/L within the visualteeth
        objGraphics.DrawString(" " & lblApprox(0).Text, Me.Font, New System.Drawing.SolidBrush(pic_Renamed.ForeColor), New System.Drawing.Point(CInt(lblApprox(0).Left - nCorrection), lblApprox(0).Top))
        ' Unlike index 0 just above, and unlike both lblGlattfl texts, this label gets no leading
        ' space.
        objGraphics.DrawString(lblApprox(1).Text, Me.Font, New System.Drawing.SolidBrush(pic_Renamed.ForeColor), New System.Drawing.Point(CInt(lblApprox(1).Left - nCorrection), lblApprox(1).Top))

        objGraphics.DrawString(" " & lblGlattfl(0).Text, Me.Font, New System.Drawing.SolidBrush(pic_Renamed.ForeColor), New System.Drawing.Point(CInt(lblGlattfl(0).Left - nCorrection), lblGlattfl(0).Top))
        objGraphics.DrawString(" " & lblGlattfl(1).Text, Me.Font, New System.Drawing.SolidBrush(pic_Renamed.ForeColor), New System.Drawing.Point(CInt(lblGlattfl(1).Left - nCorrection), lblGlattfl(1).Top))

        ' The lblInv and lblMob pairs are drawn as they are, also without a leading space.
        objGraphics.DrawString(lblInv(0).Text, Me.Font, New System.Drawing.SolidBrush(pic_Renamed.ForeColor), New System.Drawing.Point(CInt(lblInv(0).Left - nCorrection), lblInv(0).Top))
        objGraphics.DrawString(lblInv(1).Text, Me.Font, New System.Drawing.SolidBrush(pic_Renamed.ForeColor), New System.Drawing.Point(CInt(lblInv(1).Left - nCorrection), lblInv(1).Top))

        objGraphics.DrawString(lblMob(0).Text, Me.Font, New System.Drawing.SolidBrush(pic_Renamed.ForeColor), New System.Drawing.Point(CInt(lblMob(0).Left - nCorrection), lblMob(0).Top))
        objGraphics.DrawString(lblMob(1).Text, Me.Font, New System.Drawing.SolidBrush(pic_Renamed.ForeColor), New System.Drawing.Point(CInt(lblMob(1).Left - nCorrection), lblMob(1).Top))

        'PLI & GI
        For iToothIndex = 1 To 8
            ' tPLI and tGI are both read at indices 1 to 8, so both need all eight of those
            ' elements.
            objGraphics.DrawString(tPLI(iToothIndex).Text, Me.Font, New System.Drawing.SolidBrush(pic_Renamed.ForeColor), New System.Drawing.Point(CInt(tPLI(iToothIndex).Left - nCorrection), tPLI(iToothIndex).Top))
            objGraphics.DrawString(tGI(iToothIndex).Text, Me.Font, New System.Drawing.SolidBrush(pic_Renamed.ForeColor), New System.Drawing.Point(CInt(tGI(iToothIndex).Left - nCorrection), tGI(iToothIndex).Top))
        Next iToothIndex

        ' tInv is drawn only for indices 16–18, 26–28, 36–38 and 46–48, which is twelve fields in
        ' four runs of three.
        For iToothIndex = 16 To 18
            objGraphics.DrawString(tInv(iToothIndex).Text, Me.Font, New System.Drawing.SolidBrush(pic_Renamed.ForeColor), New System.Drawing.Point(CInt(tInv(iToothIndex).Left - nCorrection), tInv(iToothIndex).Top))
        Next iToothIndex

        For iToothIndex = 26 To 28
            objGraphics.DrawString(tInv(iToothIndex).Text, Me.Font, New System.Drawing.SolidBrush(pic_Renamed.ForeColor), New System.Drawing.Point(CInt(tInv(iToothIndex).Left - nCorrection), tInv(iToothIndex).Top))
        Next iToothIndex

        For iToothIndex = 36 To 38
            objGraphics.DrawString(tInv(iToothIndex).Text, Me.Font, New System.Drawing.SolidBrush(pic_Renamed.ForeColor), New System.Drawing.Point(CInt(tInv(iToothIndex).Left - nCorrection), tInv(iToothIndex).Top))
        Next iToothIndex

        For iToothIndex = 46 To 48
            objGraphics.DrawString(tInv(iToothIndex).Text, Me.Font, New System.Drawing.SolidBrush(pic_Renamed.ForeColor), New System.Drawing.Point(CInt(tInv(iToothIndex).Left - nCorrection), tInv(iToothIndex).Top))
        Next iToothIndex

        objGraphics.Save()
        ' Shows the finished bitmap. The image it replaces was disposed before drawing began.
        ' Setting pic_Renamed to Nothing afterwards only clears the local reference, not the
        ' picture box.
        pic_Renamed.Image = objImage
        pic_Renamed = Nothing
        bPrinting = False

        Exit Sub

ErrorHandler:
        ' Any runtime error in the body jumps here and skips the rest of the drawing. The control
        ' name and procedure name are passed as fixed strings, along with the current Err object.
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("VisualTeeth", "PaintPicture", Err))
    End Sub


    ''' <summary>
    ''' Clears the six backing strings, then wipes the picture box surface through a temporary
    ''' Graphics and disposes that Graphics. It also removes the background image and drops the
    ''' references to the three graphic objects.
    ''' </summary>
    Private Sub UserControl_Terminate()

        mstrMob = ""
        mstrInv = ""
        mstrPLI = ""
        mstrGI = ""
        mstrApprox = ""
        mstrBuccLing = ""

        Dim objGraphics As System.Drawing.Graphics

        ' CreateGraphics draws straight onto the visible surface, so this clear lasts only until
        ' the box paints itself again.
        objGraphics = picVisualTeeth.CreateGraphics()
        objGraphics.Clear(picVisualTeeth.BackColor)
        objGraphics.Dispose()
        picVisualTeeth.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        picVisualTeeth.BackgroundImage = Nothing

        objGraphicTooth = Nothing
        objGraphicToothRow = Nothing
        objGraphicTeeth = Nothing

    End Sub


    ''' <summary>
    ''' PropBag is typed Object and Option Strict is Off, so each WriteProperty call is resolved at
    ''' run time. Each call passes the name, the current value and a third argument. For Inv, Approx
    ''' and BuccLing that third argument ("Furc", "A", "B/L") differs from the property name.
    ''' </summary>
    Private Sub UserControl_WriteProperties(ByRef PropBag As Object)

        With PropBag
            .WriteProperty("Mob", Mob, "Mob")
            .WriteProperty("Inv", Inv, "Furc")
            .WriteProperty("PLI", PLI, "PLI")
            .WriteProperty("GI", GI, "GI")
            .WriteProperty("Approx", Approx, "A")
            .WriteProperty("BuccLing", BuccLing, "B/L")
        End With

    End Sub


    ''' <summary>
    ''' Carries the control name, the procedure name and the VB error object to handlers of
    ''' ActiveXControlError. The ProgId attribute gives the class a name for COM registration.
    ''' </summary>
    <System.Runtime.InteropServices.ProgId("ActiveXControlErrorEventArgs_NET.ActiveXControlErrorEventArgs")> Public NotInheritable Class ActiveXControlErrorEventArgs
        Inherits System.EventArgs

        Public strActiveXControl As String
        Public strProcedureName As String
        Public oErr As Microsoft.VisualBasic.ErrObject

        ''' <summary>
        ''' The parameters are ByRef, but PaintPicture passes string literals. Those reach the
        ''' constructor as temporaries, so nothing is written back to the caller.
        ''' </summary>
        Public Sub New(ByRef strActiveXControl As String, ByRef strProcedureName As String, ByRef oErr As ErrObject)
            Me.strActiveXControl = strActiveXControl
            Me.strProcedureName = strProcedureName
            Me.oErr = oErr
        End Sub
    End Class

End Class
