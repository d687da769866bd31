' Lists outstanding balances per patient or customer and prints or exports them. A click on VelgPB
' checks a password, then GetEcoData builds and runs one SQL query chosen by the mode radio
' buttons, the scope (own, shared or all clinics) and the cutoff date. Vis then walks the
' recordset, keeps rows by the sum option, fills arrGrid (bound to the SS grid) and stores debit,
' credit, total and TVR sums in fields that CreateTotalSumRows later reads for paper, PDF and
' Excel output. Grid column indexes come from the opCol enum and must match the order in which
' IniGrid appends columns. When ShowClaimFK_FK65Plus_Patient is set before loading, the form hides
' its normal controls and instead shows a six-row summary built from two GetEcoData calls.
Imports OPUS.UI.General
Imports OPUS.Rome.Service
Imports OPUS.Global
Imports OPUS.Data.Main
Imports OPUS.BusinessLogic.Helpers
Imports OPUS.Helfo
Imports OPUS.ERecept
Imports Microsoft.VisualBasic.Compatibility

''' <summary>
''' The form hooks OpusGlobal.Instance.ActiveEmployeeChanged in New and unhooks it in FormClosed, so
''' both places must change together.
''' </summary>
Friend Class Utestående
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Each value is a column index in arrGrid and SS, in the order IniGrid appends the columns.
    ''' colMax shares its value with colTilsagn, so ResizeCols' loop from 0 to colMax covers all
    ''' nine columns; a new column needs a new value here, a matching append in IniGrid and a larger
    ''' colMax.
    ''' </summary>
    Private Enum opCol
        colPatID = 0
        colPatNo = 1
        colPersNo = 2
        colPatName = 3
        colPatDept = 4
        colPatCredit = 5
        colPatApp = 6
        colTVR = 7
        colTilsagn = 8
        colMax = 8
    End Enum


    ''' <summary>
    ''' Set in New to OpusGlobal.Instance; WithEvents lets OpusGlobal_ActiveBusinessChanged fire,
    ''' and the summary screen and its printout read the active business and employee from it.
    ''' </summary>
    Private WithEvents _opusGlobal As OpusGlobal
    ''' <summary>
    ''' Load reads this flag, so it must be set before the form is shown; while it is True,
    ''' UtskriftPB prints the summary layout instead of the outstanding list.
    ''' </summary>
    Public ShowClaimFK_FK65Plus_Patient As Boolean = False
    ''' <summary>
    ''' Cutoff date for the last query: the SSDate value when the date picker is visible, otherwise
    ''' today. GetEcoData compares against the following day, so the whole cutoff day is included.
    ''' </summary>
    Private TmpDto As Date
    ''' <summary>
    ''' Column definitions are added once by IniGrid at load; Vis clears only the rows before each
    ''' refill, and the PDF/Excel totals are appended to this table temporarily.
    ''' </summary>
    Private arrGrid As New OPUSXarrayDB()
    ''' <summary>
    ''' Rebuilt from scratch on each summary refresh, so an active-business change does not add
    ''' duplicate rows.
    ''' </summary>
    Private _arrReportClaimFKGrid As OPUSXarrayDB
    ''' <summary>
    ''' Holds the three DataRows that CreateTotalSumRows appends for PDF and Excel output, so
    ''' DeleteTotalSumRows can remove exactly those rows afterwards.
    ''' </summary>
    Private rowTotalSum(2) As DataRow
    ''' <summary>
    ''' Title for the paper and PDF report, built by CreatePrintHeader from the options in effect
    ''' when the list was last loaded.
    ''' </summary>
    Private Property _header As String
    ''' <summary>
    ''' Paper puts the totals into grid column footers; PDF (also used for Excel) appends them as
    ''' real data rows, because the export reads data rows.
    ''' </summary>
    Private Enum ExportType
        Paper
        PDF
    End Enum
    ''' <summary>
    ''' Passed to PasVelg on double-click and to ElderixMinimizeOpusToTaskBar on close.
    ''' </summary>
    Public IsStartedFromElderix As Boolean

    'Saldo sums - Totaler
    Private _patDept As Double
    ''' <summary>
    ''' Written only at the end of Vis and read by CreateTotalSumRows. With optSum_2 it is stored as
    ''' 0 even when positive balances were counted.
    ''' </summary>
    Private _patCredit As Double
    ''' <summary>
    ''' Always the full net of debit plus credit as counted by Vis, even when one side is shown as
    ''' zero; for balances 500 and -200 under optSum_1 this is 300, while _patCredit is 0.
    ''' </summary>
    Private _patTotal As Double
    ''' <summary>
    ''' Sum of the TVR amounts Vis looked up for the listed rows. It stays 0 unless chkSelectTVR was
    ''' checked during the last load, and Swedish rows never add to it.
    ''' </summary>
    Private _tvrTotal As Double


    ''' <summary>
    ''' The title has three parts: a fixed resource prefix, " - ", the selected mode and the sum
    ''' option in parentheses. IkkeSentFKOpt adds no mode text, and with no option checked only the
    ''' prefix and separator remain. It runs in New and again after each load, so it follows the
    ''' options used by the last query, not later clicks.
    ''' </summary>
    Private Sub CreatePrintHeader()
        _header = LoadResString(4313) & " - "
        If TotaltOpt.Checked = True Then
            _header += LoadResString(4314)
        ElseIf FakturertOpt.Checked = True Then
            _header += LoadResString(4315)
        ElseIf UfakturertOpt.Checked = True Then
            _header += LoadResString(4316)
        ElseIf ForfaltOpt.Checked = True Then
            _header += LoadResString(4317)
        End If

        If optSum_0.Checked = True Then
            _header += " " & "(" & LoadResString(4298) & ")"
        ElseIf optSum_1.Checked = True Then
            _header += " " & "(" & LoadResString(4299) & ")"
        ElseIf optSum_2.Checked = True Then
            _header += " " & "(" & LoadResString(4300) & ")"
        End If
    End Sub



    ''' <summary>
    ''' Fills the clinic combo. Item data 0 is the "all" placeholder, which GetEcoData treats as no
    ''' clinic filter in shared scope, and every other item carries its KlinikID. Only clinics whose
    ''' Avdeling is not 0 are listed. On Error Resume Next means a failed query or field read skips
    ''' that step instead of raising.
    ''' </summary>
    Private Sub SetcboKlinikk()
        On Error Resume Next
        Dim KlinikkRS As ADODB.Recordset
        KlinikkRS = AdoCon.Execute("Select * From Klinik Where Avdeling <> 0 Order By Navn")
        cboKlinikk.Items.Clear()
        cboKlinikk.Items.Add(New VB6.ListBoxItem("<" & LoadResString(28) & ">", 0))
        If Not KlinikkRS.EOF Then
            While Not KlinikkRS.EOF
                cboKlinikk.Items.Add(New VB6.ListBoxItem(CStr(KlinikkRS.Fields("Navn").Value), CInt(KlinikkRS.Fields("KlinikID").Value)))
                ' Clearing first means the check after MoveNext reacts only to a failed move,
                ' which ends the loop instead of repeating the same row forever.
                Err.Clear()
                KlinikkRS.MoveNext()
                If Err.Number <> 0 Then Exit While
            End While
        End If
        ' With no clinic rows, the list keeps only the placeholder, which is still selected.
        cboKlinikk.SelectedIndex = 0
        KlinikkRS.Close()
        KlinikkRS = Nothing
    End Sub

    ''' <summary>
    ''' Only changes column widths and visibility; TVR values were filled or left empty when Vis
    ''' last ran, so checking the box shows data only if it was already checked at load time.
    ''' </summary>
    Private Sub chkSelectTVR_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSelectTVR.CheckStateChanged
        Call ResizeCols()
    End Sub

    ''' <summary>
    ''' Order matters: captions and country-specific controls first, the clinic combo only for
    ''' GlbSuperBin users, and IniGrid before binding and ResizeCols, because ResizeCols addresses
    ''' all nine display columns.
    ''' </summary>
    Private Sub Utestående_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call FormatMSDate(SSDate)
        SSDate.Value = CDate(Today.ToShortDateString)
        Translate()
        Call ControlsSetup(OpusLang)
        If GlbSuperBin Then
            'Påfyll i cboKlinikk 
            Call SetcboKlinikk()
            lblKlinikk.Visible = True
            cboKlinikk.Visible = True
        End If
        ' Must run only once per form, since each call appends nine more columns to arrGrid.
        Call IniGrid()
        With SS
            .DataSource = arrGrid.DataTable
            .Rebind(False)
        End With

        Call ResizeCols()
        ' Puts focus on the cutoff date, which only TotaltOpt keeps visible.
        SSDate.Select()

        ' Runs last so the summary layout overrides everything set up above.
        If ShowClaimFK_FK65Plus_Patient Then
            reportClaimFKArrangeGUI()
        End If
    End Sub


    ''' <summary>
    ''' Country is compared with CountryCode values. FakturertOpt and ForfaltOpt get default
    ''' positions, and for Sweden they are moved down 19 pixels each to make room for IkkeSentFKOpt,
    ''' the only country where that option is shown. Iceland, and any country not listed, keeps the
    ''' designer settings for the remaining controls.
    ''' </summary>
    Private Sub ControlsSetup(ByRef Country As Short)
        FakturertOpt.Location = New Point(7, 51)
        ForfaltOpt.Location = New Point(7, 70)
        Select Case Country
            Case CountryCode.Norway
                chkSelectTVR.Visible = True
                IkkeSentFKOpt.Visible = False
            Case CountryCode.Sweden
                chkSelectTVR.Visible = True
                IkkeSentFKOpt.Visible = True
                FakturertOpt.Location = New Point(7, 70)
                ForfaltOpt.Location = New Point(7, 89)
                TotalTVR.Visible = False
                Label1_1.Visible = False
                chkShowSSN.Visible = True
            Case CountryCode.Finland
                IkkeSentFKOpt.Visible = False
                Me.Label1_1.Visible = True
                Me.TotalTVR.Visible = True
                chkSelectTVR.Visible = True
            Case CountryCode.Iceland
            Case CountryCode.EstoniaEST
                chkSelectTVR.Visible = True
                IkkeSentFKOpt.Visible = False
        End Select
    End Sub

    Private Sub LukkPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LukkPB.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Appends the nine columns in opCol order; the third argument is the width, and hidden columns
    ''' are marked through the "Visible" extended property. Columns that a country does not use are
    ''' still appended and then hidden, so indexes stay the same for every country. Any exception is
    ''' reported with ErrMod.VisErr and leaves the grid with only the columns added before the
    ''' failure.
    ''' </summary>
    Private Sub IniGrid()
        Try
            Dim intDispcolwidth As Integer = 80

            ' Holds the actor id; SS_DoubleClick reads column 0 to open the patient, so this must
            ' stay first.
            arrGrid.AppendColumn("PID", Type.GetType("System.Int32"), 0)
            arrGrid.DataColumn(0).ExtendedProperties.Item("Visible") = False
            arrGrid.AppendColumn(LoadResString(11), Type.GetType("System.Int32"), 65)
            arrGrid.AppendColumn(LoadResString(3713), Type.GetType("System.String"), 120)
            ' The personal-number column is filled by Vis only for Sweden.
            If OpusLang <> CountryCode.Sweden Then
                arrGrid.DataColumn(2).ExtendedProperties.Item("Visible") = False
            End If
            arrGrid.AppendColumn(LoadResString(29), Type.GetType("System.String"), intDispcolwidth)
            ' Debit and credit columns are Double, so Vis stores raw numbers and ResizeCols
            ' applies the "N" format.
            arrGrid.AppendColumn(LoadResString(4305), Type.GetType("System.Double"), intDispcolwidth)
            arrGrid.AppendColumn(LoadResString(4306), Type.GetType("System.Double"), intDispcolwidth)
            arrGrid.AppendColumn(LoadResString(4307), Type.GetType("System.DateTime"), intDispcolwidth)
            ' The TVR column is a String for Sweden because Vis stores the PatientHasTVR result
            ' there; for the other countries it is a Double amount. The Case Else column exists
            ' only to keep index 7 in place.
            Select Case OpusLang
                Case CountryCode.Sweden
                    arrGrid.AppendColumn(LoadResString(4308), Type.GetType("System.String"), intDispcolwidth)
                Case CountryCode.Norway
                    arrGrid.AppendColumn("Ikke ovf. Helfo", Type.GetType("System.Double"), intDispcolwidth)
                Case CountryCode.Finland
                    arrGrid.AppendColumn(ProjectResources.Utest_ColumnTVRFIN, Type.GetType("System.Double"), intDispcolwidth)
                Case CountryCode.EstoniaEST
                    arrGrid.AppendColumn("Ekki yfirf. TR", Type.GetType("System.Double"), intDispcolwidth)
                Case Else
                    arrGrid.AppendColumn("TVR", Type.GetType("System.Double"), intDispcolwidth)
                    arrGrid.DataColumn(CInt(opCol.colTVR)).ExtendedProperties.Item("Visible") = False
            End Select
            ' The Tilsagn column is shown only for Norway and EstoniaEST; elsewhere it is appended
            ' and hidden to keep index 8 in place.
            Select Case OpusLang
                Case CountryCode.Norway
                    arrGrid.AppendColumn("Tilsagn", Type.GetType("System.String"), intDispcolwidth)
                Case CountryCode.EstoniaEST
                    arrGrid.AppendColumn("Samþykki", Type.GetType("System.String"), intDispcolwidth)
                Case Else
                    arrGrid.AppendColumn("Tilsagn", Type.GetType("System.String"), intDispcolwidth)
                    arrGrid.DataColumn(CInt(opCol.colTilsagn)).ExtendedProperties.Item("Visible") = False
            End Select

        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "Utest, IniSpread1")
        End Try

    End Sub

    ''' <summary>
    ''' Sets width, alignment and visibility for each display column, then gives the name column
    ''' whatever width is left. resWidth starts at grid width minus 50, and each column's width is
    ''' subtracted while resWidth stays above 100. Example, Norway with TVR shown and an 800 wide
    ''' grid: 750, less 50 for the number gives 700, less 3×100 gives 400, less 70 for TVR and 70
    ''' for Tilsagn gives 260 for the name. It must run again after each rebind, because ClearFields
    ''' and DataSource reset the layout.
    ''' </summary>
    Private Sub ResizeCols()
        Dim resWidth As Integer
        Dim i As Integer
        With SS
            resWidth = .Width - 50
            For i = 0 To CInt(opCol.colMax)
                With .Splits(0).DisplayColumns(i)
                    If i = CInt(opCol.colPatID) Then
                        .Width = 0
                        .Visible = False
                    ElseIf i = CInt(opCol.colPatNo) Then
                        .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                        .Width = 50
                    ElseIf i = CInt(opCol.colPersNo) Then
                        Select Case OpusLang
                            Case CountryCode.Norway
                                .Width = 0
                                .Visible = False
                            Case CountryCode.Sweden
                                ' Sweden shows the personal number only while chkShowSSN is
                                ' checked.
                                .Width = If(chkShowSSN.Checked, 90, 0)
                                .Visible = chkShowSSN.Checked
                            Case Else
                                .Width = 0
                                .Visible = False
                        End Select
                    ElseIf i = CInt(opCol.colPatName) Then
                        ' Set to 0 here so the name column does not subtract from the remainder it
                        ' later receives.
                        .Width = 0
                    ElseIf i = CInt(opCol.colPatDept) Then
                        .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                        .Width = 100
                    ElseIf i = CInt(opCol.colPatCredit) Then
                        .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                        .Width = 100
                    ElseIf i = CInt(opCol.colPatApp) Then
                        .DataColumn.NumberFormat = "Short Date"
                        .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                        .Width = 100
                    ElseIf i = CInt(opCol.colTVR) Then
                        .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                        If chkSelectTVR.CheckState = CheckState.Checked Then
                            Select Case OpusLang
                                Case CountryCode.Sweden
                                    .Width = 70
                                    .Visible = True
                                Case CountryCode.Norway
                                    .Width = 70
                                    .Visible = True
                                Case CountryCode.Finland
                                    .Width = 100
                                    .Visible = True
                                Case CountryCode.EstoniaEST
                                    .Width = 70
                                    .Visible = True
                                Case Else
                                    .Width = 0
                                    .Visible = False
                            End Select

                        Else
                            .Width = 0
                            .Visible = False
                        End If
                    ElseIf i = CInt(opCol.colTilsagn) Then
                        .DataColumn.NumberFormat = "Short Date"
                        ' Tilsagn also requires objWkr.KjOrt to be true, and only Norway and
                        ' EstoniaEST can show it.
                        If chkSelectTVR.CheckState = CheckState.Checked And objWkr.KjOrt Then
                            Select Case OpusLang
                                Case CountryCode.Norway
                                    .Width = 70
                                    .Visible = True
                                Case CountryCode.EstoniaEST
                                    .Width = 70
                                    .Visible = True
                                Case Else
                                    .Width = 0
                                    .Visible = False
                            End Select
                        Else
                            .Width = 0
                            .Visible = False
                        End If
                    End If

                    ' Once 100 or less is left, further columns no longer shrink the remainder, so
                    ' the name column keeps that last positive value instead of collapsing.
                    If resWidth > 100 Then
                        resWidth = resWidth - .Width
                    End If

                End With
            Next i
            ' The name column gets the remaining width; ExtendRightColumn then lets the last
            ' visible column fill any leftover space in the grid.
            .Splits(0).DisplayColumns(CInt(opCol.colPatName)).Width = resWidth
            .Splits(0).ExtendRightColumn = True
            .Columns.Item(CInt(opCol.colPatDept)).NumberFormat = "N"
            .Columns.Item(CInt(opCol.colPatCredit)).NumberFormat = "N"
            ' Sweden's TVR column holds strings, so a numeric format is applied only for the other
            ' countries.
            If OpusLang <> CountryCode.Sweden Then .Columns.Item(CInt(opCol.colTVR)).NumberFormat = "N"
            Dim bhideCol As Boolean
            ' Reapplied on every resize so column and total visibility always follow the current
            ' IkkeSentFKOpt state.
            If IkkeSentFKOpt.Checked = True Then
                bhideCol = True
                DoHide(bhideCol)
            Else
                bhideCol = False
                DoHide(bhideCol)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Finds the debit, credit and appointment columns by caption, using the same resource strings
    ''' IniGrid used for their headers, so those captions must stay in sync. Sweden leaves Label1_1
    ''' and TotalTVR alone because ControlsSetup already hid them; Finland always ends with both
    ''' visible.
    ''' </summary>
    Private Sub DoHide(ByRef bHide As Boolean)
        Select Case OpusLang
            Case CountryCode.Sweden
                SS.Splits(0).DisplayColumns(LoadResString(4305)).Visible = Not bHide
                SS.Splits(0).DisplayColumns(LoadResString(4306)).Visible = Not bHide
                SS.Splits(0).DisplayColumns(LoadResString(4307)).Visible = Not bHide
                Label1_0.Visible = Not bHide
                Label1_2.Visible = Not bHide
                TotalL.Visible = Not bHide
                TotalU.Visible = Not bHide
                TotalSaldo.Visible = Not bHide
            Case Else
                SS.Splits(0).DisplayColumns(LoadResString(4305)).Visible = Not bHide
                SS.Splits(0).DisplayColumns(LoadResString(4306)).Visible = Not bHide
                SS.Splits(0).DisplayColumns(LoadResString(4307)).Visible = Not bHide
                Label1_0.Visible = Not bHide
                Label1_1.Visible = Not bHide
                Label1_2.Visible = Not bHide
                TotalTVR.Visible = Not bHide
                TotalL.Visible = Not bHide
                TotalU.Visible = Not bHide
                TotalSaldo.Visible = Not bHide
        End Select
        If OpusLang = CountryCode.Finland Then
            Label1_1.Visible = True
            TotalTVR.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Total mode forces shared scope and locks the scope choice, and it is the only mode that
    ''' shows the date picker, so it is the only one where the user chooses the cutoff date.
    ''' </summary>
    Private Sub TotaltOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TotaltOpt.CheckedChanged
        If TotaltOpt.Checked = True Then
            FellesOpt.Checked = True
            Call EnabledpicSelection(False)
            Call LockSumsSelection(False)
            Call ShowDate(True)
            Call SetShowZero(False)
        End If
    End Sub

    ''' <summary>
    ''' Uninvoiced is the only mode that enables chkShowZero; every other mode clears and disables
    ''' it.
    ''' </summary>
    Private Sub UfakturertOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UfakturertOpt.CheckedChanged
        If UfakturertOpt.Checked = True Then
            Call EnabledpicSelection(True)
            Call LockSumsSelection(False)
            Call ShowDate(False)
            Call SetShowZero(True)
        End If
    End Sub

    Private Sub FakturertOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FakturertOpt.CheckedChanged
        If FakturertOpt.Checked = True Then
            Call EnabledpicSelection(True)
            Call LockSumsSelection(False)
            Call ShowDate(False)
            Call SetShowZero(False)
        End If
    End Sub

    Private Sub ForfaltOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ForfaltOpt.CheckedChanged
        If ForfaltOpt.Checked = True Then
            Call EnabledpicSelection(True)
            Call LockSumsSelection(False)
            Call ShowDate(False)
            Call SetShowZero(False)
        End If
    End Sub

    ''' <summary>
    ''' Locking the sums forces optSum_0, so all rows returned by the not-transferred query are
    ''' listed with no sign filter.
    ''' </summary>
    Private Sub IkkeSentFKOpt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IkkeSentFKOpt.CheckedChanged
        If IkkeSentFKOpt.Checked = True Then
            Call EnabledpicSelection(True)
            Call LockSumsSelection(True)
            Call ShowDate(False)
            Call SetShowZero(False)
        End If
    End Sub



    ''' <summary>
    ''' Builds one SQL statement for the selected mode and opens it forward-only and read-only. On
    ''' any error the handler shows a message and the function returns Nothing, so callers must
    ''' handle a missing recordset. The existing notes above describe the data sources per entry
    ''' type.
    ''' </summary>
    Private Function GetEcoData() As ADODB.Recordset
        '=======================================================================================================================
        'Data fra span: Innslag 1 er ofakturert, innslag 2 er ikke overført
        'Data fra kassen: Innslag 0 er kasseoppgjør, innslag 2 er le'oppgjør, innslag 3 er le'betaling
        'Data fra Utestående: Oppgjør og betaling er konvertert til Journal
        '=======================================================================================================================
        On Error GoTo VisErr
        Dim sSQL As String = ""
        Dim sFakt As String = ""
        Dim sKlinikk As String
        Dim sMåte As String = ""
        Dim SpanGrp As String = ""
        Dim sWhere As String = ""
        Dim sPWString As String = ""
        Dim sInsert As String = ""
        Dim TmpDSet As ADODB.Recordset
        ProgressBar.Visible = True
        ProgressBar.Minimum = 1
        ProgressBar.Value = 1

        TmpDSet = New ADODB.Recordset

        ' GlbSuperBin users pick a clinic in the combo, where 0 means all; others always use their
        ' own pubCID.
        If GlbSuperBin Then
            If VB6.GetItemData(cboKlinikk, cboKlinikk.SelectedIndex) = 0 Then
                sKlinikk = CStr(0)
            Else
                sKlinikk = CStr(VB6.GetItemData(cboKlinikk, cboKlinikk.SelectedIndex))
            End If
        Else
            sKlinikk = CStr(pubCID)
        End If


        ' The mode key chooses the query branch below; an empty key matches no Case.
        sFakt = GetMåteFromGUI()

        'Felles del
        Select Case True
            Case UfakturertOpt.Checked
                sPWString = "Journal"
            Case TotaltOpt.Checked
                sPWString = "Journal"
            Case ForfaltOpt.Checked
                sPWString = "Betaling"
            Case FakturertOpt.Checked
                sPWString = "Betaling"
            Case IkkeSentFKOpt.Checked
                sPWString = "Journal"
        End Select

        ' Each scope fragment ends with " AND " so it can be placed directly before the next
        ' condition. Example: shared scope with clinic 3 in a Journal mode gives "Journal.RID = 3
        ' AND ". All-clinics scope, or shared scope with the placeholder clinic 0, adds nothing.
        Select Case True
            Case EgetOpt.Checked
                sWhere = sPWString & ".BID = " & objWkr.ID & " AND "
                sWhere = sWhere & sPWString & ".RID = " & sKlinikk & " AND "
            Case FellesOpt.Checked
                If CDbl(sKlinikk) > 0.0 Then
                    sWhere = sPWString & ".RID = " & sKlinikk & " AND "
                End If
            Case KlinikkOpt.Checked
                sWhere = ""
        End Select
        '========================================================================================================================
        '                                                Utestående
        '========================================================================================================================
        If Me.SSDate.Visible Then
            TmpDto = Me.SSDate.Value
        Else
            TmpDto = Today
        End If

        If IsDate(TmpDto) Then

            ' Shared select list. TimeAvt is a correlated subquery giving each actor's earliest
            ' booking with status 1 that starts now or later, and Vis shows it in the appointment
            ' column.
            sMåte = " MainActor.ActorID, MainActor.BirthDate, MainActor.PersonalNO, CustomerActor.CustomerNo, MainActor.FirstName, MainActor.LastName, MainActor.AddressProtection, MainActor.CompanyName, MainActor.ActorType, (Select MIN(Booking.Start) from Booking Where Booking.Status = 1 AND Booking.Actor_ID = MainActor.ActorID and Booking.Start >= " & sqlDato(Now, False, "") & ") as TimeAvt "
            ' Grouping by ActorID together with every non-aggregated column above gives one row
            ' per actor, with sumHon summed over that actor's entries.
            SpanGrp = " Group by MainActor.ActorID,MainActor.BirthDate,MainActor.PersonalNO, CustomerActor.CustomerNo, MainActor.FirstName, MainActor.LastName, MainActor.AddressProtection, MainActor.CompanyName, MainActor.ActorType "
            Select Case sFakt '18.11.00
                Case "Tot"
                    ' Total mode sums Hon for status 'U' journal entries whose date or reference
                    ' date falls before the day after the cutoff. HAVING drops actors whose net
                    ' lies between -0.1 and 0.1.
                    sSQL = "SELECT " & sMåte & ",sum(Journal.hon) as sumHon FROM Journal INNER JOIN (MainActor inner Join CustomerActor ON MainActor.ActorID = CustomerActor.ActorID) ON Journal.PID = MainActor.ActorID WHERE (Journal.Dato < " & sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, TmpDto), False, "") & " OR Journal.RefDato < " & sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, TmpDto), False, "") & ") AND " & sWhere & "Journal.Hon <> 0 AND Journal.Status = 'U'"
                    sSQL = sSQL & SpanGrp & " Having Not Sum(Journal.Hon) between -0.1 And 0.1 ORDER BY MainActor.LastName,MainActor.ActorID"
                Case "Ufakt"
                    ' For OpusLang 1 the subquery also excludes InsuranceSystem 200807 entries. In
                    ' both variants sumFKHon is the actor's uninvoiced FkHon for entries with a
                    ' TVRID, matched by date or reference date through the OR.
                    If OpusLang = 1 Then
                        '020807 InsuranceSystem
                        sInsert = "SELECT SUM(FkHon) AS sumHon FROM Journal WHERE (Dato < " & sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, TmpDto), False, "") & ") AND (Status = 'U') AND InsuranceSystem <> 200807  AND " & sWhere & "(Fakturert = 0) AND (FkHon <> 0) AND (TVRID > 0) AND (Journal.PID = MainActor.ActorID) OR (Status = 'U') AND " & _
                            sWhere & "(Fakturert = 0) AND (RefDato < " & sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, TmpDto), False, "") & ") AND (FkHon <> 0) AND (TVRID > 0) AND  (Journal.PID = MainActor.ActorID) GROUP BY PID"
                    Else
                        sInsert = "SELECT SUM(FkHon) AS sumHon FROM Journal WHERE (Dato < " & sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, TmpDto), False, "") & ") AND (Status = 'U') AND " & sWhere & "(Fakturert = 0) AND (FkHon <> 0) AND (TVRID > 0) AND (Journal.PID = MainActor.ActorID) OR (Status = 'U') AND " & _
                            sWhere & "(Fakturert = 0) AND (RefDato < " & sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, TmpDto), False, "") & ") AND (FkHon <> 0) AND (TVRID > 0) AND  (Journal.PID = MainActor.ActorID) GROUP BY PID"
                    End If
                    ' The uninvoiced select adds sumFKHon beside sumHon; Vis subtracts it only
                    ' when OpusLang is 0.
                    sSQL = "SELECT " & sMåte & ",sum(Journal.hon) as sumHon" & ", " & "(" & sInsert & " ) as sumFKHon FROM Journal INNER JOIN (MainActor inner Join CustomerActor ON MainActor.ActorID = CustomerActor.ActorID) ON Journal.PID = MainActor.ActorID WHERE (Journal.Dato < " & sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, TmpDto), False, "") & " OR Journal.RefDato < " & sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, TmpDto), False, "") & ") AND " & sWhere & "Journal.Hon <> 0 AND Journal.Status = 'U' AND Journal.Fakturert = 0 "
                    ' For OpusLang 0 there is no HAVING, because Vis removes near-zero balances
                    ' only after subtracting sumFKHon; elsewhere chkShowZero decides whether zero
                    ' balances are returned.
                    If OpusLang = 0 Then
                        sSQL = sSQL & SpanGrp & " ORDER BY MainActor.LastName,MainActor.ActorID"
                    ElseIf chkShowZero.Checked Then
                        sSQL = sSQL & SpanGrp & " ORDER BY MainActor.LastName,MainActor.ActorID"
                    Else
                        sSQL = sSQL & SpanGrp & " Having Not Sum(Journal.Hon) between -0.1 And 0.1 ORDER BY MainActor.LastName,MainActor.ActorID"
                    End If
                ' Invoiced mode sums the remaining amount of non-deleted payments dated before the
                ' day after the cutoff.
                Case "Fakt"
                    'Den gang: Betalinger - Tot til dato
                    sSQL = "SELECT " & sMåte & ",sum(Betaling.RestBel) as sumHon FROM Betaling INNER JOIN (MainActor inner Join CustomerActor ON MainActor.ActorID = CustomerActor.ActorID) ON Betaling.PID = MainActor.ActorID WHERE " & _
                        " Betaling.Slettet = 0 And Betaling.Dato < " & sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, TmpDto), False, "") & " AND " & sWhere & "Betaling.RestBel <> 0 "
                    sSQL = sSQL & SpanGrp & " Having Not sum(Betaling.RestBel) between -0.1 And 0.1 ORDER BY MainActor.LastName,MainActor.ActorID"
                ' Overdue mode adds Forfall before the current moment, so an item becomes overdue
                ' as soon as its due time has passed.
                Case "Forf"
                    'Den gang: Forfalte betalinger - Tot
                    sSQL = "SELECT " & sMåte & ",sum(Betaling.RestBel) as sumHon FROM Betaling INNER JOIN (MainActor inner Join CustomerActor ON MainActor.ActorID = CustomerActor.ActorID) ON Betaling.PID = MainActor.ActorID WHERE " & _
                        "Betaling.Slettet = 0 And Betaling.Dato < " & sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, TmpDto), False, "") & " AND " & sWhere & "Betaling.RestBel <> 0 And Forfall < " & sqlDato(Now, False, "")
                    sSQL = sSQL & SpanGrp & " Having Not sum(Betaling.RestBel) between -0.1 And 0.1 ORDER BY MainActor.LastName,MainActor.ActorID"
                ' This select has no TimeAvt column and no date filter, which is why Vis does not
                ' read Timeavt while IkkeSentFKOpt is checked.
                Case "Ikke"
                    ' Hent alle som har ikkeoverført fk (fkhon <> tvrhon) -230708
                    sSQL = "SELECT MainActor.ActorID, MainActor.BirthDate, MainActor.PersonalNO, CustomerActor.CustomerNo, MainActor.FirstName, MainActor.LastName, MainActor.AddressProtection, MainActor.CompanyName, MainActor.ActorType, sum(Journal.hon) as sumHon " & _
                    "FROM Journal INNER JOIN (MainActor inner Join CustomerActor ON MainActor.ActorID = CustomerActor.ActorID) ON Journal.PID = MainActor.ActorID WHERE "
                    sSQL = sSQL & sWhere
                    ' Includes positive N and S distribution entries and non-negative A entries
                    ' that have no TVRID, a non-empty Takstid and InsuranceSystem 200807.
                    sSQL = sSQL & "((Journal.Fordeling IN ('N', 'S') AND Journal.Hon > 0) OR (Journal.Fordeling = 'A' AND Journal.Hon >= 0)) AND "
                    sSQL = sSQL & "Journal.TVRID is null AND "
                    sSQL = sSQL & "Journal.Status = 'U' AND "
                    sSQL = sSQL & "Len(Journal.Takstid) > 0 AND "
                    sSQL = sSQL & "Journal.InsuranceSystem = 200807 AND "
                    ' Excludes journal ids that appear in JrRestored as an original or as a
                    ' restored entry.
                    sSQL = sSQL & "ID Not in(SELECT JrOrg_ID FROM JrRestored where not JrOrg_ID is null) AND "
                    sSQL = sSQL & "ID Not in(SELECT JrRestored_ID FROM JrRestored where not JrRestored_ID is null) "
                    sSQL = sSQL & SpanGrp
                    sSQL = sSQL & " ORDER BY MainActor.LastName,MainActor.ActorID"
            End Select
        Else
            UserMessage.ShowWarning(Me, LoadResString(4312))
        End If
        ' The trailing -1 is the ADO options argument.
        TmpDSet.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        ' Vis advances the progress bar once per record, so the maximum is the recordset's count.
        ProgressBar.Maximum = TmpDSet.RecordCount
        GetEcoData = TmpDSet
        Exit Function
' Restores the cursor before showing the error; the function result is left as Nothing.
VisErr:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ErrMod.VisErr("Utestående, Vis")
        Err.Clear()
        Exit Function
    End Function

    ''' <summary>
    ''' Select Case True takes the first checked button in the order listed; with none checked it
    ''' returns an empty string.
    ''' </summary>
    Private Function GetMåteFromGUI() As String

        Dim myFakt As String = ""

        Select Case True
            Case UfakturertOpt.Checked
                myFakt = "Ufakt"
            Case TotaltOpt.Checked
                myFakt = "Tot"
            Case ForfaltOpt.Checked
                myFakt = "Forf"
            Case FakturertOpt.Checked
                myFakt = "Fakt"
            Case IkkeSentFKOpt.Checked
                myFakt = "Ikke"
        End Select
        Return myFakt
    End Function


    Private Sub EnabledpicSelection(ByRef bEnable As Boolean)
        EgetOpt.Enabled = bEnable
        FellesOpt.Enabled = bEnable
        KlinikkOpt.Enabled = bEnable
    End Sub

    ''' <summary>
    ''' SSDate visibility also decides whether GetEcoData and PrintReport use the picker's date or
    ''' today.
    ''' </summary>
    Private Sub ShowDate(ByRef bVisible As Boolean)
        SSDate.Visible = bVisible
    End Sub

    ''' <summary>
    ''' When locking, optSum_0 is checked before the buttons are disabled, so Vis lists every row.
    ''' </summary>
    Private Sub LockSumsSelection(ByRef bEnable As Boolean)
        If bEnable = True Then optSum_0.Checked = True
        optSum_0.Enabled = Not bEnable
        optSum_1.Enabled = Not bEnable
        optSum_2.Enabled = Not bEnable
    End Sub

    ''' <summary>
    ''' Disabling also unchecks the box, so a tick from uninvoiced mode cannot change the query or
    ''' filter in another mode.
    ''' </summary>
    Private Sub SetShowZero(ByVal bEnable As Boolean)
        If bEnable Then
            chkShowZero.Enabled = True
        Else
            chkShowZero.Enabled = False
            chkShowZero.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' On Error Resume Next means a missing resource string skips only that caption. Label1_1 and
    ''' chkSelectTVR captions depend on the country, and countries not listed keep the designer
    ''' text.
    ''' </summary>
    Public Overrides Sub Translate()
        ' Purpose : Sets captions etc in current language in all controls on the current form.
        ' 
        ' The Translate method should be called just before the form is showed by the Show method.
        ' This ensures that all translations are done when the form is loaded.

        On Error Resume Next
        Me.Text = LoadResString(4291)
        Label1_0.Text = LoadResString(4292) & ":"
        Label1_2.Text = LoadResString(4293) & ":"
        lblKlinikk.Text = LoadResString(25)

        TotaltOpt.Text = LoadResString(4294)
        UfakturertOpt.Text = LoadResString(4295)
        FakturertOpt.Text = LoadResString(4296)
        ForfaltOpt.Text = LoadResString(4297)
        IkkeSentFKOpt.Text = LoadResString(4779)
        optSum_0.Text = LoadResString(4298)
        optSum_1.Text = LoadResString(4299)
        optSum_2.Text = LoadResString(4300)

        VelgPB.Text = LoadResString(5)
        Me.toolTip.SetToolTip(UtskriftPB, LoadResString(6))

        LukkPB.Text = LoadResString(4)

        KlinikkOpt.Text = LoadResString(3368)
        FellesOpt.Text = LoadResString(3369)
        EgetOpt.Text = LoadResString(3370)

        If OpusLang = CountryCode.Norway Then
            Label1_1.Text = LoadResString("Utest_SumNotTransferred") '"Sum ikke overført TK :"
            chkSelectTVR.Text = LoadResString("Utest_SelectTVR") '"Vis TVR"
            Me.toolTip.SetToolTip(Me.chkSelectTVR, "")
        ElseIf OpusLang = CountryCode.Sweden Then
            Label1_1.Text = LoadResString("Utest_SumNotTransferred") '"Sum ikke overført TK :"
            chkSelectTVR.Text = LoadResString("Utest_SelectTVR")
        ElseIf OpusLang = CountryCode.Iceland Then
            Label1_1.Text = LoadResString("Utest_SumNotTransferred") '"Sum ikke overført TK :"
            chkSelectTVR.Text = LoadResString("Utest_SelectTVR")
        ElseIf OpusLang = CountryCode.Finland Then
            Label1_1.Text = LoadResString("Utest_SumNotTransferredFIN")
            chkSelectTVR.Text = LoadResString("Utest_SelectTVRFIN")
        ElseIf OpusLang = CountryCode.EstoniaEST Then
            Label1_1.Text = LoadResString("Utest_SumNotTransferred") '"Sum ikke overført TK :"
            chkSelectTVR.Text = LoadResString("Utest_SelectTVR") '"Vis TVR"
            Me.toolTip.SetToolTip(Me.chkSelectTVR, "")
        End If
        chkShowZero.Text = LoadResString("Utest_chkShowZero_Text")
        chkShowSSN.Text = ProjectResources.Utest_chkShowSSN
    End Sub

    ''' <summary>
    ''' Column 0 holds the actor id, and PasVelg opens that actor. Rows with no id or id 0, such as
    ''' the total rows added for export, are skipped.
    ''' </summary>
    Private Sub SS_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SS.DoubleClick
        Try
            If SS.Item(SS.Row, 0) IsNot DBNull.Value AndAlso SS.Item(SS.Row, 0) <> 0 Then
                PasVelg(CInt(SS.Item(SS.Row, 0)), Me.IsStartedFromElderix)
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "SS_DblClick, Utestående")
        End Try
    End Sub

    ''' <summary>
    ''' Switches the mode buttons temporarily to run GetEcoData twice, once invoiced and once
    ''' uninvoiced, both in shared scope with the date hidden so today is the cutoff. It then
    ''' restores the saved mode, all-clinics flag and date visibility and builds a six-row summary.
    ''' Each Checked change also runs that button's CheckedChanged handler, which changes enabled
    ''' states and date visibility.
    ''' </summary>
    Private Sub reportClaimFKShowFormWithData()
        Dim rsUT, rsUfakt As ADODB.Recordset
        Dim OrgType As String = ""
        Dim invoicedOther As Double = 0.0
        Dim invoicedSIO As Double = 0.0
        Dim invoicedSIO65Plus As Double = 0.0
        Dim uninvoicedOther As Double = 0.0
        Dim uninvoicedSIO As Double = 0.0
        Dim uninvoicedSIO65Plus As Double = 0.0
        Dim ISKAccountSaveForm_saveContainsFakt As Boolean = FakturertOpt.Checked
        Dim ISKAccountSaveForm_saveContainsKlinikk As Boolean = KlinikkOpt.Checked
        Dim ISKAccountSaveForm_saveContainsDato As Boolean = SSDate.Visible
        Dim ISKAccountSaveForm_saveChkUfakturert As Boolean = UfakturertOpt.Checked

        '--------------------------------------------------
        ' sum etter fakturert, egen klinikk
        '---------------------------------------------------
        FakturertOpt.Checked = True
        FellesOpt.Checked = True
        SSDate.Visible = False
        rsUT = Me.GetEcoData
        '--------------------------------------------------
        ' sum etter ufakturert, egen klinikk
        '---------------------------------------------------
        UfakturertOpt.Checked = True
        FellesOpt.Checked = True
        SSDate.Visible = False
        rsUfakt = Me.GetEcoData

        'Restore form saved settings
        UfakturertOpt.Checked = ISKAccountSaveForm_saveChkUfakturert
        FakturertOpt.Checked = ISKAccountSaveForm_saveContainsFakt
        KlinikkOpt.Checked = ISKAccountSaveForm_saveContainsKlinikk
        SSDate.Visible = ISKAccountSaveForm_saveContainsDato

        Me.Refresh()

        ' A recordset of Nothing, left by a failed query, is treated like an empty result, so its
        ' columns stay at 0.
        If rsUT IsNot Nothing AndAlso (Not rsUT.EOF) Then
            While (Not rsUT.EOF)
                OrgType = CStr(DataKonv.IkkeNull(rsUT.Fields("CustomerNo").Value))
                ' Customer numbers -32000 and -32001 are kept apart from all others. For them an
                ' assignment keeps the sum of the last such row read, while all other rows are
                ' added together.
                Select Case OrgType
                    Case "-32000"
                        invoicedSIO = DataKonv.IkkeNullTall(rsUT.Fields("sumHon").Value)
                    Case "-32001"
                        invoicedSIO65Plus = DataKonv.IkkeNullTall(rsUT.Fields("sumHon").Value)
                    Case Else
                        invoicedOther += DataKonv.IkkeNullTall(rsUT.Fields("sumHon").Value)
                End Select
                rsUT.MoveNext()
            End While
        End If
        If rsUfakt IsNot Nothing Then
            If Not rsUfakt.EOF Then
                While (Not rsUfakt.EOF)
                    OrgType = CStr(DataKonv.IkkeNull(rsUfakt.Fields("CustomerNo").Value))
                    Select Case OrgType
                        Case "-32000"
                            uninvoicedSIO = DataKonv.IkkeNullTall(rsUfakt.Fields("sumHon").Value)
                        Case "-32001"
                            uninvoicedSIO65Plus = DataKonv.IkkeNullTall(rsUfakt.Fields("sumHon").Value)
                        Case Else
                            uninvoicedOther += DataKonv.IkkeNullTall(rsUfakt.Fields("sumHon").Value)
                    End Select

                    rsUfakt.MoveNext()
                End While
            End If
        End If
        ' Closes only recordsets that exist and are still open.
        If rsUT IsNot Nothing AndAlso rsUT.State <> ADODB.ObjectStateEnum.adStateClosed Then rsUT.Close()
        If rsUfakt IsNot Nothing AndAlso rsUfakt.State <> ADODB.ObjectStateEnum.adStateClosed Then rsUfakt.Close()

        '-----------------------------------
        ' report sum
        '-----------------------------------

        _arrReportClaimFKGrid = New OPUSXarrayDB()

        '-----------------------------------
        ' titles for datagrid will be added here
        '-----------------------------------
        ' Column 1
        _arrReportClaimFKGrid.AppendColumn(LoadResString("str81"), Type.GetType("System.String"), 80)
        ' Column 2
        _arrReportClaimFKGrid.AppendColumn(LoadResString("str4295"), Type.GetType("System.String"), 80)
        ' Column 3
        _arrReportClaimFKGrid.AppendColumn(LoadResString("str4296"), Type.GetType("System.String"), 80)
        ' Column 4 
        _arrReportClaimFKGrid.AppendColumn(LoadResString("str23"), Type.GetType("System.String"), 80)

        ' 1. row
        _arrReportClaimFKGrid.AppendRows()
        _arrReportClaimFKGrid.Item(0, 0) = CStr(LoadResString("str3320") & " " & LoadResString("strSIO"))
        _arrReportClaimFKGrid.Item(0, 1) = (Format(uninvoicedSIO, "Standard"))
        _arrReportClaimFKGrid.Item(0, 2) = (Format(invoicedSIO, "Standard"))
        ' Each row's third value is its uninvoiced plus invoiced amount; for example 100
        ' uninvoiced and 50 invoiced gives 150.
        _arrReportClaimFKGrid.Item(0, 3) = (Format(uninvoicedSIO + invoicedSIO, "Standard"))
        ' 2. row
        _arrReportClaimFKGrid.AppendRows()
        _arrReportClaimFKGrid.Item(1, 0) = CStr(LoadResString("str3320") & " " & LoadResString("strSIO") & " 65+")
        _arrReportClaimFKGrid.Item(1, 1) = (Format(uninvoicedSIO65Plus, "Standard"))
        _arrReportClaimFKGrid.Item(1, 2) = (Format(invoicedSIO65Plus, "Standard"))
        _arrReportClaimFKGrid.Item(1, 3) = (Format(uninvoicedSIO65Plus + invoicedSIO65Plus, "Standard"))

        '-----------------------------------
        ' sum all per tab
        '-----------------------------------
        _arrReportClaimFKGrid.AppendRows()
        ' Row 2 adds the two separate accounts per column; with 100/50 and 20/30 it shows 120, 80
        ' and 200.
        _arrReportClaimFKGrid.Item(2, 0) = CStr(LoadResString("strSum"))
        _arrReportClaimFKGrid.Item(2, 1) = (Format(uninvoicedSIO + uninvoicedSIO65Plus, "Standard"))
        _arrReportClaimFKGrid.Item(2, 2) = (Format(invoicedSIO + invoicedSIO65Plus, "Standard"))
        _arrReportClaimFKGrid.Item(2, 3) = (Format(uninvoicedSIO65Plus + invoicedSIO65Plus + uninvoicedSIO + invoicedSIO, "Standard"))

        ' Two rows are appended: row 3 stays empty as a spacer and row 4 holds all other accounts.
        ' SS_FetchRowStyle relies on this numbering.
        _arrReportClaimFKGrid.AppendRows()
        _arrReportClaimFKGrid.AppendRows()

        ' other accounts
        '-----------------------------------

        _arrReportClaimFKGrid.Item(4, 0) = CStr(LoadResString("str10"))
        _arrReportClaimFKGrid.Item(4, 1) = (Format(uninvoicedOther, "Standard"))
        _arrReportClaimFKGrid.Item(4, 2) = (Format(invoicedOther, "Standard"))
        _arrReportClaimFKGrid.Item(4, 3) = (Format(uninvoicedOther + invoicedOther, "Standard"))

        _arrReportClaimFKGrid.AppendRows()
        ' Row 5 is the grand total; adding 400 uninvoiced and 600 invoiced for others to the
        ' example above gives 520, 680 and 1200.
        _arrReportClaimFKGrid.Item(5, 0) = CStr(LoadResString("str23"))
        _arrReportClaimFKGrid.Item(5, 1) = (Format(uninvoicedSIO + uninvoicedSIO65Plus + uninvoicedOther, "Standard"))
        _arrReportClaimFKGrid.Item(5, 2) = (Format(invoicedSIO + invoicedSIO65Plus + invoicedOther, "Standard"))
        _arrReportClaimFKGrid.Item(5, 3) = (Format(uninvoicedSIO65Plus + invoicedSIO65Plus + uninvoicedSIO + invoicedSIO + uninvoicedOther + invoicedOther, "Standard"))


        ' FetchRowStyles must be on for SS_FetchRowStyle to bold the sum rows; ClearFields drops
        ' the old list's columns before the new table is bound.
        With SS
            .ClearFields()
            .FetchRowStyles = True
            .DataSource = _arrReportClaimFKGrid.DataTable
            .Rebind(False)
        End With

        SS.Splits(0).DisplayColumns.Item(0).HeadingStyle.Font = New Font(SS.Splits(0).DisplayColumns.Item(0).HeadingStyle.Font, FontStyle.Bold)
        SS.Splits(0).DisplayColumns.Item(0).Width = 218
        SS.Splits(0).DisplayColumns.Item(0).AllowFocus = False


        SS.Splits(0).DisplayColumns.Item(1).HeadingStyle.Font = New Font(SS.Splits(0).DisplayColumns.Item(1).HeadingStyle.Font, FontStyle.Bold)
        SS.Splits(0).DisplayColumns.Item(1).Width = 80
        SS.Splits(0).DisplayColumns.Item(1).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far

        SS.Splits(0).DisplayColumns.Item(2).HeadingStyle.Font = New Font(SS.Splits(0).DisplayColumns.Item(2).HeadingStyle.Font, FontStyle.Bold)
        SS.Splits(0).DisplayColumns.Item(2).Width = 80

        SS.Splits(0).DisplayColumns.Item(2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far

        SS.Splits(0).DisplayColumns.Item(3).HeadingStyle.Font = New Font(SS.Splits(0).DisplayColumns.Item(3).HeadingStyle.Font, FontStyle.Bold)
        SS.Splits(0).DisplayColumns.Item(3).Width = 80
        SS.Splits(0).DisplayColumns.Item(3).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far


        ' Fixed widths of 218 plus 3×80, which is 458, fit inside the 498-wide grid, so the last
        ' column is not stretched.
        SS.Splits(0).ExtendRightColumn = False
        ' In summary mode the total labels become a header: business org number and name on the
        ' left, today's date on the right.
        Label1_0.Text = LoadResString("str5184") & " " & _opusGlobal.ActiveBusiness.OrgNo & ", " & _opusGlobal.ActiveBusiness.CompanyName
        Label1_1.Text = VB6.Format(Now, "Short Date")


    End Sub

    ''' <summary>
    ''' Hides every direct child control, then shows only the grid, two header labels, the print
    ''' button and the close button in a fixed 528 by 228 window, and loads the data. Label1_1 is
    ''' placed at 5+350+5, which is 360, to the right of Label1_0.
    ''' </summary>
    Private Sub reportClaimFKArrangeGUI()
        Dim ctl As Control
        Dim frmHeigth As Integer = 228
        Dim FrmRightMarginLen As Integer = 528


        ' Me.Controls holds only the form's direct children, so hiding them also hides anything
        ' nested inside.
        For Each ctl In Me.Controls
            ctl.Visible = False
        Next ctl
        Me.Size = New System.Drawing.Size(FrmRightMarginLen, frmHeigth)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Text = LoadResString("frmClaimFK_FK65Plus_Patient")

        SS.Location = New System.Drawing.Point(5, 36)
        SS.Size = New System.Drawing.Size(FrmRightMarginLen - 30, 118)
        ' Anchors are cleared so the fixed layout is not moved by later size changes.
        SS.Anchor = AnchorStyles.None ' do not change any more
        SS.AllowSort = False
        SS.AllowDrag = False
        SS.AllowDrop = False
        SS.AllowColMove = False
        SS.AllowColSelect = False
        SS.AllowRowSelect = False
        SS.Visible = True

        Label1_0.Location = New System.Drawing.Point(5, 10)
        Label1_0.Size = New System.Drawing.Size(350, 17)
        Label1_0.TextAlign = ContentAlignment.MiddleLeft
        Label1_0.Visible = True
        Label1_1.Location = New System.Drawing.Point(Label1_0.Left + Label1_0.Width + 5, 10)
        Label1_1.Size = New System.Drawing.Size(145, 17)
        Label1_1.TextAlign = ContentAlignment.MiddleRight
        Label1_1.Visible = True
        ' Sent behind the grid so it does not cover the summary during loading.
        ProgressBar.Location = New System.Drawing.Point(10, 46)
        ProgressBar.SendToBack()


        UtskriftPB.Anchor = AnchorStyles.None ' do not change any more
        UtskriftPB.BringToFront()
        UtskriftPB.Location = New System.Drawing.Point(400, 160)
        UtskriftPB.Visible = True
        LukkPB.Visible = True
        Me.Refresh()
        Call reportClaimFKShowFormWithData()
        Me.Refresh()
        ' DoEvents lets the window repaint with the loaded summary before Load returns.
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Fires only while FetchRowStyles is on, which only the summary sets. Rows 2 and 5 are the sum
    ''' rows and are bold; row 3 is the empty spacer.
    ''' </summary>
    Private Sub SS_FetchRowStyle(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.FetchRowStyleEventArgs) Handles SS.FetchRowStyle
        If e.Row = 2 Or e.Row = 5 Then
            e.CellStyle.Font = New Font(e.CellStyle.Font, FontStyle.Bold)
        ElseIf e.Row = 3 Then
            e.CellStyle.Alpha = 100
        End If

    End Sub



    ''' <summary>
    ''' Rebuilds the summary for the new business only in summary mode and only while the form is
    ''' shown; this also refreshes the org number and name in the header label.
    ''' </summary>
    Private Sub OpusGlobal_ActiveBusinessChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _opusGlobal.ActiveBusinessChanged
        If ShowClaimFK_FK65Plus_Patient And Me.Visible Then
            reportClaimFKShowFormWithData()
        End If
    End Sub


    ''' <summary>
    ''' Appends the totals as data rows so the exported sheet contains them, removes them again and
    ''' reapplies the column layout.
    ''' </summary>
    Private Sub ExcelPB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelPB.Click

        Me.CreateTotalSumRows(ExportType.PDF)
        modTDBGrid.TDBExportExcel(SS)
        Me.DeleteTotalSumRows(ExportType.PDF)
        ResizeCols()

    End Sub

    ''' <summary>
    ''' Must follow CreateTotalSumRows with the same type. For PDF it deletes the three stored rows;
    ''' a DataRow that was added but never accepted is removed from the table completely by Delete.
    ''' Without a prior PDF create, the array holds Nothing.
    ''' </summary>
    Private Sub DeleteTotalSumRows(ByRef expType As ExportType)
        If expType = ExportType.Paper Then
            Me.SS.ColumnFooters = False
        Else
            Me.rowTotalSum(0).Delete()
            Me.rowTotalSum(1).Delete()
            Me.rowTotalSum(2).Delete()
        End If
    End Sub

    ''' <summary>
    ''' Reads the totals stored by the last Vis. Paper turns on grid footers: "sum" under the name
    ''' column, debit and credit under their columns, and "= total" under the appointment column.
    ''' Other types append a blank separator row, a sum row with debit, credit and TVR, and a total
    ''' row. The literal spaces in the format pattern separate the digit groups.
    ''' </summary>
    Private Sub CreateTotalSumRows(ByRef expType As ExportType)
        Dim saldoDebet As Double = Me._patDept
        Dim saldokredit As Double = Me._patCredit
        Dim saldoTotale As Double = Me._patTotal
        Dim saldoTVR As Double = Me._tvrTotal
        ' The TVR footer is set for every export type; it is shown only while footers are on.
        SS.Columns.Item(CInt(opCol.colTVR)).FooterText = Format(saldoTVR, "### ### ### ##0.00")
        If expType = ExportType.Paper Then
            'Row total salto debet kredit totale
            Me.SS.ColumnFooters = True
            Me.SS.FooterStyle.Font = New Font(Me.SS.FooterStyle.Font.Name, 8, FontStyle.Bold)
            Me.SS.Columns.Item(CInt(opCol.colPatDept) - 1).FooterText = LoadResString("strSum")
            Me.SS.Columns.Item(CInt(opCol.colPatDept)).FooterText = Format(saldoDebet, "### ### ### ##0.00")
            Me.SS.Columns.Item(CInt(opCol.colPatCredit)).FooterText = Format(saldokredit, "### ### ### ##0.00")
            Me.SS.Columns.Item(CInt(opCol.colPatCredit) + 1).FooterText = "= " & Format(saldoTotale, "### ### ### ##0.00")

        Else

            ' The new rows leave column 0 empty, so double-clicking them opens nothing.
            Me.rowTotalSum(0) = arrGrid.DataTable.NewRow()
            Me.rowTotalSum(1) = arrGrid.DataTable.NewRow()
            Me.rowTotalSum(2) = arrGrid.DataTable.NewRow()

            Me.rowTotalSum(1).Item(CInt(opCol.colPatDept) - 1) = LoadResString("strSum")
            Me.rowTotalSum(1).Item(CInt(opCol.colPatDept)) = saldoDebet
            Me.rowTotalSum(1).Item(CInt(opCol.colPatCredit)) = saldokredit
            Me.rowTotalSum(1).Item(CInt(opCol.colTVR)) = saldoTVR

            Me.rowTotalSum(2).Item(CInt(opCol.colPatDept) - 1) = LoadResString("strTotalSum") ' "Totalt sum"
            Me.rowTotalSum(2).Item(CInt(opCol.colPatDept)) = saldoTotale


            Me.arrGrid.DataTable.Rows.Add(Me.rowTotalSum(0))
            Me.arrGrid.DataTable.Rows.Add(Me.rowTotalSum(1))
            Me.arrGrid.DataTable.Rows.Add(Me.rowTotalSum(2))

        End If

    End Sub



    ''' <summary>
    ''' Removes the handler added in New so the shared OpusGlobal instance no longer calls into the
    ''' closed form, then passes IsStartedFromElderix on.
    ''' </summary>
    Private Sub Utestående_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        RemoveHandler OpusGlobal.Instance.ActiveEmployeeChanged, AddressOf ActiveEmployeeChanged
        Call OpusGlobal.Instance.ElderixMinimizeOpusToTaskBar(IsStartedFromElderix)
    End Sub
    ''' <summary>
    ''' Widens the four summary columns for the printout (name by 223, amounts by 50 each), fills
    ''' the report header from the active employee and business, prints, and restores the saved
    ''' widths. Each header field is moved up 1.5 units to match the 1.5-unit header height.
    ''' </summary>
    Private Sub reportClaimFKPrint()
        Dim myWorkReportForklStatus As New rptTrueDBGrid
        Dim width0 As Integer = SS.Splits(0).DisplayColumns.Item(0).Width
        Dim width1 As Integer = SS.Splits(0).DisplayColumns.Item(1).Width
        Dim width2 As Integer = SS.Splits(0).DisplayColumns.Item(2).Width
        Dim width3 As Integer = SS.Splits(0).DisplayColumns.Item(3).Width

        SS.Splits(0).DisplayColumns.Item(0).Width = width0 + 223
        SS.Splits(0).DisplayColumns.Item(1).Width = width1 + 50
        SS.Splits(0).DisplayColumns.Item(2).Width = width2 + 50
        SS.Splits(0).DisplayColumns.Item(3).Width = width3 + 50

        myWorkReportForklStatus.lblHeader.Text = LoadResString("frmClaimFK_FK65Plus_Patient")
        myWorkReportForklStatus.P1.Text = CType(_opusGlobal.ActiveEmployee, EmployeeBase).DisplayedTitleFirstNameLastName
        myWorkReportForklStatus.P1.Width = 4
        myWorkReportForklStatus.P1.Top = myWorkReportForklStatus.P1.Top - 1.5
        myWorkReportForklStatus.P2.Text = CType(_opusGlobal.ActiveBusiness, Data.Main.Actor).Address1

        myWorkReportForklStatus.P2.Width = 4
        myWorkReportForklStatus.P2.Top = myWorkReportForklStatus.P2.Top - 1.5
        myWorkReportForklStatus.P3.Text = LoadResString(2525) & CType(_opusGlobal.ActiveBusiness, MainActor).OrgNo & ", " & CType(_opusGlobal.ActiveBusiness, MainActor).DisplayedName

        myWorkReportForklStatus.P3.Width = 4
        myWorkReportForklStatus.P3.Top = myWorkReportForklStatus.P3.Top - 1.5
        myWorkReportForklStatus.D2.Text = LoadResString("str5178") & ": " & CType(_opusGlobal.ActiveBusiness, BusinessBase).CostNo
        myWorkReportForklStatus.D2.Font = New Font(myWorkReportForklStatus.D2.Font, FontStyle.Bold)

        myWorkReportForklStatus.D2.Width = 4
        myWorkReportForklStatus.D2.Top = myWorkReportForklStatus.D2.Top - 1.5
        myWorkReportForklStatus.D3.Text = "Datum t o m: " & Date.Today.ToShortDateString
        myWorkReportForklStatus.D3.Width = 4
        myWorkReportForklStatus.D3.Top = myWorkReportForklStatus.D3.Top - 1.5
        myWorkReportForklStatus.D4.Text = LoadResString(4303) & ": " & Date.Today.ToShortDateString
        myWorkReportForklStatus.D4.Width = 4
        myWorkReportForklStatus.D4.Top = myWorkReportForklStatus.D4.Top - 1.5
        myWorkReportForklStatus.ReportHeader.Height = 1.5
        myWorkReportForklStatus.bShowPageNo = True
        myWorkReportForklStatus.Grid = SS
        myWorkReportForklStatus.bAlignCenter = True

        ' Printing is synchronous here, so the widths are restored only after the report has been
        ' handed off.
        Call PrintUI.PrintReport(myWorkReportForklStatus, PrintType.Printout)

        SS.Splits(0).DisplayColumns.Item(0).Width = width0
        SS.Splits(0).DisplayColumns.Item(1).Width = width1
        SS.Splits(0).DisplayColumns.Item(2).Width = width2
        SS.Splits(0).DisplayColumns.Item(3).Width = width3
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Builds the report header from _header, the business, the employee, today's date and the
    ''' cutoff date (SSDate text when visible, otherwise Today.ToString). Paper prints directly,
    ''' since footers are set by the caller. PDF asks for a file first, and the total rows are added
    ''' only after the user confirms.
    ''' </summary>
    Private Sub PrintReport(ByRef expType As ExportType)
        Dim gInst As OpusGlobal = OpusGlobal.Instance
        Dim RptUt As New rptTrueDBGrid
        Dim DatoStr As String
        RptUt.P1.Text = _header
        RptUt.P1.Top = RptUt.P1.Top - 1.5
        RptUt.P2.Text = gInst.ActiveBusiness.DisplayedName & " " & LoadResString(2525) & gInst.ActiveBusiness.OrgNo
        RptUt.P2.Width = 4
        RptUt.P2.Top = RptUt.P2.Top - 1.5
        RptUt.P3.Text = gInst.ActiveEmployee.DisplayedName

        RptUt.P3.Width = 4
        RptUt.P3.Top = RptUt.P3.Top - 1.5
        RptUt.D2.Text = LoadResString(4303) & ": " & Date.Today.ToShortDateString
        RptUt.D2.Top = RptUt.D2.Top - 1.5
        DatoStr = ""
        If SSDate.Visible = True Then
            DatoStr = SSDate.Text
        Else
            DatoStr = Today.ToString
        End If
        RptUt.D3.Text = LoadResString(4304) & ": " & DatoStr
        RptUt.D3.Top = RptUt.D3.Top - 1.5
        RptUt.ReportHeader.Height = 1.5
        RptUt.bShowPageNo = True
        RptUt.Grid = SS
        RptUt.bAlignCenter = True
        Select Case expType
            Case Utestående.ExportType.Paper
                PrintUI.PrintReport(RptUt, PrintType.Printout)
            Case Utestående.ExportType.PDF
                ' The default file name is the form caption, a space, the current date in
                ' year-month-day form and ".pdf".
                Me.SaveFileDialogPDF.FileName = Me.Text + " " + DateTime.Now.ToString("yyyy-MM-dd") + ".pdf"
                If Me.SaveFileDialogPDF.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    Try
                        ' The inner Finally removes the total rows and restores the layout even if
                        ' rendering or export fails; the outer Catch then reports the error.
                        Me.CreateTotalSumRows(expType)
                        Try
                        Dim PdfReport As New DataDynamics.ActiveReports.Export.Pdf.PdfExport()
                        PdfReport.Version = DataDynamics.ActiveReports.Export.Pdf.PdfVersion.Pdf13
                        RptUt.Document.Printer.PaperKind = Drawing.Printing.PaperKind.A4

                        ' The report must run before its Document holds pages that PdfExport can
                        ' write.
                        RptUt.Run()
                        PdfReport.Export(RptUt.Document, SaveFileDialogPDF.FileName)
                        Finally
                        Me.DeleteTotalSumRows(expType)
                        Me.ResizeCols()
                        End Try
                    Catch ex As Exception
                        HandleError(ex)
                    End Try
                End If
        End Select
    End Sub

    ''' <summary>
    ''' When this form is minimized, any open Journal forms are sent to the back and this form is
    ''' brought to the front.
    ''' </summary>
    Private Sub Utestående_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        If Me.WindowState = FormWindowState.Minimized Then
            For Each frm As Form In System.Windows.Forms.Application.OpenForms
                If frm.GetType Is GetType(Journal) Then
                    frm.SendToBack()
                    Me.BringToFront()
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Clears the grid, then for each record works out the actor's name and balance, decides
    ''' whether to include it, and puts it into the debit or credit column according to the sum
    ''' option. Per included row it optionally looks up TVR and Tilsagn and the Swedish personal
    ''' number. Totals go to the labels and to the fields read later by exports. On error the grid
    ''' is left partly filled and the handler reports it.
    ''' </summary>
    Private Sub Vis(ByVal dsRecordsToShow As ADODB.Recordset)
        Dim Patdept As Double
        Dim PatCredit As Double
        Dim tmpTVR As Double
        Dim TmpS As String = ""
        Dim tmpDbl As Double
        Dim tmpTotal As Double = 0
        Dim newGrid As Boolean
        ' Starts at -1 so the first AppendRows makes index 0; i always points to the last appended
        ' row.
        Dim i As Integer = -1
        Dim PatTVRSum As Double = 0
        Dim patID As Integer
        Dim tmpTVRSum As Double = 0
        Dim sFakt As String
        Dim sKlinikk As String

        On Error GoTo VisErr
        arrGrid.Clear()
        SS.ClearFields()

        ' The clinic is resolved the same way as in GetEcoData so the per-row TVR lookups use the
        ' same scope as the query.
        sFakt = GetMåteFromGUI()

        If GlbSuperBin Then
            If VB6.GetItemData(cboKlinikk, cboKlinikk.SelectedIndex) = 0 Then
                sKlinikk = CStr(0)
            Else
                sKlinikk = CStr(VB6.GetItemData(cboKlinikk, cboKlinikk.SelectedIndex))
            End If
        Else
            sKlinikk = CStr(pubCID)
        End If

        Dim Valgt As Boolean = True
        If Not dsRecordsToShow.EOF Then
            While Not dsRecordsToShow.EOF

                ' The listed ActorType values get a person name through
                ' AddressProtection.GetPatientName, which receives the protection flag; all other
                ' types show CompanyName.
                Select Case DataKonv.IkkeNullTall(dsRecordsToShow.Fields("ActorType").Value)
                    Case 1, 2, -1, -2, -15, -5, -10
                        TmpS = AddressProtection.GetPatientName(CStr(DataKonv.IkkeNull(dsRecordsToShow.Fields("LastName").Value)), CStr(DataKonv.IkkeNull(dsRecordsToShow.Fields("FirstName").Value)), CByte(DataKonv.IkkeNullTall(dsRecordsToShow.Fields("AddressProtection").Value)))
                    Case Else
                        TmpS = CStr(DataKonv.IkkeNull(dsRecordsToShow.Fields("CompanyName").Value))
                End Select
                PatTVRSum = DataKonv.IkkeNullTall(dsRecordsToShow.Fields("sumHon").Value)
                ' Pairs with GetEcoData's OpusLang 0 uninvoiced branch: for example sumHon 1000
                ' and sumFKHon 400 gives a listed balance of 600.
                If sFakt = "Ufakt" AndAlso OpusLang = 0 Then
                    tmpDbl = mod_Tekniker.BNum(dsRecordsToShow.Fields("sumFKHon").Value)
                    PatTVRSum = PatTVRSum - tmpDbl
                End If

                tmpTotal = tmpTotal + PatTVRSum
                ' Near-zero balances (strictly between -0.01 and 0.01) are dropped unless zero
                ' display is on in uninvoiced mode or the not-transferred mode is active. For
                ' example 0.004 is skipped and -0.01 is kept.
                If Me.chkShowZero.Checked And Me.UfakturertOpt.Checked = True Then
                    'vise eventuelt patienter med ufakturerte bevegelser med totalt 0 kr
                    Valgt = True
                ElseIf Me.IkkeSentFKOpt.Checked = True Then
                    Valgt = True
                ElseIf PatTVRSum <= -0.01 Or PatTVRSum >= 0.01 Then
                    Valgt = True
                Else
                    Valgt = False
                End If

                If Valgt Then
                    newGrid = False
                    ' optSum_0 lists every included row: positive in debit, negative in credit,
                    ' and exactly zero in debit.
                    If optSum_0.Checked Then
                        newGrid = True
                        i = i + 1
                        arrGrid.AppendRows()
                        arrGrid.Item(i, CInt(opCol.colPatID)) = DataKonv.IkkeNullTall(dsRecordsToShow.Fields("ActorID").Value)
                        arrGrid.Item(i, CInt(opCol.colPatNo)) = DataKonv.IkkeNullTall(dsRecordsToShow.Fields("CustomerNo").Value)
                        arrGrid.Item(i, CInt(opCol.colPatName)) = TmpS
                        If PatTVRSum > 0 Then
                            arrGrid.Item(i, CInt(opCol.colPatDept)) = PatTVRSum
                            Patdept = Patdept + PatTVRSum
                        ElseIf PatTVRSum < 0 Then
                            arrGrid.Item(i, CInt(opCol.colPatCredit)) = PatTVRSum
                            PatCredit = PatCredit + PatTVRSum
                        Else    'kredit med 0,00, 19.11.2002
                            arrGrid.Item(i, CInt(opCol.colPatDept)) = PatTVRSum
                            Patdept = Patdept + PatTVRSum
                        End If
                    ElseIf optSum_1.Checked Then
                        'Alle som har positiv saldo
                        If PatTVRSum > 0 Then
                            newGrid = True
                            i = i + 1
                            arrGrid.AppendRows()
                            arrGrid.Item(i, CInt(opCol.colPatID)) = DataKonv.IkkeNullTall(dsRecordsToShow.Fields("ActorID").Value)
                            arrGrid.Item(i, CInt(opCol.colPatNo)) = DataKonv.IkkeNull(dsRecordsToShow.Fields("CustomerNo").Value)
                            arrGrid.Item(i, CInt(opCol.colPatName)) = TmpS
                            arrGrid.Item(i, CInt(opCol.colPatDept)) = PatTVRSum
                            Patdept = Patdept + PatTVRSum
                        Else
                            'Den gang: Alle som har negativ saldo
                            If PatTVRSum < 0 Then
                                PatCredit = PatCredit + PatTVRSum
                            Else
                                'kredit med 0,00, 19.11.2002
                                newGrid = True
                                i = i + 1
                                arrGrid.AppendRows()
                                arrGrid.Item(i, CInt(opCol.colPatID)) = DataKonv.IkkeNullTall(dsRecordsToShow.Fields("ActorID").Value)
                                arrGrid.Item(i, CInt(opCol.colPatNo)) = DataKonv.IkkeNull(dsRecordsToShow.Fields("CustomerNo").Value)
                                arrGrid.Item(i, CInt(opCol.colPatName)) = TmpS
                                arrGrid.Item(i, CInt(opCol.colPatDept)) = PatTVRSum
                                Patdept = Patdept + PatTVRSum
                            End If
                        End If
                    ElseIf optSum_2.Checked Then
                        'Alle som har positiv saldo
                        If PatTVRSum > 0 Then
                            Patdept = Patdept + PatTVRSum
                        ElseIf PatTVRSum < 0 Then
                            'Det er naturligvis negativ saldo her
                            newGrid = True
                            i = i + 1
                            arrGrid.AppendRows()
                            arrGrid.Item(i, CInt(opCol.colPatID)) = DataKonv.IkkeNullTall(dsRecordsToShow.Fields("ActorID").Value)
                            arrGrid.Item(i, CInt(opCol.colPatNo)) = DataKonv.IkkeNull(dsRecordsToShow.Fields("CustomerNo").Value)
                            arrGrid.Item(i, CInt(opCol.colPatName)) = TmpS
                            arrGrid.Item(i, CInt(opCol.colPatCredit)) = PatTVRSum
                            PatCredit = PatCredit + PatTVRSum
                        End If
                    End If
                    'Vis tilsagn
                    If newGrid = True Then
                        ' The not-transferred query has no Timeavt column, so reading it must be
                        ' skipped in that mode.
                        If Not IkkeSentFKOpt.Checked Then
                            If Not IsDBNull(dsRecordsToShow.Fields("Timeavt").Value) Then
                                arrGrid.Item(i, CInt(opCol.colPatApp)) = VB6.Format(dsRecordsToShow.Fields("Timeavt").Value, "Short Date")
                            End If
                        End If
                        ' One extra lookup per listed row. The scope arguments mirror the query:
                        ' worker id for own, clinic for shared, neither for all clinics.
                        If chkSelectTVR.CheckState = CheckState.Checked Then
                            patID = CInt(dsRecordsToShow.Fields("ActorID").Value)
                            Select Case OpusLang
                                Case CountryCode.Norway
                                    Select Case True
                                        Case EgetOpt.Checked
                                            tmpTVRSum = BelopTOppgjor(True, patID, 0, objWkr.ID)
                                        Case FellesOpt.Checked
                                            tmpTVRSum = BelopTOppgjor(True, patID, CInt(Val(sKlinikk)), 0)
                                        Case KlinikkOpt.Checked
                                            tmpTVRSum = BelopTOppgjor(True, patID, 0, 0)
                                    End Select
                                    ' Exit Select leaves the country Select, so a zero amount
                                    ' leaves TVR and Tilsagn empty and adds nothing to tmpTVR.
                                    If tmpTVRSum = 0.0 Then Exit Select
                                    arrGrid.Item(i, CInt(opCol.colTVR)) = tmpTVRSum
                                    tmpTVR = tmpTVR + tmpTVRSum
                                    ' The current time stays only if none of the scope buttons
                                    ' below is checked; otherwise TilsagnsDato overwrites it.
                                    arrGrid.Item(i, CInt(opCol.colTilsagn)) = CStr(Now)
                                    Select Case True
                                        Case EgetOpt.Checked
                                            arrGrid.Item(i, CInt(opCol.colTilsagn)) = TilsagnsDato(patID, 0, objWkr.ID)
                                        Case FellesOpt.Checked
                                            arrGrid.Item(i, CInt(opCol.colTilsagn)) = TilsagnsDato(patID, CInt(Val(sKlinikk)), 0)
                                        Case KlinikkOpt.Checked
                                            arrGrid.Item(i, CInt(opCol.colTilsagn)) = TilsagnsDato(patID, 0, 0)
                                    End Select
                                ' Sweden stores the PatientHasTVR result as is in the string TVR
                                ' column and adds nothing to tmpTVR.
                                Case CountryCode.Sweden
                                    Select Case True
                                        Case EgetOpt.Checked
                                            arrGrid.Item(i, CInt(opCol.colTVR)) = PatientHasTVR(patID, 0, objWkr.ID)
                                        Case FellesOpt.Checked
                                            arrGrid.Item(i, CInt(opCol.colTVR)) = PatientHasTVR(patID, CInt(Val(sKlinikk)), 0)
                                        Case KlinikkOpt.Checked
                                            arrGrid.Item(i, CInt(opCol.colTVR)) = PatientHasTVR(patID, 0, 0)
                                    End Select
                                ' Finland fills only the TVR amount and never the Tilsagn column.
                                Case CountryCode.Finland
                                    'tmpTVRSum 1.sum, 2.klinikk - 3.lik 0 sum for en behandler - 4.total for firma 5.Total for klink
                                    Select Case True
                                        Case EgetOpt.Checked
                                            tmpTVRSum = PatientHasTVRFi(patID, 0, objWkr.ID)
                                        Case FellesOpt.Checked
                                            tmpTVRSum = PatientHasTVRFi(patID, CInt(Val(sKlinikk)), 0)
                                        Case KlinikkOpt.Checked
                                            tmpTVRSum = PatientHasTVRFi(patID, 0, 0)
                                    End Select
                                    If tmpTVRSum = 0.0 Then Exit Select
                                    arrGrid.Item(i, CInt(opCol.colTVR)) = tmpTVRSum
                                    tmpTVR = tmpTVR + tmpTVRSum
                                Case CountryCode.EstoniaEST
                                    Select Case True
                                        Case EgetOpt.Checked
                                            tmpTVRSum = BelopTOppgjor(True, patID, 0, objWkr.ID)
                                        Case FellesOpt.Checked
                                            tmpTVRSum = BelopTOppgjor(True, patID, CInt(Val(sKlinikk)), 0)
                                        Case KlinikkOpt.Checked
                                            tmpTVRSum = BelopTOppgjor(True, patID, 0, 0)
                                    End Select
                                    If tmpTVRSum = 0.0 Then Exit Select
                                    arrGrid.Item(i, CInt(opCol.colTVR)) = tmpTVRSum
                                    tmpTVR = tmpTVR + tmpTVRSum
                                    arrGrid.Item(i, CInt(opCol.colTilsagn)) = CStr(Now)
                                    Select Case True
                                        Case EgetOpt.Checked
                                            arrGrid.Item(i, CInt(opCol.colTilsagn)) = TilsagnsDato(patID, 0, objWkr.ID)
                                        Case FellesOpt.Checked
                                            arrGrid.Item(i, CInt(opCol.colTilsagn)) = TilsagnsDato(patID, CInt(Val(sKlinikk)), 0)
                                        Case KlinikkOpt.Checked
                                            arrGrid.Item(i, CInt(opCol.colTilsagn)) = TilsagnsDato(patID, 0, 0)
                                    End Select
                            End Select
                        End If
                        ' The personal number is built from BirthDate and PersonalNo and is
                        ' skipped when BirthDate is null.
                        If OpusLang = CountryCode.Sweden Then
                            If Not IsDBNull(dsRecordsToShow.Fields("BirthDate").Value) Then
                                arrGrid.Item(i, CInt(opCol.colPersNo)) = CreatePersonalNumber(CDate(dsRecordsToShow.Fields("BirthDate").Value), dsRecordsToShow.Fields("PersonalNo").Value, False, True)
                            End If
                        End If
                    End If
                End If
                dsRecordsToShow.MoveNext()
                ProgressBar.PerformStep()
            End While
        End If
        ' The labels and stored fields show only the side belonging to the chosen option, and the
        ' other side is shown as 0.
        If optSum_0.Checked = True Then
            TotalL.Text = CStr(VB6.Format(Patdept, "Standard"))
            TotalU.Text = CStr(VB6.Format(PatCredit, "Standard"))
            _patDept = Patdept
            _patCredit = PatCredit
        ElseIf optSum_1.Checked = True Then
            TotalL.Text = CStr(VB6.Format(Patdept, "Standard"))
            TotalU.Text = CStr(VB6.Format(0, "Standard"))
            _patDept = Patdept
            _patCredit = 0
        ElseIf optSum_2.Checked = True Then
            TotalL.Text = CStr(VB6.Format(0, "Standard"))
            TotalU.Text = CStr(VB6.Format(PatCredit, "Standard"))
            _patDept = 0
            _patCredit = PatCredit
        End If

        ' Uses both local sums, so it is the net of everything counted. Example under optSum_1
        ' with 500, -200 and 0: TotalL 500, TotalU 0, TotalSaldo 300.
        TotalSaldo.Text = CStr(VB6.Format(Patdept + PatCredit, "Standard"))
        _patTotal = Patdept + PatCredit
        TotalTVR.Text = CStr(VB6.Format(tmpTVR, "Standard"))
        _tvrTotal = tmpTVR
        ' Vis closes the recordset it was given, so callers must not use it afterwards.
        If dsRecordsToShow.State <> ADODB.ObjectStateEnum.adStateClosed Then
            dsRecordsToShow.Close()
        End If
        dsRecordsToShow = Nothing
        ' ClearFields at the start removed the column setup, so the table is rebound and
        ' ResizeCols reapplies the layout.
        With SS
            .DataSource = arrGrid.DataTable
            .Rebind(False)
        End With
        ResizeCols()
        Exit Sub
' Only resets the cursor and reports the error; rows already added stay in arrGrid.
VisErr:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ErrMod.VisErr("Utestående, Vis")
        Err.Clear()
        Exit Sub
    End Sub
    ''' <summary>
    ''' VB's And binds tighter than Or, so the button is enabled when (ItemApprove and the business
    ''' is connected to the user) or ItemApprove_Link is granted. Otherwise it is disabled and
    ''' locked.
    ''' </summary>
    Private Sub SetPermissions()
        Dim IsActiveBusinessConnectedToActiveUser As Boolean = OPUSPermission.IsActiveBusinessConnectedToActiveUser
        Dim HasAccess_ToOrders_ItemApprove As Boolean = Me.PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, OPUS.Main.Entity.Order, OPUS.Main.Permission.ItemApprove)
        Dim HasAccess_ToOrders_ItemApprove_Link As Boolean = Me.PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, OPUS.Main.Entity.Order, OPUS.Main.Permission.ItemApprove_Link)
        If HasAccess_ToOrders_ItemApprove And IsActiveBusinessConnectedToActiveUser Or HasAccess_ToOrders_ItemApprove_Link Then
            Me.VelgPB.Enabled = True
            Me.VelgPB.Locked = False
        Else
            Me.VelgPB.Enabled = False
            Me.VelgPB.Locked = True
        End If
    End Sub
    ''' <summary>
    ''' Re-evaluates the button after the active employee changes; attached in New and removed in
    ''' FormClosed.
    ''' </summary>
    Private Sub ActiveEmployeeChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        Call SetPermissions()
    End Sub
    Private Sub btnExportToPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToPDF.Click
        Me.PrintReport(ExportType.PDF)
    End Sub
    ''' <summary>
    ''' Chooses the password level. GlbSuperBin users get the worker level for the all-clinics
    ''' placeholder, no check when the clinic item data is 1, and the super level otherwise. Other
    ''' users get a level by scope. A failed check stops before any query. GetEcoData runs before
    ''' Vis, and the print header is rebuilt from the options used for this load.
    ''' </summary>
    Private Sub VelgPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VelgPB.Click

        Dim newPW As Boolean = True
        Dim newPWtype As OPUS_PW_Type
        If GlbSuperBin Then
            If VB6.GetItemData(cboKlinikk, cboKlinikk.SelectedIndex) = 0 Then
                newPWtype = OPUS_PW_Type.cPW_Worker
            Else
                If VB6.GetItemData(cboKlinikk, cboKlinikk.SelectedIndex) = 1 Then
                    newPW = False
                Else
                    newPWtype = OPUS_PW_Type.cPW_Super_Oms
                End If
            End If
        Else
            Select Case True
                Case EgetOpt.Checked : newPWtype = OPUS_PW_Type.cPW_CompanyWorker
                Case FellesOpt.Checked : newPWtype = OPUS_PW_Type.cPW_Company
                Case KlinikkOpt.Checked : newPWtype = OPUS_PW_Type.cPW_Company
            End Select
        End If
        If newPW Then
            ' A False result from CheckPassword ends the click with the current list unchanged.
            If CheckPassword(newPWtype, -1, "-1", -1, "-1") = False Then Exit Sub
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        System.Threading.Thread.Sleep(400)
        ' If GetEcoData fails it returns Nothing, and Vis' own error handler then reports the
        ' failure.
        Call Vis(GetEcoData)
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        CreatePrintHeader()
    End Sub
    ''' <summary>
    ''' In summary mode it prints the summary. Otherwise it widens columns 1, 2 and 4 to 7 and
    ''' narrows the name column by 40 (a net change of +100), adds footer totals, prints, removes
    ''' the footers and lets ResizeCols recompute widths from the grid size. An audit record is
    ''' written in both cases.
    ''' </summary>
    Private Sub UtskriftPB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UtskriftPB.Click
        Dim TempTrueDBG As C1.Win.C1TrueDBGrid.C1DisplayColumn
        If ShowClaimFK_FK65Plus_Patient Then
            reportClaimFKPrint()
        Else
            TempTrueDBG = SS.Splits(0).DisplayColumns(1) : TempTrueDBG.Width = TempTrueDBG.Width + 40
            TempTrueDBG = SS.Splits(0).DisplayColumns(3) : TempTrueDBG.Width = TempTrueDBG.Width - 40
            TempTrueDBG = SS.Splits(0).DisplayColumns(2) : TempTrueDBG.Width = TempTrueDBG.Width + 20
            TempTrueDBG = SS.Splits(0).DisplayColumns(5) : TempTrueDBG.Width = TempTrueDBG.Width + 20
            TempTrueDBG = SS.Splits(0).DisplayColumns(4) : TempTrueDBG.Width = TempTrueDBG.Width + 20
            TempTrueDBG = SS.Splits(0).DisplayColumns(6) : TempTrueDBG.Width = TempTrueDBG.Width + 20
            TempTrueDBG = SS.Splits(0).DisplayColumns(7) : TempTrueDBG.Width = TempTrueDBG.Width + 20
            Me.CreateTotalSumRows(ExportType.Paper)
            DagUtskr()
            Me.DeleteTotalSumRows(ExportType.Paper)
            ResizeCols()
        End If

        ' Logged after either kind of printout, whether or not the print dialog was confirmed.
        MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.NoTable, 0, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintPayableSurvey, clsAudit.AuditSeverity.Low, "Print PayableSurvey", False)
    End Sub
    ''' <summary>
    ''' Paper printout of the current list; the caller must have set the footers beforehand.
    ''' </summary>
    Private Sub DagUtskr()
        PrintReport(ExportType.Paper)
    End Sub
    ''' <summary>
    ''' InitializeComponent must come first because the handler and SetPermissions use VelgPB.
    ''' SetPermissions reads OpusGlobal.Instance directly, so it does not need _opusGlobal yet.
    ''' Assigning _opusGlobal attaches the WithEvents business-change handler, and CreatePrintHeader
    ''' gives a header before any list is loaded.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        AddHandler OpusGlobal.Instance.ActiveEmployeeChanged, AddressOf ActiveEmployeeChanged

        SetPermissions()

        _opusGlobal = OpusGlobal.Instance

        CreatePrintHeader()
    End Sub
End Class
