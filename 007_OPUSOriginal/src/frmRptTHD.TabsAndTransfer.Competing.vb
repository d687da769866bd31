' Exports the rows shown in the form's report grids to XML reports, and the selected tab decides
' which export runs. Each export copies the grid's DataTable into a new DataSet and renames
' columns by position to the names the XML generators read. It then merges in business data
' fetched once per distinct clinic. The Libretto and US exports also merge patient journal records
' fetched in chunks of 100 patients, and the Libretto export moves a progress bar through fixed
' stages, partly driven by the generator's events. The form also keeps a duplicate-free list of
' selected BRO entries, and helper functions compute DMFT means, the SiC index and examination
' counts over recent years.
Option Strict Off
Option Explicit On
Imports OPUS.UI.General
Partial Friend Class frmRptTHD
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Column index of NationalRegistryId in the Libretto table, used by SetupLibrettoDataTable.
    ''' </summary>
    Const maxCol As Integer = 50
    ''' <summary>
    ''' Column index of SelfPerceivedOralHealth; the same value is passed to ResizeC1TDBGrid after a
    ''' Libretto export.
    ''' </summary>
    Const maxColLibretto As Integer = 52

    ''' <summary>
    ''' Sets one fixed group of filter controls to the same visibility, so they appear or disappear
    ''' together.
    ''' </summary>
    Private Sub ToggleControls(ByRef bShow As Boolean)
        Me._lbl_1.Visible = bShow
        Me.cboKjonn.Visible = bShow
        Me.lblKjonn.Visible = bShow
        Me._frame_1.Visible = bShow
        Me.lblGrenseMT.Visible = bShow
        Me.txtGrenseMT.Visible = bShow
        Me.lblKull.Visible = bShow
        Me.chkUS.Visible = bShow
        Me.chkSluttet.Visible = bShow
        Me.VisFormelChk.Visible = bShow
        Me.VisDMFSChk.Visible = bShow
        Me.chkVisHovedtall.Visible = bShow
        Me.chkNavn.Visible = bShow
    End Sub
    ''' <summary>
    ''' Changing the BRO type empties the list, so lstBRO only holds entries picked under one type.
    ''' </summary>
    Private Sub optBehandler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBehandler.Click
        lstBRO.Items.Clear()
    End Sub

    Private Sub optRegnskap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRegnskap.Click
        lstBRO.Items.Clear()
    End Sub

    Private Sub optOrganisasjon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optOrganisasjon.Click
        lstBRO.Items.Clear()
    End Sub

    ''' <summary>
    ''' Opens the selection dialog with BROType 1, 2 or 3 to match the checked option, then copies
    ''' what MainOpus.HelpArray holds into lstBRO.
    ''' </summary>
    Private Sub cmdBROAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBROAdd.Click
        Dim FORM As New frm_SelectBRO
        If optBehandler.Checked = True Then
            FORM.BROType = 1
            FORM.ShowDialog()
        ElseIf optRegnskap.Checked = True Then
            FORM.BROType = 2
            FORM.ShowDialog()
        ElseIf optOrganisasjon.Checked = True Then
            FORM.BROType = 3
            FORM.ShowDialog()
        End If
        FORM = Nothing

        'Loop through returned data and add to listbox
        If MainOpus.HelpArray.Count > 0 Then
            Dim i, j As Integer
            Dim Match As Boolean
            Dim HelpArr() As String
            For i = 0 To MainOpus.HelpArray.Count - 1
                HelpArr = MainOpus.HelpArray.Item(i)
                'Validate no duplicate BRO addition
                Match = False
                For j = 0 To lstBRO.Items.Count - 1
                    If HelpArr(0) = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstBRO, j) Then
                        Match = True
                        Exit For
                    End If
                Next j
                'Pair up value/display we will get back when row is selected
                If Match = False Then lstBRO.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(HelpArr(1), BNum(HelpArr(0))))
            Next
        End If

    End Sub

    ''' <summary>
    ''' Removes only the selected entry. With nothing selected (index -1) the list stays as it is,
    ''' and any exception is caught and dropped.
    ''' </summary>
    Private Sub cmdBRODelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBRODelete.Click
        Try
            If lstBRO.Items.Count > 0 Then
                If lstBRO.SelectedIndex <> -1 Then
                    lstBRO.Items.RemoveAt(lstBRO.SelectedIndex)
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The two option buttons switch between a from/to date range and a whole-year choice, and each
    ''' enables only the inputs the exports read in that mode.
    ''' </summary>
    Private Sub optFromTom_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFromTom.CheckedChanged
        Me._cboDato_0.Enabled = True
        Me._cboDato_1.Enabled = True
        Me.cboYear.Enabled = False
    End Sub

    Private Sub optYear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optYear.CheckedChanged
        Me._cboDato_0.Enabled = False
        Me._cboDato_1.Enabled = False
        Me.cboYear.Enabled = True
    End Sub

    ''' <summary>
    ''' The selected tab's name picks the export. Any tab other than these four does nothing.
    ''' </summary>
    Private Sub btnTransfer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTransfer.Click
        Dim _tabPageSelected As String = SSTab.SelectedTab.Name
        Select Case _tabPageSelected
            Case _SSTab_TabPage3.Name : TransferLibretto(LibrettoVersion.Standard)
            Case _SSTab_TabPage4.Name : TransferChild2011EPI()
            Case _SSTab_TabPage5.Name : TransferChild2011US()
            Case tabSymfoni.Name : TransferSymfoni()
        End Select
    End Sub

    Private Sub TransferSymfoni()
    End Sub

    ''' <summary>
    ''' Builds the US dataset from the grid through these steps: check that the grid has rows,
    ''' rename columns, merge business data per clinic, fetch journal records in chunks, then send
    ''' with a date range.
    ''' </summary>
    Private Sub TransferChild2011US()
        Try
            Dim _sFilename As String = C1TDBGridChild2011US.Caption
            Dim _fromDate, _toDate As DateTime
            If Me.TransferChildAllowed Then
                Me.lblLibrettoStatus.Visible = True
                Me.lblLibrettoStatus.Text = ""

                ' Both combo texts are parsed here even in year mode, so text that cannot be
                ' parsed throws into HandleError before the year override below runs.
                _fromDate = DateTime.Parse(Me._cboDato_0.Text)
                _toDate = DateTime.Parse(Me._cboDato_1.Text)

                'Creating a new DataSet for the contents of the Grid 
                Dim ds As New DataSet
                Dim dsPatient As New DataSet
                Dim dsBusiness As New DataSet
                Dim dt As New DataTable
                dt = CType(Me.C1TDBGridChild2011US.DataSource, DataTable)
                ' The grid's table is copied, so the renames and merges below leave the grid's own
                ' DataTable untouched.
                ds.Tables.Add(dt.Copy)

                'Change column names in dataset
                ds.Tables(0).Columns(0).ColumnName = "ClinicId"
                ' These renames are positional: the indices must match the grid's column order,
                ' and the generator finds the columns by these names.
                ds.Tables(0).Columns(1).ColumnName = "PatientId"
                ds.Tables(0).Columns(10).ColumnName = "date"
                ds.Tables(0).Columns(12).ColumnName = "recalldate"
                ds.Tables(0).Columns(3).ColumnName = "ssn"
                ds.Tables(0).Columns(17).ColumnName = "risk"

                'Fill the list with patientId
                Dim lPatientList As New List(Of Integer)
                Dim lClinicList As New List(Of Integer)
                Dim lCurrentList As New List(Of Integer)

                ' A DataSet names an unnamed table "Table1" when it is the first one added. This
                ' lookup therefore finds the copy only if the grid's table had no name or had that
                ' name.
                For Each row As DataRow In ds.Tables("Table1").Rows
                    Dim nPatientId As Integer = 0
                    Dim nClinicId As Integer = 0
                    Integer.TryParse(row.Item("PatientId").ToString, nPatientId)
                    Integer.TryParse(row.Item("ClinicId").ToString, nClinicId)
                    ' TryParse leaves 0 for a missing or non-numeric id. Any such row aborts the
                    ' whole export with the no-rows warning, even after earlier clinics were
                    ' merged.
                    If nPatientId = 0 Or nClinicId = 0 Then
                        Me.NoRowsToExportLibretto()
                        Exit Sub
                    End If
                    lPatientList.Add(nPatientId)
                    ' IndexOf returns -1 for a clinic not seen yet, so business data is fetched
                    ' and merged once per distinct clinic.
                    If lClinicList.IndexOf(nClinicId) <= -1 Then
                        lClinicList.Add(nClinicId)
                        'Retrieve Business information
                        dsBusiness = _opusGlb.MainWebService.GetBusinessByClinicId(nClinicId)
                        ' Merge Business dataset with libretto dataset
                        ds.Merge(dsBusiness)
                    End If
                Next

                'With list, retrieve records for libretto. Assembles dataset before generating xml. 
                'Send each 100 patients as one chunk
                For lIndex As Integer = 1 To lPatientList.Count
                    ' With 250 patients the service is called at lIndex 100, 200 and 250, each
                    ' time with the ids collected since the previous call. The final partial chunk
                    ' is sent through the second condition.
                    lCurrentList.Add(lPatientList(lIndex - 1))
                    If lIndex Mod 100 = 0 Or lIndex = lPatientList.Count Then
                        Me.lblLibrettoStatus.Text = "Hämtar data..."
                        Dim retDS As DataSet
                        retDS = _opusGlb.DentalWebService.GetPatientRecordsForLibrettoExport(lCurrentList).Copy
                        ds.Merge(retDS.Tables("Journal"))
                        ' AcceptChanges marks the merged rows as unchanged, and DoEvents lets the
                        ' status label repaint between service calls.
                        ds.AcceptChanges()
                        lCurrentList.Clear()
                        Application.DoEvents()
                    End If
                Next lIndex

                ' This export shows no save dialog; the file name is the grid caption with ".xml"
                ' appended.
                _Child2011USXmlGenerator = New OPUS.Data.Dental.Child2011.Child2011USXmlGenerator(ds, _sFilename & ".xml", "Child2011US", "OPUS.General.Xml.Schemas")
                _Child2011USXmlGenerator.RegisteredBy = CType(_opusGlb.ActiveEmployee, OPUS.Data.Main.MainActor).DisplayedPersonalNo

                ' In year mode the range becomes January 1 to December 31 of the chosen year,
                ' parsed from text built as the year followed by "-1-1" or "-12-31".
                If Me.optYear.Checked = True Then
                    _fromDate = DateTime.Parse(Me.cboYear.Text.ToString & "-1-1")
                    _toDate = DateTime.Parse(Me.cboYear.Text.ToString & "-12-31")
                End If

                If _Child2011USXmlGenerator.SendReport(_fromDate, _toDate) Then
                    UserMessage.ShowInformation("Export av tandhälsostatistik till Barn 2011 lyckades. ")
                Else
                    UserMessage.ShowError("Export för Barn 2011 US-data ej ok")
                End If
            End If
        Catch ex As Exception
            HandleError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same path as the US export but fetches no journal records, renames a different
    ''' column set and calls SendReport without dates.
    ''' </summary>
    Private Sub TransferChild2011EPI()
        Try
            Dim _sFilename As String = C1TDBGridChild2011EPI.Caption
            If Me.TransferChildAllowed Then
                Me.lblLibrettoStatus.Visible = True
                Me.lblLibrettoStatus.Text = ""

                'Creating a new DataSet for the contents of the Grid 
                Dim ds As New DataSet
                Dim dsBusiness As New DataSet
                Dim dt As New DataTable
                dt = CType(Me.C1TDBGridChild2011EPI.DataSource, DataTable)
                ds.Tables.Add(dt.Copy)

                'Change column names in dataset
                ds.Tables(0).Columns(0).ColumnName = "ClinicId"
                ds.Tables(0).Columns(1).ColumnName = "PatientId"
                ds.Tables(0).Columns(10).ColumnName = "date"
                ds.Tables(0).Columns(3).ColumnName = "ssn"
                ds.Tables(0).Columns(47).ColumnName = "defs"
                ds.Tables(0).Columns(48).ColumnName = "dft"
                ds.Tables(0).Columns(42).ColumnName = "dmfs"
                ds.Tables(0).Columns(44).ColumnName = "dsa"
                ds.Tables(0).Columns(43).ColumnName = "fsa"
                ds.Tables(0).Columns(16).ColumnName = "tobacco"

                'Fill the list with clinicId
                Dim lClinicList As New List(Of Integer)
                ' Only clinic ids are collected here; patient ids are checked for zero but not
                ' kept.
                For Each row As DataRow In ds.Tables("Table1").Rows
                    Dim nPatientId As Integer = 0
                    Dim nClinicId As Integer = 0
                    Integer.TryParse(row.Item("PatientId").ToString, nPatientId)
                    Integer.TryParse(row.Item("ClinicId").ToString, nClinicId)
                    If nPatientId = 0 Or nClinicId = 0 Then
                        Me.NoRowsToExportLibretto()
                        Exit Sub
                    End If
                    If lClinicList.IndexOf(nClinicId) <= -1 Then
                        lClinicList.Add(nClinicId)
                        'Retrieve Business information
                        dsBusiness = _opusGlb.MainWebService.GetBusinessByClinicId(nClinicId)
                        ' Merge Business dataset with libretto dataset
                        ds.Merge(dsBusiness)
                    End If
                Next

                _Child2011EPIXmlGenerator = New OPUS.Data.Dental.Child2011.Child2011EPIXmlGenerator(ds, _sFilename & ".xml", "Child2011EPI", "OPUS.General.Xml.Schemas")
                _Child2011EPIXmlGenerator.RegisteredBy = CType(_opusGlb.ActiveEmployee, OPUS.Data.Main.MainActor).DisplayedPersonalNo
                If _Child2011EPIXmlGenerator.SendReport() Then
                    UserMessage.ShowInformation("Export av tandhälsostatistik till Barn 2011 lyckades.")
                Else
                    UserMessage.ShowError("Export för Barn 2011 EPIdata ej ok")
                End If
            End If
        Catch ex As Exception
            HandleError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the grid behind the selected tab has at least one row. For any other
    ''' tab the new empty table stays in place, so the result is False.
    ''' </summary>
    Private Function TransferChildAllowed() As Boolean
        Dim recordsToBeTransferred As New DataTable

        Dim selectedTabName As String = Me.SSTab.SelectedTab.Name
        If selectedTabName = _SSTab_TabPage3.Name Then
            recordsToBeTransferred = CType(Me.C1TDBGridLibretto.DataSource, DataTable)
        ElseIf selectedTabName = _SSTab_TabPage4.Name Then
            recordsToBeTransferred = CType(Me.C1TDBGridChild2011EPI.DataSource, DataTable)
        ElseIf selectedTabName = _SSTab_TabPage5.Name Then
            recordsToBeTransferred = CType(Me.C1TDBGridChild2011US.DataSource, DataTable)
        ElseIf selectedTabName = tabSymfoni.Name Then
            recordsToBeTransferred = CType(Me.gridSymfoni.DataSource, DataTable)
        End If

        If recordsToBeTransferred.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Asks for a target file, builds the Libretto dataset like the US export, then writes the XML
    ''' with the chosen version's schema name and the report period.
    ''' </summary>
    Private Sub TransferLibretto(ByVal version As LibrettoVersion)

        Try
            Dim _sFilename As String = C1TDBGridLibretto.Caption
            SaveDialogExportToLibretto.FileName = _sFilename
            ' If the dialog is cancelled the export is skipped entirely, and the Finally block
            ' still hides the status label and progress bar.
            If SaveDialogExportToLibretto.ShowDialog = Windows.Forms.DialogResult.OK Then

                Me.lblLibrettoStatus.Visible = True
                Me.lblLibrettoStatus.Text = ""
                Me.PBar.Visible = True
                Me.PBar.Value = 0
                Me.PBar.Minimum = 0
                Me.PBar.Maximum = 100

                'Creating a new DataSet for the contents of the Grid 
                Dim ds As New DataSet
                Dim dsPatient As New DataSet
                Dim dsBusiness As New DataSet
                Dim dt As New DataTable
                dt = CType(Me.C1TDBGridLibretto.DataSource, DataTable)
                ds.Tables.Add(dt.Copy)

                'Kolumnerna som kommer från gridview döps om
                ds = SetupLibrettoDataTable(ds)

                'Fill the list with patientId
                Dim lPatientList As New List(Of Integer)
                Dim lClinicList As New List(Of Integer)
                Dim lCurrentList As New List(Of Integer)
                ' Progress stages: 25 while collecting ids, 30 after the business merges, 30 to 65
                ' while fetching journal chunks, 65 and 75 around generator setup, 75 to 95 from
                ' StatusUpdated during Write, and 100 when Write returns.
                If ds.Tables("Table1").Rows.Count > 0 Then
                    Me.PBar.Value = 25
                    For Each row As DataRow In ds.Tables("Table1").Rows
                        Dim nPatientId As Integer = 0
                        Dim nClinicId As Integer = 0
                        Integer.TryParse(row.Item("PatientId").ToString, nPatientId)
                        Integer.TryParse(row.Item("ClinicId").ToString, nClinicId)
                        If nPatientId = 0 Or nClinicId = 0 Then
                            Me.NoRowsToExportLibretto()
                            Exit Sub
                        End If
                        lPatientList.Add(nPatientId)
                        If lClinicList.IndexOf(nClinicId) <= -1 Then
                            lClinicList.Add(nClinicId)
                            'Retrieve Business information
                            dsBusiness = _opusGlb.MainWebService.GetBusinessByClinicId(nClinicId)
                            ' Merge Business dataset with libretto dataset
                            ds.Merge(dsBusiness)
                        End If
                    Next
                    Me.PBar.Value = 30

                    'With list, retrieve records for libretto. Assembles dataset before generating xml. 
                    'Send each 100 patients as one chunk
                    For lIndex As Integer = 1 To lPatientList.Count
                        lCurrentList.Add(lPatientList(lIndex - 1))
                        If lIndex Mod 100 = 0 Or lIndex = lPatientList.Count Then
                            Me.lblLibrettoStatus.Text = "Hämtar data..."
                            Dim retDS As DataSet
                            retDS = _opusGlb.DentalWebService.GetPatientRecordsForLibrettoExport(lCurrentList).Copy
                            ds.Merge(retDS.Tables("Journal"))
                            ds.AcceptChanges()
                            lCurrentList.Clear()
                            ' Example: when a chunk ends at lIndex 50 of 100 patients,
                            ' 50/100*35+30 = 47.5. The implicit Integer conversion rounds that to
                            ' even, giving 48.
                            Dim _percentageDone As Integer = (lIndex / lPatientList.Count) * 35 + 30
                            Me.PBar.Value = _percentageDone
                            Application.DoEvents()
                        End If
                    Next lIndex

                    ' Osterbrilato selects the "LibrettoÖstergötland" schema name. btnTransfer
                    ' passes Standard, which keeps "Libretto".
                    Dim sVersion As String = "Libretto"
                    If version = LibrettoVersion.Osterbrilato Then sVersion = "LibrettoÖstergötland"
                    _librettoXmlGenerator = New OPUS.Data.Dental.Libretto.LibrettoXmlGenerator(ds, SaveDialogExportToLibretto.FileName, sVersion, "OPUS.General.Xml.Schemas", OPUS.UI.General.UserMessage.OpusCaption)
                    Me.PBar.Value = 65
                    Try
                        ' In range mode the combo Values are converted implicitly into the report
                        ' period. In year mode, a selected item that is not four characters long
                        ' leaves the period unset.
                        If Me.optFromTom.Checked = True Then
                            _librettoXmlGenerator.ReportStartYear = Me._cboDato_0.Value
                            _librettoXmlGenerator.ReportEndYear = Me._cboDato_1.Value
                        ElseIf Me.optYear.Checked = True Then
                            'Send the whole year
                            Dim strAr As String = Me.cboYear.SelectedItem.ToString

                            If strAr.ToString.Length = 4 Then
                                ' The dates are built from the year number, independent of the
                                ' culture's date order. A failure lands in the catch below, which
                                ' shows a message, and the write still runs afterwards.
                                Dim fromDate As DateTime = New DateTime(CInt(strAr.ToString), 1, 1)
                                Dim toDate As DateTime = New DateTime(CInt(strAr.ToString), 12, 31)
                                _librettoXmlGenerator.ReportStartYear = fromDate
                                _librettoXmlGenerator.ReportEndYear = toDate
                            End If
                        End If
                    Catch ex As Exception
                        OPUS.UI.General.UserMessage.ShowError("Det gick inte att skapa datum, kontrollera att valda datum för rapporten är korrekta.")
                    End Try


                    Me.PBar.Value = 75
                    ' Write(True) raises DocumentPrepared and StatusUpdated, which the handlers
                    ' below turn into label and bar updates. Its return value picks the message.
                    Dim bWritten As Boolean = _librettoXmlGenerator.Write(True)
                    Me.PBar.Value = 100
                    If bWritten Then
                        OPUS.UI.General.UserMessage.ShowInformation(String.Format("Export av tandhälsostatistik till Libretto XML lyckades. " & vbCrLf & vbCrLf & "Fil: {0}", SaveDialogExportToLibretto.FileName))
                    Else
                        OPUS.UI.General.UserMessage.ShowError("Export för Libretto ej ok")
                    End If
                Else
                    NoRowsToExportLibretto()
                End If

                ' These calls run whether or not any rows were exported: TranslateLibrettoGrid
                ' gets four Long variables starting at zero, and the grid is resized up to
                ' maxColLibretto.
                Dim l, t As Long
                Dim L2, T2 As Long
                Dim hiddenColumns As Integer
                TranslateLibrettoGrid(l, t, L2, T2, hiddenColumns)
                ResizeC1TDBGrid(C1TDBGridLibretto, maxColLibretto, False)
            End If
        Catch ex As Exception
            HandleError(ex)
        Finally
            ' Runs after every path, including the Exit Sub on a bad row and a cancelled dialog,
            ' so the status widgets never stay visible.
            Me.lblLibrettoStatus.Visible = False
            Me.PBar.Value = 0
            Me.PBar.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Used by all three exports, both for an empty table and for a row that lacks a patient or
    ''' clinic id.
    ''' </summary>
    Private Sub NoRowsToExportLibretto()
        UserMessage.ShowWarning("Det finns inga rader att exportera.")
    End Sub

    ''' <summary>
    ''' Raised by the generator during Write. DoEvents before and after the change lets the label
    ''' repaint while the UI thread is busy writing.
    ''' </summary>
    Private Sub LibrettoExportDocumentPrepared(ByVal sender As Object, ByVal e As System.EventArgs) Handles _librettoXmlGenerator.DocumentPrepared
        Application.DoEvents()
        Me.lblLibrettoStatus.Text = "Förbereder filen för export..."
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Maps the generator's 0–100 progress onto the bar's 75–95 band: PercentageDone 50 gives
    ''' 0.5*20+75 = 85. The label shows PatientsAdded/TotalPatients floored, so 37 of 120 reads
    ''' "30%".
    ''' </summary>
    Private Sub LibrettoExportStatusUpdated(ByVal sender As Object, ByVal e As OPUS.Data.Dental.Libretto.StatusUpdatedEventArgs) Handles _librettoXmlGenerator.StatusUpdated
        Application.DoEvents()
        ' From 75-95%
        Dim _perc As Integer = (e.PercentageDone / 100) * 20 + 75
        Me.PBar.Value = _perc
        Me.lblLibrettoStatus.Text = Math.Floor(e.PatientsAdded / e.TotalPatients * 100).ToString & "% skrivet till fil."
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Renames the grid columns by position and returns the same DataSet. Indices 8, 9, 18, 20–22,
    ''' 29 and 45 keep their names, and the table needs at least 54 columns or Columns(53) throws
    ''' into the caller's HandleError.
    ''' </summary>
    Private Function SetupLibrettoDataTable(ByRef _ds As DataSet) As DataSet
        'Kolumnerna som kommer från gridview döps om
        _ds.Tables(0).Columns(0).ColumnName = "ClinicId"
        _ds.Tables(0).Columns(1).ColumnName = "PatientId"
        _ds.Tables(0).Columns(2).ColumnName = "Code1"
        _ds.Tables(0).Columns(3).ColumnName = "PersonalNo"
        _ds.Tables(0).Columns(4).ColumnName = "Lastname"
        _ds.Tables(0).Columns(5).ColumnName = "Firstname"
        _ds.Tables(0).Columns(6).ColumnName = "NoThanks"
        _ds.Tables(0).Columns(7).ColumnName = "NotReceived"
        _ds.Tables(0).Columns(10).ColumnName = "US"
        _ds.Tables(0).Columns(11).ColumnName = "Ready"
        _ds.Tables(0).Columns(12).ColumnName = "RecordDate"
        _ds.Tables(0).Columns(13).ColumnName = "Status"
        _ds.Tables(0).Columns(14).ColumnName = "CPITN"
        _ds.Tables(0).Columns(15).ColumnName = "OI"
        _ds.Tables(0).Columns(16).ColumnName = "Tobacco"
        _ds.Tables(0).Columns(17).ColumnName = "Risc"
        _ds.Tables(0).Columns(19).ColumnName = "Implant"
        _ds.Tables(0).Columns(23).ColumnName = "NT"
        _ds.Tables(0).Columns(24).ColumnName = "ST"
        _ds.Tables(0).Columns(25).ColumnName = "DT"
        _ds.Tables(0).Columns(26).ColumnName = "MT"
        _ds.Tables(0).Columns(27).ColumnName = "FT"
        _ds.Tables(0).Columns(28).ColumnName = "DMFT"
        _ds.Tables(0).Columns(30).ColumnName = "D0"
        _ds.Tables(0).Columns(31).ColumnName = "D1"
        _ds.Tables(0).Columns(32).ColumnName = "D2"
        _ds.Tables(0).Columns(33).ColumnName = "D3"
        _ds.Tables(0).Columns(34).ColumnName = "D4"
        _ds.Tables(0).Columns(35).ColumnName = "D5"
        _ds.Tables(0).Columns(36).ColumnName = "D6"
        _ds.Tables(0).Columns(37).ColumnName = "DFSa"
        _ds.Tables(0).Columns(38).ColumnName = "D1D2a"
        _ds.Tables(0).Columns(39).ColumnName = "DS"
        _ds.Tables(0).Columns(41).ColumnName = "FS"
        _ds.Tables(0).Columns(40).ColumnName = "MS"
        _ds.Tables(0).Columns(42).ColumnName = "DMFS"
        _ds.Tables(0).Columns(43).ColumnName = "FSa"
        _ds.Tables(0).Columns(44).ColumnName = "DSa"
        _ds.Tables(0).Columns(46).ColumnName = "Code1Right"
        _ds.Tables(0).Columns(47).ColumnName = "DFS"
        _ds.Tables(0).Columns(48).ColumnName = "DFT"
        _ds.Tables(0).Columns(49).ColumnName = "Age"
        _ds.Tables(0).Columns(maxCol).ColumnName = "NationalRegistryId"
        _ds.Tables(0).Columns(51).ColumnName = "TMDS"
        _ds.Tables(0).Columns(maxColLibretto).ColumnName = "SelfPerceivedOralHealth"
        _ds.Tables(0).Columns(53).ColumnName = "EmployeeSSN"
        Return _ds
    End Function

    ''' <summary>
    ''' Averages the values and rounds to two decimals: 2, 3 and 4 give 3.00, and an empty list
    ''' gives 0. The elements are added into a Long through implicit conversion.
    ''' </summary>
    Private Function CalculateMeanDMFT(ByVal arrListDMFT As ArrayList) As Decimal
        ' Average DMFT
        Dim tmpVal As Decimal
        Dim index, sum As Long


        If arrListDMFT.Count <> 0 Then
            For index = 0 To arrListDMFT.Count - 1 Step 1
                sum += arrListDMFT(index)
            Next
            tmpVal = Math.Round(sum / arrListDMFT.Count, 2)
        Else
            tmpVal = 0
        End If

        Return tmpVal

    End Function

    ''' <summary>
    ''' Sorts the list ascending in place, which reorders the caller's list, then averages the
    ''' highest third. Count/3 is assigned to a Long: 7 values give 2, summing indices 6 and 5,
    ''' while 8 values give 3. A single value gives a length of 0, the loop does not run and the
    ''' result is 0.
    ''' </summary>
    Private Function CalculateSiCIndex(ByVal arrListDMFT As ArrayList) As Decimal
        ' Caries Index (the highest 1/3 values of DMFT)
        Dim tmpVal As Decimal
        Dim index, segmentLength, sum As Long

        tmpVal = 0
        If arrListDMFT.Count <> 0 Then

            ' Sort Dmft value and calculate sum of the top DMFT values
            arrListDMFT.Sort()
            ' Calculate segment length
            segmentLength = arrListDMFT.Count / 3

            ' Sum Dmft values in segment
            For index = arrListDMFT.Count - 1 To arrListDMFT.Count - segmentLength Step -1
                sum += arrListDMFT(index)
            Next

            ' Calculate average The Dmft SiC-Index value

            If sum <> 0 Then tmpVal = Math.Round(sum / segmentLength, 2)

        End If

        CalculateSiCIndex = tmpVal

    End Function

    ''' <summary>
    ''' DateDiff with DateInterval.Month counts month boundaries crossed between recallDate and now
    ''' and ignores the day, so the 31st of one month to the 1st of the next counts as 1. The week
    ''' arguments only matter for week intervals.
    ''' </summary>
    Private Function GetLagInMonths(ByVal recallDate As Date) As Long
        Dim firstDay As FirstDayOfWeek = FirstDayOfWeek.Monday
        firstDay = System.Globalization.CultureInfo.CurrentUICulture.DateTimeFormat.FirstDayOfWeek

        GetLagInMonths = DateDiff(DateInterval.Month, recallDate, Date.Now, firstDay, FirstWeekOfYear.Jan1)
    End Function

    ''' <summary>
    ''' Counts examinations for the actors in records from January 1 of the first year in the window
    ''' up to now.
    ''' </summary>
    Private Function GetExaminedTreatmentLastYears(ByVal records As DataTable, ByVal years As Integer) As Long
        Dim patientList As List(Of Integer) = GetListOfActorId(records)
        Return GetNoOfUSLastYears(patientList, years)
    End Function

    ''' <summary>
    ''' years includes the current year: 3 becomes 2, so counting starts on January 1 two years
    ''' back. The service is called once per patient, and the results are summed.
    ''' </summary>
    Private Function GetNoOfUSLastYears(ByVal patientList As List(Of Integer), ByVal years As Integer) As Long
        Dim noOfExaming As Long = 0
        years = years - 1

        Dim firstDateOfYear As Date = DataKonv.MakeDate(Year(Now) - years, 1, 1)
        For Each value As Integer In patientList
            noOfExaming += _opusGlb.DentalWebService.GetNoOfUSFromDate(value, firstDateOfYear)
        Next

        Return noOfExaming
    End Function

    ''' <summary>
    ''' Reads the "ActorID" column from every row with implicit conversion to Integer. An empty
    ''' table gives an empty list, which makes GetNoOfUSLastYears return 0.
    ''' </summary>
    Private Function GetListOfActorId(ByVal records As DataTable) As List(Of Integer)
        Dim list As New List(Of Integer)
        If records.Rows.Count > 0 Then
            For Each row As DataRow In records.Rows
                list.Add(row.Item("ActorID"))
            Next
        End If
        Return list
    End Function
End Class
