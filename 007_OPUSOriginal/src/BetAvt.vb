Imports OPUS.UI.General
Imports OPUS.UI.General.ButtonItems
Imports OPUS.Global
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class BetAvt
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Optional VAT lines written against the agreement when it is saved. Nothing is written when
    ''' this is Nothing or empty.
    ''' </summary>
    Public MomsLinjerForAvbetalning As List(Of MomsLinje)
    ''' <summary>
    ''' Must be an open, updatable recordset before OK is pressed with VAT lines present, since
    ''' SkapaMomsLinjer adds to it.
    ''' </summary>
    Public DSJr As ADODB.Recordset
    ''' <summary>
    ''' Grid column indexes. The order must match the nine columns added in BetAvt_Load and
    ''' captioned in IniTDbGrid.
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
    Private lngBetID As Integer
    ''' <summary>
    ''' Agreement ID to edit, or -1 for a new one created in OKPB_Click.
    ''' </summary>
    Public ID As Integer
    ''' <summary>
    ''' Makes the amount editable and forces the Fakt1 flow.
    ''' </summary>
    Public KjOrt As Boolean
    ''' <summary>
    ''' Stays False during Load, so setting the due date there does not rebuild the grid early.
    ''' </summary>
    Private bLoaded As Boolean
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
    Private Sub BetAvt_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        Try
            ' Rate has focus every time the dialog is activated.
            RentesatsT.Select()
        Catch ex As Exception
            VisErr(Me, ex, "BetAvt_Activated")
        End Try
    End Sub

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

    Private Sub MndForfDatoT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MndForfDatoT.TextChanged
        Try
            Settgrid()
        Catch ex As Exception
            VisErr(Me, ex, "BetAvt.MndForfDatoT_TextChanged")
            ' Unlike the other field handlers, an error here also closes the dialog.
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Column 0, the term number, keeps its width. Every call with True must be followed by one
    ''' with False.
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
    ''' Returns -1 at the first failed check, showing one warning only. Otherwise it returns 0.
    ''' </summary>
    Private Function Stopp() As Short
        ' The empty and IsNumeric checks for each field come before its CShort or CDbl conversion,
        ' so that conversion never sees text.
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
        If Stopp <> -1 Then
            ' Runs only when every text check passed, so at most one warning appears.
            If Not IsDate(Forfall1.Value) Then
                UserMessage.ShowWarning(Me, LoadResString(2906))
                Stopp = -1
            End If
        End If
    End Function

    Private Sub Settgrid()
        Dim sngHonAll, sngHonTerm, sngHonGrAr, sngTotAr As Double
        Dim sngRente, sngHon, sngHonInit, sngHonOrg, sngHonBet As Double
        Dim inCount, antAvdrag, avdrHyp, iTermDag As Integer
        Dim dtForfall As Date
        Dim Index As Integer
        Dim sngSaldo As Double   'Variabel för att hålla reda på saldot på avtalet
        Dim BetAvtGebyr As Double

        ' OK is enabled again only at the end of a full, valid calculation, so the saved rows
        ' always come from a complete grid.
        OKPB.Enabled = False 'Don't let user press OK before everything is calculated

        ' Nothing is recalculated until all six fields hold text. txtBetAvtGebyr is left out here,
        ' but Stopp rejects it when empty.
        If RentesatsT.Text <> "" And TermingebyrT.Text <> "" And AntAvdragT.Text <> "" And AvdrHyppighetT.Text <> "" And MndForfDatoT.Text <> "" And tAvtBel.Text <> "" Then
            ' Because every TextChanged runs this, a half-typed value already shows Stopp's
            ' warning. An example is the 1 typed on the way to 12 instalments.
            If Stopp() <> -1 Then
                ' Assigning the formatted string back to a Double rounds the amount to two
                ' decimals.
                sngSaldo = VB6.Format(tAvtBel.Text, "####0.00")
                sngRente = VB6.Format(RentesatsT.Text, "####0.00")
                sngHonOrg = VB6.Format(TermingebyrT.Text, "####0.00")
                BetAvtGebyr = VB6.Format(txtBetAvtGebyr.Text, "####0.00")

                antAvdrag = CInt(AntAvdragT.Text)
                avdrHyp = CInt(AvdrHyppighetT.Text)
                ' Later terms step from the chosen due day in the first due date's month and year.
                ' Row 1 shows the picked date unchanged.
                dtForfall = MakeDate(CStr(DatePart(DateInterval.Year, CDate(Forfall1.Value))), CStr(DatePart(DateInterval.Month, CDate(Forfall1.Value))), MndForfDatoT.Text)
                'Changed to account for 1 and 6

                Select Case avdrHyp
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

                ' Clears all rows before rebuilding, so repeated edits never leave stale terms.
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

                    TDBGrid(Index, Cols.colStartsaldo) = VB6.Format(sngSaldo - sngHonTerm, "####0.00")
                    If inCount < antAvdrag Then
                        ' Every term except the last pays the whole-unit floor of amount / count.
                        ' Example: 1000 over 3 gives 333 and 333.
                        sngHon = Int(sngSaldo / antAvdrag)
                    Else
                        'Realign terminbelopp with saldo (Because when using int values some individual "terminbelopp" disappear)
                        sngHon = (sngSaldo - sngHonTerm) 'Set sngHon to what is left to divide up on last payment
                    End If

                    sngHonTerm += sngHon
                    TDBGrid(Index, Cols.colAvdrag) = VB6.Format(sngHon, "####0.00")

                    ' Interest is charged on the straight-line balance, not on the rounded
                    ' instalments. The /360*360 pair cancels, so each term is balance × rate / 100
                    ' / instalments per year. Example: 1000 at 12 % monthly over 3 terms gives
                    ' 10.00, 6.67 and 3.33.
                    sngHonInit = VB6.Format((sngSaldo - (sngSaldo / antAvdrag * (inCount - 1))) * sngRente / 100 / 360 * 360 / avdrHyp, "####0.00")
                    TDBGrid(Index, Cols.colRenter) = VB6.Format((sngSaldo - (sngSaldo / antAvdrag * (inCount - 1))) * sngRente / 100 / 360 * 360 / avdrHyp, "####0.00")

                    sngHonGrAr += sngHonInit

                    TDBGrid(Index, Cols.colTermingebyr) = VB6.Format(sngHonOrg, "####0.00")
                    sngHonAll += sngHonOrg
                    ' Row amount is the term fee plus the principal plus the interest, plus the
                    ' agreement fee on row 1 only.
                    TDBGrid(Index, Cols.colTerminbelop) = VB6.Format(sngHonOrg + sngHon + sngHonInit + BetAvtGebyr, "####0.00")

                    'Vise betalingsavtale gebyr i tdbgrid raden
                    sngHonBet += BetAvtGebyr

                    TDBGrid(Index, Cols.colSluttsaldo) = VB6.Format(sngSaldo - (sngSaldo / antAvdrag * inCount), "####0.00")

                    If inCount = 1 Then
                        TDBGrid(Index, Cols.colBetAvtGebyr) = VB6.Format(BetAvtGebyr, "####0.00")
                        ' Only row 1 carries the agreement fee. Its terminbeløp already included
                        ' it on the line above.
                        BetAvtGebyr = 0 'reset BetAvtGebyr so that it is only shown once in the TDBGrid (for the first row)
                    Else
                        TDBGrid(Index, Cols.colBetAvtGebyr) = VB6.Format(0, "####0.00")
                    End If

                Next inCount
                sngTotAr = sngHonTerm

                TDBGrid.Columns(CShort(Cols.colTermin)).FooterText = LoadResString(2877)
                TDBGrid.Columns(CShort(Cols.colAvdrag)).FooterText = VB6.Format(sngTotAr, "####0.00")
                TDBGrid.Columns(CShort(Cols.colRenter)).FooterText = VB6.Format(sngHonGrAr, "####0.00")
                TDBGrid.Columns(CShort(Cols.colTermingebyr)).FooterText = VB6.Format(sngHonAll, "####0.00")
                TDBGrid.Columns(CShort(Cols.colTerminbelop)).FooterText = VB6.Format(sngTotAr + sngHonGrAr + sngHonAll + sngHonBet, "####0.00")

                TDBGrid.Columns(CShort(Cols.colBetAvtGebyr)).FooterText = VB6.Format(sngHonBet, "####0.00")

                Label9.Text = LoadResString(2909) & " " & LoadResString(2910)
                ' Shows the nominal rate compounded over the instalments per year, as ((1 + r /
                ' (100·h))^h − 1) · 100. Example: 12 % with 12 terms a year gives 12.68.
                EffRenteL.Text = VB6.Format(((1 + (sngRente) / (100 * avdrHyp)) ^ avdrHyp - 1) * 100, "####0.00")
                Label9.Visible = True
                EffRenteL.Visible = True
                TDBGrid.Caption = LoadResString(2908) & " " & VB6.Format(RentesatsT.Text, "####0.00") & " - " & Label9.Text & " " & EffRenteL.Text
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
    Private Sub Forfall1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Forfall1.ValueChanged
        ' Skips changes made while loading. Settgrid runs from the text handlers then.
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
    Public Overrides Sub Translate()

        ' A missing resource string leaves that caption as designed instead of stopping the rest.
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

        ' This caption is set literally, not from the resource file.
        chkSSN.Text = "Pers nr på faktura"

    End Sub
    ''' <summary>
    ''' Fills the fields from the stored agreement and its patient. Each set field triggers a grid
    ''' rebuild.
    ''' </summary>
    Private Sub SettData()
        Dim DsBetaling As ADODB.Recordset
        Try
            DsBetaling = New ADODB.Recordset
            DsBetaling.Open("Select CustomerNo AS Code1,LastName AS Navn,FirstName AS Fornavn,betaling.* from betaling inner join patient on betaling.pid = patient.Actorid where betaling.ID = " & ID, AdoCon, 0, 1)
            ' An unknown ID shows a warning and leaves the fields empty, so OK stays disabled.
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
                ' The plan amount is the parent's remaining balance, not the original amount.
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

            ' The stored due date is not restored; it always starts as today plus the configured
            ' days.
            Forfall1.Value = Date.Today.AddDays(objWkr.DgForfall)

            DsBetaling.Close()
            DsBetaling = Nothing
        Catch ex As Exception
            VisErr(Me, ex, "BetAvt.SettData")
        End Try
    End Sub
    ''' <summary>
    ''' Copies each VAT line into the journal and marks it invoiced against faktID.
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

    Public RefForm As frmFaktKont
    Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
        Try
            ' Flags the caller as cancelled and drops the reference, so the caller can tell cancel
            ' apart from a save.
            If Not RefForm Is Nothing Then
                RefForm.bCanceled = True
                RefForm = Nothing
            End If
            Me.Close()
        Catch ex As Exception
            VisErr(Me, ex, "BetAvt.AvbrytPB_Click")
        End Try
    End Sub
End Class
