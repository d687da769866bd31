' Builds a read-only overview in which Journal rows for a date range and a chosen scope are
' totalled into one grid row per patient or per day. HentDataNavn walks the recordset and passes
' each record with code 2000, 2100, 2200 or 2300 to Inbet. Inbet pulls linked amounts through
' GetValFromBet and GetValFromAnnenBet and splits them by patient group in GetPayedGroups. Running
' totals sit in form fields; FillArr writes them into arrGrid and ClearVar resets them each time
' the grouping key changes. SetUltraGridOverview then binds, captions and sums the grid. Printing
' needs myDS, which only VelgPB_Click fills.
#Region "Imports"

Imports System.Data.SqlClient

Imports OPUS.BusinessLogic
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

#End Region

''' <summary>
''' Rows appear only after a permission check and a password prompt in HentData. The export, print
''' and double-click code all read the grid, arrGrid or myDS as those calls leave them.
''' </summary>
Friend Class frmOmsetn2
	Inherits OPUS.UI.General.frmBase
	
    ''' <summary>
    ''' Two-dimensional row store behind the grid. ReDim(0,0,0,20) in HentData gives it 21 columns
    ''' addressed by GridCons, and AppendRows adds one row per group. Its DataTable property becomes
    ''' the grid's DataSource, so the grid shows exactly the strings written into it.
    ''' </summary>
    Dim arrGrid As New OPUS.Rome.Service.OPUSXarrayDB

	''' <summary>
	''' The per-row accumulators begin here and run through dInnbABCEPas. HentDataNavn and Inbet add
	''' into them record by record, FillArr copies the non-zero ones into the current arrGrid row,
	''' and ClearVar zeroes them all before the next group starts. At any moment they hold the
	''' totals of a single grid row.
	''' </summary>
	Private dTeknABCEPas As Double
	'Neste 8:
	Private dInnbFPas As Double
	
	Dim dPost As Double
	Dim dKontant As Double
	Dim dKort As Double
	Dim dBank As Double
	Dim dTeknFPas As Double
	Dim dTotFin As Double
	Dim dTotTekn As Double
	Dim dInnbTot As Double
	'
	Private dTeknDPas As Double
	Private dInnbDPas As Double
	'
	Private dTeknGPas As Double
	Private dInnbGPas As Double
	'
	Dim dSalg As Double
	Dim dTotmod As Double
	Private dInnbABCEPas As Double

    ''' <summary>
    ''' Declared WithEvents so that p_PrintPage is attached to whichever document PrintUltraGrid
    ''' assigns. Assigning a new instance moves the handler to that instance.
    ''' </summary>
    Private WithEvents p As Drawing.Printing.PrintDocument
    Private pageHeader1 As String
    Private pageHeader2 As String
    Private pageHeader3 As String
    Private middleHeader As String
    Private addedRowsToPage As New List(Of Infragistics.Win.UltraWinGrid.UltraGridRow)
    Private printing As Boolean = False
    ''' <summary>
    ''' Column layout for the printed report. SetPrintFormat clears and rebuilds it on every print.
    ''' </summary>
    Private rowStyles As New List(Of OPUS.Main.RowStyle)
    ''' <summary>
    ''' Holds the grid's current table for the report. VelgPB_Click is the only code that adds a
    ''' table, and btnPrint_Click refuses to print while the DataSet holds no table or no rows.
    ''' </summary>
    Private myDS As New System.Data.DataSet

    ''' <summary>
    ''' Column indexes shared by arrGrid, the bound grid, the summaries and the export and print
    ''' code. Those last two use the bare numbers 0 to 20 instead of these names. Columns 0 to 3
    ''' hold keys and text, and columns 4 to 20 hold amounts.
    ''' </summary>
    Private enum GridCons
        cPasID = 0 'Skjult
        cDato = 1
        cPasNr = 2
        cNavn = 3
        cKontant = 4
        cKort = 5
        cPost = 6
        cBank = 7
        cInnbTot = 8
        cInnbFPas = 9
        cInnbDPas = 10
        cInnbGPas = 11
        cInnbABCEPas = 12
        cTeknFPas = 13
        cTeknDPas = 14
        cTeknGPas = 15
        cTeknABCEPas = 16
        cSalg = 17
        cTotmod = 18
        cTotTekn = 19
        cTotFin = 20
        ''' <summary>
        ''' Equal to cTotFin, the last index, rather than a separate column. The grid has 21
        ''' columns, numbered 0 through 20.
        ''' </summary>
        cCol = 20
    End Enum

    ''' <summary>
    ''' Sort comparer for the patient-number column, whose cells hold text. Numbers sort by value:
    ''' '9' comes before '10' here, whereas a plain text sort would put '10' first.
    ''' </summary>
    Private Class PatientIdComparer

        Implements IComparer

        ''' <summary>
        ''' Each argument is expected to be a grid cell whose Value converts to Integer. The
        ''' conversion happens through implicit late-bound assignment from the cell value.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Try
                Dim xu As Infragistics.Win.UltraWinGrid.UltraGridCell = x
                Dim yu As Infragistics.Win.UltraWinGrid.UltraGridCell = y
                Dim xi As Integer = xu.Value
                Dim yi As Integer = yu.Value

                If xi > yi Then
                    Return 1
                ElseIf xi < yi Then
                    Return -1
                Else
                    Return 0
                End If
            Catch ex As Exception
                ' Any failure, such as a blank or non-numeric cell or an argument that is not a
                ' cell, reports x as smaller than y, whatever y holds.
                Return -1
            End Try
        End Function

    End Class

    ''' <summary>
    ''' Daily mode hides the name column in SetUltraGridOverview. So while daily mode is on, the
    ''' name checkbox is cleared and locked. Turning daily mode off only re-enables it, and it stays
    ''' unchecked.
    ''' </summary>
    Private Sub chkVisDag_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkVisDag.CheckStateChanged
        If Me.chkVisDag.CheckState = CheckState.Checked Then
            chkVisNavn.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkVisNavn.Enabled = False
        Else
            chkVisNavn.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Sizes the form to the MDI parent, localizes it, wires permission tracking, prepares the grid
    ''' and loads data at once when the user may run the report. An error anywhere in this sequence
    ''' is shown through ErrMod.VisErr, and the remaining setup steps are skipped.
    ''' </summary>
    Private Sub Omsetn2_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrorHandler
        Dim hasAccessUpdate As Boolean
        Dim hasAccessView As Boolean
        Dim connectedToActiveUser As Boolean
		
		' Only a normal-state MDI child is resized. It is pinned to the top-left corner and given
		' the parent's client width less 5 and client height less 102.
		If Me.WindowState = FormWindowState.Normal Then
			If Me.IsMdiChild Then
				Me.Left = 0
				Me.Top = 0
				Me.Width = Me.MdiParent.ClientSize.Width - 5
				Me.Height = Me.MdiParent.ClientSize.Height - 102
			End If
		End If
		' Translate must run before InitUltraGridView, because that method copies the form caption
		' Translate sets into the grid caption.
		Call Translate()

        ' Subscribes to an event on a global singleton. The matching RemoveHandler in
        ' Omsetn2_FormClosed stops the singleton from calling into the form after it has closed.
        AddHandler OPUS.Global.OpusGlobal.Instance().ActiveEmployeeChanged, AddressOf ActiveEmployeeChanged
        Call SetPermissions()

        Call InitDataGridView()
        Call InitUltraGridView()

        ' Same rule as SetPermissions: Admin access on a business connected to the active user, or
        ' SystemSetup access on its own, allows the initial load.
        connectedToActiveUser = OPUS.Global.OPUSPermission.IsActiveBusinessConnectedToActiveUser
        hasAccessUpdate = PermissionProvider.HasAccess(OPUS.Global.OpusGlobal.Instance().Permission, OPUS.Main.Entity.Section, OPUS.Main.Permission.Admin)
        hasAccessView = PermissionProvider.HasAccess(OPUS.Global.OpusGlobal.Instance().Permission, OPUS.Main.Entity.Section, OPUS.Main.Permission.SystemSetup)

        If (hasAccessUpdate And connectedToActiveUser) Or hasAccessView Then
            Call HentData()
        End If
        Me.btnPrint.Enabled = True
        Me.btnExcel.Enabled = True

        ' The clinic label and selector stay hidden, although SetcboKlinikk still fills the
        ' selector.
        Me.lblKlinikk.Visible = False
        Me.cboKlinikk.Visible = False
        Call SetcboKlinikk()
        Exit Sub

ErrorHandler:
        Call ErrMod.VisErr("Omsetn2, Form_Load")
        Err.Clear()
    End Sub
	''' <summary>
	''' Enables and unlocks VelgPB only when the user has Admin access and the active business is
	''' connected to that user, or has SystemSetup access. Otherwise the refresh button is disabled
	''' and locked. Runs on load and on every ActiveEmployeeChanged event.
	''' </summary>
	Private Sub SetPermissions()
        Dim hasAccessUpdate As Boolean
        Dim hasAccessView As Boolean
        Dim connectedToActiveUser As Boolean

        connectedToActiveUser = OPUS.Global.OPUSPermission.IsActiveBusinessConnectedToActiveUser
        hasAccessUpdate = PermissionProvider.HasAccess(OPUS.Global.OpusGlobal.Instance().Permission, OPUS.Main.Entity.Section, OPUS.Main.Permission.Admin)
        hasAccessView = PermissionProvider.HasAccess(OPUS.Global.OpusGlobal.Instance().Permission, OPUS.Main.Entity.Section, OPUS.Main.Permission.SystemSetup)

        If (hasAccessUpdate And connectedToActiveUser) Or hasAccessView Then
            VelgPB.Enabled = True
            'New UI
            VelgPB.Locked = False
        Else
            VelgPB.Enabled = False
            'New UI
            VelgPB.Locked = True
        End If
	End Sub
	
	Private Sub Omsetn2_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		On Error Resume Next
		Dim GRIDTOP As Single
		
		If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub
	End Sub

    ''' <summary>
    ''' Undoes the AddHandler made in Omsetn2_Load. On Error Resume Next keeps a failure here from
    ''' interrupting the close.
    ''' </summary>
    Private Sub Omsetn2_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        On Error Resume Next
        RemoveHandler OPUS.Global.OpusGlobal.Instance().ActiveEmployeeChanged, AddressOf ActiveEmployeeChanged
    End Sub

    ''' <summary>
    ''' Entry point for a refresh. It picks the password level from the scope buttons, asks for the
    ''' password, clears arrGrid and runs HentDataNavn in per-patient or per-day mode. If the
    ''' password is refused, the grid and myDS are left exactly as they were.
    ''' </summary>
    Private Sub HentData()
        On Error GoTo ErrorHandler
        Dim iCol As Integer
        Dim lRow As Integer
        Dim iType As Short
        Dim dSum As Double
        Dim iCurrEmp As UpgradeSupport.OPUS_PW_Type


        'Containers må også passordsjekkes (spesielt når de kan være flere containere i "Businesen" totalt...
        If EgetOpt.Checked Then
            ' EgetOpt asks for the company-worker password. FellesOpt and every other scope,
            ' including KlinikkOpt, ask for the company password.
            iCurrEmp = UpgradeSupport.OPUS_PW_Type.cPW_CompanyWorker
        ElseIf FellesOpt.Checked Then
            iCurrEmp = UpgradeSupport.OPUS_PW_Type.cPW_Company
        Else
            iCurrEmp = UpgradeSupport.OPUS_PW_Type.cPW_Company
        End If

        'Need check pw??
        If 1 Then
            ' UpgradeSupport.CheckPassword decides whether to continue. A False result stops the
            ' refresh before arrGrid is touched.
            If Not UpgradeSupport.CheckPassword(iCurrEmp, -1, "-1", -1, "-1") Then
                Exit Sub
            End If
        End If


        Me.Cursor = Cursors.WaitCursor
        ' Shrinks arrGrid to one row of 21 columns (indexes 0 to 20, matching GridCons) before
        ' Clear empties it. A second refresh therefore starts from nothing instead of appending to
        ' the rows of the previous run.
        arrGrid.ReDim(0, 0, 0, 20) 'Nullstill (om tatt flere runder
        arrGrid.Clear()
        'UPGRADE_WARNING: DoEvents has been upgraded to allow for processing of other events. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="global_DoEvents"'
        System.Windows.Forms.Application.DoEvents()
        ' CheckState 1 is Checked. Daily mode passes iType 2 and groups rows by date; otherwise
        ' iType 1 groups them by patient.
        If chkVisDag.CheckState = 1 Then
            iType = 2
            Call HentDataNavn((iType))
        Else
            iType = 1
            Call HentDataNavn((iType))
        End If
        'Riktig antall kolonner...
        For iCol = 4 To 20 'Pga utvidels...
        Next
        For iCol = 4 To 20
            dSum = 0
            For lRow = 0 To arrGrid.Count - 1
                If Not IsNothing(arrGrid.Item(lRow, iCol)) Then
                    dSum = 0
                    Double.TryParse(arrGrid.Item(lRow, iCol).ToString, dSum)
                End If
            Next lRow
        Next iCol
        Me.Cursor = Cursors.Default
        Exit Sub

