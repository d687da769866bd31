' Loads the journal lines for one bill into the grid and the form, and totals their amounts. When
' RegnID is 0 it reads the current patient's journal lines that are not yet attached to a bill.
' Otherwise it treats RegnID as a Journal row ID, finds the TKassen record that row points to,
' copies that record's header fields into the form, and loads every journal line attached to it.
' Each loaded row adds to the m_ fields unless its ID is in m_IkkeTaMed. The totals then go into
' the txtSum boxes, after which the grid columns are laid out and the grid is bound to arrGrid.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmIsTrygdRegning
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' BehType 0 fills the orthopedic column layout and BehType 1 fills the Oppdrag layout;
    ''' RegnType filters new lines by Refusjon and picks the description source for orthopedic rows.
    ''' </summary>
    Private Sub VisData(ByVal BehType As Integer, ByVal RegnType As Integer)

        Dim tkWhere As String
        Dim info As Integer
        Dim idx As Integer
        Dim oldTVRID As Integer
        Dim cRS As ADODB.Recordset
        Dim sSql As String
        Dim sTmp As String
        Dim iCount As Integer
        Dim dTmp1, dTmp2, dTmp3 As Double
        Dim bInc As Boolean
        Dim AdditionalCharge As Integer
        Dim bHasDocFac As Boolean
        Dim NoOfRateItems As Integer
        Dim code As Object

        ' Every header control is reset first, so values from a previously shown bill do not stay
        ' on screen when the new bill leaves a field unset.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        tkWhere = ""
        Dim ahonliste As Collection = New Collection
        cmdOK.Enabled = False
        cboEgenandelDato.Value = Nothing
        txtEgenandelTK.Text = ""
        chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Unchecked
        cboDatoVedtakTilsagn.Value = Nothing
        txtAnbefaltBeløpTilsagn.Text = ""
        chkTilleggssøknad.CheckState = System.Windows.Forms.CheckState.Unchecked
        cboDatoVedtakTilleggssøknad.Value = Nothing
        txtAnbefaltBeløpTilleggssøknad.Text = ""
        txtBeløpTidligereFakturert.Text = ""
        chkTimeMedEnSekretær.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkTimeMedEkstraSekretær.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Unchecked
        txtDeloppgjørNummer.Text = ""
        cboDatoForrigeDeloppgjør.Value = Nothing
        txtBeløpTidligereFakturert.Text = ""
        txtSum2.Text = ""
        txtSum3.Text = ""
        txtSum4.Text = ""
        lblLinjer.Text = ""
        Application.DoEvents()

        ' A private connection is built from the shared connection string and is closed again near
        ' the end of the method, after both recordsets are closed.
        Dim AdoCon As New ADODB.Connection

        AdoCon.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
        AdoCon.Open()

        ' Both branches leave sSql holding the final journal query that the row loop below runs.
        If RegnID = 0 Then
            '----------- Path for oversikt kasse/pasient/regning og oversikt kasse/pasient fane Oppdrag ------------

            Select Case BehType
                Case 0 'Ortopedisk regning
                    ' The upper bound of the last dimension matches the highest grid column
                    ' written later: 11 for orthopedic rows and 13 for Oppdrag rows.
                    arrGrid.ReDim(0, 0, 0, 11)
                    ' info caps how many rows go into the grid; later rows are still counted so
                    ' the label can report the full total.
                    info = 18
                Case Else 'Oppdrag
                    arrGrid.ReDim(0, 0, 0, 13)
                    info = 18
            End Select


            ' sSql first holds only the debit clause and is then built into the full query on the
            ' next statement, so these two assignments must stay in this order.
            tkWhere = " AND Refusjon = " & RegnType
            If DirekteOppgjor Then
                sSql = " AND Debitering IN ('D')"
            Else
                sSql = " AND (Debitering IS NULL OR Debitering IN (''))"
            End If

            ' Selects the patient's billable lines in the current RID context: Kode above 0, at
            ' least one fee column set, Fordeling matching BehType, the debit and Refusjon
            ' filters, no TVRID yet (not attached to a bill) and status other than 'P'. Results
            ' are ordered by date.
            sSql = "SELECT * FROM Journal" & " WHERE RID = " & UpgradeSupport.pubCID & " AND PID = " & UpgradeSupport.GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & BehType & "'" & sSql & tkWhere & " AND TVRID IS NULL AND STATUS <> 'P' ORDER BY Dato"
        Else
            'Search for the ID of the TKASSEN record that goes with this ID

            sSql = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID" & " WHERE Journal.ID = " & RegnID
            Dim Rs As New ADODB.Recordset
            Rs.Open(sSql, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not (Rs.EOF) Then
                ' oldTVRID is kept after Rs is closed and drives the line query at the end of this
                ' branch.
                oldTVRID = DataKonv.IkkeNullTall(Rs.Fields("ID").Value)

                Select Case BehType
                    Case 0 'Ortopedisk regning
                        arrGrid.ReDim(0, 0, 0, 11)
                        info = 18

                        txtDiagnose.Text = DataKonv.IkkeNull(Rs.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(Rs.Fields("PasICD10").Value)
                        ' The checkbox is set only on an exact True; a False field, or any other
                        ' value, leaves it unchecked.
                        If Rs.Fields("NyPasient").Value = True Then
                            chkNyPasient.CheckState = System.Windows.Forms.CheckState.Checked
                        Else
                            chkNyPasient.CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If
                        txtForrigeTannlege.Text = DataKonv.IkkeNull(Rs.Fields("PasForrigeTannlege").Value)
                        cboEgenandelDato.Value = Rs.Fields("PasFrikortDato").Value
                        txtEgenandelTK.Text = DataKonv.IkkeNull(Rs.Fields("PasFrikortTrygdekontor").Value)

                    Case 1 'Oppdrag
                        arrGrid.ReDim(0, 0, 0, 13)
                        info = 18

                        If Rs.Fields("NyPasient").Value = True Then
                            chkNyPasient.CheckState = System.Windows.Forms.CheckState.Checked
                        Else
                            chkNyPasient.CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If
                        txtTidlKommune.Text = DataKonv.IkkeNull(Rs.Fields("PasForrigeKommune").Value)
                        txtForrigeTannlege.Text = DataKonv.IkkeNull(Rs.Fields("PasForrigeTannlege").Value)
                        ' An empty result from DataKonv.IkkeNull means no approval date, so the
                        ' checkbox is cleared and the date box emptied; otherwise the text is
                        ' converted with CDate.
                        sTmp = DataKonv.IkkeNull(Rs.Fields("TilsagnDato").Value)

                        If sTmp <> "" Then
                            chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Checked
                            cboDatoVedtakTilsagn.Value = CDate(sTmp)
                        Else
                            chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Unchecked
                            cboDatoVedtakTilsagn.Value = Nothing
                        End If
                        txtAnbefaltBeløpTilsagn.Text = DataKonv.IkkeNullTall(Rs.Fields("TilsagnBelop").Value)

                        sTmp = DataKonv.IkkeNull(Rs.Fields("TilleggsSoknadDato").Value)

                        If sTmp <> "" Then
                            chkTilleggssøknad.CheckState = System.Windows.Forms.CheckState.Checked
                            cboDatoVedtakTilleggssøknad.Value = CDate(sTmp)
                        Else
                            chkTilleggssøknad.CheckState = System.Windows.Forms.CheckState.Unchecked
                            cboDatoVedtakTilleggssøknad.Value = Nothing
                        End If
                        txtAnbefaltBeløpTilleggssøknad.Text = DataKonv.IkkeNullTall(Rs.Fields("TilleggsSoknadBelop").Value)

                        ' Partial settlement counts as active whenever a settlement number is
                        ' stored, and the number is shown as read.
                        sTmp = DataKonv.IkkeNull(Rs.Fields("DelOppgjorNr").Value)

                        If sTmp <> "" Then
                            chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Checked
                        Else
                            chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If
                        txtDeloppgjørNummer.Text = sTmp
                        txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(Rs.Fields("DelOppgjorTidlFakturert").Value)

                        cboDatoForrigeDeloppgjør.Value = Rs.Fields("DelOppgjorTidlDato").Value
                End Select
                ' Secretary and partial-settlement checkboxes are locked when an existing bill is
                ' shown. Their states come from the stored record or from the row loop below, not
                ' from the user.
                chkTimeMedEnSekretær.Enabled = False
                chkTimeMedEkstraSekretær.Enabled = False
                chkDeloppgjør.Enabled = False
                ' Without a partial settlement, the lines, labels and fields for the previous
                ' settlement are hidden.
                If chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                    Line1.Visible = False
                    Line2.Visible = False
                    Line8.Visible = False
                    Line9.Visible = False
                    lblOppgjørNr.Visible = False
                    txtDeloppgjørNummer.Visible = False
                    lblFakturaForrigeDeloppgjør.Visible = False
                    cboDatoForrigeDeloppgjør.Visible = False
                    lblTidligereFakturert.Visible = False
                    txtBeløpTidligereFakturert.Visible = False
                End If

            Else
                ' If no TKassen record is found, oldTVRID stays 0. The line query below then asks
                ' for TVRID = 0 and normally finds nothing, so the grid is cleared.
                OPUS.UI.General.UserMessage.ShowError(Me, "Fant ikke regning/oppgjør")
            End If
            Rs.Close()
            Rs = Nothing
            ' Loads all lines attached to the bill, except the three listed codes.
            sSql = "SELECT * FROM Journal" & " WHERE Journal.TVRID = " & oldTVRID & " AND Kode NOT IN (32000,32001,22400)"
        End If
        idx = 0
        ' The totals are form fields that only ever accumulate inside the loop, so they must be
        ' zeroed before each load.
        m_Tekniker = 0
        m_Tid = 0
        m_Ref = 0
        m_Egen = 0
        m_Hon = 0
        m_Dekning = 0
        m_Tillegg = 0
        Application.DoEvents()

        cRS = New ADODB.Recordset
        cRS.Open(sSql, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        If Not (cRS.EOF) Then
            Do While Not (cRS.EOF)
                ' Rows from index info onward are skipped, but idx still advances. Example: 20
                ' rows with info 18 add 18 rows to the grid.
                If idx < info Then

                    Select Case BehType
                        Case 0 'Ortopedisk regning
                            ' Column 0 holds the journal ID that the exclusion test below compares
                            ' against.
                            arrGrid.AppendRows()
                            arrGrid(idx, 0) = DataKonv.IkkeNullTall(cRS.Fields("ID").Value)
                            bInc = True
                            arrGrid.value(idx, 1) = "+"

                            ' A row whose ID is in m_IkkeTaMed is marked "-" and adds nothing to
                            ' any total. OK is enabled only once at least one row is included.
                            For Each ahon As Object In m_IkkeTaMed

                                If ahon = arrGrid.value(idx, 0) Then
                                    arrGrid.value(idx, 1) = "-"
                                    bInc = False
                                    Exit For
                                End If
                            Next
                            If bInc = True Then
                                cmdOK.Enabled = True
                            End If
                            ' Column 2 gets "s" only when TSID is above 0, and stays empty
                            ' otherwise.
                            If DataKonv.IkkeNullTall(cRS.Fields("TSID").Value) > 0 Then
                                arrGrid.value(idx, 2) = "s"
                            End If
                            arrGrid.value(idx, 3) = UpgradeSupport.GetProviderNo(cRS.Fields("BID").Value)
                            arrGrid.value(idx, 4) = VB6.Format(DataKonv.IkkeNull(cRS.Fields("Dato").Value), "Short Date")
                            arrGrid.value(idx, 5) = DataKonv.IkkeNull(cRS.Fields("Tann").Value)
                            arrGrid.value(idx, 6) = DataKonv.IkkeNull(cRS.Fields("TidsDebTid").Value)
                            sTmp = DataKonv.IkkeNull(cRS.Fields("TakstIDRef").Value)
                            NoOfRateItems = DataKonv.IkkeNullTall(cRS.Fields("CodeX").Value)
                            ' The count is appended only when the code uses a count and the count
                            ' is above 1. Example: a rate reference R with CodeX 3 shows as "R
                            ' x3", while CodeX 1 shows just "R".
                            If (JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(cRS.Fields("Kode").Value)) And NoOfRateItems > 1) Then
                                sTmp = sTmp & " x" & NoOfRateItems
                            End If
                            arrGrid.value(idx, 7) = sTmp


                            ' For RegnType 9 and 10 the description always comes from the journal
                            ' text; for other types the rate table's Behandling text is preferred.
                            Select Case RegnType
                                Case 9, 10
                                    If IsDBNull(cRS.Fields("UtskTekst").Value) Then
                                        ' UtskTekst is used when it is present, otherwise Tekst is
                                        ' used; either is cut to 60 characters.
                                        arrGrid.value(idx, 8) = Strings.Left(DataKonv.IkkeNull(cRS.Fields("Tekst").Value), 60)
                                    Else
                                        arrGrid.value(idx, 8) = Strings.Left(DataKonv.IkkeNull(cRS.Fields("UtskTekst").Value), 60)
                                    End If
                                Case Else
                                    sTmp = DataKonv.IkkeNull(cRS.Fields("TakstIDRef").Value)
                                    ' Apostrophes in the rate reference are doubled so the value
                                    ' stays inside the quoted SQL literal. The lookup runs on the
                                    ' same open connection.
                                    sTmp = DataKonv.IkkeNull(modODBC.sqlGet("SELECT Behandling FROM Trygdetakster WHERE Takstnr LIKE '" & Replace(sTmp, "'", "''") & "'", False, AdoCon))

                                    If sTmp <> "" Then
                                        arrGrid.value(idx, 8) = sTmp
                                    Else
                                        If IsDBNull(cRS.Fields("UtskTekst").Value) Then
                                            arrGrid.value(idx, 8) = Strings.Left(DataKonv.IkkeNull(cRS.Fields("Tekst").Value), 60)
                                        Else
                                            arrGrid.value(idx, 8) = Strings.Left(DataKonv.IkkeNull(cRS.Fields("UtskTekst").Value), 60)
                                        End If
                                    End If
                            End Select
                            ' Direct settlement reads the covered amount from FKHon, otherwise
                            ' from FKHon1. The same choice is made in the Oppdrag branch.
                            If DirekteOppgjor Then
                                dTmp1 = DataKonv.IkkeNullTall(cRS.Fields("FKHon").Value)
                            Else
                                dTmp1 = DataKonv.IkkeNullTall(cRS.Fields("FKHon1").Value)
                            End If
                            If dTmp1 <> 0 Then
                                arrGrid.value(idx, 10) = dTmp1
                                If bInc = True Then
                                    m_Ref = m_Ref + dTmp1
                                End If
                            End If
                            dTmp2 = DataKonv.IkkeNullTall(cRS.Fields("FKHon2").Value)
                            If dTmp2 <> 0 Then
                                arrGrid.value(idx, 9) = dTmp2
                            End If
                            ' The patient's share is the fee minus the covered amount. Example:
                            ' FKHon2 500 and FKHon1 300 put 200 in column 11 and add 200 to m_Egen
                            ' when the row is included.
                            dTmp3 = dTmp2 - dTmp1
                            If dTmp3 <> 0 Then
                                arrGrid.value(idx, 11) = dTmp3
                                If bInc = True Then
                                    m_Egen = m_Egen + dTmp3
                                End If
                            End If
                            ' henter data friksort
                            If RegnID = 0 Then
                                ' For a new bill the free-card fields are cleared here, so the
                                ' values restored from an existing bill are never shown in this
                                ' path.
                                cboEgenandelDato.Text = Nothing

                                txtEgenandelTK.Text = ""
                            End If
                            ' m_Dekning adds the covered amount of every included row even when
                            ' that amount is 0, while m_Ref only adds nonzero amounts. Both end up
                            ' with the same value.
                            If bInc = True Then
                                m_Dekning = m_Dekning + dTmp1
                            End If
                        Case 1 'Oppdrag
                            arrGrid.AppendRows()
                            arrGrid(idx, 0) = DataKonv.IkkeNullTall(cRS.Fields("ID").Value)
                            bInc = True
                            arrGrid.value(idx, 1) = "+"
                            For Each ahon As Object In m_IkkeTaMed
                                If ahon = arrGrid.value(idx, 0) Then
                                    arrGrid.value(idx, 1) = "-"
                                    bInc = False
                                    Exit For
                                End If
                            Next
                            If bInc = True Then
                                cmdOK.Enabled = True
                            End If
                            If DataKonv.IkkeNullTall(cRS.Fields("TSID").Value) > 0 Then
                                arrGrid.value(idx, 2) = "s"
                            End If
                            arrGrid.value(idx, 3) = UpgradeSupport.GetProviderNo(cRS.Fields("BID").Value)
                            ' BehDato is shown with date and time. If it gives an empty string,
                            ' the journal date is shown in short form instead.
                            sTmp = VB6.Format(DataKonv.IkkeNull(cRS.Fields("BehDato").Value), "dd.mm.yyyy hh:Nn")
                            If sTmp = "" Then sTmp = VB6.Format(DataKonv.IkkeNull(cRS.Fields("Dato").Value), "Short Date")
                            arrGrid.value(idx, 4) = sTmp

                            If IsDBNull(cRS.Fields("UtskTekst").Value) Then
                                arrGrid.value(idx, 5) = Strings.Left(DataKonv.IkkeNull(cRS.Fields("Tekst").Value), 60)
                            Else
                                arrGrid.value(idx, 5) = Strings.Left(DataKonv.IkkeNull(cRS.Fields("UtskTekst").Value), 60)
                            End If
                            ' dTmp2 is the row's own fee and feeds the hourly, unit-price,
                            ' technician and total fee columns below.
                            dTmp2 = DataKonv.IkkeNullTall(cRS.Fields("FKHon2").Value)     'Eget honorar
                            If DirekteOppgjor Then
                                dTmp1 = DataKonv.IkkeNullTall(cRS.Fields("FKHon").Value)      'Egenandel
                            Else
                                dTmp1 = DataKonv.IkkeNullTall(cRS.Fields("FKHon1").Value)
                            End If
                            sTmp = DataKonv.IkkeNull(cRS.Fields("TakstIDRef").Value)

                            arrGrid.value(idx, 6) = sTmp
                            NoOfRateItems = 0


                            ' NoOfRateItems stays 0 unless the code uses a count, so the
                            ' unit-price split below only applies to counted codes.
                            If (JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(cRS.Fields("Kode").Value))) Then
                                NoOfRateItems = DataKonv.IkkeNullTall(cRS.Fields("CodeX").Value)
                            End If

                            AdditionalCharge = DataKonv.IkkeNullTall(cRS.Fields("TidsDebTid").Value)

                            dTmp3 = DataKonv.IkkeNullTall(cRS.Fields("FkHonTime").Value)

                            ' A row is handled as time-based only when it has both minutes and an
                            ' hourly rate. Any such row sets bHasDocFac, which later shows grid
                            ' columns 7 and 8.
                            If AdditionalCharge > 0 And dTmp3 > 0 Then
                                arrGrid.value(idx, 8) = AdditionalCharge 'time ant.minutter
                                bHasDocFac = True
                                dTmp3 = DataKonv.IkkeNullTall(cRS.Fields("FkHonTime").Value)             'Deb String av behandling, FkHonTime avgiftstime

                                If dTmp3 = 0 Then
                                    dTmp3 = Math.Round(dTmp2 * 60 / AdditionalCharge)          'FkHonTime avgiftstime
                                End If

                                arrGrid.value(idx, 7) = dTmp3
                                If bInc = True Then
                                    ' Minutes of included time-based rows add up into m_Tid, which
                                    ' is shown in txtSum2 for Oppdrag bills.
                                    m_Tid = m_Tid + AdditionalCharge
                                End If

                                '09112006 access konverteringen
                                AdditionalCharge = DataKonv.IkkeNullTall(cRS.Fields("AdditionalCharge").Value)
                                ' Values 1 and 3 raise m_Tillegg to 1 unless it is already 2;
                                ' values 2 and 4 set it to 2. So 2 wins whatever the row order.
                                ' Example: rows with 2 and then 1 leave m_Tillegg at 2.
                                Select Case AdditionalCharge
                                    Case 1, 3
                                        If bInc = True And m_Tillegg <> 2 Then
                                            m_Tillegg = 1
                                        End If
                                    Case 2, 4
                                        If bInc = True Then
                                            m_Tillegg = 2
                                        End If
                                End Select
                            Else
                                ' For counted rows the fee is split per unit. Example: fee 900
                                ' with count 3 shows 3 in column 10 and 300 in column 9.
                                If NoOfRateItems > 1 Then
                                    arrGrid.value(idx, 10) = NoOfRateItems
                                    arrGrid.value(idx, 9) = dTmp2 / NoOfRateItems
                                End If
                            End If
                            arrGrid.value(idx, 11) = modKjOrt.OrtoMaterialeAvKode(DataKonv.IkkeNullTall(cRS.Fields("Kode").Value))
                            code = cRS.Fields("Kode").Value
                            ' code holds the raw field value, which is compared with the two Short
                            ' literals. Only these codes copy the fee into the technician column
                            ' and into m_Tekniker.
                            If code = 27500S OrElse code = 29397S Then 'technician lab
                                dTmp3 = dTmp2
                            Else
                                dTmp3 = 0
                            End If

                            If dTmp3 <> 0 Then
                                arrGrid.value(idx, 12) = dTmp3
                                If bInc = True Then
                                    m_Tekniker = m_Tekniker + dTmp3
                                End If
                            End If
                            If dTmp2 <> 0 Then
                                arrGrid.value(idx, 13) = dTmp2
                                If bInc = True Then
                                    m_Hon = m_Hon + dTmp2
                                End If
                            End If
                            If bInc = True Then
                                m_Dekning = m_Dekning + dTmp1
                            End If
                    End Select

                    ' iCount counts only the rows added to the grid, while idx counts every row
                    ' read.
                    iCount = iCount + 1
                End If
                idx = idx + 1
                Application.DoEvents()
                cRS.MoveNext()
            Loop
            ' The total is appended only when rows were cut off. Example: 20 rows read gives
            ' "Antall linjer: 18 av totalt 20".
            lblLinjer.Text = "Antall linjer: " & iCount

            If idx > iCount Then
                lblLinjer.Text = lblLinjer.Text & " av totalt " & idx
            End If
            txtSum4.Text = m_Dekning

            ' txtSum4 always shows the covered total. Sums 2 and 3 show reimbursement and patient
            ' share for orthopedic bills, and minutes and fees for Oppdrag bills.
            Select Case BehType
                Case 0
                    txtSum2.Text = m_Ref
                    txtSum3.Text = m_Egen
                Case 1
                    txtSum2.Text = m_Tid
                    txtSum3.Text = m_Hon
                    ' m_Tillegg 1 checks only the first secretary box; 2 checks both.
                    Select Case m_Tillegg
                        Case 1
                            chkTimeMedEnSekretær.CheckState = System.Windows.Forms.CheckState.Checked
                        Case 2
                            chkTimeMedEnSekretær.CheckState = System.Windows.Forms.CheckState.Checked
                            chkTimeMedEkstraSekretær.CheckState = System.Windows.Forms.CheckState.Checked
                    End Select
            End Select
        Else
            ' With no rows the grid is emptied and OK stays disabled. The sum boxes keep the empty
            ' text they got at the start.
            arrGrid.Clear()
            cmdOK.Enabled = False
        End If
        cRS.Close()
        cRS = Nothing
        AdoCon.Close()
        AdoCon = Nothing


        ' bHasDocFac is set only in the Oppdrag time branch, so orthopedic bills always get the
        ' narrower layout in the Else part.
        Dim split As C1.Win.C1TrueDBGrid.Split = TDBGrid.Splits(0)
        '------------------------ tid og honorar til høyre i liste
        If bHasDocFac Then
            split.DisplayColumns(4).DataColumn.Caption = "Dags."
            split.DisplayColumns(4).Width = VB6.TwipsToPixelsX(915)
            ' Widths are given in twips and converted to pixels. The description column gets 990 +
            ' 1980 + 360 = 3330 twips.
            split.DisplayColumns(5).Width = VB6.TwipsToPixelsX(990 + 1980 + 360)
            split.DisplayColumns(7).Visible = True
            split.DisplayColumns(8).Visible = True
        Else
            split.DisplayColumns(4).DataColumn.Caption = "Dags."
            split.DisplayColumns(4).Width = VB6.TwipsToPixelsX(1365)
            ' When columns 7 and 8 are hidden, the description column takes over their pixel
            ' widths less 450 twips, so the grid keeps roughly the same overall width.
            split.DisplayColumns(5).Width = VB6.TwipsToPixelsX(990 + 1980 + 360) + split.DisplayColumns(7).Width + split.DisplayColumns(8).Width - VB6.TwipsToPixelsX(450)

            split.DisplayColumns(7).Visible = False
            split.DisplayColumns(8).Visible = False
            'tid og honorar er pakket sammen
        End If

        split = Nothing

        ' Columns are set up for BehType before the DataTable is bound and rebound; resizing runs
        ' only after binding.
        IniGridCols(BehType)
        TDBGrid.DataSource = arrGrid.DataTable
        TDBGrid.Rebind(True)

        ResizeGridCols(BehType)

        ' The normal cursor is restored only here at the end, after all grid and column setup has
        ' run.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Application.DoEvents()
    End Sub


End Class
