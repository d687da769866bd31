' Shows a dental examination report form and saves it through the dental web service. The
' constructor first prefills fields from the latest journal examination and the active employee,
' then loads the stored record by ID, binds the controls to it and sets the translated captions.
' Values from a stored row overwrite the prefilled ones, so that order matters. On OK, a new row
' is added when the ID is 0, and any pending changes are sent to the web service, whose returned
' dataset supplies the saved ID. The two fetch-text buttons open a text picker and append the
' shared kjoStr value to their text box.
#Region "Imports statements"

Imports OPUS.UI.General

#End Region

Public Class frmExaminationRptFI

    '* Private variables
    Private _intExaminationFormID As Integer = -1
    ''' <summary>
    ''' Replaced in the constructor by the web service result and again after a save in btnOK_Click.
    ''' </summary>
    Private _dsFiExaminationForm As DataSet = New DataSet

    Public Sub New(ByVal intExaminationFormID As Integer)

        MyBase.New()
        _intExaminationFormID = intExaminationFormID

        InitializeComponent()

        'set initial date to latest Examination if available

        Dim dateExamination As Date = GetLatestExamination()
        ' Comparing a Date with Nothing compares it with the default Date, which
        ' GetLatestExamination returns when it finds no row; the picker then keeps its designer
        ' value.
        If dateExamination <> Nothing Then
            dtpUSdate.Value = dateExamination
        End If

        'get employee information
        Dim employee As Data.Main.Employee = OPUS.Global.OpusGlobal.Instance.ActiveEmployee

        ' Only dental or hygienist employees prefill the provider fields; a loaded row replaces
        ' them later in InitializeDataBindings.
        If employee.EmployeeType = OPUS.Main.EmployeeType.Dental Or employee.EmployeeType = OPUS.Main.EmployeeType.Hygienist Then
            txtSFnr.Text = employee.ProviderID
            txtName.Text = employee.DisplayedFirstNameLastName
            txtCity.Text = employee.City
            txtPhone.Text = employee.PhoneWork
        End If

        ' Defaults to today; InitializeDataBindings overwrites it when the record has a row.
        dtpOrdinationDate.Value = DateTime.Now.Date

        ' Get dentalExaminationForm values
        _dsFiExaminationForm = OPUS.Global.OpusGlobal.Instance.DentalWebService.GetDentalExaminationFIById(_intExaminationFormID)

        ' Bind the controls to the dataset
        InitializeDataBindings()

        ' Translate texts etc
        Translate()

    End Sub

    '* properties
    Public Overloads Property ExaminationFormID() As Integer
        Get
            Return _intExaminationFormID
        End Get
        Set(ByVal Value As Integer)
            _intExaminationFormID = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the picker directly, so it reflects any edit the user has made.
    ''' </summary>
    Public Property OrdinationDate() As Date
        Get
            Return dtpOrdinationDate.Value
        End Get
        Set(ByVal Value As Date)
            dtpOrdinationDate.Value = Value
        End Set
    End Property

    '* Divertse subs og funksjoner
    Private Sub Translate()

        Me.Text = LoadResString("frmJournal_ExaminationForm")
        ' The top group box is given an empty caption.
        grpBoxTop.Text = ""

        grpBoxReportInfo.Text = LoadResString("frmJournal_ExaminationForm")
        chkFrontVeteran.Text = LoadResString("frmExaminationRptFI_FrontVeteran")
        chkTreatmentOfGum.Text = LoadResString("frmExaminationRptFI_TreatmentOfGum")
        chkAdditionalInfoAttached.Text = LoadResString("frmExaminationRptFI_AdditionalInfoAttached")
        chkExaminationAtHome.Text = LoadResString("frmExaminationRptFI_ExaminationAtHome")
        grpBoxReasonForVisit.Text = LoadResString("frmExaminationRptFI_ReasonForVisit")
        grpBoxObserveExamination.Text = LoadResString("frmExaminationRptFI_ObserveExamination")
        grpBoxSuggestedExamination.Text = LoadResString("frmExaminationRptFI_SuggestedExamination")
        btnFetchTextReason.Text = LoadResString("frmExaminationRptFI_FetchText")
        btnFetchTextObserverExamination.Text = LoadResString("frmExaminationRptFI_FetchText")
        radioBtnVisits1To3.Text = LoadResString("frmExaminationRptFI_Visits1To3")
        radioBtnVisits4To6.Text = LoadResString("frmExaminationRptFI_Visits4To6")
        radioBtnVisits7To9.Text = LoadResString("frmExaminationRptFI_Visits7To9")
        radioBtnVisits10To12.Text = LoadResString("frmExaminationRptFI_Visits10To12")
        radioBtnVisits13To15.Text = LoadResString("frmExaminationRptFI_Visits13To15")
        ' Numeric keys and named keys both go through LoadResString.
        btnCancel.Text = LoadResString(2)
        btnOK.Text = LoadResString(3)

        lblSFnr.Text = LoadResString(7167)
        lblName.Text = LoadResString(3089)
        lblUSdate.Text = LoadResString(5743)
        lblCity.Text = LoadResString("frmExaminationRptFI_City")
        lblOrdinationDate.Text = LoadResString("frmExaminationRptFI_OrdinationDate")
        lblPhone.Text = LoadResString("frmExaminationRptFI_Phone")

    End Sub

    ''' <summary>
    ''' Binds the controls to the first row of the FiExaminationForm table, then copies that row's
    ''' values into the controls. With no rows the loop body never runs and the controls keep the
    ''' constructor values.
    ''' </summary>
    Private Sub InitializeDataBindings()
        ' Establish the bindings
        ' using a view for sort purposes if it's desired.

        Dim myView As DataView = New DataView(_dsFiExaminationForm.Tables("FiExaminationForm"))
        For Each dataRow As DataRow In _dsFiExaminationForm.Tables("FiExaminationForm").Rows
            ' OnPropertyChanged writes each edit into the row at once, so HasChanges in
            ' btnOK_Click sees it.
            chkFrontVeteran.DataBindings.Add("Checked", myView(0), "FrontVeteran", False, DataSourceUpdateMode.OnPropertyChanged)
            chkTreatmentOfGum.DataBindings.Add("Checked", myView(0), "TreatmentOfGum", False, DataSourceUpdateMode.OnPropertyChanged)
            chkExaminationAtHome.DataBindings.Add("Checked", myView(0), "ExaminationAtHome", False, DataSourceUpdateMode.OnPropertyChanged)
            chkAdditionalInfoAttached.DataBindings.Add("Checked", myView(0), "AdditionalInformationAttached", False, DataSourceUpdateMode.OnPropertyChanged)
            txtReasonForVisit.DataBindings.Add("Text", myView(0), "ReasonForVisit", False, DataSourceUpdateMode.OnPropertyChanged)
            txtObserverExamination.DataBindings.Add("Text", myView(0), "ToObserveInExamination", False, DataSourceUpdateMode.OnPropertyChanged)

            ' The stored value is the first number of a visit range; for example 7 checks the 7 to
            ' 9 button. Any other value leaves all five unchecked.
            Select Case Integer.Parse(dataRow("SuggestedExaminationOccasions").ToString)
                Case 1
                    radioBtnVisits1To3.Checked = True
                Case 4
                    radioBtnVisits4To6.Checked = True
                Case 7
                    radioBtnVisits7To9.Checked = True
                Case 10
                    radioBtnVisits10To12.Checked = True
                Case 13
                    radioBtnVisits13To15.Checked = True
            End Select


            txtReasonForVisit.Text = dataRow("ReasonForVisit").ToString
            txtObserverExamination.Text = dataRow("ToObserveInExamination").ToString
            txtSFnr.Text = dataRow("SFnr").ToString
            txtName.Text = dataRow("DentistName").ToString
            txtCity.Text = dataRow("City").ToString
            dtpUSdate.Value = CDate(dataRow("ExaminationDate"))

            ' Without an ordination date, the examination date is used instead and the phone field
            ' is cleared.
            If IsDBNull(dataRow("OrdinationDate")) Then
                dtpOrdinationDate.Value = CDate(dataRow("ExaminationDate"))
                txtPhone.Text = ""
            Else
                dtpOrdinationDate.Value = CDate(dataRow("OrdinationDate"))
                txtPhone.Text = dataRow("Phone").ToString
            End If
        Next
    End Sub

    ''' <summary>
    ''' Queries the active customer's journal for the newest date with code 24000 that is not
    ''' hidden, limited to the active business. The value passes through DataKonv.IkkeNullDato; with
    ''' no record the function returns the default Date.
    ''' </summary>
    Private Function GetLatestExamination() As Date
        Dim rec As New ADODB.Recordset

        rec.Open("Select Max(Dato) as USDato from journal where Kode = 24000 AND  KODE > 0 AND  (Skjult = 0) AND PID = " & OPUS.Global.OpusGlobal.Instance().ActiveCustomer.ActorID.ToString() & " AND RID = " & OPUS.Global.OpusGlobal.Instance().ActiveBusiness.BLID.ToString(), AdoCon)
        If Not rec.EOF Then
            GetLatestExamination = DataKonv.IkkeNullDato(rec.Fields("USDato").Value)
        End If

        ' Closes the recordset before releasing the reference.
        rec.Close()
        rec = Nothing
    End Function

    ''' <summary>
    ''' Reverses the mapping in InitializeDataBindings by returning the start of the checked range,
    ''' for example 10 for 10 to 12. If no button is checked, it returns 0, the Short default.
    ''' </summary>
    Private Function GetCheckedVisits() As Short

        If radioBtnVisits1To3.Checked = True Then
            GetCheckedVisits = 1
        ElseIf radioBtnVisits4To6.Checked = True Then
            GetCheckedVisits = 4
        ElseIf radioBtnVisits7To9.Checked = True Then
            GetCheckedVisits = 7
        ElseIf radioBtnVisits10To12.Checked = True Then
            GetCheckedVisits = 10
        ElseIf radioBtnVisits13To15.Checked = True Then
            GetCheckedVisits = 13
        End If


    End Function

