' Fills this claim form with the journal lines for one claim type and totals them. When RegnID is
' 0 it builds a new claim: it clears the form, sets the next part number, and composes a Journal
' filter from the type, the DirekteOppgjor mode, the frikort checkbox, the optional date and
' TaMedLinjer, so it reads only rows not yet tied to a TVRID. Otherwise it reads the TKassen
' header linked to that Journal row, restores the form fields from it, and then queries the lines
' with the same TVRID. Both paths share one loop that writes columns 0 to 12 of arrGrid for each
' row and adds amounts to the form-level totals m_Ref, m_Hon, m_Egen and m_Dekning. Rows whose ID
' is in m_IkkeTaMed are shown but left out of every total. The grid is then bound, and any error
' goes to VisError, which closes the open recordset and connection.
Option Strict Off
Option Explicit On

Imports ADODB
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support

Partial Friend Class frmNOTrygdRegning
	Inherits OPUS.UI.General.frmBase
    




	''' <summary>
	''' RegnType is the claim type. It picks every type-specific branch and is also compared as text
	''' against Journal.Fordeling. InsuranceSystem filters the Journal rows and picks the grid
	''' layout. _Dato optionally narrows the rows to one day or one minute of BehDato. KeepIDC10
	''' keeps the diagnosis fields when a new claim of a type outside 0, 7, 16 and 18 is built.
	''' </summary>
	Private Sub VisData20(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)
		Dim lID As Long
		Dim n As Long
        Dim Sql As String
		Dim strFilter As String = ""
		Dim strFilter2 As String = ""
		Dim strDato As String = ""
		Dim strLinje As String = ""
		Dim cnADO As ADODB.Connection
		Dim rsJournal, rsTSID As ADODB.Recordset
		Dim RadNr As Integer
		' All three are Double. tSum2 holds a row's FKHon2, tSum3 holds its refund amount, and
		' tEgen holds the patient share worked out for that row.
		Dim tSum3, tSum2, tEgen As Double
		Dim bOK As Boolean
        Dim strTK As String = ""
		Dim strYrkeTenner As String = ""

		' Any runtime error from here on jumps to VisError. Grid rows and totals written before
		' the failure stay on the form.
		On Error GoTo VisError
        ' Holds the TSID of each included row. For a new type 4 claim it is turned into a CSV list
        ' and used to look up the latest grant dates.
        Dim ColTSID As Collection
        Dim intRegnType As Integer

		' The Integer copy drives the Select Case branches. The Long RegnType is still passed to
		' the Norsk helpers and chkFrikort08, and it is concatenated into the SQL.
		intRegnType = RegnType
		' Blanking a value that is not a date turns off both the BehDato filter and the ORDER BY
		' BehDato, and it keeps the later CDate calls from failing.
		If Not IsDate(_Dato) Then _Dato = ""

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ColTSID = New Collection

		' Clears the controls that depend on the claim so that values from the previously shown
		' claim cannot remain. cmdOK turns on again only when at least one included row is read.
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
		' Lets the cleared controls and the wait cursor repaint before the database work begins.
		System.Windows.Forms.Application.DoEvents()

		' A private connection built from AdoCon's connection string. It is closed at the end of
		' the method or in VisError.
		cnADO = New ADODB.Connection
		cnADO.ConnectionString = AdoCon.ConnectionString
		cnADO.Open()

		' A RegnID of 0 means a new claim is built from rows not yet billed. Any other value
		' reloads an existing claim through its TKassen header.
		If RegnID = 0 Then
            Select Case intRegnType
                ' Type 0 has nothing to load, so the method closes the connection, restores the
                ' cursor and returns without touching the grid.
                Case 0
                    cnADO.Close()
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                Case 7, 16, 18
                    ' Resets the grid array to columns 0 to 12, which match the Item(row, column)
                    ' indices written in the row loops below.
                    arrGrid.ReDim(0, 0, 0, 12)

                    Dim rsD As New ADODB.Recordset
                    Dim Sqldiag As String
                    ' Prefills the diagnosis from this patient's Journal entries with Kode 29391
                    ' and a non-null ICD10. Because the rows are sorted by Dato descending, the
                    ' first row read is the most recent one.
                    Sqldiag = "Select ID, Tekst,ICD10 From Journal Where Kode=" & 29391 & " And PID=" & GLBPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"
                    ' Cursor type 1 and lock type 3 are ADO's keyset cursor and optimistic
                    ' locking. Only the first row is read.
                    rsD.Open(Sqldiag, cnADO, 1, 3)
                    If Not rsD.EOF Then
                        txtICD10.Text = BStr(rsD.Fields("ICD10").Value)
                        txtDiagnose.Text = BStr(rsD.Fields("Tekst").Value)
                    End If
                    rsD.Close()

                    ' For type 7, strFilter2 limits the lines to the Refusjon value stored as
                    ' ItemData of the selected coverage item. With nothing selected, the filter
                    ' becomes Refusjon = 0.
                    If intRegnType = 7 Then
                        If lstDekningsgrad08.SelectedIndex > -1 Then
                            strFilter2 = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                        Else
                            strFilter2 = " AND Refusjon = 0"
                        End If
                        ' The part number shown is the last part number plus one. Direct
                        ' settlement asks SisteTDelOppgjorNummer20 and the other mode asks
                        ' SisteTDelRegningNummer20. If InsuranceSystem is not IS2020, lID keeps
                        ' its initial 0, so the field shows 1.
                        If DirekteOppgjor Then
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2020
                                        lID = Norsk.SisteTDelOppgjorNummer20(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = CStr(lID + 1)
                            End If
                        Else
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2020
                                        lID = Norsk.SisteTDelRegningNummer20(GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = CStr(lID + 1)
                            End If
                        End If
                    End If
                    ' For type 18, an ItemData of 100 keeps the rows with ForhojdErs not equal to
                    ' 0, and any other value keeps the rows where it is 0. With no selection,
                    ' strFilter2 stays empty and ForhojdErs is not filtered.
                    If intRegnType = 18 Then
                        If lstDekningsgrad08F.SelectedIndex > -1 Then
                            If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                                strFilter2 = " AND ForhojdErs <> 0"
                            Else
                                strFilter2 = " AND ForhojdErs = 0"
                            End If
                        End If
                        If DirekteOppgjor Then
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2020
                                        lID = Norsk.SisteTDelOppgjorNummer20(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = CStr(lID + 1)
                            End If
                        Else
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2020
                                        lID = Norsk.SisteTDelRegningNummer20(GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = CStr(lID + 1)
                            End If
                        End If
                    End If
                    ' Type 16 asks for the last part number with coverage 0 instead of a list
                    ' selection.
                    If intRegnType = 16 Then
                        'Slutt-trygderegning --> Må vite om det ble fakturert ett forsikringsoppgjør eller flere.
                        'Se hele Slutt-trygderegning som ett avsnitt.
                        If DirekteOppgjor Then
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.IS2020
                                    lID = Norsk.SisteTDelOppgjorNummer20(GLBPID, lRid, 0, RegnType, 0)
                            End Select
                            txtDeloppgjørNummer.Text = CStr(lID + 1)
                        Else
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.IS2020
                                    lID = Norsk.SisteTDelRegningNummer20(GLBPID, lRid, 0, RegnType, 0)
                            End Select
                            txtDeloppgjørNummer.Text = CStr(lID + 1)
                        End If
                    End If
                ' For the remaining types the part-number helpers are called without checking
                ' InsuranceSystem.
                Case Else
                    arrGrid.ReDim(0, 0, 0, 12)

                    ' KeepIDC10 True keeps a diagnosis the user has already entered. Otherwise
                    ' both fields are blanked for the new claim.
                    If KeepIDC10 = False Then
                        txtDiagnose.Text = ""
                        txtICD10.Text = ""
                    End If

                    If DirekteOppgjor Then
                        lID = Norsk.SisteTDelOppgjorNummer20(GLBPID, lRid, 0, RegnType, 0)
                        txtDeloppgjørNummer.Text = CStr(lID + 1)
                    Else
                        lID = Norsk.SisteTDelRegningNummer20(GLBPID, lRid, 0, RegnType, 0)
                        txtDeloppgjørNummer.Text = CStr(lID + 1)
                    End If
            End Select

			' The Debitering filter depends on the settlement mode. Direct settlement takes 'F'
			' rows that have FKHon when frikort is checked, and 'D' rows otherwise. The other mode
			' takes 'F' rows that have FKHon1, or rows with a null or empty Debitering. UseFrikort
			' is set only in direct mode.
			If DirekteOppgjor Then
                Select Case intRegnType
                    Case 11, 12, 18
                        ' chkFrikort08 is a control array indexed by the claim type, so each
                        ' frikort-capable type has its own checkbox.
                        If chkFrikort08(RegnType).Checked Then
                            'Frikort
                            strFilter = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
                            UseFrikort = True
                        Else
                            'Egenandel
                            strFilter = " AND Debitering IN ('D')"
                            UseFrikort = False
                        End If
                    Case Else
                        'Egenandel
                        strFilter = " AND Debitering IN ('D')"
                        UseFrikort = False
                End Select
            Else
                Select Case intRegnType
                    Case 11, 12, 18
                        If chkFrikort08(RegnType).Checked Then
                            'Frikort
                            strFilter = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
                        Else
                            'Egenandel
                            strFilter = " AND (Debitering IS NULL OR Debitering IN (''))"
                        End If
                    Case Else
                        'Egenandel
                        strFilter = " AND (Debitering IS NULL OR Debitering IN (''))"
                End Select


            End If

            If _Dato <> "" Then
                ' A 16-character value with hours and minutes selects one minute: from hh:mm:00
                ' inclusive up to the next minute exclusive. Any other date selects the whole day,
                ' from 00:00:00 up to, but not including, 00:00:00 of the next day.
                If Len(_Dato) = 16 Then
                    ' Style 120 in CONVERT reads the text as yyyy-mm-dd hh:mi:ss, and nchar(16)
                    ' cuts it to yyyy-MM-dd HH:mm. A value at 10:15 therefore gives the range from
                    ' 10:15 inclusive to 10:16 exclusive.
                    strDato = " AND (BehDato >= CONVERT(nchar(16), '" & Format(CDate(_Dato), "yyyy-MM-dd HH:mm:00") & "', 120) AND BehDato < CONVERT(nchar(16), '" & Format(DateAdd("n", 1, CDate(_Dato)), "yyyy-MM-dd HH:mm:00") & "', 120))"
                Else
                    ' Both bounds are formatted by sqlDato with the time 00:00:00, so a full day
                    ' of BehDato is matched whatever time part _Dato carries.
                    strDato = " AND (BehDato >= " & sqlDato(CDate(_Dato), False, "00:00:00") & ") AND (BehDato < " & sqlDato(DateAdd(DateInterval.Day, 1, CDate(_Dato)), False, "00:00:00") & ")"
                End If
            End If

            ' TaMedLinjer chooses between lines whose OrgKode is null, lines where it is set, or
            ' both. Any other value leaves strLinje empty, so the lines are not filtered.
            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.Begge
                    strLinje = ""
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    strLinje = " AND (OrgKode IS NULL) "
                Case Norsk.LinjeTyper.Tilbakefort
                    strLinje = " AND (NOT (OrgKode IS NULL)) "
            End Select


            ' Optionally limits the rows to lBID. It then requires this RID and patient, a
            ' positive Kode, a Hon or FKHon value, Fordeling matching the type text, no TVRID yet,
            ' a status other than P or STP, and the chosen insurance system. Because the LIKE
            ' pattern has no wildcards, it matches only that exact text.
            Sql = "SELECT * FROM Journal WHERE "
            If lBID > 0 Then
                Sql = Sql & "BID = " & lBID & " AND "
            End If
            Sql = Sql & "RID = " & lRid & " AND PID = " & GLBPID & " AND " & _
                    "Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & RegnType & "'" & _
                    strFilter & strFilter2 & strDato & strLinje & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP'))" & _
                    " AND Journal.InsuranceSystem=" & CInt(InsuranceSystem)

            ' Date-filtered loads are sorted by BehDato, which is the column the filter uses.
            ' Other loads are sorted by Dato.
            If _Dato <> "" Then
                Sql = Sql & " ORDER BY BehDato"
            Else
                Sql = Sql & " ORDER BY Dato"
            End If
        Else
            ' Finds the claim header through the Journal row RegnID: its TVRID points to the
            ' TKassen record.
            Sql = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON " & _
                    "Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID
            Dim rsRegn As ADODB.Recordset
            rsRegn = New ADODB.Recordset
            ' Cursor type 0 and lock type 1 are ADO's forward-only cursor and read-only locking.
            ' One pass over the header is enough.
            rsRegn.Open(Sql, cnADO, 0, 1)
            If Not rsRegn.EOF Then
                ' lTVRID is kept on the form because the lines query below selects the Journal
                ' rows linked to this header.
                lTVRID = IkkeNullTall(rsRegn.Fields("ID").Value)
                Select Case intRegnType
                    Case 0
                        rsRegn.Close()
                        cnADO.Close()
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    ' These types restore the fullest set of header fields, including the
                    ' new-patient flag, the frikort date and office, and the final-settlement
                    ' flag.
                    Case 3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24
                        arrGrid.ReDim(0, 0, 0, 12)
                        txtDiagnose.Text = CStr(IkkeNull(rsRegn.Fields("PasDiagnose").Value))
                        txtICD10.Text = CStr(IkkeNull(rsRegn.Fields("PasICD10").Value))
                        If rsRegn.Fields("NyPasient").Value = True Then
                            chkNyPasient.Checked = True
                        Else
                            chkNyPasient.Checked = False
                        End If
                        txtForrigeTannlege.Text = CStr(IkkeNull(rsRegn.Fields("PasForrigeTannlege").Value))
                        cboEgenandelDato.Text = CStr(IkkeNull(rsRegn.Fields("PasFriKortDato").Value))
                        txtEgenandelTK.Text = CStr(IkkeNull(rsRegn.Fields("PasFrikortTrygdekontor").Value))
                        txtHPR.Text = CStr(BStr(rsRegn.Fields("HPR").Value))

                        ' The mapping is inverted: a stored Rettighet of 0 checks option 1, and
                        ' any other value checks option 0. DirekteGiro follows the same pattern
                        ' but is restored only outside direct settlement.
                        If rsRegn.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If
                        If DirekteOppgjor = False Then
                            If rsRegn.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If
                        ' Sql is reused here as a scratch string for the part number and is
                        ' rebuilt as a query later.
                        Sql = IkkeNull(rsRegn.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = Sql
                        txtBeløpTidligereFakturert.Text = CStr(IkkeNullTall(rsRegn.Fields("DelOppgjorTidlFakturert").Value))
                        If IsDate(rsRegn.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = rsRegn.Fields("DelOppgjorTidlDato").Value
                        End If
                        ' The field value is assigned to Checked directly and relies on the
                        ' implicit conversion that Option Strict Off allows.
                        chkSluttOppgjor.Checked = rsRegn.Fields("SluttRegning").Value

                    ' Type 7 restores the part-settlement, diagnosis, HPR and option fields. It
                    ' skips the new-patient, frikort and final-settlement fields.
                    Case 7
                        arrGrid.ReDim(0, 0, 0, 12)
                        Sql = IkkeNull(rsRegn.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = Sql
                        txtBeløpTidligereFakturert.Text = CStr(IkkeNullTall(rsRegn.Fields("DelOppgjorTidlFakturert").Value))
                        If IsDate(rsRegn.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = IkkeNull(rsRegn.Fields("DelOppgjorTidlDato").Value)
                        End If
                        txtDiagnose.Text = CStr(IkkeNull(rsRegn.Fields("PasDiagnose").Value))
                        txtICD10.Text = CStr(IkkeNull(rsRegn.Fields("PasICD10").Value))
                        txtHPR.Text = CStr(BStr(rsRegn.Fields("HPR").Value))

                        If rsRegn.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If
                        If DirekteOppgjor = False Then
                            If rsRegn.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If
                    ' Every other type restores the same fields as type 7 except the amount billed
                    ' earlier.
                    Case Else
                        arrGrid.ReDim(0, 0, 0, 12)
                        Sql = IkkeNull(rsRegn.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = Sql
                        If IsDate(rsRegn.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = IkkeNull(rsRegn.Fields("DelOppgjorTidlDato").Value)
                        End If
                        txtDiagnose.Text = CStr(IkkeNull(rsRegn.Fields("PasDiagnose").Value))
                        txtICD10.Text = CStr(IkkeNull(rsRegn.Fields("PasICD10").Value))
                        txtHPR.Text = CStr(BStr(rsRegn.Fields("HPR").Value))

                        If rsRegn.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If
                        If DirekteOppgjor = False Then
                            If rsRegn.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If
                End Select
                ' On a loaded claim the coverage lists and secretary checkboxes are disabled, so
                ' the basis the lines were billed on cannot be changed here.
                lstDekningsgrad08.Enabled = False
                lstDekningsgrad08F.Enabled = False
                chkTimeMedEnSekretær.Enabled = False
                chkTimeMedEkstraSekretær.Enabled = False

                txtMerknad.Text = BStr(rsRegn.Fields("Merknad").Value)

                If RegnID > 0 Then
                    ' In direct mode the treatment-form list is filled for the stored RegningType,
                    ' and the item whose ItemData equals the ID of the stored BehForm code is
                    ' selected. Sykdomslistepunkt is kept only when that code is "1". Outside
                    ' direct mode it is kept only for type 3.
                    If DirekteOppgjor Then
                        FillNoBehForm(rsRegn.Fields("RegningType").Value)
                        Dim _BFID As Long
                        _BFID = Norsk.GetBehFormIDFraKode(BStr(rsRegn.Fields("BehForm").Value))
                        For n = 0 To cboBehForm.Items.Count - 1
                            If VB6.GetItemData(cboBehForm, n) = _BFID Then
                                cboBehForm.SelectedIndex = n
                                If Norsk.GetBehFormKodeFraID(_BFID) = "1" Then
                                    txtSykdomslistepunkt.Text = BStr(rsRegn.Fields("Sykdomslistepunkt").Value)
                                Else
                                    txtSykdomslistepunkt.Text = ""
                                End If
                                Exit For
                            End If
                        Next
                    Else
                        If RegnType = 3 Then
                            txtSykdomslistepunkt.Text = BStr(rsRegn.Fields("Sykdomslistepunkt").Value)
                        Else
                            txtSykdomslistepunkt.Text = ""
                        End If
                    End If

                    ' Type 4 shows the occupational frame and restores its teeth list and grant
                    ' date from the header.
                    If intRegnType = 4 Then
                        frameYrke.Visible = True
                        txtYrkeTenner.Text = BStr(rsRegn.Fields("Tenner").Value)
                        If IsDate(rsRegn.Fields("Tilsagndato").Value) Then cboYrkeVedtakDato.Value = rsRegn.Fields("Tilsagndato").Value
                    End If

                End If
            Else
                ' When no header is found, lTVRID is set to 0 and the lines query below runs with
                ' TVRID = 0.
                lTVRID = 0
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
            End If
            rsRegn.Close()
            rsRegn = Nothing

            ' Loads the lines linked to this header and leaves out Kode 32000, 32001 and 22400.
            Sql = "SELECT * FROM Journal WHERE InsuranceSystem=" & InsuranceSystem & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"

        End If

        ' The m_ totals are form-level fields. They are zeroed here so that reloading a claim does
        ' not add to the figures from the previous load.
        RadNr = 0
        arrGrid.ReDim(0, 0, 0, 12)
        m_Tekniker = 0
        m_Tid = 0
        m_Ref = 0
        m_Egen = 0
        m_Hon = 0
        m_Dekning = 0
        m_Tillegg = 0

        ' Repaints the form before the lines query runs.
        System.Windows.Forms.Application.DoEvents()

        rsJournal = New ADODB.Recordset
        rsJournal.Open(Sql, cnADO, 0, 1)
        If Not rsJournal.EOF Then
            ' Type 500 loads all lines. It grows the array one row at a time, fills no tooth
            ' column, and never computes a patient share, so m_Egen and txtSum4 stay 0. Its
            ' m_Dekning is the sum of refunds.
            If intRegnType = 500 Then
                ' Å_hente_alle_linjer 
                Do Until rsJournal.EOF
                    ' Sizes the array to hold row RadNr before that row's cells are written.
                    arrGrid.ReDim(0, RadNr, 0, 12)
                    arrGrid.Item(RadNr, 0) = IkkeNullTall(rsJournal.Fields("ID").Value)
                    bOK = True
                    ' Column 1 is "+" for an included row. A row whose ID equals any entry in
                    ' m_IkkeTaMed gets "-" and bOK False, which keeps it out of every total and
                    ' out of cmdOK's enabling.
                    arrGrid.Item(RadNr, 1) = "+"
                    Dim varIkkeTaMed As Object
                    For Each varIkkeTaMed In m_IkkeTaMed
                        If varIkkeTaMed = arrGrid.Item(RadNr, 0) Then
                            arrGrid.Item(RadNr, 1) = "-" : bOK = False : Exit For
                        End If
                    Next
                    If bOK = True Then cmdOK.Enabled = True
                    ' Column 2 shows "s" when the row has a TSID.
                    If IkkeNullTall(rsJournal.Fields("TSID").Value) > 0 Then arrGrid.Item(RadNr, 2) = "s"
                    arrGrid.Item(RadNr, 3) = GetProviderNo(rsJournal.Fields("BID").Value)
                    ' The date column uses BehDato and falls back to Dato when BehDato formats to
                    ' an empty string.
                    Sql = Format(IkkeNull(rsJournal.Fields("BehDato").Value), "Short Date")
                    If Sql = "" Then Sql = Format(IkkeNull(rsJournal.Fields("Dato").Value), "Short Date")
                    arrGrid.Item(RadNr, 4) = Sql
                    ' Column 8 takes the first 60 characters of UtskTekst, or of Tekst when
                    ' UtskTekst is null.
                    If IsDBNull(rsJournal.Fields("UtskTekst").Value) Then
                        arrGrid.Item(RadNr, 8) = Microsoft.VisualBasic.Left(IkkeNull(rsJournal.Fields("Tekst").Value), 60)
                    Else
                        arrGrid.Item(RadNr, 8) = Microsoft.VisualBasic.Left(IkkeNull(rsJournal.Fields("UtskTekst").Value), 60)
                    End If
                    ' Column 9 and m_Hon take FKHon2. Column 10 and m_Ref take FKHon in direct
                    ' settlement and FKHon1 otherwise. A zero amount leaves its cell empty and
                    ' adds nothing.
                    tSum2 = IkkeNullTall(rsJournal.Fields("FKHon2").Value)
                    If tSum2 <> 0 Then
                        arrGrid.Item(RadNr, 9) = tSum2
                        If bOK = True Then m_Hon = m_Hon + tSum2
                    End If
                    If DirekteOppgjor Then
                        tSum3 = IkkeNullTall(rsJournal.Fields("FKHon").Value)
                    Else
                        tSum3 = IkkeNullTall(rsJournal.Fields("FKHon1").Value)
                    End If

                    If tSum3 <> 0 Then
                        arrGrid.Item(RadNr, 10) = tSum3
                        If bOK = True Then m_Ref = m_Ref + tSum3
                    End If

                    Sql = IkkeNull(rsJournal.Fields("TakstIDRef").Value)
                    strTK = IkkeNull(rsJournal.Fields("TakstIDRef").Value)
                    arrGrid.Item(RadNr, 6) = Sql

                    ' Column 7 shows the CodeX count only when the row's Kode uses a count and the
                    ' count is above 1. For example, a CodeX of 3 is shown, and a CodeX of 1
                    ' leaves the cell empty.
                    Dim invertert_Devisor As Long = 0
                    If JOURNAL1.RateUsesNoOf(IkkeNullTall(rsJournal.Fields("Kode").Value)) Then
                        invertert_Devisor = IkkeNullTall(rsJournal.Fields("CodeX").Value)
                    End If
                    If invertert_Devisor > 1 Then
                        arrGrid.Item(RadNr, 7) = invertert_Devisor
                    End If

                    ' Egenandel vises IKKE i merknadskolonnen ved direkteoppgjør
                    If bOK Then
                        m_Dekning += tSum3
                    End If
                    RadNr = RadNr + 1
                    System.Windows.Forms.Application.DoEvents()
                    rsJournal.MoveNext()
                Loop
                lblLinjer.Text = "Antall linjer: " & RadNr
                txtSum3.Text = m_Ref
                txtSum2.Text = m_Hon
                txtSum4.Text = m_Egen
            Else
                Do Until rsJournal.EOF
                    ' The general path adds one grid row per record, so RadNr always points at the
                    ' row just appended.
                    arrGrid.AppendRows()
                    arrGrid.Item(RadNr, 0) = IkkeNullTall(rsJournal.Fields("ID").Value)
                    bOK = True
                    arrGrid.Item(RadNr, 1) = "+"
                    Dim varIkkeTaMed As Object
                    For Each varIkkeTaMed In m_IkkeTaMed
                        If varIkkeTaMed = arrGrid.Item(RadNr, 0) Then
                            arrGrid.Item(RadNr, 1) = "-" : bOK = False : Exit For
                        End If
                    Next
                    If bOK = True Then
                        cmdOK.Enabled = True
                        ' Only included rows add their TSID to ColTSID, so excluded lines do not
                        ' affect the type 4 grant-date lookups.
                        lID = IkkeNullTall(rsJournal.Fields("TSID").Value)
                        If lID > 0 Then UpdateCollection(ColTSID, lID, True)
                    End If
                    If IkkeNullTall(rsJournal.Fields("TSID").Value) > 0 Then arrGrid.Item(RadNr, 2) = "s"
                    arrGrid.Item(RadNr, 3) = GetProviderNo(rsJournal.Fields("BID").Value)
                    Sql = Format(IkkeNull(rsJournal.Fields("BehDato").Value), "Short Date")
                    If Sql = "" Then Sql = Format(IkkeNull(rsJournal.Fields("Dato").Value), "Short Date")
                    arrGrid.Item(RadNr, 4) = Sql
                    ' Column 5 shows the tooth. This path fills it and the type 500 path does not.
                    arrGrid.Item(RadNr, 5) = IkkeNull(rsJournal.Fields("Tann").Value)
                    Sql = IkkeNull(rsJournal.Fields("TakstIDRef").Value)
                    strTK = IkkeNull(rsJournal.Fields("TakstIDRef").Value)
                    arrGrid.Item(RadNr, 6) = Sql

                    Dim invertert_Devisor As Long = 0
                    If JOURNAL1.RateUsesNoOf(IkkeNullTall(rsJournal.Fields("Kode").Value)) Then
                        invertert_Devisor = IkkeNullTall(rsJournal.Fields("CodeX").Value)
                    End If
                    If invertert_Devisor > 1 Then
                        arrGrid.Item(RadNr, 7) = invertert_Devisor
                    End If

                    If IsDBNull(rsJournal.Fields("UtskTekst").Value) Then
                        arrGrid.Item(RadNr, 8) = Microsoft.VisualBasic.Left(IkkeNull(rsJournal.Fields("Tekst").Value), 60)
                    Else
                        arrGrid.Item(RadNr, 8) = Microsoft.VisualBasic.Left(IkkeNull(rsJournal.Fields("UtskTekst").Value), 60)
                    End If
                    If DirekteOppgjor Then
                        tSum3 = IkkeNullTall(rsJournal.Fields("FKHon").Value)
                    Else
                        tSum3 = IkkeNullTall(rsJournal.Fields("FKHon1").Value)
                    End If

                    If tSum3 <> 0 Then
                        arrGrid.Item(RadNr, 10) = tSum3
                        If bOK = True Then m_Ref = m_Ref + tSum3
                    End If
                    ' For Ref50 lines FKHon2 is rounded with Math.Round, which rounds halves to
                    ' even. So 150.5 becomes 150 and 151.5 becomes 152 before the value is shown
                    ' and summed.
                    If rsJournal.Fields("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
                        tSum2 = Math.Round(IkkeNullTall(rsJournal.Fields("FKHon2").Value))
                    Else
                        tSum2 = IkkeNullTall(rsJournal.Fields("FKHon2").Value)
                    End If
                    If tSum2 <> 0 Then
                        arrGrid.Item(RadNr, 9) = tSum2
                        If bOK = True Then m_Hon = m_Hon + tSum2
                    End If

                    ' The patient share stays 0 unless IsFrikortRef14 accepts the type. In that
                    ' case an 'F' row gives 0, and any other row gives the rounded FKHon2 minus
                    ' the refund, so 400.4 and 250 give 400 - 250 = 150. Types 9 and 18 then force
                    ' 0, as do types 11 and 12 with takst 705, 706 or 707.
                    If Not Norsk.IsFrikortRef14(RegnType, "") Then
                        ' Ikke frikort
                        If intRegnType = 9 Then  ' eller eldre?
                            tEgen = 0
                        Else
                            tEgen = 0
                        End If
                    Else
                        If BStr(rsJournal.Fields("Debitering").Value) = "F" Then
                            ' Frikort
                            tEgen = 0
                        Else
                            ' Trygd ref - eget ref
                            tEgen = Math.Round(tSum2) - tSum3
                        End If
                        If intRegnType = 9 Then
                            ' Eldre 
                            tEgen = 0
                        End If
                        If intRegnType = 11 OrElse intRegnType = 12 Then
                            ' Ref etter Forskrift
                            Select Case strTK
                                Case "705", "706", "707"
                                    tEgen = 0
                            End Select
                        ElseIf intRegnType = 18 Then
                            ' Forhøyet refusjon Varig sykdom/skade
                            tEgen = 0
                        End If
                    End If
                    ' Merknadskolonnen - denne er flyttet til eget felt. Fjerner den også fra
                    'DirekteOppgjør=False, når dette systemet legges inn for ISF/IS2000
                    If tEgen <> 0 Then
                        ' Column 11 and m_Egen receive the share only when it is nonzero.
                        arrGrid.Item(RadNr, 11) = tEgen
                        If bOK = True Then m_Egen = m_Egen + tEgen
                    End If

                    ' Column 12 holds the result of Check_GyldigKombinasjon for the row's takst.
                    ' Direct settlement checks it against the date selected in lstDato, and only
                    ' when that list has items. The other mode uses the row's own Dato.
                    If DirekteOppgjor Then
                        If lstDato.Items.Count > 0 Then
                            arrGrid.Item(RadNr, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, strTK, lstDato.SelectedItem.ToString, InsuranceSystem, DirekteOppgjor, rsJournal.Fields("ID").Value, False)
                        End If
                    Else
                        arrGrid.Item(RadNr, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, strTK, rsJournal.Fields("Dato").Value, InsuranceSystem, DirekteOppgjor, rsJournal.Fields("ID").Value, False)
                    End If

                    ' For frikort-capable types with frikort checked, m_Dekning grows by FKHon2.
                    ' In every other case it grows by the refund. For a new claim, each row also
                    ' sets the default frikort date and calls HentTK2 with the patient's frikort
                    ' number when it is not empty.
                    If intRegnType = 11 Or intRegnType = 12 Or intRegnType = 18 Then
                        ' Frikort eller refusjon etter forskrift og trygd etter §5-8
                        If chkFrikort08(RegnType).Checked Then
                            ' Med frikort
                            If RegnID = 0 Then
                                ' Ny regning - default frikortdato
                                If m_FrikortDato > Date.FromOADate(0) Then
                                    cboEgenandelDato.Value = m_FrikortDato
                                    If objPas.PasFKNr <> "" Then
                                        HentTK2(objPas.PasFKNr)
                                    End If
                                End If
                            End If
                            If bOK = True Then m_Dekning = m_Dekning + tSum2
                        Else
                            ' Uten frikort
                            cboEgenandelDato.Value = Nothing
                            txtEgenandelTK.Text = ""
                            If bOK = True Then m_Dekning = m_Dekning + tSum3
                        End If
                    Else
                        ' Without frikort, the frikort date and office are cleared on every row.
                        ' The form ends up showing them empty.
                        cboEgenandelDato.Value = Nothing
                        txtEgenandelTK.Text = ""
                        If bOK = True Then m_Dekning = m_Dekning + tSum3
                    End If
                    ' For type 4, every tooth value above 0 is joined into a comma list. For
                    ' example, rows with teeth 11 and 21 give "11,21", and the list later fills
                    ' the occupational teeth field.
                    If intRegnType = 4 AndAlso BNum(rsJournal.Fields("Tann").Value) > 0 Then
                        If RadNr = 0 Then
                            strYrkeTenner = rsJournal.Fields("Tann").Value
                        Else
                            If strYrkeTenner = "" Then
                                strYrkeTenner = rsJournal.Fields("Tann").Value
                            Else
                                strYrkeTenner = strYrkeTenner + "," & rsJournal.Fields("Tann").Value
                            End If
                        End If
                    End If
                    If intRegnType = 11 Or intRegnType = 12 Or intRegnType = 18 Then
                        Dim x As Integer
                        ' x is the CodeX count when the rate uses a count and that count is above
                        ' 1, and 1 otherwise. It multiplies the recomputed patient share below.
                        If JOURNAL1.RateUsesNoOf(IkkeNullTall(rsJournal.Fields("Kode").Value)) And IkkeNullTall(rsJournal.Fields("CodeX").Value) > 1 Then
                            x = CStr(rsJournal.Fields("CodeX").Value)
                        Else
                            x = 1
                        End If
                        ' When Hon is below (RefBel - RefHon) * x, the patient share is recomputed
                        ' as (FKHon2 - refund) * x and overwrites column 11. For example, Hon 300,
                        ' RefBel 500, RefHon 100 and x 2 gives 300 < 800, so FKHon2 400 and FKHon
                        ' 250 give a share of 300.
                        If BNum(rsJournal.Fields("Hon").Value) < (rsJournal.Fields("RefBel").Value - rsJournal.Fields("RefHon").Value) * x Then
                            ' Keeping the earlier share lets m_Egen replace it rather than count
                            ' the row twice. For example, an earlier 150 and a new 300 change
                            ' m_Egen by -150 + 300. A new share of 0 leaves both the cell and the
                            ' total as they were.
                            Dim tEgenForrige As Double = tEgen
                            If DirekteOppgjor Then
                                tEgen = (BNum(rsJournal.Fields("FKHon2").Value) - BNum(rsJournal.Fields("FKHon").Value)) * x
                            Else
                                tEgen = (BNum(rsJournal.Fields("FKHon2").Value) - BNum(rsJournal.Fields("FKHon1").Value)) * x
                            End If
                            If tEgen <> 0 Then
                                arrGrid.Item(RadNr, 11) = tEgen
                                If bOK = True Then m_Egen = m_Egen - tEgenForrige + tEgen
                            End If
                        End If
                    End If
                    RadNr = RadNr + 1
                    System.Windows.Forms.Application.DoEvents()
                    rsJournal.MoveNext()
                Loop
                ' Shows the number of rows and the totals: txtSum3 is the refund, txtSum2 is
                ' FKHon2 and txtSum4 is the patient share. The Doubles are converted to text
                ' implicitly.
                lblLinjer.Text = "Antall linjer: " & RadNr
                txtSum3.Text = m_Ref
                txtSum2.Text = m_Hon
                txtSum4.Text = m_Egen

                ' Types 3, 5 to 24 and 500 need nothing more. A new type 4 claim sends the CSV of
                ' collected TSIDs to SisteDatoTilsagnStonadBidrag. The False call fills the grant
                ' dates, the True call fills the supplementary application date, and an empty CSV
                ' skips both lookups.
                Select Case intRegnType
                    Case 3, 5 To 24, 500
                    Case 4
                        If RegnID = 0 Then
                            frameYrke.Visible = True
                            Sql = CSVFromCol(ColTSID)

                            If Sql <> "" Then
                                strDato = Norsk.SisteDatoTilsagnStonadBidrag(False, Sql)
                                If IsDate(strDato) Then
                                    chkVedtakTilsagn.Checked = True
                                    cboDatoVedtakTilsagn.Value = CDate(strDato)
                                    cboYrkeVedtakDato.Value = CDate(strDato)
                                End If
                                strDato = Norsk.SisteDatoTilsagnStonadBidrag(True, Sql)
                                If IsDate(strDato) Then
                                    chkTilleggssøknad.Checked = True
                                    cboDatoVedtakTilleggssøknad.Value = CDate(strDato)
                                End If
                            End If

                            ' The collected teeth list only fills an empty field, so teeth the
                            ' user already entered or restored are kept.
                            If strYrkeTenner <> "" And txtYrkeTenner.Text = "" Then txtYrkeTenner.Text = strYrkeTenner
                        End If
                End Select
            End If
        Else
            ' With no matching rows, the grid is cleared and OK stays disabled, so an empty claim
            ' cannot be confirmed.
            arrGrid.Clear()
            cmdOK.Enabled = False
        End If

        ' The recordset and connection are closed here on the normal path. VisError closes them on
        ' the error path.
        rsJournal.Close()
		rsJournal = Nothing
		cnADO.Close()
		cnADO = Nothing

        ' Grid columns are set up only for IS2020. For other systems the grid keeps its current
        ' column setup.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2020
                IniGridCols13(CType(intRegnType, Norsk.OpusNRefType11))
        End Select

        ' Turns on per-row style requests from the grid and resets uKurr before the new data is
        ' bound.
        TDBGrid.FetchRowStyles = True
        uKurr = ""
		' Binds the grid to the array's DataTable and rebinds it so the rows built above are
		' displayed.
		TDBGrid.DataSource = arrGrid.DataTable
		TDBGrid.Rebind(True)

        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2020
                ResizeGridCols13(CType(intRegnType, Norsk.OpusNRefType08))
        End Select

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        System.Windows.Forms.Application.DoEvents()
        Exit Sub

VisError:
        ' Reports the error through VisErr. It then closes the journal recordset and the
        ' connection only if they exist and are still open, and restores the normal cursor.
        VisErr("frmNOTrygdRegning.VisData19")
        If Not rsJournal Is Nothing AndAlso rsJournal.State <> ADODB.ObjectStateEnum.adStateClosed Then rsJournal.Close()
        If Not cnADO Is Nothing AndAlso cnADO.State <> ADODB.ObjectStateEnum.adStateClosed Then cnADO.Close()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

    End Sub

End Class
