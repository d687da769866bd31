' Left out: members moved unchanged out of BPerios.3.vb; they wait for members of left-out code AddFMInformation, BPerios, EnumToothSystem, GetToothName, GetToothStatus, MyParodSettings; what stands nowhere: opParodType.
Imports OPUS.Global
Imports OPUS.Main

Partial Class BPerios
    ''' <summary>
    ''' Builds one blank examination for a new visit, dated today, and adds it to the collection.
    ''' </summary>
    Private Sub CreateNewParod(lngCustomerID As Integer, lngEmployeeID As Integer, _
                               Optional ByVal opEnumToothsystem As EnumToothSystem = EnumToothSystem.opTSInternational)

        On Error GoTo PROC_ERR

        With Me

            Dim objPerio As BPerio
            objPerio = New BPerio
            With objPerio
                ' A new examination has ID -1; GetToothStatus below looks it up by this value.
                .PeriodontalExID = -1
                .Employee_ID = lngEmployeeID
                .Customer_ID = lngCustomerID
                .PType = MyParodSettings(ParodSettings.opParodType).Value
                .PDate = Today
                ' Blank index values: 38 spaces for Inv and 8 each for PLI and GI.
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
                    ' Suppuration starts as eight "0" characters, while the other site values
                    ' start as spaces.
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

            ' For Denmark only, AddFMInformation receives the comment and medical treatment fields
            ' before the examination is added.
            If OpusGlobal.Instance.App.Country = OpusCountry.opCOUNTRY_DK Then
                AddFMInformation(objPerio.Comments, objPerio.MedTreat)
            End If

            .Add(objPerio)

            ' Runs after .Add for the same reason as in the loaders; PDate is today, so the status
            ' query uses today's date.
            Me.GetToothStatus(objPerio.PeriodontalExID)

            objPerio = Nothing

        End With

        Exit Sub

PROC_ERR:

        ClassError("BPerio2.Perios", "CreateNewParod", Err)
    End Sub
End Class