ErrorHandler:
        Call ErrMod.VisErr("Omsetn2, HentData")
        Err.Clear()
    End Sub
	''' <summary>
	''' Fills cboKlinikk with two resource-text entries carrying item data 0 and 1. These are
	''' followed by one entry per Klinik row with a non-zero Avdeling, sorted by Navn and carrying
	''' its KlinikID. On Error Resume Next skips any failing step.
	''' </summary>
	Private Sub SetcboKlinikk()
		On Error Resume Next
		
        Dim iItem As Integer
        Dim rs As New ADODB.Recordset


        rs.Open("Select * From Klinik Where Avdeling <> 0 Order By Navn", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        cboKlinikk.Items.Clear()
        '---- Tom:
        iItem = cboKlinikk.Items.Add(UpgradeSupport.LoadResString(3301))
        VB6.Support.SetItemData(cboKlinikk, iItem, 0)
        '---- Alle:
        iItem = cboKlinikk.Items.Add(UpgradeSupport.LoadResString(3302))
        VB6.Support.SetItemData(cboKlinikk, iItem, 1)
        If Not rs.EOF Then
            Do While Not rs.EOF

                cboKlinikk.Items.Add(New VB6.ListBoxItem(CStr(rs.Fields("Navn").Value), CInt(rs.Fields("KlinikID").Value)))
                ' Err is cleared before MoveNext and tested after it. Under On Error Resume Next,
                ' a failing MoveNext would otherwise leave EOF false and keep the loop spinning.
                Err.Clear()
                rs.MoveNext()
                If Err.Number <> 0 Then Exit Do

            Loop
            ' The first entry is selected only when at least one clinic row exists. With no rows,
            ' the combo keeps its two fixed entries and has no selection.
            cboKlinikk.SelectedIndex = 0
        End If

        rs.Close()

        rs = Nothing
    End Sub
	''' <summary>
	''' Makes the overview read-only: no edits, deletes or new rows, and a click selects the whole
	''' row. The grid caption is the form caption that Translate has already set.
	''' </summary>
	Private Sub InitUltraGridView()
		Dim sText As String
		sText = Me.Text
		Me.ugOverview.Text = sText
		
		Me.ugOverview.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
		Me.ugOverview.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
		Me.ugOverview.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.[No]
		Me.ugOverview.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
		Me.ugOverview.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
	End Sub
	Private Sub InitDataGridView()
    End Sub
	
	''' <summary>
	''' Runs the report query and builds the arrGrid rows. iType 1 makes one row per patient,
	''' ordered by Code1; iType 2 makes one row per day, ordered by the report date. Each record
	''' with code 2000, 2100, 2200 or 2300 is added to the running totals and handed to Inbet. When
	''' the next record has a different key, or the recordset ends, FillArr writes the totals into
	''' the current row and ClearVar resets them. The method ends by binding the grid through
	''' SetUltraGridOverview.
	''' </summary>
	Private Sub HentDataNavn(ByRef iType As Short)
		On Error GoTo ErrorHandler
        Dim lRow As Integer
        Dim lPasID As Integer
        Dim dDato As Date
        Dim sdato As Date
        Dim tDato As Date

        Dim sSQL As String
		Dim sWhere As String
        Dim sPeriode As String
		Dim sGroup As String
        Dim rs As New ADODB.Recordset


        ' The date boxes are converted implicitly from their text, so text that is not a date
        ' raises an error, which the handler reports. Without chkTOM, the range is the single day
        ' in _cboDato_0.
        sdato = _cboDato_0.Text
        If chkTOM.CheckState = CheckState.Checked Then
            tDato = _cboDato_1.Text
        Else
            tDato = _cboDato_0.Text
        End If

        ' chkEjRefDato decides which date selects the records. Unchecked uses RefDato and falls
        ' back to Dato when RefDato is null; checked uses Dato only. Both bounds cover whole days,
        ' from 00:00:00 on the first day to 23:59:59 on the last.
        If chkEjRefDato.CheckState = 0 Then
            Select Case iType
                Case 1
                    sPeriode = " (ISNULL(Journal.RefDato,Journal.Dato) Between " & sqlDato((sdato), False, "00:00:00") & " And " & sqlDato((tDato), False, "23:59:59") & ") "

                Case 2
                    sPeriode = " (ISNULL(Journal.RefDato,Journal.Dato) Between " & sqlDato((sdato), False, "00:00:00") & " And " & sqlDato((tDato), False, "23:59:59") & ") "

            End Select
            '---- Gebyrdato/Føringsdato
        Else
            '---- Føringsdato
            sPeriode = " (Journal.Dato Between " & sqlDato((sdato), False, "00:00:00") & " And " & sqlDato((tDato), False, "23:59:59") & ") "
        End If
        ' Scope filter: EgetOpt restricts to BID = pubWID, FellesOpt to RID = pubCID, and
        ' KlinikkOpt adds no restriction. If no option is checked, sGroup starts empty and only
        ' the code filter below applies.
        Select Case True
            Case EgetOpt.Checked
                'UPGRADE_WARNING: Couldn't resolve default property of object pubWID. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                sGroup = " AND ((Journal.BID)=" & UpgradeSupport.pubWID & ") "
            Case FellesOpt.Checked
                'UPGRADE_WARNING: Couldn't resolve default property of object pubCID. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                sGroup = " AND ((Journal.RID)=" & UpgradeSupport.pubCID & ") "
            Case KlinikkOpt.Checked
                sGroup = " "
        End Select

		' Keeps rows whose Kode is in the listed set or whose TechnicanAmount is non-zero. The
		' outer parentheses keep that OR inside this AND condition.
		sGroup = sGroup & " AND (Journal.Kode IN (" & CStr(2100) & ", " & CStr(2000) & ", " & CStr(2200) & ", " & CStr(2300) & ", " & CStr(3000) & ", " & CStr(3001) & ", " & CStr(29397) & ", " & CStr(27500) & ") OR Journal.TechnicanAmount <> 0) "

        ' Both queries take only status 'U' rows with a non-zero Hon or one of the listed codes.
        ' The per-patient query orders by Code1 and then journal ID. The grouping below relies on
        ' all rows of one patient arriving together.
        If iType = 1 Then

            sSQL = "SELECT Betaling.Type,Betaling.[No], Betaling.Bel as fBel,Pasient.ID as PasID,Pasient.Code1,Pasient.navn, Pasient.fornavn, Pasient.AddressProtection, Pasient.Fdato,Pasient.Gruppe, Journal.ID, Journal.Hon,Journal.Kode,Journal.CodeY,Journal.RID, Journal.Dato, Journal.RefDato, ISNULL(Journal.BehDato, Journal.Dato) AS RecordBehDato, Journal.FaktID, Journal.BetID " & _
            "FROM (Pasient INNER JOIN Journal ON Pasient.ID = Journal.PID) LEFT JOIN Betaling ON Journal.FaktID = Betaling.ID " & _
            "WHERE " & sPeriode & "  AND Journal.Status='U' AND (Journal.Hon <> 0 OR Journal.KODE in(2000,2100,2200,2300,22000))" & sGroup & " ORDER BY Pasient.Code1, journal.id"

        Else

            Select Case iType
                Case 1
                    sSQL = "SELECT  Betaling.Type,Betaling.[No], Betaling.Bel as fBel,Pasient.ID as PasID,Pasient.Code1,Pasient.navn, Pasient.fornavn, Pasient.Fdato,Pasient.Gruppe, Journal.ID, Journal.Hon,Journal.Kode,Journal.CodeY, Journal.Dato, Journal.RefDato, ISNULL(Journal.BehDato, Journal.Dato) AS RecordBehDato, Journal.RID, ( IIf(IsNull([Journal.REFdato]),[Journal.Dato],[Journal.Refdato]))  as dDato, Journal.FaktID, Journal.BetID " & _
                    "FROM (Pasient INNER JOIN Journal ON Pasient.ID = Journal.PID) LEFT JOIN Betaling ON Journal.FaktID = Betaling.ID " & _
                    "WHERE " & sPeriode & "  AND Journal.Status='U' AND (Journal.Hon <> 0 OR Journal.KODE in(2000,2100,2200,2300,22000))" & _
                    sGroup & " ORDER BY ( IIf(IsNull([Journal.REFdato]),[Journal.Dato],[Journal.Refdato])),journal.id"

                Case 2
                    ' In daily mode, dDato uses the same date expression as the period filter.
                    ' Ordering by dDato therefore brings each day's rows together for the grouping
                    ' below.
                    sSQL = "SELECT  Betaling.Type,Betaling.[No], Betaling.Bel as fBel,Pasient.ID as PasID,Pasient.Code1,Pasient.navn, Pasient.fornavn, Pasient.Fdato,Pasient.Gruppe, Journal.ID, Journal.Hon,Journal.Kode,Journal.CodeY, Journal.Dato, Journal.RefDato, ISNULL(Journal.BehDato, Journal.Dato) AS RecordBehDato, Journal.RID, " & If(chkEjRefDato.CheckState = 0, "ISNULL(Journal.RefDato,Journal.Dato)", "Journal.Dato") & " as dDato, Journal.FaktID, Journal.BetID " & _
                    "FROM (Pasient INNER JOIN Journal ON Pasient.ID = Journal.PID) LEFT JOIN Betaling ON Journal.FaktID = Betaling.ID " & _
                    "WHERE " & sPeriode & "  AND Journal.Status='U' AND (Journal.Hon <> 0 OR Journal.KODE in(2000,2100,2200,2300,22000))" & _
                    sGroup & " ORDER BY dDato,journal.id"

            End Select

        End If
        ' A client-side cursor gives a usable RecordCount, which sets the progress bar maximum.
        ' CacheSize sets how many rows ADO fetches per round trip.
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rs.CacheSize = 400
        rs.Open(sSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' lRow -1 means no row exists yet. The first group moves it to 0, and each new group adds
        ' one. Every such step is paired with arrGrid.AppendRows, so the index always matches the
        ' last appended row.
        lRow = -1
        ClearVar()
        If Not rs.EOF Then
            ProgressBar.Value = 0
            ProgressBar.Maximum = rs.RecordCount
            ProgressBar.Visible = True
        End If
        ' The DoEvents at the end of each pass keeps the form and progress bar painting.
        ' VelgPB_Click disables its button, so this loop cannot be re-entered from that button.
        Do While Not rs.EOF
            ProgressBar.Value = ProgressBar.Value + 1

            If iType = 1 Then
                ' lPasID starts at 0, so the first record always opens a row. Example: records
                ' with PasID 5, 5, 7 give row 0 for both 5s and row 1 for the 7.
                If lPasID <> rs.Fields("PasID").Value Then
                    lPasID = rs.Fields("PasID").Value
                    If lRow = -1 Then
                        lRow = 0
                    Else
                        lRow = lRow + 1
                    End If
                    arrGrid.AppendRows()
                    ' The displayed name goes through AddressProtection.GetPatientName with the
                    ' record's AddressProtection value. Code1 and the hidden PasID fill the other
                    ' key columns.
                    arrGrid(lRow, GridCons.cNavn) = OPUS.BusinessLogic.Helpers.AddressProtection.GetPatientName(IkkeNull((rs.Fields("Navn").Value)), IkkeNull((rs.Fields("Fornavn").Value)), IkkeNullTall((rs.Fields("AddressProtection").Value)))

                    arrGrid(lRow, GridCons.cPasNr) = IkkeNull(rs.Fields("Code1").Value)
                    arrGrid(lRow, GridCons.cPasID) = IkkeNull(rs.Fields("PasID").Value)
                End If
            Else

                ' The daily grouping key is the short-date form of RefDato, or of Dato when
                ' RefDato is null or chkEjRefDato is checked, matching the period filter. dDato
                ' starts at Date's default value, so the first record always opens a row.
                If chkEjRefDato.CheckState = 0 Then
                    If IsDBNull(rs.Fields("RefDato").Value) Then
                        '---- Bruk Dato
                        If dDato <> CDate(VB6.Support.Format(rs.Fields("Dato").Value, "short date")) Then
                            dDato = CDate(VB6.Support.Format(rs.Fields("Dato").Value, "short date"))
                            If lRow = -1 Then
                                lRow = 0
                            Else
                                lRow = lRow + 1
                            End If
                            arrGrid.AppendRows()
                            arrGrid(lRow, GridCons.cDato) = VB6.Support.Format(rs.Fields("Dato").Value, "short date")
                        End If
                    Else
                        ' bruk RefDato...
                        If dDato <> CDate(VB6.Support.Format(rs.Fields("RefDato").Value, "short date")) Then
                            dDato = CDate(VB6.Support.Format(rs.Fields("RefDato").Value, "short date"))
                            If lRow = -1 Then
                                lRow = 0
                            Else
                                lRow = lRow + 1
                            End If
                            arrGrid.AppendRows()
                            arrGrid(lRow, GridCons.cDato) = VB6.Support.Format(rs.Fields("RefDato").Value, "short date")
                        End If
                    End If
                Else
                    If dDato <> CDate(VB6.Support.Format(rs.Fields("Dato").Value, "short date")) Then
                        dDato = CDate(VB6.Support.Format(rs.Fields("Dato").Value, "short date"))
                        If lRow = -1 Then
                            lRow = 0
                        Else
                            lRow = lRow + 1
                        End If
                        arrGrid.AppendRows()
                        arrGrid(lRow, GridCons.cDato) = VB6.Support.Format(rs.Fields("Dato").Value, "short date")
                    End If
                End If
                ' In daily mode every record overwrites cPasID. A day's row therefore keeps the
                ' PasID of its last record, and ugOverview_MouseDoubleClick opens that patient.
                arrGrid(lRow, GridCons.cPasID) = IkkeNull(rs.Fields("PasID").Value)
                ' Truncates dDato to its date part and opens a new row only when that truncation
                ' changes its value.
                If dDato <> CDate(Format(dDato, "short date")) Then
                    dDato = CDate(Format(dDato, "short date"))
                    If lRow = -1 Then
                        lRow = 0
                    Else
                        lRow = lRow + 1
                    End If
                    arrGrid.AppendRows()
                    arrGrid(lRow, GridCons.cDato) = Format(dDato, "short date")
                End If
            End If

            ' Only these four codes feed dKort, dKontant, dBank, dPost and Inbet. Other selected
            ' records take part in grouping only. Hon is negated: a stored Hon of -500 on a code
            ' 2100 record adds 500 to dKort.
            Select Case rs.Fields("Kode").Value
                Case 2100
                    dKort = dKort + rs.Fields("Hon").Value * -1
                    Call Inbet(rs, lRow)
                Case 2000
                    dKontant = dKontant + rs.Fields("Hon").Value * -1
                    Call Inbet(rs, lRow)
                Case 2200
                    dBank = dBank + rs.Fields("Hon").Value * -1
                    Call Inbet(rs, lRow)
                Case 2300
                    dPost = dPost + rs.Fields("Hon").Value * -1
                    Call Inbet(rs, lRow)
            End Select

            ' The flush test looks at the next record before the loop opens that record's row. The
            ' totals belong to the current lRow, so they must be written before a new key moves
            ' lRow on. The last group is flushed at EOF.
            rs.MoveNext()
            If rs.EOF Then
                Call FillArr((lRow))
                Call ClearVar()
            Else
                ' These key tests mirror the row-opening tests above. If one set is changed
                ' without the other, totals are written into the wrong row.
                If iType = 1 Then
                    If lPasID <> rs.Fields("PasID").Value Then
                        Call FillArr((lRow))
                        Call ClearVar()
                    End If
                Else
                    If chkEjRefDato.CheckState = 0 Then
                        If IsDBNull(rs.Fields("RefDato").Value) Then
                            If dDato <> CDate(VB6.Support.Format(rs.Fields("Dato").Value, "short date")) Then
                                Call FillArr((lRow))
                                Call ClearVar()
                            End If
                        Else
                            If dDato <> CDate(VB6.Support.Format(rs.Fields("RefDato").Value, "short date")) Then
                                Call FillArr((lRow))
                                Call ClearVar()
                            End If
                        End If
                    Else
                        If dDato <> CDate(VB6.Support.Format(rs.Fields("Dato").Value, "short date")) Then
                            Call FillArr((lRow))
                            Call ClearVar()
                        End If
                    End If
                End If
            End If
            'UPGRADE_WARNING: DoEvents has been upgraded to allow for processing of other events. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="global_DoEvents"'
            System.Windows.Forms.Application.DoEvents()
        Loop 'Loop til eof

        rs.Close()
        rs = Nothing

        ProgressBar.Value = 0

        ' Binding and captioning happen only after every record has been read. The error path
        ' skips them and only hides the progress bar.
        Call SetUltraGridOverview()

        ProgressBar.Visible = False

        Exit Sub
ErrorHandler:
        Call ErrMod.VisErr("Omsetn2, HentDataNavn")
        Err.Clear()
        ProgressBar.Visible = False
    End Sub

    ''' <summary>
    ''' Binds arrGrid.DataTable, right-aligns every column, and sets captions and widths from
    ''' resource texts. It then shows either the date column (daily mode) or the patient-number
    ''' column plus, optionally, the name. Finally it adds the sum footers.
    ''' </summary>
    Private Sub SetUltraGridOverview()
        Dim col As Infragistics.Win.UltraWinGrid.ColumnEnumerator
        Dim column As Infragistics.Win.UltraWinGrid.UltraGridColumn
        Dim index As Integer
		
		If (1) Then
			' The grid is bound directly to arrGrid's table, so it displays the formatted strings
			' FillArr wrote.
			Me.ugOverview.DataSource = arrGrid.DataTable
			
			Me.ugOverview.DisplayLayout.UseFixedHeaders = True
			
			'Set Cell Alignment for all cells:
			col = Me.ugOverview.DisplayLayout.Bands.Item(0).Columns.GetEnumerator
			' Right alignment becomes the default for every column. The patient-number and name
			' columns are switched back to left alignment below.
			Do While col.MoveNext = True
				col.Current.CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
			Loop
			
			With Me.ugOverview.DisplayLayout.Bands.Item(0)
				' Two header lines leave room for the captions that are split with
				' Environment.NewLine below.
				.ColHeaderLines = 2
				'---- PasID
				.Columns(GridCons.cPasID).Hidden = True
				'---- Dato
				.Columns(GridCons.cDato).Header.Caption = UpgradeSupport.LoadResString(9)
				.Columns(GridCons.cDato).Hidden = True
				
				'---- PasNr
				.Columns(GridCons.cPasNr).Header.Caption = UpgradeSupport.LoadResString(3382)
				' Fixed headers keep the patient number and name in view while the amount columns
				' scroll sideways. The custom comparer sorts patient numbers by value.
				.Columns(GridCons.cPasNr).Header.Fixed = True
				.Columns(GridCons.cPasNr).Width = 60
				.Columns(GridCons.cPasNr).SortComparer = New PatientIdComparer
				.Columns(GridCons.cPasNr).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
				
				'---- Navn
				.Columns(GridCons.cNavn).Header.Caption = UpgradeSupport.LoadResString(3316)
				.Columns(GridCons.cNavn).Header.Fixed = True
				.Columns(GridCons.cNavn).Width = 150
				.Columns(GridCons.cNavn).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
				
				'---- Kontant
				.Columns(GridCons.cKontant).Header.Caption = UpgradeSupport.LoadResString(3318)
				.Columns(GridCons.cKontant).Width = 90
				'---- Kort
				.Columns(GridCons.cKort).Header.Caption = UpgradeSupport.LoadResString(3319)
				.Columns(GridCons.cKort).Width = 90
				'---- Bank
				.Columns(GridCons.cBank).Header.Caption = UpgradeSupport.LoadResString(3385)
				.Columns(GridCons.cBank).Width = 90
				'---- Post
				.Columns(GridCons.cPost).Header.Caption = UpgradeSupport.LoadResString(3386)
				.Columns(GridCons.cPost).Width = 90
				
				'---- InnbFPas
				.Columns(GridCons.cInnbFPas).Header.Caption = UpgradeSupport.LoadResString(3387) & " " & Environment.NewLine & UpgradeSupport.LoadResString(3388) & " V"
				.Columns(GridCons.cInnbFPas).Width = 90
				'---- TeknFPas
				.Columns(GridCons.cTeknFPas).Header.Caption = UpgradeSupport.LoadResString(3389) & " " & Environment.NewLine & UpgradeSupport.LoadResString(3388) & " V"
				.Columns(GridCons.cTeknFPas).Width = 90
				
				'---- InnbDPas
				.Columns(GridCons.cInnbDPas).Header.Caption = UpgradeSupport.LoadResString(3387) & " " & Environment.NewLine & UpgradeSupport.LoadResString(3388) & " D1"
				.Columns(GridCons.cInnbDPas).Width = 90
				'---- TeknDPas
				.Columns(GridCons.cTeknDPas).Header.Caption = UpgradeSupport.LoadResString(3389) & " " & Environment.NewLine & UpgradeSupport.LoadResString(3388) & " D1"
				.Columns(GridCons.cTeknDPas).Width = 90
				
				'---- InnbGPas
				.Columns(GridCons.cInnbGPas).Header.Caption = UpgradeSupport.LoadResString(3387) & " " & Environment.NewLine & UpgradeSupport.LoadResString(3388) & " D2/D3"
				.Columns(GridCons.cInnbGPas).Width = 90
				'---- TeknGPas
				.Columns(GridCons.cTeknGPas).Header.Caption = UpgradeSupport.LoadResString(3389) & " " & Environment.NewLine & UpgradeSupport.LoadResString(3388) & " D2/D3"
				.Columns(GridCons.cTeknGPas).Width = 90
				
				'---- InnbABCEPas
				.Columns(GridCons.cInnbABCEPas).Header.Caption = UpgradeSupport.LoadResString(3387) & " " & UpgradeSupport.LoadResString(3388) & Environment.NewLine & "ABCEFGT" 'Setter dummy-tekst for å plassere teksten.
				.Columns(GridCons.cInnbABCEPas).Width = 90
				'---- TeknABCEPas
				.Columns(GridCons.cTeknABCEPas).Header.Caption = UpgradeSupport.LoadResString(3389) & " " & UpgradeSupport.LoadResString(3388) & Environment.NewLine & "ABCEFGT"
				.Columns(GridCons.cTeknABCEPas).Width = 90
				
				'---- Salg
				.Columns(GridCons.cSalg).Header.Caption = UpgradeSupport.LoadResString(3392)
				.Columns(GridCons.cSalg).Width = 90
				
				'---- Total ab-kort
				.Columns(GridCons.cInnbTot).Header.Caption = UpgradeSupport.LoadResString(3393) & " " & UpgradeSupport.LoadResString(3391)
				.Columns(GridCons.cInnbTot).Width = 90
				
				'---- Tekn. Total b
				.Columns(GridCons.cTotTekn).Header.Caption = UpgradeSupport.LoadResString(3394) & " " & UpgradeSupport.LoadResString(3384)
				.Columns(GridCons.cTotTekn).Width = 90
				
				'---- Rabatt/modeksport Total b
				.Columns(GridCons.cTotmod).Header.Caption = UpgradeSupport.LoadResString(3394) & " " & UpgradeSupport.LoadResString(3383)
				.Columns(GridCons.cTotmod).Width = 90
				
				'---- Totalt
				.Columns(GridCons.cTotFin).Header.Caption = UpgradeSupport.LoadResString(3394) & " " & UpgradeSupport.LoadResString(3390) & "."
				.Columns(GridCons.cTotFin).Width = 90
				
			End With
		End If
		' Columns 1, 2 and 3 are cDato, cPasNr and cNavn. Daily mode shows only the date. Patient
		' mode shows the patient number and adds the name when chkVisNavn is checked.
		If chkVisDag.CheckState = 1 Then
			Me.ugOverview.DisplayLayout.Bands.Item(0).Columns.Item(1).Hidden = False
			Me.ugOverview.DisplayLayout.Bands.Item(0).Columns.Item(3).Hidden = True
			Me.ugOverview.DisplayLayout.Bands.Item(0).Columns.Item(2).Hidden = True
		Else
			Me.ugOverview.DisplayLayout.Bands.Item(0).Columns.Item(1).Hidden = True
			Me.ugOverview.DisplayLayout.Bands.Item(0).Columns.Item(2).Hidden = False
			If chkVisNavn.CheckState = System.Windows.Forms.CheckState.Checked Then
				Me.ugOverview.DisplayLayout.Bands.Item(0).Columns.Item(3).Hidden = False
			Else
				Me.ugOverview.DisplayLayout.Bands.Item(0).Columns.Item(3).Hidden = True
			End If
		End If
		Call InitSummaryRow(True)

    End Sub
    ''' <summary>
    ''' With show=True, adds a Sum footer for each amount column, 4 to 20, keyed by the GridCons
    ''' name, for example 'cKontant'. A key that already exists is skipped, so repeated refreshes do
    ''' not stack duplicate footers. With show=False, every summary on the band is removed.
    ''' </summary>
    Private Sub InitSummaryRow(ByVal show As Boolean)
        If show = True Then


            ' Applied to each footer total: two decimals, with literal spaces between digit
            ' groups.
            Dim formatString As String = "{0:### ### ### ##0.00}"
            Dim band As Infragistics.Win.UltraWinGrid.UltraGridBand = ugOverview.DisplayLayout.Bands(0)
            ' Each block below follows the same add-once pattern for one amount column.
            If band.Summaries.Exists(GridCons.cKontant.ToString()) = False Then
                Dim summary As Infragistics.Win.UltraWinGrid.SummarySettings = band.Summaries.Add( _
                   Infragistics.Win.UltraWinGrid.SummaryType.Sum, _
                   ugOverview.DisplayLayout.Bands(0).Columns(GridCons.cKontant))
                summary.Key = GridCons.cKontant.ToString()
                summary.DisplayFormat = formatString
                summary.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            End If

            If band.Summaries.Exists(GridCons.cKort.ToString()) = False Then
                Dim summary As Infragistics.Win.UltraWinGrid.SummarySettings = band.Summaries.Add( _
                   Infragistics.Win.UltraWinGrid.SummaryType.Sum, _
                   ugOverview.DisplayLayout.Bands(0).Columns(GridCons.cKort))
                summary.Key = GridCons.cKort.ToString()
                summary.DisplayFormat = formatString
                summary.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            End If

            If band.Summaries.Exists(GridCons.cBank.ToString()) = False Then

                Dim summary As Infragistics.Win.UltraWinGrid.SummarySettings = band.Summaries.Add( _
                   Infragistics.Win.UltraWinGrid.SummaryType.Sum, _
                   ugOverview.DisplayLayout.Bands(0).Columns(GridCons.cBank))
                summary.Key = GridCons.cBank.ToString()
                summary.DisplayFormat = formatString
                summary.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            End If

            If band.Summaries.Exists(GridCons.cPost.ToString()) = False Then
                Dim summary As Infragistics.Win.UltraWinGrid.SummarySettings = band.Summaries.Add( _
                   Infragistics.Win.UltraWinGrid.SummaryType.Sum, _
                   ugOverview.DisplayLayout.Bands(0).Columns(GridCons.cPost))
                summary.Key = GridCons.cPost.ToString()
                summary.DisplayFormat = formatString
                summary.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            End If

            If band.Summaries.Exists(GridCons.cInnbFPas.ToString()) = False Then
                Dim summary As Infragistics.Win.UltraWinGrid.SummarySettings = band.Summaries.Add( _
                   Infragistics.Win.UltraWinGrid.SummaryType.Sum, _
                   ugOverview.DisplayLayout.Bands(0).Columns(GridCons.cInnbFPas))
                summary.Key = GridCons.cInnbFPas.ToString()
                summary.DisplayFormat = formatString
                summary.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            End If

            If band.Summaries.Exists(GridCons.cTeknFPas.ToString()) = False Then
                Dim summary As Infragistics.Win.UltraWinGrid.SummarySettings = band.Summaries.Add( _
                   Infragistics.Win.UltraWinGrid.SummaryType.Sum, _
                   ugOverview.DisplayLayout.Bands(0).Columns(GridCons.cTeknFPas))
                summary.Key = GridCons.cTeknFPas.ToString()
                summary.DisplayFormat = formatString
                summary.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            End If

            If band.Summaries.Exists(GridCons.cInnbDPas.ToString()) = False Then
                Dim summary As Infragistics.Win.UltraWinGrid.SummarySettings = band.Summaries.Add( _
                   Infragistics.Win.UltraWinGrid.SummaryType.Sum, _
                   ugOverview.DisplayLayout.Bands(0).Columns(GridCons.cInnbDPas))
                summary.Key = GridCons.cInnbDPas.ToString()
                summary.DisplayFormat = formatString
                summary.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            End If

            If band.Summaries.Exists(GridCons.cTeknDPas.ToString()) = False Then
                Dim summary As Infragistics.Win.UltraWinGrid.SummarySettings = band.Summaries.Add( _
                   Infragistics.Win.UltraWinGrid.SummaryType.Sum, _
                   ugOverview.DisplayLayout.Bands(0).Columns(GridCons.cTeknDPas))
                summary.Key = GridCons.cTeknDPas.ToString()
                summary.DisplayFormat = formatString
                summary.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            End If

            If band.Summaries.Exists(GridCons.cInnbGPas.ToString()) = False Then
                Dim summary As Infragistics.Win.UltraWinGrid.SummarySettings = band.Summaries.Add( _
                   Infragistics.Win.UltraWinGrid.SummaryType.Sum, _
                   ugOverview.DisplayLayout.Bands(0).Columns(GridCons.cInnbGPas))
                summary.Key = GridCons.cInnbGPas.ToString()
                summary.DisplayFormat = formatString
                summary.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            End If

            If band.Summaries.Exists(GridCons.cTeknGPas.ToString()) = False Then
                Dim summary As Infragistics.Win.UltraWinGrid.SummarySettings = band.Summaries.Add( _
                   Infragistics.Win.UltraWinGrid.SummaryType.Sum, _
                   ugOverview.DisplayLayout.Bands(0).Columns(GridCons.cTeknGPas))
                summary.Key = GridCons.cTeknGPas.ToString()
                summary.DisplayFormat = formatString
                summary.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            End If

            If band.Summaries.Exists(GridCons.cInnbABCEPas.ToString()) = False Then
                Dim summary As Infragistics.Win.UltraWinGrid.SummarySettings = band.Summaries.Add( _
                   Infragistics.Win.UltraWinGrid.SummaryType.Sum, _
                   ugOverview.DisplayLayout.Bands(0).Columns(GridCons.cInnbABCEPas))
                summary.Key = GridCons.cInnbABCEPas.ToString()
                summary.DisplayFormat = formatString
                summary.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            End If

            If band.Summaries.Exists(GridCons.cTeknABCEPas.ToString()) = False Then
                Dim summary As Infragistics.Win.UltraWinGrid.SummarySettings = band.Summaries.Add( _
                   Infragistics.Win.UltraWinGrid.SummaryType.Sum, _
                   ugOverview.DisplayLayout.Bands(0).Columns(GridCons.cTeknABCEPas))
                summary.Key = GridCons.cTeknABCEPas.ToString()
                summary.DisplayFormat = formatString
                summary.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            End If

            If band.Summaries.Exists(GridCons.cSalg.ToString()) = False Then
                Dim summary As Infragistics.Win.UltraWinGrid.SummarySettings = band.Summaries.Add( _
                   Infragistics.Win.UltraWinGrid.SummaryType.Sum, _
                   ugOverview.DisplayLayout.Bands(0).Columns(GridCons.cSalg))
                summary.Key = GridCons.cSalg.ToString()
                summary.DisplayFormat = formatString
                summary.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            End If

            If band.Summaries.Exists(GridCons.cInnbTot.ToString()) = False Then
                Dim summary As Infragistics.Win.UltraWinGrid.SummarySettings = band.Summaries.Add( _
                   Infragistics.Win.UltraWinGrid.SummaryType.Sum, _
                   ugOverview.DisplayLayout.Bands(0).Columns(GridCons.cInnbTot))
                summary.Key = GridCons.cInnbTot.ToString()
                summary.DisplayFormat = formatString
                summary.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            End If

            If band.Summaries.Exists(GridCons.cTotTekn.ToString()) = False Then
                Dim summary As Infragistics.Win.UltraWinGrid.SummarySettings = band.Summaries.Add( _
                   Infragistics.Win.UltraWinGrid.SummaryType.Sum, _
                   ugOverview.DisplayLayout.Bands(0).Columns(GridCons.cTotTekn))
                summary.Key = GridCons.cTotTekn.ToString()
                summary.DisplayFormat = formatString
                summary.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            End If

            If band.Summaries.Exists(GridCons.cTotmod.ToString()) = False Then

                Dim summary As Infragistics.Win.UltraWinGrid.SummarySettings = band.Summaries.Add( _
                   Infragistics.Win.UltraWinGrid.SummaryType.Sum, _
                   ugOverview.DisplayLayout.Bands(0).Columns(GridCons.cTotmod))
                summary.Key = GridCons.cTotmod.ToString()
                summary.DisplayFormat = formatString
                summary.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            End If

            If band.Summaries.Exists(GridCons.cTotFin.ToString()) = False Then

                Dim summary As Infragistics.Win.UltraWinGrid.SummarySettings = band.Summaries.Add( _
                   Infragistics.Win.UltraWinGrid.SummaryType.Sum, _
                   ugOverview.DisplayLayout.Bands(0).Columns(GridCons.cTotFin))
                summary.Key = GridCons.cTotFin.ToString()
                summary.DisplayFormat = formatString
                summary.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            End If
            ' The footer caption is set on every call, even when all summaries already existed.
            band.SummaryFooterCaption = UpgradeSupport.LoadResString(4293)
            band = Nothing

        Else
            ' Used around the Excel export, so that summaries tied to the original columns are not
            ' applied to the temporary table.
            ugOverview.DisplayLayout.Bands(0).Summaries.Clear()
        End If
    End Sub
	''' <summary>
	''' Handles one record with code 2000 to 2300. It adds the negated Hon to dInnbTot, looks up
	''' linked dTekn, dTempSalg, dHonRed and dGebyr amounts, and adds them to the row totals. It
	''' then splits the negated Hon and dTekn across the patient-group totals. Any error is cleared
	''' silently, and whatever had already been added is kept.
	''' </summary>
	Private Sub Inbet(ByRef rs As ADODB.Recordset, ByRef lRow As Integer)
		On Error GoTo Feil_Renamed

        Dim iType As Short
        Dim lID As Integer
        Dim lFaktID As Integer
        Dim lRid As Integer
        Dim lPID As Integer
        Dim lNo As Integer
        Dim lBetID As Integer
        Dim dTekn As Double
        Dim dHonRed As Double
        Dim dGebyr As Double
        Dim dTempSalg As Double

        dInnbTot = dInnbTot + rs.Fields("Hon").Value * -1

		Dim Pas As New OPUS.Rome.Service.Patient(False)

		' A null CodeY skips both lookups, so this record adds nothing to dSalg, dTotFin, dTotTekn
		' or dTotmod.
		If Not IsDBNull(rs.Fields("CodeY").Value) Then
			' The FaktID route (type 2) needs a FaktID and excludes codes 2200 and 2300 with CodeY
			' 1, and any CodeY of 2 or 3. Otherwise the BetID route (type 1) runs when BetID is
			' set.
			If Not IsDBNull(rs.Fields("FaktID").Value) And Not (rs.Fields("CodeY").Value = 1 And (rs.Fields("Kode").Value = 2200 Or rs.Fields("Kode").Value = 2300)) And Not (rs.Fields("CodeY").Value = 2 Or rs.Fields("CodeY").Value = 3) Then
				lID = rs.Fields("ID").Value
				lFaktID = rs.Fields("FaktID").Value
				lRid = rs.Fields("RID").Value
				lPID = rs.Fields("PasID").Value
				lNo = rs.Fields("No").Value
                iType = 2
				' Arguments are matched by position. This call passes dHonRed where GetValFromBet
				' declares dGebyr, and dGebyr where it declares dHonRed. As a result, code 2500
				' and 3200 sums end up in dTotFin, and code 3000 and 3001 sums end up negated in
				' dTotmod.
				Call GetValFromBet(lID, lFaktID, lRid, lPID, lNo, iType, dTekn, dTempSalg, dHonRed, dGebyr)
			Else
				If Not IsDBNull(rs.Fields("BetID").Value) Then
					lID = rs.Fields("ID").Value
					lRid = rs.Fields("RID").Value
					lPID = rs.Fields("PasID").Value
					lNo = IkkeNullTall(rs.Fields("No").Value)
					lBetID = rs.Fields("BetID").Value
                    iType = 1
					' The type 1 query matches Journal.BetID against lID, the record's own journal
					' ID, passed in the first position.
					Call GetValFromBet(lID, lBetID, lRid, lPID, lNo, iType, dTekn, dTempSalg, dHonRed, dGebyr)
				End If
			End If
		End If
		
		' These locals start at zero on every call, so a record with no lookup adds zero here.
		' dGebyr enters dTotmod with its sign flipped.
		dSalg = dSalg + dTempSalg
		dTotFin = dTotFin + dHonRed
		dTotTekn = dTotTekn + dTekn
		dTotmod = dTotmod + (dGebyr * - 1)
		
		Dim sSext As Double
		Dim sPType As String
		Dim FDato As Object
		Dim RefDato As Object
		Dim dDato As Object
		Dim dtmRecordDate As Date
        'Payments:
        sSext = rs.Fields("Hon").Value * -1
        sPType = ""
        ' FDato and RefDato stay Object so that DBNull reaches GetPayedGroups intact.
        ' RecordBehDato is ISNULL(BehDato, Dato) in the query, so it is only null when Dato is.
        FDato = rs.Fields("Fdato").Value
        RefDato = rs.Fields("RefDato").Value
        dDato = CDate(rs.Fields("Dato").Value)
        dtmRecordDate = rs.Fields("RecordBehDato").Value
        sPType = IkkeNull(rs.Fields("Gruppe").Value)
        ' The negated Hon and this record's dTekn are passed by value, and the eight group totals
        ' by reference. PasID, not Code1, is the customer number that GetPayedGroups tests for
        ' being negative.
        Call GetPayedGroups((sPType), FDato, RefDato, dDato, dtmRecordDate, IkkeNullTall(rs.Fields("PasID").Value), sSext, dTekn, dInnbFPas, dInnbDPas, dInnbGPas, dInnbABCEPas, dTeknFPas, dTeknDPas, dTeknGPas, dTeknABCEPas)
		' Zeroing clears the whole running dInnbABCEPas of the current row, including amounts from
		' earlier records in the same group, not just this record's share. A Code1 that CInt
		' cannot convert jumps to the silent handler.
		If (CInt(IkkeNull(rs.Fields("Code1").Value)) = - 32000) Then
			'Setter denne nuller for å ikke vise noen verdier hvor kunden er spesifiser som innbetaling pa virksomheten.
			dInnbABCEPas = 0
		End If
		
		Exit Sub
		
Feil_Renamed: 
		'UPGRADE_NOTE: Object Pas may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		'UPGRADE_NOTE: Object rs may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		Err.Clear()
	End Sub
	''' <summary>
	''' Picks a group and adds dblPayed and dblTechnical to that group's totals. A non-empty
	''' strGroup uses its first letter, except that a 'G' prefix is dropped. Otherwise the age in
	''' calendar years at recordBehDato picks A1, A2, D, G or V. D and G receive a quarter of
	''' dblTechnical; V goes to the F totals in full. Everything else, including A1, A2 and strGroup
	''' letters other than D or V, goes to the Other totals in full.
	''' </summary>
	Private Sub GetPayedGroups(ByVal strGroup As String, ByVal FDato As Object, ByVal RefDato As Object, ByVal dtmDate As Date, ByVal recordBehDato As Date, ByVal lngCustomerNo As Long, ByVal dblPayed As Double, ByVal dblTechnical As Double, ByRef dblPayedGroupF As Double, ByRef dblPayedGroupD As Double, ByRef dblPayedGroupG As Double, ByRef dblPayedGroupOther As Double, ByRef dblTechnicalGroupF As Double, ByRef dblTechnicalGroupD As Double, ByRef dblTechnicalGroupG As Double, ByRef dblTechnicalGroupOther As Double)
		
        Dim strPayedGroup As String


        strPayedGroup = ""
        If strGroup <> "" Then
            ' A 'G' prefix leaves strPayedGroup empty, so such patients land in the Other totals.
            ' Only the age rule below produces the G group.
            If VB.Left(strGroup, 1) = "G" Then
                strGroup = ""
            Else
                strPayedGroup = VB.Left(strGroup, 1)

            End If
        ElseIf Not IsDBNull(FDato) Then

            ' Age is a difference of calendar years only. Someone born in December and treated the
            ' following January counts as age 1.
            Dim fdatoYear As Integer = CDate(fdato).Year
            Dim refDatoYear As Integer = If(Not isdbnull(refDato), CDate(refDato).Year, dtmDate.Year)
            Dim age As Integer = recordBehDato.Year - fdatoYear
            If age <= 2 Then
                strPayedGroup = "A1"
            ElseIf age <= 18 Then
                strPayedGroup = "A2"
            ElseIf age <= 20 Then
                strPayedGroup = "D"
            ElseIf (age <= GetMaxAgeD3(recordBehDato)) Then
                strPayedGroup = "G"
            ElseIf age > 20 Then
                strPayedGroup = "V"
            End If
        ElseIf lngCustomerNo < 0 Then
            GoTo ExitSub
        End If
		
		Select Case strPayedGroup
			Case "D"
				dblPayedGroupD = dblPayedGroupD + dblPayed
				' D and G count only a quarter of dblTechnical: 400 adds 100.
				dblTechnicalGroupD = dblTechnicalGroupD + (dblTechnical * 0.25)
			Case "G"
				dblPayedGroupG = dblPayedGroupG + dblPayed
				dblTechnicalGroupG = dblTechnicalGroupG + (dblTechnical * 0.25)
			' Group V is booked in the F totals.
			Case "V"
				dblPayedGroupF = dblPayedGroupF + dblPayed
				dblTechnicalGroupF = dblTechnicalGroupF + dblTechnical
			Case Else
				dblPayedGroupOther = dblPayedGroupOther + dblPayed
				dblTechnicalGroupOther = dblTechnicalGroupOther + dblTechnical
		End Select
