' Members of frmJrLinje moved unchanged out of its pieces (s4-forms2). They wait for what stands nowhere or is left out
' (first errors, re-checked s6-e3): UsedLanguage.InsuranceNo (ShowJaw, dgvTreatments_Click/_SelectionChanged: its callers set
' Norway's coverage lock under it, yet ShowJaw tells it from Norwegian), Norsk.OpusLanguage (SettTimepriser, Lagre),
' modIslandsk's SetRefundRateIs/SetRefundRateOrthoIs/SettRefundIs and PatientClassIs.Klasse2/3 (SettIsPriser, and through it
' optPriceType_CheckedChanged and tBel_TextChanged), modDansk.OpusDKSG/DKIsFreeRateNo and Data.DataRow (SettAvListe),
' FillcboNODekning (stands now, s7-E), FillcboIsDekning/FillcboIsRef/SelectItemInCboRefIs/PasHarFrikort/VisRegBehTid and 022 enum
' members (LoadForm), LagreNorsk/LagreFinsk/LagreIslandsk, frmDKDiagnostic and Journal.CalculateSVTVR (SaveData), the
' SaveData(ID, DefaultJaw:=...) signature (Lagre), the windows frm_KjeveOrt, frmEpicrisis, HenvNy, frmMotivation and 032's
' frmMessageBox, Patient/Customer members (CountySetting, CostCenter, HasDNumber ...), FKServiceVersion members, THStatBas,
' Svensk's SeValidate and risk members, and members of this form that wait here themselves (ShowJaw, HentData ...).
' Re-checked s6-e7 (each tried back in its own piece, LoadForm in .2, SaveData in .8, with the waiting members they call):
' LoadForm waits for FillcboNODekning (20 calls), FillcboIsDekning/FillcboIsRef/SelectItemInCboRefIs, VisRegBehTid (5),
' PasHarFrikort, JOURNAL1.FillcboISO3950Sites, MajorApplicationType.PublicDentalService/Vokenbarnehage, EconomyType.ExtSolvono,
' ExternalServiceValidFor.JournalEntry, ExternalServiceTypeID.SolvonoReportDeflection, ButtonName.ReportDeflectionButtonText
' (GetButtonText keys on the member's ToString, so an alias of ButtonDeflectionReport could change that key), RecordSettings.
' JRE_UseRsHighRefPriceEnabled/TTE_TimeTakstEnabledSierra, and through HentData/SetPermissions/SetCountyLists/PrepareForPermissions
' on SetTreatmentsDataGridView, Permission.FileCreate/Changeproperty, Entity.fTreatment_Edit*, Patient.CountySetting/
' ConnectedToCounty. SaveData waits for LagreNorsk/LagreFinsk/LagreIslandsk (no copy stands for this form; frmNoEndreRefusjon's
' LagreNorsk* write its own controls), ParseAlternativeId, Enums.PriceTypeEnum, frmDKDiagnostic (left out by frm*),
' Patient.UpdatePatientSubscription (049 leaves it out), EmployeeType.STUDENT (022 holds STUDENT and Student, one name to VB),
' and through CheckMotivation/GetATBNumber/SkapaAb/CreateSeDentalCareContract on frmMotivation, FKServiceVersion.Version20/22,
' MajorApplicationType.Care and TandenSaveDentalCareContract. SettingType.Global_ and RdbString stand now (022).
' s7-E: ShowJaw (back in .10, UsedLanguage.InsuranceNo written as the RALLAVIK copy's RallavikLang 0) and ActivateForm
' (back in .3.2) stand again; Norsk.FillcboNODekning stands (Norsk.27.vb). LoadForm, tried again with SetTreatmentsDataGridView,
' SetPermissions, SetCountyLists, PrepareForPermissions and HentData, gives 35 errors: VisRegBehTid (5), the 022 members above,
' Patient.CountySetting/ConnectedToCounty (and ActiveCustomer as Patient), Permission.FileCreate/Changeproperty, Entity.
' FTreatment_EditPrice/fTreatment_EditPrisliste/fTreatment_EditDiscount, JOURNAL1.IsCodeWithMaterial/FillcboISO3950Sites,
' ShowMaterialCombos, PasHarFrikort and the Icelandic fillers. GetCoverageLock (ApplyCoverageLock, dgvTreatments_Click) waits
' for Customer.HasDNumber (Patient's), NoPatientEeaDocumentAccessor and EeaDocument (stand nowhere in 007's reach).
' SettAvListe's Data.DataRow: in namespace OPUS.Original the containing namespace OPUS.Data is found before any import, so
' neither a file alias `Data = System.Data` (tried) nor a project one (same rule; it would reach every file) mends it: only
' the line itself naming System.Data.DataRow would.
' Re-checked s7-T (with today's forms in): 42 wait, none compiles yet; first errors: optDKSS_CheckedChanged, pbVisForhåndslagring_Click ...: BC30451 'HentData' is not declared; CreateExtServicePatientFromCustomer, btnReportDeflection_Click: BC30002 Type 'Customer' is not defined; Lagre, SettTimepriser: BC30456 'OpusLanguage' is not a member of 'Norsk'; CheckMotivation, SetCountyLists: BC30311 Value of type 'Customer' cannot be converted to 'Patient'; 32 more with other first errors.
Option Strict Off
Option Explicit On
Imports OPUS.Data
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class frmJrLinje
	Private Function SkapaAb(ByRef PID As Integer, ByRef Belop As Double, ByRef Contract_ID As Integer, ByRef startDate As Date) As Integer
           Dim returnvalue As Integer
		Try
			Dim Rs As New ADODB.Recordset
			Rs.Open("Abonnement", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
			Rs.AddNew()
			Rs.Fields("Abdato").Value = startDate
			Rs.Fields("BID").Value = pubWID
			Rs.Fields("PID").Value = PID
			Rs.Fields("RID").Value = pubCID
			' The stored amount is three times the given Belop, e.g. 200 is saved as 600.
			Rs.Fields("Belop").Value = Belop * 3
			Rs.Fields("Status").Value = 1
			
			' A risk value of -1 is stored as 0.
			If iRisiko = -1 Then iRisiko = 0
               ' Care installations keep the value in Risk and leave Gruppe null. All others
               ' store it in Gruppe and leave Risk null.
               If OPUS.Global.OpusGlobal.Instance.App.MajorType = OPUS.Main.MajorApplicationType.Care Then
                   Rs.Fields("Gruppe").Value = System.DBNull.Value
                   Rs.Fields("Risk").Value = iRisiko
               Else
                   Rs.Fields("Gruppe").Value = iRisiko
                   Rs.Fields("Risk").Value = System.DBNull.Value
               End If
			
			Rs.Fields("Contract_ID").Value = Contract_ID
               Rs.Fields("InsuranceSystem").Value = Norsk.OpusNInsuranceSystem.System200807

			Rs.Update()
               ' AbID is read only after Update, so the new row's key exists and the journal
               ' entry below can link to it as AID. If anything throws before this line, the
               ' function returns 0.
               returnvalue = Rs.Fields("AbID").Value

			Dim strSQL As String = pubWID & ","
			strSQL = strSQL & PID & ","
			strSQL = strSQL & pubCID & ","
               strSQL &= OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID.ToString & ","
			strSQL = strSQL & "'Abonnemang, startdatum " & startDate.ToShortDateString & " ',"
			strSQL = strSQL & 22900 & ","
			strSQL = strSQL & Rs.Fields("AbID").Value & "," 'Id på Abonnemanget
			strSQL = strSQL & sqlDato(Now, True) & "," 'Datum
			strSQL = strSQL & "'U',"
			strSQL = strSQL & 0 & ","
               strSQL = strSQL & Norsk.OpusNInsuranceSystem.System200807
			
			' The journal row is written only after the subscription row has been saved. If
			' this insert fails, the subscription stays saved and its AbID is still returned.
			Call sqlExecute("Insert into Journal (BID,PID,RID,User_ID,Tekst,Kode,AID,Dato,Status,TVR99,InsuranceSystem) values(" & strSQL & ")", 0, True)
			
		Catch exp As System.Exception
               Call VisErr(Me, exp, "frmJrLinje.SkapaAb")
           Finally
               SkapaAb = returnvalue
           End Try
		
	End Function

    ''' <summary>
    ''' Rebuilds the treatment grid from the first table of _priceListData, one row per treatment:
    ''' GUID, internal code, text and the price from the column picked by the checked price-type
    ''' option.
    ''' </summary>
    Private Sub SetTreatmentsDataGridView()
        dgvTreatments.Rows.Clear()
        If CBool(JOURNAL1.IsCodeWithMaterial(GrpCode)) Then
            ShowMaterialCombos()
        End If
        ' Rate2 stays the column when no price-type option is checked. With Select Case True the
        ' first checked option wins, and optPriceType0 leaves the price cell empty.
        Dim rateColumn As String = "Rate2"
        Select Case True
            Case optPriceType0.Checked
                rateColumn = ""
            Case optPriceType1.Checked
                rateColumn = "Rate3"
            Case optPriceType2.Checked
                rateColumn = "Rate2"
            Case optPriceType3.Checked
                rateColumn = "Rate1"
            Case optPriceType4.Checked
                rateColumn = "Rate4"
        End Select
        For Each row As DataRow In _priceListData.Tables(0).Rows
            If rateColumn = "" Then
                dgvTreatments.Rows.Add(New Object() {CType(row("TreatmentGUID"), Guid), row("InternalCode").ToString(), row("Text").ToString(), ""})
            Else
                dgvTreatments.Rows.Add(New Object() {CType(row("TreatmentGUID"), Guid), row("InternalCode").ToString(), row("Text").ToString(), row(rateColumn).ToString()})
            End If
        Next
        ' Clears the selection so that no treatment counts as chosen until the user picks one.
        dgvTreatments.ClearSelection()
    End Sub

    ''' <summary>
    ''' Validates the entered line against the rules for the active UpgradeSupport.OpusLang, then
    ''' saves it through OKLagre. Any failed check returns before anything is saved.
    ''' </summary>
    Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKPB.Click
        OPUS.BusinessLogic.PerformanceLogger.Instance.FeatureStarted("Create journal row", "OKPB_Click")
        Dim spacePos As Short
        Dim toothNr As Short
        Dim toothText As String
        Dim insRate As Double
        Dim multipleTeeth As Boolean
        Dim amountOnlyOnce As Boolean
        Dim child As Short, patient100 As Short, fk100 As Short, age65 As Short
        Try
            ' The chosen list indexes are stored in MainOpus only when an item is selected, so an
            ' empty combo leaves the earlier choice in place.
            If cboTreatmentlist.SelectedItem IsNot Nothing Then
                MainOpus.JrRegTreatmentListID = cboTreatmentlist.SelectedIndex
            End If
            If cboPricelist.SelectedItem IsNot Nothing Then
                MainOpus.JrRegPriceListID = cboPricelist.SelectedIndex
            End If
            If cboInsurancelist.SelectedItem IsNot Nothing Then
                MainOpus.JrRegInsuranceListID = cboInsurancelist.SelectedIndex
            End If
            Dim sfuValue As Double
            Dim count As Short
            Dim message As String = "Behandlingstidspunktet du har valg er ikke passert på nåværende tidspunkt. "
            message &= "Om du fortsetter vil dato og klokkeslett på journallinjen avvike fra behandlingstidspunktet du "
            message &= "har valgt. Dette kan medføre at refusjonen etterprøves som ikke godkjent ved en etterkontroll. "
            message &= "For å unngå dette anbefales at du klikker 'Nei' og sørger for at timeavtalens starttidspunkt er "
            message &= "passert ved enten å flytte timeavtalen i timeboken eller at du venter med å utføre behandlingen." & vbCrLf
            message &= "Vil du fortsette?"
            ' The future-time warning applies only from insurance system 202001, with a coverage
            ' index above 0 and GrpMain "U".
            If InsuranceSystem >= 202001 And IIf(cboDekning.Items.Count >= 0, cboDekning.SelectedIndex, 0) > 0 And GrpMain = "U" Then
                ' Both times are cut to whole seconds with the "G" format before comparing, so
                ' only a time at least one second in the future triggers the question. The default
                ' button is No.
                If Date.Compare(CDate(CDate(dtpBehDato.Value & " " & cboBehTime.Text).ToString("G")), CDate(Now.ToString("G"))) > 0 AndAlso MessageBox.Show(message, "Avvikende behandlingstidspunkt", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    Return
                End If
            End If
            If UpgradeSupport.OpusLang = 1 Then
                If chkCreateTVR2008.CheckState = CheckState.Checked Then
                    ' The code typed in must equal the number shown (pubCID times 2) multiplied by
                    ' today's OLE Automation date value. Any other input only shows an error. In
                    ' both cases the click ends here without saving a normal line.
                    If Val(InputBox(UpgradeSupport.LoadResString(4092) & vbLf & vbLf & UpgradeSupport.LoadResString(4094) & ": " & Val(CStr(UpgradeSupport.pubCID)) * 2)) = Val(CStr(UpgradeSupport.pubCID)) * 2 * DateValue(VB6.Format(Now, "Short Date")).ToOADate() Then
                        CreateTVR2008()
                    Else
                        MsgBox("Fel kod angiven!", MsgBoxStyle.OkOnly)
                    End If
                    Return
                End If
                If _diagnosisIsInContract And optTVR2008.Checked Then
                    Dim question As New System.Text.StringBuilder()
                    question.AppendLine("Du har valt att normalfördela ett tillstånd som ingår i patientens abonnemang. Det innebär att du tillfälligt kan åsidosätta abonnemanget och rapportera in behandling via en ersättningsbegäran, exempelvis vid olycksfall.")
                    question.AppendLine("")
                    question.AppendLine("Är det detta som avses?")
                    If UserMessage.ShowQuestion(question.ToString()) = DialogResult.No Then
                        Return
                    End If
                End If
            End If
            ' Endodontic check over rows 0 to 6. A length only counts in a row whose reamer is
            ' filled.
            If GrpCode = 29400 And Svensk.GlbsJrVisning = "U" Then
                Dim reamerFilled As Boolean = False
                Dim lengthFilled As Boolean = False
                For index As Integer = 0 To 6
                    If Not frameEndo.Controls("tReamer" & index.ToString()).Text.Equals("") Then
                        If Not frameEndo.Controls("tLengde" & index.ToString()).Text.Equals("") Then
                            lengthFilled = True
                        End If
                        reamerFilled = True
                    End If
                Next
                ' The two questions are asked in opposite senses. With no reamer, answering No
                ' cancels. With reamers but no length, answering Yes cancels.
                If Not reamerFilled Then
                    If UserMessage.ShowWarningQuestion(UpgradeSupport.LoadResString("strEndoNotFilledOut")) = DialogResult.No Then
                        Return
                    End If
                ElseIf Not lengthFilled AndAlso UserMessage.ShowWarningQuestion(UpgradeSupport.LoadResString("strLengthNotFilledOut")) = DialogResult.Yes Then
                    Return
                End If
            End If
            Select Case UpgradeSupport.OpusLang
                Case 0
                    If m_lNoRefType > 0 AndAlso lblRefTakstVerdi.Text = "" Then
                        UserMessage.ShowWarning(Me, "Refusjonstakst må være valgt")
                        Return
                    End If
                Case 1
                    ' The Light build always uses patient 100 and skips the other distribution
                    ' checks and Svensk.SeValidate.
                    If OPUS.[Global].OpusGlobal.Instance().App.Build = OPUS.Main.OpusBuild.Light Then
                        patient100 = 1
                    Else
                        If chkPasient100.CheckState = CheckState.Checked Then
                            patient100 = 1
                        End If
                        If chkFK100.CheckState = CheckState.Checked Then
                            fk100 = 1
                        End If
                        If chkBarn.CheckState = CheckState.Checked Then
                            child = 1
                        End If
                        If chk65.CheckState = CheckState.Checked Then
                            age65 = 1
                        End If
                        ' At most one of the four distribution boxes may be checked.
                        If patient100 + fk100 + child + age65 > 1 Then
                            UserMessage.ShowWarning(Me, UpgradeSupport.LoadResString(3220))
                            Return
                        End If
                        Select Case Val(TakstVerdiL.Text)
                            Case "681", "682"
                                If chk65.CheckState = CheckState.Unchecked Then
                                    UserMessage.ShowWarning(Me, "Åtgärd 681 och 682 får endast väljas med fördelning 65+")
                                    Return
                                End If
                        End Select
                        ' Precondition: a tooth item is selected and its displayed name contains a
                        ' space. The part before the first space is the tooth, e.g. "36 ..." gives
                        ' "36". A non-numeric part leaves toothNr at 0.
                        spacePos = CShort(InStr(1, CType(cboTn.Items(cboTn.SelectedIndex), comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text))
                        toothText = Mid(CType(cboTn.Items(cboTn.SelectedIndex), comboItemMarkedTeeth).Displayedname, 1, spacePos - 1)
                        If IsNumeric(toothText) Then
                            toothNr = JOURNAL1.GetToothNr(toothText)
                        End If
                        ' Counts every item in the tooth combo, not only the selected ones.
                        If cboTn.Items.Count > 1 Then
                            multipleTeeth = True
                        End If
                        If chkAmountOnlyOnce.Visible AndAlso chkAmountOnlyOnce.CheckState = CheckState.Checked Then
                            amountOnlyOnce = True
                        End If
                        If TakstVerdiL.Text <> "" And GrpMain <> "D" Then
                            ' insRate stays 0 when no price row has been selected.
                            If _rowSelected Then
                                insRate = DataKonv.IkkeNullTall(_selectedRow("insRate1"))
                            End If
                            If Not Svensk.SeValidate(CInt(Val(TakstVerdiL.Text)), insRate, toothNr, iRisiko, multipleTeeth, amountOnlyOnce, Me) Then
                                Return
                            End If
                        End If
                    End If
                Case 2
                    If TakstVerdiL.Text <> "" And GrpMain <> "D" Then
                        spacePos = CShort(InStr(1, CType(cboTn.Items(cboTn.SelectedIndex), comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text))
                        toothText = Mid(CType(cboTn.Items(cboTn.SelectedIndex), comboItemMarkedTeeth).Displayedname, 1, spacePos - 1)
                        If IsNumeric(toothText) Then
                            toothNr = JOURNAL1.GetToothNr(toothText)
                        End If
                        ' A non-numeric SFU value is passed as 0.
                        If IsNumeric(txtDKSFU.Text) Then
                            sfuValue = Val(txtDKSFU.Text)
                        Else
                            sfuValue = 0
                        End If
                        ' OldSurfaceString of the selected tooth must convert to an integer.
                        If Not modDansk.DKValidate(CInt(Val(TakstVerdiL.Text)), CInt(DataKonv.IkkeNullTall(_selectedRow("InsuranceType"))), sfuValue, toothNr, CInt(CType(cboTn.Items(cboTn.SelectedIndex), comboItemMarkedTeeth).OldSurfaceString)) Then
                            Return
                        End If
                    End If
                Case 3
                    If fraPrescrDate.Visible AndAlso fraPrescrDate.Enabled AndAlso dtpBehDato.Visible AndAlso dtpBehDato.Enabled Then
                        ' Compares the prescription date without its time against the full
                        ' treatment date and time.
                        If cboPrescrDate.Value.Date > dtpBehDato.Value Then
                            UserMessage.ShowInformation(ProjectResources.NYJRREG_PrescriptionDateLaterThanTreatmentDate)
                            Return
                        End If
                    End If
                    If Not OkToSaveTreatmentFi() Then
                        Return
                    End If
                    If TakstVerdiL.Text <> "" And GrpMain <> "D" Then
                        count = 1
                        ' The count is 1 unless the rate uses a number of units and cboAntall
                        ' holds a number.
                        If JOURNAL1.RateUsesNoOf(CInt(DataKonv.IkkeNullTall(GrpCode))) Then
                            If cboAntall.Text <> "" And IsNumeric(cboAntall.Text) Then
                                count = CShort(cboAntall.Text)
                            End If
                        End If
                        If Not hasSv3Connection Then
                            If modFinsk.IsXrayLabb(TakstVerdiL.Text) AndAlso Not rbDiseaseYes.Checked AndAlso Not rbDiseaseNo.Checked Then
                                UserMessage.ShowInformation(ProjectResources.ExaminationPurposeMustBeSpecified)
                                Return
                            End If
                        End If
                        If modFinsk.IsXrayLabb(TakstVerdiL.Text) AndAlso rbDiseaseNo.Checked AndAlso optFiKela(2).Checked Then
                            UserMessage.ShowInformation(ProjectResources.FinnishExaminationCantBeReimbursed)
                            Return
                        End If
                        ' Reset before each validation so that an acceptance from an earlier
                        ' attempt does not carry over.
                        acceptedZeroKelaCompensation = False
                        If Not modFinsk.FIValidate(0, CStr(TakstVerdiL.Text), count, jrHandleInsurance, UpgradeSupport.GLBPID, CInt(UpgradeSupport.pubCID), dtpBehDato.Value, optExaminationInterval1Year.Checked, optExaminationInterval2Years.Checked, _optFiKela_2.Checked, 0, 0, acceptedZeroKelaCompensation) Then
                            Return
                        End If
                    End If
            End Select
            ' For Utg1 2 or 6 and group codes 28000 or 10300, one of KodeOpt(0) to KodeOpt(7) must
            ' be checked.
            If (UpgradeSupport.objNet.Utg1 = 2 Or UpgradeSupport.objNet.Utg1 = 6) And (GrpCode = 28000 Or GrpCode = 10300) Then
                Select Case True
                    Case KodeOpt(0).Checked, KodeOpt(1).Checked, KodeOpt(2).Checked, KodeOpt(3).Checked, KodeOpt(4).Checked, KodeOpt(5).Checked, KodeOpt(6).Checked, KodeOpt(7).Checked
                    Case Else
                        UserMessage.ShowWarning(Me, UpgradeSupport.LoadResString(3225))
                        Return
                End Select
            End If
            ' The button stays disabled while saving, so a second click cannot start a second
            ' save. The Catch block re-enables it if the save throws.
            OKPB.Enabled = False
            OKLagre()
            OKPB.Enabled = True
            ' After a prognosis the form saves a second line with group code 29401 and the
            ' prognosis text, with the treatment fields cleared.
            If (Prognose(0).Checked Or Prognose(1).Checked) And DoUnload Then
                tBel.Text = ""
                TakstVerdiL.Text = ""
                If Prognose(0).Checked Then
                    tTekst.Text = UpgradeSupport.LoadResString(3162)
                Else
                    tTekst.Text = UpgradeSupport.LoadResString(3161)
                End If
                GrpCode = 29401
                cboTreatment.SelectedValue = ""
                cboDiagnose.SelectedValue = ""
                cboAlternateTreatment.SelectedValue = ""
                txtInternalCode.Text = ""
                txtPriceCode.Text = ""
                _rowSelected = False
                cboTreatment.Enabled = False
                OKPB.Enabled = False
                OKLagre()
                OKPB.Enabled = True
            End If
            ' When DoUnload is False the form stays open for another line and the debit error flag
            ' is cleared.
            If Not DoUnload Then
                DebiteringErr = False
                Return
            End If
            Select Case UpgradeSupport.OpusLang
                Case 1
                    ' Under OpusLang 1 a debit error keeps the form open.
                    If Not DebiteringErr Then
                        Me.Close()
                    Else
                        DebiteringErr = False
                        Return
                    End If
                Case Else
                    Me.Close()
            End Select
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.OKPB_Click")
            OKPB.Enabled = True
        End Try
    End Sub

	Private Sub dgvTreatments_SelectionChanged(sender As Object, e As EventArgs)
		
		If IsLoadingNewTexts = True Or bLoaded = False Then
			Exit Sub
		End If

		' The modifier flags sit above the low 16 bits of Keys. Shift gives 1, Control 2 and
		' Shift+Control 3. Case 3 appends the text after a space, case 2 appends it on a new line,
		' and anything else replaces the text through SettAvListe.
		Dim Selector As Short = CShort(System.Windows.Forms.Control.ModifierKeys \ 65536) ' Integer division, remove the 16 bits

		' Punkttekst legges p†:
		On Error GoTo _errHand

		Select Case Selector
			Case 3
				Me.tTekst.Text = Me.tTekst.Text & " " & Me.dgvTreatments(2, dgvTreatments.CurrentRow.Index).Value.ToString
			Case 2
				Me.tTekst.Text = Me.tTekst.Text & ControlChars.CrLf & Me.dgvTreatments(2, dgvTreatments.CurrentRow.Index).Value.ToString
			Case Else
				SettAvListe()
		End Select

		' A single trailing space is kept so that further typing starts as a new word.
		Me.tTekst.Text = Trim(Me.tTekst.Text) & " "
		If BuildText = True Then
			grdTTekst.Rows(0).Cells("Tekst").Value = Trim(Me.tTekst.Text) & " "
			grdTTekst.Refresh()
			grdTTekst.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
		End If
		Me.tTekst.SelectionStart = Len(Me.tTekst.Text) ' Set cursor to last in text
		Me.tTekst.SelectionLength = 0
		Me.tTekst.Focus()

		cboDekning.Enabled = True
		If UpgradeSupport.OpusLang = CShort(UsedLanguage.InsuranceNo) Then
			_treatmentChosen = True
			ApplyCoverageLock()
		End If

		' Only a plain selection with no modifier runs SetTVR2008. Shift alone still goes through
		' SettAvListe but skips this.
		If Selector = 0 AndAlso GrpCode <> 24600 Then
			SetTVR2008()
		End If

		Exit Sub
_errHand:
		ErrMod.VisErr("frmJrLinje.SelectTreatement")
		Err.Clear()

	End Sub

	Private Sub dgvTreatments_Click(sender As Object, e As EventArgs)

		If UpgradeSupport.OpusLang = CShort(UsedLanguage.InsuranceNo) Then
			cboDekning.Enabled = True
			_treatmentChosen = True
			ApplyCoverageLock()
		End If

	End Sub

    Private Function GetCoverageLock() As EeaCoverageLock
        ' Both cached values are built only on first use. Setting one to Nothing forces a reload
        ' on the next call.
        If _coverageLockIdStatus Is Nothing Then
            With OpusGlobal.Instance.ActiveCustomerHandler.Data
                ' The personal number on the JOurnalEntry is the last known personal number
                _coverageLockIdStatus = EeaIdStatusRule.FromPatient(.BirthDate, .PersonalNo, .HasDNumber)
            End With
        End If
        If _coverageLockDocuments Is Nothing Then
            ' Open EEA documents are fetched only while the lock rules are active for the
            ' patient's ID status. Otherwise an empty list is used.
            If EeaRules.IsCoverageLockActive(_coverageLockIdStatus.Value, Date.Today) Then
                _coverageLockDocuments = New NoPatientEeaDocumentAccessor().GetOpenDocuments(DirectCast(OpusGlobal.Instance.ActiveCustomer, Actor).ActorID)
            Else
                _coverageLockDocuments = New List(Of EeaDocument)
            End If
        End If
        ' The lock is evaluated against the treatment date, not today alone, so changing
        ' dtpBehDato can change the result.
        Return EeaRules.GetCoverageLock(_coverageLockIdStatus.Value, _coverageLockDocuments, dtpBehDato.Value.Date, Date.Today)
    End Function

    Private Sub cboDiagnose_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDiagnose.SelectedValueChanged

        ' While the price list is loading, the reference prices are not reloaded. The contract
        ' check below still runs.
        If Not loadingSeTVR2008PriceList Then

            Dim selectedtreatment_GUID As String = ""
            If cboTreatment.SelectedValue IsNot Nothing Then selectedtreatment_GUID = cboTreatment.SelectedValue

            LoadReferencepriseListTreatment(selectedtreatment_GUID)

            If _rowSelected Then
                LoadReferencepriseListAlternateTreatment(DataKonv.IkkeNull(_selectedRow("Insurance3_GUID")))
            End If
        End If

        ' This runs only after the combo is bound. A value of 0 means no diagnosis is chosen.
        If cboDiagnose.DisplayMember <> "" And cboDiagnose.ValueMember <> "" Then
            If cboDiagnose.SelectedValue <> 0 Then

                Dim ds As DataSet
                ds = OpusGlobal.Instance().DentalWebService.GetSeDentalCareContractByActorID_V3(OpusGlobal.Instance().ActiveCustomer.ActorID)

                ' Contracts are checked one by one until a check returns True, which happens only
                ' for a contract of simplified creation type. Each contract checked before that
                ' can still change the subscription or patient choice, so the last contract
                ' checked decides it.
                If ds.Tables("SeDentalcareContract").Rows.Count <> 0 Then
                    Dim found As Boolean = False
                    Dim dr As DataRow
                    For Each dr In ds.Tables("SeDentalcareContract").Rows
                        If found = False Then
                            found = CheckDentalCareContract(dr, dr.GetChildRows("SeDentalcareContractDiagnosis"))
                        End If
                    Next
                End If

            End If
            UpdateSio10T()
        End If


    End Sub

    ''' <summary>
    ''' Returns True only when the contract's CreationType is SimplifiedCreation, whether or not the
    ''' diagnosis matched. The caller stops looking at contracts on True. A contract with no
    ''' diagnosis rows changes nothing on the form.
    ''' </summary>
    Private Function CheckDentalCareContract(ByVal dr As DataRow, ByVal _drDiagnosisArray() As DataRow) As Boolean
        Dim orgNumber As String = OpusGlobal.Instance().ActiveBusiness.OrgNo
        ' Dashes and spaces are removed before comparing with the contract's number, so
        ' "556677-8899" in the business setup matches "5566778899".
        orgNumber = orgNumber.Replace("-", "")
        orgNumber = orgNumber.Replace(" ", "")

        If dr("OrganizationNumber") <> orgNumber.Trim Then
            If _drDiagnosisArray.Length <> 0 Then
                For Each subDr As DataRow In _drDiagnosisArray
                    If subDr("diagnosisCode") = cboDiagnose.SelectedValue Then
                        ' This warning is shown once per matching diagnosis row, so a code listed
                        ' twice in one contract warns twice.
                        UserMessage.ShowWarning("Denna diagnosen ingår i ett abonnemang hos en annan tandläkare." & vbNewLine & "Behandlingen sätts automatiskt till Patient 100%")
                        optTVR2008Patient.Checked = True
                    End If
                Next
            End If
        Else
            If _drDiagnosisArray.Length <> 0 Then
                Dim foundDiagnosis = False
                For Each subDr As DataRow In _drDiagnosisArray
                    If subDr("diagnosisCode") = cboDiagnose.SelectedValue Then
                        foundDiagnosis = True
                    End If
                Next
                ' _diagnosisIsInContract is set only for a contract of the active business that
                ' has diagnosis rows. Otherwise it keeps its previous value.
                If foundDiagnosis Then
                    optTVR2008Subscription.Checked = True
                    _diagnosisIsInContract = True
                Else
                    optTVR2008Patient.Checked = True
                    _diagnosisIsInContract = False
                End If

            End If
        End If

        If dr("CreationType") = Main.DentalCareContractCreationType.SimplifiedCreation Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub cmdInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInfo.Click

        Dim sxList As New List(Of Tuple(Of String, String))

        ' The alternate treatment takes precedence over the main treatment for the info lookup.
        If cboAlternateTreatment.SelectedValue > 0 Then
            sxList.Add(New Tuple(Of String, String)("Åtgärd", cboAlternateTreatment.SelectedValue.ToString))
        ElseIf IsNumeric(cboTreatment.SelectedValue) AndAlso cboTreatment.SelectedValue > 0 Then
            sxList.Add(New Tuple(Of String, String)("Åtgärd", cboTreatment.SelectedValue.ToString))
        End If

        If cboDiagnose.SelectedValue > 0 Then
            sxList.Add(New Tuple(Of String, String)("Tillstånd", cboDiagnose.SelectedValue.ToString))
        End If

        If sxList.Count > 0 Then
            Dim f As New OPUS.UI.Main.frmMessageBox(OPUS.UI.Main.MessageBoxMessageType.Information, sxList)
            f.ShowDialog()
            ' The chosen result is started as a process, so it opens with its default handler.
            If f.Result <> "Cancel" And f.Result <> "" Then
                Process.Start(f.Result)
            End If
        End If

    End Sub

    Private Sub _chk_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' OM DETTA ÄR KONTROLL 
        Try
            If _rowSelected Then

                If _chk_0.Checked Then

                    ' Only group 512 runs the subscription validation. Other groups, and
                    ' unchecking the box, do nothing here.
                    Dim nGrpCode As Short = DataKonv.IkkeNullTall(_selectedRow("EventValue"))

                    ' Är det Kontrollgrupp
                    If nGrpCode = 512 Then
                        ' ... kolla giltigheten
                        If Svensk.SeValidateSubscription(iRisiko, Me) Then
                            'OK
                            opusDlg = OpusGlobal.Instance.OpenSeDentalCareContractWindow(sender)
                            ' Cancelling the contract window unchecks the box. That raises this
                            ' handler again, but with Checked False it does nothing.
                            If Not opusDlg.dialogResult = DialogResult.OK Then
                                _chk_0.Checked = False
                            Else
                                Dim lPatientID As Integer = OpusGlobal.Instance().ActiveCustomer.ActorID
                                ' The subscription risk is taken as of today, not the treatment
                                ' date.
                                subscriptionRisk = Svensk.GetSubscriptionRisk(lPatientID, Today)

                                kptaRisk = Svensk.CalculateRiskGroup(lPatientID)

                            End If
                        Else
                            'Givit avslag
                            _chk_0.Checked = False
                        End If
                    End If

                End If
            End If

        Catch ex As Exception
            ErrMod.VisErr(Me, ex, ex.Message)
        End Try


    End Sub

    Private Sub btnReportDeflection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReportDeflection.Click

        Dim service As OPUS.DataAccess.Main.ExternalService.LANVIVIOExternalService
        Dim patient As New DataAccess.Main.LANVIVIO.Patient
        Dim customer As Customer
        Dim deflectionData As New DataAccess.Main.LANVIVIO.DeflectionData
        Try

            Dim externalServicesView As DataSet = OpusGlobal.Instance().MainWebService.GetExternalServices(Main.ExternalServiceValidFor.Dental, -1)
            service = CType(OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation.Instance(DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ExternalServiceTypeID.PatientTransaksjonsJournal, Me.serviceurl), OPUS.DataAccess.Main.ExternalService.LANVIVIOExternalService)
            customer = OpusGlobal.Instance().ActiveCustomer

            ' Check that info is patient
            If customer.ActorType = OPUS.Data.Main.ActorType.Patient Then
                CreateExtServicePatientFromCustomer(customer, patient)
                If Not cboTreatment.SelectedValue = Nothing Then
                    deflectionData.DeflectionCategory = cboTreatment.SelectedValue.ToString
                End If
                If Not cboDiagnose.SelectedValue = Nothing Then
                    deflectionData.DeflectionType = cboDiagnose.SelectedValue.ToString
                End If

                Dim selectedSessionID As String = service.GetSessionId(patient.RespEmployee, patient.RespBusiness, patient.CostCenter, externalServicesView, Me.testMode)
                ' The browser window gets what SendDataForDeflection returns. Feedback is then
                ' fetched with the same session.
                OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation.CreateBrowserWindow(service.SendDataForDeflection(selectedSessionID, patient, deflectionData))

                Dim responseMessage As DataAccess.Main.LANVIVIO.ResponseMessage = service.GetFeedback(selectedSessionID)


                ' The service's text replaces whatever is in the journal text box.
                tTekst.Text = responseMessage.TextForDentalRecord
            End If

        Catch ex As System.Exception
            HandleError(ex)
        End Try
    End Sub

    Private Sub CreateExtServicePatientFromCustomer(ByRef customer As Customer, ByRef patient As DataAccess.Main.LANVIVIO.Patient)

        patient.Active = customer.Active
        patient.Adress1 = customer.Address1
        patient.Adress2 = customer.Address2
        patient.City = customer.City

        Dim dsPatients As DataSet = OpusGlobal.Instance().MainWebService.GetPatientsForExternalService
        ' The first row for this patient is used. If the patient is not in the list, this throws,
        ' and the caller's HandleError reports it.
        patient.CostCenter = dsPatients.Tables("Patient").Select("PatientID = " & customer.ActorID.ToString)(0)("CostCenter").ToString

        patient.FirstName = customer.FirstName
        patient.LastName = customer.LastName
        patient.PatientId = customer.ActorID
        patient.PostalCode = customer.PostalCode
        patient.RegDeceased = New Nullable(Of Date)(CDate(customer.RegDeceased))
        patient.RegMoved = New Nullable(Of Date)(CDate(customer.RegMoved))
        patient.RegQuitted = New Nullable(Of Date)(CDate(customer.RegQuitted))
        patient.SSN = customer.DisplayedPersonalNo
        patient.Sex = customer.Sex
        patient.BirthDate = customer.BirthDate
        patient.RespBusiness = OpusGlobal.Instance().ActiveBusiness.DisplayedName
        patient.RespEmployee = OpusGlobal.Instance().ActiveEmployee.DisplayedName

    End Sub

    Private Sub SetPermissions()
        PermissionProvider.SetEntity(cmdAddFile, Main.Entity.JournalEntry)
        PermissionProvider.SetPermission(cmdAddFile, Main.Permission.FileCreate)
        PermissionProvider.SetState(cmdAddFile, True)

        PermissionProvider.ApplyPermissions()

    End Sub

    Private Sub SetCountyLists()
        ' This cast requires the active customer to be a Patient.
        Dim c As Patient = CType(OpusGlobal.Instance().ActiveCustomer, Patient)

        If c.ConnectedToCounty Then
            Dim e As Employee = OpusGlobal.Instance().ActiveEmployee
            Dim g As Guid
            ' Employee types other than hygienist and dentist keep the current treatment list. The
            ' county price list is set for every employee type.
            If e.EmployeeType = Main.EmployeeType.Hygienist Then
                g = c.CountySetting.CountyTreatmentListHygienist_GUID
                SetTreatmentListToCounty(g)
            ElseIf e.EmployeeType = Main.EmployeeType.Dentist Then
                g = c.CountySetting.CountyTreatmentListDentist_GUID
                SetTreatmentListToCounty(g)
            End If

            SetPriceListToCounty(c.CountySetting.CountyPriceList_GUID)

        End If

    End Sub

    Private Function CheckMotivation() As String
        Dim motivationText As String
        Dim interestingCode As String

        'CheckMotivation
        Dim p As Patient = OpusGlobal.Instance().ActiveCustomer
        If p.ConnectedToCounty Then
            'Use invoice export type to see which field in Opus that will be exported to the county system.
            'Then compare this specific code with the codes than assing motivation
            Select Case p.CountySetting.InvoiceExportType
                Case OPUS.Main.eInvoiceExportType.USE_CODE2
                    interestingCode = txtPriceCode.Text
                Case OPUS.Main.eInvoiceExportType.USE_CODE1
                    interestingCode = txtInternalCode.Text
                Case OPUS.Main.eInvoiceExportType.USE_CODE3
                    interestingCode = txtIncuranceCode.Text
            End Select

            If Not String.IsNullOrWhiteSpace(p.CountySetting.MotivationCodes) AndAlso
               Not String.IsNullOrWhiteSpace(interestingCode) AndAlso
               p.CountySetting.MotivationCodes.Contains(interestingCode) Then
                'We found a code which could or should be motivated. Ask for motivation form.
                Dim motivationForm = New frmMotivation
                motivationForm.ShowDialog()
                If Not String.IsNullOrWhiteSpace(motivationForm.MotivationText) Then
                    motivationText = motivationForm.MotivationText.Trim()
                End If
            End If
        End If

        ' Returns Nothing when no prompt was shown or the text was left blank.
        Return motivationText

    End Function

    ''' <summary>
    ''' With Version20 the result is a count: 0, 1 or 2. From Version22 each amount is a flag, so
    ''' atb1 gives 1, atb2 gives 2 and both give 3. Any other version returns 0.
    ''' </summary>
    Private Function GetATBNumber(ByVal atb1Amount As Decimal, ByVal atb2Amount As Decimal) As Decimal
        Dim globals As OpusGlobal = OpusGlobal.Instance()
        Dim num As Decimal = 0
        If globals.App.FKServiceVersion = OPUS.BusinessLogic.Enums.FKServiceVersion.Version20 Then
            If atb1Amount > 0 Then
                num += 1
            End If
            If atb2Amount > 0 Then
                num += 1
            End If
        ElseIf globals.App.FKServiceVersion >= OPUS.BusinessLogic.Enums.FKServiceVersion.Version22 Then
            If atb1Amount > 0 Then
                num += 1
            End If
            If atb2Amount > 0 Then
                num += 2
            End If
        End If
        Return num
    End Function

    ''' <summary>
    ''' Sets Icelandic prices. dHon is the charged fee, and 0 clears the practitioner, refund and
    ''' patient boxes.
    ''' </summary>
    Private Sub SettIsPriser(ByRef dHon As Double)

        Dim bIsTrRefVisible As Boolean
        Dim lTimePrice As Double
        Dim lHonPrice1 As Double
        Dim dHon1 As Double
        Dim lRefRate As Integer
        Dim lRef As Double
        Dim lEgen As Double
        bIsTrRefVisible = True

        If txtIncuranceCode.Visible Then

            cboDekningIs.SelectedIndex = 0

            ' If the selected row has no InsuranceCode column, the labels are cleared and both
            ' prices stay 0.
            If _selectedRow.Table.Columns.Contains("InsuranceCode") Then


                lblRefTakstVerdiIs.Text = IkkeNull(_selectedRow("InsuranceCode"))
                lblRefTakstTekstIs.Text = IkkeNull(_selectedRow("InsuranceName"))
                lTimePrice = IkkeNullTall(_selectedRow("insRateHour"))
                lHonPrice1 = IkkeNullTall(_selectedRow("insRate1"))

            Else
                lblRefTakstVerdiIs.Text = ""
                lblRefTakstTekstIs.Text = ""

            End If


            ' The specialist supplement adds 20 percent. Example: a time price of 10000 becomes
            ' 12000. Math.Round rounds halves to even.
            If chkTilleggSpesialistIs.Checked Then

                lTimePrice = System.Math.Round(lTimePrice * 1.2)

                ' A numeric lblPriceType1 replaces the computed fee price instead of multiplying
                ' it.
                If Double.TryParse(lblPriceType1.Text, dHon1) Then
                    lHonPrice1 = System.Math.Round(dHon1)
                Else
                    lHonPrice1 = System.Math.Round(lHonPrice1 * 1.2)
                End If

            End If


            If optPriceType0.Checked = True Then

                If lTimePrice > 0 Then
                    lblHonTekstIs.Text = "Timagjald"
                    lHonPrice1 = lTimePrice
                Else
                    lblHonTekstIs.Text = "Verð"
                End If
            Else
                lblHonTekstIs.Text = "Verð"
                lTimePrice = 0
            End If

            m_lNoOffTimeTakst = lTimePrice

            Select Case cboDekningIs.SelectedIndex

                Case 0
                    lRefRate = SetRefundRateIs(VB6.GetItemData(cboRefIs, cboRefIs.SelectedIndex))
                    'Spec tilskudd refusion kun ved time honorar
                    Select Case VB6.GetItemData(cboRefIs, cboRefIs.SelectedIndex)
                        ' Patient classes 2 and 3 get 100 percent for these codes, overriding the
                        ' rate from SetRefundRateIs.
                        Case OPUS.BusinessLogic.Migrated.OPUS.General.PatientClassIs.Klasse2, OPUS.BusinessLogic.Migrated.OPUS.General.PatientClassIs.Klasse3
                            Select Case lblRefTakstVerdiIs.Text
                                Case "1003", "1012", "004", "1006"
                                    lRefRate = 100
                            End Select
                    End Select


                Case 1
                    lRefRate = SetRefundRateOrthoIs(VB6.GetItemData(cboRefIs, cboRefIs.SelectedIndex))

            End Select

            ' Shows the unit price and its refund before the charged fee is taken into account.
            lblHonIs.Text = lHonPrice1
            lblRefIs.Text = SettRefundIs(lHonPrice1, lHonPrice1, lRefRate)


            If dHon <> 0 Then

                If optPriceType0.Checked = True And lTimePrice > 0 Then

                    If lstHon.SelectedIndex > -1 And IsNumeric(txtMin.Text) = True Then
                        ' Prorated by minutes. Example: 45 minutes at 12000 per hour gives 45 / 60
                        ' * 12000 = 9000. CShort throws on minutes above 32767.
                        lHonPrice1 = System.Math.Round(CShort(txtMin.Text) / 60 * lHonPrice1)

                    Else
                        ' With no fee line selected or non-numeric minutes, the practitioner price
                        ' is 0.
                        lHonPrice1 = 0
                    End If
                End If

                ' The refund uses the price before the cap below. Capping only changes the shown
                ' practitioner price.
                lRef = SettRefundIs(dHon, lHonPrice1, lRefRate)
                If lHonPrice1 > dHon Then
                    lHonPrice1 = dHon

                End If

                ' The patient share is the fee minus the refund. Example: 10000 - 6000 = 4000.
                lEgen = dHon - lRef

                ' Zero or negative amounts are shown as empty boxes.
                txtDKdanmark.Text = IIf(lHonPrice1 > 0, lHonPrice1, "")
                txtDKSFU.Text = IIf(lRef > 0, lRef, "")
                txtPat.Text = IIf(lEgen > 0, lEgen, "")

            Else
                txtDKdanmark.Text = ""
                txtDKSFU.Text = ""
                txtPat.Text = ""
            End If

        End If

    End Sub

    Private Function CreateSeDentalCareContract(ByVal PID As Integer, ByVal price As Decimal, _
                                                ByVal ATBAmount1 As Decimal, ByVal ATBAmount2 As Decimal, _
                                                ByVal startDate As Date, ByVal endDate As Date, _
                                                ByRef diagnosis As List(Of String), ByRef SeDentalCareContractMessageID As Integer, ByVal stbAmount As Decimal, ByVal stbCause As Integer) As Integer
        Try
            Dim SeTNR441 As Integer = 0
            Dim SeTNR442 As Integer = 0
            Dim statValue3 As Integer = 0
            Dim SeTNR7542 As Integer = 0
            Dim statValue5 As Integer = 0
            Dim statValue6 As Integer = 0
            Dim statValue7 As Integer = 0
            Dim statValue8 As Integer = 0
            Dim statValue9 As Integer = 0
            Dim statValue10 As Integer = 0
            Dim statValue11 As Integer = 0
            Dim statValue12 As Integer = 0
            Dim statValue13 As Integer = 0
            Dim statValue14 As Integer = 0
            Dim statValue15 As Integer = 0
            Dim statValue16 As Integer = 0
            Dim statValue17 As Integer = 0
            Dim statValue18 As Integer = 0
            Dim statValue19 As Integer = 0
            Dim statValue20 As Integer = 0
            Dim statValue21 As Integer = 0
            Dim statValue22 As Integer = 0
            Dim statValue23 As Short = 0
            Dim statValue24 As Integer = 0
            Dim statValue25 As Integer = 0


            Dim globalInstance As OpusGlobal = OpusGlobal.Instance()
            ' The returned DataSet must contain the contract, message and diagnosis tables. If one
            ' is missing, a later NewRow fails and the catch returns 0.
            Dim ds As DataSet = globalInstance.DentalWebService.GetSeDentalCareContractByID(-1)
            ' Dashes and spaces are removed from both numbers before storing. For example, "12-34
            ' 5" becomes "12345".
            Dim clinicStr As String = globalInstance.ActiveBusiness.ClinicNo.Replace("-", "")
            Dim orgStr As String = globalInstance.ActiveBusiness.OrgNo.Replace("-", "")
            clinicStr = clinicStr.Replace(" ", "")
            orgStr = orgStr.Replace(" ", "")
            Dim ATBnumber As Decimal = GetATBNumber(ATBAmount1, ATBAmount2)
            ' The demanded amount is the plain sum of the two ATB amounts. For example, 300 + 150
            ' gives 450.
            Dim ATBdemandAmount As Decimal = ATBAmount1 + ATBAmount2

            Dim row As DataRow = ds.Tables("SeDentalCareContract").NewRow()
            row("SeDentalCareContractID") = -1
            row("PatientActor_ID") = PID
            row("Active") = 1
            row("OrganizationNumber") = orgStr
            ' In Visual Basic a string compared with Nothing by = is also True for "", so a clinic
            ' number that is empty after stripping stops here. The function returns 0 whether or
            ' not the message is confirmed with OK.
            If clinicStr = Nothing Then
                If UserMessage.ShowInformation(Me, ProjectResources.strDentalContractErrorMessage) = Windows.Forms.DialogResult.OK Then
                    Return 0
                End If
                ' Exit Function returns the default Integer 0, the same value as the OK path.
                Exit Function
            Else
                row("ClinicID") = clinicStr
            End If

            ' The stored contract price is three times the given price. For example, a price of
            ' 400 gives a ContractPrice of 1200.
            row("ContractPrice") = price * 3
            row("StartDate") = startDate
            row("EndDate") = endDate
            row("Business_ID") = globalInstance.ActiveBusiness.ActorID
            row("CreationType") = 1
            ds.Tables("SeDentalCareContract").Rows.Add(row)

            ' From here on, row refers to the message row. The Active set further down belongs to
            ' the message, not to the contract.
            row = ds.Tables("SeDentalCareContractMessage").NewRow()
            row("SeDentalCareContractMessageID") = -1
            ' -1 is the key given to the contract row above, so this message belongs to that new
            ' contract.
            row("SeDentalCareContract_ID") = -1
            row("CreatedDate") = Now
            row("ReceivedStatus") = 0
            row("ATBDemand") = ATBnumber
            row("ATBDemandAmount") = ATBdemandAmount

            ' STB values are stored only for a positive amount. A zero or negative amount stores
            ' DBNull in both columns, whatever the cause.
            If stbAmount > 0 Then
                row("STBAmount") = stbAmount
                row("STBCause") = stbCause
            Else
                row("STBAmount") = DBNull.Value
                row("STBCause") = DBNull.Value
            End If

            If OpusGlobal.Instance().App.SeFKInterface2b Then
                THStatBas.SjekkPasient(PID, Date.Now, Date.Now, OpusGlobal.Instance().ActiveCustomer.BirthDate, SeTNR441, SeTNR442, statValue3, SeTNR7542, statValue5, statValue6, statValue7, statValue8, statValue9, statValue10, statValue11, statValue12, statValue13, statValue14, statValue15, statValue16, statValue17, statValue18, statValue19, statValue20, statValue21, statValue22, statValue23, statValue24, statValue25, "", Nothing, False, 0, 0)
                ' TeethCount is the sum of the first, second and fourth counts read after the
                ' check. For example, 20 + 2 + 4 gives 26 teeth, of which 20 are untreated. When
                ' the flag is off, both columns are left unset.
                row("TeethCount") = SeTNR441 + SeTNR7542 + SeTNR442   'No of teeth 
                row("UntreatedTeethCount") = SeTNR441 'No of teeth untreated
            End If


            row("RequestID") = Guid.NewGuid()
            row("MainContractMessage") = 1
            row("Active") = 1

            ds.Tables("SeDentalCareContractMessage").Rows.Add(row)

            Dim lastID As Integer = -1
            For i As Integer = 0 To diagnosis.Count - 1
                Dim diagnosisRow As DataRow = ds.Tables("SeDentalCareContractDiagnosis").NewRow()
                ' Each new diagnosis row gets its own negative key, -1, -2, -3 and so on, so the
                ' keys do not collide before saving. All of them point to contract -1. An empty
                ' list adds no rows.
                diagnosisRow("SeDentalCareContractDiagnosisID") = lastID
                diagnosisRow("SeDentalCareContract_ID") = -1
                diagnosisRow("DiagnosisCode") = diagnosis(i)
                ds.Tables("SeDentalCareContractDiagnosis").Rows.Add(diagnosisRow)
                lastID -= 1
            Next

            TandenSaveDentalCareContract(globalInstance, ds)
            ' The IDs are read from the same DataSet after the save, so the caller gets whatever
            ' the save leaves in the first row of each table. An empty message table yields 0.
            If ds.Tables("SeDentalCareContractMessage").Rows.Count > 0 Then
                SeDentalCareContractMessageID = ds.Tables("SeDentalCareContractMessage").Rows(0)("SeDentalCareContractMessageID")
            Else
                SeDentalCareContractMessageID = 0
            End If
            If ds.Tables("SeDentalCareContract").Rows.Count > 0 Then
                Return ds.Tables("SeDentalCareContract").Rows(0)("SeDentalCareContractID")
            End If
            Return 0
        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.SeDentalCareContract")
            Return 0
        End Try
    End Function

    Private Sub TandenSaveDentalCareContract(globalInstance As OpusGlobal, ds As DataSet)
        ' Each service version calls the save method one number higher, so V1 uses _V2 and V7 uses
        ' _V8. Any other version makes no call, and the IDs read back afterwards are then the -1
        ' placeholders.
        If globalInstance.App.FKServiceVersion = FKServiceVersion.V1 Then
            globalInstance.DentalWebService.TandenSaveDentalCareContract_V2(ds)
        ElseIf globalInstance.App.FKServiceVersion = FKServiceVersion.V2 Then
            globalInstance.DentalWebService.TandenSaveDentalCareContract_V3(ds)
        ElseIf globalInstance.App.FKServiceVersion = FKServiceVersion.V3 Then
            globalInstance.DentalWebService.TandenSaveDentalCareContract_V4(ds)
        ElseIf globalInstance.App.FKServiceVersion = FKServiceVersion.V4 Then
            globalInstance.DentalWebService.TandenSaveDentalCareContract_V5(ds)
        ElseIf globalInstance.App.FKServiceVersion = FKServiceVersion.V5 Then
            globalInstance.DentalWebService.TandenSaveDentalCareContract_V6(ds)
        ElseIf globalInstance.App.FKServiceVersion = FKServiceVersion.V6 Then
            globalInstance.DentalWebService.TandenSaveDentalCareContract_V7(ds)
        ElseIf globalInstance.App.FKServiceVersion = FKServiceVersion.V7 Then
            globalInstance.DentalWebService.TandenSaveDentalCareContract_V8(ds)
        End If
    End Sub

	Public Sub LoadForm()
		Try
			' --- DEN JOURNAL FORM som kalles fra BEH skjermen 
			' --- GrpCode skal arve verdien fra frmBehandling 
			Me.PrepareForPermissions()
			' This runs on every call, not only the first.
			If OpusGlobal.Instance.ActiveEmployeeHandler.DentalSurgeon Then
				setTekstFont()
			End If

			If Not bFormLoaded Then
				' BuildText is only ever set to True here and never reset by this method.
				If GrpCode = 29600 Or GrpCode = 29700 Or GrpCode = 29800 _
				   Or GrpCode = 26100 Or GrpCode = 26000 Then
					BuildText = True
				End If

				JOURNAL1.bCanceled = False
				' strGreen keeps the OLE colour number as text, and FromOle converts it back
				' further down. RGB(0, 128, 0) is 0 + 128*256 + 0*65536 = 32768.
				strGreen = CType(RGB(0, 128, 0), String)

				' --- må skjerme dialog rutine fra DataChanged event
				bStartup = True
				bSaveMode = False
				dblMaxRate = 0.0#

				MainOpus.LDato = VB.Now
				Translate()

				'Fill Sio-List
				If UpgradeSupport.OpusLang = 4 Then
					JOURNAL1.FillcboISO3950Sites(Me.cboJaw, True)
				ElseIf UpgradeSupport.OpusLang = 0 Then
					cboJaw.Items.Clear()
					cboJaw.Items.Add(New VB6.ListBoxItem("Hele munnen", 0))
					cboJaw.Items.Add(New VB6.ListBoxItem("Overkjeve", 1))
					cboJaw.Items.Add(New VB6.ListBoxItem("Underkjeve", 2))
					cboJaw.Items.Add(New VB6.ListBoxItem("Øvre høyre side", 10))
					cboJaw.Items.Add(New VB6.ListBoxItem("Øvre venstre side", 20))
					cboJaw.Items.Add(New VB6.ListBoxItem("Nedre venstre side", 30))
					cboJaw.Items.Add(New VB6.ListBoxItem("Nedre høyre side", 40))
					cboJaw.SelectedIndex = 0
				Else
					JOURNAL1.FillJawCbo(Me.cboJaw, False)
				End If

				' --- Ekspander bredden på komboene til Dato for å få plass til årskift.
				Dim i As Short
				Dim j As Short
				Dim strTmp As String
				FormatMSDate(Me.cboPrescrDate)
				FormatMSDate(dtpBehDato)

				' --- Still inn tidskomboene for å få egne ramser for start og stopp-tider for 
				' registrering av arbeidstid i forbindelse med lagring av behandling
				If GrpMain = "U" Then VisRegBehTid()

				' The price and insurance lists are shown only for U and P entries, and never for
				' code 29500.
				If (GrpMain = "U" OrElse GrpMain = "P") Then
					If Not GrpCode = 29500 Then
						Me.cboPricelist.Visible = True
						Me.cboInsurancelist.Visible = True
						Me.lblPricelist.Visible = True
						Me.lblInsurancelist.Visible = True
					Else
						Me.cboPricelist.Visible = False
						Me.cboInsurancelist.Visible = False
						Me.lblPricelist.Visible = False
						Me.lblInsurancelist.Visible = False
					End If
				Else
					Me.cboPricelist.Visible = False
					Me.cboInsurancelist.Visible = False
					Me.lblPricelist.Visible = False
					Me.lblInsurancelist.Visible = False
				End If
				frameExaminationInterval.Visible = False

				Select Case UpgradeSupport.OpusLang
					Case 0
						PasProsent = SettRefProsent(UpgradeSupport.objPas.Refusjon)

						' Not applies before And, so direct settlement needs both a worker who
						' does not deal with insurance and a patient with HandleInsurance 0.
						If Not UpgradeSupport.objWkr.PatDealsWithInsurance And UpgradeSupport.objPas.HandleInsurance = 0 Then
							m_bDirekte = True
							chkDirekte.CheckState = CheckState.Checked
						End If

						FillcboNRef(Me.cboRef, Norsk.OpusNRefType.Ingen)
						Me.cboRef.SelectedIndex = 0

						FillcboNRefusion(Me.cboRefOrto, False)
						Me.cboRefOrto.SelectedIndex = 0

						FillcboNTimeTillegg(Me.cboTimeTillegg)

						FillcboNRef09(Me.cboTid, Norsk.OpusNRefType09.Ingen, "501", 0)

						' MAY2007 MOTTAS data fra SSPR, prisbeløp fra 1/1-2008
						If DateAndTime.Today >= CDate("01.01.2008") And DateAndTime.Today < CDate("01.01.2009") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2008
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2008)
						ElseIf DateAndTime.Today >= CDate("01.01.2009") And DateAndTime.Today < CDate("01.01.2010") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2009
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2009)
						ElseIf DateAndTime.Today >= CDate("01.01.2010") And DateAndTime.Today < CDate("01.01.2011") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2010
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2010)
						ElseIf DateAndTime.Today >= CDate("01.01.2011") And DateAndTime.Today < CDate("01.01.2012") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2011
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2011)
						ElseIf DateAndTime.Today >= CDate("01.01.2012") And DateAndTime.Today < CDate("01.01.2013") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2012
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2012)
						ElseIf DateAndTime.Today >= CDate("01.01.2013") And DateAndTime.Today < CDate("01.01.2014") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2013
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2013)
						ElseIf DateAndTime.Today >= CDate("01.01.2014") And DateAndTime.Today < CDate("01.01.2015") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2014
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2014)
						ElseIf DateAndTime.Today >= CDate("01.01.2015") And DateAndTime.Today < CDate("01.01.2016") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2015
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2015)
						ElseIf DateAndTime.Today >= CDate("01.01.2016") And DateAndTime.Today < CDate("01.01.2017") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2016
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2016)
						ElseIf DateAndTime.Today >= CDate("01.01.2017") And DateAndTime.Today < CDate("01.01.2018") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2017
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2017)
						ElseIf DateAndTime.Today >= CDate("01.01.2018") And DateAndTime.Today < CDate("01.01.2019") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2018
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2018)
						ElseIf DateAndTime.Today >= CDate("01.01.2019") And DateAndTime.Today < CDate("01.01.2020") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2019
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2019)
						ElseIf DateAndTime.Today >= CDate("01.01.2020") And DateAndTime.Today < CDate("01.01.2021") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2020
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2020)
						ElseIf DateAndTime.Today >= CDate("01.01.2021") And DateAndTime.Today < CDate("01.01.2022") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2021
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2021)
						ElseIf DateAndTime.Today >= CDate("01.01.2022") And DateAndTime.Today < CDate("01.01.2023") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2022
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2022)
						ElseIf DateAndTime.Today >= CDate("01.01.2023") And DateAndTime.Today < CDate("01.01.2024") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2023
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2023)
						ElseIf DateAndTime.Today >= CDate("01.01.2024") And DateAndTime.Today < CDate("01.01.2025") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2024
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2024)
						ElseIf DateAndTime.Today >= CDate("01.01.2025") And DateAndTime.Today < CDate("01.01.2026") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2025
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2025)
						ElseIf DateAndTime.Today >= CDate("01.01.2026") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2026
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2026)
						Else
							InsuranceSystem = OpusNInsuranceSystem.IS2026
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2026)
						End If

						' This relies on the enum order: every system from IS200801 upward hides
						' the working-time box.
						If InsuranceSystem >= OpusNInsuranceSystem.IS200801 Then
							Me.chkNoArbTid.Checked = False
							Me.chkNoArbTid.Visible = False
						End If

						If GrpMain = "U" Or GrpMain = "P" Then
							Select Case GrpCode
								Case 27500, 29397
									Me.frame.Visible = False
									Me.m_bTekniker = True
									Me.chkBrukFulltHon.Visible = True
									Me.chkBrukFulltHon.CheckState = CheckState.Checked
							End Select

							VisNoTrRef(False)
							If GrpCode <> 29500 Then
								Me.fraNoTrygdRef.Visible = True
							End If
							If UpgradeSupport.objWkr.KjOrt Then
								chkTilleggSpesialist.CheckState = CheckState.Checked
								cboTimeTillegg.SelectedIndex = 2
							End If

							If GrpMain = "U" Or GrpMain = "P" Then VisRegBehTid()
							If UpgradeSupport.objPas.Refusjon Then
								Me.cboRefOrto.SelectedIndex = 0

							Else
								For i = 0 To Me.cboRefOrto.Items.Count - 1
									If VB6.GetItemData(Me.cboRefOrto, i) = UpgradeSupport.objPas.Refusjon Then
										Me.cboRefOrto.SelectedIndex = i
										Exit For
									End If
								Next i
							End If
							strTmp = PasHarFrikort()
							If strTmp <> "" Then
								Me.chkFrikort.Text = "Frikort - " & strTmp
								' PasHarFrikort must return text that CDate can parse. Anything
								' else throws, and the outer Catch stops the setup. The box is
								' checked only when the free-card year equals the current year.
								If VB.Year(CDate(strTmp)) = VB.Year(VB.Now) Then
									Me.chkFrikort.CheckState = CheckState.Checked
								End If
							End If

							' --- Swap DK txt field position
							Me.lblPat.Left = Me.lblDKSFU.Left
							Me.txtPat.Left = Me.txtDKSFU.Left
							Me.txtPat.BackColor = Me.txtDKSFU.BackColor
							Me.txtPat.ReadOnly = True
							Me.lblDKSFU.Left = Me.lblDKdanmark.Left
							Me.txtDKSFU.Left = Me.txtDKdanmark.Left
							Me.txtDKSFU.TextAlign = Me.txtPat.TextAlign
							' The shift is done in twips and converted back to pixels. 900 twips
							' is 60 pixels at 96 DPI (15 twips per pixel).
							Me.lblDKdanmark.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lblDKdanmark.Left) - 900)
							Me.txtDKdanmark.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(txtDKdanmark.Left) - 900)
							Me.txtDKdanmark.TextAlign = Me.txtPat.TextAlign

							lblPat.Visible = True
							txtPat.Visible = True
							lblDKSFU.Visible = True
							txtDKSFU.Visible = True
							lblDKdanmark.Visible = True
							txtDKdanmark.Visible = True

							'Move Moms to right side
							lblMoms.Left = lblDKdanmark.Left - txtMoms.Width - 5
							txtMoms.Left = lblMoms.Left
							txtTandTeknik.Left = txtMoms.Left - txtTandTeknik.Width - 5
							lblTandTeknik.Left = txtTandTeknik.Left - 74
						End If

					Case 1
						frame.Left = frame.Left + 30
						frameEndo.Left = frameEndo.Left + 30
						DebiteringsFrame.Top = VB6.TwipsToPixelsY(3300)
						txtDKdanmark.Visible = True
						lblDKdanmark.Visible = True
						lblDKSFU.Visible = True
						txtDKSFU.Visible = True
						lstHon.Width = VB6.TwipsToPixelsX(3300)
						If UpgradeSupport.objNet.Utg1 = 4 Then
							Me.chkTVR99.CheckState = CheckState.Checked
						End If

						If GrpMain = "U" Or GrpMain = "P" Then
							ShowDebit()
						End If

						chkGaranti.Visible = True
						chkPasient100.Visible = True
						chkFK100.Visible = True
						chkBarn.Visible = True
						chkAb.Visible = True
						chkAb.Enabled = False
						chk65.Visible = True

						If GrpMain = "U" Or GrpMain = "P" Then
							chkTVR99.Visible = True
						End If

						' The distribution category picks intChecked. Categories 0 and 1 give 1.
						' Category 2 gives 7 with AID and 2 without. Categories 3 to 5 keep their
						' own number. Each box is checked only if it is enabled, but it is
						' coloured green either way.
						j = TVRFordelningsKategori(Today)
						Select Case j
							Case 0, 1
								intChecked = 1
							Case 3
								intChecked = 3
								If chkFK100.Enabled Then chkFK100.CheckState = CheckState.Checked

								chkFK100.ForeColor = System.Drawing.ColorTranslator.FromOle(strGreen)
							Case 4
								intChecked = 4
								If chkBarn.Enabled Then chkBarn.CheckState = CheckState.Checked
								chkBarn.ForeColor = System.Drawing.ColorTranslator.FromOle(strGreen)
							Case 5
								intChecked = 5
								If chkPar9.Enabled = True Then
									chkPar9.CheckState = CheckState.Checked
								End If
								chkPar9.ForeColor = System.Drawing.ColorTranslator.FromOle(strGreen)
							Case 2
								If UpgradeSupport.objPas.AID Then
									intChecked = 7
									If chkAb.Enabled = True Then
										chkAb.CheckState = CheckState.Checked
									End If

									chkAb.ForeColor = System.Drawing.ColorTranslator.FromOle(strGreen)
								Else
									optTVR2008Patient.Checked = True
									intChecked = 2
									If chkPasient100.Enabled Then chkPasient100.CheckState = CheckState.Checked
									chkPasient100.ForeColor = System.Drawing.ColorTranslator.FromOle(strGreen)
								End If
						End Select

						' The 65 check counts from 1 January of the birth year plus 65, not from
						' the birthday. A patient born in year Y qualifies from the first day of
						' year Y+65 onward. The result is negative once that 1 January is behind
						' today.
						If VB.DateDiff(VB.DateInterval.Day, Today, _
									DateAdd(VB.DateInterval.Year, _
									65, _
									DataKonv.MakeDate(VB.Year(UpgradeSupport.objPas.PasFDato), "01", "01"))) < 0 Then

							' Only distribution category 1 turns age 65 into the checked choice
							' (6), and that overrides the value set above. Other categories just
							' mark chk65 in bold blue.
							If j = 1 Then
								intChecked = 6
								If chk65.Enabled Then chk65.CheckState = CheckState.Checked
								chk65.ForeColor = System.Drawing.ColorTranslator.FromOle(strGreen)
							Else
								chk65.Font = VB6.FontChangeBold(chk65.Font, True)
								chk65.ForeColor = System.Drawing.Color.Blue
							End If
						End If

						' Pending window messages run here. bStartup is still True, so DataChanged
						' handling stays shielded.
						System.Windows.Forms.Application.DoEvents()

					Case 2
						Me.fraDKdanmark.Visible = True
						Me.fraDKFordeling.Visible = True
						Me.txtDKdanmark.Visible = True
						Me.lblDKdanmark.Visible = True
						Me.lblDKSFU.Visible = True
						Me.txtDKSFU.Visible = True
						Me.lblPat.Visible = True
						Me.txtPat.Visible = True

						Me.lbl2.Left = Me.lblDKSFU.Left
						Me.tBel.Left = Me.txtDKSFU.Left
						Me.lblDKSFU.Left = Me.lblDKdanmark.Left
						Me.txtDKSFU.Left = Me.txtDKdanmark.Left
						Me.lblDKdanmark.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lblDKdanmark.Left) - 900)
						Me.txtDKdanmark.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(txtDKdanmark.Left) - 900)
						Me.cboTimeDeb.Width = VB6.TwipsToPixelsX(4000)

					Case 3
						JOURNAL1.FillCboOpeningHours(Me.cboOpeningHours, True)
						Me.chkAmountOnlyOnce.Height = VB6.TwipsToPixelsY(400)
						Me.lTakst.Width = VB6.TwipsToPixelsX(2100)
						Me.TakstVerdiL.Width = VB6.TwipsToPixelsX(1400)
						' This right-aligns TakstVerdiL to the right edge of lTakst. For example,
						' with lTakst at Left 100 twips, the right edge is 100 + 2100 = 2200, so a
						' 1400-wide TakstVerdiL starts at 800 twips.
						Me.TakstVerdiL.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lTakst.Left) + VB6.PixelsToTwipsX(lTakst.Width) - VB6.PixelsToTwipsX(TakstVerdiL.Width))
						Me.lTn.Width = VB6.TwipsToPixelsX(2100)
						Me.cboTn.Width = VB6.TwipsToPixelsX(1400)
						Me.cboTn.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lTn.Left) + VB6.PixelsToTwipsX(lTn.Width) - VB6.PixelsToTwipsX(cboTn.Width))
						If Not GrpCode = 12700 AndAlso Not GrpCode = 29500 Then
							Me.fraFiKela.Visible = True
						End If

						Me.lblDKSFU.Visible = True
						Me.txtDKSFU.Visible = True
						Me.lstHon.Width = VB6.TwipsToPixelsX(3300)

						If GrpMain = "U" Or GrpMain = "P" Then
							ShowDebit()
						End If

						ShowSpecialist()

					Case 4
						' Width is set in pixels here, with no twips conversion as used elsewhere.
						Me.cboJaw.Width = 148
						If Not UpgradeSupport.objWkr.PatDealsWithInsurance And UpgradeSupport.objPas.HandleInsurance = 0 Then
							m_bDirekte = True
							chkDirekteIs.CheckState = CheckState.Checked
						ElseIf UpgradeSupport.objWkr.PatDealsWithInsurance Then
							chkDirekteIs.Enabled = False
						End If
						FillcboIsRef(Me.cboRefIs)
						SelectItemInCboRefIs(UpgradeSupport.objPas.SikringsType1)
						FillcboIsDekning(Me.cboDekningIs)
						If GrpMain = "U" Or GrpMain = "P" Then
							VisIsTrRef(False)
							Me.fraIsTrygdRef.Visible = True
							If UpgradeSupport.objWkr.KjOrt Then
								Me.chkTilleggSpesialist.CheckState = CheckState.Checked
							End If
							If GrpMain = "U" Then VisRegBehTid()
							Me.lblPat.Left = Me.lblDKSFU.Left
							Me.txtPat.Left = Me.txtDKSFU.Left
							Me.txtPat.BackColor = Me.txtDKSFU.BackColor
							Me.txtPat.ReadOnly = True
							Me.lblDKSFU.Left = Me.lblDKdanmark.Left
							Me.txtDKSFU.Left = Me.txtDKdanmark.Left
							Me.txtDKSFU.TextAlign = Me.txtPat.TextAlign
							Me.lblDKdanmark.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lblDKdanmark.Left) - 900)
							Me.txtDKdanmark.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(txtDKdanmark.Left) - 900)
							Me.txtDKdanmark.TextAlign = Me.txtPat.TextAlign
							Me.lblPat.Visible = True
							Me.txtPat.Visible = True
							Me.lblDKSFU.Visible = True
							Me.txtDKSFU.Visible = True
							Me.lblDKdanmark.Visible = True
							Me.txtDKdanmark.Visible = True
						End If
				End Select

				' --- Fylle på Antallskombo.
				Me.cboAntall.Items.Clear()
				' Quantities 1 to 99 are added as text, and index 0 selects "1".
				For i = 1 To 99
					Me.cboAntall.Items.Add(CType(i, String))
				Next i
				Me.cboAntall.SelectedIndex = 0
				ShowToothTechnique()
				SetDebit()
				ShowInvoiced()
				If GrpCode = 25500 Or GrpCode = 29330 Then
					Me.chk(0).Visible = True
					If UpgradeSupport.objWkr.KjOrt Then
						Me.chk(0).Text = UpgradeSupport.LoadResString(3244)
					Else
						Me.chk(0).Text = UpgradeSupport.LoadResString(3196)
					End If
					Me.chk(1).Visible = True
					Me.chk(1).Text = UpgradeSupport.LoadResString(3197)
					Me.chk(2).Visible = True
					Me.chk(2).Text = UpgradeSupport.LoadResString(3235)
				ElseIf GrpCode = 25200 And GrpMain = "U" And UpgradeSupport.objNet.Utg1 = 4 Then
					Me.chk(1).Visible = True
					Me.chk(1).Text = UpgradeSupport.LoadResString(3249)
				ElseIf GrpCode = 24000 And GrpMain = "U" Then
					Me.chk(0).Visible = True
					Me.chk(0).Text = UpgradeSupport.LoadResString(3198)
					Me.chk(1).Visible = True
					Me.chk(1).Text = UpgradeSupport.LoadResString(3249)
					Me.chk(2).Visible = True
					Me.chk(2).Text = UpgradeSupport.LoadResString(3196)
					If UpgradeSupport.objNet.Utg1 = 5 Or UpgradeSupport.objNet.Utg1 = 6 _
						  Or UpgradeSupport.objNet.Utg1 = 2 Or UpgradeSupport.objNet.Utg1 = 1 Then
						Me.chk(3).Visible = True
						Me.chk(3).Text = UpgradeSupport.LoadResString(3271)
					End If
				ElseIf GrpCode = 24000 And GrpMain = "P" Then
					If UpgradeSupport.objNet.Utg1 = 5 Or UpgradeSupport.objNet.Utg1 = 6 _
								Or UpgradeSupport.objNet.Utg1 = 2 Or UpgradeSupport.objNet.Utg1 = 1 Then
						Me.chk(3).Visible = True
						Me.chk(3).Text = UpgradeSupport.LoadResString(3271)
					End If
				ElseIf GrpCode = 25000 And GlbsJrVisning = "U" Then
					Me.chk(1).Visible = True
					Me.chk(1).Text = UpgradeSupport.LoadResString(3249)
					Me.chk(2).Visible = True
					Me.chk(2).Text = UpgradeSupport.LoadResString(9477)
					If TnValgt = False Then
						Me.chk(2).Enabled = False
					Else
						Me.chk(2).Enabled = True
					End If
					If OpusGlobal.Instance.App.Country = OPUS.Main.OpusCountry.Finland Then
						Me.chk(3).Visible = True
						Me.chk(3).Text = OPUS.UI.Main.Properties.Resources.Event_FluorineCoating
					End If
				ElseIf GrpCode = 12400 Or GrpCode = 12401 _
					Or GrpCode = 12402 Or GrpCode = 12403 Then
					' GetSetting returns text that is converted to Boolean. The default "true"
					' checks the box when no value is stored. Stored text that can't convert
					' throws, and the outer Catch ends the setup.
					If GetSetting(AppName:="Opus", Section:="Endo", Key:="Auto", Default:="true") Then
						Me.chk(0).CheckState = CheckState.Checked
					End If
				ElseIf (GrpCode >= 11000) And (GrpCode <= 11006) Then
					Me.chk(1).Visible = True
					Me.chk(1).Text = UpgradeSupport.LoadResString(9477)

				ElseIf GrpCode = 29400 And GlbsJrVisning = "U" Then
					Me.chk(0).Visible = True
					Me.chk(0).Text = UpgradeSupport.LoadResString(3199)
					Me.frameEndo.Visible = True
					If (GLBLongEndo > 0) Then
						' The Tann field value is used directly as the array index. A tooth with
						' no surface (-1) gets the fixed default here, so the loop below finds it
						' as selected.
						If (_arrSelectedToothSurfaceIndex(MainOpus.objJr.rs.Fields("Tann").Value) = -1) Then
							_arrSelectedToothSurfaceIndex(MainOpus.objJr.rs.Fields("Tann").Value) = 245760
						End If
					End If
					For i = 11 To 88
						If _arrSelectedToothSurfaceIndex(i) > 0 Then
							If (i = 23 Or i = 22 Or i = 21 Or i = 13 Or i = 12 Or i = 11 Or i = 63 Or i = 62 Or i = 61 Or i = 53 Or i = 52 Or i = 51) Then
								Me.lKanal0.Text = UpgradeSupport.LoadResString(3200)
							ElseIf (i = 24 Or i = 25 Or i = 14 Or i = 15 Or i = 64 Or i = 65 Or i = 54 Or i = 55) Then
								Me.lKanal0.Text = UpgradeSupport.LoadResString(3200)
								Me.lKanal1.Visible = True
								Me.lKanal1.Text = "B"
								Me.tLengde1.Visible = True
								Me.tReamer1.Visible = True
								Me.tRef1.Visible = True
								Me.lKanal2.Visible = True
								Me.lKanal2.Text = "P"
								Me.tLengde2.Visible = True
								Me.tReamer2.Visible = True
								Me.tRef2.Visible = True
							ElseIf (i = 16 Or i = 17 Or i = 18 Or i = 26 Or i = 27 Or i = 28 Or i = 56 Or i = 57 Or i = 58 Or i = 66 Or i = 67 Or i = 68) Then
								Me.lKanal0.Text = "MB"
								Me.lKanal1.Visible = True
								Me.lKanal1.Text = "MB2"
								Me.tLengde1.Visible = True
								Me.tReamer1.Visible = True
								Me.tRef1.Visible = True
								Me.lKanal2.Visible = True
								Me.lKanal2.Text = "DB"
								Me.tLengde2.Visible = True
								Me.tReamer2.Visible = True
								Me.tRef2.Visible = True
								Me.lKanal3.Visible = True
								Me.lKanal3.Text = "P"
								Me.tLengde3.Visible = True
								Me.tReamer3.Visible = True
								Me.tRef3.Visible = True
								Me.lKanal4.Visible = True
								Me.lKanal4.Text = "B"
								Me.tLengde4.Visible = True
								Me.tReamer4.Visible = True
								Me.tRef4.Visible = True
								Me.lKanal5.Visible = True
								Me.lKanal5.Text = UpgradeSupport.LoadResString(3200)
								Me.tLengde5.Visible = True
								Me.tReamer5.Visible = True
								Me.tRef5.Visible = True
							ElseIf (i = 31 Or i = 32 Or i = 41 Or i = 42 Or i = 71 Or i = 72 Or i = 81 Or i = 82) Then
								Me.lKanal0.Text = UpgradeSupport.LoadResString(3200)
								Me.lKanal1.Visible = True
								Me.lKanal1.Text = "B"
								Me.tLengde1.Visible = True
								Me.tReamer1.Visible = True
								Me.tRef1.Visible = True
								Me.lKanal2.Visible = True
								Me.lKanal2.Text = "L"
								Me.tLengde2.Visible = True
								Me.tReamer2.Visible = True
								Me.tRef2.Visible = True
							ElseIf (i = 33 Or i = 34 Or i = 35 Or i = 43 Or i = 44 Or i = 45 Or i = 73 Or i = 74 Or i = 75 Or i = 83 Or i = 84 Or i = 85) Then
								Me.lKanal0.Text = UpgradeSupport.LoadResString(3200)
								Me.lKanal1.Visible = True
								Me.lKanal1.Text = "L"
								Me.tLengde1.Visible = True
								Me.tReamer1.Visible = True
								Me.tRef1.Visible = True
								Me.lKanal2.Visible = True
								Me.lKanal2.Text = "B"
								Me.tLengde2.Visible = True
								Me.tReamer2.Visible = True
								Me.tRef2.Visible = True
							ElseIf (i = 36 Or i = 37 Or i = 38 Or i = 46 Or i = 47 Or i = 48 Or i = 76 Or i = 77 Or i = 77 Or i = 86 Or i = 87 Or i = 88) Then
								Me.lKanal0.Text = "MB"
								Me.lKanal1.Visible = True
								Me.lKanal1.Text = "ML"
								Me.tLengde1.Visible = True
								Me.tReamer1.Visible = True
								Me.tRef1.Visible = True
								Me.lKanal2.Visible = True
								Me.lKanal2.Text = "D"
								Me.tLengde2.Visible = True
								Me.tReamer2.Visible = True
								Me.tRef2.Visible = True
								Me.lKanal3.Visible = True
								Me.lKanal3.Text = "DB"
								Me.tLengde3.Visible = True
								Me.tReamer3.Visible = True
								Me.tRef3.Visible = True
								Me.lKanal4.Visible = True
								Me.lKanal4.Text = "DL"
								Me.tLengde4.Visible = True
								Me.tReamer4.Visible = True
								Me.tRef4.Visible = True
								Me.lKanal5.Visible = True
								Me.lKanal5.Text = "M"
								Me.tLengde5.Visible = True
								Me.tReamer5.Visible = True
								Me.tRef5.Visible = True
								Me.lKanal6.Visible = True
								Me.lKanal6.Text = UpgradeSupport.LoadResString(3200)
								Me.tLengde6.Visible = True
								Me.tReamer6.Visible = True
								Me.tRef6.Visible = True
							End If
							Exit For
						End If
					Next i

				ElseIf GrpCode = 27000 Then
					If GrpMain = "U" Then
						Me.chk(1).Visible = True
						Me.chk(1).Text = UpgradeSupport.LoadResString(3249)
					End If
					If GrpMain = "P" Then
						Me.pbRegbilde.Visible = False
					Else
						Me.pbRegbilde.Visible = True
					End If
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)

					' --- Sett pbRegbilde denied om det er gjort en periodisk undersøkelse i dag
					If Not modPerio.PerioExists(GLBPID, DateAndTime.Today) Then
					Else
						Me.pbRegbilde.Enabled = False
					End If

				ElseIf GrpCode = 12200 And (UpgradeSupport.objNet.Utg1 = 2 Or _
						 UpgradeSupport.OpusLang = 1) Then

					Me.pbRegbilde.Visible = True
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)
				ElseIf GrpCode = 22800 Then
					Me.HonFrame.Enabled = False
				ElseIf GrpCode = 22100 Or GrpCode = 29392 Then
					Me.pbRegbilde.Visible = True
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)
				ElseIf GrpCode = 22803 Or GrpCode = 22806 Then
					Me.pbRegbilde.Visible = True
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)
				ElseIf GrpCode = 28000 Then
					Me.frame.Visible = True
					Me.KodeOpt(0).Text = UpgradeSupport.LoadResString(3202)
					Me.KodeOpt(1).Text = UpgradeSupport.LoadResString(3203)
					Me.KodeOpt(2).Visible = True
					Me.KodeOpt(2).Text = UpgradeSupport.LoadResString(3204)
					Me.KodeOpt(3).Visible = True
					Me.KodeOpt(3).Text = UpgradeSupport.LoadResString(3205)
					' KodeOpt(4) takes KodeOpt(5)'s old Top before 5 is moved to 15 below
					' KodeOpt(3), so these two lines must stay in this order.
					Me.KodeOpt(4).Top = Me.KodeOpt(5).Top
					Me.KodeOpt(5).Top = Me.KodeOpt(3).Top + 15
					Me.KodeOpt(4).Visible = True
					Me.KodeOpt(4).Text = UpgradeSupport.LoadResString(3206)
					Me.KodeOpt(5).Visible = True
					Me.KodeOpt(5).Text = UpgradeSupport.LoadResString(3207)
					If UpgradeSupport.OpusLang <> 1 AndAlso OpusGlobal.Instance.App.MajorType = OPUS.Main.MajorApplicationType.PublicDentalService Then
						Me.KodeOpt(4).Checked = True
					End If
				ElseIf GrpCode = 25200 And UpgradeSupport.OpusLang = 1 Then
					Me.chkPasient100.CheckState = CheckState.Checked
					ShowMVA(True)
					Me.chk99.Visible = True
					Me.chkPar9.Visible = False


				ElseIf GrpCode = 10300 Then 'Fp.2009, 11.05.09
					Me.frame.Visible = True
					Me.KodeOpt(0).Text = UpgradeSupport.LoadResString(3202)
					Me.KodeOpt(1).Text = UpgradeSupport.LoadResString(3203)
					Me.KodeOpt(2).Visible = True
					Me.KodeOpt(2).Text = UpgradeSupport.LoadResString(3204)
					Me.KodeOpt(3).Visible = True
					Me.KodeOpt(3).Text = UpgradeSupport.LoadResString(3205)
					Me.KodeOpt(4).Visible = True
					Me.KodeOpt(4).Text = UpgradeSupport.LoadResString(3207)
					Me.KodeOpt(5).Visible = True
					Me.KodeOpt(5).Text = UpgradeSupport.LoadResString(3208)
					' This swaps the vertical positions of KodeOpt(6) and KodeOpt(7) through
					' intTop.
					Dim intTop As Integer = Me.KodeOpt(6).Top
					Me.KodeOpt(6).Top = Me.KodeOpt(7).Top
					Me.KodeOpt(7).Top = intTop
					Me.KodeOpt(6).Visible = True
					Me.KodeOpt(6).Text = UpgradeSupport.LoadResString(3209)
					Me.KodeOpt(7).Visible = True
					Me.KodeOpt(7).Text = UpgradeSupport.LoadResString(3210)
					If Not (UpgradeSupport.OpusLang = 1 And UpgradeSupport.objNet.Utg1 = 6) Then
						Me.KodeOpt(6).Checked = True
					End If

				ElseIf GrpCode = 22100 Then

					Me.pbRegbilde.Visible = True
					If UpgradeSupport.objNet.Utg1 = 2 Then
						Me.frame.Visible = True
						Me.KodeOpt(0).Text = UpgradeSupport.LoadResString(3211)
						Me.KodeOpt(1).Text = UpgradeSupport.LoadResString(3212)
						Me.KodeOpt(2).Visible = True
						Me.KodeOpt(2).Text = UpgradeSupport.LoadResString(3213)
						Me.KodeOpt(3).Visible = True
						Me.KodeOpt(3).Text = UpgradeSupport.LoadResString(3214)
						Me.KodeOpt(4).Visible = True
						Me.KodeOpt(4).Text = UpgradeSupport.LoadResString(3215)
						Me.KodeOpt(5).Visible = True
						Me.KodeOpt(5).Text = UpgradeSupport.LoadResString(3216)
						Me.KodeOpt(6).Visible = True
						Me.KodeOpt(6).Text = UpgradeSupport.LoadResString(3217)
					End If
				ElseIf GrpCode = 32100 Then
					Me.pbRegbilde.Visible = True
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)
					If UpgradeSupport.objNet.Utg1 = 2 Then
						Me.KodeOpt(0).Text = UpgradeSupport.LoadResString(3211)
						Me.KodeOpt(1).Text = UpgradeSupport.LoadResString(3212)
						Me.KodeOpt(2).Visible = True
						Me.KodeOpt(2).Text = UpgradeSupport.LoadResString(3213)
						Me.KodeOpt(3).Visible = True
						Me.KodeOpt(3).Text = UpgradeSupport.LoadResString(3214)
						Me.KodeOpt(4).Visible = True
						Me.KodeOpt(4).Text = UpgradeSupport.LoadResString(3215)
						Me.KodeOpt(5).Visible = True
						Me.KodeOpt(5).Text = UpgradeSupport.LoadResString(3216)
						Me.KodeOpt(6).Visible = True
						Me.KodeOpt(6).Text = UpgradeSupport.LoadResString(3217)
					End If
				ElseIf GrpCode = 29210 Then
					Me.pbRegbilde.Visible = True
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)
				ElseIf GrpCode = 29220 Then
					Me.pbRegbilde.Visible = True
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)
				ElseIf GrpCode = 29230 Then
					Me.pbRegbilde.Visible = True
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)
				ElseIf GrpCode = 29240 Then
					Me.pbRegbilde.Visible = True
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)
				ElseIf GrpCode = 29250 Then
					Me.pbRegbilde.Visible = True
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)
				ElseIf GrpCode = 29260 Then
					Me.pbRegbilde.Visible = True
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)
				ElseIf GrpCode = 29270 Then
					Me.pbRegbilde.Visible = True
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)
				ElseIf GrpCode = 29399 Then
					Me.pbRegbilde.Visible = True
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)
				End If

				If GrpMain = "P" Or GrpMain = "U" Then
					If UpgradeSupport.objWkr.EgenTakst Then
						Me.optPriceType4.Checked = True
					ElseIf UpgradeSupport.objWkr.KjOrt Then
						Me.optPriceType2.Checked = True
					Else
						Dim lngAlder As Long
						' DateDiff with DateInterval.Year counts calendar-year boundaries, not
						' birthdays. A patient born in year Y gets 18 for all of year Y+18, so the
						' test below covers everyone who turns 18 this year, whether or not the
						' birthday has passed.
						lngAlder = VB.DateDiff(VB.DateInterval.Year, UpgradeSupport.objPas.PasFDato, Today)
						If UpgradeSupport.OpusLang = 0 And lngAlder <= 18 Then
							Me.optPriceType4.Checked = True
						ElseIf UpgradeSupport.objNet.Utg1 = 2 Then
							Dim strTmp1 As String
							strTmp1 = UpgradeSupport.objPas.GetGruppe(UpgradeSupport.objPas.PasFDato, Today)
							' This empty check has to come before the Substring calls below, since
							' Substring(0, 1) on an empty string throws.
							If strTmp1 = "" Then
								Me.optPriceType2.Checked = True

							ElseIf Strings.Left(strTmp1, 2) = "A1" Then
								Me.optPriceType4.Checked = True
							ElseIf Strings.Left(strTmp1, 2) = "A2" Then
								Me.optPriceType4.Checked = True
							ElseIf Strings.Left(strTmp1, 1) = "B" Then
								Me.optPriceType4.Checked = True
							ElseIf strTmp1.Substring(0, 1) = "C" Then
								Me.optPriceType4.Checked = True
							ElseIf strTmp1.Substring(0, 1) = "E" Then
								' The group needs a second character that converts to an integer.
								' "E" alone or "EX" throws, and the outer Catch then ends the
								' setup. For example, "E3" gives 3 (own price type) and "E7" gives
								' 7 (type 2).
								If CInt(strTmp1.Substring(1, 1)) <= 5 Then
									Me.optPriceType4.Checked = True
								Else
									Me.optPriceType2.Checked = True
								End If
							ElseIf UpgradeSupport.objNet.Utg2 = 1 Then
								Me.optPriceType4.Checked = True
							ElseIf OpusGlobal.Instance.App.MajorType = OPUS.Main.MajorApplicationType.Vokenbarnehage Then
								If strTmp1.Substring(0, 1) = "D" Then
									Me.optPriceType3.Checked = True
								ElseIf strTmp1 = "F" Then
									Me.optPriceType4.Checked = True
								ElseIf strTmp1.Substring(0, 1) = "G" Then
									If PatientGroupMatchDentalRecordSetting(strTmp1) Then
										Me.optPriceType2.Checked = True
									Else
										Me.optPriceType4.Checked = True
									End If
								ElseIf strTmp1.Substring(0, 1) = "T" Then
									If PatientGroupMatchDentalRecordSetting(strTmp1) Then
										Me.optPriceType2.Checked = True
									Else
										Me.optPriceType4.Checked = True
									End If
								ElseIf strTmp1.Substring(0, 1) = "V" Then
									Me.optPriceType2.Checked = True
								Else
									Me.optPriceType2.Checked = True
								End If
							Else
								Me.optPriceType2.Checked = True
							End If
						Else
							Me.optPriceType2.Checked = True
						End If
					End If

					' Put check box DK or SFU default
					If UpgradeSupport.OpusLang = 2 Then
						Select Case UpgradeSupport.objPas.SikringsType1
							Case 0
								Me.optDKSS(2).Checked = True
								Me.chkDKPat100.CheckState = CheckState.Checked
							Case 1
								Me.optDKSS(1).Checked = True
							Case 2
								Me.optDKSS(2).Checked = True
							Case 3, 5
								Me.optDKSS(3).Checked = True
							Case 4
								Me.optDKSS(4).Checked = True
						End Select

						Select Case UpgradeSupport.objPas.SikringsType2
							Case 1
								Me.optDKdanmark(1).Checked = True
							Case 2
								Me.optDKdanmark(2).Checked = True
							Case 5
								Me.optDKdanmark(3).Checked = True
							Case Else
								Me.optDKdanmark(0).Checked = True
						End Select
					ElseIf UpgradeSupport.OpusLang = 3 Then
						Select Case UpgradeSupport.objPas.SikringsType1
							Case 0
								Me.optFiKela(0).Checked = True
							Case 1
								Me.optFiKela(1).Checked = True
							Case 2
								Me.optFiKela(2).Checked = True
							Case 3
								Me.optFiKela(3).Checked = True
						End Select
						If UpgradeSupport.objPas.SpecialDisease Then
							Me.chkFiSpecDisease.CheckState = CheckState.Checked
						End If
					End If

					If GrpCode <> 20450 And GrpCode <> 12700 And GrpCode <> 29500 Then
						Me.HonFrame.Visible = True
					End If
					If UpgradeSupport.OpusLang <> 0 AndAlso UpgradeSupport.OpusLang <> 4 AndAlso GrpCode <> 29500 Then
						' --- Make room for the Takst fields
						TakstVerdiL.Visible = True
						lTakst.Visible = True
					End If
				ElseIf GrpMain = "D" Then
					Me.chk(0).Visible = True
					Me.chk(0).Text = UpgradeSupport.LoadResString(3218)
					Me.frameTerapi.Visible = True

					If _opusSetting.GetSettingGroup(5000)(OPUS.Main.RecordSettings.TTE_TimeTakstEnabledSierra).ValueToBool AndAlso Not GrpCode = 12700 Then
						Me.TakstVerdiL.Visible = True
						Me.TakstVerdiL.BackColor = System.Drawing.Color.White
						Me.lTakst.Text = UpgradeSupport.LoadResString(3219)
						Me.lTakst.Visible = True
						pbTimetakster.Text = UpgradeSupport.LoadResString(3219)
						Me.pbTimetakster.Visible = True
					End If
				End If

				' visible false if GrpMain = "P"
				If (GrpMain = "P" And GrpCode <> 29400) Then
					Me.chk(0).Visible = False
					Me.chk(1).Visible = False
					Me.chk(2).Visible = False
				End If

				LoadComboBox.LoadCboTreatmentList(cboTreatmentlist, True)
				If GrpMain = "U" Or GrpMain = "P" Then
					Dim insuranceList As Guid
					If UpgradeSupport.OpusLang = 3 AndAlso DateAndTime.Today.Year >= 2023 Then
						insuranceList = Guid.Empty
					Else
						insuranceList = GetCurrentInsuranceList()
					End If
					LoadComboBox.LoadCboInsuranceList(cboInsurancelist, insuranceList)

					If UpgradeSupport.OpusLang = 1 Then
						SetSeTVRControls()
					ElseIf UpgradeSupport.OpusLang = 0 Then
						' Selects the list whose start date maps to the insurance system picked
						' from today's date. If none matches, the selection stays as loaded.
						LoadComboBox.LoadCboInsuranceList(cboInsurancelist, True)
						For i = 0 To cboInsurancelist.Items.Count - 1
							If GetInsuranceListStartDate(CType(cboInsurancelist.Items(i)(0), Guid)) = InsuranceSystem Then
								cboInsurancelist.SelectedIndex = i
								Exit For
							End If
						Next
					ElseIf (UpgradeSupport.OpusLang = 3) Then
						If (insuranceList = Guid.Empty) Then
							cboInsurancelist.SelectedIndex = (cboInsurancelist.Items.Count - 1)
							VisRegBehTid()
						Else
							LoadComboBox.LoadCboInsuranceList(cboInsurancelist, True)
							' InsuranceSystem is replaced by the current list's system, and the
							' entry with the same system is selected.
							InsuranceSystem = modFinsk.GetFIInsuranceListInsuranceSystem(insuranceList)
							For i = 0 To (cboInsurancelist.Items.Count - 1)
								If (modFinsk.GetFIInsuranceListInsuranceSystem(cboInsurancelist.Items(i)(0)) = InsuranceSystem) Then
									cboInsurancelist.SelectedIndex = i
									VisRegBehTid()
									Exit For
								End If
							Next
						End If
					End If
				End If


				LoadComboBox.LoadCboPriceList(cboPricelist, True)

				' -1 means no list is remembered for journal registration. Otherwise the value is
				' a list index.
				If MainOpus.JrRegInsuranceListID <> -1 Then
					If cboInsurancelist.Items.Count > 0 Then
						If MainOpus.JrRegInsuranceListID <= cboInsurancelist.Items.Count Then
							If cboInsurancelist.SelectedIndex <> MainOpus.JrRegInsuranceListID Then
								' This flag is cleared before the selection changes, and only when
								' the index actually differs.
								_referencePriceListLoaded = False
								cboInsurancelist.SelectedIndex = MainOpus.JrRegInsuranceListID
								If UpgradeSupport.OpusLang = 1 Then
									SetSeTVRControls()
								End If
							End If
						End If
					End If
				End If

				If UpgradeSupport.OpusLang = 0 Then
					Dim currentSystem As OpusNInsuranceSystem = InsuranceSystem
					' IS2007 is excluded by name even if its enum value sorts at or above
					' IS200801. InsuranceSystem here may since have been changed by the insurance
					' list selection above.
					If currentSystem <> OpusNInsuranceSystem.IS2007 AndAlso currentSystem >= OpusNInsuranceSystem.IS200801 Then
						Line3.Visible = False
						Line6.Visible = False
						Me.chkNoArbTid.Checked = False
						Me.chkNoArbTid.Visible = False
					End If
				End If

				' HentData runs after every list and choice is filled and before bStartup is
				' cleared.
				HentData()

				' i is reused for the tooth-level result. Codes 25000 and 24000 ignore Tannivå and
				' use 3 or 1 depending on TnValgt. Any positive level shows the tooth combo.
				i = Tannivå(GrpCode)
				If GrpCode = 25000 Or GrpCode = 24000 Then
					If TnValgt Then
						i = 3
					Else
						i = 1
					End If
				End If

				If i > 0 Then
					Me.cboTn.Visible = True
					Me.lTn.Visible = True
				End If

				' This adds 24 entries, from 5 to 120 minutes in steps of 5.
				For i = 5 To 120 Step 5
					Me.txtMin.Items.Add(CType(i, String))
				Next i

				' bEgenTakst is only ever set here, never cleared, so it keeps a True from an
				' earlier state.
				If optPriceType4.Checked Then
					bEgenTakst = True
				End If

				' --- Må unngå å reagere på 
				bStartup = False
				bFormLoaded = True
			End If

			If OpusGlobal.Instance.ActiveEmployeeHandler.DentalSurgeon And GrpCode = 24100 Then
				setTekstWindow()
			End If
			' Failures in the service lookup are swallowed here so the remaining steps still run.
			Try
				' --- Check if ReportDeflection should be visible/ enabled ('24100-Helseattest')
				If (GrpCode = 24100) Then
					' --- Check if ReportDeflection Service is Active 
					Dim servicesettings As New Collections.Hashtable
					btnReportDeflection.Visible = False

					If OpusGlobal.Instance.App.EconomyType = OPUS.Main.EconomyType.ExtSolvono And OpusGlobal.Instance.App.MajorType = OPUS.Main.MajorApplicationType.PublicDentalService Then
						Dim tableServices As DataSet = OpusGlobal.Instance.MainWebService.GetExternalServices(OPUS.Main.ExternalServiceValidFor.JournalEntry, -1)
						OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation.GetDetailsForExternalService(OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ExternalServiceTypeID.SolvonoReportDeflection, OPUS.Main.ExternalServiceValidFor.JournalEntry, -1, username, password, active, serviceurl, servicesettings, tableServices, Nothing)
						btnReportDeflection.Text = OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation.GetButtonText(DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ButtonName.ReportDeflectionButtonText, servicesettings)
						btnReportDeflection.Visible = False
					End If

				End If
			Catch ex As Exception
			End Try

			' set counties to the textboxes for clinics that use county lists
			SetCountyLists()
			' Shown only when the global setting is on and the code is neither 12700 nor 29500.
			cbUseHighRefPrice.Visible = ((GrpCode <> 12700) AndAlso (GrpCode <> 29500) AndAlso CBool(_opusSetting.GetSetting(9000, OPUS.Main.RecordSettings.JRE_UseRsHighRefPriceEnabled, OPUS.Main.SettingType.Global_)))

			UpdateSio10T()

			If (MainOpus.JrRegPriceListID <> -1) Then
				If (MainOpus.JrRegPriceListID <= cboPricelist.Items.Count) Then
					cboPricelist.SelectedIndex = MainOpus.JrRegPriceListID
				End If
			End If

			SetPermissions()
			If GrpCode = 24600 Then
				HideKI()
			End If

			' Recorded after the remembered price list and the permissions are applied.
			_loadedPricelistIndex = cboPricelist.SelectedIndex
		Catch ex As Exception
			Call ErrMod.VisErr("frmJrLinje.LoadForm")
			Err.Clear()
		End Try
	End Sub

    Private Sub ShowMaterialCombos()

        Dim strMaterialHeaderOrder As Object = OpusGlobal.Instance.MainWebService.GetRegSetting(CType(OpusGlobal.Instance.ActiveBusiness, Actor).ActorID, 215, SettingType.GeneralTreatmentSettingsOfTypeString)
        ' Any setting shorter than five characters is replaced by the default, because the five
        ' Substring calls below read indexes 0 to 4. Characters beyond the fifth are ignored.
        If strMaterialHeaderOrder = Nothing OrElse strMaterialHeaderOrder.ToString.Length < 5 Then
            strMaterialHeaderOrder = "42315" 'set default order
        End If

        Dim matDrop As New Infragistics.Win.UltraWinGrid.UltraDropDown
        Dim linerDrop As New Infragistics.Win.UltraWinGrid.UltraDropDown
        Dim bonddrop As New Infragistics.Win.UltraWinGrid.UltraDropDown
        Dim etchDrop As New Infragistics.Win.UltraWinGrid.UltraDropDown
        Dim measureDrop As New Infragistics.Win.UltraWinGrid.UltraDropDown
        Dim cementDrop As New Infragistics.Win.UltraWinGrid.UltraDropDown
        Dim colorDrop As New Infragistics.Win.UltraWinGrid.UltraDropDown
        Dim systemDrop As New Infragistics.Win.UltraWinGrid.UltraDropDown
        Dim irrigationDrop As New Infragistics.Win.UltraWinGrid.UltraDropDown
        Dim topFillingDrop As New Infragistics.Win.UltraWinGrid.UltraDropDown

        GetMaterialDropdown(matDrop, linerDrop, bonddrop, etchDrop, measureDrop, cementDrop, colorDrop, systemDrop, irrigationDrop, topFillingDrop)

        Me.grdTTekst.DisplayLayout.AddNewBox.Appearance.BackColor = System.Drawing.Color.White
        Me.grdTTekst.DisplayLayout.AddNewBox.Appearance.ForeColor = System.Drawing.Color.Black

        Dim intNO As Integer
        Dim strGUID As Guid = System.Guid.NewGuid
        Dim materialsetDS As New DataSet

        'Layout Materials-dataset
        '----------------------------------------------
        materialsetDS.Tables.Add("Materials")
        materialsetDS.Tables(0).Columns.Add("Tekst")
        materialsetDS.Tables(0).Columns(0).DataType = "".GetType
        materialsetDS.Tables(0).Columns.Add("Material")
        ' DataType is set immediately after each Add, while the table has no rows, because a
        ' column's type cannot be changed once it holds data. The dropdown columns are typed Guid,
        ' Color is Integer, and Amount and Measurement are String.
        materialsetDS.Tables(0).Columns(1).DataType = strGUID.GetType
        materialsetDS.Tables(0).Columns.Add("Bonding")
        materialsetDS.Tables(0).Columns(2).DataType = strGUID.GetType
        materialsetDS.Tables(0).Columns.Add("Etch")
        materialsetDS.Tables(0).Columns(3).DataType = strGUID.GetType
        materialsetDS.Tables(0).Columns.Add("Liner")
        materialsetDS.Tables(0).Columns(4).DataType = strGUID.GetType
        materialsetDS.Tables(0).Columns.Add("Cement")
        materialsetDS.Tables(0).Columns(5).DataType = strGUID.GetType
        materialsetDS.Tables(0).Columns.Add("Color")
        materialsetDS.Tables(0).Columns(6).DataType = intNO.GetType
        materialsetDS.Tables(0).Columns.Add("Amount")
        materialsetDS.Tables(0).Columns(7).DataType = "".GetType

        materialsetDS.Tables(0).Columns.Add("Measurement")
        materialsetDS.Tables(0).Columns(8).DataType = "".GetType
        materialsetDS.Tables(0).Columns.Add("System")
        materialsetDS.Tables(0).Columns(9).DataType = strGUID.GetType
        materialsetDS.Tables(0).Columns.Add("Irrigation")
        materialsetDS.Tables(0).Columns(10).DataType = strGUID.GetType
        materialsetDS.Tables(0).Columns.Add("TopFilling")
        materialsetDS.Tables(0).Columns(11).DataType = strGUID.GetType

        ' The table must be bound before Bands(0).Columns is used below, because the band's
        ' columns come from this table.
        Me.grdTTekst.DataSource = materialsetDS

        Me.grdTTekst.Visible = True
        Me.cmdAddMaterialRow.Visible = True
        Me.cmdRemoveMaterialRow.Visible = True

        Me.grdTTekst.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.grdTTekst.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.Yes
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Tekst").Hidden = True

        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Material").ValueList = matDrop
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Material").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Material").Header.Caption = LoadResString("strMaterialHeader")
        ' Each of the first five characters of the order string is a column position, read by
        ' index: 0 Material, 1 Liner, 2 Bonding, 3 Etch, 4 Cement. With the default "42315", Etch
        ' comes first, then Liner, Bonding, Material and Cement. Every one of these characters
        ' must be a digit for the conversion to VisiblePosition to succeed.
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Material").Header.VisiblePosition = strMaterialHeaderOrder.ToString.Substring(0, 1)
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Bonding").ValueList = bonddrop
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Bonding").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Bonding").Header.Caption = LoadResString("strBondingHeader")
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Bonding").Header.VisiblePosition = strMaterialHeaderOrder.ToString.Substring(2, 1)
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Etch").ValueList = etchDrop
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Etch").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Etch").Header.Caption = LoadResString("strEtchHeader")
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Etch").Header.VisiblePosition = strMaterialHeaderOrder.ToString.Substring(3, 1)
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Liner").ValueList = linerDrop
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Liner").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Liner").Header.Caption = LoadResString("strLinerHeader")
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Liner").Header.VisiblePosition = strMaterialHeaderOrder.ToString.Substring(1, 1)
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Cement").ValueList = cementDrop
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Cement").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Cement").Header.Caption = LoadResString("strCementHeader")
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Cement").Header.VisiblePosition = strMaterialHeaderOrder.ToString.Substring(4, 1)
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Color").ValueList = colorDrop
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Color").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Color").Header.Caption = LoadResString("strColorHeader")
        ' Color is shown only for these group codes. Amount and Measurement are shown only for
        ' 24200.
        If GrpCode = 29700 Or GrpCode = 29800 Or GrpCode = 26300 Or GrpCode = 26400 Or GrpCode = 26500 Or GrpCode = 26100 Then
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("Color").Hidden = False
        Else
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("Color").Hidden = True
        End If

        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Measurement").ValueList = measureDrop

        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Measurement").Header.Caption = LoadResString("strMeasurementHeader")

        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Amount").Header.Caption = LoadResString("strAmountHeader")
        If GrpCode <> 24200 Then
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("Amount").Hidden = True
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("Measurement").Hidden = True
        End If

        Me.grdTTekst.DisplayLayout.Bands(0).Columns("System").ValueList = systemDrop
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("System").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("System").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterials_Tab_System
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("System").Hidden = True
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Irrigation").ValueList = irrigationDrop
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Irrigation").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Irrigation").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterials_Tab_Irrigation
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Irrigation").Hidden = True
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("TopFilling").ValueList = topFillingDrop
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("TopFilling").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("TopFilling").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterials_Tab_TopFilling
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("TopFilling").Hidden = True

        ' This block runs after the setting-based positions were applied, so for 29400 the fixed
        ' order replaces the configured one for these columns.
        If GrpCode = 29400 Then
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("Bonding").Hidden = True
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("Etch").Hidden = True
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("Liner").Hidden = True
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("System").Hidden = False
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("Irrigation").Hidden = False
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("TopFilling").Hidden = False


            '    holder rekkefoelgen til kolonnene:
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("System").Header.VisiblePosition = 1
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("Irrigation").Header.VisiblePosition = 2
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("Cement").Header.VisiblePosition = 3
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("Material").Header.VisiblePosition = 4
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("TopFilling").Header.VisiblePosition = 5


        End If

        Dim vCount As Integer
        Dim i As Short
        For Each c1 As Infragistics.Win.UltraWinGrid.UltraGridColumn In Me.grdTTekst.DisplayLayout.Bands(0).Columns
            If c1.Hidden = False Then
                vCount = vCount + 1
            End If
        Next

        ' Material and Cement are never hidden in this method, so vCount is at least 2 and the
        ' division cannot be by zero. Width / vCount is a Double rounded into a Short, so 700 / 5
        ' gives 140 per column.
        i = Me.grdTTekst.Width / vCount

        For Each c As Infragistics.Win.UltraWinGrid.UltraGridColumn In Me.grdTTekst.DisplayLayout.Bands(0).Columns
            If c.Hidden = False Then
                c.Width = i
            End If

        Next

        ' Add row for grid materials
        Me.grdTTekst.DisplayLayout.Bands(0).AddNew()
    End Sub

    Private Sub PrepareForPermissions()

