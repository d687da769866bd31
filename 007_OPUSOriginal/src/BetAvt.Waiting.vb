' Left out: members moved unchanged out of BetAvt.vb; OKPB_Click waits for the invoice prints of left-out module code (PrintSDelfaktura, PrintDFaktura, PrintInvoice, PrintFaktura ...), PrintType.opBetalingsplan and MinorApplicationType.OpusKrone, BetAvt_Load for OPUS.Defaults.TypeOfDefaults and c1TextBoxControllerInit (its load), which stand nowhere (s7-I: RefForm and AvbrytPB_Click, which waited only for frmFaktKont, stand in BetAvt.vb again).
' Re-checked s7-T (with today's forms in): 2 wait, none compiles yet; first errors: OKPB_Click: BC30456 'opBetalingsplan' is not a member of 'PrintType'; BetAvt_Load: BC30456 'Defaults' is not a member of 'OPUS'.
Imports OPUS.UI.General
Imports OPUS.UI.General.ButtonItems
Imports OPUS.Global
Imports Microsoft.VisualBasic.Compatibility

Partial Class BetAvt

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

        OKPB.Enabled = False
        Try
            Dim forfall As Date = Forfall1.Value
            Dim bContinue As Boolean = True
            ' Asks for confirmation when the first due date lies two or more calendar years after
            ' the current year.
            If Year(forfall) > Year(DateAdd(DateInterval.Year, 1, Today)) Then
                If UserMessage.ShowQuestion(Me, LoadResString(2926) & " " & Year(forfall) & "?") = System.Windows.Forms.DialogResult.No Then
                    bContinue = False
                End If
            End If

            If bContinue Then
                Dim bCont As Boolean = False
                ' ID -1 means a new agreement, and the invoice is registered first. With KjOrt the
                ' returned value is the new ID; otherwise the return is a success flag and
                ' lngBetID is taken as the ID.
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
                    ' Read before BeginTrans. Every journal line written below points back to this
                    ' original 22000 entry through RefTBID.
                    Dim inRefTBID As Integer = IkkeNullTall(modODBC.sqlGet("Select ID from journal where FaktID =" & lngBetID & " And Kode = " & 22000, True, Nothing))
                    Dim RsTG As New ADODB.Recordset
                    inTrans = True
                    ' Everything from here to CommitTrans is one transaction. VAT lines, the
                    ' parent update, instalments and journal entries are saved or rolled back
                    ' together.
                    db.BeginTrans()

                    If Not (MomsLinjerForAvbetalning Is Nothing OrElse MomsLinjerForAvbetalning.Count = 0) Then
                        SkapaMomsLinjer(lngBetID, MomsLinjerForAvbetalning)
                    End If

                    'Copy History and up/da/insert the rest

                    RsTG.Open("Select * from betaling where ID = " & lngBetID, db, 1, 3)
                    If KjOrt Then
                        Dim rstJr As New ADODB.Recordset()
                        rstJr.Open("Select Tekst from journal where FaktID =" & lngBetID & " And Kode = " & 22000, db, 1, 3)
                        RsTG.Fields("Bel").Value = tAvtBel.Text
                        If Not rstJr.EOF Then
                            Dim t As Short
                            t = InStr(1, CStr(rstJr.Fields("Tekst").Value), Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound), CompareMethod.Text)
                            If t > 0 Then
                                ' Keeps the text up to two characters past where the currency
                                ' string starts and replaces the rest with the new amount.
                                rstJr.Fields("Tekst").Value = Mid(CStr(rstJr.Fields("Tekst").Value), 1, t + 2) & VB6.Format(tAvtBel.Text, "Fixed")
                                rstJr.Update()
                            End If
                        End If
                        rstJr.Close()
                        rstJr = Nothing
                    End If

                    ' Only a plan without instalments gets today's date, so SettData can later
                    ' bound its journal lookup by this date.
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
                    ' The parent's remaining balance is set to 0 because the instalment rows
                    ' written below carry it.
                    RsTG.Fields("RestBel").Value = 0

                    RsTG.Update()

                    sngHonAll = 0
                    sngHonBet = 0
                    DSKon.MaxRecords = 1
                    DSKon.Open("Betaling", db, 1, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    DsBet.MaxRecords = 1
                    DsBet.Open("Journal", db, 1, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    inBetID = 0
                    ' Each instalment row shares the parent's No and is numbered by NoX. The print
                    ' query later finds them all by this No.
                    Bk = RsTG.Fields("No").Value
                    ' Reads grid row NoX-1 for each term. The grid row count matches AntAvdragT
                    ' because any change to that field rebuilds the grid.
                    For NoX = 1 To CShort(AntAvdragT.Text)
                        sngHonInit = CDbl(TDBGrid(NoX - 1, Cols.colTerminbelop))
                        DSKon.AddNew()
                        DSKon.Fields("BID").Value = pubWID
                        DSKon.Fields("RID").Value = pubCID
                        DSKon.Fields("PID").Value = GLBPID
                        ' Adding NoX seconds gives each instalment a distinct timestamp that sorts
                        ' in term order.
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
                        ' UI culture's date format.
                        Dim krevd As Date = Convert.ToDateTime(TDBGrid(NoX - 1, Cols.colForfall), Threading.Thread.CurrentThread.CurrentUICulture.DateTimeFormat())
                        DSKon.Fields("Forfall").Value = krevd
                        DSKon.Fields("OriginalDueDate").Value = krevd
                        ' The first reminder date is the due date plus the configured number of
                        ' days.
                        DSKon.Fields("NestePurring").Value = DateAdd(DateInterval.Day, objWkr.DgForfallTilPurr1, krevd)
                        DSKon.Update()
                        time = DSKon.Fields("ID").Value
                        betalingsIds.Add(time)

                        DsBet.AddNew()
                        ' One 22000 journal line per instalment, linked by FaktID to that
                        ' instalment's own betaling row.
                        DsBet.Fields("Tekst").Value = LoadResString(2878) & CStr(DSKon.Fields("No").Value) & "-" & CStr(DSKon.Fields("NoX").Value) & ", " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & VB6.Format(sngHonInit, "####0.00")
                        DsBet.Fields("BID").Value = pubWID
                        DsBet.Fields("RID").Value = pubCID
                        DsBet.Fields("User_ID").Value = OpusGlobal.Instance().ActiveUser.UserID
                        DsBet.Fields("Dato").Value = DateAdd(DateInterval.Second, CDbl(NoX), Now)
                        DsBet.Fields("Kode").Value = 22000
                        If OpusLang = 2 Then
                            If Not RefForm Is Nothing AndAlso UCase(RefForm.Name) = "FRMFAKTKONT" AndAlso RefForm.txtRecallIntervall.Visible And RefForm.txtRecallIntervall.Text <> "" Then
                                DsBet.Fields("FaktKvittRecallIntervall").Value = RefForm.txtRecallIntervall.Text
                            End If
                        End If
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

                        If inBetID = 0 Then inBetID = CInt(time)

                        DsBet.Fields("FaktID").Value = time
                        DsBet.Fields("FaktHon").Value = sngHonInit
                        DsBet.Fields("RefTBID").Value = inRefTBID


                        DsBet.Fields("PID").Value = GLBPID
                        DsBet.Update()
                        ' Totals for the two summary lines below are summed from the grid cells,
                        ' not recalculated.
                        sngHonBet += CDbl(TDBGrid(NoX - 1, Cols.colRenter))
                        sngHonAll += CDbl(TDBGrid(NoX - 1, Cols.colTermingebyr))
                        sngHonAll += CDbl(TDBGrid(NoX - 1, Cols.colBetAvtGebyr))
                    Next NoX
                    ' Total interest goes to one Kode 2500 line with CodeX 1, linked to the parent
                    ' ID rather than to an instalment.
                    If sngHonBet > 0 Then

                        DsBet.AddNew()
                        ' After the loop DSKon still holds the last instalment, whose No equals
                        ' Bk.
                        DsBet.Fields("Tekst").Value = LoadResString(2880) & CStr(DSKon.Fields("No").Value) & ", " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & VB6.Format(sngHonBet, "####0.00")
                        DsBet.Fields("BID").Value = pubWID
                        DsBet.Fields("RID").Value = pubCID
                        DsBet.Fields("User_ID").Value = OpusGlobal.Instance().ActiveUser.UserID
                        ' After the loop NoX is one past the count; with 3 terms it is 4. The
                        ' summary lines are therefore dated after every instalment.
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
                        DsBet.Fields("FaktID").Value = ID
                        DsBet.Fields("RefTBID").Value = inRefTBID
                        DsBet.Fields("PID").Value = GLBPID
                        DsBet.Update()
                    End If

                    ' Term fees and the agreement fee together go to one Kode 2500 line with CodeX
                    ' 3.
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
                    db.CommitTrans()
                    inTrans = False
                    db.Close()

                    'Create Invoice
                    If IsOcrEnabled(OpusGlobal.Instance().ActiveBusiness.ActorID) Then
                        For Each betalingsId As Integer In betalingsIds
                            CreateOCR(betalingsId)
                        Next
                    End If
                    If chkFaktura.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                        If UserMessage.ShowQuestion(Me, LoadResString(2868) & vbLf & LoadResString(2869) & vbLf & vbLf & LoadResString(2870)) = System.Windows.Forms.DialogResult.No Then
                            ' Answering No leaves the dialog open and PubOK unset.
                            Exit Sub
                        End If
                    Else
                        If chkBetplan.CheckState = System.Windows.Forms.CheckState.Checked Then
                            Dim s As String
                            s = LoadResString(2874) & PasnavnL.Text
                            ' Moves and widens the report header fields so the patient name and
                            ' date fit above the grid.
                            rpt.P1.Top = rpt.P1.Top - 1
                            rpt.P1.Width = rpt.P1.Width + 1.7
                            rpt.P1.Text = LoadResString(2874) & PasnavnL.Text
                            rpt.D3.Top = rpt.D3.Top - 1
                            rpt.D3.Text = LoadResString(2875) & VB6.Format(Now, "Short Date")
                            rpt.ReportHeader.Height = rpt.ReportHeader.Height - 1


                            rpt.bOrientationLandscape = False
                            ' Widens columns 1–8 by 40 for printing. It must be paired with the
                            ' call below that restores them.
                            TDBGridResize(True)
                            rpt.Grid = TDBGrid
                            rpt.bAlignCenter = True

                            PrintUI.PrintReport(rpt, s, PrintType.opBetalingsplan)

                            TDBGridResize(False)
                        End If
                    End If
                    If chkFaktura.CheckState = System.Windows.Forms.CheckState.Checked Then
                        If DsBet.State Then DsBet.Close()
                        DsBet = Nothing
                        DsBet = New ADODB.Recordset
                        ' Selects the parent and all instalments sharing No = Bk that are not
                        ' deleted, for this clinic and patient.
                        DsBet.Open("SELECT Betaling.NoX,Betaling.ID, PID From Betaling WHERE Betaling.[No] = " & Bk & " AND Slettet = 0 AND rid = " & pubCID & " AND PID = " & GLBPID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly)
                        If Not DsBet.EOF Then
                            Do While Not DsBet.EOF
                                ' Any row with a non-null NoX takes the part-invoice branch.
                                ' Otherwise the row prints as a whole invoice.
                                If (Not IkkeNullTall(DsBet.Fields("NoX").Value) = 0) Or Not IsDBNull(DsBet.Fields("NoX").Value) Then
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
                                                Dim dtF As DateTime = IkkeNullDato(sqlGet("SELECT Dato FROM Journal WHERE FaktID = " & lngBetID & " AND Kode = " & 22000, True, Nothing))
                                                ' Compares the original invoice's journal date with
                                                ' today, and the result is passed on to
                                                ' PrintSFaktura.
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
                    PubOK = True
                End If

                Me.Close()
            End If
        Catch ex As Exception
            ' Rolls back only while the transaction is open. Once the commit is done, a printing
            ' error does not undo the saved plan.
            If inTrans Then db.RollbackTrans()
            VisErr(Me, ex, "BetAvt.OKPB_Click")
            Me.Close()
        End Try
    End Sub

    Private Sub BetAvt_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Dim i As Short
            If OpusLang = 1 Then
                If objNet.Utg1 = OPUS.Defaults.TypeOfDefaults.opFakturaSentrert Then
                    If objPas.Code1 > 0 Then
                        chkSSN.Visible = True
                    End If
                End If
            End If
            ' Translate sets the generic title first, so the Tag-specific titles below must come
            ' after it.
            Me.Translate()
            Select Case Me.Tag
                Case "Fakt1"
                    Me.Text = LoadResString(2855)
                Case "Fakt2"
                    Me.Text = LoadResString(2856)
            End Select
            ' Overrides the caller's Tag, so a KjOrt plan is always saved as type 1 with status U.
            If KjOrt Then
                Me.Tag = "Fakt1"
                Me.Text = LoadResString(2857)
                tAvtBel.ReadOnly = False
            End If
            ' Creates one grid column per Cols member (0–8) before IniTDbGrid styles them.
            For i = 0 To 8
                i = TDBGrid.Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn)
            Next i
            Call IniTDbGrid()
            ' Default first due date is today plus the configured number of days.
            Forfall1.Value = Date.Today.AddDays(objWkr.DgForfall)
            If ID > 0 Then
                ' SettData fills the text boxes, and their TextChanged handlers build the grid
                ' during Load.
                SettData()
            End If
            c1TextBoxControllerInit(Me)
            ' Set last, so due-date changes rebuild the grid only once loading is done.
            bLoaded = True
        Catch ex As Exception
            VisErr(Me, ex, "BetAvt_Load")
        End Try
    End Sub

End Class