ExitSub: 
	End Sub
	
	''' <summary>
	''' Sums the amounts of journal rows linked to one record, scanning them in ID order. sType 1
	''' links rows whose BetID equals that record's journal ID. sType 2 links rows whose FaktID is
	''' any Betaling with the same No, RID and PID. dTekn, dTempSalg and dGebyr restart at zero;
	''' dHonRed is added to as passed. A 32003 or 32004 row defers to GetValFromAnnenBet with the
	''' partner code. An earlier qualifying row in the 2000 to 2300 range zeroes all four totals and
	''' ends the scan.
	''' </summary>
	Private Sub GetValFromBet(ByRef ID As Integer, ByRef BetID As Integer, ByRef lRid As Integer, ByRef lPID As Integer, ByRef lNo As Integer, ByRef sType As Short, ByRef dTekn As Double, ByRef dTempSalg As Double, ByRef dGebyr As Double, ByRef dHonRed As Double)
		On Error GoTo Feil_Renamed

        Dim iType As Short
        Dim sSQL As String
        Dim lAnBetID As Integer
        Dim lKode As Integer
        Dim rs As New ADODB.Recordset


        dTekn = 0
        dTempSalg = 0
        dGebyr = 0
        Select Case sType
            Case 1
                ' Both queries stay within the same RID and take the listed codes, the codes 2000
                ' to 2300, or rows with a non-zero TechnicanAmount.
                sSQL = "Select ID,AnBetID,Hon,Kode,CodeY,BetID,KvittNr,FaktID, TechnicanAmount from Journal where " & _
               " BetID = " & ID & " AND RID = " & lRid & " AND (KODE IN (" & _
               CStr(29397) & ", " & CStr(27500) & "," & _
               CStr(25200) & "," & _
               CStr(2500) & "," & _
               CStr(3000) & "," & _
               CStr(3001) & "," & _
               "3200,32003,32004" & _
               ") OR (KODE Between 2000 and 2300) OR TechnicanAmount <> 0 )" & _
               " Order by ID"
            Case 2
                sSQL = "Select ID,AnBetID,Hon,Kode,CodeY,BetID,KvittNr,FaktID, TechnicanAmount from Journal where " & _
               " FaktID in (Select [ID] from Betaling where [No] = " & lNo & " and RID = " & lRid & " and PID = " & lPID & ") AND RID = " & lRid & " AND (KODE IN (" & _
               CStr(29397) & "," & CStr(27500) & "," & _
               CStr(25200) & "," & _
               CStr(2500) & "," & _
               CStr(3000) & "," & _
               CStr(3001) & "," & _
               "3200,32003,32004" & _
               ") OR (KODE Between 2000 and 2300) OR TechnicanAmount <> 0)" & _
               " Order by ID"
        End Select
		
		' The ID ordering matters. Rows in the 2000 to 2300 range are compared against the calling
		' record's ID, and amounts summed before a qualifying row are discarded when that row is
		' reached.
		rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
		rs.Open(sSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)


        Dim sAnBetId As Integer
        Do While Not rs.EOF
            sAnBetId = 0
            ' A null AnBetID becomes 0 before it is passed to GetValFromAnnenBet.
            If Not IsDBNull(rs.Fields("AnBetID").Value) Then sAnBetId = rs.Fields("AnBetID").Value
            ' Codes 27500 and 29397 go to dTekn, 25200 to dTempSalg, 2500 and 3200 to dGebyr, and
            ' 3000 and 3001 to dHonRed. Codes 2000 to 2300 are tested against the calling record.
            ' Any other row adds its TechnicanAmount to dTekn.
            Select Case rs.Fields("Kode").Value
                Case 27500, 29397
                    dTekn = dTekn + rs.Fields("Hon").Value
                Case 25200
                    dTempSalg = dTempSalg + rs.Fields("Hon").Value
                Case 2500, 3200
                    dGebyr = dGebyr + rs.Fields("Hon").Value
                Case 3000, 3001
                    dHonRed = dHonRed + rs.Fields("Hon").Value
                ' Code 32004 looks up rows linked through code 32003, and 32003 does the reverse.
                ' If GetValFromAnnenBet returns False, the scan continues with whatever that call
                ' added. If it returns True, the scan stops with the totals as that call left
                ' them.
                Case 32004
                    If GetValFromAnnenBet(ID, sAnBetId, lRid, 32003, dTekn, dTempSalg, dGebyr, dHonRed) = False Then GoTo SkipBack
                    Exit Do
                Case 32003
                    If GetValFromAnnenBet(ID, sAnBetId, lRid, 32004, dTekn, dTempSalg, dGebyr, dHonRed) = False Then GoTo SkipBack
                    Exit Do
                Case 2000 To 2300
                    Dim lJourID As Integer
                    Dim lJourKode As Integer
                    Dim lJourCodeY As Integer
                    Dim lJourBetID As Integer
                    Dim lJourKvittNr As Integer
                    Dim lJourFaktID As Integer
                    ' Null fields become -1 so that the comparisons below work on plain integers.
                    ' A null FaktID therefore reads as -1.
                    If IsDBNull(rs.Fields("ID").Value) Then
                        lJourID = -1
                    Else
                        lJourID = rs.Fields("ID").Value
                    End If
                    If IsDBNull(rs.Fields("Kode").Value) Then
                        lJourKode = -1
                    Else
                        lJourKode = rs.Fields("Kode").Value
                    End If
                    If IsDBNull(rs.Fields("CodeY").Value) Then
                        lJourCodeY = -1
                    Else
                        lJourCodeY = rs.Fields("CodeY").Value
                    End If
                    If IsDBNull(rs.Fields("BetID").Value) Then
                        lJourBetID = -1
                    Else
                        lJourBetID = rs.Fields("BetID").Value
                    End If
                    If IsDBNull(rs.Fields("KvittNr").Value) Then
                        lJourKvittNr = -1
                    Else
                        lJourKvittNr = rs.Fields("KvittNr").Value
                    End If
                    If IsDBNull(rs.Fields("FaktID").Value) Then
                        lJourFaktID = -1
                    Else
                        lJourFaktID = rs.Fields("FaktID").Value
                    End If
                    ' Only rows with a lower journal ID than the calling record count. This also
                    ' skips the calling record itself.
                    If lJourID >= ID Then GoTo SkipBack
                    ' Rows that fail any of these filters are passed over. A row that passes all
                    ' of them makes the calling record receive nothing: all four totals are zeroed
                    ' and the scan stops. Example: for a calling ID of 12, row 10 (code 27500, Hon
                    ' 300) sets dTekn to 300, and then a qualifying row 11 (code 2000) brings
                    ' dTekn back to 0.
                    If (lJourKode = 2000 Or lJourKode = 2100) And Not (lJourBetID = lJourKvittNr) Then GoTo SkipBack
                    If (lJourKode = 2200 Or lJourKode = 2300) And lJourFaktID = -1 Then GoTo SkipBack
                    If (lJourKode = 2200 Or lJourKode = 2300) And lJourCodeY = 1 Then GoTo SkipBack
                    If (lJourKode = 2000 Or lJourKode = 2100) And (lJourCodeY = 2 Or lJourCodeY = 3) Then GoTo SkipBack
                    dTekn = 0
                    dTempSalg = 0
                    dGebyr = 0
                    dHonRed = 0
                    Exit Do
                ' Rows of any other code, selected through TechnicanAmount, add that amount to
                ' dTekn. A null amount adds nothing.
                Case Else
                    Dim dTotTileggTilBetaling As Double = 0
                    If Not IsDBNull(rs.Fields("TechnicanAmount").Value) Then
                        dTotTileggTilBetaling = Double.Parse(rs.Fields("TechnicanAmount").Value)
                        dTekn = dTekn + dTotTileggTilBetaling
                    End If
            End Select
