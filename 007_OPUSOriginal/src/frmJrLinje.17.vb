Imports OPUS.BusinessLogic.Entities
Imports OPUS.BusinessLogic.Helpers
Imports OPUS.BusinessLogic.DA.ADO
Imports OPUS.Kassa
Imports OPUS.Data.Main
Imports OPUS.BusinessLogic.Interfaces
Imports OPUS.General
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

#Region "HSN_NYJRREG_09 - 行1-14"
    'INSERT STA
#End Region
    'INSERT END

    Private _referencePriceListLoaded As Boolean
#Region "TVR 2008 Refvisning Changes"
    'OPUS-2046 Storing dataset loaded whole in memory at selection at Treatment Plan, Make use respective stored procedures for information in DB call.
    Private dsReferencePriceList As DataSet
    'OPUS-2046 Change name, using typo in name.
#End Region

    'OPUS-2046 Change name, remove unneccessary coupling to ProKundType for SeTvr2008.

#Region "OPUS-2364 TVR 2009"

#End Region

    Private _coverageLockIdStatus As EeaIdStatus?
    Private _coverageLockDocuments As IList(Of EeaDocument)
    Private _coverageBannerShift As Integer

#Region "HSN_NYJRREG_02 - 行1-7"
#End Region
#Region "TVR 2008 Refvisning Changes"
    'OPUS-2046 Change name of frame for better reading of code.
    'OPUS-2437 Use a combo to be able to filter by this in SE reference pricelist.
#End Region

