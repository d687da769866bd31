' Rebuilds the form's choice controls from the Journal rows of the current patient that carry a
' fee, a Fordeling value and the Debitering state that matches DirekteOppgjor.
' VisIkkeOppgjortFordeling first clears the shared inputs and resets the control set for the
' active InsuranceSystem. It then builds one SQL query from form state (lRID, GLBPID, lBID,
' TaMedLinjer, m_IkkeTaMed) and reads the rows in a single pass. Each numeric Fordeling enables
' the option with that index and, depending on its value, adds entries to a lstDekningsgrad list
' or sets a chkFrikort box. Afterwards each list is enabled only if its option was enabled, the
' smallest Fordeling found is checked, and the form closes when no row supplied one.
' TilsagnQuestion is reset on every call and set again only from IS2007 rows.
Imports Microsoft.Win32

Imports VB = Microsoft.VisualBasic
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Friend Class frmNOTrygdRegning
	Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Takes a Journal ID (SoknadID) and narrows the rows to that record's TSID; a value of zero or
    ''' less reads all matching rows for the patient. All reads use a separate ADODB connection
    ''' opened from adoCon's connection string, and it is closed before the controls are finalized.
    ''' Any exception from the body goes to VisErr, which then closes whichever ADO objects are
    ''' still open.
    ''' </summary>
    Private Sub VisIkkeOppgjortFordeling(ByVal SoknadID As Integer)

        ' lMinsteFordeling keeps the smallest Fordeling seen. It stays 0 until a numeric row is
        ' read, and 0 at the end is what makes the form close.
        Dim lFordeling, lMinsteFordeling As Integer
        Dim sDiagnoseKode As String
        Dim cn As ADODB.Connection
        Dim cRs As ADODB.Recordset
        Dim sSQL As String
        Dim sDebitering As String
        ' sTSID and sIkke stay empty when their filter does not apply, so they add nothing to the
        ' query text.
        Dim sTSID As String = ""
        Dim sIkke As String = ""
        ' i is both a loop counter and, after a For that ran to completion without Exit For, a
        ' not-found marker equal to Items.Count.
        Dim i As Short

        Try
            ' The wait cursor is restored on the normal path and on the TSID early exit, and
            ' everything in between runs under it.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' These inputs are cleared for every insurance system before any rows are read, so
            ' values from a previous call never survive into this one.
            chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkTilleggssøknad.CheckState = System.Windows.Forms.CheckState.Unchecked
            txtAnbefaltBeløpTilsagn.Text = ""
            txtAnbefaltBeløpTilleggssøknad.Text = ""
            chkTimeMedEnSekretær.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkTimeMedEkstraSekretær.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Unchecked
            txtDeloppgjørNummer.Text = ""
            txtBeløpTidligereFakturert.Text = ""

            ' Value 0 is handled like IS2007 here and in every later Select. The Case ranges
            ' compare the enum values numerically, so they depend on the values being in ascending
            ' order. A value outside all cases leaves the controls unreset.
            Select Case InsuranceSystem
                Case Norsk.OpusNInsuranceSystem.IS2007, 0
                    ' Aktiverer alle og deretter dikterer innstillingen hvilke som deaktiveres..
                    For i = 1 To 15
                        ' Every option from 1 to 15 is unchecked and disabled here. The read loop
                        ' re-enables only the Fordeling values found in the rows, so an option
                        ' without rows stays unusable.
                        optType(i).Checked = False
                        optType(i).Enabled = False
                    Next
                    ' Only the boxes for 1 and 9 to 12 are disabled, which matches the Fordeling
                    ' values whose rows can check and re-enable them in the read loop.
                    chkFrikort(1).Enabled = False
                    chkFrikort(11).Enabled = False
                    chkFrikort(12).Enabled = False
                    chkFrikort(9).Enabled = False
                    chkFrikort(10).Enabled = False
                    ' Emptying the list makes the first Fordeling 7 row take the first-add branch.
                    ' The list is enabled again after the loop only if option 7 was enabled.
                    lstDekningsgrad.Items.Clear()
                    lstDekningsgrad.Enabled = False
                    lstDato.Visible = False
                    lblBehForm.Visible = False
                    cboBehForm.Visible = False
                    ' These fields are hidden for the IS2007 layout, and the final Select shows
                    ' them again only for IS2015 and later.
                    lblSykdomslistepunkt.Visible = False
                    txtSykdomslistepunkt.Visible = False
                Case Norsk.OpusNInsuranceSystem.IS2008
                    ' The ResetValuesNN calls take the place of the inline IS2007 reset. The
                    ' grouping of system values differs between this Select, the query Select, the
                    ' row Select and the final Select, so supporting a new value means checking
                    ' each of them.
                    Call ResetValues08()

                Case Norsk.OpusNInsuranceSystem.IS2009 To Norsk.OpusNInsuranceSystem.IS2012
                    Call ResetValues09()

                Case Norsk.OpusNInsuranceSystem.IS2013
                    Call ResetValues13()

                Case Norsk.OpusNInsuranceSystem.IS2014
                    Call ResetValues14()

                Case Norsk.OpusNInsuranceSystem.IS2015 To Norsk.OpusNInsuranceSystem.IS2024
                    Call ResetValues15()

                Case Norsk.OpusNInsuranceSystem.IS2025
                    Call ResetValues25()

                Case Norsk.OpusNInsuranceSystem.IS2026
                    Call ResetValues26()

            End Select

            ' Both the TSID lookup and the recordset use this connection rather than adoCon
            ' itself. It is closed on success, on the TSID early exit, and in the Catch if it is
            ' still open.
            cn = New ADODB.Connection
            cn.ConnectionString = adoCon.ConnectionString
            cn.Open()

            If SoknadID > 0 Then
                'Må filtrere TSID. Bob_ID er ikke lik for søknadstypene
                ' Ex. Tilleggssøknaden har annen NorIDENT som igjen genererer annen BOB_ID
                ' BOB_ID er kun nyttig når man har skapt ny pasient. Kan ikke bruke når man har funnet igjen pasient som har ulike søknader.
                Dim iTSID As Integer
                ' The TSID read through sqlGet on cn is converted with CInt, and a result of 0 is
                ' treated as having no record to filter on.
                iTSID = CInt(sqlGet("SELECT TSID FROM Journal WHERE ID = " & CStr(SoknadID), False, cn))
                ' With no TSID the method returns before any query runs. The controls stay in
                ' their reset state and the form stays open, and the connection and cursor are
                ' handled here because the normal cleanup is skipped.
                If iTSID = 0 Then
                    cn.Close()
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
                ' Comparing Journal.TSID to the value found drops the patient's rows that belong
                ' to records with another TSID.
                sTSID = " AND Journal.TSID = " & CStr(iTSID)
            End If
            ' With DirekteOppgjor the query keeps rows debited 'D', plus 'F' rows that have FKHon.
            ' Otherwise it keeps rows whose Debitering is NULL or empty, plus 'F' rows that have
            ' FKHon1. The 'F' rows are the ones that later check a chkFrikort box.
            If DirekteOppgjor Then
                sDebitering = " AND (Debitering IN ('D') OR (Debitering IN ('F') AND NOT FKHon IS NULL))"
            Else
                sDebitering = " AND (Debitering IS NULL OR Debitering IN ('') OR (Debitering IN ('F') AND NOT FKHon1 IS NULL))" 'A #16358, #22402
            End If
            ' The text is placed inside NOT IN (...) on ID, so it has to form a valid SQL list. An
            ' empty result adds no exclusion at all.
            sDiagnoseKode = CSVFromCol(m_IkkeTaMed)  '06.02.2012 m_IkkeTaMed = Kode1/Kode2 f g fra Takst. Feltene Kode1 og kode2 er Balodiagnoser som ofte er lik Botid og gir rare resultater her.
            If sDiagnoseKode <> "" Then
                sIkke = " AND ID NOT IN (" & sDiagnoseKode & ")"
            End If

            ' At this point sSQL holds only the OrgKode fragment: Begge adds nothing,
            ' IkkeTilbakefort keeps rows with OrgKode NULL, and Tilbakefort keeps rows with
            ' OrgKode set. The full query below reads this value before overwriting sSQL, so these
            ' two Selects must stay in this order.
            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.Begge
                    sSQL = ""
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    sSQL = " AND (OrgKode IS NULL) "
                Case Norsk.LinjeTyper.Tilbakefort
                    sSQL = " AND (NOT (OrgKode IS NULL)) "
            End Select


			' The BID clause ends with AND because it is inserted directly after WHERE. The IS2007
			' query does not use it, so lBID has no effect there.
			Dim sWhereBID As String = ""
			If lBID > 0 Then
				sWhereBID = " BID = " & CStr(lBID) & " AND "
			End If

            ' Every variant selects the same five columns with DISTINCT, so one Fordeling can
            ' return several rows that differ in Debitering, Refusjon, Dato or ForhojdErs. ORDER
            ' BY brings these rows in ascending Fordeling, then Refusjon. Rows need Kode > 0, a
            ' Hon or FKHon value, a Fordeling and no TVRID. If InsuranceSystem matches no case,
            ' sSQL still holds only the OrgKode fragment when it is opened.
            Select Case InsuranceSystem
                Case Norsk.OpusNInsuranceSystem.IS2007, 0
                    ' The IS2007 query accepts rows stored with InsuranceSystem 0 as well as the
                    ' current value, and it excludes only status 'P'.
                    sSQL = "SELECT DISTINCT Fordeling, Debitering, Refusjon, Dato, ForhojdErs FROM Journal WHERE RID = " & lRID & " AND PID = " & GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND NOT Fordeling IS NULL" & sDebitering & sTSID & sIkke & sSQL & " AND STATUS <> 'P' AND TVRID IS NULL And (Insurancesystem=0 or InsuranceSystem=" & InsuranceSystem & ") ORDER BY Fordeling, Refusjon"
                Case Norsk.OpusNInsuranceSystem.IS2008 To Norsk.OpusNInsuranceSystem.IS2010
                    sSQL = "SELECT DISTINCT Fordeling, Debitering, Refusjon, Dato, ForhojdErs FROM Journal WHERE " & sWhereBID & " RID = " & lRID & " AND PID = " & GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND NOT Fordeling IS NULL" & sDebitering & sTSID & sIkke & sSQL & " AND STATUS <> 'P' AND TVRID IS NULL And InsuranceSystem=" & InsuranceSystem & " ORDER BY Fordeling, Refusjon"
                Case Norsk.OpusNInsuranceSystem.IS2011 To Norsk.OpusNInsuranceSystem.IS2022
                    ' From IS2011 on, statuses 'P', 'STP' and 'STU' are excluded and
                    ' InsuranceSystem must match exactly. The IS2023 to IS2026 text below is
                    ' identical to this one.
                    sSQL = "SELECT DISTINCT Fordeling, Debitering, Refusjon, Dato, ForhojdErs FROM Journal WHERE " & sWhereBID & " RID = " & lRID & " AND PID = " & GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND NOT Fordeling IS NULL" & sDebitering & sTSID & sIkke & sSQL & " AND (NOT STATUS IN('P','STP','STU')) AND TVRID IS NULL And InsuranceSystem=" & InsuranceSystem & " ORDER BY Fordeling, Refusjon"
                Case Norsk.OpusNInsuranceSystem.IS2023 To Norsk.OpusNInsuranceSystem.IS2026
                    sSQL = "SELECT DISTINCT Fordeling, Debitering, Refusjon, Dato, ForhojdErs FROM Journal WHERE " & sWhereBID & " RID = " & lRID & " AND PID = " & GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND NOT Fordeling IS NULL" & sDebitering & sTSID & sIkke & sSQL & " AND (NOT STATUS IN('P','STP','STU')) AND TVRID IS NULL And InsuranceSystem=" & InsuranceSystem & " ORDER BY Fordeling, Refusjon"
            End Select

            cRs = New ADODB.Recordset
            ' The forward-only, read-only cursor suits the single pass below; rows cannot be
            ' revisited.
            cRs.Open(sSQL, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            ' Reset on every call. Only an IS2007 Fordeling 7 row dated before the cutoff sets it
            ' again.
            TilsagnQuestion = False

            While Not cRs.EOF
                ' Rows whose Fordeling is not numeric are skipped, but MoveNext still advances
                ' past them.
                If IsNumeric(cRs.Fields("Fordeling").Value) Then

                    lFordeling = CInt(cRs.Fields("Fordeling").Value)

                    ' Worked example: Fordeling values 3, 3, 7 set the minimum to 3 on the first
                    ' row and keep it. Because the query orders by Fordeling, the first numeric
                    ' row already holds the minimum, and the comparison gives the same result even
                    ' without that order.
                    If lMinsteFordeling = 0 Then
                        lMinsteFordeling = lFordeling
                    ElseIf lFordeling <= lMinsteFordeling Then
                        lMinsteFordeling = lFordeling
                    End If

                    Select Case InsuranceSystem
                        Case Norsk.OpusNInsuranceSystem.IS2007, 0

                            ' The Fordeling value is used directly as the control index. A value
                            ' with no matching optType element raises an exception that ends the
                            ' loop in the outer Catch.
                            optType(lFordeling).Enabled = True
                            Select Case lFordeling
                                Case 7 ' Status
                                    ' CDate parses the literal in the current culture's date
                                    ' order, so the cutoff follows the machine's date settings. A
                                    ' Dato that is not a date never sets TilsagnQuestion.
                                    If IsDate(cRs.Fields("Dato").Value) Then
                                        If cRs.Fields("Dato").Value < CDate("01.09.2007") Then
                                            TilsagnQuestion = True
                                        End If
                                    End If
                                    With lstDekningsgrad
                                        If .Items.Count = 0 Then
                                            ' Worked example: three Fordeling 7 rows with Refusjon
                                            ' 50, 50 and 80. The first adds 50 here, the second
                                            ' matches at i = 0, and the third scans to i = 1 =
                                            ' Count and adds 80.
                                            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(Norsk.NoDekningsgradTekst(CInt(cRs.Fields("Refusjon").Value)), CInt(cRs.Fields("Refusjon").Value)))
                                            .SelectedIndex = 0
                                        Else
                                            ' A Refusjon not yet listed is added once; the first
                                            ' entry stays selected.
                                            For i = 0 To .Items.Count - 1
                                                If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad, i) = DataKonv.IkkeNullTall(cRs.Fields("Refusjon").Value) Then Exit For
                                            Next i
                                            ' i equals Items.Count only when the For ran out
                                            ' without Exit For, which means no item had this
                                            ' Refusjon.
                                            If i = .Items.Count Then
                                                .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(Norsk.NoDekningsgradTekst(CInt(cRs.Fields("Refusjon").Value)), CInt(cRs.Fields("Refusjon").Value)))
                                                .SelectedIndex = 0
                                            End If
                                        End If
                                    End With
                                ' These values only need their option enabled; no list or check
                                ' box depends on them.
                                Case 2 To 6, 8

                                Case 1, 9 To 12
                                    ' When one Fordeling has rows both with and without 'F', the
                                    ' last row read decides the check state, while Enabled stays
                                    ' True once any 'F' row has set it. A box whose rows are all
                                    ' non-'F' stays disabled from the reset.
                                    If DataKonv.IkkeNull(cRs.Fields("Debitering").Value) = "F" Then
                                        chkFrikort(lFordeling).CheckState = System.Windows.Forms.CheckState.Checked
                                        chkFrikort(lFordeling).Enabled = True
                                    Else
                                        chkFrikort(lFordeling).CheckState = System.Windows.Forms.CheckState.Unchecked
                                    End If
                            End Select

                        Case Norsk.OpusNInsuranceSystem.IS2008
                            ' From IS2008 on, the optType08 and chkFrikort08 arrays and the 08
                            ' lists replace the IS2007 controls, and the same rule of indexing by
                            ' Fordeling applies.
                            optType08(lFordeling).Enabled = True
                            Select Case lFordeling
                                Case 7 ' Status
                                    With lstDekningsgrad08
                                        If .Items.Count = 0 Then
                                            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(Norsk.NoDekningsgradTekst(CInt(cRs.Fields("Refusjon").Value)), CInt(cRs.Fields("Refusjon").Value)))
                                            .SelectedIndex = 0
                                        Else
                                            For i = 0 To .Items.Count - 1
                                                If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08, i) = DataKonv.IkkeNullTall(cRs.Fields("Refusjon").Value) Then Exit For
                                            Next i
                                            If i = .Items.Count Then
                                                .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(Norsk.NoDekningsgradTekst(CInt(cRs.Fields("Refusjon").Value)), CInt(cRs.Fields("Refusjon").Value)))
                                                .SelectedIndex = 0
                                            End If
                                        End If
                                    End With
                                ' In the IS2008 layout only 11, 12 and 18 set a chkFrikort08 box,
                                ' and 18 does so after its list handling.
                                Case 11 To 12 ' pasientreiser / follgeutgifter
                                    If DataKonv.IkkeNull(cRs.Fields("Debitering").Value) = "F" Then
                                        chkFrikort08(lFordeling).CheckState = System.Windows.Forms.CheckState.Checked
                                        chkFrikort08(lFordeling).Enabled = True
                                    Else
                                        chkFrikort08(lFordeling).CheckState = System.Windows.Forms.CheckState.Unchecked
                                    End If
                                ' lstDekningsgrad08F holds at most two entries, keyed by item
                                ' data: 100 for rows with ForhojdErs not 0, and 0 for rows with
                                ' ForhojdErs 0. Worked example: ForhojdErs 1, 0, 1 adds 100, then
                                ' adds 0, then finds 100 and adds nothing, and the first entry
                                ' stays selected.
                                Case 18 ' Ekstrahiv fra 01.04.2007
                                    Dim bHasValue As Boolean = False
                                    With lstDekningsgrad08F
                                        ' bHasValue is cleared before each check. The scans read
                                        ' every item without Exit For, so the result only tells
                                        ' whether the key occurs anywhere in the list.
                                        bHasValue = False
                                        If .Items.Count = 0 Then
                                            If cRs.Fields("ForhojdErs").Value <> 0 Then
                                                .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("A pas", 100))
                                                .SelectedIndex = 0
                                            Else
                                                .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("B,C pas", 0))
                                                .SelectedIndex = 0
                                            End If
                                        Else
                                            If cRs.Fields("ForhojdErs").Value <> 0 Then
                                                For i = 0 To .Items.Count - 1
                                                    If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08F, i) = 100 Then
                                                        bHasValue = True
                                                    End If
                                                Next
                                                If bHasValue = False Then
                                                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("A pas", 100))
                                                    .SelectedIndex = 0
                                                End If
                                            Else
                                                For i = 0 To .Items.Count - 1
                                                    If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08F, i) = 0 Then
                                                        bHasValue = True
                                                    End If
                                                Next
                                                If bHasValue = False Then
                                                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("B,C pas", 0))
                                                    .SelectedIndex = 0
                                                End If
                                            End If
                                        End If
                                    End With

                                    If DataKonv.IkkeNull(cRs.Fields("Debitering").Value) = "F" Then
                                        chkFrikort08(lFordeling).CheckState = System.Windows.Forms.CheckState.Checked
                                        chkFrikort08(lFordeling).Enabled = True
                                    Else
                                        chkFrikort08(lFordeling).CheckState = System.Windows.Forms.CheckState.Unchecked
                                    End If
                            End Select
                        Case Norsk.OpusNInsuranceSystem.IS2009 To Norsk.OpusNInsuranceSystem.IS2013
                            optType08(lFordeling).Enabled = True
                            ' For IS2009 to IS2013, 8 and 10 only enable their option, while 9, 11
                            ' and 12 set chkFrikort08 by the same 'F' rule as 18.
                            Select Case lFordeling
                                Case 8 ' Pasientreiser

                                Case 10 ' Follgeutgifter

                                Case 7 ' Status
                                    With lstDekningsgrad08
                                        If .Items.Count = 0 Then
                                            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(Norsk.NoDekningsgradTekst(CInt(cRs.Fields("Refusjon").Value)), CInt(cRs.Fields("Refusjon").Value)))
                                            .SelectedIndex = 0
                                        Else
                                            For i = 0 To .Items.Count - 1
                                                If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08, i) = DataKonv.IkkeNullTall(cRs.Fields("Refusjon").Value) Then Exit For
                                            Next i
                                            If i = .Items.Count Then
                                                .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(Norsk.NoDekningsgradTekst(CInt(cRs.Fields("Refusjon").Value)), CInt(cRs.Fields("Refusjon").Value)))
                                                .SelectedIndex = 0
                                            End If
                                        End If
                                    End With
                                Case 18 ' Ekstrahiv fra 01.04.2007
                                    Dim bHasValue As Boolean = False
                                    With lstDekningsgrad08F
                                        bHasValue = False
                                        If .Items.Count = 0 Then
                                            If cRs.Fields("ForhojdErs").Value <> 0 Then
                                                .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("A pas", 100))
                                                .SelectedIndex = 0
                                            Else
                                                .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("B,C pas", 0))
                                                .SelectedIndex = 0
                                            End If
                                        Else
                                            If cRs.Fields("ForhojdErs").Value <> 0 Then
                                                For i = 0 To .Items.Count - 1
                                                    If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08F, i) = 100 Then
                                                        bHasValue = True
                                                    End If
                                                Next
                                                If bHasValue = False Then
                                                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("A pas", 100))
                                                    .SelectedIndex = 0
                                                End If
                                            Else
                                                For i = 0 To .Items.Count - 1
                                                    If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08F, i) = 0 Then
                                                        bHasValue = True
                                                    End If
                                                Next
                                                If bHasValue = False Then
                                                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("B,C pas", 0))
                                                    .SelectedIndex = 0
                                                End If
                                            End If
                                        End If
                                    End With

                                    If DataKonv.IkkeNull(cRs.Fields("Debitering").Value) = "F" Then
                                        chkFrikort08(lFordeling).CheckState = System.Windows.Forms.CheckState.Checked
                                        chkFrikort08(lFordeling).Enabled = True
                                    Else
                                        chkFrikort08(lFordeling).CheckState = System.Windows.Forms.CheckState.Unchecked
                                    End If
                                ' 9 is grouped with 11 and 12 here. In the IS2014 to IS2023 block,
                                ' 9 has no case and only enables its option.
                                Case 9, 11, 12 ' Ikke i bruk
                                    If DataKonv.IkkeNull(cRs.Fields("Debitering").Value) = "F" Then
                                        chkFrikort08(lFordeling).CheckState = System.Windows.Forms.CheckState.Checked
                                        chkFrikort08(lFordeling).Enabled = True
                                    Else
                                        chkFrikort08(lFordeling).CheckState = System.Windows.Forms.CheckState.Unchecked
                                    End If
                            End Select
                        ' IS2014 to IS2023 share this block, even though the reset and query
                        ' Selects split these values differently.
                        Case Norsk.OpusNInsuranceSystem.IS2014 To Norsk.OpusNInsuranceSystem.IS2023
                            optType08(lFordeling).Enabled = True
                            Select Case lFordeling
                                Case 7 ' Status
                                    With lstDekningsgrad08
                                        If .Items.Count = 0 Then
                                            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(Norsk.NoDekningsgradTekst(CInt(cRs.Fields("Refusjon").Value)), CInt(cRs.Fields("Refusjon").Value)))
                                            .SelectedIndex = 0
                                        Else
                                            For i = 0 To .Items.Count - 1
                                                If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08, i) = DataKonv.IkkeNullTall(cRs.Fields("Refusjon").Value) Then Exit For
                                            Next i
                                            If i = .Items.Count Then
                                                .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(Norsk.NoDekningsgradTekst(CInt(cRs.Fields("Refusjon").Value)), CInt(cRs.Fields("Refusjon").Value)))
                                                .SelectedIndex = 0
                                            End If
                                        End If
                                    End With
                                Case 18 ' Ekstrahiv fra 01.04.2007
                                    Dim bHasValue As Boolean = False
                                    With lstDekningsgrad08F
                                        bHasValue = False
                                        If .Items.Count = 0 Then
                                            If cRs.Fields("ForhojdErs").Value <> 0 Then
                                                .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("A pas", 100))
                                                .SelectedIndex = 0
                                            Else
                                                .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("B,C pas", 0))
                                                .SelectedIndex = 0
                                            End If
                                        Else
                                            If cRs.Fields("ForhojdErs").Value <> 0 Then
                                                For i = 0 To .Items.Count - 1
                                                    If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08F, i) = 100 Then
                                                        bHasValue = True
                                                    End If
                                                Next
                                                If bHasValue = False Then
                                                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("A pas", 100))
                                                    .SelectedIndex = 0
                                                End If
                                            Else
                                                For i = 0 To .Items.Count - 1
                                                    If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08F, i) = 0 Then
                                                        bHasValue = True
                                                    End If
                                                Next
                                                If bHasValue = False Then
                                                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("B,C pas", 0))
                                                    .SelectedIndex = 0
                                                End If
                                            End If
                                        End If
                                    End With

                                    If DataKonv.IkkeNull(cRs.Fields("Debitering").Value) = "F" Then
                                        chkFrikort08(lFordeling).CheckState = System.Windows.Forms.CheckState.Checked
                                        chkFrikort08(lFordeling).Enabled = True
                                    Else
                                        chkFrikort08(lFordeling).CheckState = System.Windows.Forms.CheckState.Unchecked
                                    End If
                                Case 11, 12 ' Ikke i bruk
                                    If DataKonv.IkkeNull(cRs.Fields("Debitering").Value) = "F" Then
                                        chkFrikort08(lFordeling).CheckState = System.Windows.Forms.CheckState.Checked
                                        chkFrikort08(lFordeling).Enabled = True
                                    Else
                                        chkFrikort08(lFordeling).CheckState = System.Windows.Forms.CheckState.Unchecked
                                    End If
                            End Select
                        ' IS2024 to IS2026 handle 9, 11 and 12 the same way as the IS2009 to
                        ' IS2013 block.
                        Case Norsk.OpusNInsuranceSystem.IS2024 To Norsk.OpusNInsuranceSystem.IS2026
                            optType08(lFordeling).Enabled = True
                            Select Case lFordeling
                                Case 7 ' Status
                                    With lstDekningsgrad08
                                        If .Items.Count = 0 Then
                                            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(Norsk.NoDekningsgradTekst(CInt(cRs.Fields("Refusjon").Value)), CInt(cRs.Fields("Refusjon").Value)))
                                            .SelectedIndex = 0
                                        Else
                                            For i = 0 To .Items.Count - 1
                                                If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08, i) = DataKonv.IkkeNullTall(cRs.Fields("Refusjon").Value) Then Exit For
                                            Next i
                                            If i = .Items.Count Then
                                                .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(Norsk.NoDekningsgradTekst(CInt(cRs.Fields("Refusjon").Value)), CInt(cRs.Fields("Refusjon").Value)))
                                                .SelectedIndex = 0
                                            End If
                                        End If
                                    End With
                                Case 18 ' Ekstrahiv fra 01.04.2007
                                    Dim bHasValue As Boolean = False
                                    With lstDekningsgrad08F
                                        bHasValue = False
                                        If .Items.Count = 0 Then
                                            If cRs.Fields("ForhojdErs").Value <> 0 Then
                                                .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("A pas", 100))
                                                .SelectedIndex = 0
                                            Else
                                                .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("B,C pas", 0))
                                                .SelectedIndex = 0
                                            End If
                                        Else
                                            If cRs.Fields("ForhojdErs").Value <> 0 Then
                                                For i = 0 To .Items.Count - 1
                                                    If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08F, i) = 100 Then
                                                        bHasValue = True
                                                    End If
                                                Next
                                                If bHasValue = False Then
                                                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("A pas", 100))
                                                    .SelectedIndex = 0
                                                End If
                                            Else
                                                For i = 0 To .Items.Count - 1
                                                    If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08F, i) = 0 Then
                                                        bHasValue = True
                                                    End If
                                                Next
                                                If bHasValue = False Then
                                                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("B,C pas", 0))
                                                    .SelectedIndex = 0
                                                End If
                                            End If
                                        End If
                                    End With

                                    If DataKonv.IkkeNull(cRs.Fields("Debitering").Value) = "F" Then
                                        chkFrikort08(lFordeling).CheckState = System.Windows.Forms.CheckState.Checked
                                        chkFrikort08(lFordeling).Enabled = True
                                    Else
                                        chkFrikort08(lFordeling).CheckState = System.Windows.Forms.CheckState.Unchecked
                                    End If
                                Case 9, 11, 12 ' Ikke i bruk
                                    If DataKonv.IkkeNull(cRs.Fields("Debitering").Value) = "F" Then
                                        chkFrikort08(lFordeling).CheckState = System.Windows.Forms.CheckState.Checked
                                        chkFrikort08(lFordeling).Enabled = True
                                    Else
                                        chkFrikort08(lFordeling).CheckState = System.Windows.Forms.CheckState.Unchecked
                                    End If
                            End Select
                    End Select
                End If
                ' MoveNext runs for every row, numeric or not, so the loop always reaches EOF.
                cRs.MoveNext()
            End While
            ' Both ADO objects are released before the controls are finalized, so the Catch has
            ' cleanup work only when the failure happened earlier.
            cRs.Close()
            cRs = Nothing

            cn.Close()
            cn = Nothing

            ' Each list is enabled only when its option was enabled by at least one row, that is,
            ' when a Fordeling 7 or 18 row was read.
            Select Case InsuranceSystem
                Case Norsk.OpusNInsuranceSystem.IS2007, 0
                    If optType(7).Enabled = True Then
                        lstDekningsgrad.Enabled = True
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2008
                    If optType08(7).Enabled = True Then
                        lstDekningsgrad08.Enabled = True
                    End If
                    If optType08(18).Enabled = True Then
                        lstDekningsgrad08F.Enabled = True
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2009 To Norsk.OpusNInsuranceSystem.IS2014
                    If optType08(7).Enabled = True Then
                        lstDekningsgrad08.Enabled = True
                    End If
                    If optType08(18).Enabled = True Then
                        lstDekningsgrad08F.Enabled = True
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2015 To Norsk.OpusNInsuranceSystem.IS2026
                    If optType08(7).Enabled = True Then
                        lstDekningsgrad08.Enabled = True
                    End If
                    If optType08(18).Enabled = True Then
                        lstDekningsgrad08F.Enabled = True
                    End If
                    ' The Sykdomslistepunkt fields appear only without DirekteOppgjor and only
                    ' when a Fordeling 3 row enabled option 3.
                    If DirekteOppgjor = False Then
                        If optType08(3).Enabled = True Then
                            lblSykdomslistepunkt.Visible = True 'F17844
                            txtSykdomslistepunkt.Visible = True 'F17844
                        End If
                    End If
            End Select

            ' The cursor is restored before an option is checked or the form is closed, so any
            ' handler triggered by those steps starts with the normal cursor.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default


            'F16352 Total sjekk: Hvis ingen verdier angis, lukkes skjema. Eks mangler diagnose osv.
            Try
                ' A positive minimum checks its option, which selects the smallest Fordeling
                ' found. Otherwise no usable row was read, and a minimum of 0 closes the form
                ' whether or not bLoaded is set.
                If lMinsteFordeling > 0 Then
                    Select Case InsuranceSystem
                        Case Norsk.OpusNInsuranceSystem.IS2007, 0
                            ' Setting Checked raises the option's CheckedChanged event when the
                            ' value changes, so any handler on the option array runs from here.
                            optType(lMinsteFordeling).Checked = True
                        Case Norsk.OpusNInsuranceSystem.IS2008 To Norsk.OpusNInsuranceSystem.IS2026
                            optType08(lMinsteFordeling).Checked = True
                    End Select
                Else
                    If lMinsteFordeling = 0 And bLoaded = False Then
                        Me.Close()
                    ElseIf bLoaded = True Then
                        Me.Close()
                    End If
                End If
            Catch ex As Exception

            End Try

            ' DoEvents lets pending window messages run before the method returns, such as
            ' repaints and events caused by the check or Close above. The inner Try discards any
            ' error from that earlier step, so it never reaches VisErr.
            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            ' VisErr receives the method name. The State checks then skip any object that was
            ' never opened or is already closed, and the Nothing checks cover failures that
            ' happened before an object was created.
            VisErr("frmNOTrygdRegning.VisIkkeOppgjortfordeling")
            If Not cRs Is Nothing AndAlso cRs.State = ADODB.ObjectStateEnum.adStateOpen Then cRs.Close()
            If Not cn Is Nothing AndAlso cn.State = ADODB.ObjectStateEnum.adStateOpen Then cn.Close()
        End Try

    End Sub

End Class
