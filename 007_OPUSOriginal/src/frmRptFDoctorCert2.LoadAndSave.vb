' Loads patient details and any stored certificate row into the form's controls, then either
' writes the certificate back or prints it. On load, captions are translated, the editing groups
' are disabled when bDontShowSave is set, the Swedish-print box is preset, and getData fills the
' fields from objPas and, when ReportId is nonzero, from the rptFDoctorCert table. The save button
' array routes to SaveData, which calls CreateNewReport when ReportId is 0 and UpdateReport
' otherwise. Each of those opens its own connection from AdoCon's connection string and writes the
' report and the journal entry in one transaction. Closing resets ReportId and bDontShowSave.
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General

Partial Class frmRptFDoctorCert2
	Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code "
	''' <summary>
	''' Creates the default instance on first use and again after it has been disposed, so a closed
	''' form is replaced by a fresh one. m_InitializingDefInstance is True only while the
	''' constructor call runs.
	''' </summary>
	Public Shared Property DefInstance() As frmRptFDoctorCert2
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmRptFDoctorCert2()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmRptFDoctorCert2)
			' Replaces the cached instance without checks. Assigning Nothing makes the next Get
			' build a new form.
			m_vb6FormDefInstance = Value
		End Set
	End Property

#End Region

    ''' <summary>
    ''' Nullable, so Nothing means the caller made no choice. The Load handler then falls back to
    ''' the UI culture to decide the Swedish-print box.
    ''' </summary>
    Public Property ShowInSwedish As Boolean?
        Get
            Return _showInSwedish
        End Get
        Set(value As Boolean?)
            _showInSwedish = value
        End Set
    End Property

    ''' <summary>
    ''' The journal row that UpdateReport rewrites when an existing report is saved. The create path
    ''' does not read it.
    ''' </summary>
    Public Property JournalRowId As Integer
        Get
            Return _journalRowId
        End Get
        Set(value As Integer)
            _journalRowId = value
        End Set
    End Property

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub


	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		' Index 0 is the save button, which prints afterwards only when chkPrint is ticked. Index
		' 1 is the print-only button.
		Dim Index As Short = cmdSave.GetIndex(eventSender)
		Dim DoPrintInSwedish As Boolean
        If chkPrintInSwedish.CheckState = System.Windows.Forms.CheckState.Checked Then
            DoPrintInSwedish = True
        Else
            DoPrintInSwedish = False
        End If
        Select Case Index
            Case 0  ' Save and Print
                ' When SaveData returns False, the error has already been shown. The form stays
                ' open and nothing is printed, so the user can correct the input and retry.
                If (SaveData()) Then

                    If chkPrint.CheckState = System.Windows.Forms.CheckState.Checked Then
                        PrintFDoctorCert2(ReportId, DoPrintInSwedish)
                    End If
                    Me.Close()
                End If

            Case 1  'Print
                ' Prints without calling SaveData, so edits made on the form are not written
                ' first.
                PrintFDoctorCert2(ReportId, DoPrintInSwedish)
                Me.Close()

        End Select
    End Sub

	Private Sub frmRptFDoctorCert_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		translate()

		Call FormatMSDate(dtpWorkCapacityDate)

        ' Read-only mode disables all eight input groups, hides the save button and shows the
        ' print button instead. It also hides chkPrint, because chkPrint is only read on the save
        ' path.
        If bDontShowSave Then
            grpAdditionalInfo.Enabled = False
            grpAfflictions.Enabled = False
            grpCertificatePurpose.Enabled = False
            grpConcern.Enabled = False
            grpPatient.Enabled = False
            grpRehab.Enabled = False
            grpStatement.Enabled = False
            grpWorkCapacity.Enabled = False
            cmdSave(0).Visible = False
            cmdSave(1).Visible = True
            chkPrint.Visible = False
        End If

        '--- Clear date fields to be sure
        dtpWorkCapacityDate.Text = ""

        ' An explicit caller choice wins. When ShowInSwedish is Nothing, the box is ticked only
        ' for the two listed LCID values; any other culture leaves it at its designer default.
        If ShowInSwedish IsNot Nothing Then
            chkPrintInSwedish.Checked = ShowInSwedish
        Else
            If ((System.Threading.Thread.CurrentThread.CurrentUICulture.LCID = 1053) Or (System.Threading.Thread.CurrentThread.CurrentUICulture.LCID = 2077)) Then
                chkPrintInSwedish.CheckState = System.Windows.Forms.CheckState.Checked
            End If
        End If

        ' Runs after the groups are enabled or disabled and the box is preset, so the loaded
        ' values land in controls that are already configured.
        getData()


    End Sub

    Private Sub getData()
        Dim rs As ADODB.Recordset
        Dim sSQL As String


        '--------------------------- Hente pasientdata -----------------------------
        If Not objPas.ActorID = 0 Then
            ' The patient section runs only when objPas.ActorID is nonzero. Otherwise the patient
            ' labels keep their designer text.
            lblName.Text = objPas.PasFNavn & " " & objPas.PasENavn
            ' PasAdr1 is preferred and PasAdr2 is the fallback. Phone below follows the same
            ' pattern: private, then work, then mobile.
            If Not objPas.PasAdr1 = "" Then
                lblAddress.Text = objPas.PasAdr1
            Else
                lblAddress.Text = objPas.PasAdr2
            End If
            lblZipCode.Text = objPas.PasPostNr
            lblCity.Text = objPas.PasPostSted
            ' A default Date gives ToOADate 0, and earlier dates give negatives. Both fail this
            ' test, so no SSN is built from an unset birth date.
            If objPas.PasFDato.ToOADate > 0 Then
                lblSSN.Text = CreateFinnishSSN(objPas.PasFDato, objPas.PasPersNr)
            End If
            If Not objPas.PasTlfPrivat = "" Then
                lblPhone.Text = objPas.PasTlfPrivat
            ElseIf Not objPas.PasTlfArbeid = "" Then
                lblPhone.Text = objPas.PasTlfArbeid
            Else
                lblPhone.Text = objPas.PhoneMobile
            End If
            ' These patient values are defaults only. A stored report overwrites txtEmployeer and
            ' txtOccupation below.
            txtEmployeer.Text = objPas.CompanyName
            txtOccupation.Text = objPas.YrkeArbeidssted
        End If

        ' ReportId 0 means a new report, so there is no stored row to load.
        If ReportId <> 0 Then
            rs = New ADODB.Recordset
            sSQL = "SELECT * FROM rptFDoctorCert WHERE rptFDoctorCertID = " & ReportId
            rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            If Not rs.EOF Then
                ' Purpose 0, 1 and 2 select the three radio buttons, and 2 also loads the
                ' free-text reason. Any other value shows an error, but the remaining fields still
                ' load.
                Dim theValue As Integer = CInt(rs.Fields("Purpose").Value)
                Select Case theValue
                    Case 0
                        rbSicknessBenefit.Checked = True
                    Case 1
                        rbStatementOfOccupationalHealth.Checked = True
                    Case 2
                        rbReasonOther.Checked = True
                        txtReasonOther.Text = rs.Fields("PurposeOtherDescription").Value
                    Case Else
                        UserMessage.ShowError(String.Format("Unsupported value for Field Purpose. Valid values are 0-2. The detected value was {0} for rptFDoctorCertID={1}", theValue, ReportId))
                End Select

                txtEmployment.Text = rs.Fields("Employment").Value
                txtOccupation.Text = rs.Fields("Occupation").Value
                txtEmployeer.Text = rs.Fields("Employeer").Value
                txtHandicap.Text = rs.Fields("Handicap").Value
                txtPrimaryAfflictionCode.Text = rs.Fields("PrimaryDiseaseCode").Value
                txtWorkCapacity.Text = rs.Fields("WorkCapicityReduction").Value
                txtOtherDiseaseCode.Text = rs.Fields("OtherDisease1Code").Value
                txtOtherDisease2.Text = rs.Fields("OtherDisease2").Value
                txtOtherDisease2Code.Text = rs.Fields("OtherDisease2Code").Value

                chkAccidentWork.Checked = IkkeNullBool(rs.Fields("ConcernAccidentWork").Value)
                chkAccidentSpareTime.Checked = IkkeNullBool(rs.Fields("ConcernAccidentSpareTime").Value)
                chkTrafficInjury.Checked = IkkeNullBool(rs.Fields("ConcernAccidentTraffic").Value)
                chkAccidentOther.Checked = IkkeNullBool(rs.Fields("ConcernAccidentOther").Value)
                ' Each description field is loaded only when its checkbox is set. Text stored for
                ' an unchecked option is therefore not shown.
                If chkAccidentOther.Checked Then
                    txtAccidentOther.Text = rs.Fields("ConcernAccidentOtherDescription").Value
                End If
                chkWorkInjury.Checked = IkkeNullBool(rs.Fields("ConcernOccupationalDisease").Value)
                If chkWorkInjury.Checked Then
                    txtOccupationalDiseaseDescription.Text = rs.Fields("ConcernOccupationalDiseaseDescription").Value
                End If
                chkOrganDonation.Checked = IkkeNullBool(rs.Fields("ConcernDonation").Value)
                If chkOrganDonation.Checked Then
                    Dim theDate As Date
                    ' A value that fails to parse leaves the picker unchanged instead of raising
                    ' an error. The same holds for the three dates below.
                    If Date.TryParse(rs.Fields("ConcernDonorExamDate").Value, theDate) Then dtpDonorExamDate.Value = theDate
                    If Date.TryParse(rs.Fields("ConcernDonationDate").Value, theDate) Then dtpDonationDate.Value = theDate
                    txtDonatedTissue.Text = rs.Fields("ConcernDonatedTissue").Value
                End If

                Dim dWorkCapacityDate As Date
                If Date.TryParse(rs.Fields("WorkCapicityDate").Value, dWorkCapacityDate) Then
                    dtpWorkCapacityDate.Value = dWorkCapacityDate
                End If
                Dim dStartDate As Date
                If Date.TryParse(rs.Fields("IncapacityPeriodStart").Value, dStartDate) Then
                    dtpIncapacityStart.Value = dStartDate
                End If
                Dim dEndDate As Date
                If Date.TryParse(rs.Fields("IncapacityPeriodEnd").Value, dEndDate) Then
                    dtpIncapacityEnd.Value = dEndDate
                End If

                chkRehabNotNeeded.Checked = IkkeNullBool(rs.Fields("RehabNoNeed").Value)
                chkRehabExamination.Checked = IkkeNullBool(rs.Fields("RehabInvestigation").Value)
                chkRehabRefered.Checked = IkkeNullBool(rs.Fields("RehabReferred").Value)
                chkRehabMedical.Checked = IkkeNullBool(rs.Fields("RehabRecommendedMed").Value)
                chkRehabVocational.Checked = IkkeNullBool(rs.Fields("RehabRecommendedWork").Value)
                txtRehabWhere.Text = rs.Fields("RehabReferredTo").Value
                txtStatementInvestigation.Text = rs.Fields("FurtherWorkPossibilities").Value
                txtStatementWorkCapacity.Text = rs.Fields("RemainingCapacity").Value
                txtAdditionalInfo.Text = rs.Fields("AdditionalInfo").Value

                chkAdditionalInfoInSeparateDocument.Checked = IkkeNullBool(rs.Fields("AdditionalInfoAttached").Value)
            End If
            ' Closed whether or not a matching row was found.
            rs.Close()
            rs = Nothing
        End If

    End Sub

    Private Sub translate()
        ' A failing caption lookup skips that one assignment, and the remaining captions are still
        ' set.
        On Error Resume Next
        Me.Text = LoadResString(8926)
        grpPatient.Text = LoadResString(8927)
        lblPhoneCaption.Text = LoadResString(8928)
        lblSSNCaption.Text = LoadResString(7581)
        lblEmployment.Text = ProjectResources.frmRptFdoctorCert_lblEmployment_Text
        lblEmployeer.Text = LoadResString(8930)
        lblHandicap.Text = LoadResString(8931)
        lblWorkCapacity.Text = LoadResString(8932)
        cmdCancel.Text = LoadResString(2)
        cmdSave(0).Text = LoadResString(8955)
        cmdSave(1).Text = LoadResString(8956)
        chkPrintInSwedish.Text = LoadResString(4396)
        chkPrint.Text = LoadResString(2334)

        ' Plutselig oppstått
        grpCertificatePurpose.Text = ProjectResources.frmRptFDoctor_grpCertificatePurpose_Text
        rbSicknessBenefit.Text = ProjectResources.frmRptFDoctor_Purpose_Benefit
        rbStatementOfOccupationalHealth.Text = ProjectResources.frmRptFDoctor_Purpose_Statement
        rbReasonOther.Text = ProjectResources.frmRptFDoctor_Purpose_Other
        lblOccupation.Text = ProjectResources.frmRptFDoctor_lblOccupation_Text

        ' Konklusjoner
        grpAfflictions.Text = ProjectResources.frmRptFDoctor_grpAffliction_text

        ' Årsaksforhold
        grpConcern.Text = LoadResString(8944)
        chkAccidentWork.Text = ProjectResources.frmRptFDoctorCert_chkAccidentWork_Text
        chkAccidentSpareTime.Text = ProjectResources.frmRptFDoctorCert_chkAccidentSpareTime_Text
        chkTrafficInjury.Text = ProjectResources.frmRptFDoctor_chkTrafficInjury_Text
        chkAccidentOther.Text = ProjectResources.frmRptFDoctor_chkAccidentOther_Text
        chkWorkInjury.Text = ProjectResources.frmRptFDoctor_chkWorkInjury
        chkOrganDonation.Text = ProjectResources.frmRptFDoctor_chkOrganDonation

        lblDonorExaminationDate.Text = ProjectResources.frmRptFDoctor_lblDonorExaminationDate_Text
        lblDonationDate.Text = ProjectResources.frmRptFDoctor_lblDonationDate_Text


        'Revalideringsmessige tiltak
        grpRehab.Text = LoadResString(8947)
        chkRehabNotNeeded.Text = LoadResString(8948)
        chkRehabExamination.Text = ProjectResources.frmRptFDoctor_chkRehabExamination_Text
        chkRehabRefered.Text = LoadResString(8950)
        chkRehabMedical.Text = ProjectResources.frmRptFDoctor_chkRehabMedical_Text
        chkRehabVocational.Text = ProjectResources.frmRptFdoctorCert_chkRehabVocational_Text
        lblAdvocatedRehab.Text = ProjectResources.frmRptFDoctor_lblAdvocatedRehab_Text
        'Arbeidsevne
        grpWorkCapacity.Text = ProjectResources.frmRptFDoctor_grpWorkCapacity_Text
        lblWorkIncapacityStart.Text = ProjectResources.frmRptFDoctorCert_lblIncapacityPeriodAssessment_Text
        lblWorkIncapacityDiagnosisDate.Text = LoadResString(8954)

        '   Attest
        grpStatement.Text = ProjectResources.frmRptFDoctorCert_grpStatement_Text
        lblCapacityInvestigation.Text = ProjectResources.frmRptFdoctorCert_lblCapacityInvestigation_Text
        lblStatementCapacity.Text = ProjectResources.frmRptFdoctorCert_lblStatementCapacity_Text

        ' Tilleggsopplysninger:
        grpAdditionalInfo.Text = ProjectResources.frmRptFDoctor_grpAdditionalInfo_Text
        chkAdditionalInfoInSeparateDocument.Text = ProjectResources.frmRptFDoctor_chkAdditionalInfoInSeparateDocument_Text
    End Sub

	Private Sub frmRptFDoctorCert_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		Dim Cancel As Short = eventArgs.Cancel
		' Resets to report 0 with saving enabled, so the form starts in create mode unless a
		' caller sets these again. Cancel is written back unchanged, so the close proceeds as
		' requested.
		ReportId = 0
        bDontShowSave = False
		eventArgs.Cancel = Cancel
	End Sub


    Private Function SaveData() As Boolean

        On Error GoTo ErrorHandler

        ' A nonzero ReportId is edited in place, together with the journal row held in
        ' _journalRowId. Both branches leave the function directly with the callee's result.
        If ReportId = 0 Then
            SaveData = Me.CreateNewReport()
            Exit Function
        Else
            SaveData = Me.UpdateReport(ReportId, _journalRowId)
            Exit Function
        End If

        Exit Function
ErrorHandler:
        UserMessage.ShowError(Me, Err.Number & " " & Err.Description & vbCrLf & "frmRptFDoctorCert: SaveData")
        On Error Resume Next
        Dim errorCon As ADODB.Connection
        errorCon.RollbackTrans()
        errorCon.Close()
        errorCon = Nothing
    End Function

    Private Function CreateNewReport() As Boolean

        Dim newCon As ADODB.Connection
        ' Uses a separate connection built from AdoCon's connection string, so this transaction
        ' does not involve the connection that getData reads through.
        Try
            newCon = New ADODB.Connection
            newCon.ConnectionString = AdoCon.ConnectionString
            newCon.Open()
            newCon.BeginTrans()

            ' SaveReportData receives 0 and returns the new report's id, which links the journal
            ' entry to it. Both writes share one transaction, so a failure in either rolls both
            ' back.
            Dim newReportId As Integer = Me.SaveReportData(newCon, 0)
            Me.CreateNewJournalEntry(newCon, newReportId, chkPrintInSwedish.Checked)

            newCon.CommitTrans()
            newCon.Close()
            ' Clearing newCon here makes the Finally block skip a second Close.
            newCon = Nothing
            Return True

        Catch
            ' After the rollback the function ends without Return, giving the default False. That
            ' keeps the form open in cmdSave_Click.
            UserMessage.ShowError(Me, Err.Number & " " & Err.Description & vbCrLf & "frmRptFDoctorCert: SaveData")

            If newCon IsNot Nothing Then
                newCon.RollbackTrans()
            End If
        Finally
            If newCon IsNot Nothing Then
                newCon.Close()
                newCon = Nothing
            End If

        End Try

    End Function
    Private Function UpdateReport(reportId As Integer, journalRowId As Integer) As Boolean

        ' Thrown before the Try, so this exception is not caught here and reaches the caller's
        ' error handling.
        If reportId <= 0 Then Throw New ArgumentException("reportId must be 0 or more")

        Dim updateCon As ADODB.Connection
        Try
            updateCon = New ADODB.Connection
            updateCon.ConnectionString = AdoCon.ConnectionString
            updateCon.Open()
            updateCon.BeginTrans()

            ' The existing report id is passed so the row is rewritten. The journal row is updated
            ' in the same transaction and commits or rolls back with it.
            Me.SaveReportData(updateCon, reportId)
            Me.UpdateCurrentJournalEntry(updateCon, journalRowId, chkPrintInSwedish.Checked)

            updateCon.CommitTrans()
            updateCon.Close()
            updateCon = Nothing
            Return True

        Catch ex As Exception
            ' ex.ToString includes the exception type and stack trace. The function then returns
            ' the default False after the rollback.
            UserMessage.ShowError("frmRptFDoctorCert: SaveData encountered an error when updating the report. The following error occured:" & vbCrLf & " " & ex.ToString)

            If updateCon IsNot Nothing Then
                updateCon.RollbackTrans()
            End If
        Finally
            If updateCon IsNot Nothing Then
                updateCon.Close()
                updateCon = Nothing
            End If
        End Try
    End Function


End Class