#Region "HSN_NYJRREG_02 - 行8-86"
    ''' <summary>
    ''' An empty or Nothing text hides the banner and button and moves the content back up by the
    ''' full stored shift, so the layout returns to its state before any banner was shown.
    ''' </summary>
    Private Sub SetCoverageBanner(ByVal bannerText As String)
        If bannerText = "" Then
            Me.lblCoverageLock.Visible = False
            Me.btnEeaFillInPersonalia.Visible = False
            Me.ShiftCoverageBannerContent(-Me._coverageBannerShift)
        Else
            Me.btnEeaFillInPersonalia.Text = LoadResString("NYJRREG_EeaFillInPersonalia")
            Dim prefBtnSize As Size = Me.btnEeaFillInPersonalia.GetPreferredSize(Size.Empty)

            ' Make sure the banner has room for the button, and enough height to hold the button nicely centered.
            Dim pad As Integer = Me.lblCoverageLock.Padding.Left
            ' The right padding reserves room for the button plus a gap on both sides, so the
            ' wrapped text never runs under it. With a padding of 4 and a 100 px button, the right
            ' padding becomes 108.
            Me.lblCoverageLock.Padding = New Padding(pad, pad, 2 * pad + prefBtnSize.Width, pad)
            Me.lblCoverageLock.Text = "⚠ " & bannerText

            Dim bannerLeft As Integer = Me.frameText.Left
            Dim bannerWidth As Integer = Me.cboTn.Right - bannerLeft
            ' Measuring with the fixed banner width lets long text wrap, and the height grows to
            ' fit.
            Dim bannerPrefHeight As Integer = Me.lblCoverageLock.GetPreferredSize(New Size(bannerWidth, 0)).Height
            ' The height is at least 32 px, and at least the button height plus the vertical
            ' padding. With a 23 px button and a padding of 4 this gives max(32, 31) = 32 when the
            ' text fits on one line.
            Dim bannerHeight As Integer = Math.Max(32, Math.Max(bannerPrefHeight, prefBtnSize.Height + Me.lblCoverageLock.Padding.Vertical))

            ' Place and show the banner label, and bring it to front.
            Me.lblCoverageLock.Bounds = New Rectangle(bannerLeft, Me.cboTn.Top - Me._coverageBannerShift, bannerWidth, bannerHeight)
            ' The shift passed is the banner bottom minus the shift already applied. A second call
            ' with an unchanged banner height therefore passes 0 and moves nothing; a taller or
            ' shorter banner moves the content only by the difference.
            Me.ShiftCoverageBannerContent(Me.lblCoverageLock.Bottom - Me._coverageBannerShift)
            Me.lblCoverageLock.Visible = True
            Me.lblCoverageLock.BringToFront()

            ' Place, show an bring the fill-in button to front.
            Me.btnEeaFillInPersonalia.Location = New Point(
                Me.lblCoverageLock.Right - pad - prefBtnSize.Width,
                Me.lblCoverageLock.Top + (Me.lblCoverageLock.Height - prefBtnSize.Height) \ 2)
            Me.btnEeaFillInPersonalia.Visible = True
            Me.btnEeaFillInPersonalia.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' A positive shift moves the content down and a negative shift moves it back. Zero returns at
    ''' once, so neither the stored total nor the form size changes.
    ''' </summary>
    Private Sub ShiftCoverageBannerContent(ByVal shift As Integer)
        If shift = 0 Then
            Return
        End If
        ' Save the shift, needed when the form layout is reset at show, so we know to re-insert the banner.
        Me._coverageBannerShift += shift
        ' Shift every control anchored to the top.
        Me.ClientSize = New Size(Me.ClientSize.Width, Me.ClientSize.Height + shift)
        For Each ctrl As Control In Me.Controls
            ' Do not shift the banner controls.
            If Not ctrl Is Me.lblCoverageLock AndAlso Not ctrl Is Me.btnEeaFillInPersonalia AndAlso (ctrl.Anchor And AnchorStyles.Top) Then
                ctrl.Top += shift
                ' Let the bottom anchored controls keep their location (shrink them instead) so that they can still be fully controlled by form layout.
                If ctrl.Anchor And AnchorStyles.Bottom Then
                    ' A control anchored to both top and bottom moves its top down and shrinks, so
                    ' its bottom edge stays put.
                    ctrl.Height -= shift
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The id status and the open documents are cached per form. Only the final rule evaluation
    ''' runs on every call, with the current treatment date.
    ''' </summary>
    Private Function GetCoverageLock() As EeaCoverageLock
        If Not Me._coverageLockIdStatus.HasValue Then
            With OPUS.Global.OpusGlobal.Instance.ActiveCustomerHandler.Data
                Me._coverageLockIdStatus = EeaIdStatusRule.FromPatient(.BirthDate, .PersonalNo, .HasDNumber)
            End With
        End If

        If Me._coverageLockDocuments Is Nothing Then
            ' Documents are fetched only when the lock is active today. Otherwise an empty list is
            ' cached, so later calls make no database call.
            If EeaRules.IsCoverageLockActive(Me._coverageLockIdStatus.Value, Today) Then
                ' Get all documents to have a single documents pass.
                Me._coverageLockDocuments = New NoPatientEeaDocumentAccessor().GetOpenDocuments(OPUS.Global.OpusGlobal.Instance.ActiveCustomer.ActorID)
            Else
                Me._coverageLockDocuments = New List(Of EeaDocument)
            End If
        End If

        ' Always all inputs (they could change without the form knowing how).
        Return EeaRules.GetCoverageLock(Me._coverageLockIdStatus.Value, Me._coverageLockDocuments, Me.dtpBehDato.Value.Date, Today)
    End Function

    ' Keep the event handler handle to avoid compilation problems caused by design-time view of the form in the code editor of the IDE.
    Private Sub btnEeaFillInPersonalia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEeaFillInPersonalia.Click
        Try
            Dim actorId As Integer = OPUS.Global.OpusGlobal.Instance.ActiveCustomer.ActorID

            ' Open the customer card window.
            OPUS.Global.OpusGlobal.Instance.OpenCustomerRegCardWindow(Me, actorId, ActorType.Patient, False)

            ' Get patient data to properly re-evaluate the EEA coverage lock.
            With New OPUS.Global.PatientHandler(actorId).Data
                ' The status is re-read through a new PatientHandler for the actor, not from the
                ' cached active customer data, so details entered in the card window are picked
                ' up.
                Me._coverageLockIdStatus = EeaIdStatusRule.FromPatient(.BirthDate, .PersonalNo, .HasDNumber)
            End With

            ' Force re-evaluation of the whole coverage lock situation.
            Me._coverageLockDocuments = Nothing
            Me.ApplyCoverageLock()

        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.btnEeaFillInPersonalia_Click")
        End Try
    End Sub
