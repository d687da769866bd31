Option Strict Off
Option Explicit On

Imports log4net

Imports OPUS.UI.Main

Imports OPUS.UI
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports OPUS.Original.clsGraphicTeeth
Partial Public Class ParodGraph
    Inherits System.Windows.Forms.UserControl

#Region "Public declares"
#End Region

#Region "Private declares"

#End Region

#Region "Private functions"

    ''' <summary>
    ''' Clears the current selection when the row switch for its examine type is off. For per-site
    ''' types it also clears it when the cell no longer fits the registration type, for example cell
    ''' 3 after switching to 4-point. Pocket has no switch here and is checked only by cell.
    ''' </summary>
    Private Sub CheckIfCurrentStillExists()
        Select Case objCurrentTooth.intCExamineType
            Case EnumExamine.opExAdvInv
                If Not InvolmAdvanced Then
                    ResetobjCurrentTooth()
                End If
            Case EnumExamine.opExInv
                If Not RowInv Then
                    ResetobjCurrentTooth()
                End If
            Case EnumExamine.opExMob
                If Not RowMob Then
                    ResetobjCurrentTooth()
                End If
            Case EnumExamine.opExSubCalculus
                If Not RowSubCalculus Then
                    ResetobjCurrentTooth()
                End If
            Case EnumExamine.opExSupraCalculus
                If Not RowSupraCalculus Then
                    ResetobjCurrentTooth()
                End If
            Case EnumExamine.opExSuppuration
                If Not RowSuppuration Then
                    ResetobjCurrentTooth()
                End If
            Case EnumExamine.opExRet
                If Not RowRet Then
                    ResetobjCurrentTooth()
                End If
            Case EnumExamine.opExPlaque
                If Not RowPlaque Then
                    ResetobjCurrentTooth()
                End If
            Case EnumExamine.opExBleeding
                If Not RowBleeding Then
                    ResetobjCurrentTooth()
                End If
            ' PLI and GI share the BPLIGI switch.
            Case EnumExamine.opExPLI
                If Not BPLIGI Then
                    ResetobjCurrentTooth()
                End If
            Case EnumExamine.opExGI
                If Not BPLIGI Then
                    ResetobjCurrentTooth()
                End If
        End Select
        ' The cell check runs only while intCurrentToothNumber is above 0.
        If intCurrentToothNumber > 0 Then
            Select Case objCurrentTooth.intCExamineType
                ' These types have no per-cell position, so their cell index is not checked.
                Case EnumExamine.opExMob, EnumExamine.opExInv, EnumExamine.opExAdvInv, EnumExamine.opExPLI, EnumExamine.opExGI, EnumExamine.opExSubCalculus, EnumExamine.opExSupraCalculus
                Case Else
                    If objCurrentTooth.intCCell > GetNumberOfCells(objCurrentTooth.intCExamineType) Then
                        ResetobjCurrentTooth()
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Returns the offset of intPileDeep from intScaleStart on a scale that ends at 12. Example:
    ''' start 2 and depth 5 give 3. A depth below the start or above 12 is never matched, and the
    ''' function then returns 0, the same as a depth equal to the start.
    ''' </summary>
    Private Function GetDeep(ByVal intPileDeep As Short, ByVal intScaleStart As Short) As Short
        'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC/commoner?keyword="9B7D5ADD-D8FE-4819-A36C-6DEC3998A169"'
        On Error Resume Next
        Dim intCounter As Short
        Dim intDeep As Short

        intCounter = intScaleStart
        intDeep = -1
        Do While intCounter <= 12
            intDeep = intDeep + 1
            If intCounter = intPileDeep Then
                GetDeep = intDeep
                ' Pushing the counter past 12 ends the loop right after the match.
                intCounter = 13
            End If
            intCounter = intCounter + 1
        Loop
    End Function

    ''' <summary>
    ''' Pocket has no label, and Inv and AdvInv share the Inv label. Any type not listed leaves the
    ''' result as Nothing.
    ''' </summary>
    Private Function GetExamineName(ByVal opEnumExamine As EnumExamine) As String
        Select Case opEnumExamine
            Case EnumExamine.opExPocket
                GetExamineName = ""
            Case EnumExamine.opExPlaque
                GetExamineName = Plaque
            Case EnumExamine.opExBleeding
                GetExamineName = Bleeding
            Case EnumExamine.opExRet
                GetExamineName = Ret
            Case EnumExamine.opExInv
                GetExamineName = Inv
            Case EnumExamine.opExAdvInv
                GetExamineName = Inv
            Case EnumExamine.opExMob
                GetExamineName = Mob
            Case EnumExamine.opExSuppuration
                GetExamineName = Suppuration
            Case EnumExamine.opExSubCalculus
                GetExamineName = SubCalculus
            Case EnumExamine.opExSupraCalculus
                GetExamineName = SupraCalculus
            Case EnumExamine.opExPLI
                GetExamineName = PLI
            Case EnumExamine.opExGI
                GetExamineName = GI
        End Select
    End Function

    ''' <summary>
    ''' Moves the current examine type to the next enabled one in the cycle opExPlaque, opExRet,
    ''' opExSuppuration, opExBleeding, opExPocket. intTemp is the step after the current type.
    ''' Pocket is always accepted, so the loop ends within five passes.
    ''' </summary>
    Private Sub GetNextExamineStandard()
        Dim bDone As Boolean
        Dim intTemp As Short

        On Error GoTo GetNextExamineStandard_Error

        With objCurrentTooth
            ' Outside 6-point registration a current Plaque moves on to step 2. In 6-point
            ' registration Plaque starts at step 1 like the other types and falls through, because
            ' step 1 never accepts Plaque there.
            If TypeOfRegistration <> EnumTypeOfPerioRegistration.op6Point Then
                Select Case .intCExamineType
                    Case EnumExamine.opExPlaque
                        intTemp = 2
                    Case EnumExamine.opExRet
                        intTemp = 3
                    Case EnumExamine.opExSuppuration
                        intTemp = 4
                    Case EnumExamine.opExBleeding
                        intTemp = 5
                    Case Else
                        intTemp = 1
                End Select
            Else
                Select Case .intCExamineType
                    Case EnumExamine.opExRet
                        intTemp = 3
                    Case EnumExamine.opExSuppuration
                        intTemp = 4
                    Case EnumExamine.opExBleeding
                        intTemp = 5
                    Case Else
                        intTemp = 1
                End Select
            End If

            Do While Not bDone
                Select Case intTemp
                    Case 1
                        ' Plaque is skipped in 6-point registration and whenever BPLIGI is set.
                        ' Bleeding below is also skipped when BPLIGI is set.
                        If TypeOfRegistration <> EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI Then
                            bDone = True
                            .intCExamineType = EnumExamine.opExPlaque
                        End If
                    Case 2
                        If RowRet Then
                            bDone = True
                            .intCExamineType = EnumExamine.opExRet
                        End If
                    Case 3
                        If RowSuppuration Then
                            bDone = True
                            .intCExamineType = EnumExamine.opExSuppuration
                        End If

                    Case 4
                        If RowBleeding And Not BPLIGI Then
                            bDone = True
                            .intCExamineType = EnumExamine.opExBleeding
                        End If
                    Case 5
                        bDone = True
                        .intCExamineType = EnumExamine.opExPocket
                End Select
                If intTemp = 5 Then
                    intTemp = 0
                End If
                intTemp = intTemp + 1
            Loop
        End With

        On Error GoTo 0
        Exit Sub

GetNextExamineStandard_Error:

        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "GetNextExamineStandard", Err))
    End Sub

    ''' <summary>
    ''' Advances objCurrentTooth to the next tooth number along its row, without changing intCRow.
    ''' Row 1 runs 18 down to 11, then 21 up to 28, and stays at 28. Row 2 runs 28 down to 21, then
    ''' 11 up to 18, and 18 moves on to 48. Row 3 runs 48 down to 41, then 31 up to 38, and stays at
    ''' 38. Row 4 runs 38 down to 31, then 41 up to 48, and 48 moves on to 18. Any number not listed
    ''' for the row is left unchanged.
    ''' </summary>
    Private Sub GetNextToothNrStandard()
        Dim intTemp As Short
        On Error GoTo GetNextToothNumber_Error

        intTemp = objCurrentTooth.intCToothNr

        Select Case objCurrentTooth.intCRow
            Case 1
                Select Case intTemp
                    Case 12 To 18
                        intTemp = intTemp - 1
                    Case 11
                        intTemp = intTemp + 10
                    Case 21 To 27
                        intTemp = intTemp + 1
                    Case 28
                        intTemp = intTemp
                End Select
            Case 2
                Select Case intTemp
                    Case 18
                        intTemp = 48
                    Case 22 To 28
                        intTemp = intTemp - 1
                    Case 11 To 17
                        intTemp = intTemp + 1
                    Case 21
                        intTemp = intTemp - 10
                End Select
            Case 3
                Select Case intTemp
                    Case 42 To 48
                        intTemp = intTemp - 1
                    Case 31 To 37
                        intTemp = intTemp + 1
                    Case 41
                        intTemp = intTemp - 10
                    Case 38
                        intTemp = intTemp
                End Select
            Case 4
                Select Case intTemp
                    Case 31
                        intTemp = intTemp + 10
                    Case 32 To 38
                        intTemp = intTemp - 1
                    Case 41 To 47
                        intTemp = intTemp + 1
                    Case 48
                        intTemp = 18
                End Select
        End Select

        objCurrentTooth.intCToothNr = intTemp
        Exit Sub

