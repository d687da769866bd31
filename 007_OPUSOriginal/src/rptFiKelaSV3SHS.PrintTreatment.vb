Imports OPUS.Data
Imports ADODB
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class rptFiKelaSV3SHS
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region " Print "

    ''' <summary>
    ''' Places the current rsTreatment record on the treatment form. When its FKHon amount tests as
    ''' zero, the record is appended to txtOtherInformation; otherwise it goes on one of fifteen
    ''' numbered lines. The caller passes its line counter i by reference, and the method writes to
    ''' line i and then advances i. Only rows that reach the numbered path advance i, so free-text
    ''' rows never use up a line. dblTotalCost, dblCompAmount and dblTotalComp are class fields that
    ''' persist between calls, and this method only adds to them. It reads the current record
    ''' without moving rsTreatment, and it needs objWkr, objWkr.Employee and intHandleInsurance to
    ''' be set before any reimbursed row arrives.
    ''' </summary>
    Private Sub PrintTreatment(ByRef i As Short)
        ' A zero value here sends the row to the free-text field instead of a numbered line. Such
        ' a row adds nothing to dblTotalCost, dblCompAmount or dblTotalComp.
        If DataKonv.IkkeNullTall(rsTreatment.Fields("FKHon").Value) = 0 Then
            ' Holds only this row's entry. The text accumulated across calls lives in
            ' txtOtherInformation, not here.
            Dim text As String
            ' Free-text rows also convert Dato without a null guard, so a zero-FKHon row with no
            ' date fails here before anything is appended.
            Dim dato As Date = rsTreatment.Fields("Dato").Value
            ' The free-text entry is the short date, the TakstIDText code, the UtskTekst text, two
            ' spaces, then Hon in "Standard" format, which uses thousands separators and two
            ' decimals. Hon 1234.5 prints as "1,234.50" under an English culture and "1 234,50"
            ' under a Finnish one. The numbered lines use "Fixed" for the same value, which has no
            ' thousands separator.
            text = dato.ToString("d") & " " & DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value) & " " & DataKonv.IkkeNull(rsTreatment.Fields("UtskTekst").Value) & "  " & VB6.Format(DataKonv.IkkeNullTall(rsTreatment.Fields("Hon").Value), "Standard")

            ' Entries are separated by vbCrLf. Testing for an empty field first keeps the first
            ' entry from starting with a blank line.
            If txtOtherInformation.Text = "" Then
                txtOtherInformation.Text = text
            Else
                ' txtOtherInformation is never cleared in this method, so any text it held before
                ' the first call stays at the front, and entries build up in the order the rows
                ' arrive. Two free-text rows give their two strings joined by a single vbCrLf,
                ' with no break after the last one.
                txtOtherInformation.Text = txtOtherInformation.Text & vbCrLf & text
            End If
            ' Leaving here skips the totals and the increment of i. Moving this exit below either
            ' of them would count free-text rows in the totals or make them use up a line.
            Exit Sub
        End If

        ' The totals are updated before the line number is checked. A sixteenth or later
        ' reimbursed row therefore still adds to the totals even though no line shows it. They are
        ' also updated when the compensation column is left blank below.
        dblTotalCost = dblTotalCost + DataKonv.IkkeNullTall(rsTreatment.Fields("Hon").Value)
        ' dblCompAmount sums FKHon, the same value the compensation column shows. dblTotalComp
        ' sums FKHon2, which no line displays.
        dblCompAmount = dblCompAmount + DataKonv.IkkeNullTall(rsTreatment.Fields("FKHon").Value)
        ' Worked case: a row with Hon 500, FKHon 200 and FKHon2 150 raises the three totals by
        ' 500, 200 and 150, whatever the line number or blanking below. All three additions go
        ' through IkkeNullTall, the same call as the zero test at the top.
        dblTotalComp = dblTotalComp + DataKonv.IkkeNullTall(rsTreatment.Fields("FKHon2").Value)

        ' The fifteen branches are identical apart from the control-name suffix, so a change to
        ' one branch has to be repeated in all of them. When i is above 15, no branch matches and
        ' no control is written.
        If i = 1 Then
            ' The date is converted without a null guard, so Dato must hold a date on every
            ' reimbursed row. Assigning DBNull to a Date fails.
            Dim dato As Date = rsTreatment.Fields("Dato").Value
            ' ToShortDateString and the "d" format used for free-text entries both give the
            ' current culture's short date pattern. Dates therefore look the same in both places.
            txtDate1.Text = dato.ToShortDateString
            ' Tann goes through IkkeNull, as TakstIDText does, so among the text columns only the
            ' Tekst fallback needs a non-null value.
            txtTeeth1.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
            ' UtskTekst takes precedence over Tekst. Tekst is assigned without a null guard, so
            ' when UtskTekst is null, Tekst must hold a string.
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                ' Tekst is used only when UtskTekst is DBNull. The free-text path above never
                ' falls back to Tekst and shows UtskTekst through IkkeNull instead.
                txtText1.Text = rsTreatment.Fields("Tekst").Value
            Else
                ' Only DBNull sends the row to Tekst. An empty UtskTekst string is not null, so it
                ' still wins and leaves the text column blank even when Tekst has content.
                txtText1.Text = rsTreatment.Fields("UtskTekst").Value
            End If
            ' The measure column shows the same TakstIDText code that a free-text entry places
            ' right after its date.
            txtMeasure1.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
            ' Fixed prints at least one integer digit and exactly two decimals, so Hon 0.5 shows
            ' as "0.50" and 1234.5 as "1234.50". Hon is read here without IkkeNullTall, unlike the
            ' dblTotalCost addition above, so the column and the total reach the value by
            ' different paths.
            txtPrice1.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            ' The compensation column is left blank when any of the following holds: the patient
            ' handles the claim (PatDealsWithInsurance) and the employee is not a hygienist; the
            ' employee is a hygienist and PatDoNotDealWithHygInc is false; or intHandleInsurance
            ' is 1. The first and third clauses together apply PatDealsWithInsurance to every
            ' non-hygienist type, not only to dentists. VB's And and Or do not short-circuit, so
            ' every operand is evaluated and objWkr.Employee must be set even when
            ' intHandleInsurance is 1.
            If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist And objWkr.Employee.EmployeeType <> Main.EmployeeType.Hygienist) Or intHandleInsurance = 1 Then
                ' Only the printed amount is blanked. FKHon has already been added to
                ' dblCompAmount above.
                txtCompensation1.Text = ""
            Else
                ' Reaching this line means FKHon failed the zero test at the top. A small nonzero
                ' amount still takes a line: FKHon 0.004 passes the test and prints here as "0.00"
                ' after Fixed rounds it.
                txtCompensation1.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If
        ElseIf i = 2 Then
            ' Each branch declares its own dato. The names do not clash because each one lives
            ' only inside its ElseIf block.
            Dim dato As Date = rsTreatment.Fields("Dato").Value
            txtDate2.Text = dato.ToShortDateString
            txtTeeth2.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText2.Text = rsTreatment.Fields("Tekst").Value
            Else
                txtText2.Text = rsTreatment.Fields("UtskTekst").Value
            End If
            txtMeasure2.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
            txtPrice2.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            ' Worked trace for a hygienist with PatDealsWithInsurance True, PatDoNotDealWithHygInc
            ' True and intHandleInsurance 0. The first and third clauses fail on the employee
            ' type, the second fails because Not True is False, and the fourth fails on 0, so the
            ' amount is printed. Change PatDoNotDealWithHygInc to False and the second clause
            ' alone blanks it.
            If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist And objWkr.Employee.EmployeeType <> Main.EmployeeType.Hygienist) Or intHandleInsurance = 1 Then
                txtCompensation2.Text = ""
            Else
                txtCompensation2.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If
        ElseIf i = 3 Then
            Dim dato As Date = rsTreatment.Fields("Dato").Value
            txtDate3.Text = dato.ToShortDateString
            txtTeeth3.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText3.Text = rsTreatment.Fields("Tekst").Value
            Else
                txtText3.Text = rsTreatment.Fields("UtskTekst").Value
            End If
            txtMeasure3.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
            txtPrice3.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            ' No recordset field takes part in this test. While objWkr and intHandleInsurance stay
            ' unchanged, every line in a run therefore gets the same outcome, blank or printed.
            If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist And objWkr.Employee.EmployeeType <> Main.EmployeeType.Hygienist) Or intHandleInsurance = 1 Then
                txtCompensation3.Text = ""
            Else
                txtCompensation3.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If
        ElseIf i = 4 Then
            Dim dato As Date = rsTreatment.Fields("Dato").Value
            ' ToShortDateString drops the time of day, so two rows on the same day at different
            ' times show identical dates.
            txtDate4.Text = dato.ToShortDateString
            txtTeeth4.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText4.Text = rsTreatment.Fields("Tekst").Value
            Else
                txtText4.Text = rsTreatment.Fields("UtskTekst").Value
            End If
            txtMeasure4.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
            txtPrice4.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist And objWkr.Employee.EmployeeType <> Main.EmployeeType.Hygienist) Or intHandleInsurance = 1 Then
                ' Blanking writes an empty string rather than leaving the control alone. A control
                ' that already held an amount is therefore cleared when the new row should hide
                ' it.
                txtCompensation4.Text = ""
            Else
                txtCompensation4.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If
        ElseIf i = 5 Then
            Dim dato As Date = rsTreatment.Fields("Dato").Value
            txtDate5.Text = dato.ToShortDateString
            txtTeeth5.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText5.Text = rsTreatment.Fields("Tekst").Value
            Else
                txtText5.Text = rsTreatment.Fields("UtskTekst").Value
            End If
            txtMeasure5.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
            txtPrice5.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            ' A dentist with PatDealsWithInsurance False and intHandleInsurance 0 fails every
            ' clause, so the amount prints. Set intHandleInsurance to 1 and the last clause blanks
            ' it for every employee type.
            If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist And objWkr.Employee.EmployeeType <> Main.EmployeeType.Hygienist) Or intHandleInsurance = 1 Then
                txtCompensation5.Text = ""
            Else
                txtCompensation5.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If
        ElseIf i = 6 Then
            Dim dato As Date = rsTreatment.Fields("Dato").Value
            txtDate6.Text = dato.ToShortDateString
            txtTeeth6.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText6.Text = rsTreatment.Fields("Tekst").Value
            Else
                txtText6.Text = rsTreatment.Fields("UtskTekst").Value
            End If
            txtMeasure6.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
            txtPrice6.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist And objWkr.Employee.EmployeeType <> Main.EmployeeType.Hygienist) Or intHandleInsurance = 1 Then
                txtCompensation6.Text = ""
            Else
                txtCompensation6.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If
        ElseIf i = 7 Then
            Dim dato As Date = rsTreatment.Fields("Dato").Value
            txtDate7.Text = dato.ToShortDateString
            txtTeeth7.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText7.Text = rsTreatment.Fields("Tekst").Value
            Else
                txtText7.Text = rsTreatment.Fields("UtskTekst").Value
            End If
            txtMeasure7.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
            txtPrice7.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist And objWkr.Employee.EmployeeType <> Main.EmployeeType.Hygienist) Or intHandleInsurance = 1 Then
                txtCompensation7.Text = ""
            Else
                txtCompensation7.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If
        ElseIf i = 8 Then
            ' Each line uses six controls: date, teeth, text, measure, price and compensation. The
            ' limit of fifteen lines exists only because the ElseIf chain stops at 15, so another
            ' line would need its own branch and its own six controls.
            Dim dato As Date = rsTreatment.Fields("Dato").Value
            txtDate8.Text = dato.ToShortDateString
            txtTeeth8.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText8.Text = rsTreatment.Fields("Tekst").Value
            Else
                txtText8.Text = rsTreatment.Fields("UtskTekst").Value
            End If
            txtMeasure8.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
            txtPrice8.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist And objWkr.Employee.EmployeeType <> Main.EmployeeType.Hygienist) Or intHandleInsurance = 1 Then
                txtCompensation8.Text = ""
            Else
                txtCompensation8.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If
        ElseIf i = 9 Then
            Dim dato As Date = rsTreatment.Fields("Dato").Value
            txtDate9.Text = dato.ToShortDateString
            txtTeeth9.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText9.Text = rsTreatment.Fields("Tekst").Value
            Else
                txtText9.Text = rsTreatment.Fields("UtskTekst").Value
            End If
            txtMeasure9.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
            txtPrice9.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist And objWkr.Employee.EmployeeType <> Main.EmployeeType.Hygienist) Or intHandleInsurance = 1 Then
                txtCompensation9.Text = ""
            Else
                txtCompensation9.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If
        ElseIf i = 10 Then
            Dim dato As Date = rsTreatment.Fields("Dato").Value
            txtDate10.Text = dato.ToShortDateString
            txtTeeth10.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText10.Text = rsTreatment.Fields("Tekst").Value
            Else
                txtText10.Text = rsTreatment.Fields("UtskTekst").Value
            End If
            txtMeasure10.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
            txtPrice10.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist And objWkr.Employee.EmployeeType <> Main.EmployeeType.Hygienist) Or intHandleInsurance = 1 Then
                txtCompensation10.Text = ""
            Else
                txtCompensation10.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If
        ElseIf i = 11 Then
            Dim dato As Date = rsTreatment.Fields("Dato").Value
            txtDate11.Text = dato.ToShortDateString
            txtTeeth11.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText11.Text = rsTreatment.Fields("Tekst").Value
            Else
                txtText11.Text = rsTreatment.Fields("UtskTekst").Value
            End If
            txtMeasure11.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
            txtPrice11.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist And objWkr.Employee.EmployeeType <> Main.EmployeeType.Hygienist) Or intHandleInsurance = 1 Then
                txtCompensation11.Text = ""
            Else
                txtCompensation11.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If
        ElseIf i = 12 Then
            Dim dato As Date = rsTreatment.Fields("Dato").Value
            txtDate12.Text = dato.ToShortDateString
            txtTeeth12.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText12.Text = rsTreatment.Fields("Tekst").Value
            Else
                txtText12.Text = rsTreatment.Fields("UtskTekst").Value
            End If
            txtMeasure12.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
            txtPrice12.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist And objWkr.Employee.EmployeeType <> Main.EmployeeType.Hygienist) Or intHandleInsurance = 1 Then
                txtCompensation12.Text = ""
            Else
                txtCompensation12.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If
        ElseIf i = 13 Then
            ' Rows go to lines in the order they arrive from rsTreatment. This method applies no
            ' ordering of its own by date or tooth.
            Dim dato As Date = rsTreatment.Fields("Dato").Value
            txtDate13.Text = dato.ToShortDateString
            txtTeeth13.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText13.Text = rsTreatment.Fields("Tekst").Value
            Else
                txtText13.Text = rsTreatment.Fields("UtskTekst").Value
            End If
            txtMeasure13.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
            txtPrice13.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist And objWkr.Employee.EmployeeType <> Main.EmployeeType.Hygienist) Or intHandleInsurance = 1 Then
                txtCompensation13.Text = ""
            Else
                txtCompensation13.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If
        ElseIf i = 14 Then
            Dim dato As Date = rsTreatment.Fields("Dato").Value
            txtDate14.Text = dato.ToShortDateString
            txtTeeth14.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText14.Text = rsTreatment.Fields("Tekst").Value
            Else
                txtText14.Text = rsTreatment.Fields("UtskTekst").Value
            End If
            txtMeasure14.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
            txtPrice14.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist And objWkr.Employee.EmployeeType <> Main.EmployeeType.Hygienist) Or intHandleInsurance = 1 Then
                txtCompensation14.Text = ""
            Else
                txtCompensation14.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If
        ElseIf i = 15 Then
            ' This is the last numbered line. Rows that arrive with i at 16 or more fall through
            ' every branch to the increment below.
            Dim dato As Date = rsTreatment.Fields("Dato").Value
            txtDate15.Text = dato.ToShortDateString
            txtTeeth15.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
            If IsDBNull(rsTreatment.Fields("UtskTekst").Value) Then
                txtText15.Text = rsTreatment.Fields("Tekst").Value
            Else
                txtText15.Text = rsTreatment.Fields("UtskTekst").Value
            End If
            txtMeasure15.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
            txtPrice15.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
            If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or (Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = Main.EmployeeType.Hygienist) Or (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType <> Main.EmployeeType.Dentist And objWkr.Employee.EmployeeType <> Main.EmployeeType.Hygienist) Or intHandleInsurance = 1 Then
                txtCompensation15.Text = ""
            Else
                txtCompensation15.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
            End If
        End If
        i = i + 1
    End Sub

#End Region

End Class
