' Holds the shared enums and event delegates of the periodontal-exam collection, plus the
' operations that move exam data between BPerio/BTooth objects and the objDB data layer. Copying
' and saving walk the teeth in one fixed order, 11–18, 21–28, 31–38 and 41–48, so each per-tooth
' string gets one segment per tooth for 32 teeth. SaveData2 joins those segments and hands them to
' objDB.AddNew or objDB.Update, then raises PerioInserted or PerioUpdated; SetStatus also raises
' PerioUpdated. Methods with an ErrorHandler label report through ClassError, and functions then
' return their type's default, 0 or False.
Partial Public Class BPerios

    Implements System.Collections.IEnumerable
    Public Enum EnumRegisterMethod
        opStandard = 1
        opToothByTooth = 2
        opPocketToothByTooth = 3
        opFurcMobPocketToothByTooth = 4
        opPerioProbe = 5
    End Enum

    Public Enum EnumToothSystem
        opTSInternational = 1
        opTSAmerican = 2
    End Enum

    Public Enum EnumSurfaceMeasurement
        op2point = 2
        op4point = 4
        op6Point = 6
    End Enum

    Public Enum EnumTypeOfBarChartDesgin
        opRegularDesign = 0
        opToothByToothInMiddle = 1
    End Enum

    ''' <summary>
    ''' The three EnumRegistry enums each number their keys from 1 on their own, so a numeric value
    ''' names a setting only together with its enum type.
    ''' </summary>
    Public Enum EnumRegistryString
        opNrChartBackColour = 1
        opNrChartBackColourCells = 2
        opNrChartTextColour = 3
        opBarChartBackColour = 4
        opBarChartBackColourCells = 5
        opBarChartTextColour = 6
        opToothHistoryBackColour = 7
        opToothHistoryBackColourCells = 8
        opToothHistoryTextColour = 9
        opShowDialog = 10
    End Enum

    Public Enum EnumRegistryInteger
        opScaleStart = 1
        opRegisterSurface = 2
        opRegisterMethod = 3
    End Enum

    Public Enum EnumRegistryBoolean
        opShowDifference = 1
        opShowOneJaw = 2
        opShowVisualDropsOfBlood = 3
        opAutomaticHalf = 4
        opExamineDB = 5
        opExamineB = 6
        opExamineMB = 7
        opExamineDL = 8
        opExamineL = 9
        opExamineML = 10
        opPlaque = 11
        opBleeding = 12
        opRet = 13
        opMob = 14
        opInv = 15
        opAdvInv = 16
        opPLIGI = 17
        opShowValue = 18
        opShowButtonPress = 19
        opSuppuration = 20
        opSubCalculus = 21
        opSupraCalculus = 22
        opShowRed = 23
        opVoxit = 24
    End Enum

    Private Enum EnumConditionType
        opCondNormal = 0
        opCondCanceled = 1
    End Enum

    Private Enum ExType
        PLI = 1
        GI = 2
        INV6 = 3
        INV4 = 4
        Mob = 5
        Deep6 = 6
        Deep4 = 7
        Plaque6 = 8
        Plaque4 = 9
        Ret = 10
        Bleeding6 = 11
        Bleeding4 = 12
    End Enum

    Public Delegate Sub PerioDeletedEventHandler(ByVal lngPerioID As Integer)
    Public Delegate Sub PerioInsertedEventHandler(ByVal lngPerioID As Integer)
    Public Delegate Sub PerioUpdatedEventHandler(ByVal lngPerioID As Integer)


    ''' <summary>
    ''' Returns objDB.SetStatus's result unchanged. PerioUpdated is raised only when that result is
    ''' exactly 1, so any other value, or 0 after an error, notifies no listener.
    ''' </summary>
    Public Function SetStatus(ByVal lngPerioID As Integer, ByVal opEnumStatusType As BPerio.EnumStatusType) As Integer
        On Error GoTo ErrorHandler
        SetStatus = objDB.SetStatus(lngPerioID, opEnumStatusType)
        If SetStatus = 1 Then
            RaiseEvent PerioUpdated(lngPerioID)
        End If

        Exit Function