#End Region

    Private Sub SettNoRefusjonPriser()
        Dim rValue As Boolean = True
        ' Select Case True picks the first checked price-type option; if none is checked, nothing
        ' changes.
        Select Case rValue
            Case optPriceType1.Checked
                ' When the selected type has no price and an amount is already entered, the amount
                ' is kept rather than overwritten.
                If BNum(lblPriceType1.Text) = 0 And Not (BNum(tBel.Text) = 0) Then
                    ' You do not change
                Else
                    ' The amount is replaced only while it still equals the type 2 price; any
                    ' other amount stays as it is.
                    If BNum(lblPriceType2.Text) = BNum(tBel.Text) Then
                        tBel.Text = lblPriceType1.Text
                    End If
                End If
            Case optPriceType2.Checked
                If BNum(lblPriceType2.Text) = 0 And Not (BNum(tBel.Text) = 0) Then
                Else
                    If BNum(lblPriceType2.Text) = BNum(tBel.Text) Then
                        tBel.Text = lblPriceType2.Text
                    End If
                End If
            Case optPriceType3.Checked
                If BNum(lblPriceType3.Text) = 0 And Not (BNum(tBel.Text) = 0) Then
                Else
                    If BNum(lblPriceType2.Text) = BNum(tBel.Text) Then
                        tBel.Text = lblPriceType3.Text
                    End If
                End If
            Case optPriceType4.Checked
                If BNum(lblPriceType4.Text) = 0 And Not (BNum(tBel.Text) = 0) Then
                Else
                    If BNum(lblPriceType2.Text) = BNum(tBel.Text) Then
                        tBel.Text = lblPriceType4.Text
                    End If
                End If
        End Select

    End Sub

    Private Sub SetInsuranceSystem()

        Dim dtTreatment As DataTable = cboInsurancelist.DataSource

        ' The last row whose GUID matches wins. If none matches, _insuranceSystem keeps its
        ' previous value. The combo's DataSource must be a DataTable.
        For Each row As DataRow In dtTreatment.Rows
            If row.Item("PriceListGUID") = cboInsurancelist.SelectedValue Then
                _insuranceSystem = row.Item("InsuranceSystem")
            End If
        Next

    End Sub


    Private Sub SetSeTVRControls()
