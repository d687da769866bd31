' Shows a summary grid of payment and journal amounts for one date or a date range, limited to the
' active worker, the shared business or the whole clinic. HentData builds SQL through
' GetSqlStringNotFinland, reads the rows forward-only and folds each run of consecutive rows with
' the same date or patient into one grid row, summing per-column accumulators. It writes those
' totals into arrGrid, then column sums into the footers. IniTruDBGrid must run before HentData,
' because HentData addresses grid columns by the opCols indexes that IniTruDBGrid's column order
' creates. Load also restores three checkbox flags from a saved setting string, and printing and
' Excel export reuse whatever the grid currently shows.
Imports OPUS.Data.Main
Imports OPUS.Global
Imports OPUS.Main
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
''' <summary>
''' Form on the shared base form; Translate overrides the base member and is called from Load before
''' the grid is built.
''' </summary>
Friend Class frmPaymentView
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' In-memory table behind the grid: IniTruDBGrid appends its 27 columns in opCols order, and
    ''' HentData clears it and refills one row per date or patient.
    ''' </summary>
    Private arrGrid As OPUS.Rome.Service.OPUSXarrayDB = New OPUS.Rome.Service.OPUSXarrayDB()
    ''' <summary>
    ''' Replaced on each fetch by a DataSet from the same SQL text; cmdPrint_Click only checks that
    ''' its first table has rows before printing.
    ''' </summary>
    Dim tempDS As New DataSet

    Const maxCol As Short = 26
    ''' <summary>
    ''' Column indexes into arrGrid, valid only while IniTruDBGrid appends columns in this exact
    ''' order; inserting a column there shifts every later index and the literal indexes used for
    ''' visibility and width. Captions come from IniTruDBGrid resources, not from these names.
    ''' </summary>
    Private Enum opCols
        colID = 0
        colPatNo = 1
        colDate = 2
        colCash = 3
        colCard = 4
        colCCard = 5
        colBank = 6
        colPost = 7
        colPayed = 8
        colPayedGroupF = 9
        colPayedGroupD = 10
        colPayedGroupG = 11
        colPayedGroupOther = 12
        colTechnicalGroupF = 13
        colTechnicalGroupD = 14
        colTechnicalGroupG = 15
        colTechnicalGroupOther = 16
        colLoss = 17
        colFinancial = 18
        colTechnical = 19
        colHygiene = 20
        colSale = 21
        colReduction = 22
        colMVA1 = 23
        colMVA2 = 24
        colInsurance = 25
        colIndividualAdm = 26
    End Enum

    ''' <summary>
    ''' Passed to the global minimize call when the form closes.
    ''' </summary>
    Public IsStartedFromElderix As Boolean
    ''' <summary>
    ''' Flag string read character by character by SetChecked; characters 0, 1 and 2 drive
    ''' chkEjRefDato, chkVisNavn and chkVisDag. Loaded in GetCheckedSettings and replaced by the
    ''' settings dialog.
    ''' </summary>
    Private _frmSetting As String
    ''' <summary>
    ''' Journal IDs whose technical amount has already been counted in the current fetch; HentData
    ''' creates a new list at its start, so GetTechnicalAmount must not be called before HentData
    ''' has run.
    ''' </summary>
    Private TechnicalAmountIDs As System.Collections.ArrayList

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Recomputes button permissions whenever the global active employee changes, through
        ' ActiveEmployeeChanged.
        AddHandler OpusGlobal.Instance.ActiveEmployeeChanged, AddressOf ActiveEmployeeChanged
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub



    ''' <summary>
    ''' A character "1" checks a box and any other character unchecks it; a string shorter than
    ''' three characters makes Chars throw IndexOutOfRangeException.
    ''' </summary>
    Private Sub SetChecked()
        chkEjRefDato.Checked = (CStr(_frmSetting.Chars(0)) = "1")
        chkVisNavn.Checked = (CStr(_frmSetting.Chars(1)) = "1")
        chkVisDag.Checked = (CStr(_frmSetting.Chars(2)) = "1")
    End Sub

    ''' <summary>
    ''' Appends columns 0 to 26 (ID as Int32, patient number as Int32, name or date as String, the
    ''' rest Decimal), binds them to the grid, then sets per-language visibility, widths and
    ''' formats. On any error it reports through VisErr and returns, and the grid keeps whatever was
    ''' set up to that point.
    ''' </summary>
    Private Sub IniTruDBGrid()

        On Error GoTo L0
        arrGrid.AppendColumn("PID", Type.GetType("System.Int32"), 0)
        arrGrid.AppendColumn(LoadResString(3378), Type.GetType("System.Int32"), 50)
        arrGrid.AppendColumn(LoadResString(3316), Type.GetType("System.String"), 180)
        arrGrid.AppendColumn(LoadResString(3318), Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(8209), Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(8208), Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3321), Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3322), Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3393) + vbNewLine + LoadResString(3391), Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3387) + vbNewLine + LoadResString(3388) + vbNewLine + " V", Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3387) + vbNewLine + LoadResString(3388) + vbNewLine + " D1", Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3387) + vbNewLine + LoadResString(3388) + vbNewLine + " D2/D3", Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3387) + vbNewLine + LoadResString(3388) + vbNewLine + " ABCEFGT", Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3389) + vbNewLine + LoadResString(3388) + vbNewLine + " V", Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3389) + vbNewLine + LoadResString(3388) + vbNewLine + " D1", Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3389) + vbNewLine + LoadResString(3388) + vbNewLine + " D2/D3", Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3389) + vbNewLine + LoadResString(3388) + vbNewLine + " ABCEFGT", Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3324), Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3323), Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3325), Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(9063), Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3326), Type.GetType("System.Decimal"), 100)

        ' Column 22 (colReduction) has a different caption for Danish than for the other
        ' languages.
        If (UpgradeSupport.OpusLang = lan.Lan_Dansk) Then
            arrGrid.AppendColumn(LoadResString(3327), Type.GetType("System.Decimal"), 100)
        Else
            arrGrid.AppendColumn(LoadResString(3394) + vbNewLine + LoadResString(3383), Type.GetType("System.Decimal"), 100)
        End If

        arrGrid.AppendColumn(LoadResString(3334), Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3335), Type.GetType("System.Decimal"), 100)
        ' Column 25 uses one caption for Swedish, Danish and Norwegian, another for English and a
        ' third for all other languages.
        If (UpgradeSupport.OpusLang = lan.Lan_Svensk Or UpgradeSupport.OpusLang = lan.Lan_Dansk) Then
            arrGrid.AppendColumn(LoadResString(3329), Type.GetType("System.Decimal"), 100)
        ElseIf (UpgradeSupport.OpusLang = lan.Lan_Norsk) Then
            arrGrid.AppendColumn(LoadResString(3329), Type.GetType("System.Decimal"), 100)
        ElseIf (UpgradeSupport.OpusLang = lan.Lan_Engelsk) Then
            arrGrid.AppendColumn(LoadResString(7003), Type.GetType("System.Decimal"), 100)
        Else
            arrGrid.AppendColumn(LoadResString(4138), Type.GetType("System.Decimal"), 100)
        End If

        arrGrid.AppendColumn(LoadResString(3342), Type.GetType("System.Decimal"), 100)

        With Me.TDBGrid

            ' Binding comes first because the Splits(0).DisplayColumns indexed below are the ones
            ' this binding creates.
            .DataSource = arrGrid.DataTable
            .Splits.Item(0).ColumnCaptionHeight = 40

            Dim i As Integer
            ' The literal 26 is the last opCols index; adding a column means raising it here and
            ' in the other loops.
            For i = 0 To 26
                .Splits(0).DisplayColumns(i).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            Next i

            ' Default layout: the ID column is always hidden, and the group columns 8 to 16 plus
            ' 22 and 26 are hidden until a language branch below shows them again.
            .Splits(0).DisplayColumns(0).Visible = False

            .Splits(0).DisplayColumns(8).Visible = False
            .Splits(0).DisplayColumns(10).Visible = False
            .Splits(0).DisplayColumns(9).Visible = False
            .Splits(0).DisplayColumns(11).Visible = False
            .Splits(0).DisplayColumns(12).Visible = False
            .Splits(0).DisplayColumns(22).Visible = False
            .Splits(0).DisplayColumns(14).Visible = False
            .Splits(0).DisplayColumns(13).Visible = False
            .Splits(0).DisplayColumns(15).Visible = False
            .Splits(0).DisplayColumns(16).Visible = False
            .Splits(0).DisplayColumns(26).Visible = False ' Skjul Individuell Adm kolonnen default

            ' In Swedish, 23 and 24 are shown and 5 is hidden; when objNet.Utg1 is 2, columns 8 to
            ' 16 and 22 are shown too, matching HentData, which fills the group columns through
            ' GetPayedGroups only under that same condition.
            If (UpgradeSupport.OpusLang = lan.Lan_Svensk) Then
                .Splits(0).DisplayColumns(23).Visible = True
                .Splits(0).DisplayColumns(24).Visible = True
                .Splits(0).DisplayColumns(5).Visible = False
                If (objNet.Utg1 = 2) Then 'Netto ut
                    .Splits(0).DisplayColumns(8).Visible = True
                    .Splits(0).DisplayColumns(10).Visible = True
                    .Splits(0).DisplayColumns(9).Visible = True
                    .Splits(0).DisplayColumns(11).Visible = True
                    .Splits(0).DisplayColumns(12).Visible = True
                    .Splits(0).DisplayColumns(22).Visible = True
                    .Splits(0).DisplayColumns(14).Visible = True
                    .Splits(0).DisplayColumns(13).Visible = True
                    .Splits(0).DisplayColumns(15).Visible = True
                    .Splits(0).DisplayColumns(16).Visible = True
                End If
            ElseIf (UpgradeSupport.OpusLang = lan.Lan_Norsk) Then
                .Splits(0).DisplayColumns(23).Visible = True
                .Splits(0).DisplayColumns(24).Visible = True
                .Splits(0).DisplayColumns(5).Visible = True
            ElseIf (UpgradeSupport.OpusLang = lan.Lan_Engelsk) Then
                .Splits(0).DisplayColumns(26).Visible = True
            ElseIf (UpgradeSupport.OpusLang = lan.Lan_Dansk) Then
                .Splits(0).DisplayColumns(22).Visible = True
                .Splits(0).DisplayColumns(23).Visible = False
                .Splits(0).DisplayColumns(24).Visible = False
            End If

            ' Narrows the ID, patient number and toggled columns to 70; HentData sets every width
            ' again after each fetch.
            .Splits(0).DisplayColumns(1).Width = 70
            .Splits(0).DisplayColumns(8).Width = 70
            .Splits(0).DisplayColumns(10).Width = 70
            .Splits(0).DisplayColumns(9).Width = 70
            .Splits(0).DisplayColumns(11).Width = 70
            .Splits(0).DisplayColumns(12).Width = 70
            .Splits(0).DisplayColumns(22).Width = 70
            .Splits(0).DisplayColumns(14).Width = 70
            .Splits(0).DisplayColumns(13).Width = 70
            .Splits(0).DisplayColumns(15).Width = 70
            .Splits(0).DisplayColumns(16).Width = 70
            .Splits(0).DisplayColumns(0).Width = 70
            .Splits(0).DisplayColumns(26).Width = 70
            .Splits(0).DisplayColumns(23).Width = 70
            .Splits(0).DisplayColumns(24).Width = 70

            ' Users cannot resize columns; headings are centred vertically only in the Swedish net
            ' layout, where the group captions are three lines high.
            For i = 0 To 26
                .Splits(0).DisplayColumns(i).AllowSizing = False
                If (UpgradeSupport.OpusLang = lan.Lan_Svensk And objNet.Utg1 = 2) Then 'Netto ut
                    .Splits(0).DisplayColumns(i).HeadingStyle.VerticalAlignment = C1.Win.C1TrueDBGrid.AlignVertEnum.Center
                End If
            Next i

            .AllowColMove = False
            .AllowColSelect = False
            .AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
            .AlternatingRows = True
            ' Footers receive column totals in HentData; column 1's footer holds a fixed resource
            ' label instead of a sum.
            .ColumnFooters = True
            .FooterStyle.BackColor = System.Drawing.Color.Yellow
            .Columns(1).FooterText = LoadResString(3341)

        End With

        Dim x As Integer
        ' Applies the amount format to every Decimal column, 3 through 26.
        For x = 3 To 26
            Me.TDBGrid.Columns(x).NumberFormat = "## ### ##0.00"
        Next x

        Exit Sub
