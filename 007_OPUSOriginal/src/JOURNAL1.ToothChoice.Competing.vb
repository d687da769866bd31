' Shared helpers for dental journal entry. ToothChoosen checks the teeth selected in TArr against
' procedure codes 10100 and 10200, and SetNewTooth asks for confirmation and then writes one
' baseline journal row per tooth for those same two codes. RateUsesNoOf and ShowFordelningText
' turn rate and distribution codes into display decisions and short labels, with the rules chosen
' by the global OpusLang. NoOfSurfaces reads surface flags from a recordset. GetISO3950SiteText
' and FillcboISO3950Sites build ISO 3950 site labels and load them into a combo box. The routines
' share global state, including TArr, GLBPID, AdoCon, OpusLang and the Journal form instance.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module JOURNAL1

	'--- x-Ray 22.03.03
	
	Public Function ToothChoosen(ByRef HovedKode As Short) As Boolean
        ' Returns True when at least one tooth has a surface selected and the scan ends without
        ' hitting a rejected tooth. Teeth are visited in ascending number order, so the result
        ' reflects the teeth seen before the loop stops. A selected molar under code 10200 forces
        ' False. A "Prim" tooth under 10200, or a "Perm" tooth under 10100, stops the scan and
        ' keeps whatever earlier teeth produced. If that tooth is the first selected one, the
        ' result is False.
        Dim I As Short, TnNo As Short, lngX As Short
        Dim TnLFlCount As Short
        Tannivå(HovedKode)
        ' A tooth counts as selected when any of its five surface slots in TArr is set. Numbers 11
        ' to 88 are scanned in ascending order.
        For TnNo = 11 To 88
            If TArr(TnNo, 1) Or TArr(TnNo, 2) Or TArr(TnNo, 3) Or TArr(TnNo, 4) Or TArr(TnNo, 5) Then
                If HovedKode = 10200 Then
                    ' Twelve molar positions are rejected for code 10200: every tooth whose second
                    ' digit is 6, 7 or 8 in quadrants 1 to 4. The warning text comes from resource
                    ' 319, with the tooth number filled in.
                    If TnNo = 18 Or TnNo = 17 Or TnNo = 16 Or TnNo = 28 Or TnNo = 27 Or TnNo = 26 Or TnNo = 38 Or TnNo = 37 Or TnNo = 36 Or TnNo = 48 Or TnNo = 47 Or TnNo = 46 Then
                        OPUS.UI.General.UserMessage.ShowWarning(String.Format(LoadResString(319), CStr(TnNo)))
                        ResettFlater(True)
                        ' The loop stops at the first selected molar (x6-x8). The result is then
                        ' False, since the surface selection has
                        ' already been reset.
                        ToothChoosen = False
                        Exit For
                    ElseIf Journal.DefInstance(200, 200).Status1.TnLTag(TnNo) = "Prim" Then
                        ' Leaving here skips the surface count and does not touch the result. For
                        ' example, with tooth 11 selected and tooth 21 tagged "Prim", tooth 11
                        ' sets True and the function returns True.
                        Exit For
                    End If
                ElseIf HovedKode = 10100 Then
                    ' Under code 10100, a tooth tagged "Perm" ends the scan the same way a "Prim"
                    ' tooth does under 10200.
                    If Journal.DefInstance(200, 200).Status1.TnLTag(TnNo) = "Perm" Then
                        Exit For
                    End If
                End If
                ' Counts the selected surfaces of this tooth (1 to 5, since at least one is set to
                ' get here). Only the first selected tooth's count is kept in TnLFlCount.
                lngX = 0
                For I = 1 To 5
                    If TArr(TnNo, I) Then
                        lngX = lngX + 1
                    End If
                Next I
                If TnLFlCount = 0 Then
                    TnLFlCount = lngX
                End If
                ' Set for every accepted tooth, so a later molar under code 10200 can still turn
                ' the result to False.
                ToothChoosen = True
            End If
        Next TnNo
    End Function
	
        ''' <summary>
        ''' Adds one journal row per tooth for code 10100 or 10200 after the user answers Yes to the
        ''' question in resource 296. Any other code leaves ReturnValue2 at None, so no question is
        ''' shown and nothing is written.
        ''' </summary>
        Public Sub SetNewTooth(ByVal Kode As Short)
            Dim FoundDate As Date
            Dim I As Short
            Dim ReturnValue2 As System.Windows.Forms.DialogResult
            ReturnValue2 = System.Windows.Forms.DialogResult.None
            If Kode = 10100 Then
                ReturnValue2 = OPUS.UI.General.UserMessage.ShowQuestion(LoadResString(296))
            ElseIf Kode = 10200 Then 'm
                ReturnValue2 = OPUS.UI.General.UserMessage.ShowQuestion(LoadResString(296))
            End If

            If ReturnValue2 = System.Windows.Forms.DialogResult.Yes Then
                '-- Hent dato for første journalpost, og sett den 1 min tidligere.
                FoundDate = DataKonv.IkkeNullDato(sqlGet(("SELECT Top 1 Dato FROM Journal WHERE PID = " & GLBPID & " ORDER BY Dato"), True, Nothing))
                ' When the query finds no date, IkkeNullDato yields Date.MinValue and today's date
                ' is used instead. This covers a patient with no journal rows yet.
                If FoundDate = Date.MinValue Then
                    FoundDate = Today
                Else
                    ' Otherwise the new rows are dated 60 seconds before the earliest existing
                    ' row, so they sort first when the journal is ordered by Dato.
                    FoundDate = DateAdd(Microsoft.VisualBasic.DateInterval.Second, -60, FoundDate)
                End If

                If Kode = 10100 Then
                    For I = 11 To 47
                        Dim refAdoCon As ADODB.Connection = AdoCon
                        ' Each row is stored with Status 'D', CodeX 1 and RefTBID 0, for the
                        ' current patient and user. The text holds "[a] ", resource 329 and
                        ' today's short date, while the Dato column gets FoundDate. The two dates
                        ' can therefore differ.
                        refAdoCon.Execute(("INSERT INTO Journal (Kode, BID, RID, User_ID, CodeX, Tann, Tekst, Status, PID, Dato, RefTBID)" & " VALUES (" & 10100 & ", " & pubWID & ", " & pubCID & ", " & OPUS.[Global].OpusGlobal.Instance().ActiveUser.UserID.ToString() & ", 1" & ", " & I & ", '[a] " & LoadResString(329) & " " & VB6.Format(Today, "Short date") & "', 'D', " & GLBPID & ", " & JrsqlDato(FoundDate) & ", 0)"), , -1)
                        Select Case I
                            Case 17, 27, 37
                                I = I + 3
                        End Select
                    Next I
                ElseIf Kode = 10200 Then 'm
                    ' The same skip pattern with a jump of 5 at 15, 25 and 35 writes teeth 11-15,
                    ' 21-25, 31-35 and 41-45: 20 rows. The row text uses resource 328.
                    For I = 11 To 45
                        Dim refAdoCon As ADODB.Connection = AdoCon
                        refAdoCon.Execute(("INSERT INTO Journal (Kode, BID, RID, User_ID, CodeX, Tann, Tekst, Status, PID, Dato, RefTBID)" & " VALUES (" & 10200 & ", " & pubWID & ", " & pubCID & ", " & OPUS.[Global].OpusGlobal.Instance().ActiveUser.UserID.ToString() & ", 1" & ", " & I & ", '[a] " & LoadResString(328) & " " & VB6.Format(Today, "Short date") & "', 'D', " & GLBPID & ", " & JrsqlDato(FoundDate) & ", 0)"), , -1)
                        Select Case I
                            Case 15, 25, 35
                                I = I + 5
                        End Select
                    Next I
                End If
                ' Runs only after a Yes answer, so the dental forms show the rows just inserted.
                OPUS.[Global].OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
            End If
        End Sub
	
    '03.10.07 - XRay
    ' Returnes a boolean value if we should show info about no. of x-Rays
    Public Function RateUsesNoOf(ByVal lngKode As Integer) As Boolean
        ' Any code not listed leaves the default False.
        Select Case lngKode
            Case 24100, 25200, 25500, 29330, 29350, 29393, 29394, 29395, 29396
                RateUsesNoOf = True
            Case 29400
                ' Code 29400 counts only when OpusLang is Danish; for other languages it returns
                ' False.
                If OpusLang = e_OpusLang.DA Then
                    RateUsesNoOf = True
                End If
            Case 24000, 24001, 24200, 24300, 25000
                RateUsesNoOf = True
        End Select
    End Function

    ''' <summary>
    ''' Builds the short distribution label for a journal or invoice line. The format depends on
    ''' OpusLang, and for Norwegian also on InsuranceSystem. Languages without a branch return an
    ''' empty string.
    ''' </summary>
    Public Function ShowFordelningText(ByVal bShowTVR As Boolean, ByVal varFordeling As String, ByVal varDebitering As String, ByVal bForhojdErs As Boolean, ByVal varTakstNr As String, _
         ByVal varRefusjon As Short, Optional ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem = Nothing, Optional ByVal iPriceType As Short = 0, Optional ByVal examinationInterval As Short = 0, Optional ByVal xRayLabbPurpose As Boolean? = Nothing) As String
        '-- Dropper testing av flater...
        Dim FLText As String = ""
        Dim EDFelt As String = ""
        ShowFordelningText = ""
        ' With Resume Next, a runtime error in any statement below skips only that statement. The
        ' function then returns whatever text has been built so far instead of raising an error.
        On Error Resume Next

        Select Case OpusLang
            Case e_OpusLang.NO
                '-- Vise fordeling.
                If Not IsDBNull(varFordeling) Then
                    ' Picks the text routine for the insurance system: 2010 to 2012 share one
                    ' routine, and 2015 to 2026 share another.
                    Select Case InsuranceSystem
                        Case Norsk.OpusNInsuranceSystem.IS2008
                            ShowFordelningText = Norsk.NoRefTypeTekst08(Val(varFordeling), DataKonv.IkkeNull(varDebitering))
                        Case Norsk.OpusNInsuranceSystem.IS2009
                            ShowFordelningText = Norsk.NoRefTypeTekst09(Val(varFordeling), DataKonv.IkkeNull(varDebitering))
                        Case Norsk.OpusNInsuranceSystem.IS2010, Norsk.OpusNInsuranceSystem.IS2011, Norsk.OpusNInsuranceSystem.IS2012
                            ShowFordelningText = Norsk.NoRefTypeTekst10(CInt(Val(varFordeling)), DataKonv.IkkeNull(varDebitering))
                        Case Norsk.OpusNInsuranceSystem.IS2013
                            ShowFordelningText = Norsk.NoRefTypeTekst13(CInt(Val(varFordeling)), DataKonv.IkkeNull(varDebitering))
                        Case Norsk.OpusNInsuranceSystem.IS2014
                            ShowFordelningText = Norsk.NoRefTypeTekst14(CInt(Val(varFordeling)), DataKonv.IkkeNull(varDebitering))
                        Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018, Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020, Norsk.OpusNInsuranceSystem.IS2021, Norsk.OpusNInsuranceSystem.IS2022, Norsk.OpusNInsuranceSystem.IS2023, Norsk.OpusNInsuranceSystem.IS2024, Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                            ShowFordelningText = Norsk.NoRefTypeTekst15(CInt(Val(varFordeling)), DataKonv.IkkeNull(varDebitering))
                        ' Systems not listed here, including 0 and IS2007, use the original
                        ' routine.
                        Case Else
                            '2001
                            ShowFordelningText = Norsk.NoRefTypeTekst(Val(varFordeling), DataKonv.IkkeNull(varDebitering))
                    End Select
                    '-- Vis takstnr samt (h)
                    'Check if BStr is empty, to avoid adding a hyphen when a rate without a takstnr (1500 - 1599, 1900 - 1999) is chosen.
                    If BStr(varTakstNr) <> "" AndAlso Not String.IsNullOrWhiteSpace(ShowFordelningText) Then
                        ' For example, base text plus rate number 501 becomes the base text
                        ' followed by "-501".
                        ShowFordelningText = ShowFordelningText & "-" & varTakstNr
                    End If

                    '-- Vis (h) eller (1-6)
                    If varFordeling <> "" Then
                        ' Distribution 7 with a positive refund adds the percentage text from
                        ' SettRefProsent.
                        If CDbl(varFordeling) = 7 And Not IsDBNull(varRefusjon) Then
                            If BNum(varRefusjon) > 0 Then
                                ShowFordelningText = ShowFordelningText & "-" & Norsk.SettRefProsent(Val(varRefusjon))
                            End If
                        End If
                    End If

                    ' Each system decides when to append "-h" for refund value 6. From IS2009
                    ' onward, rate number 501 also appends the refund number itself.
                    Select Case InsuranceSystem
                        Case 0, Norsk.OpusNInsuranceSystem.IS2007
                            Select Case varFordeling
                                '--Rot, Broproteser, Rotfylling, Fortann og Fluorlakk
                                Case "1", "12", "11", "9", "10"
                                    ' Under 0 and IS2007, "-h" is added only for distributions 1,
                                    ' 9, 10, 11 and 12.
                                    If varRefusjon = 6 Then
                                        ShowFordelningText = ShowFordelningText & "-h"
                                    End If
                            End Select
                        Case Norsk.OpusNInsuranceSystem.IS2008
                            '--Bitt vises alltid i Opus.

                            Select Case varFordeling.ToString
                                ' The empty case leaves the text unchanged for Bitt; every other
                                ' distribution gets "-h" when the refund is 6.
                                Case Norsk.OpusNRefType08.Bitt.ToString
                                Case Else
                                    If varRefusjon = 6 Then
                                        ShowFordelningText = ShowFordelningText & "-h"
                                    End If
                            End Select
                        Case Norsk.OpusNInsuranceSystem.IS2009
                            If BNum((varFordeling)) <> 7 Then
                                If varRefusjon = 6 Then
                                    ShowFordelningText = ShowFordelningText & "-h"
                                End If
                            End If
                            '--
                            If varTakstNr = "501" Then
                                ' For example, rate 501 with refund 3 appends "-3".
                                If BNum(varRefusjon) > 0 Then
                                    ShowFordelningText = ShowFordelningText & "-" & BStr(varRefusjon)
                                End If
                            End If

                        Case Norsk.OpusNInsuranceSystem.IS2010
                            '--Bitt er aldri spesifisert.
                            If BNum((varFordeling)) <> 7 Then
                                If varRefusjon = 6 Then
                                    ShowFordelningText = ShowFordelningText & "-h"
                                End If
                            End If
                            '--
                            If varTakstNr = "501" Then
                                If BNum(varRefusjon) > 0 Then
                                    ShowFordelningText = ShowFordelningText & "-" & BStr(varRefusjon)
                                End If
                            End If
                        Case Norsk.OpusNInsuranceSystem.IS2011, Norsk.OpusNInsuranceSystem.IS2012
                            '--Bitt er aldri spesifisert.
                            If BNum((varFordeling)) <> 7 Then
                                If varRefusjon = 6 Then
                                    ShowFordelningText = ShowFordelningText & "-h"
                                End If
                            End If
                            '--
                            If varTakstNr = "501" Then
                                If BNum(varRefusjon) > 0 Then
                                    ShowFordelningText = ShowFordelningText & "-" & BStr(varRefusjon)
                                End If
                            End If
                        Case Norsk.OpusNInsuranceSystem.IS2013
                            If BNum(varFordeling) <> 7 Then
                                If varRefusjon = 6 Then
                                    ShowFordelningText = ShowFordelningText & "-h"
                                End If
                            End If
                            '--
                            If varTakstNr = "501" Then
                                If BNum(varRefusjon) > 0 Then
                                    ShowFordelningText = ShowFordelningText & "-" & BStr(varRefusjon)
                                End If
                            End If

                        Case Norsk.OpusNInsuranceSystem.IS2014
                            If BNum(varFordeling) <> 7 Then
                                If varRefusjon = 6 Then
                                    ShowFordelningText = ShowFordelningText & "-h"
                                End If
                            End If
                            '--
                            If varTakstNr = "501" Then
                                If BNum(varRefusjon) > 0 Then
                                    ShowFordelningText = ShowFordelningText & "-" & BStr(varRefusjon)
                                End If
                            End If
                        Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018, Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020, Norsk.OpusNInsuranceSystem.IS2021, Norsk.OpusNInsuranceSystem.IS2022, Norsk.OpusNInsuranceSystem.IS2023, Norsk.OpusNInsuranceSystem.IS2024, Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                            ' Worked example for IS2015: distribution "3", rate "501", refund 6
                            ' and debit "" give the base text, then "-501", then "-h"
                            ' (distribution is not 7), then "-6".
                            If BNum(varFordeling) <> 7 Then
                                If varRefusjon = 6 Then
                                    ShowFordelningText = ShowFordelningText & "-h"
                                End If
                            End If
                            '--
                            If varTakstNr = "501" Then
                                If BNum(varRefusjon) > 0 Then
                                    ShowFordelningText = ShowFordelningText & "-" & BStr(varRefusjon)
                                End If
                            End If
                    End Select

                    '-- Vis f
                    If DataKonv.IkkeNull(varDebitering) = "F" Then
                        ' Applied after all the system-specific suffixes, so "-f" always comes
                        ' last.
                        ShowFordelningText = ShowFordelningText & "-f"
                    End If
                End If

            Case e_OpusLang.SE
                '-- Vise fordelning.
                If bShowTVR Then
                    ' Swedish labels appear only when bShowTVR is set; otherwise the result is "".
                    ' For "N", bForhojdErs is checked first and gives "D". Price type 1 gives
                    ' "N:S" only when bForhojdErs is off.
                    If varFordeling = "N" And bForhojdErs Then
                        ShowFordelningText = "D"
                    ElseIf (varFordeling = "N") And (iPriceType = 1) Then
                        ShowFordelningText = "N:S"
                    Else
                        ShowFordelningText = varFordeling
                    End If
                End If

            Case e_OpusLang.DA
                '-- Vise fordelning.
                Select Case Val(varFordeling)
                    ' Danish distributions 1 to 4 map to fixed labels. Any other value, including
                    ' an empty string (Val gives 0), returns "".
                    Case 1
                        ShowFordelningText = "S1"
                    Case 2
                        ShowFordelningText = "S2"
                    Case 3
                        ShowFordelningText = "B"
                    Case 4
                        ShowFordelningText = "O"
                End Select

           Case e_OpusLang.NL
                ' The NL branch builds the label in two parts: FLText from the distribution and
                ' EDFelt from the debit type. Val("") is 0, so an empty distribution gives "P".
                FLText = ""
                Select Case Val(varFordeling)
                    Case 2
                        FLText = "N"
                        If examinationInterval = 12 Then
                            FLText = FLText & "-1"
                        ElseIf examinationInterval = 24 Then
                            FLText = FLText & "-2"
                        End If
                    Case 3
                        FLText = "R"
                    Case 0, 1
                        FLText = "P"
                End Select
                '-- Debitering.
                Select Case Val(varDebitering)
                    ' Debit 2 gives ":T" and debit 1 gives ":TO". Any other value leaves EDFelt
                    ' empty.
                    Case 2
                        EDFelt = ":T"
                        ' A Nothing value tests as False here, so the suffix is added only when it
                        ' is explicitly True. The suffix is "-J" when the UI language is Swedish
                        ' and "-K" otherwise.
                        If xRayLabbPurpose Then
                            Dim sUIC As String = System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
                            EDFelt = EDFelt & "-" & IIf(sUIC.ToLower = "sv", "J", "K")
                        End If
                    Case 1
                        EDFelt = ":TO"
                End Select

                ' For example, distribution 2, interval 12 and debit 2 give "N-1:E:T" with
                ' bForhojdErs, or "N-1: :T" without it. With no debit suffix and no bForhojdErs,
                ' FLText is used unchanged.
                If bForhojdErs Then
                    FLText = FLText & ":E" & EDFelt
                ElseIf Len(EDFelt) > 0 Then
                    FLText = FLText & ": " & EDFelt
                End If
                ShowFordelningText = FLText
            Case e_OpusLang.[IS]
                ' The IS branch needs a non-empty distribution. Value 0 uses the general refund
                ' text and value 1 uses the ortho rate lookup. Other values return "".
                If varFordeling <> "" Then
                    Select Case Val(varFordeling)
                        Case 0
                            ' A positive refund looks up a percentage, and it is appended as " N%"
                            ' only when it is non-zero. A zero or negative refund returns the
                            ' refund text alone.
                            If Val(varRefusjon) > 0 Then
                                Dim percent As Long
                                percent = SetRefundRateIs(Val(varRefusjon))
                                ShowFordelningText = OpusIsTRRefundText(Val(varRefusjon))
                                If percent <> 0 Then
                                    ShowFordelningText = ShowFordelningText & " " & percent.ToString & "%"
                                End If
                            Else
                                ShowFordelningText = OpusIsTRRefundText(Val(varRefusjon))
                            End If

                        Case 1
                            If Val(varRefusjon) > 0 Then
                                Dim percent As Long
                                percent = SetRefundRateOrthoIs(Val(varRefusjon))
                                ShowFordelningText = OpusIsTRRefundOrthoText(Val(varRefusjon))
                                If percent <> 0 Then
                                    ShowFordelningText = ShowFordelningText & " " & percent.ToString & "%"
                                End If
                            Else
                                ' A non-positive refund under distribution 1 uses the same general
                                ' refund text as distribution 0.
                                ShowFordelningText = OpusIsTRRefundText(Val(varRefusjon))
                            End If
                    End Select
                End If
        End Select
    End Function

    ''' <summary>
    ''' Counts the fields Fl1 to Fl5 that hold a true value. Resume Next keeps a missing or failing
    ''' field from raising an error.
    ''' </summary>
    Public Function NoOfSurfaces(ByVal rs As ADODB.Recordset) As Short
        On Error Resume Next
        Dim lngX As Short
        For lngX = 1 To 5
            If DataKonv.IkkeNullBool(rs.Fields("Fl" & lngX).Value) Then
                NoOfSurfaces = NoOfSurfaces + 1
            End If
        Next lngX
        ' Clamps the count to 1 through 4. No surfaces counts as 1 and all five count as 4. For
        ' example, Fl1, Fl2 and Fl3 set gives 3.
        Select Case NoOfSurfaces
            Case 0 : NoOfSurfaces = 1
            Case 5 : NoOfSurfaces = 4
        End Select
    End Function

    Public Function GetISO3950SiteText(ByVal site As ISO3950Site) As String
        Dim strSite As String
        ' The numeric site value is padded to two digits, so a value of 3 shows as "03". The
        ' localized name from GetRightText follows after " - ".
        strSite = VB6.Format(site, "00")
        Select Case site
            Case ISO3950Site.FM
                GetISO3950SiteText = strSite & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_00"))
            Case ISO3950Site.UA
                GetISO3950SiteText = strSite & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_01"))
            Case ISO3950Site.LA
                GetISO3950SiteText = strSite & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_02"))
            Case ISO3950Site.URS
                GetISO3950SiteText = strSite & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_03"))
            Case ISO3950Site.UCS
                GetISO3950SiteText = strSite & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_04"))
            Case ISO3950Site.ULS
                GetISO3950SiteText = strSite & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_05"))
            Case ISO3950Site.LLS
                GetISO3950SiteText = strSite & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_06"))
            Case ISO3950Site.LCS
                GetISO3950SiteText = strSite & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_07"))
            Case ISO3950Site.LRS
                GetISO3950SiteText = strSite & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_08"))
            Case ISO3950Site.UR
                GetISO3950SiteText = strSite & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_10"))
            Case ISO3950Site.UL
                GetISO3950SiteText = strSite & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_20"))
            Case ISO3950Site.LL
                GetISO3950SiteText = strSite & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_30"))
            Case ISO3950Site.LR
                GetISO3950SiteText = strSite & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_40"))
            Case ISO3950Site.NA
                ' NA returns only the localized name, with no number prefix. Any site not listed
                ' returns "".
                GetISO3950SiteText = OPUS.General.Functions.GetRightText(LoadResString("strISO3950_None"))
            Case Else
                GetISO3950SiteText = ""
        End Select
    End Function

    ''' <summary>
    ''' Clears the combo and adds the 13 ISO 3950 sites in a fixed order, storing each site's enum
    ''' value as ItemData. With showEmpty, the NA entry is added first.
    ''' </summary>
    Public Sub FillcboISO3950Sites(ByVal cboArea As System.Windows.Forms.ComboBox, Optional ByVal showEmpty As Boolean = False)
        Dim iIndex As Integer
        cboArea.Items.Clear()
        If showEmpty Then
            iIndex = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.NA))
            VB6.SetItemData(cboArea, iIndex, ISO3950Site.NA)
        End If
        iIndex = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.FM))
        VB6.SetItemData(cboArea, iIndex, ISO3950Site.FM)
        iIndex = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.UA))
        VB6.SetItemData(cboArea, iIndex, ISO3950Site.UA)
        iIndex = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.LA))
        VB6.SetItemData(cboArea, iIndex, ISO3950Site.LA)
        iIndex = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.URS))
        VB6.SetItemData(cboArea, iIndex, ISO3950Site.URS)
        iIndex = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.UCS))
        VB6.SetItemData(cboArea, iIndex, ISO3950Site.UCS)
        iIndex = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.ULS))
        VB6.SetItemData(cboArea, iIndex, ISO3950Site.ULS)
        iIndex = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.LLS))
        VB6.SetItemData(cboArea, iIndex, ISO3950Site.LLS)
        iIndex = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.LCS))
        VB6.SetItemData(cboArea, iIndex, ISO3950Site.LCS)
        iIndex = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.LRS))
        VB6.SetItemData(cboArea, iIndex, ISO3950Site.LRS)
        iIndex = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.UR))
        VB6.SetItemData(cboArea, iIndex, ISO3950Site.UR)
        iIndex = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.UL))
        VB6.SetItemData(cboArea, iIndex, ISO3950Site.UL)
        iIndex = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.LL))
        VB6.SetItemData(cboArea, iIndex, ISO3950Site.LL)
        iIndex = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.LR))
        VB6.SetItemData(cboArea, iIndex, ISO3950Site.LR)
        ' There are always at least 13 items, so index 0 is valid. It selects NA when showEmpty is
        ' set and FM otherwise.
        cboArea.SelectedIndex = 0
    End Sub
End Module
