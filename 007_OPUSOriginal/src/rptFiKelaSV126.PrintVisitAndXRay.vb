' Fills the report's detail rows with up to three treatment visits and two X-ray entries, taken
' from the current records of rsVisit and rsXRay, and adds each record's fee fields to the shared
' running totals. The caller passes a row counter by reference. Each print method writes into the
' controls for that row and then increments the counter, so successive calls fill successive rows.
' A counter past the last row fills no text boxes, but the totals still grow and the counter still
' advances. Both methods choose the printed date through TreatDateOrOriginalDate.
Imports System.Windows.Forms
Imports DataDynamics.ActiveReports 
Imports DataDynamics.ActiveReports.Document 
Imports OPUS.Data
Imports OPUS.Main.ToothTreat
Imports OPUS.Type
Imports OPUS.Main
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support

Partial Public Class rptFiKelaSV126
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Uses the current rsVisit record and writes into visit row i (1 to 3). i is ByRef so the
    ''' caller's counter moves on to the next row.
    ''' </summary>
    Private Sub PrintVisit(ByRef i As Short)

        ' These sums run on every call, whatever i is, so they cover every visit record passed in,
        ' not only the ones with a visible row.
        dblTotalCost = dblTotalCost + IkkeNullTall(rsVisit.Fields("Hon").Value)
        dblCompAmount = dblCompAmount + IkkeNullTall(rsVisit.Fields("FKHon").Value)
        dblTotalComp = dblTotalComp + IkkeNullTall(rsVisit.Fields("FKHon2").Value)

        With Detail

            'må finne riktig dato som skal benyttes
            Dim datToUse As Date = TreatDateOrOriginalDate(rsVisit.Fields("Dato").Value, rsVisit.Fields("BehDato").Value)

            If i = 1 Then
                Me.txtVisitDate1.Text = datToUse.ToString("d")
                Me.txtVisitTeeth1.Text = IkkeNull(rsVisit.Fields("Tann").Value)
                ' UtskTekst, when not null, replaces Tekst as the printed description.
                If IsDBNull(rsVisit.Fields("UtskTekst").Value) Then
                    Me.txtVisitText1.Text = rsVisit.Fields("Tekst").Value
                Else
                    Me.txtVisitText1.Text = rsVisit.Fields("UtskTekst").Value
                End If
                Me.txtVisitMeasure1.Text = IkkeNull(rsVisit.Fields("TakstIDText").Value)
                Me.txtVisitPrice1.Text = VB6.Format(IkkeNullTall(rsVisit.Fields("Hon").Value), "Standard")

                ' Compensation is left blank if any of these holds: insurance is handled and the
                ' employee is a Tannlege; PatDoNotDealWithHygInc is off and the employee is a
                ' Tannpleier; insurance is handled and the employee is neither of those two types;
                ' or intHandleInsurance is 1. Otherwise FKHon is printed. VB And/Or do not
                ' short-circuit, so every operand is evaluated.
                If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = EmployeeType.Tannlege) Or (Not (objWkr.PatDoNotDealWithHygInc) And objWkr.Employee.EmployeeType = EmployeeType.Tannpleier) Or (objWkr.PatDealsWithInsurance And (Not objWkr.Employee.EmployeeType = EmployeeType.Tannlege) And (Not objWkr.Employee.EmployeeType = EmployeeType.Tannpleier)) Or intHandleInsurance = 1 Then
                    Me.txtVisitCompensation1.Text = ""
                Else
                    Me.txtVisitCompensation1.Text = VB6.Format(IkkeNullTall(rsVisit.Fields("FKHon").Value), "Standard")
                End If

                ' When ForhojdErs converts to True, the row is marked with the report's Initials.
                ' Otherwise the box is left as it was.
                If CBool(rsVisit.Fields("ForhojdErs").Value) Then
                    Me.txtVisitInitial1.Text = Me.Initials
                End If
            ElseIf i = 2 Then
                Me.txtVisitDate2.Text = datToUse.ToString("d")
                Me.txtVisitTeeth2.Text = IkkeNull(rsVisit.Fields("Tann").Value)
                If IsDBNull(rsVisit.Fields("UtskTekst").Value) Then
                    Me.txtVisitText2.Text = rsVisit.Fields("Tekst").Value
                Else
                    Me.txtVisitText2.Text = rsVisit.Fields("UtskTekst").Value
                End If
                Me.txtVisitMeasure2.Text = IkkeNull(rsVisit.Fields("TakstIDText").Value)
                Me.txtVisitPrice2.Text = VB6.Format(IkkeNullTall(rsVisit.Fields("Hon").Value), "Standard")

                If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = EmployeeType.Tannlege) Or (Not (objWkr.PatDoNotDealWithHygInc) And objWkr.Employee.EmployeeType = EmployeeType.Tannpleier) Or (objWkr.PatDealsWithInsurance And (Not objWkr.Employee.EmployeeType = EmployeeType.Tannlege) And (Not objWkr.Employee.EmployeeType = EmployeeType.Tannpleier)) Or intHandleInsurance = 1 Then
                    Me.txtVisitCompensation2.Text = ""
                Else
                    Me.txtVisitCompensation2.Text = VB6.Format(IkkeNullTall(rsVisit.Fields("FKHon").Value), "Standard")
                End If

                If CBool(rsVisit.Fields("ForhojdErs").Value) Then
                    Me.txtVisitInitial2.Text = Me.Initials
                End If
            ElseIf i = 3 Then
                Me.txtVisitDate3.Text = datToUse.ToString("d")
                Me.txtVisitTeeth3.Text = IkkeNull(rsVisit.Fields("Tann").Value)
                If IsDBNull(rsVisit.Fields("UtskTekst").Value) Then
                    Me.txtVisitText3.Text = rsVisit.Fields("Tekst").Value
                Else
                    Me.txtVisitText3.Text = rsVisit.Fields("UtskTekst").Value
                End If
                Me.txtVisitMeasure3.Text = IkkeNull(rsVisit.Fields("TakstIDText").Value)
                Me.txtVisitPrice3.Text = VB6.Format(IkkeNullTall(rsVisit.Fields("Hon").Value), "Standard")

                If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = EmployeeType.Tannlege) Or (Not (objWkr.PatDoNotDealWithHygInc) And objWkr.Employee.EmployeeType = EmployeeType.Tannpleier) Or (objWkr.PatDealsWithInsurance And (Not objWkr.Employee.EmployeeType = EmployeeType.Tannlege) And (Not objWkr.Employee.EmployeeType = EmployeeType.Tannpleier)) Or intHandleInsurance = 1 Then
                    Me.txtVisitCompensation3.Text = ""
                Else
                    Me.txtVisitCompensation3.Text = VB6.Format(IkkeNullTall(rsVisit.Fields("FKHon").Value), "Standard")
                End If

                If CBool(rsVisit.Fields("ForhojdErs").Value) Then
                    Me.txtVisitInitial3.Text = Me.Initials
                End If
            End If

            ' The image depends on AdditionalCharge alone, not on the row slot. For example, a
            ' value of 4 shows imgDivergent2 even while row 1 is being filled. Any other value
            ' changes no image. This method only ever makes images visible and never hides them.
            Select Case IkkeNullTall(Me.rsVisit.Fields("AdditionalCharge").Value)
                Case 3
                    Me.imgDivergent1.Visible = True
                Case 4
                    Me.imgDivergent2.Visible = True
                Case 5
                    Me.imgDivergent3.Visible = True
            End Select

            i = i + 1

        End With

    End Sub 'PrintVisit

    ''' <summary>
    ''' Works like PrintVisit but has two X-ray rows. It also hands back this record's FKHon through
    ''' dblComp.
    ''' </summary>
    Private Sub PrintXRay(ByRef i As Short, ByRef dblComp As Double)

        ' Reset first, so dblComp holds only the current record's amount and not a value from an
        ' earlier call.
        dblComp = 0

        dblTotalCost = dblTotalCost + IkkeNullTall(rsXRay.Fields("Hon").Value)
        dblCompAmount = dblCompAmount + IkkeNullTall(rsXRay.Fields("FKHon").Value)
        dblTotalComp = dblTotalComp + IkkeNullTall(rsXRay.Fields("FKHon2").Value)

        With Detail

            'må finne riktig dato som skal benyttes
            Dim datToUse As Date = TreatDateOrOriginalDate(rsXRay.Fields("Dato").Value, rsXRay.Fields("BehDato").Value)

            If i = 1 Then
                Me.txtDateUS1.Text = datToUse.ToString("d")
                ' RefDato, when present, fills the second date box. datToUse is reused for it
                ' after the first date has already been written.
                If Not IsDBNull(rsXRay.Fields("RefDato").Value) Then
                    datToUse = rsXRay.Fields("RefDato").Value
                    Me.txtDateOrdUS1.Text = datToUse.ToString("d")
                Else
                    Me.txtDateOrdUS1.Text = ""
                End If
                ' Builds "Tann description" in one box. Trim drops the joining space when Tann is
                ' empty, so an empty Tann with Tekst "Bitewing" prints "Bitewing".
                Me.txtTextUs1.Text = IkkeNull(rsXRay.Fields("Tann").Value)
                If IsDBNull(rsXRay.Fields("UtskTekst").Value) Then
                    Me.txtTextUs1.Text = Trim(Me.txtTextUs1.Text & " " & rsXRay.Fields("Tekst").Value)
                Else
                    Me.txtTextUs1.Text = Trim(Me.txtTextUs1.Text & " " & rsXRay.Fields("UtskTekst").Value)
                End If
                Me.txtMeasureUS1.Text = IkkeNull(rsXRay.Fields("TakstIDText").Value)
                Me.txtUSCost1.Text = VB6.Format(IkkeNullTall(rsXRay.Fields("Hon").Value), "Standard")

            ElseIf i = 2 Then
                Me.txtDateUS2.Text = datToUse.ToString("d")
                If Not IsDBNull(rsXRay.Fields("RefDato").Value) Then
                    datToUse = rsXRay.Fields("RefDato").Value
                    Me.txtDateOrdUS2.Text = datToUse.ToString("d")
                Else
                    Me.txtDateOrdUS2.Text = ""
                End If
                Me.txtTextUs2.Text = IkkeNull(rsXRay.Fields("Tann").Value)
                If IsDBNull(rsXRay.Fields("UtskTekst").Value) Then
                    Me.txtTextUs2.Text = Trim(Me.txtTextUs2.Text & " " & rsXRay.Fields("Tekst").Value)
                Else
                    Me.txtTextUs2.Text = Trim(Me.txtTextUs2.Text & " " & rsXRay.Fields("UtskTekst").Value)
                End If
                Me.txtMeasureUS2.Text = IkkeNull(rsXRay.Fields("TakstIDText").Value)

                Me.txtUSCost2.Text = VB6.Format(IkkeNullTall(rsXRay.Fields("Hon").Value), "Standard")

            End If

            ' Set outside the row branches, so a third X-ray with no row still reports its FKHon
            ' to the caller.
            dblComp = dblComp + IkkeNullTall(rsXRay.Fields("FKHon").Value)

            ' Advances the caller's counter. With only two rows, a call with i at 3 or higher
            ' prints nothing more.
            i = i + 1

        End With

    End Sub 'PrintXRay

    ''' <summary>
    ''' Metode som ser på dato i en behandling, og vurderer om original dato skal benyttes i utskrift. 
    ''' </summary>
    Private Function TreatDateOrOriginalDate(ByVal pDato As Object, ByVal pBehDato As Object) As Date
        ' If pBehDato is null, pDato is returned unchanged. Otherwise both values are turned into
        ' strings, parsed back with the current culture, and compared by calendar day only.
        ' Example: pDato on day 10 at 14:00 and pBehDato on day 10 count as the same day, so pDato
        ' is returned. If pBehDato falls on day 2, pBehDato is returned.
        Dim datToUse As Date
        If IsDBNull(pBehDato) Then
            datToUse = pDato
        Else
            Dim datFakturert As Date = DateTime.Parse(pDato.ToString)
            Dim datOriginal As Date = DateTime.Parse(pBehDato.ToString)
            If DateTime.Compare(datFakturert.Date, datOriginal.Date) <> 0 Then
                ' Returns the original object converted to Date, not the parsed copy. Any time
                ' part it carries is therefore kept.
                datToUse = pBehDato
            Else
                datToUse = pDato
            End If
        End If
        Return datToUse
    End Function

End Class
