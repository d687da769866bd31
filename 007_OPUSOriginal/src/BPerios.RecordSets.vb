' Loads periodontal examinations into this collection from recordsets returned by objDB, or builds
' a blank one for a new exam, and then derives each tooth's status from treatment records. Each
' loader turns one recordset row into a BPerio holding 32 BTooth objects by slicing fixed-width
' per-tooth strings by position. It adds the exam to the collection and only afterwards calls
' GetToothStatus, which reads the exam back by its ID, queries treatment rows for its customer and
' date, and overwrites tooth statuses. Objects are marked not dirty after loading, so reading them
' does not count as an edit. Errors jump to a handler that closes any open recordset and reports
' through ClassError.
Imports OPUS.Global
Imports OPUS.Main

Partial Public Class BPerios
    Implements IEnumerable

    ''' <summary>
    ''' Adds one exam for each row of the customer's recordset. lngTop is passed through to the
    ''' query unchanged. An empty recordset adds nothing and is simply closed.
    ''' </summary>
    Private Sub GetRecordSetByCustomerID(lngCustomerID As Integer, lngTop As Integer, _
                                         Optional ByVal opEnumToothsystem As EnumToothSystem = EnumToothSystem.opTSInternational, _
                                         Optional ByVal opEnumCondType As EnumConditionType = EnumConditionType.opCondNormal)

        On Error GoTo PROC_ERR

        Dim rs As ADODB.Recordset

        Dim objPerio As BPerio
        Dim intToothNo, intPosStart As Short
        Dim strPocket, strPlaque, strBleeding, strRet, strMob, strSubCalculus, strSuppuration, strSupraCalculus As String
        Dim objTooth As BTooth
        Dim intToothTeller As Short

        ' opCondCanceled selects the canceled-records query; every other condition type uses the
        ' normal one.
        Select Case opEnumCondType
            Case EnumConditionType.opCondCanceled
                rs = objDB.GetDataByCustomerIDCanceled(lngCustomerID, lngTop)
            Case Else
                rs = objDB.GetDataByCustomerID(lngCustomerID, lngTop)
        End Select

        If Not rs.EOF Then
            Do While Not rs.EOF

                objPerio = New BPerio

                With objPerio
                    .PeriodontalExID = rs.Fields("PeriodontalExID").Value
                    .Employee_ID = ifLngNull(rs.Fields("Employee_ID").Value)
                    .Customer_ID = ifLngNull(rs.Fields("Customer_ID").Value)
                    ' When PType is null in the row, the configured default type from
                    ' MyParodSettings is used, the same value CreateNewParod gives a new exam.
                    If IsDBNull(rs.Fields("PType").Value) Then
                        .PType = MyParodSettings(ParodSettings.opParodType).Value
                    Else
                        .PType = rs.Fields("PType").Value
                    End If
                    .PDate = ifDateNull(rs.Fields("PDate").Value)
                    .ExtOral = ifNull(rs.Fields("ExtOral").Value)
                    .IntOral = ifNull(rs.Fields("IntOral").Value)
                    .Xray = ifNull(rs.Fields("Xray").Value)
                    .Diagnose = ifNull(rs.Fields("Diagnose").Value)
                    .TreatPlan = ifNull(rs.Fields("TreatPlan").Value)
                    .Surgery = ifNull(rs.Fields("Surgery").Value)
                    .MedTreat = ifNull(rs.Fields("MedTreat").Value)
                    .Prognose = ifNull(rs.Fields("Prognose").Value)
                    .Comments = ifNull(rs.Fields("Comments").Value)
                    .SplitFromDB_Inv_PLI_GI(ifNull(rs.Fields("Inv").Value), ifNull(rs.Fields("PLI").Value), ifNull(rs.Fields("GI").Value))
                End With

                ' The per-surface fields hold 8 characters for each of 32 teeth, 256 in all.
                ' Padding a short or null value with spaces keeps every Mid$ slice 8 characters
                ' long, so missing data reaches BTooth as blanks rather than as shorter strings.
                ' Longer values are not cut, but characters past 256 are never read.
                strPocket = ifNull(rs.Fields("Pocket").Value)
                If Len(strPocket) < 256 Then
                    strPocket = strPocket & New String(Chr(32), 256 - Len(strPocket))
                End If

                strPlaque = ifNull(rs.Fields("Plaque").Value)
                If Len(strPlaque) < 256 Then
                    strPlaque = strPlaque & New String(Chr(32), 256 - Len(strPlaque))
                End If

                strRet = ifNull(rs.Fields("Ret").Value)
                If Len(strRet) < 256 Then
                    strRet = strRet & New String(Chr(32), 256 - Len(strRet))
                End If

                strBleeding = ifNull(rs.Fields("Bleeding").Value)
                If Len(strBleeding) < 256 Then
                    strBleeding = strBleeding & New String(Chr(32), 256 - Len(strBleeding))
                End If

                strSuppuration = ifNull(rs.Fields("Suppuration").Value)
                If Len(strSuppuration) < 256 Then
                    strSuppuration = strSuppuration & New String(Chr(32), 256 - Len(strSuppuration))
                End If

                ' Mobility and the two calculus fields carry one character per tooth, so they are
                ' padded to 32.
                strMob = ifNull(rs.Fields("Mob").Value)
                If Len(strMob) < 32 Then
                    strMob = strMob & New String(Chr(32), 32 - Len(strMob))
                End If

                strSubCalculus = ifNull(rs.Fields("SubCalculus").Value)
                If Len(strSubCalculus) < 32 Then
                    strSubCalculus = strSubCalculus & New String(Chr(32), 32 - Len(strSubCalculus))
                End If

                strSupraCalculus = ifNull(rs.Fields("SupraCalculus").Value)
                If Len(strSupraCalculus) < 32 Then
                    strSupraCalculus = strSupraCalculus & New String(Chr(32), 32 - Len(strSupraCalculus))
                End If

                ' Walks teeth 11-18, 21-28, 31-38 and 41-48. intPosStart is the 1-based offset of
                ' the tooth's 8-character block, and intToothTeller is its 1-based index into the
                ' 32-character strings. For example, tooth 21 is the ninth tooth, so its block
                ' starts at 1 + 8*8 = 65 and its flags are character 9.
                intToothNo = 11

                intPosStart = 1
                intToothTeller = 1
                Do While intToothNo <= 48
                    objTooth = New BTooth

                    With objTooth
                        .ToothNr = intToothNo
                        .SplitFromDB_Pocket_Bleeding_Plaque_Ret(Mid$(strPocket, intPosStart, 8), Mid$(strBleeding, intPosStart, 8), Mid$(strPlaque, intPosStart, 8), Mid$(strRet, intPosStart, 8))
                        .SplitFromDB_Suppuration(Mid$(strSuppuration, intPosStart, 8))
                        .Mob = Mid$(strMob, intToothTeller, 1)
                        ' Only the character "1" sets the flag; a padding space or any other
                        ' character leaves it False.
                        If Mid$(strSubCalculus, intToothTeller, 1) = "1" Then
                            .SubCalculus = True
                        Else
                            .SubCalculus = False
                        End If
                        If Mid$(strSupraCalculus, intToothTeller, 1) = "1" Then
                            .SupraCalculus = True
                        Else
                            .SupraCalculus = False
                        End If
                        ' Every tooth starts as normal; GetToothStatus may replace this once the
                        ' exam is in the collection.
                        .Status = BTooth.EnumToothStatus.opNormal
                        .ToothName = GetToothName(intToothNo, opEnumToothsystem)
                        .IsDirty = False
                    End With

                    ' The tooth is keyed by its number as text, for example "36".
                    objPerio.Add(objTooth, CStr(intToothNo))

                    objTooth = Nothing

                    ' Jumps from the last tooth of a quadrant to the first of the next: 18 to 21,
                    ' 28 to 31, 38 to 41. After 48 the number becomes 49, which ends the loop with
                    ' exactly 32 teeth.
                    Select Case intToothNo
                        Case 18, 28, 38
                            intToothNo = intToothNo + 3
                        Case Else
                            intToothNo = intToothNo + 1
                    End Select
                    intPosStart = intPosStart + 8
                    intToothTeller = intToothTeller + 1
                Loop

                ' Filling in the teeth may have set the exam dirty, so it is cleared before the
                ' exam joins the collection.
                objPerio.IsDirty = False
                Me.Add(objPerio)

                ' This must follow Me.Add, because GetToothStatus fetches the exam through Me.Item
                ' using this ID.
                Me.GetToothStatus(objPerio.PeriodontalExID)

                objPerio = Nothing

                rs.MoveNext()
            Loop
        End If

        rs.Close()
        rs = Nothing

        Exit Sub

