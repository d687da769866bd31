' Part of a Windows Forms user control that turns chart coordinates into dental data: a tooth's
' surface name from the examination kind, the cell and row of the grid and the tooth number, a
' tooth's position within its jaw, and per-tooth status codes from a string array. The functions
' read the control's TypeOfRegistration setting and the objGraphicTeeth collection of rows, each
' holding graphic teeth. None of them throws to its caller. Any runtime error is caught locally
' and reported through the ActiveXControlError event, and the result stays whatever had been set
' before the failure.
Partial Public Class ParodGraph
    Inherits System.Windows.Forms.UserControl

#Region "Functions"
    ''' <summary>
    ''' Picks one of the Surface* names by walking nested Select Case blocks: first the examination
    ''' kind, then for plaque and the default kinds TypeOfRegistration, then the cell (1 to 3) and
    ''' the row (1 to 4). Teeth 11–18 and 41–48 swap the mesial/distal sense of cells 1 and 3
    ''' relative to all other tooth numbers. Any combination that no branch covers, such as cell 4
    ''' or row 5, assigns nothing, so the function returns the default empty String reference
    ''' (Nothing).
    ''' </summary>
    Private Function GetSurfaceName(ByVal opEnumExamine As EnumExamine, ByVal intCell As Short, ByVal intRow As Short, ByVal intToothNo As Short) As String
        ' Errors jump to the handler at the end, which raises the event rather than rethrowing.
        On Error GoTo Err_Handler
        Select Case opEnumExamine
            ' Plain invasion ignores cell, row and tooth number and always gives the buccal
            ' surface.
            Case EnumExamine.opExInv
                GetSurfaceName = SurfaceBuccal

            ' Advanced invasion looks only at the cell and the tooth number, never at the row.
            Case EnumExamine.opExAdvInv
                Select Case intCell
                    Case 1
                        ' For example tooth 15 in cell 1 gives distal, while tooth 25 in cell 1
                        ' gives mesial. Cell 3 gives the opposite answer for the same teeth.
                        If (intToothNo >= 11 And intToothNo <= 18) Or (intToothNo >= 41 And intToothNo <= 48) Then
                            GetSurfaceName = SurfaceDistal
                        Else
                            GetSurfaceName = SurfaceMesial
                        End If
                    Case 2
                        ' Teeth 11 to 28 are on the palatinal side and every other number is
                        ' lingual. The range check also lets through in-between values such as 19
                        ' or 20.
                        If (intToothNo >= 11 And intToothNo <= 28) Then
                            GetSurfaceName = SurfacePalatinal
                        Else
                            GetSurfaceName = SurfaceLingual
                        End If
                    Case 3
                        If (intToothNo >= 11 And intToothNo <= 18) Or (intToothNo >= 41 And intToothNo <= 48) Then
                            GetSurfaceName = SurfaceMesial
                        Else
                            GetSurfaceName = SurfaceDistal
                        End If
                End Select

            ' Plaque results depend on how many points per tooth are registered.
            Case EnumExamine.opExPlaque
                Select Case TypeOfRegistration
                    ' Two-point registration ignores cell and tooth. Rows 1 and 4 are distal and
                    ' rows 2 and 3 are mesial.
                    Case EnumTypeOfPerioRegistration.op2Point
                        If intRow = 1 Or intRow = 4 Then
                            GetSurfaceName = SurfaceDistal
                        Else
                            GetSurfaceName = SurfaceMesial
                        End If
                    ' Six-point registration combines a mesial or distal side (cells 1 and 3,
                    ' flipped by tooth range) with a buccal, palatinal or lingual side chosen by
                    ' the row. Rows 1 and 4 both map to buccal.
                    Case EnumTypeOfPerioRegistration.op6Point
                        Select Case intCell
                            Case 1
                                If (intToothNo >= 11 And intToothNo <= 18) Or (intToothNo >= 41 And intToothNo <= 48) Then
                                    Select Case intRow
                                        Case 1, 4
                                            GetSurfaceName = SurfaceDistoBuccal
                                        Case 2
                                            GetSurfaceName = SurfaceDistoPalatinal
                                        Case 3
                                            GetSurfaceName = SurfaceDistoLingual
                                    End Select
                                Else
                                    Select Case intRow
                                        Case 1, 4
                                            GetSurfaceName = SurfaceMesioBuccal
                                        Case 2
                                            GetSurfaceName = SurfaceMesioPalatinal
                                        Case 3
                                            GetSurfaceName = SurfaceMesioLingual
                                    End Select
                                End If
                            ' The middle cell is the same for every tooth: only the row decides
                            ' between buccal, palatinal and lingual.
                            Case 2
                                Select Case intRow
                                    Case 1, 4
                                        GetSurfaceName = SurfaceBuccal
                                    Case 2
                                        GetSurfaceName = SurfacePalatinal
                                    Case 3
                                        GetSurfaceName = SurfaceLingual
                                End Select
                            Case 3
                                If (intToothNo >= 11 And intToothNo <= 18) Or (intToothNo >= 41 And intToothNo <= 48) Then
                                    Select Case intRow
                                        Case 1, 4
                                            GetSurfaceName = SurfaceMesioBuccal
                                        Case 2
                                            GetSurfaceName = SurfaceMesioPalatinal
                                        Case 3
                                            GetSurfaceName = SurfaceMesioLingual
                                    End Select
                                Else
                                    Select Case intRow
                                        Case 1, 4
                                            GetSurfaceName = SurfaceDistoBuccal
                                        Case 2
                                            GetSurfaceName = SurfaceDistoPalatinal
                                        Case 3
                                            GetSurfaceName = SurfaceDistoLingual
                                    End Select
                                End If
                        End Select
                    ' Any other registration type, four-point included, uses the two-cell layout.
                    ' Here the row picks between mesial or distal and buccal, palatinal or
                    ' lingual, e.g. tooth 44, cell 1, row 3 gives distal.
                    Case Else
                        Select Case intCell
                            Case 1
                                If (intToothNo >= 11 And intToothNo <= 18) Or (intToothNo >= 41 And intToothNo <= 48) Then
                                    Select Case intRow
                                        Case 1, 3
                                            GetSurfaceName = SurfaceDistal
                                        Case 2
                                            GetSurfaceName = SurfacePalatinal
                                        Case 4
                                            GetSurfaceName = SurfaceBuccal
                                    End Select
                                Else
                                    Select Case intRow
                                        Case 2
                                            GetSurfaceName = SurfacePalatinal
                                        Case 1, 3
                                            GetSurfaceName = SurfaceMesial
                                        Case 4
                                            GetSurfaceName = SurfaceBuccal
                                    End Select
                                End If
                            ' Cell 2 in this layout has no palatinal result. Row 2 or 4 gives
                            ' mesial for teeth 11–18 and 41–48 and distal for all others.
                            Case 2
                                If (intToothNo >= 11 And intToothNo <= 18) Or (intToothNo >= 41 And intToothNo <= 48) Then
                                    Select Case intRow
                                        Case 1
                                            GetSurfaceName = SurfaceBuccal
                                        Case 2, 4
                                            GetSurfaceName = SurfaceMesial
                                        Case 3
                                            GetSurfaceName = SurfaceLingual
                                    End Select
                                Else
                                    Select Case intRow
                                        Case 2, 4
                                            GetSurfaceName = SurfaceDistal
                                        Case 1
                                            GetSurfaceName = SurfaceBuccal
                                        Case 3
                                            GetSurfaceName = SurfaceLingual
                                    End Select
                                End If
                        End Select
                End Select
            ' Every examination kind other than invasion, advanced invasion and plaque comes here.
            ' Unlike the plaque branch, four-point is matched explicitly, and a registration type
            ' other than two, four or six points assigns nothing.
            Case Else
                Select Case TypeOfRegistration
                    Case EnumTypeOfPerioRegistration.op2Point
                        If intRow = 1 Or intRow = 4 Then
                            GetSurfaceName = SurfaceDistal
                        Else
                            GetSurfaceName = SurfaceMesial
                        End If
                    Case EnumTypeOfPerioRegistration.op4Point
                        Select Case intCell
                            Case 1
                                If (intToothNo >= 11 And intToothNo <= 18) Or (intToothNo >= 41 And intToothNo <= 48) Then
                                    Select Case intRow
                                        Case 1, 3
                                            GetSurfaceName = SurfaceDistal
                                        Case 2
                                            GetSurfaceName = SurfacePalatinal
                                        Case 4
                                            GetSurfaceName = SurfaceBuccal
                                    End Select
                                Else
                                    Select Case intRow
                                        Case 2
                                            GetSurfaceName = SurfacePalatinal
                                        Case 1, 3
                                            GetSurfaceName = SurfaceMesial
                                        Case 4
                                            GetSurfaceName = SurfaceBuccal
                                    End Select
                                End If
                            Case 2
                                If (intToothNo >= 11 And intToothNo <= 18) Or (intToothNo >= 41 And intToothNo <= 48) Then
                                    Select Case intRow
                                        Case 1
                                            GetSurfaceName = SurfaceBuccal
                                        Case 2, 4
                                            GetSurfaceName = SurfaceMesial
                                        Case 3
                                            GetSurfaceName = SurfaceLingual
                                    End Select
                                Else
                                    Select Case intRow
                                        Case 2, 4
                                            GetSurfaceName = SurfaceDistal
                                        Case 1
                                            GetSurfaceName = SurfaceBuccal
                                        Case 3
                                            GetSurfaceName = SurfaceLingual
                                    End Select
                                End If
                        End Select
                    Case EnumTypeOfPerioRegistration.op6Point
                        Select Case intCell
                            Case 1
                                If (intToothNo >= 11 And intToothNo <= 18) Or (intToothNo >= 41 And intToothNo <= 48) Then
                                    Select Case intRow
                                        Case 1, 4
                                            GetSurfaceName = SurfaceDistoBuccal
                                        Case 2
                                            GetSurfaceName = SurfaceDistoPalatinal
                                        Case 3
                                            GetSurfaceName = SurfaceDistoLingual
                                    End Select
                                Else
                                    Select Case intRow
                                        Case 1, 4
                                            GetSurfaceName = SurfaceMesioBuccal
                                        Case 2
                                            GetSurfaceName = SurfaceMesioPalatinal
                                        Case 3
                                            GetSurfaceName = SurfaceMesioLingual
                                    End Select
                                End If
                            Case 2
                                Select Case intRow
                                    Case 1, 4
                                        GetSurfaceName = SurfaceBuccal
                                    Case 2
                                        GetSurfaceName = SurfacePalatinal
                                    Case 3
                                        GetSurfaceName = SurfaceLingual
                                End Select
                            Case 3
                                If (intToothNo >= 11 And intToothNo <= 18) Or (intToothNo >= 41 And intToothNo <= 48) Then
                                    Select Case intRow
                                        Case 1, 4
                                            GetSurfaceName = SurfaceMesioBuccal
                                        Case 2
                                            GetSurfaceName = SurfaceMesioPalatinal
                                        Case 3
                                            GetSurfaceName = SurfaceMesioLingual
                                    End Select
                                Else
                                    Select Case intRow
                                        Case 1, 4
                                            GetSurfaceName = SurfaceDistoBuccal
                                        Case 2
                                            GetSurfaceName = SurfaceDistoPalatinal
                                        Case 3
                                            GetSurfaceName = SurfaceDistoLingual
                                    End Select
                                End If
                        End Select
                End Select
        End Select
        ' Leaves before the label so that a successful lookup does not raise the error event.
        Exit Function

