' Fills one numbered row of a printed treatment list from the current rsTreatment record and keeps
' running money totals for the report. PrintTreatment is called once per treatment record with a
' ByRef row counter. It adds the record's amounts to three class-level totals, then writes the
' record's date, tooth, text, measure, price, compensation and initials into the text boxes whose
' names end in the counter's value, 1 to 16. It then advances the counter so the next call fills
' the next row. Moving rsTreatment from record to record is left to the caller, and objWkr and
' intHandleInsurance decide whether the compensation column is printed.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class rptFiKelaSV126
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Renders the current rsTreatment record into row i and advances i by one. Because i is ByRef,
    ''' the caller sees the increment. Values 1 to 16 select a row; any other value writes no text
    ''' box but still adds to the totals and still increments. Only one branch runs per call, so the
    ''' compensation test is evaluated once per record.
    ''' </summary>
    Private Sub PrintTreatment(ByRef i As Short)
        ' The three totals are added before the row branch, so every call counts its record even
        ' when i is past 16 and nothing is printed. Each field goes through DataKonv.IkkeNullTall
        ' before the addition. Example: Hon 450, FKHon 300 and FKHon2 320 with dblTotalCost at
        ' 1000 leave dblTotalCost at 1450, and the other two totals grow by 300 and 320.
        dblTotalCost = dblTotalCost + DataKonv.IkkeNullTall(rsTreatment.Fields("Hon").Value)
        ' FKHon is added here unconditionally, so this total includes compensation even for rows
        ' whose compensation column the test further down leaves blank.
        dblCompAmount = dblCompAmount + DataKonv.IkkeNullTall(rsTreatment.Fields("FKHon").Value)
        ' FKHon2 only feeds this running total; no row text box displays it.
        dblTotalComp = dblTotalComp + DataKonv.IkkeNullTall(rsTreatment.Fields("FKHon2").Value)

        ' Row 1. Each branch below repeats the same steps for its own set of controls and differs
        ' only in the numeric suffix, so a change to what one row shows must be made in all
        ' sixteen branches to keep the rows consistent.
        If i = 1 Then
            ' Both Dato and BehDato are handed to TreatDateOrOriginalDate, and the single Date it
            ' returns is what gets printed.
            Dim dtDate1 As Date = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value)
            ' ToShortDateString uses the current culture's short date pattern, so the printed text
            ' follows the machine's regional settings.
            txtDate1.Text = dtDate1.ToShortDateString
            ' The tooth field passes through DataKonv.IkkeNull before CStr rather than being
            ' converted directly.
            txtTeeth1.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value))
            ' UtskTekst takes priority. When it holds any non-null value, even an empty string, it
            ' is printed and Tekst is ignored; only a database null in UtskTekst falls back to
            ' Tekst.
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText1.Text = CStr(rsTreatment.Fields("Tekst").Value)
            Else
                txtText1.Text = CStr(rsTreatment.Fields("UtskTekst").Value)
            End If

            ' The measure column shows TakstIDText, passed through DataKonv.IkkeNull like the
            ' tooth field.
            txtMeasure1.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value))
            ' The named VB6 format "Fixed" prints at least one digit before the decimal separator
            ' and exactly two after it, using the current culture's separator; for example 450
            ' becomes 450.00 and 0.5 becomes 0.50.
            txtPrice1.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            ' The compensation column is blanked when any of four conditions holds: the patient
            ' deals with insurance and the employee is a dentist; PatDoNotDealWithHygInc is False
            ' and the employee is a dental hygienist; the patient deals with insurance and the
            ' employee is neither; or intHandleInsurance equals 1. Taken together, the first and
            ' third clauses mean PatDealsWithInsurance True hides it for every employee type
            ' except hygienist. VB And and Or do not short-circuit, so objWkr.Employee is read in
            ' every clause.
            If (objWkr.PatDealsWithInsurance = True And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or _
                (objWkr.PatDoNotDealWithHygInc = False And objWkr.Employee.EmployeeType = Main.EmployeeType.DentalHygiene) Or _
                (objWkr.PatDealsWithInsurance = True And (objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist) And objWkr.Employee.EmployeeType <> Main.EmployeeType.DentalHygiene) Or
                (intHandleInsurance = 1) Then
                'Do not show compensation
                txtCompensation1.Text = ""
            Else
                ' Reached only when all four clauses are false. Example: a hygienist with
                ' PatDoNotDealWithHygInc True, PatDealsWithInsurance True and intHandleInsurance 0
                ' fails every clause, so FKHon is printed in Fixed format. A dentist with
                ' PatDealsWithInsurance False and intHandleInsurance 0 also lands here.
                txtCompensation1.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If

            ' ForhojdErs is converted implicitly to Boolean. When it is false nothing is written,
            ' so txtInitial1 keeps whatever text it already held rather than being cleared.
            If rsTreatment.Fields("ForhojdErs").Value Then
                ' Initials is read as it stands at the time of the call, so every row whose record
                ' has ForhojdErs set prints the same value.
                txtInitial1.Text = Initials
            End If

        ElseIf i = 2 Then
            ' Row 2 repeats row 1's steps against the controls suffixed 2. It is reached, for
            ' example, on the second call when the caller starts the counter at 1.
            Dim dtDate2 As Date = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value)
            txtDate2.Text = dtDate2.ToShortDateString
            txtTeeth2.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value))
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText2.Text = CStr(rsTreatment.Fields("Tekst").Value)
            Else
                txtText2.Text = CStr(rsTreatment.Fields("UtskTekst").Value)
            End If
            txtMeasure2.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value))
            txtPrice2.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            ' Same four-clause test as row 1. objWkr and intHandleInsurance are read fresh on each
            ' call, so rows on one form can differ in whether compensation shows if those values
            ' change between calls.
            If (objWkr.PatDealsWithInsurance = True And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or _
                (objWkr.PatDoNotDealWithHygInc = False And objWkr.Employee.EmployeeType = Main.EmployeeType.DentalHygiene) Or _
                (objWkr.PatDealsWithInsurance = True And (objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist) And objWkr.Employee.EmployeeType <> Main.EmployeeType.DentalHygiene) Or
                (intHandleInsurance = 1) Then
                'Do not show compensation
                txtCompensation2.Text = ""
            Else
                txtCompensation2.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If

            ' As in row 1, a false ForhojdErs leaves txtInitial2 untouched.
            If rsTreatment.Fields("ForhojdErs").Value Then
                txtInitial2.Text = Initials
            End If

        ElseIf i = 3 Then
            ' Row 3 fills the controls suffixed 3. The date helper is called again with the
            ' current record's fields rather than reusing a value from an earlier row.
            Dim dtDate3 As Date = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value)
            txtDate3.Text = dtDate3.ToShortDateString
            txtTeeth3.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value))
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText3.Text = CStr(rsTreatment.Fields("Tekst").Value)
            Else
                txtText3.Text = CStr(rsTreatment.Fields("UtskTekst").Value)
            End If
            txtMeasure3.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value))
            ' Price is printed from Hon on every row; only the compensation column depends on the
            ' insurance test.
            txtPrice3.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            If (objWkr.PatDealsWithInsurance = True And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or _
                (objWkr.PatDoNotDealWithHygInc = False And objWkr.Employee.EmployeeType = Main.EmployeeType.DentalHygiene) Or _
                (objWkr.PatDealsWithInsurance = True And (objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist) And objWkr.Employee.EmployeeType <> Main.EmployeeType.DentalHygiene) Or
                (intHandleInsurance = 1) Then
                'Do not show compensation
                txtCompensation3.Text = ""
            Else
                txtCompensation3.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If

            If rsTreatment.Fields("ForhojdErs").Value Then
                txtInitial3.Text = Initials
            End If

        ElseIf i = 4 Then
            ' Row 4 fills the controls suffixed 4.
            Dim dtDate4 As Date = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value)
            txtDate4.Text = dtDate4.ToShortDateString
            txtTeeth4.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value))
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                ' Only one of UtskTekst and Tekst reaches txtText4; the other is not printed
                ' anywhere on the row.
                txtText4.Text = CStr(rsTreatment.Fields("Tekst").Value)
            Else
                txtText4.Text = CStr(rsTreatment.Fields("UtskTekst").Value)
            End If

            txtMeasure4.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value))
            txtPrice4.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            ' Example for this row: a dentist with PatDealsWithInsurance True and
            ' intHandleInsurance 0 satisfies the first clause. txtCompensation4 becomes an empty
            ' string, while dblCompAmount has still grown by FKHon.
            If (objWkr.PatDealsWithInsurance = True And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or _
                (objWkr.PatDoNotDealWithHygInc = False And objWkr.Employee.EmployeeType = Main.EmployeeType.DentalHygiene) Or _
                (objWkr.PatDealsWithInsurance = True And (objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist) And objWkr.Employee.EmployeeType <> Main.EmployeeType.DentalHygiene) Or
                (intHandleInsurance = 1) Then
                'Do not show compensation
                txtCompensation4.Text = ""
            Else
                txtCompensation4.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If

            If rsTreatment.Fields("ForhojdErs").Value Then
                txtInitial4.Text = Initials
            End If

        ElseIf i = 5 Then
            ' Row 5 fills the controls suffixed 5.
            Dim dtDate5 As Date = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value)
            txtDate5.Text = dtDate5.ToShortDateString
            txtTeeth5.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value))
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText5.Text = CStr(rsTreatment.Fields("Tekst").Value)
            Else
                txtText5.Text = CStr(rsTreatment.Fields("UtskTekst").Value)
            End If
            txtMeasure5.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value))
            txtPrice5.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            ' Example: an employee who is neither dentist nor hygienist, with
            ' PatDealsWithInsurance False and intHandleInsurance 0, fails all four clauses, so
            ' compensation is printed.
            If (objWkr.PatDealsWithInsurance = True And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or _
                (objWkr.PatDoNotDealWithHygInc = False And objWkr.Employee.EmployeeType = Main.EmployeeType.DentalHygiene) Or _
                (objWkr.PatDealsWithInsurance = True And (objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist) And objWkr.Employee.EmployeeType <> Main.EmployeeType.DentalHygiene) Or
                (intHandleInsurance = 1) Then
                'Do not show compensation
                txtCompensation5.Text = ""
            Else
                txtCompensation5.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If

            If rsTreatment.Fields("ForhojdErs").Value Then
                txtInitial5.Text = Initials
            End If

        ElseIf i = 6 Then
            ' Row 6 fills the controls suffixed 6.
            Dim dtDate6 As Date = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value)
            txtDate6.Text = dtDate6.ToShortDateString
            txtTeeth6.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value))
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText6.Text = CStr(rsTreatment.Fields("Tekst").Value)
            Else
                txtText6.Text = CStr(rsTreatment.Fields("UtskTekst").Value)
            End If
            txtMeasure6.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value))
            txtPrice6.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            ' Setting intHandleInsurance to 1 hides compensation on this row regardless of objWkr.
            ' Any other value, such as 0 or 2, leaves the decision to the first three clauses.
            If (objWkr.PatDealsWithInsurance = True And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or _
                (objWkr.PatDoNotDealWithHygInc = False And objWkr.Employee.EmployeeType = Main.EmployeeType.DentalHygiene) Or _
                (objWkr.PatDealsWithInsurance = True And (objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist) And objWkr.Employee.EmployeeType <> Main.EmployeeType.DentalHygiene) Or
                (intHandleInsurance = 1) Then
                'Do not show compensation
                txtCompensation6.Text = ""
            Else
                txtCompensation6.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If

            If rsTreatment.Fields("ForhojdErs").Value Then
                txtInitial6.Text = Initials
            End If

        ElseIf i = 7 Then
            ' Row 7 fills the controls suffixed 7.
            Dim dtDate7 As Date = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value)
            txtDate7.Text = dtDate7.ToShortDateString
            txtTeeth7.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value))
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText7.Text = CStr(rsTreatment.Fields("Tekst").Value)
            Else
                txtText7.Text = CStr(rsTreatment.Fields("UtskTekst").Value)
            End If

            txtMeasure7.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value))
            txtPrice7.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            ' A hygienist with PatDoNotDealWithHygInc False is hidden by the second clause,
            ' whatever PatDealsWithInsurance holds.
            If (objWkr.PatDealsWithInsurance = True And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or _
                (objWkr.PatDoNotDealWithHygInc = False And objWkr.Employee.EmployeeType = Main.EmployeeType.DentalHygiene) Or _
                (objWkr.PatDealsWithInsurance = True And (objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist) And objWkr.Employee.EmployeeType <> Main.EmployeeType.DentalHygiene) Or
                (intHandleInsurance = 1) Then
                'Do not show compensation
                txtCompensation7.Text = ""
            Else
                txtCompensation7.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If

            If rsTreatment.Fields("ForhojdErs").Value Then
                txtInitial7.Text = Initials
            End If

        ElseIf i = 8 Then
            ' Row 8 fills the controls suffixed 8, halfway through the sixteen available rows.
            Dim dtDate8 As Date = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value)
            txtDate8.Text = dtDate8.ToShortDateString
            txtTeeth8.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value))
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText8.Text = CStr(rsTreatment.Fields("Tekst").Value)
            Else
                txtText8.Text = CStr(rsTreatment.Fields("UtskTekst").Value)
            End If
            ' TakstIDText goes through DataKonv.IkkeNull here as in every row, while Tekst on the
            ' fallback path above is converted with CStr alone.
            txtMeasure8.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value))
            txtPrice8.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            If (objWkr.PatDealsWithInsurance = True And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or _
                (objWkr.PatDoNotDealWithHygInc = False And objWkr.Employee.EmployeeType = Main.EmployeeType.DentalHygiene) Or _
                (objWkr.PatDealsWithInsurance = True And (objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist) And objWkr.Employee.EmployeeType <> Main.EmployeeType.DentalHygiene) Or
                (intHandleInsurance = 1) Then
                'Do not show compensation
                txtCompensation8.Text = ""
            Else
                txtCompensation8.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If

            If rsTreatment.Fields("ForhojdErs").Value Then
                txtInitial8.Text = Initials
            End If

        ElseIf i = 9 Then
            ' Row 9 fills the controls suffixed 9.
            Dim dtDate9 As Date = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value)
            txtDate9.Text = dtDate9.ToShortDateString
            txtTeeth9.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value))
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText9.Text = CStr(rsTreatment.Fields("Tekst").Value)
            Else
                txtText9.Text = CStr(rsTreatment.Fields("UtskTekst").Value)
            End If
            txtMeasure9.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value))
            txtPrice9.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            If (objWkr.PatDealsWithInsurance = True And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or _
                (objWkr.PatDoNotDealWithHygInc = False And objWkr.Employee.EmployeeType = Main.EmployeeType.DentalHygiene) Or _
                (objWkr.PatDealsWithInsurance = True And (objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist) And objWkr.Employee.EmployeeType <> Main.EmployeeType.DentalHygiene) Or
                (intHandleInsurance = 1) Then
                'Do not show compensation
                txtCompensation9.Text = ""
            Else
                txtCompensation9.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If

            If rsTreatment.Fields("ForhojdErs").Value Then
                txtInitial9.Text = Initials
            End If

        ElseIf i = 10 Then
            ' Row 10 fills the controls suffixed 10.
            Dim dtDate10 As Date = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value)
            txtDate10.Text = dtDate10.ToShortDateString
            txtTeeth10.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value))
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText10.Text = CStr(rsTreatment.Fields("Tekst").Value)
            Else
                txtText10.Text = CStr(rsTreatment.Fields("UtskTekst").Value)
            End If
            txtMeasure10.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value))
            txtPrice10.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            If (objWkr.PatDealsWithInsurance = True And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or _
                (objWkr.PatDoNotDealWithHygInc = False And objWkr.Employee.EmployeeType = Main.EmployeeType.DentalHygiene) Or _
                (objWkr.PatDealsWithInsurance = True And (objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist) And objWkr.Employee.EmployeeType <> Main.EmployeeType.DentalHygiene) Or
                (intHandleInsurance = 1) Then
                'Do not show compensation
                txtCompensation10.Text = ""
            Else
                txtCompensation10.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If

            If rsTreatment.Fields("ForhojdErs").Value Then
                txtInitial10.Text = Initials
            End If

        ElseIf i = 11 Then
            ' Row 11 fills the controls suffixed 11.
            Dim dtDate11 As Date = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value)
            txtDate11.Text = dtDate11.ToShortDateString
            txtTeeth11.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value))
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText11.Text = CStr(rsTreatment.Fields("Tekst").Value)
            Else
                txtText11.Text = CStr(rsTreatment.Fields("UtskTekst").Value)
            End If
            txtMeasure11.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value))
            txtPrice11.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            If (objWkr.PatDealsWithInsurance = True And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or _
                (objWkr.PatDoNotDealWithHygInc = False And objWkr.Employee.EmployeeType = Main.EmployeeType.DentalHygiene) Or _
                (objWkr.PatDealsWithInsurance = True And (objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist) And objWkr.Employee.EmployeeType <> Main.EmployeeType.DentalHygiene) Or
                (intHandleInsurance = 1) Then
                'Do not show compensation
                txtCompensation11.Text = ""
            Else
                txtCompensation11.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If

            If rsTreatment.Fields("ForhojdErs").Value Then
                txtInitial11.Text = Initials
            End If

        ElseIf i = 12 Then
            ' Row 12 fills the controls suffixed 12.
            Dim dtDate12 As Date = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value)
            txtDate12.Text = dtDate12.ToShortDateString
            txtTeeth12.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value))
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText12.Text = CStr(rsTreatment.Fields("Tekst").Value)
            Else
                txtText12.Text = CStr(rsTreatment.Fields("UtskTekst").Value)
            End If
            txtMeasure12.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value))
            txtPrice12.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            If (objWkr.PatDealsWithInsurance = True And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or _
                (objWkr.PatDoNotDealWithHygInc = False And objWkr.Employee.EmployeeType = Main.EmployeeType.DentalHygiene) Or _
                (objWkr.PatDealsWithInsurance = True And (objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist) And objWkr.Employee.EmployeeType <> Main.EmployeeType.DentalHygiene) Or
                (intHandleInsurance = 1) Then
                'Do not show compensation
                txtCompensation12.Text = ""
            Else
                txtCompensation12.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If

            If rsTreatment.Fields("ForhojdErs").Value Then
                txtInitial12.Text = Initials
            End If

        ElseIf i = 13 Then
            ' Row 13 fills the controls suffixed 13.
            Dim dtDate13 As Date = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value)
            txtDate13.Text = dtDate13.ToShortDateString
            txtTeeth13.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value))
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText13.Text = CStr(rsTreatment.Fields("Tekst").Value)
            Else
                txtText13.Text = CStr(rsTreatment.Fields("UtskTekst").Value)
            End If
            txtMeasure13.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value))
            txtPrice13.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            If (objWkr.PatDealsWithInsurance = True And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or _
                (objWkr.PatDoNotDealWithHygInc = False And objWkr.Employee.EmployeeType = Main.EmployeeType.DentalHygiene) Or _
                (objWkr.PatDealsWithInsurance = True And (objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist) And objWkr.Employee.EmployeeType <> Main.EmployeeType.DentalHygiene) Or
                (intHandleInsurance = 1) Then
                'Do not show compensation
                txtCompensation13.Text = ""
            Else
                txtCompensation13.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If

            If rsTreatment.Fields("ForhojdErs").Value Then
                txtInitial13.Text = Initials
            End If

        ElseIf i = 14 Then
            ' Row 14 fills the controls suffixed 14.
            Dim dtDate14 As Date = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value)
            txtDate14.Text = dtDate14.ToShortDateString
            txtTeeth14.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value))
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText14.Text = CStr(rsTreatment.Fields("Tekst").Value)
            Else
                txtText14.Text = CStr(rsTreatment.Fields("UtskTekst").Value)
            End If
            txtMeasure14.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value))
            txtPrice14.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            If (objWkr.PatDealsWithInsurance = True And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or _
                (objWkr.PatDoNotDealWithHygInc = False And objWkr.Employee.EmployeeType = Main.EmployeeType.DentalHygiene) Or _
                (objWkr.PatDealsWithInsurance = True And (objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist) And objWkr.Employee.EmployeeType <> Main.EmployeeType.DentalHygiene) Or
                (intHandleInsurance = 1) Then
                'Do not show compensation
                txtCompensation14.Text = ""
            Else
                txtCompensation14.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If

            If rsTreatment.Fields("ForhojdErs").Value Then
                txtInitial14.Text = Initials
            End If
        ElseIf i = 15 Then
            ' Row 15 fills the controls suffixed 15.
            Dim dtDate15 As Date = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value)
            txtDate15.Text = dtDate15.ToShortDateString
            txtTeeth15.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value))
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText15.Text = CStr(rsTreatment.Fields("Tekst").Value)
            Else
                txtText15.Text = CStr(rsTreatment.Fields("UtskTekst").Value)
            End If
            txtMeasure15.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value))
            txtPrice15.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            If (objWkr.PatDealsWithInsurance = True And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or _
                (objWkr.PatDoNotDealWithHygInc = False And objWkr.Employee.EmployeeType = Main.EmployeeType.DentalHygiene) Or _
                (objWkr.PatDealsWithInsurance = True And (objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist) And objWkr.Employee.EmployeeType <> Main.EmployeeType.DentalHygiene) Or
                (intHandleInsurance = 1) Then
                'Do not show compensation
                txtCompensation15.Text = ""
            Else
                txtCompensation15.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If

            If rsTreatment.Fields("ForhojdErs").Value Then
                txtInitial15.Text = Initials
            End If
        ElseIf i = 16 Then
            ' Row 16 is the last slot. A call with i of 17 or more skips every branch, so its
            ' record reaches the totals but not the printed rows.
            Dim dtDate16 As Date = TreatDateOrOriginalDate(rsTreatment.Fields("Dato").Value, rsTreatment.Fields("BehDato").Value)
            txtDate16.Text = dtDate16.ToShortDateString
            txtTeeth16.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value))
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText16.Text = CStr(rsTreatment.Fields("Tekst").Value)
            Else
                txtText16.Text = CStr(rsTreatment.Fields("UtskTekst").Value)
            End If
            txtMeasure16.Text = CStr(DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value))
            txtPrice16.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            If (objWkr.PatDealsWithInsurance = True And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or _
                (objWkr.PatDoNotDealWithHygInc = False And objWkr.Employee.EmployeeType = Main.EmployeeType.DentalHygiene) Or _
                (objWkr.PatDealsWithInsurance = True And (objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist) And objWkr.Employee.EmployeeType <> Main.EmployeeType.DentalHygiene) Or
                (intHandleInsurance = 1) Then
                'Do not show compensation
                txtCompensation16.Text = ""
            Else
                txtCompensation16.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If

            ' As in the other rows, nothing resets txtInitial16 when ForhojdErs is false.
            If rsTreatment.Fields("ForhojdErs").Value Then
                txtInitial16.Text = Initials
            End If
        End If

        ' The increment runs after whichever branch ran, or after none, so each call that
        ' completes advances the caller's counter by exactly one. Example: i = 16 prints the last
        ' row and returns 17; a further call with 17 prints nothing and returns 18.
        i = i + 1
    End Sub
End Class
