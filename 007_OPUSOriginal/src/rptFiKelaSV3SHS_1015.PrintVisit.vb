' Adds one visit record from rsVisit to the report. A visit whose FKHon is zero becomes a line of
' text in txtOtherInformation. Any other visit adds to the running totals dblTotalCost,
' dblCompAmount and dblTotalComp, and fills one of three numbered rows chosen by i. The counter i
' is passed ByRef and grows only when a visit takes the row path, so the caller's counter tracks
' the next free row. When i is above 3, the totals still grow but no row is filled.
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class rptFiKelaSV3SHS_1015
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub PrintVisit(ByRef i As Short)
        Dim txtTekst As String
        Dim d As Date

        ' A zero FKHon sends the visit to the free-text list instead of a row, and its amounts
        ' stay out of the totals.
        If DataKonv.IkkeNullTall(rsVisit.Fields("FKHon").Value) = 0 Then
            d = rsVisit.Fields("Dato").Value
            ' The "d" pattern is the current culture's short date.
            txtTekst = d.ToString("d") & " "
            txtTekst = txtTekst & DataKonv.IkkeNull(rsVisit.Fields("TakstIDText").Value) & " "
            txtTekst = txtTekst & DataKonv.IkkeNull(rsVisit.Fields("UtskTekst").Value) & "  "
            txtTekst = txtTekst & VB6.Format(DataKonv.IkkeNullTall(rsVisit.Fields("Hon").Value), "Standard")
            ' The first line is set as is; later ones are joined with vbNewLine so each visit
            ' stays on its own line.
            If txtOtherInformation.Text = "" Then
                txtOtherInformation.Text = txtTekst
            Else
                txtOtherInformation.Text = txtOtherInformation.Text & vbNewLine & txtTekst
            End If
        Else
            ' These fields keep summing across calls, so they include visits beyond the third row
            ' even though those get no row of their own.
            dblTotalCost = dblTotalCost + DataKonv.IkkeNullTall(rsVisit.Fields("Hon").Value)
            dblCompAmount = dblCompAmount + DataKonv.IkkeNullTall(rsVisit.Fields("FKHon").Value)
            dblTotalComp = dblTotalComp + DataKonv.IkkeNullTall(rsVisit.Fields("FKHon2").Value)

            With Me.Detail
                Dim d2 As Date = rsVisit.Fields("Dato").Value
                If i = 1 Then
                    txtVisitDate1.Text = d2.ToString("d")
                    txtVisitTeeth1.Text = DataKonv.IkkeNull(rsVisit.Fields("Tann").Value)
                    ' UtskTekst is shown when present; Tekst is used only when UtskTekst is
                    ' DBNull.
                    If IsDBNull(rsVisit.Fields("UtskTekst").Value) Then
                        txtVisitText1.Text = rsVisit.Fields("Tekst").Value
                    Else
                        txtVisitText1.Text = rsVisit.Fields("UtskTekst").Value
                    End If
                    txtVisitMeasure1.Text = DataKonv.IkkeNull(rsVisit.Fields("TakstIDText").Value)
                    txtVisitPrice1.Text = VB6.Format(DataKonv.IkkeNullTall(rsVisit.Fields("Hon").Value), "Standard")
                    txtVisitCompensation1.Text = VB6.Format(DataKonv.IkkeNullTall(rsVisit.Fields("FKHon").Value), "Standard")
                ElseIf i = 2 Then
                    txtVisitDate2.Text = d2.ToString("d")
                    txtVisitTeeth2.Text = DataKonv.IkkeNull(rsVisit.Fields("Tann").Value)
                    If IsDBNull(rsVisit.Fields("UtskTekst").Value) Then
                        txtVisitText2.Text = rsVisit.Fields("Tekst").Value
                    Else
                        txtVisitText2.Text = rsVisit.Fields("UtskTekst").Value
                    End If
                    txtVisitMeasure2.Text = DataKonv.IkkeNull(rsVisit.Fields("TakstIDText").Value)
                    txtVisitPrice2.Text = VB6.Format(DataKonv.IkkeNullTall(rsVisit.Fields("Hon").Value), "Standard")
                    txtVisitCompensation2.Text = VB6.Format(DataKonv.IkkeNullTall(rsVisit.Fields("FKHon").Value), "Standard")
                ElseIf i = 3 Then
                    txtVisitDate3.Text = d2.ToString("d")
                    txtVisitTeeth3.Text = DataKonv.IkkeNull(rsVisit.Fields("Tann").Value)
                    If IsDBNull(rsVisit.Fields("UtskTekst").Value) Then
                        txtVisitText3.Text = rsVisit.Fields("Tekst").Value
                    Else
                        txtVisitText3.Text = rsVisit.Fields("UtskTekst").Value
                    End If
                    txtVisitMeasure3.Text = DataKonv.IkkeNull(rsVisit.Fields("TakstIDText").Value)
                    txtVisitPrice3.Text = VB6.Format(DataKonv.IkkeNullTall(rsVisit.Fields("Hon").Value), "Standard")
                    txtVisitCompensation3.Text = VB6.Format(DataKonv.IkkeNullTall(rsVisit.Fields("FKHon").Value), "Standard")
                End If

                Dim intAddCharge As Double
                intAddCharge = DataKonv.IkkeNullTall(rsVisit.Fields("AdditionalCharge").Value)

                ' AdditionalCharge values 3, 4 and 5 show images 1, 2 and 3, whatever the value of
                ' i. Other values change nothing, and nothing here hides an image again, so one
                ' shown earlier stays visible.
                If intAddCharge = 3 Then
                    imgDivergent1.Visible = True
                ElseIf intAddCharge = 4 Then
                    imgDivergent2.Visible = True
                ElseIf intAddCharge = 5 Then
                    imgDivergent3.Visible = True
                End If
            End With

            ' For example, entering with i = 2 fills row 2 and leaves the caller with 3. A
            ' zero-FKHon visit leaves i unchanged.
            i = i + 1
        End If
    End Sub

End Class
