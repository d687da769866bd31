' Support code for entering tooth treatments in the patient journal. TArr holds the current
' per-tooth surface selection, and ToothChoosen scans it to decide whether a treatment code has a
' valid tooth chosen. SetNewTooth writes a full set of baseline tooth rows straight into the
' Journal table for the patient in GLBPID. ShowFordelningText turns distribution, debit and refund
' values into a short label whose format depends on OpusLang. FillcboISO3950Sites fills a combo
' box with one label per site from GetISO3950SiteText and stores each site's numeric code as item
' data.
Option Strict Off
Option Explicit On

Imports OPUS.General
Imports System.Reflection
Imports OPUS.Global
Imports OPUS.BusinessLogic.Migrated.OPUS.General
Imports Microsoft.VisualBasic.Compatibility

Partial Public Module JOURNAL1
    ''' <summary>
    ''' Selection grid with tooth number as the first index and surface 1-5 as the second.
    ''' ToothChoosen reads indexes 11-88 and 1-5 without an error handler, so the array must be
    ''' sized to cover at least those bounds.
    ''' </summary>
    Public TArr(,) As Boolean



    ''' <summary>
    ''' Returns True for the fixed list of rate codes. Any other code keeps the Boolean default of
    ''' False.
    ''' </summary>
    Public Function RateUsesNoOf(ByVal lngKode As Integer) As Boolean
        Select Case lngKode
            Case 24100, 25200, 25500, 29393, 29350, 29330, 29394, 29395, 29396
                RateUsesNoOf = True
            Case 29400
                ' Code 29400 only qualifies when OpusLang is 2. For any other language it falls
                ' out of the Select with False.
                If OpusLang = 2 Then
                    RateUsesNoOf = True
                End If
            Case 24000, 24001, 24200, 24300, 25000
                RateUsesNoOf = True
        End Select
    End Function


    ''' <summary>
    ''' Counts the columns Fl1 through Fl5 that are true in the current record, then clamps the
    ''' count to the range 1-4.
    ''' </summary>
    Public Function NoOfSurfaces(ByVal rs As ADODB.Recordset) As Short
        '   Returns the No of surfaces that a treatment concerns

        Dim lngSur As Short
        Dim i As Short

        ' A field that cannot be read does not stop the count. Execution continues with the next
        ' field, so a value is always returned.
        On Error Resume Next

        For i = 1 To 5
            If IkkeNullBool(rs.Fields("Fl" & CStr(i)).Value) Then lngSur += 1
        Next i

        ' No marked surface still counts as one, and all five count as four. For example, Fl1 and
        ' Fl3 set gives 2, no flags gives 1, and all five gives 4.
        If lngSur = 0 Then
            NoOfSurfaces = 1
        ElseIf lngSur = 5 Then
            NoOfSurfaces = 4
        Else ' 1-4 flater
            NoOfSurfaces = lngSur
        End If

    End Function



    ''' <summary>
    ''' this fn checks if any tooth Numbers in TArr (choosen from the tann01 screen) are choosen for
    ''' the specific treatment(Kode). At the same time it calculates the No of surfaces choosen on the first tooth
    ''' </summary>
    ''' <param name="HovedKode">The treatment code</param>
    ''' <returns>If a tooth is choosen or not</returns>
    Public Function ToothChoosen(ByRef HovedKode As Short) As Boolean

        Dim I As Short
        Dim X, Stat1 As Short
        Dim tAntFlater As Short

        Stat1 = 0

        ' Tannivå receives the code by reference before the scan starts.
        Tannivå(HovedKode)

        ' Walks every index from 11 to 88, including values such as 19 or 20 between quadrants.
        ' The result stays at its default False unless a qualifying tooth is reached and sets
        ' True.
        For X = 11 To 88
            ' A tooth counts as chosen when at least one of its five surfaces is set.
            If TArr(X, 1) Or TArr(X, 2) Or TArr(X, 3) Or TArr(X, 4) Or TArr(X, 5) Then

                If HovedKode = 10200 Then
                    ' For code 10200, a selected tooth in positions 6-8 of any quadrant raises the
                    ' warning and clears the surfaces. The loop then stops, so no later tooth is
                    ' examined, and the result is False.
                    If X = 18 Or X = 17 Or X = 16 Or X = 28 Or X = 27 Or X = 26 Or X = 38 Or X = 37 Or X = 36 Or X = 48 Or X = 47 Or X = 46 Then
                        OPUS.UI.General.UserMessage.ShowWarning(String.Format(LoadResString(319), CStr(X)))
                        ResettFlater(True)
                        ToothChoosen = False
                        Exit For
                    Else
                        ' For 10200, a tooth tagged "Prim" ends the scan. If no earlier tooth had
                        ' set True, the result stays False.
                        If Journal.DefInstance.Status1.TnLTag(X) = "Prim" Then
                            Exit For
                        Else
                            GoTo TestBoolen
                        End If
                    End If
                Else
                    ' For 10100 the check is reversed: a tooth tagged "Perm" ends the scan. A True
                    ' already set by an earlier tooth is kept.
                    If HovedKode = 10100 Then
                        If Journal.DefInstance.Status1.TnLTag(X) = "Perm" Then
                            Exit For
                        End If
                    End If
                End If
TestBoolen:
                ' Recounts the set surfaces of this tooth from zero. For example, surfaces 1 and 4
                ' set gives 2.
                tAntFlater = 0
                For I = 1 To 5
                    If CBool(TArr(X, I)) Then
                        tAntFlater = tAntFlater + 1
                    End If
                Next I
                ' Only the first qualifying tooth's count is kept. Later teeth leave Stat1
                ' unchanged.
                If Stat1 = 0 Then
                    Stat1 = tAntFlater
                End If

                ' Reaching this point for any tooth makes the result True, even if a later tooth
                ' triggers an Exit For.
                ToothChoosen = True
            End If
        Next X
    End Function

    ''' <summary>
    ''' Builds a display label from the site's numeric value, padded to two digits, and a localized
    ''' name loaded through GetRightText.
    ''' </summary>
    Public Function GetISO3950SiteText(ByVal site As ISO3950Site) As String
        Dim res As String
        ' The two-digit prefix comes from the enum's numeric value, so a value of 3 gives "03" and
        ' a value of 10 gives "10".
        res = VB6.Format(site, "00")

        Select Case site
            Case ISO3950Site.FM : res = res & " - " & GetRightText(LoadResString("strISO3950_00"))
            Case ISO3950Site.UA : res = res & " - " & GetRightText(LoadResString("strISO3950_01"))
            Case ISO3950Site.LA : res = res & " - " & GetRightText(LoadResString("strISO3950_02"))
            Case ISO3950Site.URS : res = res & " - " & GetRightText(LoadResString("strISO3950_03"))
            Case ISO3950Site.UCS : res = res & " - " & GetRightText(LoadResString("strISO3950_04"))
            Case ISO3950Site.ULS : res = res & " - " & GetRightText(LoadResString("strISO3950_05"))
            Case ISO3950Site.LLS : res = res & " - " & GetRightText(LoadResString("strISO3950_06"))
            Case ISO3950Site.LCS : res = res & " - " & GetRightText(LoadResString("strISO3950_07"))
            Case ISO3950Site.LRS : res = res & " - " & GetRightText(LoadResString("strISO3950_08"))
            Case ISO3950Site.UR : res = res & " - " & GetRightText(LoadResString("strISO3950_10"))
            Case ISO3950Site.UL : res = res & " - " & GetRightText(LoadResString("strISO3950_20"))
            Case ISO3950Site.LL : res = res & " - " & GetRightText(LoadResString("strISO3950_30"))
            Case ISO3950Site.LR : res = res & " - " & GetRightText(LoadResString("strISO3950_40"))
            ' NA gets only its text, with no number prefix, and replaces the prefix built above.
            Case ISO3950Site.NA : res = GetRightText(LoadResString("strISO3950_None"))
            ' A value outside the listed members produces an empty string.
            Case Else : res = ""
        End Select

        Return res
    End Function

    ''' <summary>
    ''' Builds a short distribution or refund label for a journal line. Each OpusLang value has its
    ''' own rules, and the optional arguments are only read by some of those branches.
    ''' </summary>
    Public Function ShowFordelningText(ByVal bShowTVR As Boolean, ByVal varFordeling As String, ByVal varDebitering As String, ByVal bForhojdErs As Boolean, ByVal varTakstNr As String, ByVal varRefusjon As Short, Optional ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem = Norsk.OpusNInsuranceSystem.NoDefined, Optional ByVal iPriceType As Short = 0, Optional examinationInterval As Short = 0, Optional xRayLabbPurpose As Boolean? = Nothing) As String
        Dim strYRecept As String = ""
        Dim strXRay As String = ""

        ' Starts empty, so an OpusLang value with no matching Case returns "".
        ShowFordelningText = ""

        ' A conversion that throws, for example CDbl on a non-numeric distribution, only skips
        ' that statement. The label built so far is still returned.
        On Error Resume Next
        Select Case OpusLang
            Case 0
                If Not IsDBNull(varFordeling) Then
                    ' Chooses the text routine by insurance system. Several systems share one
                    ' routine, for example IS2010 through IS2012 all use NoRefTypeTekst10. Systems
                    ' not listed, such as NoDefined and IS2007, use NoRefTypeTekst.
                    Select Case InsuranceSystem
                        Case Norsk.OpusNInsuranceSystem.IS2008
                            ShowFordelningText = Norsk.NoRefTypeTekst08(Val(varFordeling), IkkeNull(varDebitering))
                        Case Norsk.OpusNInsuranceSystem.IS2009
                            ShowFordelningText = Norsk.NoRefTypeTekst09(Val(varFordeling), IkkeNull(varDebitering))
                        Case Norsk.OpusNInsuranceSystem.IS2010, Norsk.OpusNInsuranceSystem.IS2011, Norsk.OpusNInsuranceSystem.IS2012
                            ShowFordelningText = Norsk.NoRefTypeTekst10(Val(varFordeling), IkkeNull(varDebitering))
                        Case Norsk.OpusNInsuranceSystem.IS2013
                            ShowFordelningText = Norsk.NoRefTypeTekst13(Val(varFordeling), IkkeNull(varDebitering))
                        Case Norsk.OpusNInsuranceSystem.IS2014
                            ShowFordelningText = Norsk.NoRefTypeTekst14(Val(varFordeling), IkkeNull(varDebitering))
                        Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018, Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020, Norsk.OpusNInsuranceSystem.IS2021, Norsk.OpusNInsuranceSystem.IS2022, Norsk.OpusNInsuranceSystem.IS2023, Norsk.OpusNInsuranceSystem.IS2024, Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                            ShowFordelningText = Norsk.NoRefTypeTekst15(Val(varFordeling), IkkeNull(varDebitering))
                        Case Else
                            ShowFordelningText = Norsk.NoRefTypeTekst(Val(varFordeling), IkkeNull(varDebitering))
                    End Select

                    ' The rate number is only appended when the base text is not blank, so a blank
                    ' base never turns into a bare "-nr".
                    If BStr(varTakstNr) <> "" AndAlso Not String.IsNullOrWhiteSpace(ShowFordelningText) Then
                        ShowFordelningText = ShowFordelningText & "-" & varTakstNr
                    End If

                    If varFordeling <> "" Then
                        ' Distribution 7 with a positive refund gets the percentage text from
                        ' SettRefProsent appended.
                        If CDbl(varFordeling) = 7 And Not IsDBNull(varRefusjon) Then
                            If BNum(varRefusjon) > 0 Then
                                ShowFordelningText = ShowFordelningText & "-" & Norsk.SettRefProsent(Val(varRefusjon))
                            End If
                        End If
                    End If

                    ' Adds "-h" when the refund value is 6, under rules that depend on the
                    ' insurance system. For IS2009 and later, including IS2010-2012, distribution
                    ' 7 is excluded. Example with IS2015, distribution "7", refund 6, no rate
                    ' number and debit "F": base text, then "-" plus the percentage text, no "-h",
                    ' then "-f".
                    Select Case InsuranceSystem
                        Case Norsk.OpusNInsuranceSystem.NoDefined, Norsk.OpusNInsuranceSystem.IS2007
                            Select Case varFordeling
                                Case CStr(1), CStr(12), CStr(11), CStr(9), CStr(10)
                                    If varRefusjon = 6 Then
                                        ShowFordelningText = ShowFordelningText & "-h"
                                    End If
                            End Select
                        Case Norsk.OpusNInsuranceSystem.IS2008
                            ' For IS2008 the distribution string is compared against the member
                            ' name of Bitt, not its numeric value.
                            If varFordeling.ToString <> Norsk.OpusNRefType08.Bitt.ToString Then
                                If varRefusjon = 6 Then
                                    ShowFordelningText = ShowFordelningText & "-h"
                                End If
                            End If

                        Case Norsk.OpusNInsuranceSystem.IS2009, Norsk.OpusNInsuranceSystem.IS2013, Norsk.OpusNInsuranceSystem.IS2014, Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018, Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020, Norsk.OpusNInsuranceSystem.IS2021, Norsk.OpusNInsuranceSystem.IS2022, Norsk.OpusNInsuranceSystem.IS2023, Norsk.OpusNInsuranceSystem.IS2024, Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                            If BNum(varFordeling) <> 7 Then
                                If varRefusjon = 6 Then
                                    ShowFordelningText = ShowFordelningText & "-h"
                                End If
                            End If
                            ' Rate number "501" also gets the raw refund number appended, so
                            ' refund 3 adds "-3".
                            If varTakstNr = "501" Then
                                If BNum(varRefusjon) > 0 Then
                                    ShowFordelningText = ShowFordelningText & "-" & BStr(varRefusjon)
                                End If
                            End If

                        Case Norsk.OpusNInsuranceSystem.IS2010, Norsk.OpusNInsuranceSystem.IS2011, Norsk.OpusNInsuranceSystem.IS2012
                            If BNum(varFordeling) <> 7 Then
                                If varRefusjon = 6 Then
                                    ShowFordelningText = ShowFordelningText & "-h"
                                End If
                            End If
                            If varTakstNr = "501" Then
                                If BNum(varRefusjon) > 0 Then
                                    ShowFordelningText = ShowFordelningText & "-" & BStr(varRefusjon)
                                End If
                            End If
                    End Select

                    ' The "-f" marker always comes last, after every other suffix.
                    If IkkeNull(varDebitering) = "F" Then ShowFordelningText = ShowFordelningText & "-f"

                End If
            Case 1
                ' Nothing is shown unless bShowTVR is set. "N" with bForhojdErs gives "D" even
                ' when iPriceType is 1, because that test comes first. Otherwise price type 1
                ' turns "N" into "N:S" and "S" into "S:S", and any other value is echoed back.
                If bShowTVR Then
                    If (varFordeling = "N") And bForhojdErs Then
                        ShowFordelningText = "D"
                    ElseIf (varFordeling = "N") And (iPriceType = 1) Then
                        ShowFordelningText = "N:S"
                    ElseIf (varFordeling = "S") And (iPriceType = 1) Then
                        ShowFordelningText = "S:S"
                    Else
                        ShowFordelningText = varFordeling
                    End If
                End If
            Case 2
                ' Maps only the values 1-4. Any other value, including an empty string, leaves the
                ' label empty.
                Select Case Val(varFordeling)
                    Case 1
                        ShowFordelningText = "S1"
                    Case 2
                        ShowFordelningText = "S2"
                    Case 3
                        ShowFordelningText = "B"
                    Case 4
                        ShowFordelningText = "O"
                End Select
            Case 3

                strYRecept = ""

                ' Val of an empty string is 0, so an empty distribution yields "P". Distribution 2
                ' gets "-1" or "-2" only for intervals of exactly 12 or 24.
                Select Case Val(varFordeling)
                    Case 2
                        strYRecept = "N"
                        If examinationInterval = 12 Then
                            strYRecept &= "-1"
                        ElseIf examinationInterval = 24 Then
                            strYRecept &= "-2"
                        End If
                    Case 3
                        strYRecept = "R"
                    Case 0, 1
                        strYRecept = "P"
                End Select

                'UNDERSØKELSE/BEANDLING/RØNTGEN
                Select Case Val(varDebitering)
                    ' Debit 2 gives ":T". When the lab purpose flag is True, it adds "-J" under a
                    ' Swedish UI culture and "-K" under any other culture.
                    Case 2
                        strXRay = ":T"

                        If xRayLabbPurpose IsNot Nothing AndAlso xRayLabbPurpose Then
                            Dim langCode = System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
                            strXRay = strXRay & "-" & IIf(langCode.ToLower() = "sv", "J", "K")
                        End If

                    Case 1
                        strXRay = ":TO"
                End Select

                ' Worked example: distribution "2", interval 12, debit "1" gives "N-1" and ":TO".
                ' Without bForhojdErs the result is "N-1: :TO", and with it the result is
                ' "N-1:E:TO".
                If bForhojdErs Then
                    strYRecept = strYRecept & ":E" & strXRay
                Else
                    If Len(strXRay) > 0 Then
                        strYRecept = strYRecept & ": " & strXRay
                    End If
                End If

                ShowFordelningText = strYRecept

            Case 4
                ' An empty distribution returns "". Otherwise 0 uses the general refund text and
                ' rate, and 1 uses the ortho text and rate. The rate is appended as " n%" only
                ' when it is non-zero.
                If varFordeling <> "" Then
                    Select Case Val(varFordeling)
                        Case 0
                            If Val(varRefusjon) > 0 Then
                                Dim refusjon As Long
                                refusjon = SetRefundRateIs(Val(varRefusjon))
                                ShowFordelningText = OpusIsTRRefundText(Val(varRefusjon))
                                If refusjon <> 0 Then
                                    ShowFordelningText = ShowFordelningText & " " & refusjon.ToString & "%"
                                End If
                            Else
                                ShowFordelningText = OpusIsTRRefundText(Val(varRefusjon))
                            End If

                        Case 1
                            If Val(varRefusjon) > 0 Then
                                Dim refusjon As Long
                                refusjon = SetRefundRateOrthoIs(Val(varRefusjon))
                                ShowFordelningText = OpusIsTRRefundOrthoText(Val(varRefusjon))
                                If refusjon <> 0 Then
                                    ShowFordelningText = ShowFordelningText & " " & refusjon.ToString & "%"
                                End If
                            Else
                                ' When the refund value is not positive, distribution 1 falls back
                                ' to the general refund text, just as distribution 0 does.
                                ShowFordelningText = OpusIsTRRefundText(Val(varRefusjon))
                            End If
                    End Select
                End If
        End Select
    End Function

    ''' <summary>
    ''' Writes one baseline journal row per tooth for code 10100 or 10200, after the user confirms.
    ''' Any other code shows no question and writes nothing.
    ''' </summary>
    Public Sub SetNewTooth(ByVal Kode As Short)
        Dim X, tKode As Short
        Dim QueryResult As DialogResult
        Dim KDato As Date

        QueryResult = DialogResult.None
        If Kode = 10100 Then
            QueryResult = OPUS.UI.General.UserMessage.ShowQuestion(LoadResString(296))
        ElseIf Kode = 10200 Then
            QueryResult = OPUS.UI.General.UserMessage.ShowQuestion(LoadResString(296))
        End If


        ' -Oppdater Journal
        ' Oppdaterer datofeltet

        If QueryResult = DialogResult.Yes Then

            ' Reads the patient's oldest journal date, since the query sorts ascending and takes
            ' the top row.
            KDato = DataKonv.IkkeNullDato(modODBC.sqlGet("SELECT Top 1 Dato FROM Journal WHERE PID = " & GLBPID & " ORDER BY Dato", True))

            ' With no journal rows the date comes back as Date.MinValue, so today's date is used
            ' instead.
            If KDato = (Date.MinValue) Then
                KDato = Today

            Else
                ' Dates the new rows one minute before the oldest existing entry, so they sort
                ' ahead of everything already in the journal.
                KDato = DateAdd(DateInterval.Second, -60, KDato)
            End If

            ' Each row stores the tooth number in Tann, Status 'D' and RefTBID 0. Its text is "[a]
            ' " plus the resource text with single quotes doubled, plus today's short date, even
            ' though Dato holds the earlier date.
            If Kode = 10100 Then
                For X = 11 To 47
                    tKode = X
                    With UpgradeSupport.AdoCon
                        .Execute("INSERT INTO Journal (" & "Kode, BID, RID, User_ID, CodeX, Tann, Tekst, Status, PID, Dato, RefTBID) VALUES (" & CStr(10100) & ", " & CStr(UpgradeSupport.pubWID) & ", " & CStr(UpgradeSupport.pubCID) & ", " & OPUS.Global.OpusGlobal.Instance.ActiveUser.UserID.ToString & ", " & "1, " & CStr(tKode) & ", '" & "[a] " & Replace(LoadResString(329), "'", "''") & " " & VB6.Format(Today, "Short date") & "', 'D', " & GLBPID & ", " & JrsqlDato(KDato) & ", 0)")
                    End With
                    ' Jumping from 17 to 20 means the next pass is 21, which skips 18-20 in every
                    ' quadrant. That writes teeth 11-17, 21-27, 31-37 and 41-47, which is 28 rows.
                    Select Case X
                        Case 17, 27, 37
                            X = X + 3
                    End Select
                Next X
            ElseIf Kode = 10200 Then
                For X = 11 To 45
                    tKode = X
                    With UpgradeSupport.AdoCon
                        .Execute("INSERT INTO Journal (" & "Kode, BID, RID, User_ID, CodeX, Tann, Tekst, Status, PID, Dato, RefTBID) VALUES (" & CStr(10200) & ", " & CStr(UpgradeSupport.pubWID) & ", " & CStr(UpgradeSupport.pubCID) & ", " & OPUS.Global.OpusGlobal.Instance.ActiveUser.UserID.ToString & ", " & "1, " & CStr(tKode) & ", '" & "[a] " & Replace(LoadResString(328), "'", "''") & " " & VB6.Format(Today, "Short date") & "', 'D', " & GLBPID & ", " & JrsqlDato(KDato) & ", 0)")
                    End With
                    ' Jumping from 15 to 20 means the next pass is 21. That writes teeth 11-15,
                    ' 21-25, 31-35 and 41-45, which is 20 rows.
                    Select Case X
                        Case 15, 25, 35
                            X = X + 5
                    End Select
                Next X
            End If

            ' Open dental forms are refreshed only after the inserts, and only on the Yes path.
            OpusGlobal.Instance.DoRefreshDentalForms()

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch. Each entry's item data holds the site code: -1 for the
    ''' optional empty entry, 0-8 for the first nine sites, and 10, 20, 30 and 40 for the last four.
    ''' </summary>
    Public Sub FillcboISO3950Sites(ByVal cboArea As System.Windows.Forms.ComboBox, Optional ByVal showEmpty As Boolean = False)
        Dim idx As Integer

        cboArea.Items.Clear()
        ' When requested, the NA label goes first so it becomes the default selection.
        If showEmpty Then
            idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.NA))
            VB6.SetItemData(cboArea, idx, -1)
        End If

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.FM))
        VB6.SetItemData(cboArea, idx, 0)

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.UA))
        VB6.SetItemData(cboArea, idx, 1)

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.LA))
        VB6.SetItemData(cboArea, idx, 2)

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.URS))
        VB6.SetItemData(cboArea, idx, 3)

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.UCS))
        VB6.SetItemData(cboArea, idx, 4)

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.ULS))
        VB6.SetItemData(cboArea, idx, 5)

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.LLS))
        VB6.SetItemData(cboArea, idx, 6)

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.LCS))
        VB6.SetItemData(cboArea, idx, 7)

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.LRS))
        VB6.SetItemData(cboArea, idx, 8)

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.UR))
        VB6.SetItemData(cboArea, idx, 10)

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.UL))
        VB6.SetItemData(cboArea, idx, 20)

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.LL))
        VB6.SetItemData(cboArea, idx, 30)

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.LR))
        VB6.SetItemData(cboArea, idx, 40)

        ' Selects the first entry. That is NA when showEmpty is True and FM otherwise.
        cboArea.SelectedIndex = 0
    End Sub
End Module