#Region "TVR 2008 Refvisning Changes"
        'OPUS-2046.
        If OpusLang <> OpusCountry.Sweden Then
            Exit Sub
        End If
        'OPUS-2046 Change function name, information fetched from DB (read-through method from SQL).
        SetInsuranceSystem()

        'New price list
        If _insuranceSystem = 200807 And (GrpCode >= 24000 And GrpCode < 29999) Then
            Me.txtDKSFU.Visible = False
            Me.lblDKSFU.Visible = False
            Me.txtDKdanmark.Visible = False
            Me.lblDKdanmark.Visible = False
            Me.grpTVRSweden.Visible = False
            Me.cboDebitering.Visible = False
            Me.TakstVerdiL.Visible = False
            Me.lTakst.Visible = False
            Me.chkTVR99.Visible = False

            Me.grpSeTVR2008.Visible = True
            Me.grpSeTVR2008.BringToFront()

            Me.lblDiscount.Visible = True
            Me.txtDiscount.Visible = True

            Me.lblTandTeknik.Left = 352
            Me.txtTandTeknik.Left = 426

            Me.lblMoms.Left = 485
            Me.txtMoms.Left = 485

            'OPUS-2046 Change function name, information fetched from DB (read-through method from SQL).
            If Not _referencePriceListLoaded Then
                Me.dsReferencePriceList = OPUS.Global.OpusGlobal.Instance.DentalWebService.GetReferencePriceList(CType(Me.cboInsurancelist.SelectedValue, System.Guid))
                _referencePriceListLoaded = True
            End If

        Else
            Me.txtDKSFU.Visible = True
            Me.lblDKSFU.Visible = True
            Me.txtDKdanmark.Visible = True
            Me.lblDKdanmark.Visible = True
            Me.grpTVRSweden.Visible = True
            Me.cboDebitering.Visible = True
            Me.TakstVerdiL.Visible = True
            Me.lTakst.Visible = True
            Me.chkTVR99.Visible = True

            Me.grpSeTVR2008.Visible = False

            Me.lblDiscount.Visible = False
            Me.txtDiscount.Visible = False

            Me.lblMoms.Left = 426
            Me.txtMoms.Left = 426

            Me.lblTandTeknik.Left = 291
            Me.txtTandTeknik.Left = 365
        End If
        ' This runs for both layouts; SetTVR2008 repeats the same test and also excludes 24600.
        SetTVR2008()

        If GrpCode = 24600 Then
            HideKI()
        ElseIf GrpCode = 29500 Then 'EDB
            Me.HonFrame.Visible = False
            Me.DebiteringsFrame.Visible = False
            Me.grpSeTVR2008.Visible = False
            Me.frameTerapi.Visible = False
            Me.txtTerapi.Visible = False
            Me.lblPricelist.Visible = False
            Me.cboPricelist.Visible = False
            Me.lblInsurancelist.Visible = False
            Me.cboInsurancelist.Visible = False
            Me.cbUseHighRefPrice.Visible = False
        End If
#End Region
    End Sub

    ''' <summary>
    ''' Special method for OPUS2046, to set the new SeTVR2008 fields.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTVR2008()
        'Visar nu endast för specarvoden ex. OPT.
        If Me._insuranceSystem = 200807 AndAlso (Me.GrpCode >= 24000 AndAlso Me.GrpCode < 29999) AndAlso Me.GrpCode <> 24600 Then
            ' This flag is held True while the combos are refilled below and reset to False at the
            ' end.
            loadingSeTVR2008PriceList = True
            ShowNoOf()
            Dim showChildPriceType As Boolean
            If Not IsDBNull(objPas.PasFDato) Then
                Dim extendedSwedishChildAge As Integer = OPUS.General.Functions.GetExtendedSwedishChildAge()
                ' DateDiff by year counts calendar-year boundaries up to 1 January of this year,
                ' so the birthday within the year does not matter. Born in year Y and checked in
                ' year Y+19 gives 19.
                If DateDiff(DateInterval.Year, objPas.PasFDato, New Date(Date.Today.Year, 1, 1)) <= extendedSwedishChildAge Then
                    showChildPriceType = True
                End If

                ' When there is no birth date, _isCompensation67 and the option's visibility keep
                ' their earlier state.
                Me._isCompensation67 = SioValidatorHelper.IsCompentation67(objPas.PasFDato)
                If Not Me._isCompensation67 Then
                    Me.optTVR2008Compensation67.Visible = False
                End If
            End If

            ' A price type already chosen as patient is kept. Otherwise the default is child, then
            ' 67 compensation, then standard.
            If Not optTVR2008Patient.Checked Then

                If showChildPriceType Then
                    optTVR2008Child.Checked = True
                ElseIf Me._isCompensation67 Then
                    Me.optTVR2008Compensation67.Checked = True
                Else
                    optTVR2008.Checked = True
                End If
            End If

            ' The selections are cleared first, so the loaders below fill the combos without any
            ' filter from an earlier choice.
            cboTreatment.SelectedValue = 0
            cboDiagnose.SelectedValue = 0
            cboAlternateTreatment.SelectedValue = 0

            Dim treatmentInsuranceCodeForReferencePriceList As String
            Dim treatmentDiagnosisCodeForReferencePriceList As String
            Dim treatmentInsurance3GuidForReferencePriceList As String
            treatmentInsuranceCodeForReferencePriceList = ""
            treatmentDiagnosisCodeForReferencePriceList = ""
            treatmentInsurance3GuidForReferencePriceList = ""

            If dgvTreatments.SelectedRows.Count <> 0 Then
                'INSERT STA OPUS-2047 TVR08 RISK-klinik
                Dim insuranceCode As String = DataKonv.IkkeNull(_selectedRow.Item("InternalCode")).ToString()

                ' RISK0 and RISK1 rows use InternalCode as the treatment code and carry no
                ' diagnosis or alternate treatment.
                If insuranceCode = "RISK0" OrElse insuranceCode = "RISK1" Then
                    treatmentInsuranceCodeForReferencePriceList = insuranceCode
                    treatmentDiagnosisCodeForReferencePriceList = ""
                    treatmentInsurance3GuidForReferencePriceList = ""
                Else
                    treatmentInsuranceCodeForReferencePriceList = DataKonv.IkkeNull(_selectedRow.Item("InsuranceCode"))
                    treatmentDiagnosisCodeForReferencePriceList = DataKonv.IkkeNull(_selectedRow.Item("DiagnosisCode"))
                    treatmentInsurance3GuidForReferencePriceList = DataKonv.IkkeNull(_selectedRow.Item("Insurance3_GUID").ToString())
                End If
                'INSERT END **************************************
            End If


            ' Order matters: the diagnosis list is filtered by the treatment selected in the first
            ' call.
            LoadReferencepriseListTreatment(treatmentInsuranceCodeForReferencePriceList)
            LoadReferencepriseListDiagnosis(treatmentDiagnosisCodeForReferencePriceList)
            LoadReferencepriseListAlternateTreatment(treatmentInsurance3GuidForReferencePriceList)
            'INSERT STA OPUS-547
            FKCheckPatient()
            'INSERT END *************************

            Call UpdateSio10T()

            loadingSeTVR2008PriceList = False
        End If

    End Sub

    Private Sub FKCheckPatient()
    End Sub

    Private Sub SetSeTvr2008Controls()