GetNextToothNumber_Error:

        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "GetNextToothNrStandard", Err))
    End Sub

    ''' <summary>
    ''' The number of cells per tooth row depends only on TypeOfRegistration: 1 for 2-point, 2 for
    ''' 4-point and 3 for anything else. The argument is not used.
    ''' </summary>
    Private Function GetNumberOfCells(Optional ByVal opExamine As EnumExamineType = EnumExamineType.opExPocket) As Short
        Select Case TypeOfRegistration
            Case EnumTypeOfPerioRegistration.op2Point
                GetNumberOfCells = 1
            Case EnumTypeOfPerioRegistration.op4Point
                GetNumberOfCells = 2
            Case Else
                GetNumberOfCells = 3
        End Select
    End Function

    ''' <summary>
    ''' PLI and GI name the index and its position without a tooth. Whole-tooth findings give the
    ''' tooth and the type. All others put the surface between the tooth and the type, after two
    ''' spaces. After an error the result is Nothing.
    ''' </summary>
    Private Function GetSelectedToothName() As String
        On Error GoTo GetSelectedToothName_Error

        With objCurrentTooth
            Select Case .intCExamineType
                Case EnumExamine.opExPLI, EnumExamine.opExGI
                    GetSelectedToothName = GetExamineName(.intCExamineType) & " " & .intCPLIGIPos
                Case EnumExamine.opExMob, EnumExamine.opExSubCalculus, EnumExamine.opExSupraCalculus
                    GetSelectedToothName = .strCToothName & " " & GetExamineName(.intCExamineType)
                Case Else
                    GetSelectedToothName = .strCToothName & "  " & GetSurfaceName(.intCExamineType, .intCCell, .intCRow, .intCToothNr) & " " & GetExamineName(.intCExamineType)
            End Select
        End With

        On Error GoTo 0
        Exit Function

GetSelectedToothName_Error:

        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "GetSelectedToothName", Err))
    End Function
#End Region
End Class