#Region " Set permissions for Discount, BasePrice and Pricelist"

        _canChangePrice = MyBase.PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Main.Entity.FTreatment_EditPrice, Main.Permission.Changeproperty)
        _canChangePricelist = MyBase.PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Main.Entity.fTreatment_EditPrisliste, Main.Permission.Changeproperty)

        '  if not allowed to change price, disable pricefield
        If Not _canChangePrice Then
            ' Only shortcut keys and the context menu are turned off here. This method does not
            ' make the field read-only.
            Me.tBel.ShortcutsEnabled = False
        End If

        ' Dette gjelder bare Norge
        If OpusGlobal.Instance.App.Country = OpusCountry.Norway Then
            ' Outside Norway this check never runs, so _canChangeDiscount keeps its default of
            ' False.
            _canChangeDiscount = MyBase.PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Main.Entity.fTreatment_EditDiscount, Main.Permission.Changeproperty)

            If Not _canChangeDiscount Then
                Me.txtDiscount.ShortcutsEnabled = False
            End If
        End If

#End Region

    End Sub

    Private Sub HentData()
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' The Swedish TVR controls are set only for U and P groups with OpusLang 1.
            If (GrpMain = "U" Or GrpMain = "P") And (OpusLang = 1) Then
                SetSeTVRControls()
            End If
            Dim c As Short
            Dim i As Short
            Dim iAntFlater As Short
            ' iAntFlater is reset for each tooth, so it ends up holding the count for the
            ' highest-numbered tooth with a selection. For example, 2 surfaces on 16 and 3 on 36
            ' give 3. The array must reach index 88 and arrFlater index 5.
            For c = 11 To 88
                If _arrSelectedToothSurfaceIndex(c) > 0 Then
                    Dim arrFlater() As Boolean
                    arrFlater = OPUS.UI.Components.JournalUtils.SurfaceToFlate(c, _arrSelectedToothSurfaceIndex(c))
                    iAntFlater = 0
                    For i = 1 To 5
                        If arrFlater(i) Then iAntFlater = iAntFlater + 1
                    Next i
                End If
            Next c

            ' For P and U groups, the surface count is replaced by JOURNAL1.FArr of the tooth
            ' number in the first two characters of cboTn. For example, "36 ..." gives FArr(36).
            If (Journal.DefInstance.flashOn And JOURNAL1.DoLynet(GrpCode)) Or Me.Treatment <> Guid.Empty Then
                If (GrpMain = "P" Or GrpMain = "U") Then
                    If cboTn.Items.Count <> 0 Then
                        If IsNumeric(Strings.Left(cboTn.Text, 2)) Then
                            i = CInt(Strings.Left(cboTn.Text, 2))
                            iAntFlater = JOURNAL1.FArr(i)
                        End If
                    End If
                End If

            End If
            'Build searach criterias for the price list
            Dim priceListSearchCriteria As OPUS.BusinessLogic.DA.SearchCriteria.PriceListSearchCriteria = New OPUS.BusinessLogic.DA.SearchCriteria.PriceListSearchCriteria()
            Dim provider As OPUS.BusinessLogic.DA.ADO.PriceListAccessor = New OPUS.BusinessLogic.DA.ADO.PriceListAccessor()
            Dim [global] As Global.OPUS.Global.OpusGlobal = Global.OPUS.Global.OpusGlobal.Instance

            priceListSearchCriteria.JournalButtonCode = GrpCode
            priceListSearchCriteria.DatabaseCountry = [global].App.Country
            priceListSearchCriteria.SelectedSurfaceCount = iAntFlater
            priceListSearchCriteria.InsuranceSystem = _insuranceSystem
            priceListSearchCriteria.IsInternalApplication = objNet.Utg1 = 4
            priceListSearchCriteria.TreatmentDate = dtpBehDato.Value


            ' Codes 24000 to 29998, except 29391, also send the treatment or treatment list and
            ' the insurance list. All other codes send only the treatment list and the price list.
            If (GrpCode >= 24000) And (GrpCode < 29999) And GrpCode <> 29391 Then
                'Check for treatment guid, connection to treament for reports
                If Me.Treatment = Guid.Empty Then
                    If cboTreatmentlist.SelectedItem IsNot Nothing Then
                        Dim treatmentListGuid As Guid = cboTreatmentlist.SelectedItem.GUID
                        If treatmentListGuid <> Guid.Empty Then
                            priceListSearchCriteria.TreatementListId = treatmentListGuid
                        End If
                    End If
                Else
                    If Treatment <> Guid.Empty Then
                        priceListSearchCriteria.TreatmentId = Treatment
                    End If
                End If
                'Check for pricelist guid, the Guid should never be empty in this case because we need to know 
                'if we are binding to the reference price list or not
                If cboPricelist.SelectedValue <> Nothing Then
                    Dim priceListGuid As Guid = cboPricelist.SelectedValue
                    If priceListGuid <> Guid.Empty Then
                        priceListSearchCriteria.PriceListId = priceListGuid
                    End If
                End If
                'Selecte the current insurance list if it exist (only for some countries)
                If cboInsurancelist.SelectedValue <> Nothing Then
                    Dim insuranceListGuid As Guid = cboInsurancelist.SelectedValue
                    If insuranceListGuid <> Guid.Empty Then
                        priceListSearchCriteria.InsuranceListId = insuranceListGuid
                    End If
                Else
                    ' With no insurance selection, Guid.Empty is sent explicitly.
                    priceListSearchCriteria.InsuranceListId = Guid.Empty
                End If
                _priceListData = provider.GetPriceList(priceListSearchCriteria)
            Else
                If cboTreatmentlist.SelectedItem IsNot Nothing Then
                    Dim treatmentListGuid As Guid = cboTreatmentlist.SelectedItem.GUID
                    If treatmentListGuid <> Guid.Empty Then
                        priceListSearchCriteria.TreatementListId = treatmentListGuid
                    End If
                End If
                'Check for pricelist guid, the Guid should never be empty in this case because we need to know 
                'if we are binding to the reference price list or not
                If cboPricelist.SelectedValue <> Nothing Then
                    Dim priceListGuid As Guid = cboPricelist.SelectedValue
                    If priceListGuid <> Guid.Empty Then
                        priceListSearchCriteria.PriceListId = priceListGuid
                    End If
                End If
                _priceListData = provider.GetPriceList(priceListSearchCriteria)
            End If

            ' The flag is raised only while the grid is rebuilt and its column adjusted.
            IsLoadingNewTexts = True
            SetTreatmentsDataGridView()
            ' This range ends at 29850, not at 29999 like the branch above, so codes 29851 to
            ' 29998 take that branch but still hide column 1.
            If GrpMain = "D" Or (Not (GrpCode >= 24000 And GrpCode <= 29850)) Then 'Hvis vi ikke gjør ubspesifiserte behandlinger
                dgvTreatments.Columns(1).Visible = False
            End If
            IsLoadingNewTexts = False
            ' The old fee value is cleared because it belongs to the previous price list data.
            TakstVerdiL.Text = ""
        Catch ex As System.Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.HentData")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub pbRegbilde_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error Resume Next
        Dim frmRegBild As frmEpicrisis
        Dim frmRegBild3 As frmEpicrisis
        Dim frmHenv As HenvNy

        MainOpus.GLBLong = 0
        Select Case GrpCode
            Case 22803
                frmRegBild = New frmEpicrisis
                frmRegBild.screenLeft = Me.Left
                frmRegBild.screenTop = Me.Top
                frmRegBild.oKode = 22803
                frmRegBild.ShowDialog()
                frmRegBild = Nothing

                If MainOpus.GLBLong > 0 Then
                    Lagre(0)
                End If
                Me.Close()

            Case 22806
                frmRegBild3 = New frmEpicrisis
                frmRegBild3.screenLeft = Me.Left
                frmRegBild3.screenTop = Me.Top
                frmRegBild3.oKode = 22806 'legger inn kode
                frmRegBild3.ShowDialog()
                frmRegBild3 = Nothing

                If MainOpus.GLBLong > 0 Then
                    Lagre(0)
                End If
                Me.Close()

            Case 27000   'Parodontaltabellen
                PerformanceLogger.Instance.FeatureStarted("Periodontic chart - show", "pbRegbilde_Click")
                If modPerio.StartPerio(False, 0, Me, False, True, False, Nothing) = True Then
                    Me.Close()
                End If


            Case 22100
                MainOpus.GLBString = ""
                frmHenv = New HenvNy()
                frmHenv.ShowDialog()
                frmHenv = Nothing
                If MainOpus.GLBString <> "" Then
                    tTekst.Text = MainOpus.GLBString
                End If
                'Lagre direkte
                OKPB_Click(Me.OKPB, New System.EventArgs())
            Case 32100
                MainOpus.GLBString = ""
                Dim frmTech As New frm_Tekniker()
                frmTech.ShowDialog()

                If Len(MainOpus.GLBString) > 0 Then
                    tTekst.Text = MainOpus.GLBString
                End If
                'Lagre direkte
                OKPB_Click(Me.OKPB, New System.EventArgs())
            Case 12200
                frm_KjeveOrt.DefInstance.kode = GrpCode
                frm_KjeveOrt.DefInstance.oID = 2 ' Forhåndslagring
                frm_KjeveOrt.DefInstance.ShowDialog()
                frm_KjeveOrt.DefInstance = Nothing
                If MainOpus.GLBLong > 0 Then
                    Lagre(0)
                End If
                Me.Close()

            Case 29210
                StartKjeveOrt(GrpCode, 0)

            Case 29220
                StartKjeveOrt(GrpCode, 1)

            Case 29230
                StartKjeveOrt(GrpCode, 2)

            Case 29240
                StartKjeveOrt(GrpCode, 3)

            Case 29250
                StartKjeveOrt(GrpCode, 4)

            Case 29270
                StartKjeveOrt(GrpCode, 6)

            Case 29399 'Tannbehandlingsregister
                MainOpus.GLBString = ""
                frmHenv = New HenvNy
                frmHenv.ExBrev = True
                frmHenv.oKode = GrpCode
                frmHenv.ShowDialog()
                frmHenv = Nothing
                If MainOpus.GLBString <> "" Then
                    tTekst.Text = MainOpus.GLBString
                End If
                'Lagre direkte
                OKPB_Click(Me.OKPB, New System.EventArgs())

			Case 29260 'tannkjøtt registrering - denne ligger på en egen form
		End Select
    End Sub

    Private Sub pbTimetakster_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            If GrpMain = "D" Then
                'Brukes diagnmosekodene ?
                MainOpus.GLBString = ""
                MainOpus.GLBString2 = ""
                Dim fDiagnose As New frm_VelgDiagnose
                fDiagnose.FormType = FormType.Diagnosis
                fDiagnose.ShowDialog()
                If MainOpus.GLBString <> "" And MainOpus.GLBString2 <> "" Then
                    tTekst.Text = MainOpus.GLBString
                    TakstVerdiL.Text = MainOpus.GLBString2
                End If
                MainOpus.GLBString = ""
                MainOpus.GLBString2 = ""
            Else
                Dim frmPrice As New frmTimepriser
                frmPrice.ShowDialog()
                SettTimepriser()
            End If
        Catch exc As Exception
            ErrMod.VisErr(Me, exc, "frmJrLinje.pbTimetakster_Click")
        End Try
    End Sub

    Private Sub tBel_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If Not bSaveMode Then dblMaxRate = 0
        If txtMoms.Visible Then setMoms()

        Select Case UpgradeSupport.OpusLang
            Case 0
                If Not IsNothing(dgvTreatments.CurrentRow) Then
                    If (Journal.DefInstance(200, 200).flashOn And JOURNAL1.DoLynet(GrpCode) Or Not Treatment = Nothing) And
                         (GrpMain = "P" Or GrpMain = "U") AndAlso cboDekning.SelectedIndex > 0 Then
                        SettNoNavPriser()
                    End If
                    If Not bSaveMode Then
                        SettNoNavPriser()
                    End If
                End If

            Case 1

            Case 2
                If Not bCalculating Then
                    bCalculating = True
                    Dim dblPatient As Double
                    txtPat.Text = ""
                    If IsNumeric(Trim(tBel.Text)) Then
                        dblPatient = tBel.Text
                    ElseIf Trim(tBel.Text) = "" Then
                        dblPatient = 0.0#
                    End If

                    If IsNumeric(txtDKSFU.Text) Then
                        dblPatient = dblPatient - txtDKSFU.Text
                    ElseIf txtDKSFU.Text = "" Then
                        dblPatient = dblPatient
                    End If

                    If dblPatient Then
                        txtPat.Text = dblPatient
                    ElseIf Trim(tBel.Text) = "0" Then
                        txtPat.Text = "0"
                    End If

                    If Not IsNothing(dgvTreatments.CurrentRow) Then
                        If Not bSaveMode Then SettDkPriser()
                    End If
                    bCalculating = False
                End If

            Case 3
                If Not IsNothing(dgvTreatments.CurrentRow) AndAlso Not bSaveMode Then
                    If tBel.Text = "-" Then Exit Sub
                    If IsNumeric(tBel.Text) Then
                        SettFiPriser(CDbl(tBel.Text))
                    Else

                        If tBel.Text <> "" Then
                            tBel.Text = 0
                            SettFiPriser(CDbl(tBel.Text))
                            tBel.Focus()
                            selText(tBel)
                        Else
                            SettFiPriser(0)
                        End If
                    End If
                End If

            Case 4
                If txtInternalCode.Text <> "" Then
                    If Not bSaveMode Then
                        If IsNumeric(tBel.Text) Then
                            SettIsPriser(CDbl(tBel.Text))
                        Else
                            If tBel.Text <> "" And tBel.Text <> "-" Then
                                tBel.Text = 0
                                SettIsPriser(CDbl(tBel.Text))
                                tBel.Focus()
                                selText(tBel)
                            Else
                                SettIsPriser(0)
                            End If
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Binds ten pick lists to the tables of one DataSet fetched for GrpCode, sets their captions,
    ''' and then hides article, date, batch and manufacturer columns according to setting 216. The
    ''' parameters are only changed in place and never replaced, so ByRef is not needed for the
    ''' caller to see the changes. Every column key used below must match a column the service
    ''' returns in that table.
    ''' </summary>
    Private Sub GetMaterialDropdown(ByRef materialDropDown As UltraDropDown, ByRef linerDropDown As UltraDropDown, ByRef bondingDropDown As UltraDropDown, ByRef etchDropDown As UltraDropDown, ByRef measurementDropDown As UltraDropDown, ByRef cementDropDown As UltraDropDown, ByRef colorDropDown As UltraDropDown, ByRef systemDropDown As UltraDropDown, ByRef irrigationDropDown As UltraDropDown, ByRef topFillingDropDown As UltraDropDown)
        Dim ds As DataSet
        ' One service call fills all ten tables. Each DataSource below takes its table by name, so
        ' a table renamed on the service side leaves that dropdown without data.
        ds = OPUS.Global.OpusGlobal.Instance.MainWebService.GetMaterialLinerByOCode(CInt(GrpCode))

        ' Each dropdown gets its DataSource before its Bands(0).Columns are used, because those
        ' columns come from the bound table. Keep this order when adding a list.
        materialDropDown.DataSource = ds.Tables("Material")
        materialDropDown.DisplayMember = "MaterialName"
        materialDropDown.ValueMember = "MaterialGUID"
        ' MaterialGUID is hidden, but it is still the ValueMember, so it remains the value stored
        ' for a pick. Hiding a column does not change what is saved.
        materialDropDown.DisplayLayout.Bands(0).Columns("TS_Material").Hidden = True
        materialDropDown.DisplayLayout.Bands(0).Columns("PrintoutText").Hidden = True
        materialDropDown.DisplayLayout.Bands(0).Columns("TreatmentCode_ID").Hidden = True
        materialDropDown.DisplayLayout.Bands(0).Columns("MaterialGUID").Hidden = True
        materialDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Header.Caption = UpgradeSupport.LoadResString("strMatArticleIDHeader")
        materialDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Header.Caption = UpgradeSupport.LoadResString("strMatArticleNumberHeader")
        materialDropDown.DisplayLayout.Bands(0).Columns("MaterialName").Header.Caption = UpgradeSupport.LoadResString("strMaterialHeader")
        materialDropDown.DisplayLayout.Bands(0).Columns("BatchID").Header.Caption = UpgradeSupport.LoadResString("strMatBatchIDHeader")
        materialDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Header.Caption = UpgradeSupport.LoadResString("strMatManufacturer")
        materialDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialOpusRegDateHeader
        materialDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialManufacturingDateHeader
        materialDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialExpireDateHeader

        ' Bonding, etch, liner and cement below follow the same pattern as material: they hide the
        ' same four columns and use the same shared captions, and only the name column and key
        ' column differ.
        bondingDropDown.DataSource = ds.Tables("Bonding")
        bondingDropDown.DisplayMember = "BondingName"
        bondingDropDown.ValueMember = "BondingGUID"
        bondingDropDown.DisplayLayout.Bands(0).Columns("TS_Bonding").Hidden = True
        bondingDropDown.DisplayLayout.Bands(0).Columns("PrintoutText").Hidden = True
        bondingDropDown.DisplayLayout.Bands(0).Columns("TreatmentCode_ID").Hidden = True
        bondingDropDown.DisplayLayout.Bands(0).Columns("BondingGUID").Hidden = True
        bondingDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Header.Caption = UpgradeSupport.LoadResString("strMatArticleIDHeader")
        bondingDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Header.Caption = UpgradeSupport.LoadResString("strMatArticleNumberHeader")
        bondingDropDown.DisplayLayout.Bands(0).Columns("BondingName").Header.Caption = UpgradeSupport.LoadResString("strBondingHeader")
        bondingDropDown.DisplayLayout.Bands(0).Columns("BatchID").Header.Caption = UpgradeSupport.LoadResString("strMatBatchIDHeader")
        bondingDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Header.Caption = UpgradeSupport.LoadResString("strMatManufacturer")
        bondingDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialOpusRegDateHeader
        bondingDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialManufacturingDateHeader
        bondingDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialExpireDateHeader

        etchDropDown.DataSource = ds.Tables("Etch")
        etchDropDown.DisplayMember = "EtchName"
        etchDropDown.ValueMember = "EtchGUID"
        etchDropDown.DisplayLayout.Bands(0).Columns("TS_Etch").Hidden = True
        etchDropDown.DisplayLayout.Bands(0).Columns("PrintoutText").Hidden = True
        etchDropDown.DisplayLayout.Bands(0).Columns("TreatmentCode_ID").Hidden = True
        etchDropDown.DisplayLayout.Bands(0).Columns("EtchGUID").Hidden = True
        etchDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Header.Caption = UpgradeSupport.LoadResString("strMatArticleIDHeader")
        etchDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Header.Caption = UpgradeSupport.LoadResString("strMatArticleNumberHeader")
        etchDropDown.DisplayLayout.Bands(0).Columns("EtchName").Header.Caption = UpgradeSupport.LoadResString("strEtchHeader")
        etchDropDown.DisplayLayout.Bands(0).Columns("BatchID").Header.Caption = UpgradeSupport.LoadResString("strMatBatchIDHeader")
        etchDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Header.Caption = UpgradeSupport.LoadResString("strMatManufacturer")
        etchDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialOpusRegDateHeader
        etchDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialManufacturingDateHeader
        etchDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialExpireDateHeader

        linerDropDown.DataSource = ds.Tables("Liner")
        linerDropDown.DisplayMember = "LinerName"
        linerDropDown.ValueMember = "LinerGUID"
        linerDropDown.DisplayLayout.Bands(0).Columns("TS_Liner").Hidden = True
        linerDropDown.DisplayLayout.Bands(0).Columns("PrintoutText").Hidden = True
        linerDropDown.DisplayLayout.Bands(0).Columns("TreatmentCode_ID").Hidden = True
        linerDropDown.DisplayLayout.Bands(0).Columns("LinerGUID").Hidden = True
        linerDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Header.Caption = UpgradeSupport.LoadResString("strMatArticleIDHeader")
        linerDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Header.Caption = UpgradeSupport.LoadResString("strMatArticleNumberHeader")
        linerDropDown.DisplayLayout.Bands(0).Columns("LinerName").Header.Caption = UpgradeSupport.LoadResString("strLinerHeader")
        linerDropDown.DisplayLayout.Bands(0).Columns("BatchID").Header.Caption = UpgradeSupport.LoadResString("strMatBatchIDHeader")
        linerDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Header.Caption = UpgradeSupport.LoadResString("strMatManufacturer")
        linerDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialOpusRegDateHeader
        linerDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialManufacturingDateHeader
        linerDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialExpireDateHeader

        cementDropDown.DataSource = ds.Tables("Cement")
        cementDropDown.DisplayMember = "CementName"
        cementDropDown.ValueMember = "CementGUID"
        cementDropDown.DisplayLayout.Bands(0).Columns("TS_Cement").Hidden = True
        cementDropDown.DisplayLayout.Bands(0).Columns("PrintoutText").Hidden = True
        cementDropDown.DisplayLayout.Bands(0).Columns("TreatmentCode_ID").Hidden = True
        cementDropDown.DisplayLayout.Bands(0).Columns("CementGUID").Hidden = True
        cementDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Header.Caption = UpgradeSupport.LoadResString("strMatArticleIDHeader")
        cementDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Header.Caption = UpgradeSupport.LoadResString("strMatArticleNumberHeader")
        cementDropDown.DisplayLayout.Bands(0).Columns("CementName").Header.Caption = UpgradeSupport.LoadResString("strCementHeader")
        cementDropDown.DisplayLayout.Bands(0).Columns("BatchID").Header.Caption = UpgradeSupport.LoadResString("strMatBatchIDHeader")
        cementDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Header.Caption = UpgradeSupport.LoadResString("strMatManufacturer")
        cementDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialOpusRegDateHeader
        cementDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialManufacturingDateHeader
        cementDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialExpireDateHeader

        ' Colour uses an ID rather than a GUID as its value and has no article, batch or date
        ' columns. For that reason the setting-driven hiding further down never touches this
        ' dropdown.
        colorDropDown.DataSource = ds.Tables("TreatmentColour")
        colorDropDown.DisplayMember = "ColourName"
        colorDropDown.ValueMember = "TreatmentColourID"
        colorDropDown.DisplayLayout.Bands(0).Columns("TreatmentColourID").Hidden = True
        colorDropDown.DisplayLayout.Bands(0).Columns("TS_TreatmentColour").Hidden = True
        colorDropDown.DisplayLayout.Bands(0).Columns("PrintoutText").Hidden = True
        colorDropDown.DisplayLayout.Bands(0).Columns("ColourCode").Header.Caption = UpgradeSupport.LoadResString("strColourCodeHeader")
        colorDropDown.DisplayLayout.Bands(0).Columns("ColourName").Header.Caption = UpgradeSupport.LoadResString("strColourNameHeader")

        ' Measurement only binds and hides its ID column. It gets no captions and is not affected
        ' by setting 216.
        measurementDropDown.DataSource = ds.Tables("Measurement")
        measurementDropDown.DisplayMember = "MeasurementName"
        measurementDropDown.ValueMember = "MeasurementID"
        measurementDropDown.DisplayLayout.Bands(0).Columns("MeasurementID").Hidden = True

        ' The name column here uses the general material caption, and irrigation and top filling
        ' do the same. Only material, bonding, etch, liner and cement have their own caption keys.
        systemDropDown.DataSource = ds.Tables("System")
        systemDropDown.DisplayMember = "SystemName"
        systemDropDown.ValueMember = "SystemGUID"
        systemDropDown.DisplayLayout.Bands(0).Columns("TS_System").Hidden = True
        systemDropDown.DisplayLayout.Bands(0).Columns("PrintoutText").Hidden = True
        systemDropDown.DisplayLayout.Bands(0).Columns("TreatmentCode_ID").Hidden = True
        systemDropDown.DisplayLayout.Bands(0).Columns("SystemGUID").Hidden = True
        systemDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Header.Caption = UpgradeSupport.LoadResString("strMatArticleIDHeader")
        systemDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Header.Caption = UpgradeSupport.LoadResString("strMatArticleNumberHeader")
        systemDropDown.DisplayLayout.Bands(0).Columns("SystemName").Header.Caption = UpgradeSupport.LoadResString("strMaterialHeader")
        systemDropDown.DisplayLayout.Bands(0).Columns("BatchID").Header.Caption = UpgradeSupport.LoadResString("strMatBatchIDHeader")
        systemDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Header.Caption = UpgradeSupport.LoadResString("strMatManufacturer")
        systemDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialOpusRegDateHeader
        systemDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialManufacturingDateHeader
        systemDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialExpireDateHeader

        irrigationDropDown.DataSource = ds.Tables("Irrigation")
        irrigationDropDown.DisplayMember = "IrrigationName"
        irrigationDropDown.ValueMember = "IrrigationGUID"
        irrigationDropDown.DisplayLayout.Bands(0).Columns("TS_Irrigation").Hidden = True
        irrigationDropDown.DisplayLayout.Bands(0).Columns("PrintoutText").Hidden = True
        irrigationDropDown.DisplayLayout.Bands(0).Columns("TreatmentCode_ID").Hidden = True
        irrigationDropDown.DisplayLayout.Bands(0).Columns("IrrigationGUID").Hidden = True
        irrigationDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Header.Caption = UpgradeSupport.LoadResString("strMatArticleIDHeader")
        irrigationDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Header.Caption = UpgradeSupport.LoadResString("strMatArticleNumberHeader")
        irrigationDropDown.DisplayLayout.Bands(0).Columns("IrrigationName").Header.Caption = UpgradeSupport.LoadResString("strMaterialHeader")
        irrigationDropDown.DisplayLayout.Bands(0).Columns("BatchID").Header.Caption = UpgradeSupport.LoadResString("strMatBatchIDHeader")
        irrigationDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Header.Caption = UpgradeSupport.LoadResString("strMatManufacturer")
        irrigationDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialOpusRegDateHeader
        irrigationDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialManufacturingDateHeader
        irrigationDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialExpireDateHeader

        topFillingDropDown.DataSource = ds.Tables("TopFilling")
        topFillingDropDown.DisplayMember = "TopFillingName"
        topFillingDropDown.ValueMember = "TopFillingGUID"
        topFillingDropDown.DisplayLayout.Bands(0).Columns("TS_TopFilling").Hidden = True
        topFillingDropDown.DisplayLayout.Bands(0).Columns("PrintoutText").Hidden = True
        topFillingDropDown.DisplayLayout.Bands(0).Columns("TreatmentCode_ID").Hidden = True
        topFillingDropDown.DisplayLayout.Bands(0).Columns("TopFillingGUID").Hidden = True
        topFillingDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Header.Caption = UpgradeSupport.LoadResString("strMatArticleIDHeader")
        topFillingDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Header.Caption = UpgradeSupport.LoadResString("strMatArticleNumberHeader")
        topFillingDropDown.DisplayLayout.Bands(0).Columns("TopFillingName").Header.Caption = UpgradeSupport.LoadResString("strMaterialHeader")
        topFillingDropDown.DisplayLayout.Bands(0).Columns("BatchID").Header.Caption = UpgradeSupport.LoadResString("strMatBatchIDHeader")
        topFillingDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Header.Caption = UpgradeSupport.LoadResString("strMatManufacturer")
        topFillingDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialOpusRegDateHeader
        topFillingDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialManufacturingDateHeader
        topFillingDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialExpireDateHeader


        Dim objFieldList As Object
        ' Setting 216 is read per active business as a system setting. Its value is a bit mask
        ' with one bit per optional column, used in the checks below.
        objFieldList = OpusGlobal.Instance.MainWebService.GetRegSetting(CType(OpusGlobal.Instance.ActiveBusiness, Actor).ActorID, 216, OPUS.Main.SettingType.System)
        Dim fields As Integer

        ' When no setting comes back, the default 142 = 128 + 8 + 4 + 2 applies. That shows
        ' Manufacturer, OpusRegDate, ArticleName and ArticleNumber. It hides ArticleID (1),
        ' ManufacturingDate (16), ExpireDate (32) and BatchID (64).
        If objFieldList = Nothing Then
            fields = 142 'Om registreringen saknas, ta 142
        Else
            ' Integer.Parse throws a FormatException if the stored value is not a whole number.
            ' Nothing here catches it, so the exception leaves this method after all the dropdowns
            ' have already been bound and captioned.
            fields = Integer.Parse(objFieldList.ToString)
        End If

        ' A cleared bit hides the column in all eight article-type dropdowns. A set bit changes
        ' nothing, so a column hidden earlier stays hidden, and this block can never make a column
        ' visible. For example, 255 leaves all eight columns as bound, and 0 hides all of them.
        ' Bits above 128 are not checked.
        If (fields And 1) = 0 Then
            materialDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Hidden = True
            bondingDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Hidden = True
            etchDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Hidden = True
            linerDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Hidden = True
            cementDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Hidden = True
            systemDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Hidden = True
            irrigationDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Hidden = True
            topFillingDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Hidden = True
        End If
        If (fields And 2) = 0 Then
            materialDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Hidden = True
            bondingDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Hidden = True
            etchDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Hidden = True
            linerDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Hidden = True
            cementDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Hidden = True
            systemDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Hidden = True
            irrigationDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Hidden = True
            topFillingDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Hidden = True
        End If
        ' ArticleName gets no caption above, so when bit 4 is set it keeps the caption the grid
        ' gave it. This column must also exist in all eight tables, even though nothing else in
        ' this method refers to it.
        If (fields And 4) = 0 Then
            materialDropDown.DisplayLayout.Bands(0).Columns("ArticleName").Hidden = True
            bondingDropDown.DisplayLayout.Bands(0).Columns("ArticleName").Hidden = True
            etchDropDown.DisplayLayout.Bands(0).Columns("ArticleName").Hidden = True
            linerDropDown.DisplayLayout.Bands(0).Columns("ArticleName").Hidden = True
            cementDropDown.DisplayLayout.Bands(0).Columns("ArticleName").Hidden = True
            systemDropDown.DisplayLayout.Bands(0).Columns("ArticleName").Hidden = True
            irrigationDropDown.DisplayLayout.Bands(0).Columns("ArticleName").Hidden = True
            topFillingDropDown.DisplayLayout.Bands(0).Columns("ArticleName").Hidden = True
        End If
        ' Bits 8, 16 and 32 control the three date columns separately. A practice can therefore
        ' show the expiry date without showing the registration date or the manufacturing date.
        If (fields And 8) = 0 Then
            materialDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Hidden = True
            bondingDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Hidden = True
            etchDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Hidden = True
            linerDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Hidden = True
            cementDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Hidden = True
            systemDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Hidden = True
            irrigationDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Hidden = True
            topFillingDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Hidden = True
        End If
        If (fields And 16) = 0 Then
            materialDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Hidden = True
            bondingDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Hidden = True
            etchDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Hidden = True
            linerDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Hidden = True
            cementDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Hidden = True
            systemDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Hidden = True
            irrigationDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Hidden = True
            topFillingDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Hidden = True
        End If
        If (fields And 32) = 0 Then
            materialDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Hidden = True
            bondingDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Hidden = True
            etchDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Hidden = True
            linerDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Hidden = True
            cementDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Hidden = True
            systemDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Hidden = True
            irrigationDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Hidden = True
            topFillingDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Hidden = True
        End If
        ' BatchID is bit 64, which comes after the dates and not next to the other article fields.
        ' A new column should take the next free bit, 256, so that stored settings keep their
        ' meaning.
        If (fields And 64) = 0 Then
            materialDropDown.DisplayLayout.Bands(0).Columns("BatchID").Hidden = True
            bondingDropDown.DisplayLayout.Bands(0).Columns("BatchID").Hidden = True
            etchDropDown.DisplayLayout.Bands(0).Columns("BatchID").Hidden = True
            linerDropDown.DisplayLayout.Bands(0).Columns("BatchID").Hidden = True
            cementDropDown.DisplayLayout.Bands(0).Columns("BatchID").Hidden = True
            systemDropDown.DisplayLayout.Bands(0).Columns("BatchID").Hidden = True
            irrigationDropDown.DisplayLayout.Bands(0).Columns("BatchID").Hidden = True
            topFillingDropDown.DisplayLayout.Bands(0).Columns("BatchID").Hidden = True
        End If
        If (fields And 128) = 0 Then
            materialDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Hidden = True
            bondingDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Hidden = True
            etchDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Hidden = True
            linerDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Hidden = True
            cementDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Hidden = True
            systemDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Hidden = True
            irrigationDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Hidden = True
            topFillingDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Hidden = True
        End If
    End Sub

    ''' <summary>
    ''' Fills the form from the price-list row of the treatment selected in dgvTreatments.
    ''' ClearFields runs first so nothing from an earlier choice is left behind. Nothing more is
    ''' filled when no grid row is current or no price-list row matches, and any exception is
    ''' reported through VisErr instead of being raised.
    ''' </summary>
    Private Sub SettAvListe()
        Try
            ClearFields()

            If Not IsNothing(dgvTreatments.CurrentRow) Then
                TakstVerdiL.Text = ""
                Dim aRows() As Data.DataRow
                ' Column 0 of dgvTreatments holds the treatment GUID, and only the first matching
                ' price-list row is used.
                aRows = _priceListData.Tables(0).Select("TreatmentGUID = '" & dgvTreatments(0, dgvTreatments.CurrentRow.Index).Value.ToString & "'")
                ' Stays False when no price-list row has this GUID, and everything below is then
                ' skipped.
                _rowSelected = aRows.Length > 0

                If _rowSelected Then
                    _selectedRow = aRows(0)
                    Dim iCol As Integer
                    Dim sAmount As String
                    Dim intMeasurement As Integer
                    Dim eventval As Short
                    Dim guidMaterial As System.Guid
                    Dim guidBonding As System.Guid
                    Dim guidEtch As System.Guid
                    Dim guidLiner As System.Guid
                    Dim guidCement As System.Guid
                    Dim guidSystem As System.Guid
                    Dim guidIrrigation As System.Guid
                    Dim guidTopFilling As System.Guid
                    If grdTTekst.Visible Then
                        iCol = 0 'Farge kolonne
                        sAmount = ""
                        intMeasurement = 0
                        ' A DBNull column leaves its variable at its default (Guid.Empty, 0 or
                        ' ""), and the checks below treat that default as "not set" and leave the
                        ' cell empty. A stored colour or measurement of 0 is therefore handled the
                        ' same as null.
                        If Not IsDBNull(_selectedRow("Material_GUID")) Then
                            guidMaterial = _selectedRow("Material_GUID")
                        End If
                        If Not IsDBNull(_selectedRow("Bonding_GUID")) Then
                            guidBonding = _selectedRow("Bonding_GUID")
                        End If
                        If Not IsDBNull(_selectedRow("Etch_GUID")) Then
                            guidEtch = _selectedRow("Etch_GUID")
                        End If
                        If Not IsDBNull(_selectedRow("Liner_GUID")) Then
                            guidLiner = _selectedRow("Liner_GUID")
                        End If
                        If Not IsDBNull(_selectedRow("Cement_GUID")) Then
                            guidCement = _selectedRow("Cement_GUID")
                        End If
                        If Not IsDBNull(_selectedRow("System_GUID")) Then
                            guidSystem = _selectedRow("System_GUID")
                        End If
                        If Not IsDBNull(_selectedRow("Irrigation_GUID")) Then
                            guidIrrigation = _selectedRow("Irrigation_GUID")
                        End If
                        If Not IsDBNull(_selectedRow("TopFilling_GUID")) Then
                            guidTopFilling = _selectedRow("TopFilling_GUID")
                        End If
                        If Not IsDBNull(_selectedRow("TreatmentColour_ID")) Then
                            iCol = _selectedRow("TreatmentColour_ID")
                        End If
                        If Not IsDBNull(_selectedRow("Amount")) Then
                            sAmount = _selectedRow("Amount")
                        End If
                        If Not IsDBNull(_selectedRow("Measurement_ID")) Then
                            intMeasurement = _selectedRow("Measurement_ID")
                        End If
                        ' Clears every row without a prompt, so after AddNew the grid holds
                        ' exactly one row and Rows(0) is that new row.
                        Do While grdTTekst.Rows.Count > 0
                            grdTTekst.Rows(0).Delete(False)
                        Loop
                        grdTTekst.Rows.Band.AddNew()
                        ' Comparing a Guid with Nothing compares it with Guid.Empty.
                        If guidMaterial <> Nothing Then
                            grdTTekst.Rows(0).Cells("Material").Value = guidMaterial
                        End If
                        If guidBonding <> Nothing Then
                            grdTTekst.Rows(0).Cells("Bonding").Value = guidBonding
                        End If
                        If guidEtch <> Nothing Then
                            grdTTekst.Rows(0).Cells("Etch").Value = guidEtch
                        End If
                        If guidLiner <> Nothing Then
                            grdTTekst.Rows(0).Cells("Liner").Value = guidLiner
                        End If
                        If guidCement <> Nothing Then
                            grdTTekst.Rows(0).Cells("Cement").Value = guidCement
                        End If
                        If guidSystem <> Nothing Then
                            grdTTekst.Rows(0).Cells("System").Value = guidSystem
                        End If
                        If guidIrrigation <> Nothing Then
                            grdTTekst.Rows(0).Cells("Irrigation").Value = guidIrrigation
                        End If
                        If guidTopFilling <> Nothing Then
                            grdTTekst.Rows(0).Cells("TopFilling").Value = guidTopFilling
                        End If
                        If iCol <> 0 Then
                            grdTTekst.Rows(0).Cells("Color").Value = iCol
                        End If
                        If sAmount <> "" Then
                            grdTTekst.Rows(0).Cells("Amount").Value = sAmount
                        End If
                        If intMeasurement <> 0 Then
                            grdTTekst.Rows(0).Cells("Measurement").Value = intMeasurement
                        End If
                    End If

                    ' EventValue is a bit-flag set, and a DBNull value gives "" here, which means
                    ' no flags. The same bit drives different check boxes depending on GrpMain and
                    ' GrpCode. For example, 34 (32 + 2) in group 24000 checks chk(1) and chk(2)
                    ' and clears chk(0).
                    If _selectedRow("EventValue").ToString = "" Then
                        eventval = 0
                    Else
                        eventval = _selectedRow("EventValue")
                    End If

                    If GrpMain = "U" Then 'Utleveringer
                        ' With Utg1 = 4 in group 25200 only bit 2 is applied. Other check boxes
                        ' keep their current state.
                        If objNet.Utg1 = 4 AndAlso GrpCode = 25200 Then
                            If (eventval And 2) <> 0 Then
                                chk(1).CheckState = 1
                            Else
                                chk(1).CheckState = 0
                            End If
                        End If
                        If GrpCode = 24000 Then
                            If (eventval And 1) <> 0 Then
                                chk(0).CheckState = 1
                            Else
                                chk(0).CheckState = 0
                            End If
                            If (eventval And 2) <> 0 Then
                                chk(1).CheckState = 1
                            Else
                                chk(1).CheckState = 0
                            End If
                            If (eventval And 32) <> 0 Then
                                chk(2).CheckState = 1
                            Else
                                chk(2).CheckState = 0
                            End If
                            ' Bit 256 drives chk(3) only for Utg1 values 1, 2, 5 and 6. Otherwise
                            ' chk(3) is left as it is.
                            If objNet.Utg1 = 5 Or objNet.Utg1 = 6 Or objNet.Utg1 = 2 Or objNet.Utg1 = 1 Then
                                If (eventval And 256) <> 0 Then
                                    chk(3).CheckState = 1
                                Else
                                    chk(3).CheckState = 0
                                End If
                            End If
                        ElseIf GrpCode = 25500 Or GrpCode = 29330 Then
                            If (eventval And 4) <> 0 Then
                                chk(2).CheckState = 1
                            Else
                                chk(2).CheckState = 0
                            End If
                            If (eventval And 8) <> 0 Then
                                chk(1).CheckState = 1
                            Else
                                chk(1).CheckState = 0
                            End If
                            ' chk(0) is cleared first and then checked when either bit 16 or bit
                            ' 32 is set, so 16, 32 and 48 all check it.
                            chk(0).CheckState = 0
                            If (eventval And 16) <> 0 Then
                                chk(0).CheckState = 1
                            End If
                            If (eventval And 32) <> 0 Then
                                chk(0).CheckState = 1
                            End If
                        ElseIf GrpCode = 25000 Or GrpCode = 27000 Then
                            If (eventval And 2) <> 0 Then
                                chk(1).CheckState = 1
                            Else
                                chk(1).CheckState = 0
                            End If
                            If GrpCode = 25000 Then
                                ' With no tooth chosen, chk(2) is disabled and cleared even when
                                ' bit 128 is set, and message 9478 is shown instead.
                                If TnValgt = False Then
                                    chk(2).Enabled = False
                                    chk(2).CheckState = 0
                                    If (eventval And 128) <> 0 Then
                                        MessageBox.Show(LoadResString(9478), "", MessageBoxButtons.OK)
                                    End If
                                Else
                                    chk(2).Enabled = True
                                    If (eventval And 128) <> 0 Then
                                        chk(2).CheckState = 1
                                    Else
                                        chk(2).CheckState = 0
                                    End If
                                End If
                                If (eventval And 2048) <> 0 Then
                                    chk(3).CheckState = 1
                                Else
                                    chk(3).CheckState = 0
                                End If
                            End If

                        ElseIf GrpCode = 24300 Then
                            ' The box gets the subscription text and is shown only when bit 512 is
                            ' set.
                            If ((eventval And 512) <> 0) Then
                                _chk_0.Text = LoadResString("strCreateSubscription")
                                _chk_0.Visible = True
                            End If

                        End If

                        ' chkJournalFinished is made visible here only for group "U", and bit 1024
                        ' sets its state.
                        chkJournalFinished.Visible = True
                        If (eventval And 1024) <> 0 Then
                            chkJournalFinished.CheckState = System.Windows.Forms.CheckState.Checked
                        Else
                            chkJournalFinished.CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If

                    ElseIf GrpMain = "P" Then
                        If (GrpCode = 25000 Or GrpCode = 27000) Then
                            If GrpCode = 25000 Then
                                If TnValgt = False Then
                                    chk(2).Enabled = False
                                    chk(2).CheckState = 0
                                    If (eventval And 128) <> 0 Then
                                        MessageBox.Show(LoadResString(9478), "", MessageBoxButtons.OK)
                                    End If
                                Else
                                    chk(2).Enabled = True
                                    If (eventval And 128) <> 0 Then
                                        chk(2).CheckState = 1
                                    Else
                                        chk(2).CheckState = 0
                                    End If
                                End If

                            End If
                        End If
                        If objNet.Utg1 = 5 Or objNet.Utg1 = 6 Or objNet.Utg1 = 2 Or objNet.Utg1 = 1 Then
                            If (eventval And 256) <> 0 Then
                                chk(3).CheckState = 1
                            Else
                                chk(3).CheckState = 0
                            End If
                        End If

                    ElseIf GrpMain = "D" Then
                        ' Bit 64 drives chk(0) for every "D" group. Bit 128 drives chk(1) only for
                        ' codes 11000 through 11006.
                        If (eventval And 64) <> 0 Then
                            chk(0).CheckState = 1
                        Else
                            chk(0).CheckState = 0
                        End If
                        If GrpCode = 11000 Then
                            If (eventval And 128) <> 0 Then
                                chk(1).CheckState = 1
                            Else
                                chk(1).CheckState = 0
                            End If
                        End If
                        If GrpCode >= 11001 And GrpCode <= 11006 Then
                            If (eventval And 128) <> 0 Then
                                chk(1).CheckState = 1
                            Else
                                chk(1).CheckState = 0
                            End If
                        End If

                    End If

                    txtInternalCode.Text = DataKonv.IkkeNull(_selectedRow("InternalCode"))

                    txtTerapi.Text = ""
                    ' tTekst_Enter later snapshots this text into _tempText, and tTekst_KeyDown
                    ' keeps that part from being deleted.
                    tTekst.Text = _selectedRow("Text")
                    If GrpMain = "D" Then
                        ' An empty printout text becomes a single space rather than "".
                        If DataKonv.IkkeNull(_selectedRow("PrintoutText")) = "" Then
                            txtTerapi.Text = " "
                        Else
                            txtTerapi.Text = DataKonv.IkkeNull(_selectedRow("PrintoutText"))
                        End If
                    Else
                        If DataKonv.IkkeNull(_selectedRow("PrintoutText")) = "" Then
                            txtUtskTekst.Text = " "
                        Else
                            txtUtskTekst.Text = DataKonv.IkkeNull(_selectedRow("PrintoutText"))
                        End If
                    End If
                    txtUtskTekst.Text = DataKonv.IkkeNull(_selectedRow("PrintoutText"))
                    If GrpMain = "P" Or GrpMain = "U" Then 'Pasient/Utlevering
                        ' Prices must be set before the language block below, because that block
                        ' reads TakstVerdiL and tBel. For "D" the ICD-10 code goes into
                        ' TakstVerdiL in place of a rate value.
                        SettPriser()
                    ElseIf GrpMain = "D" Then 'Diagnose
                        If Not IsDBNull(_selectedRow("ICD10CODE")) Then
                            TakstVerdiL.Text = _selectedRow("ICD10CODE")
                        Else
                            TakstVerdiL.Text = ""
                        End If
                    End If

                    Select Case OpusLang
                        Case SupportedLanguages.sv_SE, SupportedLanguages.en_GB
                            ShowJaw()
                        Case SupportedLanguages.da_DK
                            ' For the subsidy types SG1SG2, Sg2, BUT and Omsorg, with option 1, 3
                            ' or 4 chosen, the amount fields can be edited only when the rate
                            ' number is a free-rate number. All other combinations leave them
                            ' editable. Val("") gives 0 when TakstVerdiL is empty.
                            Select Case _selectedRow("InsuranceType")
                                Case modDansk.OpusDKSG.SG1SG2, modDansk.OpusDKSG.Sg2, modDansk.OpusDKSG.BUT, modDansk.OpusDKSG.Omsorg
                                    ' Select Case True takes the first listed option that is
                                    ' checked.
                                    Select Case True
                                        Case optDKSS(1).Checked, optDKSS(3).Checked, optDKSS(4).Checked
                                            optPriceType2.Text = LoadResString(3237)
                                            If DKIsFreeRateNo(Val(TakstVerdiL.Text)) Then
                                                DKMakeVisible(True)
                                                tBel.ReadOnly = False
                                                txtPat.ReadOnly = False
                                            Else
                                                DKMakeVisible(False)
                                                tBel.ReadOnly = True
                                                txtPat.ReadOnly = True
                                            End If
                                        Case Else
                                            DKMakeVisible(True)
                                            optPriceType2.Text = LoadResString(3175)
                                            tBel.ReadOnly = False
                                            txtPat.ReadOnly = False
                                    End Select
                                Case Else
                                    DKMakeVisible(True)
                                    optPriceType2.Text = LoadResString(3175)
                                    tBel.ReadOnly = False
                                    txtPat.ReadOnly = False
                            End Select
                        Case SupportedLanguages.fi_FI
                            Dim bXrayLabb As Boolean
                            ' An X-ray or lab rate is handled without excess, and only then are
                            ' the SF-number and examination-purpose groups shown.
                            bXrayLabb = IsXrayLabb((TakstVerdiL.Text))
                            If bXrayLabb Then
                                jrHandleInsurance = HandleMeasure.ExaminationNoExcess
                            Else
                                jrHandleInsurance = HandleMeasure.Normal
                            End If
                            hasSv3Connection = False
                            fraPrescrDate.Enabled = True
                            grpSfNumber.Enabled = True
                            grpSfNumber.Visible = bXrayLabb
                            grpExaminationPurpose.Enabled = True
                            grpExaminationPurpose.Visible = bXrayLabb
                            If ShowSv3ConnectGroupBox() Then
                                txtSv3Connection.Text = ""
                                grpSv3Finland.Visible = True
                            Else
                                grpSv3Finland.Visible = False
                            End If
                            ShowExaminationIntervalFrame()
                            ' A non-numeric, non-empty amount is reset to 0 and focused so the
                            ' user sees the correction. An empty amount is priced as 0.
                            If IsNumeric(tBel.Text) Then
                                SettFiPriser(CDbl(tBel.Text))
                            Else
                                If tBel.Text <> "" Then
                                    tBel.Text = 0
                                    SettFiPriser(CDbl(tBel.Text))
                                    tBel.Focus()
                                    selText(tBel)
                                Else
                                    SettFiPriser(0)
                                End If
                            End If

                    End Select

                    ShowDebit()
                    ShowSpecialist()

                End If
            End If

        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.SettAvListe")
        End Try
    End Sub
    ''' <summary>
    ''' Set all time price items.
    ''' </summary>
    Private Sub SettTimepriser()
        Try
            Dim rs As New ADODB.Recordset
            Dim sPriceText As String = ""
            Dim BIDTemp As Object
            Select Case OpusLang
                Case Norsk.OpusLanguage.NorwegianNorwegian
                    '15.05.06 
                    cboTimeDeb.Items.Clear()
                    rs.Open("Pris", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    If Not rs.EOF Then
                        Do While Not rs.EOF
                            BIDTemp = rs.Fields("BID").Value
                            ' Rows with BID 0 are offered alongside those for the current pubWID.
                            If BIDTemp = pubWID OrElse BIDTemp = 0 Then
                                ' Math.Max keeps the padding at zero or more for texts longer than
                                ' 35. Such texts are kept whole, so their price column shifts
                                ' right.
                                sPriceText = rs.Fields("Tekst").Value & Space(Math.Max(0, 35 - Len(rs.Fields("Tekst").Value))) & " " & _
                                    GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & rs.Fields("Timepris").Value
                                ' The item data holds the hourly price itself, not a row key.
                                cboTimeDeb.Items.Add(New VB6.ListBoxItem(sPriceText, rs.Fields("Timepris").Value))
                            End If
                            rs.MoveNext()
                        Loop
                    End If

                    If cboTimeDeb.Items.Count > 0 Then cboTimeDeb.SelectedIndex = 0

                    rs.Close()
                    rs = Nothing
                Case Else
                    lstHon.Items.Clear()
                    rs.Open("Pris", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                    If Not rs.EOF Then
                        Do While Not rs.EOF
                            BIDTemp = rs.Fields("BID").Value
                            If BIDTemp = pubWID OrElse BIDTemp = 0 Then
                                ' Texts are cut to 35 characters so the padding below is never
                                ' negative and the prices line up.
                                If Len(rs.Fields("Tekst").Value) > 35 Then
                                    sPriceText = Mid(rs.Fields("Tekst").Value, 1, 35)
                                Else
                                    sPriceText = IkkeNull(rs.Fields("Tekst").Value)
                                End If
                                sPriceText = sPriceText & Space(35 - Len(sPriceText)) & " " & GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & rs.Fields("Timepris").Value
                                lstHon.Items.Add(New VB6.ListBoxItem(sPriceText, rs.Fields("Timepris").Value))
                            End If
                            rs.MoveNext()
                        Loop
                    End If
                    If lstHon.Items.Count > 0 Then lstHon.SelectedIndex = 0
                    rs.Close()
                    rs = Nothing
            End Select
        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.SettTimepriser")
        End Try
    End Sub

    Public Sub Lagre(Optional ByRef lngGlobalID As Integer = 0)
        Try
            Dim i As Short
            Dim ID As Integer
            Dim CustomerChanged As Boolean

            ' These flags are cleared so that they reflect only the updates made by this save.
            _bwUpdated = False
            _opgUpdated = False
            _xrayUpdated = False
            _recDateUpdated = False
            _examDateUpdated = False
            bSaveMode = True

            ' And binds tighter than Or here, so this reads (flashOn And DoLynet(GrpCode)) Or a
            ' non-empty Treatment, and the whole of that must hold together with GrpMain "P" or
            ' "U". And and Or do not short-circuit, so DoLynet is always called.
            If (Journal.DefInstance.flashOn And DoLynet(GrpCode) Or Treatment <> Guid.Empty) And (GrpMain = "P" Or GrpMain = "U") Then
                If dgvTreatments.Rows.Count > 0 Then
                    dgvTreatments.Rows(0).Selected = True
                    SettAvListe()
                ElseIf tTekst.Text = "" Then
                    ' In flash mode, with no treatment rows and no text, nothing is saved and the
                    ' scheduler is not refreshed.
                    GoTo ExitSub
                End If
            End If

            If GrpCode = 12200 And GLBLong > 0 Then
                If OpusLang <> Norsk.OpusLanguage.Spanish Then
                    tTekst.Text = "Kjeveortopedisk registreringsskjema"
                    ID = GLBLong
                End If
                ' GLBLong is cleared even for Spanish, where it is not used as the ID, so a later
                ' save cannot pick it up.
                GLBLong = 0
            Else
                Select Case GrpCode
                    'Rensing av rotkanaler
                    Case 29400
                        ' This appends the channel text to tTekst before LagreRensing reads it.
                        SettRensing()
                        ' The question is asked only when a prognosis is set and chk(0) is
                        ' unchecked. Answering yes leads to GrpCodeY = 1 on the next line.
                        If SattPrognose And chk(0).CheckState = System.Windows.Forms.CheckState.Unchecked Then
                            If ShowQuestion(Me, LoadResString(3230)) = Windows.Forms.DialogResult.Yes Then
                                chk(0).CheckState = System.Windows.Forms.CheckState.Checked
                            End If
                        End If
                        If chk(0).CheckState = System.Windows.Forms.CheckState.Checked Then GrpCodeY = 1
                        ID = LagreRensing()
                    Case 10300, 21200, 28000
                        ' Every option is scanned. If more than one were checked, the last one
                        ' would set GrpCodeX and each would add its text.
                        For i = 0 To 7
                            If KodeOpt(i).Checked Then
                                GrpCodeX = i
                                If TilleggChk.CheckState = System.Windows.Forms.CheckState.Checked Then tTekst.Text = tTekst.Text & " " & KodeOpt(i).Text
                            End If
                        Next i

                    Case 27000 'osteoplastikk
                        If tTekst.Text = "" Then tTekst.Text = LoadResString(3231)
                        ' ID comes from the parameter, not GLBLong, but GLBLong is still cleared.
                        ID = lngGlobalID
                        GLBLong = 0
                    Case 22803 ' endodontisk standardskjema
                        If tTekst.Text = "" Then tTekst.Text = LoadResString(3232)
                        ID = JOURNAL1.GLBEndoID
                        GLBLong = 0
                    Case 22806
                        If tTekst.Text = "" Then tTekst.Text = "Surgery epicrisis form"
                        ID = JOURNAL1.GLBEndoID
                        GLBLong = 0
                        ' Oppdater fra avlistruten - DG-tester
                    Case 22100, 22150, 22151, 22250, 22255, 22850, 29371, 29392, 29399, 32100
                        ' These codes read GLBLong without resetting it.
                        ID = GLBLong
                        ' Endodontisk undersøkelsesskjema
                    Case 22801, 22805
                        ID = JOURNAL1.GLBEndoID
                        ' kontaktet pt av tannlege
                    Case 6101
                        OpusGlobal.Instance.MainWebService.UpdatePatientActorNotCalledByDelay(GLBPID)
                        ' Assigning 1 to the Boolean stores True.
                        CustomerChanged = 1
                    Case 6201
                        OpusGlobal.Instance.MainWebService.UpdatePatientActorNotCalledByPlan(GLBPID)
                        CustomerChanged = 1
                    Case 24000
                        If (Journal.DefInstance.flashOn And DoLynet(GrpCode) Or Treatment <> Guid.Empty) And (GrpMain = "P" Or GrpMain = "U") And chk(0).CheckState = System.Windows.Forms.CheckState.Checked Then
                            UpdateRecDate()
                            UpdateExamDate()

                            CustomerChanged = True
                        End If
                        If objNet.Utg1 = 5 Or objNet.Utg1 = 6 Or objNet.Utg1 = 2 Or objNet.Utg1 = 1 Then 'Behandlingsplan diag og prognose
                            ' GrpCode is replaced before SaveData runs, so the rows are saved as
                            ' 24001. The later DoLynet(GrpCode) checks also see 24001, and the
                            ' field keeps that value after the save.
                            If chk(3).CheckState = System.Windows.Forms.CheckState.Checked Then GrpCode = 24001
                        End If
                    Case 25500, 29330
                        If chk(0).CheckState = System.Windows.Forms.CheckState.Checked Then
                            UpdateBW()
                            CustomerChanged = 1
                        End If

                        If chk(1).CheckState = System.Windows.Forms.CheckState.Checked Then
                            UpdateOPG()
                            CustomerChanged = 1
                        End If
                        If chk(2).CheckState = System.Windows.Forms.CheckState.Checked Then
                            UpdateXray()
                            CustomerChanged = 1
                        End If
                    Case 11000, 11001, 11002, 11003, 11004, 11005, 11006
                        'Gjør dette for vanlig, med-foresatt og henvist HA-samtaler.
                        If chk(1).Checked Then GrpCodeY = 1
                    Case 25000 'Luksasjon, Utstikk, Okklusjon
                        'Oppdater andre kolonne for utstikk
                        If chk(2).Checked = True Then GrpCodeY = 1
                        'Oppdater første kolonne for okklusjon
                        If chk(3).Checked = True Then GrpCodeX = 1
                    Case 22800
                        ID = GLBLong
                        GLBLong = 0
                    Case 2500
                        GrpCodeY = 1
                End Select
            End If

            ' JournalFinished is only ever raised to 1 here, never reset to 0.
            If chkJournalFinished.Checked = True Then JournalFinished = 1

            ' Sv3 preparation must run before the SaveData calls below.
            If OpusLang = Norsk.OpusLanguage.Sweden AndAlso hasSv3Connection Then
                PrepareForSv3TreatmentUpdate()
            End If
            If OpusLang = Norsk.OpusLanguage.Spanish Then
                _savingRows = True
            End If
            ' The first item's display name must contain a space. With no space, idx is 0 and Mid
            ' gets a length of -1, which throws, so the save ends in the error handler. A numeric
            ' prefix before the space selects the per-tooth loop below.
            Dim idx As Short = InStr(1, DirectCast(cboTn.Items(0), comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text)

            ' 20021209
            If IsNumeric(Mid(DirectCast(cboTn.Items(0), comboItemMarkedTeeth).Displayedname, 1, idx - 1)) Then
                ' Verifisering av tegning tar ID som argument for å kunne laste tegning, mens lagring tar tannindeks!
                ' Always loop through all teeth in cboTn!!!
                For i = 0 To cboTn.Items.Count - 1
                    'Lynet?
                    If (Journal.DefInstance.flashOn And DoLynet(GrpCode) Or Treatment <> Guid.Empty) And (GrpMain = "P" Or GrpMain = "U") Then
                        ' The tooth is selected and its data loaded before SettAvListe, so each
                        ' tooth's own treatment rows are processed.
                        cboTn.SelectedIndex = i
                        HentData()
                        If dgvTreatments.Rows.Count > 0 Then
                            SettAvListe()
                        End If
                    End If
                    ' The loop index is passed as the tooth index, so every entry in cboTn gets
                    ' its own row.
                    SaveData(ID, i)
                Next i
            Else
                'Lynet?
                If (Journal.DefInstance.flashOn And DoLynet(GrpCode) Or Treatment <> Guid.Empty) And (GrpMain = "P" Or GrpMain = "U") Then
                    HentData()
                    If dgvTreatments.Rows.Count > 0 Then
                        SettAvListe()
                    End If
                    SaveData(ID)
                ElseIf cboJaw.Visible Then
                    'If this point is reached with cboJaw visible, it is an indication of 
                    'something is wrong. Bug report BI0002758-C.
                    Select Case OpusLang
                        Case Norsk.OpusLanguage.Swiss, Norsk.OpusLanguage.English
                            SaveData(ID)

                        Case Else
                            Select Case CInt(VB6.GetItemData(cboJaw, cboJaw.SelectedIndex))
                                Case OPUS.BusinessLogic.Helpers.Jaw.Both
                                    ' Both jaws give two rows: the upper jaw at the default index
                                    ' and the lower jaw at index 1.
                                    SaveData(ID, DefaultJaw:=JOURNAL1.Jaw.UpperJaw)
                                    SaveData(ID, 1, JOURNAL1.Jaw.LowerJaw)
                                Case OPUS.BusinessLogic.Helpers.Jaw.Upper, OPUS.BusinessLogic.Helpers.Jaw.Lower
                                    SaveData(ID, DefaultJaw:=CInt(VB6.GetItemData(cboJaw, cboJaw.SelectedIndex)))
                                Case Else
                                    SaveData(ID)
                            End Select
                    End Select
                Else
                    SaveData(ID)
                End If
            End If
            ' The active customer is reloaded only when a patient-level update was made. The
            ' scheduler refresh runs on every completed save.
            If CustomerChanged Then
                OpusGlobal.Instance.RefreshActiveCustomer(Me)
                ActiveCustomerRefreshed = True
            End If
            OpusGlobal.Instance.DoRefreshSchedulerForms(Me)
            Exit Sub
ExitSub:
            bSaveMode = False
        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.Lagre")
            ' These flags record the failure for code that checks them after Lagre returns.
            DebiteringErr = True
            DoUnload = False
        End Try
    End Sub

    Private Sub AskUserForNewTreatmentPeriodSweden(Optional ByVal treatmentDate As Date? = Nothing)
        Dim ogl = OpusGlobal.Instance
        Dim pdh = DirectCast(ogl.ActiveCustomerHandler, PatientHandler)

        ' The check compares calendar years only. If the current year is Y, a birth year of Y-19
        ' or later is skipped and Y-20 is asked, whatever the month of birth.
        If (pdh.Data.BirthDate.Year >= Date.Now.Year - 19) Then
            Exit Sub
        End If

        'Frågan gäller endast kort 2 "Patient Tandvårdstjänstreform 2008" och lilla knappen "Patient Tandvårdstjänstreform 2008 67%" och 'Helpension Access'
        If Not (optTVR2008.Checked OrElse optTVR2008Compensation67.Checked OrElse optTVR2008Subscription.Checked) Then
            Exit Sub
        End If

        If cboTreatment.SelectedIndex = -1 OrElse GrpMain <> "U" Then
            Exit Sub
        End If

        ' Nothing here is Date.MinValue, so the later "> Nothing" test means that a start date was
        ' found in either source.
        Dim lastHighCostRowDate As Date = Nothing

        If pdh.FkPatientData.HighCostStartDate.HasValue Then
            lastHighCostRowDate = pdh.FkPatientData.HighCostStartDate.Value
        End If

        ' The newest visible row with code 1300 under insurance system 200807 for this patient and
        ' pubCID replaces the FK start date only when it is later.
        Dim v = sqlGet("SELECT Top 1 Dato FROM Journal WHERE PID = " & GLBPID & " AND RID = " & pubCID & " AND InsuranceSystem = 200807 AND Skjult=0 AND Kode = " & 1300 & " order by Dato DESC", True, AdoCon)

        If IsDate(v) AndAlso CDate(v) > lastHighCostRowDate Then
            lastHighCostRowDate = CDate(v)
        End If

        If lastHighCostRowDate > Nothing Then
            ' A period covers one year minus one day. A period started on day D runs through the
            ' day before D's first anniversary, and the question appears from that anniversary on.
            If lastHighCostRowDate.AddYears(1).AddDays(-1) < Today.Date Then
                If ShowQuestion("Ersättningsperioden har passerat gränsen på ett år." + vbNewLine + "Vill du lägga in en ny journalrad med start av ersättningsperiod?") = Windows.Forms.DialogResult.Yes Then
                    ' An expired period restarts on MainOpus.LDato. The no-period branch below
                    ' uses the treatment date picker instead.
                    Dim text = SeHighCostRowText.PeriodStart(ogl.ActiveBusiness.CompanyName, MainOpus.LDato)
                    SaveSeTVR2008StartTreatmentRecord(ogl, MainOpus.LDato, text)
                End If
            End If
        Else
            ' With neither a start date nor an FK check date, nothing is asked.
            If pdh.FkPatientData.LastCheckedDate.HasValue Then
                Dim treatmentDateString As String
                If treatmentDate Is Nothing Then
                    treatmentDateString = ""
                Else
                    treatmentDateString = String.Format(" på behandligsdatum den {0}", treatmentDate.Value.ToShortDateString())
                End If
                If ShowQuestion(String.Format("FK-info för denna patient uppdaterades {0}.{1}Det finns inte längre någon aktiv ersättningsperiod (okänd)!{1}{1}Vill du lägga in en ny journalrad med start av ersättningsperiod{2}?", pdh.FkPatientData.LastCheckedDate.Value.ToShortDateString(), vbNewLine, treatmentDateString)) = Windows.Forms.DialogResult.Yes Then
                    Dim text = SeHighCostRowText.PeriodStart(ogl.ActiveBusiness.CompanyName, dtpBehDato.Value)
                    SaveSeTVR2008StartTreatmentRecord(ogl, dtpBehDato.Value, text)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds one journal row for tooth item i of cboTn, with RefTBID set from TBID. intJaw is
    ''' only used when the item has no numeric tooth and OpusLang is neither 0 nor 4. Validation
    ''' failures set DebiteringErr and end at CancelSave. Exceptions are shown, set
    ''' DebiteringErr and clear DoUnload. The end of the performance log is always written in
    ''' Finally.
    ''' </summary>
    Private Sub SaveData(ByRef TBID As Integer, ByRef i As Short, Optional ByRef intJaw As JOURNAL1.Jaw = JOURNAL1.Jaw.NoneJaw)
        Dim quantity As Integer
        Dim insRate1 As Double
        Dim insRate2 As Double
        Dim toothText As String
        Dim subscriptionCreated As Boolean
        Dim compensation4 As Double
        Dim compensation2 As Double
        Dim compensation3 As Double
        Dim fkCompensation As Double
        Dim motivationText As String
        Dim isValid As Boolean
        Dim eligibleForSpecialSubsidy As Boolean
        Try
            Dim continueSave As Boolean
            Dim recordDate As Date
            Dim spacePos As Short
            Dim printText As String
            Dim originalAmount As String = String.Empty
            Dim parsedDate As Date
            Dim validationResults As List(Of SioValidationHttpClient.ValidationResult)
            Dim selectedTooth As Integer

            If UpgradeSupport.OpusLang = 1 AndAlso _sioValdationResponse IsNot Nothing Then
                validationResults = _sioValdationResponse.ValidationResults
                If validationResults.Count > 0 Then
                    ' The first two characters of the display name are taken as the tooth. If
                    ' they are not a number, selectedTooth stays 0.
                    Integer.TryParse(Strings.Left(CType(cboTn.Items(i), comboItemMarkedTeeth).Displayedname, 2), selectedTooth)
                    ' Each result's IsValid and EligibleForSpecialSubsidy are copied before
                    ' the tooth comparison. If no result matches the selected tooth, the flags
                    ' of the last result stay in effect.
                    For Each validationResult As SioValidationHttpClient.ValidationResult In validationResults
                        Dim validationTooth As Integer = validationResult.Treatment.ToothPosition.Value
                        isValid = validationResult.IsValid
                        eligibleForSpecialSubsidy = validationResult.EligibleForSpecialSubsidy
                        If selectedTooth = validationTooth Then
                            Exit For
                        End If
                    Next
                    If eligibleForSpecialSubsidy Then
                        optTVR2008Compensation67.Checked = True
                    Else
                        optTVR2008.Checked = True
                    End If
                    ' tBel is temporarily replaced by the reference price so every amount
                    ' below is computed from it. The typed amount is kept in originalAmount
                    ' and put back after rs.Update.
                    If Not isValid Then
                        originalAmount = tBel.Text
                        tBel.Text = txtReferencePrice.Text
                    End If
                End If
            End If

            PerformanceLogger.Instance.LogPerformance("NYJRREG SaveData", "Start", "SaveData")

            ' The tooth is reselected and SettPriser rerun so prices reflect item i before any
            ' amount is read.
            If ((Journal.DefInstance(200, 200).flashOn And JOURNAL1.DoLynet(GrpCode)) Or Not (Treatment = Nothing)) And (GrpMain = "P" Or GrpMain = "U") AndAlso dgvTreatments.Rows.Count > 0 Then
                cboTn.SelectedIndex = i
                SettPriser()
            End If

            MaterialText = BuildDynamicText().Trim()
            ' A pending row is opened on the shared recordset. The validation exits below call
            ' CancelUpdate before jumping to CancelSave so the pending row is dropped.
            MainOpus.objJr.rs.AddNew()
            MainOpus.objJr.rs.Fields("MaterialText").Value = MaterialText
            MainOpus.objJr.rs.Fields("kode").Value = GrpCode
            MainOpus.objJr.rs.Fields("BID").Value = UpgradeSupport.pubWID
            MainOpus.objJr.rs.Fields("RID").Value = UpgradeSupport.pubCID
            MainOpus.objJr.rs.Fields("User_ID").Value = OpusGlobal.Instance().ActiveUser.UserID
            If txtPriceCode.Text <> "" Then
                MainOpus.objJr.rs.Fields("PriceCode").Value = txtPriceCode.Text
            End If
            ' Errors while writing the three GUID fields are swallowed and the row is saved
            ' without them. GUIDs are stored in braced form.
            Try
                If TypeOf txtPriceCode.Tag Is Guid Then
                    MainOpus.objJr.rs.Fields("Price_GUID").Value = "{" & txtPriceCode.Tag.ToString() & "}"
                    If TypeOf lblPriceType1.Tag Is Guid Then
                        MainOpus.objJr.rs.Fields("PriceList_GUID").Value = "{" & lblPriceType1.Tag.ToString() & "}"
                    End If
                    If cboInsurancelist.SelectedValue <> Nothing Then
                        MainOpus.objJr.rs.Fields("InsuranceList_GUID").Value = "{" & cboInsurancelist.SelectedValue.ToString() & "}"
                    End If
                End If
            Catch ex As Exception
            End Try
            If txtInternalCode.Text <> "" Then
                MainOpus.objJr.rs.Fields("InternalCode").Value = txtInternalCode.Text
            End If
            If cbUseHighRefPrice.Checked Then
                MainOpus.objJr.rs.Fields("PriceType").Value = Enums.PriceTypeEnum.HighRefPrice
            End If
            MainOpus.objJr.rs.Fields("Dato").Value = Now
            ' LDato is set one second after the stored Dato, so a row saved at 10:15:30 gives
            ' 10:15:31.
            recordDate = CDate(MainOpus.objJr.rs.Fields("Dato").Value)
            MainOpus.LDato = DateAdd(DateInterval.Second, 1, recordDate)
            MainOpus.objJr.rs.Fields("CodeX").Value = GrpCodeX
            If GrpCodeY <> 0 Then
                MainOpus.objJr.rs.Fields("CodeY").Value = GrpCodeY
            End If
            If JournalFinished <> 0 Then
                MainOpus.objJr.rs.Fields("JournalFinished").Value = JournalFinished
            End If
            If UpgradeSupport.OpusLang = 3 AndAlso hasSv3Connection Then
                MainOpus.objJr.rs.Fields("Sv3TreatmentId").Value = sv3ConnectionArgs.Sv3TreatmentId
            End If

            If cboTn.Items.Count > i Then
                ' The tooth text is the display name up to the first space, so "11 ..." gives
                ' "11". A name without a space gives a length of -1, which makes Mid throw and
                ' ends the save in the outer Catch.
                spacePos = CShort(InStr(1, CType(cboTn.Items(i), comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text))
                toothText = Mid(CType(cboTn.Items(i), comboItemMarkedTeeth).Displayedname, 1, spacePos - 1)
                If IsNumeric(toothText) Then
                    Select Case UpgradeSupport.OpusLang
                        Case 1
                            If cboDebitering.Items.Count > 0 Then
                                ' For OpusLang 1, debit types with ItemData 3 or 4 store no
                                ' tooth number.
                                Select Case VB6.GetItemData(cboDebitering, cboDebitering.SelectedIndex)
                                    Case 3, 4
                                    Case Else
                                        MainOpus.objJr.rs.Fields("Tann").Value = JOURNAL1.GetToothNr(toothText)
                                End Select
                            Else
                                MainOpus.objJr.rs.Fields("Tann").Value = JOURNAL1.GetToothNr(toothText)
                            End If
                        Case Else
                            MainOpus.objJr.rs.Fields("Tann").Value = JOURNAL1.GetToothNr(toothText)
                    End Select
                    ' Code 29400 stores no surfaces, neither old flags nor the new surface
                    ' value.
                    If GrpCode <> 29400 Then
                        If CType(cboTn.Items(i), comboItemMarkedTeeth).OldSurfaceString <> "" Then
                            ' Only the last five characters of the old surface string count. A
                            ' "2" in position n sets FLn: "20020" sets FL1 and FL4. Shorter
                            ' strings are read as they are, so a single "2" sets both FL1 and
                            ' FL5.
                            Dim oldSurface As String = Strings.Right(CType(cboTn.Items(i), comboItemMarkedTeeth).OldSurfaceString, 5)
                            If Strings.Left(oldSurface, 1) = "2" Then
                                MainOpus.objJr.rs.Fields("FL1").Value = True
                            End If
                            If Mid(oldSurface, 2, 1) = "2" Then
                                MainOpus.objJr.rs.Fields("FL2").Value = True
                            End If
                            If Mid(oldSurface, 3, 1) = "2" Then
                                MainOpus.objJr.rs.Fields("FL3").Value = True
                            End If
                            If Mid(oldSurface, 4, 1) = "2" Then
                                MainOpus.objJr.rs.Fields("FL4").Value = True
                            End If
                            If Strings.Right(oldSurface, 1) = "2" Then
                                MainOpus.objJr.rs.Fields("FL5").Value = True
                            End If
                        End If
                        If CType(cboTn.Items(i), comboItemMarkedTeeth).NewSurface > 0 Then
                            MainOpus.objJr.rs.Fields("Surface").Value = CType(cboTn.Items(i), comboItemMarkedTeeth).NewSurface
                        End If
                    End If
                    If cboJaw.Visible Then
                        Select Case toothText
                            ' Tooth numbers 11–28, 51–55 and 61–65 give UpperJaw, and 31–48,
                            ' 71–75 and 81–85 give LowerJaw. Any other number leaves Jaw
                            ' unset.
                            Case 11 To 28, 51 To 55, 61 To 65
                                MainOpus.objJr.rs.Fields("Jaw").Value = JOURNAL1.Jaw.UpperJaw
                            Case 31 To 48, 71 To 75, 81 To 85
                                MainOpus.objJr.rs.Fields("Jaw").Value = JOURNAL1.Jaw.LowerJaw
                        End Select
                    End If
                ElseIf UpgradeSupport.OpusLang = 4 Then
                    If cboJaw.Visible And cboJaw.SelectedIndex > 0 Then
                        MainOpus.objJr.rs.Fields("Jaw").Value = VB6.GetItemData(cboJaw, cboJaw.SelectedIndex)
                    End If
                ElseIf UpgradeSupport.OpusLang <> 0 AndAlso (cboJaw.Visible And intJaw <> 0) Then
                    MainOpus.objJr.rs.Fields("Jaw").Value = intJaw
                End If
            ElseIf UpgradeSupport.OpusLang = 4 Then
                If cboJaw.Visible And cboJaw.SelectedIndex > 0 Then
                    MainOpus.objJr.rs.Fields("Jaw").Value = VB6.GetItemData(cboJaw, cboJaw.SelectedIndex)
                End If
            ElseIf UpgradeSupport.OpusLang <> 0 AndAlso (cboJaw.Visible And intJaw <> 0) Then
                MainOpus.objJr.rs.Fields("Jaw").Value = intJaw
            End If

            MainOpus.objJr.rs.Fields("Tekst").Value = DataKonv.TilNull(tTekst.Text, "")
            ' The IndexOf check keeps the discount note from being appended again to
            ' txtUtskTekst, which keeps its text across calls.
            If _insuranceSystem = 200807 AndAlso txtDiscount.Text <> "" Then
                MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " Rabatt avdragen med " & CDbl(txtDiscount.Text) & " kr"
                If txtUtskTekst.Text.Length <> 0 And txtUtskTekst.Text.IndexOf(" Rabatt avdragen med " & CDbl(txtDiscount.Text) & " kr") = -1 Then
                    txtUtskTekst.Text = txtUtskTekst.Text & " Rabatt avdragen med " & CDbl(txtDiscount.Text) & " kr"
                End If
            End If
            printText = txtUtskTekst.Text
            ' UtskTekst is capped at 300 characters here and again wherever text is appended
            ' to it.
            If Len(printText) > 300 Then
                printText = Strings.Left(printText, 300)
            End If
            MainOpus.objJr.rs.Fields("UtskTekst").Value = DataKonv.TilNull(printText, "")
            MainOpus.objJr.rs.Fields("RefTBID").Value = TBID
            If GrpMain = "D" And TakstVerdiL.Text <> "" Then
                MainOpus.objJr.rs.Fields("ICD10").Value = TakstVerdiL.Text
            End If
            If GrpCode = 12700 OrElse GrpCode = 29500 Then
                MainOpus.objJr.rs.Fields("Fakturert").Value = True
            End If

            ' Fee, distribution and insurer fields are only handled for main group P or U with
            ' codes outside 20000–21999.
            If (GrpMain = "P" Or GrpMain = "U") And Not (20000 <= GrpCode And GrpCode < 22000) Then
                If Not IsNothing(dgvTreatments.CurrentRow) AndAlso (Not IsDBNull(TakstVerdiL.Text) Or TakstVerdiL.Text = "") Then
                    Select Case UpgradeSupport.OpusLang
                        Case 0
                            MainOpus.objJr.rs.Fields("TakstIDText").Value = mod_Tekniker.BStr(TakstVerdiL.Text)
                            If Len(TakstVerdiL.Text) > 0 Then
                                MainOpus.objJr.rs.Fields("TakstID").Value = Val(TakstVerdiL.Text)
                            End If
                            ' For OpusLang 0 a still empty TakstID falls back to the insurance
                            ' code text.
                            If IsDBNull(MainOpus.objJr.rs.Fields("TakstID").Value) AndAlso Len(txtIncuranceCode.Text) > 0 Then
                                MainOpus.objJr.rs.Fields("TakstID").Value = txtIncuranceCode.Text
                            End If
                        Case 1
                            ' Under insurance system 200807 TakstID is taken from cboTreatment
                            ' further down instead.
                            If _insuranceSystem <> 200807 AndAlso Len(TakstVerdiL.Text) > 0 Then
                                MainOpus.objJr.rs.Fields("TakstID").Value = Val(TakstVerdiL.Text)
                            End If
                        Case 3
                            If Len(TakstVerdiL.Text) > 0 Then
                                MainOpus.objJr.rs.Fields("TakstIDText").Value = mod_Tekniker.BStr(TakstVerdiL.Text)
                            End If
                        Case 4
                            MainOpus.objJr.rs.Fields("TakstIDText").Value = mod_Tekniker.BStr(TakstVerdiL.Text)
                            If Len(TakstVerdiL.Text) > 0 Then
                                MainOpus.objJr.rs.Fields("TakstID").Value = Val(TakstVerdiL.Text)
                            End If
                        Case Else
                            If Len(TakstVerdiL.Text) > 0 Then
                                MainOpus.objJr.rs.Fields("TakstID").Value = Val(TakstVerdiL.Text)
                            End If
                    End Select
                End If
                If UpgradeSupport.OpusLang = 1 And chk99.CheckState = CheckState.Checked Then
                    MainOpus.objJr.rs.Fields("TakstID").Value = 99
                    MainOpus.objJr.rs.Fields("TVR99").Value = True
                End If
                ' If no price type option is checked, Takst is left unset.
                Select Case True
                    Case optPriceType1.Checked
                        MainOpus.objJr.rs.Fields("Takst").Value = "H"
                    Case optPriceType2.Checked
                        MainOpus.objJr.rs.Fields("Takst").Value = "M"
                    Case optPriceType3.Checked
                        MainOpus.objJr.rs.Fields("Takst").Value = "L"
                    Case optPriceType4.Checked
                        MainOpus.objJr.rs.Fields("Takst").Value = "E"
                    Case optPriceType0.Checked
                        MainOpus.objJr.rs.Fields("Takst").Value = "T"
                End Select
                If UpgradeSupport.OpusLang = 1 Then
                    ' A debit ItemData not listed here leaves Debitering unset.
                    Select Case VB6.GetItemData(cboDebitering, cboDebitering.SelectedIndex)
                        Case 0
                            MainOpus.objJr.rs.Fields("Debitering").Value = " "
                        Case 1
                            MainOpus.objJr.rs.Fields("Debitering").Value = "D"
                        Case 3
                            MainOpus.objJr.rs.Fields("Debitering").Value = "G"
                        Case 4
                            MainOpus.objJr.rs.Fields("Debitering").Value = "M"
                        Case 2
                            MainOpus.objJr.rs.Fields("Debitering").Value = "O"
                        Case 6
                            MainOpus.objJr.rs.Fields("Debitering").Value = "H"
                        Case 5
                            MainOpus.objJr.rs.Fields("Debitering").Value = "T"
                    End Select
                    If chkGaranti.CheckState = CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Garanti").Value = True
                    Else
                        MainOpus.objJr.rs.Fields("Garanti").Value = False
                    End If
                    If _insuranceSystem = 200807 Then
                        Select Case True
                            Case optTVR2008Patient.Checked
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "P"
                            Case optTVR2008Child.Checked
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "B"
                            Case optTVR2008Subscription.Checked
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "A"
                                MainOpus.objJr.rs.Fields("AID").Value = UpgradeSupport.objPas.AID
                            Case optTVR2008Compensation67.Checked
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "S"
                            Case Else
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "N"
                                If _diagnosisIsInContract Then
                                    MainOpus.objJr.rs.Fields("AID").Value = UpgradeSupport.objPas.AID
                                End If
                        End Select
                    Else
                        ' Select Case on CheckState.Checked picks the first checkbox in this
                        ' list that is checked. The order of these cases therefore sets the
                        ' priority when several boxes are checked.
                        Select Case CheckState.Checked
                            Case chkPasient100.CheckState
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "P"
                            Case chkFK100.CheckState
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "F"
                            Case chkBarn.CheckState
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "B"
                            Case chk65.CheckState
                                ' TakstID is read back from the row, so it must already have
                                ' been set above. A rate that fails ValidTVR65Rate falls back
                                ' to distribution N.
                                If Svensk.ValidTVR65Rate(CInt(DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value))) Then
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = "Ä"
                                Else
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = "N"
                                End If
                            Case chkAb.CheckState
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "P"
                                MainOpus.objJr.rs.Fields("AID").Value = UpgradeSupport.objPas.AID
                            Case Else
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "N"
                        End Select
                    End If
                    ' quantity starts at 1 only for OpusLang 1. Elsewhere it is only set from
                    ' cboAntall.
                    quantity = 1
                    If chkFakturerad.CheckState = CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Fakturert").Value = True
                    End If
                End If
                If txtMin.Text <> "" Then
                    ' A non-numeric minutes value makes CShort throw, which ends the save in
                    ' the outer Catch.
                    MainOpus.objJr.rs.Fields("TidsDebTid").Value = CShort(txtMin.Text)
                End If
                ' NumberOfTreatments other than 1 overwrites the count box, and a numeric
                ' count replaces GrpCodeX in CodeX.
                If JOURNAL1.RateUsesNoOf(CInt(DataKonv.IkkeNullTall(GrpCode))) Then
                    If NumberOfTreatments <> 1 Then
                        cboAntall.Text = NumberOfTreatments.ToString()
                    End If
                    If cboAntall.Text <> "" And IsNumeric(cboAntall.Text) Then
                        MainOpus.objJr.rs.Fields("CodeX").Value = cboAntall.Text
                        If tBel.Text <> "" And IsNumeric(tBel.Text) Then
                            ' tBel and the txtDK boxes are changed in place and only the call
                            ' with i = 0 multiplies them by the count. For example, a price of
                            ' 500 with count 3 becomes 1500 on the first tooth, and later
                            ' teeth read the box as it then stands.
                            If i = 0 Then
                                tBel.Text = CStr(CDbl(tBel.Text) * Val(cboAntall.Text))
                                Select Case UpgradeSupport.OpusLang
                                    Case 0, 1, 2, 4
                                        If IsNumeric(txtDKdanmark.Text) Then
                                            txtDKdanmark.Text = CStr(CDbl(txtDKdanmark.Text) * Val(cboAntall.Text))
                                        End If
                                        If IsNumeric(txtDKSFU.Text) Then
                                            txtDKSFU.Text = CStr(CDbl(txtDKSFU.Text) * Val(cboAntall.Text))
                                        End If
                                    Case 3
                                        If IsNumeric(txtDKSFU.Text) Then
                                            txtDKSFU.Text = CStr(CDbl(txtDKSFU.Text) * Val(cboAntall.Text))
                                        End If
                                End Select
                                ' Pending window messages are processed while the new row is
                                ' still open.
                                Application.DoEvents()
                            End If
                            quantity = CInt(Val(cboAntall.Text))
                        End If
                        ' Tekst is reset to the raw tTekst here, which drops the discount note
                        ' appended above. When a discount exists, a note with the per-unit sum
                        ' is written instead: discount 50 with count 3 reads "... 50 = 150
                        ' kr". txtDiscount then holds 150.
                        MainOpus.objJr.rs.Fields("Tekst").Value = tTekst.Text
                        If _insuranceSystem = 200807 AndAlso txtDiscount.Text <> "" Then
                            MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " Rabatt avdragen med " & cboAntall.Text & " " & UpgradeSupport.LoadResString(3245) & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & CDbl(txtDiscount.Text) & " = " & (CDbl(txtDiscount.Text) * Val(cboAntall.Text)) & " kr "
                            txtDiscount.Text = CStr(CDbl(txtDiscount.Text) * Val(cboAntall.Text))
                        End If
                        ' For a count above 1 the unit price is appended as tBel divided by
                        ' the count, so 1500 with count 3 shows 500. For OpusLang values other
                        ' than 2 it is also added to a non-empty UtskTekst, still capped at
                        ' 300 characters.
                        If Val(cboAntall.Text) > 1 Then
                            If Val(tBel.Text) <> 0 Then
                                Select Case UpgradeSupport.OpusLang
                                    Case 2
                                        MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " (" & cboAntall.Text & " " & UpgradeSupport.LoadResString(3245) & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & (CDbl(tBel.Text) / Val(cboAntall.Text)) & ")"
                                    Case Else
                                        MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " (" & cboAntall.Text & " " & UpgradeSupport.LoadResString(3245) & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & (CDbl(tBel.Text) / Val(cboAntall.Text)) & ")"
                                        If Trim(CStr(DataKonv.IkkeNull(MainOpus.objJr.rs.Fields("UtskTekst").Value))) <> "" Then
                                            MainOpus.objJr.rs.Fields("UtskTekst").Value = Strings.Left(CStr(MainOpus.objJr.rs.Fields("UtskTekst").Value & " (" & cboAntall.Text & " " & UpgradeSupport.LoadResString(3245) & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & (CDbl(tBel.Text) / Val(cboAntall.Text)) & ")"), 300)
                                        End If
                                End Select
                            Else
                                Select Case UpgradeSupport.OpusLang
                                    Case 2
                                        MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " (" & cboAntall.Text & ")"
                                    Case Else
                                        MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " (" & cboAntall.Text & ")"
                                        If Trim(CStr(DataKonv.IkkeNull(MainOpus.objJr.rs.Fields("UtskTekst").Value))) <> "" Then
                                            printText = CStr(MainOpus.objJr.rs.Fields("UtskTekst").Value & " (" & cboAntall.Text & ")")
                                            If Len(printText) > 300 Then
                                                printText = Strings.Left(printText, 300)
                                            End If
                                            MainOpus.objJr.rs.Fields("UtskTekst").Value = printText
                                        End If
                                End Select
                            End If
                        End If
                    End If
                    ' The technician amount is multiplied by the count, and an empty count box
                    ' gives 0.
                    If txtTandTeknik.Text <> "" And IsNumeric(txtTandTeknik.Text) AndAlso (chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0 Or chkAmountOnlyOnce.CheckState = CheckState.Unchecked) Then
                        MainOpus.objJr.rs.Fields("TechnicanAmount").Value = mod_Tekniker.BNum(txtTandTeknik.Text) * Val(cboAntall.Text)
                    End If
                ElseIf txtTandTeknik.Text <> "" And IsNumeric(txtTandTeknik.Text) AndAlso (chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0 Or chkAmountOnlyOnce.CheckState = CheckState.Unchecked) Then
                    MainOpus.objJr.rs.Fields("TechnicanAmount").Value = mod_Tekniker.BNum(txtTandTeknik.Text)
                End If
                ' For child or subscription distribution the whole price goes to AHon and Hon
                ' is 0. Under 200807 otherwise, Hon is price minus discount: 1500 and 150 give
                ' 1350.
                If tBel.Text <> "" And IsNumeric(tBel.Text) Then
                    ' With chkAmountOnlyOnce checked, amounts are only written for the first
                    ' tooth (i = 0). Later teeth get a row without Hon, FKHon or technician
                    ' amount. The same test recurs wherever an amount is stored.
                    If chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0 Or chkAmountOnlyOnce.CheckState = CheckState.Unchecked Then
                        If _insuranceSystem = 200807 And (optTVR2008Child.Checked Or optTVR2008Subscription.Checked) Then
                            MainOpus.objJr.rs.Fields("Hon").Value = 0
                            MainOpus.objJr.rs.Fields("AHon").Value = CDbl(tBel.Text)
                        ElseIf _insuranceSystem = 200807 Then
                            If txtDiscount.Text.Length <> 0 Then
                                MainOpus.objJr.rs.Fields("Hon").Value = CDbl(tBel.Text) - CDbl(txtDiscount.Text)
                            Else
                                MainOpus.objJr.rs.Fields("Hon").Value = CDbl(tBel.Text)
                            End If
                        ElseIf UpgradeSupport.OpusLang = 1 And (chkAb.CheckState = CheckState.Checked Or chkBarn.CheckState = CheckState.Checked) Then
                            MainOpus.objJr.rs.Fields("Hon").Value = 0
                            MainOpus.objJr.rs.Fields("AHon").Value = CDbl(tBel.Text)
                        ElseIf UpgradeSupport.OpusLang = 1 Or UpgradeSupport.OpusLang = 3 Then
                            MainOpus.objJr.rs.Fields("Hon").Value = CDbl(tBel.Text)
                        Else
                            MainOpus.objJr.rs.Fields("Hon").Value = CDbl(tBel.Text)
                        End If
                    End If
                    Select Case UpgradeSupport.OpusLang
                        Case 0
                            LagreNorsk(i)
                        Case 2
                            If chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0 Or chkAmountOnlyOnce.CheckState = CheckState.Unchecked Then
                                If IsNumeric(txtDKSFU.Text) Then
                                    MainOpus.objJr.rs.Fields("FKHon").Value = Val(txtDKSFU.Text)
                                End If
                                If IsNumeric(txtDKdanmark.Text) Then
                                    MainOpus.objJr.rs.Fields("FKHon2").Value = Val(txtDKdanmark.Text)
                                End If
                            End If
                            ' With no selected row, or with chkDKPat100 checked, distribution
                            ' is "0". InsuranceType 1 takes the choice from optDKSS, and other
                            ' types store the type itself.
                            If Not _rowSelected Then
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "0"
                            Else
                                MainOpus.objJr.rs.Fields("RefTB").Value = _selectedRow("ID")
                                If chkDKPat100.CheckState = CheckState.Checked Then
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = "0"
                                ElseIf CDbl(CStr(DataKonv.IkkeNullTall(_selectedRow("InsuranceType")))) = 1 Then
                                    Select Case True
                                        Case optDKSS(1).Checked
                                            MainOpus.objJr.rs.Fields("Fordeling").Value = "1"
                                        Case optDKSS(2).Checked
                                            MainOpus.objJr.rs.Fields("Fordeling").Value = "2"
                                    End Select
                                Else
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = CStr(DataKonv.IkkeNullTall(_selectedRow("InsuranceType")))
                                End If
                            End If
                            ' Distribution "0" carries no insurer share, so FKHon is cleared
                            ' after it was written above.
                            If MainOpus.objJr.rs.Fields("Fordeling").Value = "0" Then
                                MainOpus.objJr.rs.Fields("FKHon").Value = DBNull.Value
                            End If
                            Select Case True
                                Case optDKdanmark(1).Checked
                                    MainOpus.objJr.rs.Fields("Debitering").Value = "1"
                                Case optDKdanmark(2).Checked
                                    MainOpus.objJr.rs.Fields("Debitering").Value = "2"
                                Case optDKdanmark(3).Checked
                                    MainOpus.objJr.rs.Fields("Debitering").Value = "3"
                                Case optDKdanmark(0).Checked
                                    MainOpus.objJr.rs.Fields("Debitering").Value = "0"
                            End Select
                            ' An insurer share above the fee cancels the row. For example, Hon
                            ' 400 with FKHon 500 shows the message with 500 and nothing is
                            ' saved.
                            If DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("FKHon").Value) <> 0 AndAlso DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("Hon").Value) < DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("FKHon").Value) Then
                                UserMessage.ShowInformation(Me, CStr(UpgradeSupport.LoadResString(3234) & " (" & MainOpus.objJr.rs.Fields("FKHon").Value & ")"))
                                MainOpus.objJr.rs.CancelUpdate()
                                DebiteringErr = True
                                GoTo CancelSave
                            End If
                        Case 3
                            LagreFinsk(i)
                        Case 4
                            LagreIslandsk(i)
                    End Select
                Else
                    ' A missing or non-numeric price marks the row as invoiced unless KjOrt is
                    ' set.
                    If UpgradeSupport.objWkr.KjOrt Then
                        MainOpus.objJr.rs.Fields("Fakturert").Value = False
                    Else
                        MainOpus.objJr.rs.Fields("Fakturert").Value = True
                    End If
                End If
                If UpgradeSupport.OpusLang = 1 Then
                    If _insuranceSystem = 200807 Then
                        MainOpus.objJr.rs.Fields("InsuranceSystem").Value = 200807
                        Dim rowIndex As Integer
                        Dim toothRow As DataRow
                        ' When several rows share the tooth, the position of the last matching
                        ' row is kept.
                        For rowIndex = 0 To _dtTVR2008ToothPostition.Rows.Count - 1
                            toothRow = _dtTVR2008ToothPostition.Rows(rowIndex)
                            If toothRow("Tooth") = toothText Then
                                MainOpus.objJr.rs.Fields("ToothPosition").Value = toothRow("Position")
                            End If
                        Next
                        ' Under insurance system 200807 TVR99 is always stored False, even
                        ' when chk99 set it True above.
                        MainOpus.objJr.rs.Fields("TVR99").Value = False
                        ' Without both a treatment and a diagnosis selected (not empty and not
                        ' "0"), the insurer shares are zero. Distribution is forced to P,
                        ' keeping only B, but only when neither the flash mode nor Treatment
                        ' is set.
                        If Not (DataKonv.IkkeNull(cboTreatment.SelectedValue) <> "" And DataKonv.IkkeNull(cboTreatment.SelectedValue) <> "0" And DataKonv.IkkeNull(cboDiagnose.SelectedValue) <> "" And DataKonv.IkkeNull(cboDiagnose.SelectedValue) <> "0") Then
                            MainOpus.objJr.rs.Fields("FKHon").Value = 0
                            MainOpus.objJr.rs.Fields("FKHon2").Value = 0
                            If Not (Journal.DefInstance(200, 200).flashOn Or Not (Treatment = Nothing)) Then
                                Select Case Trim(CStr(MainOpus.objJr.rs.Fields("Fordeling").Value))
                                    Case "B"
                                        MainOpus.objJr.rs.Fields("Fordeling").Value = "B"
                                    Case Else
                                        MainOpus.objJr.rs.Fields("Fordeling").Value = "P"
                                End Select
                            End If
                        ElseIf CBool(Trim(CStr(MainOpus.objJr.rs.Fields("Fordeling").Value = "N" OrElse MainOpus.objJr.rs.Fields("Fordeling").Value = "S"))) And (chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0 Or chkAmountOnlyOnce.CheckState = CheckState.Unchecked) Then
                            Dim referencePrice As Double = 0
                            Dim netAmount As Double = 0
                            If txtReferencePrice.Text <> "" Then
                                referencePrice = CDbl(txtReferencePrice.Text)
                            End If
                            MainOpus.objJr.rs.Fields("FKHon").Value = referencePrice
                            If tBel.Text.Length <> 0 Then
                                netAmount = CDbl(tBel.Text)
                            End If
                            If txtDiscount.Text.Length <> 0 Then
                                netAmount -= CDbl(txtDiscount.Text)
                            End If
                            If referencePrice > netAmount Then
                                referencePrice = netAmount
                            End If
                            MainOpus.objJr.rs.Fields("FKHon2").Value = referencePrice
                        Else
                            MainOpus.objJr.rs.Fields("FKHon").Value = 0
                            MainOpus.objJr.rs.Fields("FKHon2").Value = 0
                        End If
                        ' TakstID from cboTreatment replaces any rate code written earlier in
                        ' this method, including 99 from chk99.
                        If chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0 Or chkAmountOnlyOnce.CheckState = CheckState.Unchecked Then
                            If DataKonv.IkkeNull(cboTreatment.SelectedValue) <> "0" Then
                                MainOpus.objJr.rs.Fields("TakstID").Value = cboTreatment.SelectedValue
                            End If
                            If DataKonv.IkkeNull(cboDiagnose.SelectedValue) <> "0" Then
                                MainOpus.objJr.rs.Fields("DiagnosisCode").Value = cboDiagnose.SelectedValue
                            End If
                            If DataKonv.IkkeNull(cboAlternateTreatment.SelectedValue) <> "0" Then
                                MainOpus.objJr.rs.Fields("TakstIDRef").Value = cboAlternateTreatment.SelectedValue
                            End If
                            If (DataKonv.IkkeNull(cboTreatment.SelectedValue) <> "0" And DataKonv.IkkeNull(cboDiagnose.SelectedValue) <> "0") AndAlso cboInsurancelist.SelectedValue <> Nothing Then
                                Dim insuranceListGuid As New Guid("{" & cboInsurancelist.SelectedValue.ToString() & "}")
                                MainOpus.objJr.rs.Fields("InsuranceList_GUID").Value = "{" & cboInsurancelist.SelectedValue.ToString() & "}"
                            End If
                        End If
                    ElseIf chkTVR99.CheckState = CheckState.Unchecked Then
                        MainOpus.objJr.rs.Fields("TVR99").Value = False
                    Else
                        MainOpus.objJr.rs.Fields("TVR99").Value = True
                        ' TVR99 without a rate code gets no insurer share, and distribution
                        ' becomes P unless it is B.
                        If DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value) = 0 Then
                            MainOpus.objJr.rs.Fields("FKHon").Value = 0
                            MainOpus.objJr.rs.Fields("FKHon2").Value = 0
                            Select Case Trim(CStr(MainOpus.objJr.rs.Fields("Fordeling").Value))
                                Case "B"
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = "B"
                                Case Else
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = "P"
                            End Select
                        Else
                            Select Case Trim(CStr(MainOpus.objJr.rs.Fields("Fordeling").Value))
                                Case "N", "Ä"
                                    ' A negative price cannot carry distribution N or Ä, so
                                    ' the row is cancelled.
                                    If Val(tBel.Text) < 0 Then
                                        MainOpus.objJr.rs.CancelUpdate()
                                        UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(3233))
                                        DebiteringErr = True
                                        GoTo CancelSave
                                    End If
                                    AntallFlater()
                                    If _rowSelected Then
                                        insRate1 = DataKonv.IkkeNullTall(_selectedRow("InsRate1"))
                                        insRate2 = DataKonv.IkkeNullTall(_selectedRow("InsRate2"))
                                    End If
                                    ' For TakstID 81 the second rate scales by minutes and
                                    ' ignores the count: InsRate2 600 with txtMin 30 gives
                                    ' 300. Other codes multiply both rates by quantity:
                                    ' InsRate1 200 with quantity 3 gives 600.
                                    If DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value) = 81 Then
                                        insRate2 *= Val(txtMin.Text) / 60
                                    Else
                                        insRate1 = quantity * insRate1
                                        insRate2 = quantity * insRate2
                                    End If
                                    If chkPar9.CheckState = CheckState.Checked Then
                                        MainOpus.objJr.rs.Fields("ForhojdErs").Value = True
                                    Else
                                        MainOpus.objJr.rs.Fields("ForhojdErs").Value = False
                                    End If
                                    If chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0 Or chkAmountOnlyOnce.CheckState = CheckState.Unchecked Then
                                        MainOpus.objJr.rs.Fields("FKHon").Value = insRate1
                                        MainOpus.objJr.rs.Fields("FKHon2").Value = insRate2
                                        ' fkCompensation is filled by GetTVRComp from the
                                        ' values already on the row, so Hon, FKHon, FKHon2 and
                                        ' ForhojdErs must be written before this call.
                                        Svensk.GetTVRComp(fkCompensation, compensation2, compensation3, compensation4, DataKonv.IkkeNullBool(MainOpus.objJr.rs.Fields("TVR99").Value), DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value), DataKonv.IkkeNull(MainOpus.objJr.rs.Fields("Fordeling").Value), MainOpus.objJr.rs.Fields("Hon").Value, MainOpus.objJr.rs.Fields("FKHon").Value, MainOpus.objJr.rs.Fields("FKHon2").Value, MainOpus.objJr.rs.Fields("ForhojdErs").Value, MainOpus.objJr.rs.Fields("Dato").Value, MainOpus.objJr.rs.Fields("kode").Value, MainOpus.objJr.rs.Fields("CodeX").Value, CInt(DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("OrgKode").Value)))
                                        continueSave = True
                                        ' A state compensation above the fee stops the save.
                                        ' Only codes 68, 681 and 682 let the user confirm and
                                        ' continue; every other code is cancelled after the
                                        ' message.
                                        If fkCompensation > DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("Hon").Value) Then
                                            continueSave = False
                                            Select Case DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value)
                                                Case 68, 681, 682
                                                    If UserMessage.ShowQuestion(Me, "Priset är lägre än FK-ersättningen (" & fkCompensation & ")" & vbCrLf & "Vill du fortsätta?") = DialogResult.Yes Then
                                                        continueSave = True
                                                    End If
                                                Case Else
                                                    UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(3234) & " (" & fkCompensation & ")")
                                            End Select
                                        End If
                                        If Not continueSave Then
                                            MainOpus.objJr.rs.CancelUpdate()
                                            DebiteringErr = True
                                            GoTo CancelSave
                                        End If
                                    End If
                                Case Else
                                    MainOpus.objJr.rs.Fields("FKHon").Value = 0
                                    MainOpus.objJr.rs.Fields("FKHon2").Value = 0
                            End Select
                        End If
                    End If
                End If
            End If

            ' Students get status "ST" plus the main group and are recorded as
            ' StudentActor_ID. Codes 12700 and 29500 get "PS" plus the main group.
            If UpgradeSupport.objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Student Then
                MainOpus.objJr.rs.Fields("Status").Value = "ST" & GrpMain
                MainOpus.objJr.rs.Fields("StudentActor_ID").Value = UpgradeSupport.pubWID
            ElseIf MainOpus.objJr.rs.Fields("kode").Value = 12700S OrElse MainOpus.objJr.rs.Fields("kode").Value = 29500S Then
                MainOpus.objJr.rs.Fields("Status").Value = "PS" & GrpMain
            Else
                MainOpus.objJr.rs.Fields("Status").Value = GrpMain
            End If
            MainOpus.objJr.rs.Fields("PID").Value = UpgradeSupport.GLBPID
            If 20000 <= GrpCode And GrpCode < 21000 Then
                MainOpus.objJr.rs.Fields("Fakturert").Value = True
            End If
            ' For a non-zero VAT, CodeX is overwritten with the VAT_ID of the selected row.
            ' This replaces both GrpCodeX and the count written earlier, and _selectedRow must
            ' be set for this to run.
            If txtMoms.Visible And Trim(txtMoms.Text) <> "" AndAlso CDbl(txtMoms.Text) <> 0 Then
                MainOpus.objJr.rs.Fields("MvaSats").Value = DataKonv.IkkeNullTall(_selectedRow("VATValue"))
                MainOpus.objJr.rs.Fields("CodeX").Value = _selectedRow("VAT_ID")
            End If

            If UpgradeSupport.OpusLang = 1 Then
                ' The motivation is appended to Tekst now and saved on its own after Update,
                ' because that needs the new row ID.
                motivationText = CheckMotivation()
                If Not String.IsNullOrWhiteSpace(motivationText) Then
                    MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " " & ProjectResources.frmMotivation_Text & ": " & motivationText
                End If
                ' And binds tighter than Or, so this reads as TakstID 97, or TakstID 98, or
                ' (GrpCode 24300 with insurance system 200807 and _chk_0 checked).
                If DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value) = 97 Or DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value) = 98 Or GrpCode = 24300 And _insuranceSystem = 200807 And _chk_0.Checked Then
                    Dim contractId As Integer = -1
                    Dim atbId As Integer = -1
                    Dim startDate As Date = Today
                    ' Without a confirmed dialog the subscription starts today.
                    If opusDlg.dialogResult = DialogResult.OK Then
                        startDate = CDate(opusDlg.Result4)
                    End If
                    If opusDlg.dialogResult = DialogResult.OK And _chk_0.Checked And _insuranceSystem = 200807 Then
                        If Not IsNumeric(tBel.Text) Then
                            MainOpus.objJr.rs.CancelUpdate()
                            UserMessage.ShowWarning(Me, "Ett pris måste anges för att kunna skapa ett abonnemang!")
                            DebiteringErr = True
                            GoTo CancelSave
                        End If
                        ' The contract ends the day before the same day three years after its
                        ' start, so it covers exactly three years inclusive.
                        Dim contractEndDate As Object = CDate(opusDlg.Result4).AddYears(3).AddDays(-1)
                        contractId = CreateSeDentalCareContract(UpgradeSupport.GLBPID, Decimal.Parse(tBel.Text), CDec(opusDlg.Result2), CDec(opusDlg.Result3), CDate(opusDlg.Result4), CDate(contractEndDate), CType(opusDlg.Result5, List(Of String)), atbId, CDec(opusDlg.Result6), CInt(opusDlg.Result7))
                        ' A contract ID of 0 stops the save.
                        If contractId = 0 Then
                            GoTo CancelSave
                        End If
                    End If
                    ' The subscription is created from the stored Hon, so Hon must already be
                    ' final at this point. The new AID goes both to the row and to the current
                    ' patient, and the patient class is then set to 2.
                    MainOpus.objJr.rs.Fields("AID").Value = SkapaAb(UpgradeSupport.objPas.ActorID, MainOpus.objJr.rs.Fields("Hon").Value, contractId, startDate)
                    subscriptionCreated = True
                    UpgradeSupport.objPas.AID = CInt(MainOpus.objJr.rs.Fields("AID").Value)
                    Dim atbNumber As Integer = 0
                    Dim contractDiscount As Decimal = 0D
                    If opusDlg.dialogResult = DialogResult.OK And _chk_0.Checked And _insuranceSystem = 200807 Then
                        atbNumber = Convert.ToInt32(GetATBNumber(CDec(opusDlg.Result2), CDec(opusDlg.Result3)))
                        If opusDlg.Result6 > 0 Then
                            contractDiscount = CDec(opusDlg.Result6)
                        End If
                    End If
                    UpgradeSupport.objPas.UpdatePatientSubscription(UpgradeSupport.objPas.AID)
                    ' The ATB record is created on every subscription path. atbNumber and
                    ' contractDiscount stay 0 unless the contract dialog was confirmed with
                    ' _chk_0 under insurance system 200807.
                    CreateSeDentalCareContractATBRecord(UpgradeSupport.GLBPID, CDec(opusDlg.Result2) + CDec(opusDlg.Result3), atbNumber, atbId, UpgradeSupport.objPas.AID, contractDiscount)
                    UpgradeSupport.objPas.SikringsType1 = 2
                    UpgradeSupport.objPas.UpdatePatientClass(UpgradeSupport.objPas.SikringsType1)
                End If
            End If

            If UpgradeSupport.OpusLang = 3 Then
                If cboOpeningHours.Visible Then
                    If cboOpeningHours.SelectedIndex > 0 Then
                        MainOpus.objJr.rs.Fields("AdditionalCharge").Value = VB6.GetItemData(cboOpeningHours, cboOpeningHours.SelectedIndex)
                    Else
                        MainOpus.objJr.rs.Fields("AdditionalCharge").Value = DBNull.Value
                    End If
                Else
                    MainOpus.objJr.rs.Fields("AdditionalCharge").Value = DBNull.Value
                End If
                If modFinsk.IsXrayLabb(TakstVerdiL.Text) AndAlso Not hasSv3Connection Then
                    MainOpus.objJr.rs.Fields("ExaminationPurpose").Value = rbDiseaseYes.Checked
                End If
            End If
            If UpgradeSupport.OpusLang = 0 AndAlso ReferralDate.HasValue Then
                MainOpus.objJr.rs.Fields("RefDato").Value = ReferralDate
            End If
            ' A hidden date picker gives Dato for OpusLang 0 and 3 and null otherwise.
            If Not dtpBehDato.Visible Then
                If UpgradeSupport.OpusLang = 0 Or UpgradeSupport.OpusLang = 3 Then
                    MainOpus.objJr.rs.Fields("BehDato").Value = MainOpus.objJr.rs.Fields("Dato").Value
                Else
                    MainOpus.objJr.rs.Fields("BehDato").Value = DBNull.Value
                End If
            Else
                ' For OpusLang 0 a treatment date of today is combined with cboBehTime through
                ' CDate, which throws on an unparsable time. Other days use TryParse and fall
                ' back to Dato.
                If dtpBehDato.Value.Date = Date.Now.Date Then
                    If UpgradeSupport.OpusLang = 0 Then
                        MainOpus.objJr.rs.Fields("BehDato").Value = CDate(CStr(dtpBehDato.Value.Date) & " " & cboBehTime.Text)
                    Else
                        MainOpus.objJr.rs.Fields("BehDato").Value = MainOpus.objJr.rs.Fields("Dato").Value
                    End If
                Else
                    If Date.TryParse(CStr(dtpBehDato.Value.Date) & " " & cboBehTime.Text, parsedDate) Then
                        MainOpus.objJr.rs.Fields("BehDato").Value = parsedDate
                    Else
                        MainOpus.objJr.rs.Fields("BehDato").Value = MainOpus.objJr.rs.Fields("Dato").Value
                    End If
                End If
            End If
            ' GLBLongEndo is used for one row only and reset to 0.
            If GrpCode = 22800 Then
                MainOpus.objJr.rs.Fields("SubID").Value = MainOpus.GLBLongEndo
                MainOpus.GLBLongEndo = 0
            End If
            ' Clearing both codes for 24600 also keeps this row out of the statistics below.
            If GrpCode = 24600 Then
                MainOpus.objJr.rs.Fields("DiagnosisCode").Value = DBNull.Value
                MainOpus.objJr.rs.Fields("TakstID").Value = DBNull.Value
            End If
            If UpgradeSupport.OpusLang = 3 AndAlso Not String.IsNullOrWhiteSpace(txtSFNo.Text) AndAlso Not hasSv3Connection Then
                MainOpus.objJr.rs.Fields("AlternativeId").Value = ParseAlternativeId(txtSFNo.Text)
            End If
            ' This writes the pending row, and from here on the record ID is read. Everything
            ' after this line works on a row that is already saved: Sv3 link, audit,
            ' statistics, motivation, files, materials and the Danish insert. A failure there
            ' does not remove the journal line.
            MainOpus.objJr.rs.Update()
            If UpgradeSupport.OpusLang = 3 AndAlso hasSv3Connection Then
                UpdateSv3TreatmentTable(CInt(MainOpus.objJr.rs.Fields("ID").Value))
            End If
            If UpgradeSupport.OpusLang = 1 AndAlso Not String.IsNullOrEmpty(originalAmount) Then
                tBel.Text = originalAmount
            End If
            MainOpus.Audit.AddRecord(UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, clsAudit.AuditTable.Record, CInt(MainOpus.objJr.rs.Fields("ID").Value), 0, clsAudit.AuditType.Update, clsAudit.AuditEvent.InsertDentalRecord, clsAudit.AuditSeverity.Medium, "Insert Record PatientID " & UpgradeSupport.GLBPID, False)

            ' Statistics are only sent for rows with both a diagnosis and a rate code whose
            ' status is not P.
            If MainOpus.objJr.rs.Fields("DiagnosisCode").Value IsNot DBNull.Value AndAlso Not (MainOpus.objJr.rs.Fields("DiagnosisCode").Value = "") AndAlso MainOpus.objJr.rs.Fields("TakstID").Value IsNot DBNull.Value AndAlso Not (MainOpus.objJr.rs.Fields("TakstID").Value = "") AndAlso Not (MainOpus.objJr.rs.Fields("Status").Value = "P") Then
                Dim permanentTooth As Boolean = False
                If MainOpus.objJr.rs.Fields("ToothPosition").Value IsNot DBNull.Value Then
                    ' Positions 11–48 count as permanent teeth, and a row without a position
                    ' counts as one too.
                    If MainOpus.objJr.rs.Fields("ToothPosition").Value >= 11 AndAlso MainOpus.objJr.rs.Fields("ToothPosition").Value <= 48 Then
                        permanentTooth = True
                    End If
                Else
                    permanentTooth = True
                End If
                If MainOpus.objJr.rs.Fields("Fordeling").Value = "P" And permanentTooth Then
                    Dim specialConditionData As New DataSet()
                    Dim sql As New StringBuilder()
                    ' The condition values are fixed numbers without wildcards, so LIKE acts
                    ' as an equality test. Only the patient ID is passed as a parameter.
                    sql.Append("SELECT SpecialCondition " & vbCrLf)
                    sql.Append("FROM   SePatientActor " & vbCrLf)
                    sql.Append("WHERE ( SpecialCondition     LIKE '" & 8100 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 8300 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 8500 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 8700 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 5100 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 5300 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 5500 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 5700 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 5900 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 6100 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 6300 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 6500 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 6700 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 6900 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 7100 & "' )" & vbCrLf)
                    sql.Append("           AND ActorID = @ActorID")
                    Dim specialConditionParameters As New List(Of SqlParameter)
                    specialConditionParameters.Add(New SqlParameter("@ActorID", MainOpus.objJr.rs.Fields("PID").Value))
                    specialConditionData = DatabaseFactory.ExecuteDataSet(sql.ToString(), Nothing, specialConditionParameters, Nothing, 30, CommandType.Text)
                    If specialConditionData.Tables(0).Rows.Count > 0 Then
                        Dim toothPositionText As String = "NA"
                        Dim toothNumberText As String = "NA"
                        If MainOpus.objJr.rs.Fields("ToothPosition").Value IsNot DBNull.Value Then
                            toothPositionText = CStr(MainOpus.objJr.rs.Fields("ToothPosition").Value)
                        End If
                        ' Without a position, Jaw 1 gives "ÖK" and Jaw 2 gives "UK". Otherwise
                        ' "NA" remains.
                        If toothPositionText = "NA" And Not MainOpus.objJr.rs.Fields("Jaw").Value Is DBNull.Value Then
                            If MainOpus.objJr.rs.Fields("Jaw").Value = 1 Then
                                toothPositionText = "ÖK"
                            ElseIf MainOpus.objJr.rs.Fields("Jaw").Value = 2 Then
                                toothPositionText = "UK"
                            End If
                        End If
                        If MainOpus.objJr.rs.Fields("Tann").Value IsNot DBNull.Value Then
                            toothNumberText = CStr(MainOpus.objJr.rs.Fields("Tann").Value)
                        End If
                        Dim treatmentCode As String = CStr(MainOpus.objJr.rs.Fields("TakstID").Value)
                        ' An alternate treatment code, when present, replaces the rate code in
                        ' the statistics.
                        If MainOpus.objJr.rs.Fields("TakstIDRef").Value <> Nothing Then
                            treatmentCode = CStr(MainOpus.objJr.rs.Fields("TakstIDRef").Value)
                        End If
                        OpusGlobal.Instance().DentalWebService.CreateStatisticalVisitTreatment(CInt(MainOpus.objJr.rs.Fields("PID").Value), CInt(MainOpus.objJr.rs.Fields("ID").Value), CStr(MainOpus.objJr.rs.Fields("DiagnosisCode").Value), treatmentCode, toothNumberText, toothPositionText)
                    End If
                End If
            End If

            If Not String.IsNullOrWhiteSpace(motivationText) Then
                SaveMotivation(CInt(MainOpus.objJr.rs.Fields("ID").Value), motivationText)
            End If

            ' The file links are inserted inside _sqlTransaction and committed together. A
            ' failed commit rolls them back and shows an error. An insert that throws ends in
            ' the outer Catch instead. The list is cleared whichever way the commit goes.
            If _files.Count > 0 Then
                For Each fileItem As FileData In _files
                    Dim fileParameters As New List(Of SqlParameter)
                    fileParameters.Add(New SqlParameter("@FileGuid", fileItem.Guid.ToString()))
                    fileParameters.Add(New SqlParameter("@JournalId", MainOpus.objJr.rs.Fields("ID").Value))
                    DatabaseFactory.ExecuteDataSet("INSERT INTO lnkDentalRecordFileItem (FileGUID, Journal_ID) VALUES (@FileGuid, @JournalId)", _sqlTransaction, fileParameters, Nothing, 30, CommandType.Text)
                Next
                Try
                    _sqlTransaction.Commit()
                    For Each fileItem As FileData In _files
                        MainOpus.Audit.AddRecord(UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, clsAudit.AuditTable.NoTable, CInt(MainOpus.objJr.rs.Fields("ID").Value), 0, clsAudit.AuditType.NoType, clsAudit.AuditEvent.InsertFileHandling, clsAudit.AuditSeverity.Medium, "Insert File Item " & fileItem.GetFullName(), False)
                    Next
                    UserMessage.ShowInformation(String.Format(OPUS.BusinessLogic.Properties.Resources.FileControllerFilesAddedToRecord, _files.Count.ToString()))
                Catch ex As Exception
                    _sqlTransaction.Rollback()
                    UserMessage.ShowError(OPUS.BusinessLogic.Properties.Resources.FileControllerNoFilesAddedToRecord)
                End Try
                _files.Clear()
            End If

            If grdTTekst.Visible Then
                Dim materialItems As ArrayList
                Dim itemNumber As Short = 0
                Dim materialColor As String = ""
                Dim materialAmount As String = ""
                Dim materialMeasurement As Integer
                ' Visible, non-empty cells other than Color, Amount and Measurement form one
                ' material item. Rows with items are numbered in order starting at 1.
                For Each gridRow As UltraGridRow In grdTTekst.Rows
                    materialItems = New ArrayList()
                    materialAmount = ""
                    materialMeasurement = -1
                    For Each cell As UltraGridCell In gridRow.Cells
                        If Not cell.Column.Hidden And cell.Value.ToString() <> "" And Not cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Color")) And Not cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Amount")) And Not cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement")) Then
                            materialItems.Add(cell.Value)
                        ElseIf Not cell.Column.Hidden And cell.Value.ToString() <> "" And cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Color")) Then
                            materialColor = cell.Text
                        ElseIf Not cell.Column.Hidden And cell.Value.ToString() <> "" And cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Amount")) Then
                            materialAmount = cell.Text
                        ElseIf Not cell.Column.Hidden And cell.Value.ToString() <> "" And cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement")) Then
                            materialMeasurement = CInt(cell.Value)
                        End If
                    Next
                    If materialItems.Count > 0 Then
                        itemNumber += 1
                        OpusGlobal.Instance().MainWebService.SaveMaterialItems(materialItems, CInt(DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("ID").Value)), itemNumber, materialColor, materialAmount, materialMeasurement, OpusGlobal.Instance().MainWebService.GetRegSetting(CType(OpusGlobal.Instance().ActiveBusiness, OPUS.Data.Main.Actor).ActorID, 216, OPUS.Main.SettingType.RdbString))
                    End If
                    ' A row with an empty Material but an amount or measurement is saved once
                    ' as a free item under a new GUID, continuing the same numbering.
                    For Each cell As UltraGridCell In gridRow.Cells
                        If cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Material")) And cell.Value.ToString() = "" Then
                            materialAmount = ""
                            materialMeasurement = -1
                            Dim itemGuid As Guid = Guid.NewGuid()
                            If gridRow.Cells(grdTTekst.DisplayLayout.Bands(0).Columns("Amount").Index).Value IsNot DBNull.Value AndAlso gridRow.Cells(grdTTekst.DisplayLayout.Bands(0).Columns("Amount").Index).Value <> "" Then
                                materialAmount = CStr(gridRow.Cells(grdTTekst.DisplayLayout.Bands(0).Columns("Amount").Index).Value)
                            End If
                            If gridRow.Cells(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement").Index).Value IsNot DBNull.Value AndAlso gridRow.Cells(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement").Index).Value <> "" Then
                                materialMeasurement = CInt(gridRow.Cells(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement").Index).Value)
                            End If
                            If materialAmount <> "" Or Not (materialMeasurement = -1) Then
                                itemNumber += 1
                                OpusGlobal.Instance().MainWebService.SaveMaterialItemsWithoutConnectionToMaterialRegister(itemGuid, CInt(DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("ID").Value)), itemNumber, materialColor, materialAmount, materialMeasurement, OpusGlobal.Instance().MainWebService.GetRegSetting(CType(OpusGlobal.Instance().ActiveBusiness, OPUS.Data.Main.Actor).ActorID, 216, OPUS.Main.SettingType.RdbString))
                                Exit For
                            End If
                        End If
                    Next
                Next
            End If

            ' The report question only appears for OpusLang 2 with rate code 2910, and the
            ' form instance is released after the dialog closes.
            If UpgradeSupport.OpusLang = 2 AndAlso DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value) = 2910 AndAlso UserMessage.ShowQuestion(Me, "Vil du danne en rapport 'Diagnostisk og forebyggende grundydelse'?") = DialogResult.Yes Then
                frmDKDiagnostic.DefInstance.lngJrID = CInt(MainOpus.objJr.rs.Fields("ID").Value)
                frmDKDiagnostic.DefInstance.ShowDialog()
                frmDKDiagnostic.DefInstance = Nothing
            End If
            If UpgradeSupport.OpusLang = 2 AndAlso _rowSelected AndAlso Not IsDBNull(_selectedRow("MeasureID")) Then
                Dim insertSql As String = CStr("Insert into DKdanmarkJournal (Journal_ID,MeasureID) values(" & MainOpus.objJr.rs.Fields("ID").Value & "," & _selectedRow("MeasureID") & ")")
                modODBC.sqlExecute(insertSql, 0, True)
            End If
            ' A new subscription refreshes all dental forms. Otherwise OpusLang 1 only
            ' recalculates the journal.
            If subscriptionCreated Then
                OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
            ElseIf UpgradeSupport.OpusLang = 1 Then
                Journal.DefInstance(200, 200).CalculateSVTVR()
            End If
            Exit Sub
' Reached from the validation exits. bSaveMode is cleared, and Finally still logs the end.
CancelSave:
            bSaveMode = False
            Exit Sub
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.SaveData")
            DebiteringErr = True
            DoUnload = False
        Finally
            PerformanceLogger.Instance.LogPerformance("NYJRREG SaveData", "End", "SaveData")
        End Try
    End Sub

    Private Sub optDKSS_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optDKSS.CheckedChanged
        Try
            If eventSender.Checked Then
                ' Option index 1 selects price type 2 (Rate2) and any other index selects price
                ' type 1 (Rate3). Fields are cleared first, and the data is reloaded for the new
                ' price type.
                Dim Index As Short = optDKSS.GetIndex(eventSender)
                ClearFields()
                If Index = 1 Then
                    optPriceType2.Checked = True
                Else
                    optPriceType1.Checked = True
                End If
                HentData()
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.optDKSS_CheckedChanged")
        End Try
    End Sub

	Private Sub HandleListChoice()

		HentData()

	End Sub

	Private Sub cboInsurancelist_SelectedIndexChanged(sender As Object, e As EventArgs)

		If bFormLoaded = False Then
			Exit Sub
		End If

		_referencePriceListLoaded = False

		Dim selectedIndex As Integer = -1

		If dgvTreatments.SelectedRows.Count > 0 Then
			selectedIndex = dgvTreatments.SelectedRows(0).Index
		End If

		HentData()

		' The row is selected by its old index after the reload, so it only lands on the same
		' treatment if the reload keeps the row order.
		If selectedIndex > -1 Then
			dgvTreatments.Rows(selectedIndex).Selected = True
		End If

	End Sub

	Private Sub ApplyCoverageLock()

		' No banner is shown until a treatment has been chosen.
		If Not _treatmentChosen Then
			Return
		End If

		Dim coverageLock As OPUS.BusinessLogic.Helpers.EeaCoverageLock = Nothing

		' Index 0 of cboDekning never looks up a lock, so the banner is cleared.
		If cboDekning.SelectedIndex > 0 Then
			coverageLock = GetCoverageLock()
		End If

		If coverageLock Is Nothing Then
			SetCoverageBanner("")
		Else
			Dim bannerText = OPUS.BusinessLogic.Helpers.EeaMessages.ForCoverageLock(coverageLock, "dd.MM.yyyy")
			SetCoverageBanner(bannerText)
		End If

	End Sub

	Private Sub optPriceType_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs)
		If eventSender.Checked Then

			Dim Index As Short = eventSender.Tag
			Dim sTempPris As String = ""
			Dim sTempMin As String = ""

			Select Case Index
				Case 0 'Spesialtakst
					sTempPris = ""
					sTempMin = "30"
					pbTimetakster.Visible = True
					Select Case OpusLang
						Case 0
							lstHon.Visible = True
						Case 2
							cboTimeDeb.Visible = True
						Case Else
							lstHon.Visible = True
					End Select

					lTimetakst.Visible = True
					lMin.Visible = True
					txtMin.Visible = True

					'The update of technique list should be done before the update of price list; the update of price
					'list might reset the technique list
					Call ShowToothTechnique()
					Call SettTimepriser()
					Call SettDeb()

				Case 1, 2, 3, 4
					sTempMin = ""
					pbTimetakster.Visible = False
					lstHon.Visible = False
					cboTimeDeb.Visible = False
					lTimetakst.Visible = False
					lMin.Visible = False
					txtMin.Visible = False
					Dim pricetype As String = Me.PanelPriceType.Controls.Item("lblPriceType" & Index.ToString).Text

					If pricetype = "" Or pricetype = " " Or pricetype = "0" Then
						sTempPris = ""
					Else
						sTempPris = Me.PanelPriceType.Controls.Item("lblPriceType" & Index.ToString).Text

					End If

					Call ShowToothTechnique()

			End Select
			tBel.Text = sTempPris

			If OpusLang = 1 And bFormLoaded Then
				Call UpdateSio10T()
			End If

			If OpusLang = 0 And bFormLoaded Then
				Call SettNoNavPriser()

			ElseIf OpusLang = 4 And bFormLoaded Then
				Dim Fee1 As Double
				If IsNumeric(tBel.Text) = True Then
					Fee1 = tBel.Text
					Call SettIsPriser(Fee1)
				ElseIf tBel.Text <> "" Then
					tBel.Text = 0
					Fee1 = tBel.Text
					Call SettIsPriser(Fee1)
					tBel.Focus()
					SelText(tBel)
				Else
					Fee1 = 0
					Call SettIsPriser(Fee1)
				End If
			End If

			txtMin.Text = sTempMin

			ShowInvoiced()

		End If

	End Sub

    Private Sub pbVisForhåndslagring_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            OpusGlobal.Instance().OpenPredefinedRecordTextsShowDialog(Me, eventArgs)
            HentData()
        Catch exc As Exception
            ErrMod.VisErr(Me, exc, "frmJrLinje.pbVisForhåndslagring_Click")
        End Try
    End Sub
	Private Sub cboPricelist_SelectedIndexChanged(sender As Object, e As EventArgs)

		If Not bFormLoaded Then
			Return
		End If

		If _canChangePricelist = False Then

			' Setting the index back raises this event again. Flipping the flag in each of the two
			' calls makes the message show once per attempt.
			cboPricelist.SelectedIndex = _loadedPricelistIndex
			If _displayedWarningChangePricelist = False Then
				UserMessage.ShowInformation(ProjectResources.NYJRREG_MissingAccessToChangePricelist)
				_displayedWarningChangePricelist = True
			Else
				_displayedWarningChangePricelist = False
			End If
		Else
			HandleListChoice()
		End If

	End Sub

	Private Sub cboTreatmentlist_SelectedIndexChanged(sender As Object, e As EventArgs)

		If Not bFormLoaded Then
			Return
		End If

		HandleListChoice()

	End Sub

    Private Sub btnEeaFillInPersonalia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            Dim patientId As Integer = DirectCast(OpusGlobal.Instance().ActiveCustomer, Actor).ActorID

            OpusGlobal.Instance.OpenCustomerRegCardWindow(Me, patientId, ActorType.Patient, False)

            ' The patient is read again through a new PatientHandler, after the registration card
            ' window, so that edits made there are picked up.
            With New PatientHandler(patientId).Data
                _coverageLockIdStatus = EeaIdStatusRule.FromPatient(.BirthDate, .PersonalNo, .HasDNumber)
            End With
            ' Clear EeaDocuments
            _coverageLockDocuments = Nothing

            ' Resets the normal rules for the patient EEA coverage lock(possible)
            ApplyCoverageLock()

        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.btnEeaFillInPersonalia_Click")
        End Try
    End Sub

    Private Sub dtpBehDato_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckInsurance()
        CheckKombinasjon()
        ' The coverage lock is applied only when OpusLang is 0. Insurance and combination are
        ' checked for every language.
        If OpusLang = 0 Then
            ApplyCoverageLock()
        End If
    End Sub

End Class
