' Builds a repayment plan for one Betaling record and saves it as one Betaling row and one Journal
' row per installment, plus summary Journal rows, inside a single transaction. Load adds the nine
' grid columns, sets them up and, for an existing ID, fills the input boxes through SettData.
' Every edit then calls Settgrid, which checks the inputs with Stopp, rebuilds the grid and
' totals, and enables OK only after a full successful pass. OKPB_Click reads the amounts and dates
' back from the grid rows, so the grid must match the current inputs when OK is pressed. The
' form's behaviour is set by ID, KjOrt, Tag ("Fakt1"/"Fakt2") and the caller's RefForm.
Imports OPUS.UI.General
Imports OPUS.UI.General.ButtonItems
Imports OPUS.Global
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class BetAvt
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Lines supplied by the caller; when non-empty, OKPB_Click writes them as Journal rows through
    ''' SkapaMomsLinjer inside the same transaction as the plan.
    ''' </summary>
    Public MomsLinjerForAvbetalning As List(Of MomsLinje)
    ''' <summary>
    ''' Recordset supplied by the caller that SkapaMomsLinjer appends to; it must be open and
    ''' updatable before OK is pressed if MomsLinjerForAvbetalning has items.
    ''' </summary>
    Public DSJr As ADODB.Recordset
    ''' <summary>
    ''' Grid column indexes in display order; IniTDbGrid sets captions by the same positions 0–8, so
    ''' a new member must be added in both places.
    ''' </summary>
    Private Enum Cols
        colTermin
        colForfall
        colStartsaldo
        colAvdrag
        colRenter
        colBetAvtGebyr
        colTermingebyr
        colTerminbelop
        colSluttsaldo
    End Enum
    ''' <summary>
    ''' Betaling ID the plan is saved against, either copied from ID or obtained from
    ''' RefForm.FakturaReg when ID is -1.
    ''' </summary>
    Private lngBetID As Integer
    ''' <summary>
    ''' -1 means a new record that is registered when OK is pressed; a value above 0 makes Load read
    ''' the existing record through SettData.
    ''' </summary>
    Public ID As Integer
    ''' <summary>
    ''' When set, Load makes the amount box editable and forces Tag to "Fakt1", and OKPB_Click takes
    ''' the ID from FakturaReg's return value and writes the edited amount back to the record and
    ''' its Kode 22000 Journal text.
    ''' </summary>
    Public KjOrt As Boolean
    ''' <summary>
    ''' Becomes True only at the end of Load, so the date assignments made while loading do not
    ''' start a recalculation.
    ''' </summary>
    Private bLoaded As Boolean
    ''' <summary>
    ''' Each input box recalculates the plan on every keystroke; errors, including overflow from
    ''' CShort in Stopp on very large numbers, are reported through VisErr and not thrown further.
    ''' </summary>
    Private Sub AntAvdragT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AntAvdragT.TextChanged
        Try
            Settgrid()
        Catch ex As Exception
            VisErr(Me, ex, "BetAvt.AntAvdragT_TextChanged")
        End Try
    End Sub
    Private Sub AvdrHyppighetT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvdrHyppighetT.TextChanged
        Try
            Settgrid()
        Catch ex As Exception
            VisErr(Me, ex, "BetAvt.AvdrHyppighetT_TextChanged")
        End Try
    End Sub
    ''' <summary>
    ''' Moves focus to the interest rate box each time the form is activated, not only the first
    ''' time.
    ''' </summary>
    Private Sub BetAvt_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        Try
            RentesatsT.Select()
        Catch ex As Exception
            VisErr(Me, ex, "BetAvt_Activated")
        End Try
    End Sub

    ''' <summary>
    ''' Needs the nine columns that Load adds first; it sets a fixed width of 68 for each column,
    ''' sets captions from resources and alignment, and turns off every user edit, sort, select and
    ''' move so the grid is display-only.
    ''' </summary>
    Private Sub IniTDbGrid()
        With TDBGrid
            .RecordSelectors = False
            .ColumnHeaders = True
            .ColumnFooters = True
            .Splits(0).FooterStyle.BackColor = Color.White
            .Splits(0).AlternatingRowStyle = True
            .Splits(0).ExtendRightColumn = True
            .Splits(0).ColumnCaptionHeight = 34
            .AllowAddNew = False
            .AllowSort = False
            .AllowRowSelect = False
            .AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
            .AllowColSelect = False
            .AllowColMove = False
            .FetchRowStyles = True
            ' Column 1 is left-aligned and all others right-aligned, matching a text value in
            ' column 1 and numbers elsewhere.
            For i As Integer = 0 To 8
                .Splits(0).DisplayColumns(i).Width = 68
                Select Case i
                    Case 0
                        .Splits(0).DisplayColumns(i).DataColumn.Caption = LoadResString(2858)
                        .Splits(0).DisplayColumns(i).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    Case 1
                        .Splits(0).DisplayColumns(i).DataColumn.Caption = LoadResString(2859)
                        .Splits(0).DisplayColumns(i).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                    Case 2
                        .Splits(0).DisplayColumns(i).DataColumn.Caption = LoadResString(2860)
                        .Splits(0).DisplayColumns(i).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    Case 3
                        .Splits(0).DisplayColumns(i).DataColumn.Caption = LoadResString(2861)
                        .Splits(0).DisplayColumns(i).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    Case 4
                        .Splits(0).DisplayColumns(i).DataColumn.Caption = LoadResString(2862)
                        .Splits(0).DisplayColumns(i).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    Case 5
                        .Splits(0).DisplayColumns(i).DataColumn.Caption = LoadResString(2866)
                        .Splits(0).DisplayColumns(i).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    Case 6
                        .Splits(0).DisplayColumns(i).DataColumn.Caption = LoadResString(2863)
                        .Splits(0).DisplayColumns(i).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    Case 7
                        .Splits(0).DisplayColumns(i).DataColumn.Caption = LoadResString(2864)
                        .Splits(0).DisplayColumns(i).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    Case 8
                        .Splits(0).DisplayColumns(i).DataColumn.Caption = LoadResString(2865)
                        .Splits(0).DisplayColumns(i).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                End Select
            Next i
            .SetDataBinding()
        End With
    End Sub

    ''' <summary>
    ''' Unlike the other input handlers, an error here also closes the form.
    ''' </summary>
    Private Sub MndForfDatoT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MndForfDatoT.TextChanged
        Try
            Settgrid()
        Catch ex As Exception
            VisErr(Me, ex, "BetAvt.MndForfDatoT_TextChanged")
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Widens every column except the first by 40 before printing and narrows them back after;
    ''' calls must come in pairs or the widths drift by 40 each time.
    ''' </summary>
    Private Sub TDBGridResize(ByVal print As Boolean)
        For i As Integer = 1 To TDBGrid.Columns.Count - 1
            If print = True Then
                TDBGrid.Splits(0).DisplayColumns(i).Width += 40
            Else
                TDBGrid.Splits(0).DisplayColumns(i).Width -= 40
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns -1 after showing one warning for the first failed check, otherwise it keeps the
    ''' Short default of 0. The order matters: each box is tested for empty text, then IsNumeric,
    ''' and only then converted with CShort or CDbl, so a blank box gives a warning and not a
    ''' conversion error.
    ''' </summary>
    Private Function Stopp() As Short
        If txtBetAvtGebyr.Text = "" Then
            UserMessage.ShowWarning(Me, LoadResString(2885))
            Stopp = -1
        ElseIf Not IsNumeric(txtBetAvtGebyr.Text) Then
            UserMessage.ShowWarning(Me, LoadResString(2886))
            Stopp = -1
        ElseIf CDbl(txtBetAvtGebyr.Text) < 0 Then
            UserMessage.ShowWarning(Me, LoadResString(2887))
            Stopp = -1
        ElseIf RentesatsT.Text = "" Then
            UserMessage.ShowWarning(Me, LoadResString(2888))
            Stopp = -1
        ElseIf Not IsNumeric(RentesatsT.Text) Then
            UserMessage.ShowWarning(Me, LoadResString(2889))
            Stopp = -1
        ElseIf CShort(RentesatsT.Text) < 0 Then
            UserMessage.ShowWarning(Me, LoadResString(2890))
            Stopp = -1
        ElseIf CShort(RentesatsT.Text) > 1000 Then
            UserMessage.ShowWarning(Me, LoadResString(2891))
            Stopp = -1
        ElseIf TermingebyrT.Text = "" Then
            UserMessage.ShowWarning(Me, LoadResString(2892))
            Stopp = -1
        ElseIf Not IsNumeric(TermingebyrT.Text) Then
            UserMessage.ShowWarning(Me, LoadResString(2893))
            Stopp = -1
        ElseIf CDbl(TermingebyrT.Text) < 0 Then
            UserMessage.ShowWarning(Me, LoadResString(2894))
            Stopp = -1
        ElseIf AntAvdragT.Text = "" Then
            UserMessage.ShowWarning(Me, LoadResString(2895))
            Stopp = -1
        ElseIf Not IsNumeric(AntAvdragT.Text) Then
            UserMessage.ShowWarning(Me, LoadResString(2896))
            Stopp = -1
        ElseIf CShort(AntAvdragT.Text) < 2 Then
            UserMessage.ShowWarning(Me, LoadResString(2897))
            Stopp = -1
        ElseIf CShort(AntAvdragT.Text) > 99 Then
            UserMessage.ShowWarning(Me, LoadResString(2907))
            Stopp = -1
        ElseIf AvdrHyppighetT.Text = "" Then
            UserMessage.ShowWarning(Me, LoadResString(2898))
            Stopp = -1
        ElseIf Not IsNumeric(AvdrHyppighetT.Text) Then
            UserMessage.ShowWarning(Me, LoadResString(2899))
            Stopp = -1
        ElseIf CShort(AvdrHyppighetT.Text) < 1 Then
            UserMessage.ShowWarning(Me, LoadResString(2900))
            Stopp = -1
        ElseIf MndForfDatoT.Text = "" Then
            UserMessage.ShowWarning(Me, LoadResString(2901))
            Stopp = -1
        ElseIf Not IsNumeric(MndForfDatoT.Text) Then
            UserMessage.ShowWarning(Me, LoadResString(2902))
            Stopp = -1
        ElseIf CShort(MndForfDatoT.Text) < 1 Or CShort(MndForfDatoT.Text) > 28 Then
            UserMessage.ShowWarning(Me, LoadResString(2903))
            Stopp = -1
        ElseIf Int(12 / CShort(AvdrHyppighetT.Text)) <> 12 / CShort(AvdrHyppighetT.Text) Then
            UserMessage.ShowWarning(Me, LoadResString(2904) & vbLf & LoadResString(2905))
            Stopp = -1
        End If
        ' The date picker is checked only after all text checks pass, so the user sees at most one
        ' warning per call.
        If Stopp <> -1 Then
            If Not IsDate(Forfall1.Value) Then
                UserMessage.ShowWarning(Me, LoadResString(2906))
                Stopp = -1
            End If
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the whole grid from the inputs on each call. Principal is split in whole units with
    ''' the remainder on the last row, interest is charged per period on an evenly reducing balance,
    ''' and the one-time fee goes on the first row only. Footers hold column totals, and the
    ''' effective yearly rate is shown beside the grid.
    ''' </summary>
    Private Sub Settgrid()
        Dim sngHonAll, sngHonTerm, sngHonGrAr, sngTotAr As Double
        Dim sngRente, sngHon, sngHonInit, sngHonOrg, sngHonBet As Double
        Dim inCount, antAvdrag, avdrHyp, iTermDag As Integer
        Dim dtForfall As Date
        Dim Index As Integer
        Dim sngSaldo As Double   'Variabel för att hålla reda på saldot på avtalet
        Dim BetAvtGebyr As Double

        OKPB.Enabled = False 'Don't let user press OK before everything is calculated

        ' Nothing is recalculated until all six fields hold text and the amount is numeric.
        ' txtBetAvtGebyr is left out here, but Stopp rejects it when empty.
        If RentesatsT.Text <> "" And TermingebyrT.Text <> "" And AntAvdragT.Text <> "" And AvdrHyppighetT.Text <> "" And MndForfDatoT.Text <> "" And tAvtBel.Text <> "" AndAlso IsNumeric(tAvtBel.Text) Then
            If Stopp() <> -1 Then
                ' Each text is rounded to two decimals by formatting before being converted to
                ' Double; for example "1234.567" becomes 1234.57.
                sngSaldo = VB6.Format(tAvtBel.Text, "####0.00")
                sngRente = VB6.Format(RentesatsT.Text, "####0.00")
                sngHonOrg = VB6.Format(TermingebyrT.Text, "####0.00")
                BetAvtGebyr = VB6.Format(txtBetAvtGebyr.Text, "####0.00")

                antAvdrag = CInt(AntAvdragT.Text)
                avdrHyp = CInt(AvdrHyppighetT.Text)
                ' Builds the base date from the picker's year and month with the day from
                ' MndForfDatoT; the first row shows the picker date itself, and later rows step
                ' forward from this base date.
                dtForfall = MakeDate(CStr(DatePart(DateInterval.Year, CDate(Forfall1.Value))), CStr(DatePart(DateInterval.Month, CDate(Forfall1.Value))), MndForfDatoT.Text)
                'Changed to account for 1 and 6

                Select Case avdrHyp
                    ' Months between installments, always 12 divided by the yearly frequency: 12
                    ' gives 1 month, 4 gives 3 months, 1 gives 12 months.
                    Case 6
                        iTermDag = 2
                    Case 4
                        iTermDag = 3
                    Case 3
                        iTermDag = 4
                    Case 2
                        iTermDag = 6
                    Case 1
                        iTermDag = 12
                    Case 12
                        iTermDag = 1
                    Case Else
                        iTermDag = 1
                End Select

                ' All old rows are removed and the grid rebound before new rows are added, so
                ' repeated calls never add to the previous plan.
                TDBGrid.Delete(0, TDBGrid.RowCount)
                TDBGrid.SetDataBinding()
                For inCount = 1 To antAvdrag
                    Index = TDBGrid.AddRows(1)
                    TDBGrid(Index, Cols.colTermin) = CStr(inCount)
                    If inCount = 1 Then
                        TDBGrid(Index, Cols.colForfall) = VB6.Format(Forfall1.Value, "Short Date")
                    Else
                        dtForfall = DateAdd(DateInterval.Month, iTermDag, dtForfall)
                        TDBGrid(Index, Cols.colForfall) = VB6.Format(dtForfall, "Short Date")
                    End If

                    ' Opening balance is the amount less the principal already given to earlier
                    ' rows, since sngHonTerm still holds the sum before this row.
                    TDBGrid(Index, Cols.colStartsaldo) = VB6.Format(sngSaldo - sngHonTerm, "####0.00")
                    If inCount < antAvdrag Then
                        ' Int truncates each share. Example: 1000 over 3 installments gives 333
                        ' and 333, and the last row gets 1000 - 666 = 334, so the principal always
                        ' sums exactly to the amount.
                        sngHon = Int(sngSaldo / antAvdrag)
                    Else
                        'Realign terminbelopp with saldo (Because when using int values some individual "terminbelopp" disappear)
                        sngHon = (sngSaldo - sngHonTerm) 'Set sngHon to what is left to divide up on last payment
                    End If

                    sngHonTerm += sngHon
                    TDBGrid(Index, Cols.colAvdrag) = VB6.Format(sngHon, "####0.00")

                    ' Interest for the period is the evenly reduced balance times the yearly rate
                    ' divided by the frequency. Example: 1000, 12 % and monthly over 3 rows gives
                    ' 1000 × 0.01 = 10.00, then 666.67 × 0.01 = 6.67, then 3.33. The same value
                    ' goes to the grid on the next line.
                    sngHonInit = VB6.Format((sngSaldo - (sngSaldo / antAvdrag * (inCount - 1))) * sngRente / 100 / 360 * 360 / avdrHyp, "####0.00")
                    TDBGrid(Index, Cols.colRenter) = VB6.Format((sngSaldo - (sngSaldo / antAvdrag * (inCount - 1))) * sngRente / 100 / 360 * 360 / avdrHyp, "####0.00")

                    sngHonGrAr += sngHonInit

                    TDBGrid(Index, Cols.colTermingebyr) = VB6.Format(sngHonOrg, "####0.00")
                    sngHonAll += sngHonOrg
                    ' Installment total is the term fee, principal, interest and the one-time fee.
                    ' The fee is reset to 0 only further down, after this line and the sum on the
                    ' next lines, so the first row's total and footer include it once.
                    TDBGrid(Index, Cols.colTerminbelop) = VB6.Format(sngHonOrg + sngHon + sngHonInit + BetAvtGebyr, "####0.00")

                    'Vise betalingsavtale gebyr i tdbgrid raden
                    sngHonBet += BetAvtGebyr

                    ' Closing balance uses the exact even share, not the truncated principal: in
                    ' the 1000 over 3 example, row 1 shows 666.67.
                    TDBGrid(Index, Cols.colSluttsaldo) = VB6.Format(sngSaldo - (sngSaldo / antAvdrag * inCount), "####0.00")

                    If inCount = 1 Then
                        TDBGrid(Index, Cols.colBetAvtGebyr) = VB6.Format(BetAvtGebyr, "####0.00")
                        BetAvtGebyr = 0 'reset BetAvtGebyr so that it is only shown once in the TDBGrid (for the first row)
                    Else
                        TDBGrid(Index, Cols.colBetAvtGebyr) = VB6.Format(0, "####0.00")
                    End If

                Next inCount
                ' Because the last row takes the remainder, this total equals the starting amount.
                sngTotAr = sngHonTerm

                TDBGrid.Columns(CShort(Cols.colTermin)).FooterText = LoadResString(2877)
                TDBGrid.Columns(CShort(Cols.colAvdrag)).FooterText = VB6.Format(sngTotAr, "####0.00")
                TDBGrid.Columns(CShort(Cols.colRenter)).FooterText = VB6.Format(sngHonGrAr, "####0.00")
                TDBGrid.Columns(CShort(Cols.colTermingebyr)).FooterText = VB6.Format(sngHonAll, "####0.00")
                ' Grand total footer adds principal, interest, all term fees and the one-time fee,
                ' the same parts that make up each row's total.
                TDBGrid.Columns(CShort(Cols.colTerminbelop)).FooterText = VB6.Format(sngTotAr + sngHonGrAr + sngHonAll + sngHonBet, "####0.00")

                TDBGrid.Columns(CShort(Cols.colBetAvtGebyr)).FooterText = VB6.Format(sngHonBet, "####0.00")

                Label9.Text = LoadResString(2909) & " " & LoadResString(2910)
                ' Effective yearly rate compounds the periodic rate: 12 % monthly gives (1 +
                ' 12/1200)^12 - 1 = 0.1268, shown as 12.68.
                EffRenteL.Text = VB6.Format(((1 + (sngRente) / (100 * avdrHyp)) ^ avdrHyp - 1) * 100, "####0.00")
                Label9.Visible = True
                EffRenteL.Visible = True
                TDBGrid.Caption = LoadResString(2908) & " " & VB6.Format(RentesatsT.Text, "####0.00") & " - " & Label9.Text & " " & EffRenteL.Text
                ' OK is enabled only here, after a complete rebuild, so OKPB_Click never reads a
                ' grid left half-built or with invalid inputs.
                OKPB.Enabled = True
            End If
        End If

    End Sub

    Private Sub RentesatsT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RentesatsT.TextChanged
        Try
            Settgrid()
        Catch ex As Exception
            VisErr(Me, ex, "BetAvt.RentesatsT_TextChanged")
        End Try
    End Sub

    Private Sub TermingebyrT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TermingebyrT.TextChanged
        Try
            Settgrid()
        Catch ex As Exception
            VisErr(Me, ex, "BetAvt.TermingebyrT_TextChanged")
        End Try
    End Sub
    Private Sub Forfall1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Forfall1.TextChanged
    End Sub
    ''' <summary>
    ''' Runs the recalculation only after Load has finished.
    ''' </summary>
    Private Sub Forfall1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Forfall1.ValueChanged
        If bLoaded Then
            Try
                Settgrid()
            Catch ex As Exception
                VisErr(Me, ex, "BetAvt.txtBetAvtGebyr_TextChanged")
            End Try
        End If
    End Sub
    Private Sub txtBetAvtGebyr_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBetAvtGebyr.TextChanged
        Try
            Settgrid()
        Catch ex As Exception
            VisErr(Me, ex, "BetAvt.txtBetAvtGebyr_TextChanged")
        End Try
    End Sub
    ''' <summary>
    ''' On Error Resume Next lets the remaining captions still be set if one resource lookup fails.
    ''' </summary>
    Public Overrides Sub Translate()

        On Error Resume Next

        Me.Text = LoadResString(2911)
        chkFaktura.Text = LoadResString(2913)
        chkBetplan.Text = LoadResString(2914)
        OKPB.Text = LoadResString(2915)
        AvbrytPB.Text = LoadResString(2916)
        lblBetAvtGebyr.Text = LoadResString(2917)

        Label1.Text = LoadResString(2925)
        Label2.Text = LoadResString(2924)
        Label3.Text = LoadResString(2923) & ":"
        Label4.Text = LoadResString(2922)
        Label5.Text = LoadResString(2921)
        Label6.Text = LoadResString(2920) & ":"
        Label7.Text = LoadResString(2919) & ":"
        Label8.Text = LoadResString(2918)

        chkSSN.Text = "Pers nr på faktura"

    End Sub
    ''' <summary>
    ''' Loads the record for ID joined with its patient to fill the name labels and input boxes.
    ''' Each box assignment raises TextChanged and calls Settgrid, so the plan shows as soon as the
    ''' last needed field is filled. A missing record shows a warning and leaves the boxes empty.
    ''' </summary>
    Private Sub SettData()
        Dim DsBetaling As ADODB.Recordset
        Try
            DsBetaling = New ADODB.Recordset
            DsBetaling.Open("Select CustomerNo AS Code1,LastName AS Navn,FirstName AS Fornavn,betaling.* from betaling inner join patient on betaling.pid = patient.Actorid where betaling.ID = " & ID, AdoCon, 0, 1)
            If DsBetaling.EOF Then
                UserMessage.ShowWarning(Me, LoadResString(2867))
                Exit Sub
            End If
            PasnrL.Text = DsBetaling.Fields("Code1").Value
            PasnavnL.Text = IkkeNull(DsBetaling.Fields("Navn").Value) & " " & IkkeNull(DsBetaling.Fields("Fornavn").Value)
            If Not IsDBNull(DsBetaling.Fields("Bel").Value) Then
                Dim Sql As String
                Dim RsDB As ADODB.Recordset
                Dim intHon As Integer
                ' The Journal cut-off date is now when the record has no installments yet,
                ' otherwise the record's stored Dato.
                If IkkeNullTall(DsBetaling.Fields("AntAvdrag").Value) = 0 Then
                    Sql = "SELECT Hon FROM Journal WHERE FaktID = " & DsBetaling.Fields("ID").Value & " AND Kode >= 2000 AND Kode < 2400 AND Dato <= " & sqlDato(Now, False, "")
                Else
                    Sql = "SELECT Hon FROM Journal WHERE FaktID = " & DsBetaling.Fields("ID").Value & " AND Kode >= 2000 AND Kode < 2400 AND Dato <= " & sqlDato(CDate(DsBetaling.Fields("Dato").Value), False, "")
                End If
                RsDB = New ADODB.Recordset
                RsDB.Open(Sql, AdoCon, 0, 1)
                If Not RsDB.EOF Then
                    Do While Not RsDB.EOF
                        intHon += IkkeNullTall(RsDB.Fields("Hon").Value)
                        RsDB.MoveNext()
                    Loop
                End If
                ' The amount to spread over the plan is the record's remaining balance, RestBel.
                tAvtBel.Text = DsBetaling.Fields("RestBel").Value
                RsDB.Close()
                RsDB = Nothing
            End If

            If Not IsDBNull(DsBetaling.Fields("Rentesats").Value) Then
                RentesatsT.Text = DsBetaling.Fields("Rentesats").Value
            End If

            If Not IsDBNull(DsBetaling.Fields("Termingebyr").Value) Then
                TermingebyrT.Text = DsBetaling.Fields("Termingebyr").Value
            End If

            If Not IsDBNull(DsBetaling.Fields("AntAvdrag").Value) Then
                AntAvdragT.Text = DsBetaling.Fields("AntAvdrag").Value
            End If

            If Not IsDBNull(DsBetaling.Fields("AvdragsHyppighet").Value) Then
                AvdrHyppighetT.Text = DsBetaling.Fields("AvdragsHyppighet").Value
            End If

            If Not IsDBNull(DsBetaling.Fields("ForfDag").Value) Then
                MndForfDatoT.Text = DsBetaling.Fields("ForfDag").Value
            End If

            ' Resets the first date to today plus the configured days, whatever the record held;
            ' bLoaded is still False here, so this does not recalculate.
            Forfall1.Value = Date.Today.AddDays(objWkr.DgForfall)

            DsBetaling.Close()
            DsBetaling = Nothing
        Catch ex As Exception
            VisErr(Me, ex, "BetAvt.SettData")
        End Try
    End Sub
    ''' <summary>
    ''' Appends one Journal row per item to DSJr, copying its fields and marking each as Fakturert
    ''' with the given FaktID; each Update writes at once, so within OKPB_Click the rows depend on
    ''' that transaction.
    ''' </summary>
    Private Sub SkapaMomsLinjer(ByVal faktID As Integer, ByVal momsLinjer As List(Of MomsLinje))
        For i As Integer = 0 To momsLinjer.Count - 1
            DSJr.AddNew()
            DSJr.Fields("Hon").Value = momsLinjer(i).Hon
            DSJr.Fields("Tekst").Value = momsLinjer(i).Tekst
            DSJr.Fields("BID").Value = momsLinjer(i).BID
            DSJr.Fields("RID").Value = momsLinjer(i).RID
            DSJr.Fields("Dato").Value = momsLinjer(i).Dato
            DSJr.Fields("Kode").Value = momsLinjer(i).Kode
            DSJr.Fields("Fordeling").Value = momsLinjer(i).Fordeling
            DSJr.Fields("Status").Value = momsLinjer(i).Status
            DSJr.Fields("PID").Value = momsLinjer(i).PID
            DSJr.Fields("Debitering").Value = momsLinjer(i).Debitering
            DSJr.Fields("User_ID").Value = momsLinjer(i).User_ID
            DSJr.Fields("Fakturert").Value = 1
            DSJr.Fields("FaktID").Value = faktID
            DSJr.Update()
        Next
    End Sub

    ''' <summary>
    ''' Calling form: FakturaReg registers new records, bCanceled tells it the dialog was cancelled,
    ''' and txtRecallIntervall is copied onto the Journal rows.
    ''' </summary>
    Public RefForm As frmFaktKont
    ''' <summary>
    ''' Marks the caller as cancelled and drops the reference before closing; nothing is written to
    ''' the database.
    ''' </summary>
    Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
        Try
            If Not RefForm Is Nothing Then
                RefForm.bCanceled = True
                RefForm = Nothing
            End If
            Me.Close()
        Catch ex As Exception
            VisErr(Me, ex, "BetAvt.AvbrytPB_Click")
        End Try
    End Sub
    ''' <summary>
    ''' Saves the plan. It gets or creates the Betaling ID and opens a transaction. It updates the
    ''' parent record, then adds one Betaling and one Journal row per grid row, plus interest and
    ''' fee summary rows. After commit it creates OCR data, optionally prints the plan and the
    ''' invoices, and closes.
    ''' </summary>
    Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKPB.Click
        Dim Bk As Integer
        Dim DSKon As New ADODB.Recordset
        Dim DsBet As New ADODB.Recordset
        Dim db As ADODB.Connection
        Dim inTrans, bPrintPersNr As Boolean
        Dim sngHonInit, sngHonBet As Double
        Dim inBetID, time As Integer
        Dim NoX As Short
        Dim sngHonAll As Double
        db = Nothing
        Dim rpt As New rptTrueDBGrid

        ' Disabled at once so a second click cannot start a second save.
        OKPB.Enabled = False
        Try
            Dim forfall As Date = Forfall1.Value
            Dim bContinue As Boolean = True
            ' A first date more than one calendar year ahead asks for confirmation: in year Y, a
            ' date in Y+1 passes silently and Y+2 or later asks.
            If Year(forfall) > Year(DateAdd(DateInterval.Year, 1, Today)) Then
                If UserMessage.ShowQuestion(Me, LoadResString(2926) & " " & Year(forfall) & "?") = System.Windows.Forms.DialogResult.No Then
                    bContinue = False
                End If
            End If

            If bContinue Then
                Dim bCont As Boolean = False
                ' ID -1 means the record does not exist yet and is registered through the caller.
                ' With KjOrt the returned value is the new ID and zero means failure; otherwise
                ' the return value signals success and lngBetID is copied into ID.
                If ID = -1 Then
                    If KjOrt Then
                        lngBetID = CInt(RefForm.FakturaReg(LoadResString(4370) & "/", 3, 0, False, True, 0))
                        If lngBetID Then
                            ID = lngBetID
                            bCont = True
                        Else
                            bCont = False
                        End If
                    Else
                        If RefForm.FakturaReg(LoadResString(4370) & "/", 3, lngBetID, False, True, 0) Then
                            ID = lngBetID
                            bCont = True
                        Else
                            bCont = False
                        End If
                    End If
                Else
                    lngBetID = ID
                    bCont = True
                End If
                If bCont Then
                    Dim betalingsIds As New List(Of Integer)
                    DSKon = New ADODB.Recordset
                    DsBet = New ADODB.Recordset
                    db = AdoCon
                    Cursor.Current = Cursors.WaitCursor
                    ' Looked up before the transaction starts: the ID of this record's Kode 22000
                    ' Journal row, stored as RefTBID on every Journal row written below.
                    Dim inRefTBID As Integer = IkkeNullTall(modODBC.sqlGet("Select ID from journal where FaktID =" & lngBetID & " And Kode = " & 22000, True, Nothing))
                    Dim RsTG As New ADODB.Recordset
                    ' inTrans tells the error handler whether a rollback is still needed; it is
                    ' cleared right after the commit, so failures while printing do not try to
                    ' roll back.
                    inTrans = True
                    db.BeginTrans()

                    If Not (MomsLinjerForAvbetalning Is Nothing OrElse MomsLinjerForAvbetalning.Count = 0) Then
                        SkapaMomsLinjer(lngBetID, MomsLinjerForAvbetalning)
                    End If

                    'Copy History and up/da/insert the rest

                    RsTG.Open("Select * from betaling where ID = " & lngBetID, db, 1, 3)
                    ' In KjOrt mode the edited amount is saved, and the Kode 22000 Journal text
                    ' keeps everything up to two characters past the start of the currency string,
                    ' then gets the new amount in Fixed format.
                    If KjOrt Then
                        Dim rstJr As New ADODB.Recordset()
                        rstJr.Open("Select Tekst from journal where FaktID =" & lngBetID & " And Kode = " & 22000, db, 1, 3)
                        RsTG.Fields("Bel").Value = tAvtBel.Text
                        If Not rstJr.EOF Then
                            Dim t As Short
                            t = InStr(1, CStr(rstJr.Fields("Tekst").Value), Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound), CompareMethod.Text)
                            If t > 0 Then
                                rstJr.Fields("Tekst").Value = Mid(CStr(rstJr.Fields("Tekst").Value), 1, t + 2) & VB6.Format(tAvtBel.Text, "Fixed")
                                rstJr.Update()
                            End If
                        End If
                        rstJr.Close()
                        rstJr = Nothing
                    End If

                    ' Dato is set only for a record with no earlier installments, and FørsteForf
                    ' only when still empty, so reworking an existing plan keeps both values.
                    If IkkeNullTall(RsTG.Fields("AntAvdrag").Value) <= 0 Then
                        RsTG.Fields("Dato").Value = Now
                    End If

                    If IsDBNull(RsTG.Fields("FørsteForf").Value) Then
                        RsTG.Fields("FørsteForf").Value = Now
                    End If

                    RsTG.Fields("Rentesats").Value = RentesatsT.Text
                    RsTG.Fields("Termingebyr").Value = TermingebyrT.Text
                    RsTG.Fields("AntAvdrag").Value = AntAvdragT.Text
                    RsTG.Fields("AvdragsHyppighet").Value = AvdrHyppighetT.Text
                    RsTG.Fields("ForfDag").Value = MndForfDatoT.Text
                    RsTG.Fields("Forfall").Value = Forfall1.Value
                    RsTG.Fields("OriginalDueDate").Value = Forfall1.Value
                    If Me.Tag = "Fakt2" Then
                        RsTG.Fields("Type").Value = 3
                    Else
                        RsTG.Fields("Type").Value = 1
                    End If
                    ' The parent's remaining balance becomes 0 because the amount now lives in the
                    ' installment rows added below.
                    RsTG.Fields("RestBel").Value = 0

                    RsTG.Update()

                    sngHonAll = 0
                    sngHonBet = 0
                    ' Both recordsets are opened on whole tables with MaxRecords 1 and used only
                    ' to append new rows.
                    DSKon.MaxRecords = 1
                    DSKon.Open("Betaling", db, 1, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    DsBet.MaxRecords = 1
                    DsBet.Open("Journal", db, 1, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    inBetID = 0
                    ' Parent number shared by every installment row in No, with NoX holding the
                    ' installment number; invoice printing later finds the rows through this No.
                    Bk = RsTG.Fields("No").Value
                    For NoX = 1 To CShort(AntAvdragT.Text)
                        ' Grid rows are zero-based while NoX starts at 1, so installment NoX is
                        ' read from row NoX - 1.
                        sngHonInit = CDbl(TDBGrid(NoX - 1, Cols.colTerminbelop))
                        DSKon.AddNew()
                        DSKon.Fields("BID").Value = pubWID
                        DSKon.Fields("RID").Value = pubCID
                        DSKon.Fields("PID").Value = GLBPID
                        ' Adding NoX seconds to now gives each installment a distinct, ordered
                        ' timestamp.
                        DSKon.Fields("Dato").Value = DateAdd(DateInterval.Second, CDbl(NoX), Now)
                        DSKon.Fields("Bel").Value = sngHonInit
                        DSKon.Fields("RestBel").Value = sngHonInit
                        DSKon.Fields("No").Value = Bk
                        DSKon.Fields("NoX").Value = NoX
                        If Me.Tag = "Fakt2" Then
                            DSKon.Fields("PL").Value = True
                            DSKon.Fields("Type").Value = 4
                        Else
                            DSKon.Fields("Type").Value = 2
                        End If
                        DSKon.Fields("PurreStatus").Value = 0
                        ' The due date is read back from the grid text, so it must parse with the
                        ' same culture's date format that filled the grid.
                        Dim krevd As Date = Convert.ToDateTime(TDBGrid(NoX - 1, Cols.colForfall), Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat())
                        DSKon.Fields("Forfall").Value = krevd
                        DSKon.Fields("OriginalDueDate").Value = krevd
                        ' The next reminder date is the due date plus the configured number of
                        ' days, for example 30 days gives a date one month later.
                        DSKon.Fields("NestePurring").Value = DateAdd(DateInterval.Day, objWkr.DgForfallTilPurr1, krevd)
                        DSKon.Update()
                        ' The new row's ID is read after Update; it is collected for OCR, becomes
                        ' the FaktID of this installment's Journal row, and the first one is kept
                        ' in inBetID.
                        time = DSKon.Fields("ID").Value
                        betalingsIds.Add(time)

                        DsBet.AddNew()
                        DsBet.Fields("Tekst").Value = LoadResString(2878) & CStr(DSKon.Fields("No").Value) & "-" & CStr(DSKon.Fields("NoX").Value) & ", " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & VB6.Format(sngHonInit, "####0.00")
                        DsBet.Fields("BID").Value = pubWID
                        DsBet.Fields("RID").Value = pubCID
                        DsBet.Fields("User_ID").Value = OpusGlobal.Instance().ActiveUser.UserID
                        DsBet.Fields("Dato").Value = DateAdd(DateInterval.Second, CDbl(NoX), Now)
                        DsBet.Fields("Kode").Value = 22000
                        ' The recall interval is copied only for OpusLang 2 and only when the
                        ' caller is frmFaktKont with that box visible and filled.
                        If OpusLang = 2 Then
                            If Not RefForm Is Nothing AndAlso UCase(RefForm.Name) = "FRMFAKTKONT" AndAlso RefForm.txtRecallIntervall.Visible And RefForm.txtRecallIntervall.Text <> "" Then
                                DsBet.Fields("FaktKvittRecallIntervall").Value = RefForm.txtRecallIntervall.Text
                            End If
                        End If
                        ' Tag "Fakt2" stores the rows as not yet invoiced with status P; "Fakt1"
                        ' and any other Tag store them as invoiced with status U, all hidden.
                        Select Case Me.Tag
                            Case "Fakt1"
                                DsBet.Fields("Fakturert").Value = True
                                DsBet.Fields("Status").Value = "U"
                                DsBet.Fields("Skjult").Value = True
                            Case "Fakt2"
                                DsBet.Fields("Fakturert").Value = False
                                DsBet.Fields("Status").Value = "P"
                                DsBet.Fields("Skjult").Value = True
                            Case Else
                                DsBet.Fields("Fakturert").Value = True
                                DsBet.Fields("Status").Value = "U"
                                DsBet.Fields("Skjult").Value = True
                        End Select

                        If inBetID = 0 Then inBetID = time

                        DsBet.Fields("FaktID").Value = time
                        DsBet.Fields("FaktHon").Value = sngHonInit
                        DsBet.Fields("RefTBID").Value = inRefTBID


                        DsBet.Fields("PID").Value = GLBPID
                        DsBet.Update()
                        ' Interest and the fees (term fee plus the one-time fee, which is non-zero
                        ' only on the first row) are summed from the grid for the two summary rows
                        ' below.
                        sngHonBet += CDbl(TDBGrid(NoX - 1, Cols.colRenter))
                        sngHonAll += CDbl(TDBGrid(NoX - 1, Cols.colTermingebyr))
                        sngHonAll += CDbl(TDBGrid(NoX - 1, Cols.colBetAvtGebyr))
                    Next NoX
                    ' Interest summary row, written only when there is interest: 10.00 + 6.67 +
                    ' 3.33 gives one row with Hon 20.00, CodeX 1.
                    If sngHonBet > 0 Then

                        DsBet.AddNew()
                        DsBet.Fields("Tekst").Value = LoadResString(2880) & CStr(DSKon.Fields("No").Value) & ", " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & VB6.Format(sngHonBet, "####0.00")
                        DsBet.Fields("BID").Value = pubWID
                        DsBet.Fields("RID").Value = pubCID
                        DsBet.Fields("User_ID").Value = OpusGlobal.Instance().ActiveUser.UserID
                        ' After the loop NoX is the installment count plus 1, so the summary rows
                        ' are stamped one second after the last installment.
                        DsBet.Fields("Dato").Value = DateAdd(DateInterval.Second, CDbl(NoX), Now)
                        DsBet.Fields("Hon").Value = sngHonBet
                        DsBet.Fields("Kode").Value = 2500
                        DsBet.Fields("CodeX").Value = 1
                        If Me.Tag = "Fakt2" Then
                            DsBet.Fields("Fakturert").Value = False
                        Else
                            DsBet.Fields("Fakturert").Value = True
                        End If
                        DsBet.Fields("Skjult").Value = False
                        DsBet.Fields("Status").Value = "U"
                        ' Summary rows point to the parent record's ID, while installment Journal
                        ' rows point to their own new Betaling row.
                        DsBet.Fields("FaktID").Value = ID
                        DsBet.Fields("RefTBID").Value = inRefTBID
                        DsBet.Fields("PID").Value = GLBPID
                        DsBet.Update()
                    End If

                    ' Fee summary row, written only when the fees are above zero, uses CodeX 3 so
                    ' it can be told apart from the interest row.
                    If sngHonAll > 0 Then
                        DsBet.AddNew()
                        DsBet.Fields("Tekst").Value = LoadResString(2882) & CStr(DSKon.Fields("No").Value) & ", " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & VB6.Format(sngHonAll, "####0.00")
                        DsBet.Fields("BID").Value = pubWID
                        DsBet.Fields("RID").Value = pubCID
                        DsBet.Fields("User_ID").Value = OpusGlobal.Instance().ActiveUser.UserID
                        DsBet.Fields("Dato").Value = DateAdd(DateInterval.Second, CDbl(NoX), Now)
                        DsBet.Fields("Hon").Value = sngHonAll
                        DsBet.Fields("Kode").Value = 2500
                        DsBet.Fields("CodeX").Value = 3
                        If Me.Tag = "Fakt2" Then
                            DsBet.Fields("Fakturert").Value = False
                        Else
                            DsBet.Fields("Fakturert").Value = True
                        End If
                        DsBet.Fields("Skjult").Value = False
                        DsBet.Fields("Status").Value = "U"
                        DsBet.Fields("FaktID").Value = ID
                        DsBet.Fields("RefTBID").Value = inRefTBID
                        DsBet.Fields("PID").Value = GLBPID
                        DsBet.Update()
                    End If
                    ' Everything from the caller's tax lines to the summary rows is committed
                    ' together here.
                    db.CommitTrans()
                    inTrans = False
                    db.Close()

                    'Create Invoice
                    If IsOcrEnabled(OpusGlobal.Instance().ActiveBusiness.ActorID) Then
                        ' OCR data is created for each new installment row, only after the commit
                        ' and only when enabled for the active business.
                        For Each betalingsId As Integer In betalingsIds
                            CreateOCR(betalingsId)
                        Next
                    End If
                    ' With invoices unchecked the user only gets a question; the plan is already
                    ' stored either way.
                    If chkFaktura.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                        If UserMessage.ShowQuestion(Me, LoadResString(2868) & vbLf & LoadResString(2869) & vbLf & vbLf & LoadResString(2870)) = System.Windows.Forms.DialogResult.No Then
                            ' The plan is already committed, so either answer finishes and closes.
                        End If
                    Else
                        ' The plan is printed only when both invoice and plan are checked; the
                        ' report header is moved and widened first, and the grid is widened for
                        ' the printout and narrowed back afterwards.
                        If chkBetplan.CheckState = System.Windows.Forms.CheckState.Checked Then
                            Dim s As String
                            s = LoadResString(2874) & PasnavnL.Text
                            rpt.P1.Top = rpt.P1.Top - 1
                            rpt.P1.Width = rpt.P1.Width + 1.7
                            rpt.P1.Text = LoadResString(2874) & PasnavnL.Text
                            rpt.D3.Top = rpt.D3.Top - 1
                            rpt.D3.Text = LoadResString(2875) & VB6.Format(Now, "Short Date")
                            rpt.ReportHeader.Height = rpt.ReportHeader.Height - 1


                            rpt.bOrientationLandscape = False
                            TDBGridResize(True)
                            rpt.Grid = TDBGrid
                            rpt.bAlignCenter = True

                            PrintUI.PrintReport(rpt, s, PrintType.opBetalingsplan)

                            TDBGridResize(False)
                        End If
                    End If
                    ' Reads back every row with the saved No for this patient and unit and prints
                    ' each as an invoice, choosing the routine by OpusLang.
                    If chkFaktura.CheckState = System.Windows.Forms.CheckState.Checked Then
                        If DsBet.State Then DsBet.Close()
                        DsBet = Nothing
                        DsBet = New ADODB.Recordset
                        DsBet.Open("SELECT Betaling.NoX,Betaling.ID, PID From Betaling WHERE Betaling.[No] = " & Bk & " AND Slettet = 0 AND rid = " & pubCID & " AND PID = " & GLBPID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly)
                        If Not DsBet.EOF Then
                            Do While Not DsBet.EOF
                                If (Not IkkeNullTall(DsBet.Fields("NoX").Value) = 0) Or Not IsDBNull(DsBet.Fields("NoX").Value) Then
                                    ' Most routines read the module-level prnFaktId, so it is set
                                    ' just before the call; the OpusLang 3 branch passes the ID
                                    ' directly instead.
                                    Select Case OpusLang
                                        Case 1
                                            prnFaktId = DsBet.Fields("ID").Value
                                            If chkSSN.CheckState = System.Windows.Forms.CheckState.Checked Then
                                                bPrintPersNr = True
                                            End If
                                            If OpusGlobal.Instance().App.MinorType = OPUS.Main.MinorApplicationType.OpusKrone Then
                                                PrintSDelFakturaKI(1, bPrintPersNr, False)
                                            Else
                                                PrintSDelfaktura(1, bPrintPersNr, True)
                                            End If
                                        Case 2
                                            prnFaktId = DsBet.Fields("ID").Value
                                            PrintDFaktura(prnFaktId, 3, "", Nothing, Nothing, 0, False, Nothing)
                                        Case 3
                                            PrintInvoice(DsBet.Fields("ID").Value, 3, EnumPaymentType.opEnumOther, Nothing, 0, Nothing)
                                        Case 4
                                            prnFaktId = DsBet.Fields("ID").Value
                                            PrintDelFakturaIs(1, DsBet.Fields("PID").Value, False)
                                        Case Else
                                            prnFaktId = DsBet.Fields("ID").Value
                                            PrintDelFaktura(1, DsBet.Fields("PID").Value, False)
                                    End Select
                                Else
                                    Select Case OpusLang
                                        Case 1
                                            If chkSSN.CheckState = System.Windows.Forms.CheckState.Checked Then
                                                bPrintPersNr = True
                                            End If
                                            prnFaktId = DsBet.Fields("ID").Value
                                            If OpusGlobal.Instance().App.MinorType = OPUS.Main.MinorApplicationType.OpusKrone Then
                                                Dim bKred As Boolean = True
                                                If objWkr.UtsPG Then
                                                    bKred = False
                                                End If
                                                PrintSFakturaKI(True, False, bPrintPersNr, bKred, False)
                                            Else
                                                ' When the Kode 22000 Journal row is not dated
                                                ' today, the second argument to PrintSFaktura
                                                ' becomes True.
                                                Dim dtF As DateTime = IkkeNullDato(sqlGet("SELECT Dato FROM Journal WHERE FaktID = " & lngBetID & " AND Kode = " & 22000, True, Nothing))
                                                Dim bSameDay As Boolean = dtF.Date = Date.Now.Date
                                                If objWkr.UtsPG Then
                                                    PrintSFaktura(True, Not bSameDay, bPrintPersNr, False, False, False)
                                                Else
                                                    PrintSFaktura(True, Not bSameDay, bPrintPersNr, True, False, False)
                                                End If
                                            End If
                                        Case 2
                                            prnFaktId = DsBet.Fields("ID").Value
                                            PrintDFaktura(prnFaktId, 1, "", Nothing, Nothing, 0, False, Nothing)
                                        Case 3
                                            PrintInvoice(DsBet.Fields("ID").Value, 1, EnumPaymentType.opEnumOther, Nothing, 0, Nothing)
                                        Case 4
                                            prnFaktId = DsBet.Fields("ID").Value
                                            PrintFakturaIs(DsBet.Fields("PID").Value, 0, False, False)
                                        Case Else
                                            prnFaktId = DsBet.Fields("ID").Value
                                            PrintFaktura(DsBet.Fields("PID").Value, False)
                                    End Select
                                End If
                                DsBet.MoveNext()
                            Loop

                        Else
                            UserMessage.ShowError(Me, LoadResString(2884))
                        End If
                    End If

                    If (DsBet.State) Then DsBet.Close()
                    If (DSKon.State) Then DSKon.Close()
                    DSKon = Nothing
                    DsBet = Nothing
                    RsTG = Nothing
                    ' PubOK is set only after a complete save, so the caller can tell success from
                    ' cancel or error.
                    PubOK = True
                End If

                Me.Close()
            End If
        Catch ex As Exception
            ' Rolls back only if the error came before the commit; the form closes after any
            ' error.
            If inTrans Then db.RollbackTrans()
            VisErr(Me, ex, "BetAvt.OKPB_Click")
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sets up the form before the first calculation: titles, the nine grid columns, the first
    ''' date, and the existing record when ID is above 0. bLoaded is set last so date changes made
    ''' here do not recalculate.
    ''' </summary>
    Private Sub BetAvt_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Dim i As Short
            ' The option to print the personal number appears only for OpusLang 1 with the given
            ' invoice setting and a patient Code1 above 0.
            If OpusLang = 1 Then
                If objNet.Utg1 = OPUS.Defaults.TypeOfDefaults.opFakturaSentrert Then
                    If objPas.Code1 > 0 Then
                        chkSSN.Visible = True
                    End If
                End If
            End If
            ' Translate runs first, so the Tag-based titles below override its title, and KjOrt
            ' overrides both.
            Me.Translate()
            Select Case Me.Tag
                Case "Fakt1"
                    Me.Text = LoadResString(2855)
                Case "Fakt2"
                    Me.Text = LoadResString(2856)
            End Select
            If KjOrt Then
                Me.Tag = "Fakt1"
                Me.Text = LoadResString(2857)
                tAvtBel.ReadOnly = False
            End If
            ' Columns.Add returns the new column's index and writes it into the loop counter; on a
            ' grid that starts with no columns this equals i, giving the nine columns that Cols
            ' and IniTDbGrid expect.
            For i = 0 To 8
                i = TDBGrid.Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn)
            Next i
            Call IniTDbGrid()
            Forfall1.Value = Date.Today.AddDays(objWkr.DgForfall)
            ' Loading the record fills the boxes, and their TextChanged handlers build the first
            ' plan.
            If ID > 0 Then
                SettData()
            End If
            c1TextBoxControllerInit(Me)
            bLoaded = True
        Catch ex As Exception
            VisErr(Me, ex, "BetAvt_Load")
        End Try
    End Sub

End Class