ErrorHandler:
        ClassError("BPerio2.Perios", "SetStatus", Err)
    End Function

    ''' <summary>
    ''' Widens every stored Inv string from 30 to 38 characters by inserting four spaces before
    ''' characters 1 and 10, and writes each row back by PeriodontalExID. Returns 1 once all rows
    ''' are done; after an error it returns 0, and rows already written stay changed.
    ''' </summary>
    Public Function ConvertINV30To38() As Integer

        Dim rst As ADODB.Recordset
        Dim strInv As String
        Dim intPos As Short
        Dim bOpen As Boolean

        On Error GoTo ErrorHandler

        objDB.OpenConnection()
        ' Set only after OpenConnection returns, so the error handler closes the connection only
        ' if it was opened.
        bOpen = True
        rst = objDB.GetInv30Length()

        If Not rst.EOF Then
            Do While Not rst.EOF
                If IsDBNull(rst.Fields.Item("Inv").Value) Then
                    ' A null Inv is treated as 30 spaces, so such rows are written as 38 spaces.
                    strInv = Space(30)
                Else
                    strInv = CStr(rst.Fields("Inv").Value)
                End If

                Dim tmpInv As String = ""
                ' Trace for 30 characters: four spaces, character 1, characters 2–9, four spaces,
                ' then characters 10–30, giving 4+1+8+4+21 = 38. A shorter input gives a shorter
                ' result, because Mid returns an empty string past the end.
                For intPos = 1 To 30
                    If intPos = 1 Or intPos = 10 Then
                        tmpInv = tmpInv & Space(4) & Mid(strInv, intPos, 1)
                    Else
                        tmpInv = tmpInv & Mid(strInv, intPos, 1)
                    End If
                Next intPos
                objDB.UpdateInv38Length(rst.Fields("PeriodontalExID").Value, tmpInv)

                rst.MoveNext()
            Loop
        End If
        rst.Close()
        rst = Nothing
        objDB.CloseConnection()
        ConvertINV30To38 = 1

        Exit Function

ErrorHandler:
        ' rst is still Nothing if the error came before GetInv30Length returned, hence the check
        ' before closing.
        If rst IsNot Nothing AndAlso rst.State <> 0 Then rst.Close()
        rst = Nothing
        ClassError("BPerio2.Perios", "ConvertINV30To38", Err)
        If bOpen Then objDB.CloseConnection()

    End Function

    ''' <summary>
    ''' No error handler, so a failure in objDB reaches the caller.
    ''' </summary>
    Public Function CheckIfVersionAfter1_0_9() As Boolean

        CheckIfVersionAfter1_0_9 = objDB.CheckIfVersionAfter1_0_9()

    End Function

    ''' <summary>
    ''' Copies one exam's registration into another exam of this collection, in memory only, with no
    ''' objDB call. Per-tooth pocket, bleeding, plaque, Ret and suppuration values pass through the
    ''' Join/Split string pair. Mobility and calculus flags are assigned directly. Exam-level values
    ''' and free-text fields follow.
    ''' </summary>
    Public Sub CopyLatestRegistration(ByVal varFromPerio As Object, ByVal varToPerio As Object)

        Dim strPLI As String
        Dim strInv As String
        Dim strGI As String
        Dim strExId As String
        Dim strMob As String
        Dim strPosition As String
        Dim strRet As String
        Dim strBleeding As String
        Dim intToothNo As Short
        Dim strDeep As String
        Dim strPlaque As String
        Dim strExInv As String
        Dim strExPLI As String

        Dim strSuppurration As String
        Dim strSuppuration As String
        Dim strSubCalc As String
        Dim strSupraCalc As String

        On Error GoTo ErrorHandler

        With Me
            Dim toPerio As BPerio = .Item(varToPerio)
            For intToothNo = 11 To 48

                ' Join fills the four strings from the source tooth, and Split at once parses them
                ' into the same tooth of the target.
                .Item(varFromPerio).Item(intToothNo).JoinToDB_Pocket_Bleeding_Plaque_Ret(strDeep, strBleeding, strPlaque, strRet)
                toPerio.Item(intToothNo).SplitFromDB_Pocket_Bleeding_Plaque_Ret(strDeep, strBleeding, strPlaque, strRet)
                strPLI = strPLI & strPlaque
                strExId = strExId & strBleeding
                strInv = strInv & strDeep
                strGI = strGI & strRet

                .Item(varFromPerio).Item(intToothNo).JoinToDB_Suppuration(strSuppurration)
                toPerio.Item(intToothNo).SplitFromDB_Suppuration(strSuppurration)
                strSuppuration = strSuppuration & strSuppurration

                toPerio.Item(intToothNo).Mob = .Item(varFromPerio).Item(intToothNo).Mob
                strMob = strMob & toPerio.Item(intToothNo).Mob

                toPerio.Item(intToothNo).SubCalculus = .Item(varFromPerio).Item(intToothNo).SubCalculus
                If toPerio.Item(intToothNo).SubCalculus Then
                    strSubCalc = strSubCalc & "1"
                Else
                    strSubCalc = strSubCalc & "0"
                End If

                toPerio.Item(intToothNo).SupraCalculus = .Item(varFromPerio).Item(intToothNo).SupraCalculus
                If toPerio.Item(intToothNo).SupraCalculus Then
                    strSupraCalc = strSupraCalc & "1"
                Else
                    strSupraCalc = strSupraCalc & "0"
                End If

                ' At 18 the counter becomes 20 and Next moves it to 21; 28 and 38 jump the same
                ' way. So only 32 teeth are visited, and 48 ends the loop.
                Select Case intToothNo
                    Case 18, 28, 38
                        intToothNo = intToothNo + 2
                End Select

            Next intToothNo
            .Item(varFromPerio).JoinToDB_Inv_PLI_GI(strExInv, strExPLI, strPosition)
            toPerio.SplitFromDB_Inv_PLI_GI(strExInv, strExPLI, strPosition)
            toPerio.ExtOral = .Item(varFromPerio).ExtOral
            toPerio.IntOral = .Item(varFromPerio).IntOral
            toPerio.Xray = .Item(varFromPerio).Xray
            toPerio.Diagnose = .Item(varFromPerio).Diagnose
            toPerio.TreatPlan = .Item(varFromPerio).TreatPlan
            toPerio.Surgery = .Item(varFromPerio).Surgery
            toPerio.MedTreat = .Item(varFromPerio).MedTreat
            toPerio.Prognose = .Item(varFromPerio).Prognose
            toPerio.Comments = .Item(varFromPerio).Comments
        End With

        Exit Sub
