Imports Microsoft.VisualBasic.Compatibility

Partial Public Class rptFiKelaSV126_1015
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Writes the current rsTreatment record into row i of the form and adds its amounts to the
    ''' running totals. The recordset must already be positioned on the record to print; this method
    ''' only reads Fields and never moves it.
    ''' </summary>
    Private Sub PrintTreatment(ByRef i As Int16)

        ' All three totals are added before the row is chosen. A record therefore counts toward
        ' them even when i is outside 1 to 16 and no row is filled, and even when its compensation
        ' cell below is blanked. Each call adds the record once, so calling twice for the same
        ' record doubles its amounts.
        dblTotalCost += DataKonv.IkkeNullTall(rsTreatment.Fields("Hon").Value)
        ' This total comes from FKHon, the same field shown in the compensation cell. dblTotalComp
        ' on the next line comes from FKHon2, which is never printed on a row.
        dblCompAmount += DataKonv.IkkeNullTall(rsTreatment.Fields("FKHon").Value)
        ' Each of the three totals is read through DataKonv.IkkeNullTall, while the row cells
        ' below format Hon and FKHon directly with VB6.Format. This method only adds to the totals
        ' and never resets any of them, so they keep growing across calls until other code sets
        ' them back.
        dblTotalComp += DataKonv.IkkeNullTall(rsTreatment.Fields("FKHon2").Value)

        ' Each case fills the controls whose names end in that row number. There is no Case Else,
        ' so an i of 0 or above 16 leaves every row on the form untouched.
        Select Case i
            ' Row numbers map one to one onto cases. For example, a caller that starts i at 1 and
            ' calls once per record fills rows 1, 2 and 3 for three records and leaves i at 4. A
            ' negative value of the Int16 counter matches no case either.
            Case 1
                ' ToShortDateString follows the current culture's short date pattern, so the
                ' printed date format depends on the machine's regional settings.
                txtDate1.Text = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value).ToShortDateString
                ' Tann and TakstIDText pass through DataKonv.IkkeNull before they are shown, but
                ' Tekst and UtskTekst below are assigned straight from Fields without it.
                txtTeeth1.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
                ' UtskTekst takes precedence; Tekst is used only when UtskTekst is DBNull. Any
                ' UtskTekst that is not DBNull wins, even when blank.
                If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                    ' This branch is reached only when UtskTekst is DBNull. Tekst is assigned
                    ' without DataKonv.IkkeNull, so this branch expects Tekst itself to hold a
                    ' value that converts to a String.
                    txtText1.Text = rsTreatment.Fields("Tekst").Value
                Else
                    ' UtskTekst is read from Fields twice, once for the DBNull test and once here.
                    ' Both reads see the same record because this method never moves the
                    ' recordset.
                    txtText1.Text = rsTreatment.Fields("UtskTekst").Value
                End If
                ' TakstIDText fills the measure column. Only its text is printed, and no total in
                ' this method depends on it.
                txtMeasure1.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
                ' "Fixed" prints two decimals, at least one digit before the separator and no
                ' thousands separator, using the current culture. For example, 1234.5 prints as
                ' 1234.50.
                txtPrice1.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
                ' The compensation cell is blanked when any of these holds: the patient deals with
                ' insurance and the clinician is a dentist; the clinician is a hygienist and
                ' PatDoNotDealWithHygInc is False; the patient deals with insurance and the
                ' clinician is neither dentist nor hygienist; or intHandleInsurance is 1. And
                ' binds tighter than Or, so the third clause groups as written without brackets,
                ' and adding or moving brackets changes which rows show compensation. For example,
                ' a hygienist row is blanked whenever PatDoNotDealWithHygInc is False, even if
                ' PatDealsWithInsurance is False. A dentist row with PatDealsWithInsurance False
                ' and intHandleInsurance 0 shows FKHon. And and Or do not short-circuit, so every
                ' property in the test is read on every row. The same test appears in all sixteen
                ' cases and must stay identical in each.
                If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not (objWkr.PatDoNotDealWithHygInc) And (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist)) Or
                objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (intHandleInsurance = 1) Then
                    ' Only the printed cell is blanked; FKHon has already been added to
                    ' dblCompAmount above, so the total still includes it.
                    txtCompensation1.Text = ""
                Else
                    ' This cell shows the same FKHon that was added to dblCompAmount. On rows
                    ' where compensation is not blanked, the printed figure therefore matches that
                    ' record's share of the total, apart from the two-decimal rounding in print.
                    txtCompensation1.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
                End If
                ' The initials cell is only ever set here, never cleared. When ForhojdErs is
                ' False, the cell keeps whatever text it already had.
                If rsTreatment.Fields("ForhojdErs").Value Then txtInitial1.Text = Initials
            ' Rows 2 to 16 repeat row 1 with their own controls, so a change to one row's logic
            ' has to be made in all sixteen cases.
            Case 2
                ' Case 2 reads the same fields in the same order as case 1, and only the target
                ' controls differ. TreatDateOrOriginalDate receives Dato first and BehDato second,
                ' and its result must be a Date because ToShortDateString is called on it.
                txtDate2.Text = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value).ToShortDateString
                txtTeeth2.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
                If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                    ' As in row 1, a blank but non-null UtskTekst hides Tekst here.
                    txtText2.Text = rsTreatment.Fields("Tekst").Value
                Else
                    txtText2.Text = rsTreatment.Fields("UtskTekst").Value
                End If
                txtMeasure2.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
                ' Price cells print Hon, the same field summed into dblTotalCost. For records
                ' placed on rows 1 to 16, the printed prices and that total therefore come from
                ' the same field values.
                txtPrice2.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
                ' Summary of the test when intHandleInsurance is not 1: dentist rows are blanked
                ' exactly when PatDealsWithInsurance is True. Hygienist rows are blanked exactly
                ' when PatDoNotDealWithHygInc is False. Rows for any other employee type are
                ' blanked exactly when PatDealsWithInsurance is True.
                If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not (objWkr.PatDoNotDealWithHygInc) And (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist)) Or
                objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (intHandleInsurance = 1) Then
                    ' Assigning an empty string, rather than skipping the assignment, replaces
                    ' whatever text this cell held before. The initials cell behaves differently.
                    txtCompensation2.Text = ""
                Else
                    txtCompensation2.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
                End If
                ' ForhojdErs is used directly as the If condition, so its value must convert to a
                ' Boolean. Initials is only read here; this method never changes it.
                If rsTreatment.Fields("ForhojdErs").Value Then txtInitial2.Text = Initials
            Case 3
                txtDate3.Text = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value).ToShortDateString
                txtTeeth3.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
                If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                    txtText3.Text = rsTreatment.Fields("Tekst").Value
                Else
                    txtText3.Text = rsTreatment.Fields("UtskTekst").Value
                End If
                txtMeasure3.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
                txtPrice3.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
                ' Worked case: an employee who is neither dentist nor hygienist, with
                ' PatDealsWithInsurance True, makes the third clause True and blanks the cell. The
                ' same employee with PatDealsWithInsurance False and intHandleInsurance 0 leaves
                ' every clause False, so FKHon is printed.
                If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not (objWkr.PatDoNotDealWithHygInc) And (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist)) Or
                objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (intHandleInsurance = 1) Then
                    txtCompensation3.Text = ""
                Else
                    txtCompensation3.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
                End If
                If rsTreatment.Fields("ForhojdErs").Value Then txtInitial3.Text = Initials
            Case 4
                txtDate4.Text = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value).ToShortDateString
                txtTeeth4.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
                If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                    txtText4.Text = rsTreatment.Fields("Tekst").Value
                Else
                    txtText4.Text = rsTreatment.Fields("UtskTekst").Value
                End If
                txtMeasure4.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
                txtPrice4.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
                ' Only an intHandleInsurance of exactly 1 forces the blank. A value of 0, 2 or any
                ' other number leaves the decision to the three employee clauses.
                If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not (objWkr.PatDoNotDealWithHygInc) And (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist)) Or
                objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (intHandleInsurance = 1) Then
                    txtCompensation4.Text = ""
                Else
                    txtCompensation4.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
                End If
                If rsTreatment.Fields("ForhojdErs").Value Then txtInitial4.Text = Initials
            Case 5
                txtDate5.Text = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value).ToShortDateString
                txtTeeth5.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
                If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                    txtText5.Text = rsTreatment.Fields("Tekst").Value
                Else
                    txtText5.Text = rsTreatment.Fields("UtskTekst").Value
                End If
                txtMeasure5.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
                txtPrice5.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
                ' Worked case: a dentist with PatDealsWithInsurance True is blanked by the first
                ' clause whatever PatDoNotDealWithHygInc holds, because that flag is tested only
                ' together with the hygienist type.
                If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not (objWkr.PatDoNotDealWithHygInc) And (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist)) Or
                objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (intHandleInsurance = 1) Then
                    txtCompensation5.Text = ""
                Else
                    txtCompensation5.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
                End If
                If rsTreatment.Fields("ForhojdErs").Value Then txtInitial5.Text = Initials
            Case 6
                txtDate6.Text = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value).ToShortDateString
                txtTeeth6.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
                If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                    txtText6.Text = rsTreatment.Fields("Tekst").Value
                Else
                    txtText6.Text = rsTreatment.Fields("UtskTekst").Value
                End If
                txtMeasure6.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
                txtPrice6.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
                ' With PatDealsWithInsurance False and intHandleInsurance 0, only a hygienist row
                ' can still be blanked, and only by the second clause. Dentist rows and rows for
                ' other employee types print FKHon.
                If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not (objWkr.PatDoNotDealWithHygInc) And (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist)) Or
                objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (intHandleInsurance = 1) Then
                    txtCompensation6.Text = ""
                Else
                    txtCompensation6.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
                End If
                If rsTreatment.Fields("ForhojdErs").Value Then txtInitial6.Text = Initials
            Case 7
                txtDate7.Text = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value).ToShortDateString
                txtTeeth7.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
                If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                    txtText7.Text = rsTreatment.Fields("Tekst").Value
                Else
                    txtText7.Text = rsTreatment.Fields("UtskTekst").Value
                End If
                txtMeasure7.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
                txtPrice7.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
                ' With intHandleInsurance 1, every row is blanked whatever the employee type,
                ' because that clause stands alone after the last Or.
                If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not (objWkr.PatDoNotDealWithHygInc) And (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist)) Or
                objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (intHandleInsurance = 1) Then
                    txtCompensation7.Text = ""
                Else
                    txtCompensation7.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
                End If
                If rsTreatment.Fields("ForhojdErs").Value Then txtInitial7.Text = Initials
            Case 8
                txtDate8.Text = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value).ToShortDateString
                txtTeeth8.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
                If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                    txtText8.Text = rsTreatment.Fields("Tekst").Value
                Else
                    txtText8.Text = rsTreatment.Fields("UtskTekst").Value
                End If
                txtMeasure8.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
                txtPrice8.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
                ' Worked case: a hygienist with PatDoNotDealWithHygInc True and
                ' PatDealsWithInsurance True, with intHandleInsurance 0, gives a False first
                ' clause (not a dentist), a False second clause (the flag is True), a False third
                ' clause (is a hygienist) and a False last clause, so FKHon is printed.
                If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not (objWkr.PatDoNotDealWithHygInc) And (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist)) Or
                objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (intHandleInsurance = 1) Then
                    txtCompensation8.Text = ""
                Else
                    txtCompensation8.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
                End If
                If rsTreatment.Fields("ForhojdErs").Value Then txtInitial8.Text = Initials
            Case 9
                txtDate9.Text = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value).ToShortDateString
                txtTeeth9.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
                If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                    txtText9.Text = rsTreatment.Fields("Tekst").Value
                Else
                    txtText9.Text = rsTreatment.Fields("UtskTekst").Value
                End If
                txtMeasure9.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
                txtPrice9.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
                If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not (objWkr.PatDoNotDealWithHygInc) And (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist)) Or
                objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (intHandleInsurance = 1) Then
                    txtCompensation9.Text = ""
                Else
                    txtCompensation9.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
                End If
                If rsTreatment.Fields("ForhojdErs").Value Then txtInitial9.Text = Initials
            Case 10
                txtDate10.Text = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value).ToShortDateString
                txtTeeth10.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
                If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                    txtText10.Text = rsTreatment.Fields("Tekst").Value
                Else
                    txtText10.Text = rsTreatment.Fields("UtskTekst").Value
                End If
                txtMeasure10.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
                ' Hon is formatted here with VB6.Format directly, not through
                ' DataKonv.IkkeNullTall. The printed price and the amount added to dblTotalCost
                ' are therefore produced by different conversions of the same field.
                txtPrice10.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
                If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not (objWkr.PatDoNotDealWithHygInc) And (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist)) Or
                objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (intHandleInsurance = 1) Then
                    txtCompensation10.Text = ""
                Else
                    txtCompensation10.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
                End If
                If rsTreatment.Fields("ForhojdErs").Value Then txtInitial10.Text = Initials
            Case 11
                txtDate11.Text = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value).ToShortDateString
                txtTeeth11.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
                If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                    txtText11.Text = rsTreatment.Fields("Tekst").Value
                Else
                    txtText11.Text = rsTreatment.Fields("UtskTekst").Value
                End If
                txtMeasure11.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
                txtPrice11.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
                If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not (objWkr.PatDoNotDealWithHygInc) And (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist)) Or
                objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (intHandleInsurance = 1) Then
                    txtCompensation11.Text = ""
                Else
                    txtCompensation11.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
                End If
                If rsTreatment.Fields("ForhojdErs").Value Then txtInitial11.Text = Initials
            Case 12
                txtDate12.Text = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value).ToShortDateString
                txtTeeth12.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
                If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                    txtText12.Text = rsTreatment.Fields("Tekst").Value
                Else
                    txtText12.Text = rsTreatment.Fields("UtskTekst").Value
                End If
                txtMeasure12.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
                txtPrice12.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
                If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not (objWkr.PatDoNotDealWithHygInc) And (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist)) Or
                objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (intHandleInsurance = 1) Then
                    txtCompensation12.Text = ""
                Else
                    txtCompensation12.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
                End If
                If rsTreatment.Fields("ForhojdErs").Value Then txtInitial12.Text = Initials
            Case 13
                txtDate13.Text = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value).ToShortDateString
                txtTeeth13.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
                If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                    txtText13.Text = rsTreatment.Fields("Tekst").Value
                Else
                    txtText13.Text = rsTreatment.Fields("UtskTekst").Value
                End If
                txtMeasure13.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
                txtPrice13.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
                If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not (objWkr.PatDoNotDealWithHygInc) And (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist)) Or
                objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (intHandleInsurance = 1) Then
                    txtCompensation13.Text = ""
                Else
                    txtCompensation13.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
                End If
                If rsTreatment.Fields("ForhojdErs").Value Then txtInitial13.Text = Initials
            Case 14
                txtDate14.Text = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value).ToShortDateString
                txtTeeth14.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
                If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                    txtText14.Text = rsTreatment.Fields("Tekst").Value
                Else
                    txtText14.Text = rsTreatment.Fields("UtskTekst").Value
                End If
                txtMeasure14.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
                txtPrice14.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
                If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not (objWkr.PatDoNotDealWithHygInc) And (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist)) Or
                objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (intHandleInsurance = 1) Then
                    txtCompensation14.Text = ""
                Else
                    txtCompensation14.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
                End If
                If rsTreatment.Fields("ForhojdErs").Value Then txtInitial14.Text = Initials
            Case 15
                txtDate15.Text = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value).ToShortDateString
                txtTeeth15.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
                If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                    txtText15.Text = rsTreatment.Fields("Tekst").Value
                Else
                    txtText15.Text = rsTreatment.Fields("UtskTekst").Value
                End If
                txtMeasure15.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
                txtPrice15.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
                If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not (objWkr.PatDoNotDealWithHygInc) And (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist)) Or
                objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (intHandleInsurance = 1) Then
                    txtCompensation15.Text = ""
                Else
                    txtCompensation15.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
                End If
                If rsTreatment.Fields("ForhojdErs").Value Then txtInitial15.Text = Initials
            ' Case 16 is the last row with controls. A call with i at 16 fills this row and leaves
            ' i at 17, and any later call only adds to the totals. For example, 18 records sent
            ' from i = 1 fill rows 1 to 16, all 18 add to the totals, and i ends at 19.
            Case 16
                txtDate16.Text = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value).ToShortDateString
                txtTeeth16.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
                If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                    txtText16.Text = rsTreatment.Fields("Tekst").Value
                Else
                    txtText16.Text = rsTreatment.Fields("UtskTekst").Value
                End If
                txtMeasure16.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
                txtPrice16.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
                If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not (objWkr.PatDoNotDealWithHygInc) And (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist)) Or
                objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) And Not (objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (intHandleInsurance = 1) Then
                    txtCompensation16.Text = ""
                Else
                    ' For a record with FKHon 300 and FKHon2 250, this cell prints 300.00. The 250
                    ' taken from FKHon2 into dblTotalComp appears on no row.
                    txtCompensation16.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
                End If
                ' Row 16 holds the last initials control. The initials of a record sent with i at
                ' 17 or above are printed nowhere.
                If rsTreatment.Fields("ForhojdErs").Value Then txtInitial16.Text = Initials
        End Select

        ' i is ByRef, so the caller's counter moves on to the next row here and the caller can
        ' keep passing the same variable. It advances even when no case matched.
        i += 1

    End Sub


End Class
