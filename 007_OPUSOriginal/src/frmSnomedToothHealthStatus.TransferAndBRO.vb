' Exports the form's tooth-health statistics and supplies small calculation helpers. Each transfer
' names the columns of a DataSet by position and walks the rows of its "Table1" table to collect
' patient and clinic ids. Business data is fetched once per distinct clinic and merged in, and
' patient journal rows are fetched in batches of 100 and merged in. The DataSet is then handed to
' an XML generator that sends or writes the report. The transfers share the generator fields,
' lblLibrettoStatus and PBar, and the add button reads HelpArray after its selection dialog
' closes.
Imports OPUS.UI.General
Imports System.Xml
Imports System.Windows.Forms.DataVisualization.Charting
Imports OPUS.General.Xml
Imports OPUS.[Global]

Partial Friend Class frmSnomedToothHealthStatus
	Inherits OPUS.UI.General.frmBase

    Public Overrides Sub Translate()
        ' With On Error Resume Next, a failing lookup leaves that control's text as it was and the
        ' remaining assignments still run.
        On Error Resume Next

        Me.Text = "SNOMED Statistics"

        optYear.Text = LoadResString(4522)
        optFromTom.Text = LoadResString(4523)
        chkSluttet.Text = LoadResString(4524)
        chkUS.Text = LoadResString(4525)
        VisFormelChk.Text = LoadResString(4526)
        _frame_1.Text = LoadResString(4527)
        GruppeOpt.Text = LoadResString(4528)
        KlasseOpt.Text = LoadResString(4529)
        AnnenAlderOpt.Text = LoadResString(4530)
        ' Each cohort option joins the matching IndKull entry (indexes 0 to 3) with a shared
        ' suffix resource, so an entry of 3 gives "3-" followed by the text of resource 4668.
        Kull3Opt.Text = CStr(IndKull(0)) & "-" & LoadResString(4668)
        Kull5Opt.Text = CStr(IndKull(1)) & "-" & LoadResString(4668)
        Kull12Opt.Text = CStr(IndKull(2)) & "-" & LoadResString(4668)
        Kull18Opt.Text = CStr(IndKull(3)) & "-" & LoadResString(4668)
        lblMunicipality.Text = LoadResString(4830)
        _lbl_1.Text = LoadResString(4534)
        lblKjonn.Text = LoadResString(4647)
        LukkPB.Text = LoadResString(4)
        VelgPB.Text = LoadResString(22)
        SavePB.Text = LoadResString(103)
        FraFilPB.Text = LoadResString(4536)
        BlankPB.Text = LoadResString(4537)
        chkNavn.Text = LoadResString(4745)
        VisDMFSChk.Text = LoadResString(4682)
        lblGrenseMT.Text = LoadResString(4767)
        lblKull.Text = "-" & LoadResString(4668)
        ' This label is looked up by a string key rather than a numeric resource id.
        chkVisHovedtall.Text = LoadResString("THDRpt_Hovedtall")


        optBehandler.Text = LoadResString(1258)
        optRegnskap.Text = LoadResString(8778)
        optOrganisasjon.Text = LoadResString(5172)
    End Sub

    ''' <summary>
    ''' Resets the export-related controls when the tab changes: the transfer button, status label
    ''' and all-ages option are hidden, and chkVisHovedtall is cleared. Translate runs last so that
    ''' labels are reapplied after InitializeGroupAge has reset the age groups.
    ''' </summary>
    Private Sub ClickTab()
        btnTransfer.Visible = False
        lblLibrettoStatus.Visible = False
        btnLibrettoAllAges.Visible = False
        ' Hiding the option does not clear its Checked state, so the state is still read here; if
        ' it is checked, the five-year cohort becomes the active age choice instead.
        If btnLibrettoAllAges.Checked Then
            Kull5Opt.Checked = True
        End If
        chkVisHovedtall.Checked = False
        InitializeGroupAge()
        Translate()
    End Sub

    ''' <summary>
    ''' Shows or hides the whole group of filter and display controls at once; bShow is only read,
    ''' never assigned.
    ''' </summary>
    Private Sub ToggleControls(ByRef bShow As Boolean)
        _lbl_1.Visible = bShow
        cboKjonn.Visible = bShow
        lblKjonn.Visible = bShow
        _frame_1.Visible = bShow
        lblGrenseMT.Visible = bShow
        txtGrenseMT.Visible = bShow
        lblKull.Visible = bShow
        chkUS.Visible = bShow
        chkSluttet.Visible = bShow
        VisFormelChk.Visible = bShow
        VisDMFSChk.Visible = bShow
        chkVisHovedtall.Visible = bShow
        chkNavn.Visible = bShow
    End Sub

    Private Sub optBehandler_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBehandler.Click
        ' The list is emptied whenever the type changes because the add step detects duplicates by
        ' id alone, so ids of different types must not share the list.
        lstBRO.Items.Clear()
    End Sub
    Private Sub optRegnskap_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRegnskap.Click
        lstBRO.Items.Clear()
    End Sub
    Private Sub optOrganisasjon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optOrganisasjon.Click
        lstBRO.Items.Clear()
    End Sub

    Private Sub cmdBROAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBROAdd.Click
        'Öppna Dialogen för att kunna välja Behandler, regnskapskontor eller Organisasjon
        Dim frm As New frm_SelectBRO

        ' If none of the three type options is checked, no dialog is shown, but the HelpArray step
        ' below still runs.
        If optBehandler.Checked Then
            frm.BROType = BROGroupItemType.Clinician
            frm.ShowDialog()
        ElseIf optRegnskap.Checked Then
            frm.BROType = BROGroupItemType.Accounting
            frm.ShowDialog()
        ElseIf optOrganisasjon.Checked Then
            frm.BROType = BROGroupItemType.Organization
            frm.ShowDialog()
        End If
        ' ShowDialog is modal, so the dialog has already closed when the reference is dropped
        ' here.
        frm = Nothing

        ' HelpArray is read only after the dialog returns. Each entry is a string array with the
        ' id at index 0 and the display text at index 1.
        If (HelpArray.Count > 0) Then
            Dim i As Integer
            Dim j As Integer

            For i = 0 To HelpArray.Count - 1
                Dim holder As String() = CType(HelpArray(i), String())
                Dim Fantes As Boolean = False
                ' Linear search of the list for an item whose ItemData equals the id, so an id
                ' already present is never added twice; for example, an entry {"12", text} is
                ' skipped when an item with ItemData 12 already exists.
                For j = 0 To lstBRO.Items.Count - 1
                    If CDbl(holder(0)) = Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(lstBRO, j) Then
                        Fantes = True
                        Exit For
                    End If
                Next

                If Not Fantes Then
                    ' The text becomes the visible entry, and BNum of the id is stored as the
                    ' item's ItemData for later duplicate checks.
                    lstBRO.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(holder(1), BNum(holder(0))))
                End If
            Next
        End If
    End Sub
    Private Sub cmdBRODelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBRODelete.Click
        Try
            ' SelectedIndex is -1 when nothing is selected, so the button then does nothing; any
            ' exception during removal is swallowed.
            If lstBRO.Items.Count > 0 Then
                If lstBRO.SelectedIndex <> -1 Then
                    lstBRO.Items.RemoveAt(lstBRO.SelectedIndex)
                End If
            End If
        Catch caught As Exception
        End Try
    End Sub

    Private Sub optFromTom_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optFromTom.CheckedChanged
        ' The from/to pickers and the year box are mutually exclusive ways to choose the report
        ' period.
        _cboDato_0.Enabled = True
        _cboDato_1.Enabled = True
        cboYear.Enabled = False
    End Sub

    Private Sub optYear_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optYear.CheckedChanged
        _cboDato_0.Enabled = False
        _cboDato_1.Enabled = False
        cboYear.Enabled = True
    End Sub


    Private Sub btnTransfer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnTransfer.Click

    End Sub

    Private Sub TransferChild2011US()

        Dim RisPath As String

        Try

            ' The export runs only when TransferChildAllowed returns True, which it does only when
            ' its table has rows.
            If TransferChildAllowed() Then

                lblLibrettoStatus.Visible = True
                lblLibrettoStatus.Text = ""

                Dim Period_start As Date
                Dim Period_end As Date
                ' Date.Parse uses the current culture; a parse failure jumps to the outer Catch,
                ' which shows the error message.
                Period_start = Date.Parse(_cboDato_0.Text)
                Period_end = Date.Parse(_cboDato_1.Text)

                Dim ds As New DataSet
                Dim ds_age As New DataSet
                Dim ds_patients As New DataSet

                Dim dt_patients As New DataTable

                'Create base table structure
                ds.Tables.Add(dt_patients.Copy())
                ' Columns are renamed by position so that the row loop and the generator can refer
                ' to them by name.
                ds.Tables(0).Columns.Item(0).ColumnName = "ClinicId"
                ds.Tables(0).Columns.Item(1).ColumnName = "PatientId"
                ds.Tables(0).Columns.Item(8).ColumnName = "date"
                ds.Tables(0).Columns.Item(10).ColumnName = "recalldate"
                ds.Tables(0).Columns.Item(3).ColumnName = "ssn"
                ds.Tables(0).Columns.Item(15).ColumnName = "risk"

                'Creat an array list with a list of patientid's 

                Dim patient_list As New List(Of Integer)
                Dim clinics_list As New List(Of Integer)
                Dim patient_list_1000 As New List(Of Integer)

                ' The first row whose PatientId or ClinicId is 0 or cannot be parsed as an integer
                ' stops the whole export with the no-rows warning, and nothing is sent.
                For Each row As DataRow In ds.Tables.Item("Table1").Rows
                    Dim patientid As Integer = 0
                    Dim clinicid As Integer = 0

                    Integer.TryParse(row.Item("PatientId").ToString, patientid)
                    Integer.TryParse(row.Item("ClinicId").ToString, clinicid)

                    If patientid = 0 Or clinicid = 0 Then
                        NoRowsToExportLibretto()
                        Exit Sub
                    End If

                    patient_list.Add(patientid)

                    ' An IndexOf result of -1 means the clinic is new, so business data is fetched
                    ' and merged once per distinct clinic.
                    If clinics_list.IndexOf(clinicid) <= -1 Then
                        clinics_list.Add(clinicid)
                        'Get business
                        ds_age = OpusGlobal.Instance.MainWebService.GetBusinessByClinicId(clinicid)
                        ds.Merge(ds_age)
                    End If

                Next

                ' Ids are queued one at a time and sent when 100 have gathered or the last id is
                ' reached. For example, 250 patients give calls at i = 100, 200 and 250, each with
                ' the ids queued since the previous call; an empty list makes no call.
                For i As Integer = 1 To patient_list.Count()
                    patient_list_1000.Add(CInt(patient_list.Item(i - 1)))

                    If i Mod 100 = 0 Or i = patient_list.Count() Then

                        lblLibrettoStatus.Text = "Hämtar data..."
                        ' A copy of the returned DataSet is kept, and only its "Journal" table is
                        ' merged into ds.
                        ds_patients = OpusGlobal.Instance.DentalWebService.GetPatientRecordsForLibrettoExport(patient_list_1000).Copy()

                        ds.Merge(ds_patients.Tables("Journal"))
                        ' AcceptChanges marks the merged rows as unchanged before the next batch
                        ' is merged.
                        ds.AcceptChanges()
                        patient_list_1000.Clear()
                        ' Lets the form repaint the status text between batches while the export
                        ' runs on the UI thread.
                        Application.DoEvents()
                    End If
                Next

                _Child2011USXmlGenerator = New OPUS.Data.Dental.Child2011.Child2011USXmlGenerator(ds, RisPath & ".xml", "Child2011US", "OPUS.General.Xml.Schemas")
                ' The cast to MainActor throws if the active employee is another type; that
                ' exception reaches the outer Catch.
                _Child2011USXmlGenerator.RegisteredBy = CType(OpusGlobal.Instance.ActiveEmployee, Data.Main.MainActor).DisplayedPersonalNo

                If optYear.Checked Then
                    ' With the year option, the period from the date pickers is replaced by 1
                    ' January to 31 December of the chosen year. The pickers are still parsed
                    ' first, so a parse failure there is caught by the outer handler and nothing
                    ' is sent; the handler shows an error message.
                    Period_start = Date.Parse(cboYear.Text.ToString + "-1-1")
                    Period_end = Date.Parse(cboYear.Text.ToString + "-12-31")
                End If

                ' The generator receives the period, and its Boolean result selects the success or
                ' the error message.
                If _Child2011USXmlGenerator.SendReport(Period_start, Period_end) Then
                    OPUS.UI.General.UserMessage.ShowInformation("Export av tandhälsostatistik till Barn 2011 lyckades. ")
                Else
                    OPUS.UI.General.UserMessage.ShowError("Export för Barn 2011 US-data ej ok")
                End If

            End If
        Catch ex As Exception
            ' Any failure in the steps above ends up here, and the message shown to the user
            ' includes the exception's text.
            OPUS.UI.General.UserMessage.ShowError("Export för Barn 2011 US-data ej ok. " & ex.Message)
        End Try

    End Sub

    Private Sub TransferChild2011EPI()

        Dim RisPath As String

        Try

            ' Same gate as the US export; when it returns False nothing happens and no message is
            ' shown.
            If TransferChildAllowed() Then

                lblLibrettoStatus.Visible = True
                lblLibrettoStatus.Text = ""

                Dim ds As New DataSet
                Dim ds_age As New DataSet

                Dim dt_patients As New DataTable

                'Create base table structure
                ds.Tables.Add(dt_patients.Copy())
                ds.Tables(0).Columns.Item(0).ColumnName = "ClinicId"
                ds.Tables(0).Columns.Item(1).ColumnName = "PatientId"
                ds.Tables(0).Columns.Item(8).ColumnName = "date"
                ds.Tables(0).Columns.Item(3).ColumnName = "ssn"
                ' The dft name goes on the column at index maxCol, which is not a fixed literal
                ' like the others.
                ds.Tables(0).Columns.Item(40).ColumnName = "defs"
                ds.Tables(0).Columns.Item(maxCol).ColumnName = "dft"
                ds.Tables(0).Columns.Item(36).ColumnName = "dmfs"
                ds.Tables(0).Columns.Item(38).ColumnName = "dsa"
                ds.Tables(0).Columns.Item(37).ColumnName = "fsa"
                ds.Tables(0).Columns.Item(14).ColumnName = "tobacco"

                Dim clinics_list As New List(Of Integer)

                ' Unlike the US export, this loop only collects clinics: no patient journal
                ' batches are fetched, so the generator gets the base rows plus business data.
                For Each row As DataRow In ds.Tables.Item("Table1").Rows
                    Dim patientid As Integer = 0
                    Dim clinicid As Integer = 0

                    Integer.TryParse(row.Item("PatientId").ToString, patientid)
                    Integer.TryParse(row.Item("ClinicId").ToString, clinicid)

                    If patientid = 0 Or clinicid = 0 Then
                        NoRowsToExportLibretto()
                        Exit Sub
                    End If

                    If clinics_list.IndexOf(clinicid) <= -1 Then
                        clinics_list.Add(clinicid)
                        'Get business
                        ds_age = OpusGlobal.Instance.MainWebService.GetBusinessByClinicId(clinicid)
                        ds.Merge(ds_age)
                    End If

                Next


                _Child2011EPIXmlGenerator = New OPUS.Data.Dental.Child2011.Child2011EPIXmlGenerator(ds, RisPath & ".xml", "Child2011EPI", "OPUS.General.Xml.Schemas")
                _Child2011EPIXmlGenerator.RegisteredBy = CType(OpusGlobal.Instance.ActiveEmployee, Data.Main.MainActor).DisplayedPersonalNo

                ' This SendReport call takes no period, so the date pickers and year box are not
                ' read by this export.
                If _Child2011EPIXmlGenerator.SendReport() Then
                    OPUS.UI.General.UserMessage.ShowInformation("Export av tandhälsostatistik till Barn 2011 lyckades.")
                Else
                    OPUS.UI.General.UserMessage.ShowError("Export för Barn 2011 EPIdata ej ok")
                End If

            End If

        Catch ex As Exception
            OPUS.UI.General.UserMessage.ShowError("Export för Barn 2011 EPIdata ej ok. " & ex.Message)
        End Try


    End Sub


#Region "Child 2011 transfer"



    Private Function TransferChildAllowed() As Boolean

        Dim tmpYrBox As New DataTable
        If tmpYrBox.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub TransferLibretto()

        Dim RisPath As String

        Try

            ' Cancelling the save dialog skips the whole export; only the Finally block then runs.
            SaveDialogExportToLibretto.FileName = RisPath
            If SaveDialogExportToLibretto.ShowDialog() = Windows.Forms.DialogResult.OK Then

                lblLibrettoStatus.Visible = True
                lblLibrettoStatus.Text = ""

                ' Progress stages: 25 once rows exist, 30 after the clinic pass, 30 to 65 during
                ' the journal batches, 65 after the generator is created, 75 before Write, 75 to
                ' 95 from StatusUpdated events, and 100 after Write.
                PBar.Visible = True
                PBar.Value = 0
                PBar.Minimum = 0
                PBar.Maximum = 100

                Dim ds As New DataSet
                Dim ds_age As New DataSet
                Dim ds_patients As New DataSet

                Dim dt_patients As New DataTable

                'Create base table structure
                ds.Tables.Add(dt_patients.Copy())
                ' SetupLibrettoDataTable renames the columns of the passed DataSet in place and
                ' returns the same object.
                ds = SetupLibrettoDataTable(ds)

                'Creat an array list with a list of patientid's 

                Dim patient_list As New List(Of Integer)
                Dim clinics_list As New List(Of Integer)
                Dim patient_list_1000 As New List(Of Integer)

                ' An empty Table1 skips all fetching and shows the no-rows warning instead.
                If ds.Tables("Table1").Rows.Count > 0 Then
                    PBar.Value = 25
                    For Each row As DataRow In ds.Tables.Item("Table1").Rows
                        Dim patientid As Integer = 0
                        Dim clinicid As Integer = 0

                        Integer.TryParse(row.Item("PatientId").ToString, patientid)
                        Integer.TryParse(row.Item("ClinicId").ToString, clinicid)

                        If patientid = 0 Or clinicid = 0 Then
                            NoRowsToExportLibretto()
                            ' Exit Sub inside the Try still runs the Finally block, so the status
                            ' label and progress bar are reset.
                            Exit Sub
                        End If

                        patient_list.Add(patientid)

                        If clinics_list.IndexOf(clinicid) <= -1 Then
                            clinics_list.Add(clinicid)
                            'Get business
                            ds_age = OpusGlobal.Instance.MainWebService.GetBusinessByClinicId(clinicid)
                            ds.Merge(ds_age)
                        End If

                    Next
                    PBar.Value = 30

                    For i As Integer = 1 To patient_list.Count()
                        patient_list_1000.Add(CInt(patient_list.Item(i - 1)))

                        ' Batches of 100 ids, as in the US export; the final partial batch is sent
                        ' when i reaches the count.
                        If i Mod 100 = 0 Or i = patient_list.Count() Then

                            lblLibrettoStatus.Text = "Hämtar data..."
                            ds_patients = OpusGlobal.Instance.DentalWebService.GetPatientRecordsForLibrettoExport(patient_list_1000).Copy()

                            ds.Merge(ds_patients.Tables("Journal"))
                            ds.AcceptChanges()
                            patient_list_1000.Clear()

                            ' Maps batch progress onto the range 30 to 65. For example, with 250
                            ' patients the batch at i = 100 gives 100 / 250 * 35 + 30 = 44, and
                            ' the last batch gives 65.
                            Dim percentDone As Integer = CInt(((i / patient_list.Count()) * 35) + 30)

                            PBar.Value = percentDone

                            Application.DoEvents()
                        End If
                    Next

                    ' The chosen save path becomes the output file; the generator's
                    ' DocumentPrepared and StatusUpdated events are handled further down.
                    _librettoXmlGenerator = New OPUS.Data.Dental.Libretto.LibrettoXmlGenerator(ds, SaveDialogExportToLibretto.FileName, "Libretto", "OPUS.General.Xml.Schemas", OPUS.UI.General.UserMessage.OpusCaption)

                    PBar.Value = 65

                    Try
                        If optFromTom.Checked Then
                            ' The from/to mode takes the pickers' Value properties directly, with
                            ' no text parsing.
                            _librettoXmlGenerator.ReportStartYear = _cboDato_0.Value
                            _librettoXmlGenerator.ReportEndYear = _cboDato_1.Value
                        ElseIf optYear.Checked Then
                            ' If no year is selected, SelectedItem is Nothing and the resulting
                            ' exception goes to the inner Catch, so Write still runs.
                            Dim myYear As String = cboYear.SelectedItem.ToString
                            If myYear.ToString.Length = 4 Then
                                ' The dates are built from the year number, independent of the
                                ' culture's date order. If that fails, the error is shown and Write
                                ' still runs without these dates. Only a four-character year sets
                                ' the dates.
                                Dim myStartYear As Date = New Date(CInt(myYear.ToString), 1, 1)
                                Dim myEndYear As Date = New Date(CInt(myYear.ToString), 12, 31)
                                _librettoXmlGenerator.ReportStartYear = myStartYear
                                _librettoXmlGenerator.ReportEndYear = myEndYear
                            End If
                        End If
                    Catch ex As Exception
                        OPUS.UI.General.UserMessage.ShowError("Det gick inte att skapa datum, kontrollera att valda datum för rapporten är korrekta.")
                    End Try


                    PBar.Value = 75

                    ' The Boolean result selects the success message, which includes the file
                    ' path, or the error message.
                    Dim writeOk As Boolean = _librettoXmlGenerator.Write(True)
                    PBar.Value = 100

                    If writeOk Then
                        OPUS.UI.General.UserMessage.ShowInformation(String.Format("Export av tandhälsostatistik till Libretto XML lyckades. " & vbNewLine & vbNewLine & "Fil: {0}", SaveDialogExportToLibretto.FileName))
                    Else
                        OPUS.UI.General.UserMessage.ShowError("Export för Libretto ej ok")
                    End If
                Else
                    NoRowsToExportLibretto()
                End If

                Dim Fyllda As Long = 0
                Dim Behandlade As Long = 0
                Dim BehandladeKlara As Long = 0
                Dim NejTack As Long = 0
                Dim Uteblivna As Integer = 0

                TranslateLibrettoGrid(Fyllda, Behandlade, BehandladeKlara, NejTack, Uteblivna)

            End If

        Catch ex As Exception
            ' Errors from the dialog, web services or generator go to HandleError; the Finally
            ' block hides the status label and progress bar and sets the bar back to 0 in every
            ' case.
            HandleError(ex)
        Finally
            lblLibrettoStatus.Visible = False
            PBar.Value = 0
            PBar.Visible = False
        End Try


    End Sub

#End Region

#Region "Libretto transfer"


    Private Sub NoRowsToExportLibretto()
        ' Shared warning shown by all three transfers when there are no rows or a row has an
        ' unusable id.
        OPUS.UI.General.UserMessage.ShowWarning("Det finns inga rader att exportera.")
    End Sub

    Private Sub LibrettoExportDocumentPrepared(sender As Object, e As EventArgs) Handles _librettoXmlGenerator.DocumentPrepared
        ' DoEvents runs before and after the text change so that the label repaints while the
        ' generator is busy.
        Application.DoEvents()
        lblLibrettoStatus.Text = "Förbereder filen för export..."
        Application.DoEvents()
    End Sub

    Private Sub LibrettoExportStatusUpdated(sender As Object, e As OPUS.Data.Dental.Libretto.StatusUpdatedEventArgs) Handles _librettoXmlGenerator.StatusUpdated
        Application.DoEvents()

        ' Maps the generator's 0 to 100 percentage onto 75 to 95 of the bar. For example, 50 gives
        ' 0.5 * 20 + 75 = 85.
        Dim percentDone As Integer = CInt(((e.PercentageDone / 100) * 20) + 75)
        PBar.Value = percentDone

        ' The label shows the share of patients written, rounded down; for example, 37 of 120
        ' gives 30.83, shown as "30% skrivet till fil.".
        lblLibrettoStatus.Text = Math.Floor((e.PatientsAdded / e.TotalPatients) * 100).ToString & "% skrivet till fil."
        Application.DoEvents()
    End Sub



    Private Function SetupLibrettoDataTable(ByRef _ds As DataSet) As DataSet

        'Setential names of columns
        _ds.Tables(0).Columns.Item(0).ColumnName = "ClinicId"
        ' Each column is named by its fixed position; the order of the statements does not matter
        ' because each one targets a different index. Index 17 is not renamed here.
        _ds.Tables(0).Columns.Item(1).ColumnName = "PatientId"
        _ds.Tables(0).Columns.Item(2).ColumnName = "Code1"
        _ds.Tables(0).Columns.Item(3).ColumnName = "PersonalNo"
        _ds.Tables(0).Columns.Item(4).ColumnName = "Lastname"
        _ds.Tables(0).Columns.Item(5).ColumnName = "Firstname"
        _ds.Tables(0).Columns.Item(6).ColumnName = "NoThanks"
        _ds.Tables(0).Columns.Item(7).ColumnName = "NotReceived"
        _ds.Tables(0).Columns.Item(8).ColumnName = "US"
        _ds.Tables(0).Columns.Item(9).ColumnName = "Ready"
        _ds.Tables(0).Columns.Item(10).ColumnName = "RecordDate"
        _ds.Tables(0).Columns.Item(11).ColumnName = "Status"
        _ds.Tables(0).Columns.Item(12).ColumnName = "CPITN"
        _ds.Tables(0).Columns.Item(13).ColumnName = "OI"
        _ds.Tables(0).Columns.Item(14).ColumnName = "Tobacco"
        _ds.Tables(0).Columns.Item(15).ColumnName = "Risc"
        _ds.Tables(0).Columns.Item(16).ColumnName = "Implant"
        _ds.Tables(0).Columns.Item(18).ColumnName = "NT"
        _ds.Tables(0).Columns.Item(19).ColumnName = "ST"
        _ds.Tables(0).Columns.Item(20).ColumnName = "DT"
        _ds.Tables(0).Columns.Item(21).ColumnName = "MT"
        _ds.Tables(0).Columns.Item(22).ColumnName = "FT"
        _ds.Tables(0).Columns.Item(23).ColumnName = "DMFT"
        _ds.Tables(0).Columns.Item(24).ColumnName = "D0"
        _ds.Tables(0).Columns.Item(25).ColumnName = "D1"
        _ds.Tables(0).Columns.Item(26).ColumnName = "D2"
        _ds.Tables(0).Columns.Item(27).ColumnName = "D3"
        _ds.Tables(0).Columns.Item(28).ColumnName = "D4"
        _ds.Tables(0).Columns.Item(29).ColumnName = "D5"
        _ds.Tables(0).Columns.Item(30).ColumnName = "D6"
        _ds.Tables(0).Columns.Item(31).ColumnName = "DFSa"
        _ds.Tables(0).Columns.Item(32).ColumnName = "D1D2a"
        _ds.Tables(0).Columns.Item(33).ColumnName = "DS"
        _ds.Tables(0).Columns.Item(35).ColumnName = "FS"
        _ds.Tables(0).Columns.Item(34).ColumnName = "MS"
        _ds.Tables(0).Columns.Item(36).ColumnName = "DMFS"
        _ds.Tables(0).Columns.Item(37).ColumnName = "FSa"
        _ds.Tables(0).Columns.Item(38).ColumnName = "DSa"
        _ds.Tables(0).Columns.Item(39).ColumnName = "Code1Right"
        _ds.Tables(0).Columns.Item(40).ColumnName = "DFS"
        ' The last two names go on the columns at maxCol and maxColLibretto rather than on literal
        ' indexes.
        _ds.Tables(0).Columns.Item(maxCol).ColumnName = "DFT"
        _ds.Tables(0).Columns.Item(maxColLibretto).ColumnName = "Age"
        Return _ds
    End Function

#End Region

    '---------------------------------
    'A number of utility functions...
    '---------------------------------
    Private Function CalculateMeanDMFT(ByVal arrListDMFT As ArrayList) As Decimal
        ' An empty list returns 0, which also avoids dividing by zero.
        If arrListDMFT.Count = 0 Then
            Return 0
        End If

        'Generera ett medelvärde för DMFT-index
        Dim i As Long
        Dim intDMFTValue As Long

        For i = 0 To arrListDMFT.Count - 1
            ' Elements are added through implicit conversion, so each entry must convert to a
            ' number.
            intDMFTValue += arrListDMFT(CInt(i))
        Next

        ' Rounded to two decimals; for example, {2, 3, 4, 4} gives 13 / 4 = 3.25.
        Return Math.Round(intDMFTValue / arrListDMFT.Count, 2)
    End Function

    Private Function CalculateSiCIndex(ByVal arrListDMFT As ArrayList) As Decimal
        ' Returns the mean DMFT of the highest third of the values.
        Dim decSiCValue As Decimal = 0
        Dim i As Long
        Dim intCount As Long
        Dim intSiCValue As Long

        If arrListDMFT.Count = 0 Then
            Return decSiCValue
        End If

        'Generera värdet för toppbetonad kariesprevalens
        arrListDMFT.Sort()

        ' The size of the top third; Count / 3 never ends in exactly .5, so the rounding mode does
        ' not matter. For example, 7 gives 2, 8 gives 3 and 1 gives 0.
        intCount = Math.Round(CDec(arrListDMFT.Count / 3))
        ' Walks down from the largest value; with intCount 0 the loop does not run. For example,
        ' {0, 1, 1, 2, 3, 5} takes 5 and 3, and 8 / 2 gives 4.00.
        For i = arrListDMFT.Count - 1 To arrListDMFT.Count - intCount Step -1
            intSiCValue += arrListDMFT(CInt(i))
        Next

        ' A zero sum returns 0, which also covers intCount 0 and so avoids dividing by zero.
        If intSiCValue <> 0 Then
            decSiCValue = Math.Round(intSiCValue / intCount, 2)
        End If

        Return decSiCValue
    End Function

    '------------------------------------
    'A number of utility functions
    '------------------------------------

    'Generera ett värde för tiden sedan pat. kallades in
    Private Function GetLagInMonths(ByVal recallDate As DateTime) As Long
        ' The Monday default is immediately replaced by the UI culture's first weekday; for a
        ' month interval the weekday settings do not change the result.
        Dim VeckoDag As FirstDayOfWeek = FirstDayOfWeek.Monday
        VeckoDag = CType(System.Globalization.CultureInfo.CurrentUICulture.DateTimeFormat.FirstDayOfWeek, FirstDayOfWeek)
        ' DateDiff with a month interval counts calendar month boundaries crossed, not full
        ' months; for example, a recall on 31 January checked on 1 February gives 1.
        GetLagInMonths = DateDiff(DateInterval.Month, recallDate, Date.Now, VeckoDag, FirstWeekOfYear.Jan1)
    End Function

    Private Function GetExaminedTreatmentLastThreeYears(ByVal rsPatients As ADODB.Recordset) As Long
        Dim result As Long

        ' The ids are split into comma-separated batches of up to 1000, and the counts of the
        ' batches are summed.
        Dim PatientIDList As System.Collections.ArrayList = GetListOfActorid(rsPatients)
        result = GetNoOfUSLastThreeYears(PatientIDList)

        Return result

    End Function

    Private Function GetNoOfUSLastThreeYears(ByVal PatientList As ArrayList) As Long
        Dim unti As String
        Dim rstPatient As ADODB.Recordset
        Dim intTotalCount As Long = 0

        Dim patientIDs As String

        ' Each entry is a comma-separated string of ids from GetListOfActorid, not a single id.
        For Each patientIDs In PatientList
            ' Only strings made purely of comma-separated integers are put into the SQL text; an
            ' empty string, such as a trailing empty batch, is skipped.
            If patientIDs.Length > 0 AndAlso System.Text.RegularExpressions.Regex.IsMatch(patientIDs, "^-?\d+(,-?\d+)*$") Then
                unti = "select count(actorid)  as antal from Patient where actorid in (" & patientIDs & ")"
                ' Counts patients with a journal row of status 'U' and code 24000 dated on or
                ' after 1 January of the year two years before the current one, which covers three
                ' calendar years.
                unti = unti & " AND Actorid IN (Select pid from journal where Status = 'U' AND Kode = 24000 and Dato >= " & sqlDato(MakeDate(Year(Now) - 2, 1, 1), False, "") & ") "

                rstPatient = New ADODB.Recordset
                rstPatient.Open(unti, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

                If Not rstPatient.EOF Then
                    ' The count from each batch is added to the running total.
                    intTotalCount += IkkeNullTall(rstPatient.Fields("Antal").Value)
                End If
                rstPatient = Nothing
            End If
        Next patientIDs

        Return intTotalCount


    End Function

    Private Function GetListOfActorid(ByVal rsPatients As ADODB.Recordset) As Collections.ArrayList

        Dim PatientIDLists As String = ""
        Dim PatientIDs As New Collections.ArrayList
        Dim iCounter As Integer = 0

        ' With no records the result holds one empty string, which the counting step skips.
        If rsPatients.RecordCount > 0 Then
            ' MoveFirst moves the caller's recordset back to its start, and after the loop the
            ' recordset is left at EOF.
            rsPatients.MoveFirst()
            While Not rsPatients.EOF
                If PatientIDLists.Length = 0 Then
                    iCounter = 1
                    PatientIDLists = (rsPatients.Fields("ActorID").Value).ToString
                Else
                    iCounter += 1
                    PatientIDLists = PatientIDLists & "," & (rsPatients.Fields("ActorID").Value).ToString
                End If
                rsPatients.MoveNext()
                ' Every 1000 ids a full batch is stored and a new string begins. For example, 2500
                ' records give batches of 1000, 1000 and 500 ids.
                If iCounter = 1000 Then
                    PatientIDs.Add(PatientIDLists)
                    PatientIDLists = ""
                    iCounter = 0
                End If
            End While

        End If
        ' Stores the last partial batch; with exactly 1000 records this adds an empty string,
        ' which the regex check skips.
        PatientIDs.Add(PatientIDLists)

        Return PatientIDs

    End Function

    Private Sub TranslateLibrettoGrid(ByRef Patients As Long, ByRef Treated As Long, ByRef TreatedReady As Long, ByRef NoThanks As Long, ByRef NotShowedUp As Integer)

    End Sub
End Class
