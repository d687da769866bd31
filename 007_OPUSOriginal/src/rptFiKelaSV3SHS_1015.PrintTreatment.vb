' Places one treatment record from the current row of rsTreatment onto a report layout with
' fifteen numbered treatment rows and a free text box. If DataKonv.IkkeNullTall reports FKHon as
' zero, the record becomes one text line in txtOtherInformation. Any other record adds its Hon,
' FKHon and FKHon2 to three running class-level totals and fills the slot whose number is the
' caller's counter. The counter is passed by reference and advances only for slot records, so the
' caller should start it at 1 and pass the same variable for every record to get consecutive
' slots. Nothing here resets the totals or txtOtherInformation, so they keep growing across calls.
Option Strict Off
Option Explicit On

Imports OPUS
Imports OPUS.BLL
Imports OPUS.BLL.BusinessLogicLayer
Imports OPUS.CoreVB.StringFormatter
Imports OPUS.UserSettings
Imports Opus.Data
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class rptFiKelaSV3SHS_1015
  Inherits DataDynamics.ActiveReports.ActiveReport

  ''' <summary>
  ''' i is both input and output: on entry it is the slot to fill, and on exit it is the next free
  ''' slot. For example, a billable record with i = 3 fills slot 3 and returns with i = 4. A record
  ''' with zero FKHon leaves i at 3, so the next billable record also goes into slot 3.
  ''' </summary>
  Private Sub PrintTreatment(ByRef i As Short)
    Dim date1 As Date
    Dim strText As String

    ' BehDato is preferred. Dato is the fallback only when BehDato is DBNull, so each printed date
    ' comes from exactly one of the two columns.
    If IsDBNull(rsTreatment.Fields("BehDato").Value) = True Then
      date1 = rsTreatment.Fields("Dato").Value
    Else
      date1 = rsTreatment.Fields("BehDato").Value
    End If
    ' A zero result sends the record to the free text box. It is left out of the numbered slots
    ' and the totals, and the counter stays unchanged.
    If DataKonv.IkkeNullTall(rsTreatment.Fields("FKHon").Value) = 0 Then
      ' Builds one line: short date, TakstIDText, UtskTekst, two spaces, then Hon in VB6
      ' "Standard" format, which adds thousands grouping and two decimals (1234.5 shows as
      ' 1,234.50 with en-US separators). This path prints UtskTekst through DataKonv.IkkeNull and
      ' never falls back to Tekst the way the slots do.
      strText = date1.ToString("d") & " " & DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value) & " " & DataKonv.IkkeNull(rsTreatment.Fields("UtskTekst").Value) & "  " & VB6.Format((DataKonv.IkkeNullTall(rsTreatment.Fields("Hon").Value)), "Standard")

      ' The first line goes in with no leading break. Each later line is joined with vbNewLine, so
      ' the box holds one record per line in call order and has no trailing blank line.
      If txtOtherInformation.Text = "" Then
        txtOtherInformation.Text = strText
      Else
        txtOtherInformation.Text = txtOtherInformation.Text & vbNewLine & strText
      End If
    Else
      ' All three totals grow whenever a record reaches a slot. They still grow when i is outside
      ' 1 to 15 and no slot is filled, and when the compensation cell below is left blank.
      dblTotalCost = dblTotalCost + DataKonv.IkkeNullTall(rsTreatment.Fields("Hon").Value)
      dblCompAmount = dblCompAmount + DataKonv.IkkeNullTall(rsTreatment.Fields("FKHon").Value)
      dblTotalComp = dblTotalComp + DataKonv.IkkeNullTall(rsTreatment.Fields("FKHon2").Value)

      ' The fifteen branches below are identical except for the control suffix. A value of i below
      ' 1 or above 15 matches none of them, so the record updates only the totals and the counter.
      If i = 1 Then
        ' ToShortDateString uses the current culture's short date pattern, the same pattern as the
        ' "d" format used for the free text lines.
        txtDate1.Text = date1.ToShortDateString
        txtTeeth1.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
        ' UtskTekst is shown when present and Tekst otherwise. Tekst is assigned directly, without
        ' DataKonv.IkkeNull, and relies on Option Strict Off for the conversion to text.
        If IsDBNull(rsTreatment.Fields("UtskTekst").Value) = True Then
          txtText1.Text = rsTreatment.Fields("Tekst").Value
        Else
          txtText1.Text = rsTreatment.Fields("UtskTekst").Value
        End If
        txtMeasure1.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
        ' VB6 "Fixed" gives at least one integer digit and two decimals with no grouping, so
        ' 1234.5 shows as 1234.50 and 0.5 as 0.50.
        txtPrice1.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
        ' The cell is blanked when any clause holds: a dentist and PatDealsWithInsurance; a
        ' hygienist and PatDoNotDealWithHygInc false; any other employee type and
        ' PatDealsWithInsurance; or intHandleInsurance equal to 1. The first and third clauses
        ' together mean PatDealsWithInsurance blanks the cell for every type except hygienist. For
        ' example, a dentist with PatDealsWithInsurance false and intHandleInsurance 0 sees FKHon.
        ' A hygienist with PatDoNotDealWithHygInc false sees a blank even when
        ' PatDealsWithInsurance is false. And/Or do not short-circuit, so every operand is
        ' evaluated.
        If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) Or ((Not objWkr.PatDoNotDealWithHygInc) And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST) Or (objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST)) Or intHandleInsurance = 1 Then
          txtCompensation1.Text = ""
        Else
          ' Shows the FKHon amount that was already added to dblCompAmount, in the same "Fixed"
          ' format as the price.
          txtCompensation1.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
        End If
      ElseIf i = 2 Then
        txtDate2.Text = date1.ToShortDateString
        txtTeeth2.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
        If IsDBNull(rsTreatment.Fields("UtskTekst").Value) = True Then
          txtText2.Text = rsTreatment.Fields("Tekst").Value
        Else
          txtText2.Text = rsTreatment.Fields("UtskTekst").Value
        End If
        txtMeasure2.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
        txtPrice2.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
        ' Same blanking test as slot 1. The test depends only on objWkr and intHandleInsurance,
        ' not on the record, so within one call it gives the same answer for whichever slot is
        ' filled.
        If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) Or ((Not objWkr.PatDoNotDealWithHygInc) And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST) Or (objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST)) Or intHandleInsurance = 1 Then
          txtCompensation2.Text = ""
        Else
          txtCompensation2.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
        End If
      ElseIf i = 3 Then
        txtDate3.Text = date1.ToShortDateString
        txtTeeth3.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
        If IsDBNull(rsTreatment.Fields("UtskTekst").Value) = True Then
          txtText3.Text = rsTreatment.Fields("Tekst").Value
        Else
          txtText3.Text = rsTreatment.Fields("UtskTekst").Value
        End If
        txtMeasure3.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
        txtPrice3.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
        If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) Or ((Not objWkr.PatDoNotDealWithHygInc) And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST) Or (objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST)) Or intHandleInsurance = 1 Then
          txtCompensation3.Text = ""
        Else
          txtCompensation3.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
        End If
      ElseIf i = 4 Then
        txtDate4.Text = date1.ToShortDateString
        txtTeeth4.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
        If IsDBNull(rsTreatment.Fields("UtskTekst").Value) = True Then
          txtText4.Text = rsTreatment.Fields("Tekst").Value
        Else
          txtText4.Text = rsTreatment.Fields("UtskTekst").Value
        End If
        txtMeasure4.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
        txtPrice4.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
        If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) Or ((Not objWkr.PatDoNotDealWithHygInc) And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST) Or (objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST)) Or intHandleInsurance = 1 Then
          txtCompensation4.Text = ""
        Else
          txtCompensation4.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
        End If
      ElseIf i = 5 Then
        txtDate5.Text = date1.ToShortDateString
        txtTeeth5.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
        If IsDBNull(rsTreatment.Fields("UtskTekst").Value) = True Then
          txtText5.Text = rsTreatment.Fields("Tekst").Value
        Else
          txtText5.Text = rsTreatment.Fields("UtskTekst").Value
        End If
        txtMeasure5.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
        txtPrice5.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
        If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) Or ((Not objWkr.PatDoNotDealWithHygInc) And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST) Or (objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST)) Or intHandleInsurance = 1 Then
          txtCompensation5.Text = ""
        Else
          txtCompensation5.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
        End If
      ElseIf i = 6 Then
        txtDate6.Text = date1.ToShortDateString
        txtTeeth6.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
        If IsDBNull(rsTreatment.Fields("UtskTekst").Value) = True Then
          txtText6.Text = rsTreatment.Fields("Tekst").Value
        Else
          txtText6.Text = rsTreatment.Fields("UtskTekst").Value
        End If
        txtMeasure6.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
        txtPrice6.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
        If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) Or ((Not objWkr.PatDoNotDealWithHygInc) And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST) Or (objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST)) Or intHandleInsurance = 1 Then
          txtCompensation6.Text = ""
        Else
          txtCompensation6.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
        End If
      ElseIf i = 7 Then
        txtDate7.Text = date1.ToShortDateString
        txtTeeth7.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
        If IsDBNull(rsTreatment.Fields("UtskTekst").Value) = True Then
          txtText7.Text = rsTreatment.Fields("Tekst").Value
        Else
          txtText7.Text = rsTreatment.Fields("UtskTekst").Value
        End If
        txtMeasure7.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
        txtPrice7.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
        If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) Or ((Not objWkr.PatDoNotDealWithHygInc) And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST) Or (objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST)) Or intHandleInsurance = 1 Then
          txtCompensation7.Text = ""
        Else
          txtCompensation7.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
        End If
      ElseIf i = 8 Then
        txtDate8.Text = date1.ToShortDateString
        txtTeeth8.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
        If IsDBNull(rsTreatment.Fields("UtskTekst").Value) = True Then
          txtText8.Text = rsTreatment.Fields("Tekst").Value
        Else
          txtText8.Text = rsTreatment.Fields("UtskTekst").Value
        End If
        txtMeasure8.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
        txtPrice8.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
        If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) Or ((Not objWkr.PatDoNotDealWithHygInc) And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST) Or (objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST)) Or intHandleInsurance = 1 Then
          txtCompensation8.Text = ""
        Else
          txtCompensation8.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
        End If
      ElseIf i = 9 Then
        txtDate9.Text = date1.ToShortDateString
        txtTeeth9.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
        If IsDBNull(rsTreatment.Fields("UtskTekst").Value) = True Then
          txtText9.Text = rsTreatment.Fields("Tekst").Value
        Else
          txtText9.Text = rsTreatment.Fields("UtskTekst").Value
        End If
        txtMeasure9.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
        txtPrice9.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
        ' The rule matches slot 1, so a blank here never means FKHon was zero, because zero-FKHon
        ' records never reach a slot.
        If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) Or ((Not objWkr.PatDoNotDealWithHygInc) And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST) Or (objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST)) Or intHandleInsurance = 1 Then
          txtCompensation9.Text = ""
        Else
          txtCompensation9.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
        End If
      ElseIf i = 10 Then
        txtDate10.Text = date1.ToShortDateString
        txtTeeth10.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
        If IsDBNull(rsTreatment.Fields("UtskTekst").Value) = True Then
          txtText10.Text = rsTreatment.Fields("Tekst").Value
        Else
          txtText10.Text = rsTreatment.Fields("UtskTekst").Value
        End If
        txtMeasure10.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
        txtPrice10.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
        If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) Or ((Not objWkr.PatDoNotDealWithHygInc) And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST) Or (objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST)) Or intHandleInsurance = 1 Then
          txtCompensation10.Text = ""
        Else
          txtCompensation10.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
        End If
      ElseIf i = 11 Then
        txtDate11.Text = date1.ToShortDateString
        txtTeeth11.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
        If IsDBNull(rsTreatment.Fields("UtskTekst").Value) = True Then
          txtText11.Text = rsTreatment.Fields("Tekst").Value
        Else
          txtText11.Text = rsTreatment.Fields("UtskTekst").Value
        End If
        txtMeasure11.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
        txtPrice11.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
        If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) Or ((Not objWkr.PatDoNotDealWithHygInc) And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST) Or (objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST)) Or intHandleInsurance = 1 Then
          txtCompensation11.Text = ""
        Else
          txtCompensation11.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
        End If
      ElseIf i = 12 Then
        txtDate12.Text = date1.ToShortDateString
        txtTeeth12.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
        If IsDBNull(rsTreatment.Fields("UtskTekst").Value) = True Then
          txtText12.Text = rsTreatment.Fields("Tekst").Value
        Else
          txtText12.Text = rsTreatment.Fields("UtskTekst").Value
        End If
        txtMeasure12.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
        txtPrice12.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
        If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) Or ((Not objWkr.PatDoNotDealWithHygInc) And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST) Or (objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST)) Or intHandleInsurance = 1 Then
          txtCompensation12.Text = ""
        Else
          txtCompensation12.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
        End If
      ElseIf i = 13 Then
        txtDate13.Text = date1.ToShortDateString
        txtTeeth13.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
        If IsDBNull(rsTreatment.Fields("UtskTekst").Value) = True Then
          txtText13.Text = rsTreatment.Fields("Tekst").Value
        Else
          txtText13.Text = rsTreatment.Fields("UtskTekst").Value
        End If
        txtMeasure13.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
        txtPrice13.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
        If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) Or ((Not objWkr.PatDoNotDealWithHygInc) And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST) Or (objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST)) Or intHandleInsurance = 1 Then
          txtCompensation13.Text = ""
        Else
          txtCompensation13.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
        End If
      ElseIf i = 14 Then
        txtDate14.Text = date1.ToShortDateString
        txtTeeth14.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
        If IsDBNull(rsTreatment.Fields("UtskTekst").Value) = True Then
          txtText14.Text = rsTreatment.Fields("Tekst").Value
        Else
          txtText14.Text = rsTreatment.Fields("UtskTekst").Value
        End If
        txtMeasure14.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
        txtPrice14.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
        If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) Or ((Not objWkr.PatDoNotDealWithHygInc) And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST) Or (objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST)) Or intHandleInsurance = 1 Then
          txtCompensation14.Text = ""
        Else
          txtCompensation14.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
        End If
      ElseIf i = 15 Then
        txtDate15.Text = date1.ToShortDateString
        txtTeeth15.Text = DataKonv.IkkeNull(rsTreatment.Fields("Tann").Value)
        If IsDBNull(rsTreatment.Fields("UtskTekst").Value) = True Then
          txtText15.Text = rsTreatment.Fields("Tekst").Value
        Else
          txtText15.Text = rsTreatment.Fields("UtskTekst").Value
        End If
        txtMeasure15.Text = DataKonv.IkkeNull(rsTreatment.Fields("TakstIDText").Value)
        txtPrice15.Text = VB6.Format(rsTreatment.Fields("Hon").Value, "Fixed")
        If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) Or ((Not objWkr.PatDoNotDealWithHygInc) And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST) Or (objWkr.PatDealsWithInsurance And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.DENTIST) And Not (objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.HYGIENIST)) Or intHandleInsurance = 1 Then
          txtCompensation15.Text = ""
        Else
          ' FKHon is formatted straight from the field rather than through DataKonv.IkkeNullTall,
          ' unlike the amount added to the totals above.
          txtCompensation15.Text = VB6.Format(rsTreatment.Fields("FKHon").Value, "Fixed")
        End If
      End If

      ' Runs only on the slot path, after the totals are updated and the slot is written, and
      ' writes back to the caller through ByRef. Since i is a Short, the counter cannot go past
      ' 32767.
      i = i + 1
    End If
  End Sub

End Class
