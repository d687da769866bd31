' Builds an installment plan for the agreement amount and fills the grid with one row per term:
' due date, opening balance, principal, interest, fee, term total and closing balance. It first
' checks the inputs, then fits the number of installments to the first and regular installment
' amounts. If the fitted count differs from the count text box, it writes the new count back and
' calls itself, so only the pass whose count already matches builds rows. Each row is also stored
' in arrspes and passed to AddRowToDS for the first table of ds. arrspes(AntTerm + 1) and the grid
' footers hold the totals, and the caption shows the nominal and compounded yearly rate.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frm_KjOrtBehAvtale
    Inherits OPUS.UI.General.frmBase

#Region "SetGrid2"

    Private Sub SettGrid2()
        Dim ii As Integer
        Dim i As Integer
        Dim fristot As Double

        Dim renteiordtot As Double
        Dim renteordtot As Double
        Dim gebyrtot As Double
        Dim hbel As Double
        Dim rente As Double
        Dim gebyr As Double
        Dim AntTerm As Short
        Dim AvdrHyppighet As Short
        Dim RenteFDag As Date
        Dim iMonths As Short

        ' Any runtime error, such as converting a non-numeric text box, is passed over and
        ' execution resumes at the next statement instead of raising.
        On Error Resume Next
        If bDisable Then Exit Sub
        ' Clears existing rows so each call, including the recursive one below, starts from an
        ' empty grid.
        TDBGrid.Delete(0, TDBGrid.RowCount)
        TDBGrid.SetDataBinding()
        ' All five inputs must be filled; otherwise the grid is left empty.
        If RentesatsT.Text <> "" And TermingebyrT.Text <> "" And AntAvdragT.Text <> "" And AvdrHyppighetT.Text <> "" And MndForfDatoT.Text <> "" Then
            If Not Stopp() Then
                Dim dAvtHon As Double
                dAvtHon = tAvtBel.Text

                ' A first installment larger than the whole amount is capped at the amount, the
                ' regular installment is zeroed and the count is forced to 2. The equality then
                ' sends the next test to its Else branch, which keeps AntTerm at 2.
                If Val(Termin1.Text) > dAvtHon Then Termin1.Text = dAvtHon : TerminA.Text = CStr(0) : AntAvdragT.Text = 2
                If Val(Termin1.Text) < dAvtHon Then
                    AntTerm = Val(AntAvdragT.Text)
                    fristot = Val(Termin1.Text)
                    Dim bFunnet As Boolean
                    i = 1
                    ' Adds regular installments after the first until one covers the rest.
                    ' Example: amount 1000, first 200, regular 300, count 5 gives 500, then 800,
                    ' then 300 >= 200 stops with i = 4. The count can only shrink, because the
                    ' loop never runs past the entered value.
                    Do While i < AntTerm And Not bFunnet
                        If Val(TerminA.Text) >= dAvtHon - fristot Then
                            'Siste termin er mindre enn gjennomsnittlig termin
                            bFunnet = True

                        Else
                            fristot = fristot + TerminA.Text
                        End If
                        i = i + 1
                    Loop
                    AntTerm = i
                Else
                    AntTerm = 2
                End If
                ' Writes the fitted count back and restarts. On the second pass the loop yields
                ' the same count, so the recursion stops there, and Exit Sub keeps this pass from
                ' building a second grid.
                If AntTerm <> Val(AntAvdragT.Text) Then
                    'Antall avdrag må endres
                    AntAvdragT.Text = CStr(AntTerm)
                    Call SettGrid2()
                    Exit Sub
                End If


                ii = 0
                fristot = 0
                renteiordtot = 0
                hbel = CDbl(RentesatsT.Text)
                gebyr = CDbl(TermingebyrT.Text)
                Dim ntAvdrag As Double

                If Val(Termin1.Text) > 0 Then
                    If CDbl(TerminA.Text) > Me.tAvtBel.Text / CType(Me.AntAvdragT.Text - 1, Short) Then
                        'Viss antall avdrag økes redusees siste avdrag i henhold til antall terminer
                        'siste termin
                    End If
                Else
                    ntAvdrag = TerminA.Text
                    'siste termin
                    Dim Terminer As Double
                    Terminer = Me.tAvtBel.Text / CType(Me.AntAvdragT.Text, Short)
                End If
                ' From here the count is read from the text box, which now agrees with the fitted
                ' value.
                AntTerm = Me.AntAvdragT.Text

                AvdrHyppighet = Me.AvdrHyppighetT.Text
                RenteFDag = Me.cboFDato.Value
                'Setter opp turn
                'Total avdragstid kombinert med tid mellom avdrag gir antall terminer
                Select Case AvdrHyppighet
                    ' Maps the frequency value to months between due dates: 1→12, 2→6, 3→4, 4→3,
                    ' 6→2 and 12→1. The value 5 and any other value fall back to 1 month.
                    Case 1
                        iMonths = 12
                    Case 2
                        iMonths = 6
                    Case 3
                        iMonths = 4
                    Case 4
                        iMonths = 3
                    Case 6
                        iMonths = 2
                    Case 12
                        iMonths = 1
                    Case 5
                        iMonths = 1
                    Case Else
                        iMonths = 1
                End Select
                ' Slots 1 to AntTerm hold the rows and AntTerm + 1 holds the totals; slot 0 is not
                ' used.
                ReDim arrspes(AntTerm + 1)
                ' Only an amount above zero counts as a first payment here.
                If Val(Termin1.Text) > 0 Then
                    'Kun renter på gjenstående saldo i starten !!
                    ii = 1
                    ' Row 1 is the first installment, dated at the chosen start date. The next
                    ' date is moved on by one period and then set to the fixed day of the month.
                    Dim iRow As Integer = TDBGrid.AddRows(1)
                    TDBGrid.Item(iRow, 1) = CStr(1)
                    arrspes(ii).Termin = 1 'Nummerering av rader
                    arrspes(ii).InvoiceDate = VB6.Format(RenteFDag, "Short Date") 'Fakturadato
                    TDBGrid.Item(iRow, 2) = VB6.Format(RenteFDag, "Short Date")
                    arrspes(ii).Forfall = VB6.Format(RenteFDag, "Short Date") 'Fakturadato
                    'Legger til en måned for hvert trinn
                    RenteFDag = DateAdd(DateInterval.Month, iMonths, RenteFDag)
                    'Deretter setter vi dag i måned lik terminfast
                    RenteFDag = DataKonv.MakeDate(CStr(Year(RenteFDag)), CStr(Month(RenteFDag)), MndForfDatoT.Text)
                    ' This opening balance comes from the Honorar text box, not from the agreement
                    ' amount.
                    TDBGrid.Item(iRow, 3) = VB6.Format(Me.Honorar.Text, "Standard")
                    arrspes(ii).StartSaldo = CDbl(Honorar.Text)
                    fristot = CDbl(Me.Termin1.Text)
                    renteiordtot = renteiordtot + fristot
                    TDBGrid.Item(iRow, 4) = VB6.Format(fristot, "Standard")
                    TDBGrid.Item(iRow, 9) = fristot
                    arrspes(ii).Avdrag = fristot
                    ' The /360*360 cancels, so the interest is the balance times rate/100 divided
                    ' by the frequency value. Example: amount 1000, 4 terms, 6%, frequency 4 gives
                    ' 750 × 0.06 / 4 = 11.25.
                    rente = (dAvtHon - dAvtHon / AntTerm) * hbel / 100 / 360 * 360 / AvdrHyppighet
                    TDBGrid.Item(iRow, 5) = VB6.Format(rente, "Standard")
                    arrspes(ii).Renter = rente
                    renteordtot = renteordtot + rente
                    TDBGrid.Item(iRow, 6) = VB6.Format(gebyr, "Standard")
                    arrspes(ii).Gebyr = gebyr
                    gebyrtot = gebyrtot + gebyr
                    TDBGrid.Item(iRow, 7) = VB6.Format(gebyr + fristot + rente, "Standard")
                    arrspes(ii).TerminBelop = gebyr + fristot + rente
                    TDBGrid.Item(iRow, 8) = VB6.Format(dAvtHon - dAvtHon / AntTerm, "Standard")
                    ' The closing balance follows the straight-line schedule (1000 − 250 = 750)
                    ' whatever the first installment was.
                    arrspes(ii).SluttSaldo = dAvtHon - dAvtHon / AntTerm
                    Me.ds.Tables(0).Rows.Clear()
                    ' Passes the term number, the date text and the unformatted amount kept in
                    ' column 9.
                    Call AddRowToDS(ii, TDBGrid.Item(iRow, 2), TDBGrid.Item(iRow, 9))
                    ' The loop below then starts at term 2.
                    ii = 2
                Else
                    'Ingen renter eller innbetaling i starten
                    dAvtHon = tAvtBel.Text
                    ds.Tables(0).Rows.Clear()
                    ii = 1
                End If

                For i = ii To AntTerm
                    Dim iRow As Integer = TDBGrid.AddRows(1)
                    Dim nAvdrag As Double
                    TDBGrid.Item(iRow, 1) = CStr(i)
                    arrspes(i).Termin = i 'Nummerering av rader
                    arrspes(i).InvoiceDate = VB6.Format(RenteFDag, "Short Date") 'Fakturadato
                    TDBGrid.Item(iRow, 2) = VB6.Format(RenteFDag, "Short Date")
                    arrspes(i).Forfall = VB6.Format(RenteFDag, "Short Date") 'Fakturadato
                    'Legger til en måned for hvert trinn
                    RenteFDag = DateAdd(DateInterval.Month, iMonths, RenteFDag)
                    ' Only reached when there is no first-installment row. The fixed day of the
                    ' month is applied once, and later dates keep that day through DateAdd, which
                    ' moves it to the month's last day when the month is shorter.
                    If i = 1 Then
                        'Settes til faktiske verdier og beregnes i fakt
                        'Deretter setter vi dag i måned lik terminfast
                        Dim iday As Short
                        iday = Me.MndForfDatoT.Text
                        Dim iDay2 As Short
                        iDay2 = DateAndTime.Day(Me.cboFDato.Value)
                        RenteFDag = DataKonv.MakeDate(CStr(Year(RenteFDag)), CStr(Month(RenteFDag)), MndForfDatoT.Text)
                    End If
                    ' renteiordtot is the running total of principal, so this is the amount left.
                    ' The grid shows it truncated to an integer, while arrspes keeps the exact
                    ' value.
                    TDBGrid.Item(iRow, 3) = CStr(Int(dAvtHon - renteiordtot))
                    arrspes(i).StartSaldo = dAvtHon - renteiordtot
                    ' Every term except the last uses the regular installment. If that is zero,
                    ' the rest after the first installment is spread evenly; with no first
                    ' installment, the integer share is used. The last term takes whatever
                    ' remains, so 1000 over 3 terms gives 333, 333, 334.
                    If i < AntTerm Then
                        If Val(Termin1.Text) > 0 Then
                            If Val(TerminA.Text) > 0 Then
                                nAvdrag = TerminA.Text
                            Else
                                nAvdrag = (CDbl(Me.tAvtBel.Text) - CDbl(Me.Termin1.Text)) / (AntTerm - 1)
                            End If
                        Else
                            nAvdrag = Int(dAvtHon / AntTerm)
                        End If

                    Else
                        'Siste avdrag
                        nAvdrag = dAvtHon - renteiordtot
                    End If
                    ' Rounding before the amount is added to the running total keeps the last
                    ' row's remainder in whole cents.
                    nAvdrag = System.Math.Round(nAvdrag, 2)
                    renteiordtot = renteiordtot + nAvdrag
                    TDBGrid.Item(iRow, 4) = CStr(Format(nAvdrag, "Standard"))
                    TDBGrid.Item(iRow, 9) = nAvdrag
                    arrspes(i).Avdrag = nAvdrag
                    ' Interest uses the straight-line balance before term i, not the actual
                    ' principal paid so far.
                    rente = (dAvtHon - dAvtHon / AntTerm * (i - 1)) * hbel / 100 / 360 * 360 / AvdrHyppighet
                    TDBGrid.Item(iRow, 5) = CStr(VB6.Format(rente, "Standard"))
                    arrspes(i).Renter = rente
                    renteordtot = renteordtot + rente
                    TDBGrid.Item(iRow, 6) = CStr(VB6.Format(gebyr, "Standard"))
                    arrspes(i).Gebyr = gebyr
                    gebyrtot = gebyrtot + gebyr
                    TDBGrid.Item(iRow, 7) = CStr(VB6.Format(gebyr + nAvdrag + rente, "Standard"))
                    arrspes(i).TerminBelop = gebyr + nAvdrag + rente
                    ' The closing balance is amount × (1 − i/AntTerm) and reaches zero on the last
                    ' row.
                    TDBGrid.Item(iRow, 8) = VB6.Format(dAvtHon - dAvtHon / AntTerm * i, "Standard")
                    arrspes(i).SluttSaldo = dAvtHon - dAvtHon / AntTerm * i
                    Call AddRowToDS(i, TDBGrid.Item(iRow, 2), TDBGrid.Item(iRow, 9))
                Next i
                'Totalavdrag
                Dim TotAvdrag As Double
                ' Because the last row takes the remainder, this total equals the agreement
                ' amount.
                TotAvdrag = renteiordtot
                TDBGrid.Columns(1).FooterText = LoadResString(2877)
                TDBGrid.Columns(4).FooterText = VB6.Format(TotAvdrag, "Standard")
                arrspes(AntTerm + 1).Avdrag = TotAvdrag
                TDBGrid.Columns(5).FooterText = VB6.Format(renteordtot, "Standard")
                arrspes(AntTerm + 1).Renter = renteordtot
                TDBGrid.Columns(6).FooterText = VB6.Format(gebyrtot, "Standard")
                arrspes(AntTerm + 1).Gebyr = gebyrtot
                TDBGrid.Columns(7).FooterText = VB6.Format(TotAvdrag + renteordtot + gebyrtot, "Standard")
                arrspes(AntTerm + 1).TerminBelop = TotAvdrag + renteordtot + gebyrtot
                ' The bracketed figure is the rate compounded over the frequency value. Example:
                ' 6% with frequency 4 gives (1.015^4 − 1) × 100 ≈ 6.14.
                TDBGrid.Caption = LoadResString(6004) & " " & Format(hbel, "Standard") & " - " & LoadResString(6005) & " (" & LoadResString(6006) & ")" & Format((((1 + hbel / (100 * AvdrHyppighet)) ^ AvdrHyppighet) - 1) * 100, "Standard")
            End If
        End If

    End Sub

#End Region

End Class