#Region "Event handlers"

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Any failure jumps to ErrorHandler, which reports it and skips Me.Close, so the form
        ' stays open.
        On Error GoTo ErrorHandler

        'if this is the first time we insert the form


        If _intExaminationFormID = 0 Then
            ' The values are positional and must follow the table's column order. The -1 fills the
            ' ID column before the database assigns the real key.
            _dsFiExaminationForm.Tables("FiExaminationForm").Rows.Add( _
                        -1, _
                        DateTime.Now, _
                        chkFrontVeteran.Checked, _
                        dtpUSdate.Value, _
                        DateTime.Now, _
                        chkTreatmentOfGum.Checked, _
                        txtReasonForVisit.Text, _
                        chkAdditionalInfoAttached.Checked, _
                        txtObserverExamination.Text, _
                        chkExaminationAtHome.Checked, _
                        GetCheckedVisits, _
                        OPUS.Global.OpusGlobal.Instance().ActiveEmployee.ActorID, _
                        txtSFnr.Text, _
                        txtName.Text, _
                        txtCity.Text, _
                        txtPhone.Text, _
                        dtpOrdinationDate.Value)
        End If

        'Update data
        If _dsFiExaminationForm.HasChanges() Then
            ' The web service returns a dataset that replaces the local one, so later reads see
            ' the values the server stored.
            _dsFiExaminationForm = OPUS.Global.OpusGlobal.Instance().DentalWebService.InsertDentalExaminationFI(_dsFiExaminationForm)

            'finds the primary key value of the if it was just added to the database
            For Each dataRow As DataRow In _dsFiExaminationForm.Tables("FiExaminationForm").Rows
                ' Each row overwrites the ID, so the last row's key is kept.
                _intExaminationFormID = Integer.Parse(dataRow("FiExaminationFormID").ToString())
            Next dataRow
        End If

        Me.Close()
        Exit Sub

