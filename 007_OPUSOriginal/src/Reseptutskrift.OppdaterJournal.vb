Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class Reseptutskrift
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Builds one journal text from the prescriptions on the form, laid out per country, and
    ''' inserts it as a new Journal row for the current patient. Each country branch below leaves
    ''' the finished text in strTekst. The shared tail then passes it through SQLFix, places it in
    ''' the INSERT and asks the dental forms to refresh. If any step throws, control goes to the
    ''' Catch. If that happens before sqlExecute, no row is written.
    ''' </summary>
    Private Sub OppdaterJournal()
        Try

            ' Used only by the Case Else loop over the selected list.
            Dim i As Integer
            ' Starts empty, so a branch that adds nothing still inserts a row, with an empty
            ' Tekst.
            Dim strTekst As String = ""
            Dim tmpTekst As String
            Dim tmpTekst1 As String
            Dim tmpTekst2 As String
            Dim appPrescriptions As String
            Dim GlobalX As OPUS.Global.OpusGlobal

            ' The database country chooses the layout. Sweden, Norway and Bosnia and Herzegovina
            ' read the two prescription objects, Denmark reads its text boxes, and all others read
            ' lstReceiptSelected.
            Select Case _opusDbCountry
                ' Sweden: the prescriptions are tested by trimmed name. A blank name means that
                ' prescription is absent.
                Case OPUS.Main.OpusCountry.Sweden
                    ' uppdatera journal
                    If Trim(_prescr1.Name_Renamed) <> "" Then ' frågar om something in first prescr
                        If Trim(_prescr2.Name_Renamed) <> "" Then 'frågar om something in second also
                            ' When both are present, the first prescription's Special flag picks
                            ' the label set for both blocks. The second prescription's own flag is
                            ' not read here.
                            If Not _prescr1.Special Then ' vanlig recept

                                ' The heading names both medicaments as "first / second". Each
                                ' block then starts with a dashed separator line and its name.
                                strTekst = LoadResString(3911) & ": " & _prescr1.Name_Renamed & " / " & _prescr2.Name_Renamed
                                ' Ordinary layout: form, strength, amount and dosage on their own
                                ' lines, then one line joining Times and Interval with their label
                                ' texts.
                                tmpTekst1 = vbNewLine & "----------" & vbNewLine & _prescr1.Name_Renamed & vbNewLine & lbLakemedelsform.Text & ": " & _prescr1.Type _
                                & vbNewLine & lblStyrka.Text & ": " & _prescr1.Strength & vbNewLine & lblMängd.Text & ": " & _prescr1.Amount & vbNewLine & lblDosering.Text & ": " & _prescr1.Description _
                                & vbNewLine & lblExpedieras.Text & " " & _prescr1.Times & " " & lblGgr.Text & " " & lblIntervall.Text & " " & _prescr1.Interval & " " & lblBokst.Text
                                tmpTekst2 = vbNewLine & "----------" & vbNewLine & _prescr2.Name_Renamed & vbNewLine & lbLakemedelsform.Text & ": " & _prescr2.Type _
                                & vbNewLine & lblStyrka.Text & ": " & _prescr2.Strength & vbNewLine & lblMängd.Text & ": " & _prescr2.Amount & vbNewLine & lblDosering.Text & ": " & _prescr2.Description _
                                & vbNewLine & lblExpedieras.Text & " " & _prescr2.Times & " " & lblGgr.Text & " " & lblIntervall.Text & " " & _prescr2.Interval & " " & lblBokst.Text
                                strTekst = strTekst & tmpTekst1 & tmpTekst2

                            Else        'spesiell recept
                                strTekst = LoadResString(3911) & ": " & _prescr1.Name_Renamed & " / " & _prescr2.Name_Renamed
                                ' Special layout: the numeric and text parts of strength and
                                ' quantity get separate lines, each under its own Spec label.
                                tmpTekst1 = vbNewLine & "----------" & vbNewLine & _prescr1.Name_Renamed & vbNewLine & lblSpecType.Text & ": " & _prescr1.Type _
                                & vbNewLine & lblSpecStrength1.Text & ": " & _prescr1.SpecStrengthNumbers & vbNewLine & lblSpecStrength2.Text & ": " & _prescr1.SpecStrengthText _
                                & vbNewLine & lblSpecQuantity1.Text & ": " & _prescr1.SpecQuantityNumbers & _
                                vbNewLine & lblSpecQuantity2.Text & ": " & _prescr1.SpecQuantityText & _
                                vbNewLine & lblSpecDesc.Text & ": " & _prescr1.Description & vbNewLine & lblSpecTimes1.Text & " " & _prescr1.Times & " " _
                                & lblSpecTimes2.Text & " " & lblSpecInterval1.Text & " " & _prescr1.Interval & " " & lblSpecInterval2.Text

                                tmpTekst2 = vbNewLine & "----------" & vbNewLine & _prescr2.Name_Renamed & vbNewLine & lblSpecType.Text & ": " & _prescr2.Type _
                                & vbNewLine & lblSpecStrength1.Text & ": " & _prescr2.SpecStrengthNumbers & vbNewLine & lblSpecStrength2.Text & ": " & _prescr2.SpecStrengthText _
                                & vbNewLine & lblSpecQuantity1.Text & ": " & _prescr2.SpecQuantityNumbers & _
                                vbNewLine & lblSpecQuantity2.Text & ": " & _prescr2.SpecQuantityText & _
                                vbNewLine & lblSpecDesc.Text & ": " & _prescr2.Description & vbNewLine & lblSpecTimes1.Text & " " & _prescr2.Times & " " _
                                & lblSpecTimes2.Text & " " & lblSpecInterval1.Text & " " & _prescr2.Interval & " " & lblSpecInterval2.Text
                                strTekst = strTekst & tmpTekst1 & tmpTekst2
                            End If

                        Else '                                      Vanlig/Spesiell Recept 1.0

                            ' Only the first prescription is filled. Its block has no separator
                            ' and no repeated name, because the heading already carries it.
                            If Not _prescr1.Special Then ' vanlig recept
                                strTekst = LoadResString(3911) & ": " & _prescr1.Name_Renamed
                                tmpTekst1 = vbNewLine & lbLakemedelsform.Text & ": " & _prescr1.Type _
                                & vbNewLine & lblStyrka.Text & ": " & _prescr1.Strength & vbNewLine & lblMängd.Text & ": " & _prescr1.Amount & vbNewLine & lblDosering.Text & ": " & _prescr1.Description _
                                & vbNewLine & lblExpedieras.Text & " " & _prescr1.Times & " " & lblGgr.Text & " " & lblIntervall.Text & " " & _prescr1.Interval & " " & lblBokst.Text
                                strTekst = strTekst & tmpTekst1
                            Else        'spesiell recept
                                strTekst = LoadResString(3911) & ": " & _prescr1.Name_Renamed
                                tmpTekst1 = vbNewLine & lblSpecType.Text & ": " & _prescr1.Type _
                                & vbNewLine & lblSpecStrength1.Text & ": " & _prescr1.SpecStrengthNumbers & vbNewLine & lblSpecStrength2.Text & ": " & _prescr1.SpecStrengthText _
                                & vbNewLine & lblSpecQuantity1.Text & ": " & _prescr1.SpecQuantityNumbers & _
                                vbNewLine & lblSpecQuantity2.Text & ": " & _prescr1.SpecQuantityText & _
                                vbNewLine & lblSpecDesc.Text & ": " & _prescr1.Description & vbNewLine & lblSpecTimes1.Text & " " & _prescr1.Times & " " _
                                & lblSpecTimes2.Text & " " & lblSpecInterval1.Text & " " & _prescr1.Interval & " " & lblSpecInterval2.Text
                                strTekst = strTekst & tmpTekst1
                            End If
                        End If
                    Else                                            'Vanlig recept endast 2:a recept
                        ' Only the second prescription is filled. It always uses the ordinary
                        ' labels, whatever its Special flag. If neither name is filled, strTekst
                        ' stays empty.
                        If Trim(_prescr2.Name_Renamed) <> "" Then
                            strTekst = LoadResString(3911) & ": " & _prescr2.Name_Renamed
                            tmpTekst2 = vbNewLine & lbLakemedelsform.Text & ": " & _prescr2.Type _
                             & vbNewLine & lblStyrka.Text & ": " & _prescr2.Strength & vbNewLine & lblMängd.Text & ": " & _prescr2.Amount & vbNewLine & lblDosering.Text & ": " & _prescr2.Description _
                             & vbNewLine & lblExpedieras.Text & " " & _prescr2.Times & " " & lblGgr.Text & " " & lblIntervall.Text & " " & _prescr2.Interval & " " & lblBokst.Text
                            strTekst = strTekst & tmpTekst2
                        End If
                    End If

                ' Denmark: box 4 supplies the name in the heading. Boxes 0 to 3 follow, one per
                ' line, under the ordination, other, pharmacy and amount labels.
                Case OPUS.Main.OpusCountry.Denmark
                    strTekst = LoadResString(3911) & ": " & txtArrayDenmark(4).Text & vbNewLine & lblOrdination.Text & ": " & txtArrayDenmark(0).Text & vbNewLine & lblOther.Text & ": " & txtArrayDenmark(1).Text & vbNewLine & lblPharmacy.Text & ": " & txtArrayDenmark(2).Text & vbNewLine & lblAmt.Text & ": " & txtArrayDenmark(3).Text

                ' Norway: patient weight, employer and type of use go in one shared part
                ' (tmpTekst) placed after the heading and before the prescription blocks.
                Case OPUS.Main.OpusCountry.Norway
                    If Trim(_prescr1.Name_Renamed) <> "" Then ' frågar om something in first prescr
                        If Trim(_prescr2.Name_Renamed) <> "" Then
                            strTekst = LoadResString(3911) & ": " & _prescr1.Name_Renamed & " / " & _prescr2.Name_Renamed
                            tmpTekst = ""

                            ' Weight and employer lines are added only when their trimmed text is
                            ' non-blank.
                            If Trim(_prescr1.PatWeight) <> "" Then
                                tmpTekst = tmpTekst & vbNewLine & lblPatWeight.Text & " " & _prescr1.PatWeight
                            End If
                            If Trim(_prescr1.Employeer) <> "" Then
                                tmpTekst = tmpTekst & vbNewLine & lblInsuranceName.Text & " " & _prescr1.Employeer
                            End If

                            ' A TypeOfUse of 0 or 1 adds the label and the caption of the matching
                            ' use check box. Any other value adds no type-of-use line.
                            Select Case _prescr1.TypeOfUse
                                Case 0
                                    tmpTekst = tmpTekst & vbNewLine & Label4.Text & " "
                                    tmpTekst = tmpTekst & chkArrayUse(0).Text
                                Case 1
                                    tmpTekst = tmpTekst & vbNewLine & Label4.Text & " "
                                    tmpTekst = tmpTekst & chkArrayUse(1).Text
                            End Select

                            ' With both prescriptions, the shared part comes from the first one
                            ' only. Each block then adds its name after a separator, and its
                            ' description.
                            tmpTekst1 = vbNewLine & "----------" & vbNewLine & _prescr1.Name_Renamed & vbNewLine & lblPrescription.Text & " " & _prescr1.Description
                            ' The insurance line is added only when SF equals 1. It joins the
                            ' insurance check box caption and SFText.
                            If _prescr1.SF = 1 Then
                                tmpTekst1 = tmpTekst1 & vbNewLine & chkInsurance.Text & ": " & _prescr1.SFText
                            End If

                            tmpTekst2 = vbNewLine & "----------" & vbNewLine & _prescr2.Name_Renamed & vbNewLine & lblPrescription.Text & " " & _prescr2.Description
                            If _prescr2.SF = 1 Then
                                tmpTekst2 = tmpTekst2 & vbNewLine & chkInsurance.Text & ": " & _prescr2.SFText
                            End If
                            strTekst = strTekst & tmpTekst & tmpTekst1 & tmpTekst2
                        Else
                            ' Only the first prescription is filled. The block carries just the
                            ' description and the optional insurance line, since the heading holds
                            ' the name.
                            strTekst = LoadResString(3911) & ": " & _prescr1.Name_Renamed
                            tmpTekst = ""

                            If Trim(_prescr1.PatWeight) <> "" Then
                                tmpTekst = tmpTekst & vbNewLine & lblPatWeight.Text & " " & _prescr1.PatWeight
                            End If
                            If Trim(_prescr1.Employeer) <> "" Then
                                tmpTekst = tmpTekst & vbNewLine & lblInsuranceName.Text & " " & _prescr1.Employeer
                            End If

                            Select Case _prescr1.TypeOfUse
                                Case 0
                                    tmpTekst = tmpTekst & vbNewLine & Label4.Text & " "
                                    tmpTekst = tmpTekst & chkArrayUse(0).Text
                                Case 1
                                    tmpTekst = tmpTekst & vbNewLine & Label4.Text & " "
                                    tmpTekst = tmpTekst & chkArrayUse(1).Text
                            End Select

                            tmpTekst1 = vbNewLine & lblPrescription.Text & " " & _prescr1.Description
                            If _prescr1.SF = 1 Then
                                tmpTekst1 = tmpTekst1 & vbNewLine & chkInsurance.Text & ": " & _prescr1.SFText
                            End If
                            strTekst = strTekst & tmpTekst & tmpTekst1
                        End If
                    Else
                        ' Only the second prescription is filled. The shared part is built from
                        ' its own weight, employer and type of use.
                        If Trim(_prescr2.Name_Renamed) <> "" Then
                            strTekst = LoadResString(3911) & ": " & _prescr2.Name_Renamed
                            tmpTekst = ""

                            If Trim(_prescr2.PatWeight) <> "" Then
                                tmpTekst = tmpTekst & vbNewLine & lblPatWeight.Text & " " & _prescr2.PatWeight
                            End If
                            If Trim(_prescr2.Employeer) <> "" Then
                                tmpTekst = tmpTekst & vbNewLine & lblInsuranceName.Text & " " & _prescr2.Employeer
                            End If

                            Select Case _prescr2.TypeOfUse
                                Case 0
                                    tmpTekst = tmpTekst & vbNewLine & Label4.Text & " "
                                    tmpTekst = tmpTekst & chkArrayUse(0).Text
                                Case 1
                                    tmpTekst = tmpTekst & vbNewLine & Label4.Text & " "
                                    tmpTekst = tmpTekst & chkArrayUse(1).Text
                            End Select

                            tmpTekst2 = vbNewLine & lblPrescription.Text & " " & _prescr2.Description
                            If _prescr2.SF = 1 Then
                                tmpTekst2 = tmpTekst2 & vbNewLine & chkInsurance.Text & ": " & _prescr2.SFText
                            End If
                            strTekst = strTekst & tmpTekst & tmpTekst2
                        End If
                    End If

                ' Bosnia and Herzegovina: all three parts are cleared first, so a prescription
                ' that is absent adds nothing to the text.
                Case OPUS.Main.OpusCountry.BosniaAndHerzegovina
                    tmpTekst = ""
                    tmpTekst1 = ""
                    tmpTekst2 = ""
                    ' Unlike the other countries, the heading ends with a line break, because each
                    ' block below starts straight with the name.
                    If Trim(_prescr1.Name_Renamed) <> "" And Trim(_prescr2.Name_Renamed) <> "" Then
                        strTekst = LoadResString(3911) & ": " & _prescr1.Name_Renamed & " / " & _prescr2.Name_Renamed & vbNewLine
                    Else
                        If Trim(_prescr1.Name_Renamed) <> "" Then
                            strTekst = LoadResString(3911) & ": " & _prescr1.Name_Renamed & vbNewLine
                        End If
                        If Trim(_prescr2.Name_Renamed) <> "" Then
                            strTekst = LoadResString(3911) & ": " & _prescr2.Name_Renamed & vbNewLine
                        End If
                    End If
                    ' Each filled prescription adds its name, then type, strength and amount after
                    ' their resource labels, then its description. Every line ends with a line
                    ' break.
                    If Trim(_prescr1.Name_Renamed) <> "" Then
                        tmpTekst1 = _prescr1.Name_Renamed & vbNewLine
                        tmpTekst1 = tmpTekst1 & LoadResString(9567) & " " & _prescr1.Type & vbNewLine
                        tmpTekst1 = tmpTekst1 & LoadResString(9568) & " " & _prescr1.Strength & vbNewLine
                        tmpTekst1 = tmpTekst1 & LoadResString(9569) & " " & _prescr1.Amount & vbNewLine
                        tmpTekst1 = tmpTekst1 & _prescr1.Description & vbNewLine
                    End If
                    If Trim(_prescr2.Name_Renamed) <> "" Then
                        tmpTekst2 = _prescr2.Name_Renamed & vbNewLine
                        tmpTekst2 = tmpTekst2 & LoadResString(9567) & " " & _prescr2.Type & vbNewLine
                        tmpTekst2 = tmpTekst2 & LoadResString(9568) & " " & _prescr2.Strength & vbNewLine
                        tmpTekst2 = tmpTekst2 & LoadResString(9569) & " " & _prescr2.Amount & vbNewLine
                        tmpTekst2 = tmpTekst2 & _prescr2.Description & vbNewLine
                    End If
                    ' The closing part always comes from the first prescription's Spec fields. A
                    ' SpecQuantityNumbers value of exactly "1" puts an extra resource phrase and a
                    ' comma in front.
                    If _prescr1.SpecQuantityNumbers = "1" Then
                        tmpTekst = LoadResString(9571) & ", "
                    End If

                    ' This closing sentence is appended in every case. It joins resource phrases
                    ' with the first prescription's quantity text and strength text.
                    tmpTekst = tmpTekst & LoadResString(9572) & " " & _prescr1.SpecQuantityText & " " & LoadResString(9573) & " " & _prescr1.SpecStrengthText & " " & LoadResString(9576)

                    ' A SpecStrengthNumbers value of exactly "1" adds one more resource phrase
                    ' after a comma.
                    If _prescr1.SpecStrengthNumbers = "1" Then
                        tmpTekst = tmpTekst & ", " & LoadResString(9574)
                    End If
                    strTekst = strTekst & tmpTekst1 & tmpTekst2 & tmpTekst

                ' Every other country: the selected list's items are joined with ", ". For
                ' example, items A and B give "A, B, ", and the trim below turns that into "A, B".
                Case Else
                    'opdatere journal
                    strTekst = ""
                    For i = 0 To lstReceiptSelected.Items.Count - 1
                        strTekst = strTekst & lstReceiptSelected.Items(i).ToString & ", "
                    Next i
                    ' The trailing separator is cut only when one is present. An empty list leaves
                    ' "" unchanged.
                    If Strings.Right(strTekst, 2) = ", " Then
                        strTekst = Mid(strTekst, 1, Len(strTekst) - 2)
                    End If
                    ' The checked option picks the resource prefix. The prefix plus the list is
                    ' then cut to its first 80 characters. If none of the three options is
                    ' checked, the bare list is kept at full length.
                    If FaxReseptOpt.Checked Then
                        strTekst = Strings.Left(LoadResString(3919) & ": " & strTekst, 80)
                    ElseIf VanligReseptOpt.Checked Then
                        strTekst = Strings.Left(LoadResString(3911) & ": " & strTekst, 80)
                    ElseIf TlfReseptOpt.Checked Then
                        strTekst = Strings.Left(LoadResString(3918) & ": " & strTekst, 80)
                    End If

            End Select

            ' Runs on every country's text before it is placed between the single quotes of the
            ' Tekst value below.
            strTekst = modODBC.SQLFix(strTekst)

            ' The shared global instance supplies the active user's ID for User_ID. The same
            ' instance is used for the refresh after the insert.
            GlobalX = OPUS.Global.OpusGlobal.Instance()
            ' BID and RID come from pubWID and pubCID, and PID from GLBPID. Dato is built by
            ' sqlDato from today's date and the current time formatted "HH:MM". Kode, Fakturert
            ' and Status are the fixed values 22200, 1 and 'U'.
            appPrescriptions = "Insert into Journal (BID, RID,User_ID, Dato, Kode, Fakturert, Status, PID, Tekst) " & _
                               "values (" & pubWID & ", " & pubCID & ", " & GlobalX.ActiveUser.UserID.ToString & ", " & _
                                 DataKonv.sqlDato(Today, False, VB6.Format(Now, "HH:MM", FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) & ", " & _
                                 "22200, 1, 'U', " & GLBPID & ", '" & strTekst & "')"
            ' The numeric values are joined as text, so the statement holds whatever values these
            ' variables have at call time.
            modODBC.sqlExecute(appPrescriptions, 0, True)
            ' The refresh is requested only after the insert has run without throwing.
            GlobalX.DoRefreshDentalForms(Nothing, False, False)
        Catch ex As Exception
            ' Exceptions from building the text, the insert or the refresh go to VisErr with this
            ' form and the method name. The caller does not see them.
            ErrMod.VisErr(Me, ex, "Reseptutskrift.OppdaterJournal")
        End Try
    End Sub


End Class
