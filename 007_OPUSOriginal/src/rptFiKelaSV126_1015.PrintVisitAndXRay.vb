' Fills the report's detail section with up to three visit rows from rsVisit and two X-ray rows
' from rsXRay, always taken from the recordset's current record. Each call also adds that record's
' Hon, FKHon and FKHon2 into the running totals dblTotalCost, dblCompAmount and dblTotalComp. The
' caller owns a slot counter passed by reference. Each call fills the slot matching the counter
' and then increments it, so the caller must position the recordset before each call and
' successive calls fill the slots in order. Both printers take their displayed date from
' TreatDateOrOriginalDate.
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class rptFiKelaSV126_1015
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region " Public variables "

#End Region


#Region " Print visits "

    ''' <summary>
    ''' Fills visit slot i (1 to 3) and then increments i. With any other value of i, no slot text
    ''' is written, but the totals still grow and the divergence images can still be shown.
    ''' </summary>
    Private Sub PrintVisit(ByRef i As Short)

        ' Totals are added before the slot test, so every record counts toward them, including
        ' records that have no slot.
        dblTotalCost = dblTotalCost + IkkeNullTall(rsVisit.Fields("Hon").Value)
        dblCompAmount = dblCompAmount + IkkeNullTall(rsVisit.Fields("FKHon").Value)
        dblTotalComp = dblTotalComp + IkkeNullTall(rsVisit.Fields("FKHon2").Value)

        With Detail

            Dim dtm As DateTime = TreatDateOrOriginalDate(rsVisit.Fields("Dato").Value, rsVisit.Fields("BehDato").Value)


            If i = 1 Then   'Visit 1

                txtVisitDate1.Text = dtm.ToString("d")
                txtVisitTeeth1.Text = CStr(IkkeNull(rsVisit.Fields("Tann").Value))
                ' The printed text is UtskTekst when that field holds a value, and falls back to
                ' Tekst when UtskTekst is DBNull.
                If IsDBNull(rsVisit.Fields("UtskTekst").Value) Then
                    txtVisitText1.Text = rsVisit.Fields("Tekst").Value
                Else
                    txtVisitText1.Text = rsVisit.Fields("UtskTekst").Value
                End If
                txtVisitMeasure1.Text = CStr(IkkeNull(rsVisit.Fields("TakstIDText").Value))
                txtVisitPrice1.Text = VB6.Format(IkkeNullTall(rsVisit.Fields("Hon").Value), "Standard")
                ' Not binds tighter than And, which binds tighter than Or, so the compensation box
                ' is blanked in any of four cases. These are insurance with Engangsstønad,
                ' PatDoNotDealWithHygInc false with Helsesøster, insurance with any other employee
                ' type, or intHandleInsurance = 1. Example: a Helsesøster, with both insurance
                ' flags true and intHandleInsurance 0, fails all four cases, so FKHon is printed.
                If objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Engangsstønad Or _
                    Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Helsesøster Or _
                    objWkr.PatDealsWithInsurance And Not objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Engangsstønad And _
                    Not objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Helsesøster Or intHandleInsurance = 1 Then
                    txtVisitCompensation1.Text = ""
                Else
                    txtVisitCompensation1.Text = VB6.Format(IkkeNullTall(rsVisit.Fields("FKHon").Value), "Standard")
                End If
                ' ForhojdErs is used directly as a Boolean. When it is false, the initials box is
                ' not written at all, so it keeps whatever text it already had.
                If rsVisit.Fields("ForhojdErs").Value Then
                    txtVisitInitial1.Text = Initials
                End If

            ElseIf i = 2 Then    'Visit 2

                txtVisitDate2.Text = dtm.ToString("d")
                txtVisitTeeth2.Text = CStr(IkkeNull(rsVisit.Fields("Tann").Value))
                If IsDBNull(rsVisit.Fields("UtskTekst").Value) Then
                    txtVisitText2.Text = rsVisit.Fields("Tekst").Value
                Else
                    txtVisitText2.Text = rsVisit.Fields("UtskTekst").Value
                End If
                txtVisitMeasure2.Text = CStr(IkkeNull(rsVisit.Fields("TakstIDText").Value))
                txtVisitPrice2.Text = VB6.Format(IkkeNullTall(rsVisit.Fields("Hon").Value), "Standard")
                ' Same blanking rule as slot 1, applied to the second compensation box.
                If objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Engangsstønad Or _
                    Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Helsesøster Or _
                    objWkr.PatDealsWithInsurance And Not objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Engangsstønad And _
                    Not objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Helsesøster Or intHandleInsurance = 1 Then
                    txtVisitCompensation2.Text = ""
                Else
                    txtVisitCompensation2.Text = VB6.Format(IkkeNullTall(rsVisit.Fields("FKHon").Value), "Standard")
                End If
                If rsVisit.Fields("ForhojdErs").Value Then
                    txtVisitInitial2.Text = Initials
                End If

            ElseIf i = 3 Then    'Visit 3

                txtVisitDate3.Text = dtm.ToString("d")
                txtVisitTeeth3.Text = CStr(IkkeNull(rsVisit.Fields("Tann").Value))
                If IsDBNull(rsVisit.Fields("UtskTekst").Value) Then
                    txtVisitText3.Text = rsVisit.Fields("Tekst").Value
                Else
                    txtVisitText3.Text = rsVisit.Fields("UtskTekst").Value
                End If
                txtVisitMeasure3.Text = CStr(IkkeNull(rsVisit.Fields("TakstIDText").Value))
                txtVisitPrice3.Text = VB6.Format(IkkeNullTall(rsVisit.Fields("Hon").Value), "Standard")
                ' Same blanking rule as slot 1, applied to the third compensation box.
                If objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Engangsstønad Or _
                    Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Helsesøster Or _
                    objWkr.PatDealsWithInsurance And Not objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Engangsstønad And _
                    Not objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Helsesøster Or intHandleInsurance = 1 Then
                    txtVisitCompensation3.Text = ""
                Else
                    txtVisitCompensation3.Text = VB6.Format(IkkeNullTall(rsVisit.Fields("FKHon").Value), "Standard")
                End If
                If rsVisit.Fields("ForhojdErs").Value Then
                    txtVisitInitial3.Text = Initials
                End If

            End If

            ' AdditionalCharge values 3, 4 and 5 each reveal one image, and other values change
            ' nothing. Images are only ever set visible here, never hidden, so an image shown by
            ' one call stays visible through later calls.
            Dim dblDivergent As Double = IkkeNullTall(rsVisit.Fields("AdditionalCharge").Value)

            If dblDivergent = 3 Then
                imgDivergent1.Visible = True
            ElseIf dblDivergent = 4 Then
                imgDivergent2.Visible = True
            ElseIf dblDivergent = 5 Then
                imgDivergent3.Visible = True
            End If

        End With


        'Increase counter
        i = i + 1

    End Sub