SkipBack: 
            rs.MoveNext()
        Loop

        rs.Close()

        rs = Nothing
		
		Exit Sub
		
' Errors are shown, and the totals stay as far as they had been added.
Feil_Renamed: 
		Call ErrMod.VisErr("Omsetn2, GetValFromBet")
		Err.Clear()
	End Sub
	''' <summary>
	''' Follows a 32003/32004 link within RID. It reads rows that share a FaktID or BetID with any
	''' row carrying this AnBetID and the partner code lKode, leaving out rows that carry the same
	''' AnBetID. Codes are summed as in GetValFromBet, without resetting the totals first. It
	''' returns True after zeroing the totals when an earlier qualifying row is found. A nested link
	''' whose own call returns True zeroes the totals and returns False.
	''' </summary>
	Private Function GetValFromAnnenBet(ByRef ID As Integer, ByRef AnBetID As Integer, ByRef lRid As Integer, ByRef lKode As Integer, ByRef dTekn As Double, ByRef dTempSalg As Double, ByRef dGebyr As Double, ByRef dHonRed As Double) As Boolean
		On Error GoTo Feil_Renamed

        Dim sSQL As String
        Dim rs As New ADODB.Recordset

        'New code 03.06.2004
        sSQL = "Select ID,Hon,Kode,CodeY,BetID,KvittNr,AnBetID,FaktID from Journal where " & _
        " (FaktID in (Select FaktID From Journal where AnBetID = " & AnBetID & " and kode = " & lKode & ")" & _
               " OR BetID in (Select BetID From Journal where AnBetID = " & AnBetID & " and kode = " & lKode & "))" & _
               " AND RID = " & lRid & " AND (AnBetID is Null or AnBetID <> " & AnBetID & ") AND (KODE IN (" & _
               CStr(29397) & "," & _
               CStr(27500) & "," & _
               CStr(25200) & "," & _
               CStr(2500) & "," & _
               CStr(3000) & "," & _
               CStr(3001) & "," & _
               "3200,32003,32004" & _
               ") OR KODE Between 2000 and 2300)" & _
               " Order by ID"
		' Rows are read in ID order, and the sums accumulate into the caller's variables through
		' ByRef.
		rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
		rs.Open(sSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
		Do While Not rs.EOF
			' There is no Case Else here. Rows outside the listed codes add nothing, and
			' TechnicanAmount is neither selected nor read.
			Select Case rs.Fields("Kode").Value
				Case 27500, 29397
					dTekn = dTekn + rs.Fields("Hon").Value
				Case 25200
					dTempSalg = dTempSalg + rs.Fields("Hon").Value
				Case 2500, 3200
					dGebyr = dGebyr + rs.Fields("Hon").Value
				Case 3000, 3001
					dHonRed = dHonRed + rs.Fields("Hon").Value
				' Recursion uses the AnBetID of the row found here, together with the partner
				' code. If that AnBetID is null, its text is empty, Integer.Parse throws, and this
				' call ends through the error handler.
				Case 32004
					If GetValFromAnnenBet(ID, Integer.Parse(rs.Fields("AnBetID").Value.ToString), lRid, 32003, dTekn, dTempSalg, dGebyr, dHonRed) = False Then GoTo SkipBack
					dTekn = 0
					dTempSalg = 0
					dGebyr = 0
					dHonRed = 0
					GetValFromAnnenBet = False
					rs.Close()
				
					rs = Nothing
					Exit Function
				Case 32003
					If GetValFromAnnenBet(ID, Integer.Parse(rs.Fields("AnBetID").Value.ToString), lRid, 32004, dTekn, dTempSalg, dGebyr, dHonRed) = False Then GoTo SkipBack
					dTekn = 0
					dTempSalg = 0
					dGebyr = 0
					dHonRed = 0
					GetValFromAnnenBet = False
					rs.Close()
				
					rs = Nothing
					Exit Function
				Case 2000 To 2300
					If rs.Fields("ID").Value >= ID Then GoTo SkipBack '374 og 375 = Innbetaling på konto 1630
					' Same filters as in GetValFromBet, but applied to raw field values rather
					' than values with nulls mapped to -1. ID is the calling record's journal ID,
					' passed unchanged through every level of recursion.
					If (rs.Fields("Kode").Value = 2000 Or rs.Fields("Kode").Value = 2100) And (rs.Fields("BetID").Value <> rs.Fields("KvittNr").Value) Then GoTo SkipBack '31  1      0 
					If (rs.Fields("Kode").Value = 2200 Or rs.Fields("Kode").Value = 2300) And IsDBNull(rs.Fields("FaktID").Value) Then GoTo SkipBack
					
					If (rs.Fields("Kode").Value = 2200 Or rs.Fields("Kode").Value = 2300) And rs.Fields("CodeY").Value = 1 Then GoTo SkipBack
					If (rs.Fields("Kode").Value = 2000 Or rs.Fields("Kode").Value = 2100) And (rs.Fields("CodeY").Value = 2 Or rs.Fields("CodeY").Value = 3) Then GoTo SkipBack
					dTekn = 0
					dTempSalg = 0
					dGebyr = 0
					dHonRed = 0
					' True tells the caller that an earlier qualifying row was found and the
					' totals were zeroed.
					GetValFromAnnenBet = True
					Exit Do
			End Select
SkipBack: 
			rs.MoveNext()
		Loop 
		
		rs.Close()

        rs = Nothing
		
		Exit Function
		
' Errors are shown and end in False, keeping whatever was added before.
Feil_Renamed: 
		Call ErrMod.VisErr("Omsetn2, GetValFromAnnenBet")
		Err.Clear()
		Exit Function
	End Function
	
	Private Sub LukkPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LukkPB.Click
		Me.Close()
	End Sub

    ''' <summary>
    ''' Refresh button. It is disabled while HentData runs, since the DoEvents calls inside the load
    ''' would otherwise let a second click start a nested refresh. Afterwards the grid's table
    ''' becomes myDS's only table, which is what btnPrint_Click prints.
    ''' </summary>
    Private Sub VelgPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VelgPB.Click

        ' Clearing first keeps a single table in myDS. DataSet.Tables.Add throws if the table
        ' already belongs to a DataSet.
        myDS.Tables.Clear()
        VelgPB.Enabled = False
        Call HentData()
        ' When the password is refused, HentData returns early, and the previously bound table is
        ' added back.
        If Me.ugOverview.DataSource IsNot Nothing Then myDS.Tables.Add(Me.ugOverview.DataSource)
        VelgPB.Enabled = True

    End Sub

    ''' <summary>
    ''' Writes the current accumulators into row lRow as text in VB's 'standard' number format, with
    ''' digit grouping and two decimals. Zero totals are skipped and their cells stay empty; the
    ''' export and total code treat empty cells as no value.
    ''' </summary>
    Private Sub FillArr(ByRef lRow As Integer)
        On Error GoTo Feil

        If dKontant <> 0 Then arrGrid(lRow, GridCons.cKontant) = VB6.Support.Format(dKontant, "standard")
        If dKort <> 0 Then arrGrid(lRow, GridCons.cKort) = VB6.Support.Format(dKort, "standard")
        If dPost <> 0 Then arrGrid(lRow, GridCons.cPost) = VB6.Support.Format(dPost, "standard")

        If dBank <> 0 Then arrGrid(lRow, GridCons.cBank) = VB6.Support.Format(dBank, "standard")

        If dInnbFPas <> 0 Then arrGrid(lRow, GridCons.cInnbFPas) = VB6.Support.Format(dInnbFPas, "standard")
        If dTeknFPas <> 0 Then arrGrid(lRow, GridCons.cTeknFPas) = VB6.Support.Format(dTeknFPas, "standard")
        If dInnbDPas <> 0 Then arrGrid(lRow, GridCons.cInnbDPas) = VB6.Support.Format(dInnbDPas, "standard")
        If dTeknDPas <> 0 Then arrGrid(lRow, GridCons.cTeknDPas) = VB6.Support.Format(dTeknDPas, "standard")
        If dInnbGPas <> 0 Then arrGrid(lRow, GridCons.cInnbGPas) = VB6.Support.Format(dInnbGPas, "standard")
        If dTeknGPas <> 0 Then arrGrid(lRow, GridCons.cTeknGPas) = VB6.Support.Format(dTeknGPas, "standard")
        If dInnbABCEPas <> 0 Then arrGrid(lRow, GridCons.cInnbABCEPas) = VB6.Support.Format(dInnbABCEPas, "standard")
        If dTeknABCEPas <> 0 Then arrGrid(lRow, GridCons.cTeknABCEPas) = VB6.Support.Format(dTeknABCEPas, "standard")

        If dSalg <> 0 Then arrGrid(lRow, GridCons.cSalg) = VB6.Support.Format(dSalg, "standard")

        If dInnbTot <> 0 Then arrGrid(lRow, GridCons.cInnbTot) = VB6.Support.Format(dInnbTot, "standard")
        If dTotmod <> 0 Then arrGrid(lRow, GridCons.cTotmod) = VB6.Support.Format(dTotmod, "standard")
        If dTotTekn <> 0 Then arrGrid(lRow, GridCons.cTotTekn) = VB6.Support.Format(dTotTekn, "standard")

        If dTotFin <> 0 Then arrGrid(lRow, GridCons.cTotFin) = VB6.Support.Format(dTotFin, "standard")


        Exit Sub

Feil:
        Call ErrMod.VisErr("Omsetn2, FillArr")
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Resets every accumulator that FillArr reads. It must run after each FillArr so that one
    ''' row's amounts do not carry into the next row.
    ''' </summary>
    Private Sub ClearVar()

        dKontant = 0
        dKort = 0
        dPost = 0
        dBank = 0
        dInnbFPas = 0
        dTeknFPas = 0
        dInnbDPas = 0
        dTeknDPas = 0
        dInnbGPas = 0
        dTeknGPas = 0
        dSalg = 0
        dInnbTot = 0
        dTotmod = 0
        dTotTekn = 0
        dInnbABCEPas = 0
        dTotFin = 0
        dTeknABCEPas = 0
    End Sub

    ''' <summary>
    ''' Sets control texts from resource strings. Under On Error Resume Next, a failing lookup
    ''' leaves that control's text unchanged, and the remaining lines still run.
    ''' </summary>
    Private Sub Translate()
        On Error Resume Next

        'UPGRADE_WARNING: Couldn't resolve default property of object ResText_PaymentSurvey2. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Me.Text = UpgradeSupport.LoadResString("ResText_PaymentSurvey2")
        'UPGRADE_WARNING: Couldn't resolve default property of object ResText_Update. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        VelgPB.Text = UpgradeSupport.LoadResString(5)
        'UPGRADE_WARNING: Couldn't resolve default property of object ResText_Cancel. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        LukkPB.Text = UpgradeSupport.LoadResString(4)
        'UPGRADE_WARNING: Couldn't resolve default property of object ResText_OneEmployee. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        EgetOpt.Text = UpgradeSupport.LoadResString(3370)
        'UPGRADE_WARNING: Couldn't resolve default property of object ResText_CompanyStaff. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        FellesOpt.Text = UpgradeSupport.LoadResString(3369)
        'UPGRADE_WARNING: Couldn't resolve default property of object ResText_ShowTotal. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        KlinikkOpt.Text = UpgradeSupport.LoadResString(3368)
        'UPGRADE_WARNING: Couldn't resolve default property of object ResText_ShowName. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        chkVisNavn.Text = UpgradeSupport.LoadResString(3367)
        'UPGRADE_WARNING: Couldn't resolve default property of object ResText_ShowDaily. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        chkVisDag.Text = UpgradeSupport.LoadResString(3366)
        'UPGRADE_WARNING: Couldn't resolve default property of object ResText_TilDato. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        ChkTOM.Text = UpgradeSupport.LoadResString(3365)
        'UPGRADE_WARNING: Couldn't resolve default property of object ResText_PaymentsAt. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        chkEjRefDato.Text = UpgradeSupport.LoadResString(3362)

        'UPGRADE_WARNING: Couldn't resolve default property of object ResText_Clinic. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        lblKlinikk.Text = UpgradeSupport.LoadResString(3373)

    End Sub

    ''' <summary>
    ''' Copies an ADO recordset into a new DataTable named Table1, using the OleDbDataAdapter.Fill
    ''' overload that accepts an ADO Recordset object.
    ''' </summary>
    Private Function GetDataTable(ByRef rs As ADODB.Recordset) As DataTable
        Dim adapter As New System.Data.OleDb.OleDbDataAdapter
        Dim dTable As New DataTable("Table1")
        adapter.Fill(dTable, rs)
        Return dTable
    End Function
    ''' <summary>
    ''' Exports a typed copy of the grid. Text columns stay text, amount columns become Double, and
    ''' a blank row and a total row are appended. The summaries are removed while the copy is bound,
    ''' and the original table and summaries are restored afterwards. Nothing happens when the grid
    ''' has no table.
    ''' </summary>
    Private Sub btnExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExcel.Click

        Dim excel As New OPUS.UI.Main.ExcelExporter
        Dim orgDataSource As DataTable = CType(ugOverview.DataSource, DataTable)
        If orgDataSource Is Nothing Then Exit Sub
        ' The copy is built from ugOverview.DataSource, so it has to be made before the swap
        ' below.
        Dim newDataSource As DataTable = ReCreateDataTable()
        newDataSource = FillDataTable(newDataSource)
        ' Summaries are removed before the swap and re-added once the original table is back. The
        ' exported copy therefore carries no footer from the grid.
        InitSummaryRow(False)
        ugOverview.DataSource = newDataSource
        excel.Export(ugOverview, True)
        ugOverview.DataSource = orgDataSource
        InitSummaryRow(True)
    End Sub

    ''' <summary>
    ''' Builds an empty 21-column table named by index. Columns 0 to 3 are String for the keys and
    ''' text, and columns 4 to 20 are Double for the amounts.
    ''' </summary>
    Private Function ReCreateDataTable() As DataTable
        'Risky, but easy
        Dim dTable As New DataTable("Table")
        For i As Integer = 0 To 3
            Dim dcol As New DataColumn
            dcol.ColumnName = i.ToString
            dcol.DataType = Type.GetType("System.String")
            dTable.Columns.Add(dcol)
        Next
        For i As Integer = 4 To 20
            Dim dcol As New DataColumn
            dcol.ColumnName = i.ToString
            dcol.DataType = Type.GetType("System.Double")
            dTable.Columns.Add(dcol)
        Next
        Return dTable
    End Function

    ''' <summary>
    ''' Copies each grid row into table by column position. Amount cells (index above 3) are parsed,
    ''' and empty ones are left as DBNull. It then appends one blank row and a row whose amount
    ''' columns hold the column sums. Example: Kontant cells '100.00' and '250.50' give a total of
    ''' 350.5.
    ''' </summary>
    Private Function FillDataTable(ByVal table As DataTable) As DataTable
        'Risky, but easy
        Dim orgDatable As DataTable = ugOverview.DataSource
        For Each drOrg As DataRow In orgDatable.Rows
            Dim dr As DataRow = table.NewRow
            For i As Integer = 0 To orgDatable.Columns.Count - 1
                If i > 3 Then
                    ' Double.Parse accepts the group separators written by the 'standard' format
                    ' in FillArr, because its default style allows thousands separators for the
                    ' current culture.
                    If drOrg(i).ToString.Length > 0 Then
                        dr(i) = Double.Parse(drOrg(i).ToString)
                    End If
                Else
                    dr(i) = drOrg(i)
                End If
            Next

            table.Rows.Add(dr)
        Next
        ' The blank row separates the data from the totals. Its cells are empty, so it adds
        ' nothing to the sums.
        table.Rows.Add(table.NewRow)
        Dim drTotal As DataRow = table.NewRow
        ' The sums loop over table.Rows before drTotal is added, so the total row is not counted
        ' in its own sums.
        For i As Integer = 4 To orgDatable.Columns.Count - 1
            Dim sum As Double = 0
            For Each dr As DataRow In table.Rows
                If dr(i).ToString.Length > 0 Then
                    Dim a As Double = CDbl(dr(i))
                    sum = sum + a
                End If
            Next
            drTotal(i) = sum
        Next
        table.Rows.Add(drTotal)
        Return table
    End Function

    ''' <summary>
    ''' Prints the grid through an Infragistics print preview, in landscape with margins of 10 on
    ''' every side. The header strings are filled first because p_PrintPage draws them on each page.
    ''' </summary>
    Private Sub PrintUltraGrid()
        ' Creates a new PrintDocument on each call. Assigning it to the WithEvents field rewires
        ' p_PrintPage to it.
        p = New Drawing.Printing.PrintDocument
        p.OriginAtMargins = True
        p.DefaultPageSettings.Landscape = True
        Dim margins As New System.Drawing.Printing.Margins(10, 10, 10, 10)
        p.DefaultPageSettings.Margins = margins
        pageHeader1 = ""
        pageHeader2 = ""
        pageHeader3 = ""
        middleHeader = ""
        CreatePrintHeaders(pageHeader1, pageHeader2, pageHeader3, middleHeader)
        ' PrintPreview raises ugOverview_InitializePrintPreview, which builds a page header of its
        ' own from pageHeader1 and the date boxes.
        Me.ugOverview.PrintPreview(ugOverview.DisplayLayout, p)
    End Sub

    ''' <summary>
    ''' Draws the middle header, the grid caption, the date line and the issue line at fixed
    ''' positions, in the grid's font, on every page.
    ''' </summary>
    Private Sub p_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles p.PrintPage
        e.Graphics.DrawString(middleHeader, Me.ugOverview.Font, Drawing.Brushes.Black, 450, 40)
        e.Graphics.DrawString(Me.ugOverview.Text, Me.ugOverview.Font, Drawing.Brushes.Black, 100, 20)
        e.Graphics.DrawString(pageHeader3, Me.ugOverview.Font, Drawing.Brushes.Black, 100, 40)
        e.Graphics.DrawString(pageHeader2, Me.ugOverview.Font, Drawing.Brushes.Black, 100, 60)
    End Sub

    ''' <summary>
    ''' Fills the four header strings from the current selections: the title; a scope line naming
    ''' the employee, business or enterprise; resource 2067 with the current date and time; and the
    ''' date or date range. Callers pass the form's own header fields.
    ''' </summary>
    Private Sub CreatePrintHeaders(ByRef pageHeader1 As String, ByRef pageHeader2 As String, ByRef pageHeader3 As String, ByRef middleHeader As String)
        pageHeader1 = UpgradeSupport.LoadResString("ResText_PaymentSurvey2")

        If Me.EgetOpt.Checked Then
            Dim emp As OPUS.Data.Main.Employee = OPUS.Global.OpusGlobal.Instance().ActiveEmployee
            'UPGRADE_WARNING: Couldn't resolve default property of object ResText_CurrENmployee. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            middleHeader = UpgradeSupport.LoadResString(3345) & ": " & emp.DisplayedEmployeeNo & " " & emp.DisplayedName
        ElseIf Me.FellesOpt.Checked Then
            Dim bus As OPUS.Data.Main.Business = OPUS.Global.OpusGlobal.Instance().ActiveBusiness
            Dim orgNo As String
            ' OpusLang 3 picks a different resource for the orgNo label.
            If UpgradeSupport.OpusLang = 3 Then
                'UPGRADE_WARNING: Couldn't resolve default property of object ResText_PublicIDnr. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                orgNo = UpgradeSupport.LoadResString(7170)
            Else
                'UPGRADE_WARNING: Couldn't resolve default property of object ResText_OrgIDnr. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                orgNo = UpgradeSupport.LoadResString(3347)
            End If
            middleHeader = bus.DisplayedName & ", " & orgNo & bus.OrgNo & ""
        ElseIf Me.KlinikkOpt.Checked Then
            Dim ent As OPUS.Data.Main.Enterprise = OPUS.Global.OpusGlobal.Instance().ActiveEnterprise
            ' An enterprise with ActorID 0 and no displayed name falls back to the active business
            ' name.
            If ent.ActorID = 0 AndAlso ent.DisplayedName = "" Then
                Dim bus As OPUS.Data.Main.Business = OPUS.Global.OpusGlobal.Instance().ActiveBusiness
                'UPGRADE_WARNING: Couldn't resolve default property of object ResText_Business. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                middleHeader = UpgradeSupport.LoadResString(3348) & ": " & bus.DisplayedName
            Else
                'UPGRADE_WARNING: Couldn't resolve default property of object ResText_Business. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                middleHeader = UpgradeSupport.LoadResString(3348) & ": " & ent.DisplayedName
            End If
        Else
            middleHeader = ""
        End If

        ' When chkEjRefDato is checked, resource 3349 is appended to the scope line in
        ' parentheses.
        If Me.chkEjRefDato.CheckState = CheckState.Checked Then
            'UPGRADE_WARNING: Couldn't resolve default property of object ResText_PaymentsAt. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            middleHeader = middleHeader & " (" & UpgradeSupport.LoadResString(3349) & ")"
        End If

        'UPGRADE_WARNING: Couldn't resolve default property of object ResText_IssueDate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        pageHeader2 = UpgradeSupport.LoadResString(2067) & VB6.Support.Format(Now, "Short Date") & " " & VB6.Support.Format(Now, "Short Time")
        ' With ChkTOM checked, the range texts come from the generated resource class. A single
        ' date uses resource 9.
        If Me.ChkTOM.Checked Then
            pageHeader3 = OPUS.UI.General.Properties.Resources.ResText_Date + ": " + Me._cboDato_0.Text + "  " + OPUS.UI.General.Properties.Resources.ResText_To + "  " + Me._cboDato_1.Text
        Else
            pageHeader3 = UpgradeSupport.LoadResString(9) + ": " + Me._cboDato_0.Text
        End If
    End Sub

    ''' <summary>
    ''' Prints myDS as a report. If any of the four guards fails (no DataSet, no table collection,
    ''' no table, or no rows), the same resource message is shown and printing stops. Otherwise the
    ''' report gets the table name Table1 and the name and daily flags, and is printed as the
    ''' current view.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        If myDS Is Nothing Then
            MessageBox.Show(UpgradeSupport.LoadResString("frmPublic_PaymentView_RangeMsgBox"))
            Exit Sub
        End If
        If myDS.Tables Is Nothing Then
            MessageBox.Show(UpgradeSupport.LoadResString("frmPublic_PaymentView_RangeMsgBox"))
            Exit Sub
        End If
        If myDS.Tables.Count < 1 Then
            MessageBox.Show(UpgradeSupport.LoadResString("frmPublic_PaymentView_RangeMsgBox"))
            Exit Sub
        End If
        If myDS.Tables(0).Rows.Count < 1 Then
            MessageBox.Show(UpgradeSupport.LoadResString("frmPublic_PaymentView_RangeMsgBox"))
            Exit Sub
        End If

        ' SetPrintFormat reads columns of myDS's first table by the names '1' to '20'. That table
        ' must have columns named by index; a missing name makes Columns return Nothing, and
        ' ToString then throws.
        SetPrintFormat(myDS)
        Dim rep As UI.General.Reports.rptPaymentViewPublic = New UI.General.Reports.rptPaymentViewPublic(myDS, "Table1", Me.chkVisNavn.Checked, chkVisDag.Checked)
        CreatePrintHeaders(pageHeader1, pageHeader2, pageHeader3, middleHeader)
        rep.SetHeaders(pageHeader1, pageHeader2, pageHeader3, middleHeader)
        UI.General.PrintUI.PrintReport(rep, OPUS.UI.General.PrintType.Export_CurrentView)

    End Sub
	
	''' <summary>
	''' Runs whenever the grid's layout is initialized. The fixed-header button lets the user pin
	''' further columns.
	''' </summary>
	Private Sub ugOverview_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles ugOverview.InitializeLayout
		e.Layout.UseFixedHeaders = True
		e.Layout.Override.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.Button
		' Summaries stay pinned at the bottom of the grid instead of scrolling with the rows.
		e.Layout.Override.SummaryDisplayArea = Infragistics.Win.UltraWinGrid.SummaryDisplayAreas.BottomFixed
	End Sub

    ''' <summary>
    ''' Sets an 8-point centered page header that combines the grid caption, both date boxes,
    ''' resource 1295 and pageHeader1. Any error is shown in a message box instead of stopping the
    ''' preview.
    ''' </summary>
    Private Sub ugOverview_InitializePrintPreview(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelablePrintPreviewEventArgs) Handles ugOverview.InitializePrintPreview
        Try
            e.DefaultLogicalPageLayoutInfo.PageHeaderAppearance.FontData.SizeInPoints = 8
            e.DefaultLogicalPageLayoutInfo.PageHeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            e.DefaultLogicalPageLayoutInfo.PageHeader = Me.ugOverview.Text & " " & Me._cboDato_0.Text & " " & UpgradeSupport.LoadResString(1295) & " " & Me._cboDato_1.Text & " " & pageHeader1
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps VelgPB in step with the permissions of whoever is now the active employee.
    ''' </summary>
    Private Sub ActiveEmployeeChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Call SetPermissions()
    End Sub

    ''' <summary>
    ''' Opens the patient of the double-clicked row. It finds the row element containing the last
    ''' element the mouse entered and reads cell 0, the hidden PasID. When no row element is found,
    ''' nothing happens.
    ''' </summary>
    Private Sub ugOverview_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ugOverview.MouseDoubleClick
        Dim element As Infragistics.Win.UIElement = CType(sender, Infragistics.Win.UltraWinGrid.UltraGrid).DisplayLayout.UIElement.LastElementEntered
        Dim rowElement As Infragistics.Win.UltraWinGrid.RowUIElement
        If TypeOf element Is Infragistics.Win.UltraWinGrid.RowUIElement Then
            rowElement = CType(element, Infragistics.Win.UltraWinGrid.RowUIElement)
        Else
            rowElement = CType(element.GetAncestor(GetType(Infragistics.Win.UltraWinGrid.RowUIElement)), Infragistics.Win.UltraWinGrid.RowUIElement)
        End If
        If rowElement IsNot Nothing Then
            Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow = CType(rowElement.GetContext(GetType(Infragistics.Win.UltraWinGrid.UltraGridRow)), Infragistics.Win.UltraWinGrid.UltraGridRow)
            ' A point over an adjustable element, such as a border being dragged to resize, is
            ' ignored so that resizing does not open a patient.
            If row IsNot Nothing AndAlso element.AdjustableElementFromPoint(Control.MousePosition) Is Nothing Then
                Dim patientId As Integer = -1
                ' An empty PasID cell fails TryParse and opens nothing. In daily mode the ID is
                ' that of the last patient written to that day's row.
                If Integer.TryParse(row.Cells(0).Value.ToString, patientId) Then
                    UpgradeSupport.PasVelg(patientId, False)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends a row to myDS's first table, with 'Total' in column 0 and the sums of columns 4 to
    ''' 18, and returns that row. Each sum parses the cell text, and an empty cell adds nothing.
    ''' </summary>
    Private Function CreateTotalRow(ByVal myDS As System.Data.DataSet) As DataRow
        Dim totalRow As DataRow = myDS.Tables(0).NewRow
        Dim dTotal4, dValue4, dTotal5, dValue5, dTotal6, dValue6, dTotal7, dValue7, dTotal8, dValue8 As Double
        Dim dTotal9, dValue9, dTotal10, dValue10, dTotal11, dValue11, dTotal12, dValue12, dTotal13, dValue13 As Double
        Dim dTotal14, dValue14, dTotal15, dValue15, dTotal16, dValue16, dTotal17, dValue17, dTotal18, dValue18 As Double
        ' 'Total' is written inside the loop, so for an empty table column 0 of the total row
        ' stays unset.
        For Each row As DataRow In myDS.Tables(0).Rows
            totalRow(0) = "Total"
            If Not String.IsNullOrEmpty(row(4).ToString) Then
                dValue4 = Double.Parse(row(4).ToString)
                ' The running sum is read back from totalRow instead of being kept only in a
                ' variable. For cells 100 and 250, totalRow(4) goes from empty to 100 and then to
                ' 350.
                If Not String.IsNullOrEmpty(totalRow(4).ToString) Then
                    dTotal4 = Double.Parse(totalRow(4).ToString)
                End If
                dTotal4 = dTotal4 + dValue4
                totalRow(4) = dTotal4
            End If
            If Not String.IsNullOrEmpty(row(5).ToString) Then
                dValue5 = Double.Parse(row(5).ToString)
                If Not String.IsNullOrEmpty(totalRow(5).ToString) Then
                    dTotal5 = Double.Parse(totalRow(5).ToString)
                End If
                dTotal5 = dTotal5 + dValue5
                totalRow(5) = dTotal5
            End If
            If Not String.IsNullOrEmpty(row(6).ToString) Then
                dValue6 = Double.Parse(row(6).ToString)
                If Not String.IsNullOrEmpty(totalRow(6).ToString) Then
                    dTotal6 = Double.Parse(totalRow(6).ToString)
                End If
                dTotal6 = dTotal6 + dValue6
                totalRow(6) = dTotal6
            End If
            If Not String.IsNullOrEmpty(row(7).ToString) Then
                dValue7 = Double.Parse(row(7).ToString)
                If Not String.IsNullOrEmpty(totalRow(7).ToString) Then
                    dTotal7 = Double.Parse(totalRow(7).ToString)
                End If
                dTotal7 = dTotal7 + dValue7
                totalRow(7) = dTotal7
            End If
            If Not String.IsNullOrEmpty(row(8).ToString) Then
                dValue8 = Double.Parse(row(8).ToString)
                If Not String.IsNullOrEmpty(totalRow(8).ToString) Then
                    dTotal8 = Double.Parse(totalRow(8).ToString)
                End If
                dTotal8 = dTotal8 + dValue8
                totalRow(8) = dTotal8
            End If
            If Not String.IsNullOrEmpty(row(9).ToString) Then
                dValue9 = Double.Parse(row(9).ToString)
                If Not String.IsNullOrEmpty(totalRow(9).ToString) Then
                    dTotal9 = Double.Parse(totalRow(9).ToString)
                End If
                dTotal9 = dTotal9 + dValue9
                totalRow(9) = dTotal9
            End If
            If Not String.IsNullOrEmpty(row(10).ToString) Then
                dValue10 = Double.Parse(row(10).ToString)
                If Not String.IsNullOrEmpty(totalRow(10).ToString) Then
                    dTotal10 = Double.Parse(totalRow(10).ToString)
                End If
                dTotal10 = dTotal10 + dValue10
                totalRow(10) = dTotal10
            End If
            If Not String.IsNullOrEmpty(row(11).ToString) Then
                dValue11 = Double.Parse(row(11).ToString)
                If Not String.IsNullOrEmpty(totalRow(11).ToString) Then
                    dTotal11 = Double.Parse(totalRow(11).ToString)
                End If
                dTotal11 = dTotal11 + dValue11
                totalRow(11) = dTotal11
            End If
            If Not String.IsNullOrEmpty(row(12).ToString) Then
                dValue12 = Double.Parse(row(12).ToString)
                If Not String.IsNullOrEmpty(totalRow(12).ToString) Then
                    dTotal12 = Double.Parse(totalRow(12).ToString)
                End If
                dTotal12 = dTotal12 + dValue12
                totalRow(12) = dTotal12
            End If
            If Not String.IsNullOrEmpty(row(13).ToString) Then
                dValue13 = Double.Parse(row(13).ToString)
                If Not String.IsNullOrEmpty(totalRow(13).ToString) Then
                    dTotal13 = Double.Parse(totalRow(13).ToString)
                End If
                dTotal13 = dTotal13 + dValue13
                totalRow(13) = dTotal13
            End If
            If Not String.IsNullOrEmpty(row(14).ToString) Then
                dValue14 = Double.Parse(row(14).ToString)
                If Not String.IsNullOrEmpty(totalRow(14).ToString) Then
                    dTotal14 = Double.Parse(totalRow(14).ToString)
                End If
                dTotal14 = dTotal14 + dValue14
                totalRow(14) = dTotal14
            End If
            If Not String.IsNullOrEmpty(row(15).ToString) Then
                dValue15 = Double.Parse(row(15).ToString)
                If Not String.IsNullOrEmpty(totalRow(15).ToString) Then
                    dTotal15 = Double.Parse(totalRow(15).ToString)
                End If
                dTotal15 = dTotal15 + dValue15
                totalRow(15) = dTotal15
            End If
            If Not String.IsNullOrEmpty(row(16).ToString) Then
                dValue16 = Double.Parse(row(16).ToString)
                If Not String.IsNullOrEmpty(totalRow(16).ToString) Then
                    dTotal16 = Double.Parse(totalRow(16).ToString)
                End If
                dTotal16 = dTotal16 + dValue16
                totalRow(16) = dTotal16
            End If
            If Not String.IsNullOrEmpty(row(17).ToString) Then
                dValue17 = Double.Parse(row(17).ToString)
                If Not String.IsNullOrEmpty(totalRow(17).ToString) Then
                    dTotal17 = Double.Parse(totalRow(17).ToString)
                End If
                dTotal17 = dTotal17 + dValue17
                totalRow(17) = dTotal17
            End If
            If Not String.IsNullOrEmpty(row(18).ToString) Then
                dValue18 = Double.Parse(row(18).ToString)
                If Not String.IsNullOrEmpty(totalRow(18).ToString) Then
                    dTotal18 = Double.Parse(totalRow(18).ToString)
                End If
                dTotal18 = dTotal18 + dValue18
                totalRow(18) = dTotal18
            End If
        Next
        myDS.Tables(0).Rows.Add(totalRow)
        Return totalRow
    End Function

    ''' <summary>
    ''' Rebuilds rowStyles for the report. It holds one key column (date in daily mode, patient
    ''' number otherwise), the name column when chkVisNavn is checked, and then amount columns 4 to
    ''' 20. Each style points at myDS's column with that index as its name.
    ''' </summary>
    Friend Sub SetPrintFormat(ByVal myDS As System.Data.DataSet)
        rowStyles.Clear()
        ' The key column takes position 1 in both modes. The name follows at 2, and the amounts
        ' start at 4.
        If chkVisDag.Checked Then
            Dim styleDato As New OPUS.Main.RowStyle
            styleDato.DataField = myDS.Tables(0).Columns("1").ToString
            styleDato.HeaderText = UpgradeSupport.LoadResString(9)
            styleDato.ColumnWidth = 14
            styleDato.VisiblePosition = 1
            rowStyles.Add(styleDato)
        Else
            Dim stylePasNr As New OPUS.Main.RowStyle
            stylePasNr.DataField = myDS.Tables(0).Columns("2").ToString
            stylePasNr.HeaderText = UpgradeSupport.LoadResString(3382)
            stylePasNr.ColumnWidth = 14
            stylePasNr.VisiblePosition = 1
            rowStyles.Add(stylePasNr)
        End If
        If chkVisNavn.Checked Then
            Dim styleNavn As New OPUS.Main.RowStyle
            styleNavn.DataField = myDS.Tables(0).Columns("3").ToString
            styleNavn.HeaderText = UpgradeSupport.LoadResString(3316)
            styleNavn.ColumnWidth = 35
            styleNavn.VisiblePosition = 2
            rowStyles.Add(styleNavn)
        End If

        ' Each amount column uses its own index as VisiblePosition, so Kontant, Kort, Post and
        ' Bank print as columns 4 to 7.
        Dim styleKontant As New OPUS.Main.RowStyle
        styleKontant.DataField = myDS.Tables(0).Columns("4").ToString
        styleKontant.HeaderText = UpgradeSupport.LoadResString(3318)
        styleKontant.ColumnWidth = 14
        styleKontant.VisiblePosition = 4
        rowStyles.Add(styleKontant)

        Dim styleKort As New OPUS.Main.RowStyle
        styleKort.DataField = myDS.Tables(0).Columns("5").ToString
        styleKort.HeaderText = UpgradeSupport.LoadResString(3319)
        styleKort.ColumnWidth = 14
        styleKort.VisiblePosition = 5
        rowStyles.Add(styleKort)

        Dim stylePost As New OPUS.Main.RowStyle
        stylePost.DataField = myDS.Tables(0).Columns("6").ToString
        stylePost.HeaderText = UpgradeSupport.LoadResString(3386)
        stylePost.ColumnWidth = 14
        stylePost.VisiblePosition = 6
        rowStyles.Add(stylePost)

        Dim styleBank As New OPUS.Main.RowStyle
        styleBank.DataField = myDS.Tables(0).Columns("7").ToString
        styleBank.HeaderText = UpgradeSupport.LoadResString(3385)
        styleBank.ColumnWidth = 14
        styleBank.VisiblePosition = 7
        rowStyles.Add(styleBank)

        Dim styleInnbTot As New OPUS.Main.RowStyle
        styleInnbTot.DataField = myDS.Tables(0).Columns("8").ToString
        styleInnbTot.HeaderText = UpgradeSupport.LoadResString(3393) & " " & UpgradeSupport.LoadResString(3391)
        styleInnbTot.ColumnWidth = 14
        styleInnbTot.VisiblePosition = 8
        rowStyles.Add(styleInnbTot)

        Dim styleInnbF As New OPUS.Main.RowStyle
        styleInnbF.DataField = myDS.Tables(0).Columns("9").ToString
        styleInnbF.HeaderText = UpgradeSupport.LoadResString(3387) & " " & UpgradeSupport.LoadResString(3388) & " F"
        styleInnbF.ColumnWidth = 14
        styleInnbF.VisiblePosition = 9
        rowStyles.Add(styleInnbF)

        Dim styleInnbD As New OPUS.Main.RowStyle
        styleInnbD.DataField = myDS.Tables(0).Columns("10").ToString
        styleInnbD.HeaderText = UpgradeSupport.LoadResString(3387) & " " & UpgradeSupport.LoadResString(3388) & " D"
        styleInnbD.ColumnWidth = 14
        styleInnbD.VisiblePosition = 10
        rowStyles.Add(styleInnbD)

        Dim styleInnbG As New OPUS.Main.RowStyle
        styleInnbG.DataField = myDS.Tables(0).Columns("11").ToString
        styleInnbG.HeaderText = UpgradeSupport.LoadResString(3387) & " " & UpgradeSupport.LoadResString(3388) & " G"
        styleInnbG.ColumnWidth = 14
        styleInnbG.VisiblePosition = 11
        rowStyles.Add(styleInnbG)

        Dim styleInnbABCE As New OPUS.Main.RowStyle
        styleInnbABCE.DataField = myDS.Tables(0).Columns("12").ToString
        styleInnbABCE.HeaderText = UpgradeSupport.LoadResString(3387) & " " & UpgradeSupport.LoadResString(3388) & " ABCEFGT"
        styleInnbABCE.ColumnWidth = 14
        styleInnbABCE.VisiblePosition = 12
        rowStyles.Add(styleInnbABCE)

        Dim styleTeknF As New OPUS.Main.RowStyle
        styleTeknF.DataField = myDS.Tables(0).Columns("13").ToString
        styleTeknF.HeaderText = UpgradeSupport.LoadResString(3389) & " " & UpgradeSupport.LoadResString(3388) & " F"
        styleTeknF.ColumnWidth = 14
        styleTeknF.VisiblePosition = 13
        rowStyles.Add(styleTeknF)

        Dim styleTeknD As New OPUS.Main.RowStyle
        styleTeknD.DataField = myDS.Tables(0).Columns("14").ToString
        styleTeknD.HeaderText = UpgradeSupport.LoadResString(3389) & " " & UpgradeSupport.LoadResString(3388) & " D"
        styleTeknD.ColumnWidth = 14
        styleTeknD.VisiblePosition = 14
        rowStyles.Add(styleTeknD)

        Dim styleTeknG As New OPUS.Main.RowStyle
        styleTeknG.DataField = myDS.Tables(0).Columns("15").ToString
        styleTeknG.HeaderText = UpgradeSupport.LoadResString(3389) & " " & UpgradeSupport.LoadResString(3388) & " G"
        styleTeknG.ColumnWidth = 14
        styleTeknG.VisiblePosition = 15
        rowStyles.Add(styleTeknG)

        Dim styleTeknABCE As New OPUS.Main.RowStyle
        styleTeknABCE.DataField = myDS.Tables(0).Columns("16").ToString
        styleTeknABCE.HeaderText = UpgradeSupport.LoadResString(3389) & " " & UpgradeSupport.LoadResString(3388) & " ABCEFGT"
        styleTeknABCE.ColumnWidth = 14
        styleTeknABCE.VisiblePosition = 16
        rowStyles.Add(styleTeknABCE)

        Dim styleSalg As New OPUS.Main.RowStyle
        styleSalg.DataField = myDS.Tables(0).Columns("17").ToString
        styleSalg.HeaderText = UpgradeSupport.LoadResString(3392)
        styleSalg.ColumnWidth = 14
        styleSalg.VisiblePosition = 17
        rowStyles.Add(styleSalg)

        Dim styleTotmod As New OPUS.Main.RowStyle
        styleTotmod.DataField = myDS.Tables(0).Columns("18").ToString
        styleTotmod.HeaderText = UpgradeSupport.LoadResString(3394) & " " & UpgradeSupport.LoadResString(3390) & "."
        styleTotmod.ColumnWidth = 14
        styleTotmod.VisiblePosition = 18
        rowStyles.Add(styleTotmod)

        Dim styleTotTekn As New OPUS.Main.RowStyle
        styleTotTekn.DataField = myDS.Tables(0).Columns("19").ToString
        styleTotTekn.HeaderText = UpgradeSupport.LoadResString(3394) & " " & UpgradeSupport.LoadResString(3390) & "."
        styleTotTekn.ColumnWidth = 14
        styleTotTekn.VisiblePosition = 19
        rowStyles.Add(styleTotTekn)

        Dim styleTotFin As New OPUS.Main.RowStyle
        styleTotFin.DataField = myDS.Tables(0).Columns("20").ToString
        styleTotFin.HeaderText = UpgradeSupport.LoadResString(3394) & " " & UpgradeSupport.LoadResString(3390) & "."
        styleTotFin.ColumnWidth = 14
        styleTotFin.VisiblePosition = 20
        rowStyles.Add(styleTotFin)
    End Sub

    ''' <summary>
    ''' Upper age bound of the G group in GetPayedGroups, chosen by the year of the treatment date:
    ''' 26 before the cutoff year written here, and 28 from that year on.
    ''' </summary>
    Private Function GetMaxAgeD3(ByVal compareDate As Date) As Short
        If compareDate.Year < 2025 Then
            Return 26
        Else
            Return 28
        End If
    End Function
End Class