' The recordset is closed only if it exists and is still open (State nonzero), so a failure before
' or after the query does not raise a second error here.
PROC_ERR:
        If rs IsNot Nothing AndAlso rs.State <> 0 Then
            rs.Close()
        End If
        rs = Nothing
        ClassError("BPerio2.Perios", "GetRecordSetByCustomerID", Err)
    End Sub

    ''' <summary>
    ''' Uses the same row-to-exam mapping as GetRecordSetByCustomerID, but for a single exam ID.
    ''' Only the first row is read and any further rows are ignored; if there is no row, nothing is
    ''' added.
    ''' </summary>
    Private Sub GetRecordSetByPerioID(lngID As Integer, _
                                      Optional ByVal opEnumToothsystem As EnumToothSystem = EnumToothSystem.opTSInternational, _
                                      Optional ByVal opEnumCondType As EnumConditionType = EnumConditionType.opCondNormal)

        On Error GoTo PROC_ERR

        Dim rs As ADODB.Recordset

        Dim objPerio As BPerio
        Dim intToothNo, intPosStart As Short
        Dim strPocket, strPlaque, strBleeding, strRet, strMob, strSubCalculus, strSuppuration, strSupraCalculus As String
        Dim objTooth As BTooth
        Dim intToothTeller As Short

        Select Case opEnumCondType
            Case EnumConditionType.opCondCanceled
                rs = objDB.GetDataByPerioIDCanceled(lngID)
            Case Else
                rs = objDB.GetDataByPerioID(lngID)
        End Select

        ' There is no loop here, so at most one exam is created.
        If Not rs.EOF Then

            objPerio = New BPerio

            With objPerio
                .PeriodontalExID = rs.Fields("PeriodontalExID").Value
                .Employee_ID = ifLngNull(rs.Fields("Employee_ID").Value)
                .Customer_ID = ifLngNull(rs.Fields("Customer_ID").Value)
                If IsDBNull(rs.Fields("PType").Value) Then
                    .PType = MyParodSettings(ParodSettings.opParodType).Value
                Else
                    .PType = rs.Fields("PType").Value
                End If
                .PDate = ifDateNull(rs.Fields("PDate").Value)
                .ExtOral = ifNull(rs.Fields("ExtOral").Value)
                .IntOral = ifNull(rs.Fields("IntOral").Value)
                .Xray = ifNull(rs.Fields("Xray").Value)
                .Diagnose = ifNull(rs.Fields("Diagnose").Value)
                .TreatPlan = ifNull(rs.Fields("TreatPlan").Value)
                .Surgery = ifNull(rs.Fields("Surgery").Value)
                .MedTreat = ifNull(rs.Fields("MedTreat").Value)
                .Prognose = ifNull(rs.Fields("Prognose").Value)
                .Comments = ifNull(rs.Fields("Comments").Value)
                .SplitFromDB_Inv_PLI_GI(ifNull(rs.Fields("Inv").Value), ifNull(rs.Fields("PLI").Value), ifNull(rs.Fields("GI").Value))
            End With

            ' Same padding rule as above: 256 characters for the 8-per-tooth fields and 32 for the
            ' single-character ones.
            strPocket = ifNull(rs.Fields("Pocket").Value)
            If Len(strPocket) < 256 Then
                strPocket = strPocket & New String(Chr(32), 256 - Len(strPocket))
            End If

            strPlaque = ifNull(rs.Fields("Plaque").Value)
            If Len(strPlaque) < 256 Then
                strPlaque = strPlaque & New String(Chr(32), 256 - Len(strPlaque))
            End If

            strRet = ifNull(rs.Fields("Ret").Value)
            If Len(strRet) < 256 Then
                strRet = strRet & New String(Chr(32), 256 - Len(strRet))
            End If

            strBleeding = ifNull(rs.Fields("Bleeding").Value)
            If Len(strBleeding) < 256 Then
                strBleeding = strBleeding & New String(Chr(32), 256 - Len(strBleeding))
            End If

            strSuppuration = ifNull(rs.Fields("Suppuration").Value)
            If Len(strSuppuration) < 256 Then
                strSuppuration = strSuppuration & New String(Chr(32), 256 - Len(strSuppuration))
            End If

            strMob = ifNull(rs.Fields("Mob").Value)
            If Len(strMob) < 32 Then
                strMob = strMob & New String(Chr(32), 32 - Len(strMob))
            End If

            strSubCalculus = ifNull(rs.Fields("SubCalculus").Value)
            If Len(strSubCalculus) < 32 Then
                strSubCalculus = strSubCalculus & New String(Chr(32), 32 - Len(strSubCalculus))
            End If

            strSupraCalculus = ifNull(rs.Fields("SupraCalculus").Value)
            If Len(strSupraCalculus) < 32 Then
                strSupraCalculus = strSupraCalculus & New String(Chr(32), 32 - Len(strSupraCalculus))
            End If

            ' Same 32-tooth walk, where offset and index advance together with the tooth number.
            intToothNo = 11

            intPosStart = 1
            intToothTeller = 1
            Do While intToothNo <= 48
                objTooth = New BTooth

                With objTooth
                    .ToothNr = intToothNo
                    .SplitFromDB_Pocket_Bleeding_Plaque_Ret(Mid$(strPocket, intPosStart, 8), Mid$(strBleeding, intPosStart, 8), Mid$(strPlaque, intPosStart, 8), Mid$(strRet, intPosStart, 8))
                    .SplitFromDB_Suppuration(Mid$(strSuppuration, intPosStart, 8))
                    .Mob = Mid$(strMob, intToothTeller, 1)
                    If Mid$(strSubCalculus, intToothTeller, 1) = "1" Then
                        .SubCalculus = True
                    Else
                        .SubCalculus = False
                    End If
                    If Mid$(strSupraCalculus, intToothTeller, 1) = "1" Then
                        .SupraCalculus = True
                    Else
                        .SupraCalculus = False
                    End If
                    .Status = BTooth.EnumToothStatus.opNormal
                    .ToothName = GetToothName(intToothNo, opEnumToothsystem)
                    .IsDirty = False
                End With

                objPerio.Add(objTooth, CStr(intToothNo))

                objTooth = Nothing

                Select Case intToothNo
                    Case 18, 28, 38
                        intToothNo = intToothNo + 3
                    Case Else
                        intToothNo = intToothNo + 1
                End Select
                intPosStart = intPosStart + 8
                intToothTeller = intToothTeller + 1
            Loop

            objPerio.IsDirty = False
            Me.Add(objPerio)

            Me.GetToothStatus(objPerio.PeriodontalExID)

            objPerio = Nothing
        End If

        rs.Close()
        rs = Nothing

        Exit Sub

PROC_ERR:
        If rs IsNot Nothing AndAlso rs.State <> 0 Then
            rs.Close()
        End If
        rs = Nothing
        ClassError("BPerio2.Perios", "GetRecordSetByPerioID", Err)
    End Sub


    ''' <summary>
    ''' Reads the treatment rows for the exam's customer and date and reduces each tooth's
    ''' consecutive rows to one code. It then maps groups of codes onto tooth statuses. This relies
    ''' on rows for the same tooth being adjacent: a tooth that appears in two separate runs is
    ''' handled twice, and the later run is applied last.
    ''' </summary>
    Private Sub GetToothStatus(lngPerioID As Integer)

        On Error GoTo PROC_ERR

        ' intCounter records the step reached so the handler can name it in the error text. A
        ' value of 1 means the Me.Item lookup itself failed.
        Dim intCounter As Integer = 1
        Dim rs As ADODB.Recordset
        Dim intToothNr As Short
        Dim intKode As Integer

        ' The exam must already be in the collection, or this lookup fails.
        With Me.Item(lngPerioID)

            intCounter = 2
            rs = objDB.GetToothStatus(.Customer_ID, .PDate)

            intCounter = 3
            If Not rs.EOF Then
                intCounter = 4
                Do While Not rs.EOF
                    ' Each pass of the outer loop handles one tooth's run of rows.
                    intToothNr = ifIntNull(rs.Fields("Tann").Value)
                    intKode = rs.Fields("Kode").Value
                    ' The inner loop consumes every consecutive row for this tooth. The last code
                    ' wins, except that 10300 arriving after 28000 is ignored. For example, the
                    ' codes 10400, 28000, 10300 end as 28000, which gives extraction. Because And
                    ' evaluates both sides, the explicit exit on EOF after MoveNext stops the
                    ' condition from reading fields past the last row.
                    Do While Not rs.EOF And intToothNr = ifIntNull(rs.Fields("Tann").Value)
                        If Not (intKode = 28000 And rs.Fields("Kode").Value = 10300) Then
                            intKode = rs.Fields("Kode").Value
                        End If
                        rs.MoveNext()
                        If rs.EOF Then
                            Exit Do
                        End If
                    Loop
                    ' Codes not listed leave the tooth as it was loaded. After each direct
                    ' assignment the exam's IsDirty is reset, so derived statuses are not counted
                    ' as edits.
                    Select Case intKode
                        Case 10400 'Standing
                            .Item(ConvToothNo(intToothNr)).Status = BTooth.EnumToothStatus.opRetained
                            .IsDirty = False
                        Case 10500 'Hiven
                            .Item(ConvToothNo(intToothNr)).Status = BTooth.EnumToothStatus.opMissing
                            .IsDirty = False
                        Case 20950, 28200 'Implantat_GUL
                            .Item(ConvToothNo(intToothNr)).Status = BTooth.EnumToothStatus.opImplant
                            .IsDirty = False
                        Case 10300  'Hiven
                            ' These codes go through SetStatusMissingOrExtracted with the exam
                            ' object, the tooth number and the status, rather than setting the
                            ' tooth directly.
                            Me.SetStatusMissingOrExtracted(Me.Item(lngPerioID), intToothNr, BTooth.EnumToothStatus.opMissing)
                        Case 28000 'Trekninger
                            Me.SetStatusMissingOrExtracted(Me.Item(lngPerioID), intToothNr, BTooth.EnumToothStatus.opExtraction)
                        Case 20700, 26500 ' Full_Protese - Delprotese
                            .Item(ConvToothNo(intToothNr)).Status = BTooth.EnumToothStatus.opMissing
                            .IsDirty = False
                        ' Crown codes change the tooth only when objDB reports an implant
                        ' registration for that tooth, customer and date; otherwise the tooth
                        ' keeps its current status.
                        Case 20500, 20600, 21300, 26300, 26400, 26600 'Coroner
                            If objDB.ToothHasImplantRegistration(intToothNr, .Customer_ID, .PDate) Then
                                .Item(ConvToothNo(intToothNr)).Status = BTooth.EnumToothStatus.opImplantWithCrown
                                .IsDirty = False
                            End If
                        ' For bridge codes an implant registration is checked first. Failing that,
                        ' a missing-or-extracted registration marks the tooth missing. With
                        ' neither, the tooth is unchanged.
                        Case 20800, 26200 'BK_Bro
                            If objDB.ToothHasImplantRegistration(intToothNr, .Customer_ID, .PDate) Then
                                .Item(ConvToothNo(intToothNr)).Status = BTooth.EnumToothStatus.opImplantWithCrown
                                .IsDirty = False
                            ElseIf objDB.ToothHasMissingOrExtractedRegistration(intToothNr, .Customer_ID, .PDate) Then
                                Me.SetStatusMissingOrExtracted(Me.Item(lngPerioID), intToothNr, BTooth.EnumToothStatus.opMissing)
                            End If
                    End Select
                Loop
            End If

            intCounter = 5
            rs.Close()
            rs = Nothing

        End With

        Exit Sub

PROC_ERR:
        If rs IsNot Nothing AndAlso rs.State <> 0 Then
            rs.Close()
        End If
        rs = Nothing
        Dim strErrorMessage As String

        ' Picks a suffix from the last step reached, so the reported procedure name shows where
        ' the failure happened.
        Select Case intCounter
            Case 1
                strErrorMessage = " - PerioID is invalid"
            Case 2
                strErrorMessage = " - objDB.GetToothStatus is invalid"
            Case 3
                strErrorMessage = " - rs.EOF is invalid"
            Case 4
                strErrorMessage = " - 'While Not rs.EOF' is invalid"
            Case 5
                strErrorMessage = " - rs.Close is invalid"
        End Select

        ClassError("BPerio2.Perios", Trim("GetToothStatus " & strErrorMessage), Err)

    End Sub


    ''' <summary>
    ''' Builds an exam for the customer and employee dated today, with ID -1, the default type and
    ''' 32 blank teeth. It then adds the exam and derives statuses from existing treatment records,
    ''' in the same way as the loaders.
    ''' </summary>
    Private Sub CreateNewParod(lngCustomerID As Integer, lngEmployeeID As Integer, _
                               Optional ByVal opEnumToothsystem As EnumToothSystem = EnumToothSystem.opTSInternational)

        On Error GoTo PROC_ERR

        With Me

            Dim objPerio As BPerio
            objPerio = New BPerio
            With objPerio
                ' -1 is also the ID that GetToothStatus uses later to find this exam in the
                ' collection.
                .PeriodontalExID = -1
                .Employee_ID = lngEmployeeID
                .Customer_ID = lngCustomerID
                .PType = MyParodSettings(ParodSettings.opParodType).Value
                .PDate = Today
                ' The blank strings match the stored widths the loader reads: 38 characters for
                ' Inv and 8 each for PLI and GI.
                .SplitFromDB_Inv_PLI_GI(New String(Chr(32), 38), New String(Chr(32), 8), New String(Chr(32), 8))
            End With

            Dim intToothNo As Short
            Dim objTooth As BTooth

            intToothNo = 11
            Do While intToothNo <= 48
                objTooth = New BTooth

                With objTooth
                    .ToothNr = intToothNo
                    .SplitFromDB_Pocket_Bleeding_Plaque_Ret(New String(Chr(32), 8), New String(Chr(32), 8), New String(Chr(32), 8), New String(Chr(32), 8))
                    ' Suppuration is blanked with "0" characters, while the other per-surface
                    ' fields are blanked with spaces.
                    .SplitFromDB_Suppuration(New String(Chr(48), 8))
                    .ToothName = GetToothName(intToothNo, opEnumToothsystem)
                    .Mob = New String(Chr(32), 1)
                    .SubCalculus = False
                    .SupraCalculus = False
                    .Status = BTooth.EnumToothStatus.opNormal
                    .IsDirty = False
                End With

                objPerio.Add(objTooth, CStr(intToothNo))

                objTooth = Nothing

                Select Case intToothNo
                    Case 18, 28, 38
                        intToothNo = intToothNo + 3
                    Case Else
                        intToothNo = intToothNo + 1
                End Select
            Loop

            objPerio.IsDirty = False

            ' Only for Denmark is AddFMInformation given the new exam's Comments and MedTreat,
            ' before the exam is added.
            If OpusGlobal.Instance.App.Country = OpusCountry.Denmark Then
                AddFMInformation(objPerio.Comments, objPerio.MedTreat)
            End If

            .Add(objPerio)

            Me.GetToothStatus(objPerio.PeriodontalExID)

            objPerio = Nothing

        End With

        Exit Sub

' No recordset is opened in this method, so the handler only reports the error.
PROC_ERR:

        ClassError("BPerio2.Perios", "CreateNewParod", Err)
    End Sub

End Class
