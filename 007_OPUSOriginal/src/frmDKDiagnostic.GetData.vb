' Loads a saved assessment into the form and lets the user mark or unmark tooth surfaces by
' clicking tooth pictures. getData reads one header row by lngID into check boxes and text boxes,
' then reads the per-tooth rows and marks their surfaces through MarkSurface. A click goes from
' ToothP_MouseDown to MarkSurfaces, which turns the click position into a surface number 1 to 5,
' and then to MarkSurface. getData and clicks share arrSurface, indexed by tooth number and
' surface. Closing the form resets the keys and drops arrSurface, so lngID must be set and
' arrSurface recreated before the form is filled again.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.Data.SqlClient
Imports OPUS.UI.General
Partial Friend Class frmDKDiagnostic
    Inherits frmBase
    ''' <summary>
    ''' Fills the form from the saved assessment lngID and its per-tooth rows. On Error Resume Next
    ''' skips any failing statement, so a missing field or a stored value outside a check box array
    ''' leaves that control as it was, and loading carries on. A warning is shown at the end if any
    ''' statement failed.
    ''' </summary>
    Private Sub getData()
        On Error Resume Next

        Dim rs As ADODB.Recordset
        Dim intTmp As Short
        Dim strCommand As String


        ' Zero or a negative ID means there is no saved assessment, so no query runs and the
        ' controls keep their current state.
        If lngID <= 0 Then
            Exit Sub
        End If

        rs = New ADODB.Recordset
        strCommand = "SELECT * FROM DKDiagnostic WHERE DKDiagnosticID = " & lngID
        rs.Open(strCommand, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' If no header row matches, the controls stay as they are, but the tooth query below still
        ' runs with the same ID.
        If Not rs.EOF Then

            ' BID has no null check; if the assignment fails, Resume Next leaves lngBID at its
            ' previous value.
            lngBID = rs.Fields("BID").Value

            If Not IsDBNull(rs.Fields("RegDate").Value) Then
                dtmDate = rs.Fields("RegDate").Value
            End If

            ' Medical1 to Medical4, and Orthodontic1 to Orthodontic7 below, are separate flags,
            ' each checking its own fixed box when above zero. Boxes are only ever set to Checked
            ' here and never cleared, so a box checked before getData stays checked.
            If Not IsDBNull(rs.Fields("Medical1").Value) Then
                If rs.Fields("Medical1").Value > 0 Then chkMed(0).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("Medical2").Value) Then
                If rs.Fields("Medical2").Value > 0 Then chkMed(1).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("Medical3").Value) Then
                If rs.Fields("Medical3").Value > 0 Then chkMed(2).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("Medical4").Value) Then
                If rs.Fields("Medical4").Value > 0 Then chkMed(3).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            ' Fields like this one hold a 1-based choice within a box array: Social = 3 checks
            ' chkSoc(2), and zero or a negative value checks nothing.
            If Not IsDBNull(rs.Fields("MedicalUse").Value) Then
                If rs.Fields("MedicalUse").Value > 0 Then chkMedUse(rs.Fields("MedicalUse").Value - 1).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("Social").Value) Then
                If rs.Fields("Social").Value > 0 Then chkSoc(rs.Fields("Social").Value - 1).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("Orthodontic1").Value) Then
                If rs.Fields("Orthodontic1").Value > 0 Then chkOdont(0).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("Orthodontic2").Value) Then
                If rs.Fields("Orthodontic2").Value > 0 Then chkOdont(1).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("Orthodontic3").Value) Then
                If rs.Fields("Orthodontic3").Value > 0 Then chkOdont(2).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("Orthodontic4").Value) Then
                If rs.Fields("Orthodontic4").Value > 0 Then chkOdont(3).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("Orthodontic5").Value) Then
                If rs.Fields("Orthodontic5").Value > 0 Then chkOdont(4).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("Orthodontic6").Value) Then
                If rs.Fields("Orthodontic6").Value > 0 Then chkOdont(5).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("Orthodontic7").Value) Then
                If rs.Fields("Orthodontic7").Value > 0 Then chkOdont(6).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("TreatFrequency").Value) Then
                If rs.Fields("TreatFrequency").Value > 0 Then chkTreat(rs.Fields("TreatFrequency").Value - 1).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("Condition").Value) Then
                If rs.Fields("Condition").Value > 0 Then chkGenCond(rs.Fields("Condition").Value - 1).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("Attitude").Value) Then
                If rs.Fields("Attitude").Value > 0 Then chkAttitude(rs.Fields("Attitude").Value - 1).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("Communication").Value) Then
                If rs.Fields("Communication").Value > 0 Then chkCommunic(rs.Fields("Communication").Value - 1).CheckState = System.Windows.Forms.CheckState.Checked
            End If

            If Not IsDBNull(rs.Fields("Area").Value) Then
                If rs.Fields("Area").Value > 0 Then chkArea(rs.Fields("Area").Value - 1).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("Hygiene").Value) Then
                If rs.Fields("Hygiene").Value > 0 Then chkHygiene(rs.Fields("Hygiene").Value - 1).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("Treatlevel").Value) Then
                If rs.Fields("Treatlevel").Value > 0 Then chkTreatLevel(rs.Fields("Treatlevel").Value - 1).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("CariesActivity").Value) Then
                If rs.Fields("CariesActivity").Value > 0 Then chkKaries(rs.Fields("CariesActivity").Value - 1).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("Periodontic").Value) Then
                If rs.Fields("Periodontic").Value > 0 Then chkParod(rs.Fields("Periodontic").Value - 1).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("Brace").Value) Then
                If rs.Fields("Brace").Value > 0 Then chkBidForhold(rs.Fields("Brace").Value - 1).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("Muscle").Value) Then
                If rs.Fields("Muscle").Value > 0 Then chkMuscle(rs.Fields("Muscle").Value - 1).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("Pathological").Value) Then
                If rs.Fields("Pathological").Value > 0 Then chkPatolog(rs.Fields("Pathological").Value - 1).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            ' These four fields each drive one single check box rather than an array.
            If Not IsDBNull(rs.Fields("ToothClean").Value) Then
                If rs.Fields("ToothClean").Value > 0 Then chkToothClean.CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("Info").Value) Then
                If rs.Fields("Info").Value > 0 Then chkInfo.CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("Instruction").Value) Then
                If rs.Fields("Instruction").Value > 0 Then chkInstruct.CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("TreatPlan").Value) Then
                If rs.Fields("TreatPlan").Value > 0 Then chkTreatPlan.CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rs.Fields("DentalPlate").Value) Then
                If rs.Fields("DentalPlate").Value > 0 Then chkProtes(rs.Fields("DentalPlate").Value - 1).CheckState = System.Windows.Forms.CheckState.Checked
            End If

            ' Unlike the check boxes, the text boxes are overwritten every time, whatever they
            ' held before.
            txtProtes(0).Text = IkkeNull(rs.Fields("DentalPlateUJType").Value)
            txtProtes(1).Text = IkkeNull(rs.Fields("DentalPlateUJAge").Value)
            txtProtes(2).Text = IkkeNull(rs.Fields("DentalPlateUJFunction").Value)
            txtProtes(3).Text = IkkeNull(rs.Fields("DentalPlateLJType").Value)
            txtProtes(4).Text = IkkeNull(rs.Fields("DentalPlateLJAge").Value)
            txtProtes(5).Text = IkkeNull(rs.Fields("DentalPlateLJFunction").Value)
            txtUS.Text = IkkeNull(rs.Fields("Examination").Value)
            txtNotes.Text = IkkeNull(rs.Fields("Notes").Value)
            txtIndic.Text = IkkeNull(rs.Fields("Indications").Value)

        End If
        rs.Close()
        rs = Nothing

        ' The tooth rows below call routines that clear Err, so a failure so far is kept here.
        Dim strErr As String = Err.Description

        rs = New ADODB.Recordset
        'Les inn informasjonen....
        strCommand = "SELECT * FROM DKToothInfo WHERE DKDiagnostic_ID = " & lngID
        rs.Open(strCommand, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' A recordset that did not open is skipped: Resume Next would run the loop below forever.
        If rs.State = ADODB.ObjectStateEnum.adStateOpen AndAlso Not rs.EOF Then

            While Not rs.EOF

                ' intTmp is passed to GetIndex and then indexes txtTooth. MarkSurface, by
                ' contrast, takes the raw tooth number, so arrSurface is indexed by tooth number.
                GetIndex(IkkeNullTall(rs.Fields("Tooth").Value), intTmp)

                txtTooth(intTmp).Text = IkkeNull(rs.Fields("ToothText").Value)

                ' Only a stored value of exactly 1 counts as marked. MarkSurface flips the flag,
                ' so each call marks the surface only if it was unmarked before loading.
                If IkkeNullTall(rs.Fields("Surface1").Value) = 1 Then
                    MarkSurface(IkkeNullTall(rs.Fields("Tooth").Value), 1, True)
                End If
                If IkkeNullTall(rs.Fields("Surface2").Value) = 1 Then
                    MarkSurface(IkkeNullTall(rs.Fields("Tooth").Value), 2, True)
                End If
                If IkkeNullTall(rs.Fields("Surface3").Value) = 1 Then
                    MarkSurface(IkkeNullTall(rs.Fields("Tooth").Value), 3, True)
                End If
                If IkkeNullTall(rs.Fields("Surface4").Value) = 1 Then
                    MarkSurface(IkkeNullTall(rs.Fields("Tooth").Value), 4, True)
                End If
                If IkkeNullTall(rs.Fields("Surface5").Value) = 1 Then
                    MarkSurface(IkkeNullTall(rs.Fields("Tooth").Value), 5, True)
                End If
                ' Without MoveNext the While loop would never reach EOF.
                rs.MoveNext()
            End While
        End If
        rs.Close()
        rs = Nothing

        ' Only one description reaches the warning: an error still set after the tooth rows
        ' replaces the one saved from the header query.
        If Err.Number <> 0 Then strErr = Err.Description
        If strErr <> "" Then
            UserMessage.ShowWarning(Me, "The saved assessment could not be loaded completely: " & strErr)
        End If

    End Sub
    ''' <summary>
    ''' Resets the record keys and the read-only switch that getData and the click handler read, so
    ''' the next opening starts without the last record's values.
    ''' </summary>
    Private Sub frmDKDiagnostic_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
        lngID = 0
        lngJrID = 0
        DontShowSave = False
        lngBID = 0

        ' After this, any use of arrSurface fails until it is created again.
        arrSurface = Nothing
    End Sub

    Private Sub ToothP_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ToothP.MouseDown
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        ' Coordinates go from pixels to twips here, and MarkSurfaces converts them back. The hit
        ' thresholds are in pixels: at 96 dots per inch, 15 pixels become 225 twips and then 15
        ' again.
        Dim x As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
        ' The control array index is used as the tooth number, matching the ranges such as 41 To
        ' 43 in MarkSurfaces.
        Dim Index As Short = ToothP.GetIndex(eventSender)
        ' While DontShowSave is set, clicks leave every surface unchanged.
        If Not DontShowSave Then
            MarkSurfaces(Index, x, Y)
        End If
    End Sub

    ''' <summary>
    ''' Works out which of five regions of a tooth picture was hit: a middle column split top to
    ''' bottom into surfaces 1, 3 and 5, with side strips for 2 (left) and 4 (right). The column
    ''' width and band limits differ for three groups of tooth numbers.
    ''' </summary>
    Private Sub MarkSurfaces(ByRef idx As Short, ByRef x As Short, ByRef y As Short)

        ' x and y are ByRef, so the converted pixel values are also written back to the caller's
        ' variables.
        x = VB6.TwipsToPixelsX(x)
        y = VB6.TwipsToPixelsY(y)
        Dim surface As Short

        Select Case idx
            '41-43       31-33
            Case 41 To 43, 31 To 33
                ' In this group the middle column is x 12 to 23. Since y > 32 is tested first,
                ' surface 3 covers y 27 to 32 and surface 1 covers y below 27. For example, x =
                ' 15, y = 30 gives surface 3, while x = 8, y = 30 gives surface 2.
                If x > 11 And x < 24 Then
                    If y > 32 Then 'Kutt
                        surface = 5
                    ElseIf y <= 33 And y >= 27 Then  'Vestibul
                        surface = 3
                    ElseIf y < 29 Then  'Medial
                        surface = 1
                    End If

                Else
                    If x <= 11 And y <= 35 And y >= 22 Then 'Mesial
                        surface = 2
                    ElseIf x >= 24 And y <= 35 And y >= 22 Then  'Distal
                        surface = 4
                    End If
                End If


                '14-18        24-28         44-48           34-38
            Case 14 To 18, 24 To 28, 44 To 48, 34 To 38
                ' In this group the middle column is wider, x 12 to 25: y above 31 gives 5, 19 to
                ' 31 gives 3, and below 19 gives 1. The side strips use the same y band, 19 to 31.
                If x > 11 And x < 26 Then
                    If y > 31 Then
                        surface = 5
                    ElseIf y <= 31 And y >= 19 Then
                        surface = 3
                    ElseIf y < 19 Then
                        surface = 1
                    End If


                Else
                    If x <= 11 And y <= 31 And y >= 19 Then
                        surface = 2
                    ElseIf x >= 26 And y <= 31 And y >= 19 Then
                        surface = 4
                    End If
                End If
                'Tenner
            Case Else
                ' In the remaining teeth, y > 24 is tested first, so surface 3 covers only y 21 to
                ' 24 even though the test allows up to 26. The side strips take y 18 to 32.
                If x > 11 And x < 24 Then
                    If y > 24 Then
                        surface = 5
                    ElseIf y <= 26 And y >= 21 Then
                        surface = 3
                    ElseIf y < 21 Then
                        surface = 1
                    End If
                Else
                    If x <= 11 And y <= 32 And y >= 18 Then
                        surface = 2
                    ElseIf x >= 24 And y <= 32 And y >= 18 Then
                        surface = 4
                    End If
                End If
        End Select

        ' A click outside every region leaves surface at 0, and nothing changes.
        If surface > 0 Then
            MarkSurface(idx, surface, True)
        End If

    End Sub

    ''' <summary>
    ''' Each call flips the stored flag for tooth idx and surface Fl, then repaints that surface
    ''' through XSurface: white when it becomes unmarked, magenta when it becomes marked. A second
    ''' click on the same surface therefore undoes the first.
    ''' </summary>
    Private Sub MarkSurface(ByRef idx As Short, ByRef Fl As Short, Optional ByRef bClear As Boolean = False)

        Dim clrCol As System.Drawing.Color
        ' arrSurface must already exist and cover this tooth number and surface, or the access
        ' fails.
        If arrSurface(idx, Fl) Then
            arrSurface(idx, Fl) = False
            clrCol = System.Drawing.Color.White

            XSurface(clrCol, idx, Fl)
        Else
            arrSurface(idx, Fl) = True
            clrCol = System.Drawing.Color.Magenta

            XSurface(clrCol, idx, Fl)
        End If
    End Sub


End Class
