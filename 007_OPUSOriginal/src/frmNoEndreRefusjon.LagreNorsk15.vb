' Copies the refund and coverage choices made on the form into the current record of
' MainOpus.objJr.rs, and limits the treatment date picker to the year of the selected insurance
' list. LagreNorsk15 reads the combo boxes, option buttons, check boxes and text boxes and writes
' each matching field. When no coverage is chosen, it clears the refund fields instead.
' VisRegBehTid narrows dtpBehDato to one year, picks a start date and time, and fills cboBehTime
' from that time. The picker's events mark isDirtyDatoTid, and every value change, including those
' set in code, runs CheckInsurance.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmNoEndreRefusjon
    Inherits OPUS.UI.General.frmBase

    Private Sub LagreNorsk15()
        ' SelectedIndex 0 (the first entry) and -1 (nothing selected) both fall to the Else
        ' branch, which clears the refund fields.
        If CType(cboDekning, System.Windows.Forms.ComboBox).SelectedIndex > 0 Then

            MainOpus.objJr.rs.Fields("InsuranceSystem").Value = InsuranceSystem
            ' An empty tariff label shows a warning and stops here. By then the InsuranceSystem
            ' field has already been written, and every later field keeps its old value.
            If CStr(CType(lblRefTakstVerdi, System.Windows.Forms.Label).Text) <> "" Then
                MainOpus.objJr.rs.Fields("TakstIDRef").Value = (CType(lblRefTakstVerdi, System.Windows.Forms.Label).Text)
            Else
                OPUS.UI.General.UserMessage.ShowWarning(Me, "Off. takstnummer må angis")
                Exit Sub
            End If

            ' Select Case True writes the code of the first checked option in the listed order. If
            ' no option is checked, Takst keeps its previous value.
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

            ' Only option 0 stores a minute count. A blank box leaves TidsDebTid unchanged, and
            ' CShort throws on text that is not numeric or does not fit in a Short.
            If optPriceType(0).Checked Then
                If CType(txtMin, System.Windows.Forms.ComboBox).Text <> "" Then
                    MainOpus.objJr.rs.Fields("TidsDebTid").Value = CShort(CType(txtMin, System.Windows.Forms.ComboBox).Text)
                End If
            Else
                MainOpus.objJr.rs.Fields("TidsDebTid").Value = System.DBNull.Value
            End If

            ' RefHon is written here first and may be replaced just below by the amount in
            ' txtTandTeknik.
            MainOpus.objJr.rs.Fields("RefHon").Value = Ref_
            MainOpus.objJr.rs.Fields("RefBel").Value = Hon_
            ' When txtTandTeknik is shown and not blank, a nonzero amount replaces RefHon and zero
            ' clears it. A blank box keeps the value from Ref_, and CDbl throws on non-numeric
            ' text.
            If (CType(txtTandTeknik, System.Windows.Forms.TextBox).Visible = True) Then
                ' This reads as (Trim(text) = "") = False, which is true only when the trimmed
                ' text is not blank.
                If VB.Trim(CType(txtTandTeknik, System.Windows.Forms.TextBox).Text) = "" = False Then
                    Dim TT As Double = CDbl(VB.Trim(CType(txtTandTeknik, System.Windows.Forms.TextBox).Text))
                    If TT <> 0 Then
                        MainOpus.objJr.rs.Fields("RefHon").Value = TT
                    Else
                        MainOpus.objJr.rs.Fields("RefHon").Value = System.DBNull.Value
                    End If
                End If
            End If

            ' A numeric count is stored in CodeX and multiplies both amount boxes in place, so
            ' "150" with a count of "3" becomes "450". FKHon, FKHon1 and FKHon2 below are read
            ' from these boxes, so they receive the multiplied amounts.
            If (CType(cboAntall, System.Windows.Forms.ComboBox).Text <> "" And IsNumeric(CType(cboAntall, System.Windows.Forms.ComboBox).Text)) Then
                MainOpus.objJr.rs.Fields("CodeX").Value = CStr(CType(cboAntall, System.Windows.Forms.ComboBox).Text)
                If IsNumeric(CType(txtDKdanmark, System.Windows.Forms.TextBox).Text) = True Then
                    CType(txtDKdanmark, System.Windows.Forms.TextBox).Text = CStr(CDbl(CType(txtDKdanmark, System.Windows.Forms.TextBox).Text) * CDbl(CType(cboAntall, System.Windows.Forms.ComboBox).Text))
                End If
                If IsNumeric(CType(txtDKSFU, System.Windows.Forms.TextBox).Text) = True Then
                    CType(txtDKSFU, System.Windows.Forms.TextBox).Text = CStr(CDbl(CType(txtDKSFU, System.Windows.Forms.TextBox).Text) * CDbl(CType(cboAntall, System.Windows.Forms.ComboBox).Text))
                End If
            End If

            ' m_lNoRefType holds the item data of the chosen coverage and is read again by the
            ' FKHon2 choice further down.
            m_lNoRefType = VB6.GetItemData(CType(cboDekning, System.Windows.Forms.ComboBox), CType(cboDekning, System.Windows.Forms.ComboBox).SelectedIndex)
            Select Case m_lNoRefType
                Case 7 ' Orto privat
                    MainOpus.objJr.rs.Fields("Refusjon").Value = VB6.GetItemData(CType(cboRefOrto, System.Windows.Forms.ComboBox), CType(cboRefOrto, System.Windows.Forms.ComboBox).SelectedIndex)
                    MainOpus.objJr.rs.Fields("Fordeling").Value = m_lNoRefType
                ' For 27, Fordeling is written as 16 and Refusjon gets 75 added to the item data
                ' of cboRef, so item data 10 becomes 85. m_lNoRefType is then set back to 27 so
                ' the FKHon2 branch still sees 27.
                Case 27 'FO/ Tilsk faste og rim plommespr.
                    m_lNoRefType = 16 ' Faste
                    MainOpus.objJr.rs.Fields("Refusjon").Value = VB6.GetItemData(CType(cboRef, System.Windows.Forms.ComboBox), CType(cboRef, System.Windows.Forms.ComboBox).SelectedIndex) + 75
                    MainOpus.objJr.rs.Fields("Fordeling").Value = m_lNoRefType
                    m_lNoRefType = 27 ' Plommespr
                Case Else
                    MainOpus.objJr.rs.Fields("Refusjon").Value = VB6.GetItemData(CType(cboRef, System.Windows.Forms.ComboBox), CType(cboRef, System.Windows.Forms.ComboBox).SelectedIndex)
                    MainOpus.objJr.rs.Fields("Fordeling").Value = m_lNoRefType
            End Select
            ' This check runs after the Select, so for "501" the item data of cboTid replaces
            ' whatever Refusjon the Select wrote.
            If CStr(CType(lblRefTakstVerdi, System.Windows.Forms.Label).Text) = "501" Then ' Spesifikk dekning er valgt
                MainOpus.objJr.rs.Fields("Refusjon").Value = VB6.GetItemData(CType(cboTid, System.Windows.Forms.ComboBox), CType(cboTid, System.Windows.Forms.ComboBox).SelectedIndex)
            End If

            ' For item data 9, 11, 12 and 18 the frikort box wins over direct debit, giving "F"
            ' before "D". Every other coverage can only get "D" or null.
            Select Case VB6.GetItemData(CType(cboDekning, System.Windows.Forms.ComboBox), CType(cboDekning, System.Windows.Forms.ComboBox).SelectedIndex)
                Case 9, 11, 12, 18
                    If CType(chkFrikort, System.Windows.Forms.CheckBox).CheckState = System.Windows.Forms.CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Debitering").Value = "F"
                    ElseIf CType(chkDirekte, System.Windows.Forms.CheckBox).CheckState = System.Windows.Forms.CheckState.Checked Then 'Annars merk ved dir. debitering
                        MainOpus.objJr.rs.Fields("Debitering").Value = "D"
                    Else
                        MainOpus.objJr.rs.Fields("Debitering").Value = System.DBNull.Value
                    End If
                Case Else
                    If CType(chkDirekte, System.Windows.Forms.CheckBox).CheckState = System.Windows.Forms.CheckState.Checked Then  'Annars merk ved dir. debitering
                        MainOpus.objJr.rs.Fields("Debitering").Value = "D"
                    Else
                        MainOpus.objJr.rs.Fields("Debitering").Value = System.DBNull.Value
                    End If
            End Select


            ' ForhojdErs is set only for IS2015 through IS2026, as True exactly when PasProsent is
            ' 100. Other systems leave the field untouched.
            Select Case InsuranceSystem
                Case Norsk.OpusNInsuranceSystem.IS2015, _
                    Norsk.OpusNInsuranceSystem.IS2016, _
                    Norsk.OpusNInsuranceSystem.IS2017, _
                    Norsk.OpusNInsuranceSystem.IS2018, _
                    Norsk.OpusNInsuranceSystem.IS2019, _
                    Norsk.OpusNInsuranceSystem.IS2020, _
                    Norsk.OpusNInsuranceSystem.IS2021, _
                    Norsk.OpusNInsuranceSystem.IS2022, _
                    Norsk.OpusNInsuranceSystem.IS2023, _
                    Norsk.OpusNInsuranceSystem.IS2024, _
                    Norsk.OpusNInsuranceSystem.IS2025, _
                    Norsk.OpusNInsuranceSystem.IS2026
                    If PasProsent = 100 Then
                        MainOpus.objJr.rs.Fields("ForhojdErs").Value = True
                    Else
                        MainOpus.objJr.rs.Fields("ForhojdErs").Value = False
                    End If
            End Select

            ' Extra time applies only to option 0. A cboTimeTillegg index of 2 with the specialist
            ' box checked gives 4. Index 0 with the box checked gives 5. Anything else without an
            ' index gives 0. The result is stored as a string in AdditionalCharge.
            Dim nEkstraTid As Integer
            If optPriceType(0).Checked = True Then
                ' FkHonTime is written only when m_lNoOffTimeTakst is positive; otherwise the
                ' field keeps its earlier value.
                If m_lNoOffTimeTakst > 0 Then MainOpus.objJr.rs.Fields("FkHonTime").Value = m_lNoOffTimeTakst
                nEkstraTid = 0
                If CType(cboTimeTillegg, System.Windows.Forms.ComboBox).SelectedIndex > 0 Then
                    nEkstraTid = CType(cboTimeTillegg, System.Windows.Forms.ComboBox).SelectedIndex
                    If CType(chkTilleggSpesialist, System.Windows.Forms.CheckBox).CheckState = System.Windows.Forms.CheckState.Checked Then nEkstraTid = nEkstraTid + 2
                ElseIf CType(chkTilleggSpesialist, System.Windows.Forms.CheckBox).CheckState = System.Windows.Forms.CheckState.Checked Then
                    nEkstraTid = 5
                End If
            Else
                nEkstraTid = 0
            End If
            MainOpus.objJr.rs.Fields("AdditionalCharge").Value = CStr(nEkstraTid)

            ' The txtDKSFU amount goes to FKHon under direct debit and to FKHon1 otherwise. The
            ' other field is always nulled, so at most one of the two holds a value.
            If IsNumeric(CType(txtDKSFU, System.Windows.Forms.TextBox).Text) Then
                If CType(chkDirekte, System.Windows.Forms.CheckBox).CheckState = System.Windows.Forms.CheckState.Checked Then
                    MainOpus.objJr.rs.Fields("FKHon").Value = CDbl(CType(txtDKSFU, System.Windows.Forms.TextBox).Text)
                    MainOpus.objJr.rs.Fields("FKHon1").Value = System.DBNull.Value
                Else
                    MainOpus.objJr.rs.Fields("FKHon1").Value = CDbl(CType(txtDKSFU, System.Windows.Forms.TextBox).Text)
                    MainOpus.objJr.rs.Fields("FKHon").Value = System.DBNull.Value
                End If
            Else
                MainOpus.objJr.rs.Fields("FKHon").Value = System.DBNull.Value
                MainOpus.objJr.rs.Fields("FKHon1").Value = System.DBNull.Value
            End If

            ' Only txtDKdanmark is tested for a number here, yet for type 27 without direct debit
            ' the IS2011 to IS2026 branch stores txtDKSFU in FKHon2 instead.
            If IsNumeric(CType(txtDKdanmark, System.Windows.Forms.TextBox).Text) Then

                Select Case InsuranceSystem
                    Case Norsk.OpusNInsuranceSystem.IS2011, _
                         Norsk.OpusNInsuranceSystem.IS2012, _
                         Norsk.OpusNInsuranceSystem.IS2013, _
                         Norsk.OpusNInsuranceSystem.IS2014, _
                         Norsk.OpusNInsuranceSystem.IS2015, _
                         Norsk.OpusNInsuranceSystem.IS2016, _
                         Norsk.OpusNInsuranceSystem.IS2017, _
                         Norsk.OpusNInsuranceSystem.IS2018, _
                         Norsk.OpusNInsuranceSystem.IS2019, _
                         Norsk.OpusNInsuranceSystem.IS2020, _
                         Norsk.OpusNInsuranceSystem.IS2021, _
                         Norsk.OpusNInsuranceSystem.IS2022, _
                         Norsk.OpusNInsuranceSystem.IS2023, _
                         Norsk.OpusNInsuranceSystem.IS2024, _
                         Norsk.OpusNInsuranceSystem.IS2025, _
                         Norsk.OpusNInsuranceSystem.IS2026
                        If m_lNoRefType = 27 Then
                            If Not CType(chkDirekte, System.Windows.Forms.CheckBox).Checked Then
                                MainOpus.objJr.rs.Fields("FKHon2").Value = mod_Tekniker.BNum(CType(txtDKSFU, System.Windows.Forms.TextBox).Text)
                            Else
                                MainOpus.objJr.rs.Fields("FKHon2").Value = mod_Tekniker.BNum(CType(txtDKdanmark, System.Windows.Forms.TextBox).Text)
                            End If
                        Else
                            MainOpus.objJr.rs.Fields("FKHon2").Value = mod_Tekniker.BNum(CType(txtDKdanmark, System.Windows.Forms.TextBox).Text)
                        End If
                    Case Else
                        MainOpus.objJr.rs.Fields("FKHon2").Value = mod_Tekniker.BNum(CType(txtDKdanmark, System.Windows.Forms.TextBox).Text)
                End Select

            Else
                MainOpus.objJr.rs.Fields("FKHon2").Value = System.DBNull.Value
            End If

        Else
            ' With no coverage selected, the refund fields are nulled, ForhojdErs is set to False
            ' rather than null, and TakstID and TakstIDText are also cleared, although the other
            ' branch never writes them.
            MainOpus.objJr.rs.Fields("Fordeling").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("TakstIDRef").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("Refusjon").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("Fordeling").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("ForhojdErs").Value = False
            MainOpus.objJr.rs.Fields("AdditionalCharge").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("FKHon").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("FKHon1").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("FKHon2").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("FkHonTime").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("TakstID").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("TakstIDText").Value = System.DBNull.Value
        End If
    End Sub

    Private Sub VisRegBehTid()
        ' The bounds are widened first so that the Value and narrowed Min/Max set below never fall
        ' outside the bounds left by a previous call. A DateTimePicker throws when Value lies
        ' outside MinDate..MaxDate.
        CType(dtpBehDato, System.Windows.Forms.DateTimePicker).MinDate = New Date(1994, 1, 1)
        CType(dtpBehDato, System.Windows.Forms.DateTimePicker).MaxDate = New Date(2050, 12, 31, 23, 59, 59)

        CType(dtpBehDato, System.Windows.Forms.DateTimePicker).Value = Today
        Dim dtAktTidspunkt As Date = Now
        ' The year of the chosen insurance list comes from the item data of cboNoTrygdetakst, cast
        ' to the insurance system enum.
        Dim iAktAr As Integer = Norsk.GetNOInsuranceListYear(CType(VB6.GetItemData(CType(cboNoTrygdetakst, System.Windows.Forms.ComboBox), CType(cboNoTrygdetakst, System.Windows.Forms.ComboBox).SelectedIndex), Norsk.OpusNInsuranceSystem))
        ' Value is moved to 1 January of that year before MinDate and MaxDate are narrowed, so it
        ' already lies inside the new range.
        CType(dtpBehDato, System.Windows.Forms.DateTimePicker).Value = New Date(iAktAr, 1, 1)
        CType(dtpBehDato, System.Windows.Forms.DateTimePicker).MinDate = New Date(iAktAr, 1, 1)
        CType(dtpBehDato, System.Windows.Forms.DateTimePicker).MaxDate = New Date(iAktAr, 12, 31, 23, 59, 59)
        ' For a past year the picker shows 31 December, and the time for the combo is the last
        ' second of that day. For the current year it shows today, caps MaxDate at today and uses
        ' the present time. For a later year the date stays at 1 January and the time stays Now.
        If CType(dtpBehDato, System.Windows.Forms.DateTimePicker).MaxDate.Year < Today.Year Then
            CType(dtpBehDato, System.Windows.Forms.DateTimePicker).Value = New Date(iAktAr, 12, 31)
            dtAktTidspunkt = New Date(iAktAr, 12, 31, 23, 59, 59)
        ElseIf CType(dtpBehDato, System.Windows.Forms.DateTimePicker).MaxDate.Year = Today.Year Then
            CType(dtpBehDato, System.Windows.Forms.DateTimePicker).Value = Today
            'Aktuell periode, legg inn nå som makstid
            CType(dtpBehDato, System.Windows.Forms.DateTimePicker).MaxDate = Today
            dtAktTidspunkt = Now
        End If
        ' A stored BehDato in the same year as MaxDate replaces the shown date, with its time part
        ' dropped by the short-date round trip. Its full value becomes the time used to fill the
        ' time combo.
        If IsDate(MainOpus.objJr.rs.Fields("BehDato").Value) Then
            If CDate(MainOpus.objJr.rs.Fields("BehDato").Value).Year = CType(dtpBehDato, System.Windows.Forms.DateTimePicker).MaxDate.Year Then
                'Vis eventuelt behandlingstidspunktet
                CType(dtpBehDato, System.Windows.Forms.DateTimePicker).Value = CDate(CDate(MainOpus.objJr.rs.Fields("BehDato").Value).ToShortDateString)
                dtAktTidspunkt = CDate(MainOpus.objJr.rs.Fields("BehDato").Value)
            End If
        End If
        CType(dtpBehDato, System.Windows.Forms.DateTimePicker).Visible = True
        cboBehTime.Visible = True
        CType(cmdFinnBehTid, System.Windows.Forms.Button).Visible = True
        ' cboBehTime is filled from dtAktTidspunkt, so it reflects whichever of the cases above
        ' applied.
        Call FillcboTime(cboBehTime, 5, dtAktTidspunkt)
    End Sub

    ''' <summary>
    ''' Closing the calendar marks the date and time as changed even when the same day is picked
    ''' again.
    ''' </summary>
    Private Sub dtpBehDato_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpBehDato.CloseUp
        isDirtyDatoTid = True
    End Sub


    ''' <summary>
    ''' ValueChanged also fires when VisRegBehTid sets Value in code, so each of those assignments
    ''' marks the date dirty and reruns CheckInsurance.
    ''' </summary>
    Private Sub dtpBehDato_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpBehDato.ValueChanged
        isDirtyDatoTid = True
        CheckInsurance()
    End Sub

End Class
