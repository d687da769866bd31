' Left out: members moved unchanged out of BPerios.7.vb; they wait for members of left-out code BPerios, UserID; what stands nowhere: SnomedCTStat.
' Re-checked s7-T (with today's forms in): 1 wait, none compiles yet; first errors: SaveData2: BC30002 Type 'SnomedCTStat' is not defined.

Partial Class BPerios
    ''' <summary>
    ''' Builds one string per measurement by concatenating the teeth in the order 11–18, 21–28,
    ''' 31–38, 41–48. The position of each tooth's segment depends on this loop order. bNew picks
    ''' insert or update.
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

            For intToothNo = 11 To 48

                .Item(intToothNo).JoinToDB_Pocket_Bleeding_Plaque_Ret(strDeep, strBleeding, strPlaque, strRet)
                strPLI = strPLI & strPlaque
                strExId = strExId & strBleeding
                strInv = strInv & strDeep
                strGI = strGI & strRet

                .Item(intToothNo).JoinToDB_Suppuration(strSuppurration)
                strSuppuration = strSuppuration & strSuppurration

                strMob = strMob & .Item(intToothNo).Mob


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

                ' Same skip as in CopyLatestRegistration: 18 → 21, 28 → 31, 38 → 41.
                Select Case intToothNo
                    Case 18, 28, 38
                        intToothNo = intToothNo + 2
                End Select
            Next intToothNo


            .JoinToDB_Inv_PLI_GI(strExInv, strExPLI, strPosition)
            SaveData2 = 0 'så tidligere saveData's og den nye saveData siste episoden kan importeres


            ' New records are dated Today, not with the examination's own date. The new ID is
            ' returned, and PerioInserted fires only when that ID is nonzero.
            If bNew Then
                SaveData2 = objDB.AddNew(.Customer_ID, .Employee_ID, .PType, Today, .ExtOral, .IntOral, .Xray, .Diagnose, .TreatPlan, .Surgery, .MedTreat, .Prognose, .Comments, strExPLI, strPosition, strExInv, strMob, strInv, strPLI, strGI, strExId, .StatusType, strSuppuration, strSubCalc, strSupraCalc)

                If SaveData2 Then
                    RaiseEvent PerioInserted(SaveData2)
                End If

            Else
                ' On update the SNOMED CT statistics for lngPerioID are refreshed after the record
                ' is written. The return value stays 0 on this path.
                objDB.Update(.PeriodontalExID, .Employee_ID, .ExtOral, .IntOral, .Xray, .Diagnose, .TreatPlan, .Surgery, .MedTreat, .Prognose, .Comments, strExPLI, strPosition, strExInv, strMob, strInv, strPLI, strGI, strExId, .StatusType, strSuppuration, strSubCalc, strSupraCalc)

                Dim clsSnomedCTStat As SnomedCTStat
                clsSnomedCTStat = New SnomedCTStat(UpgradeSupport.AdoCon)
                clsSnomedCTStat.Snomed_UpdatePerioFromID(lngPerioID, 0, True, False)

                RaiseEvent PerioUpdated(SaveData2)
            End If
        End With

        Exit Function

ErrorHandler:
        ClassError("BPerio2.Perios", "SaveData2", Err)

    End Function
End Class