#Region "TVR 2008 Refvisning Changes"
        'OPUS-2046 Cleanup.
        Me.cboTreatment.Enabled = True
        Me.cboDiagnose.Enabled = True

        'OPUS-2046 Setting boolean to runtime nullable state for assignment to isAllergy.
        Dim isAllergy As Boolean = (Me.cboTreatment.SelectedValue IsNot Nothing AndAlso IsNumeric(Me.cboTreatment.SelectedValue.ToString) AndAlso Me.cboTreatment.SelectedValue > 0)

        ' Info is available when either the treatment or the diagnosis is chosen. The price lookup
        ' below needs both.
        If Me.cboDiagnose.SelectedValue > 0 OrElse isAllergy Then
            Me.cmdInfo.Enabled = True
        Else
            Me.cmdInfo.Enabled = False
        End If

        Me.cmdToothPosition.Enabled = True
        Me.txtReferencePrice.Enabled = True

        If Me.cboDiagnose.SelectedValue > 0 AndAlso isAllergy Then
            If Me.cbUseHighRefPrice.Checked Then
                ' ReferencePrice2 is the high reference price column.
                SetReferencePriceData("ReferencePrice2")
            Else
                SetReferencePriceData("ReferencePrice")
            End If
            Exit Sub
        End If
        ' Without both selections the price, the SFU amount and the conditions are cleared and the
        ' default info tooltip is restored.
        Me.txtReferencePrice.Text = ""
        Me.txtDKSFU.Text = ""
        Me._seTvr2008ConditionsText = ""
        ToolTip1.SetToolTip(Me.cmdInfo, OPUS.UI.Main.Properties.Resources.NYJRREG_cmdInfo_tootip_TLV_Text)
#End Region


    End Sub

    Private Sub SetReferencePriceData(Optional ByRef columnName As String = "ReferencePrice")
