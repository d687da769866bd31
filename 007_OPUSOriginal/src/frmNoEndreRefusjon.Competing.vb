' Competing copies of frmNoEndreRefusjon members: each member here stands again, in another version, in the file that the
' comment above it names, and that copy builds. These copies stay out of the build (a second copy would not compile).

Partial Friend Class frmNoEndreRefusjon
    ' Competing copy of the member that builds in frmNoEndreRefusjon.LagreNorsk15.vb
    Private Sub LagreNorsk15()
        ' The save splits on the coverage list: with an entry past the first one chosen, each
        ' refund field of the current journal row MainOpus.objJr.rs is filled from the form. With
        ' index 0, or no entry at all, the Else branch at the end clears those fields instead.
        If cboDekning.SelectedIndex > 0 Then


            MainOpus.objJr.rs.Fields("InsuranceSystem").Value = InsuranceSystem

            ' The tariff number is required. When lblRefTakstVerdi is empty the user is warned and
            ' the sub returns at once, so none of the later fields are written, although
            ' InsuranceSystem has already been set on the row.
            If lblRefTakstVerdi.Text <> "" Then
                MainOpus.objJr.rs.Fields("TakstIDRef").Value = lblRefTakstVerdi.Text
            Else
                UI.General.UserMessage.ShowWarning(Me, "Off. takstnummer må angis")
                Exit Sub
            End If

            ' Select Case True stores the letter of the first checked price option. With none
            ' checked, Takst keeps whatever the row held. VisData reads these letters back in the
            ' order T, H, M, L, E for option indexes 0 to 4.
            Select Case True
                Case optPriceType(1).Checked
                    MainOpus.objJr.rs.Fields("Takst").Value = "H"
                Case optPriceType(2).Checked
                    MainOpus.objJr.rs.Fields("Takst").Value = "M"
                Case optPriceType(3).Checked
                    MainOpus.objJr.rs.Fields("Takst").Value = "L"
                Case optPriceType(4).Checked
                    MainOpus.objJr.rs.Fields("Takst").Value = "E"
                Case optPriceType(0).Checked
                    MainOpus.objJr.rs.Fields("Takst").Value = "T"
            End Select

            ' Minutes belong to the hourly option 0 only. CShort throws on text that is not a
            ' whole number in Short range. For every other price type the minutes are cleared to
            ' null.
            If optPriceType(0).Checked Then
                If txtMin.Text <> "" Then MainOpus.objJr.rs.Fields("TidsDebTid").Value = CShort(txtMin.Text)
            Else
                MainOpus.objJr.rs.Fields("TidsDebTid").Value = DBNull.Value
            End If


            MainOpus.objJr.rs.Fields("RefHon").Value = Ref_
            MainOpus.objJr.rs.Fields("RefBel").Value = Hon_

            Dim numBerTan As Double

            ' The technician amount, when its box is shown and not blank, replaces the RefHon just
            ' written. A typed 0 clears RefHon to null. A hidden or blank box leaves Ref_ in
            ' place.
            If txtTandTeknik.Visible Then
                If Trim(txtTandTeknik.Text) <> "" Then
                    numBerTan = CDbl(Trim(txtTandTeknik.Text))

                    If numBerTan <> 0 Then
                        MainOpus.objJr.rs.Fields("RefHon").Value = numBerTan
                    Else
                        MainOpus.objJr.rs.Fields("RefHon").Value = DBNull.Value
                    End If
                End If
            End If

            Dim RadButNumber As Integer
            ' A numeric count goes to CodeX and multiplies both amount boxes in place, so the
            ' FKHon fields below store totals. Example: count 3 with 250 in txtDKSFU leaves 750
            ' there before FKHon or FKHon1 reads it.
            If Not cboAntall.Text = "" And IsNumeric(cboAntall.Text) Then


                MainOpus.objJr.rs.Fields("CodeX").Value = cboAntall.Text

                If IsNumeric(txtDKdanmark.Text) Then
                    txtDKdanmark.Text = CStr(CDbl(txtDKdanmark.Text) * CDbl(cboAntall.Text))
                End If

                If IsNumeric(txtDKSFU.Text) Then
                    txtDKSFU.Text = CStr(CDbl(txtDKSFU.Text) * CDbl(cboAntall.Text))
                End If

            End If

            ' Type 7 takes its rate from the orthodontic list. Type 27 is stored as Fordeling 16
            ' with 75 added to the rate, then m_lNoRefType is set back to 27 so the FKHon2 choice
            ' further down still sees 27. Example: rate 2 of type 27 saves Fordeling 16 and
            ' Refusjon 77, which VisData turns back into 27 and 2.
            m_lNoRefType = VB6.GetItemData(cboDekning, cboDekning.SelectedIndex)
            Select Case m_lNoRefType
                Case 7
                    MainOpus.objJr.rs.Fields("Refusjon").Value = VB6.GetItemData(cboRefOrto, cboRefOrto.SelectedIndex)
                    MainOpus.objJr.rs.Fields("Fordeling").Value = m_lNoRefType    ' mrN026
                Case 27 ' Mrn100
                    m_lNoRefType = 16   ' mrN023
                    MainOpus.objJr.rs.Fields("Refusjon").Value = VB6.GetItemData(cboRef, cboRef.SelectedIndex) + 75
                    MainOpus.objJr.rs.Fields("Fordeling").Value = m_lNoRefType    ' mrN023
                    m_lNoRefType = 27 ' MrnOOO
                Case Else
                    MainOpus.objJr.rs.Fields("Refusjon").Value = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    MainOpus.objJr.rs.Fields("Fordeling").Value = m_lNoRefType
            End Select

            ' Tariff 501 takes its rate from cboTid, overwriting whatever the Select above stored.
            If lblRefTakstVerdi.Text = "501" Then MainOpus.objJr.rs.Fields("Refusjon").Value = VB6.GetItemData(cboTid, cboTid.SelectedIndex)

            'mrn014 - begynn     
            Select Case VB6.GetItemData(cboDekning, cboDekning.SelectedIndex)
                ' Coverage 9, 11, 12 and 18 can be debited "F", which wins over direct settlement
                ' "D" when both boxes are checked. All other coverages can only be "D" or null.
                Case 9, 11 To 12, 18
                    If chkFrikort.CheckState = CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Debitering").Value = "F"
                    ElseIf chkDirekte.CheckState = CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Debitering").Value = "D"
                    Else
                        MainOpus.objJr.rs.Fields("Debitering").Value = DBNull.Value
                    End If
                Case Else
                    If chkDirekte.CheckState = CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Debitering").Value = "D"
                    Else
                        MainOpus.objJr.rs.Fields("Debitering").Value = DBNull.Value
                    End If
            End Select
            ' Only the 2015 to 2026 systems touch ForhojdErs here: True when PasProsent is exactly
            ' 100, else False. Older systems leave the stored value as it was.
            Select Case InsuranceSystem
                Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018, Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020, Norsk.OpusNInsuranceSystem.IS2021, Norsk.OpusNInsuranceSystem.IS2022, Norsk.OpusNInsuranceSystem.IS2023, Norsk.OpusNInsuranceSystem.IS2024, Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                    If PasProsent = 100 Then
                        MainOpus.objJr.rs.Fields("ForhojdErs").Value = True     'mrn021
                    Else
                        MainOpus.objJr.rs.Fields("ForhojdErs").Value = False    'mrn021
                    End If
            End Select

            ' For the hourly option, the hourly fee that SettNoPriser left in m_lNoOffTimeTakst is
            ' stored when it is positive. AdditionalCharge then encodes the supplements: the
            ' cboTimeTillegg index, plus 2 with the specialist box, or 5 for the specialist box
            ' alone. Example: index 2 with specialist saves "4". Private price types save "0".
            If optPriceType(0).Checked Then
                '# Priser 1997 - for offentlige takster

                If m_lNoOffTimeTakst > 0 Then MainOpus.objJr.rs.Fields("FkHonTime").Value = m_lNoOffTimeTakst
                RadButNumber = 0

                If cboTimeTillegg.SelectedIndex > 0 Then
                    RadButNumber = cboTimeTillegg.SelectedIndex
                    If chkTilleggSpesialist.CheckState = CheckState.Checked Then
                        RadButNumber = RadButNumber + 2
                    End If
                ElseIf chkTilleggSpesialist.CheckState = CheckState.Checked Then
                    RadButNumber = 5
                End If
            Else
                '# Priser 1997 - for private takster
                RadButNumber = 0
            End If
            MainOpus.objJr.rs.Fields("AdditionalCharge").Value = CStr(RadButNumber)

            ' With direct settlement the txtDKSFU amount goes to FKHon, otherwise to FKHon1. The
            ' other field is set to null, so at most one of them holds the amount.
            If IsNumeric(txtDKSFU.Text) Then
                If (chkDirekte.CheckState = CheckState.Checked) Then
                    MainOpus.objJr.rs.Fields("FKHon").Value = CDbl(txtDKSFU.Text)
                    MainOpus.objJr.rs.Fields("FKHon1").Value = DBNull.Value
                Else
                    MainOpus.objJr.rs.Fields("FKHon1").Value = CDbl(txtDKSFU.Text)
                    MainOpus.objJr.rs.Fields("FKHon").Value = DBNull.Value
                End If
            Else
                MainOpus.objJr.rs.Fields("FKHon").Value = DBNull.Value
                MainOpus.objJr.rs.Fields("FKHon1").Value = DBNull.Value
            End If

            ' HOnorar DKK 93
            If IsNumeric(txtDKdanmark.Text) Then
                ' From 2011 on, type 27 without direct settlement stores the txtDKSFU amount in
                ' FKHon2. Every other case stores txtDKdanmark. The guard only checks that
                ' txtDKdanmark is numeric.
                Select Case InsuranceSystem
                    Case Norsk.OpusNInsuranceSystem.IS2011, Norsk.OpusNInsuranceSystem.IS2012, Norsk.OpusNInsuranceSystem.IS2013, Norsk.OpusNInsuranceSystem.IS2014, Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018, Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020, Norsk.OpusNInsuranceSystem.IS2021, Norsk.OpusNInsuranceSystem.IS2022, Norsk.OpusNInsuranceSystem.IS2023, Norsk.OpusNInsuranceSystem.IS2024, Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                        If m_lNoRefType = 27 Then
                            If Not chkDirekte.Checked Then
                                MainOpus.objJr.rs.Fields("FKHon2").Value = BNum(txtDKSFU.Text)
                            Else
                                MainOpus.objJr.rs.Fields("FKHon2").Value = BNum(txtDKdanmark.Text)
                            End If
                        Else
                            MainOpus.objJr.rs.Fields("FKHon2").Value = BNum(txtDKdanmark.Text)
                        End If
                    Case Else
                        MainOpus.objJr.rs.Fields("FKHon2").Value = BNum(txtDKdanmark.Text)
                End Select
            Else
                MainOpus.objJr.rs.Fields("FKHon2").Value = DBNull.Value
            End If
        Else
            ' Without coverage the refund fields go back to null and ForhojdErs to False. The
            ' tariff link TakstID and its text are cleared as well.
            MainOpus.objJr.rs.Fields("Fordeling").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("TakstIDRef").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("Refusjon").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("Fordeling").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("ForhojdErs").Value = False
            MainOpus.objJr.rs.Fields("AdditionalCharge").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("FKHon").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("FKHon1").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("FKHon2").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("FkHonTime").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("TakstID").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("TakstIDText").Value = DBNull.Value
        End If
    End Sub

    ' Competing copy of the member that builds in frmNoEndreRefusjon.LagreNorsk15.vb
    Private Sub VisRegBehTid()
        Dim InsuranceYear As Integer

        ' The bounds are widened first so that assigning Today cannot fall outside the range left
        ' from an earlier call, which would make the DateTimePicker throw.
        dtpBehDato.MinDate = New DateTime(1994, 1, 1)
        dtpBehDato.MaxDate = New DateTime(2050, 12, 31, 23, 59, 59)
        dtpBehDato.Value = Today
        Dim dt As Date = Now

        'get the year list from BL
        InsuranceYear = Norsk.GetNOInsuranceListYear(CType(VB6.GetItemData(cboNoTrygdetakst, cboNoTrygdetakst.SelectedIndex), Norsk.OpusNInsuranceSystem))
        ' The picker is narrowed to the year of the chosen insurance system. Value is moved to 1
        ' January before MinDate and MaxDate change, so it lies inside the new range whichever way
        ' the year moves.
        dtpBehDato.Value = New DateTime(InsuranceYear, 1, 1)
        dtpBehDato.MinDate = New DateTime(InsuranceYear, 1, 1)
        dtpBehDato.MaxDate = New DateTime(InsuranceYear, 12, 31, 23, 59, 59)

        'mrN054
        If dtpBehDato.MaxDate.Year < Today.Year Then
            ' A past year defaults to 31 December, with 23:59:59 for the time list. The current
            ' year defaults to today and now, with MaxDate cut to today. A future year keeps 1
            ' January and dt stays Now.
            dtpBehDato.Value = New DateTime(InsuranceYear, 12, 31)
            dt = New DateTime(InsuranceYear, 12, 31, 23, 59, 59)
        ElseIf dtpBehDato.MaxDate.Year = Today.Year Then
            dtpBehDato.Value = Today
            dtpBehDato.MaxDate = Today
            dt = Now
        End If

        'mrN054
        If IsDate(MainOpus.objJr.rs.Fields("BehDato").Value) Then
            ' A stored treatment date is kept only if it falls in the picker's year. The picker
            ' gets its date part, and dt keeps the full value for the time list.
            If CDate(MainOpus.objJr.rs.Fields("BehDato").Value).Year = dtpBehDato.MaxDate.Year Then
                dtpBehDato.Value = CDate(CDate(MainOpus.objJr.rs.Fields("BehDato").Value).ToShortDateString())
                dt = CDate(MainOpus.objJr.rs.Fields("BehDato").Value)
            End If
        End If

        'mrN054
        dtpBehDato.Visible = True
        cboBehTime.Visible = True
        cmdFinnBehTid.Visible = True

        'mrN054
        FillcboTime(cboBehTime, 5, dt)
    End Sub

    ' Competing copy of the member that builds in frmNoEndreRefusjon.LagreNorsk15.vb
    Private Sub cmdFinnBehTid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'mr054
        Try
            ' GLBDate is global state shared with frmJrBehTid. It is seeded with Now before the
            ' dialog, and any value after the OLE zero date afterwards counts as a chosen date and
            ' time. It is reset to that zero date so a later reader finds no pending choice.
            GLBDate = Now
            Dim f = New frmJrBehTid
            f.ShowDialog()
            If CDate(GLBDate) > Date.FromOADate(0) Then
                ' Formatting with "yyyy-mm-dd" drops the time, so the picker gets midnight of the
                ' day while FillcboTime receives the full GLBDate with its time.
                dtpBehDato.Value = CDate(VB6.Format(GLBDate, "yyyy-mm-dd"))
                FillcboTime(cboBehTime, 5, GLBDate)
            End If
            GLBDate = Date.FromOADate(0)
        Catch ex As Exception
            ' An exception skips the reset of GLBDate and is only reported through VisErr with
            ' this method's name.
            VisErr(Me, ex, "frmNoEndreRefusjon.cmdFinnBehTid_Click")
        End Try
    End Sub

    ' Competing copy of the member that builds in frmNoEndreRefusjon.LagreNorsk15.vb
    Private Sub dtpBehDato_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Closing the dropdown marks the date and time as edited even when the same day was picked
        ' again.
        isDirtyDatoTid = True
    End Sub

    ' Competing copy of the member that builds in frmNoEndreRefusjon.LagreNorsk15.vb
    Private Sub dtpBehDato_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each value change also reruns CheckInsurance, so every assignment to dtpBehDato.Value
        ' triggers it once this handler is wired.
        isDirtyDatoTid = True
        CheckInsurance()
    End Sub

End Class
