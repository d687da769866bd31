' Code-behind for the journal-row entry form that validates a new journal row and saves it,
' branching on the language setting (UpgradeSupport.OpusLang). OKPB_Click is the main path: it
' stores the chosen list indexes, runs a timing check and the language-specific checks, then calls
' OKLagre and decides from DoUnload and DebiteringErr whether the form closes. CreateTVR2008 is a
' separate path reached only through a daily code prompt; it writes correction records through the
' dental web service and closes the form. The option-button handlers and SetTreatmentsDataGridView
' recompute prices or reload the treatment grid when a price or insurance option changes.
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class frmJrLinje
    Inherits OPUS.UI.General.frmBase


    Private Sub frmJrLinje_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' The Boolean Cancel flag is held as a Short and written back unchanged, so closing is
        ' never blocked here; the only effect is resetting GrpCodeY to 0.
        Dim Cancel As Short = eventArgs.Cancel
        On Error Resume Next
        GrpCodeY = 0
        eventArgs.Cancel = Cancel
    End Sub


    ''' <summary>
    ''' Changing the selection in lstHon recomputes the debit through SettDeb.
    ''' </summary>
    Private Sub lstHon_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstHon.SelectedIndexChanged
        Try
            SettDeb()
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.lstHon_SelectedIndexChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Runs only when chkCreateTVR2008 is checked and the dialog is not cancelled. Yes creates one
    ''' record with tvrType -1. No creates a record with tvrType -2 and then a second, linked record
    ''' with the amount negated.
    ''' </summary>
    Private Sub CreateTVR2008()
        If chkCreateTVR2008.CheckState = CheckState.Checked Then
            Dim answer As DialogResult = UserMessage.ShowQuestionCancel("Vill du skapa enkelsidig?" & vbCrLf & "JA -> enkelsidig påverkar endast patienten" & vbCrLf & "NEJ -> dubbelsidig påverkar både patienten och försäkringskassan")
            If answer <> DialogResult.Cancel Then
                Dim journalId As Integer = 0
                Dim journalText As String = ""
                Dim tvrType As Integer = 0
                If answer = DialogResult.No Then
                    journalText = "[Rättning dubbelsidig ersättningsbegäran]"
                    tvrType = -2
                Else
                    journalText = "[Rättning ensidig ersättningsbegäran]"
                    tvrType = -1
                End If
                ' The amount comes from tBel through DataKonv.IkkeNullTall, and the same
                ' expression is negated for the linked record.
                Dim amount As Decimal = CDec(DataKonv.IkkeNullTall(tBel.Text))
                Dim isLocked As Boolean = False
                Dim isPrinted As Boolean = False
                Dim insuranceSystem As Integer = 200807
                Dim status As String = "N"
                Dim extraAmount1 As Decimal = 0
                Dim extraAmount2 As Decimal = 0
                Dim treatmentTime As Date
                ' Dates are compared as short-date strings. When the chosen treatment date is
                ' today, the InsertRecord overload without a treatment time is used. Otherwise
                ' date plus cboBehTime is parsed, falling back to the bare date if parsing fails.
                If dtpBehDato.Value.ToShortDateString() <> Date.Today.ToShortDateString() Then
                    If Not Date.TryParse(dtpBehDato.Value & " " & cboBehTime.Text, treatmentTime) Then
                        treatmentTime = dtpBehDato.Value
                    End If
                    journalId = OPUS.[Global].OpusGlobal.Instance().DentalWebService.InsertRecord(Nothing, Nothing, UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, Now, Nothing, 32001, journalText, isPrinted, "U", amount, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, isLocked, insuranceSystem, extraAmount2, extraAmount1, status, 0, Nothing, 0, Nothing, tvrType, treatmentTime)
                Else
                    journalId = OPUS.[Global].OpusGlobal.Instance().DentalWebService.InsertRecord(Nothing, Nothing, UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, Now, Nothing, 32001, journalText, isPrinted, "U", amount, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, isLocked, insuranceSystem, extraAmount2, extraAmount1, status, 0, Nothing, 0, Nothing, tvrType)
                End If
                ' Both linked records carry the negated id. For example, journalId 1234 gives
                ' TVRID -1234 on the first record, and -1234 is passed to the second InsertRecord,
                ' which is written for the patient id returned by Svensk.FinnTVRPID(-32000).
                If answer = DialogResult.No Then
                    Dim reverseId As Integer = journalId * -1
                    Dim sql As String = "UPDATE Journal SET TVRID = " & CStr(reverseId) & " WHERE ID = " & CStr(journalId)
                    Dim tvrPid As Integer
                    modODBC.sqlExecute(sql, 0, True)
                    tvrPid = Svensk.FinnTVRPID(-32000)
                    ' The linked record's text names the active customer by number and displayed
                    ' name.
                    journalText = "[Rättning ersättningsbegäran från patient " & OPUS.[Global].OpusGlobal.Instance().ActiveCustomer.CustomerNumber & " - " & OPUS.[Global].OpusGlobal.Instance().ActiveCustomer.DisplayedName & "]"
                    amount = CDec(DataKonv.IkkeNullTall(tBel.Text)) * -1
                    isLocked = False
                    isPrinted = False
                    insuranceSystem = 200807
                    tvrType = -2
                    status = "N"
                    extraAmount1 = 0
                    extraAmount2 = 0
                    OPUS.[Global].OpusGlobal.Instance().DentalWebService.InsertRecord(Nothing, Nothing, UpgradeSupport.pubWID, UpgradeSupport.pubCID, tvrPid, Now, reverseId, 32001, journalText, isPrinted, "U", amount, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, isLocked, insuranceSystem, extraAmount2, extraAmount1, status, 0, Nothing, 0, Nothing, tvrType)
                End If
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Validates the form and saves one journal row, or two when a prognosis option is set. Every
    ''' early Return leaves the form open with nothing saved.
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
            ' The selected list indexes are stored on MainOpus before any validation runs, so they
            ' are kept even when a later check aborts.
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
            ' The warning about a future treatment time applies only for InsuranceSystem 202001 or
            ' later, a coverage index above 0 and GrpMain "U".
            If InsuranceSystem >= 202001 And IIf(cboDekning.Items.Count >= 0, cboDekning.SelectedIndex, 0) > 0 And GrpMain = "U" Then
                ' Both sides are formatted with "G" and parsed back, so sub-second parts are
                ' dropped before comparing. The user must answer Yes to continue with a treatment
                ' time later than now.
                If Date.Compare(CDate(CDate(dtpBehDato.Value & " " & cboBehTime.Text).ToString("G")), CDate(Now.ToString("G"))) > 0 AndAlso MessageBox.Show(message, "Avvikende behandlingstidspunkt", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    Return
                End If
            End If
            If UpgradeSupport.OpusLang = 1 Then
                If chkCreateTVR2008.CheckState = CheckState.Checked Then
                    ' The prompt shows pubCID×2, and the expected answer is pubCID×2 times today's
                    ' OLE Automation date. For example, pubCID 5 gives a prompt of 10, and a date
                    ' value of 45000 requires 450000. Whether or not the code matches, the method
                    ' returns afterwards, so the normal save is skipped.
                    If Val(InputBox(UpgradeSupport.LoadResString(4092) & vbLf & vbLf & UpgradeSupport.LoadResString(4094) & ": " & Val(CStr(UpgradeSupport.pubCID)) * 2)) = Val(CStr(UpgradeSupport.pubCID)) * 2 * DateValue(VB6.Format(Now, "Short Date")).ToOADate() Then
                        CreateTVR2008()
                    Else
                        MsgBox("Fel kod angiven!", MsgBoxStyle.OkOnly)
                    End If
                    Return
                End If
                ' When the diagnosis is in the contract and optTVR2008 is chosen, the user must
                ' confirm overriding the subscription before continuing.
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
            ' For GrpCode 29400 with GlbsJrVisning "U", the seven tReamer/tLengde pairs (index
            ' 0–6) are scanned. lengthFilled is set only for a row that has both a reamer and a
            ' length.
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
                If Not reamerFilled Then
                    If UserMessage.ShowWarningQuestion(UpgradeSupport.LoadResString("strEndoNotFilledOut")) = DialogResult.No Then
                        Return
                    End If
                ElseIf Not lengthFilled AndAlso UserMessage.ShowWarningQuestion(UpgradeSupport.LoadResString("strLengthNotFilledOut")) = DialogResult.Yes Then
                    Return
                End If
            End If
            ' These checks differ by language value: 0, 1, 2 or 3. Any other value skips this
            ' block.
            Select Case UpgradeSupport.OpusLang
                Case 0
                    ' A refund type is required whenever m_lNoRefType is positive.
                    If m_lNoRefType > 0 AndAlso lblRefTakstVerdi.Text = "" Then
                        UserMessage.ShowWarning(Me, "Refusjonstakst må være valgt")
                        Return
                    End If
                Case 1
                    ' The Light build forces the patient-100 distribution and skips every other
                    ' check in this branch.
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
                        ' Each checkbox adds 1, so checking two or more distributions shows the
                        ' warning, for example patient 100 together with 65+.
                        If patient100 + fk100 + child + age65 > 1 Then
                            UserMessage.ShowWarning(Me, UpgradeSupport.LoadResString(3220))
                            Return
                        End If
                        ' Val turns the rate text into a number, so codes 681 and 682 match even
                        ' with trailing text, and both require the 65+ distribution.
                        Select Case Val(TakstVerdiL.Text)
                            Case "681", "682"
                                If chk65.CheckState = CheckState.Unchecked Then
                                    UserMessage.ShowWarning(Me, "Åtgärd 681 och 682 får endast väljas med fördelning 65+")
                                    Return
                                End If
                        End Select
                        ' The tooth text is the part of the selected item's display name before
                        ' its first space. For example, "16 mesial" gives "16", which is converted
                        ' only when numeric.
                        spacePos = CShort(InStr(1, CType(cboTn.Items(cboTn.SelectedIndex), comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text))
                        toothText = Mid(CType(cboTn.Items(cboTn.SelectedIndex), comboItemMarkedTeeth).Displayedname, 1, spacePos - 1)
                        If IsNumeric(toothText) Then
                            toothNr = JOURNAL1.GetToothNr(toothText)
                        End If
                        ' multipleTeeth depends on how many items the tooth combo holds, not on
                        ' how many are selected.
                        If cboTn.Items.Count > 1 Then
                            multipleTeeth = True
                        End If
                        If chkAmountOnlyOnce.Visible AndAlso chkAmountOnlyOnce.CheckState = CheckState.Checked Then
                            amountOnlyOnce = True
                        End If
                        If TakstVerdiL.Text <> "" And GrpMain <> "D" Then
                            If _rowSelected Then
                                ' insRate stays 0 unless a price-list row is selected.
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
                        ' A non-numeric SFU value is passed to DKValidate as 0.
                        If IsNumeric(txtDKSFU.Text) Then
                            sfuValue = Val(txtDKSFU.Text)
                        Else
                            sfuValue = 0
                        End If
                        If Not modDansk.DKValidate(CInt(Val(TakstVerdiL.Text)), CInt(DataKonv.IkkeNullTall(_selectedRow("InsuranceType"))), sfuValue, toothNr, CInt(CType(cboTn.Items(cboTn.SelectedIndex), comboItemMarkedTeeth).OldSurfaceString)) Then
                            Return
                        End If
                    End If
                Case 3
                    ' The prescription date may not be later than the treatment date, but only
                    ' while both date controls are visible and enabled.
                    If fraPrescrDate.Visible AndAlso fraPrescrDate.Enabled AndAlso dtpBehDato.Visible AndAlso dtpBehDato.Enabled Then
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
                        ' The count defaults to 1 and is taken from cboAntall only when the rate
                        ' uses a number-of field and the text is numeric.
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
                        ' Reset before each validation so a value from an earlier click does not
                        ' carry over into FIValidate.
                        acceptedZeroKelaCompensation = False
                        If Not modFinsk.FIValidate(0, CStr(TakstVerdiL.Text), count, jrHandleInsurance, UpgradeSupport.GLBPID, CInt(UpgradeSupport.pubCID), dtpBehDato.Value, optExaminationInterval1Year.Checked, optExaminationInterval2Years.Checked, _optFiKela_2.Checked, 0, 0, acceptedZeroKelaCompensation) Then
                            Return
                        End If
                    End If
            End Select
            ' For Utg1 2 or 6 with GrpCode 28000 or 10300, one of the eight KodeOpt options must
            ' be checked. The empty first Case accepts any checked option.
            If (UpgradeSupport.objNet.Utg1 = 2 Or UpgradeSupport.objNet.Utg1 = 6) And (GrpCode = 28000 Or GrpCode = 10300) Then
                Select Case True
                    Case KodeOpt(0).Checked, KodeOpt(1).Checked, KodeOpt(2).Checked, KodeOpt(3).Checked, KodeOpt(4).Checked, KodeOpt(5).Checked, KodeOpt(6).Checked, KodeOpt(7).Checked
                    Case Else
                        UserMessage.ShowWarning(Me, UpgradeSupport.LoadResString(3225))
                        Return
                End Select
            End If
            ' The button is disabled while OKLagre runs and re-enabled afterwards. The Catch block
            ' also re-enables it if saving throws.
            OKPB.Enabled = False
            OKLagre()
            OKPB.Enabled = True
            ' After a saved row, a prognosis option adds a second row with GrpCode 29401, the
            ' prognosis text from resources and an empty amount and code. Selections are cleared
            ' first so the earlier treatment is not copied into it.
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
            ' DoUnload False keeps the form open for another entry and clears DebiteringErr for
            ' the next save.
            If Not DoUnload Then
                DebiteringErr = False
                Return
            End If
            Select Case UpgradeSupport.OpusLang
                Case 1
                    ' For language 1, a debit error keeps the form open and clears the flag. Every
                    ' other language closes unconditionally.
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


    ''' <summary>
    ''' Acts only for language 3 and recomputes Finnish prices from tBel. Non-numeric text is
    ''' replaced by 0 and selected for correction, and empty text is priced as 0.
    ''' </summary>
    Private Sub optFiKela_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optFiKela.Click
        Try
            If UpgradeSupport.OpusLang = 3 Then
                If IsNumeric(tBel.Text) Then
                    SettFiPriser(CDbl(tBel.Text))
                ElseIf tBel.Text <> "" Then
                    tBel.Text = CStr(0)
                    SettFiPriser(CDbl(tBel.Text))
                    tBel.Focus()
                    modControl.selText(tBel)
                Else
                    SettFiPriser(0)
                End If
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJRLinje.optFiKela_Click")
        End Try
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for both the button turning off and the one turning on, so only the
    ''' newly checked option reprices. Repricing happens only when the grid has a current row.
    ''' </summary>
    Private Sub optDKdanmark_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optDKdanmark.CheckedChanged
        Try
            If eventSender.Checked Then
                optDKdanmark.GetIndex(eventSender)
                If Not IsNothing(dgvTreatments.CurrentRow) Then
                    SettDkPriser()
                End If
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.optDKdanmark_CheckedChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Index 1 selects price type 2 and any other index selects price type 1. Fields are cleared
    ''' before HentData reloads, so old values are not mixed with the new data.
    ''' </summary>
    Private Sub optDKSS_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optDKSS.CheckedChanged
        Try
            If eventSender.Checked Then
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


    ''' <summary>
    ''' Rebuilds the treatment grid from the first table of _priceListData, with the price column
    ''' chosen by the checked price-type option.
    ''' </summary>
    Private Sub SetTreatmentsDataGridView()
        dgvTreatments.Rows.Clear()
        If CBool(JOURNAL1.IsCodeWithMaterial(GrpCode)) Then
            ShowMaterialCombos()
        End If
        ' Rate2 is the default when no option is checked. Select Case True takes the first checked
        ' option in the order listed, and price type 0 leaves the price cell blank.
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
                ' Each row is added as GUID, internal code, text and price, which is the column
                ' order the grid expects.
                dgvTreatments.Rows.Add(New Object() {CType(row("TreatmentGUID"), Guid), row("InternalCode").ToString(), row("Text").ToString(), ""})
            Else
                dgvTreatments.Rows.Add(New Object() {CType(row("TreatmentGUID"), Guid), row("InternalCode").ToString(), row("Text").ToString(), row(rateColumn).ToString()})
            End If
        Next
        ' Clearing the selection leaves no treatment preselected after the reload.
        dgvTreatments.ClearSelection()
    End Sub
End Class