ErrorHandler:
        ClassError("BPerio2.Perios", "CopyLatestRegistration", Err)

    End Sub


    ''' <summary>
    ''' Returns False after an error reported through ClassError.
    ''' </summary>
    Public Function IsPerioSigned(ByVal lngPerioID As Integer, ByVal lngCustomerID As Integer) As Boolean

        On Error GoTo ErrorHandler

        IsPerioSigned = objDB.IsPerioSigned(lngPerioID, lngCustomerID)

        Exit Function
ErrorHandler:
        ClassError("BPerio2.Perios", "IsPerioSigned", Err)
    End Function

    ''' <summary>
    ''' Maps 51–58, 61–68, 71–78 and 81–88 onto 11–48 by subtracting 40, e.g. 63 → 23 and 85 → 45.
    ''' Any other number is returned unchanged.
    ''' </summary>
    Private Function ConvToothNo(ByVal intToothNo As Short) As Short
        Select Case intToothNo
            Case 51 To 58, 81 To 88, 61 To 68, 71 To 78
                ConvToothNo = intToothNo - 40
            Case Else
                ConvToothNo = intToothNo
        End Select
    End Function

    ''' <summary>
    ''' When objDB finds no missing-or-extracted registration for this tooth and customer at the day
    ''' before the exam date, the tooth gets opMissingOrExtractedToday; otherwise it gets
    ''' defaultStatus. The lookup uses the number as given, but the BTooth item is reached through
    ''' ConvToothNo.
    ''' </summary>
    Private Sub SetStatusMissingOrExtracted(ByVal objPerio As BPerio, ByVal intToothNr As Short, ByVal defaultStatus As BTooth.EnumToothStatus)

        With objPerio
            If Not objDB.ToothHasMissingOrExtractedRegistration(intToothNr, .Customer_ID, .PDate.AddDays(-1)) Then

                .Item(ConvToothNo(intToothNr)).Status = BTooth.EnumToothStatus.opMissingOrExtractedToday
            Else
                .Item(ConvToothNo(intToothNr)).Status = defaultStatus
            End If

            ' Cleared after the status assignment, so the exam is left marked unchanged even if it
            ' was dirty before.
            .IsDirty = False
        End With
    End Sub





    ''' <summary>
    ''' Overwrites the caller's medicine and comments with prescription and cave text, but only when
    ''' the text is non-empty; otherwise both ByRef arguments keep their values. With UseFM set,
    ''' text comes from the EPrescriptionNorwayEpicrisisHelper, and only if the active user is an FM
    ''' user and the API is available. Without it, the SfmEpicrisisHelper is used when
    ''' IsSfmAvailable is true.
    ''' </summary>
    Private Sub AddFMInformation(ByRef comments As String, ByRef medicine As String)
        If OPUS.BusinessLogic.Const.General.UseFM Then
            Dim o = OPUS.Global.OpusGlobal.Instance
            Dim helper = New UI.Main.Helper.EPrescriptionNorwayEpicrisisHelper(o.ActiveUser.UserID)
            If o.ActiveUser.IsFMUser AndAlso helper.IsFMApiAvailable() Then
                Dim prescriptionText = helper.GetFmPrescriptionText(o.ActiveCustomer.drActor)
                If Not String.IsNullOrEmpty(prescriptionText) Then
                    medicine = prescriptionText
                End If

                Dim caveText = helper.GetFmCaveText(o.ActiveCustomer.drActor)
                If Not String.IsNullOrEmpty(caveText) Then
                    comments = caveText
                End If
            End If
        Else
            ' Declared As Object, so its members are resolved by late binding at run time.
            Dim hasSfmEpicrisisHelper As Object = New UI.Main.Helper.SfmEpicrisisHelper()
            If hasSfmEpicrisisHelper.IsSfmAvailable Then
                Dim prescriptionText As String = hasSfmEpicrisisHelper.GetPrescriptionText
                If Not String.IsNullOrEmpty(prescriptionText) Then
                    medicine = prescriptionText
                End If

                Dim caveText As String = hasSfmEpicrisisHelper.GetCaveText
                If Not String.IsNullOrEmpty(caveText) Then
                    comments = caveText
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Serializes the exam keyed by lngPerioID and writes it through objDB. A new exam is inserted
    ''' dated Today, and the result of AddNew is returned. An existing exam is updated, SnomedCTStat
    ''' is called and 0 is returned. An error also gives 0.
    ''' </summary>
    Public Function SaveData2(ByVal bNew As Boolean, ByVal lngPerioID As Integer) As Integer

        Dim strPLI As String
        Dim strInv As String
        Dim strGI As String
        Dim strExId As String
        Dim strMob As String
        Dim strPosition As String
        Dim strRet As String
        Dim strBleeding As String
        Dim intToothNo As Short
        Dim strDeep As String
        Dim strPlaque As String
        Dim strExInv As String
        Dim strExPLI As String

        Dim strSuppurration As String
        Dim strSuppuration As String
        Dim strSubCalc As String
        Dim strSupraCalc As String

        On Error GoTo ErrorHandler

        With Me.Item(lngPerioID)

            ' Same order and 18/28/38 skip as CopyLatestRegistration, so the saved strings line up
            ' with what that method copies.
            For intToothNo = 11 To 48

                .Item(intToothNo).JoinToDB_Pocket_Bleeding_Plaque_Ret(strDeep, strBleeding, strPlaque, strRet)
                strPLI = strPLI & strPlaque
                strExId = strExId & strBleeding
                strInv = strInv & strDeep
                strGI = strGI & strRet

                .Item(intToothNo).JoinToDB_Suppuration(strSuppurration)
                strSuppuration = strSuppuration & strSuppurration

                strMob = strMob & .Item(intToothNo).Mob


                ' Each calculus flag adds one character, '1' or '0', so both calculus strings come
                ' out 32 characters long.
                If .Item(intToothNo).SubCalculus Then
                    strSubCalc = strSubCalc & "1"
                Else
                    strSubCalc = strSubCalc & "0"
                End If
                If .Item(intToothNo).SupraCalculus Then
                    strSupraCalc = strSupraCalc & "1"
                Else
                    strSupraCalc = strSupraCalc & "0"
                End If

                Select Case intToothNo
                    Case 18, 28, 38
                        intToothNo = intToothNo + 2
                End Select
            Next intToothNo


            .JoinToDB_Inv_PLI_GI(strExInv, strExPLI, strPosition)
            SaveData2 = 0 'så tidligere saveData's og den nye saveData siste episoden kan importeres


            If bNew Then
                SaveData2 = objDB.AddNew(.Customer_ID, .Employee_ID, .PType, Today, .ExtOral, .IntOral, .Xray, .Diagnose, .TreatPlan, .Surgery, .MedTreat, .Prognose, .Comments, strExPLI, strPosition, strExInv, strMob, strInv, strPLI, strGI, strExId, .StatusType, strSuppuration, strSubCalc, strSupraCalc)

                ' A zero result raises no PerioInserted event.
                If SaveData2 Then
                    RaiseEvent PerioInserted(SaveData2)
                End If

            Else
                ' The update is keyed by the exam's own PeriodontalExID, while the SNOMED call and
                ' PerioUpdated use lngPerioID.
                objDB.Update(.PeriodontalExID, .Employee_ID, .ExtOral, .IntOral, .Xray, .Diagnose, .TreatPlan, .Surgery, .MedTreat, .Prognose, .Comments, strExPLI, strPosition, strExInv, strMob, strInv, strPLI, strGI, strExId, .StatusType, strSuppuration, strSubCalc, strSupraCalc)

                Dim clsSnomedCTStat As SnomedCTStat
                clsSnomedCTStat = New SnomedCTStat(UpgradeSupport.AdoCon)
                clsSnomedCTStat.Snomed_UpdatePerioFromID(lngPerioID, 0, True, False)

                RaiseEvent PerioUpdated(lngPerioID)
            End If
        End With

        Exit Function

ErrorHandler:
        ClassError("BPerio2.Perios", "SaveData2", Err)

    End Function
End Class
