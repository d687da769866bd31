' Implements a form for creating, viewing or editing one FiSv3Form record and its list of
' FiSv3Treatment rows, both held in DataSets loaded from the DentalWebService. The constructor
' loads both DataSets. A new form (id zero or less) takes its patient and employee data from the
' active OpusGlobal objects, while an existing form fills its controls from the loaded rows.
' Choosing illness or veteran resets the chosen list and reloads the available treatments. Add and
' remove change the list box and mark saved rows deleted. SaveForm sends the header first to
' obtain the form id and only then inserts treatments. FormClosing discards unsent DataSet
' changes.
Imports OPUS.Data.Main
Imports OPUS.Global
Imports OPUS.UI.General

Public Class frmExaminationRptFiSv3
    ''' <summary>
    ''' Database id of the FiSv3Form row. Zero or less means nothing has been inserted yet. SaveForm
    ''' sets it after the first insert, and FormClosing resets it to 0 if nothing was saved, so
    ''' FiSv3FormId then reports no form.
    ''' </summary>
    Private _sv3ExaminationFormId As Int32
    Private _dsSv3Form As DataSet  'Dataset FiSv3Form
    Private _dsSv3Treatment As DataSet 'Dataset FiSv3Treatment
    ''' <summary>
    ''' Decides whether SaveForm does any work and whether closing asks to save. The radio-button
    ''' handlers set it, so the constructor clears it after loading.
    ''' </summary>
    Private _formModified As Boolean = False
    ''' <summary>
    ''' True once a server row exists. It drives btnPrint.Enabled in EnableControls, DisableControls
    ''' and SaveForm.
    ''' </summary>
    Private _formSaved As Boolean = False
    ''' <summary>
    ''' These are assigned only on the new-form path of the constructor and are used only by the
    ''' header insert in SaveForm, which runs only while the id is zero or less.
    ''' </summary>
    Private ReadOnly _patientActorId As Integer
    Private ReadOnly _employeeTitleAndName As String
    Private ReadOnly _employeeSfNo As String
    Private ReadOnly _businessLocation As String

    Sub New(ByVal fiSv3FormId As Int32, Optional ByVal openAsReadOnly As Boolean = False)
        Me._sv3ExaminationFormId = fiSv3FormId
        InitializeComponent()

        Translate()

        Dim og As OpusGlobal = OpusGlobal.Instance
        Try

            ' The treatment query passes 0 as its first argument and the form id as its second.
            _dsSv3Form = og.DentalWebService.GetSv3FormFiById(_sv3ExaminationFormId)
            _dsSv3Treatment = og.DentalWebService.GetSv3TreatmentFiById(0, _sv3ExaminationFormId)

            Dim Sv3FormTreatmentKey(1) As DataColumn
            Sv3FormTreatmentKey(0) = _dsSv3Treatment.Tables("FiSv3Treatment").Columns("FiSv3TreatmentID")
            ' The key on FiSv3TreatmentID lets Rows.Find locate a row by a list item's ItemDbId
            ' when treatments are removed or reset.
            _dsSv3Treatment.Tables("FiSv3Treatment").PrimaryKey = Sv3FormTreatmentKey

            ' New form: no rows exist yet, so the header values are captured now and the
            ' prescriber and date fields, which show stored data only, are hidden.
            If _sv3ExaminationFormId <= 0 Then
                _patientActorId = og.ActiveCustomer.ActorID
                _employeeTitleAndName = og.ActiveEmployee.DisplayedTitleFirstNameLastName
                _employeeSfNo = og.ActiveEmployee.ProviderID
                _businessLocation = og.ActiveBusiness.City

                txtPatientName.Text = CType(og.ActiveCustomer, MainActor).DisplayedName
                txtPatientIdentity.Text = CType(og.ActiveCustomer, MainActor).DisplayedPersonalNo

                lblEmployeeNameAndIdCode.Visible = False
                txtEmployeeNameAndIdCode.Visible = False
                lblPrescriptionDate.Visible = False
                txtPrescriptionDate.Visible = False

                ' Moves the buttons up 50 pixels to close the gap left by the hidden fields, and
                ' caps the form height to match.
                btnPrint.Top -= 50
                btnSave.Top -= 50
                btnClose.Top -= 50
                Me.MaximumSize = New Size(Me.Width, Me.Height - 50)

            Else
                ' InitializeFromDS checks the radio buttons, whose CheckedChanged handlers set
                ' _formModified. That is why the flag is cleared afterwards.
                _formSaved = True
                InitializeFromDS()
                _formModified = False

                ' Read-only mode disables every editing control but leaves Print and Close usable.
                If openAsReadOnly Then
                    btnSave.Enabled = False
                    btnAddTreatment.Enabled = False
                    btnRemoveTreatment.Enabled = False
                    btnIllness.Enabled = False
                    btnVeteran.Enabled = False
                    cboAvailableTreatments.Enabled = False
                    grpPrescriptionGiven.Enabled = False
                End If

            End If

        Catch ex As Exception
            ' Any load failure is reported through VisErr. Construction then finishes with
            ' whatever state had been reached.
            VisErr("frmExaminationRptFiSv3: New")
        End Try

    End Sub

    ''' <summary>
    ''' Call this before opening the form. Only three employee types pass. Any other type shows a
    ''' message and returns False.
    ''' </summary>
    Public Shared Function ActiveEmployeeIsValid() As Boolean
        Dim og As OpusGlobal = OpusGlobal.Instance
        If og.ActiveEmployee.EmployeeType = Main.EmployeeType.SpecialisttandlakareOrParamedicinsktPersonal OrElse
           og.ActiveEmployee.EmployeeType = Main.EmployeeType.Receptionist OrElse
           og.ActiveEmployee.EmployeeType = Main.EmployeeType.Sv3TreatmentReceptionist Then

            Return True
        Else
            UserMessage.ShowInformation(ProjectResources.frmSv3Fi_EmployeeTypeNotValid)
            Return False
        End If
    End Function

    Public ReadOnly Property FiSv3FormId() As Integer
        Get
            Return _sv3ExaminationFormId
        End Get
    End Property

    ''' <summary>
    ''' Sets every caption from ProjectResources. The constructor runs it after InitializeComponent
    ''' so that the controls exist.
    ''' </summary>
    Private Sub Translate()
        Me.Text = ProjectResources.frmJournal_ExaminationFormFinland
        lblPatientName.Text = ProjectResources.frmSv3Fi_PatientName
        lblPatientIdentity.Text = ProjectResources.frmSv3Fi_PatientIdentity
        lblExaminationType.Text = ProjectResources.frmSv3Fi_ExaminationType
        btnIllness.Text = ProjectResources.frmSv3Fi_Illness
        btnVeteran.Text = ProjectResources.frmSv3Fi_Veteran
        lblSelectTreatments.Text = ProjectResources.frmSv3Fi_SelectTreatments
        btnAddTreatment.Text = ProjectResources.frmSv3Fi_AddTreatment
        btnRemoveTreatment.Text = ProjectResources.frmSv3Fi_RemoveTreatment
        lblEmployeeNameAndIdCode.Text = ProjectResources.frmSv3Fi_EmployeeName
        lblPrescriptionDate.Text = ProjectResources.frmSv3Fi_PrescriptionDate
        btnPrint.Text = ProjectResources.frmSv3Fi_Print
        btnClose.Text = ProjectResources.frmSv3Fi_Close
        grpPrescriptionGiven.Text = ProjectResources.frmSv3Fi_PrescriptionGiven
        btnWithinPrivateHealthcare.Text = ProjectResources.frmSv3Fi_WithinPrivateHealthcare
        btnWithinPublicHealthcare.Text = ProjectResources.frmSv3Fi_WithinPublicHealthcare
    End Sub

    ''' <summary>
    ''' Expects at least one FiSv3Form row, because it reads Rows(0) directly. The examination type
    ''' is checked before the saved treatments are added, because checking a radio button runs
    ''' EnableControls, which clears the chosen list. Filling the list first would empty it again.
    ''' </summary>
    Private Sub InitializeFromDS()

        'fetch data from database
        With _dsSv3Form
            Dim dataRow As DataRow = .Tables("FiSv3Form").Rows(0)
            Dim patientId As String = dataRow("Patient_ID").ToString

            Dim ds2 As DataSet
            ' The displayed name and personal number come from a separate lookup by Patient_ID. If
            ' no row comes back, both fields are left blank.
            ds2 = OpusGlobal.Instance.DentalWebService.GetSv3ActorInfo(patientId)

            'patient info
            If ds2.Tables(0).Rows.Count >= 1 Then
                With ds2.Tables(0).Rows(0)
                    txtPatientName.Text = DataKonv.IkkeNull(.Item("DisplayedName"))
                    txtPatientIdentity.Text = DataKonv.IkkeNull(.Item("DisplayedPersonalNo"))
                End With
            Else
                txtPatientName.Text = ""
                txtPatientIdentity.Text = ""
            End If

            'examination type
            Dim prescriptionType As Int32 = 0
            ' Type 1 selects illness. Any other value, including unparsable text that leaves 0,
            ' selects veteran. This matches SaveForm, which writes 1 for illness and 2 otherwise.
            Int32.TryParse(dataRow("PrescriptionType").ToString, prescriptionType)
            If prescriptionType = 1 Then
                btnIllness.Checked = True
            Else
                btnVeteran.Checked = True
            End If

            'prescription given in private or public healthcare
            If dataRow.IsNull("PrescriptionGivenInPrivateHealthcare") Then
                ' prevent it from being visible in legacy data, should have been given in private healthcare which was it's initial purpose
                grpPrescriptionGiven.Visible = False
            Else
                Dim prescriptionGivenInPrivateHealthcare As Boolean
                ' If parsing fails the value stays False, so the public-healthcare button is
                ' checked.
                Boolean.TryParse(dataRow("PrescriptionGivenInPrivateHealthcare").ToString, prescriptionGivenInPrivateHealthcare)
                If prescriptionGivenInPrivateHealthcare Then
                    btnWithinPrivateHealthcare.Checked = True
                Else
                    btnWithinPublicHealthcare.Checked = True
                End If
            End If

            'prescribing employee name and id
            Dim employeeNameAndIdCode As String = dataRow("PrescribingEmployeeName").ToString
            ' Example: name "A B" with id code "123" shows "A B (123)". A blank or whitespace id
            ' code shows the name alone.
            Dim employeeIdCode As String = DataKonv.IkkeNull(dataRow("PrescribingEmployeeIdNo").ToString)
            If Not String.IsNullOrWhiteSpace(employeeIdCode) Then
                employeeNameAndIdCode = employeeNameAndIdCode & " (" & employeeIdCode & ")"
            End If
            txtEmployeeNameAndIdCode.Text = employeeNameAndIdCode

            'prescription date
            Dim prescriptionDate As DateTime
            ' Shows only the date part in the current culture's short format. A null or unparsable
            ' value gives an empty field.
            If DateTime.TryParse(dataRow("PrescriptionDate").ToString, prescriptionDate) Then
                txtPrescriptionDate.Text = prescriptionDate.Date.ToShortDateString
            Else
                txtPrescriptionDate.Text = ""
            End If

            'selected treatments

            For Each dataRowTreatment As DataRow In _dsSv3Treatment.Tables("FiSv3Treatment").Rows
                'get info for already saved treatments
                Dim sv3TreatmentItem As Sv3TreatmentItem = New Sv3TreatmentItem(dataRowTreatment("KelaCode").ToString, dataRowTreatment("KelaTreatmentName").ToString, CType(dataRowTreatment("FiSv3TreatmentID").ToString, Integer), Not IsDBNull(dataRowTreatment("Journal_ID")))
                lstChosenTreatments.Items.Add(sv3TreatmentItem)
            Next

        End With

    End Sub

    ''' <summary>
    ''' Runs when a type is chosen. Saved rows in the chosen list are marked deleted before the list
    ''' is cleared, since MarkChosenTreatmentsDeleted walks the list items. The reset counts as a
    ''' change, so _formModified is set.
    ''' </summary>
    Private Sub EnableControls()
        lblSelectTreatments.Enabled = True
        cboAvailableTreatments.Items.Clear()
        cboAvailableTreatments.Text = ""
        cboAvailableTreatments.Enabled = True
        btnAddTreatment.Enabled = True
        MarkChosenTreatmentsDeleted()
        lstChosenTreatments.Items.Clear()
        lstChosenTreatments.Enabled = True
        btnRemoveTreatment.Enabled = True
        grpPrescriptionGiven.Enabled = True
        btnPrint.Enabled = _formSaved
        btnSave.Enabled = True
        _formModified = True
    End Sub

    ''' <summary>
    ''' Applies the same reset as EnableControls but leaves everything locked and does not mark the
    ''' form modified.
    ''' </summary>
    Private Sub DisableControls()
        lblSelectTreatments.Enabled = False
        cboAvailableTreatments.Items.Clear()
        cboAvailableTreatments.Text = ""
        cboAvailableTreatments.Enabled = False
        btnAddTreatment.Enabled = False
        MarkChosenTreatmentsDeleted()
        lstChosenTreatments.Items.Clear()
        lstChosenTreatments.Enabled = False
        btnRemoveTreatment.Enabled = False
        grpPrescriptionGiven.Enabled = False
        btnPrint.Enabled = _formSaved
        btnSave.Enabled = False
    End Sub

    ''' <summary>
    ''' Only items with a positive id and no journal connection have their row marked deleted.
    ''' Unsaved items exist only in the list, and a row that cannot be found is skipped. Delete only
    ''' marks the row. The server sees the deletion when SaveForm sends _dsSv3Treatment on the
    ''' existing-form path.
    ''' </summary>
    Private Sub MarkChosenTreatmentsDeleted()
        For Each item As Sv3TreatmentItem In lstChosenTreatments.Items
            If item.ItemDbId > 0 AndAlso Not item.HasConnection Then
                Dim row As DataRow = _dsSv3Treatment.Tables("FiSv3Treatment").Rows.Find(item.ItemDbId)
                If row IsNot Nothing Then
                    row.Delete()
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Takes the PriceListGUID from the first price-list row and loads the available treatments for
    ''' it. If there is no row or the GUID is empty, it returns and leaves the combo empty. Errors
    ''' are shown as a warning rather than thrown.
    ''' </summary>
    Private Sub SetTreatmentsForIllness()
        Try
            Dim UsPriceListGuid As String = String.Empty

            'get default UsPriceList
            Dim og As OpusGlobal = OpusGlobal.Instance
            Dim ds As DataSet = og.DentalWebService.GetSv3PriceList()
            If ds.Tables(0).Rows.Count >= 1 Then
                'get the first row (should only be one)
                UsPriceListGuid = DataKonv.IkkeNull(ds.Tables(0).Rows(0).Item("PriceListGUID").ToString)
            End If
            If UsPriceListGuid = String.Empty Then
                Exit Sub
            End If

            Dim ds2 As DataSet = og.DentalWebService.GetSv3UsTreatments(UsPriceListGuid)

            For Each dataRow As DataRow In ds2.Tables(0).Rows
                cboAvailableTreatments.Items.Add(New Sv3TreatmentItem(DataKonv.IkkeNull(dataRow("InsuranceCode")),
                                                                      DataKonv.IkkeNull(dataRow("InsuranceName"))))
            Next

            ' Preselects the first entry so that Add works without an explicit choice.
            If cboAvailableTreatments.Items.Count > 0 Then
                cboAvailableTreatments.SelectedIndex = 0
            End If

        Catch ex As Exception
            UserMessage.ShowWarning(Me, "Error in SV 3 form: SetTreatmentsForIllness: " & vbCrLf & vbCrLf & " " & ex.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Works like SetTreatmentsForIllness, using the same price-list call, but loads its treatments
    ''' through GetSv3FvTreatments.
    ''' </summary>
    Private Sub SetTreatmentsForVeteran()
        Try
            Dim FvPriceListGuid As String = String.Empty

            'get default FvPriceList
            Dim og As OpusGlobal = OpusGlobal.Instance
            Dim ds As DataSet = og.DentalWebService.GetSv3PriceList()
            If ds.Tables(0).Rows.Count >= 1 Then
                'get the first row (should only be one)
                FvPriceListGuid = DataKonv.IkkeNull(ds.Tables(0).Rows(0).Item("PriceListGUID").ToString)
            End If
            If FvPriceListGuid = String.Empty Then
                Exit Sub
            End If

            Dim ds2 As DataSet = og.DentalWebService.GetSv3FvTreatments(FvPriceListGuid)

            For Each dataRow As DataRow In ds2.Tables(0).Rows
                cboAvailableTreatments.Items.Add(New Sv3TreatmentItem(DataKonv.IkkeNull(dataRow("InsuranceCode")),
                                                                      DataKonv.IkkeNull(dataRow("InsuranceName"))))
            Next

            If cboAvailableTreatments.Items.Count > 0 Then
                cboAvailableTreatments.SelectedIndex = 0
            End If

        Catch ex As Exception
            UserMessage.ShowWarning(Me, "Error in SV 3 form: SetTreatmentsForVeteran: \n\n " & ex.Message)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when the button is unchecked, so the handler acts only on the
    ''' checked state.
    ''' </summary>
    Private Sub btnIllness_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btnIllness.CheckedChanged
        If btnIllness.Checked Then
            EnableControls()
            SetTreatmentsForIllness()
        End If
    End Sub

    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click
        ' Landscape printing is chosen only when the UI culture's two-letter language code is
        ' "sv". The current form id is printed.
        Dim doLandscape As Boolean = Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName.Equals("sv")
        PrintSv3Reports(_sv3ExaminationFormId, doLandscape, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Adds a copy of the selected combo entry, so the list item's ItemDbId, set when it is
    ''' inserted, stays separate from the combo entry. Items are accepted while the count is below
    ''' 19. Example: with 19 items the limit message is shown instead.
    ''' </summary>
    Private Sub btnAddTreatment_Click(sender As System.Object, e As System.EventArgs) Handles btnAddTreatment.Click
        If cboAvailableTreatments.SelectedIndex >= 0 Then
            If lstChosenTreatments.Items.Count < 19 Then
                _formModified = True
                lstChosenTreatments.Items.Add(CType(cboAvailableTreatments.SelectedItem, Sv3TreatmentItem).Copy)
            Else
                UserMessage.ShowInformation(Me, ProjectResources.frmSv3Fi_MaxNoOfTreatmentsReached)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The selection is copied to a separate list first, because removing items from the list box
    ''' while enumerating SelectedItems would change the collection being walked. _formModified is
    ''' set even when every selected item turns out to be connected.
    ''' </summary>
    Private Sub btnRemoveTreatment_Click(sender As System.Object, e As System.EventArgs) Handles btnRemoveTreatment.Click
        Dim itemsToRemove As List(Of Sv3TreatmentItem) = Nothing
        If lstChosenTreatments.SelectedItems.Count > 0 Then
            _formModified = True
            itemsToRemove = New List(Of Sv3TreatmentItem)
            For Each item As Sv3TreatmentItem In lstChosenTreatments.SelectedItems
                itemsToRemove.Add(item)
            Next
        End If

        If itemsToRemove IsNot Nothing Then
            For Each removedTreatmentItem In itemsToRemove
                ' Items linked to a journal entry stay in the list, and a message names them.
                If removedTreatmentItem.HasConnection Then
                    UserMessage.ShowInformation(Me, String.Format(ProjectResources.frmSv3Fi_errorTreatmentRemoveNotPossible, removedTreatmentItem.ToString))
                Else
                    lstChosenTreatments.Items.Remove(removedTreatmentItem)
                    'because its only in memory, it will never be visible in db anyway
                    If removedTreatmentItem.ItemDbId > 0 Then
                        ' Saved items also have their row marked deleted so that SaveForm sends
                        ' the deletion. Items with an id of zero or less only leave the list.
                        _dsSv3Treatment.Tables("FiSv3Treatment").Rows.Find(removedTreatmentItem.ItemDbId).Delete()
                    End If
                End If
            Next
        End If

    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        SaveForm()
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        ' Saves only after a Yes answer to the question, and only when something changed. This
        ' handler itself does not close the form.
        If _formModified AndAlso UserMessage.ShowQuestion(Me, ProjectResources.frmSv3Fi_SaveChangesQuestion) = DialogResult.Yes Then
            SaveForm()
        End If
    End Sub

    ''' <summary>
    ''' Callers read FiSv3FormId after closing, so an unsaved form reports 0. RejectChanges drops
    ''' pending deletions and added rows that were never sent.
    ''' </summary>
    Private Sub frmExaminationRptFiSv3_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Ensures that if treatmentItems have been added or removed, but then the exit has been cancelled, the items remain
        ' if the form has not been saved or at least attempted to save. If not saved, items will be gone

        If Not _formSaved Then
            _sv3ExaminationFormId = 0
        End If

        If _dsSv3Form.HasChanges Then
            _dsSv3Form.RejectChanges()
        End If

        If _dsSv3Treatment.HasChanges Then
            _dsSv3Treatment.RejectChanges()
        End If
    End Sub

    ''' <summary>
    ''' Does nothing unless _formModified is set. Exceptions are reported through VisErr, and the
    ''' flag stays set.
    ''' </summary>
    Private Sub SaveForm()
        If _formModified Then
            ' The flags are set only once the save succeeds, so a failed save can be retried.
            Try
                If _sv3ExaminationFormId <= 0 Then
                    ' data is going to be inserted for this object for the first time
                    _dsSv3Form.Tables("FiSv3Form").Rows.Add(New Object() {-1, _patientActorId, DateTime.Now, If(btnIllness.Checked, 1, 2), _employeeTitleAndName, _employeeSfNo, _businessLocation, btnWithinPrivateHealthcare.Checked})
                    _dsSv3Form = OpusGlobal.Instance.DentalWebService.InsertSv3FormFi(_dsSv3Form)
                    ' The new id is taken as the largest FiSv3FormID in the returned table.
                    ' Treatments need this id, so they can only be inserted after this step.
                    _sv3ExaminationFormId = _dsSv3Form.Tables("FiSv3Form").Compute("Max(FiSv3FormID)", Nothing)
                    _dsSv3Form.AcceptChanges()
                    _formSaved = True

                    'Insert all treatments added to the treatment listbox
                    For Each treatment As Sv3TreatmentItem In lstChosenTreatments.Items
                        InsertSv3TreatmentItem(treatment)
                    Next

                    btnPrint.Enabled = _formSaved
                Else
                    ' data has already been inserted previously for this object, therefore changes should be possible
                    Dim selectedExaminationType As Int32 = If(btnIllness.Checked, 1, 2)
                    ' update type if it has changed from earlier
                    For Each dataRow As DataRow In _dsSv3Form.Tables("FiSv3Form").Rows
                        If Int32.Parse(dataRow("PrescriptionType").ToString) <> selectedExaminationType Then
                            dataRow("PrescriptionType") = selectedExaminationType
                        End If
                    Next

                    ' Only changes to prescriptioninformation can be done at this time since other information is read from
                    ' the journal and cannot be changed from this view
                    Dim prescriptionGivenInPrivateHealthcare As Boolean = btnWithinPrivateHealthcare.Checked
                    For Each dataRow As DataRow In _dsSv3Form.Tables("FiSv3Form").Rows
                        ' Rows whose flag is null keep it null, so the hidden group never writes a
                        ' value back to them.
                        If Not dataRow.IsNull("PrescriptionGivenInPrivateHealthcare") AndAlso Boolean.Parse(dataRow("PrescriptionGivenInPrivateHealthcare").ToString) <> prescriptionGivenInPrivateHealthcare Then
                            dataRow("PrescriptionGivenInPrivateHealthcare") = prescriptionGivenInPrivateHealthcare
                        End If
                    Next

                    If _dsSv3Form.HasChanges Then
                        ' The insert call also carries updates to existing rows. It is made only
                        ' when something changed.
                        _dsSv3Form = OpusGlobal.Instance.DentalWebService.InsertSv3FormFi(_dsSv3Form)
                        _dsSv3Form.AcceptChanges()
                    End If

                    If _dsSv3Treatment.HasChanges Then
                        ' Pending deletions are sent before the new items are inserted one by one
                        ' below.
                        _dsSv3Treatment = OpusGlobal.Instance.DentalWebService.InsertSv3TreatmentFi(_dsSv3Treatment)
                        _dsSv3Treatment.AcceptChanges()
                    End If
                    ' if there have been changes which have not yet been writtento the server, add them now
                    For Each treatmentAdded As Sv3TreatmentItem In lstChosenTreatments.Items
                        ' An id of zero or less marks an item added since the last save.
                        If treatmentAdded.ItemDbId <= 0 Then
                            InsertSv3TreatmentItem(treatmentAdded)
                        End If
                    Next
                End If
                ' Reached only if every step above succeeded.
                _formModified = False
            Catch ex As Exception
                VisErr("frmExaminationRptFiSv3: SaveForm")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Adds a row with placeholder id -1, the form id, the code, the name and seven nulls, so
    ''' eleven values in total. It then sends the whole treatment DataSet. The largest
    ''' FiSv3TreatmentID in the result is written to the item, so later saves skip it and removal
    ''' can find its row.
    ''' </summary>
    Private Sub InsertSv3TreatmentItem(ByVal tItem As Sv3TreatmentItem)
        _dsSv3Treatment.Tables("FiSv3Treatment").Rows.Add(New Object() {-1, _sv3ExaminationFormId, tItem.KelaCode, tItem.KelaTreatmentName, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value})
        _dsSv3Treatment = OpusGlobal.Instance.DentalWebService.InsertSv3TreatmentFi(_dsSv3Treatment)

        tItem.ItemDbId = _dsSv3Treatment.Tables("FiSv3Treatment").Compute("Max(FiSv3TreatmentID)", Nothing)
        _dsSv3Treatment.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Any change to the healthcare choice marks the form modified. This includes changes made by
    ''' InitializeFromDS.
    ''' </summary>
    Private Sub btnWithinPrivateHealthcare_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btnWithinPrivateHealthcare.CheckedChanged
        _formModified = True
    End Sub

    Private Sub btnWithinPublicHealthcare_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btnWithinPublicHealthcare.CheckedChanged
        _formModified = True
    End Sub


    ''' <summary>
    ''' Passes only when the active customer is exactly of type Patient (GetType Is matches the
    ''' exact type) and has PatientClass 3. It checks the active customer, not the patient stored on
    ''' the form. On failure it shows a message.
    ''' </summary>
    Private Function PatientIsRegisteredAsVeteran() As Boolean
        Dim og As OpusGlobal = OpusGlobal.Instance
        If og.ActiveCustomer.[GetType]() Is GetType(OPUS.Data.Main.Patient) AndAlso CType(og.ActiveCustomer, OPUS.Data.Main.Patient).PatientClass = 3 Then
            Return True
        Else
            UserMessage.ShowInformation(Me, ProjectResources.frmSv3Fi_PatientNotRegisteredVeteran)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Resets and locks the controls first, and re-enables them only if the veteran check passes.
    ''' Otherwise it checks illness, whose handler re-enables the controls and loads the illness
    ''' treatments.
    ''' </summary>
    Private Sub btnVeteran_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btnVeteran.CheckedChanged
        If btnVeteran.Checked Then
            DisableControls()
            If PatientIsRegisteredAsVeteran() Then
                EnableControls()
                SetTreatmentsForVeteran()
            Else
                btnIllness.Checked = True
            End If
        End If

    End Sub
End Class