#Region "TVR 2008 Refvisning Changes"
        'OPUS-2046 Rework to instead use the Dataset loaded from database.
        'OPUS-2046 Dataset is loaded on receiving the TVR2008 tariff from Stored Procedure.
        If dsReferencePriceList Is Nothing Then
            Exit Sub
        End If
        Dim filterCondition As String = "TreatmentCode = '" + Me.cboTreatment.SelectedValue + "' AND DiagnosisCode = '" + Me.cboDiagnose.SelectedValue + "' "

        If Me.cboAlternateTreatment.SelectedValue IsNot Nothing And Me.cboAlternateTreatment.SelectedValue <> "" And Me.cboAlternateTreatment.SelectedValue <> "0" Then
            ' The alternate treatment matches as a substring anywhere in the AlternateTreatment
            ' column.
            filterCondition = filterCondition & " AND AlternateTreatment LIKE '*" & Me.cboAlternateTreatment.SelectedValue & "*'"
        End If

        Dim dt As DataTable = CloneWithFilter("SeReferencePricelist", dsReferencePriceList.Tables("SeReferencePricelist"), filterCondition)
        If dt.Rows.Count > 0 Then
            ' Only the first matching row is used. A DBNull price leaves txtReferencePrice as it
            ' was, while txtDKSFU is still formatted.
            If dt.Rows(0).Item(columnName) IsNot DBNull.Value Then Me.txtReferencePrice.Text = dt.Rows(0).Item(columnName)
            Me.txtDKSFU.Text = VB6.Format(dt.Rows(0).Item(columnName), "standard")
            Me._seTvr2008ConditionsText = DataKonv.IkkeNull(dt.Rows(0).Item("Conditions"))

            If Me.cboAlternateTreatment.SelectedValue <> "" And Me.cboAlternateTreatment.SelectedValue <> "0" Then
                Dim filterCondition2 As String = "TreatmentCode = " + cboAlternateTreatment.SelectedValue
                Dim dt2 As DataTable = CloneWithFilter("Insurance", dsReferencePriceList.Tables("Insurance"), filterCondition2)
                If dt2.Rows.Count > 0 Then
                    Dim priceColumn As String
                    ' ReferencePrice pairs with Price, and any other column with Price2.
                    If columnName = "ReferencePrice" Then
                        priceColumn = "Price"
                    Else
                        priceColumn = "Price2"
                    End If
                    'Compare if lowest price
                    If CDbl(dt2.Rows(0).Item(priceColumn)) < CDbl(Me.txtReferencePrice.Text) Then
                        Me.txtReferencePrice.Text = dt2.Rows(0).Item(priceColumn)
                        Me.txtDKSFU.Text = VB6.Format(dt2.Rows(0).Item(priceColumn), "standard")
                    End If
                End If
            End If
        Else
            Me.txtReferencePrice.Text = ""
            Me.txtDKSFU.Text = ""
            Me._seTvr2008ConditionsText = ""
        End If
#End Region

    End Sub

    Private Sub optTVR2008Patient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTVR2008Patient.Click
        ShowNoOf()

        Call UpdateSio10T()
    End Sub

    Private Sub optTVR2008Child_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTVR2008Child.Click
        ShowNoOf()

        Call UpdateSio10T()
    End Sub

    ''' <summary>
    ''' This also handles optTVR2008Child.Click, so a child click runs both this handler and
    ''' optTVR2008Child_Click.
    ''' </summary>
    Private Sub optTVR2008Subscription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTVR2008Child.Click, optTVR2008Subscription.Click
        'INSERT STA OPUS-547
        FKCheckPatient()
        'INSERT END *************************

        ShowNoOf()

        Call UpdateSio10T()

    End Sub

    Private Sub optTVR2008_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTVR2008.Click
        'INSERT STA OPUS-547
        FKCheckPatient()
        'INSERT END *************************

        ShowNoOf()

        Call UpdateSio10T()

    End Sub

#Region "HSN_NYJRREG_04 - 行1-5"
    Private Sub optTVR2008Compensation67_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTVR2008Compensation67.Click
        FKCheckPatient()
        ShowNoOf()
        Me.UpdateSio10T()
    End Sub
#End Region

