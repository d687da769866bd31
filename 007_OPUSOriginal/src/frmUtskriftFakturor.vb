' Lists invoices whose due date falls in a chosen date range or year, either one row per invoice
' (filtered by invoice type and paid state) or as a summary of unpaid remaining amounts per type
' and due month. cmdChoose_Click runs the query into the disconnected recordset rs and fills
' arrGrid, whose table is bound to DV. Rows the user toggles gray by double-click or drag form the
' selection that cmdPrint_Click prints and cmdInvoiceExport_Click validates and exports one
' invoice at a time, writing notes, export dates and new due dates back into the grid. A
' right-click menu on a row either opens the patient or changes the due date, recomputes the next
' reminder date and adds a journal line. cmdChoose_Click has to run first, because printing, the
' list report and export all read what it leaves in rs, DV and _canExportInvoice.
Option Strict Off
Option Explicit On
Imports log4net
Imports OPUS.BusinessLogic.Enums
Imports OPUS.BusinessLogic.Controllers
Imports OPUS.BusinessLogic.Facade.Economy
Imports OPUS.Global
Imports OPUS.Data.Main
Imports OPUS.Main
Imports OPUS.UI.Main
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmUtskriftFakturor
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Holds the result of the last cmdChoose_Click query, disconnected from the connection, so
    ''' that the list report can print exactly what the grid shows. It is Nothing after Load and
    ''' after the form closes, and cmdPrintList_Click refuses to print unless it is open.
    ''' </summary>
    Private rs As New ADODB.Recordset
    ''' <summary>
    ''' Backing table for DV. IniSpread replaces it with a new instance whose column layout depends
    ''' on the view mode, so column indexes used elsewhere (7 = invoice ID, 14 = patient ID, 16 =
    ''' export notes and so on) are only valid for the invoice layout.
    ''' </summary>
    Private arrGrid As OPUS.Rome.Service.OPUSXarrayDB = New OPUS.Rome.Service.OPUSXarrayDB
    Private _opusGlobal As OpusGlobal = OpusGlobal.Instance()
    ''' <summary>
    ''' Row index under the last right-click, set in DV_MouseUp and read by the context menu
    ''' handlers; -1 means no row was hit.
    ''' </summary>
    Private _rightClickedRow As Integer = -1
    ''' <summary>
    ''' False until an invoice-mode query has run and again after a reminder-summary query, so the
    ''' export button refuses to export rows from the summary layout.
    ''' </summary>
    Private _canExportInvoice As Boolean
    ''' <summary>
    ''' Due date handed to the change-due-date dialog and read back after it closes; it is preset
    ''' from the clicked row's due date cell.
    ''' </summary>
    Public dtmForFall As Date
    ''' <summary>
    ''' Reset to False before the change-due-date dialog opens and checked afterwards; while it is
    ''' still False, the new date in dtmForFall is written to the database.
    ''' </summary>
    Public bCancel As Boolean

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds the invoice list report from the current rs and the two sum text boxes, so the totals
    ''' printed are whatever the last cmdChoose_Click computed. Errors are shown through VisErr and
    ''' cleared rather than rethrown.
    ''' </summary>
    Public Sub PrintListInvoices(ByVal strBusinessInfo As String, ByVal strHeader As String, ByVal strPrintInfo As String)

        On Error GoTo err_Renamed

        Dim rptPrint As New rptPrintListInvoices
        WkrPrint.IniWorker(pubWID, pubCID)
        ' The report gets the same recordset object, not a fresh query, so its rows match the grid
        ' contents from the last search.
        rptPrint.rs = rs
        rptPrint.lblHeader.Text = strHeader
        rptPrint.lblBusinessInfo.Text = strBusinessInfo
        rptPrint.lblPrintInfo.Text = strPrintInfo
        rptPrint.txtSumFaktBel.Text = Me.txtSumAmount.Text
        rptPrint.txtSumRestBel.Text = Me.txtSumRemain.Text

        ' The caller set the wait cursor, and it has to be restored before the print dialog or
        ' preview takes over.
        System.Windows.Forms.Cursor.Current = Cursors.Default
        PrintUI.PrintReport(rptPrint, PrintType.ReportPrintList)

        Exit Sub

err_Renamed:
        ' On error the cursor is also restored, since the normal reset above may have been
        ' skipped.
        System.Windows.Forms.Cursor.Current = Cursors.Default
        VisErr("frmUtskriftFakturor, PrintListInvoices")
        Err.Clear()

    End Sub

    ''' <summary>
    ''' Composes the header, company line and print info for the list report from the current
    ''' options, then hands them to PrintListInvoices. The texts follow the option buttons as they
    ''' are now, which may differ from the options used for the last search if the user changed them
    ''' afterwards.
    ''' </summary>
    Private Sub cmdPrintList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrintList.Click

        Dim sTemp As String
        Dim sTemp2 As String
        Dim sTitle As String

        On Error GoTo err_Renamed

        ' A State of 1 means the recordset is open; before the first search rs is Nothing, so the
        ' click does nothing.
        If rs Is Nothing OrElse rs.State <> 1 Then Exit Sub

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The header text depends on both the view mode and the paid/unpaid choice; the summary
        ' view adds one more resource word to the header.
        If optShow(1).Checked = True Then
            If Me.optNotPayed.Checked = True Then
                sTitle = LoadResString(6331) & " " & LoadResString(6332) & " " & LoadResString(6333)
                sTemp2 = LoadResString(6326) & " " & LoadResString(6333) & " " & LoadResString(6335)
            Else
                sTitle = LoadResString(6331) & " " & LoadResString(6334) & " " & LoadResString(6333)
                sTemp2 = LoadResString(6327) & " " & LoadResString(6333) & " " & LoadResString(6335)
            End If
        Else
            If Me.optNotPayed.Checked = True Then
                sTitle = LoadResString(6331) & " " & LoadResString(6332) & " " & LoadResString(6333)
                sTemp2 = LoadResString(6326) & " " & LoadResString(6333)
            Else
                sTitle = LoadResString(6331) & " " & LoadResString(6334) & " " & LoadResString(6333)
                sTemp2 = LoadResString(6327) & " " & LoadResString(6333)
            End If
        End If

        ' Range text for the print info: "from-date <word> to-date" in date-range mode, otherwise
        ' a resource word plus the chosen year.
        If optDueDate(0).Checked = True Then
            sTemp = Me.cboDate1.Value.ToString("d") & " " & LoadResString(3312) & " " & Me.cboDate2.Value.ToString("d")
        Else
            sTemp = LoadResString(55) & " " & cboYear.Text
        End If

        ' The company name comes from the Pasient row whose ID is the IDArkiv of the current
        ' company pubCID.
        Dim strBusinessInfo As String = sqlGet("SELECT Navn FROM Pasient WHERE ID = (SELECT IDArkiv FROM Company WHERE ID = " & pubCID & ")", True, Nothing)

        ' The first argument becomes the business line, sTemp2 the header, and the third combines
        ' today's short date with the range text.
        Call PrintListInvoices(LoadResString(1212) & " " & strBusinessInfo, sTemp2, LoadResString(4303) & ": " & VB6.Format(Now, "Short Date") & " " & LoadResString(4304) & ": " & sTemp)

        Exit Sub

err_Renamed:
        MsgBox("frmUtskriftFakturor: cmdPrintList_Click" & vbNewLine & Err.Number & " " & Err.Description, MsgBoxStyle.Exclamation)
    End Sub

    ''' <summary>
    ''' Sets up captions, date pickers, grid layout and the invoice type list, then fills the year
    ''' list with every year that has a non-deleted due date. Under Swedish settings, when the
    ''' export feature is enabled it shows the export button and the hide-exported checkbox.
    ''' </summary>
    Private Sub frmUtskriftFakturor_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Any failing statement is skipped and loading continues, so a missing control or a failed
        ' query leaves the form partly set up without a message.
        On Error Resume Next

        Call Translate()
        FormatMSDate(Me.cboDate1)
        FormatMSDate(Me.cboDate2)
        Call IniSpread()

        ' The order of these three items matters: cmdChoose_Click maps index 0 to Type 0 or 5,
        ' index 1 to Type 2 and index 2 to Type 4, and the export button is enabled only for index
        ' 2.
        Me.cboInvoice.Items.Add(LoadResString(6322))
        Me.cboInvoice.Items.Add(LoadResString(6323))
        Me.cboInvoice.Items.Add(LoadResString(6324))


        ' Preselects the third type when objWkr.KjOrt is True, otherwise the first.
        If (objWkr.KjOrt = True) Then
            Me.cboInvoice.SelectedIndex = 2
        Else
            Me.cboInvoice.SelectedIndex = 0
        End If

        ' The SSN checkbox only appears for the Norwegian language setting with objNet.Utg1 equal
        ' to 6, and cmdPrint_Click only reads it in that language branch.
        Select Case OpusLang
            Case EnumOpusLang.NO
                Select Case objNet.Utg1
                    Case 6
                        Me.chkSSN.Visible = True
                End Select
        End Select

        ' Find Year
        rs = New ADODB.Recordset
        ' Distinct due-date years of non-deleted rows, ascending, ignoring dates before 1980; it
        ' uses its own forward-only read, and rs is cleared afterwards.
        rs.Open("SELECT DATEPART(yyyy, [Forfall]) AS Expr1 From Betaling WHERE Slettet = 0 AND [Forfall] >= '1980-01-01' GROUP BY DATEPART(yyyy, [Forfall]) ORDER BY Expr1", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Do Until rs.EOF
            If Not IsDBNull(rs.Fields("Expr1").Value) Then
                Me.cboYear.Items.Add(rs.Fields("Expr1").Value)
            End If
            rs.MoveNext()
        Loop
        ' rs is closed and released here so that the list-print guard sees no data until the user
        ' runs a search.
        rs.Close()
        rs = Nothing

        ' Selects the current year if it is in the list; otherwise no year is selected and year
        ' mode gets an empty cboYear.Text.
        If Me.cboYear.Items.Count > 0 Then
            For i As Integer = 0 To Me.cboYear.Items.Count - 1
                If Year(Today) = Me.cboYear.Items.Item(i).ToString Then
                    Me.cboYear.SelectedIndex = i
                    Exit For
                End If
            Next
        End If

        'fix sveafinans
        If _opusGlobal.App.Country = OpusCountry.Sweden Then
            ' Declared As Object, so DueDays and IsSveaFinansExportEnabled are resolved at run
            ' time under Option Strict Off.
            Dim svea As Object = New SveaFinansController()

            If svea.IsSveaFinansExportEnabled Then
                Dim providerName As String = GetExportProviderName(BusinessLogic.Enums.ExportFormatEnum.SveaFinans)

                ' When the provider name is empty, the button and window keep the captions set by
                ' Translate.
                If providerName <> String.Empty Then
                    Me.cmdInvoiceExport.Text = ProjectResources.FAKTKVIT_ExportToProvider & " " & providerName
                    Me.Text = ProjectResources.frmUtskriftFakturor_PrintAndExportInvoices
                End If

                ' The button is shown here but stays disabled until a search meets the rule at the
                ' end of cmdChoose_Click.
                Me.cmdInvoiceExport.Visible = True
                Me.chkHideExportedInvoices.Visible = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Index 1 switches to whole-year selection and disables the two date pickers; any other index
    ''' enables the pickers. cmdChoose_Click reads the same option to build its date bounds.
    ''' </summary>
    Private Sub optDueDate_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optDueDate.CheckedChanged
        If eventSender.Checked Then

            Dim Index As Short = optDueDate.GetIndex(eventSender)

            Select Case Index
                Case 1
                    Me.cboYear.Enabled = True
                    Me.cboDate1.Enabled = False
                    Me.cboDate2.Enabled = False
                Case Else
                    Me.cboYear.Enabled = False
                    Me.cboDate1.Enabled = True
                    Me.cboDate2.Enabled = True
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Index 1 is the monthly summary view. It forces the unpaid option, locks the type and paid
    ''' filters, hides the amount sum and disables printing, because the summary rows are not
    ''' individual invoices. The grid layout itself is not rebuilt until cmdChoose_Click runs.
    ''' </summary>
    Private Sub optShow_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optShow.CheckedChanged
        If eventSender.Checked Then

            Dim Index As Short = optShow.GetIndex(eventSender)

            Select Case Index
                Case 1
                    Me.optNotPayed.Checked = True
                    Me.cboInvoice.Enabled = False
                    Me.optNotPayed.Enabled = False
                    Me.optPayed.Enabled = False
                    Me.lblSumAmount.Visible = False
                    Me.txtSumAmount.Visible = False
                    Me.cmdPrint.Enabled = False
                Case Else
                    Me.cboInvoice.Enabled = True
                    Me.optNotPayed.Enabled = True
                    Me.optPayed.Enabled = True
                    Me.lblSumAmount.Visible = True
                    Me.txtSumAmount.Visible = True
                    Me.cmdPrint.Enabled = True
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Toggles the marking of every row from lngRow1 to lngRow2 inclusive between gray and white,
    ''' skipping rows whose column 2 is empty. Gray is the only selection state that cmdPrint_Click
    ''' and GetInvoicesForExport look at, so a row marked twice ends up unmarked.
    ''' </summary>
    Private Sub SetSelected(ByRef lngRow1 As Integer, ByRef lngRow2 As Integer)

        Dim col As Short

        ' The grid's own selection is cleared so that only the background colour shows which rows
        ' are chosen.
        Me.DV.ClearSelection()
        Me.DV.CurrentCell = Nothing

        For col = lngRow1 To lngRow2
            ' In the invoice layout column 2 holds the patient name, so rows without a name cannot
            ' be toggled.
            If DV.Rows(col).Cells(2).Value <> "" Then
                If Me.DV.Rows(col).DefaultCellStyle.BackColor <> Color.Gray Then
                    Me.DV.Rows(col).DefaultCellStyle.BackColor = Color.Gray
                Else
                    Me.DV.Rows(col).DefaultCellStyle.BackColor = Color.White
                End If
            End If
        Next col
    End Sub

    ''' <summary>
    ''' A double-click toggles just that row; header clicks (row -1) and the summary view are
    ''' ignored.
    ''' </summary>
    Private Sub DV_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DV.CellDoubleClick

        If e.RowIndex = -1 Then
            Exit Sub
        End If

        If optShow(1).Checked = True Then
            Exit Sub
        End If

        SetSelected(e.RowIndex, e.RowIndex)

    End Sub

    ''' <summary>
    ''' Closes the shared recordset if it is still open; any error here is reported rather than
    ''' stopping the close.
    ''' </summary>
    Private Sub frmUtskriftFakturor_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

        Try
            If Not rs Is Nothing AndAlso rs.State = 1 Then rs.Close()
            rs = Nothing
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmUtskriftFakturor_Closed")
        End Try
    End Sub

    ''' <summary>
    ''' Runs the search for the current options. It drops the previous result, rebuilds the grid
    ''' layout for the current view mode, and fills arrGrid and rs either with per-type monthly sums
    ''' of unpaid remaining amounts or with one row per matching invoice and its totals. At the end
    ''' it decides whether export is allowed. Errors show a message box and leave the grid as far as
    ''' it was filled.
    ''' </summary>
    Private Sub cmdChoose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChoose.Click

        Dim PutRad As Integer
        Dim SumAmount As Decimal
        Dim SumRemain As Decimal
        Dim LastType As Short
        Dim FromDate, ToDate As String
        Dim Type As String

        On Error GoTo err_Renamed

        ' The previous result is closed before rs is replaced, so that only one open recordset is
        ' held at a time.
        If rs Is Nothing = False Then
            If rs.State = 1 Then rs.Close()
        End If
        rs = Nothing

        arrGrid.Clear()

        ' IniSpread creates a new arrGrid with the column layout for the current view mode and
        ' binds it to DV, so the indexes written below match that layout.
        Call IniSpread()
        ' Make date formats for SQL search
        If optDueDate(0).Checked = True Then
            FromDate = "'" & CDate(cboDate1.Value).ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture) & "'"
            ' The upper bound is midnight of the day after the chosen end date and is excluded, so
            ' a due date at any time on end day D still falls inside. Both bounds
            ' use the invariant culture, so the literal is always yyyy-MM-dd whatever the user's
            ' regional settings.
            ToDate = "'" & CDate(cboDate2.Value).AddDays(1).ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture) & "'"
        Else
            ' In year mode with year Y the bounds become 'Y-01-01' and 'Y+1-01-01', and the same
            ' exclusive upper bound rule applies as for the date range.
            FromDate = "'" & MakeDate(Me.cboYear.Text, "01", "01").ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture) & "'"
            ToDate = "'" & MakeDate(Me.cboYear.Text, "12", "31").AddDays(1).ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture) & "'"
        End If

        'reminders
        If optShow(1).Checked = True Then

            ' The summary rows carry no invoice IDs, so export is refused after this search.
            _canExportInvoice = False

            cmdPrint.Text = LoadResString(88)

            '------ make grid
            PutRad = 0
            SumRemain = 0


            ' Groups the unpaid, non-deleted rows of types 0, 2 and 4 with a positive remaining
            ' amount for the current company pubCID, by type and due month. The ordering by type
            ' is what lets the loop below start a new grid row each time the type changes.
            Dim cmd As String = "SELECT SUM(RestBel) AS RestSum, Type, month(Forfall) as MNo FROM Betaling WHERE Type IN (0, 2, 4) AND RestBel > 0 AND Betalt = 0 AND Slettet = 0 AND RID = " & pubCID
            If chkHideExportedInvoices.Checked Then
                ' The same exclusion as in invoice mode: rows whose PurreStatus is 4, with NULL
                ' counted as 0, are left out.
                cmd &= " AND ISNULL(Betaling.PurreStatus, 0) <> 4"
            End If

            cmd &= " AND Forfall >= " & FromDate & " AND Forfall < " & ToDate

            cmd &= " GROUP BY Type, month(Forfall) ORDER BY Type, month(Forfall)"

            rs = New ADODB.Recordset
            ' A client-side static cursor whose connection is then detached keeps the rows usable
            ' for the list report after this method returns.
            rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rs.Open(cmd, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            rs.ActiveConnection = Nothing

            ' Starting at -1 together with LastType -1 guarantees that the first record always
            ' opens grid row 0.
            PutRad = -1
            LastType = -1
            If rs.EOF = False Then
                Do Until rs.EOF
                    ' Example: records (type 0, month 3, 100), (0, 5, 50), (2, 3, 20) give row 0
                    ' with 100 in column 3 and 50 in column 5, and row 1 with 20 in column 3.
                    If LastType <> CInt(rs.Fields("Type").Value) Then
                        PutRad = PutRad + 1
                        arrGrid.AppendRows()
                        LastType = rs.Fields("Type").Value
                        Select Case LastType
                            Case 0
                                arrGrid(PutRad, 0) = LoadResString(6322)
                            Case 2
                                arrGrid(PutRad, 0) = LoadResString(6323)
                            Case 4
                                arrGrid(PutRad, 0) = LoadResString(6324)

                        End Select
                    End If
                    ' Month numbers 1 to 12 land directly in columns 1 to 12, which IniSpread
                    ' created for this view.
                    arrGrid(PutRad, rs.Fields("Mno").Value) = VB6.Format(IkkeNullTall(rs.Fields("RestSum").Value), "Standard")
                    ' Column 13 keeps a running total per type row; in the example above row 0
                    ' ends with 150 and row 1 with 20.
                    If IkkeNull(arrGrid(PutRad, 13)) <> "" Then
                        arrGrid(PutRad, 13) = VB6.Format(CDbl(arrGrid(PutRad, 13)) + IkkeNullTall(rs.Fields("RestSum").Value), "Standard")
                    Else
                        arrGrid(PutRad, 13) = VB6.Format(IkkeNullTall(rs.Fields("RestSum").Value), "Standard")
                    End If
                    ' The grand total goes through "Standard" formatting and back to Decimal on
                    ' each step, so it is rounded to two decimals as it accumulates; in the
                    ' example it ends at 170.
                    SumRemain = CDec(VB6.Format(CDbl(SumRemain) + IkkeNullTall(rs.Fields("RestSum").Value), "Standard"))
                    rs.MoveNext()
                Loop
            End If
            Me.txtSumRemain.Text = VB6.Format(SumRemain, "Standard")


        Else
            ' Invoice rows carry IDs, so export may proceed if the button is enabled below.
            _canExportInvoice = True

            cmdPrint.Text = LoadResString(6328)
            '------ make grid
            PutRad = 0
            SumAmount = 0
            SumRemain = 0
            ' Type filter from the type combo: index 1 gives Type 2, index 2 gives Type 4,
            ' anything else gives Type 0 or 5.
            Dim TypeSearch As String = ""
            Select Case Me.cboInvoice.SelectedIndex
                Case 1
                    LastType = 2
                    TypeSearch = " AND Type = 2 "
                Case 2
                    LastType = 4
                    TypeSearch = " AND Type = 4 "
                Case Else
                    TypeSearch = " AND (Type = 0 OR Type = 5) "
                    LastType = 0
            End Select


            ' Joins each invoice to its Pasient row and, through ExportedInvoices, to the batch
            ' date when it has been exported; invoices that were never exported still appear, with
            ' a NULL ExportedDate. An invoice linked to several exported rows appears once per
            ' link. BusinessActorID is the ActorID whose BusinessLicenseID equals the invoice's
            ' RID.
            Dim cmd As String = "SELECT Betaling.Forfall, Betaling.Slettet, ExportedInvoiceBatch.ExportedDate, Betaling.ID, Betaling.RID, Betaling.PID, Betaling.No, Betaling.NoX, Betaling.BID, Betaling.Dato, Betaling.PL, " & _
            "PASIENT.Code1, PASIENT.Navn, PASIENT.Fornavn, Betaling.RestBel, Betaling.Bel, Betaling.PurreStatus, " & _
            "(SELECT ActorID FROM BusinessActor BA WHERE BA.BusinessLicenseID = Betaling.RID) AS BusinessActorID " & _
            "FROM Pasient INNER JOIN Betaling ON Pasient.ID = Betaling.PID AND " & _
            "Pasient.ID = Betaling.PID LEFT OUTER JOIN ExportedInvoiceBatch RIGHT OUTER JOIN ExportedInvoices ON " & _
            "ExportedInvoiceBatch.ExportedInvoiceBatchGUID = ExportedInvoices.ExportedInvoiceBatch_GUID ON Betaling.ID = ExportedInvoices.Betaling_ID " & _
            "WHERE Betaling.PID = Pasient.ID " & TypeSearch & " AND Slettet = 0 AND RID = " & pubCID

            cmd &= " AND Forfall >= " & FromDate & " AND Forfall < " & ToDate

            ' Unpaid means Betalt = 0 with a non-zero remaining amount, which includes negative
            ' remainders; paid means Betalt is anything other than 0.
            If Me.optNotPayed.Checked = True Then
                cmd &= " AND Betalt = 0  AND RestBel <> 0"
            Else
                cmd &= " AND Betalt <> 0"
            End If

            If chkHideExportedInvoices.Checked Then
                cmd &= " AND ISNULL(Betaling.PurreStatus, 0) <> 4"
            End If

            ' Sorting by No and then NoX keeps the sub-invoices of one number together.
            cmd &= " ORDER BY [No], [NoX]"

            rs = New ADODB.Recordset
            rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rs.Open(cmd, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            rs.ActiveConnection = Nothing

            PutRad = -1
            If rs.EOF = False Then
                Do Until rs.EOF
                    PutRad = PutRad + 1
                    arrGrid.AppendRows()
                    ' Builds the number text: with NoX 0 only No is shown, for example "120"; with
                    ' No 120 and NoX 2 it becomes "B-120-2", or "BP-120-2" when IkkeNull of PL
                    ' compares equal to True.
                    If IkkeNullTall(rs.Fields("NoX").Value) > 0 Then
                        If IkkeNull(rs.Fields("PL").Value) = True Then 'partbal
                            Type = "BP-" & CStr(IkkeNullTall(rs.Fields("No").Value)) & "-" & CStr(IkkeNullTall(rs.Fields("NoX").Value))
                        Else
                            Type = "B-" & CStr(IkkeNullTall(rs.Fields("No").Value)) & "-" & CStr(IkkeNullTall(rs.Fields("NoX").Value))
                        End If
                    Else
                        Type = CStr(IkkeNullTall(rs.Fields("No").Value))
                    End If

                    arrGrid(PutRad, 0) = Type
                    arrGrid(PutRad, 1) = IkkeNull(rs.Fields("Code1").Value)
                    arrGrid(PutRad, 2) = IkkeNull(rs.Fields("Navn").Value) & " " & IkkeNull(rs.Fields("Fornavn").Value)
                    arrGrid(PutRad, 3) = VB6.Format(IkkeNull(rs.Fields("Dato").Value), "Short Date")
                    arrGrid(PutRad, 4) = VB6.Format(IkkeNullTall(rs.Fields("RestBel").Value), "Standard")
                    arrGrid(PutRad, 5) = VB6.Format(IkkeNull(rs.Fields("Forfall").Value), "Short Date")
                    arrGrid(PutRad, 6) = VB6.Format(IkkeNullTall(rs.Fields("Bel").Value), "Standard")

                    ' Columns 7, 8, 14 and 17 are hidden and hold the invoice ID, business actor
                    ' ID, patient ID and PurreStatus, which the print, export and context menu
                    ' code read back by index.
                    arrGrid(PutRad, 7) = IkkeNullTall(rs.Fields("ID").Value)
                    arrGrid(PutRad, 8) = IkkeNullTall(rs.Fields("BusinessActorID").Value)
                    arrGrid(PutRad, 14) = IkkeNullTall(rs.Fields("PID").Value) '  PatientID
                    arrGrid(PutRad, 17) = IkkeNullTall(rs.Fields("PurreStatus").Value)

                    ' Column 15 stays empty for invoices that were never exported, and
                    ' ValidateExport relies on that.
                    If IsDBNull(rs.Fields("ExportedDate").Value) = False Then
                        arrGrid(PutRad, 15) = VB6.Format(IkkeNull(rs.Fields("ExportedDate").Value), "Short Date")
                    End If

                    ' Both totals are added as "Standard"-formatted text converted back to
                    ' Decimal, so each added amount is rounded to two decimals first.
                    SumAmount = CDec(SumAmount + VB6.Format(IkkeNullTall(rs.Fields("Bel").Value), "Standard"))
                    SumRemain = CDec(SumRemain + VB6.Format(IkkeNullTall(rs.Fields("RestBel").Value), "Standard"))


                    rs.MoveNext()
                Loop
            End If
            Me.txtSumAmount.Text = VB6.Format(SumAmount, "Standard")
            Me.txtSumRemain.Text = VB6.Format(SumRemain, "Standard")
        End If

        '----
        Me.DV.ClearSelection()
        ' Leaves no cell selected after the reload, so no row is marked until the user toggles
        ' one.
        Me.DV.CurrentCell = Nothing

        If Me.cmdInvoiceExport.Visible Then
            ' Export is allowed only after an unpaid search in invoice mode with the third type
            ' selected; in the summary view optNotPayed is disabled, so the button is disabled
            ' too.
            Me.cmdInvoiceExport.Enabled = Me.optNotPayed.Checked AndAlso Me.optNotPayed.Enabled AndAlso Me.cboInvoice.SelectedIndex = 2
        End If

        Exit Sub
err_Renamed:
        MsgBox("frmUtskriftFakturor: cmdChoose_Click" & vbNewLine & Err.Number & " " & Err.Description, MsgBoxStyle.Exclamation)
    End Sub

    ''' <summary>
    ''' Creates a fresh arrGrid with one of two column layouts and binds it to DV, then sets widths,
    ''' alignment, hidden columns and read-only behaviour. Every piece of code that addresses grid
    ''' cells by index depends on these layouts, so adding or moving a column shifts all of those
    ''' indexes. Errors are reported and the grid may stay partly set up.
    ''' </summary>
    Private Sub IniSpread()

        Try
            ' Summary layout: column 0 holds the type label, columns 1 to 12 the months, column 13
            ' the per-row total, followed by two spare zero-width columns.
            If optShow(1).Checked = True Then
                arrGrid = New OPUS.Rome.Service.OPUSXarrayDB
                arrGrid.AppendColumn(" ", System.Type.GetType("System.String"), 200)
                arrGrid.AppendColumn(LoadResString(3472), System.Type.GetType("System.String"), 150)
                arrGrid.AppendColumn(LoadResString(3473), System.Type.GetType("System.String"), 150)
                arrGrid.AppendColumn(LoadResString(3474), System.Type.GetType("System.String"), 100)
                arrGrid.AppendColumn(LoadResString(3475), System.Type.GetType("System.String"), 100)
                arrGrid.AppendColumn(LoadResString(3476), System.Type.GetType("System.String"), 100)
                arrGrid.AppendColumn(LoadResString(3477), System.Type.GetType("System.String"), 100)
                arrGrid.AppendColumn(LoadResString(3478), System.Type.GetType("System.String"), 100)
                arrGrid.AppendColumn(LoadResString(3479), System.Type.GetType("System.String"), 100)
                arrGrid.AppendColumn(LoadResString(3480), System.Type.GetType("System.String"), 100)
                arrGrid.AppendColumn(LoadResString(3481), System.Type.GetType("System.String"), 100)
                arrGrid.AppendColumn(LoadResString(3482), System.Type.GetType("System.String"), 100)
                arrGrid.AppendColumn(LoadResString(3483), System.Type.GetType("System.String"), 100)
                arrGrid.AppendColumn(LoadResString(3484), System.Type.GetType("System.String"), 100)
                ' These two trailing columns take indexes 14 and 15.
                arrGrid.AppendColumn("Unknown1", System.Type.GetType("System.String"), 0)
                arrGrid.AppendColumn("Unknown2", System.Type.GetType("System.String"), 0)

                DirectCast(arrGrid.DataColumn(13), System.Data.DataColumn).ExtendedProperties("Visible") = False
                DirectCast(arrGrid.DataColumn(14), System.Data.DataColumn).ExtendedProperties("Visible") = False

            Else

                ' Invoice layout: seven visible data columns (0 to 6), eight zero-width holder
                ' columns (7 to 14), then the export date (15), the export notes (16) and the
                ' hidden status (17).
                arrGrid = New OPUS.Rome.Service.OPUSXarrayDB
                arrGrid.AppendColumn(LoadResString(4244), System.Type.GetType("System.String"), 65)
                arrGrid.AppendColumn(LoadResString(2108), System.Type.GetType("System.String"), 65)
                arrGrid.AppendColumn(LoadResString(3048), System.Type.GetType("System.String"), 150)
                arrGrid.AppendColumn(LoadResString(4424), System.Type.GetType("System.DateTime"), 75)
                arrGrid.AppendColumn(LoadResString(4245), System.Type.GetType("System.Decimal"), 75)
                arrGrid.AppendColumn(LoadResString(4351), System.Type.GetType("System.DateTime"), 75)
                arrGrid.AppendColumn(LoadResString(4428), System.Type.GetType("System.Decimal"), 75)

                arrGrid.AppendColumn("Unknown1", System.Type.GetType("System.String"), 0)
                arrGrid.AppendColumn("Unknown2", System.Type.GetType("System.String"), 0)
                arrGrid.AppendColumn("Unknown3", System.Type.GetType("System.String"), 0)
                arrGrid.AppendColumn("Unknown4", System.Type.GetType("System.String"), 0)
                arrGrid.AppendColumn("Unknown5", System.Type.GetType("System.String"), 0)
                arrGrid.AppendColumn("Unknown6", System.Type.GetType("System.String"), 0)

                arrGrid.AppendColumn("Unknown7", System.Type.GetType("System.String"), 0)
                arrGrid.AppendColumn("Unknown8", System.Type.GetType("System.String"), 0)
                DirectCast(arrGrid.DataColumn(7), System.Data.DataColumn).ExtendedProperties("Visible") = False
                DirectCast(arrGrid.DataColumn(8), System.Data.DataColumn).ExtendedProperties("Visible") = False
                DirectCast(arrGrid.DataColumn(9), System.Data.DataColumn).ExtendedProperties("Visible") = False
                DirectCast(arrGrid.DataColumn(10), System.Data.DataColumn).ExtendedProperties("Visible") = False
                DirectCast(arrGrid.DataColumn(11), System.Data.DataColumn).ExtendedProperties("Visible") = False
                DirectCast(arrGrid.DataColumn(12), System.Data.DataColumn).ExtendedProperties("Visible") = False
                DirectCast(arrGrid.DataColumn(13), System.Data.DataColumn).ExtendedProperties("Visible") = False
                DirectCast(arrGrid.DataColumn(14), System.Data.DataColumn).ExtendedProperties("Visible") = False

                ' Index 15 is typed as DateTime, which is why GetInvoicesForExport tests the cell
                ' value with TypeOf to find exported rows.
                arrGrid.AppendColumn(LoadResString(10057), System.Type.GetType("System.DateTime"), 75)

                arrGrid.AppendColumn(ProjectResources.frmUtskriftFakturor_colExportNotes, System.Type.GetType("System.String"), 115)
                arrGrid.AppendColumn("Status", System.Type.GetType("System.String"), 0)
            End If

            ' Binding the new table replaces DV's columns, so the width and visibility settings
            ' below must come after this line.
            Me.DV.DataSource = arrGrid.DataTable

            ' Autosizing is switched off so that the fixed widths set below are kept.
            Me.DV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

            If optShow(1).Checked = True Then
                Me.DV.Columns(0).DefaultCellStyle.BackColor = Color.LightGray
                Me.DV.Columns(0).Width = 125
                Me.DV.Columns(1).Width = 75
                Me.DV.Columns(2).Width = 75
                Me.DV.Columns(3).Width = 75
                Me.DV.Columns(4).Width = 75
                Me.DV.Columns(5).Width = 75
                Me.DV.Columns(6).Width = 75
                Me.DV.Columns(7).Width = 75
                Me.DV.Columns(8).Width = 75
                Me.DV.Columns(9).Width = 75
                Me.DV.Columns(10).Width = 75
                Me.DV.Columns(11).Width = 75
                Me.DV.Columns(12).Width = 75
                Me.DV.Columns(13).Width = 75
                Me.DV.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.DV.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.DV.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.DV.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.DV.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.DV.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.DV.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.DV.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.DV.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.DV.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.DV.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.DV.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.DV.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' Column 14 is the first spare column of the summary layout; in this view the
                ' horizontal scrollbar reaches the month columns.
                Me.DV.Columns(14).Visible = False
                Me.DV.ScrollBars = ScrollBars.Horizontal
            Else
                Me.DV.Columns(0).Width = 65
                Me.DV.Columns(1).Width = 65
                Me.DV.Columns(2).Width = 150
                Me.DV.Columns(3).Width = 75
                Me.DV.Columns(4).Width = 75
                Me.DV.Columns(5).Width = 75
                Me.DV.Columns(6).Width = 75
                Me.DV.Columns(7).Width = 75
                Me.DV.Columns(15).Width = 75
                Me.DV.Columns(16).Width = 115
                Me.DV.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.DV.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.DV.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.DV.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' Hidden invoice-layout columns still hold the values read back by index (7 ID, 8
                ' business actor, 14 patient, 17 status).
                Me.DV.Columns(7).Visible = False
                Me.DV.Columns(8).Visible = False
                Me.DV.Columns(9).Visible = False
                Me.DV.Columns(10).Visible = False
                Me.DV.Columns(11).Visible = False
                Me.DV.Columns(12).Visible = False
                Me.DV.Columns(13).Visible = False
                Me.DV.Columns(14).Visible = False
                Me.DV.Columns(17).Visible = False
                Me.DV.Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End If
            ' The grid is read-only and uses cell selection; row marking is done through
            ' background colour instead of row selection.
            Me.DV.ReadOnly = True
            Me.DV.RowHeadersVisible = False
            Me.DV.MultiSelect = True
            Me.DV.SelectionMode = DataGridViewSelectionMode.CellSelect
            Me.DV.AllowUserToAddRows = False
            Me.DV.AllowUserToDeleteRows = False
            Me.DV.AllowUserToResizeRows = False

        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmUtskriftFakturor, IniSpread")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the captions of the form, buttons, labels, frames, options and menu items from
    ''' resource strings. cmdPrint's caption is set again later by cmdChoose_Click depending on the
    ''' view mode.
    ''' </summary>
    Private Sub Translate()

        ' A failing caption assignment is skipped and the remaining captions are still set.
        On Error Resume Next

        Me.Text = LoadResString(6321)
        Me.cmdChoose.Text = LoadResString(5)
        Me.cmdPrint.Text = LoadResString(6328)
        Me.cmdPrintList.Text = LoadResString(6337)
        Me.cmdCancel.Text = LoadResString(4)

        Me.lblSumAmount.Text = LoadResString(35) & " " & LoadResString(4428)
        Me.lblSumRemain.Text = LoadResString(35) & " " & LoadResString(2110)

        Me.chkSSN.Text = LoadResString(6336)
        Me.chkHideExportedInvoices.Text = ProjectResources.frmUtskriftFakturor_HideExportedInvoices

        Me.fraShow.Text = LoadResString(89)
        Me.optShow(0).Text = LoadResString(6329)
        Me.optShow(1).Text = LoadResString(6330)

        Me.fraType.Text = LoadResString(33)
        Me.optNotPayed.Text = LoadResString(6326)
        Me.optPayed.Text = LoadResString(6327)

        Me.fraDate.Text = LoadResString(6325)
        Me.lblDate1.Text = LoadResString(7)
        Me.lblDate2.Text = LoadResString(8)
        Me.optDueDate(0).Text = LoadResString(3464)
        Me.optDueDate(1).Text = LoadResString(3465)

        Me.mnuSelectPatient.Text = LoadResString(2362)
        Me.mnuChangeDueDate.Text = LoadResString(2371)

    End Sub

    ''' <summary>
    ''' Gives column 2 whatever width of DV remains after columns 0, 1 and 3 to 9 are subtracted;
    ''' with a grid width of 900 and those nine columns at 75 each, column 2 gets 225.
    ''' </summary>
    Private Sub DVResize(ByVal print As Boolean)
        Me.DV.Columns(2).Width = Me.DV.Width - Me.DV.Columns(0).Width - Me.DV.Columns(1).Width - Me.DV.Columns(3).Width - Me.DV.Columns(4).Width - Me.DV.Columns(5).Width - Me.DV.Columns(6).Width - Me.DV.Columns(7).Width - Me.DV.Columns(8).Width - Me.DV.Columns(9).Width

    End Sub

    ''' <summary>
    ''' A left-button release after a drag over two or more cells toggles every row between the
    ''' first and last selected cell's rows. A right-button release in invoice mode records the row
    ''' under the pointer and opens the context menu when that row has a patient ID.
    ''' </summary>
    Private Sub DV_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DV.MouseUp

        On Error GoTo err_Renamed

        If e.Button = Windows.Forms.MouseButtons.Left Then
            If Me.DV.SelectedCells.Count >= 2 Then
                Dim row1 As Integer
                Dim row2 As Integer
                row1 = Me.DV.SelectedCells.Item(0).RowIndex
                ' SelectedCells is not ordered top to bottom, so the two row indexes are compared
                ' below and passed to SetSelected in ascending order.
                row2 = Me.DV.SelectedCells.Item(Me.DV.SelectedCells.Count - 1).RowIndex

                If row1 <= row2 Then
                    SetSelected(row1, row2)
                Else
                    SetSelected(row2, row1)
                End If

                ' The drag selection is cleared so that only the gray marking remains.
                Me.DV.ClearSelection()
            End If
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            ' The summary rows have no patient or invoice IDs, so the context menu is never
            ' offered in that view.
            If optShow(1).Checked = True Then
                Exit Sub
            End If
            ' HitTest returns -1 for points outside data rows, and the menu handlers treat that as
            ' "no row".
            Me._rightClickedRow = Me.DV.HitTest(e.X, e.Y).RowIndex

            If Me._rightClickedRow > -1 Then
                ' Column 14 is the hidden patient ID of the invoice layout; rows without one get
                ' no menu.
                Dim bID As Integer = CInt(IkkeNullTall(Me.DV.Rows(Me._rightClickedRow).Cells(14).Value))
                If bID > 0 Then
                    Me.mnuGrid.Show(Me.DV, New Point(e.X, e.Y))
                End If
            End If
        End If

        Exit Sub

err_Renamed:
        VisErr("FaktKvitt, DV_MouseUp")
        Err.Clear()

    End Sub

    ''' <summary>
    ''' Adds a journal line for invoiceID with the given text, using the current pubWID, the
    ''' invoice's rid and the active user's ID.
    ''' </summary>
    Private Sub NewLineInJournal(ByVal invoiceID As Integer, ByVal journalText As String, ByVal rid As Integer)

        Dim controller As New JournalController
        controller.InsertInvoiceJournalLine(invoiceID, journalText, pubWID, rid, _opusGlobal.ActiveUser.UserID)

    End Sub

    ''' <summary>
    ''' Opens the patient of the right-clicked row through PasVelg. It exits quietly when no row was
    ''' hit or the row has no positive patient ID in column 14.
    ''' </summary>
    Private Sub mnuSelectPatient_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSelectPatient.Click

        On Error GoTo err_Renamed

        If Me._rightClickedRow <= -1 Then
            Exit Sub
        End If

        Dim patientID As Integer = CInt(IkkeNullTall(Me.DV.Rows(Me._rightClickedRow).Cells(14).Value))
        If patientID <= 0 Then
            Exit Sub
        End If

        PasVelg(patientID, False)

        Exit Sub

err_Renamed:
        VisErr("frmUtskriftFakturor, mnuSelectPatient_Click")
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Maps an export format to the provider name shown in button captions and result messages;
    ''' unknown formats give an empty string, and callers then keep their default text.
    ''' </summary>
    Private Function GetExportProviderName(ByVal format As ExportFormatEnum) As String

        Dim providerName As String

        Select Case format
            Case BusinessLogic.Enums.ExportFormatEnum.SveaFinans
                providerName = "Svea"
            Case BusinessLogic.Enums.ExportFormatEnum.CREDICARE
                providerName = "Credicare"
            Case ExportFormatEnum.Payzmart
                providerName = "Payzmart"
            Case ExportFormatEnum.PayEx
                providerName = "PayEx"
            Case ExportFormatEnum.Rivr
                providerName = "Rivr"
            Case Else
                providerName = ""

        End Select

        Return providerName

    End Function

    ''' <summary>
    ''' Empties the export-note column of every row before a new export, so the notes left
    ''' afterwards belong only to that run.
    ''' </summary>
    Private Sub ClearExportNotes()

        For Each row As DataGridViewRow In Me.DV.Rows
            row.Cells(16).Value = ""
        Next

    End Sub

    ''' <summary>
    ''' Collects one InvoiceExportItem for each gray row that has an invoice ID in column 7, reading
    ''' the hidden columns by index (8 business actor, 14 patient, 15 export date, 17 status) and
    ''' the visible remaining amount and due date. The GridRowIndex stored in each item is later
    ''' used to write results back into the same row.
    ''' </summary>
    Private Function GetInvoicesForExport() As List(Of Rome.Service.InvoiceExportItem)

        Dim invoices As List(Of Rome.Service.InvoiceExportItem) = New List(Of Rome.Service.InvoiceExportItem)()

        For Each row As DataGridViewRow In Me.DV.Rows

            ' Rows are chosen only by their gray background, which is set by SetSelected.
            If IkkeNull(row.Cells(7).Value) <> "" AndAlso row.DefaultCellStyle.BackColor = Color.Gray Then

                Dim id As Integer = CInt(row.Cells(7).Value)
                Dim actorId As Integer = CInt(IkkeNullTall(row.Cells(8).Value))
                Dim patientId As Integer = CInt(IkkeNullTall(row.Cells(14).Value))

                ' Only a real DateTime counts as exported; an empty cell (DBNull) gives Nothing,
                ' and ValidateExport treats that as not exported.
                Dim exportDate As DateTime? = If(TypeOf row.Cells(15).Value Is DateTime, CType(row.Cells(15).Value, DateTime?), Nothing)
                Dim remainingAmount As Double = CDbl(IkkeNullTall(row.Cells(4).Value))
                Dim purreStatus As Short = CShort(IkkeNullTall(row.Cells(17).Value))
                ' CDate on the due date cell throws if the cell is empty; there is no handler on
                ' the export path to catch it.
                Dim dueDate As DateTime = CDate(row.Cells(5).Value)

                invoices.Add(New Rome.Service.InvoiceExportItem(id, actorId, patientId, row.Index, exportDate, remainingAmount, purreStatus, dueDate))
            End If
        Next

        Return invoices

    End Function

    ''' <summary>
    ''' Returns the business actor IDs that occur among the invoices and whose row in the business
    ''' list has UseOCR false, passed through IkkeNullBool. Each ID appears at most once, because
    ''' the invoice IDs are made distinct first and each business row is visited once.
    ''' </summary>
    Private Function GetBusinessWithoutOCR(ByVal invoices As List(Of Rome.Service.InvoiceExportItem), ByVal business As DataSet) As List(Of Integer)

        Dim businessIds As List(Of Integer) = (From i In invoices Select i.BusinessActorId).Distinct().ToList()
        Dim businessWithoutOCR As List(Of Integer) = New List(Of Integer)()

        For Each row As DataRow In business.Tables(0).Rows
            ' Businesses that are not in the current selection are skipped, even when they lack
            ' OCR.
            If (Not DataKonv.IkkeNullBool(row("UseOCR"))) AndAlso businessIds.Contains(CInt(row("ActorID"))) Then
                businessWithoutOCR.Add(CInt(row("ActorID")))
            End If
        Next

        Return businessWithoutOCR

    End Function

    ''' <summary>
    ''' A remaining amount of exactly 0 yields the already-paid note, a negative one the
    ''' negative-amount note, and any positive amount an empty string.
    ''' </summary>
    Private Function ValidateAmount(ByVal invoice As Rome.Service.InvoiceExportItem) As String

        If invoice.RemainingAmount = 0 Then Return ProjectResources.frmUtskriftFakturor_AlreadyPaid
        If invoice.RemainingAmount < 0 Then Return ProjectResources.frmUtskriftFakturor_NegativeAmount

        Return ""

    End Function

    ''' <summary>
    ''' Any export date on the item, including one written during this session, blocks a second
    ''' export.
    ''' </summary>
    Private Function ValidateExport(ByVal invoice As Rome.Service.InvoiceExportItem) As String

        If invoice.ExportDate.HasValue Then Return ProjectResources.frmUtskriftFakturor_AlreadyExported

        Return ""

    End Function

    ''' <summary>
    ''' Accepts due dates from today up to 14 days ahead inclusive; with today T, T+14 passes, T+15
    ''' yields the "more than 14 days" note and T-1 the passed note. Only the date part of the
    ''' current time is compared.
    ''' </summary>
    Private Function ValidateDueDate(ByVal invoice As Rome.Service.InvoiceExportItem) As String

        'due date can not be more than x days from now
        Dim days As Integer = 14

        If invoice.DueDate < DateTime.Now.Date Then Return ProjectResources.frmUtskriftFakturor_DueDateHasPassed
        If invoice.DueDate > DateTime.Now.Date.AddDays(days) Then Return String.Format(ProjectResources.frmUtskriftFakturor_DueDateMoreThanXDays, days)

        Return ""

    End Function

    ''' <summary>
    ''' When the invoice's business has no OCR, returns the formatted note with that business's
    ''' CompanyName from the same data set; the name is Nothing if no row matches.
    ''' </summary>
    Private Function ValidateBusiness(ByVal businessActorId As Integer, ByVal businessWithoutOCR As List(Of Integer), ByVal business As DataSet) As String

        If businessWithoutOCR.Contains(businessActorId) Then
            Dim businessName As String = (From r In business.Tables(0) Where CInt(r("ActorID")) = businessActorId Select companyName = r("CompanyName").ToString()).FirstOrDefault()
            Return String.Format(ProjectResources.frmUtskriftFakturor_BusinessWithoutOCR, businessName)
        End If

        Return ""

    End Function

    ''' <summary>
    ''' Today's date plus the export controller's DueDays, as a short date string; it is written
    ''' into the due date cell after a successful export.
    ''' </summary>
    Private Function GetSveaDueDate() As String

        Dim svea As Object = New SveaFinansController
        Dim dueDate As Date = Date.Now.AddDays(svea.DueDays)

        Return dueDate.ToShortDateString()

    End Function


    ''' <summary>
    ''' Changes the due date of the right-clicked invoice through the Balanse dialog, unless its
    ''' PurreStatus is 3 or 4. When the dialog is not cancelled it saves the new date, recomputes
    ''' NestePurring from it for statuses 0, 1 and 2, writes a journal line and updates the grid
    ''' cell. On error any pending edit is cancelled and the recordset is closed.
    ''' </summary>
    Public Sub mnuChangeDueDate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuChangeDueDate.Click

        On Error GoTo err_Renamed

        If Me._rightClickedRow < 0 Then
            Exit Sub
        End If

        ' Column 7 is the hidden invoice ID; rows without a positive ID are ignored.
        Dim bID As Integer = CInt(IkkeNullTall(Me.DV.Rows(Me._rightClickedRow).Cells(7).Value))


        If bID <= 0 Then
            Exit Sub
        End If

        ' The dialog starts from the due date shown in the row.
        dtmForFall = DV.Rows(Me._rightClickedRow).Cells(5).Value
        bCancel = False

        Dim op As Object = New ADODB.Recordset
        ' CursorType 3 and LockType 3 are the ADO static cursor and optimistic lock, which allow
        ' the field edits and the Update below.
        op.Open("SELECT PurreStatus, Forfall, NestePurring, RID FROM Betaling WHERE ID = " & bID, AdoCon, 3, 3)
        If Not op.EOF Then
            If IkkeNullTall(op.Fields("PurreStatus").Value) = 3 Then
                UserMessage.ShowWarning(Me, LoadResString("FaktBet_ChangeDueDateStatus3"))
            ElseIf IkkeNullTall(op.Fields("PurreStatus").Value) = 4 Then
                UserMessage.ShowWarning(Me, LoadResString("FaktBet_ChangeDueDateStatus4"))
            Else
                ' The dialog receives this form and the preset date; this method reads dtmForFall
                ' and bCancel only after ShowDialog returns.
                Balanse.DefInstance.frmInngGiro2 = Me
                Balanse.DefInstance.LoadType = 5
                Balanse.DefInstance.dtmDate = dtmForFall
                Balanse.DefInstance.ShowDialog()
                If bCancel = False Then
                    ' The old due date is kept so that the journal line can show both the old and
                    ' the new date.
                    Dim gDate As Date = op.Fields("Forfall").Value
                    op.Fields("Forfall").Value = dtmForFall
                    Dim dtmNP As Date
                    ' Status 0: the next reminder falls DgForfallTilPurr1 days after the new due
                    ' date; with a due date D and a value of 10 that is D+10.
                    If IkkeNullTall(op.Fields("PurreStatus").Value) = 0 Then
                        dtmNP = DateAdd(DateInterval.Day, objWkr.DgForfallTilPurr1, op.Fields("Forfall").Value)
                        op.Fields("NestePurring").Value = dtmNP
                    ElseIf op.Fields("PurreStatus").Value = 1 Then
                        ' Status 1 adds DgForfallTilPurr1, DgPurr1TilPurr2 and DaysReminder; with
                        ' 10, 14 and 7 the next reminder falls 31 days after the new due date.
                        dtmNP = DateAdd(DateInterval.Day, objWkr.DgForfallTilPurr1 + objWkr.DgPurr1TilPurr2 + objWkr.DaysReminder, op.Fields("Forfall").Value)
                        op.Fields("NestePurring").Value = dtmNP
                    ElseIf op.Fields("PurreStatus").Value = 2 Then 'speciellt...
                        ' Status 2 adds DgForfallTilPurr1, DgPurr1TilPurr2 and a fixed 28 days.
                        ' Any other status leaves NestePurring unchanged.
                        dtmNP = DateAdd(DateInterval.Day, objWkr.DgForfallTilPurr1 + objWkr.DgPurr1TilPurr2 + 28, op.Fields("Forfall").Value)
                        op.Fields("NestePurring").Value = dtmNP
                    End If

                    ' Due date and reminder date are saved in one update, before the journal line
                    ' is written.
                    op.Update()
                    ' The journal text holds the old date, the new date and the row's number text
                    ' from column 0.
                    Dim sString As String = LoadResString(4446) & " " & LoadResString(3651) & " " & gDate & " " & LoadResString(3652) & " " & dtmForFall & " , " & LoadResString(4423) & " " & Me.DV.Rows(_rightClickedRow).Cells(0).Value.ToString
                    NewLineInJournal(bID, sString, CInt(IkkeNullTall(op.Fields("RID").Value)))

                    ' Only the due date cell is refreshed; other columns keep their values until
                    ' the next search.
                    Me.DV.Rows(_rightClickedRow).Cells(5).Value = dtmForFall.ToShortDateString
                End If
            End If
        End If
        op.Close()
        op = Nothing
        Exit Sub

err_Renamed:
        ErrMod.VisErr("frmUtskriftFakturor, mEndreForfall_Click")
        Err.Clear()
        If Not op Is Nothing AndAlso op.State = 1 Then
            ' An EditMode other than 0 means an edit is pending, and it is cancelled before
            ' closing so that no half-changed row is kept.
            If op.EditMode <> 0 Then op.CancelUpdate()
            op.Close()
        End If
        op = Nothing


    End Sub

    ''' <summary>
    ''' Opening the menu item runs the same due-date change as clicking it.
    ''' </summary>
    Public Sub mnuChangeDueDate_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuChangeDueDate.Popup
        mnuChangeDueDate_Click(eventSender, eventArgs)

    End Sub
    ''' <summary>
    ''' Prints every gray row that has an invoice ID, one invoice at a time, choosing the print
    ''' routine from the language setting and the selected invoice type. Nothing is printed in the
    ''' summary view. The first error stops the loop, so rows after a failing one are not printed.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click

        Dim bSSN As Boolean
        Dim bPgBg As Boolean
        Dim bLev, bShowAmount, bCopy, bPrintFaktura As Boolean
        Dim djdn As Short
        Dim PaymentType As EnumPaymentType

        On Error GoTo err_Renamed

        If optShow(1).Checked = True Then Exit Sub

        For djdn = 0 To Me.DV.RowCount - 1
            ' The same selection rule as for export: a non-empty invoice ID in column 7 and a gray
            ' background.
            If IkkeNull(Me.DV.Rows(djdn).Cells(7).Value) <> "" And Me.DV.Rows(djdn).DefaultCellStyle.BackColor = Color.Gray Then

                ' prnFaktId is set before each branch; several of the print calls below take no
                ' invoice argument and print whatever it holds.
                prnFaktId = CInt(Me.DV.Rows(djdn).Cells(7).Value)

                Select Case OpusLang
                    Case EnumOpusLang.NO
                        ' The SSN flag is set only when column 1 has a positive numeric value and
                        ' the SSN checkbox is checked.
                        bSSN = CBool(IIf(Val(Me.DV.Rows(djdn).Cells(1).Value) > 0 And Me.chkSSN.CheckState = 1, True, False))
                        ' In this language branch the second and third invoice types print
                        ' nothing; the first type uses one of two flag sets chosen by
                        ' objWkr.UtsPG.
                        Select Case Me.cboInvoice.SelectedIndex
                            Case 1, 2
                            Case Else
                                If objWkr.UtsPG = True Then
                                    bPgBg = True
                                    bLev = False
                                    bShowAmount = False
                                    bCopy = False
                                    bPrintFaktura = False
                                    PrintSFaktura(bPgBg, bLev, bSSN, bShowAmount, bCopy, bPrintFaktura)
                                Else
                                    bPrintFaktura = True
                                    bCopy = False
                                    bShowAmount = True
                                    bLev = False
                                    bPgBg = False
                                    PrintSFaktura(bPrintFaktura, bCopy, bSSN, bShowAmount, bLev, bPgBg)
                                End If
                        End Select
                    ' The same routine is used for both invoice kinds, with mode 3 for the second
                    ' and third types and mode 1 for the first.
                    Case EnumOpusLang.SE
                        Select Case Me.cboInvoice.SelectedIndex
                            Case 1, 2
                                PrintDFaktura(prnFaktId, 3, "", Nothing, Nothing, 0, False, Nothing)
                            Case Else
                                PrintDFaktura(prnFaktId, 1, "", Nothing, Nothing, 0, False, Nothing)
                        End Select
                    Case EnumOpusLang.us
                        Select Case Me.cboInvoice.SelectedIndex
                            Case 1, 2
                                PaymentType = EnumPaymentType.opEnumOther
                                PrintInvoice(prnFaktId, 3, PaymentType, Nothing, 0, Nothing)
                            Case Else
                                PaymentType = EnumPaymentType.opEnumOther
                                PrintInvoice(prnFaktId, 1, PaymentType, Nothing, 0, Nothing)
                        End Select
                    Case EnumOpusLang.FR
                        Select Case Me.cboInvoice.SelectedIndex
                            Case 1, 2
                                PrintKwtPartialInvoice(1)
                            Case Else
                                PrintKwtInvoice()
                        End Select
                    Case EnumOpusLang.DK, EnumOpusLang.fi
                        Select Case Me.cboInvoice.SelectedIndex
                            Case 1, 2
                                PrintKwtPartialInvoice(1)
                            Case Else
                                PrintKwtInvoice()
                        End Select
                    ' Any other language passes the hidden patient ID from column 14 instead of
                    ' relying only on prnFaktId.
                    Case Else
                        Select Case Me.cboInvoice.SelectedIndex
                            Case 1, 2
                                PrintDelFaktura(1, Me.DV.Rows(djdn).Cells(14).Value, False)
                            Case Else
                                PrintFaktura(Me.DV.Rows(djdn).Cells(14).Value, False)
                        End Select
                End Select
            End If
        Next

        Exit Sub

err_Renamed:
        MsgBox("frmUtskriftFakturor: cmdPrint_Click" & vbNewLine & Err.Number & " " & Err.Description, MsgBoxStyle.Exclamation)

    End Sub



    ''' <summary>
    ''' Validates and exports each selected invoice separately, so one failure does not stop the
    ''' others. Rejected or failed rows get their reason in the notes column, and exported rows get
    ''' today's date as export date, the new due date and an SMS notification. A closing message
    ''' reports how many invoices were exported.
    ''' </summary>
    Private Sub ExportToSvea(ByVal invoices As List(Of Rome.Service.InvoiceExportItem))

        ' The business list is fetched once per export run and shared by the OCR check and the
        ' business-name lookup for every invoice.
        Dim business As DataSet = _opusGlobal.MainWebService.GetBusinessList()
        Dim businessWithoutOCR As List(Of Integer) = GetBusinessWithoutOCR(invoices, business)
        Dim exported As Integer = 0

        For Each invoice As Rome.Service.InvoiceExportItem In invoices

            ' An empty note means the invoice passed every check.
            Dim validationNote As String = GetValidationNote(invoice, businessWithoutOCR, business)

            If Not String.IsNullOrWhiteSpace(validationNote) Then
                DV.Rows(invoice.GridRowIndex).Cells(16).Value = validationNote
            Else
                Dim errorMessage As String = ""
                ' One-element ID list: each invoice gets its own export call and its own returned
                ' batch GUID.
                Dim exportGuid As Guid = InvoiceExport.ExportInvoices(ExportFormatEnum.SveaFinans, "", _opusGlobal.ActiveUser.UserID, CType(invoice.Status, InvoiceStatusEnum), New List(Of Integer) From {invoice.InvoiceId}, errorMessage)

                ' An empty GUID means the export failed, and the message filled in by
                ' ExportInvoices is shown in the notes column.
                If exportGuid = New Guid() Then
                    DV.Rows(invoice.GridRowIndex).Cells(16).Value = errorMessage
                Else
                    ' Updating the export date cell makes GetInvoicesForExport see the row as
                    ' exported on the next run within this session.
                    DV.Rows(invoice.GridRowIndex).Cells(15).Value = DateTime.Now.ToShortDateString()
                    DV.Rows(invoice.GridRowIndex).Cells(5).Value = GetSveaDueDate()

                    ' Send notification
                    Dim notificator As New PaymentLinkNotitication()
                    ' The notification is sent only after a successful export and uses that
                    ' export's GUID.
                    notificator.SMSNotification(ExportFormatEnum.SveaFinans, exportGuid, _opusGlobal.ActiveEmployee.ActorID, invoice.BusinessActorId)

                    exported += 1
                End If
            End If
        Next

        ' With zero exported invoices, including the case where every row failed validation, the
        ' no-invoices warning is shown instead of a count.
        If exported > 0 Then
            UserMessage.ShowInformation(String.Format(ProjectResources.frmUtskriftFakturor_NumberExportedInvoices, exported, GetExportProviderName(ExportFormatEnum.SveaFinans)))
        Else
            UserMessage.ShowWarning(ProjectResources.frmUtskriftFakturor_NoInvoicesExported)
        End If

    End Sub
    ''' <summary>
    ''' Checks the mobile number only for customers whose ActorType is PATIENT; any other actor type
    ''' passes with an empty note.
    ''' </summary>
    Private Function ValidatePatientMobile(ByVal invoice As Rome.Service.InvoiceExportItem) As String

        ' Rows(0) assumes the customer lookup for ActorId returns at least one row.
        Dim customer As DataRow = _opusGlobal.MainWebService.GetCustomerByID(invoice.ActorId).Tables(0).Rows(0)

        If CInt(customer("ActorType")) = ActorTypeEnum.PATIENT Then
            Dim mobile As String = customer("Mobile").ToString()
            Dim validationMessage As String = ""

            ' The SMS check uses the invoice's business actor and fills validationMessage when it
            ' rejects the number.
            If Not New SMS(invoice.BusinessActorId).CheckMobile(mobile, validationMessage) Then Return validationMessage
        End If

        Return ""

    End Function
    ''' <summary>
    ''' Delegates to the module-level ValidateInvoiceData for the fixed export format and returns
    ''' whatever message that call leaves in validationMessage.
    ''' </summary>
    Private Function ValidateInvoiceData(ByVal invoice As Rome.Service.InvoiceExportItem) As String

        Dim validationMessage As String = ""
        modFaktura.ValidateInvoiceData(invoice.ActorId, ExportFormatEnum.SveaFinans, invoice.BusinessActorId, validationMessage)
        Return validationMessage

    End Function
    ''' <summary>
    ''' Entry point for export: refuses when the last search was not an invoice search or no gray
    ''' rows are found, then disables the button and shows the wait cursor while notes are cleared
    ''' and the invoices are exported.
    ''' </summary>
    Private Sub cmdInvoiceExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInvoiceExport.Click

        ' _canExportInvoice is False before any search and after a summary search.
        If Not Me._canExportInvoice Then
            UserMessage.ShowWarning(ProjectResources.frmUtskriftFakturor_NoInvoiceToExport)
            Exit Sub
        End If

        Dim invoices As List(Of Rome.Service.InvoiceExportItem) = GetInvoicesForExport()

        If invoices.Count = 0 Then
            UserMessage.ShowWarning(ProjectResources.frmUtskriftFakturor_NoInvoiceToExport)
            Exit Sub
        End If

        ' The button is disabled during the run so the same selection cannot be exported twice at
        ' once.
        Me.cmdInvoiceExport.Enabled = False

        Dim oldCursor As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor

        ' Notes are cleared first so that every note visible afterwards comes from this run.
        ClearExportNotes()
        ExportToSvea(invoices)

        Me.Cursor = oldCursor
        Me.cmdInvoiceExport.Enabled = True

    End Sub

    ''' <summary>
    ''' Builds the note for one invoice, where an empty result means it may be exported. An
    ''' export-date note replaces an amount note, and the due date, OCR, mobile and invoice data
    ''' checks run only when both of those are empty. The four later results are joined with single
    ''' spaces, empty ones included; for example "", "X", "", "Y" become "X  Y" after trimming.
    ''' </summary>
    Private Function GetValidationNote(ByVal invoice As Rome.Service.InvoiceExportItem, ByVal businessWithoutOCR As List(Of Integer), ByVal business As DataSet) As String

        '   if wrong amount (<= 0 or > rem.amount)-> X
        '   if mobile validation fails -> X
        '   if invoice data validation fails -> X
        '   if already exported -> X
        '   return important notes, if any

        Dim validationMessages As List(Of String) = New List(Of String)()

        ' A zero or negative remaining amount is recorded here, but it may be replaced by the
        ' already-exported note below.
        Dim amountValidationMessage As String = ValidateAmount(invoice).Trim()
        If Not String.IsNullOrWhiteSpace(amountValidationMessage) Then
            validationMessages.Add(amountValidationMessage)
        End If

        Dim exportValidationMessage As String = ValidateExport(invoice).Trim()
        If Not String.IsNullOrWhiteSpace(exportValidationMessage) Then
            ' Clearing before adding leaves only the already-exported note, even when the amount
            ' was also invalid.
            validationMessages.Clear()
            validationMessages.Add(exportValidationMessage)
        End If

        ' All four remaining checks run together, including the web service calls for the
        ' customer, so one failing check does not skip the others.
        If String.IsNullOrWhiteSpace(amountValidationMessage + exportValidationMessage) Then
            validationMessages.AddRange({ValidateDueDate(invoice).Trim(), ValidateBusiness(invoice.BusinessActorId, businessWithoutOCR, business).Trim(), ValidatePatientMobile(invoice).Trim(), ValidateInvoiceData(invoice).Trim()})
        End If

        ' The outer Trim removes the leading or trailing spaces left by empty check results.
        Return String.Join(" ", validationMessages).Trim()

    End Function

End Class
