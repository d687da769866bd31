' Left out: members moved unchanged out of frmSnomedToothHealthStatus.2.vb and SnomedToothHealthStatus.frm.vb; they wait for 022's Libretto/Child2011 XML generators (LibrettoXmlGenerator, Child2011USXmlGenerator, Child2011EPIXmlGenerator stand nowhere; their callers do not tell the XML they write).
' Re-checked s7-T (with today's forms in): 8 wait, none compiles yet; first errors: field:Private WithEvents _Child2011EPIXmlGener: BC30002 Type 'Child2011EPIXmlGenerator' is not defined; field:Private WithEvents _librettoXmlGenerator: BC30002 Type 'LibrettoXmlGenerator' is not defined; LibrettoExportStatusUpdated: BC30590 Event 'StatusUpdated' cannot be found; field:Private WithEvents _Child2011USXmlGenera: BC30002 Type 'Child2011USXmlGenerator' is not defined; 4 more with other first errors.
Partial Friend Class frmSnomedToothHealthStatus

    Private WithEvents _librettoXmlGenerator As LibrettoXmlGenerator

    Private WithEvents _Child2011USXmlGenerator As Child2011USXmlGenerator

    Private WithEvents _Child2011EPIXmlGenerator As Child2011EPIXmlGenerator

    Private Sub TransferChild2011US()

        Dim RisPath As String

        Try

            If TransferChildAllowed() Then

                lblLibrettoStatus.Visible = True
                lblLibrettoStatus.Text = ""

                Dim Period_start As Date
                Dim Period_end As Date
                Period_start = Date.Parse(_cboDato_0.Text)
                Period_end = Date.Parse(_cboDato_1.Text)

                Dim ds As New DataSet
                Dim ds_age As New DataSet
                Dim ds_patients As New DataSet

                Dim dt_patients As New DataTable

                'Create base table structure
                ds.Tables.Add(dt_patients.Copy())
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

                    If clinics_list.IndexOf(clinicid) <= -1 Then
                        clinics_list.Add(clinicid)
                        'Get business
                        ds_age = OpusGlobal.Instance.MainWebService.GetBusinessByClinicId(clinicid)
                        ds.Merge(ds_age)
                    End If

                Next

                For i As Integer = 1 To patient_list.Count()
                    patient_list_1000.Add(CInt(patient_list.Item(i - 1)))

                    ' Sends each full batch of 100 and then the final partial batch. For example,
                    ' 250 patients are fetched as 100, 100 and 50.
                    If i Mod 100 = 0 Or i = patient_list.Count() Then

                        lblLibrettoStatus.Text = "Hämtar data..."
                        ds_patients = OpusGlobal.Instance.DentalWebService.GetPatientRecordsForLibrettoExport(patient_list_1000).Copy()

                        ' Only the Journal table of each batch result is merged. AcceptChanges
                        ' marks the merged rows unchanged before the next batch.
                        ds.Merge(ds_patients.Tables("Journal"))
                        ds.AcceptChanges()
                        patient_list_1000.Clear()
                        Application.DoEvents()
                    End If
                Next

                _Child2011USXmlGenerator = New OPUS.Data.Dental.Child2011.Child2011USXmlGenerator(ds, RisPath & ".xml", "Child2011US", "OPUS.General.Xml.Schemas")
                _Child2011USXmlGenerator.RegisteredBy = CType(OpusGlobal.Instance.ActiveEmployee, Data.Main.MainActor).DisplayedPersonalNo

                If optYear.Checked Then
                    ' With the year option, the period from the date pickers is replaced by 1
                    ' January to 31 December of the chosen year. The pickers are still parsed
                    ' first, so a parse failure there is caught by the outer handler and nothing
                    ' is sent, with no message shown.
                    Period_start = Date.Parse(cboYear.Text.ToString + "-1-1")
                    Period_end = Date.Parse(cboYear.Text.ToString + "-12-31")
                End If

                If _Child2011USXmlGenerator.SendReport(Period_start, Period_end) Then
                    OPUS.UI.General.UserMessage.ShowInformation("Export av tandhälsostatistik till Barn 2011 lyckades. ")
                Else
                    OPUS.UI.General.UserMessage.ShowError("Export för Barn 2011 US-data ej ok")
                End If

            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub TransferChild2011EPI()

        Dim RisPath As String

        Try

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
                ds.Tables(0).Columns.Item(40).ColumnName = "defs"
                ds.Tables(0).Columns.Item(maxCol).ColumnName = "dft"
                ds.Tables(0).Columns.Item(36).ColumnName = "dmfs"
                ds.Tables(0).Columns.Item(38).ColumnName = "dsa"
                ds.Tables(0).Columns.Item(37).ColumnName = "fsa"
                ds.Tables(0).Columns.Item(14).ColumnName = "tobacco"

                Dim clinics_list As New List(Of Integer)

                For Each row As DataRow In ds.Tables.Item("Table1").Rows
                    Dim patientid As Integer = 0
                    Dim clinicid As Integer = 0

                    Integer.TryParse(row.Item("PatientId").ToString, patientid)
                    Integer.TryParse(row.Item("ClinicId").ToString, clinicid)

                    ' A row whose PatientId or ClinicId is zero or not an integer stops the export
                    ' with the no-rows warning.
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

                If _Child2011EPIXmlGenerator.SendReport() Then
                    OPUS.UI.General.UserMessage.ShowInformation("Export av tandhälsostatistik till Barn 2011 lyckades.")
                Else
                    OPUS.UI.General.UserMessage.ShowError("Export för Barn 2011 EPIdata ej ok")
                End If

            End If

        Catch ex As Exception
        End Try


    End Sub

    Private Sub TransferLibretto()

        Dim RisPath As String

        Try

            SaveDialogExportToLibretto.FileName = RisPath
            If SaveDialogExportToLibretto.ShowDialog() = Windows.Forms.DialogResult.OK Then

                lblLibrettoStatus.Visible = True
                lblLibrettoStatus.Text = ""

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
                ds = SetupLibrettoDataTable(ds)

                'Creat an array list with a list of patientid's 

                Dim patient_list As New List(Of Integer)
                Dim clinics_list As New List(Of Integer)
                Dim patient_list_1000 As New List(Of Integer)

                If ds.Tables("Table1").Rows.Count > 0 Then
                    PBar.Value = 25
                    For Each row As DataRow In ds.Tables.Item("Table1").Rows
                        Dim patientid As Integer = 0
                        Dim clinicid As Integer = 0

                        Integer.TryParse(row.Item("PatientId").ToString, patientid)
                        Integer.TryParse(row.Item("ClinicId").ToString, clinicid)

                        ' A row whose PatientId or ClinicId is zero or not an integer stops the
                        ' whole export with the no-rows warning, and nothing is written.
                        If patientid = 0 Or clinicid = 0 Then
                            NoRowsToExportLibretto()
                            Exit Sub
                        End If

                        patient_list.Add(patientid)

                        ' Business data is fetched and merged once per distinct clinic.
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

                        If i Mod 100 = 0 Or i = patient_list.Count() Then

                            lblLibrettoStatus.Text = "Hämtar data..."
                            ds_patients = OpusGlobal.Instance.DentalWebService.GetPatientRecordsForLibrettoExport(patient_list_1000).Copy()

                            ds.Merge(ds_patients.Tables("Journal"))
                            ds.AcceptChanges()
                            patient_list_1000.Clear()

                            ' Batch progress fills 30 to 65 percent. A batch ending at 50 of 200
                            ' patients gives 0.25 × 35 + 30 = 38.75, which CInt rounds to 39.
                            Dim percentDone As Integer = CInt(((i / patient_list.Count()) * 35) + 30)

                            PBar.Value = percentDone

                            Application.DoEvents()
                        End If
                    Next

                    _librettoXmlGenerator = New OPUS.Data.Dental.Libretto.LibrettoXmlGenerator(ds, SaveDialogExportToLibretto.FileName, "Libretto", "OPUS.General.Xml.Schemas", OPUS.UI.General.UserMessage.OpusCaption)

                    PBar.Value = 65

                    Try
                        If optFromTom.Checked Then
                            _librettoXmlGenerator.ReportStartYear = _cboDato_0.Value
                            _librettoXmlGenerator.ReportEndYear = _cboDato_1.Value
                        ElseIf optYear.Checked Then
                            Dim myYear As String = cboYear.SelectedItem.ToString
                            If myYear.ToString.Length = 4 Then
                                ' The strings are month-day-year and parsed with the current
                                ' culture. If parsing fails, the error is shown and Write still
                                ' runs without these dates. Only a four-character year sets the
                                ' dates.
                                Dim myStartYear As Date = Date.Parse("01-01-" & myYear.ToString)
                                Dim myEndYear As Date = Date.Parse("12-31-" & myYear.ToString)
                                _librettoXmlGenerator.ReportStartYear = myStartYear
                                _librettoXmlGenerator.ReportEndYear = myEndYear
                            End If
                        End If
                    Catch ex As Exception
                        OPUS.UI.General.UserMessage.ShowError("Det gick inte att skapa datum, kontrollera att valda datum för rapporten är korrekta.")
                    End Try


                    PBar.Value = 75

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
            HandleError(ex)
        Finally
            ' Runs on every exit, including the early Exit Sub for a bad ID, so the label and
            ' progress bar are always hidden and reset.
            lblLibrettoStatus.Visible = False
            PBar.Value = 0
            PBar.Visible = False
        End Try


    End Sub

    Private Sub LibrettoExportDocumentPrepared(sender As Object, e As EventArgs) Handles _librettoXmlGenerator.DocumentPrepared
        ' DoEvents before and after the text change lets the label repaint while the export runs
        ' on the UI thread.
        Application.DoEvents()
        lblLibrettoStatus.Text = "Förbereder filen för export..."
        Application.DoEvents()
    End Sub

    Private Sub LibrettoExportStatusUpdated(sender As Object, e As OPUS.Data.Dental.Libretto.StatusUpdatedEventArgs) Handles _librettoXmlGenerator.StatusUpdated
        Application.DoEvents()

        ' Generator progress is mapped onto 75 to 95 percent, leaving 100 for after Write returns.
        ' For example, 50 percent done shows 85.
        Dim percentDone As Integer = CInt(((e.PercentageDone / 100) * 20) + 75)
        PBar.Value = percentDone

        lblLibrettoStatus.Text = Math.Floor((e.PatientsAdded / e.TotalPatients) * 100).ToString & "% skrivet till fil."
        Application.DoEvents()
    End Sub

End Class
