' Exports the dental health statistics shown in the report grids. The Libretto path writes an XML
' file chosen through a save dialog, and the Child 2011 EPI path hands the data to a generator
' whose SendReport call reports success or failure. Both paths copy the grid's DataTable into a
' new DataSet, rename columns by position to the names the generators read, and merge in business
' data fetched once per distinct clinic. The Libretto path also merges patient journal records
' fetched in batches. The remaining helpers compute mean DMFT, the SiC index, a month lag and exam
' counts from per-patient web service calls.
Imports OPUS.UI.General
Imports OPUS.Data.Dental.Child2011
Imports OPUS.Data.Dental.Libretto
Imports OPUS.Data.Main
Imports OPUS.Helfo.ClinicDB
Imports System.Windows.Forms
Imports C1.Win.C1TrueDBGrid
Partial Friend Class frmRptTHD
    Inherits OPUS.UI.General.frmBase




    ''' <summary>
    ''' Returns True only when the grid behind the selected tab has at least one row. The table
    ''' starts as an empty DataTable, so a tab matching none of the four branches yields False
    ''' instead of failing.
    ''' </summary>
    Private Function TransferChildAllowed() As Boolean
        Dim dtSource As New DataTable
        Dim selectedTabName As String = SSTab.SelectedTab.Name

        If selectedTabName = _SSTab_TabPage3.Name Then
            dtSource = CType(Me.C1TDBGridLibretto.DataSource, DataTable)
        ElseIf selectedTabName = _SSTab_TabPage4.Name Then
            dtSource = CType(Me.C1TDBGridChild2011EPI.DataSource, DataTable)
        ElseIf selectedTabName = _SSTab_TabPage5.Name Then
            dtSource = CType(Me.C1TDBGridChild2011US.DataSource, DataTable)
        ElseIf selectedTabName = tabSymfoni.Name Then
            dtSource = CType(Me.gridSymfoni.DataSource, DataTable)
        End If

        ' A grid whose DataSource is not set leaves dtSource as Nothing after the CType, so
        ' reading Rows here would throw.
        If dtSource.Rows.Count > 0 Then
            TransferChildAllowed = True
        Else
            TransferChildAllowed = False
        End If
    End Function



    ''' <summary>
    ''' Shared warning used by both export paths when there are no rows or when a row lacks a usable
    ''' patient or clinic id.
    ''' </summary>
    Private Sub NoRowsToExportLibretto()
        UserMessage.ShowWarning("Det finns inga rader att exportera.")
    End Sub



    ''' <summary>
    ''' Renames the first table's columns in place by position, so the grid's column order must
    ''' match these indexes. The table needs at least 47 columns or the indexer throws. The same
    ''' DataSet is returned, and the caller assigns it back.
    ''' </summary>
    Private Function SetupLibrettoDataTable(ByRef _ds As DataSet) As DataSet
        With _ds
            .Tables(0).Columns(0).ColumnName = "ClinicId"
            .Tables(0).Columns(1).ColumnName = "PatientId"
            .Tables(0).Columns(2).ColumnName = "Code1"
            .Tables(0).Columns(3).ColumnName = "PersonalNo"
            .Tables(0).Columns(4).ColumnName = "Lastname"
            .Tables(0).Columns(5).ColumnName = "Firstname"
            .Tables(0).Columns(6).ColumnName = "NoThanks"
            .Tables(0).Columns(7).ColumnName = "NotReceived"
            .Tables(0).Columns(8).ColumnName = "US"
            .Tables(0).Columns(9).ColumnName = "Ready"
            .Tables(0).Columns(10).ColumnName = "RecordDate"
            .Tables(0).Columns(11).ColumnName = "Status"
            .Tables(0).Columns(12).ColumnName = "CPITN"
            .Tables(0).Columns(13).ColumnName = "OI"
            .Tables(0).Columns(14).ColumnName = "Tobacco"
            .Tables(0).Columns(15).ColumnName = "Risc"


            ' Column 17 is left with the name it came with.
            .Tables(0).Columns(16).ColumnName = "Implant"


            .Tables(0).Columns(18).ColumnName = "NT"
            .Tables(0).Columns(19).ColumnName = "ST"
            .Tables(0).Columns(20).ColumnName = "DT"

            .Tables(0).Columns(21).ColumnName = "MT"
            .Tables(0).Columns(22).ColumnName = "FT"
            .Tables(0).Columns(23).ColumnName = "DMFT"
            .Tables(0).Columns(24).ColumnName = "D0"
            .Tables(0).Columns(25).ColumnName = "D1"
            .Tables(0).Columns(26).ColumnName = "D2"
            .Tables(0).Columns(27).ColumnName = "D3"
            .Tables(0).Columns(28).ColumnName = "D4"
            .Tables(0).Columns(29).ColumnName = "D5"
            .Tables(0).Columns(30).ColumnName = "D6"
            .Tables(0).Columns(31).ColumnName = "DFSa"
            .Tables(0).Columns(32).ColumnName = "D1D2a"
            .Tables(0).Columns(33).ColumnName = "DS"
            ' Each rename is an independent assignment by index, so the order of the DS, FS and MS
            ' lines does not change the result. A rename throws if another column in the table
            ' already has that name.
            .Tables(0).Columns(35).ColumnName = "FS"
            .Tables(0).Columns(34).ColumnName = "MS"
            .Tables(0).Columns(36).ColumnName = "DMFS"
            .Tables(0).Columns(37).ColumnName = "FSa"
            .Tables(0).Columns(38).ColumnName = "DSa"
            .Tables(0).Columns(39).ColumnName = "Code1Right"
            .Tables(0).Columns(40).ColumnName = "DFS"
            .Tables(0).Columns(41).ColumnName = "DFT"
            .Tables(0).Columns(42).ColumnName = "Age"

            .Tables(0).Columns(maxCol).ColumnName = "NationalRegistryId"

            .Tables(0).Columns(44).ColumnName = "TMDS"
            .Tables(0).Columns(45).ColumnName = "SelfPerceivedOralHealth"
            .Tables(0).Columns(46).ColumnName = "EmployeeSSN"

        End With

        Return _ds
    End Function

    ''' <summary>
    ''' Averages the values and rounds to two decimals with Math.Round's default to-even rule. For
    ''' example, 2, 3 and 5 sum to 10, and 10 / 3 gives 3.33. An empty list returns 0 rather than
    ''' dividing by zero.
    ''' </summary>
    Private Function CalculateMeanDMFT(ByVal arrListDMFT As ArrayList) As Decimal
        ' Kolla att det inte är tomma värden
        If arrListDMFT.Count <> 0 Then
            ' Deklarera variablarna som ska användas
            Dim i As Long
            Dim intSum As Long
            For i = 0 To (arrListDMFT.Count - 1)
                intSum += arrListDMFT(CInt(i))
            Next
            ' Beräkna mean-värdet.
            CalculateMeanDMFT = CDec(System.Math.Round(intSum / (arrListDMFT.Count), 2))
        Else
            CalculateMeanDMFT = 0
        End If

    End Function

    ''' <summary>
    ''' Computes the mean of the highest third of the values. The list is sorted in place, so the
    ''' caller's ArrayList comes back reordered.
    ''' </summary>
    Private Function CalculateSiCIndex(ByVal arrListDMFT As ArrayList) As Decimal
        ' Kolla att det inte är tomma värden
        Dim _decSiC As Decimal = 0
        If arrListDMFT.Count <> 0 Then
            ' Deklarera variablarna som ska användas
            Dim i As Long
            Dim intSum As Long
            Dim intSiCNumPat As Long
            ' Sortera listan av värden. Viktigt att värdena sorteras
            ' i stigande ordning.
            arrListDMFT.Sort()
            ' Beräkna antalet patienter som ingår i gruppen med
            ' högst värden dvs. 33 procent av alla patienter.
            intSiCNumPat = CLng(CDec(arrListDMFT.Count / 3))
            ' Walks down from the largest value. With 10 sorted values and 3 patients it sums
            ' indexes 9, 8 and 7. When the count is 0 the start is below the end, so the loop
            ' never runs.
            For i = (arrListDMFT.Count - 1) To (arrListDMFT.Count - intSiCNumPat) Step -1
                intSum += arrListDMFT(CInt(i))
            Next
            ' A zero sum also covers the zero-patient case, which keeps the division away from a
            ' zero divisor. In that case the result stays 0.
            If intSum <> 0 Then
                _decSiC = CDec(System.Math.Round(intSum / (intSiCNumPat), 2))
            End If

        End If

        Return _decSiC
    End Function

    'This function calculates the months from the recallDate until now
    Private Function GetLagInMonths(ByVal recallDate As DateTime) As Long

        ' Decalre lag variable and make calculation
        Dim lag As Long
        Dim strFirstDayOfWeek As FirstDayOfWeek = FirstDayOfWeek.Monday
        strFirstDayOfWeek = CType(Globalization.CultureInfo.CurrentUICulture.DateTimeFormat.FirstDayOfWeek, FirstDayOfWeek)
        ' DateDiff with a month interval counts calendar month boundaries crossed, not whole
        ' elapsed months. A recall on the last day of one month gives 1 on the first day of the
        ' next month. The week arguments only matter for week intervals. A future recall date
        ' gives a negative lag.
        lag = DateDiff(DateInterval.Month, recallDate, Date.Now(), strFirstDayOfWeek, FirstWeekOfYear.Jan1)

        Return lag

    End Function

    ''' <summary>
    ''' Counts examinations for the table's patients, read from its ActorID column, over the given
    ''' number of years.
    ''' </summary>
    Private Function GetExaminedTreatmentLastYears(ByVal records As DataTable, ByVal years As Integer) As Long
        Dim patientList As List(Of Integer)
        patientList = GetListOfActorId(records)

        Return GetNoOfUSLastYears(patientList, years)
    End Function

    Private Function GetNoOfUSLastYears(ByVal patientList As List(Of Integer), ByVal years As Integer) As Long

        Dim examCount As Long = 0
        Dim patientId As Integer
        ' The current year counts as one of the years, so years = 3 starts the range on January 1
        ' two years before the current one.
        years -= 1
        Dim yearFrom As DateTime = DataKonv.MakeDate(CType(Year(Now) - years, String), 1, 1)

        ' Makes one web service call per patient and sums the returned counts.
        For Each patientId In patientList
            examCount += Me._opusGlb.DentalWebService.GetNoOfUSFromDate(patientId, yearFrom)
        Next

        Return examCount

    End Function

    Private Function GetListOfActorId(ByVal records As DataTable) As List(Of Integer)
        Dim jList As New List(Of Integer)
        If records.Rows.Count > 0 Then

            For Each record As DataRow In records.Rows
                ' Throws if the table has no ActorID column or if a row holds a value that cannot
                ' convert to Integer, such as DBNull.
                jList.Add(CType(record("ActorID"), Integer))
            Next
        End If

        Return jList

    End Function

    ''' <summary>
    ''' WithEvents lets the Handles clauses below receive the generator's DocumentPrepared and
    ''' StatusUpdated events while Write runs.
    ''' </summary>
    Private WithEvents _librettoXmlGenerator As OPUS.Data.Dental.Libretto.LibrettoXmlGenerator

    Private WithEvents _Child2011EPIXmlGenerator As OPUS.Data.Dental.Child2011.Child2011EPIXmlGenerator

    Private Sub TransferChild2011EPI()
        Dim gridCaption As String

        Try
            
            gridCaption = Me.C1TDBGridChild2011EPI.Caption


            ' When the grid has no rows the method ends silently, without a warning.
            If Me.TransferChildAllowed Then

                lblLibrettoStatus.Visible = True
                lblLibrettoStatus.Text = ""
             
                Dim dsLibrettoExportData As New DataSet
                Dim dsPatientFromSingleClinic As New DataSet
                Dim dtSourceData As New DataTable

                dtSourceData = CType(Me.C1TDBGridChild2011EPI.DataSource, DataTable)
                ' Works on a copy so the column renames below do not change the grid's own table.
                ' The lookup by "Table1" further down relies on the copy either keeping that name
                ' or getting it as the first unnamed table added to the DataSet.
                dsLibrettoExportData.Tables.Add(dtSourceData.Copy)

                ' Only these columns get the lowercase names for the EPI export. Every other
                ' column keeps its grid name.
                With dsLibrettoExportData
                    .Tables(0).Columns(0).ColumnName = "ClinicId"
                    .Tables(0).Columns(1).ColumnName = "PatientId"
                    .Tables(0).Columns(8).ColumnName = "date"
                    .Tables(0).Columns(3).ColumnName = "ssn"
                    .Tables(0).Columns(40).ColumnName = "defs"
                    .Tables(0).Columns(41).ColumnName = "dft"
                    .Tables(0).Columns(36).ColumnName = "dmfs"
                    .Tables(0).Columns(38).ColumnName = "dsa"
                    .Tables(0).Columns(37).ColumnName = "fsa"
                    .Tables(0).Columns(14).ColumnName = "tobacco"


                End With


                Dim arrClinicIDs As New List(Of Integer)

                For Each PatientRow As DataRow In dsLibrettoExportData.Tables("Table1").Rows
                    Dim patientID As Integer = 0
                    Dim clinicId As Integer = 0
                    Integer.TryParse(PatientRow("PatientId").ToString, patientID)
                    Integer.TryParse(PatientRow("ClinicId").ToString, clinicId)
                    ' A single row with a missing or non-numeric patient or clinic id aborts the
                    ' whole export with the no-rows warning. TryParse leaves such values at 0.
                    If patientID = 0 Or clinicId = 0 Then
                        Me.NoRowsToExportLibretto()
                        Return
                    End If

                    ' Business data is fetched only for the first row of each clinic. Later rows
                    ' of the same clinic skip the web call.
                    If arrClinicIDs.IndexOf(clinicId) > -1 Then
                        Continue For
                    End If
                    arrClinicIDs.Add(clinicId)

                    dsPatientFromSingleClinic = Me._opusGlb.MainWebService.GetBusinessByClinicId(clinicId)

                    ' Merge adds the clinic's business tables to the export DataSet alongside
                    ' Table1, so the generator receives both.
                    dsLibrettoExportData.Merge(dsPatientFromSingleClinic)
                Next

                Me._Child2011EPIXmlGenerator = New Child2011EPIXmlGenerator(dsLibrettoExportData, gridCaption + ".xml", "Child2011EPI", "OPUS.General.Xml.Schemas")

                ' Throws if the active employee is not a MainActor. The catch below shows that
                ' error message.
                Me._Child2011EPIXmlGenerator.RegisteredBy = CType(Me._opusGlb.ActiveEmployee, MainActor).DisplayedPersonalNo

                If Me._Child2011EPIXmlGenerator.SendReport = True Then
                    UserMessage.ShowInformation("Export av tandhälsostatistik till Barn 2011 lyckades.")
                Else
                    UserMessage.ShowError("Export för Barn 2011 EPIdata ej ok")
                End If
            End If
        Catch ex As Exception
            UserMessage.ShowError("Export för Barn 2011 EPIdata ej ok. " & ex.Message)
        End Try
    End Sub

    Private Sub TransferLibretto(ByVal version As LibrettoVersion)
        Dim gridCaption As String

        Try

            gridCaption = Me.C1TDBGridLibretto.Caption
            ' The dialog is pre-filled with the grid caption. A cancel returns inside the Try, so
            ' the Finally still hides the label and the progress bar.
            SaveDialogExportToLibretto.FileName = gridCaption

            Dim modalResult As DialogResult = Me.SaveDialogExportToLibretto.ShowDialog()

            If modalResult <> Windows.Forms.DialogResult.OK Then
                Return

            End If

            lblLibrettoStatus.Visible = True
            lblLibrettoStatus.Text = ""
            PBar.Visible = True
            PBar.Value = 0
            PBar.Minimum = 0
            PBar.Maximum = 100

            Dim dsLibrettoExportData As New DataSet
            Dim dsPatientFromSingleClinic As New DataSet
            Dim dtSourceData As New DataTable

            dtSourceData = CType(Me.C1TDBGridLibretto.DataSource, DataTable)
            dsLibrettoExportData.Tables.Add(dtSourceData.Copy)

            dsLibrettoExportData = Me.SetupLibrettoDataTable(dsLibrettoExportData)

            Dim patientIDList As New List(Of Integer)
            Dim clinicIDList As New List(Of Integer)
            Dim loEx As New List(Of Integer)

            Dim reportFromDate As DateTime
            Dim reportEndDate As DateTime

            If dsLibrettoExportData.Tables("Table1").Rows.Count > 0 Then

                ' Progress scale: 25 once rows exist, 30 after the clinic data, 30 to 65 while
                ' journals load, 65 after the generator is built, 75 before Write, 75 to 95 from
                ' StatusUpdated, and 100 when done.
                PBar.Value = 25

                For Each PatientRow As DataRow In dsLibrettoExportData.Tables("Table1").Rows
                    Dim patientID As Integer = 0
                    Dim clinicId As Integer = 0
                    Integer.TryParse(PatientRow("PatientId").ToString, patientID)
                    Integer.TryParse(PatientRow("ClinicId").ToString, clinicId)
                    If patientID = 0 Or clinicId = 0 Then
                        Me.NoRowsToExportLibretto()
                        Return
                    End If
                    ' Every row's patient id is queued for the journal fetch, including
                    ' duplicates. Clinics are deduplicated below.
                    patientIDList.Add(patientID)
                    If clinicIDList.IndexOf(clinicId) > -1 Then
                        Continue For
                    End If
                    clinicIDList.Add(clinicId)
                    dsPatientFromSingleClinic = Me._opusGlb.MainWebService.GetBusinessByClinicId(clinicId)
                    dsLibrettoExportData.Merge(dsPatientFromSingleClinic)
                Next

                PBar.Value = 30

                For i As Integer = 1 To patientIDList.Count
                    loEx.Add(patientIDList(i - 1))

                    'Hämta journaluppgifter från webservice för var hundrade patient.
                    If (i Mod 100 = 0) Or (i = patientIDList.Count) Then
                        Dim ds As DataSet

                        lblLibrettoStatus.Text = "Hämtar data..."

                        ds = Me._opusGlb.DentalWebService.GetPatientRecordsForLibrettoExport(loEx).Copy
                        ' Only the Journal table of each batch result is merged. AcceptChanges
                        ' marks the merged rows as unchanged before the next batch.
                        dsLibrettoExportData.Merge(ds.Tables("Journal"))
                        dsLibrettoExportData.AcceptChanges()

                        ' Emptying the batch list after each call means every patient id is sent
                        ' exactly once.
                        loEx.Clear()

                        Dim progress As Integer = CInt(((i) / patientIDList.Count) * 35 + 30)

                        PBar.Value = progress

                        ' Lets the form repaint the label and progress bar between the blocking
                        ' web calls.
                        Application.DoEvents()
                    End If
                Next

                Dim exportName As String = "Libretto"

                ' The version only changes the export name passed to the generator, and the data
                ' prepared for it is the same.
                If version = LibrettoVersion.Osterbrilato Then
                    exportName = "LibrettoÖstergötland"
                End If


                Me._librettoXmlGenerator = New LibrettoXmlGenerator(dsLibrettoExportData, Me.SaveDialogExportToLibretto.FileName, exportName, "OPUS.General.Xml.Schemas", UserMessage.OpusCaption)
                PBar.Value = 65
                Try
                    ' If neither option is checked, or the selected year is not four characters
                    ' long, no report years are assigned before Write.
                    If optFromTom.Checked Then
                        Me._librettoXmlGenerator.ReportStartYear = _cboDato_0.Value
                        Me._librettoXmlGenerator.ReportEndYear = _cboDato_1.Value
                    ElseIf optYear.Checked Then
                        Dim thisYear As String = cboYear.SelectedItem.ToString()
                        If thisYear.ToString().Length = 4 Then
                            ' The dates are built from the year number, independent of the
                            ' culture's date order. A failure goes to the catch below, which shows
                            ' the message, and Write still runs without these years being assigned.
                            reportFromDate = New DateTime(CInt(thisYear.ToString()), 1, 1)
                            reportEndDate = New DateTime(CInt(thisYear.ToString()), 12, 31)

                            Me._librettoXmlGenerator.ReportStartYear = reportFromDate
                            Me._librettoXmlGenerator.ReportEndYear = reportEndDate

                        End If
                    End If
                Catch ex As Exception
                    UserMessage.ShowError("Det gick inte att skapa datum, kontrollera att valda datum för rapporten är korrekta.")
                End Try
                PBar.Value = 75
                ' The Write call raises DocumentPrepared and StatusUpdated, whose handlers below
                ' update the label and the progress bar.
                Dim result As Boolean = Me._librettoXmlGenerator.Write(True)
                PBar.Value = 100
                If result = True Then

                    UserMessage.ShowInformation(String.Format("Export av tandhälsostatistik till Libretto XML lyckades. " & vbCrLf & vbCrLf & "Fil: {0}", SaveDialogExportToLibretto.FileName))
                Else
                    UserMessage.ShowError("Export för Libretto ej ok")
                End If

            Else
                Me.NoRowsToExportLibretto()
            End If

            Dim lWsizeX, lWsizeY, lWlocX, lWlocY As Long
            Dim iMaxCol As Integer

            ' Runs after both the export and the no-rows case, but not after the early returns for
            ' a cancel or a bad id. The size and location locals are passed with their default
            ' value of zero.
            Me.TranslateLibrettoGrid(lWsizeX, lWsizeY, lWlocX, lWlocY, iMaxCol)
            Me.ResizeC1TDBGrid(Me.C1TDBGridLibretto, maxColLibretto)


        Catch ex As System.Exception
            ' Unexpected failures from the web calls, the renames or the generator all end up
            ' here. The Finally then resets the status label and the progress bar.
            Me.HandleError(ex)
        Finally
            Me.lblLibrettoStatus.Visible = False
            Me.PBar.Value = 0
            Me.PBar.Visible = False
        End Try

    End Sub

    ''' <summary>
    ''' Shows that the file is being prepared. DoEvents before and after lets the label repaint
    ''' while Write is still blocking the UI thread.
    ''' </summary>
    Private Sub LibrettoExportDocumentPrepared(ByVal sender As Object, ByVal e As System.EventArgs) Handles _librettoXmlGenerator.DocumentPrepared
        Application.DoEvents()
        lblLibrettoStatus.Text = "Förbereder filen för export..."
        Application.DoEvents()
    End Sub

    Private Sub LibrettoExportStatusUpdated(ByVal sender As Object, ByVal e As OPUS.Data.Dental.Libretto.StatusUpdatedEventArgs) Handles _librettoXmlGenerator.StatusUpdated
        Application.DoEvents()
        ' Maps the generator's 0 to 100 percent onto the 75 to 95 band of the bar. For example, 50
        ' percent gives 0.5 * 20 + 75 = 85.
        Dim progress As Integer = CInt(((e.PercentageDone) / 100) * 20 + 75)
        PBar.Value = progress
        ' The label uses the patient counts rather than PercentageDone and rounds down. For
        ' example, 37 of 120 patients gives 30.83, which is shown as 30%.
        lblLibrettoStatus.Text = Math.Floor((CDbl(e.PatientsAdded) / CDbl(e.TotalPatients)) * 100).ToString & "% skrivet till fil."
        Application.DoEvents()
    End Sub

End Class
