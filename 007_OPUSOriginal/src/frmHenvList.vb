' Lists journal entries of one category picked with the optOption radio buttons, filtered by
' business or employee and an optional date range. The performance log names the categories as
' referrals sent and received, epicrises sent and received, lab instructions sent, SIO
' reimbursements sent, orthodontic treatment contracts and hygienist remittals. Pressing VelgPB
' builds one SQL text per category in HentData, or in HentData_KI when isKIversion is true, reads
' it forward-only and copies each record into _arrGrid, whose DataTable feeds TDBGrid. GridCons
' fixes the column positions that the loaders, the resize code and the click handlers must agree
' on. InitializeTDBGrid and ResizeTDBGrid run again on every query, so each list starts empty and
' is laid out for its category. Changing any filter disables printing until the next query, and
' the menu, double-click and header-click handlers read back the IDs the loaders stored in hidden
' and reused columns.
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Imports OPUS.UI.General.PrintUI
Imports OPUS.UI.General.LoadComboBox
Imports OPUS.Global
Imports OPUS.Main
Imports OPUS.General
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Helpers

Friend Class frmHenvList
    Inherits OPUS.UI.General.frmBase
    Private Enum cboCons
        cchkFraTil1 = 0
        cchkBeh = 1
    End Enum
    ''' <summary>
    ''' Category of the loaded list. Each value equals the optOption index that selects it, so
    ''' coptMotEpi (3) is chosen when optOption(3) is checked. Both query methods keep it in optOK,
    ''' and their row loops branch on it.
    ''' </summary>
    Private Enum optCons
        coptSendtHenv = 0
        coptMotHenv = 1
        coptSendtEpi = 2
        coptMotEpi = 3
        coptSendtTandTekn = 4
        coptSendtFHP = 5
        coptOrthoTreatCont = 6
        coptHygienist = 7
    End Enum
#Region "Kolonner i TDbgrid"
    ''' <summary>
    ''' Column positions in _arrGrid and TDBGrid. They must follow the order of the AppendColumn
    ''' calls in InitializeTDBGrid. Indexes 12 to 17 exist only when isKIversion is true, so the
    ''' non-KI grid ends at cInsuranceSystem (11). Option-5 rows reuse some columns: cJRID holds the
    ''' journal RID, cTil the request ID and ctlf the CTakt ID, and the context-menu handlers read
    ''' those back.
    ''' </summary>
    Private Enum GridCons
        cJRID = 0
        cPID = 1
        cDato = 2
        cepikrise = 3
        cFra = 4
        cTil = 5
        ctlf = 6
        cPasNavn = 7
        cPasNr = 8
        cTekst = 9
        cJRKode = 10
        cInsuranceSystem = 11
        cStatus = 12
        cMainGroup = 13
        cSubGroup1 = 14
        cSubGroup2 = 15
        cFreeText = 16
        cQueueDate = 17
        ''' <summary>
        ''' cCol shares the value 17 with cQueueDate, the highest column index.
        ''' </summary>
        cCol = 17
    End Enum
#End Region

    ''' <summary>
    ''' True only while the constructor runs InitializeComponent, so Resize events raised during
    ''' form setup do not reach ResizeTDBGrid before any grid columns exist.
    ''' </summary>
    Dim _loadingLocalData As Boolean
    ''' <summary>
    ''' Row and column store behind the grid. InitializeTDBGrid replaces it with a fresh instance on
    ''' each query, the loaders fill it by GridCons position, and the header-click sort reorders it
    ''' in place.
    ''' </summary>
    Dim _arrGrid As OPUS.Rome.Service.OPUSXarrayDB
    ''' <summary>
    ''' Read once when the form is created. ResizeTDBGrid checks it for Norway and HentData checks
    ''' it for Spanish.
    ''' </summary>
    Dim _opusCountry As OpusCountry = OpusGlobal.Instance.App.Country
    ''' <summary>
    ''' Set by VelgPB_Click from optOption(5) at query time, not from the current radio state. The
    ''' right-click menu therefore stays tied to the list on screen even after another option is
    ''' checked.
    ''' </summary>
    Dim _fhpChoosen As Boolean = False
    ''' <summary>
    ''' Starting width of each visible column. ResizeTDBGrid treats a column still at exactly this
    ''' width as never sized and replaces the width with a share of the grid width. Any other width
    ''' is kept, so a column the user resized survives later window resizes.
    ''' </summary>
    Dim _defaultWidth As Integer = 100
    ''' <summary>
    ''' Visibility flags for KI columns 12 to 17, kept at positions 0 to 5. VB sizes the array with
    ''' seven slots, and slot 6 is not read. Entries hold CInt of a Boolean, so visible is -1 and
    ''' hidden is 0, which is why UpdateShowedColumns tests for nonzero.
    ''' </summary>
    Dim columnEnabled(6) As Integer

    Public Sub New()

        ' Set before InitializeComponent, which can raise Resize while controls are laid out.
        _loadingLocalData = True
        InitializeComponent()

        _loadingLocalData = False
    End Sub
    Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
        ' Any error raised while closing is skipped, so cancelling never shows an error dialog.
        On Error Resume Next
        Me.Close()

    End Sub
    Private Sub frmHenvList_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo Error_Renamed
        ' Outside the KI variant the column-settings button is hidden and the count label takes
        ' its place. The KI variant loads its saved column flags here, before the grid exists, so
        ' UpdateShowedColumns below has them ready.
        If Not isKIversion() Then
            cmdSettings.Visible = False
            lblCount.Left = 8
        Else
            GetColumnSettings()
        End If
        Translate()

        ' The date range starts one year before today. This code only formats cboDato1 and does
        ' not assign it a value.
        FormatMSDate(cboDato0)
        cboDato0.Value = Date.Today.AddYears(-1)
        FormatMSDate(cboDato1)

        With OpusGlobal.Instance
            ' The business combo is filled first because FillCboEmployee reads its SelectedValue
            ' to decide which employees to load.
            LoadCboBusiness(cboBusiness, True, False, False)
            cboBusiness.SelectedValue = .ActiveBusiness.ActorID
            FillCboEmployee()
            FillCboBehClinic(cboBehClinic)
            ' optOption(5) is offered only when OpusLang is 1, the same language test that
            ' isKIversion starts with.
            If OpusLang = 1 Then
                optOption.Item(5).Visible = True
            Else
                optOption.Item(5).Visible = False
            End If
            ' The grid gets its empty column layout before Show, so the first paint already has
            ' the columns for the default option.
            InitializeTDBGrid()
            Me.Show()
        End With

        ' Must follow InitializeTDBGrid: columns 12 to 17 are appended only in the KI variant and
        ' only during that call.
        If isKIversion() Then
            UpdateShowedColumns()
        End If
        ' Lets the shown form paint before the load handler returns.
        System.Windows.Forms.Application.DoEvents()
        Exit Sub
' Any error above skips the remaining setup and is reported through VisErr with the form and
' method name.
Error_Renamed:
        VisErr("frmHenvList, Form_Load")
        Err.Clear()
    End Sub
    ''' <summary>
    ''' Loads the employees of the selected business, or passes -1 when no business is selected,
    ''' then preselects the active employee.
    ''' </summary>
    Private Sub FillCboEmployee()
        With OpusGlobal.Instance
            Dim bid As Integer = -1
            If cboBusiness.SelectedValue IsNot Nothing Then
                bid = CType(cboBusiness.SelectedValue, Integer)
            End If
            LoadCboEmployee(Me.cboEmployee, bid, True, False, False, False)
            cboEmployee.SelectedValue = .ActiveEmployee.ActorID
            cboEmployee.SelectedValue = .ActiveEmployee.ActorID
            ' When the active employee is not in the loaded list, SelectedIndex stays -1 and the
            ' first employee is picked instead. An empty list leaves nothing selected.
            If cboEmployee.SelectedIndex = -1 AndAlso cboEmployee.Items.Count <> 0 Then
                cboEmployee.SelectedIndex = 0
            End If
        End With
    End Sub

    Private Sub frmHenvList_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        On Error Resume Next
        ' Skipped during construction. After that, every resize recomputes column widths from the
        ' new grid width.
        If _loadingLocalData = False Then ResizeTDBGrid()
    End Sub
    ''' <summary>
    ''' Creates a new, empty _arrGrid with columns in GridCons order, binds it to TDBGrid and sets
    ''' the visibility that does not depend on width. It runs from Load and at the start of each
    ''' query, so each query starts from zero rows, and ResizeTDBGrid must run after it to size the
    ''' new columns.
    ''' </summary>
    Private Sub InitializeTDBGrid()
        On Error GoTo Error_Renamed
        _arrGrid = New OPUS.Rome.Service.OPUSXarrayDB
        ' JRID and PID are created with width 0 and hidden below. They carry the entry and patient
        ' IDs that the double-click and menu handlers read back.
        _arrGrid.AppendColumn("JRID", System.Type.GetType("System.String"), 0)
        _arrGrid.AppendColumn("PID", System.Type.GetType("System.String"), 0)
        _arrGrid.AppendColumn(LoadResString(9), System.Type.GetType("System.String"), _defaultWidth)
        _arrGrid.AppendColumn(LoadResString(2282), System.Type.GetType("System.String"), _defaultWidth)
        _arrGrid.AppendColumn(LoadResString(3651), System.Type.GetType("System.String"), _defaultWidth)
        _arrGrid.AppendColumn(LoadResString(3652), System.Type.GetType("System.String"), _defaultWidth)
        _arrGrid.AppendColumn(LoadResString(3665), System.Type.GetType("System.String"), _defaultWidth)
        _arrGrid.AppendColumn(LoadResString(10), System.Type.GetType("System.String"), _defaultWidth)
        _arrGrid.AppendColumn(LoadResString(11), System.Type.GetType("System.String"), _defaultWidth)
        _arrGrid.AppendColumn(LoadResString(3653), System.Type.GetType("System.String"), _defaultWidth)

        'hidden/invisible
        _arrGrid.AppendColumn("JRKode", System.Type.GetType("System.String"), 0)
        _arrGrid.AppendColumn("InsuranceSystem", System.Type.GetType("System.String"), 0)

        ' The six KI columns take positions 12 to 17. Their headers match the names
        ' cmdSettings_Click passes to the column chooser, in the same order, so chooser position j
        ' maps to column 12 + j.
        If isKIversion() Then
            _arrGrid.AppendColumn(ProjectResources.frm_StatusSok_GridHeader_Status, System.Type.GetType("System.String"), _defaultWidth)
            _arrGrid.AppendColumn(ProjectResources.frm_StatusSok_GridHeader_HeadGroup, System.Type.GetType("System.String"), _defaultWidth)
            _arrGrid.AppendColumn(ProjectResources.frm_StatusSok_GridHeader_SubGroup1, System.Type.GetType("System.String"), _defaultWidth)
            _arrGrid.AppendColumn(ProjectResources.frm_StatusSok_GridHeader_SubGroup2, System.Type.GetType("System.String"), _defaultWidth)
            _arrGrid.AppendColumn("Fritext", System.Type.GetType("System.String"), _defaultWidth)
            _arrGrid.AppendColumn("Ködatum", System.Type.GetType("System.String"), _defaultWidth)
        End If

        ' Binding the new table replaces the previous result, so the grid is empty until the
        ' loader rebinds after its loop.
        TDBGrid.DataSource = _arrGrid.DataTable

        With TDBGrid.Splits(0)
            .AlternatingRowStyle = True
            .ExtendRightColumn = True
            .HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            ' Kode and InsuranceSystem are kept only for the double-click and the context menu,
            ' never shown.
            .DisplayColumns(GridCons.cJRKode).Visible = False
            .DisplayColumns(GridCons.cInsuranceSystem).Visible = False

            ' Column 3 is shown here only for option 0. Options 1, 5 and 6 turn it on again later
            ' in this method or in ResizeTDBGrid.
            If optOption.Item(0).Checked = False Then
                .DisplayColumns(3).Visible = False
            End If
            .DisplayColumns(0).Visible = False
            .DisplayColumns(1).Visible = False

            ' For option 5 the text, phone and recipient columns are hidden here. ResizeTDBGrid
            ' shows cTekst again in its own option-5 branch and keeps ctlf and cTil hidden.
            If optOption.Item(5).Checked Then
                .DisplayColumns(GridCons.cTekst).Visible = False
                .DisplayColumns(GridCons.ctlf).Visible = False
                .DisplayColumns(GridCons.cepikrise).Visible = True
                .DisplayColumns(2).Visible = True
                .DisplayColumns(3).Visible = True
                .DisplayColumns(4).Visible = True
                .DisplayColumns(5).Visible = False
                .DisplayColumns(6).Visible = False

                .DisplayColumns(7).Visible = True
                .DisplayColumns(8).Visible = True
                .DisplayColumns(9).Visible = True
            End If

            ' Option 6 reuses columns 3 and 5 under different captions.
            If optOption.Item(6).Checked Then
                TDBGrid.Columns(3).Caption = ProjectResources.frmHenvList_GridColumn_RecTreatCont
                TDBGrid.Columns(5).Caption = ProjectResources.frmHenvList_GridColumn_Treater
            End If

            ' Formats the patient number column as a plain number.
            .DisplayColumns(GridCons.cPasNr).DataColumn.NumberFormat = "General Number"
            .RecordSelectors = True
            .VScrollBar.Visible = True
        End With

        Exit Sub
Error_Renamed:
        VisErr("frmHenvList, InitializeTDBGrid")
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Sets visibility and widths from the current grid width and the checked option. It runs on
    ''' every Resize and after InitializeTDBGrid in each query. Widths are counted in nBredde units,
    ''' one thirty-fourth of the usable width. Most assignments apply only while a column still has
    ''' _defaultWidth, so they size a fresh grid once and then leave user widths alone.
    ''' </summary>
    Private Sub ResizeTDBGrid(Optional ByRef bPrint As Boolean = False)
        ' A failing statement is skipped and the rest of the layout still runs.
        On Error Resume Next
        Dim nBredde As Integer = 0

        With TDBGrid.Splits(0)
            .ExtendRightColumn = True
            ' Example: a 1200-pixel grid with a 17-pixel scrollbar gives (1200 - 17 - 100) / 34 =
            ' 31.85, which CInt rounds to 32. Column 5 then becomes 160 pixels, the date column
            ' 128 and the text column, at nine units, 288.
            nBredde = CInt((TDBGrid.Width - TDBGrid.VScrollBar.Width - 100) / 34)
            .DisplayColumns(0).Visible = False 'jrid
            .DisplayColumns(1).Visible = False 'pid
            .DisplayColumns(5).Visible = True

            ' Recipient and date columns are sized only while they still have the starting width.
            If .DisplayColumns(5).Width = _defaultWidth Then .DisplayColumns(5).Width = nBredde * 5
            If .DisplayColumns(GridCons.cDato).Width = _defaultWidth Then .DisplayColumns(GridCons.cDato).Width = nBredde * 4

            ' Column 3 stays visible only for option 0 here. The option-1 block at the end of this
            ' method turns it on again.
            If optOption.Item(0).Checked Then
                .DisplayColumns(3).Visible = True
                If .DisplayColumns(3).Width = _defaultWidth Then .DisplayColumns(3).Width = nBredde * 4
            Else
                .DisplayColumns(3).Visible = False
            End If

            ' Patient name gets five units. Patient number gets two and a half units, which CInt
            ' rounds, so 32 gives 80.
            If .DisplayColumns(GridCons.cPasNavn).Width = _defaultWidth Then .DisplayColumns(GridCons.cPasNavn).Width = nBredde * 5
            If .DisplayColumns(GridCons.cPasNr).Width = _defaultWidth Then .DisplayColumns(GridCons.cPasNr).Width = CInt(nBredde * 2.5)


            ' The sender and phone columns are forced visible here; the Case branches below hide
            ' them again for the categories that do not fill them.
            .DisplayColumns(4).Visible = True
            If .DisplayColumns(4).Width = _defaultWidth Then .DisplayColumns(4).Width = nBredde * 5
            .DisplayColumns(6).Visible = True

            ' The KI columns are resized on every call, unlike the guarded columns above. Their
            ' widths therefore reset to four units on each window resize.
            If isKIversion() Then
                .DisplayColumns(12).Width = nBredde * 4
                .DisplayColumns(13).Width = nBredde * 4
                .DisplayColumns(14).Width = nBredde * 4
                .DisplayColumns(15).Width = nBredde * 4
                .DisplayColumns(16).Width = nBredde * 4
                .DisplayColumns(17).Width = nBredde * 4
            End If

            ' Select Case True runs the first listed option that is checked. Options 1, 3 and 7
            ' fall to Case Else, which hides the sender and phone columns.
            Select Case True
                Case optOption.Item(0).Checked 'Sendte henvisninger
                    If .DisplayColumns(9).Width = _defaultWidth Then .DisplayColumns(9).Width = nBredde * 9
                    If .DisplayColumns(6).Width = _defaultWidth Then .DisplayColumns(6).Width = nBredde * 4
                    TDBGrid.Columns(3).Caption = LoadResString(2282)
                ' Lab orders get a wider phone column than sent referrals: five units instead of
                ' four.
                Case optOption.Item(4).Checked 'Sendte tekniker rekvisisjoner'
                    If .DisplayColumns(9).Width = _defaultWidth Then .DisplayColumns(9).Width = nBredde * 9
                    If .DisplayColumns(6).Width = _defaultWidth Then .DisplayColumns(6).Width = nBredde * 5
                ' Sent epicrises carry no recipient or phone, so both columns are hidden.
                Case optOption.Item(2).Checked
                    .DisplayColumns(5).Visible = False
                    .DisplayColumns(6).Visible = False
                    If .DisplayColumns(9).Width = _defaultWidth Then .DisplayColumns(9).Width = nBredde * 9
                Case optOption.Item(5).Checked
                    .DisplayColumns(GridCons.cJRID).Visible = False
                    .DisplayColumns(GridCons.cPID).Visible = False
                    .DisplayColumns(GridCons.cDato).Visible = True
                    ' Option-5 widths come from twips. At 96 DPI, 15 twips make one pixel, so 960
                    ' twips gives 64 pixels and 2000 twips about 133.
                    If .DisplayColumns(GridCons.cDato).Width = _defaultWidth Then .DisplayColumns(GridCons.cDato).Width = CInt(VB6.TwipsToPixelsX(960))

                    .DisplayColumns(GridCons.cepikrise).Visible = True
                    If .DisplayColumns(GridCons.cepikrise).Width = _defaultWidth Then .DisplayColumns(GridCons.cepikrise).Width = CInt(VB6.TwipsToPixelsX(2000))
                    ' For option 5, column 3 shows the status text that the loaders write into
                    ' cepikrise.
                    TDBGrid.Columns(3).Caption = "Status"

                    .DisplayColumns(GridCons.cFra).Visible = True
                    .DisplayColumns(GridCons.cTil).Visible = False
                    .DisplayColumns(GridCons.ctlf).Visible = False
                    .DisplayColumns(GridCons.cPasNavn).Visible = True
                    .DisplayColumns(GridCons.cPasNr).Visible = True

                    If .DisplayColumns(GridCons.cPasNr).Width = _defaultWidth Then .DisplayColumns(GridCons.cPasNr).Width = CInt(VB6.TwipsToPixelsX(800))

                    .DisplayColumns(GridCons.cTekst).Visible = True
                    ' The text column is reset to nine units on every call for option 5, whatever
                    ' its current width.
                    .DisplayColumns(GridCons.cTekst).Width = nBredde * 9
                ' Option 6 sets fixed pixel widths on every call, overriding any manual resize.
                Case optOption.Item(6).Checked
                    .DisplayColumns(GridCons.cJRID).Visible = False
                    .DisplayColumns(GridCons.cPID).Visible = False
                    .DisplayColumns(GridCons.cDato).Visible = True
                    .DisplayColumns(GridCons.cDato).Width = 70

                    .DisplayColumns(GridCons.cepikrise).Visible = True
                    .DisplayColumns(GridCons.cepikrise).Width = 160

                    ' Option 6 leaves the sender column hidden; the recipient column carries the
                    ' employee name from TilNavn.
                    .DisplayColumns(GridCons.cFra).Visible = False

                    .DisplayColumns(GridCons.cTil).Visible = True
                    .DisplayColumns(GridCons.cTil).Width = 100

                    .DisplayColumns(GridCons.ctlf).Visible = True
                    .DisplayColumns(GridCons.ctlf).Width = 100

                    .DisplayColumns(GridCons.cPasNavn).Visible = True
                    .DisplayColumns(GridCons.cPasNavn).Width = 100

                    .DisplayColumns(GridCons.cPasNr).Visible = True
                    .DisplayColumns(GridCons.cPasNr).Width = 50

                    .DisplayColumns(GridCons.cTekst).Visible = True
                    .DisplayColumns(GridCons.cTekst).Width = 300
                Case Else
                    ' Only the text column keeps the once-only width rule here.
                    .DisplayColumns(GridCons.cFra).Visible = False
                    .DisplayColumns(GridCons.ctlf).Visible = False
                    If .DisplayColumns(GridCons.cTekst).Width = _defaultWidth Then .DisplayColumns(GridCons.cTekst).Width = nBredde * 9
            End Select
            ' Received referrals reuse column 3 for the answer date that EpikriseDato supplies. It
            ' is resized to four units on every call.
            If optOption.Item(1).Checked Then 'Mottatte henvisninger
                .DisplayColumns(3).Visible = True
                .DisplayColumns(3).Width = nBredde * 4
                TDBGrid.Columns(3).Caption = ProjectResources.frmHenvList_GridColumn_AnswerSent
                ' Column 5 is widened to six units only for Norway; other countries keep the width
                ' set earlier.
                If _opusCountry = OpusCountry.Norway Then
                    '31.07.2013 - fix for crash for Spanish version
                    .DisplayColumns(5).Width = nBredde * 6
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' Adds fixed amounts to the current widths for options 0, 1, 2, 3 and 5 and leaves options 4,
    ''' 6 and 7 unchanged. Because it adds rather than sets, each call widens the same columns
    ''' again.
    ''' </summary>
    Private Sub ResizeGridBeforePrint()
        With TDBGrid.Splits(0)
            Select Case True
                Case optOption.Item(0).Checked 'Sendte henvisninger
                    ' Sent referrals: patient number gets 20 more pixels and the text column 150
                    ' more.
                    With .DisplayColumns(8)

                        .Width = .Width + 20
                    End With


                    With .DisplayColumns(9)

                        .Width = .Width + 150
                    End With
                ' Received referrals widen date, patient number, recipient and patient name.
                Case optOption.Item(1).Checked 'Mottatte henvisninger
                    With .DisplayColumns(2)

                        .Width = .Width + 10
                    End With
                    With .DisplayColumns(8)

                        .Width = .Width + 20
                    End With

                    With .DisplayColumns(5)

                        .Width = .Width + 40
                    End With
                    With .DisplayColumns(7)

                        .Width = .Width + 40
                    End With
                ' Sent epicrises widen the sender column instead of the recipient.
                Case optOption.Item(2).Checked 'Sendte epkriser
                    With .DisplayColumns(2)

                        .Width = .Width + 10
                    End With
                    With .DisplayColumns(8)

                        .Width = .Width + 20
                    End With

                    With .DisplayColumns(4)

                        .Width = .Width + 80
                    End With
                    With .DisplayColumns(7)

                        .Width = .Width + 70
                    End With
                Case optOption.Item(3).Checked 'Mottatte epikriser
                    With .DisplayColumns(2)

                        .Width = .Width + 10
                    End With
                    With .DisplayColumns(8)

                        .Width = .Width + 20
                    End With

                    With .DisplayColumns(5)

                        .Width = .Width + 80
                    End With
                    With .DisplayColumns(7)

                        .Width = .Width + 70
                    End With
                ' Option 5 widens date, sender, patient name and text.
                Case optOption.Item(5).Checked 'Sendta forhandsprövning
                    With .DisplayColumns(2)

                        .Width = .Width + 20
                    End With


                    With .DisplayColumns(4)

                        .Width = .Width + 80
                    End With
                    With .DisplayColumns(7)

                        .Width = .Width + 70
                    End With
                    With .DisplayColumns(9)

                        .Width = .Width + 100
                    End With
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Sets absolute widths so the printed layout does not depend on on-screen widths. The widths
    ''' stay changed after printing. Columns 12 to 17 are set only in the KI variant, the only grid
    ''' that has them.
    ''' </summary>
    Private Sub FixResizeGridBeforePrint()
        With TDBGrid.Splits(0)
            .DisplayColumns(8).Width = 60 ' Pasientnr
            .DisplayColumns(2).Width = 85
            .DisplayColumns(5).Width = 85 ' Til
            .DisplayColumns(7).Width = 85 ' Pasientnavn
            .DisplayColumns(4).Width = 85 ' Fra
            ' Columns 10 and 11 are hidden but still get a width.
            .DisplayColumns(10).Width = 85
            .DisplayColumns(11).Width = 85
            .DisplayColumns(3).Width = 85
            .DisplayColumns(6).Width = 85 ' Telefon
            If isKIversion() Then
                .DisplayColumns(12).Width = 85
                .DisplayColumns(13).Width = 85
                .DisplayColumns(14).Width = 85
                .DisplayColumns(15).Width = 85
                .DisplayColumns(16).Width = 85
                .DisplayColumns(17).Width = 85
            End If
        End With
    End Sub

    Private Sub optOption_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optOption.CheckedChanged
        'LISTEN SKAL IKKE OPPDATERES FØR DET Å TRYKKES PÅ VELG-KNAPPEN
        If eventSender.Checked Then
            Dim Index As Short = optOption.GetIndex(eventSender)
            On Error Resume Next
            cmdPrint.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The context menu is offered only for option-5 lists. The right-clicked row then decides
    ''' which items appear, and its index is handed to the menu handlers through cmnuRightclick.Tag.
    ''' </summary>
    Private Sub TDBGrid_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TDBGrid.MouseDown
        Try
            If _fhpChoosen Then
                ' This objNet.CTakt choice holds only when no row is hit. When the menu is shown,
                ' the row's own CTakt ID decides instead.
                If objNet.CTakt Then
                    mListRemissOpenInCTakt.Visible = True
                Else
                    mListRemissOpenInCTakt.Visible = False
                End If

                If e.Button = System.Windows.Forms.MouseButtons.Right Then
                    With TDBGrid
                        Dim row As Integer, last As Integer
                        Dim col As Integer
                        last = .FirstRow

                        ' CellContaining reports the row and column under the pointer. The menu
                        ' opens only for a row index of zero or more.
                        .CellContaining(e.X, e.Y, row, col)
                        If row >= 0 Then

                            ' Column 6 holds the CTakt ID for option-5 rows, so the CTakt item
                            ' appears only for rows linked to a CTakt case.
                            If .Columns(6).CellValue(row) <> "" Then
                                mListRemissOpenInCTakt.Visible = True
                            Else
                                mListRemissOpenInCTakt.Visible = False
                            End If

                            ' Rows whose column 11 holds InsuranceSystem 200807 lose the CTakt,
                            ' reprint and status items; the other menu entries stay as they are.
                            If IkkeNullTall(.Columns(11).CellValue(row)) = 200807 Then
                                mListRemissOpenInCTakt.Visible = False
                                mListRemissOpenInCTakt.Visible = False
                                mListRemissReprint.Visible = False
                                mListRemissShowStatus.Visible = False
                            Else
                                mListRemissReprint.Visible = True
                                mListRemissShowStatus.Visible = True
                            End If

                            ' The clicked row becomes current, and its index is stored in
                            ' cmnuRightclick.Tag. Every menu handler reads the Tag to pick its
                            ' row.
                            .Bookmark = row
                            cmnuRightclick.Tag = row
                            cmnuRightclick.Show(TDBGrid, e.X, e.Y)
                        End If
                    End With
                End If
            End If
        Catch ex As Exception
            VisErr(Me, ex, "frmHenvList.TDBGrid_MouseDown")
        End Try
    End Sub

    ''' <summary>
    ''' Runs the query for the current filters and option, logging start and end of the feature.
    ''' </summary>
    Private Sub VelgPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VelgPB.Click
        PerformanceLogger.Instance.FeatureStarted("Referral statistics", "VelgPB_Click")
        On Error Resume Next
        If optOption.Item(5).Checked Then
            ' Fixed here at query time so later radio changes do not change the context menu for
            ' the rows loaded now.
            _fhpChoosen = True
        Else
            _fhpChoosen = False
        End If
        ' The KI loader rebuilds the grid, so the saved column flags are applied again after it.
        If isKIversion() Then
            HentData_KI()
            UpdateShowedColumns()
        Else
            HentData()
        End If
        ' Printing is re-enabled only when the new list has rows.
        cmdPrint.Enabled = CBool(TDBGrid.RowCount > 0)
        PerformanceLogger.Instance.FeatureEnded("VelgPB_Click")
    End Sub

    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        Dim obj As New rptTrueDBGrid
        On Error GoTo Error_Renamed
        Dim sHeader(4) As String
        Dim i As Short

        ' Absolute widths are set first because the report is given the grid as it stands.
        FixResizeGridBeforePrint()

        With obj
            .bAlignCenter = True
            .bShowPageNo = True
            .PageSettings.Margins.Top = 1
            .PageSettings.Margins.Bottom = 0.7
            WkrPrint.IniWorker(pubWID, pubCID)
            .C1.Text = WkrPrint.PrintLine_Renamed(1)
            .C2.Text = WkrPrint.PrintLine_Renamed(2)
            .C3.Text = WkrPrint.PrintLine_Renamed(3)
            .C4.Text = WkrPrint.PrintLine_Renamed(4)
            .C5.Text = WkrPrint.PrintLine_Renamed(5)
            .C6.Text = WkrPrint.PrintLine_Renamed(6)

            .Grid = TDBGrid
            .Logo.Image = WkrPrint.LogoType
            .A1.Text = LoadResString(9) & ": " & VB6.Format(Now, "Short Date")

            .D1.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
            .D2.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
            .D3.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
            .D4.Alignment = DataDynamics.ActiveReports.TextAlignment.Left

            ' sHeader uses slots 1 to 4; slot 0 is not read. Slot 1 is a fixed title and slot 2
            ' takes the business or employee line, after which i points at the next free slot for
            ' the date line. Example: provider plus date range fills slots 1, 2 and 3 and leaves i
            ' at 4. With neither business nor provider checked, the date line goes into slot 2.
            sHeader(1) = LoadResString(3453)
            i = 2
            If optBusiness.Checked Then
                sHeader(i) = LoadResString(3657) & cboBusiness.Text
                i = 3
            End If
            If optProvider.Checked Then
                sHeader(i) = LoadResString(3657) & cboEmployee.Text
                i = 3
            End If
            ' The report title is the form caption, which HentData set to the checked option's
            ' text.
            .lblHeader.Text = Me.Text
            If chkBoxRegDate.Checked Then 'Registrert fra og til...
                sHeader(i) = LoadResString(3658) & VB6.Format(cboDato0.Value, "Short Date") & LoadResString(3457) & Format(cboDato1.Value, "Short Date")
                i += 1
            End If
            ' The D lines are written only when at least one line beyond the title exists. With i
            ' still 2, D1 to D4 are left untouched.
            If i > 2 Then
                .D1.Text = sHeader(1)
                .D2.Text = sHeader(2)
                .D3.Text = sHeader(3)
                .D4.Text = sHeader(4)
            End If

            PrintUI.PrintReport(obj, PrintType.List)

        End With
        Exit Sub
