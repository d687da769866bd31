Option Strict Off
Option Explicit On

Imports OPUS.Original.Norsk
Imports OPUS.UI.General.UserMessage
Imports OPUS.Global
Imports OPUS.Global.OpusGlobal
Imports OPUS.BusinessLogic.Helpers
Imports OPUS.UI.General
Imports ADODB
Imports OPUS.UI.Main
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase



    ''' <summary>
    ''' Saves one claim row in TKassen for the current patient, writes its journal rows and tags the
    ''' selected treatment entries with the claim's ID, all in one transaction on its own
    ''' connection. Returns the ID of the journal row whose TVRID is the new claim. Returns 0 when
    ''' RegnType is 0, when a selected entry already belongs to a claim, when that lookup gives 0,
    ''' or when any step raises an error. A non-empty hpr replaces the HPR taken from the form.
    ''' </summary>
    Private Function NyTrygdRegning(ByVal RegnType As Integer, Optional ByVal _Dato As String = "", Optional ByVal hpr As String = "") As Integer
        ' Declared this way, every name on the line is a String. strTekst has two jobs: it first
        ' holds the journal text, and from the linking loop on it holds the comma-separated list
        ' of marked journal IDs. strRef is assigned only in the direct-settlement branch and is
        ' read only there.
        Dim strSQL, strTekst, strKode, strRef As String
        ' bKomma starts as False and becomes True after the first marked ID is appended. From then
        ' on a separator goes in front of each further ID, and never in front of the first one.
        Dim bKomma As Boolean
        ' strPatName is filled only in the direct-settlement branch. It is read only by the
        ' journal texts for systems from 201501 upward.
        Dim strPatName As String


        ' From here on, any runtime error jumps to ErrorHandler, which rolls back whatever the
        ' transaction holds and returns 0. The RegnType 0 exit below leaves before anything can
        ' fail.
        On Error GoTo ErrorHandler

        ' RegnType 0 leaves at once with the default return of 0. Nothing has been opened yet, so
        ' no cleanup is needed.
        If RegnType = 0 Then Exit Function

        ' The wait cursor set here is put back to the default at the end of the normal path and
        ' again in ErrorHandler. The RegnType 0 exit returns before this line, so it never changes
        ' the cursor.
        Cursor.Current = Cursors.WaitCursor

        ' This is a new Connection object local to this call. It takes only the connection string
        ' from UpgradeSupport.AdoCon, so the transaction opened below covers only work sent
        ' through adoCon.
        Dim adoCon As New ADODB.Connection
        ' After Update, i receives the new claim's ID. It is then reused in every journal insert,
        ' in both TVRID lookups, in the journal texts and in the final UPDATE.
        Dim i As Integer
        ' Row index for the arrGrid loop that collects the marked journal IDs near the end.
        Dim iRad As Integer

        ' A separate connection carries the transaction, so the claim, its journal rows and the
        ' linking update commit or roll back together. Every path below must end in CommitTrans or
        ' RollbackTrans before the connection is closed.
        adoCon.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
        ' If Open fails, control goes to ErrorHandler. Its RollbackTrans and Close then fail as
        ' well, but Resume Next passes over those errors and the caller gets 0.
        adoCon.Open()
        ' The transaction starts before the claim recordset is opened. The recordset Update, every
        ' journal insert, both lookups and the tagging UPDATE therefore all run inside it.
        adoCon.BeginTrans()

        Dim adotmp As New ADODB.Recordset
        ' No row has ID -1, so this opens an empty recordset only to get the table's fields for
        ' AddNew. The keyset, optimistic cursor is what the later Update and the read of the new
        ' ID rely on.
        adotmp.Open("SELECT * FROM TKassen WHERE ID = -1", adoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        ' AddNew only starts a pending row. The fields assigned from here down are stored when
        ' Update is called, and any column left unassigned keeps whatever the new row gets by
        ' default.
        adotmp.AddNew()
        ' RegnType is stored unchanged. The same value also indexes chkFrikort and chkFrikort08,
        ' and it is compared against 1, 4, 7, 9, 10, 11, 12 and 18 below, so these lists and the
        ' checkbox arrays have to stay in step.
        adotmp.Fields("Regningtype").Value = RegnType
        ' DirekteOppgjor is read again further down. It decides whether DirekteGiro is written and
        ' whether one or two journal rows follow, so the stored flag and the journal layout come
        ' from the same form value.
        adotmp.Fields("DirekteOppgjor").Value = DirekteOppgjor
        ' For a returning patient the previous municipality and dentist are stored as empty
        ' strings, not as nulls.
        If chkNyPasient.CheckState = CheckState.Checked Then
            ' For a new patient, both previous-practice fields come from their text boxes through
            ' TilNull.
            adotmp.Fields("NyPasient").Value = True
            adotmp.Fields("PasForrigeKommune").Value = TilNull(txtTidlKommune.Text)
            adotmp.Fields("PasForrigeTannlege").Value = TilNull(txtForrigeTannlege.Text)
        Else
            adotmp.Fields("NyPasient").Value = False
            adotmp.Fields("PasForrigeKommune").Value = ""
            adotmp.Fields("PasForrigeTannlege").Value = ""
        End If

        ' This first block fills diagnosis, exemption-card, HPR and related fields, using a
        ' separate rule set for each insurance system. IS2007 and the value 0 share the oldest
        ' rules.
        Select Case InsuranceSystem
            Case OpusNInsuranceSystem.IS2007, 0
                ' Under the oldest rules, diagnosis and exemption-card data are kept only for
                ' these claim types. chkFrikort is indexed by RegnType, so every type listed here
                ' needs a matching checkbox.
                If RegnType = 1 Or RegnType = 11 Or RegnType = 12 Or RegnType = 9 Or RegnType = 10 Then
                    ' Every later insurance-system block also writes these two fields, but it does
                    ' so for all claim types. Only this oldest block limits them to the five types
                    ' in the If above.
                    adotmp.Fields("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                    adotmp.Fields("PasICD10").Value = TilNull(txtICD10.Text)
                    ' With the exemption card unchecked, both card fields are reset to null so no
                    ' stale date is saved.
                    If chkFrikort(RegnType).CheckState = CheckState.Checked Then
                        ' The date goes in as cboEgenandelDato.Value directly, while the office
                        ' text goes through TilNull. Every later year block repeats this same
                        ' pairing.
                        adotmp.Fields("PasFrikortDato").Value = cboEgenandelDato.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                    Else
                        adotmp.Fields("PasFrikortDato").Value = System.DBNull.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = System.DBNull.Value
                    End If
                End If
            ' IS2008 does not set BID, PID, CID, RegningGuid, Sykdomslistepunkt or BehForm on the
            ' claim row; those are written from IS2009 onward.
            Case OpusNInsuranceSystem.IS2008
                ' From IS2008 onward, diagnosis and ICD-10 are written for every claim type, not
                ' just a listed few.
                adotmp.Fields("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                adotmp.Fields("PasICD10").Value = TilNull(txtICD10.Text)
                ' Whether a claim type carries exemption-card data is decided by IsFrikortRef08
                ' here, and by IsFrikortRef09, 14, 15 or 24 in the later cases. chkFrikort08 is
                ' indexed by RegnType, the same way as chkFrikort.
                If IsFrikortRef08(RegnType) Then
                    ' Here the 2008 checkbox array is read through Checked, while chkFrikort above
                    ' is read through CheckState. Both arrays are indexed by RegnType.
                    If chkFrikort08(RegnType).Checked Then
                        adotmp.Fields("PasFrikortDato").Value = cboEgenandelDato.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                    Else
                        adotmp.Fields("PasFrikortDato").Value = System.DBNull.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = System.DBNull.Value
                    End If
                End If
                ' HPR is taken from txtHPR here and in every later block. A non-empty hpr argument
                ' overwrites it just before Update.
                adotmp.Fields("HPR").Value = BStr(txtHPR.Text)
                ' Rettighet and DirekteGiro are stored as -1 or 0, the Visual Basic integer values
                ' of True and False.
                If optRettighet(0).Checked = True Then
                    ' Only optRettighet(0) is tested. Any other state of the pair, including
                    ' neither button checked, stores 0.
                    adotmp.Fields("Rettighet").Value = -1
                Else
                    adotmp.Fields("Rettighet").Value = 0
                End If
                ' DirekteGiro is written only for ordinary claims. For a direct settlement the
                ' column keeps whatever the new row had.
                If Not DirekteOppgjor Then
                    ' As with Rettighet, only optDirekteGiro(0) is tested, so a form with neither
                    ' button checked stores 0.
                    If optDirekteGiro(0).Checked = True Then
                        adotmp.Fields("DirekteGiro").Value = -1
                    Else
                        adotmp.Fields("DirekteGiro").Value = 0
                    End If
                End If
            ' These four systems share one block. Compared with IS2008, it adds BID, PID, CID,
            ' RegningGuid, Sykdomslistepunkt and BehForm, and it uses IsFrikortRef09 to decide on
            ' exemption-card data.
            Case OpusNInsuranceSystem.IS2009, OpusNInsuranceSystem.IS2010, OpusNInsuranceSystem.IS2011, OpusNInsuranceSystem.IS2012
                adotmp.Fields("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                adotmp.Fields("PasICD10").Value = TilNull(txtICD10.Text)
                If IsFrikortRef09(RegnType) Then
                    If chkFrikort08(RegnType).Checked Then
                        adotmp.Fields("PasFrikortDato").Value = cboEgenandelDato.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                    Else
                        adotmp.Fields("PasFrikortDato").Value = System.DBNull.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = System.DBNull.Value
                    End If
                End If
                adotmp.Fields("HPR").Value = BStr(txtHPR.Text)
                If optRettighet(0).Checked = True Then
                    adotmp.Fields("Rettighet").Value = -1
                Else
                    adotmp.Fields("Rettighet").Value = 0
                End If
                If Not DirekteOppgjor Then
                    If optDirekteGiro(0).Checked = True Then
                        adotmp.Fields("DirekteGiro").Value = -1
                    Else
                        adotmp.Fields("DirekteGiro").Value = 0
                    End If
                End If
                ' BID falls back to pubWID when lBID is not positive. The journal inserts below
                ' repeat the same rule, so all rows of one claim carry the same BID.
                If lBID > 0 Then
                    adotmp.Fields("BID").Value = lBID
                Else
                    adotmp.Fields("BID").Value = UpgradeSupport.pubWID
                End If
                ' The same GLBPID also goes into the PID of the first direct-settlement journal
                ' row and of the ordinary claim's journal row.
                adotmp.Fields("PID").Value = UpgradeSupport.GLBPID
                ' CID gets lRid, the value that is also written to RID on each journal row, so the
                ' claim and its journal rows share it.
                adotmp.Fields("CID").Value = lRid
                ' Every claim gets a fresh GUID.
                adotmp.Fields("RegningGuid").Value = CreateGuid()
                ' The text box value is stored through BStr. This column is written only from
                ' IS2009 onward.
                adotmp.Fields("Sykdomslistepunkt").Value = BStr(txtSykdomslistepunkt.Text)
                ' The treatment form is read from the selected item of cboBehForm, so an item is
                ' expected to be selected before saving.
                adotmp.Fields("BehForm").Value = GetBehFormKodeFraID(VB6.GetItemData(cboBehForm, cboBehForm.SelectedIndex))
            ' IS2013 repeats the IS2009 block word for word. It adds the decision date and teeth
            ' for RegnType 4 at the end.
            Case OpusNInsuranceSystem.IS2013
                adotmp.Fields("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                adotmp.Fields("PasICD10").Value = TilNull(txtICD10.Text)
                If IsFrikortRef09(RegnType) Then
                    If chkFrikort08(RegnType).Checked Then
                        adotmp.Fields("PasFrikortDato").Value = cboEgenandelDato.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                    Else
                        adotmp.Fields("PasFrikortDato").Value = System.DBNull.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = System.DBNull.Value
                    End If
                End If
                adotmp.Fields("HPR").Value = BStr(txtHPR.Text)
                If optRettighet(0).Checked = True Then
                    adotmp.Fields("Rettighet").Value = -1
                Else
                    adotmp.Fields("Rettighet").Value = 0
                End If
                If Not DirekteOppgjor Then
                    If optDirekteGiro(0).Checked = True Then
                        adotmp.Fields("DirekteGiro").Value = -1
                    Else
                        adotmp.Fields("DirekteGiro").Value = 0
                    End If
                End If
                If lBID > 0 Then
                    adotmp.Fields("BID").Value = lBID
                Else
                    adotmp.Fields("BID").Value = UpgradeSupport.pubWID
                End If
                adotmp.Fields("PID").Value = UpgradeSupport.GLBPID
                adotmp.Fields("CID").Value = lRid
                adotmp.Fields("RegningGuid").Value = CreateGuid()
                adotmp.Fields("Sykdomslistepunkt").Value = BStr(txtSykdomslistepunkt.Text)
                adotmp.Fields("BehForm").Value = GetBehFormKodeFraID(VB6.GetItemData(cboBehForm, cboBehForm.SelectedIndex))
                ' For RegnType 4 the decision date is saved only when it parses as a date. The
                ' teeth field is always written, even when empty.
                If RegnType = 4 Then
                    If IsDate(cboYrkeVedtakDato.Value) Then
                        ' The value is stored as the control gives it. When it does not parse as a
                        ' date, TilsagnDato stays unassigned on the new row.
                        adotmp.Fields("TilsagnDato").Value = cboYrkeVedtakDato.Value
                    End If
                    adotmp.Fields("Tenner").Value = BStr(txtYrkeTenner.Text)
                End If
            ' IS2014 matches IS2013 in every step except one: IsFrikortRef14 decides whether
            ' exemption-card data is written.
            Case OpusNInsuranceSystem.IS2014
                adotmp.Fields("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                adotmp.Fields("PasICD10").Value = TilNull(txtICD10.Text)
                If IsFrikortRef14(RegnType) Then
                    If chkFrikort08(RegnType).Checked Then
                        adotmp.Fields("PasFrikortDato").Value = cboEgenandelDato.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                    Else
                        adotmp.Fields("PasFrikortDato").Value = System.DBNull.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = System.DBNull.Value
                    End If
                End If
                adotmp.Fields("HPR").Value = BStr(txtHPR.Text)
                If optRettighet(0).Checked = True Then
                    adotmp.Fields("Rettighet").Value = -1
                Else
                    adotmp.Fields("Rettighet").Value = 0
                End If
                If Not DirekteOppgjor Then
                    If optDirekteGiro(0).Checked = True Then
                        adotmp.Fields("DirekteGiro").Value = -1
                    Else
                        adotmp.Fields("DirekteGiro").Value = 0
                    End If
                End If
                If lBID > 0 Then
                    adotmp.Fields("BID").Value = lBID
                Else
                    adotmp.Fields("BID").Value = UpgradeSupport.pubWID
                End If
                adotmp.Fields("PID").Value = UpgradeSupport.GLBPID
                adotmp.Fields("CID").Value = lRid
                adotmp.Fields("RegningGuid").Value = CreateGuid()
                adotmp.Fields("Sykdomslistepunkt").Value = BStr(txtSykdomslistepunkt.Text)
                adotmp.Fields("BehForm").Value = GetBehFormKodeFraID(VB6.GetItemData(cboBehForm, cboBehForm.SelectedIndex))
                If RegnType = 4 Then
                    If IsDate(cboYrkeVedtakDato.Value) Then
                        adotmp.Fields("TilsagnDato").Value = cboYrkeVedtakDato.Value
                    End If
                    adotmp.Fields("Tenner").Value = BStr(txtYrkeTenner.Text)
                End If
            ' IS2015 and IS2016 match IS2014 except that IsFrikortRef15 makes the exemption-card
            ' decision.
            Case OpusNInsuranceSystem.IS2015, OpusNInsuranceSystem.IS2016
                adotmp.Fields("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                adotmp.Fields("PasICD10").Value = TilNull(txtICD10.Text)
                If IsFrikortRef15(RegnType) Then
                    If chkFrikort08(RegnType).Checked Then
                        adotmp.Fields("PasFrikortDato").Value = cboEgenandelDato.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                    Else
                        adotmp.Fields("PasFrikortDato").Value = System.DBNull.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = System.DBNull.Value
                    End If
                End If
                adotmp.Fields("HPR").Value = BStr(txtHPR.Text)
                If optRettighet(0).Checked = True Then
                    adotmp.Fields("Rettighet").Value = -1
                Else
                    adotmp.Fields("Rettighet").Value = 0
                End If
                If Not DirekteOppgjor Then
                    If optDirekteGiro(0).Checked = True Then
                        adotmp.Fields("DirekteGiro").Value = -1
                    Else
                        adotmp.Fields("DirekteGiro").Value = 0
                    End If
                End If
                If lBID > 0 Then
                    adotmp.Fields("BID").Value = lBID
                Else
                    adotmp.Fields("BID").Value = UpgradeSupport.pubWID
                End If
                adotmp.Fields("PID").Value = UpgradeSupport.GLBPID
                adotmp.Fields("CID").Value = lRid
                adotmp.Fields("RegningGuid").Value = CreateGuid()
                adotmp.Fields("Sykdomslistepunkt").Value = BStr(txtSykdomslistepunkt.Text)
                adotmp.Fields("BehForm").Value = GetBehFormKodeFraID(VB6.GetItemData(cboBehForm, cboBehForm.SelectedIndex))
                If RegnType = 4 Then
                    If IsDate(cboYrkeVedtakDato.Value) Then
                        adotmp.Fields("TilsagnDato").Value = cboYrkeVedtakDato.Value
                    End If
                    adotmp.Fields("Tenner").Value = BStr(txtYrkeTenner.Text)
                End If
            ' From IS2017 on, the remark field Merknad is also saved; otherwise these systems
            ' follow the IS2015 rules.
            Case OpusNInsuranceSystem.IS2017, OpusNInsuranceSystem.IS2018, OpusNInsuranceSystem.IS2019,
                OpusNInsuranceSystem.IS2020, OpusNInsuranceSystem.IS2021, OpusNInsuranceSystem.IS2022, OpusNInsuranceSystem.IS2023
                adotmp.Fields("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                adotmp.Fields("PasICD10").Value = TilNull(txtICD10.Text)
                ' Merknad is stored through BStr, after the diagnosis fields and before the
                ' exemption-card check.
                adotmp.Fields("Merknad").Value = BStr(txtMerknad.Text)
                If IsFrikortRef15(RegnType) Then
                    If chkFrikort08(RegnType).Checked Then
                        adotmp.Fields("PasFrikortDato").Value = cboEgenandelDato.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                    Else
                        adotmp.Fields("PasFrikortDato").Value = System.DBNull.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = System.DBNull.Value
                    End If
                End If
                adotmp.Fields("HPR").Value = BStr(txtHPR.Text)
                If optRettighet(0).Checked = True Then
                    adotmp.Fields("Rettighet").Value = -1
                Else
                    adotmp.Fields("Rettighet").Value = 0
                End If
                If Not DirekteOppgjor Then
                    If optDirekteGiro(0).Checked = True Then
                        adotmp.Fields("DirekteGiro").Value = -1
                    Else
                        adotmp.Fields("DirekteGiro").Value = 0
                    End If
                End If
                If lBID > 0 Then
                    adotmp.Fields("BID").Value = lBID
                Else
                    adotmp.Fields("BID").Value = UpgradeSupport.pubWID
                End If
                adotmp.Fields("PID").Value = UpgradeSupport.GLBPID
                adotmp.Fields("CID").Value = lRid
                adotmp.Fields("RegningGuid").Value = CreateGuid()
                adotmp.Fields("Sykdomslistepunkt").Value = BStr(txtSykdomslistepunkt.Text)
                adotmp.Fields("BehForm").Value = GetBehFormKodeFraID(VB6.GetItemData(cboBehForm, cboBehForm.SelectedIndex))
                If RegnType = 4 Then
                    If IsDate(cboYrkeVedtakDato.Value) Then
                        adotmp.Fields("TilsagnDato").Value = cboYrkeVedtakDato.Value
                    End If
                    adotmp.Fields("Tenner").Value = BStr(txtYrkeTenner.Text)
                End If
            ' IS2024 to IS2026 match the IS2017 group in every step except one: IsFrikortRef24
            ' makes the exemption-card decision.
            Case OpusNInsuranceSystem.IS2024, OpusNInsuranceSystem.IS2025, OpusNInsuranceSystem.IS2026
                adotmp.Fields("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                adotmp.Fields("PasICD10").Value = TilNull(txtICD10.Text)
                adotmp.Fields("Merknad").Value = BStr(txtMerknad.Text)
                If IsFrikortRef24(RegnType) Then
                    If chkFrikort08(RegnType).Checked Then
                        adotmp.Fields("PasFrikortDato").Value = cboEgenandelDato.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                    Else
                        adotmp.Fields("PasFrikortDato").Value = System.DBNull.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = System.DBNull.Value
                    End If
                End If
                adotmp.Fields("HPR").Value = BStr(txtHPR.Text)
                If optRettighet(0).Checked = True Then
                    adotmp.Fields("Rettighet").Value = -1
                Else
                    adotmp.Fields("Rettighet").Value = 0
                End If
                If Not DirekteOppgjor Then
                    If optDirekteGiro(0).Checked = True Then
                        adotmp.Fields("DirekteGiro").Value = -1
                    Else
                        adotmp.Fields("DirekteGiro").Value = 0
                    End If
                End If
                If lBID > 0 Then
                    adotmp.Fields("BID").Value = lBID
                Else
                    adotmp.Fields("BID").Value = UpgradeSupport.pubWID
                End If
                adotmp.Fields("PID").Value = UpgradeSupport.GLBPID
                adotmp.Fields("CID").Value = lRid
                adotmp.Fields("RegningGuid").Value = CreateGuid()
                adotmp.Fields("Sykdomslistepunkt").Value = BStr(txtSykdomslistepunkt.Text)
                adotmp.Fields("BehForm").Value = GetBehFormKodeFraID(VB6.GetItemData(cboBehForm, cboBehForm.SelectedIndex))
                If RegnType = 4 Then
                    If IsDate(cboYrkeVedtakDato.Value) Then
                        adotmp.Fields("TilsagnDato").Value = cboYrkeVedtakDato.Value
                    End If
                    adotmp.Fields("Tenner").Value = BStr(txtYrkeTenner.Text)
                End If
        End Select
        ' This second block sets RefusjonOrto. RegnType 7 stores the item data of the chosen
        ' coverage entry. RegnType 18 stores 100 only when the chosen entry's item data is 100,
        ' and 0 for anything else. With no entry selected the column is left untouched.
        Select Case InsuranceSystem
            Case OpusNInsuranceSystem.IS2007, 0
                ' Only this oldest case reads lstDekningsgrad. The later cases read
                ' lstDekningsgrad08 for RegnType 7 and, from IS2008 on, lstDekningsgrad08F for
                ' RegnType 18. And evaluates both sides, so SelectedIndex is read even when
                ' RegnType is not 7.
                If RegnType = 7 And lstDekningsgrad.SelectedIndex > -1 Then
                    adotmp.Fields("RefusjonOrto").Value = VB6.GetItemData(lstDekningsgrad, lstDekningsgrad.SelectedIndex)
                End If
            Case OpusNInsuranceSystem.IS2008
                If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                    adotmp.Fields("RefusjonOrto").Value = VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                End If
                If RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                    ' For example, a selected entry whose item data is 100 stores 100, while one
                    ' whose item data is 80 stores 0. Any value other than exactly 100 becomes 0.
                    If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                        adotmp.Fields("RefusjonOrto").Value = 100
                    Else
                        adotmp.Fields("RefusjonOrto").Value = 0
                    End If
                End If
            ' IS2009 through IS2014 each repeat the IS2008 rule unchanged as separate cases. A
            ' change to this rule has to be made in each of them and in the 201501 case as well.
            Case OpusNInsuranceSystem.IS2009
                If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                    adotmp.Fields("RefusjonOrto").Value = VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                End If
                If RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                    If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                        adotmp.Fields("RefusjonOrto").Value = 100
                    Else
                        adotmp.Fields("RefusjonOrto").Value = 0
                    End If
                End If
            Case OpusNInsuranceSystem.IS2010
                If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                    adotmp.Fields("RefusjonOrto").Value = VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                End If
                If RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                    If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                        adotmp.Fields("RefusjonOrto").Value = 100
                    Else
                        adotmp.Fields("RefusjonOrto").Value = 0
                    End If
                End If
            Case OpusNInsuranceSystem.IS2011
                If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                    adotmp.Fields("RefusjonOrto").Value = VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                End If
                If RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                    If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                        adotmp.Fields("RefusjonOrto").Value = 100
                    Else
                        adotmp.Fields("RefusjonOrto").Value = 0
                    End If
                End If
            Case OpusNInsuranceSystem.IS2012
                If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                    adotmp.Fields("RefusjonOrto").Value = VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                End If
                If RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                    If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                        adotmp.Fields("RefusjonOrto").Value = 100
                    Else
                        adotmp.Fields("RefusjonOrto").Value = 0
                    End If
                End If
            Case OpusNInsuranceSystem.IS2013
                If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                    adotmp.Fields("RefusjonOrto").Value = VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                End If
                If RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                    If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                        adotmp.Fields("RefusjonOrto").Value = 100
                    Else
                        adotmp.Fields("RefusjonOrto").Value = 0
                    End If
                End If
            Case OpusNInsuranceSystem.IS2014
                If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                    adotmp.Fields("RefusjonOrto").Value = VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                End If
                If RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                    If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                        adotmp.Fields("RefusjonOrto").Value = 100
                    Else
                        adotmp.Fields("RefusjonOrto").Value = 0
                    End If
                End If
            ' This case holds every InsuranceSystem value from 201501 upward, so a system added
            ' after IS2026 lands here without being listed.
            Case Is >= 201501
                ' The RegnType 7 value is copied from the list's item data unchanged. Only
                ' RegnType 18 is reduced to 100 or 0.
                If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                    adotmp.Fields("RefusjonOrto").Value = VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                End If
                If RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                    If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                        adotmp.Fields("RefusjonOrto").Value = 100
                    Else
                        adotmp.Fields("RefusjonOrto").Value = 0
                    End If
                End If
        End Select
        ' Approval and supplementary-application data exist only under IS2007, and their amounts
        ' are kept only for RegnType 7.
        If InsuranceSystem = OpusNInsuranceSystem.IS2007 Then
            If chkVedtakTilsagn.CheckState = CheckState.Checked Then
                ' The decision date comes straight from cboDatoVedtakTilsagn.Value, while the
                ' recommended amount goes through TilNull. An unchecked box leaves both columns
                ' unassigned.
                adotmp.Fields("TilsagnDato").Value = cboDatoVedtakTilsagn.Value
                If RegnType = 7 Then adotmp.Fields("TilsagnBelop").Value = TilNull(txtAnbefaltBeløpTilsagn.Text)
            End If
            If chkTilleggssøknad.CheckState = CheckState.Checked Then
                ' The supplementary application follows the same pattern: the date is written
                ' whenever the box is checked, and the amount only for RegnType 7.
                adotmp.Fields("TilleggsSoknadDato").Value = cboDatoVedtakTilleggssøknad.Value
                If RegnType = 7 Then adotmp.Fields("TilleggsSoknadBelop").Value = TilNull(txtAnbefaltBeløpTilleggssøknad.Text)
            End If
            ' TimeHonTillegg counts secretaries: 0 with none, 1 with one, and 2 when the extra
            ' secretary is also checked. The extra box alone, without the first, still gives 0.
            If chkTimeMedEnSekretær.CheckState = CheckState.Checked Then
                ' For example, with the first secretary box checked the value becomes 1. If the
                ' extra box is also checked, the nested If then raises it to 2.
                adotmp.Fields("TimeHonTillegg").Value = 1
                If chkTimeMedEkstraSekretær.CheckState = CheckState.Checked Then
                    adotmp.Fields("TimeHonTillegg").Value = 2
                End If
            Else
                adotmp.Fields("TimeHonTillegg").Value = 0
            End If
        End If
        ' Sluttregning is written only when InsuranceSystem is 200801 or above. Without a partial
        ' settlement the number is 0, and the earlier-billed amount and date are null.
        If chkDeloppgjør.CheckState = CheckState.Checked Then
            ' The partial-settlement number and the earlier billed amount come from their text
            ' boxes through TilNull. The earlier date comes from cboDatoForrigeDeloppgjør.Value as
            ' given.
            adotmp.Fields("DelOppgjorNr").Value = TilNull(txtDeloppgjørNummer.Text)
            adotmp.Fields("DelOppgjorTidlFakturert").Value = TilNull(txtBeløpTidligereFakturert.Text)
            adotmp.Fields("DelOppgjorTidlDato").Value = cboDatoForrigeDeloppgjør.Value
            Select Case InsuranceSystem
                Case Is >= 200801
                    ' The checkbox's Boolean Checked value is stored as it is, while the unchecked
                    ' branch below writes the number 0.
                    adotmp.Fields("Sluttregning").Value = chkSluttOppgjor.Checked
            End Select
        Else
            ' Without a partial settlement, DelOppgjorNr is the number 0 rather than null. The two
            ' other partial-settlement columns are explicitly nulled.
            adotmp.Fields("DelOppgjorNr").Value = 0
            adotmp.Fields("DelOppgjorTidlFakturert").Value = System.DBNull.Value
            adotmp.Fields("DelOppgjorTidlDato").Value = System.DBNull.Value
            Select Case InsuranceSystem
                Case Is >= 200801
                    adotmp.Fields("Sluttregning").Value = 0
            End Select
        End If

        If _isOrthodontist Then
            ' HenvisningsDato is written only for an orthodontist. Otherwise the column keeps the
            ' new row's default.
            adotmp.Fields("HenvisningsDato").Value = dtpHenvisningsDato.Value
        End If

        ' This runs after every year-specific block, so a non-empty hpr argument always wins over
        ' txtHPR. Under IS2007 it is the only place HPR gets set.
        If hpr <> "" Then
            adotmp.Fields("HPR").Value = hpr
        End If
        ' Update sends the pending row through adoCon. The row therefore belongs to the open
        ' transaction and is undone by any rollback below.
        adotmp.Update()

        ' The new claim ID becomes the TVRID of every journal row below and appears in their
        ' texts, so it must be read before the recordset is closed.
        i = CInt(adotmp.Fields("ID").Value)

        ' Only the recordset is closed here; the transaction stays open on adoCon for the journal
        ' inserts.
        adotmp.Close()
        ' DoEvents lets pending window messages run while the transaction is still open. The same
        ' call follows each journal branch and the final close.
        System.Windows.Forms.Application.DoEvents()

        ' A direct settlement writes two journal rows, both with TVRID set to the claim ID, while
        ' an ordinary claim writes one. A partial settlement changes the code and text but not the
        ' number of rows.
        If DirekteOppgjor Then
            If chkDeloppgjør.CheckState = CheckState.Checked Then
                ' A partial direct settlement uses code 32001, and a full one uses 32000. The
                ' second row below uses the same pair.
                strKode = "32001"
                ' The text shows m_Dekning as plain string conversion gives it, while the SQL
                ' values below swap the decimal comma for a point.
                strTekst = "Direkte deloppgjør " & txtDeloppgjørNummer.Text & ", ID " & i & ", kr " & m_Dekning
            Else
                strKode = "32000"
                ' For example, claim ID 501 with m_Dekning 1000 gives "Direkte oppgjør, ID 501, kr
                ' 1000".
                strTekst = "Direkte oppgjør, ID " & i & ", kr " & m_Dekning
            End If
            ' Sixteen columns. The values appended below must stay in exactly this order, since
            ' the statement is built positionally.
            strSQL = "INSERT INTO Journal (Kode, Tekst, Fordeling, Debitering, Refusjon, Dato, TVRID, BID, RID,User_ID, PID, Hon, FKHon, Fakturert, Status, InsuranceSystem) VALUES ("
            ' The code is appended bare, so it goes into the statement as a number, not as a
            ' quoted string.
            strSQL = strSQL & strKode & ", "
            ' The free text goes through sqlFix before it is put between single quotes, as it also
            ' does in the two other inserts.
            strSQL = strSQL & "'" & sqlFix(strTekst) & "', "
            ' Fordeling holds the claim type as text.
            strSQL = strSQL & "'" & RegnType & "', "
            ' Debitering is 'F' when the exemption-card box for this claim type is checked and 'D'
            ' otherwise. The claim types that can be 'F' change by year; type 9 is absent from
            ' IS2014 to IS2023.
            Select Case InsuranceSystem
                ' In the oldest rules the candidate types are 1, 9, 10, 11 and 12, read from
                ' chkFrikort. From IS2008 on, the box is chkFrikort08, type 18 is added, and types
                ' 1 and 10 are no longer listed.
                Case OpusNInsuranceSystem.IS2007, 0
                    Select Case RegnType
                        Case 1, 9, 10, 11, 12
                            If chkFrikort(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2008
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            ' Here the 2008 array is read through CheckState, not through Checked
                            ' as in the claim-row blocks.
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2009
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2010
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2011
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2012
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2013
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2014
                    Select Case RegnType
                        Case 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2015, OpusNInsuranceSystem.IS2016, OpusNInsuranceSystem.IS2017,
                    OpusNInsuranceSystem.IS2018, OpusNInsuranceSystem.IS2019, OpusNInsuranceSystem.IS2020,
                    OpusNInsuranceSystem.IS2021, OpusNInsuranceSystem.IS2022, OpusNInsuranceSystem.IS2023
                    Select Case RegnType
                        Case 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                ' IS2024 to IS2026 list type 9 again, alongside 11, 12 and 18.
                Case OpusNInsuranceSystem.IS2024, OpusNInsuranceSystem.IS2025, OpusNInsuranceSystem.IS2026
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
            End Select
            ' Only RegnType 7 puts a coverage value in Refusjon here. strRef keeps the matching
            ' percentage text from SettRefProsent for the second row's text and is empty
            ' otherwise.
            Select Case InsuranceSystem
                ' Refusjon gets the raw item data of the chosen entry, while strRef turns the same
                ' item data into text with SettRefProsent. If SettRefProsent returned 75, strRef
                ' would be " 75%", leading space included.
                Case OpusNInsuranceSystem.IS2007, 0
                    If RegnType = 7 And lstDekningsgrad.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad, lstDekningsgrad.SelectedIndex) & ", "
                        strRef = " " & SettRefProsent(VB6.GetItemData(lstDekningsgrad, lstDekningsgrad.SelectedIndex)) & "%"
                    Else
                        ' RegnType 18 also takes this branch, so in a direct settlement its
                        ' Refusjon is NULL. This differs from its RefusjonOrto on the claim row.
                        strSQL = strSQL & "NULL, "
                        strRef = ""
                    End If
                Case OpusNInsuranceSystem.IS2008
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                        strRef = " " & SettRefProsent(VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)) & "%"
                    Else
                        strSQL = strSQL & "NULL, "
                        strRef = ""
                    End If
                Case OpusNInsuranceSystem.IS2009
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                        strRef = " " & SettRefProsent(VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)) & "%"
                    Else
                        strSQL = strSQL & "NULL, "
                        strRef = ""
                    End If
                Case OpusNInsuranceSystem.IS2010
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                        strRef = " " & SettRefProsent(VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)) & "%"
                    Else
                        strSQL = strSQL & "NULL, "
                        strRef = ""
                    End If
                Case OpusNInsuranceSystem.IS2011
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                        strRef = " " & SettRefProsent(VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)) & "%"
                    Else
                        strSQL = strSQL & "NULL, "
                        strRef = ""
                    End If
                Case OpusNInsuranceSystem.IS2012
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                        strRef = " " & SettRefProsent(VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)) & "%"
                    Else
                        strSQL = strSQL & "NULL, "
                        strRef = ""
                    End If
                Case OpusNInsuranceSystem.IS2013
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                        strRef = " " & SettRefProsent(VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)) & "%"
                    Else
                        strSQL = strSQL & "NULL, "
                        strRef = ""
                    End If
                Case OpusNInsuranceSystem.IS2014
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                        strRef = " " & SettRefProsent(VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)) & "%"
                    Else
                        strSQL = strSQL & "NULL, "
                        strRef = ""
                    End If
                Case OpusNInsuranceSystem.IS2015, OpusNInsuranceSystem.IS2016, OpusNInsuranceSystem.IS2017,
                    OpusNInsuranceSystem.IS2018, OpusNInsuranceSystem.IS2019, OpusNInsuranceSystem.IS2020,
                    OpusNInsuranceSystem.IS2021, OpusNInsuranceSystem.IS2022, OpusNInsuranceSystem.IS2023,
                    OpusNInsuranceSystem.IS2024, OpusNInsuranceSystem.IS2025, OpusNInsuranceSystem.IS2026
                    ' The twelve systems from IS2015 to IS2026 share one case here. They read
                    ' lstDekningsgrad08 under the same RegnType 7 condition as IS2008.
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                        strRef = " " & SettRefProsent(VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)) & "%"
                    Else
                        strSQL = strSQL & "NULL, "
                        strRef = ""
                    End If
            End Select
            ' Dato is today's date combined with the current time of day.
            strSQL = strSQL & sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ", "
            ' This row's TVRID is the new claim's ID, which the lookup below searches for.
            strSQL = strSQL & i & ", "
            ' This is the same BID fallback as on the claim row, so the claim and both journal
            ' rows carry the same BID.
            If lBID > 0 Then
                strSQL = strSQL & lBID & ", "
            Else
                strSQL = strSQL & UpgradeSupport.pubWID & ", "
            End If
            ' RID gets lRid, the same value stored as CID on the claim row.
            strSQL = strSQL & lRid & ", "
            ' User_ID is the active user's ID. The separator after it is a comma without a space,
            ' which makes no difference to the statement.
            strSQL = strSQL & OpusGlobal.Instance().ActiveUser.UserID.ToString() & ","
            strSQL = strSQL & UpgradeSupport.GLBPID & ", "
            ' Hon and FKHon both carry the negated amount with the decimal comma replaced. Where
            ' the number converts with a decimal comma, 1250,5 becomes -1250.5 in the statement.
            strSQL = strSQL & Replace(-m_Dekning, ",", ".") & ", "
            strSQL = strSQL & Replace(-m_Dekning, ",", ".") & ", "
            ' This row is marked as invoiced (1), and the second row is not (0).
            strSQL = strSQL & 1 & ", "
            ' Both direct-settlement rows and the ordinary claim's row get the same fixed Status
            ' literal.
            strSQL = strSQL & "'U', "
            ' InsuranceSystem is written as its integer value, so each journal row records which
            ' rule set built the claim.
            strSQL = strSQL & (CInt(InsuranceSystem)) & ")"
            ' The insert runs on adoCon, inside the transaction, so a rollback below removes this
            ' row too.
            adoCon.Execute(strSQL)
            ' This lookup must run before the second insert and before the linking UPDATE, because
            ' both add rows whose TVRID equals the claim ID. At this point only the row just
            ' inserted matches.
            strSQL = "SELECT ID FROM Journal WHERE TVRID=" & i
            ' The lookup runs through adoCon, the connection that holds the uncommitted insert.
            ' Its result becomes the function's return value unless a later check resets it to 0.
            NyTrygdRegning = sqlGetNumber(strSQL, False, adoCon)

            ' The protected-name form from AddressProtection is used only in the texts for systems
            ' from 201501 onward. Older texts join surname and first name directly.
            strPatName = AddressProtection.GetPatientName(UpgradeSupport.objPas.PasENavn, UpgradeSupport.objPas.PasFNavn, UpgradeSupport.objPas.AddressProtection)
            ' The second row picks its code by the same partial-settlement rule as the first row.
            ' Its text, though, is longer and is built per system.
            If chkDeloppgjør.CheckState = CheckState.Checked Then
                strKode = "32001"
                Select Case InsuranceSystem
                    Case OpusNInsuranceSystem.IS2007, 0
                        ' The result reads "Deloppgjør 2 - <type text> 75%, ID 501 - fra <Code1>
                        ' <surname>, <first name>, kr 1000". The type text comes from
                        ' NoRefTypeLangTekst for RegnType, and the percentage appears only when
                        ' strRef is set.
                        strTekst = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & NoRefTypeLangTekst(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2008
                        strTekst = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & NoRefTypeLangTekst08(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2009
                        ' IS2009 through IS2012 all use NoRefTypeLangTekst09. IS2013 and IS2014
                        ' have their own functions, and every system from 201501 up uses
                        ' NoRefTypeLangTekst15.
                        strTekst = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & NoRefTypeLangTekst09(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2010
                        strTekst = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & NoRefTypeLangTekst09(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2011
                        strTekst = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & NoRefTypeLangTekst09(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2012
                        strTekst = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & NoRefTypeLangTekst09(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2013
                        strTekst = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & NoRefTypeLangTekst13(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2014
                        strTekst = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & NoRefTypeLangTekst14(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case Is >= 201501
                        ' From 201501 up, the name part is Code1 followed by strPatName, with no
                        ' separate first name after a comma.
                        strTekst = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & NoRefTypeLangTekst15(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & strPatName) & ", kr " & m_Dekning
                End Select
            Else
                strKode = "32000"
                Select Case InsuranceSystem
                    Case OpusNInsuranceSystem.IS2007, 0
                        ' The full-settlement texts start with "Oppgjør - " and carry no
                        ' partial-settlement number. Otherwise they follow the same layout as the
                        ' partial texts.
                        strTekst = "Oppgjør - " & NoRefTypeLangTekst(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2008
                        strTekst = "Oppgjør - " & NoRefTypeLangTekst08(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2009
                        strTekst = "Oppgjør - " & NoRefTypeLangTekst09(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2010
                        strTekst = "Oppgjør - " & NoRefTypeLangTekst09(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2011
                        strTekst = "Oppgjør - " & NoRefTypeLangTekst09(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2012
                        strTekst = "Oppgjør - " & NoRefTypeLangTekst09(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2013
                        strTekst = "Oppgjør - " & NoRefTypeLangTekst13(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2014
                        strTekst = "Oppgjør - " & NoRefTypeLangTekst14(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case Is >= 201501
                        strTekst = "Oppgjør - " & NoRefTypeLangTekst15(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & strPatName) & ", kr " & m_Dekning
                End Select
            End If
            ' Fifteen columns. This row has no FKHon, so the values below must not include one.
            strSQL = "INSERT INTO Journal (Kode, Tekst, Fordeling, Debitering, Refusjon, Dato, TVRID, BID, RID,User_ID, PID, Hon, Fakturert, Status, InsuranceSystem) values ("
            ' Kode, Tekst and Fordeling are built the same way as in the first row, using the code
            ' and text chosen just above.
            strSQL = strSQL & strKode & ", "
            strSQL = strSQL & "'" & sqlFix(strTekst) & "', "
            strSQL = strSQL & "'" & RegnType & "', "
            ' Debitering is chosen again by a per-system rule, using the same checkbox arrays as
            ' in the first row.
            Select Case InsuranceSystem
                Case OpusNInsuranceSystem.IS2007, 0
                    Select Case RegnType
                        Case 1, 9, 10, 11, 12
                            If chkFrikort(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2008
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2009
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2010
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2011
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2012
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2013
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2014
                    Select Case RegnType
                        Case 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case Is >= 201501
                    Select Case RegnType
                        Case 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
            End Select
            If RegnType = 7 And lstDekningsgrad.SelectedIndex > -1 Then
                strSQL = strSQL & VB6.GetItemData(lstDekningsgrad, lstDekningsgrad.SelectedIndex) & ", "
            Else
                strSQL = strSQL & "NULL, "
            End If
            ' The clock is read again here, so the two rows' times can differ if a second passes
            ' between the two inserts.
            strSQL = strSQL & sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ", "
            ' This row has the same TVRID as the first row, so both rows belong to claim i.
            strSQL = strSQL & i & ", "
            ' The BID fallback is repeated so this row matches the claim row and the first journal
            ' row.
            If lBID > 0 Then
                strSQL = strSQL & lBID & ", "
            Else
                strSQL = strSQL & UpgradeSupport.pubWID & ", "
            End If
            strSQL = strSQL & lRid & ", "
            strSQL = strSQL & OpusGlobal.Instance().ActiveUser.UserID.ToString() & ","
            ' This row's PID comes from Svensk.FinnTVRPID(-32000), not from GLBPID as in the first
            ' row.
            strSQL = strSQL & Svensk.FinnTVRPID(-32000) & ", "
            ' The positive amount balances the first row's negative Hon. With m_Dekning 1000 the
            ' two rows hold -1000 and 1000, summing to 0.
            strSQL = strSQL & Replace(m_Dekning, ",", ".") & ", "
            ' This row's Fakturert is 0, while the first row has 1.
            strSQL = strSQL & 0 & ", "
            strSQL = strSQL & "'U', "
            strSQL = strSQL & (CInt(InsuranceSystem)) & ")"
            ' After this insert, two rows have TVRID equal to i. The lookup already ran before it,
            ' when only the first row matched.
            adoCon.Execute(strSQL)

            System.Windows.Forms.Application.DoEvents()
        Else
            ' An ordinary claim writes a single journal row with code 22400.
            strKode = CStr(22400)
            If chkDeloppgjør.CheckState = CheckState.Checked Then
                ' For example, partial number 3, claim ID 501 and m_Dekning 1000 give "Delregning
                ' 3, ID 501, kr 1000". Without a partial settlement the text is "Regning, ID 501,
                ' kr 1000".
                strTekst = "Delregning " & txtDeloppgjørNummer.Text & ", ID " & i & ", kr " & m_Dekning
            Else
                strTekst = "Regning, ID " & i & ", kr " & m_Dekning
            End If
            ' Fifteen columns. The amount goes to FKHon1 only, and Hon is not set on this row.
            strSQL = "INSERT INTO Journal (Kode, Tekst, Fordeling, Debitering, Refusjon, Dato, TVRID, BID, RID,User_ID, PID, FKHon1, Fakturert, Status, InsuranceSystem) VALUES ("
            strSQL = strSQL & strKode & ", "
            strSQL = strSQL & "'" & sqlFix(strTekst) & "', "
            strSQL = strSQL & "'" & RegnType & "', "
            ' Debitering is written as an empty string for ordinary claims.
            strSQL = strSQL & "'" & "', "
            ' Unlike the direct-settlement rows, RegnType 18 here gets 100 or 0, matching what was
            ' stored in RefusjonOrto on the claim row.
            Select Case InsuranceSystem
                Case OpusNInsuranceSystem.IS2007, 0
                    ' The oldest rules give RegnType 18 no special value here, so it gets NULL,
                    ' which matches the claim row where it also got no RefusjonOrto.
                    If RegnType = 7 And lstDekningsgrad.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad, lstDekningsgrad.SelectedIndex) & ", "
                    Else
                        strSQL = strSQL & "NULL, "
                    End If
                Case OpusNInsuranceSystem.IS2008
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                    ElseIf RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                        If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                            strSQL = strSQL & "100" & ", "
                        Else
                            strSQL = strSQL & "0" & ", "
                        End If
                    Else
                        strSQL = strSQL & "NULL, "
                    End If
                Case OpusNInsuranceSystem.IS2009
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                    ElseIf RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                        If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                            strSQL = strSQL & "100" & ", "
                        Else
                            strSQL = strSQL & "0" & ", "
                        End If
                    Else
                        strSQL = strSQL & "NULL, "
                    End If
                Case OpusNInsuranceSystem.IS2010
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                    ElseIf RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                        If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                            strSQL = strSQL & "100" & ", "
                        Else
                            strSQL = strSQL & "0" & ", "
                        End If
                    Else
                        strSQL = strSQL & "NULL, "
                    End If
                Case OpusNInsuranceSystem.IS2011
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                    ElseIf RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                        If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                            strSQL = strSQL & "100" & ", "
                        Else
                            strSQL = strSQL & "0" & ", "
                        End If
                    Else
                        strSQL = strSQL & "NULL, "
                    End If
                Case OpusNInsuranceSystem.IS2012
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                    ElseIf RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                        If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                            strSQL = strSQL & "100" & ", "
                        Else
                            strSQL = strSQL & "0" & ", "
                        End If
                    Else
                        strSQL = strSQL & "NULL, "
                    End If
                Case OpusNInsuranceSystem.IS2013
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                    ElseIf RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                        If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                            strSQL = strSQL & "100" & ", "
                        Else
                            strSQL = strSQL & "0" & ", "
                        End If
                    Else
                        strSQL = strSQL & "NULL, "
                    End If
                Case OpusNInsuranceSystem.IS2014
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                    ElseIf RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                        If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                            strSQL = strSQL & "100" & ", "
                        Else
                            strSQL = strSQL & "0" & ", "
                        End If
                    Else
                        strSQL = strSQL & "NULL, "
                    End If
                Case Is >= 201501
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                    ElseIf RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                        If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                            strSQL = strSQL & "100" & ", "
                        Else
                            strSQL = strSQL & "0" & ", "
                        End If
                    Else
                        strSQL = strSQL & "NULL, "
                    End If
            End Select
            ' The date and time are built the same way as in the direct-settlement rows.
            strSQL = strSQL & sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ", "
            strSQL = strSQL & i & ", "
            ' The same BID fallback as on the claim row.
            If lBID > 0 Then
                strSQL = strSQL & lBID & ", "
            Else
                strSQL = strSQL & UpgradeSupport.pubWID & ", "
            End If
            strSQL = strSQL & lRid & ", "
            strSQL = strSQL & OpusGlobal.Instance().ActiveUser.UserID.ToString() & ","
            ' PID comes from GLBPID, as on the claim row.
            strSQL = strSQL & UpgradeSupport.GLBPID & ", "
            ' FKHon1 gets the negated amount with the decimal comma swapped; m_Dekning 1000 gives
            ' -1000.
            strSQL = strSQL & Replace(-m_Dekning, ",", ".") & ", "
            ' Fakturert is 0 on the single ordinary-claim row.
            strSQL = strSQL & 0 & ", "
            strSQL = strSQL & "'U', "
            strSQL = strSQL & (CInt(InsuranceSystem)) & ")"
            ' After this insert only one row has TVRID i, so the lookup below has a single row to
            ' find.
            adoCon.Execute(strSQL)
            ' Same ordering rule as in the direct branch: this lookup must come before the UPDATE
            ' that tags the selected entries.
            strSQL = "SELECT ID FROM Journal WHERE TVRID=" & i
            NyTrygdRegning = sqlGetNumber(strSQL, False, adoCon)

            System.Windows.Forms.Application.DoEvents()
        End If

        ' Oppdaterer valgte journalposter med TVR-nummeret
        strTekst = ""
        ' Column 1 holds "+" for a marked row and column 0 holds its journal ID. The IDs are
        ' joined with ", " between them, so marked IDs 12 and 15 give "12, 15".
        For iRad = 0 To arrGrid.UpperBound - 1
            ' arrGrid is indexed by row and then column, and only the exact value "+" in column 1
            ' counts as marked. With rows (12, "+"), (13, ""), (15, "+"), the loop collects 12 and
            ' 15.
            If arrGrid(iRad, 1) = "+" Then
                If bKomma Then
                    strTekst = strTekst & ", "
                Else
                    bKomma = True
                End If
                ' The text in column 0 is pasted into the SQL as it stands, so each marked ID has
                ' to be a plain number for both the count and the UPDATE.
                strTekst = strTekst & arrGrid(iRad, 0)
            End If
        Next
        ' With no marked row the list is empty and the query reads "ID IN()".
        strSQL = "SELECT COUNT(*) FROM Journal WHERE TVRID IS NOT NULL AND ID IN(" & strTekst & ")"
        ' This check runs inside the open transaction. If any marked entry already has a TVRID,
        ' the claim and every journal row written above are rolled back and 0 is returned, so an
        ' entry already on a claim is not taken again.
        If sqlGetNumber(strSQL, False, adoCon) > 0 Then
            ' The warning says that one or more journal entries are already on a claim or
            ' settlement, and that the claim is cancelled and data are read in again. The reading
            ' in again is the refresh after the connection closes.
            UserMessage.ShowWarning(Me, "En eller flere av journalpostene er allerede tatt med på regning/oppgjør" & vbCrLf & "Regning/oppgjør avbrytes og data leses inn på nytt")
            ' This overrides the ID found by the lookup, so the caller gets 0 even though a
            ' journal row was found.
            NyTrygdRegning = 0
            ' Rolls back the claim row and every journal row inserted in this call. None of the
            ' marked entries has been tagged yet.
            adoCon.RollbackTrans()
        Else
            ' A lookup result of 0 means the journal row could not be found, so the whole claim is
            ' rolled back.
            If NyTrygdRegning = 0 Then
                ' The warning says that creating the claim or settlement failed and that data are
                ' read in again. The marked entries stay untagged.
                UserMessage.ShowWarning(Me, "Oppretting av regning/oppgjør mislyktes" & vbCrLf & "Data leses inn på nytt")
                adoCon.RollbackTrans()
            Else
                ' Linking happens last and only on this path, directly before the commit.
                strSQL = "UPDATE Journal SET TVRID = " & i & " WHERE ID IN(" & strTekst & ")"
                ' The UPDATE sets TVRID only on the marked IDs, and the count check above found
                ' none of them with a TVRID inside this same transaction.
                adoCon.Execute(strSQL)

                ' The commit makes the claim row, its journal rows and the new links visible to
                ' other connections together.
                adoCon.CommitTrans()
            End If
        End If

        ' These form fields are cleared only for IS2008 and IS2009, and this also happens after a
        ' rollback.
        If InsuranceSystem = OpusNInsuranceSystem.IS2008 _
           Or InsuranceSystem = OpusNInsuranceSystem.IS2009 Then
            ' These text boxes are emptied whatever the outcome above, so the next claim under
            ' these two systems starts without them.
            txtDiagnose.Text = ""
            txtICD10.Text = ""
            txtHPR.Text = ""
            ' Both DirekteGiro buttons end up unchecked, so neither is selected for the next
            ' claim.
            If optDirekteGiro(0).Checked = True Then
                optDirekteGiro(0).Checked = False
            End If
            If optDirekteGiro(1).Checked = True Then
                optDirekteGiro(1).Checked = False
            End If
        End If

        ' On the normal path the transaction has already been committed or rolled back by this
        ' point.
        adoCon.Close()
        adoCon = Nothing
        System.Windows.Forms.Application.DoEvents()
        ' The cursor is restored before the dental forms are refreshed.
        Cursor.Current = Cursors.Default

        ' The refresh also runs after either warning, so the forms show the rolled-back state.
        OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)

        ' Exit Function keeps the normal path out of ErrorHandler. The return value is the lookup
        ' result, or 0 after either warning.
        Exit Function

ErrorHandler:
        ' VisErr receives the form and method name. It runs before any rollback or cleanup.
        ErrMod.VisErr("frmNOTrygdRegning.NyTrygdRegning")
        ' Resume Next lets the rollback and close go ahead even when the connection or transaction
        ' was never opened or has already ended. The caller always gets 0 from this path, after
        ' VisErr has reported the error.
        On Error GoTo -1
        On Error Resume Next
        ' If the error came after the commit or rollback, this RollbackTrans has no transaction
        ' left to undo, and its error is passed over.
        adoCon.RollbackTrans()
        adoCon.Close()
        adoCon = Nothing
        NyTrygdRegning = 0
        ' This path does not call DoRefreshDentalForms, so the forms are not refreshed after an
        ' error.
        Cursor.Current = Cursors.Default
    End Function

End Class
