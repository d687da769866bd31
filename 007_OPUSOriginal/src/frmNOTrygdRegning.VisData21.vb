' Loads the lines of an insurance bill into the grid and fills the surrounding form, either for a
' new bill or for a saved one. With RegnID = 0 it builds a query for this patient's Journal lines
' that are not yet tied to a bill, filtered by bill type, settlement mode, free-card choice, date
' and line type, and proposes the next part-settlement number. Otherwise it reads the TKassen
' header linked through Journal.TVRID, copies its fields into the controls and then queries the
' lines attached to that header. One loop then fills the 13-column arrGrid and keeps running
' totals in the m_ fields for every line whose ID is not in m_IkkeTaMed. Finally it binds arrGrid
' to TDBGrid, with column setup and resizing done only for IS2021, and any error goes to ErrHand,
' which reports it and closes the connection.
Option Strict Off
Option Explicit On


Imports C1.Win.C1TrueDBGrid
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase




    ''' <summary>
    ''' RegnType selects the line filter, which header fields are read and how shares are computed.
    ''' _Dato optionally limits a new bill to one day or one minute of treatment. KeepIDC10 keeps
    ''' the diagnosis fields on the new-bill path for types other than 7, 16 and 18. The form state
    ''' is read, not passed in, so it must be set before the call: RegnID, lRID, lBID,
    ''' DirekteOppgjor, TaMedLinjer, m_IkkeTaMed and the coverage and free-card controls.
    ''' </summary>
    Private Sub VisData21(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)
        Dim sqlSt As String
        ' The filter fragments start empty, so any filter that is never set adds nothing to the
        ' WHERE clause.
        Dim FrikortValgtSQL As String = ""
        Dim DatoSQL As String = ""
        Dim DebLinjeSQL As String = ""
        Dim Innslagsperiode As String = ""

        Dim CnReg As ADODB.Connection

        Dim RsJ As ADODB.Recordset
        Dim RsT As ADODB.Recordset
        Dim Linje As Long
        Dim Antall As Long

        Dim Litra As Double
        Dim Trygd As Double
        Dim EgenandelTK As Double
        Dim NoReg As Boolean
        Dim arrRef As String = ""
        Dim sYrkeTenner As String = ""

        On Error GoTo ErrHand

        Dim col As Collection
        Dim i As Integer = RegnType

        ' Any value that IsDate rejects becomes empty, so a malformed date removes the date filter
        ' instead of raising an error.
        _Dato = CStr(IIf(IsDate(_Dato), _Dato, ""))

        Dim sSQLTemp As String

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        col = New Collection

        ' The form is reset before loading. cmdOK stays disabled until the loop finds at least one
        ' line that is included.
        cmdOK.Enabled = False
        chkVedtakTilsagn.Checked = False
        cboDatoVedtakTilsagn.Text = ""
        txtAnbefaltBeløpTilsagn.Text = ""
        chkTilleggssøknad.Checked = False
        cboDatoVedtakTilleggssøknad.Text = ""
        txtAnbefaltBeløpTilleggssøknad.Text = ""
        txtBeløpTidligereFakturert.Text = ""

        chkTimeMedEnSekretær.Checked = False
        chkTimeMedEkstraSekretær.Checked = False

        chkDeloppgjør.Checked = True
        txtDeloppgjørNummer.Text = ""
        cboDatoForrigeDeloppgjør.Text = ""
        txtBeløpTidligereFakturert.Text = ""

        txtSum2.Text = ""
        txtSum3.Text = ""
        txtSum4.Text = ""

        lblLinjer.Text = ""

        ' DoEvents lets the cleared controls repaint before the slower queries run.
        System.Windows.Forms.Application.DoEvents()

        ' The method uses its own connection built from AdoCon's connection string. The normal
        ' end, the RegnType 0 exits and ErrHand each close it.
        CnReg = New ADODB.Connection
        CnReg.ConnectionString = AdoCon.ConnectionString
        CnReg.Open()

        ' RegnID = 0 means a new bill is being put together from open lines. Any other value
        ' reopens a saved bill.
        If RegnID = 0 Then
            Select Case RegnType
                Case 0
                    ' RegnType 0 has nothing to show, so the method leaves before the grid is
                    ' rebound.
                    CnReg.Close()
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                Case 7, 16, 18

                    ' The arguments give a row range of 0 to 0 and a column range of 0 to 12,
                    ' which is the 13 columns that the loop fills.
                    arrGrid.ReDim(0, 0, 0, 12)
                    RsT = New ADODB.Recordset
                    ' Ordering by Dato DESC makes the first row the newest journal entry with Kode
                    ' 29391 and a non-null ICD10. Its code and text prefill the diagnosis fields.
                    sqlSt = "Select ID, Tekst,ICD10 From Journal Where Kode=" & CStr(29391) & " And PID=" & GLBPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"
                    RsT.Open(sqlSt, CnReg, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                    If Not RsT.EOF Then
                        txtICD10.Text = BStr(RsT.Fields("ICD10").Value)
                        txtDiagnose.Text = BStr(RsT.Fields("Tekst").Value)
                    End If

                    If RegnType = 7 Then
                        If lstDekningsgrad08.SelectedIndex > -1 Then
                            ' The item data of the selected coverage entry becomes the Refusjon
                            ' filter. With no selection, only lines with Refusjon = 0 are taken.
                            FrikortValgtSQL = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                        Else
                            FrikortValgtSQL = " AND Refusjon = 0"
                        End If

                        If DirekteOppgjor Then
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2021
                                        ' The proposed part-settlement number is the last stored
                                        ' number plus one, so a last number of 3 gives 4. Direct
                                        ' settlement uses the Oppgjor counter and other modes use
                                        ' the Regning counter. For any insurance system other than
                                        ' IS2021, the field keeps the blank it got in the reset.
                                        Dim sisteNummer As Long = Norsk.SisteTDelOppgjorNummer21(GLBPID, lRID, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                        txtDeloppgjørNummer.Text = CStr(sisteNummer + 1)

                                End Select

                            End If
                        Else
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2021

                                        Dim sisteNummer As Long = Norsk.SisteTDelRegningNummer21(GLBPID, lRID, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                        txtDeloppgjørNummer.Text = CStr(sisteNummer + 1)

                                End Select

                            End If
                        End If
                    End If

                    If RegnType = 18 Then
                        If lstDekningsgrad08F.SelectedIndex > -1 Then
                            ' Item data 100 selects lines with a nonzero ForhojdErs, and any other
                            ' value selects ForhojdErs = 0. With no selection, no ForhojdErs
                            ' filter is added.
                            If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                                FrikortValgtSQL = " AND ForhojdErs <> 0"
                            Else
                                FrikortValgtSQL = " AND ForhojdErs = 0"
                            End If
                        End If

                        If DirekteOppgjor Then
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2021
                                        Dim sisteNummer As Long = Norsk.SisteTDelOppgjorNummer21(GLBPID, lRID, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                        txtDeloppgjørNummer.Text = CStr(sisteNummer + 1)

                                End Select
                            End If
                        Else
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2021
                                        Dim sisteNummer As Long = Norsk.SisteTDelRegningNummer21(GLBPID, lRID, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                        txtDeloppgjørNummer.Text = CStr(sisteNummer + 1)

                                End Select

                            End If
                        End If
                    End If

                    If RegnType = 16 Then
                        If DirekteOppgjor Then
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.IS2021
                                    ' Type 16 has no coverage list, so 0 is passed as the last
                                    ' argument.
                                    Dim sisteNummer As Long = Norsk.SisteTDelOppgjorNummer21(GLBPID, lRID, 0, RegnType, 0)
                                    txtDeloppgjørNummer.Text = CStr(sisteNummer + 1)

                            End Select
                        Else
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.IS2021
                                    Dim sisteNummer As Long = Norsk.SisteTDelRegningNummer21(GLBPID, lRID, 0, RegnType, 0)
                                    txtDeloppgjørNummer.Text = CStr(sisteNummer + 1)

                            End Select

                        End If
                    End If

                Case Else
                    arrGrid.ReDim(0, 0, 0, 12)

                    ' This path has no saved header to take a diagnosis from, so the fields are
                    ' cleared unless the caller asks to keep them.
                    If KeepIDC10 = False Then
                        'Hvis regningen ikke er lagret skal diagnose/ICD10 blankes
                        txtDiagnose.Text = ""
                        txtICD10.Text = ""
                    End If

                    If DirekteOppgjor Then
                        ' This branch does not check InsuranceSystem; it always calls the 21
                        ' counters.
                        Dim sisteNummer = Norsk.SisteTDelOppgjorNummer21(GLBPID, lRID, 0, RegnType, 0)
                        txtDeloppgjørNummer.Text = CStr(sisteNummer + 1)

                    Else
                        Dim sisteNummer As Long = Norsk.SisteTDelRegningNummer21(GLBPID, lRID, 0, RegnType, 0)
                        txtDeloppgjørNummer.Text = CStr(sisteNummer + 1)

                    End If
            End Select

            ' In direct settlement, 'D' lines are taken, or 'F' lines with FKHon set when the
            ' free-card box is ticked for types 11, 12 and 18. In other modes, lines with no
            ' Debitering are taken, or 'F' lines with FKHon1 set. UseFrikort is set only in direct
            ' mode.
            If DirekteOppgjor Then
                Select Case RegnType
                    Case 11, 12, 18
                        ' chkFrikort08 is indexed by the bill type, so entries must exist at
                        ' indices 11, 12 and 18.
                        If chkFrikort08(RegnType).Checked Then
                            DebLinjeSQL = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
                            UseFrikort = True
                        Else
                            DebLinjeSQL = " AND Debitering IN ('D')"
                            UseFrikort = False
                        End If
                    Case Else
                        DebLinjeSQL = " AND Debitering IN ('D')"
                        UseFrikort = False
                End Select
            Else
                Select Case RegnType
                    Case 11, 12, 18
                        If chkFrikort08(RegnType).Checked Then
                            DebLinjeSQL = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
                        Else
                            DebLinjeSQL = " AND (Debitering IS NULL OR Debitering IN (''))"
                        End If
                    Case Else
                        DebLinjeSQL = " AND (Debitering IS NULL OR Debitering IN (''))"
                End Select
            End If

            If _Dato <> "" Then
                ' A length of 16 means a date with hours and minutes. The window then covers
                ' exactly that minute: a time of 10:15 gives BehDato from 10:15:00 up to, but not
                ' including, 10:16:00.
                If Len(_Dato) = 16 Then
                    DatoSQL = " AND (BehDato >= CONVERT(nchar(16), '" & Format(CDate(_Dato), "yyyy-MM-dd HH:mm:00") & "', 120) AND BehDato < CONVERT(nchar(16), '" & Format(DateAdd(DateInterval.Minute, 1, CDate(_Dato)), "yyyy-MM-dd HH:mm:00") & "', 120))"
                Else
                    ' Without a time the whole day is taken, from 00:00:00 up to, but not
                    ' including, 00:00:00 of the next day.
                    DatoSQL = " AND (BehDato >= " & sqlDato(CDate(_Dato), False, "00:00:00") & ") AND (BehDato < " & sqlDato(DateAdd(DateInterval.Day, 1, CDate(_Dato)), False, "00:00:00") & ")"
                End If
            End If

            ' Begge adds no filter, IkkeTilbakefort keeps lines with a null OrgKode and
            ' Tilbakefort keeps lines with a non-null OrgKode. Any other value leaves the fragment
            ' empty.
            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.Begge
                    Innslagsperiode = ""
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    Innslagsperiode = " AND (OrgKode IS NULL) "
                Case Norsk.LinjeTyper.Tilbakefort
                    Innslagsperiode = " AND (NOT (OrgKode IS NULL)) "
            End Select

            sqlSt = "SELECT * FROM Journal WHERE "
            ' A positive lBID limits the lines to one provider; zero or less takes lines from all
            ' providers.
            If lBID > 0 Then
                sqlSt = sqlSt & "BID = " & lBID & " AND "
            End If

            ' Lines must belong to this RID and patient, have a positive Kode and a Hon or FKHon
            ' value, match the bill type in Fordeling, have no TVRID (not yet on a bill), have a
            ' status other than P or STP, and use the same insurance system. LIKE with a plain
            ' number and no wildcard acts as an equality test.
            sqlSt = sqlSt & "RID = " & lRID & " AND " & "PID = " & GLBPID & " AND " & "Kode > 0 AND " & "(NOT Hon IS NULL OR NOT FKHon IS NULL) AND " & "Fordeling LIKE '" & RegnType.ToString & "'" & DebLinjeSQL & FrikortValgtSQL & DatoSQL & Innslagsperiode & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP')) AND Journal.InsuranceSystem=" & InsuranceSystem

            ' With a date filter the lines are sorted by treatment time; otherwise they are sorted
            ' by Dato.
            If _Dato <> "" Then
                sqlSt = sqlSt & " ORDER BY BehDato"
            Else
                sqlSt = sqlSt & " ORDER BY Dato"
            End If
        Else
            'Redigering - fyll ut skjemaet med gamle data
            sqlSt = "SELECT TKassen.* " & "FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID " & "WHERE Journal.ID = " & RegnID

            ' RsT reads the saved header that the line with ID RegnID points to through TVRID.
            RsT = New ADODB.Recordset
            RsT.Open(sqlSt, CnReg, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            If Not RsT.EOF Then
                ' lTVRID holds the header ID for the line query built after this block.
                lTVRID = IkkeNullTall(RsT("ID").Value)
                Select Case RegnType
                    ' RegnType 0 again exits early, closing both the recordset and the connection.
                    Case 0
                        RsT.Close()
                        CnReg.Close()
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    Case 3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24
                        arrGrid.ReDim(0, 0, 0, 12)
                        'Hvis regningen er lagret skal diagnose/ICD10 hentes
                        txtDiagnose.Text = CStr(IkkeNull(RsT("PasDiagnose").Value))
                        txtICD10.Text = CStr(IkkeNull(RsT("PasICD10").Value))

                        chkNyPasient.Checked = IIf(RsT("NyPasient").Value = True, True, False)
                        txtForrigeTannlege.Text = CStr(IkkeNull(RsT("PasForrigeTannlege").Value))

                        cboEgenandelDato.Text = CStr(IkkeNull(RsT("PasFriKortDato").Value))
                        txtEgenandelTK.Text = CStr(IkkeNull(RsT("PasFrikortTrygdekontor").Value))
                        txtHPR.Text = BStr(RsT("HPR").Value)

                        ' A Rettighet of 0 selects optRettighet(1), and any other value selects
                        ' optRettighet(0). DirekteGiro follows the same rule but is applied only
                        ' when the form is not in direct settlement.
                        If RsT("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If

                        If DirekteOppgjor = False Then
                            If RsT("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                        sSQLTemp = IkkeNull(RsT("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = sSQLTemp
                        ' Types 7 and this list load the previously invoiced amount. The Case Else
                        ' branch leaves that field empty from the reset.
                        txtBeløpTidligereFakturert.Text = IkkeNullTall(RsT("DelOppgjorTidlFakturert").Value)

                        If IsDate(RsT("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = RsT("DelOppgjorTidlDato").Value
                        End If
                        ' The final-bill box is set only for the types in this list.
                        chkSluttOppgjor.Checked = CBool(RsT("SluttRegning").Value)

                    Case 7

                        arrGrid.ReDim(0, 0, 0, 12)

                        sSQLTemp = IkkeNull(RsT("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = sSQLTemp

                        txtBeløpTidligereFakturert.Text = CStr(IkkeNullTall(RsT("DelOppgjorTidlFakturert").Value))

                        If IsDate(RsT("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = CDate(IkkeNull(RsT("DelOppgjorTidlDato").Value))
                        End If

                        'Hvis regningen er lagret skal diagnose/ICD10 hentes
                        txtDiagnose.Text = CStr(IkkeNull(RsT("PasDiagnose").Value))
                        txtICD10.Text = CStr(IkkeNull(RsT("PasICD10").Value))

                        txtHPR.Text = BStr(RsT("HPR").Value)
                        If RsT("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If

                        If DirekteOppgjor = False Then
                            If RsT("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                    Case Else

                        arrGrid.ReDim(0, 0, 0, 12)

                        ' Case Else restores the part-settlement number, the previous date,
                        ' diagnosis, HPR and option buttons, but not the free-card or new-patient
                        ' fields.
                        sSQLTemp = IkkeNull(RsT("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = sSQLTemp

                        'Last inn forrige deloppgjørsdato
                        If IsDate(RsT("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = CDate(IkkeNull(RsT("DelOppgjorTidlDato").Value))
                        End If

                        'Hvis regningen er lagret skal diagnose/ICD10 hentes
                        txtDiagnose.Text = CStr(IkkeNull(RsT("PasDiagnose").Value))
                        txtICD10.Text = CStr(IkkeNull(RsT("PasICD10").Value))
                        txtHPR.Text = BStr(RsT("HPR").Value)

                        If RsT("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If
                        If Me.DirekteOppgjor = False Then
                            If RsT("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                End Select

                ' Once a saved bill is shown, the coverage lists and secretary boxes are locked,
                ' so the line selection cannot change.
                lstDekningsgrad08.Enabled = False
                lstDekningsgrad08F.Enabled = False

                chkTimeMedEnSekretær.Enabled = False
                chkTimeMedEkstraSekretær.Enabled = False

                txtMerknad.Text = BStr(RsT.Fields("Merknad").Value)
                If RegnID > 0 Then
                    If Me.DirekteOppgjor Then
                        'NB _ husk å sørge for at selectedIndexChanged venter med å kjøre til alt er ferdig
                        FillNoBehForm(RsT.Fields("RegningType").Value)
                        Dim behFormID As Long = GetBehFormIDFraKode(BStr(RsT.Fields("BehForm").Value))
                        For i = 0 To cboBehForm.Items.Count - 1
                            If VB6.GetItemData(cboBehForm, i) = behFormID Then
                                cboBehForm.SelectedIndex = i

                                If (GetBehFormKodeFraID(behFormID) = "1") Then
                                    txtSykdomslistepunkt.Text = BStr(RsT.Fields("Sykdomslistepunkt").Value)
                                Else
                                    txtSykdomslistepunkt.Text = ""
                                End If

                                Exit For
                            End If
                        Next

                    Else
                        ' Outside direct settlement, Sykdomslistepunkt is loaded only for type 3.
                        If RegnType = 3 Then
                            txtSykdomslistepunkt.Text = BStr(RsT.Fields("Sykdomslistepunkt").Value)
                        Else
                            txtSykdomslistepunkt.Text = ""
                        End If

                    End If

                    ' For type 4, the saved teeth and decision date come from the header. For a
                    ' new bill, they are derived from the lines after the loop.
                    If RegnType = 4 Then
                        frameYrke.Visible = True
                        txtYrkeTenner.Text = BStr(RsT.Fields("Tenner").Value)
                        If IsDate(RsT.Fields("Tilsagndato").Value) Then
                            cboYrkeVedtakDato.Value = CDate(CStr(RsT.Fields("Tilsagndato").Value))
                        End If
                    End If
                End If
            Else
                ' If no header is found lTVRID is cleared, so the line query below loads no lines.
                lTVRID = 0
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
            End If

            RsT.Close()
            RsT = Nothing
            ' This query takes every line attached to the header in the same insurance system,
            ' except codes 32000, 32001 and 22400. It has no ORDER BY, so the row order is
            ' whatever the database returns.
            sqlSt = "SELECT * FROM Journal WHERE InsuranceSystem=" & InsuranceSystem & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"

        End If

        ' The totals are reset here, so the sums shown cover only the lines of this load.
        Linje = 0
        arrGrid.ReDim(0, 0, 0, 12)

        m_Tekniker = 0
        m_Tid = 0
        m_Ref = 0
        m_Egen = 0
        m_Hon = 0
        m_Dekning = 0
        m_Tillegg = 0

        System.Windows.Forms.Application.DoEvents()

        RsJ = New ADODB.Recordset
        ' The recordset is forward-only and read-only, so the lines are read in one pass.
        RsJ.Open(sqlSt, CnReg, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not RsJ.EOF Then
            While Not RsJ.EOF
                ' Type 500 fills a reduced set of columns: no tooth, no share and no combination
                ' check. Its rows are added by resizing the row range to Linje instead of by
                ' AppendRows.
                If RegnType = 500 Then
                    '------ Leger -------
                    arrGrid.ReDim(0, Linje, 0, 12)
                    arrGrid(Linje, 0) = IkkeNullTall(RsJ.Fields("ID").Value)
                    NoReg = True
                    arrGrid(Linje, 1) = "+"
                    ' m_IkkeTaMed holds the IDs of lines the user has excluded. Such a line is
                    ' marked "-" in column 1 and left out of every total, while all other lines
                    ' get "+".
                    For Each objCol In m_IkkeTaMed
                        If objCol = arrGrid(Linje, 0) Then
                            arrGrid(Linje, 1) = "-"
                            NoReg = False
                            Exit For
                        End If
                    Next
                    If NoReg Then
                        cmdOK.Enabled = True
                    End If

                    ' Column 2 gets "s" for lines with a positive TSID.
                    If IkkeNullTall(RsJ.Fields("TSID").Value) > 0 Then
                        arrGrid(Linje, 2) = "s"
                    End If

                    arrGrid(Linje, 3) = GetProviderNo(RsJ.Fields("BID").Value)

                    ' The date column shows BehDato as a short date and falls back to Dato when
                    ' BehDato is empty.
                    sqlSt = Format(IkkeNull(RsJ.Fields("BehDato").Value), "Short Date")
                    If sqlSt = "" Then
                        sqlSt = Format(IkkeNull(RsJ.Fields("Dato").Value), "Short Date")
                    End If
                    arrGrid(Linje, 4) = sqlSt

                    ' The text column prefers UtskTekst over Tekst and is cut to 60 characters.
                    If IsDBNull(RsJ("UtskTekst").Value) Then
                        arrGrid(Linje, 8) = Strings.Left(IkkeNull(RsJ("Tekst").Value), 60)
                    Else
                        arrGrid(Linje, 8) = Strings.Left(IkkeNull(RsJ("UtskTekst").Value), 60)
                    End If


                    ' Column 9 holds FKHon2. Zero values leave the cell empty but are still
                    ' counted as 0 in the totals.
                    Trygd = IkkeNullTall(RsJ.Fields("FKHon2").Value)
                    If Trygd <> 0 Then
                        arrGrid(Linje, 9) = Trygd
                        If NoReg = True Then
                            m_Hon = m_Hon + Trygd
                        End If
                    End If

                    If DirekteOppgjor Then
                        ' The refund shown in column 10 and summed in m_Ref is FKHon in direct
                        ' settlement and FKHon1 otherwise.
                        Litra = IkkeNullTall(RsJ.Fields("FKHon").Value)
                    Else
                        Litra = IkkeNullTall(RsJ.Fields("FKHon1").Value)
                    End If

                    If Litra <> 0 Then
                        arrGrid(Linje, 10) = Litra
                        If NoReg = True Then
                            m_Ref = m_Ref + Litra
                        End If
                    End If

                    sqlSt = IkkeNull(RsJ.Fields("TakstIDRef").Value)
                    arrRef = IkkeNull(RsJ.Fields("TakstIDRef").Value)
                    arrGrid(Linje, 6) = sqlSt

                    Antall = 0
                    ' Column 7 gets the count only when RateUsesNoOf accepts the line's Kode and
                    ' CodeX is greater than 1.
                    If RateUsesNoOf(IkkeNullTall(RsJ.Fields("Kode").Value)) Then
                        Antall = IkkeNullTall(RsJ.Fields("CodeX").Value)
                    End If
                    If Antall > 1 Then
                        arrGrid(Linje, 7) = Antall
                    End If

                    If NoReg = True Then
                        m_Dekning = m_Dekning + Litra
                    End If

                Else

                    ' AppendRows adds the row so that index Linje exists before it is written.
                    arrGrid.AppendRows()
                    arrGrid(Linje, 0) = IkkeNullTall(RsJ.Fields("ID").Value)
                    NoReg = True
                    arrGrid(Linje, 1) = "+"

                    For Each objCol In m_IkkeTaMed
                        If objCol = arrGrid(Linje, 0) Then
                            arrGrid(Linje, 1) = "-"
                            NoReg = False
                            Exit For
                        End If
                    Next

                    If NoReg Then
                        cmdOK.Enabled = True
                        Antall = IkkeNullTall(RsJ.Fields("TSID").Value)
                        ' The TSID of each included line is added to col. For a new type 4 bill,
                        ' col is later turned into CSV to look up decision dates.
                        If Antall > 0 Then UpdateCollection(col, Antall, True)
                    End If

                    If IkkeNullTall(RsJ.Fields("TSID").Value) > 0 Then
                        arrGrid(Linje, 2) = "s"
                    End If
                    arrGrid(Linje, 3) = GetProviderNo(RsJ.Fields("BID").Value)

                    sqlSt = Format(IkkeNull(RsJ.Fields("BehDato").Value), "Short Date")
                    If sqlSt = "" Then
                        sqlSt = Format(IkkeNull(RsJ.Fields("Dato").Value), "Short Date")
                    End If
                    arrGrid(Linje, 4) = sqlSt

                    ' Column 5 holds the tooth.
                    arrGrid(Linje, 5) = IkkeNull(RsJ.Fields("Tann").Value)

                    sqlSt = IkkeNull(RsJ.Fields("TakstIDRef").Value)
                    arrRef = IkkeNull(RsJ.Fields("TakstIDRef").Value)
                    arrGrid(Linje, 6) = sqlSt

                    Antall = 0
                    If RateUsesNoOf(IkkeNullTall(RsJ.Fields("Kode").Value)) Then
                        Antall = IkkeNullTall(RsJ.Fields("CodeX").Value)
                    End If

                    If Antall > 1 Then
                        arrGrid(Linje, 7) = Antall
                    End If

                    If IsDBNull(RsJ("UtskTekst").Value) Then
                        arrGrid(Linje, 8) = Strings.Left(IkkeNull(RsJ("Tekst").Value), 60)
                    Else
                        arrGrid(Linje, 8) = Strings.Left(IkkeNull(RsJ("UtskTekst").Value), 60)
                    End If


                    If DirekteOppgjor Then
                        Litra = IkkeNullTall(RsJ.Fields("FKHon").Value)
                    Else
                        Litra = IkkeNullTall(RsJ.Fields("FKHon1").Value)
                    End If

                    If Litra <> 0 Then
                        arrGrid(Linje, 10) = Litra
                        If NoReg = True Then
                            m_Ref = m_Ref + Litra
                        End If
                    End If

                    ' For Ref50 lines, FKHon2 is rounded before it is shown and summed. Math.Round
                    ' rounds halves to even, so 122.5 gives 122 and 123.5 gives 124.
                    If RsJ.Fields("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
                        Trygd = System.Math.Round(IkkeNullTall(RsJ.Fields("FKHon2").Value))
                    Else
                        Trygd = IkkeNullTall(RsJ.Fields("FKHon2").Value)
                    End If

                    If Trygd <> 0 Then
                        arrGrid(Linje, 9) = Trygd
                        If NoReg = True Then
                            m_Hon = m_Hon + Trygd
                        End If
                    End If

                    ' A share in column 11 is computed only when IsFrikortRef14 accepts the bill
                    ' type; otherwise the share is 0.
                    If Norsk.IsFrikortRef14(RegnType, "") = False Then
                        If RegnType = 9 Then
                            EgenandelTK = 0
                        Else
                            EgenandelTK = 0
                        End If
                    Else

                        If BStr(RsJ.Fields("Debitering").Value) = "F" Then
                            EgenandelTK = 0
                        Else
                            ' The share is the rounded FKHon2 minus the refund; for example, 400
                            ' and 320 give 80. It is 0 for 'F' lines, for type 9, for type 18, and
                            ' for types 11 and 12 when the tariff is 705, 706 or 707.
                            EgenandelTK = System.Math.Round(Trygd) - Litra
                        End If

                        If RegnType = 9 Then
                            EgenandelTK = 0
                        End If

                        Select Case RegnType
                            Case 11, 12

                                'Her må det også akkumuleres opp for linjer som tas med, men hvor en er oppstartet og en har
                                'fordelt ... det blir rot! - trygdetakstene og FKHon1 blir nå 0 - dvs at hvis fk-takst er
                                'løpende, grunnet oppstart og fordeling, så blir Egenandeler FKH som kommer fra trygden
                                '- ikke egenandel. Kildekoden er fikset, men det blir mer vanskelig å fikse eldre datauttrekk
                                'fordi jeg står foran en låst kolonne i regningstabellen (som heller hadde burdet ligget i TkassenTrans).

                                If arrRef = "705" Or arrRef = "706" Or arrRef = "707" Then
                                    EgenandelTK = 0
                                End If

                            Case 18

                                'Takstene 705, 706 og 707 skal ikke være under egen andel
                                EgenandelTK = 0

                        End Select

                        ' A nonzero share is shown, and it is added to m_Egen only when the line
                        ' is included.
                        If EgenandelTK <> 0 Then
                            arrGrid(Linje, 11) = EgenandelTK
                            If NoReg = True Then
                                m_Egen = m_Egen + EgenandelTK
                            End If
                        End If

                    End If

                    If DirekteOppgjor Then
                        'BLOKK-00 - opptatt 02.2002
                        If lstDato.Items.Count > 0 Then
                            ' In direct settlement, column 12 checks the tariff against the date
                            ' selected in lstDato and is skipped when that list is empty. Other
                            ' modes check against the line's own Dato.
                            arrGrid(Linje, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, arrRef, lstDato.SelectedItem.ToString, InsuranceSystem, DirekteOppgjor, IkkeNullTall(RsJ.Fields("ID").Value), False)
                        End If
                    Else
                        arrGrid(Linje, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, arrRef, CStr(RsJ.Fields("Dato").Value), InsuranceSystem, DirekteOppgjor, IkkeNullTall(RsJ.Fields("ID").Value), False)
                    End If

                    ' For types 11, 12 and 18 with the free-card box ticked, coverage adds FKHon2,
                    ' and on a new bill the free-card date and office come from m_FrikortDato and
                    ' the patient's free-card number. In every other case, coverage adds the
                    ' refund and the free-card fields are cleared. This runs for every row, so the
                    ' last row's outcome is what remains.
                    If RegnType = 11 Or RegnType = 12 Or RegnType = 18 Then
                        If chkFrikort08(RegnType).Checked = True Then
                            If RegnID = 0 Then
                                ' FromOADate(0) acts as the lower bound, so m_FrikortDato must be
                                ' later than it to be used.
                                If m_FrikortDato > DateTime.FromOADate(0) Then
                                    cboEgenandelDato.Value = m_FrikortDato
                                    If objPas.PasFKNr <> "" Then
                                        HentTK2(objPas.PasFKNr)
                                    End If
                                End If
                            End If
                            If NoReg = True Then
                                m_Dekning = m_Dekning + Trygd
                            End If
                        Else
                            cboEgenandelDato.Value = Nothing
                            txtEgenandelTK.Text = ""
                            If NoReg = True Then
                                m_Dekning = m_Dekning + Litra
                            End If
                        End If
                    Else
                        cboEgenandelDato.Value = Nothing
                        txtEgenandelTK.Text = ""
                        If NoReg = True Then
                            m_Dekning = m_Dekning + Litra
                        End If
                    End If

                    If RegnType = 4 Then
                        If BNum(RsJ.Fields("Tann").Value) > 0 Then
                            If Linje = 0 Then
                                ' Tooth values greater than 0 are joined with commas in read
                                ' order, so teeth 11 and 12 give "11,12".
                                sYrkeTenner = RsJ.Fields("Tann").Value
                            ElseIf sYrkeTenner = "" Then
                                sYrkeTenner = RsJ.Fields("Tann").Value
                            Else
                                sYrkeTenner = sYrkeTenner + ("," & RsJ.Fields("Tann").Value)
                            End If
                        End If
                    End If

                    'legger til Frikortandel litra - blir der dette for avtalepraksls??? Da må Fordeling og Fravær sees på!
                    If RegnType = 11 Or RegnType = 12 Or RegnType = 18 Then
                        ' For free-card types, a fee below (RefBel - RefHon) times the count gives
                        ' a share of (FKHon2 - refund) times the count, e.g. 300 - 250 with count 2
                        ' gives 100. It replaces what column 11 held and m_Egen got.
                        If (RateUsesNoOf(IkkeNullTall(RsJ.Fields("Kode").Value))) And (IkkeNullTall(RsJ.Fields("CodeX").Value) > 1) Then
                            Antall = IkkeNull(RsJ.Fields("CodeX").Value)
                        Else
                            Antall = 1
                        End If
                        ' The condition is tested as Hon < (RefBel - RefHon) * Antall. With Hon
                        ' 150, RefBel 200, RefHon 20 and a count of 1, 150 < 180 holds, so the
                        ' share is recomputed from FKHon2 minus the refund field of the current
                        ' mode.
                        If (BNum(RsJ.Fields("Hon").Value) < ((RsJ.Fields("RefBel").Value - RsJ.Fields("RefHon").Value) * Antall)) Then
                            Dim EgenandelTKForrige As Double = EgenandelTK
                            If DirekteOppgjor Then
                                EgenandelTK = (BNum(RsJ.Fields("FKHon2").Value) - BNum(RsJ.Fields("FKHon").Value)) * Antall
                            Else
                                EgenandelTK = (BNum(RsJ.Fields("FKHon2").Value) - BNum(RsJ.Fields("FKHon1").Value)) * Antall
                            End If
                            If EgenandelTK <> 0 Then
                                arrGrid(Linje, 11) = EgenandelTK
                                If NoReg = True Then
                                    ' The earlier share is taken out before the new one is added,
                                    ' so m_Egen counts one share per line. If the new share is 0,
                                    ' neither column 11 nor m_Egen changes.
                                    m_Egen = m_Egen - EgenandelTKForrige + EgenandelTK
                                End If
                            End If
                        End If
                    End If

                End If

                ' Linje counts every row read, included or not, and becomes the line count on the
                ' label.
                Linje = Linje + 1
                System.Windows.Forms.Application.DoEvents()

                RsJ.MoveNext()
            End While

            ' txtSum3 shows the refunds, txtSum2 shows FKHon2 and txtSum4 shows the shares.
            ' m_Dekning is not shown here.
            lblLinjer.Text = "Antall linjer: " & CStr(Linje)
            txtSum3.Text = CStr(m_Ref)
            txtSum2.Text = CStr(m_Hon)
            txtSum4.Text = CStr(m_Egen)

            Select Case RegnType
                Case 3, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 500
                    'Alle
                Case 4
                    If RegnID = 0 Then
                        frameYrke.Visible = True
                        ' For a new type 4 bill, the TSIDs collected as CSV are used to look up
                        ' the latest grant decision date (False) and the latest
                        ' supplementary-application date (True). Each valid date ticks its box and
                        ' fills its picker.
                        sqlSt = CSVFromCol(col)
                        If sqlSt <> "" Then 'Vi har vedtak enten ifh til tilsagn eller tilleggssøknad
                            Innslagsperiode = SisteDatoTilsagnStonadBidrag(False, sqlSt)
                            If IsDate(Innslagsperiode) Then
                                chkVedtakTilsagn.Checked = True
                                cboDatoVedtakTilsagn.Value = CDate(Innslagsperiode)
                                cboYrkeVedtakDato.Value = CDate(Innslagsperiode)
                            End If
                            Innslagsperiode = SisteDatoTilsagnStonadBidrag(True, sqlSt)
                            If IsDate(Innslagsperiode) Then
                                chkTilleggssøknad.Checked = True
                                cboDatoVedtakTilleggssøknad.Value = CDate(Innslagsperiode)
                            End If
                        End If
                        ' The teeth gathered from the lines fill txtYrkeTenner only when it is
                        ' still empty.
                        If sYrkeTenner <> "" And txtYrkeTenner.Text = "" Then
                            txtYrkeTenner.Text = sYrkeTenner
                        End If
                    End If
            End Select

        Else
            ' When there are no lines, the grid is emptied and OK stays disabled.
            arrGrid.Clear()
            cmdOK.Enabled = False
        End If

        ' The recordset and connection are closed only after the loop. The early exits above close
        ' them themselves.
        RsJ.Close()
        RsJ = Nothing
        CnReg.Close()
        CnReg = Nothing

        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2021
                ' Columns are set up before the rebind and resized after it, in both cases only
                ' for IS2021.
                IniGridCols13(RegnType)

        End Select

        ' FetchRowStyles makes TrueDBGrid raise its per-row style event while drawing.
        TDBGrid.FetchRowStyles = True

        uKurr = ""
        TDBGrid.DataSource = CType(arrGrid.DataTable, Object)
        ' Rebind(True) keeps the column layout set up by IniGridCols13 while the new DataTable is
        ' bound.
        TDBGrid.Rebind(True)

        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2021
                ResizeGridCols13(RegnType)

        End Select

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        System.Windows.Forms.Application.DoEvents()

        Exit Sub

ErrHand:
        ' The handler reports the error under this method's name and closes the connection if it
        ' is open. Controls filled before the error keep their values.
        ErrMod.VisErr("frmNOTrygdRegning.VisData21")
        If Not CnReg Is Nothing AndAlso CnReg.State = ADODB.ObjectStateEnum.adStateOpen Then
            CnReg.Close()
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default


    End Sub

End Class
