Imports Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.Main
Imports OPUS.UI.General
Imports OPUS.BusinessLogic.Controllers
Imports OPUS.BusinessLogic.EventArg
Imports OPUS.UI.Main

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Loads the Alternate treatment dropdown according to listed insurance aggreements for the current treatment.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadReferencepriseListAlternateTreatment(ByVal selectedValue As String)

        Dim dt As DataTable = dsReferencePriceList.Tables("SeReferencePriceList").Clone
        Dim filterString As String
        Dim prevSelectedValue As String = ""
        Dim rowString As String = ""
        Dim sep As String

        ' The old value is kept only when the list was active; a disabled list counts as having no
        ' prior choice.
        If cboAlternateTreatment.Enabled = True Then
            prevSelectedValue = cboAlternateTreatment.SelectedValue
        End If

        ' The list is cleared and disabled first, so it stays empty and disabled when treatment or
        ' diagnosis is missing or no price list row matches.
        cboAlternateTreatment.DataSource = Nothing
        cboAlternateTreatment.Enabled = False
        lblAlternateTreatment.Enabled = False

        ' Both a treatment and a diagnosis must be chosen. "0" is the value of the None entry and
        ' counts as no choice.
        If cboTreatment.SelectedValue Is Nothing Or cboDiagnose.SelectedValue Is Nothing Or cboTreatment.SelectedValue = "0" Or cboDiagnose.SelectedValue = "0" Then
        Else
            filterString = "TreatmentCode = '" & cboTreatment.SelectedValue & "' AND DiagnosisCode = '" & cboDiagnose.SelectedValue & "'"
            sep = ""


            For Each dr As DataRow In dsReferencePriceList.Tables("SeReferencePriceList").Select(filterString, "TreatmentCode")
                dt.ImportRow(dr)
                ' Builds a comma-separated list of the alternate treatment codes from all matching
                ' rows.
                rowString = rowString & sep & dr("AlternateTreatment").ToString
                sep = ","
            Next

            If rowString <> "" Then
                cboAlternateTreatment.Enabled = True
                lblAlternateTreatment.Enabled = True
                dt = dsReferencePriceList.Tables("Insurance").Clone
                For Each dr As DataRow In dsReferencePriceList.Tables("Insurance").Rows

                    ' Matching is a text search in the joined list, not a comparison per code.
                    If rowString.Contains(dr("TreatmentCode").ToString) Then
                        dt.ImportRow(dr)
                    End If
                Next
                'Add row "None" to the table
                Dim drNone As DataRow = dt.NewRow
                ' Code 0 marks None; elsewhere in this form 0 or an empty value means no alternate
                ' treatment.
                drNone("TreatmentCode") = 0
                drNone("TreatmentName") = OPUS.UI.General.Properties.Resources.ResText_None
                drNone("DisplayedTreatmentCodeTreatmentName") = OPUS.UI.General.Properties.Resources.ResText_None
                dt.Rows.Add(drNone)

                ' Setting DataSource and SelectedValue raises SelectedValueChanged. This flag
                ' makes the treatment, diagnosis and alternate handlers return early until it is
                ' cleared below.
                loadingSeTVR2008PriceList = True
                dt.DefaultView.Sort = "TreatmentCode"
                cboAlternateTreatment.DataSource = dt
                cboAlternateTreatment.ValueMember = "TreatmentCode"
                cboAlternateTreatment.DisplayMember = "DisplayedTreatmentCodeTreatmentName"
                If selectedValue <> "" Then
                    Dim rs As ADODB.Recordset = New ADODB.Recordset
                    Dim cmd As ADODB.Command = New ADODB.Command
                    cmd.ActiveConnection = AdoCon
                    ' The stored value is an insurance GUID while the list is keyed by
                    ' InsuranceCode, so the code is looked up first. When no row is found, the
                    ' selection is left unset.
                    cmd.CommandText = "select InsuranceCode from insurance where InsuranceGUID = ?"
                    cmd.Parameters.Append(cmd.CreateParameter("InsuranceGUID", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Len(selectedValue), selectedValue))
                    rs.Open(cmd, , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If Not rs.EOF Then
                        cboAlternateTreatment.SelectedValue = rs.Fields("InsuranceCode").Value
                    End If
                Else
                    cboAlternateTreatment.SelectedValue = selectedValue
                End If


                'Resets selected value
                If prevSelectedValue <> "" And prevSelectedValue <> "0" Then
                    cboAlternateTreatment.SelectedValue = prevSelectedValue
                End If
                loadingSeTVR2008PriceList = False
                SetSeTvr2008Controls()

            End If
        End If

    End Sub
    Private Sub cboTreatment_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTreatment.SelectedValueChanged

        Dim selVal As String = ""

        If loadingSeTVR2008PriceList Then Exit Sub

        If cboDiagnose.SelectedValue IsNot Nothing Then
            selVal = cboDiagnose.SelectedValue
        End If

        LoadReferencepriseListDiagnosis(selVal)

        If cboAlternateTreatment.Enabled And cboAlternateTreatment.SelectedValue Is Nothing Then
            ' Reloads alternates only when the list is active but nothing is selected, restoring
            ' the choice saved on the row.
            LoadReferencepriseListAlternateTreatment(DataKonv.IkkeNull(_selectedRow("Insurance3_GUID")))
        End If
        FKCheckPatient()
        UpdateSio10T()
    End Sub

    Private Sub cboDiagnose_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDiagnose.SelectedValueChanged

        Dim selVal As String = ""

        If loadingSeTVR2008PriceList Then Exit Sub

        If cboTreatment.SelectedValue IsNot Nothing Then
            selVal = cboTreatment.SelectedValue
        End If

        LoadReferencepriseListTreatment(selVal)

        ' Without a selected row there is no saved insurance GUID to restore.
        If _rowSelected Then
            LoadReferencepriseListAlternateTreatment(DataKonv.IkkeNull(_selectedRow("Insurance3_GUID")))
        End If
    End Sub

    Private Function CheckDentalCareContract(ByVal dr As DataRow, ByVal _drDiagnosisArray As DataRow()) As Boolean

        Dim OrganizationNumber As String = CType(OPUS.Global.OpusGlobal.Instance.ActiveBusiness, OPUS.Data.Main.MainActor).OrgNo
        ' Hyphens and spaces are stripped so both numbers compare in the same form, e.g.
        ' "123456-7890" becomes "1234567890".
        OrganizationNumber = OrganizationNumber.Replace("-", "")
        OrganizationNumber = OrganizationNumber.Replace(" ", "")

        ' A contract held under another organisation number forces Patient 100% only when the
        ' chosen diagnosis is in it; otherwise the options are left as they are.
        If dr("OrganizationNumber") <> OrganizationNumber.Trim Then
            If _drDiagnosisArray.Length.Equals(0) Then
            Else
                For Each row In _drDiagnosisArray
                    If row("diagnosisCode") = cboDiagnose.SelectedValue Then
                        ' The warning is shown once for each matching row, so duplicate diagnosis
                        ' rows give repeated warnings.
                        OPUS.UI.General.UserMessage.ShowWarning("Denna diagnosen ingår i ett abonnemang hos en annan tandläkare." & vbNewLine & _
                                                                "Behandlingen sätts automatiskt till Patient 100%")
                        optTVR2008Patient.Checked = True

                    End If
                Next
            End If
        ElseIf Not _drDiagnosisArray.Length.Equals(0) Then
            Dim DiagnosisIsFound As Boolean = False
            For Each row As DataRow In _drDiagnosisArray
                If row("diagnosisCode") = cboDiagnose.SelectedValue Then
                    DiagnosisIsFound = True
                End If
            Next
            If DiagnosisIsFound Then
                optTVR2008Subscription.Checked = True
                _diagnosisIsInContract = True
            Else
                optTVR2008Patient.Checked = True
                _diagnosisIsInContract = False
            End If
        End If

        ' The return value reflects only the contract's CreationType. It does not depend on
        ' whether the diagnosis matched or on which option was set above.
        If dr("CreationType") = DentalCareContractCreationType._Created Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub cmdInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInfo.Click
        Dim informationList As List(Of Tuple(Of String, String)) = New List(Of Tuple(Of String, String))()

        ' The alternate treatment takes precedence over the treatment. Values of 0, such as None,
        ' add nothing.
        If cboAlternateTreatment.SelectedValue > 0 Then
            informationList.Add(New Tuple(Of String, String)("Åtgärd", cboAlternateTreatment.SelectedValue.ToString))
        ElseIf cboTreatment.SelectedValue > 0 Then
            informationList.Add(New Tuple(Of String, String)("Åtgärd", cboTreatment.SelectedValue.ToString))
        End If

        If cboDiagnose.SelectedValue > 0 Then
            informationList.Add(New Tuple(Of String, String)("Tillstånd", cboDiagnose.SelectedValue.ToString))
        End If

        If informationList.Count > 0 Then
            Dim infoForm As OPUS.UI.Main.frmMessageBox = New OPUS.UI.Main.frmMessageBox(MessageBoxMessageType.Information, informationList)
            infoForm.ShowDialog()
            ' Any result other than Cancel or empty is passed to Process.Start, which opens it
            ' with its associated program.
            If infoForm.Result <> "Cancel" And infoForm.Result <> "" Then
                System.Diagnostics.Process.Start(infoForm.Result)
            End If

        End If
    End Sub

    Private Sub cmdToothPosition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdToothPosition.Click
        Dim teeth As frmJrLinje.comboItemMarkedTeeth
        If cboTn.Items.Count > 0 Then
            teeth = CType(cboTn.Items.Item(cboTn.SelectedIndex), frmJrLinje.comboItemMarkedTeeth)
            ' An entry showing resource text 322 is handled the same as an empty list: no marked
            ' teeth.
            If teeth.Displayedname <> UpgradeSupport.LoadResString(322) Then
                ' The current positions are passed in, and the returned table replaces them.
                _dtTVR2008ToothPostition = OPUS.Global.OpusGlobal.Instance.OpenSeTVR2008ToothPosition(sender, New OPUS.Global.OpusSeTVR2008ToothPositionEventArgs(_dtTVR2008ToothPostition))
                UpdateSio10T()
            Else
                OPUS.UI.General.UserMessage.ShowInformation("Det markerades inga tänder i journalen")
            End If
        Else
            OPUS.UI.General.UserMessage.ShowInformation("Det markerades inga tänder i journalen")
        End If
    End Sub

    Private Sub _chk_0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _chk_0.CheckedChanged
        Try
            Dim EventValue As Short
            If Not _rowSelected Then Exit Sub
            ' Unchecking the box below raises this event again; this line makes that second call
            ' return at once.
            If Not _chk_0.Checked Then Exit Sub
            EventValue = CShort(DataKonv.IkkeNullTall(_selectedRow("EventValue")))

            If EventValue = 512 Then
                If Svensk.SeValidateSubscription(iRisiko, Me) Then
                    opusDlg = OPUS.Global.OpusGlobal.Instance.OpenSeDentalCareContractWindow(sender)
                    ' A result other than OK, or a failed subscription check, unchecks the box
                    ' again.
                    If opusDlg.dialogResult <> Windows.Forms.DialogResult.OK Then
                        _chk_0.Checked = False
                    Else
                        Dim patientId As Integer = OPUS.Global.OpusGlobal.Instance.ActiveCustomer.ActorID
                        ' Risk values are refreshed only after the window closes with OK, using
                        ' today's date rather than the treatment date.
                        subscriptionRisk = Svensk.GetSubscriptionRisk(patientId, Today)
                        kptaRisk = Svensk.CalculateRiskGroup(patientId)
                    End If
                Else
                    _chk_0.Checked = False
                End If
            Else
                Exit Sub
            End If
        Catch ex As Exception
            Call ErrMod.VisErr(Me, ex, ex.Message)
        End Try
    End Sub

    Private Sub cboAlternateTreatment_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAlternateTreatment.SelectedValueChanged
        If Not loadingSeTVR2008PriceList Then
            SetReferencePriceData("ReferencePrice")
        End If
    End Sub

    Private Sub SettNoNavPriser()
        Dim lBel As Double

        ' A lone minus sign is priced as zero without changing the text, so a negative amount can
        ' still be typed.
        If Len(tBel.Text) = 1 And tBel.Text = "-" Then
            lBel = 0
            SettNoPriser(lBel, 0)
            Exit Sub
        End If

        If IsNumeric(tBel.Text) Then
            lBel = CDbl(tBel.Text)
            SettNoPriser(lBel, BStr(lblRefTakstVerdi.Text))
        ElseIf tBel.Text <> "" Then
            ' Text that is not numeric is replaced by 0 and selected, so the next key overwrites
            ' it.
            tBel.Text = 0
            lBel = CDbl(tBel.Text)
            SettNoPriser(lBel, BStr(lblRefTakstVerdi.Text))
            tBel.Focus()
            tBel.SelectAll()
        Else : lBel = 0
            SettNoPriser(lBel, 0)
        End If
    End Sub

    Private Sub cboPrescrDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPrescrDate.ValueChanged
        Dim lBel As Double
        If IsNumeric(tBel.Text) Then
            lBel = CDbl(tBel.Text)
            SettFiPriser(lBel)
        End If
    End Sub

    Private Sub cboTid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTid.Click
    End Sub

    Private Sub cboTid_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTid.SelectedIndexChanged
        Dim sQuery As String
        Dim lBel As Double

        ' This is set before the startup check, so the rate is stored even while the form is
        ' loading.
        m_lNoRefSats = GetItemData(Me.cboRef, cboRef.SelectedIndex)

        If bStartup = True Then Exit Sub

        If IsNumeric(tBel.Text) Then

            If lblRefTakstVerdi.Text = "501" Or lblRefTakstVerdi.Text = "50130" Or lblRefTakstVerdi.Text = "50120" Or lblRefTakstVerdi.Text = "50115" Or lblRefTakstVerdi.Text = "50110" Then
                ' The time code is "501" followed by the item data of the chosen time, e.g. item
                ' data 30 gives "50130".
                sQuery = "501" & CStr(GetItemData(cboTid, cboTid.SelectedIndex))
                HentNoTrRef(sQuery)
            End If

            SettNoRefusjonPriser()
            lBel = CDbl(tBel.Text)
            SettNoPriser(lBel, BStr(lblRefTakstVerdi.Text) & CStr(GetItemData(cboTid, cboRef.SelectedIndex)))
            Line7.Visible = True
            lblRefusjon.Visible = True
            cboRef.Visible = False
            cboRefOrto.Visible = False
            cboTid.Visible = True
            lblRefusjon.Text = "Tidsbruk"
            Exit Sub
        ElseIf tBel.Text <> "" Then

            If lblRefTakstVerdi.Text = "501" Or lblRefTakstVerdi.Text = "50130" Or lblRefTakstVerdi.Text = "50120" Or lblRefTakstVerdi.Text = "50115" Or lblRefTakstVerdi.Text = "50110" Then
                sQuery = "501" & CStr(GetItemData(cboTid, cboTid.SelectedIndex))
                HentNoTrRef(sQuery)
            End If

            tBel.Text = 0
            lBel = CDbl(tBel.Text)
            SettNoPriser(lBel, BStr(lblRefTakstVerdi.Text))
            tBel.Focus()
            selText(tBel)
            Exit Sub
        Else
            If lblRefTakstVerdi.Text = "501" Or lblRefTakstVerdi.Text = "50130" Or lblRefTakstVerdi.Text = "50120" Or lblRefTakstVerdi.Text = "50115" Or lblRefTakstVerdi.Text = "50110" Then
                sQuery = "501" & CStr(GetItemData(cboTid, cboTid.SelectedIndex))
                HentNoTrRef(sQuery)
            End If

            lBel = 0
            SettNoPriser(lBel, 0)
            Exit Sub
        End If
    End Sub

    Private Sub cmdAddFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddFile.Click
        Try
            ' Streaming access uses a transaction opened with integrated security; otherwise the
            ' normal connection transaction is used.
            If fileController.UsingStreamingAccess Then
                _sqlTransaction = BusinessLogic.Facade.Connection.StartTransactionIntegratedSecurity
            Else
                _sqlTransaction = BusinessLogic.Facade.Connection.StartTransaction
            End If
            fileController.SetTransactionContext(_sqlTransaction)

            fileController.AddFiles()

            ' Files reach _files through FileSaved, and the button is disabled once at least one
            ' file is stored.
            If _files.Count > 0 Then
                cmdAddFile.Enabled = False
            End If

        Catch ee As Exception

            ' Rollback is attempted only while the transaction still has a connection. The error
            ' is not shown to the user.
            If Not _sqlTransaction Is Nothing AndAlso Not _sqlTransaction.Connection Is Nothing Then
                _sqlTransaction.Rollback()
            End If
            Exit Sub

        End Try
    End Sub

    Private Sub FileSaved(ByVal eventSender As Object, ByVal eventArgs As OPUS.BusinessLogic.EventArg.FileChangeEventArgs)
        _files.Add(eventArgs.FileData)
    End Sub

    Public Property AllowDeleteTextInTextBox() As Boolean
        Get
            Return _allowDeleteTextInTextbox
        End Get
        Set(ByVal value As Boolean)
            _allowDeleteTextInTextbox = value
        End Set
    End Property

    Private Sub tTekst_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tTekst.KeyPress
        If AllowDeleteTextInTextBox = False Then
            ' Deleting is blocked only while the caret is inside the text that existed before;
            ' text typed after it can be removed.
            If tTekst.SelectionStart > _tempText.Length Then
                Exit Sub
            End If

            Select Case e.KeyChar
                Case Chr(Keys.Back)
                    e.Handled = True
                Case Chr(Keys.Delete)
                    e.Handled = True
            End Select

            ' The caret is moved to the end so new input is always appended after the existing
            ' text.
            tTekst.SelectionStart = tTekst.Text.Length
        End If

    End Sub

    Private Sub SetPermissions()
        PermissionProvider.SetEntity(Me.cmdAddFile, Entity.File)
        PermissionProvider.SetPermission(Me.cmdAddFile, Permission.Create)
        PermissionProvider.SetState(Me.cmdAddFile, True)
        ' Entity, permission and state are registered first; ApplyPermissions then acts on them.
        PermissionProvider.ApplyPermissions()
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Heights up to 82 count as collapsed, so the click expands; otherwise it collapses back
        ' to 82.
        If frameText.Height <= 82 Then
            frameText.BringToFront()
            If GrpCode = 24600 Then ' Notater
                frameText.Height = 440
                tTekst.BringToFront()
                tTekst.Height = 420
            Else
                frameText.Height = 525
                tTekst.BringToFront()
                tTekst.Height = 505
            End If
        Else
            frameText.Height = 82
            tTekst.Height = 64
        End If
    End Sub

    Private Sub setTekstWindow()
        frameText.BringToFront()
        frameText.Height = 525
        tTekst.BringToFront()
        tTekst.Height = 505
    End Sub

    Private Sub setTekstFont()
        tTekst.Font = New System.Drawing.Font("Arial", 11)
    End Sub

    Private Sub HideKI()
        HonFrame.Visible = False
        DebiteringsFrame.Visible = False
        grpSeTVR2008.Visible = False
        frameTerapi.Visible = False
        txtTerapi.Visible = False
        lblPricelist.Visible = False
        cboPricelist.Visible = False

        lblInsurancelist.Visible = False
        cboInsurancelist.Visible = False

        Label3.Visible = False
        txtUtskTekst.Visible = False
        Me.cbUseHighRefPrice.Visible = False
        lTn.Visible = False
        cboTn.Visible = False
    End Sub

    Private Sub SetCountyLists()
        Dim patient As OPUS.Data.Main.Patient = CType(OPUS.Global.OpusGlobal.Instance.ActiveCustomer, OPUS.Data.Main.Patient)
        If patient.ConnectedToCounty Then
            Dim employee As OPUS.Data.Main.Employee = OPUS.Global.OpusGlobal.Instance.ActiveEmployee
            Dim treatmentGuid As Guid
            ' Only hygienists and dentists get a county treatment list, and other employee types
            ' keep the current one. The county price list is set for all.
            If employee.EmployeeType = EmployeeType.Dentalhygienist Then
                treatmentGuid = CType(patient, OPUS.Data.Main.Patient).CountySetting.CountyTreatmentListHygienist_GUID
                SetTreatmentListToCounty(treatmentGuid)
            ElseIf employee.EmployeeType = EmployeeType.Dentist Then
                treatmentGuid = CType(patient, OPUS.Data.Main.Patient).CountySetting.CountyTreatmentListDentist_GUID
                SetTreatmentListToCounty(treatmentGuid)
            End If

            SetPriceListToCounty(CType(patient, OPUS.Data.Main.Patient).CountySetting.CountyPriceList_GUID)
        End If
    End Sub

    Private Sub SetTreatmentListToCounty(ByVal guid As Guid)
        For Each item In cboTreatmentlist.Items
            ' If no item matches, the selection is unchanged; if several match, the last one is
            ' selected.
            If CType(item, CboItemOpus).GUID = guid Then
                cboTreatmentlist.SelectedItem = item
            End If
        Next
    End Sub

    Private Sub SetPriceListToCounty(ByVal guid As Guid)
        For Each dataRowView As DataRowView In cboPricelist.Items
            ' The first column of each price list row holds its GUID.
            Dim itemGuid As Guid = CType(dataRowView(0), Guid)
            If itemGuid = guid Then
                cboPricelist.SelectedValue = dataRowView(0)
            End If
        Next
    End Sub

    Private Sub cbUseHighRefPrice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbUseHighRefPrice.CheckedChanged
        If cbUseHighRefPrice.Checked = True Then
            ' Checked uses the ReferencePrice2 column; unchecked goes back to ReferencePrice.
            SetReferencePriceData("ReferencePrice2")
        Else
            SetReferencePriceData("ReferencePrice")
        End If
    End Sub

    Private Sub lblRefTakstVerdi_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRefTakstVerdi.TextChanged
        CheckKombinasjon()
    End Sub

    Private Sub dtpBehDato_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpBehDato.ValueChanged
        CheckInsurance()
        CheckKombinasjon()
        ' The coverage lock applies only when running in Swedish.
        If OpusLang = OpusLanguage.Swedish Then
            ApplyCoverageLock()
        End If

    End Sub
End Class