Err_Handler:
        ' Reports the failing routine by name together with the current Err object. The function
        ' then returns its value as it stood when the error happened.
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "GetSurfaceName", Err))
    End Function

    ''' <summary>
    ''' Returns the 1-based position of a tooth number within its jaw, or 0 when the number is not
    ''' found. Both jaws are scanned, upper first (18 down to 11, then 21 up to 28), then lower (48
    ''' down to 41, then 31 up to 38). The counter runs on from the first half into the second, so
    ''' 18 gives 1, 11 gives 8, 21 gives 9 and 28 gives 16. Example: 23 misses all eight of 18..11,
    ''' which raises the count to 9, then 21 and 22 raise it to 11, so 23 returns 11.
    ''' </summary>
    Private Function GetToothIndex(ByVal intNr As Short) As Short
        Dim intStep, intType, intcount As Short
        Dim intStartWert, intEndWert, intInc As Short
        Dim blnFound As Boolean

        On Error GoTo Err_Handler

        ' The outer loop runs once per jaw, and blnFound stops every loop as soon as a match is
        ' recorded.
        intType = 1
        While intType <= 2 And Not blnFound
            ' The count restarts for each jaw, so 48 and 18 both yield 1, and it is not reset
            ' between the two halves of a jaw.
            intcount = 1
            intStep = 1
            While intStep <= 2 And Not blnFound
                Select Case intStep
                    Case 1
                        ' Choose returns the first value for type 1 (upper) and the second for
                        ' type 2 (lower), implicitly converted to Short.
                        intStartWert = Choose(intType, 18, 48)      'upper or lower jaw?
                        intEndWert = Choose(intType, 10, 40)
                        ' The strict comparison stops before 10 or 40, so exactly eight teeth are
                        ' checked per half.
                        While (intStartWert > intEndWert) And Not blnFound
                            If intStartWert = intNr Then
                                blnFound = True
                                GetToothIndex = intcount
                            Else
                                intcount = intcount + 1     'not still found
                                intStartWert = intStartWert - 1
                            End If
                        End While
                    Case 2
                        intStartWert = Choose(intType, 21, 31)
                        intEndWert = Choose(intType, 29, 39)
                        ' Stops before 29 or 39, again checking eight teeth. For example 38 is
                        ' reached with the count at 16.
                        While (intStartWert < intEndWert) And Not blnFound
                            If intStartWert = intNr Then
                                blnFound = True
                                GetToothIndex = intcount
                            Else
                                intcount = intcount + 1     'not still found
                                intStartWert = intStartWert + 1
                            End If
                        End While
                End Select
                intStep = intStep + 1
            End While
            intType = intType + 1
        End While
        ' A number outside all four ranges, such as 19 or 0, falls through every loop and returns
        ' the default 0.
        Exit Function

Err_Handler:
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "GetToothIndex", Err))
    End Function

    ''' <summary>
    ''' Copies numeric status codes from strData onto each graphic tooth, in collection order.
    ''' Element 0 is never read.
    ''' </summary>
    Private Sub SetToothStatus(ByRef strData() As String)
        Dim i, j, k As Short

        On Error GoTo Err_Handler

        ' The loop variables are not declared in this routine, so these iterations assign to
        ' variables declared outside it.
        For Each objGraphicToothRow In objGraphicTeeth
            j = objGraphicToothRow.ToothRow
            ' Rows 1 and 2 both read from element 1 and every other row from element 17. Two rows
            ' therefore receive the same values when each holds sixteen teeth, e.g. elements 1–16
            ' for one jaw and 17–32 for the other.
            If j = 1 Or j = 2 Then
                i = 1
            Else
                i = 17
            End If
            For Each objGraphicTooth In objGraphicToothRow
                ' An empty entry is read as status 0 instead of being parsed.
                If strData(i) = "" Then
                    k = 0
                Else
                    ' Val parses the leading number and gives 0 for text that does not start with
                    ' one. A value too large for Short causes an error here, which is routed to
                    ' the handler.
                    k = Val(strData(i))
                End If
                objGraphicTooth.Status = k
                ' Each tooth consumes the next element. An index past the end of strData also goes
                ' to the handler, which leaves the remaining teeth with their previous status.
                i = i + 1
            Next
        Next
        Exit Sub

Err_Handler:
        ' Reports the error through the control's event instead of throwing, so callers cannot see
        ' from a return value that the update stopped early.
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "SetToothStatus", Err))
    End Sub

#End Region

End Class
