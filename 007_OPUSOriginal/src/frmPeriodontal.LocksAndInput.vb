' Provides the periodontal chart form's edit locks, keyboard entry and cell reads. The lock checks
' read the selected tab of TabStrip1 (intTabIndex): its caption is parsed as the exam date, and
' its Tag is passed to PerioCol to check for a signature. objUOPeriodontal.ShowDeleted forces a
' lock in both IsNotesLocked2 and IsRegistrationLocked. UserInputData routes key presses to the
' toolbar click handlers or to ValidateKeyPress, depending on ParodGraph1's current status and
' tooth. GetCurrentValue looks up the stored value for ParodGraph1's current tooth and cell in
' PerioCol. OverRideToothStatus rewrites every tooth's status from varMissingTeeth.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports OPUS.Original.BPerios
Imports OPUS.Original.ReportClass
Imports OPUS.Original.ReportClass.clsReport
Imports OPUS.Original.Eclipse.Process
Imports SautinSoft

Partial Friend Class frmPeriodontal
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Runs only when IfArrayEmpty reports entries. Every tooth in every registration becomes
    ''' opMissing if its number appears in varMissingTeeth, and opNormal otherwise, so any other
    ''' status it had is overwritten. With On Error Resume Next, a failing step is skipped and the
    ''' loops carry on.
    ''' </summary>
    Private Sub OverRideToothStatus()
        On Error Resume Next
        Dim intPerioIndex, intIndex As Short
        Dim intCount As Short
        Dim intPerioCounter, intToothCounter As Short
        Dim found As Boolean
        If IfArrayEmpty(varMissingTeeth) > 0 Then
            With PerioCol
                intPerioIndex = .Count
                ' PerioCol and its registrations are walked 1-based, while varMissingTeeth is
                ' scanned from index 0 to UBound.
                For intPerioCounter = 1 To intPerioIndex
                    With .Item(intPerioCounter)
                        intCount = .Count
                        For intToothCounter = 1 To intCount
                            found = False
                            With .Item(intToothCounter)
                                ' Linear scan; found stops at the first match so the status is set
                                ' once per tooth.
                                For intIndex = 0 To UBound(varMissingTeeth)
                                    If .ToothNr = varMissingTeeth(intIndex) Then
                                        found = True
                                        Exit For
                                    End If
                                Next intIndex
                                If found Then
                                    .Status = BTooth.EnumToothStatus.opMissing
                                Else
                                    .Status = BTooth.EnumToothStatus.opNormal
                                End If
                            End With
                        Next intToothCounter
                    End With
                Next intPerioCounter
            End With
        End If
    End Sub
    ''' <summary>
    ''' The selected tab's caption must parse with CDate. If the exam date is 0 to 7 days ago, the
    ''' lock depends only on the signature. Example: 3 days ago gives 3, so it is editable unless
    ''' signed. 8 days ago, or a future date (negative), is locked.
    ''' </summary>
    Private Function IsNotesLocked() As Boolean
        IsNotesLocked = False
        Dim intDateDiff As Integer
        intDateDiff = DateDiff(Microsoft.VisualBasic.DateInterval.Day, CDate(TabStrip1.TabPages(intTabIndex).Text), Today)
        If (intDateDiff >= 0) And (intDateDiff <= 7) Then
            IsNotesLocked = IsSigned()
        Else
            IsNotesLocked = True
        End If
    End Function
    ''' <summary>
    ''' Same day window as IsNotesLocked, but it takes the date directly instead of reading the tab
    ''' caption.
    ''' </summary>
    Private Function IsNotesLocked2(ByRef dtmDate As Date) As Boolean
        IsNotesLocked2 = False
        Dim intDateDiff As Integer
        intDateDiff = DateDiff(Microsoft.VisualBasic.DateInterval.Day, dtmDate, Today)
        If (intDateDiff >= 0) And (intDateDiff <= 7) Then
            IsNotesLocked2 = IsSigned()
        Else
            IsNotesLocked2 = True
        End If
        ' Showing deleted records locks even an unsigned note inside the window; the check is only
        ' needed when not already locked.
        If Not IsNotesLocked2 Then
            If objUOPeriodontal.ShowDeleted Then
                IsNotesLocked2 = True
            End If
        End If

    End Function
    ''' <summary>
    ''' A first tab whose Tag is "-1" short-circuits to not signed without querying PerioCol.
    ''' Otherwise the selected tab's Tag and the customer ID go to IsPerioSigned.
    ''' </summary>
    Private Function IsSigned() As Boolean
        IsSigned = False
        With TabStrip1
            If Not .TabPages(0).Tag = "-1" Then
                If PerioCol.IsPerioSigned(.TabPages(intTabIndex).Tag, objUOPeriodontal.CustomerID) Then
                    IsSigned = True
                End If
            End If
        End With
    End Function
    ''' <summary>
    ''' Stricter than the notes lock: only a registration dated today (difference 0) can be
    ''' unlocked, and then only if unsigned. Yesterday gives 1 and is locked.
    ''' </summary>
    Private Function IsRegistrationLocked() As Boolean
        IsRegistrationLocked = False
        Dim intDateDiff As Integer
        intDateDiff = DateDiff(Microsoft.VisualBasic.DateInterval.Day, CDate(TabStrip1.TabPages(intTabIndex).Text), Today)
        If intDateDiff = 0 Then
            IsRegistrationLocked = IsSigned()
        Else
            IsRegistrationLocked = True
        End If
        ' Applied after the date check, so ShowDeleted locks regardless of date or signature.
        If objUOPeriodontal.ShowDeleted Then
            IsRegistrationLocked = True
        End If
    End Function
    ''' <summary>
    ''' Focus arriving on the scroll bar is handed on through ParodSetFocus.
    ''' </summary>
    Private Sub VScroll1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VScroll1.Enter
        Call ParodSetFocus()
    End Sub

    ''' <summary>
    ''' The -1 defaults mark arguments not supplied.
    ''' </summary>
    Private Sub UserInputData(Optional ByVal KeyAscii As Short = -1, Optional ByVal KeyCode As Short = -1, Optional ByVal Shift As Short = -1)
        On Error GoTo ErrHandler
        ' Leaves before the wait cursor is set, so status 6 never changes the cursor.
        If ParodGraph1.intCurrentStatus = 6 Then Exit Sub
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' Found status = Register status
        If ((ParodGraph1.intCurrentStatus = 0 Or ParodGraph1.intCurrentStatus = 4 Or ParodGraph1.intCurrentStatus = 5) And ParodGraph1.intCurrentToothNumber <> 0) Or _
            ((ParodGraph1.intExamineType = ParodGraph1.EnumExamine.opExPLI) Or (ParodGraph1.intExamineType = ParodGraph1.EnumExamine.opExGI)) And (ParodGraph1.intCurrentToothNumber = 18) Then
            ' Reached when the status is 0, 4 or 5 with a tooth selected, or during a PLI/GI exam
            ' at tooth 18; And binds tighter than Or. With the keyboard filter on, A, B, C and
            ' digits act as toolbar shortcuts, and other keys still go to ValidateKeyPress.
            If PerioCol.MyParodSettings(OPUS.Main.ParodSettings.KeyboardFilter).Value Then
                Select Case KeyCode
                    Case System.Windows.Forms.Keys.A ' Suppuration
                        Call ts10_Click(Me, New System.EventArgs())
                    Case System.Windows.Forms.Keys.B
                        ' Shift = 1 means Shift alone. Shift+B fires the blood button only when
                        ' the Blood setting is on; otherwise the key does nothing, with no
                        ' fallback to ts11.
                        If Shift = 1 Then
                            If PerioCol.MyParodSettings(OPUS.Main.ParodSettings.Blood).Value Then
                                Call tsBlood_Click(Me, New System.EventArgs())
                            End If
                        Else
                            Call ts11_Click(Me, New System.EventArgs())
                        End If
                    Case System.Windows.Forms.Keys.C
                        Call ts12_Click(Me, New System.EventArgs())
                    ' Top-row and numeric-keypad digits map to the same button.
                    Case System.Windows.Forms.Keys.D0, System.Windows.Forms.Keys.NumPad0
                        Call ts0_Click(Me, New System.EventArgs())
                    Case System.Windows.Forms.Keys.D1, System.Windows.Forms.Keys.NumPad1
                        Call ts1_Click(Me, New System.EventArgs())
                    Case System.Windows.Forms.Keys.D2, System.Windows.Forms.Keys.NumPad2
                        Call ts2_Click(Me, New System.EventArgs())
                    Case System.Windows.Forms.Keys.D3, System.Windows.Forms.Keys.NumPad3
                        Call ts3_Click(Me, New System.EventArgs())
                    Case System.Windows.Forms.Keys.D4, System.Windows.Forms.Keys.NumPad4
                        Call ts4_Click(Me, New System.EventArgs())
                    Case System.Windows.Forms.Keys.D5, System.Windows.Forms.Keys.NumPad5
                        Call ts5_Click(Me, New System.EventArgs())
                    Case System.Windows.Forms.Keys.D6, System.Windows.Forms.Keys.NumPad6
                        Call ts6_Click(Me, New System.EventArgs())
                    Case System.Windows.Forms.Keys.D7, System.Windows.Forms.Keys.NumPad7
                        Call ts7_Click(Me, New System.EventArgs())
                    Case System.Windows.Forms.Keys.D8, System.Windows.Forms.Keys.NumPad8
                        Call ts8_Click(Me, New System.EventArgs())
                    Case System.Windows.Forms.Keys.D9, System.Windows.Forms.Keys.NumPad9
                        Call ts9_Click(Me, New System.EventArgs())
                    Case Else
                        Call ValidateKeyPress(KeyCode, Shift)
                End Select
            Else
                Call ValidateKeyPress(KeyCode, Shift)
            End If
        Else
            Call ValidateKeyPress(KeyCode, Shift)
        End If

        ' The refresh redraws the chart so values set by the click handlers appear.
        Me.Cursor = System.Windows.Forms.Cursors.Default
        ParodGraph1.Refresh()
        Exit Sub
' The cursor is restored before reporting, otherwise the wait cursor set above would remain.
ErrHandler:
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Call ShowMessage(Err, "UserInputData")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Returns the stored value as a string for the current tooth, cell and examine type. With no
    ''' tooth selected, it returns without assigning a value.
    ''' </summary>
    Private Function GetCurrentValue(ByVal intPerioIndex As Short, ByRef intExamineType As clsGraphicTeeth.EnumExamineType, ByRef intCurrentCell As Short) As String
        On Error GoTo ErrHandler
        Dim intTempSurface As Short
        If ParodGraph1.intCurrentToothNumber = 0 Then
            Exit Function
        End If
        Dim intCurrentToothNumber As Short
        intCurrentToothNumber = ParodGraph1.intCurrentToothNumber
        ' For plaque, 6- and 4-point registrations map as themselves, and any other registration
        ' type is treated as 2-point. Other exam types pass TypeOfRegistration unchanged.
        If intExamineType = clsGraphicTeeth.EnumExamineType.opExPlaque Then
            If ParodGraph1.TypeOfRegistration = ParodGraph1.EnumTypeOfPerioRegistration.op6Point Then
                intTempSurface = GetSurface(intExamineType, intCurrentCell, ParodGraph1.intCurrentToothRow, intCurrentToothNumber, ParodGraph1.EnumTypeOfPerioRegistration.op6Point)
            ElseIf ParodGraph1.TypeOfRegistration = ParodGraph1.EnumTypeOfPerioRegistration.op4Point Then
                intTempSurface = GetSurface(intExamineType, intCurrentCell, ParodGraph1.intCurrentToothRow, intCurrentToothNumber, ParodGraph1.EnumTypeOfPerioRegistration.op4Point)
            Else
                intTempSurface = GetSurface(intExamineType, intCurrentCell, ParodGraph1.intCurrentToothRow, intCurrentToothNumber, ParodGraph1.EnumTypeOfPerioRegistration.op2Point)
            End If
        Else
            intTempSurface = GetSurface(intExamineType, intCurrentCell, ParodGraph1.intCurrentToothRow, intCurrentToothNumber, ParodGraph1.TypeOfRegistration)
        End If
        With PerioCol
            ' Teeth are keyed by their number as a string.
            With .Item(intPerioIndex).Item(CStr(intCurrentToothNumber))
                Select Case intExamineType
                    Case clsGraphicTeeth.EnumExamineType.opExPocket
                        GetCurrentValue = .Pocket(Val(CStr(intTempSurface)))
                    Case clsGraphicTeeth.EnumExamineType.opExPlaque
                        GetCurrentValue = .Plaque(Val(CStr(intTempSurface)))
                    Case clsGraphicTeeth.EnumExamineType.opExRet
                        GetCurrentValue = .Ret(Val(CStr(intTempSurface)))
                    Case clsGraphicTeeth.EnumExamineType.opExBleeding
                        GetCurrentValue = .Bleeding(Val(CStr(intTempSurface)))
                    Case clsGraphicTeeth.EnumExamineType.opExSubCalculus
                        ' These flag cases return "1" or "0" rather than the raw Boolean.
                        If .Suppuration(Val(CStr(intTempSurface))) Then
                            GetCurrentValue = "1"
                        Else
                            GetCurrentValue = "0"
                        End If
                    Case clsGraphicTeeth.EnumExamineType.opExSupraCalculus
                        If .SubCalculus Then
                            GetCurrentValue = "1"
                        Else
                            GetCurrentValue = "0"
                        End If
                    Case clsGraphicTeeth.EnumExamineType.opExSupraCalculus2
                        If .SupraCalculus Then
                            GetCurrentValue = "1"
                        Else
                            GetCurrentValue = "0"
                        End If
                    ' Mobility is one value per tooth, so the surface is ignored.
                    Case clsGraphicTeeth.EnumExamineType.opExMob
                        GetCurrentValue = .Mob
                End Select
            End With
            ' These types are stored on the registration itself, indexed by tooth number. The
            ' tooth lookup above still runs first for every type, so a tooth number absent from
            ' the registration ends in the error handler.
            With PerioCol.Item(intPerioIndex)
                Select Case intExamineType
                    Case clsGraphicTeeth.EnumExamineType.opExInv
                        GetCurrentValue = .Inv(intCurrentToothNumber)
                    Case clsGraphicTeeth.EnumExamineType.opExAdvInv
                        ' Surfaces 1 and 2 read AdvInv1; every other surface reads AdvInv2.
                        If intTempSurface = 1 Or intTempSurface = 2 Then
                            GetCurrentValue = .AdvInv1(intCurrentToothNumber)
                        Else
                            GetCurrentValue = .AdvInv2(intCurrentToothNumber)
                        End If
                    ' PLI and GI are indexed by ParodGraph1's PLI/GI position, not by tooth.
                    Case clsGraphicTeeth.EnumExamineType.opExPLI
                        GetCurrentValue = .PLI(ParodGraph1.intCurrentPLIGIPos)
                    Case clsGraphicTeeth.EnumExamineType.opExGI
                        GetCurrentValue = .GI(ParodGraph1.intCurrentPLIGIPos)
                End Select
            End With
        End With
        Exit Function
' The error is reported, and the function returns whatever value had been assigned before the
' failure.
ErrHandler:
        Call ShowMessage(Err, "GetCurrentValue")
        Exit Function
    End Function
End Class