' Reached from any error in IniTruDBGrid; Err.Clear lets Load continue with GetCheckedSettings and
' the first fetch.
L0:
        VisErr("frmPaymentView, IniTruDBGrid") : Err.Clear()
    End Sub

    Private Sub ResizeColumns(ByRef bPrint As Boolean)

    End Sub

    ''' <summary>
    ''' Returns Amount at most once per journal per fetch, and only for the row whose BetID equals
    ''' the Payment_ID the scalar query returns for that journal; every other row gets 0. Example:
    ''' journal 10 with technician amount 500 appears in rows with BetID 41, 42 and 43; if the query
    ''' returns 41, row 41 yields 500 and adds 10 to TechnicalAmountIDs, and rows 42 and 43 yield 0.
    ''' </summary>
    Private Function GetTechnicalAmount(ByVal JournalID As Integer, ByVal BetID As Integer, ByVal Amount As Double) As Double

        'If this list contains JournalID skip processing...
        If TechnicalAmountIDs.Contains(JournalID) Then
            Return 0
        End If

        ' The returned object is compared with the integer BetID through VB late-bound comparison.
        If BusinessLogic.DA.DatabaseFactory.ExecuteScalar("SELECT TOP 1 Payment_ID FROM Payments WHERE Journal_ID =" & JournalID.ToString, Nothing, Nothing) = BetID Then
            ' Recording the ID stops the same journal's amount being added again when it appears
            ' under another date or patient in this fetch.
            TechnicalAmountIDs.Add(JournalID)
            Return Amount
        End If

        Return 0

    End Function

    ''' <summary>
    ''' Assigns the current recordset row to a health group and adds dblPayed and dblTechnical to
    ''' that group's ByRef totals, which HentData writes to columns 9 to 16. A stored HealthGroup
    ''' takes priority; otherwise the group is derived from age; a row with neither a stored group
    ''' nor a birth date and a negative customer number adds nothing.
    ''' </summary>
    Private Sub GetPayedGroups(ByRef rs As ADODB.Recordset, ByVal dblPayed As Double, ByVal dblTechnical As Double,
                               ByRef dblPayedGroupF As Double, ByRef dblPayedGroupD As Double,
                               ByRef dblPayedGroupG As Double, ByRef dblPayedGroupOther As Double,
                               ByRef dblTechnicalGroupF As Double, ByRef dblTechnicalGroupD As Double,
                               ByRef dblTechnicalGroupG As Double, ByRef dblTechnicalGroupOther As Double)

        Dim strHealthGroup As String = ""
        ' IkkeNull wraps the field so an empty HealthGroup becomes a string that the empty-string
        ' test below can check.
        Dim strActorHealtGroup As String = CStr(IkkeNull(rs.Fields("HealthGroup").Value))
        Dim objBirthdate = rs.Fields("Birthdate").Value
        Dim objRefDate = rs.Fields("RefDato").Value
        ' CDate on DBNull raises an error, which passes to HentData's On Error handler and ends
        ' the fetch.
        Dim dtmDate As Date = CDate(rs.Fields("dtmDate").Value)
        Dim lngCustomerNo As Long = CLng(IkkeNullTall(rs.Fields("CustomerNo").Value))
        Dim dtmRecordBehDato As Date = CDate(rs.Fields("RecordBehDato").Value)

        'If we have a special health group then use it 
        If Not strActorHealtGroup = "" Then
            ' A stored group starting with "G" is cleared rather than used, and because the ElseIf
            ' chain is already taken the age rule is skipped, so the row ends in the Other totals;
            ' other stored groups keep only their first letter, so "D" counts as D, "V" as V and
            ' anything else as Other.
            If Strings.Left(strActorHealtGroup, 1) = "G" Then
                strActorHealtGroup = ""
            Else
                strHealthGroup = Strings.Left(strActorHealtGroup, 1)
            End If
        ElseIf Not IsDBNull(objBirthdate) Then 'else define it
            Dim intBirthYear As Integer = CType(objBirthdate, Date).Year
            Dim intDateYear As Integer
            If Not IsDBNull(objRefDate) Then
                intDateYear = CType(objRefDate, Date).Year
            Else
                intDateYear = dtmDate.Year
            End If
            ' Age is the year difference only, taken from RecordBehDato: born 2005 and treated in
            ' 2024 gives 19, which falls in D (up to 20); born 1999 and treated in 2024 gives 25,
            ' within GetMaxAgeD3's 26, so G.
            Dim intAge As Integer = dtmRecordBehDato.Year - intBirthYear
            ' A1 and A2 have no case below, so children's rows go to the Other totals.
            If intAge <= 2 Then
                strHealthGroup = "A1"
            ElseIf intAge <= 18 Then
                strHealthGroup = "A2"
            ElseIf intAge <= 20 Then
                strHealthGroup = "D"
            ElseIf intAge <= GetMaxAgeD3(dtmRecordBehDato) Then
                strHealthGroup = "G"
            Else
                strHealthGroup = "V"
            End If
        ElseIf lngCustomerNo < 0 Then
            Exit Sub 'Do nothing
        End If
        ' D and G take a quarter of the technical amount; for example, 400 technical in group D
        ' adds 100. In Swedish, codes 27500 and 29397 take a quarter of OrgHon instead, so OrgHon
        ' 800 adds 200. V takes the full technical amount.
        Select Case strHealthGroup
            Case "D"
                dblPayedGroupD = dblPayedGroupD + dblPayed
                If (UpgradeSupport.OpusLang = lan.Lan_Svensk) Then
                    Select Case CInt(rs.Fields("JKode").Value)
                        Case 27500, 29397
                            dblTechnicalGroupD = dblTechnicalGroupD + CDbl(rs.Fields("OrgHon").Value) * 0.25
                        Case Else
                            dblTechnicalGroupD = dblTechnicalGroupD + (dblTechnical * 0.25)
                    End Select
                Else
                    dblTechnicalGroupD = dblTechnicalGroupD + (dblTechnical * 0.25)
                End If
            Case "G"
                dblPayedGroupG = dblPayedGroupG + dblPayed
                If (UpgradeSupport.OpusLang = lan.Lan_Svensk) Then
                    Select Case CInt(rs.Fields("JKode").Value)
                        Case 27500, 29397
                            dblTechnicalGroupG = dblTechnicalGroupG + CDbl(rs.Fields("OrgHon").Value) * 0.25
                        Case Else
                            dblTechnicalGroupG = dblTechnicalGroupG + (dblTechnical * 0.25)
                    End Select
                Else
                    dblTechnicalGroupG = dblTechnicalGroupG + (dblTechnical * 0.25)
                End If
            Case "V"
                dblPayedGroupF = dblPayedGroupF + dblPayed
                dblTechnicalGroupF = dblTechnicalGroupF + dblTechnical
            ' Every group without its own case, including A1, A2 and empty, goes here with full
            ' amounts.
            Case Else 'Uberörd patient
                dblPayedGroupOther = dblPayedGroupOther + dblPayed
                dblTechnicalGroupOther = dblTechnicalGroupOther + dblTechnical
        End Select

    End Sub

    ''' <summary>
    ''' Sets captions from resources; Load calls it first so the labels exist before the grid is
    ''' built.
    ''' </summary>
    Public Overrides Sub Translate()
        Me.Text = LoadResString(2588)
        Me.cmdSelect.Text = LoadResString(5)
        Me.cmdClose.Text = LoadResString(4)
        Me.chkTOM.Text = LoadResString(3365)
        Me.lbl1.Text = LoadResString(9) & ":"
        Me.chkEjRefDato.Text = LoadResString(3362)
        Me.chkVisDag.Text = LoadResString(3366)
        Me.chkVisNavn.Text = LoadResString(3367)
        Me.KlinikkOpt.Text = LoadResString(3368)
        Me.FellesOpt.Text = LoadResString(3369)
        Me.EgetOpt.Text = LoadResString(3370)
    End Sub

    ''' <summary>
    ''' Exports the grid as shown, including current column visibility and footers.
    ''' </summary>
    Private Sub cmdExcel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcel.Click
        TDBExportExcel(Me.TDBGrid)
    End Sub


    Private Sub ResiseGrid()
        With TDBGrid

            .Splits(0).DisplayColumns(0).Width = 70
            .Splits(0).DisplayColumns(1).Width = 50
            .Splits(0).DisplayColumns(2).Width = 180
            .Splits(0).DisplayColumns(3).Width = 70
            .Splits(0).DisplayColumns(4).Width = 70
            .Splits(0).DisplayColumns(5).Width = 70
            .Splits(0).DisplayColumns(6).Width = 70
            .Splits(0).DisplayColumns(7).Width = 70
            .Splits(0).DisplayColumns(8).Width = 70
            .Splits(0).DisplayColumns(9).Width = 70
            .Splits(0).DisplayColumns(10).Width = 70
            .Splits(0).DisplayColumns(11).Width = 70
            .Splits(0).DisplayColumns(12).Width = 70
            .Splits(0).DisplayColumns(13).Width = 70
            .Splits(0).DisplayColumns(14).Width = 70
            .Splits(0).DisplayColumns(15).Width = 70
            .Splits(0).DisplayColumns(16).Width = 70
            .Splits(0).DisplayColumns(17).Width = 70
            .Splits(0).DisplayColumns(18).Width = 70
            .Splits(0).DisplayColumns(19).Width = 70
            .Splits(0).DisplayColumns(21).Width = 70
            .Splits(0).DisplayColumns(22).Width = 70
            .Splits(0).DisplayColumns(23).Width = 70
            .Splits(0).DisplayColumns(24).Width = 70
            .Splits(0).DisplayColumns(25).Width = 70
            .Splits(0).DisplayColumns(26).Width = 70

        End With

    End Sub

    ''' <summary>
    ''' Choosing an end date switches on range mode, so HentData and the print header use both
    ''' dates.
    ''' </summary>
    Private Sub cboDato1_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDato1.ValueChanged
        Me.chkTOM.CheckState = CheckState.Checked
    End Sub

    Private Sub TDBGrid_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TDBGrid.Resize
        Dim bPrint As Boolean
        bPrint = False
        ResizeColumns(bPrint)
    End Sub

    ''' <summary>
    ''' Day rows carry no patient, so showing names is turned off and locked while day mode is on.
    ''' </summary>
    Private Sub chkVisDag_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkVisDag.Click
        If Me.chkVisDag.CheckState = CheckState.Checked Then
            Me.chkVisNavn.CheckState = CheckState.Unchecked
            Me.chkVisNavn.Enabled = False
        Else
            Me.chkVisNavn.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Only in per-patient mode does colID hold the ActorID; day rows never write it, and rows with
    ''' ID 0 are skipped. On Error Resume Next suppresses errors such as a double-click with no
    ''' current row.
    ''' </summary>
    Private Sub TDBGrid_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TDBGrid.DoubleClick
        On Error Resume Next
        If Me.chkVisDag.CheckState = CheckState.Unchecked Then
            If Me.TDBGrid.Item(Me.TDBGrid.Row, CInt(opCols.colID)) <> 0 Then
                PasVelg(CInt(Me.TDBGrid.Item(Me.TDBGrid.Row, CInt(opCols.colID))), False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enables the fetch button when the user has Endre on Regnskap and the active business is
    ''' connected to the user, or has Admin on Regnskap. Load repeats the same rule to decide on an
    ''' automatic first fetch, so a change here belongs there too. The settings button's state is
    ''' handed to PermissionProvider with the Bruker entity and the EndreBrukerinstillinger
    ''' permission.
    ''' </summary>
    Private Sub SetPermissions()
        'Can we select?
        Dim HasFirmaAccess As Boolean = OPUSPermission.IsActiveBusinessConnectedToActiveUser
        Dim HasNotEgetAccess As Boolean = Me.PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.Regnskap, Permission.Endre)
        Dim HasAdminAccess As Boolean = Me.PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.Regnskap, Permission.Admin)
        If (HasNotEgetAccess And HasFirmaAccess) Or HasAdminAccess Then
            Me.cmdSelect.Enabled = True
            cmdSelect.Locked = False
        Else
            Me.cmdSelect.Enabled = False
            cmdSelect.Locked = True
        End If
        'Can we Edit User Settings?
        Me.PermissionProvider.SetEntity(cmdSettings, CType(Entity.Bruker, Int64))
        Me.PermissionProvider.SetPermission(Me.cmdSettings, CType(Permission.EndreBrukerinstillinger, Int64))
        Me.PermissionProvider.SetState(Me.cmdSettings, True)
    End Sub
    ''' <summary>
    ''' Subscribed in the constructor; reruns the permission rule for the new employee.
    ''' </summary>
    Private Sub ActiveEmployeeChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        SetPermissions()
    End Sub

    ''' <summary>
    ''' Returns one SQL statement built from the caller's fragments: strSelectDate and
    ''' strSelectDateHonRed are date expressions, strDate and strDateHonRed are Between conditions,
    ''' and strProvider is an AND filter or a blank. Day mode groups by the date expression and
    ''' orders by dtmDate; name mode adds patient columns and orders by name and ActorID. HentData
    ''' needs this ordering because it groups only consecutive rows.
    ''' </summary>
    Private Function GetSqlStringNotFinland(ByVal strSelectDate As String, ByVal strDate As String, ByVal strSelectDateHonRed As String, ByVal strDateHonRed As String, ByVal strProvider As String) As String

        If chkVisDag.CheckState = CheckState.Checked Then
            ' The CASE folds 3200 into 2500, keeps the other listed codes as themselves and maps
            ' every other code to 0; HentData's JKode switch reads this value.
            GetSqlStringNotFinland = "Select JKODE = CASE J1.KODE WHEN 2500 THEN 2500 WHEN 3200 THEN 2500 WHEN 3000 THEN 3000 WHEN 7500 THEN 7500 WHEN 7501 THEN 7501 WHEN 24300 THEN 24300 WHEN 25200 THEN 25200 WHEN 27500 THEN 27500 WHEN 29397 THEN 29397 ELSE 0 END," & _
            strSelectDate & _
            " As dtmDate, CustomerNO, P.BirthDate, HealthGroup,J3.RefDato, J2.Kode,J2.CodeY,J2.CodeX,Payments.Type,sum(Payments.Hon) as Inbet, sum(J1.TechnicanAmount) as TechnicanAmount," & _
            " J1.Hon as OrgHon, J1.OrgKode, J1.Kode as RecordKode, ISNULL(J1.BehDato, J1.Dato) AS RecordBehDato, J1.ID AS JournalID, J2.ID AS BetID, M.ActorType " & _
            "from (((Journal J1 inner join Payments on J1.ID = Journal_ID) inner join Journal J2 on Payment_ID = J2.ID ) inner join Journal J3 on Trigger_ID = J3.ID) " & _
            "INNER JOIN Patient P ON J1.PID = P.ActorID " & _
            "INNER JOIN MainActor M ON J2.PID = M.ActorID " & _
            "Where " & strDate & strProvider & _
            "Group by CASE J1.KODE WHEN 2500 THEN 2500 WHEN 3200 THEN 2500 WHEN 3000 THEN 3000 WHEN 7500 THEN 7500 WHEN 7501 THEN 7501 WHEN 24300 THEN 24300 WHEN 25200 THEN 25200 WHEN 27500 THEN 27500 WHEN 29397 THEN 29397 ELSE 0 END, Payments.Type, CustomerNo, P.BirthDate, HealthGroup, J3.RefDato, J2.Kode, J2.CodeY, J2.CodeX, J1.TechnicanAmount, J1.Hon, J1.Kode, J1.OrgKode, J1.Dato, J1.BehDato, J1.ID, J2.ID, M.ActorType," & strSelectDate

            ' The Swedish UNION adds journal rows with codes 3000 and 3001 that have no Payments
            ' join: Type is 0, Inbet is their own Hon, BetID equals JournalID, and the date comes
            ' from dbo.GetRefDateForHonRed. Its select list must match the first query column by
            ' column, because UNION takes names and types by position and drops duplicate rows.
            If UpgradeSupport.OpusLang = lan.Lan_Svensk Then
                GetSqlStringNotFinland = GetSqlStringNotFinland +
                    " union Select JKODE = CASE J1.KODE WHEN 3000 THEN 3000 WHEN 3001 THEN 3001 ELSE 0 END, " & _
                          strSelectDateHonRed & " As dtmDate, CustomerNo, P.BirthDate, HealthGroup, " &
                          "dbo.GetRefDateForHonRed(J1.ID) As RefDato, J1.Kode, J1.CodeY, J1.CodeX, 0 As [Type], sum(J1.Hon) As Inbet, sum(J1.TechnicanAmount) as TechnicanAmount, J1.Hon as OrgHon, J1.OrgKode, J1.Kode as RecordKode, ISNULL(J1.BehDato, J1.Dato) AS RecordBehDato, J1.ID AS JournalID, J1.ID AS BetID, M.ActorType from Journal J1 inner join Patient P ON J1.PID = P.ActorID INNER JOIN MainActor M ON J1.PID = M.ActorID"
                GetSqlStringNotFinland = GetSqlStringNotFinland + _
                   " WHERE J1.KODE IN (3000, 3001) AND (dbo.GetRefDateForHonRed(J1.ID) is not null) and " & strDateHonRed & strProvider & _
                  "GROUP BY CASE J1.KODE WHEN 3000 THEN 3000 WHEN 3001 THEN 3001 ELSE 0 END, CustomerNo, P.BirthDate, HealthGroup, J1.RefDato, J1.Kode, J1.OrgKode," & _
                  " J1.Dato, J1.BehDato, J1.CodeY, J1.CodeX, J1.TechnicanAmount, J1.Hon, J1.ID, M.ActorType, " & strSelectDateHonRed
            End If
            
            ' ORDER BY follows the UNION, so it sorts the combined rows; the date fragment ends
            ' with a space, so the keywords do not run together.
            GetSqlStringNotFinland += "Order by dtmDate"
        Else

            ' Name mode also selects P.ActorID, DisplayedName and AddressProtection, which
            ' HentData reads to start each patient row.
            GetSqlStringNotFinland = "Select JKODE = CASE J1.KODE WHEN 2500 THEN 2500 WHEN 3200 THEN 2500 WHEN 3000 THEN 3000 WHEN 7500 THEN 7500 WHEN 7501 THEN 7501 WHEN 24300 THEN 24300 WHEN 25200 THEN 25200 WHEN 27500 THEN 27500 WHEN 29397 THEN 29397 ELSE 0 END," & _
            strSelectDate & _
            " As dtmDate,P.ActorID, P.DisplayedName, P.AddressProtection, CustomerNo, P.BirthDate, HealthGroup,J3.RefDato, J2.Kode,J2.CodeY,J2.CodeX,Payments.Type," & _
            "sum(Payments.Hon) as Inbet, sum(J1.TechnicanAmount) as TechnicanAmount, J1.Hon as OrgHon, J1.OrgKode, J1.Kode as RecordKode, " & _
            "ISNULL(J1.BehDato, J1.Dato) AS RecordBehDato, J1.ID AS JournalID, J2.ID AS BetID, M.ActorType " & _
            "from (((Journal J1 inner join Payments on J1.ID = Journal_ID) inner join Journal J2 on Payment_ID = J2.ID) inner join Journal J3 on Trigger_ID = J3.ID) " & _
            "Inner join Patient P ON J1.PID = P.ActorID " & _
            "INNER JOIN MainActor M ON J2.PID = M.ActorID " & _
            "Where " & strDate & strProvider & _
            "Group by CASE J1.KODE WHEN 2500 THEN 2500 WHEN 3200 THEN 2500 WHEN 3000 THEN 3000 WHEN 7500 THEN 7500 WHEN 7501 THEN 7501 WHEN 24300 THEN 24300 WHEN 25200 THEN 25200 WHEN 27500 THEN 27500 WHEN 29397 THEN 29397 ELSE 0 END," & _
            "Payments.Type,J3.dato, J3.RefDato, j2.Kode,J2.CodeY,J2.CodeX, J1.TechnicanAmount, J1.Hon, J1.Kode, J1.OrgKode, J1.BehDato, J1.Dato, P.ActorID, P.DisplayedName, " & _
            "P.AddressProtection, CustomerNo, P.BirthDate, HealthGroup, J1.ID, J2.ID, M.ActorType "
            ' Same Swedish UNION as in day mode, with the patient columns added in the same
            ' positions as the first query.
            If UpgradeSupport.OpusLang = lan.Lan_Svensk Then
                GetSqlStringNotFinland = GetSqlStringNotFinland + _
                    " union Select JKODE = CASE J1.KODE WHEN 3000 THEN 3000 WHEN 3001 THEN 3001 ELSE 0 END, " & _
                        strSelectDateHonRed & " As dtmDate, P.ActorID, P.DisplayedName, P.AddressProtection, CustomerNo, " &
                    "P.BirthDate, HealthGroup, dbo.GetRefDateForHonRed(J1.ID) As RefDato, J1.Kode, J1.CodeY, J1.CodeX, 0 As [Type], sum(J1.Hon) as Inbet, sum(J1.TechnicanAmount) as TechnicanAmount, J1.Hon as OrgHon, J1.OrgKode, J1.Kode as RecordKode, ISNULL(J1.BehDato, J1.Dato) AS RecordBehDato, J1.ID AS JournalID, J1.ID AS BetID, M.ActorType from Journal J1 inner join Patient P ON J1.PID = P.ActorID INNER JOIN MainActor M ON J1.PID = M.ActorID"
                GetSqlStringNotFinland = GetSqlStringNotFinland + _
                   " WHERE J1.KODE IN (3000, 3001) AND (dbo.GetRefDateForHonRed(J1.ID) is not null) and " & strDateHonRed & strProvider & _
                  "GROUP BY CASE J1.KODE WHEN 3000 THEN 3000 WHEN 3001 THEN 3001 ELSE 0 END, J1.Dato, J1.BehDato, J1.RefDato, J1.Kode, J1.OrgKode, " & _
                  "J1.CodeY, J1.CodeX, J1.TechnicanAmount, J1.Hon, P.ActorID, P.DisplayedName, P.AddressProtection, CustomerNo, P.BirthDate, " & _
                  "HealthGroup, J1.ID, M.ActorType "
            End If

            ' Sorting by ActorID after the name keeps each patient's rows together even when two
            ' patients share a name, which HentData's consecutive ActorID grouping requires.
            GetSqlStringNotFinland += "Order by P.DisplayedName,P.ActorID"
        End If

    End Function
    ''' <summary>
    ''' Hands the flag set by the caller to the global method when the form closes.
    ''' </summary>
    Private Sub frmPaymentView_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Opus.Global.OpusGlobal.Instance.ElderixMinimizeOpusToTaskBar(IsStartedFromElderix)
    End Sub

    ''' <summary>
    ''' Uses the end date's year in range mode and the start date's year otherwise; for example,
    ''' 2022-12-01 to 2023-01-31 gives 2023, so column 5 takes the project resource caption.
    ''' HentData calls this for Norwegian only.
    ''' </summary>
    Private Sub SetSwishLabel()
        Dim selectedYear As Integer
        If Me.chkTOM.CheckState = CheckState.Unchecked Then
            selectedYear = Me.cboDato0.Value.Year
        Else
            selectedYear = Me.cboDato1.Value.Year
        End If

        If selectedYear < 2023 Then
            Me.TDBGrid.Columns.Item(5).Caption = LoadResString(3331)
        Else
            Me.TDBGrid.Columns.Item(5).Caption = ProjectResources.FAKTKVIT_Swish
        End If
    End Sub
    ''' <summary>
    ''' Upper age limit for group G in GetPayedGroups, chosen by the treatment date's year: 26 up to
    ''' 2024, 28 from 2025. Born 1997 gives 27, which is V when treated in 2024 and G when treated
    ''' in 2025.
    ''' </summary>
    Private Function GetMaxAgeD3(ByVal compareDate As Date) As Short
        If compareDate.Year < 2025 Then
            Return 26
        End If
        Return 28
    End Function
    ''' <summary>
    ''' Widens each amount column (index 3 and above) to its longest value or its column sum
    ''' formatted with "N", at least 8 characters, times the font size in points, then prints a
    ''' report built from the grid with four header lines. Example: a sum of 1234567.5 formats as
    ''' "1,234,567.50" under en-US, which is 12 characters; at 8.25 pt the width becomes 99.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        On Error GoTo L0
        Dim pcParam As String = ""
        Dim i As Short
        Dim objRpt As rptTurnover
        Dim strHeaderText1 As String
        Dim strHeaderText2 As String
        Dim strHeaderText3 As String
        Dim strHeaderText4 As String


        Dim j As Short
        Dim MaxWidth As Short
        Dim Sum As Double, Amount As Double

        If Me.TDBGrid.Columns.Count > 0 Then
            For i = 0 To Me.TDBGrid.Splits(0).DisplayColumns.Count - 1
                If i > 2 Then
                    Sum = 0
                    MaxWidth = 0
                    For j = 0 To Me.TDBGrid.Splits(0).Rows.Count
                        If Double.TryParse(Me.TDBGrid.Splits(0).DisplayColumns(i).DataColumn.CellValue(j).ToString, Amount) Then
                            Sum = Sum + Amount
                            MaxWidth = Math.Max(MaxWidth, Amount.ToString("N").Length)
                        End If
                    Next

                    MaxWidth = Math.Max(MaxWidth, Sum.ToString("N").Length)

                    ' For Finnish, the caption length also counts toward the width.
                    If UpgradeSupport.OpusLang = lan.Lan_Finsk Then
                        MaxWidth = Math.Max(CShort(Math.Max(0, Me.TDBGrid.Splits(0).DisplayColumns(i).DataColumn.Caption.Length)), MaxWidth)
                    End If
                    Me.TDBGrid.Splits(0).DisplayColumns(i).Width = Me.TDBGrid.Splits(0).DisplayColumns(i).Style.Font.SizeInPoints * Math.Max(8, MaxWidth)
                End If
            Next

        End If


        ' Printing requires a completed fetch with at least one row; before the first fetch tempDS
        ' has no tables, so the message is shown.
        If tempDS Is Nothing Then
            MessageBox.Show(LoadResString("frmPaymentView_PrintError"))
            Exit Sub
        End If


        If tempDS.Tables Is Nothing Then
            MessageBox.Show(LoadResString("frmPaymentView_PrintError"))
            Exit Sub
        End If

        If tempDS.Tables.Count < 1 Then
            MessageBox.Show(LoadResString("frmPaymentView_PrintError"))
            Exit Sub
        End If

        If tempDS.Tables(0).Rows.Count < 1 Then
            MessageBox.Show(LoadResString("frmPaymentView_PrintError"))
            Exit Sub
        End If

        'Manipulating the grid to add to the report
        objRpt = New rptTurnover(Me.TDBGrid, "", "frmPaymentView")

        objRpt.HeaderHeight = 0.4F

        strHeaderText1 = LoadResString(2588) & " " & LoadResString("frmPaymentView_HeaderPrivate")

        ' The second header line shows the range or the single date, the same choice HentData
        ' makes from chkTOM.
        If chkTOM.Checked Then
            strHeaderText2 = OPUS.UI.General.Properties.Resources.ResText_Date & ": " & cboDato0.Text & "  " & OPUS.UI.General.Properties.Resources.ResText_To & "  " & cboDato1.Text
        Else
            strHeaderText2 = LoadResString(9) & ": " & cboDato0.Text
        End If

        strHeaderText3 = LoadResString(777) & " " & VB6.Format(Now, "Short Date") & " " & VB6.Format(Now, "Short Time")
        ' The fourth header line names the scope: the active employee, the business with its org
        ' number, or the clinic. For the clinic, when the active enterprise has ActorID 0 and an
        ' empty name, the business name is used instead.
        If Me.EgetOpt.Checked Then
            With OpusGlobal.Instance.ActiveEmployee
                strHeaderText4 = LoadResString(3345) & ": " & .DisplayedEmployeeNo & " " & .DisplayedName
            End With
        ElseIf Me.FellesOpt.Checked Then
            With OpusGlobal.Instance.ActiveBusiness
                Dim FirmaText As String
                If (UpgradeSupport.OpusLang = lan.Lan_Finsk) Then
                    FirmaText = LoadResString(7170)
                Else
                    FirmaText = LoadResString(3347)
                End If
                strHeaderText4 = .DisplayedName & ", " & FirmaText & " " & .OrgNo
            End With
        ElseIf Me.KlinikkOpt.Checked Then
            With OpusGlobal.Instance.ActiveEnterprise
                If (.ActorID = 0 AndAlso .DisplayedName = "") Then
                    With OpusGlobal.Instance.ActiveBusiness
                        strHeaderText4 = LoadResString(3348) & ": " & .DisplayedName
                    End With
                Else
                    strHeaderText4 = LoadResString(3348) & ": " & .DisplayedName
                End If
            End With
        Else
            strHeaderText4 = ""
        End If

        objRpt.arlblHeaderText1.Text = strHeaderText1
        objRpt.arlblHeaderText2.Text = strHeaderText2
        objRpt.arlblHeaderText3.Text = strHeaderText3
        objRpt.arlblHeaderText4.Text = strHeaderText4

        ' Sends the report to the print helper for the active computer as an opened document.
        OPUS.UI.General.PrintUI.PrintReport(OpusGlobal.Instance.ActiveComputer.ComputerID, objRpt, pcParam, OPUS.UI.General.PrintType.OpenDocument)

        Exit Sub