Error_Renamed:
        VisErr("frmHenvList, cmdPrint_Click")
        Err.Clear()

    End Sub

    ''' <summary>
    ''' Non-KI loader. It resets the grid, builds the WHERE filter, chooses one SQL text for the
    ''' checked option and copies each record into _arrGrid by GridCons position before rebinding.
    ''' Any error jumps to the handler, which reports it through VisErr.
    ''' </summary>
    Private Sub HentData()
        On Error GoTo Error_Renamed

        Dim sSQL As String = ""
        Cursor.Current = Cursors.WaitCursor
        ' InitializeTDBGrid must run before the loop because it creates the empty _arrGrid that
        ' AppendRows extends.
        InitializeTDBGrid()

        Dim row As Integer
        Dim optOK As optCons
        ResizeTDBGrid()
        ' 239 twips is just under 16 pixels at 96 DPI.
        TDBGrid.RowHeight = VB6.TwipsToPixelsY(239)

        Dim rs As New ADODB.Recordset
        ' Row counts from -1, so the first AppendRows is written at index 0 and row + 1 at the end
        ' is the number of rows loaded.
        row = -1
        ' Each filter piece begins with AND, so every query text below must end in a WHERE clause
        ' for sWhere to attach to.
        Dim sWhere As String = ""

        If optBusiness.Checked Then
            ' A business value of 0 adds no RID condition, so entries of every business are
            ' listed.
            If cboBusiness.SelectedValue <> 0 Then
                ' The combo holds the business ActorID, but Journal.RID is compared with the
                ' license ID resolved from it.
                sWhere &= " AND Journal.RID = " & OpusGlobal.Instance.DSControlFiller.GetBusinessLicenseIDByActorID(CInt(cboBusiness.SelectedValue.ToString)).ToString()
            End If
        ElseIf optProvider.Checked Then
            ' Index 1 of cboBehClinic filters by employee only, across businesses. Index 0 also
            ' restricts to the active business's BLID. Both items carry ID 0, so only the index
            ' tells them apart.
            If cboBehClinic.SelectedIndex = 1 Then 'show fraBid's only
                If cboEmployee.SelectedValue <> 0 Then
                    sWhere &= " AND Journal.BID = " & OpusGlobal.Instance.DSControlFiller.GetEmployeeLicenseIDByEmployeeID(CInt(cboEmployee.SelectedValue.ToString)).ToString()
                End If
            Else
                ' FRA REG.BID (klinikk)
                sWhere &= " AND Journal.RID=" & OpusGlobal.Instance.ActiveBusiness.BLID.ToString
                ' FRA BID (bruker)
                If cboEmployee.SelectedValue <> 0 Then
                    sWhere &= " AND Journal.BID = " & OpusGlobal.Instance.DSControlFiller.GetEmployeeLicenseIDByEmployeeID(CInt(cboEmployee.SelectedValue.ToString)).ToString()
                End If
            End If
        End If

        If chkBoxRegDate.Checked = True Then
            ' The range runs from 00:00:01 on the start date to 23:59:59 on the end date.
            sWhere &= " AND Journal.Dato Between " & sqlDato(cboDato0.Value, False, "00:00:01") & " AND " & sqlDato(cboDato1.Value, False, "23:59:59")
        End If

        ' Select Case True picks the first checked option. With none checked, sSQL holds only the
        ' ORDER BY added below, optOK stays 0, and rs.Open fails into the error handler.
        Select Case True
            Case optOption.Item(0).Checked 'Sendte henvisninger
                ' The first half lists entries with Kode 22100 that are not hidden, plus Kode
                ' 29399, joined to the recipient customer. The second half covers Kode 29392, has
                ' no recipient and returns typed NULLs and literals in those columns, so both
                ' halves have the same column list, as UNION requires.
                sSQL = "(SELECT Journal.InsuranceSystem, Patient.CustomerNo As Code1, Employee.LastName AS FraNavn, Employee.FirstName AS FraFornavn, "
                sSQL = sSQL & "Customer.ActorType, Customer.CompanyName, Customer.LastName AS tilNavn, Customer.FirstName AS tilFornavn, Customer.Home as tlfPrivat, Henvisning.ID AS ID2, "
                sSQL = sSQL & "Journal.Dato, Journal.SubID AS SubID, Cast(Journal.tekst as varchar(8000)) as Innh1, Patient.ActorID as ID, Patient.Lastname as Navn, "
                sSQL = sSQL & "Patient.Firstname as Fornavn, Patient.AddressProtection, Journal.Kode,J2.DATO AS SUBDATO "
                sSQL = sSQL & "FROM (Journal RIGHT JOIN (((Henvisning INNER JOIN Patient ON Henvisning.PID = Patient.ActorID) "
                sSQL = sSQL & "INNER JOIN Customer ON Henvisning.SID = Customer.ActorID) "
                ' The journal is right-joined to the referral, so a referral row is kept even when
                ' no journal entry matches. The WHERE on Journal.Kode then keeps only the rows
                ' that do match.
                sSQL = sSQL & "INNER JOIN Employee ON Henvisning.BID = Employee.EmployeeLicenseID) ON Journal.RefTBID = Henvisning.ID) "
                ' J2 is the entry pointed to by SubID. Its date becomes SUBDATO, which the loop
                ' shows in column 3 when present.
                sSQL = sSQL & "LEFT JOIN JOURNAL J2 ON Journal.SUBID = J2.ID "
                sSQL = sSQL & "Where (Journal.Kode = 22100 AND Journal.Skjult = 0 OR Journal.Kode = 29399) "
                ' sWhere is added inside each parenthesised half so the filter applies to both
                ' sides of the UNION.
                sSQL = sSQL & sWhere & ") "
                sSQL = sSQL & "UNION "
                sSQL = sSQL & "(SELECT Journal.InsuranceSystem, Patient.CustomerNo As Code1, Employee.LastName AS FraNavn, Employee.FirstName AS FraFornavn, "
                sSQL = sSQL & "0 AS ActorType, '' AS CompanyName, CAST(NULL as varchar(50)) as tilNavn, CAST(NULL as varchar(50)) as tilFornavn, CAST(NULL as varchar(30)) as tlfPrivat, Henvisning.ID AS ID2, "
                sSQL = sSQL & "Journal.Dato, Journal.SubID AS SubID, Cast(Journal.tekst as varchar(8000)) as Innh1, Patient.ActorID as ID,Patient.Lastname as Navn, "
                sSQL = sSQL & "Patient.Firstname as Fornavn, Patient.AddressProtection, Journal.Kode,J2.DATO AS SUBDATO "
                sSQL = sSQL & "FROM (Journal RIGHT JOIN ((Henvisning INNER JOIN Patient ON Henvisning.PID = Patient.ActorID) "
                sSQL = sSQL & "INNER JOIN Employee ON Henvisning.BID = Employee.EmployeeLicenseID) ON Journal.RefTBID = Henvisning.ID) "
                sSQL = sSQL & "LEFT JOIN JOURNAL J2 ON Journal.SUBID = J2.ID "
                sSQL = sSQL & "Where Journal.Kode = 29392"
                sSQL = sSQL & sWhere & ")"
                optOK = optCons.coptSendtHenv
                PerformanceLogger.Instance.LogPerformance("Selected: referrals sent", "", "HentData")
            Case optOption.Item(4).Checked  'Sendte tekniker bestillinger
                ' The customer join is LEFT, so a lab order with no recipient still lists, with an
                ' empty recipient. The employee comes from Journal.BID.
                sSQL = "SELECT Journal.InsuranceSystem, Patient.CustomerNo As Code1, Employee.LastName AS FraNavn, Employee.FirstName AS FraFornavn, Customer.LastName AS tilNavn, Customer.FirstName AS tilFornavn, Customer.Home as tlfPrivat " & _
                       ", TSkjema.ID AS ID2, Journal.Dato, Journal.Tekst AS Innh1, Patient.ActorID as ID,Patient.Lastname as Navn, Patient.Firstname as Fornavn, Patient.AddressProtection, Journal.Kode " & _
                       " FROM (((TSkjema INNER JOIN Journal ON TSkjema.ID = Journal.RefTBID) " & _
                       "INNER JOIN Patient ON TSkjema.PID = Patient.ActorID) LEFT JOIN Customer  ON TSkjema.KID = Customer.ActorID) " & _
                       "INNER JOIN Employee ON Journal.BID = Employee.EmployeeLicenseID  WHERE Journal.Kode = 32100" ' Tekn.bestilling = 32100
                sSQL = sSQL & sWhere
                optOK = optCons.coptSendtTandTekn
                PerformanceLogger.Instance.LogPerformance("Selected: lab instructions sent", "", "HentData")
            Case optOption.Item(1).Checked 'Mottatte henvisninger
                ' Received referrals also select RefTBID, which the loop passes to EpikriseDato as
                ' the reference ID for the answer date.
                sSQL = "SELECT Journal.InsuranceSystem, Patient.CustomerNo AS Code1, Patient.ActorID AS ID, Patient.LastName AS Navn, Patient.FirstName AS Fornavn, Patient.AddressProtection, Journal.Kode, " & _
                    "Journal.Dato, CONVERT(nvarchar(4000), Journal.Tekst) AS Innh1, Employee.LastName AS TilNavn, Employee.FirstName AS TilFornavn, Journal.RefTBID,  NULL AS SUBDATO " & _
                    "FROM Journal " & _
                     "INNER JOIN Patient ON Journal.PID = Patient.ActorID " & _
                     "INNER JOIN Employee ON Journal.BID = Employee.EmployeeLicenseID " & _
                    "WHERE (Journal.Kode = 22150) "
                sSQL = sSQL & sWhere
                optOK = optCons.coptMotHenv
                PerformanceLogger.Instance.LogPerformance("Selected: referrals received", "", "HentData")
            Case optOption.Item(3).Checked 'Mottatte epikriser
                sSQL = "SELECT Journal.InsuranceSystem, Patient.CustomerNo As Code1,  Patient.ActorID as ID,Patient.Lastname as Navn, Patient.Firstname as Fornavn, Patient.AddressProtection, Journal.Kode,Journal.Dato, Journal.Tekst as Innh1, Employee.LastName AS TilNavn, Employee.Firstname AS TilFornavn " & _
                      " FROM (Journal INNER JOIN Patient ON Journal.PID = Patient.ActorID) INNER JOIN Employee ON Journal.BID = Employee.EmployeeLicenseID " & _
                      " Where Journal.Kode = 22850 "
                sSQL = sSQL & sWhere
                optOK = optCons.coptMotEpi
                PerformanceLogger.Instance.LogPerformance("Selected: epicrises received", "", "HentData")
            Case optOption.Item(2).Checked 'Sendte epkriser
                ' The whole Kode and CodeX condition is wrapped in one pair of parentheses, so the
                ' appended sWhere filter applies to both OR branches.
                sSQL = "SELECT Journal.InsuranceSystem, Patient.CustomerNo As Code1, Patient.ActorID as ID,Patient.Lastname as Navn, Patient.Firstname as Fornavn, Patient.AddressProtection, Journal.Kode,Journal.Dato, Journal.Tekst as Innh1, Employee.LastName AS FraNavn, Employee.Firstname AS FraFornavn " & _
                      " FROM (Journal INNER JOIN Patient ON Journal.PID = Patient.ActorID) INNER JOIN Employee ON Journal.BID = Employee.EmployeeLicenseID " & _
                      " Where (Journal.Kode in(22800, 22801, 22802, 22803, 22804, 22805, 29390, 22806) AND (Journal.CodeX IS NULL OR Journal.CodeX = 0) " & _
                      "OR (Journal.Kode in(22800) AND (Journal.CodeX = 5 OR Journal.CodeX = 6)))"
                sSQL = sSQL & sWhere
                optOK = optCons.coptSendtEpi
                PerformanceLogger.Instance.LogPerformance("Selected: epicrises sent", "", "HentData")
            Case optOption.Item(5).Checked
                ' Two sources feed one list. SEPrerequest rows cover every InsuranceSystem except
                ' 200807, and seclaimmessage rows cover 200807. They are aliased to the same names
                ' (RegDate, Status, FHP_ID, CaseNo, CTaktID), so the loop reads both alike. CTakt
                ' is a LEFT JOIN, so CTaktID and CaseID may be NULL.
                sSQL = "(SELECT Journal.InsuranceSystem, Journal.Dato, Journal.PID, Journal.kode, SEPrerequest.CaseNo, SEPrerequest.RegDate, SEPrerequest.Status, SEPrerequest.RID, "
                sSQL = sSQL & " Employee.Firstname as  BIDFornavn, Employee.LastName AS BIDNavn, Patient.CustomerNo AS Patnr, "
                sSQL = sSQL & " Patient.Firstname as Fornavn, Patient.Lastname as Navn, Patient.AddressProtection, CTakt.CTaktID, CTakt.CaseID, "
                sSQL = sSQL & " Employee.ActorID as IDArkiv, SEPrerequest.SEPrerequestID AS FHP_ID "
                sSQL = sSQL & " FROM (((Journal INNER JOIN SEPrerequest ON Journal.RefTBID = SEPrerequest.SEPrerequestID) "
                sSQL = sSQL & " LEFT JOIN CTakt ON SEPrerequest.SEPrerequestID = CTakt.FHP_ID) "
                sSQL = sSQL & " INNER JOIN Employee ON SEPrerequest.BID = Employee.EmployeeLicenseID) "
                sSQL = sSQL & " INNER JOIN Patient ON SEPrerequest.PID = Patient.ActorID Where Journal.Kode = 22301 AND InsuranceSystem <> 200807 "
                sSQL = sSQL & sWhere & ") "

                sSQL = sSQL & " union"

                ' The seclaimmessage half has no case number or CTakt link, so those fields are
                ' typed NULLs and FHP_ID is the journal's RefTBID.
                sSQL = sSQL & " (SELECT Journal.InsuranceSystem, Journal.Dato, Journal.PID, Journal.kode, CAST(NULL as int) AS CaseNo, CreatedDate AS RegDate, FKResponse AS Status, Journal.RID, "
                sSQL = sSQL & " Employee.Firstname as  BIDFornavn, Employee.LastName AS BIDNavn, Patient.CustomerNo AS Patnr, "
                sSQL = sSQL & " Patient.Firstname as Fornavn, Patient.Lastname as Navn, Patient.AddressProtection, CAST(NULL as int) AS CTaktID,CAST(NULL as varchar(50)) AS CaseID, "
                sSQL = sSQL & " Employee.ActorID as IDArkiv, Journal.RefTBID AS FHP_ID "
                sSQL = sSQL & " FROM Journal INNER JOIN seclaimmessage ON Journal.RefTBID = seclaimmessage.seclaimmessageID "
                sSQL = sSQL & " INNER JOIN Employee ON Journal.BID = Employee.EmployeeLicenseID "
                sSQL = sSQL & " INNER JOIN Patient ON Journal.PID = Patient.ActorID Where Journal.Kode = 22301 AND InsuranceSystem = 200807 "
                sSQL = sSQL & sWhere & ") "
                optOK = optCons.coptSendtFHP
                PerformanceLogger.Instance.LogPerformance("Selection: SIO reimbursements sent", "", "HentData")
            Case optOption.Item(6).Checked
                sSQL = "SELECT Journal.InsuranceSystem, Patient.CustomerNo As Code1, Patient.ActorID as ID,Patient.Lastname as Navn, Patient.Firstname as Fornavn, Patient.AddressProtection, " & _
                       "Journal.Kode,Journal.Dato, Journal.Tekst as Innh1, Employee.LastName AS TilNavn, Employee.Firstname AS TilFornavn, Journal.SubID AS SubID, J2.DATO AS SUBDATO " & _
                       "FROM (Journal INNER JOIN Patient ON Journal.PID = Patient.ActorID) INNER JOIN Employee ON Journal.BID = Employee.EmployeeLicenseID " & _
                        "LEFT JOIN JOURNAL J2 ON Journal.SUBID = J2.ID " & _
                        "Where Journal.Kode = 29370"
                sSQL = sSQL & sWhere
                optOK = optCons.coptOrthoTreatCont
                PerformanceLogger.Instance.LogPerformance("Selection: ort. treat. contract", "", "HentData")
            Case optOption.Item(7).Checked
                sSQL = "SELECT Journal.InsuranceSystem, Patient.CustomerNo As Code1,  Patient.ActorID as ID,Patient.Lastname as Navn, Patient.Firstname as Fornavn, Patient.AddressProtection, " & _
                       "Journal.Kode,Journal.Dato, Journal.Tekst as Innh1, Employee.LastName AS TilNavn, Employee.Firstname AS TilFornavn, Journal.SubID AS SubID, J2.DATO AS SUBDATO " & _
                       "FROM (Journal INNER JOIN Patient ON Journal.PID = Patient.ActorID) INNER JOIN Employee ON Journal.BID = Employee.EmployeeLicenseID " & _
                        "LEFT JOIN JOURNAL J2 ON Journal.SUBID = J2.ID " & _
                        "Where Journal.Kode = 22250"
                sSQL = sSQL & sWhere
                optOK = optCons.coptHygienist
                PerformanceLogger.Instance.LogPerformance("Selection: hygienist remittal", "", "HentData")
        End Select
        ' ORDER BY follows the last UNION half, so it sorts the whole result by journal date.
        sSQL = sSQL & " ORDER BY Journal.Dato"

        rs.CacheSize = 100
        PerformanceLogger.Instance.LogPerformance("DB select", "Start", "HentData")
        ' Forward-only and read-only: each record is read once, in order.
        rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        PerformanceLogger.Instance.LogPerformance("Display results", "Start", "HentData")
        Dim nNyCount As Integer = 0
        Do While (rs.EOF = False)
            ' DoEvents every 100 records keeps the window responsive during long reads. Other
            ' handlers of this form can run during those calls.
            If nNyCount = 100 Then
                System.Windows.Forms.Application.DoEvents()
                nNyCount = 0
            End If
            nNyCount += 1
            row = row + 1
            _arrGrid.AppendRows()
            ' Option-5 rows have their own field set; all other categories share the branch below.
            If optOK = optCons.coptSendtFHP Then
                ' cJRID gets the journal RID here, not an entry ID. mListRemissGetFHP_Click
                ' compares it with pubCID.
                _arrGrid(row, GridCons.cJRID) = CStr(rs.Fields("RID").Value) ' 1 = ID
                _arrGrid(row, GridCons.cPID) = CStr(rs.Fields("PID").Value) 'Pas.ID
                ' The date shown is the request's RegDate, not the journal date.
                _arrGrid(row, GridCons.cDato) = VB6.Format(rs.Fields("RegDate").Value, "Short date") 'Dato
                ' The meaning of the status code depends on the source. For InsuranceSystem
                ' 200807, 1 gives Godkänd and 2 Icke godkänd. For the rest, 1 is Icke godkänd, 2
                ' Godkänd and 3 Godkänd med restriktioner. Codes not listed leave the cell unset.
                If IkkeNullTall(rs.Fields("InsuranceSystem").Value) = 200807 Then
                    Select Case rs.Fields("Status").Value
                        Case 0
                            _arrGrid(row, GridCons.cepikrise) = ""
                        Case 2
                            _arrGrid(row, GridCons.cepikrise) = "Icke godkänd"
                        Case 1
                            _arrGrid(row, GridCons.cepikrise) = "Godkänd"
                    End Select
                Else
                    Select Case rs.Fields("Status").Value
                        Case 0
                            _arrGrid(row, GridCons.cepikrise) = ""
                        Case 1
                            _arrGrid(row, GridCons.cepikrise) = "Icke godkänd"
                        Case 2
                            _arrGrid(row, GridCons.cepikrise) = "Godkänd"
                        Case 3
                            _arrGrid(row, GridCons.cepikrise) = "Godkänd med restriktioner"


                    End Select
                End If

                _arrGrid(row, GridCons.cFra) = rs.Fields("BIDNavn").Value & " " & rs.Fields("BIDFornavn").Value
                _arrGrid(row, GridCons.cPasNavn) = rs.Fields("Navn").Value & " " & rs.Fields("Fornavn").Value
                _arrGrid(row, GridCons.cPasNr) = CStr(rs.Fields("Patnr").Value)
                ' For 200807 rows the text column shows the claim number. Other rows show the case
                ' number, plus CaseID when CTakt supplied a nonblank one.
                If IkkeNullTall(rs.Fields("InsuranceSystem").Value) = 200807 Then
                    _arrGrid(row, GridCons.cTekst) = "Claim: " & CStr(IkkeNull(rs.Fields("CaseNo").Value))
                ElseIf Not IsDBNull(rs.Fields("CaseID").Value) And IkkeNull(rs.Fields("CaseID").Value) <> "" Then
                    _arrGrid(row, GridCons.cTekst) = "Ärendenr: " & CStr(rs.Fields("CaseNo").Value) & "   C-takt Link ref.nr: " & rs.Fields("CaseID").Value
                Else
                    _arrGrid(row, GridCons.cTekst) = "Ärendenr: " & CStr(IkkeNull(rs.Fields("CaseNo").Value))
                End If
                ' Kept for the context menu, which hides items on 200807 rows.
                _arrGrid(row, GridCons.cInsuranceSystem) = IkkeNullTall(rs.Fields("InsuranceSystem").Value)
                ' cTil carries the request ID that the menu actions open, print or query.
                _arrGrid(row, GridCons.cTil) = CStr(IkkeNull(rs.Fields("FHP_ID").Value))
                ' ctlf holds the CTakt ID, or an empty string, and MouseDown offers the CTakt item
                ' only when it is nonblank.
                If Not IsDBNull(rs.Fields("CTaktId").Value) Then
                    _arrGrid(row, GridCons.ctlf) = CStr(rs.Fields("CTaktId").Value)
                Else
                    _arrGrid(row, GridCons.ctlf) = ""
                End If

                rs.MoveNext()
            Else
                ' cPID is the patient ActorID that the double-click uses to select the patient.
                _arrGrid(row, GridCons.cPID) = CStr(rs.Fields("ID").Value)
                ' Only options 0 and 4 store an entry ID in cJRID; the double-click needs it to
                ' open the referral or the lab order.
                If optOK = optCons.coptSendtHenv Or optOK = optCons.coptSendtTandTekn Then
                    _arrGrid(row, GridCons.cJRID) = CStr(rs.Fields("ID2").Value) ' Henvisning.ID
                End If


                '04.03.2015 - If resubmission date exist the retrieve it
                If optOK = optCons.coptSendtHenv AndAlso Not IsDBNull(rs.Fields("SUBDATO").Value) Then _
                _arrGrid(row, GridCons.cepikrise) = VB6.Format(CDate(rs.Fields("SUBDATO").Value), "Short Date")
                'Set the creator date for motHenv if the epicrises exist for the resp. pat-sup
                If optOK = optCons.coptMotHenv Then _
                _arrGrid(row, GridCons.cepikrise) = EpikriseDato(CInt(rs.Fields("ID").Value), CInt(IkkeNullTall(rs.Fields("RefTBID").Value)), CDate(rs.Fields("Dato").Value)) 'Dato

                ' For option 6, as for option 0, column 3 shows the SubID entry's date when one
                ' exists. For received referrals the cell comes from a separate EpikriseDato query
                ' per row, so long lists issue one extra query per row.
                If optOK = optCons.coptOrthoTreatCont AndAlso Not IsDBNull(rs.Fields("SUBDATO").Value) Then _
                _arrGrid(row, GridCons.cepikrise) = VB6.Format(CDate(rs.Fields("SUBDATO").Value), "Short Date")

                ' The name goes through AddressProtection.GetPatientName together with the
                ' patient's protection flag; a NULL flag is passed as 0.
                _arrGrid(row, GridCons.cPasNavn) = AddressProtection.GetPatientName( _
                    CStr(IkkeNull(rs.Fields("Navn").Value)), _
                    CStr(IkkeNull(rs.Fields("Fornavn").Value)), _
                    CByte(IkkeNullTall(rs.Fields("AddressProtection").Value)))
                _arrGrid(row, GridCons.cPasNr) = CStr(rs.Fields("Code1").Value) 'Pas.nr
                ' The sender is filled for sent referrals, lab orders and sent epicrises. The
                ' phone is filled only for the first two, whose queries select TlfPrivat.
                If optOK = optCons.coptSendtHenv Or optOK = optCons.coptSendtTandTekn Or optOK = optCons.coptSendtEpi Then
                    _arrGrid(row, GridCons.cFra) = IkkeNull(rs.Fields("FraNavn").Value) & " " & IkkeNull(rs.Fields("FraFornavn").Value)

                    If optOK <> optCons.coptSendtEpi Then
                        _arrGrid(row, GridCons.ctlf) = IkkeNull(rs.Fields("TlfPrivat").Value) 'Rec.Telefon
                    End If
                End If
                If optOK <> optCons.coptSendtEpi Then
                    Dim kundeHvorSkalIkkeVæreNavn As Boolean = False
                    ' AndAlso matters: only the option-0 query selects ActorType, so the field is
                    ' never read for other options. A clinic recipient is shown by its CompanyName
                    ' instead of a person's name.
                    If optOK = optCons.coptSendtHenv AndAlso CInt(IkkeNull(rs.Fields("ActorType").Value)) = ActorCustomerTypes.Clinic Then
                        _arrGrid(row, GridCons.cTil) = IkkeNull(rs.Fields("CompanyName").Value)
                        kundeHvorSkalIkkeVæreNavn = True
                    End If
                    ' Every other non-epicrisis row takes the recipient from tilNavn and
                    ' tilFornavn, which is the employee name for received categories.
                    If Not kundeHvorSkalIkkeVæreNavn Then _arrGrid(row, GridCons.cTil) = IkkeNull(rs.Fields("tilNavn").Value) & " " & IkkeNull(rs.Fields("tilFornavn").Value)
                    If _opusCountry = OpusCountry.Spanish AndAlso optOption.Item(7).Checked Then
                        _arrGrid(row, GridCons.cFra) = IkkeNull(rs.Fields("FraNavn").Value) & " " & IkkeNull(rs.Fields("FraFornavn").Value)
                    End If
                End If

                Dim s As String = CStr(IkkeNull(rs.Fields("Innh1").Value))
                _arrGrid(row, GridCons.cTekst) = s
                ' The journal date overwrites nothing set earlier; option-5 rows use RegDate
                ' instead.
                _arrGrid(row, GridCons.cDato) = VB6.Format(rs.Fields("Dato").Value, "Short date")

                ' Kode goes into hidden cJRKode, and the double-click passes it to HenvNy as
                ' oKode.
                _arrGrid(row, GridCons.cJRKode) = IkkeNullTall(rs.Fields("Kode").Value)

                rs.MoveNext()
            End If
        Loop
        ' Rebinding after the loop shows all rows at once.
        TDBGrid.DataSource = _arrGrid.DataTable
        ' The footer shows row + 1, the number of rows added, so an empty result gives 0.
        TDBGrid.Columns(GridCons.cDato).FooterText = LoadResString(3659) & CStr(row + 1)

        txtRemittansCount.Text = CStr(rs.RecordCount)
        rs.Close()

        rs = Nothing

        ' The form title and the grid caption take the text of the checked option. Indexes 0 to 7
        ' cover every option.
        Dim i As Short = 0
        Do
            If optOption.Item(i).Checked Then
                Me.Text = optOption.Item(i).Text.ToString
                TDBGrid.Text = optOption.Item(i).Text.ToString
            End If
            i = i + 1
        Loop Until i > 7
        ' Rebind(True) reloads the rows from the new table.
        TDBGrid.Rebind(True)
        TDBGrid.Refresh()
        Cursor.Current = Cursors.Default


        PerformanceLogger.Instance.LogPerformance("Display result", "End", "HentData")
        Exit Sub
Error_Renamed:

        VisErr("frmHenvList, HentData")
        Err.Clear()

    End Sub

    ''' <summary>
    ''' KI loader with the same filters and categories as HentData. Each query also left-joins
    ''' lnkKlinikPasient on clinic and patient, plus up to three BehandlingsGruppe names, which fill
    ''' columns 12 to 17. It yields to the message loop after every record, and it builds patient
    ''' names without AddressProtection.
    ''' </summary>
    Private Sub HentData_KI()  '-- frmHenvList listen av henvisninger  (KI)
        On Error GoTo Error_Renamed

        Dim sSQL As String = ""
        Cursor.Current = Cursors.WaitCursor
        InitializeTDBGrid()

        Dim row As Integer
        Dim optOK As optCons
        ResizeTDBGrid()
        TDBGrid.RowHeight = VB6.TwipsToPixelsY(239)

        Dim rs As New ADODB.Recordset
        row = -1
        Dim sWhere As String = ""

        ' clinicID and fraBid hold the resolved IDs as text for the filter pieces.
        Dim clinicID As String = ""
        Dim fraBid As String = ""

        If optBusiness.Checked Then
            If cboBusiness.SelectedValue <> 0 Then
                clinicID = OpusGlobal.Instance.DSControlFiller.GetBusinessLicenseIDByActorID(CInt(cboBusiness.SelectedValue.ToString)).ToString()
                sWhere &= " AND Journal.RID = " + clinicID
            End If
        ElseIf optProvider.Checked Then
            If cboBehClinic.SelectedIndex = 1 Then 'show fraBid's only
                If cboEmployee.SelectedValue <> 0 Then
                    fraBid = OpusGlobal.Instance.DSControlFiller.GetEmployeeLicenseIDByEmployeeID(CInt(cboEmployee.SelectedValue.ToString)).ToString()
                    sWhere &= " AND Journal.BID = " + fraBid
                End If
            Else ' FRA REG.BID (klinikk) ' FRA BID (bruker)
                ' Without the employee-only choice, the list is always limited to the active
                ' business's BLID.
                clinicID = OpusGlobal.Instance.ActiveBusiness.BLID.ToString
                sWhere &= " AND Journal.RID = " + clinicID
                If cboEmployee.SelectedValue <> 0 Then
                    fraBid = OpusGlobal.Instance.DSControlFiller.GetEmployeeLicenseIDByEmployeeID(CInt(cboEmployee.SelectedValue.ToString)).ToString()
                    sWhere &= " AND Journal.BID = " + fraBid
                End If
            End If
        End If

        If chkBoxRegDate.Checked = True Then
            sWhere &= " AND Journal.Dato Between " & sqlDato(cboDato0.Value, False, "00:00:01") & " AND " & sqlDato(cboDato1.Value, False, "23:59:59")
        End If

        Select Case True
            Case optOption.Item(0).Checked 'Sendte henvisninger
                sSQL = "(SELECT Journal.InsuranceSystem, Patient.CustomerNo As Code1, Employee.LastName AS FraNavn, Employee.FirstName AS FraFornavn, "
                sSQL = sSQL & "Customer.LastName AS tilNavn, Customer.FirstName AS tilFornavn, Customer.Home as tlfPrivat, Henvisning.ID AS ID2, "
                sSQL = sSQL & "Journal.Dato, Journal.SubID AS SubID, Cast(Journal.tekst as varchar(8000)) as Innh1, Patient.ActorID as ID, Patient.Lastname as Navn, "
                sSQL = sSQL & "Patient.Firstname as Fornavn , Journal.Kode,J2.DATO AS SUBDATO, "
                sSQL = sSQL & "LKP.Status as SokStatus, HGrp.BehGrpNavn as HGrpNamn, UGrp.BehGrpNavn as UGrpNamn, UGrp2.BehGrpNavn as UGrp2Namn, LKP.QueueDate, LKP.StatusFreeText "
                sSQL = sSQL & "FROM (Journal RIGHT JOIN (((Henvisning INNER JOIN Patient ON Henvisning.PID = Patient.ActorID) "
                sSQL = sSQL & "INNER JOIN Customer ON Henvisning.SID = Customer.ActorID) "
                sSQL = sSQL & "INNER JOIN Employee ON Henvisning.BID = Employee.EmployeeLicenseID) ON Journal.RefTBID = Henvisning.ID) "
                sSQL = sSQL & "LEFT JOIN JOURNAL J2 ON Journal.SUBID = J2.ID "

                ' LEFT joins keep entries whose patient has no lnkKlinikPasient row for this
                ' clinic. The status, group, queue date and free text then come back NULL.
                sSQL = sSQL & "left outer join lnkKlinikPasient LKP ON Journal.RID = LKP.KID AND Patient.ActorID = LKP.PID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe HGrp "
                sSQL = sSQL & "  ON LKP.HGrp = HGrp.BehGrpID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe UGrp "
                sSQL = sSQL & "  ON LKP.UGrp = UGrp.BehGrpID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe UGrp2 "
                sSQL = sSQL & "  ON LKP.UGrp2 = UGrp2.BehGrpID "

                ' Same code selection as HentData; the added joins change only the columns, not
                ' which entries qualify.
                sSQL = sSQL & "Where (Journal.Kode = 22100 AND Journal.Skjult = 0 OR Journal.Kode = 29399) "
                sSQL = sSQL & sWhere & ") "
                sSQL = sSQL & "UNION "
                sSQL = sSQL & "(SELECT Journal.InsuranceSystem, Patient.CustomerNo As Code1, Employee.LastName AS FraNavn, Employee.FirstName AS FraFornavn, "
                sSQL = sSQL & "CAST(NULL as varchar(50)) as tilNavn, CAST(NULL as varchar(50)) as tilFornavn, CAST(NULL as varchar(30)) as tlfPrivat, Henvisning.ID AS ID2, "
                sSQL = sSQL & "Journal.Dato, Journal.SubID AS SubID, Cast(Journal.tekst as varchar(8000)) as Innh1, Patient.ActorID as ID,Patient.Lastname as Navn, "
                sSQL = sSQL & "Patient.Firstname as Fornavn , Journal.Kode,J2.DATO AS SUBDATO, "
                sSQL = sSQL & "LKP.Status as SokStatus, HGrp.BehGrpNavn as HGrpNamn, UGrp.BehGrpNavn as UGrpNamn, UGrp2.BehGrpNavn as UGrp2Namn, LKP.QueueDate, LKP.StatusFreeText "

                sSQL = sSQL & "FROM (Journal RIGHT JOIN ((Henvisning INNER JOIN Patient ON Henvisning.PID = Patient.ActorID) "
                sSQL = sSQL & "INNER JOIN Employee ON Henvisning.BID = Employee.EmployeeLicenseID) ON Journal.RefTBID = Henvisning.ID) "
                sSQL = sSQL & "LEFT JOIN JOURNAL J2 ON Journal.SUBID = J2.ID "

                sSQL = sSQL & "left outer join lnkKlinikPasient LKP ON Journal.RID = LKP.KID AND Patient.ActorID = LKP.PID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe HGrp "
                sSQL = sSQL & "  ON LKP.HGrp = HGrp.BehGrpID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe UGrp "
                sSQL = sSQL & "  ON LKP.UGrp = UGrp.BehGrpID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe UGrp2 "
                sSQL = sSQL & "  ON LKP.UGrp2 = UGrp2.BehGrpID "

                sSQL = sSQL & "Where Journal.Kode = 29392"
                sSQL = sSQL & sWhere & ")"
                optOK = optCons.coptSendtHenv
            Case optOption.Item(4).Checked  'Sendte tekniker bestillinger
                ' Unlike HentData, this lab-order query appends the KI joins after the employee
                ' join, and they still hang off Journal.RID and the patient.
                sSQL = "SELECT Journal.InsuranceSystem, Patient.CustomerNo As Code1, Employee.LastName AS FraNavn, Employee.FirstName AS FraFornavn, Customer.LastName AS tilNavn, Customer.FirstName AS tilFornavn, Customer.Home as tlfPrivat , TSkjema.ID AS ID2, Journal.Dato, Journal.Tekst AS Innh1, Patient.ActorID as ID,Patient.Lastname as Navn, Patient.Firstname as Fornavn, Journal.Kode, "
                sSQL = sSQL & "LKP.Status as SokStatus, HGrp.BehGrpNavn as HGrpNamn, UGrp.BehGrpNavn as UGrpNamn, UGrp2.BehGrpNavn as UGrp2Namn, LKP.QueueDate, LKP.StatusFreeText "
                sSQL = sSQL & " FROM (((TSkjema INNER JOIN Journal ON TSkjema.ID = Journal.RefTBID) INNER JOIN Patient ON TSkjema.PID = Patient.ActorID) LEFT JOIN Customer  ON TSkjema.KID = Customer.ActorID) INNER JOIN Employee ON Journal.BID = Employee.EmployeeLicenseID "
                sSQL = sSQL & "left outer join lnkKlinikPasient LKP ON Journal.RID = LKP.KID AND Patient.ActorID = LKP.PID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe HGrp "
                sSQL = sSQL & "  ON LKP.HGrp = HGrp.BehGrpID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe UGrp "
                sSQL = sSQL & "  ON LKP.UGrp = UGrp.BehGrpID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe UGrp2 "
                sSQL = sSQL & "  ON LKP.UGrp2 = UGrp2.BehGrpID "
                sSQL = sSQL & " WHERE Journal.Kode = 32100" ' Tekn.bestilling = 32100
                sSQL = sSQL & sWhere
                optOK = optCons.coptSendtTandTekn
            Case optOption.Item(1).Checked 'Mottatte henvisninger
                sSQL = "SELECT Journal.InsuranceSystem, Patient.CustomerNo AS Code1, Patient.ActorID AS ID, Patient.LastName AS Navn, Patient.FirstName AS Fornavn, Journal.Kode, "
                sSQL = sSQL & "Journal.Dato, CONVERT(nvarchar(4000), Journal.Tekst) AS Innh1, Employee.LastName AS TilNavn, Employee.FirstName AS TilFornavn, Journal.RefTBID,  NULL AS SUBDATO, "
                sSQL = sSQL & "LKP.Status as SokStatus, HGrp.BehGrpNavn as HGrpNamn, UGrp.BehGrpNavn as UGrpNamn, UGrp2.BehGrpNavn as UGrp2Namn, LKP.QueueDate, LKP.StatusFreeText "
                sSQL = sSQL & "FROM Journal INNER JOIN "
                sSQL = sSQL & "Patient ON Journal.PID = Patient.ActorID INNER JOIN "
                sSQL = sSQL & "Employee ON Journal.BID = Employee.EmployeeLicenseID "
                sSQL = sSQL & "left outer join lnkKlinikPasient LKP ON Journal.RID = LKP.KID AND Patient.ActorID = LKP.PID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe HGrp "
                sSQL = sSQL & "  ON LKP.HGrp = HGrp.BehGrpID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe UGrp "
                sSQL = sSQL & "  ON LKP.UGrp = UGrp.BehGrpID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe UGrp2 "
                sSQL = sSQL & "  ON LKP.UGrp2 = UGrp2.BehGrpID "
                sSQL = sSQL & "WHERE (Journal.Kode = 22150) "
                sSQL = sSQL & sWhere
                optOK = optCons.coptMotHenv
            Case optOption.Item(3).Checked 'Mottatte epikriser
                sSQL = "SELECT Journal.InsuranceSystem, Patient.CustomerNo As Code1,  Patient.ActorID as ID,Patient.Lastname as Navn, Patient.Firstname as Fornavn, Journal.Kode,Journal.Dato, Journal.Tekst as Innh1, Employee.LastName AS TilNavn, Employee.Firstname AS TilFornavn, "
                sSQL = sSQL & "LKP.Status as SokStatus, HGrp.BehGrpNavn as HGrpNamn, UGrp.BehGrpNavn as UGrpNamn, UGrp2.BehGrpNavn as UGrp2Namn, LKP.QueueDate, LKP.StatusFreeText "
                sSQL = sSQL & " FROM (Journal INNER JOIN Patient ON Journal.PID = Patient.ActorID) INNER JOIN Employee ON Journal.BID = Employee.EmployeeLicenseID "
                sSQL = sSQL & "left outer join lnkKlinikPasient LKP ON Journal.RID = LKP.KID AND Patient.ActorID = LKP.PID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe HGrp "
                sSQL = sSQL & "  ON LKP.HGrp = HGrp.BehGrpID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe UGrp "
                sSQL = sSQL & "  ON LKP.UGrp = UGrp.BehGrpID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe UGrp2 "
                sSQL = sSQL & "  ON LKP.UGrp2 = UGrp2.BehGrpID "
                sSQL = sSQL & " Where Journal.Kode = 22850 "
                sSQL = sSQL & sWhere
                optOK = optCons.coptMotEpi
            Case optOption.Item(2).Checked 'Sendte epkriser
                sSQL = "SELECT Journal.InsuranceSystem, Patient.CustomerNo As Code1, Patient.ActorID as ID,Patient.Lastname as Navn, Patient.Firstname as Fornavn, Journal.Kode,Journal.Dato, Journal.Tekst as Innh1, Employee.LastName AS FraNavn, Employee.Firstname AS FraFornavn, "
                sSQL = sSQL & "LKP.Status as SokStatus, HGrp.BehGrpNavn as HGrpNamn, UGrp.BehGrpNavn as UGrpNamn, UGrp2.BehGrpNavn as UGrp2Namn, LKP.QueueDate, LKP.StatusFreeText "
                sSQL = sSQL & " FROM (Journal INNER JOIN Patient ON Journal.PID = Patient.ActorID) INNER JOIN Employee ON Journal.BID = Employee.EmployeeLicenseID "
                sSQL = sSQL & "left outer join lnkKlinikPasient LKP ON Journal.RID = LKP.KID AND Patient.ActorID = LKP.PID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe HGrp "
                sSQL = sSQL & "  ON LKP.HGrp = HGrp.BehGrpID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe UGrp "
                sSQL = sSQL & "  ON LKP.UGrp = UGrp.BehGrpID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe UGrp2 "
                sSQL = sSQL & "  ON LKP.UGrp2 = UGrp2.BehGrpID "
                sSQL = sSQL & " Where (Journal.Kode in(22800, 22801, 22802, 22803, 22804, 22805, 29390, 22806) AND (Journal.CodeX IS NULL OR Journal.CodeX = 0) OR (Journal.Kode in(22800) AND (Journal.CodeX = 5 OR Journal.CodeX = 6)))"
                sSQL = sSQL & sWhere
                optOK = optCons.coptSendtEpi
            Case optOption.Item(5).Checked
                ' The option-5 halves carry the same KI columns in the same order, so the UNION
                ' stays aligned.
                sSQL = "(SELECT Journal.InsuranceSystem, Journal.Dato, Journal.PID, Journal.kode, SEPrerequest.CaseNo, SEPrerequest.RegDate, SEPrerequest.Status, SEPrerequest.RID, "
                sSQL = sSQL & " Employee.Firstname as  BIDFornavn, Employee.LastName AS BIDNavn, Patient.CustomerNo AS Patnr, "
                sSQL = sSQL & " Patient.Firstname as Fornavn, Patient.Lastname as Navn, CTakt.CTaktID, CTakt.CaseID, "
                sSQL = sSQL & " Employee.ActorID as IDArkiv, SEPrerequest.SEPrerequestID AS FHP_ID, "
                sSQL = sSQL & "LKP.Status as SokStatus, HGrp.BehGrpNavn as HGrpNamn, UGrp.BehGrpNavn as UGrpNamn, UGrp2.BehGrpNavn as UGrp2Namn, LKP.QueueDate, LKP.StatusFreeText "
                sSQL = sSQL & " FROM (((Journal INNER JOIN SEPrerequest ON Journal.RefTBID = SEPrerequest.SEPrerequestID) "
                sSQL = sSQL & " LEFT JOIN CTakt ON SEPrerequest.SEPrerequestID = CTakt.FHP_ID) "
                sSQL = sSQL & " INNER JOIN Employee ON SEPrerequest.BID = Employee.EmployeeLicenseID) "
                sSQL = sSQL & " INNER JOIN Patient ON SEPrerequest.PID = Patient.ActorID "

                sSQL = sSQL & "left outer join lnkKlinikPasient LKP ON Journal.RID = LKP.KID AND Patient.ActorID = LKP.PID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe HGrp "
                sSQL = sSQL & "  ON LKP.HGrp = HGrp.BehGrpID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe UGrp "
                sSQL = sSQL & "  ON LKP.UGrp = UGrp.BehGrpID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe UGrp2 "
                sSQL = sSQL & "  ON LKP.UGrp2 = UGrp2.BehGrpID "

                sSQL = sSQL & " Where Journal.Kode = 22301 AND InsuranceSystem <> 200807 "
                sSQL = sSQL & sWhere & ") "

                sSQL = sSQL & " union"

                sSQL = sSQL & " (SELECT Journal.InsuranceSystem, Journal.Dato, Journal.PID, Journal.kode, CAST(NULL as int) AS CaseNo, CreatedDate AS RegDate, FKResponse AS Status, Journal.RID, "
                sSQL = sSQL & " Employee.Firstname as  BIDFornavn, Employee.LastName AS BIDNavn, Patient.CustomerNo AS Patnr, "
                sSQL = sSQL & " Patient.Firstname as Fornavn, Patient.Lastname as Navn, CAST(NULL as int) AS CTaktID,CAST(NULL as varchar(50)) AS CaseID, "
                sSQL = sSQL & " Employee.ActorID as IDArkiv, Journal.RefTBID AS FHP_ID, "
                sSQL = sSQL & "LKP.Status as SokStatus, HGrp.BehGrpNavn as HGrpNamn, UGrp.BehGrpNavn as UGrpNamn, UGrp2.BehGrpNavn as UGrp2Namn, LKP.QueueDate, LKP.StatusFreeText "
                sSQL = sSQL & " FROM Journal INNER JOIN seclaimmessage ON Journal.RefTBID = seclaimmessage.seclaimmessageID "
                sSQL = sSQL & " INNER JOIN Employee ON Journal.BID = Employee.EmployeeLicenseID "
                sSQL = sSQL & " INNER JOIN Patient ON Journal.PID = Patient.ActorID "

                sSQL = sSQL & "left outer join lnkKlinikPasient LKP ON Journal.RID = LKP.KID AND Patient.ActorID = LKP.PID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe HGrp "
                sSQL = sSQL & "  ON LKP.HGrp = HGrp.BehGrpID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe UGrp "
                sSQL = sSQL & "  ON LKP.UGrp = UGrp.BehGrpID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe UGrp2 "
                sSQL = sSQL & "  ON LKP.UGrp2 = UGrp2.BehGrpID "

                sSQL = sSQL & " Where Journal.Kode = 22301 AND InsuranceSystem = 200807 "
                sSQL = sSQL & sWhere & ") "
                optOK = optCons.coptSendtFHP
            Case optOption.Item(6).Checked
                sSQL = "SELECT Journal.InsuranceSystem, Patient.CustomerNo As Code1,  Patient.ActorID as ID,Patient.Lastname as Navn, Patient.Firstname as Fornavn, Journal.Kode,Journal.Dato, Journal.Tekst as Innh1, Employee.LastName AS TilNavn, Employee.Firstname AS TilFornavn, Journal.SubID AS SubID, J2.DATO AS SUBDATO, "
                sSQL = sSQL & "LKP.Status as SokStatus, HGrp.BehGrpNavn as HGrpNamn, UGrp.BehGrpNavn as UGrpNamn, UGrp2.BehGrpNavn as UGrp2Namn, LKP.QueueDate, LKP.StatusFreeText "
                sSQL = sSQL & " FROM (Journal INNER JOIN Patient ON Journal.PID = Patient.ActorID) INNER JOIN Employee ON Journal.BID = Employee.EmployeeLicenseID LEFT JOIN JOURNAL J2 ON Journal.SUBID = J2.ID "
                sSQL = sSQL & "left outer join lnkKlinikPasient LKP ON Journal.RID = LKP.KID AND Patient.ActorID = LKP.PID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe HGrp "
                sSQL = sSQL & "  ON LKP.HGrp = HGrp.BehGrpID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe UGrp "
                sSQL = sSQL & "  ON LKP.UGrp = UGrp.BehGrpID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe UGrp2 "
                sSQL = sSQL & "  ON LKP.UGrp2 = UGrp2.BehGrpID "
                sSQL = sSQL & " Where Journal.Kode = 29370"
                sSQL = sSQL & sWhere
                optOK = optCons.coptOrthoTreatCont
            Case optOption.Item(7).Checked
                sSQL = "SELECT Journal.InsuranceSystem, Patient.CustomerNo As Code1, Patient.ActorID as ID,Patient.Lastname as Navn, Patient.Firstname as Fornavn, Journal.Kode,Journal.Dato, Journal.Tekst as Innh1, Employee.LastName AS TilNavn, Employee.Firstname AS TilFornavn, Journal.SubID AS SubID, J2.DATO AS SUBDATO, "
                sSQL = sSQL & "LKP.Status as SokStatus, HGrp.BehGrpNavn as HGrpNamn, UGrp.BehGrpNavn as UGrpNamn, UGrp2.BehGrpNavn as UGrp2Namn, LKP.QueueDate, LKP.StatusFreeText "
                sSQL = sSQL & " FROM (Journal INNER JOIN Patient ON Journal.PID = Patient.ActorID) INNER JOIN Employee ON Journal.BID = Employee.EmployeeLicenseID LEFT JOIN JOURNAL J2 ON Journal.SUBID = J2.ID "
                sSQL = sSQL & "left outer join lnkKlinikPasient LKP ON Journal.RID = LKP.KID AND Patient.ActorID = LKP.PID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe HGrp "
                sSQL = sSQL & "  ON LKP.HGrp = HGrp.BehGrpID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe UGrp "
                sSQL = sSQL & "  ON LKP.UGrp = UGrp.BehGrpID "
                sSQL = sSQL & "LEFT OUTER JOIN BehandlingsGruppe UGrp2 "
                sSQL = sSQL & "  ON LKP.UGrp2 = UGrp2.BehGrpID "
                sSQL = sSQL & " Where Journal.Kode = 22250"
                sSQL = sSQL & sWhere
                optOK = optCons.coptHygienist
        End Select
        ' Sorts the full result by journal date, as in HentData.
        sSQL = sSQL & " ORDER BY Journal.Dato"

        rs.CacheSize = 100
        rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Do While (rs.EOF = False)
            ' DoEvents runs for every record here, not once per 100 as in HentData.
            System.Windows.Forms.Application.DoEvents()
            row = row + 1
            _arrGrid.AppendRows()
            ' This option-5 branch matches HentData's and leaves columns 12 to 17 unset.
            If optOK = optCons.coptSendtFHP Then
                _arrGrid(row, GridCons.cJRID) = CStr(rs.Fields("RID").Value) ' 1 = ID
                _arrGrid(row, GridCons.cPID) = CStr(rs.Fields("PID").Value) 'Pas.ID
                _arrGrid(row, GridCons.cDato) = VB6.Format(rs.Fields("RegDate").Value, "Short date") 'Dato
                If IkkeNullTall(rs.Fields("InsuranceSystem").Value) = 200807 Then
                    Select Case rs.Fields("Status").Value
                        Case 0
                            _arrGrid(row, GridCons.cepikrise) = ""
                        Case 2
                            _arrGrid(row, GridCons.cepikrise) = "Icke godkänd"
                        Case 1
                            _arrGrid(row, GridCons.cepikrise) = "Godkänd"
                    End Select
                Else
                    Select Case rs.Fields("Status").Value
                        Case 0
                            _arrGrid(row, GridCons.cepikrise) = ""
                        Case 1
                            _arrGrid(row, GridCons.cepikrise) = "Icke godkänd"
                        Case 2
                            _arrGrid(row, GridCons.cepikrise) = "Godkänd"
                        Case 3
                            _arrGrid(row, GridCons.cepikrise) = "Godkänd med restriktioner"


                    End Select
                End If

                _arrGrid(row, GridCons.cFra) = rs.Fields("BIDNavn").Value & " " & rs.Fields("BIDFornavn").Value
                _arrGrid(row, GridCons.cPasNavn) = rs.Fields("Navn").Value & " " & rs.Fields("Fornavn").Value
                _arrGrid(row, GridCons.cPasNr) = CStr(rs.Fields("Patnr").Value)
                If IkkeNullTall(rs.Fields("InsuranceSystem").Value) = 200807 Then
                    _arrGrid(row, GridCons.cTekst) = "Claim: " & CStr(IkkeNull(rs.Fields("CaseNo").Value))
                ElseIf Not IsDBNull(rs.Fields("CaseID").Value) And IkkeNull(rs.Fields("CaseID").Value) <> "" Then
                    _arrGrid(row, GridCons.cTekst) = "Ärendenr: " & CStr(rs.Fields("CaseNo").Value) & "   C-takt Link ref.nr: " & rs.Fields("CaseID").Value
                Else
                    _arrGrid(row, GridCons.cTekst) = "Ärendenr: " & CStr(IkkeNull(rs.Fields("CaseNo").Value))
                End If
                _arrGrid(row, GridCons.cInsuranceSystem) = IkkeNullTall(rs.Fields("InsuranceSystem").Value)
                _arrGrid(row, GridCons.cTil) = CStr(IkkeNull(rs.Fields("FHP_ID").Value))
                If Not IsDBNull(rs.Fields("CTaktId").Value) Then
                    _arrGrid(row, GridCons.ctlf) = CStr(rs.Fields("CTaktId").Value)
                Else
                    _arrGrid(row, GridCons.ctlf) = ""
                End If

                rs.MoveNext()
            Else
                _arrGrid(row, GridCons.cPID) = CStr(rs.Fields("ID").Value)
                If optOK = optCons.coptSendtHenv Or optOK = optCons.coptSendtTandTekn Then
                    _arrGrid(row, GridCons.cJRID) = CStr(rs.Fields("ID2").Value) ' Henvisning.ID
                End If


                '04.03.2015 - If resubmission date exist the retrieve it
                If optOK = optCons.coptSendtHenv AndAlso Not IsDBNull(rs.Fields("SUBDATO").Value) Then _
                _arrGrid(row, GridCons.cepikrise) = VB6.Format(CDate(rs.Fields("SUBDATO").Value), "Short Date")
                'Set the creator date for motHenv if the epicrises exist for the resp. pat-sup
                If optOK = optCons.coptMotHenv Then _
                _arrGrid(row, GridCons.cepikrise) = EpikriseDato(CInt(rs.Fields("ID").Value), CInt(IkkeNullTall(rs.Fields("RefTBID").Value)), CDate(rs.Fields("Dato").Value)) 'Dato

                If optOK = optCons.coptOrthoTreatCont AndAlso Not IsDBNull(rs.Fields("SUBDATO").Value) Then _
                _arrGrid(row, GridCons.cepikrise) = VB6.Format(CDate(rs.Fields("SUBDATO").Value), "Short Date")

                ' Names are joined directly here; the KI queries do not select AddressProtection.
                _arrGrid(row, GridCons.cPasNavn) = IkkeNull(rs.Fields("Navn").Value) & " " & IkkeNull(rs.Fields("Fornavn").Value)
                _arrGrid(row, GridCons.cPasNr) = CStr(rs.Fields("Code1").Value) 'Pas.nr
                If optOK = optCons.coptSendtHenv Or optOK = optCons.coptSendtTandTekn Or optOK = optCons.coptSendtEpi Then
                    _arrGrid(row, GridCons.cFra) = IkkeNull(rs.Fields("FraNavn").Value) & " " & IkkeNull(rs.Fields("FraFornavn").Value)
                    ' The phone again applies to sent referrals and lab orders only.
                    If optOK <> optCons.coptSendtEpi Then _arrGrid(row, GridCons.ctlf) = IkkeNull(rs.Fields("TlfPrivat").Value) 'Rec.Telefon
                End If
                If optOK <> optCons.coptSendtEpi Then
                    ' Option-0 clinic recipients are shown by person name here, since the KI query
                    ' does not select ActorType or CompanyName.
                    _arrGrid(row, GridCons.cTil) = IkkeNull(rs.Fields("tilNavn").Value) & " " & IkkeNull(rs.Fields("tilFornavn").Value)
                End If

                Dim s As String = CStr(IkkeNull(rs.Fields("Innh1").Value))
                _arrGrid(row, GridCons.cTekst) = s
                _arrGrid(row, GridCons.cDato) = VB6.Format(rs.Fields("Dato").Value, "Short date")

                _arrGrid(row, GridCons.cJRKode) = IkkeNullTall(rs.Fields("Kode").Value)

                ' SokStatus becomes text through IkkeNullInteger and PStatusNumToTxt. QueueDate
                ' goes through PDateAsTxt, which gives an empty string for NULL.
                _arrGrid(row, GridCons.cStatus) = PStatusNumToTxt(CShort(IkkeNullInteger(rs.Fields("SokStatus").Value)))
                _arrGrid(row, GridCons.cMainGroup) = IkkeNull(rs.Fields("HGrpNamn").Value)
                _arrGrid(row, GridCons.cSubGroup1) = IkkeNull(rs.Fields("UGrpNamn").Value)
                _arrGrid(row, GridCons.cSubGroup2) = IkkeNull(rs.Fields("UGrp2Namn").Value)
                _arrGrid(row, GridCons.cFreeText) = IkkeNull(rs.Fields("StatusFreeText").Value)
                _arrGrid(row, GridCons.cQueueDate) = PDateAsTxt(rs.Fields("QueueDate").Value)

                rs.MoveNext()
            End If
        Loop
        ' From here on the method repeats HentData's rebind, footer, count and caption steps.
        TDBGrid.DataSource = _arrGrid.DataTable
        TDBGrid.Columns(GridCons.cDato).FooterText = LoadResString(3659) & CStr(row + 1)

        txtRemittansCount.Text = CStr(rs.RecordCount)
        rs.Close()

        rs = Nothing

        Dim i As Short = 0
        Do
            If optOption.Item(i).Checked Then
                Me.Text = optOption.Item(i).Text.ToString
                TDBGrid.Text = optOption.Item(i).Text.ToString
            End If
            i = i + 1
        Loop Until i > 7
        TDBGrid.Rebind(True)
        TDBGrid.Refresh()
        Cursor.Current = Cursors.Default
        Exit Sub
Error_Renamed:

        VisErr("frmHenvList, HentData")
        Err.Clear()

    End Sub
    ''' <summary>
    ''' Returns the short date of the first epicrisis entry for patient _PID and reference _SID
    ''' dated on or after _dato, or an empty string when there is none. Kode 22801 is looked up
    ''' through rptEndo and the other listed codes through Perio.
    ''' </summary>
    Private Function EpikriseDato(ByVal _PID As Integer, ByVal _SID As Integer, ByVal _dato As Date) As String
        'regelen er epikrisedato >= henvisning dato
        'der fant vi forste epikrise dato
        Dim NyDato As String = ""

        'HER ER DET KUN SOK PA KOSTBEH OG TANNBEH
        Dim nsql As String = ""
        Dim rsEpi As ADODB.Recordset
        nsql = "SELECT        TOP (1) Journal.Dato "
        nsql = nsql & "FROM            Journal INNER JOIN "
        nsql = nsql & "                         rptEndo ON Journal.RefTBID = rptEndo.ID "
        ' Both halves filter on the same patient, reference ID and lower date bound, and each
        ' contributes at most one row.
        nsql = nsql & "WHERE        Journal.Kode IN (22801) AND Journal.Dato >= " & sqlDato(_dato, False, "") & " AND rptEndo.PID = " & CStr(_PID) & " AND rptEndo.SID = " & CStr(_SID) & " "
        nsql = nsql & "UNION "
        nsql = nsql & "SELECT        TOP (1) Journal.Dato "
        nsql = nsql & "FROM            Journal INNER JOIN "
        nsql = nsql & "                         Perio ON Journal.RefTBID = Perio.ID "
        nsql = nsql & "WHERE        Journal.Kode IN (22800, 22802, 22803, 22804, 22805, 22806, 29390) AND Journal.Dato >= " & sqlDato(_dato, False, "") & " AND Perio.PID = " & CStr(_PID) & " AND Perio.SID = " & CStr(_SID) & " "
        ' ORDER BY after the UNION puts the earlier of the two candidate dates in the first row,
        ' which is the only one read.
        nsql = nsql & "ORDER BY Journal.Dato"

        rsEpi = New ADODB.Recordset
        rsEpi.Open(nsql, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rsEpi.EOF Then
            ' A non-date value gives the same empty result as no match.
            If IsDate(rsEpi.Fields("Dato").Value) Then
                NyDato = VB6.Format(rsEpi.Fields("Dato").Value, "Short Date")
            Else
                NyDato = ""
            End If
        Else
            NyDato = ""
        End If

        Return NyDato
    End Function
    ''' <summary>
    ''' Sets captions from resources. Options 2 and 3 use KI-specific texts, and option 5 keeps the
    ''' text from the form design.
    ''' </summary>
    Private Sub Translate()
        On Error Resume Next
        ' The form starts with the same caption as optOption(0); the loaders later replace it with
        ' the checked option's text.
        Me.Text = LoadResString(3664)
        chkBoxRegDate.Text = LoadResString(3656)
        optOption.Item(4).Text = LoadResString(3660)
        If isKIversion() Then
            optOption.Item(3).Text = ProjectResources.frmHenvListMottatteEpikriserUniversity
            optOption.Item(2).Text = ProjectResources.frmHenvListSendteEpikriserUniversity
        Else
            optOption.Item(3).Text = LoadResString(3661)
            optOption.Item(2).Text = LoadResString(3662)
        End If
        optOption.Item(1).Text = LoadResString(3663)
        optOption.Item(0).Text = LoadResString(3664)
        VelgPB.Text = LoadResString(5)
        AvbrytPB.Text = LoadResString(4)
        optBusiness.Text = LoadResString(5193) & ":"
        optProvider.Text = LoadResString(1266)
        lblCount.Text = LoadResString("frmHenvList_lblCount_Text")
        optOption.Item(6).Text = ProjectResources.frmHenvList_optOption6_Text
        optOption.Item(7).Text = ProjectResources.frmHenvList_rbHygienistRemittal
    End Sub
    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        ' Exports the grid as currently shown, in its current row order.
        TDBExportExcel(Me.TDBGrid)
    End Sub
    ''' <summary>
    ''' Opens CTakt for the request ID stored in cTil of the right-clicked row. A blank cell makes
    ''' CInt throw, which is reported through VisErr.
    ''' </summary>
    Private Sub mListRemissOpenInCTakt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mListRemissOpenInCTakt.Click
        Try

            modCtakt.OpenCTaktWithFHPCase(CInt(IkkeNullTall(CInt(TDBGrid(CType(cmnuRightclick.Tag, Integer), GridCons.cTil)))))

        Catch ex As Exception
            VisErr(Me, ex, "frmHenvList.mListRemissOpenInCTakt_Click")
        End Try
    End Sub
    Private Sub mListRemissShowStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mListRemissShowStatus.Click
        Try

            Dim aFaktHist As New FaktHist
            ' Shows FaktHist with intType 3 for the request ID from cTil of the right-clicked row.
            aFaktHist.intType = 3
            aFaktHist.lngID = CInt(IkkeNullTall(CInt(TDBGrid(CType(cmnuRightclick.Tag, Integer), GridCons.cTil))))
            aFaktHist.ShowDialog()

        Catch ex As Exception
            VisErr(Me, ex, "frmHenvList.mListRemissShowStatus_Click")
        End Try
    End Sub

    Private Sub chkBoxRegDate_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBoxRegDate.CheckStateChanged
        ' Any filter change disables printing until the list is reloaded.
        cmdPrint.Enabled = False
    End Sub

    Private Sub cboDato_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDato1.ValueChanged, cboDato0.ValueChanged
        cmdPrint.Enabled = False
    End Sub

    Private Sub cboBusinessEmployee_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEmployee.SelectedIndexChanged, cboBusiness.SelectedIndexChanged
        cmdPrint.Enabled = False
    End Sub

    ''' <summary>
    ''' Both items carry ID 0, so HentData reads SelectedIndex, not the value. Index 1, the
    ''' employee-only filter, is the default. This method only enables the combo and never disables
    ''' it.
    ''' </summary>
    Private Sub FillCboBehClinic(ByVal cbo As OpusComboBox)
        If optProvider.Checked Then cboBehClinic.Enabled = True
        cbo.Items.Clear()
        cbo.Items.Add(New CboItemOpus(0, OPUS.UI.General.Properties.Resources.JournalStat_ActiveEmployeeBusiness))
        cbo.Items.Add(New CboItemOpus(0, OPUS.UI.General.Properties.Resources.JournalStat_ActiveEmployeeAllBusiness))
        cbo.DisplayMember = "DisplayedName"
        cbo.ValueMember = "ID"
        cbo.SelectedIndex = 1
    End Sub

    Private Sub optProvider_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optProvider.CheckedChanged
        ' Fires when the button is checked or unchecked and enables the combo in both cases.
        cboBehClinic.Enabled = True


    End Sub
    Private Sub optBusiness_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBusiness.CheckedChanged
        ' Disables the combo on every change of the business button, checked or unchecked.
        cboBehClinic.Enabled = False
    End Sub

    Private Function isKIversion() As Boolean
        ' Both conditions are needed; OpusLang 1 alone only controls whether option 5 is offered.
        Return OpusLang = 1 AndAlso OpusGlobal.Instance.App.MinorType = MinorApplicationType.University
    End Function
    ''' <summary>
    ''' Returns an empty string for DBNull or empty input; otherwise it parses the value with CDate
    ''' and returns its short date.
    ''' </summary>
    Private Function PDateAsTxt(ByVal Felt As Object) As Object
        PDateAsTxt = ""
        If Not IsDBNull(Felt) AndAlso Felt.ToString() <> "" Then
            PDateAsTxt = CDate(Felt).ToShortDateString()
        End If
    End Function

    ''' <summary>
    ''' Lists the six KI column names in the order of columns 12 to 17, so position j in the setting
    ''' string maps to column 12 + j.
    ''' </summary>
    Private Sub cmdSettings_Click(sender As System.Object, e As System.EventArgs) Handles cmdSettings.Click
        Dim columnNames As List(Of String) = New List(Of String)()
        columnNames.Add(ProjectResources.frm_StatusSok_GridHeader_Status)
        columnNames.Add(ProjectResources.frm_StatusSok_GridHeader_HeadGroup)
        columnNames.Add(ProjectResources.frm_StatusSok_GridHeader_SubGroup1)
        columnNames.Add(ProjectResources.frm_StatusSok_GridHeader_SubGroup2)
        columnNames.Add("Fritext")
        columnNames.Add("Ködatum")
        Dim groupSetting As GroupSetting
        Dim setting As String = ""
        ' Setting group 9000 holds StatusViewSettings as a string of '1' and '0' characters.
        groupSetting = New OpusSetting(False).GetSettingGroup(9000)
        setting = groupSetting(OtherSettings.StatusViewSettings).ValueToString()
        ' Short or empty settings are padded with '1', so missing positions default to visible.
        ' For example, a stored "10" becomes "101111" and hides only column 13.
        While setting.Length < 6
            setting &= "1"
        End While
        Dim selectionForm As frmChooseColumns = New frmChooseColumns(columnNames, setting, Nothing, False)
        If selectionForm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            setting = selectionForm.Setting
            ' Saved through OpusGlobal.Instance.Setting, then applied to the grid on screen.
            groupSetting(OtherSettings.StatusViewSettings).Value = setting
            OpusGlobal.Instance.Setting.SaveSettingGroup(groupSetting)
            For j As Integer = 0 To 5
                ' CInt(True) is -1, so visible slots hold -1.
                columnEnabled(j) = CInt(setting.Substring(j, 1) = "1")
            Next
            UpdateShowedColumns()
        End If
        selectionForm = Nothing
    End Sub
    ''' <summary>
    ''' Parses the setting the same way as cmdSettings_Click. It runs at load so the flags exist
    ''' before UpdateShowedColumns.
    ''' </summary>
    Private Sub GetColumnSettings()
        Dim setting As String = ""
        setting = New OpusSetting(False).GetSettingGroup(9000)(OtherSettings.StatusViewSettings).ValueToString()
        While setting.Length < 6
            setting &= "1"
        End While
        For j As Integer = 0 To 5
            columnEnabled(j) = CInt(setting.Substring(j, 1) = "1")
        Next
    End Sub

    ''' <summary>
    ''' Needs the KI grid, because columns 12 to 17 exist only when InitializeTDBGrid ran with
    ''' isKIversion true.
    ''' </summary>
    Private Sub UpdateShowedColumns()
        With TDBGrid.Splits(0)
            .DisplayColumns(12).Visible = columnEnabled(0) <> 0
            .DisplayColumns(13).Visible = columnEnabled(1) <> 0
            .DisplayColumns(14).Visible = columnEnabled(2) <> 0
            .DisplayColumns(15).Visible = columnEnabled(3) <> 0
            .DisplayColumns(16).Visible = columnEnabled(4) <> 0
            .DisplayColumns(17).Visible = columnEnabled(5) <> 0
        End With

    End Sub

    Private Sub TDBGrid_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TDBGrid.DoubleClick
        On Error Resume Next

        ' A nonblank patient ID first makes that patient current through PasVelg. If PasVelg
        ' returns False, nothing opens.
        If TDBGrid.Columns(GridCons.cPID).CellValue(TDBGrid.Row) <> "" Then
            If Not PasVelg(CInt(TDBGrid.Columns(GridCons.cPID).CellValue(TDBGrid.Row)), False) Then
                Exit Sub
            End If
        End If

        ' Only options 0 and 4 open an editor, chosen by the option checked now. Other lists stop
        ' after selecting the patient.
        Select Case True
            Case optOption.Item(0).Checked 'sendte henvisninger 
                ' Val of a blank cell is 0, so rows without an entry ID open nothing.
                If Val(TDBGrid.Columns(GridCons.cJRID).CellValue(TDBGrid.Row)) > 0 Then
                    Dim frm As HenvNy = New HenvNy
                    frm.ID = CInt(TDBGrid.Columns(GridCons.cJRID).CellValue(TDBGrid.Row))
                    frm.oKode = CInt(TDBGrid.Columns(GridCons.cJRKode).CellValue(TDBGrid.Row))
                    frm.ShowDialog()
                    frm.Dispose()
                End If
            Case optOption.Item(4).Checked 'sendte tekniker bestillinger
                If Val(TDBGrid.Columns(GridCons.cJRID).CellValue(TDBGrid.Row)) > 0 Then
                    Dim frm As frm_Tekniker = New frm_Tekniker
                    frm.ID = CInt(TDBGrid.Columns(GridCons.cJRID).CellValue(TDBGrid.Row))
                    frm.ShowDialog()
                    frm.Dispose()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' bRecallFHP becomes True when the row's date is not today, or when its RID (kept in cJRID for
    ''' option-5 rows) differs from pubCID. Rows with InsuranceSystem 200807 open OpenTVR2008 for
    ''' the request ID in cTil; other rows go to Svensk.StartPreRequest with the recall flag.
    ''' </summary>
    Private Sub mListRemissGetFHP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mListRemissGetFHP.Click
        Try
            Dim bRecallFHP As Boolean = False
            ' CDate parses the short-date text written by the loaders, so the comparison relies on
            ' that same culture format.
            If CDate(TDBGrid(CType(cmnuRightclick.Tag, Integer), GridCons.cDato)) <> Date.Today Then bRecallFHP = True
            If CType(TDBGrid(CType(cmnuRightclick.Tag, Integer), GridCons.cJRID), Integer) <> pubCID Then bRecallFHP = True
            If IkkeNullTall(TDBGrid(CType(cmnuRightclick.Tag, Integer), GridCons.cInsuranceSystem)) = 200807 Then
                Dim thePatInfo As OPUS.Global.PatientHandler = New OPUS.Global.PatientHandler(CInt(DataKonv.IkkeNullTall(CInt(TDBGrid(CType(cmnuRightclick.Tag, Integer), GridCons.cPID)))))
                OpusGlobal.Instance.OpenTVR2008(Nothing, New OpusTVR2008EventArgs(CInt(IkkeNullTall(CInt(TDBGrid(CType(cmnuRightclick.Tag, Integer), GridCons.cTil)))), thePatInfo, 3))
            Else
                Call Svensk.StartPreRequest(bRecallFHP, CInt(IkkeNullTall(CInt(TDBGrid(CType(cmnuRightclick.Tag, Integer), GridCons.cTil)))), "")
            End If

        Catch ex As Exception
            VisErr(Me, ex, "frmHenvList.mListRemissGetFHP_Click")
        End Try
    End Sub

    Private Sub mListRemissReprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mListRemissReprint.Click
        Try
            ' Reprints the request whose ID is stored in cTil of the right-clicked row.
            Svensk.PrintSEPreRequest(CInt(IkkeNullTall(CInt(TDBGrid(CType(cmnuRightclick.Tag, Integer), GridCons.cTil)))))
        Catch ex As Exception
            VisErr(Me, ex, "frmHenvList.mListRemissReprint_Click")
        End Try
    End Sub
    Private Sub TDBGrid_HeadClick(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles TDBGrid.HeadClick

        Try
            Dim nDirection As Short
            ' TDBGrid.Tag remembers the last sort as A or D followed by the column index. Example:
            ' the first click on column 7 finds no "A7", sorts ascending and sets "A7". A second
            ' click finds "A7", sorts descending and sets "D7". A third compares "D7" with "A7",
            ' fails, and sorts ascending again.
            If TDBGrid.Tag = "A" & e.ColIndex Then
                nDirection = 1
                TDBGrid.Tag = "D" & e.ColIndex
            Else
                nDirection = 0
                TDBGrid.Tag = "A" & e.ColIndex
            End If

            ' cDato and cepikrise compare as dates in the current culture. Every other column
            ' compares as text, including patient number and the KI queue date, so "10" sorts
            ' before "9".
            Select Case e.ColIndex
                Case GridCons.cDato, GridCons.cepikrise
                    ' Sorts all rows from 0 to UpperBound of _arrGrid in place.
                    _arrGrid.QuickSort(0, _arrGrid.UpperBound, e.ColIndex, nDirection, OPUS.Rome.Service.OPUSXarrayDB.XTYPE.AT_XDATE_CURRENT_CULTURE)
                Case Else
                    _arrGrid.QuickSort(0, _arrGrid.UpperBound, e.ColIndex, nDirection, OPUS.Rome.Service.OPUSXarrayDB.XTYPE.AT_XSTRING_CURRENT_CULTURE)
            End Select
        Catch ex As Exception
            VisErr(Me, ex, "frmHenvList.TDBGrid_HeadClick")
        End Try
    End Sub

End Class
