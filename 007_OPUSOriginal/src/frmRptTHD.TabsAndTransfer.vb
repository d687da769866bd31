' Drives the tab strip, filter controls and export actions of a report form, as one part of
' frmRptTHD. ClickTab resets the export controls and relabels the form through Translate, then
' shows or hides controls for the selected tab, using ToggleControls to switch the shared filter
' group on or off. The selection-list handlers add entries of one chosen kind to lstBRO and remove
' them. btnTransfer_Click sends the export button to a transfer method by tab. The two transfer
' methods shown here copy the tab's grid table, rename its columns by position, merge per-clinic
' data fetched from web services and hand the result to an XML generator that sends the report.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class frmRptTHD
    Inherits OPUS.UI.General.frmBase

    Public Overrides Sub Translate()
        ' With On Error Resume Next, a resource lookup that fails skips only that one caption and
        ' the rest of the form is still labelled.
        On Error Resume Next
        Me.Text = LoadResString(4521)

        optYear.Text = LoadResString(4522)
        optFromTom.Text = LoadResString(4523)
        chkSluttet.Text = LoadResString(4524)
        chkUS.Text = LoadResString(4525)
        VisFormelChk.Text = LoadResString(4526)
        _frame_1.Text = LoadResString(4527)
        GruppeOpt.Text = LoadResString(4528)
        KlasseOpt.Text = LoadResString(4529)
        AnnenAlderOpt.Text = LoadResString(4530)
        ' The age-group captions are built from the current IndKull values plus a shared suffix.
        ' If IndKull(0) is 3, Kull3Opt reads "3-" followed by the suffix, so the captions follow
        ' whatever IndKull holds when Translate runs.
        Kull3Opt.Text = CStr(IndKull(0)) & "-" & LoadResString(4668)
        Kull5Opt.Text = CStr(IndKull(1)) & "-" & LoadResString(4668)
        Kull12Opt.Text = CStr(IndKull(2)) & "-" & LoadResString(4668)
        Kull18Opt.Text = CStr(IndKull(3)) & "-" & LoadResString(4668)
        Kull15Opt.Text = CStr(IndKull(4)) & "-" & LoadResString(4668)
        Kull21Opt.Text = CStr(IndKull(4)) & "-" & LoadResString(4668)
        lblMunicipality.Text = LoadResString(4830)
        _lbl_1.Text = LoadResString(4534)
        lblKjonn.Text = LoadResString(4647)
        _SSTab_TabPage0.Text = LoadResString(4521)
        _SSTab_TabPage1.Text = LoadResString(4535)
        _SSTab_TabPage2.Text = LoadResString(4757)
        tabLagByClinic.Text = ProjectResources.frmRptTHD_LagByClinic
        LukkPB.Text = LoadResString(4)
        VelgPB.Text = LoadResString(22)
        SavePB.Text = LoadResString(42)
        FraFilPB.Text = LoadResString(4536)
        BlankPB.Text = LoadResString(4537)
        chkNavn.Text = LoadResString(4745)
        VisDMFSChk.Text = LoadResString(4682)
        lblGrenseMT.Text = LoadResString(4767)
        lblKull.Text = "-" & LoadResString(4668)
        chkVisHovedtall.Text = LoadResString("THDRpt_Hovedtall")
        optBehandler.Text = LoadResString(1258)

        optBehandler.Text = LoadResString(26)
        optRegnskap.Text = LoadResString(8778)
        optOrganisasjon.Text = LoadResString(5172)
        lblHome.Text = ProjectResources.frmRptTHD_Home
        lblPatientGroup.Text = ProjectResources.frmRptTHD_PatientGroup
    End Sub

    Private Sub ClickTab()

        ' Every export-only control starts hidden, and only the export-tab branch below shows any
        ' of them again, so switching to a report tab never leaves an export button on screen.
        btnTransfer.Visible = False
        btnTransferJalsalio.Visible = False
        lblLibrettoStatus.Visible = False
        btnLibrettoAllAges.Visible = False

        'Flytta grupperingen till 5 år om Hälsostatistikgruppering valts innan man ändrade till Libretto.
        If btnLibrettoAllAges.Checked Then
            Kull5Opt.Checked = True
        End If

        ' InitializeGroupAge runs before Translate, so the age-group captions Translate builds use
        ' the IndKull values in force after that call.
        chkVisHovedtall.Checked = False
        InitializeGroupAge()
        Translate()

        Dim sTabName As String = SSTab.SelectedTab.Name

        ' All of the report tabs get the full filter group back here. This undoes a
        ' ToggleControls(False) left over from an earlier visit to an export tab.
        If sTabName = _SSTab_TabPage0.Name Or sTabName = _SSTab_TabPage1.Name Or sTabName = _SSTab_TabPage2.Name _
        Or sTabName = tabLagByClinic.Name Or sTabName = tabFissureSealing.Name Then
            ToggleControls(True)
        End If

        Select Case SSTab.SelectedTab.Name
            Case _SSTab_TabPage0.Name
                cmdExcel.Visible = True
                _frame_1.Visible = True
                VisFormelChk.Visible = True
                chkNavn.Visible = False
                BlankPB.Visible = True
                ' The from-file button is only switched on for the Norwegian language setting.
                ' Otherwise this branch leaves its visibility as it was.
                If UpgradeSupport.OpusLang = LanguageCode.Norsk Then
                    FraFilPB.Visible = True
                End If
                SavePB.Visible = True
                txtGrenseMT.ReadOnly = False
                chkVisHovedtall.Visible = True
            Case _SSTab_TabPage1.Name
                cmdExcel.Visible = True
                _frame_1.Visible = False
                VisFormelChk.Visible = False
                chkNavn.Visible = False
                BlankPB.Visible = False
                FraFilPB.Visible = False
                SavePB.Visible = False
                ' The threshold box shows one less than the global value and is locked. For
                ' example, a GLBGrenseMT of 20 shows 19, and the user cannot edit it on this tab.
                txtGrenseMT.Text = MainOpus.GLBGrenseMT - 1
                txtGrenseMT.ReadOnly = True
                chkVisHovedtall.Visible = False
            Case _SSTab_TabPage2.Name
                cmdExcel.Visible = True
                _frame_1.Visible = True
                VisFormelChk.Visible = False
                chkNavn.Visible = True
                BlankPB.Visible = False
                FraFilPB.Visible = False
                SavePB.Visible = False
                txtGrenseMT.ReadOnly = False
                chkVisHovedtall.Visible = False
            Case _SSTab_TabPage3.Name, _SSTab_TabPage4.Name, _SSTab_TabPage5.Name, tabSymfoni.Name
                chkNavn.Checked = True
                btnTransfer.Visible = True
                lblLibrettoStatus.Visible = True
                cmdExcel.Visible = True
                _frame_1.Visible = True
                VisFormelChk.Visible = False
                chkNavn.Visible = True
                BlankPB.Visible = False
                FraFilPB.Visible = False
                SavePB.Visible = False
                txtGrenseMT.ReadOnly = False
                ' The default threshold on the export tabs is 7. For _SSTab_TabPage3 it is
                ' replaced by a locked 6 further down.
                txtGrenseMT.Text = CStr(7)
                chkVisHovedtall.Visible = False

                ' The export tabs use the fixed age groups 3, 7, 13 and 19. Translate already ran
                ' above, so the four captions must be rebuilt here, or they would keep showing the
                ' old ages.
                IndKull(0) = 3
                IndKull(1) = 7
                IndKull(2) = 13
                IndKull(3) = 19

                Kull3Opt.Text = CStr(IndKull(0)) & "-" & LoadResString(4668)
                Kull5Opt.Text = CStr(IndKull(1)) & "-" & LoadResString(4668)
                Kull12Opt.Text = CStr(IndKull(2)) & "-" & LoadResString(4668)
                Kull18Opt.Text = CStr(IndKull(3)) & "-" & LoadResString(4668)

                btnLibrettoAllAges.Visible = True
                ' ToggleControls(False) runs after the visibility settings above, so every control
                ' it covers ends up hidden, including _frame_1 and chkNavn, which were just made
                ' visible.
                ToggleControls(False)

                ' Only _SSTab_TabPage3 brings back the threshold label, the box and the age suffix
                ' label, with the value fixed at 6 and read-only.
                If SSTab.SelectedTab.Name = _SSTab_TabPage3.Name Then
                    btnTransferJalsalio.Visible = True
                    txtGrenseMT.ReadOnly = True
                    txtGrenseMT.Text = CStr(6)
                    lblGrenseMT.Visible = True
                    txtGrenseMT.Visible = True
                    lblKull.Visible = True
                End If

                ' The all-ages toggle is restored from showLibretto each time an export tab is
                ' entered. The check at the top of this method then reads that state on the next
                ' tab change.
                btnLibrettoAllAges.Checked = showLibretto

            ' Only three controls are set for this tab. The rest keep the state from
            ' ToggleControls(True) above and from the tab shown before.
            Case tabLagByClinic.Name
                cmdExcel.Visible = True
                FraFilPB.Visible = False
                SavePB.Visible = False
            Case tabFissureSealing.Name
                cmdExcel.Visible = True
                _frame_1.Visible = False
                VisFormelChk.Visible = False
                chkNavn.Visible = False
                BlankPB.Visible = False
                FraFilPB.Visible = False
                SavePB.Visible = False
                txtGrenseMT.Text = MainOpus.GLBGrenseMT - 1
                txtGrenseMT.ReadOnly = True
                chkVisHovedtall.Visible = False
        End Select

        ' _SSTab_TabPage4 and _SSTab_TabPage5 share one button caption, yet btnTransfer_Click
        ' sends each of them to a different transfer method.
        Select Case SSTab.SelectedTab.Name
            Case _SSTab_TabPage3.Name
                btnTransfer.Text = "Exportera till Libretto"
            Case _SSTab_TabPage4.Name, _SSTab_TabPage5.Name
                btnTransfer.Text = "Exportera till Barn 2011"
            Case tabSymfoni.Name
                btnTransfer.Text = "Exportera till Symfoni"
        End Select

    End Sub

    ''' <summary>
    ''' Shows or hides the filter controls as one group. It is called with True for report tabs and
    ''' with False for export tabs.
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

    Private Sub optBehandler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBehandler.Click
        ' The list is emptied whenever the selection kind changes, so it never mixes entries
        ' picked under a different BROType.
        lstBRO.Items.Clear()
    End Sub

    Private Sub optRegnskap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRegnskap.Click
        lstBRO.Items.Clear()
    End Sub

    Private Sub optOrganisasjon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optOrganisasjon.Click
        lstBRO.Items.Clear()
    End Sub

    Private Sub cmdBROAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBROAdd.Click
        Dim frm As frm_SelectBRO

        frm = New frm_SelectBRO()
        ' BROType 1, 2 or 3 follows the checked option. If none of the three options is checked,
        ' no dialog opens, but HelpArray is still read below.
        If optBehandler.Checked = True Then
            frm.BROType = 1
            frm.ShowDialog()
        ElseIf optRegnskap.Checked = True Then
            frm.BROType = 2
            frm.ShowDialog()
        ElseIf optOrganisasjon.Checked = True Then
            frm.BROType = 3
            frm.ShowDialog()
        End If

        frm = Nothing

        ' After the dialog closes, each HelpArray element is read as a string array, with the id
        ' at index 0 and the display text at index 1.
        If HelpArray.Count > 0 Then
            Dim liLbound As Integer

            For liLbound = 0 To HelpArray.Count - 1
                Dim laHelp As String()
                Dim lnIndex As Integer
                Dim llFound As Boolean

                laHelp = CType(HelpArray(liLbound), String())
                llFound = False
                'Sjekker om verdi er tatt med fra før.
                For lnIndex = 0 To lstBRO.Items.Count - 1
                    ' An entry is skipped when its id, converted to Double, equals the item data
                    ' of any row already in the list. For example, an id of "12" is not added
                    ' again if a row already carries 12. A non-numeric id makes CDbl throw.
                    If CDbl(laHelp(0)) = VB6.GetItemData(lstBRO, lnIndex) Then
                        llFound = True
                        Exit For
                    End If
                Next lnIndex
                If Not llFound Then
                    lstBRO.Items.Add(New VB6.ListBoxItem(laHelp(1), BNum(laHelp(0))))
                End If
            Next liLbound
        End If 'HelpArray.Count > 0
    End Sub

    Private Sub cmdBRODelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBRODelete.Click
        Try
            If lstBRO.Items.Count > 0 Then
                ' SelectedIndex is -1 when no row is selected. The outer check also covers an
                ' empty list.
                If lstBRO.SelectedIndex <> -1 Then
                    lstBRO.Items.RemoveAt(lstBRO.SelectedIndex)
                End If
            End If
        Catch excep As Exception

        End Try
    End Sub

    Private Sub optFromTom_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFromTom.CheckedChanged
        ' The date-range boxes and the year box are enabled in turn, so only the period input that
        ' matches the chosen option can be edited.
        _cboDato_0.Enabled = True
        _cboDato_1.Enabled = True
        cboYear.Enabled = False
    End Sub

    Private Sub optYear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optYear.CheckedChanged
        _cboDato_0.Enabled = False
        _cboDato_1.Enabled = False
        cboYear.Enabled = True
    End Sub




    Private Sub TransferSymfoni()
        Try
            ' The grid caption is used as the output path, and ".xml" is appended when the
            ' generator is created.
            Dim sOutputPath As String = gridSymfoni.Caption

            ' If there are data in patients that can be exported to Libretto then export data
            If TransferChildAllowed() Then
                lblLibrettoStatus.Visible = True
                lblLibrettoStatus.Text = ""

                Dim dsTransfer As New DataSet
                Dim dsClinic As New DataSet
                Dim dt As New DataTable

                dt = gridSymfoni.DataSource
                ' The grid's table is copied into a new DataSet, so renaming the columns below
                ' does not touch the grid's own table.
                dsTransfer.Tables.Add(dt.Copy)

                ' Columns are renamed by fixed position to the names the generator reads. This
                ' relies on the grid keeping this column order. maxCol and maxColLibretto supply
                ' the positions of the last two columns.
                dsTransfer.Tables(0).Columns(0).ColumnName = "ClinicId"
                dsTransfer.Tables(0).Columns(1).ColumnName = "PatientId"
                dsTransfer.Tables(0).Columns(8).ColumnName = "date"
                dsTransfer.Tables(0).Columns(3).ColumnName = "ssn"
                dsTransfer.Tables(0).Columns(maxCol).ColumnName = "NationalRegistryId"

                dsTransfer.Tables(0).Columns(47).ColumnName = "PatientWantsTreatment"
                dsTransfer.Tables(0).Columns(48).ColumnName = "PatientHasPermanentContact"
                dsTransfer.Tables(0).Columns(49).ColumnName = "ChewingAbilityCode"
                dsTransfer.Tables(0).Columns(50).ColumnName = "DryMouth"

                dsTransfer.Tables(0).Columns(51).ColumnName = "ToothCountUpperJaw"
                dsTransfer.Tables(0).Columns(52).ColumnName = "ToothCountLowerJaw"
                dsTransfer.Tables(0).Columns(53).ColumnName = "ImplantsUpperJaw"
                dsTransfer.Tables(0).Columns(54).ColumnName = "ImplantsLowerJaw"
                dsTransfer.Tables(0).Columns(55).ColumnName = "ProsthesisUpperJaw"
                dsTransfer.Tables(0).Columns(56).ColumnName = "ProsthesisLowerJaw"
                dsTransfer.Tables(0).Columns(57).ColumnName = "OralHygieneCode"
                dsTransfer.Tables(0).Columns(58).ColumnName = "Caries"
                dsTransfer.Tables(0).Columns(59).ColumnName = "MucousMembrane"
                dsTransfer.Tables(0).Columns(60).ColumnName = "Periodontal"
                dsTransfer.Tables(0).Columns(61).ColumnName = "Protetics"
                dsTransfer.Tables(0).Columns(maxColLibretto).ColumnName = "OralAssessmentPerformed"

                'Hämta byte kön per klinik.
                Dim listOfClinicsLibretto As New List(Of Integer)

                ' The copied table keeps its name and must be called "Table1". Otherwise the loop
                ' throws and the catch ends the export with an error message.
                For Each dataRow As DataRow In dsTransfer.Tables("Table1").Rows
                    Dim patientId As Integer = 0
                    Dim clinicId As Integer = 0
                    Integer.TryParse(dataRow("PatientId").ToString, patientId)
                    Integer.TryParse(dataRow("ClinicId").ToString, clinicId)
                    ' A zero or non-numeric patient or clinic id in any row stops the whole export
                    ' through NoRowsToExportLibretto, even if other rows are valid.
                    If patientId = 0 Or clinicId = 0 Then
                        NoRowsToExportLibretto()
                        Exit Sub
                    End If
                    ' Each clinic's business data is fetched only once. For example, rows with
                    ' clinics 5, 5 and 8 cause two web-service calls, and each result is merged
                    ' into dsTransfer.
                    If listOfClinicsLibretto.IndexOf(clinicId) > -1 Then
                        Continue For
                    End If
                    listOfClinicsLibretto.Add(clinicId)
                    dsClinic = _opusGlb.MainWebService.GetBusinessByClinicId(clinicId)
                    dsTransfer.Merge(dsClinic)
                Next

                _symfoniXmlGenerator = New OPUS.Data.Dental.Symfoni.SymfoniXmlGenerator(dsTransfer, sOutputPath & ".xml", "SymfoniEpiReport", "OPUS.General.Xml.Schemas")

                ' RegisteredBy must be set before SendReport so the report carries the active
                ' employee's personal number.
                _symfoniXmlGenerator.RegisteredBy = _opusGlb.ActiveEmployee.DisplayedPersonalNo

                If _symfoniXmlGenerator.SendReport Then
                    UI.General.UserMessage.ShowInformation("Export av Symfoni lyckades.")
                Else
                    UI.General.UserMessage.ShowError("Export av Symfoni ej ok.")
                End If

            End If

        Catch ex As Exception
            UI.General.UserMessage.ShowError("Export av Symfoni ej ok. " & ex.Message)
        End Try

    End Sub

    Private Sub TransferChild2011US()
        Try
            Dim sOutputPath As String = C1TDBGridChild2011US.Caption

            ' If there are data in patients that can be exported to Libretto then export data
            If TransferChildAllowed() Then
                lblLibrettoStatus.Visible = True
                lblLibrettoStatus.Text = ""

                ' Both date boxes are parsed even when the year option is chosen, so they must
                ' hold valid dates either way, or the catch ends the export with an error message.
                Dim dFromDate As DateTime = DateTime.Parse(_cboDato_0.Text)
                Dim dToDate As DateTime = DateTime.Parse(_cboDato_1.Text)
                Dim dsTransfer As New DataSet
                Dim dsPatientJournals As New DataSet
                Dim dsClinic As New DataSet
                Dim dt As New DataTable

                dt = C1TDBGridChild2011US.DataSource
                dsTransfer.Tables.Add(dt.Copy)

                dsTransfer.Tables(0).Columns(0).ColumnName = "ClinicId"
                dsTransfer.Tables(0).Columns(1).ColumnName = "PatientId"
                dsTransfer.Tables(0).Columns(8).ColumnName = "date"
                dsTransfer.Tables(0).Columns(10).ColumnName = "recalldate"
                dsTransfer.Tables(0).Columns(3).ColumnName = "ssn"
                dsTransfer.Tables(0).Columns(15).ColumnName = "risk"

                'Hämta byte kön per klinik.
                Dim listOfClinicsLibretto As New List(Of Integer)
                Dim listOfPatients As New List(Of Integer)
                Dim listOfDistinctPatients As New List(Of Integer)

                ' Besides collecting distinct clinics as in TransferSymfoni, this loop records the
                ' patient id of every row, repeats included, for the journal fetch below.
                For Each dataRow As DataRow In dsTransfer.Tables("Table1").Rows
                    Dim patientId As Integer = 0
                    Dim clinicId As Integer = 0
                    Integer.TryParse(dataRow("PatientId").ToString, patientId)
                    Integer.TryParse(dataRow("ClinicId").ToString, clinicId)
                    If patientId = 0 Or clinicId = 0 Then
                        NoRowsToExportLibretto()
                        Exit Sub
                    End If
                    'add this patientId to list of patients
                    listOfPatients.Add(patientId)
                    If listOfClinicsLibretto.IndexOf(clinicId) > -1 Then
                        Continue For
                    End If
                    listOfClinicsLibretto.Add(clinicId)
                    dsClinic = _opusGlb.MainWebService.GetBusinessByClinicId(clinicId)
                    dsTransfer.Merge(dsClinic)
                Next

                ' Loop throu list of patients and get journals in chunks.
                For indexOfList As Integer = 1 To listOfPatients.Count
                    listOfDistinctPatients.Add(listOfPatients(indexOfList - 1))

                    ' Take 100 patients and get all journals.
                    If indexOfList Mod 100 = 0 Or indexOfList = listOfPatients.Count Then
                        lblLibrettoStatus.Text = "Hämtar data..."
                        ' Only the "Journal" table from each reply is merged. AcceptChanges marks
                        ' the merged rows as unchanged, and the list is cleared so the next group
                        ' starts empty.
                        Dim tempDs As DataSet = _opusGlb.DentalWebService.GetPatientRecordsForLibrettoExport(listOfDistinctPatients).Copy
                        dsTransfer.Merge(tempDs.Tables("Journal"))
                        dsTransfer.AcceptChanges()
                        listOfDistinctPatients.Clear()
                        ' DoEvents lets the status label repaint and keeps the form responsive
                        ' between web-service calls.
                        Application.DoEvents()
                    End If
                Next

                _Child2011USXmlGenerator = New OPUS.Data.Dental.Child2011.Child2011USXmlGenerator(dsTransfer, sOutputPath & ".xml", "Child2011US", "OPUS.General.Xml.Schemas")

                _Child2011USXmlGenerator.RegisteredBy = _opusGlb.ActiveEmployee.DisplayedPersonalNo

                ' When the year option is chosen, the period is replaced by the whole year. A year
                ' text Y is parsed as Y-1-1 through Y-12-31 under the current culture, overriding
                ' the dates read from the boxes.
                If optYear.Checked = True Then
                    dFromDate = DateTime.Parse(cboYear.Text.ToString & "-1-1")
                    dToDate = DateTime.Parse(cboYear.Text.ToString & "-12-31")
                End If
                If _Child2011USXmlGenerator.SendReport(dFromDate, dToDate) Then
                    UI.General.UserMessage.ShowInformation("Export av tandhälsostatistik till Barn 2011 lyckades. ")
                Else
                    UI.General.UserMessage.ShowError("Export för Barn 2011 US-data ej ok")
                End If

            End If

        Catch ex As Exception
            UI.General.UserMessage.ShowError("Export för Barn 2011 US-data ej ok. " & ex.Message)
        End Try
    End Sub

    Private Sub btnTransfer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTransfer.Click

        ' The selected tab picks the export. _SSTab_TabPage3 uses TransferLibretto with the
        ' standard version, and the other three tabs each use their own transfer method.
        Select Case SSTab.SelectedTab.Name
            Case _SSTab_TabPage3.Name
                TransferLibretto(LibrettoVersion.Standard)
            Case _SSTab_TabPage4.Name
                TransferChild2011EPI()
            Case _SSTab_TabPage5.Name
                TransferChild2011US()
            Case tabSymfoni.Name
                TransferSymfoni()
        End Select

    End Sub

End Class