' Any error while widening, building or printing ends here with a message, and nothing is printed.
L0:
        VisErr("frmPaymentView, imgPrint_Click") : Err.Clear()
    End Sub
    ''' <summary>
    ''' On OK, stores the dialog's flag string in setting Value53 of AccountFrmSettings, saves the
    ''' group and reapplies the checkboxes. It does not refetch, so the new options apply on the
    ''' next select.
    ''' </summary>
    Private Sub cmdSettings_Click(sender As System.Object, e As System.EventArgs) Handles cmdSettings.Click
        Dim fSettings As New frmPaymentViewSettings(_frmSetting)
        If fSettings.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Dim objSettingGroup As New Opus.Global.OpusSetting(False)
            Dim cSetting As Opus.General.GroupSetting = objSettingGroup.GetSettingGroup(Opus.Main.SettingGroup.AccountFrmSettings)
            _frmSetting = fSettings.FrmSettings
            cSetting(Opus.Main.OtherSettings.Value53).Value = _frmSetting
            Opus.Global.OpusGlobal.Instance.Setting.SaveSettingGroup(cSetting)
            SetChecked()
        End If
    End Sub
    ''' <summary>
    ''' Loads and aggregates payment data into arrGrid. After a password check it builds date and
    ''' provider fragments, gets SQL from GetSqlStringNotFinland and walks a forward-only recordset.
    ''' Each outer pass sums one run of rows with the same date (day mode) or ActorID (patient
    ''' mode), appends a grid row and resets the accumulators. Footers receive column sums at the
    ''' end, and any error goes to L0.
    ''' </summary>
    Private Sub HentData()

        Dim rs As ADODB.Recordset
        On Error GoTo L0
        Dim CashH1 As Double
        Dim CashK1 As Double
        Dim CashP As Double
        Dim CashH2 As Double
        Dim CashU1 As Double
        Dim CashI As Double
        Dim CashPayments As Double
        Dim CashS As Double
        Dim CashTechnical As Double
        Dim CashD As Double
        Dim CashX As Double
        Dim CashO As Double
        Dim CashL As Double
        Dim CashT As Double
        Dim CashF1 As Double
        Dim HentenValue As Double
        Dim LastPat As Long
        Dim LastPatName As String = ""
        Dim LastPatNo As String = ""
        Dim InnBet As Double
        Dim TotalCredits As Double
        Dim sFeil As String
        Dim sDateSelect As String
        Dim sDate As String
        Dim sDateSelectHonRed As String
        Dim LastDate As Date
        Dim sForst As String
        Dim sDato As String
        Dim sDateHonRed As String
        Dim sProvider As String = ""

        Dim CashBusinessF As Double, CashBusinessD As Double, CashBusinessG As Double, CashBusinessOther As Double
        Dim CareBusinessF As Double, CareBusinessD As Double, CareBusinessG As Double, CareBusinessOther As Double

        Dim UserPW_Type As OPUS_PW_Type
        Dim ok As Boolean

        ' Journal IDs whose reduction OrgHon has been added in Swedish; it lives for the whole
        ' fetch, so a reduction that shows up under two dates or patients is counted only in the
        ' first.
        Dim ExcludeHonID As New System.Collections.Generic.List(Of Integer)

        ' A new list per fetch, so GetTechnicalAmount's once-per-journal rule applies within a
        ' single fetch.
        Me.TechnicalAmountIDs = New System.Collections.ArrayList

        ' In net mode (objNet.Utg1 = 2) the own-scope choice checks the worker password and the
        ' other scopes the company password; a failed check returns before anything in the grid
        ' changes.
        If objNet.Utg1 = 2 Then 'Netto ut
            ok = True
            If Me.EgetOpt.Checked Then
                UserPW_Type = OPUS_PW_Type.cPW_CompanyWorker
            ElseIf Me.FellesOpt.Checked Then
                UserPW_Type = OPUS_PW_Type.cPW_Company
            Else 'KlinikkOpt.Checked
                UserPW_Type = OPUS_PW_Type.cPW_Company
            End If
            If ok Then
                If CheckPassword(UserPW_Type, -1, "-1", -1, "-1") Then
                    'OK!
                Else
                    Exit Sub
                End If
            End If
        Else
            ' When GlbSuperBin is set, UserPW_Type keeps its default enum value; ok is always
            ' True, so CheckPassword runs in every case.
            ok = True
            If Not GlbSuperBin Then
                If Me.EgetOpt.Checked = True Then
                    UserPW_Type = OPUS_PW_Type.cPW_CompanyWorker
                ElseIf Me.FellesOpt.Checked = True Then
                    UserPW_Type = OPUS_PW_Type.cPW_Company
                ElseIf Me.KlinikkOpt.Checked = True Then
                    UserPW_Type = OPUS_PW_Type.cPW_Company
                End If

            End If
            '------------ CHECK USERS PASSWORD ------------------
            If ok = True Then
                If CheckPassword(UserPW_Type, -1, "-1", -1, "-1") Then
                    'OK!
                Else
                    Exit Sub
                End If
            End If

        End If

        rs = New ADODB.Recordset

        ' In range mode the bounds are the start of cboDato0 and 23:59:59 on cboDato1; otherwise
        ' both bounds fall on cboDato0, so a single day such as 2024-03-05 runs from its start to
        ' 23:59:59 that day.
        If Me.chkTOM.CheckState = CheckState.Checked Then
            sDateSelect = sqlDato(Me.cboDato0.Value, False, "")
            sDate = sqlDato(Me.cboDato1.Value, False, "23:59:59")
            Me.TDBGrid.Caption = LoadResString(2588) & " " & cboDato0.Text & " " & LoadResString(3312) & " " & cboDato1.Text
        Else
            sDateSelect = sqlDato(Me.cboDato0.Value, False, "")
            sDate = sqlDato(Me.cboDato0.Value, False, "23:59:59")
            Me.TDBGrid.Caption = LoadResString(2588) & " " & cboDato0.Text
        End If

        Select Case True
            Case Me.EgetOpt.Checked = True
                Me.TDBGrid.Caption = Me.TDBGrid.Caption & " " & LoadResString(3345) & " " & objWkr.DisplayedEmployeeNo & " " & objWkr.Name

            Case Me.FellesOpt.Checked = True
                If (UpgradeSupport.OpusLang = lan.Lan_Finsk) Then
                    Me.TDBGrid.Caption = Me.TDBGrid.Caption & " " & LoadResString(3346) & pubC & " - " & LoadResString(7170) & objWkr.RFNo
                Else
                    Me.TDBGrid.Caption = Me.TDBGrid.Caption & " " & LoadResString(3346) & pubC & " - " & LoadResString(3347) & objWkr.RFNo
                End If

            Case Me.KlinikkOpt.Checked = True
                Me.TDBGrid.Caption = Me.TDBGrid.Caption & " " & LoadResString(3348)
        End Select

        ' Own scope filters on both worker (BID) and company (RID), shared scope only on company,
        ' clinic scope not at all; the fragment begins and ends with spaces because it sits
        ' between the date condition and GROUP BY.
        Select Case True
            Case Me.EgetOpt.Checked = True
                sProvider = " AND J1.BID = " & CStr(pubWID) & " AND J1.RID = " & CStr(pubCID) & " "
            Case Me.FellesOpt.Checked = True
                sProvider = " AND J1.RID = " & CStr(pubCID) & " "
            Case Me.KlinikkOpt.Checked = True
                sProvider = " "
        End Select

        ' Unchecked reports by J3.RefDato, falling back to J3.Dato; checked reports by J3.Dato
        ' only. The Swedish UNION rows always use GetRefDateForHonRed. CONVERT style 126 cut to
        ' nchar(10) keeps only yyyy-mm-dd, so every row of one day shares a dtmDate and groups
        ' together.
        If Me.chkEjRefDato.CheckState = CheckState.Unchecked Then
            sForst = " CONVERT(nchar(10), ISNULL(J3.RefDato,J3.Dato), 126) "
            sDateSelectHonRed = " CONVERT(nchar(10), dbo.GetRefDateForHonRed(J1.ID), 126) "
            sDato = " (ISNULL(J3.RefDato,J3.Dato) Between " & sDateSelect & " And " & sDate & ") "
            sDateHonRed = " (dbo.GetRefDateForHonRed(J1.ID) Between " & sDateSelect & " And " & sDate & ") "
        Else
            sForst = " CONVERT(nchar(10), J3.Dato, 126)  "
            sDateSelectHonRed = " CONVERT(nchar(10), dbo.GetRefDateForHonRed(J1.ID), 126) "
            sDato = " (J3.Dato Between " & sDateSelect & " And " & sDate & ") "
            sDateHonRed = " (dbo.GetRefDateForHonRed(J1.ID) Between " & sDateSelect & " And " & sDate & ") "
        End If
        
        sFeil = GetSqlStringNotFinland(sForst, sDato, sDateSelectHonRed, sDateHonRed, sProvider)

        ' Only Norwegian shows column 5, whose caption depends on the selected year.
        If (UpgradeSupport.OpusLang = lan.Lan_Norsk) Then
            SetSwishLabel()
        End If

        ' This forward-only, read-only recordset drives the aggregation loop; the DataSet fetched
        ' below serves only the print check.
        rs.Open(sFeil, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        tempDS.Tables.Add("temp")
        tempDS = BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(sFeil, Nothing, Nothing, Nothing, 30, CommandType.Text)

        ' Index of the last appended grid row; it starts at -1 so the first AppendRows fills row
        ' 0.
        Dim IDx As Long
        IDx = -1

        arrGrid.Clear()

        ' Day mode puts the date in column 2 and hides the patient number; patient mode shows the
        ' number, and the name only when chkVisNavn is checked. Both seed the first run's key from
        ' the first row; when there are no rows the loop is skipped and the grid stays empty with
        ' zero footers.
        If (Me.chkVisDag.CheckState = CheckState.Checked) Then
            Me.TDBGrid.Columns.Item(2).Caption = LoadResString(9)
            Me.TDBGrid.Splits(0).DisplayColumns(2).Visible = True
            Me.TDBGrid.Splits(0).DisplayColumns(1).Width = 0
            Me.TDBGrid.Splits(0).DisplayColumns(1).Visible = False

            If Not rs.EOF Then
                LastDate = CDate(rs.Fields("dtmDate").Value)
            End If
        Else
            Me.TDBGrid.Columns.Item(2).Caption = LoadResString(3316)
            If Me.chkVisNavn.Checked = False Then
                Me.TDBGrid.Splits(0).DisplayColumns(2).Visible = False
            Else
                Me.TDBGrid.Splits(0).DisplayColumns(2).Visible = True
            End If
            Me.TDBGrid.Splits(0).DisplayColumns(1).Width = 1000
            Me.TDBGrid.Splits(0).DisplayColumns(1).Visible = True
            If Not rs.EOF Then
                LastPat = CLng(rs.Fields("ActorID").Value)
                ' The displayed name comes from AddressProtection.GetPatientName, which receives
                ' the patient's protection flag along with the name.
                LastPatName = BusinessLogic.Helpers.AddressProtection.GetPatientName(CStr(IkkeNull(rs.Fields("DisplayedName").Value)), CByte(IkkeNullTall(rs.Fields("AddressProtection").Value)))
                LastPatNo = CStr(IkkeNull(rs.Fields("CustomerNo").Value))
            End If
        End If

        ' Each outer pass consumes one run of rows sharing the key and produces one grid row; for
        ' example, rows dated 03-01, 03-01 and 03-02 give two grid rows, the first summing two
        ' records. This works only because the SQL orders by the key.
        Do While Not rs.EOF ' klargjore beløp til rute 1-11
            If (Me.chkVisDag.CheckState = CheckState.Checked) Then
                ' Runs until the date changes; LastDate is moved to the next run's date after the
                ' row is written.
                Do While LastDate = CDate(rs.Fields("dtmDate").Value)
                    InnBet = 0
                    ' Rows with Type enInvoice and ActorType 1 skip the payment-code split and
                    ' leave InnBet at 0, so they count in neither the payment columns nor
                    ' TotalCredits.
                    If Not (rs.Fields("Type").Value = EnPayment.enInvoice And rs.Fields("ActorType").Value = 1) Then
                        ' Kode is the payment journal's code. 2100 goes to card when CodeX is null
                        ' or 0, to CashP when CodeX is 1, and to neither for other CodeX values,
                        ' yet it still counts in InnBet; 2400 adds to CashI but not to InnBet.
                        Select Case rs.Fields("Kode").Value
                            Case 2000
                                CashH1 = CashH1 + CDbl(rs.Fields("Inbet").Value)
                                InnBet = CDbl(rs.Fields("Inbet").Value)
                            Case 2200
                                CashH2 = CashH2 + CDbl(rs.Fields("Inbet").Value) 'Toll
                                InnBet = CDbl(rs.Fields("Inbet").Value)
                            Case 2100
                                If IsDBNull(rs.Fields("CodeX").Value) Or IkkeNullTall(rs.Fields("CodeX").Value) = 0 Then
                                    CashK1 = CashK1 + CDbl(rs.Fields("Inbet").Value)
                                ElseIf rs.Fields("CodeX").Value = 1 Then 'Særavtale
                                    CashP = CashP + CDbl(rs.Fields("Inbet").Value)
                                End If
                                InnBet = CDbl(rs.Fields("Inbet").Value)
                            Case 2300
                                CashU1 = CashU1 + CDbl(rs.Fields("Inbet").Value) 'Ortho
                                InnBet = CDbl(rs.Fields("Inbet").Value)
                            Case 2400
                                CashI = CashI + CDbl(rs.Fields("Inbet").Value)
                        End Select
                    End If
                    ' TotalCredits (colPayed) holds only amounts that set InnBet above;
                    ' HentenValue restarts at 0 so GetPayedGroups sees only this row's technical
                    ' share.
                    TotalCredits = TotalCredits + InnBet
                    HentenValue = 0
                    ' Payment Type is summed independently of Kode, so one row can feed both
                    ' switches; a transfer adds to CashPayments and subtracts the same amount from
                    ' CashI, and Type 17 adds to both CashPayments and CashTechnical.
                    Select Case IkkeNullTall(rs.Fields("Type").Value)
                        Case EnPayment.enCash, EnPayment.enCredit 'Kontant innbetaling
                            CashPayments = CashPayments + CDbl(rs.Fields("Inbet").Value)
                        Case EnPayment.enTransfer 'Overf til annet journalføing
                            CashPayments = CashPayments + CDbl(rs.Fields("Inbet").Value)
                            CashI = CashI - CDbl(rs.Fields("Inbet").Value)
                        Case EnPayment.enWriteoff 'bokført avskrivning
                            CashT = CashT + CDbl(rs.Fields("Inbet").Value)
                        Case EnPayment.enWriteOffTransFromNotPayed 'Avskrivn ikke innbet
                            CashI = CashI - CDbl(rs.Fields("Inbet").Value) 'ikke innbetalt
                        Case EnPayment.enCareBusinessTechnical 'Tekn andel pleiefirma
                            CashTechnical = CashTechnical + CDbl(rs.Fields("Inbet").Value)
                        Case 17
                            CashPayments = CashPayments + CDbl(rs.Fields("Inbet").Value)
                            CashTechnical = CashTechnical + CDbl(rs.Fields("Inbet").Value)
                    End Select
                    ' Technical share of treatment records: RecordKode from 10000 to 29999 except
                    ' 27500 and 29397, a non-null TechnicanAmount, an OrgKode that is null or at
                    ' most 0, and either Inbet at most 0 or a non-zero technical amount. Example:
                    ' RecordKode 15000, OrgKode null, Inbet 300 and TechnicanAmount 120 pass, and
                    ' GetTechnicalAmount returns 120 on the matching payment row only.
                    If rs.Fields("RecordKode").Value > 9999 And rs.Fields("RecordKode").Value < 30000 And Not IsDBNull(rs.Fields("TechnicanAmount").Value) And rs.Fields("RecordKode").Value <> 27500 And rs.Fields("RecordKode").Value <> 29397 Then
                        If IkkeNullTall(rs.Fields("OrgKode").Value) <= 0 Then
                            If CDbl(IkkeNullTall(rs.Fields("Inbet").Value)) <= 0 OrElse CDbl(IkkeNullTall(rs.Fields("TechnicanAmount").Value)) <> 0 Then
                                'This code is for patient last status. When you reverse the status in patient window the total amount comes to payed columns. Evaluates the Tech amount proportionally.
                                HentenValue = GetTechnicalAmount(CInt(rs.Fields("JournalID").Value), CInt(rs.Fields("BetID").Value), CDbl(rs.Fields("TechnicanAmount").Value))
                                CashTechnical = CashTechnical + HentenValue
                            End If
                        End If
                    End If

                    ' JKode comes from the SQL CASE. Rounding codes are sign-flipped, so Inbet -50
                    ' adds 50 to CashF1; the technical-fee codes add the full Inbet and also set
                    ' HentenValue for the group split.
                    Select Case rs.Fields("JKode").Value
                        ' Add financial rounding to Treatment fee
                        Case 3000, 3001    'financial rounding
                            CashF1 = CashF1 + (CDbl(rs.Fields("Inbet").Value) * (-1))
                        Case 7500    'losses
                            CashO = CashO + CDbl(rs.Fields("Inbet").Value)
                        Case 7501    'temporary account, losses
                            CashL = CashL + CDbl(rs.Fields("Inbet").Value)
                        Case 2500    'hygience
                            CashS = CashS + CDbl(rs.Fields("Inbet").Value)
                        Case 27500, 29397   'Technical fee
                            CashTechnical = CashTechnical + CDbl(rs.Fields("Inbet").Value)
                            HentenValue = CDbl(rs.Fields("Inbet").Value)
                        Case 24300    'Deposit returned.
                            'Do not handle as payment.
                            CashD = CashD + CDbl(rs.Fields("Inbet").Value)
                        Case 25200    'Reduction
                            ' Swedish reductions add the journal's OrgHon once per fetch, guarded
                            ' by ExcludeHonID; other languages add each row's Inbet.
                            If (UpgradeSupport.OpusLang = lan.Lan_Svensk) Then
                                Dim intID As Integer = CInt(rs.Fields("JournalID").Value)
                                If Not ExcludeHonID.Contains(intID) Then
                                    CashX = CashX + CDbl(rs.Fields("OrgHon").Value)
                                    ExcludeHonID.Add(intID)
                                End If
                            Else
                                CashX = CashX + CDbl(rs.Fields("Inbet").Value)
                            End If
                        Case 2700    'Kassering av betalningsmedel.
                            CashS = CashS + CDbl(rs.Fields("Inbet").Value)
                    End Select

                    ' In Swedish net mode, InnBet and HentenValue are split by health group into
                    ' the Business and Care totals shown in columns 9 to 16.
                    If (UpgradeSupport.OpusLang = lan.Lan_Svensk And objNet.Utg1 = 2) Then 'Netto ut
                        GetPayedGroups(rs, InnBet, HentenValue, CashBusinessF, CashBusinessD, CashBusinessG, CashBusinessOther,
                                       CareBusinessF, CareBusinessD, CareBusinessG, CareBusinessOther)
                    End If

                    ' Leaving on EOF matters: the Do While test reads rs.Fields, which would fail
                    ' once the recordset is past its last row.
                    rs.MoveNext()
                    If rs.EOF Then
                        Exit Do
                    End If
                Loop
            Else 'if court by person
                ' Patient branch: the same row logic as the day branch, keyed on ActorID, so a
                ' change to one branch's amount rules must be made in the other as well.
                Do While LastPat = rs.Fields("ActorID").Value
                    InnBet = 0
                    If Not (rs.Fields("Type").Value = EnPayment.enInvoice And rs.Fields("ActorType").Value = 1) Then

                        Select Case rs.Fields("Kode").Value
                            Case 2000
                                CashH1 = CashH1 + CDbl(rs.Fields("Inbet").Value)
                                InnBet = CDbl(rs.Fields("Inbet").Value)
                            Case 2200
                                CashH2 = CashH2 + CDbl(rs.Fields("Inbet").Value) 'Toll
                                InnBet = CDbl(rs.Fields("Inbet").Value)
                            Case 2100
                                If IsDBNull(rs.Fields("CodeX").Value) Or IkkeNullTall(rs.Fields("CodeX").Value) = 0 Then
                                    CashK1 = CashK1 + CDbl(rs.Fields("Inbet").Value)
                                ElseIf rs.Fields("CodeX").Value = 1 Then 'Særavtale
                                    CashP = CashP + CDbl(rs.Fields("Inbet").Value)
                                End If
                                InnBet = CDbl(rs.Fields("Inbet").Value)
                            Case 2300
                                CashU1 = CashU1 + CDbl(rs.Fields("Inbet").Value) 'Ortho
                                InnBet = CDbl(rs.Fields("Inbet").Value)
                            Case 2400
                                CashI = CashI + CDbl(rs.Fields("Inbet").Value)
                        End Select
                    End If
                    TotalCredits = TotalCredits + InnBet
                    HentenValue = 0
                    Select Case IkkeNullTall(rs.Fields("Type").Value)
                        Case EnPayment.enCash, EnPayment.enCredit 'Kontant innbetaling
                            CashPayments = CashPayments + CDbl(rs.Fields("Inbet").Value)
                        Case EnPayment.enTransfer 'Overf til annet journalføing
                            CashPayments = CashPayments + CDbl(rs.Fields("Inbet").Value)
                            CashI = CashI - CDbl(rs.Fields("Inbet").Value)
                        Case EnPayment.enWriteoff 'bokført avskrivning
                            CashT = CashT + CDbl(rs.Fields("Inbet").Value)
                        Case EnPayment.enWriteOffTransFromNotPayed 'Avskrivn ikke innbet
                            CashI = CashI - CDbl(rs.Fields("Inbet").Value) 'ikke innbetalt
                        Case EnPayment.enCareBusinessTechnical 'Tekn andel pleiefirma
                            CashTechnical = CashTechnical + CDbl(rs.Fields("Inbet").Value)
                        Case 17
                            CashPayments = CashPayments + CDbl(rs.Fields("Inbet").Value)
                            CashTechnical = CashTechnical + CDbl(rs.Fields("Inbet").Value)
                    End Select

                    If rs.Fields("RecordKode").Value > 9999 And rs.Fields("RecordKode").Value < 30000 And Not IsDBNull(rs.Fields("TechnicanAmount").Value) And rs.Fields("RecordKode").Value <> 27500 And rs.Fields("RecordKode").Value <> 29397 Then
                        If IkkeNullTall(rs.Fields("OrgKode").Value) <= 0 Then
                            If CDbl(IkkeNullTall(rs.Fields("Inbet").Value)) <= 0 OrElse CDbl(IkkeNullTall(rs.Fields("TechnicanAmount").Value)) <> 0 Then
                                'This code is for patient last status. When you reverse the status in patient window the total amount comes to payed columns. Evaluates the Tech amount proportionally.
                                HentenValue = GetTechnicalAmount(CInt(rs.Fields("JournalID").Value), CInt(rs.Fields("BetID").Value), CDbl(rs.Fields("TechnicanAmount").Value))
                                CashTechnical = CashTechnical + HentenValue
                            End If
                        End If
                    End If

                    Select Case rs.Fields("JKode").Value
                        ' Add financial rounding to Treatment fee
                        Case 3000, 3001    'financial rounding
                            CashF1 = CashF1 + (CDbl(rs.Fields("Inbet").Value) * (-1))
                        Case 7500    'losses
                            CashO = CashO + CDbl(rs.Fields("Inbet").Value)
                        Case 7501    'temporary account, losses
                            CashL = CashL + CDbl(rs.Fields("Inbet").Value)
                        Case 2500    'hygience
                            CashS = CashS + CDbl(rs.Fields("Inbet").Value)
                        Case 27500, 29397   'Technical fee
                            CashTechnical = CashTechnical + CDbl(rs.Fields("Inbet").Value)
                            HentenValue = CDbl(rs.Fields("Inbet").Value)
                        Case 24300    'Deposit returned.
                            'Do not handle as payment.
                            CashD = CashD + CDbl(rs.Fields("Inbet").Value)
                        Case 25200    'Reduction
                            If (UpgradeSupport.OpusLang = lan.Lan_Svensk) Then
                                Dim intID As Integer = CInt(rs.Fields("JournalID").Value)
                                If Not ExcludeHonID.Contains(intID) Then
                                    CashX = CashX + CDbl(rs.Fields("OrgHon").Value)
                                    ExcludeHonID.Add(intID)
                                End If
                            Else
                                CashX = CashX + CDbl(rs.Fields("Inbet").Value)
                            End If
                        Case 2700    'Kassering av betalningsmedel.
                            CashS = CashS + CDbl(rs.Fields("Inbet").Value)
                    End Select

                    If (UpgradeSupport.OpusLang = lan.Lan_Svensk And objNet.Utg1 = 2) Then 'Netto ut
                        GetPayedGroups(rs, InnBet, HentenValue, CashBusinessF, CashBusinessD, CashBusinessG, CashBusinessOther,
                                       CareBusinessF, CareBusinessD, CareBusinessG, CareBusinessOther)
                    End If

                    rs.MoveNext()
                    If rs.EOF Then
                        Exit Do
                    End If
                Loop
            End If
            ' Appends the grid row for the run just finished; IDx now points at it.
            IDx = IDx + 1
            arrGrid.AppendRows()

            ' Writes the finished run's key, then, if rows remain, reads the next run's key from
            ' the current row, which is already the first row of that run.
            If (Me.chkVisDag.CheckState = CheckState.Checked) Then
                arrGrid.Item(IDx, CInt(opCols.colDate)) = LastDate
                If Not rs.EOF Then
                    LastDate = CDate(rs.Fields("dtmDate").Value)
                End If
            Else
                arrGrid.Item(IDx, CInt(opCols.colID)) = LastPat
                arrGrid.Item(IDx, CInt(opCols.colDate)) = LastPatName
                ' CDbl on the patient number text raises an error for an empty CustomerNo, which
                ' sends the fetch to L0.
                arrGrid.Item(IDx, CInt(opCols.colPatNo)) = CDbl(LastPatNo)
                If Not rs.EOF Then
                    LastPat = CLng(rs.Fields("ActorID").Value)
                    LastPatName = BusinessLogic.Helpers.AddressProtection.GetPatientName(CStr(IkkeNull(rs.Fields("DisplayedName").Value)), CByte(IkkeNullTall(rs.Fields("AddressProtection").Value)))
                    LastPatNo = CStr(IkkeNull(rs.Fields("CustomerNo").Value))
                End If
            End If
            ' Fixes which accumulator lands in which column; the header each user sees comes from
            ' the matching AppendColumn caption in IniTruDBGrid, so moving a total means changing
            ' the index here.
            arrGrid.Item(IDx, CInt(opCols.colBank)) = CashH2
            arrGrid.Item(IDx, CInt(opCols.colCard)) = CashK1
            arrGrid.Item(IDx, CInt(opCols.colCCard)) = CashP
            arrGrid.Item(IDx, CInt(opCols.colCash)) = CashH1
            arrGrid.Item(IDx, CInt(opCols.colLoss)) = CashI
            arrGrid.Item(IDx, CInt(opCols.colPost)) = CashU1
            arrGrid.Item(IDx, CInt(opCols.colInsurance)) = CashPayments
            arrGrid.Item(IDx, CInt(opCols.colFinancial)) = CashS
            arrGrid.Item(IDx, CInt(opCols.colTechnical)) = CashTechnical
            arrGrid.Item(IDx, CInt(opCols.colHygiene)) = CashD
            arrGrid.Item(IDx, CInt(opCols.colSale)) = CashX
            arrGrid.Item(IDx, CInt(opCols.colMVA1)) = CashO
            arrGrid.Item(IDx, CInt(opCols.colMVA2)) = CashL
            arrGrid.Item(IDx, CInt(opCols.colIndividualAdm)) = CashT
            arrGrid.Item(IDx, CInt(opCols.colPayed)) = TotalCredits
            arrGrid.Item(IDx, CInt(opCols.colPayedGroupF)) = CashBusinessF
            arrGrid.Item(IDx, CInt(opCols.colPayedGroupD)) = CashBusinessD
            arrGrid.Item(IDx, CInt(opCols.colPayedGroupG)) = CashBusinessG
            arrGrid.Item(IDx, CInt(opCols.colPayedGroupOther)) = CashBusinessOther
            arrGrid.Item(IDx, CInt(opCols.colTechnicalGroupF)) = CareBusinessF
            arrGrid.Item(IDx, CInt(opCols.colTechnicalGroupD)) = CareBusinessD
            arrGrid.Item(IDx, CInt(opCols.colTechnicalGroupG)) = CareBusinessG
            arrGrid.Item(IDx, CInt(opCols.colTechnicalGroupOther)) = CareBusinessOther
            arrGrid.Item(IDx, CInt(opCols.colReduction)) = CashF1

            ' Every accumulator written above is zeroed here before the next run; a new
            ' accumulator needs both a write above and a reset here, or it carries into the next
            ' row.
            CashH1 = 0
            CashK1 = 0
            CashH2 = 0
            CashI = 0
            CashU1 = 0
            CashPayments = 0
            CashS = 0
            CashO = 0
            CashL = 0
            CashTechnical = 0
            CashD = 0
            CashX = 0
            TotalCredits = 0
            CashBusinessF = 0
            CashBusinessD = 0
            CashBusinessG = 0
            CashBusinessOther = 0
            CareBusinessF = 0
            CareBusinessD = 0
            CareBusinessG = 0
            CareBusinessOther = 0
            CashT = 0
            CashP = 0
            CashF1 = 0
        Loop

        rs.Close()
        rs = Nothing

        ' Rebinds the grid to the refilled table.
        Me.TDBGrid.DataSource = arrGrid.DataTable

        Dim i As Integer
        Dim j As Integer
        Dim Sum As Double
        ' Footers for columns 3 to 26 start at 0, then take the sum of non-Nothing cells, hidden
        ' columns included, formatted "standard" with two decimals; for example, 100.5 and 200
        ' give 300.50.
        For i = 3 To 26
            Me.TDBGrid.Columns.Item(i).FooterText = VB6.Format(0, "standard")
        Next i

        For i = 3 To 26
            Sum = 0
            For j = 0 To arrGrid.Count - 1
                If Not IsNothing(arrGrid.Item(j, i)) Then
                    Sum = Sum + arrGrid.Item(j, i)
                End If
            Next j
            Me.TDBGrid.Columns.Item(i).FooterText = VB6.Format(Sum, "standard")
        Next i
        ' Widths are set again after each fetch; column 2 is 70 wide with a short-date format in
        ' day mode and 180 wide with no format for names.
        With Me.TDBGrid
            .Splits(0).DisplayColumns(0).Width = 70
            .Splits(0).DisplayColumns(1).Width = 50
            If Me.chkVisDag.CheckState = CheckState.Checked Then
                .Splits(0).DisplayColumns(2).Width = 70
                .Columns.Item(2).NumberFormat = "Short Date"
            Else
                .Splits(0).DisplayColumns(2).Width = 180
                .Columns.Item(2).NumberFormat = String.Empty
            End If
            .Splits(0).DisplayColumns(3).Width = 70
            .Splits(0).DisplayColumns(4).Width = 70
            .Splits(0).DisplayColumns(5).Width = 70
            .Splits(0).DisplayColumns(6).Width = 70
            .Splits(0).DisplayColumns(7).Width = 70
            .Splits(0).DisplayColumns(8).Width = 70
            .Splits(0).DisplayColumns(9).Width = 70
            .Splits(0).DisplayColumns(10).Width = 70
            .Splits(0).DisplayColumns(11).Width = 70
            .Splits(0).DisplayColumns(12).Width = 70
            .Splits(0).DisplayColumns(13).Width = 70
            .Splits(0).DisplayColumns(14).Width = 70
            .Splits(0).DisplayColumns(15).Width = 70
            .Splits(0).DisplayColumns(16).Width = 70
            .Splits(0).DisplayColumns(17).Width = 70
            .Splits(0).DisplayColumns(18).Width = 70
            .Splits(0).DisplayColumns(19).Width = 70
            .Splits(0).DisplayColumns(20).Width = 70
            .Splits(0).DisplayColumns(21).Width = 70
            .Splits(0).DisplayColumns(22).Width = 70
            .Splits(0).DisplayColumns(23).Width = 70
            .Splits(0).DisplayColumns(24).Width = 70
            .Splits(0).DisplayColumns(25).Width = 70
            .Splits(0).DisplayColumns(26).Width = 70
        End With

        Exit Sub
' Errors from the loop, including those raised inside GetPayedGroups or GetTechnicalAmount, are
' reported here, and rows appended before the error stay in arrGrid.
L0:
        VisErr("frmPaymentView, HentData") : Err.Clear()

    End Sub
    ''' <summary>
    ''' Reads the flag string from setting Value53 of AccountFrmSettings and applies it to the
    ''' checkboxes; Load calls it after the grid exists, before the first fetch.
    ''' </summary>
    Private Sub GetCheckedSettings()
        Dim objSetting As New Opus.Global.OpusSetting(False)
        Dim cSetting As Opus.General.GroupSetting = objSetting.GetSettingGroup(Opus.Main.SettingGroup.AccountFrmSettings)
        _frmSetting = cSetting.Item(OtherSettings.Value53).ValueToString
        SetChecked()
    End Sub
    ''' <summary>
    ''' When the window is in normal state as an MDI child, it fills the parent's client area less
    ''' fixed margins. Then it translates, sets permissions, formats both date pickers, builds the
    ''' grid and restores the checkboxes, in that order; On Error Resume Next lets later steps run
    ''' if one fails.
    ''' </summary>
    Private Sub frmPaymentView_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            If Me.IsMdiChild Then
                Me.Left = 0
                Me.Top = 0
                Me.Width = Me.MdiParent.ClientSize.Width - 5
                Me.Height = Me.MdiParent.ClientSize.Height - 101
            End If
        End If
        Translate()
        SetPermissions()
        FormatMSDate(Me.cboDato0)
        FormatMSDate(Me.cboDato1)
        IniTruDBGrid()
        GetCheckedSettings()

        ' Languages other than Swedish and Danish fetch at once when the same permission rule as
        ' SetPermissions holds; Swedish and Danish users must press select.
        If Not (UpgradeSupport.OpusLang = lan.Lan_Svensk Or UpgradeSupport.OpusLang = lan.Lan_Dansk) Then
            Dim HasFirmaAccess As Boolean = OPUSPermission.IsActiveBusinessConnectedToActiveUser
            Dim HasNotEgetAccess As Boolean = Me.PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.Regnskap, Permission.Endre)
            Dim HasAdminAccess As Boolean = Me.PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.Regnskap, Permission.Admin)
            If (HasNotEgetAccess And HasFirmaAccess) Or HasAdminAccess Then
                HentData()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Refetches with the current dates, scope and checkbox options.
    ''' </summary>
    Private Sub cmdSelect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelect.Click
        HentData()
    End Sub
End Class