#End Region


#Region " Print xrays "

    ''' <summary>
    ''' Fills X-ray slot i (1 or 2), then increments i, and returns this record's FKHon through
    ''' dblComp. The totals grow for every call, even when i is outside 1 to 2.
    ''' </summary>
    Private Sub PrintXRay(ByRef i As Short, ByRef dblComp As Double)

        ' The reset makes dblComp carry only the current record's FKHon rather than a sum across
        ' calls.
        dblComp = 0
        dblTotalCost = dblTotalCost + IkkeNullTall(rsXRay.Fields("Hon").Value)
        dblCompAmount = dblCompAmount + IkkeNullTall(rsXRay.Fields("FKHon").Value)
        dblTotalComp = dblTotalComp + IkkeNullTall(rsXRay.Fields("FKHon2").Value)

        With Detail

            Dim dtm As DateTime = TreatDateOrOriginalDate(rsXRay.Fields("Dato").Value, rsXRay.Fields("BehDato").Value)

            If i = 1 Then

                txtDateUS1.Text = dtm.ToString("d")
                ' When RefDato holds a value, it is printed as a second date, reusing dtm.
                ' Otherwise the box is cleared, so a stale date from an earlier record cannot
                ' remain.
                If Not IsDBNull(rsXRay.Fields("RefDato").Value) Then
                    dtm = rsXRay.Fields("RefDato").Value
                    txtDateOrdUS1.Text = dtm.ToString("d")
                Else
                    txtDateOrdUS1.Text = ""
                End If
                ' Tann and the text share one box, joined by a space, so "16" and "X" give "16 X".
                ' Trim drops the stray space when one side is empty.
                txtTextUs1.Text = CStr(IkkeNull(rsXRay.Fields("Tann").Value))
                If IsDBNull(rsXRay.Fields("UtskTekst").Value) Then
                    txtTextUs1.Text = Trim(txtTextUs1.Text & " " & rsXRay.Fields("Tekst").Value)
                Else
                    txtTextUs1.Text = Trim(txtTextUs1.Text & " " & rsXRay.Fields("UtskTekst").Value)
                End If
                txtMeasureUS1.Text = CStr(IkkeNull(rsXRay.Fields("TakstIDText").Value))
                txtUSCost1.Text = VB6.Format(IkkeNullTall(rsXRay.Fields("Hon").Value), "Standard")

            ElseIf i = 2 Then

                txtDateUS2.Text = dtm.ToString("d")
                If Not IsDBNull(rsXRay.Fields("RefDato").Value) Then
                    dtm = rsXRay.Fields("RefDato").Value
                    txtDateOrdUS2.Text = dtm.ToString("d")
                Else
                    txtDateOrdUS2.Text = ""
                End If
                txtTextUs2.Text = CStr(IkkeNull(rsXRay.Fields("Tann").Value))
                If IsDBNull(rsXRay.Fields("UtskTekst").Value) Then
                    txtTextUs2.Text = Trim(txtTextUs2.Text & " " & rsXRay.Fields("Tekst").Value)
                Else
                    txtTextUs2.Text = Trim(txtTextUs2.Text & " " & rsXRay.Fields("UtskTekst").Value)
                End If
                txtMeasureUS2.Text = CStr(IkkeNull(rsXRay.Fields("TakstIDText").Value))
                txtUSCost2.Text = VB6.Format(IkkeNullTall(rsXRay.Fields("Hon").Value), "Standard")

            End If

            ' The FKHon value is taken regardless of slot, so it is set even when no slot was
            ' filled.
            dblComp = dblComp + IkkeNullTall(rsXRay.Fields("FKHon").Value)

        End With

        'Increase counter
        i = i + 1

    End Sub

#End Region


    ''' <summary>
    ''' Returns pDato unless pBehDato holds a value on a different calendar day, in which case
    ''' pBehDato wins. Example: a Dato one day later than BehDato returns BehDato, while both on the
    ''' same day at different hours returns Dato.
    ''' </summary>
    Private Function TreatDateOrOriginalDate(ByVal pDato As Object, ByVal pBehDato As Object) As DateTime
        Dim dtm As DateTime
        If IsDBNull(pBehDato) = True Then

            dtm = pDato

        Else
            ' Both values are parsed from their string form and compared by .Date only, so time of
            ' day never decides the outcome.
            Dim dtmtTret As DateTime = DateTime.Parse(pDato.ToString())
            Dim dtmOriginal As DateTime = DateTime.Parse(pBehDato.ToString())

            If dtmtTret.Date <> dtmOriginal.Date Then
                ' The whole pBehDato value is returned, time included, not only its date part.
                dtm = pBehDato
            Else
                dtm = pDato
            End If
        End If
        Return dtm
    End Function


End Class