ErrorHandler:
        ' The label passed to VisErr names the routine for the error report.
        VisErr("frmExaminationRpt, btnOK_Click")
    End Sub

    ''' <summary>
    ''' Closing without a save discards the edits already pushed into the dataset by the bindings.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        'neither save changes to exam or exit the spare record
        Me.Close()

    End Sub

    Private Sub btnFetchTextReason_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFetchTextReason.Click
        ' Code 22250 selects the text list offered by the picker dialog.
        Dim fetchText As New frm_KjOrtTekster
        fetchText.Kode = 22250
        fetchText.ShowDialog()
        If Len(kjoStr) > 0 Then

            If Me.txtReasonForVisit.Text = "" Then
                Me.txtReasonForVisit.Text = kjoStr
            Else
                ' New text goes on a new line below the existing text, separated by CR LF.
                Me.txtReasonForVisit.Text = Me.txtReasonForVisit.Text & Chr(13) & Chr(10) & kjoStr
            End If
            ' Cleared so the next dialog call does not append the same text again.
            kjoStr = ""
        End If
    End Sub

    Private Sub btnFetchTextObserverExamination_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFetchTextObserverExamination.Click
        Dim fetchText As New frm_KjOrtTekster
        ' Uses the same code as the reason button, so both boxes offer the same texts.
        fetchText.Kode = 22250
        fetchText.ShowDialog()
        If Len(kjoStr) > 0 Then

            If Me.txtObserverExamination.Text = "" Then
                Me.txtObserverExamination.Text = kjoStr
            Else
                Me.txtObserverExamination.Text = Me.txtObserverExamination.Text & Chr(13) & Chr(10) & kjoStr
            End If
            kjoStr = ""
        End If
    End Sub
#End Region

End Class
