' Lays out one visit row from the rsVisit recordset on this report, either as a priced line in one
' of three fixed visit slots or as a text line under other information. Rows with a non-zero FKHon
' go into slot i and add to the running totals dblTotalCost, dblCompAmount and dblTotalComp. Rows
' where FKHon is zero only add text. The caller positions rsVisit on the row and owns both the
' slot counter and resetting the totals.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class rptFiKelaSV3SHS
	Inherits DataDynamics.ActiveReports.ActiveReport
	
	''' <summary>
	''' i is passed by reference so the caller's counter moves on with each filled slot. When i is
	''' above 3 the totals and images still change, but no slot text is written.
	''' </summary>
	Private Sub PrintVisit(ByRef i As Short)
        ' A FKHon value read through DataKonv.IkkeNullTall as zero sends the row to the free text
        ' instead of a slot.
        If DataKonv.IkkeNullTall(rsVisit.Fields("FKHon").Value) = 0 Then
            Dim pcsText As String
            Dim myDate As Date = CType(rsVisit.Fields("Dato").Value, Date)
            ' The line is the short date, TakstIDText, UtskTekst, two spaces, then Hon in VB6
            ' "Standard" format, which gives two decimals with thousands separators (1234.5 shows
            ' as 1,234.50 in an en-US culture).
            pcsText = myDate.ToString("d") & " " & DataKonv.IkkeNull(rsVisit.Fields("TakstIDText").Value) & " " & DataKonv.IkkeNull(rsVisit.Fields("UtskTekst").Value) & "  " & VB6.Format(DataKonv.IkkeNullTall(rsVisit.Fields("Hon").Value), "Standard")
            ' The first line is set directly so the text does not start with a line break. Later
            ' lines are joined with vbCrLf.
            If CStr(txtOtherInformation.text) = "" Then
                txtOtherInformation.text = pcsText
            Else
                txtOtherInformation.text = CStr(txtOtherInformation.text) & vbCrLf & pcsText
            End If
        Else
            ' The totals only build up for rows placed in slots. This method never resets them.
            dblTotalCost = dblTotalCost + DataKonv.IkkeNullTall(rsVisit.Fields("Hon").Value)
            dblCompAmount = dblCompAmount + DataKonv.IkkeNullTall(rsVisit.Fields("FKHon").Value)
            dblTotalComp = dblTotalComp + DataKonv.IkkeNullTall(rsVisit.Fields("FKHon2").Value)
            With Me.Detail
                Dim myDate As Date = CType(rsVisit.Fields("Dato").Value, Date)
                If i = 1 Then 'Tannbehandler er lik for alle av samme refnr eller regningsnr
                    'UPGRADE_WARNING: Couldn't resolve default property of object rsVisit!Dato.Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    txtVisitDate1.text = myDate.ToString("d")
                    txtVisitTeeth1.text = DataKonv.IkkeNull(rsVisit.Fields("Tann").Value)
                    ' Slot text prefers UtskTekst and falls back to Tekst when UtskTekst is
                    ' DBNull. The same choice repeats for slots 2 and 3.
                    If IsDBNull(rsVisit.Fields("UtskTekst").Value) Then
                        txtVisitText1.text = rsVisit.Fields("Tekst").Value
                    Else
                        txtVisitText1.text = rsVisit.Fields("UtskTekst").Value
                    End If
                    txtVisitMeasure1.text = DataKonv.IkkeNull(rsVisit.Fields("TakstIDText").Value)
                    txtVisitPrice1.text = VB6.Format(DataKonv.IkkeNullTall(rsVisit.Fields("Hon").Value), "Standard")
                    txtVisitCompensation1.text = VB6.Format(DataKonv.IkkeNullTall(rsVisit.Fields("FKHon").Value), "Standard")
                    ' ForhojdErs is tested as a Boolean. When it is false the initials box is left
                    ' as it was, not cleared.
                    If rsVisit.Fields("ForhojdErs").Value Then
                        txtVisitInitial1.text = Initials
                    End If
                ElseIf i = 2 Then
                    'UPGRADE_WARNING: Couldn't resolve default property of object rsVisit!Dato.Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    txtVisitDate2.text = myDate.ToString("d")
                    txtVisitTeeth2.text = DataKonv.IkkeNull(rsVisit.Fields("Tann").Value)
                    If IsDBNull(rsVisit.Fields("UtskTekst").Value) Then
                        txtVisitText2.text = rsVisit.Fields("Tekst").Value
                    Else
                        txtVisitText2.text = rsVisit.Fields("UtskTekst").Value
                    End If
                    txtVisitMeasure2.text = DataKonv.IkkeNull(rsVisit.Fields("TakstIDText").Value)
                    txtVisitPrice2.text = VB6.Format(DataKonv.IkkeNullTall(rsVisit.Fields("Hon").Value), "Standard")
                    txtVisitCompensation2.text = VB6.Format(DataKonv.IkkeNullTall(rsVisit.Fields("FKHon").Value), "Standard")
                    If rsVisit.Fields("ForhojdErs").Value Then
                        txtVisitInitial2.text = Initials
                    End If
                ElseIf i = 3 Then
                    'UPGRADE_WARNING: Couldn't resolve default property of object rsVisit!Dato.Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    txtVisitDate3.text = myDate.ToString("d")
                    txtVisitTeeth3.text = DataKonv.IkkeNull(rsVisit.Fields("Tann").Value)
                    If IsDBNull(rsVisit.Fields("UtskTekst").Value) Then
                        txtVisitText3.text = rsVisit.Fields("Tekst").Value
                    Else
                        txtVisitText3.text = rsVisit.Fields("UtskTekst").Value
                    End If
                    txtVisitMeasure3.text = DataKonv.IkkeNull(rsVisit.Fields("TakstIDText").Value)
                    txtVisitPrice3.text = VB6.Format(DataKonv.IkkeNullTall(rsVisit.Fields("Hon").Value), "Standard")
                    txtVisitCompensation3.text = VB6.Format(DataKonv.IkkeNullTall(rsVisit.Fields("FKHon").Value), "Standard")
                    If rsVisit.Fields("ForhojdErs").Value Then
                        txtVisitInitial3.text = Initials
                    End If
                End If
                ' The charge type is checked after the slot fill and does not depend on i. The
                ' values 3, 4 and 5 each show one image, and any other value shows none. Images
                ' are only ever made visible here, so one shown by an earlier row stays shown.
                Dim nChargeType As Double = DataKonv.IkkeNullTall(rsVisit.Fields("AdditionalCharge").Value)

                If nChargeType = 3 Then
                    'UPGRADE_WARNING: Couldn't resolve default property of object imgDivergent1.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                    imgDivergent1.Visible = True
                ElseIf nChargeType = 4 Then
                    'UPGRADE_WARNING: Couldn't resolve default property of object imgDivergent2.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                    imgDivergent2.Visible = True
                ElseIf nChargeType = 5 Then
                    'UPGRADE_WARNING: Couldn't resolve default property of object imgDivergent3.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                    imgDivergent3.Visible = True
                End If

            End With
            ' The counter moves only in this branch, so text-only rows use no slot. For example,
            ' starting at i = 1 with FKHon values 100, 0 and 50, the first row fills slot 1, the
            ' second becomes text, and the third fills slot 2.
            i = i + 1
        End If
    End Sub
End Class
