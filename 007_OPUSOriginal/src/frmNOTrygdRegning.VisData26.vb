' Loads the journal lines for one refund claim into arrGrid, shows them in TDBGrid, and fills the
' form fields around the grid. When RegnID is 0 it prepares a new claim. It resets the inputs,
' proposes the next part-settlement number, and selects journal lines not yet linked to a claim,
' using filters built from the form state. Otherwise it reads the stored TKassen row behind
' journal entry RegnID and lists the lines linked to it through lTVRID. A single loop then fills
' grid columns 0 to 12 and accumulates m_Hon, m_Ref, m_Egen and m_Dekning, leaving out the IDs in
' m_IkkeTaMed. After that it closes the connection and rebinds the grid.
Option Strict Off
Option Explicit On

Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports Norsk = OPUS.Original.Rome.Norsk

Partial Friend Class frmNOTrygdRegning
	Inherits frmBase

#Region "Functions"
#End Region


    ''' <summary>
    ''' Branching uses RegnType as a number, while the SQL uses it in a LIKE with no wildcards,
    ''' which behaves as equality on Fordeling. _Dato may be empty or a date string, and its length
    ''' chooses the period filter. KeepIDC10 matters only for new claims of the types that reach
    ''' Case Else. Any runtime error jumps to ErrHandler.
    ''' </summary>
    Private Sub VisData26(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)
        'RegnType is to be passed as OpusNRefType08!
        Dim RS As ADODB.Recordset
        ' Holds the journal lines that feed the grid. RS is used separately, for the diagnosis
        ' lookup or the stored TKassen row.
        Dim RecordSet123 As ADODB.Recordset
        Dim AdoCon As ADODB.Connection
        Dim vlHon As Double
        Dim SQL As String
        Dim vlLinjer As Long
        Dim vlTakstID As String = ""
        ' Integer copy of RegnType that all Select Case and If tests use, while the SQL text and
        ' the Norsk helper calls receive RegnType itself.
        Dim _nRefType08 As Integer
        ' Receives the Debitering condition chosen from DirekteOppgjor and the frikort checkbox.
        Dim _sTextWhere As String = ""
        ' Set only for types 7 and 18, where it narrows the lines by Refusjon or by ForhojdErs.
        Dim Filter As String = "" 'brukes for å få vist kun én ref.kategori om gangen
        ' Besides the BehDato condition, this is reused after the loop to hold the date strings
        ' returned by SisteDatoTilsagnStonadBidrag.
        Dim _sPeriodeWhere As String = ""
        Dim _sLinjeTypeWhere As String = ""
        ' Used as the grid row index inside the loop, and earlier as the index while searching
        ' cboBehForm.
        Dim Row As Long
        Dim bTaMed As Boolean
        ' Reused for three values: the last part-settlement number, a line's TSID, and a line's
        ' CodeX count.
        Dim Rate As Long
        Dim iRate As Integer
        Dim vlRef As Double
        Dim vlEgen As Double
        ' Collects the TSID of every included line. For type 4 it is turned into CSV to look up
        ' approval dates.
        Dim _cAntallTimer As Microsoft.VisualBasic.Collection
        ' Comma-separated Tann values gathered for type 4 and copied into txtYrkeTenner when that
        ' box is empty.
        Dim _sAlleYrkeFlerekstraktTenner As String = ""

        On Error GoTo ErrHandler
        _nRefType08 = RegnType

        ' A string that is not a date becomes empty, so no period filter is added and the lines
        ' are ordered by Dato.
        If Not IsDate(_Dato) Then _Dato = ""
        Cursor.Current = Cursors.WaitCursor

        _cAntallTimer = New Microsoft.VisualBasic.Collection

        ' Stays disabled until the loop finds at least one included line, so a claim with no
        ' included lines cannot be confirmed.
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

        ' The part-settlement checkbox is switched on for every load, while its number and
        ' previous date are cleared.
        chkDeloppgjør.Checked = True
        txtDeloppgjørNummer.Text = ""
        cboDatoForrigeDeloppgjør.Text = ""
        txtBeløpTidligereFakturert.Text = ""
        txtSum2.Text = ""
        txtSum3.Text = ""
        txtSum4.Text = ""
        lblLinjer.Text = ""
        ' Repaints the cleared controls before the database work blocks the UI thread.
        System.Windows.Forms.Application.DoEvents()

        ' Opens a private connection with the shared connection string. Each exit path closes it,
        ' including the early exits and ErrHandler.
        AdoCon = New ADODB.Connection
        AdoCon.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
        AdoCon.Open()

        ' A RegnID of 0 means a new claim built from unbilled journal lines. Any other value means
        ' an existing claim loaded from TKassen.
        If RegnID = 0 Then
            If _nRefType08 = 7 Or _nRefType08 = 18 Then
                Me.txtHPR.Text = Norsk.GetCustomerHPRNumber(Norsk.GetCustomerActorIDFromReferral())
            End If

            Select Case _nRefType08
                ' An unset type leaves at once, after closing the connection. The grid and its
                ' totals keep whatever they held before.
                Case Norsk.OpusNRefType08.IkkeSatt
                    AdoCon.Close() : AdoCon = Nothing
                    Cursor.Current = Cursors.Default
                    Exit Sub
                Case 7, 16, 18
                    ' Resets arrGrid with column bounds 0 to 12, which matches the 13 columns
                    ' filled in the loop.
                    Me.arrGrid.ReDim(0, 0, 0, 12)
                    RS = New ADODB.Recordset
                    ' Finds journal entries with the given Kode for the current patient that carry
                    ' an ICD10 value. They are ordered newest first, so the first row supplies the
                    ' diagnosis.
                    SQL = "Select ID, Tekst,ICD10 From Journal Where Kode=" & 29391 & " And PID=" & UpgradeSupport.GLBPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"
                    RS.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    ' With no such entry, txtICD10 and txtDiagnose keep their earlier text.
                    If (Not RS.EOF) Then
                        Me.txtICD10.Text = BStr(RS.Fields("ICD10").Value)
                        Me.txtDiagnose.Text = BStr(RS.Fields("Tekst").Value)
                    End If
                    If _nRefType08 = 7 Then
                        If Me.lstDekningsgrad08.SelectedIndex > -1 Then
                            ' Filters by the Refusjon value stored as ItemData on the selected
                            ' coverage item. With nothing selected, only lines with Refusjon 0 are
                            ' taken.
                            Filter = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                        Else
                            'kommer altså inn med mulig hjem-hos I og M- på plass i filter
                            Filter = " AND Refusjon = 0"
                        End If
                        ' The proposed number is the last number plus one. Direct settlement asks
                        ' SisteTDelOppgjorNummer26 and otherwise SisteTDelRegningNummer26, both
                        ' keyed by patient, lRid, type and coverage. For example, a last number of
                        ' 3 shows 4.
                        If DirekteOppgjor Then
                            If Me.lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2026
                                        Rate = Norsk.SisteTDelOppgjorNummer26(UpgradeSupport.GLBPID, Me.lRid, 0, CType(RegnType, Norsk.OpusNRefType08), CType(VB6.GetItemData(lstDekningsgrad08, Me.lstDekningsgrad08.SelectedIndex), Norsk.OpusNRefusion))
                                End Select
                                ' Rate is set only for IS2026. For any other system it stays 0, so
                                ' the box shows 1.
                                Me.txtDeloppgjørNummer.Text = Rate + 1
                            End If
                        Else
                            If Me.lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2026
                                        Rate = Norsk.SisteTDelRegningNummer26(UpgradeSupport.GLBPID, Me.lRid, 0, CType(RegnType, Norsk.OpusNRefType08), CType(VB6.GetItemData(lstDekningsgrad08, Me.lstDekningsgrad08.SelectedIndex), Norsk.OpusNRefusion))
                                End Select
                                Me.txtDeloppgjørNummer.Text = Rate + 1
                            End If
                        End If
                    End If
                    If _nRefType08 = 18 Then
                        If Me.lstDekningsgrad08F.SelectedIndex > -1 Then
                            ' A Ref100 selection takes only lines with ForhojdErs not 0, and any
                            ' other selection takes lines with ForhojdErs 0. With nothing
                            ' selected, Filter stays empty and both kinds are listed.
                            If VB6.GetItemData(Me.lstDekningsgrad08F, Me.lstDekningsgrad08F.SelectedIndex) = Norsk.OpusNRefusion.Ref100 Then
                                Filter = " AND ForhojdErs <> 0"
                            Else
                                Filter = " AND ForhojdErs = 0"
                            End If
                        End If
                        If DirekteOppgjor Then
                            If Me.lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2026
                                        Rate = Norsk.SisteTDelOppgjorNummer26(UpgradeSupport.GLBPID, Me.lRid, 0, CType(RegnType, Norsk.OpusNRefType08), CType(VB6.GetItemData(lstDekningsgrad08F, Me.lstDekningsgrad08F.SelectedIndex), Norsk.OpusNRefusion))
                                End Select
                                Me.txtDeloppgjørNummer.Text = Rate + 1
                            End If
                        Else
                            If Me.lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2026
                                        Rate = Norsk.SisteTDelRegningNummer26(UpgradeSupport.GLBPID, Me.lRid, 0, CType(RegnType, Norsk.OpusNRefType08), CType(VB6.GetItemData(lstDekningsgrad08F, Me.lstDekningsgrad08F.SelectedIndex), Norsk.OpusNRefusion))
                                End Select
                                Me.txtDeloppgjørNummer.Text = Rate + 1
                            End If
                        End If
                    End If
                    ' Type 16 has no coverage list, so the last number is looked up with Ref0.
                    If _nRefType08 = 16 Then
                        If DirekteOppgjor Then
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.IS2026
                                    Rate = Norsk.SisteTDelOppgjorNummer26(UpgradeSupport.GLBPID, Me.lRid, 0, CType(RegnType, Norsk.OpusNRefType08), Norsk.OpusNRefusion.Ref0)
                            End Select
                            Me.txtDeloppgjørNummer.Text = Rate + 1
                        Else
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.IS2026
                                    Rate = Norsk.SisteTDelRegningNummer26(UpgradeSupport.GLBPID, Me.lRid, 0, CType(RegnType, Norsk.OpusNRefType08), Norsk.OpusNRefusion.Ref0)
                            End Select
                            Me.txtDeloppgjørNummer.Text = Rate + 1
                        End If
                    End If
                Case Else
                    ' Other types get no diagnosis lookup. Diagnosis and ICD10 are cleared unless
                    ' the caller asked to keep them.
                    Me.arrGrid.ReDim(0, 0, 0, 12)

                    If Not KeepIDC10 Then
                        Me.txtDiagnose.Text = ""
                        Me.txtICD10.Text = ""
                    End If

                    ' Unlike types 7, 16 and 18, this branch calls the numbering helpers without
                    ' checking InsuranceSystem.
                    If DirekteOppgjor Then
                        Rate = Norsk.SisteTDelOppgjorNummer26(UpgradeSupport.GLBPID, Me.lRid, 0, CType(RegnType, Norsk.OpusNRefType08), Norsk.OpusNRefusion.Ref0)
                        Me.txtDeloppgjørNummer.Text = Rate + 1
                    Else
                        Rate = Norsk.SisteTDelRegningNummer26(UpgradeSupport.GLBPID, Me.lRid, 0, CType(RegnType, Norsk.OpusNRefType08), Norsk.OpusNRefusion.Ref0)
                        Me.txtDeloppgjørNummer.Text = Rate + 1
                    End If
            End Select ' _nRefType08

            ' Only types 9, 11, 12 and 18 use the frikort checkbox. Direct settlement picks
            ' Debitering 'F' with FKHon present, or 'D'. The other mode picks 'F' with FKHon1
            ' present, or an empty or null Debitering.
            If DirekteOppgjor Then
                'Frikort
                If _nRefType08 = 9 _
                    Or _nRefType08 = 11 _
                    Or _nRefType08 = 12 _
                    Or _nRefType08 = 18 Then
                    ' chkFrikort08 is indexed by RegnType, so each of these types has its own
                    ' checkbox.
                    If chkFrikort08(RegnType).Checked Then
                        'FK-saker
                        _sTextWhere = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
                        ' UseFrikort is updated only in direct settlement. The other branch leaves
                        ' its earlier value.
                        UseFrikort = True
                    Else
                        'Ikke frikort
                        _sTextWhere = " AND Debitering IN ('D')"
                        UseFrikort = False
                    End If
                Else
                    'Ingen frikort
                    _sTextWhere = " AND Debitering IN ('D')"
                    UseFrikort = False
                End If
            Else  'helfo - nå tatt sjekk på refType.frikort
                If _nRefType08 = 9 _
                    Or _nRefType08 = 11 _
                    Or _nRefType08 = 12 _
                    Or _nRefType08 = 18 Then
                    If chkFrikort08(RegnType).Checked Then
                        _sTextWhere = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
                    Else
                        'Ikke frikort
                        _sTextWhere = " AND (Debitering IS NULL OR Debitering IN (''))"
                    End If
                Else
                    'Ingen frikort
                    _sTextWhere = " AND (Debitering IS NULL OR Debitering IN (''))"
                End If
            End If

            ' The length of _Dato picks the window. 16 characters give a one-minute window
            ' starting at that minute, and 10 characters give one whole day. Any other length
            ' gives the span from 00:00:01 to 23:59:59 of that day, with both ends exclusive.
            If _Dato <> "" Then
                If Len(_Dato) = 16 Then
                    _sPeriodeWhere = " AND (BehDato >= CONVERT(nchar(16), '" & Format(CDate(_Dato), "yyyy-MM-dd HH:mm:00") & "', 120)" & _
                    " AND BehDato < CONVERT(nchar(16), '" & Format(DateAdd(DateInterval.Minute, 1, CDate(_Dato)), "yyyy-MM-dd HH:mm:00") & "', 120))"
                ElseIf Len(_Dato) = 10 Then
                    _sPeriodeWhere = " AND (BehDato >= CONVERT(nchar(10), '" & Format(CDate(_Dato), "yyyy-MM-dd") & "', 104)" & _
                    " AND BehDato < CONVERT(nchar(10), '" & Format(DateAdd(DateInterval.Day, 1, CDate(_Dato)), "yyyy-MM-dd") & "', 104))"
                Else
                    _sPeriodeWhere = " AND (BehDato > " & DataKonv.sqlDato(CDate(_Dato), False, "00:00:01") & ")" & _
                    " AND (BehDato < " & DataKonv.sqlDato(CDate(_Dato), False, "23:59:59") & ")"
                End If
            End If
            ' Begge adds no condition. IkkeTilbakefort takes lines with no OrgKode and Tilbakefort
            ' takes lines with one. Any other value adds no condition either.
            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.Begge
                    _sLinjeTypeWhere = ""
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    _sLinjeTypeWhere = " AND (OrgKode IS NULL) "
                Case Norsk.LinjeTyper.Tilbakefort
                    _sLinjeTypeWhere = " AND (NOT (OrgKode IS NULL)) "
            End Select

            ' The BID condition is added only when lBID is positive, so 0 takes lines from every
            ' provider.
            SQL = "SELECT * FROM Journal WHERE "
            If lBID > 0 Then
                SQL = SQL & "BID = " & lBID & " AND "
            End If
            ' Takes lines with Kode above 0 and a Hon or FKHon value. They must not already be
            ' linked to a claim (TVRID IS NULL), must not have one of the listed STATUS values,
            ' and must belong to the same InsuranceSystem. The values are concatenated straight
            ' into the text.
            SQL = SQL & "RID = " & lRid & " AND PID = " & UpgradeSupport.GLBPID _
             & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & RegnType & "'" & _sTextWhere & Filter _
             & _sPeriodeWhere & _sLinjeTypeWhere & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP','STU')) AND Journal.InsuranceSystem=" & CInt(InsuranceSystem)
            ' With a date, the lines come in treatment order by BehDato. Without one, they come by
            ' Dato.
            If _Dato <> "" Then
                SQL = SQL & " ORDER BY BehDato"
            Else
                SQL = SQL & " ORDER BY Dato"
            End If
        Else
            ' Reads the TKassen row that journal entry RegnID points to through its TVRID.
            SQL = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID
            RS = New ADODB.Recordset
            RS.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not RS.EOF Then
                ' lTVRID is kept on the form and selects the claim's lines in the query built
                ' after this block.
                lTVRID = DataKonv.IkkeNullTall(RS.Fields("ID").Value)
                Select Case _nRefType08
                    Case Norsk.OpusNRefType08.IkkeSatt
                        RS.Close() : RS = Nothing
                        AdoCon.Close() : AdoCon = Nothing
                        Cursor.Current = Cursors.Default
                        Exit Sub
                    ' These types restore the full set of stored fields. Type 7 and Case Else
                    ' restore fewer of them.
                    Case 3, 4, 5, 9, 11, 12, 14 To 24
                        Me.arrGrid.ReDim(0, 0, 0, 12)
                        Me.txtDiagnose.Text = DataKonv.IkkeNull(RS.Fields("PasDiagnose").Value)
                        Me.txtICD10.Text = DataKonv.IkkeNull(RS.Fields("PasICD10").Value)
                        ' NyPasient is compared with True, so any other stored value leaves the
                        ' box unchecked.
                        If RS.Fields("NyPasient").Value = True Then
                            Me.chkNyPasient.Checked = True
                        Else
                            Me.chkNyPasient.Checked = False
                        End If
                        Me.txtForrigeTannlege.Text = DataKonv.IkkeNull(RS.Fields("PasForrigeTannlege").Value)
                        Me.cboEgenandelDato.Text = DataKonv.IkkeNull(RS.Fields("PasFriKortDato").Value)
                        Me.txtEgenandelTK.Text = DataKonv.IkkeNull(RS.Fields("PasFrikortTrygdekontor").Value)

                        Me.txtHPR.Text = BStr(RS.Fields("HPR").Value)

                        ' A Rettighet of 0 selects option button 1, and any other value selects
                        ' button 0. DirekteGiro below uses the same inverted mapping.
                        If RS.Fields("Rettighet").Value = 0 Then
                            Me.optRettighet(1).Checked = True
                        Else
                            Me.optRettighet(0).Checked = True
                        End If

                        ' DirekteGiro is restored only outside direct settlement.
                        If DirekteOppgjor = False Then
                            If RS.Fields("DirekteGiro").Value = 0 Then
                                Me.optDirekteGiro(1).Checked = True
                            Else
                                Me.optDirekteGiro(0).Checked = True
                            End If
                        End If

                        ' SQL is borrowed here as a temporary string for the stored
                        ' part-settlement number.
                        SQL = DataKonv.IkkeNull(RS.Fields("DelOppgjorNr").Value)
                        Me.txtDeloppgjørNummer.Text = SQL

                        Me.txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(RS.Fields("DelOppgjorTidlFakturert").Value)

                        If IsDate(RS.Fields("DelOppgjorTidlDato").Value) Then
                            Me.cboDatoForrigeDeloppgjør.Value = RS.Fields("DelOppgjorTidlDato").Value
                        End If
                        Me.chkSluttOppgjor.Checked = RS.Fields("SluttRegning").Value

                    ' Type 7 restores no NyPasient, frikort or SluttRegning fields.
                    Case 7
                        Me.arrGrid.ReDim(0, 0, 0, 12)
                        SQL = DataKonv.IkkeNull(RS.Fields("DelOppgjorNr").Value)
                        Me.txtDeloppgjørNummer.Text = SQL

                        Me.txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(RS.Fields("DelOppgjorTidlFakturert").Value)

                        If IsDate(RS.Fields("DelOppgjorTidlDato").Value) Then Me.cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(RS.Fields("DelOppgjorTidlDato").Value)

                        'Helfo
                        Me.txtDiagnose.Text = DataKonv.IkkeNull(RS.Fields("PasDiagnose").Value)
                        Me.txtICD10.Text = DataKonv.IkkeNull(RS.Fields("PasICD10").Value)

                        'Helfo
                        Me.txtHPR.Text = BStr(RS.Fields("HPR").Value)

                        If RS.Fields("Rettighet").Value = 0 Then
                            Me.optRettighet(1).Checked = True
                        Else
                            Me.optRettighet(0).Checked = True
                        End If

                        If DirekteOppgjor = False Then
                            If RS.Fields("DirekteGiro").Value = 0 Then
                                Me.optDirekteGiro(1).Checked = True
                            Else
                                Me.optDirekteGiro(0).Checked = True
                            End If
                        End If

                    ' Other types also skip the previously invoiced amount.
                    Case Else
                        Me.arrGrid.ReDim(0, 0, 0, 12)
                        SQL = DataKonv.IkkeNull(RS.Fields("DelOppgjorNr").Value)
                        Me.txtDeloppgjørNummer.Text = SQL

                        If IsDate(RS.Fields("DelOppgjorTidlDato").Value) Then Me.cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(RS.Fields("DelOppgjorTidlDato").Value)

                        Me.txtDiagnose.Text = DataKonv.IkkeNull(RS.Fields("PasDiagnose").Value)
                        Me.txtICD10.Text = DataKonv.IkkeNull(RS.Fields("PasICD10").Value)

                        Me.txtHPR.Text = BStr(RS.Fields("HPR").Value)

                        If RS.Fields("Rettighet").Value = 0 Then
                            Me.optRettighet(1).Checked = True
                        Else
                            Me.optRettighet(0).Checked = True
                        End If

                        If DirekteOppgjor = False Then
                            If RS.Fields("DirekteGiro").Value = 0 Then
                                Me.optDirekteGiro(1).Checked = True
                            Else
                                Me.optDirekteGiro(0).Checked = True
                            End If
                        End If
                End Select ' _nRefType08
                ' For a stored claim the coverage lists and secretary checkboxes are locked, so
                ' its selection cannot be changed.
                Me.lstDekningsgrad08.Enabled = False
                Me.lstDekningsgrad08F.Enabled = False
                Me.chkTimeMedEnSekretær.Enabled = False
                Me.chkTimeMedEkstraSekretær.Enabled = False

                Me.txtMerknad.Text = BStr(RS.Fields("Merknad").Value)

                If RegnID > 0 Then
                    If DirekteOppgjor Then
                        ' FillNoBehForm fills cboBehForm for the stored RegningType. The item
                        ' whose ItemData equals the ID of the stored BehForm code is then
                        ' selected. If none matches, the selection is left as it was.
                        FillNoBehForm(RS.Fields("RegningType").Value)

                        Dim eBehFormID As Long
                        eBehFormID = Norsk.GetBehFormIDFraKode(BStr(RS.Fields("BehForm").Value))

                        For Row = 0 To Me.cboBehForm.Items.Count - 1
                            If VB6.GetItemData(Me.cboBehForm, Row) = eBehFormID Then
                                Me.cboBehForm.SelectedIndex = Row
                                ' Sykdomslistepunkt is shown only when the selected BehForm code
                                ' is "1", and otherwise cleared.
                                If Norsk.GetBehFormKodeFraID(eBehFormID) = "1" Then
                                    Me.txtSykdomslistepunkt.Text = BStr(RS.Fields("Sykdomslistepunkt").Value)
                                Else
                                    Me.txtSykdomslistepunkt.Text = ""
                                End If
                                Exit For
                            End If
                        Next Row
                    Else
                        ' Outside direct settlement, Sykdomslistepunkt is shown only for RegnType
                        ' 3.
                        If RegnType = 3 Then
                            Me.txtSykdomslistepunkt.Text = BStr(RS.Fields("Sykdomslistepunkt").Value)
                        Else
                            Me.txtSykdomslistepunkt.Text = ""
                        End If
                    End If

                    Select Case _nRefType08
                        Case 4
                            ' A stored type 4 claim shows frameYrke with its saved teeth and, when
                            ' valid, its Tilsagndato.
                            Me.frameYrke.Visible = True
                            Me.txtYrkeTenner.Text = BStr(RS.Fields("Tenner").Value)
                            If IsDate(RS.Fields("Tilsagndato").Value) Then
                                Me.cboYrkeVedtakDato.Value = RS.Fields("Tilsagndato").Value
                            End If
                    End Select
                End If
            Else
                ' With no TKassen row, lTVRID is 0, and the line query below then filters on TVRID
                ' = 0.
                lTVRID = 0
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
            End If
            RS.Close()
            RS = Nothing

            ' Lists every line linked to the claim, except three Kode values that are left out of
            ' the grid.
            SQL = "SELECT * FROM Journal WHERE InsuranceSystem=" & CInt(InsuranceSystem) & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"
        End If

        Row = 0
        ' The grid and the running totals are reset here, on both paths, before the lines are
        ' read. m_Tekniker, m_Tid and m_Tillegg are zeroed but not accumulated in this method.
        arrGrid.ReDim(0, 0, 0, 12)

        m_Tekniker = 0
        m_Tid = 0
        m_Ref = 0
        m_Egen = 0
        m_Hon = 0
        m_Dekning = 0
        m_Tillegg = 0
        System.Windows.Forms.Application.DoEvents()

        ' New adoDB record set
        RecordSet123 = New ADODB.Recordset

        ' Forward-only and read-only, because each line is read once in a single pass.
        RecordSet123.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        If Not RecordSet123.EOF Then
            Do While Not RecordSet123.EOF
                ' Type 500 uses its own layout. It has no tooth column, no egenandel and no
                ' combination check, FKHon2 is never rounded, and m_Dekning always adds the
                ' refund.
                If _nRefType08 = 500 Then
                    ' Grows arrGrid by giving Row as the upper row bound, where the other types
                    ' call AppendRows.
                    Me.arrGrid.ReDim(0, CInt(Row), 0, 12)

                    Me.arrGrid(CInt(Row), 0) = DataKonv.IkkeNullTall(RecordSet123.Fields("ID").Value)

                    bTaMed = True
                    Me.arrGrid(CInt(Row), 1) = "+"
                    ' m_IkkeTaMed holds the line IDs the user excluded. A match marks the row "-"
                    ' and keeps it out of every total and out of enabling cmdOK, while other rows
                    ' are marked "+".
                    For Each VarTaMedID As Object In Me.m_IkkeTaMed
                        If VarTaMedID = arrGrid(CInt(Row), 0) Then
                            Me.arrGrid(CInt(Row), 1) = "-"
                            bTaMed = False
                            Exit For
                        End If
                    Next
                    If bTaMed Then
                        Me.cmdOK.Enabled = True
                    End If
                    ' Lines with a TSID above 0 are marked "s" in column 2.
                    If DataKonv.IkkeNullTall(RecordSet123.Fields("TSID").Value) > 0 Then Me.arrGrid(CInt(Row), 2) = "s"
                    Me.arrGrid(CInt(Row), 3) = UpgradeSupport.GetProviderNo(RecordSet123.Fields("BID").Value)

                    ' Column 4 shows BehDato as a short date, falling back to Dato when BehDato is
                    ' null.
                    SQL = Format$(DataKonv.IkkeNull(RecordSet123.Fields("BehDato").Value), "Short Date")
                    If SQL = "" Then SQL = Format$(DataKonv.IkkeNull(RecordSet123.Fields("Dato").Value), "Short Date")
                    Me.arrGrid(CInt(Row), 4) = SQL

                    ' Column 8 prefers UtskTekst and falls back to Tekst when UtskTekst is null.
                    ' Either text is cut to 60 characters.
                    If IsDBNull(RecordSet123.Fields("UtskTekst").Value) Then ' Trygdekontoret-Tekst
                        Me.arrGrid(CInt(Row), 8) = Strings.Left(DataKonv.IkkeNull(RecordSet123.Fields("Tekst").Value), 60)
                    Else
                        Me.arrGrid(CInt(Row), 8) = Strings.Left(DataKonv.IkkeNull(RecordSet123.Fields("UtskTekst").Value), 60)
                    End If

                    vlHon = DataKonv.IkkeNullTall(RecordSet123.Fields("FKHon2").Value)
                    If vlHon <> 0 Then
                        Me.arrGrid(CInt(Row), 9) = vlHon
                        If bTaMed Then
                            Me.m_Hon = Me.m_Hon + vlHon
                        End If
                    End If

                    ' The refund comes from FKHon in direct settlement and from FKHon1 otherwise.
                    ' A zero leaves column 10 empty and adds nothing.
                    If DirekteOppgjor Then
                        vlRef = DataKonv.IkkeNullTall(RecordSet123.Fields("FKHon").Value)
                    Else
                        vlRef = DataKonv.IkkeNullTall(RecordSet123.Fields("FKHon1").Value)
                    End If

                    If vlRef <> 0 Then
                        Me.arrGrid(CInt(Row), 10) = vlRef
                        If bTaMed Then
                            Me.m_Ref = Me.m_Ref + vlRef
                        End If
                    End If

                    SQL = CStr(DataKonv.IkkeNull(RecordSet123.Fields("TakstIDRef").Value))
                    vlTakstID = CStr(DataKonv.IkkeNull(RecordSet123.Fields("TakstIDRef").Value))
                    Me.arrGrid(CInt(Row), 6) = SQL

                    Rate = 0
                    ' Column 7 shows a count only when RateUsesNoOf accepts the Kode and CodeX is
                    ' above 1. A count of 1 stays blank.
                    If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(RecordSet123.Fields("Kode").Value)) Then Rate = DataKonv.IkkeNullTall(RecordSet123.Fields("CodeX").Value)
                    If Rate > 1 Then Me.arrGrid(CInt(Row), 7) = Rate

                    If bTaMed Then
                        Me.m_Dekning = Me.m_Dekning + vlRef
                    End If

                Else
                    Me.arrGrid.AppendRows()

                    Me.arrGrid(CInt(Row), 0) = DataKonv.IkkeNullTall(RecordSet123.Fields("ID").Value)

                    bTaMed = True
                    Me.arrGrid(CInt(Row), 1) = "+"
                    For Each VarTaMedID As Object In Me.m_IkkeTaMed
                        If VarTaMedID = arrGrid(CInt(Row), 0) Then
                            Me.arrGrid(CInt(Row), 1) = "-"
                            bTaMed = False
                            Exit For
                        End If
                    Next
                    If bTaMed Then
                        Me.cmdOK.Enabled = True
                        ' The TSID of each included line goes into _cAntallTimer through
                        ' UpdateCollection, for the type 4 date lookup after the loop.
                        Rate = DataKonv.IkkeNullTall(RecordSet123.Fields("TSID").Value)
                        If Rate > 0 Then
                            UpdateCollection(_cAntallTimer, Rate, True)
                        End If
                    End If

                    If DataKonv.IkkeNullTall(RecordSet123.Fields("TSID").Value) > 0 Then Me.arrGrid(CInt(Row), 2) = "s"
                    Me.arrGrid(CInt(Row), 3) = UpgradeSupport.GetProviderNo(RecordSet123.Fields("BID").Value)

                    SQL = Format$(DataKonv.IkkeNull(RecordSet123.Fields("BehDato").Value), "Short Date")
                    If SQL = "" Then SQL = Format$(DataKonv.IkkeNull(RecordSet123.Fields("Dato").Value), "Short Date")
                    Me.arrGrid(CInt(Row), 4) = SQL
                    Me.arrGrid(CInt(Row), 5) = DataKonv.IkkeNull(RecordSet123.Fields("Tann").Value)

                    SQL = CStr(DataKonv.IkkeNull(RecordSet123.Fields("TakstIDRef").Value))
                    vlTakstID = CStr(DataKonv.IkkeNull(RecordSet123.Fields("TakstIDRef").Value))
                    Me.arrGrid(CInt(Row), 6) = SQL

                    Rate = 0
                    If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(RecordSet123.Fields("Kode").Value)) Then Rate = DataKonv.IkkeNullTall(RecordSet123.Fields("CodeX").Value)
                    If Rate > 1 Then Me.arrGrid(CInt(Row), 7) = Rate

                    If IsDBNull(RecordSet123.Fields("UtskTekst").Value) Then ' Trygdekontoret-Tekst
                        Me.arrGrid(CInt(Row), 8) = Strings.Left(DataKonv.IkkeNull(RecordSet123.Fields("Tekst").Value), 60)
                    Else
                        Me.arrGrid(CInt(Row), 8) = Strings.Left(DataKonv.IkkeNull(RecordSet123.Fields("UtskTekst").Value), 60)
                    End If

                    If DirekteOppgjor Then
                        vlRef = DataKonv.IkkeNullTall(RecordSet123.Fields("FKHon").Value)
                    Else
                        vlRef = DataKonv.IkkeNullTall(RecordSet123.Fields("FKHon1").Value)
                    End If

                    If vlRef <> 0 Then
                        Me.arrGrid(CInt(Row), 10) = vlRef
                        If bTaMed Then
                            Me.m_Ref = Me.m_Ref + vlRef
                        End If
                    End If

                    ' Ref50 amounts are rounded to whole numbers unless TakstIDRef is NPE1,
                    ' compared without regard to case. Math.Round rounds halves to even, so 122.5
                    ' becomes 122 and 123.5 becomes 124.
                    If RecordSet123.Fields("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
                        If vlTakstID.ToUpper = "NPE1".ToUpper Then
                            vlHon = DataKonv.IkkeNullTall(RecordSet123.Fields("FKHon2").Value)
                        Else
                            vlHon = Math.Round(DataKonv.IkkeNullTall(RecordSet123.Fields("FKHon2").Value))
                        End If
                    Else
                        vlHon = DataKonv.IkkeNullTall(RecordSet123.Fields("FKHon2").Value)
                    End If

                    If vlHon <> 0 Then
                        Me.arrGrid(CInt(Row), 9) = vlHon
                        If bTaMed Then
                            Me.m_Hon = Me.m_Hon + vlHon
                        End If
                    End If

                    'NB! Brukes denne når det kun er frikort-egenandeler.
                    '"direkte oppgjør" - det er Frikort-saker (de eneste vi har gjort).

                    'Eigenandel
                    If Not Norsk.IsFrikortRef24(RegnType, "") Then
                        ' When IsFrikortRef24 is false, only type 9 gets an egenandel: the fee
                        ' minus the refund, with the fee rounded except for NPE1. For example, fee
                        ' 250.4 and refund 150 give 250 - 150 = 100. All other types get 0.
                        If _nRefType08 = 9 Then
                            If vlTakstID.ToUpper = "NPE1".ToUpper Then
                                vlEgen = vlHon - vlRef
                            Else
                                vlEgen = Math.Round(vlHon) - vlRef
                            End If
                        Else
                            vlEgen = 0
                        End If
                        If vlEgen <> 0 Then
                            Me.arrGrid(CInt(Row), 11) = vlEgen
                            If bTaMed Then
                                Me.m_Egen = Me.m_Egen + vlEgen
                            End If
                        End If
                    Else
                        ' For frikort types, lines with Debitering 'F' get no egenandel and other
                        ' lines get fee minus refund. Types 11 and 12 then force 0 for TakstIDRef
                        ' 705, 706 and 707, and type 18 always forces 0.
                        If BStr(RecordSet123.Fields("Debitering").Value) = "F" Then
                            vlEgen = 0
                        Else
                            'Eigenandel
                            If vlTakstID.ToUpper = "NPE1".ToUpper Then
                                vlEgen = vlHon - vlRef
                            Else
                                vlEgen = Math.Round(vlHon) - vlRef
                            End If
                        End If
                        Select Case _nRefType08
                            Case 11, 12
                                Select Case vlTakstID
                                    Case "705", "706", "707"
                                        vlEgen = 0
                                    Case Else
                                End Select
                            Case 18
                                vlEgen = 0
                            Case Else
                        End Select
                        If vlEgen <> 0 Then
                            Me.arrGrid(CInt(Row), 11) = vlEgen
                            If bTaMed Then
                                Me.m_Egen = Me.m_Egen + vlEgen
                            End If
                        End If
                    End If

                    'Sjekking av ugyldige takstkombinasjoner
                    If DirekteOppgjor Then
                        ' Column 12 holds the result of Check_GyldigKombinasjon. Direct settlement
                        ' checks against the date selected in lstDato, and only when that list has
                        ' items. Otherwise the check uses the line's own Dato.
                        If Me.lstDato.Items.Count > 0 Then
                            Me.arrGrid(CInt(Row), 12) = Norsk.Check_GyldigKombinasjon(UpgradeSupport.GLBPID, vlTakstID, Me.lstDato.SelectedItem.ToString, InsuranceSystem, DirekteOppgjor, RecordSet123.Fields("ID").Value, False)
                        End If
                    Else
                        Me.arrGrid(CInt(Row), 12) = Norsk.Check_GyldigKombinasjon(UpgradeSupport.GLBPID, vlTakstID, RecordSet123.Fields("Dato").Value, InsuranceSystem, DirekteOppgjor, RecordSet123.Fields("ID").Value, False)
                    End If

                    ' m_Dekning adds the full fee for lines of a checked frikort type and the
                    ' refund for all other lines. These field updates run for every row, so the
                    ' last row leaves the final state.
                    If _nRefType08 = 9 _
                        Or _nRefType08 = 11 _
                        Or _nRefType08 = 12 _
                        Or _nRefType08 = 18 Then
                        If chkFrikort08(RegnType).Checked Then
                            If RegnID = 0 Then
                                ' For a new frikort claim, the egenandel date is filled only when
                                ' m_FrikortDato is after Date.FromOADate(0). HentTK2 runs only
                                ' when the patient has a PasFKNr.
                                If Me.m_FrikortDato > Date.FromOADate(0) Then
                                    Me.cboEgenandelDato.Value = Me.m_FrikortDato
                                    If UpgradeSupport.objPas.PasFKNr <> "" Then HentTK2(UpgradeSupport.objPas.PasFKNr)
                                End If
                            End If
                            If bTaMed Then Me.m_Dekning = Me.m_Dekning + vlHon
                        Else
                            Me.cboEgenandelDato.Value = Nothing
                            Me.txtEgenandelTK.Text = ""
                            If bTaMed Then Me.m_Dekning = Me.m_Dekning + vlRef
                        End If
                    Else
                        Me.cboEgenandelDato.Value = Nothing
                        Me.txtEgenandelTK.Text = ""
                        If bTaMed Then Me.m_Dekning = Me.m_Dekning + vlRef
                    End If

                    If _nRefType08 = 4 Then
                        ' Only Tann values above 0 are joined. For example, rows with teeth 11, 0
                        ' and 12 give "11,12".
                        If BNum(RecordSet123.Fields("Tann").Value) > 0 Then
                            If Row = 0 Then
                                _sAlleYrkeFlerekstraktTenner = RecordSet123.Fields("Tann").Value
                            Else
                                If _sAlleYrkeFlerekstraktTenner = "" Then
                                    _sAlleYrkeFlerekstraktTenner = RecordSet123.Fields("Tann").Value
                                Else
                                    _sAlleYrkeFlerekstraktTenner = _sAlleYrkeFlerekstraktTenner + ("," & RecordSet123.Fields("Tann").Value)
                                End If
                            End If
                        End If
                    End If

                    If _nRefType08 = 9 _
                        Or _nRefType08 = 11 _
                        Or _nRefType08 = 12 _
                        Or _nRefType08 = 18 Then
                        ' iRate is the line's count, taken from CodeX when the code uses a count
                        ' and CodeX is above 1, otherwise 1. Example: Hon 200, RefBel 400, RefHon
                        ' 100 and iRate 2 give 200 < (400 - 100) * 2 = 600, so the co-payment
                        ' becomes (FKHon2 - refund) * 2, for instance (250 - 150) * 2 = 200. This
                        ' replaces the value already shown in column 11.
                        iRate = If(JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(RecordSet123.Fields("Kode").Value)) And DataKonv.IkkeNullTall(RecordSet123.Fields("CodeX").Value) > 1, CInt(CStr(RecordSet123.Fields("CodeX").Value)), 1)
                        ' The existing note explains the amounts. The check reads Hon through BNum
                        ' but RefBel and RefHon directly, under Option Strict Off.
                        If BNum(RecordSet123.Fields("Hon").Value) < (RecordSet123.Fields("RefBel").Value - RecordSet123.Fields("RefHon").Value) * iRate Then
                            Dim vlEgenForrige As Double = vlEgen
                            If DirekteOppgjor Then
                                vlEgen = (BNum(RecordSet123.Fields("FKHon2").Value) - BNum(RecordSet123.Fields("FKHon").Value)) * iRate
                            Else
                                vlEgen = (BNum(RecordSet123.Fields("FKHon2").Value) - BNum(RecordSet123.Fields("FKHon1").Value)) * iRate
                            End If
                            If vlEgen <> 0 Then
                                Me.arrGrid(CInt(Row), 11) = vlEgen
                                If bTaMed Then
                                    ' The value counted earlier for this row is taken back out of
                                    ' m_Egen before the new one is added, so the row counts once.
                                    ' If the new value is 0, the earlier cell and total stay
                                    ' unchanged.
                                    Me.m_Egen = Me.m_Egen - vlEgenForrige + vlEgen
                                End If
                            End If
                        End If
                    End If
                End If
                ' vlLinjer counts every row read, including those marked "-". The sums below cover
                ' only included rows.
                vlLinjer = vlLinjer + 1
                Row = Row + 1
                System.Windows.Forms.Application.DoEvents()
                RecordSet123.MoveNext()
            Loop
            ' m_Dekning is accumulated but not shown in any of these boxes.
            Me.lblLinjer.Text = "Antall linjer: " & vlLinjer
            Me.txtSum3.Text = CStr(Me.m_Ref)
            Me.txtSum2.Text = CStr(Me.m_Hon)
            Me.txtSum4.Text = CStr(Me.m_Egen)

            Select Case _nRefType08
                Case 3, 5 To 24, 500

                ' Only a new type 4 claim looks up approval dates, using the CSV of the collected
                ' TSIDs. False asks for the main approval date and True for the supplementary one.
                ' Each valid date ticks its checkbox and fills its date fields.
                Case 4
                    If Me.RegnID = 0 Then
                        Me.frameYrke.Visible = True
                        SQL = CSVFromCol(_cAntallTimer)
                        If SQL <> "" Then
                            _sPeriodeWhere = Norsk.SisteDatoTilsagnStonadBidrag(False, SQL)
                            If IsDate(_sPeriodeWhere) Then
                                Me.chkVedtakTilsagn.Checked = True
                                Me.cboDatoVedtakTilsagn.Value = CDate(_sPeriodeWhere)
                                Me.cboYrkeVedtakDato.Value = CDate(_sPeriodeWhere)
                            End If
                            _sPeriodeWhere = Norsk.SisteDatoTilsagnStonadBidrag(True, SQL)
                            If IsDate(_sPeriodeWhere) Then
                                Me.chkTilleggssøknad.Checked = True
                                Me.cboDatoVedtakTilleggssøknad.Value = CDate(_sPeriodeWhere)
                            End If
                        End If
                        ' The collected teeth are copied only when the box is still empty, so a
                        ' value already entered is kept.
                        If _sAlleYrkeFlerekstraktTenner <> "" And Me.txtYrkeTenner.Text = "" Then Me.txtYrkeTenner.Text = _sAlleYrkeFlerekstraktTenner
                    End If
                Case Else
            End Select
        Else
            ' No records for SQL
            Me.arrGrid.Clear()
            Me.cmdOK.Enabled = False
        End If
        ' Both objects are closed only here on the normal path. RS was already closed in the
        ' stored-claim branch.
        RecordSet123.Close() : RecordSet123 = Nothing
        AdoCon.Close() : AdoCon = Nothing

        ' Grid columns are set up before binding and resized after Rebind, and only for IS2026.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2026
                Me.IniGridCols13(CType(RegnType, Norsk.OpusNRefType11))
            Case Else
        End Select

        Me.TDBGrid.FetchRowStyles = True
        uKurr = ""
        ' The grid shows arrGrid's DataTable, and Rebind(True) refreshes it with the rows just
        ' filled.
        Me.TDBGrid.DataSource = Me.arrGrid.DataTable

        TDBGrid.Rebind(True)

        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2026
                Me.ResizeGridCols13(CType(RegnType, Norsk.OpusNRefType08))
            Case Else
        End Select

        Cursor.Current = Cursors.Default
        System.Windows.Forms.Application.DoEvents()

        Exit Sub

' Reports the error with the method name, closes whichever recordset or connection is still open,
' and restores the cursor. Controls already changed keep their partial state.
ErrHandler:
        ErrMod.VisErr("frmNOTrygdRegning.VisData26")
        If Not RS Is Nothing AndAlso RS.State = ADODB.ObjectStateEnum.adStateOpen Then RS.Close()
        If Not RecordSet123 Is Nothing AndAlso RecordSet123.State = ADODB.ObjectStateEnum.adStateOpen Then RecordSet123.Close()
        If Not AdoCon Is Nothing AndAlso AdoCon.State = ADODB.ObjectStateEnum.adStateOpen Then AdoCon.Close()
        Cursor.Current = Cursors.Default
    End Sub

End Class