#Region "TVR 2008 Refvisning Changes"
    Private Sub LoadReferencepriseListDiagnosis(ByVal selectedValue As String)
        'Get the where criteria
        Dim whereCriteria As String = ""

        If Me.cboTreatment.SelectedValue IsNot Nothing AndAlso IsNumeric(Me.cboTreatment.SelectedValue.ToString) AndAlso Me.cboTreatment.SelectedValue > 0 Then
            whereCriteria = "TreatmentCode = '" & Me.cboTreatment.SelectedValue.ToString.Trim & "'"
        End If

        ' Distinct diagnosis codes, limited to the chosen treatment when one with a value above 0
        ' is selected.
        Dim dt As DataTable = SelectDistinct("SeReferencePricelist",
                                                dsReferencePriceList.Tables("SeReferencePricelist"),
                                                "DiagnosisCode", whereCriteria)
        dt.DefaultView.Sort = "DiagnosisCode"

        loadingSeTVR2008PriceList = True

        'MOVED OPUS-2710 REMOVE GROUPCODE/INSURANCELISTGUID COUPLED TO HAVE A SELECTION IN SE REFERENCEPRICE, MOVE TO TEMPORARY FIELD USED FOR READER.
        'OPUS-2452 Change to get diagnose from SE (ie "InsuranceCode") from the selected treatment when calling the funktion.
        Dim insuranceCode As String = ""

        If _rowSelected Then
            insuranceCode = DataKonv.IkkeNull(_selectedRow.Item("DiagnosisCode"))
        End If

        LoadCboReferencePriceDiagnosisCodesList(cboDiagnose, dt, False, insuranceCode)

        ' With exactly two entries the second is chosen automatically. Any other count leaves the
        ' diagnosis unselected, which stops the price lookup in SetSeTvr2008Controls.
        If cboDiagnose.Items.Count = 2 Then
            cboDiagnose.SelectedIndex = 1
        Else
            cboDiagnose.SelectedIndex = -1
        End If
        loadingSeTVR2008PriceList = False
        cboDiagnose.SetHorizontalExtent()
        Me.SetSeTvr2008Controls()
    End Sub
#End Region

#Region "TVR 2008 Refvisning Changes"
    Private Sub LoadReferencepriseListTreatment(ByVal selectedValue As String)
        'Get the where criteria
        Dim whereCriteria As String = ""
        ' The diagnosis filter is built only when a diagnosis above 0 is selected; otherwise every
        ' treatment is listed.
        If Me.cboDiagnose.SelectedValue IsNot Nothing And Me.cboDiagnose.SelectedValue > 0 Then
            whereCriteria = "DiagnosisCode = " + Me.cboDiagnose.SelectedValue
        End If

        'OPUS-2437 Changes to which parameters to fetch when listing Treatment.
        Dim dt As DataTable = SelectDistinct("SeReferencePricelist", dsReferencePriceList.Tables("SeReferencePricelist"), "TreatmentCode", "AlternateTreatment", whereCriteria)
        dt.DefaultView.Sort = "TreatmentCode"

        loadingSeTVR2008PriceList = True

        'MOVED OPUS-2710 REMOVE GROUPCODE/INSURANCELISTGUID COUPLED TO HAVE A SELECTION IN SE REFERENCEPRICE, MOVE TO TEMPORARY FIELD USED FOR READER.
        'OPUS-2452 Change to get InsuranceCode from the selected treatment when calling the funktion.
        Dim insuranceCode As String = ""

        If _rowSelected Then
            insuranceCode = DataKonv.IkkeNull(_selectedRow.Item("InsuranceCode"))
        End If

        LoadCboReferencePriceTreatmentCodesList(Me.cboTreatment, dt, False, insuranceCode)

        ' The code passed in is selected after the refill, so a RISK code or the selected row's
        ' code shows up in the combo.
        Me.cboTreatment.SelectedValue = selectedValue
        loadingSeTVR2008PriceList = False
        Me.cboTreatment.SetHorizontalExtent()
        Me.SetSeTvr2008Controls()
    End Sub
#End Region

End Class
