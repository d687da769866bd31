' Queries the patient tables through ADO and shows the result in a C1 TrueDBGrid, in one of two
' modes chosen by the form's Tag. With Tag "1" it builds a fixed ten-row table of patient counts
' per age band and sex, with row totals, percentages and column sums in the footers. With Tag "2"
' it lists the patients that match the filters, one grid row per patient. The checkbox array
' chkBox serves both modes, and each index has a different caption and SQL meaning per mode, so
' IniForm must run after any mode change to reset states and captions. Each HentData method
' rebuilds arrGrid through its iniTDBGrid method, adds WHERE clauses from the checkboxes and scope
' options, fills the grid and enables printing. cmdPrint_Click1 then turns the same checkbox state
' into report criteria lines.
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility
Imports C1.Win.C1TrueDBGrid
Imports OPUS.BusinessLogic
Imports OPUS.[Global]
Imports OPUS.Main
Imports OPUS.UI.General
Imports log4net
Friend Class frmPasientStat
	Inherits OPUS.UI.General.frmBase



	''' <summary>
	''' Set once the first Activated pass has built the grid, so later activations, such as
	''' returning focus to the form, do not reset the filters or reload data.
	''' </summary>
	Private bLoaded As Boolean
	''' <summary>
	''' Backing store for the grid. Each call to iniTDBGrid1 or iniTDBGrid2 replaces it entirely,
	''' and every other method reads and writes cells as (row, column) in whichever layout was built
	''' last.
	''' </summary>
	Private arrGrid As Rome.Service.OPUSXarrayDB
	
	'Hvis startet fra visit 8h, denne må være public for å virke.
	Public IsStartedFromElderix As Boolean
	
	''' <summary>
	''' Column indexes of the mode "1" grid: 0 is the age label, 1 to 3 are the sex counts, 4 is the
	''' row total and 5 the percentage. cCol1 is the last numeric column and cRow1 the last row,
	''' which collects counts whose age is null or outside every band.
	''' </summary>
	Private Enum GridCons1
		cAge = 0
		cMale
		cFemale
		cUnknown
		cTotal
		cProc
		cCol1 = cProc
		cRow1 = 9
	End Enum
	
	''' <summary>
	''' Indexes into chkBox. Aliases share an index because one checkbox carries a different filter
	''' in each mode: index 2 is cchkSlutt/cchkUtanRecall, 4 is cchkDod/cchkIkkeJrLinj and 5 is
	''' cchkIkkeDod/cchkITimebok. cchkIkkeSlutt is 3, cchkReg 6, cchkUnreg 7 and cchkSistaJrLinj 8.
	''' </summary>
	Private Enum cboCons
		cchkFraTil1
		cchkDenneBeh
        cchkSlutt
        cchkUtanRecall = cchkSlutt
        cchkIkkeSlutt
        cchkDod
        cchkIkkeJrLinj = cchkDod
		cchkIkkeDod
        cchkITimebok = cchkIkkeDod
		cchkReg
		cchkUnreg
        cchkSistaJrLinj
	End Enum

	''' <summary>
	''' Column indexes of the mode "2" patient list; column 0 holds the patient ActorID, which is
	''' hidden but read back on double-click.
	''' </summary>
	Private Enum GridCons2
		cPID = 0
		cPasNo
		cName
		cFdato
		cAdress
		cCol2 = cAdress
	End Enum

    Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
        On Error Resume Next
        Close()
    End Sub
	
	''' <summary>
	''' Keeps paired filters mutually exclusive. The index 4/5 pair is exclusive only in mode "1";
	''' in mode "2" those indexes are the independent cchkIkkeJrLinj and cchkITimebok filters, so
	''' both may be checked.
	''' </summary>
	Private Sub chkBox_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBox.CheckStateChanged
		Dim Index As Short = chkBox.GetIndex(eventSender)
		On Error Resume Next

		Select Case Index
			Case cboCons.cchkDod
                If chkBox(cboCons.cchkDod).CheckState = CheckState.Checked And Me.Tag = "1" Then
                    chkBox(cboCons.cchkIkkeDod).CheckState = CheckState.Unchecked
                End If

			Case cboCons.cchkIkkeDod
                If chkBox(cboCons.cchkIkkeDod).CheckState = CheckState.Checked And Me.Tag = "1" Then
                    chkBox(cboCons.cchkDod).CheckState = CheckState.Unchecked
                End If

			Case cboCons.cchkReg
				If chkBox(cboCons.cchkReg).CheckState = CheckState.Checked Then
                    chkBox(cboCons.cchkUnreg).CheckState = CheckState.Unchecked
                End If

            Case cboCons.cchkUnreg
                If chkBox(cboCons.cchkUnreg).CheckState = CheckState.Checked Then
                    chkBox(cboCons.cchkReg).CheckState = CheckState.Unchecked
                End If

            ' The from/to date pickers are enabled only while the range checkbox is checked.
            ' Initialize disables them at load to match the box's unchecked start.
            Case cboCons.cchkFraTil1


                If chkBox(cboCons.cchkFraTil1).CheckState = CheckState.Checked Then
                    cboDato0.Enabled = True
                    cboDato1.Enabled = True
                    cboDato0.Focus()
                ElseIf chkBox(cboCons.cchkFraTil1).CheckState = CheckState.Unchecked Then
                    cboDato0.Enabled = False
                    cboDato1.Enabled = False
                End If
		End Select
	End Sub
	
    ''' <summary>
    ''' Active and not-active are exclusive because they add contradictory "Active" conditions to
    ''' the query; leaving both unchecked applies no Active filter.
    ''' </summary>
    Private Sub chkBoxActive_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBoxActive.CheckStateChanged
        On Error Resume Next

        If chkBoxActive.CheckState = CheckState.Checked Then
            chkBoxNotActive.CheckState = CheckState.Unchecked
        End If
    End Sub

    Private Sub chkBoxNotActive_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBoxNotActive.CheckStateChanged
        On Error Resume Next

        If chkBoxNotActive.CheckState = CheckState.Checked Then
            chkBoxActive.CheckState = CheckState.Unchecked
        End If
    End Sub

	''' <summary>
	''' Switches mode and resets the checkboxes for it. The grid keeps the old mode's data until
	''' VelgPB runs a new query, so printing is disabled meanwhile.
	''' </summary>
	Private Sub cmdChange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChange.Click
		On Error GoTo err_cmdChange
		cmdPrint.Enabled = False
		
		Select Case Me.Tag
			Case "1"
				Me.Tag = "2"
				IniForm()
				
			Case "2"
				Me.Tag = "1"
				IniForm()
		End Select
		Exit Sub
err_cmdChange: 
		Call ErrMod.VisErr("frmPasientStat, cmdChange_Click")
		Err.Clear()
	End Sub
	
    ''' <summary>
    ''' Runs its body only once per form instance. Mode "1" loads the statistics at once with
    ''' IniForm's default filters, while mode "2" only builds an empty list and waits for VelgPB. A
    ''' Tag other than "1" or "2" leaves no grid.
    ''' </summary>
    Private Sub frmPasientStat_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        On Error Resume Next
        If bLoaded Then Exit Sub
        IniForm()

        ' Lets pending window messages such as painting run before the grid is built and the query
        ' blocks the UI thread.
        Application.DoEvents()

        If Not bLoaded Then
            Select Case Me.Tag
                Case "1"
                    iniTDBGrid1()
                    HentData1()
                Case "2"
                    iniTDBGrid2()
            End Select
        End If
        bLoaded = True
    End Sub
	
	''' <summary>
	''' Translate, SetPermissions and Initialize run here, before Activated, so the Tag must already
	''' hold the mode when the form loads: SetPermissions reads it.
	''' </summary>
	Private Sub frmPasientStat_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Translate()
        SetPermissions()
        Initialize()

        Call modControl.FormatMSDate(cboDato0)
        Call modControl.FormatMSDate(cboDato1)

        cboDato0.Value = CDate(Today)
        cboDato1.Value = CDate(Today)
        ' Index 1 is cchkDenneBeh. It is hidden but still read by cmdPrint_Click1, where it stays
        ' unchecked after IniForm.
        chkBox(1).Visible = False
	End Sub

    ''' <summary>
    ''' Fills the provider and clinic combos that optBeh and optClinic use to narrow the query by
    ''' responsible employee or business.
    ''' </summary>
    Private Sub Initialize()
        UpgradeSupport.FillCboProvider(cboBeh, 0, 0, False, False, True, 0)
        UpgradeSupport.SetCboProvider(cboBeh)

        UpgradeSupport.FillCboClinic(cboClinic, False, False, False, False)
        UpgradeSupport.SetcboClinic(cboClinic)
        cboDato0.Enabled = False
        cboDato1.Enabled = False
    End Sub

    ''' <summary>
    ''' Widths are recalculated from the grid's current size, so resizing is skipped while minimised
    ''' and done again when the form is restored.
    ''' </summary>
    Private Sub frmPasientStat_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        On Error Resume Next
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub

        ResizeTDBGrid()
    End Sub

    Private Sub cmdExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExcel.Click
        modTDBGrid.TDBExportExcel(TDBGrid)
    End Sub

    ''' <summary>
    ''' Builds the mode "1" layout: one text age column and five Decimal columns, with exactly ten
    ''' rows (0 to 9) to match GridCons1.cRow1. Row 9 gets the label for counts with no usable age.
    ''' </summary>
    Private Sub iniTDBGrid1()
        On Error GoTo err_iniTDBGrid1
        Dim Width As Integer
        Dim X As Short
        Dim iChildren As Integer

        Width = 100
        arrGrid = New Rome.Service.OPUSXarrayDB
        arrGrid.AppendColumn(UpgradeSupport.LoadResString(3703), GetType(String), Width)
        arrGrid.AppendColumn(UpgradeSupport.LoadResString(3705), GetType(Decimal), Width)
        arrGrid.AppendColumn(UpgradeSupport.LoadResString(3706), GetType(Decimal), Width)
        arrGrid.AppendColumn(UpgradeSupport.LoadResString(3707), GetType(Decimal), Width)
        arrGrid.AppendColumn(UpgradeSupport.LoadResString(3708), GetType(Decimal), Width)
        arrGrid.AppendColumn(UpgradeSupport.LoadResString(3709), GetType(Decimal), Width)

        For X = 0 To 9
            arrGrid.AppendRows()
        Next

        TDBGrid.DataSource = arrGrid.DataTable

        ' The first two band labels depend on the child-age limit, and HentData1 uses the same
        ' limit for its bands, so the two must stay in step. For example, a limit of 17 gives the
        ' labels "0-17" and "18-29".
        If OpusGlobal.Instance.App.Country = OpusCountry.Sweden Then
            iChildren = OPUS.General.Functions.GetExtendedSwedishChildAge
            arrGrid(0, 0) = "0-" & iChildren.ToString
            arrGrid(1, 0) = (iChildren + 1).ToString & "-29"
        Else
            arrGrid(0, 0) = "0-19"
            arrGrid(1, 0) = "20-29"
        End If

        arrGrid(2, 0) = "30-39"
        arrGrid(3, 0) = "40-49"
        arrGrid(4, 0) = "50-59"
        arrGrid(5, 0) = "60-69"
        arrGrid(6, 0) = "70-79"
        arrGrid(7, 0) = "80-89"
        arrGrid(8, 0) = "90-"
        arrGrid(9, 0) = UpgradeSupport.LoadResString(3701)

        With TDBGrid
            .AlternatingRows = True
            .Caption = UpgradeSupport.LoadResString(3702)
            .ExtendRightColumn = True
            .FooterStyle.BackColor = Color.Yellow

            .Columns(0).FooterText = UpgradeSupport.LoadResString(3704)
            .Splits(0).FooterStyle.Font = New System.Drawing.Font(.Splits(0).FooterStyle.Font, System.Drawing.FontStyle.Bold)

            ' Columns 1 to 5 are numeric, so their cells and footers are right-aligned; column 0
            ' keeps the default alignment.
            For X = 1 To 5
                .Splits(0).DisplayColumns(X).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
                .Splits(0).DisplayColumns(X).Style.HorizontalAlignment = AlignHorzEnum.Far
                .Splits(0).DisplayColumns(X).FooterStyle.HorizontalAlignment = AlignHorzEnum.Far
            Next
            .ColumnFooters = True
            .Splits(0).RecordSelectors = False
        End With

        ResizeTDBGrid()
        ' Sets every numeric cell and footer to 0. CalcGrid later adds onto the percentage footer,
        ' so it needs this "0" start.
        ResetGrid()

        Exit Sub
err_iniTDBGrid1: 
        Call ErrMod.VisErr("frmPasientStat, iniTDBGrid1")
        Err.Clear()
    End Sub

	''' <summary>
	''' Builds the empty mode "2" layout with five columns and no rows; HentData2 appends one row
	''' per patient.
	''' </summary>
	Private Sub iniTDBGrid2()
		
		On Error GoTo err_iniTDBGrid2
		Dim Width As Integer
		Dim X As Short
		
		Width = 100
		
		arrGrid = New Rome.Service.OPUSXarrayDB
		arrGrid.AppendColumn("PID", GetType(String), Width)
		arrGrid.AppendColumn(UpgradeSupport.LoadResString(3711), GetType(String), Width)
		arrGrid.AppendColumn(UpgradeSupport.LoadResString(3712), GetType(String), Width)
        ' For OpusLang 1 and 3 the birth date column holds text instead of Date, which changes how
        ' the grid formats and sorts it.
        If UpgradeSupport.OpusLang = 1 Or UpgradeSupport.OpusLang = 3 Then

            arrGrid.AppendColumn(UpgradeSupport.LoadResString(3713), GetType(String), Width)
        Else
            arrGrid.AppendColumn(UpgradeSupport.LoadResString(3713), GetType(Date), Width)
        End If

        arrGrid.AppendColumn(UpgradeSupport.LoadResString(3714), GetType(String), Width)
		
		TDBGrid.DataSource = arrGrid.DataTable
		
		With TDBGrid
			.AlternatingRows = True
			.Caption = UpgradeSupport.LoadResString(3710)
			.FooterStyle.BackColor = Color.Yellow
			For X = 1 To 4
				.Splits(0).DisplayColumns(X).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
				.Splits(0).DisplayColumns(X).Style.HorizontalAlignment = AlignHorzEnum.Near
				
				.Splits(0).DisplayColumns(X).FooterStyle.HorizontalAlignment = AlignHorzEnum.Near
			Next 
			
			
			.Splits(0).FooterStyle.Font = New System.Drawing.Font(.Splits(0).FooterStyle.Font, System.Drawing.FontStyle.Bold)
			.ColumnFooters = True
			.Splits(0).RecordSelectors = False
			.AllowColSelect = False
			.AllowRowSelect = False
		End With
		
        

        ResizeTDBGrid()

		Exit Sub
err_iniTDBGrid2: 
		Call ErrMod.VisErr("frmPasientStat, iniTDBGrid2")
		Err.Clear()
	End Sub

	''' <summary>
	''' Sizes the columns for the current mode. Mode "1" splits the usable width evenly over six
	''' columns: with a 630-pixel grid and a 17-pixel scrollbar each gets (630 - 17 - 30) / 6 =
	''' 97.17. Mode "2" gives fixed twip widths to columns 1 to 3 and the rest, less 100 twips, to
	''' the address column.
	''' </summary>
	Private Sub ResizeTDBGrid()
        On Error Resume Next
		Dim Width As Double
		Dim X As Short
		Dim GridRef As C1TrueDBGrid = TDBGrid

		If Me.Tag = "1" Then
			GridRef.Splits(0).DisplayColumns(5).Visible = True
			GridRef.Splits(0).DisplayColumns(GridCons1.cAge).Visible = True
			
			Width = ((GridRef.Width) - (GridRef.VScrollBar.Width) - 30) / 6
			For X = 0 To GridCons1.cCol1
				GridRef.Splits(0).DisplayColumns(X).Width = Width
			Next 
		ElseIf Me.Tag = "2" Then 
			' The PID column stays in the data for the double-click lookup but is hidden and given
			' zero width, so it takes no room.
			GridRef.Splits(0).DisplayColumns(GridCons2.cPID).Visible = False
			GridRef.Splits(0).DisplayColumns(GridCons2.cPID).Width = 0
			GridRef.Splits(0).DisplayColumns(GridCons2.cPasNo).Width = VB6.TwipsToPixelsX(800)
			GridRef.Splits(0).DisplayColumns(GridCons2.cName).Width = VB6.TwipsToPixelsX(3000)
			GridRef.Splits(0).DisplayColumns(GridCons2.cFdato).Width = VB6.TwipsToPixelsX(2000)
			GridRef.Splits(0).DisplayColumns(GridCons2.cAdress).Width = GridRef.Width - (VB6.TwipsToPixelsX(100) + GridRef.Splits(0).DisplayColumns(1).Width + GridRef.Splits(0).DisplayColumns(2).Width + GridRef.Splits(0).DisplayColumns(3).Width) 
			
			
		End If
		GridRef = Nothing
	End Sub

    ''' <summary>
    ''' Only the patient list has a PID in column 0; in mode "1" column 0 is an age label, so a
    ''' double-click does nothing there.
    ''' </summary>
    Private Sub TDBGrid_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles TDBGrid.DoubleClick
        On Error Resume Next
        If Me.Tag = "2" Then
            Call PasVelg(CInt(TDBGrid(TDBGrid.Row, 0)), False)
        End If
    End Sub


    Private Sub VelgPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VelgPB.Click
        On Error Resume Next
        cmdPrint.Enabled = False
        ' The date order is checked even when the range checkbox is unchecked. Both pickers start
        ' at today, so they pass unless changed.
        If cboDato0.Value <= cboDato1.Value Then
            Select Case Me.Tag
                Case "1"
                    HentData1()
                Case "2"
                    HentData2()
            End Select
        Else
            Call UserMessage.ShowWarning(Me, UpgradeSupport.LoadResString(3344))
        End If
    End Sub
    ''' <summary>
    ''' Age is the difference of calendar years only, so someone whose birthday has not yet come
    ''' this year is counted one year older. Null or unconvertible input gives -1.
    ''' </summary>
    Private Function GetAge(ByVal Dato As Object) As Short
        On Error GoTo err_GetAge
        If Not IsDBNull(Dato) Then
            GetAge = Year(Today) - Year(CDate(Dato))
        Else
            GetAge = -1
        End If
        Exit Function
err_GetAge:
        Call Err.Clear()
        GetAge = -1
    End Function

    ''' <summary>
    ''' Adds a count to one age-band row: sex 1 goes to column 1, sex 2 to column 2, and every other
    ''' value to column 3. Column 4 gets the same amount, and CalcGrid later recomputes it from the
    ''' three.
    ''' </summary>
    Private Sub setData(ByVal iRow As Short, ByVal sex As Short, ByVal number As Integer)
        On Error Resume Next
        'Account for the total
        arrGrid(iRow, 4) = arrGrid(iRow, 4) + number

        If sex = 2 Then
            arrGrid(iRow, 2) = arrGrid(iRow, 2) + number
        ElseIf sex = 1 Then
            arrGrid(iRow, 1) = arrGrid(iRow, 1) + number
        Else
            arrGrid(iRow, 3) = arrGrid(iRow, 3) + number
        End If

    End Sub

	''' <summary>
	''' Mode "1" zeroes every numeric cell of all ten rows plus the footers. Mode "2" only blanks
	''' the footers, since iniTDBGrid2 rebuilds its rows.
	''' </summary>
	Private Sub ResetGrid()
		On Error Resume Next
		Dim X As Short
		Dim Y As Short
		
		Select Case Me.Tag
			Case "1"
				For X = 0 To GridCons1.cRow1
					For Y = 1 To GridCons1.cCol1
						arrGrid(X, Y) = 0
						TDBGrid.Columns(Y).FooterText = CStr(0)
					Next 
				Next 
			Case "2"
				For Y = 0 To GridCons2.cCol2
					TDBGrid.Columns(Y).FooterText = ""
				Next 
		End Select
	End Sub
	
	''' <summary>
	''' Derives row totals, column sums and per-band percentages from the counts that setData left
	''' in columns 1 to 3.
	''' </summary>
	Private Sub CalcGrid()
        On Error GoTo err_CalcGrid

        Dim Row As Short
        Dim Males As Integer
        Dim Females As Integer
        Dim Total As Integer
        Dim Unknown As Integer

        For Row = 0 To GridCons1.cRow1
            'Account for the total per row including the unknown.
            arrGrid(Row, 4) = CInt(arrGrid(Row, 1)) + CInt(arrGrid(Row, 2)) + CInt(arrGrid(Row, 3))

            'Total
            Males = Males + CInt(arrGrid(Row, 1))
            Females = Females + CInt(arrGrid(Row, 2))
            Total = Total + CInt(arrGrid(Row, 4))
            Unknown = Unknown + CInt(arrGrid(Row, 3))
        Next

        Me.TDBGrid.Columns(1).FooterText = CStr(Males)
        Me.TDBGrid.Columns(2).FooterText = CStr(Females)
        Me.TDBGrid.Columns(GridCons1.cTotal).FooterText = CStr(Total)
        Me.TDBGrid.Columns(3).FooterText = CStr(Unknown)

        'Percentage alder
        For Row = 0 To GridCons1.cRow1
            If Total <> 0 Then
                arrGrid(Row, GridCons1.cProc) = VB6.Format(arrGrid(Row, 4) / Total * 100, "Standard")
            Else
                arrGrid(Row, GridCons1.cProc) = VB6.Format(0, "standard")
            End If
            ' The percentage footer is a running sum that starts from the "0" set by ResetGrid and
            ' ends near 100.00; per-row rounding can leave it slightly off.
            TDBGrid.Columns(GridCons1.cProc).FooterText = VB6.Format(CDbl(Me.TDBGrid.Columns(GridCons1.cProc).FooterText) + arrGrid(Row, GridCons1.cProc), "Standard")
        Next

        Exit Sub

err_CalcGrid:
        Call ErrMod.VisErr("frmPasientStat, CalcGrid")
        Err.Clear()
    End Sub
	
	''' <summary>
	''' Runs the mode "1" count query grouped by exact age and SEX, then folds each (age, sex,
	''' count) row into its band with setData before CalcGrid computes the totals.
	''' </summary>
	Private Sub HentData1()
		On Error GoTo err_HentData
        Cursor.Current = Cursors.WaitCursor

        Dim lSqlString As String
        Dim Rst As ADODB.Recordset
        Dim sex As Short
        Dim AGE As Integer
        Dim ChildAge, ChildMin As Integer
        Dim OpusApp As OpusGlobal
        OpusApp = OpusGlobal.Instance

        iniTDBGrid1()
        ResetGrid()

        ' AGE is the whole years since Birthdate, less one when the birthday's day of the year is
        ' still ahead of today's. A null Birthdate yields a null AGE, which is handled below.
        lSqlString = "Select COUNT(*) as Number, SEX, DATEDIFF(YEAR,Birthdate,Getdate()) - CASE WHEN (DATEPART(dy ,Birthdate) - DATEPART(dy ,Getdate()) ) > 0 THEN 1 ELSE 0 END AS AGE from MainActor M inner join CustomerActor C On M.ActorID = C.ActorID inner join PatientActor P on M.ActorID = P.ActorID where ActorType = " & CStr(1) & " "

        ' Indexes are used as plain numbers here: 2 and 3 filter on RegQuitted, 4 and 5 on
        ' RegDeceased, and 6 and 7 on CustomerNo. These match the mode "1" meanings of cboCons.
        With chkBox
            If .Item(2).CheckState = CheckState.Checked Then lSqlString = lSqlString & " and not RegQuitted is null "
            If .Item(3).CheckState = CheckState.Checked Then lSqlString = lSqlString & " and RegQuitted is null "
            If .Item(4).CheckState = CheckState.Checked Then lSqlString = lSqlString & " and not RegDeceased is null "
            If .Item(5).CheckState = CheckState.Checked Then lSqlString = lSqlString & " and RegDeceased is null "
            If chkBoxActive.CheckState = CheckState.Checked Then
                lSqlString = lSqlString & " and Active = 1 "
            End If
            If chkBoxNotActive.CheckState = CheckState.Checked Then
                lSqlString = lSqlString & " and Active <> 1 "
            End If
            If .Item(6).CheckState = CheckState.Checked Then lSqlString = lSqlString & " and not CustomerNo is NULL "
            If .Item(7).CheckState = CheckState.Checked Then lSqlString = lSqlString & " and CustomerNo is NULL "
        End With

        With optAll
            Select Case True
                Case optAll.Checked
                    lSqlString = lSqlString & ""
                Case optClinic.Checked
                    ' The clinic scope maps the combo's license ID to the business ActorID with a
                    ' subquery; a SelectedValue that CLng can't convert jumps to the error
                    ' handler.
                    lSqlString = lSqlString & String.Format(" and C.RespBusiness_ID = (select ActorID from Business where BusinessLicenseID = {0}) ", CLng(cboClinic.SelectedValue))
                Case optBeh.Checked
                    ' In the Frontdesk application the provider combo's license ID is read from
                    ' the selected item's ItemData instead of SelectedValue.
                    If OpusApp.App.MinorType = MinorApplicationType.Frontdesk Then
                        lSqlString = lSqlString & String.Format(" and C.RespEmployee_ID = (select ActorID from Employee where EmployeeLicenseID = {0}) ", CLng(cboBeh.SelectedItem.ItemData))
                    Else
                        lSqlString = lSqlString & String.Format(" and C.RespEmployee_ID = (select ActorID from Employee where EmployeeLicenseID = {0}) ", CLng(cboBeh.SelectedValue))
                    End If
            End Select
        End With


        ' The range covers whole days, from 00:00:01 on the first day to 23:59:59 on the last.
        If chkBox(cboCons.cchkFraTil1).CheckState = CheckState.Checked Then
            lSqlString = lSqlString & " and RegDate between " & sqlDato(cboDato0.Value, False, "00:00:01") & " AND " & sqlDato(cboDato1.Value.Date, False, "23:59:59")
        End If

        ' The GROUP BY repeats the full AGE expression because SQL Server cannot group by a
        ' select-list alias.
        lSqlString = lSqlString & " GROUP BY DATEDIFF(YEAR,Birthdate,Getdate()) - CASE WHEN (DATEPART(dy ,Birthdate) - DATEPART(dy ,Getdate()) ) > 0 THEN 1 ELSE 0 END ,SEX"

        Rst = New ADODB.Recordset
        Rst.Open(lSqlString, UpgradeSupport.AdoCon)

        ' The first band ends at 19 by default, and ChildMin starts the next band. With a limit of
        ' 19, age 25 goes to row 1 (20 to 29).
        ChildAge = 19
        If OpusApp.App.Country = OpusCountry.Sweden Then
            ChildAge = OPUS.General.Functions.GetExtendedSwedishChildAge
        End If
        ChildMin = ChildAge + 1


        Do While Not Rst.EOF
            ' A null age can't be compared with the Case ranges, so its count goes straight to the
            ' last row; negative ages fall through to Case Else and land there too. In this loop
            ' AGE holds the group's count, not an age.
            If Rst.Fields("AGE").Value Is DBNull.Value Then
                sex = CShort(IkkeNullTall(Rst.Fields("SEX").Value))
                AGE = CInt(IkkeNullTall(Rst.Fields("Number").Value))
                setData(GridCons1.cRow1, sex, AGE)
            Else

                Select Case Rst.Fields("AGE").Value

                    Case 0 To ChildAge
                        sex = CShort(IkkeNullTall(Rst.Fields("SEX").Value))
                        AGE = CInt(IkkeNullTall(Rst.Fields("Number").Value))
                        setData(0, sex, AGE)

                    Case ChildMin To 29
                        sex = CShort(IkkeNullTall(Rst.Fields("SEX").Value))
                        AGE = CInt(IkkeNullTall(Rst.Fields("Number").Value))
                        setData(1, sex, AGE)

                    Case 30 To 39
                        sex = CShort(IkkeNullTall(Rst.Fields("SEX").Value))
                        AGE = CInt(IkkeNullTall(Rst.Fields("Number").Value))
                        setData(2, sex, AGE)

                    Case 40 To 49
                        sex = CShort(IkkeNullTall(Rst.Fields("SEX").Value))
                        AGE = CInt(IkkeNullTall(Rst.Fields("Number").Value))
                        setData(3, sex, AGE)

                    Case 50 To 59
                        sex = CShort(IkkeNullTall(Rst.Fields("SEX").Value))
                        AGE = CInt(IkkeNullTall(Rst.Fields("Number").Value))
                        setData(4, sex, AGE)

                    Case 60 To 69
                        sex = CShort(IkkeNullTall(Rst.Fields("SEX").Value))
                        AGE = CInt(IkkeNullTall(Rst.Fields("Number").Value))
                        setData(5, sex, AGE)

                    Case 70 To 79
                        sex = CShort(IkkeNullTall(Rst.Fields("SEX").Value))
                        AGE = CInt(IkkeNullTall(Rst.Fields("Number").Value))
                        setData(6, sex, AGE)

                    Case 80 To 89
                        sex = CShort(IkkeNullTall(Rst.Fields("SEX").Value))
                        AGE = CInt(IkkeNullTall(Rst.Fields("Number").Value))
                        setData(7, sex, AGE)

                    Case Is >= 90
                        sex = CShort(IkkeNullTall(Rst.Fields("SEX").Value))
                        AGE = CInt(IkkeNullTall(Rst.Fields("Number").Value))
                        setData(8, sex, AGE)
                    Case Else
                        sex = CShort(IkkeNullTall(Rst.Fields("SEX").Value))
                        AGE = CInt(IkkeNullTall(Rst.Fields("Number").Value))
                        setData(GridCons1.cRow1, sex, AGE)
                End Select

            End If

            Rst.MoveNext()

        Loop

        CalcGrid()
        Rst.Close()
        Rst = Nothing

        TDBGrid.Rebind(True)
        TDBGrid.Refresh()

        ' Mode "1" always has ten rows, so printing is enabled after every query that succeeds.
        If arrGrid.Count > 0 Then cmdPrint.Enabled = True
        Cursor.Current = Cursors.Default
		Exit Sub
err_HentData: 
        Cursor.Current = Cursors.Default
		Call ErrMod.VisErr("frmPasientStat, HentData")
		Err.Clear()
	End Sub
	
	''' <summary>
	''' Builds the report from the live grid plus up to four criteria lines in sCriteria(1) to
	''' sCriteria(4); index 0 is never used.
	''' </summary>
	Private Sub cmdPrint_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
		Dim rptGrid As New rptTrueDBGrid
		On Error GoTo err_PrintClick
		
		Dim sCriteria(4) As String
		Dim X As Short
		
		With rptGrid
			.Document.Name = Me.Text
			.bOrientationLandscape = False
			.bDontShowGrid = True
			.bAlignCenter = True
			.bShowPageNo = True
			.PageSettings.Margins.Top = 1
			.PageSettings.Margins.Bottom = 1
			.PageSettings.Margins.Left = 0
			
			'    'Standard print variables for all print
			WkrPrint.IniWorker(pubWID, pubCID)
			.C1.Text = WkrPrint.PrintLine_Renamed(1)
			.C2.Text = WkrPrint.PrintLine_Renamed(2)
			.C3.Text = WkrPrint.PrintLine_Renamed(3)
			.C4.Text = WkrPrint.PrintLine_Renamed(4)
			.C5.Text = WkrPrint.PrintLine_Renamed(5)
			.C6.Text = WkrPrint.PrintLine_Renamed(6)
			
			.Grid = TDBGrid
			.Logo.Image = WkrPrint.LogoType
			.A1.Text = UpgradeSupport.LoadResString(777) & ": " & VB6.Format(Now, "Short Date")
			.D1.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
			.D2.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
			.D3.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
			.D4.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
			'    'Ut for denne rapport
			
			sCriteria(1) = UpgradeSupport.LoadResString(3453)
			X = 2
			If chkBox(cboCons.cchkDenneBeh).CheckState = CheckState.Checked Then
				sCriteria(X) = UpgradeSupport.LoadResString(3715) & UpgradeSupport.objWkr.Name
				X = 3
			End If
            With optAll
                ' Exactly one scope option adds a line, and X moves past it whichever option is
                ' checked.
                Select Case True
                    Case optAll.Checked
                        sCriteria(X) = UpgradeSupport.LoadResString(3715) & optAll.Text
                    Case optClinic.Checked
                        sCriteria(X) = UpgradeSupport.LoadResString(3715) & cboClinic.SelectedValue.ToString
                    Case optBeh.Checked
                        sCriteria(X) = UpgradeSupport.LoadResString(3715) & cboBeh.SelectedValue.ToString
                End Select
                X = (CShort(X + 1))
            End With

			Select Case Me.Tag
				Case "1"
					.lblHeader.Text = UpgradeSupport.LoadResString(3716)
                    If chkBox(cboCons.cchkFraTil1).CheckState = CheckState.Checked Then
                        sCriteria(X) = UpgradeSupport.LoadResString(3717) & cboDato0.Value.Date.ToString & UpgradeSupport.LoadResString(3457) & cboDato1.Value.Date.ToString
                        X = (CShort(X + 1))
                    End If
					
					
					
                    If chkBox(cboCons.cchkDod).CheckState = CheckState.Checked Then
                        If X > 4 Then
                            sCriteria(4) = sCriteria(4) & ", " & UpgradeSupport.LoadResString(3718)
                        Else
                            sCriteria(X) = UpgradeSupport.LoadResString(3718)
                            X = (CShort(X + 1))
                        End If
                    End If
                    If chkBox(cboCons.cchkSlutt).CheckState = CheckState.Checked Then
                        If X > 4 Then
                            sCriteria(4) = sCriteria(4) & ", " & UpgradeSupport.LoadResString(3719)
                        Else
                            sCriteria(X) = UpgradeSupport.LoadResString(3720)
                            X = (CShort(X + 1))
                        End If
                    End If
				Case "2"
					.lblHeader.Text = UpgradeSupport.LoadResString(3710)

                    If chkBox(cboCons.cchkFraTil1).CheckState = CheckState.Checked Then
                        sCriteria(X) = UpgradeSupport.LoadResString(3721) & cboDato0.Value.Date.ToString & UpgradeSupport.LoadResString(3457) & cboDato1.Value.Date.ToString
                        X = (CShort(X + 1))
                    End If
					
					
                    If chkBox(cboCons.cchkIkkeJrLinj).CheckState = CheckState.Checked Then
                        If X > 4 Then
                            sCriteria(4) = sCriteria(4) & ", " & UpgradeSupport.LoadResString(3726)
                        Else
                            sCriteria(X) = UpgradeSupport.LoadResString(3726)
                            X = (CShort(X + 1))
                        End If
                    End If
                    If chkBox(cboCons.cchkITimebok).CheckState = CheckState.Checked Then
                        If X > 4 Then
                            sCriteria(4) = sCriteria(4) & ", " & UpgradeSupport.LoadResString(3723)
                        Else
                            sCriteria(X) = UpgradeSupport.LoadResString(3723)
                            X = (CShort(X + 1))
                        End If
                    End If

                    If chkBox(cboCons.cchkSlutt).CheckState = CheckState.Checked Then
                        If X > 4 Then
                            sCriteria(4) = sCriteria(4) & ", " & UpgradeSupport.LoadResString(3725)
                        Else
                            sCriteria(X) = UpgradeSupport.LoadResString(3725)
                            X = (CShort(X + 1))
                        End If
                    End If


                    If chkBox(cboCons.cchkSistaJrLinj).CheckState = CheckState.Checked Then
                        If X > 4 Then
                            sCriteria(4) = sCriteria(4) & ", " & UpgradeSupport.LoadResString(3727) & " " & txtDagar.Text & " " & UpgradeSupport.LoadResString(3728)
                        Else
                            sCriteria(X) = UpgradeSupport.LoadResString(3727) & " " & txtDagar.Text & " " & UpgradeSupport.LoadResString(3728)
                            X = (CShort(X + 1))
                        End If
                    End If
			End Select
			
			
			
			
			
			'    'Standard print end
            If chkBox(cboCons.cchkUnreg).CheckState = CheckState.Checked Then
                If X > 4 Then
                    sCriteria(4) = sCriteria(4) & ", " & UpgradeSupport.LoadResString(3732)
                Else
                    sCriteria(X) = UpgradeSupport.LoadResString(3732)
                    X = (CShort(X + 1))
                End If
            End If
			
			If X > 2 Then
				.D1.Text = sCriteria(1)
				.D2.Text = sCriteria(2)
				.D3.Text = sCriteria(3)
				.D4.Text = sCriteria(4)
			End If
			
			PrintUI.PrintReport(rptGrid, 7000)
		End With
		rptGrid = Nothing
		Exit Sub
		
err_PrintClick: 
        Call ErrMod.VisErr("frm_JournalStat, cmdPrint_Click")
        Err.Clear()
	End Sub

    ''' <summary>
    ''' Clears all nine checkboxes (indexes 0 to 8), then sets the default filters and captions for
    ''' the current mode. Unchecking the range box fires its handler, which disables the date
    ''' pickers again.
    ''' </summary>
    Private Sub IniForm()
        On Error Resume Next
        Dim X As Short

        For X = 0 To 8
            chkBox(X).CheckState = CheckState.Unchecked
        Next
        Select Case Me.Tag
            Case "1"
                ' Mode "1" defaults to RegDeceased null, RegQuitted null and CustomerNo present
                ' (indexes 5, 3 and 6 in HentData1).
                chkBox(cboCons.cchkIkkeDod).CheckState = CheckState.Checked
                chkBox(cboCons.cchkIkkeSlutt).CheckState = CheckState.Checked
                chkBox(cboCons.cchkReg).CheckState = CheckState.Checked
                cmdChange.Text = UpgradeSupport.LoadResString(3710)
                Me.Text = UpgradeSupport.LoadResString(3716)
                chkBox(cboCons.cchkFraTil1).Text = UpgradeSupport.LoadResString(3733)
                chkBox(cboCons.cchkIkkeDod).Text = UpgradeSupport.LoadResString(3734)
                chkBox(cboCons.cchkDod).Text = UpgradeSupport.LoadResString(3735)
                chkBox(cboCons.cchkUtanRecall).Text = UpgradeSupport.LoadResString(3736)

                ' The day-count filter exists only in mode "2", so its checkbox, text box and
                ' label are hidden here.
                chkBox(cboCons.cchkSistaJrLinj).Visible = False
                chkBox(cboCons.cchkIkkeSlutt).Text = UpgradeSupport.LoadResString(3737)
                txtDagar.Visible = False
                lblDays.Visible = False
            Case "2"
                chkBox(cboCons.cchkReg).CheckState = CheckState.Checked

                cmdChange.Text = UpgradeSupport.LoadResString(3716)
                Me.Text = UpgradeSupport.LoadResString(3710)
                chkBox(cboCons.cchkFraTil1).Text = UpgradeSupport.LoadResString(3724)
                chkBox(cboCons.cchkIkkeJrLinj).Text = UpgradeSupport.LoadResString(3726)
                chkBox(cboCons.cchkIkkeDod).Text = UpgradeSupport.LoadResString(3723)
                chkBox(cboCons.cchkUtanRecall).Text = UpgradeSupport.LoadResString(3729)
                chkBox(cboCons.cchkSistaJrLinj).Visible = True

                chkBox(cboCons.cchkIkkeSlutt).Text = UpgradeSupport.LoadResString(3730)

                chkBox(cboCons.cchkIkkeSlutt).CheckState = CheckState.Checked
                txtDagar.Visible = True
                lblDays.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Builds the mode "2" patient list. Deceased patients are always excluded; each checked filter
    ''' adds an AND clause, and each returned patient becomes one grid row.
    ''' </summary>
    Private Sub HentData2()
        Dim dato As String = "BirthDate"
		
		On Error GoTo err_HentData2

        Cursor.Current = Cursors.WaitCursor
        iniTDBGrid2()

        Dim sCmd As String
        Dim rst As New ADODB.Recordset
        Dim iNum As Integer = -1
        Dim AddressProtection As Integer

        sCmd = "SELECT ActorID,Address1, PostalCode, " & dato & ", CustomerNo, FirstName, LastName, City, AddressProtection" & " FROM Patient P Where RegDeceased is null "

        If chkBox(cboCons.cchkIkkeJrLinj).CheckState = CheckState.Checked Then
            sCmd = sCmd & " AND ActorID not in (Select PID from journal where Not PID is null Group by PID)"
        End If
        If chkBox(cboCons.cchkITimebok).CheckState = CheckState.Checked Then
            ' Keeps only patients with at least one Booking that starts after today.
            sCmd = sCmd & " AND ActorID in (Select Actor_ID from Booking where Booking.Start > " & sqlDato(Today, False, "") & ")"
        End If
        If chkBoxActive.CheckState = CheckState.Checked Then
            sCmd = sCmd & " and Active = 1 "
        End If
        If chkBoxNotActive.CheckState = CheckState.Checked Then
            sCmd = sCmd & " and Active <> 1 "
        End If
        With optAll
            Select Case True
                Case optAll.Checked
                    'Do nothing
                Case optClinic.Checked
                    sCmd = sCmd & String.Format(" and P.RespBusiness_ID = (select ActorID from Business where BusinessLicenseID = {0}) ", CLng(cboClinic.SelectedValue))
                Case optBeh.Checked
                    sCmd = sCmd & String.Format(" and P.RespEmployee_ID = (select ActorID from Employee where EmployeeLicenseID = {0}) ", CLng(cboBeh.SelectedValue))
            End Select
        End With

        If chkBox(cboCons.cchkReg).CheckState = CheckState.Checked Then
            sCmd = sCmd & " and not CustomerNo is NULL "
        End If
        If chkBox(cboCons.cchkUnreg).CheckState = CheckState.Checked Then
            sCmd = sCmd & " and CustomerNo is NULL "
        End If
        ' Shares index 2 with cchkSlutt; in this mode it drops every patient who has any Recall
        ' row.
        If chkBox(cboCons.cchkUtanRecall).CheckState = CheckState.Checked Then
            sCmd = sCmd & "  AND not ActorID in (Select Patient_ID from Recall)" 'lagt 110205
        End If
        'start v7.3.0.13
        If chkBox(cboCons.cchkFraTil1).CheckState = CheckState.Checked Then
            sCmd = sCmd & " And  ActorID in (Select Patient_ID from Recall where NextRecall between " & sqlDato(cboDato0.Value.Date, False, "00:00:01") & " AND " & sqlDato(cboDato1.Value.Date, False, "23:59:59") & ")"
        End If
        'end v7.3.0.13


        If chkBox(cboCons.cchkSistaJrLinj).CheckState = CheckState.Checked And txtDagar.Text <> "" Then
            sCmd = sCmd & " AND not ActorID in (Select PID from journal where dato > " & _
                   sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, CDbl(txtDagar.Text) * -1, Today), False, "") & "AND NOT PID IS NULL Group by PID)"
        End If

        If chkBox(cboCons.cchkIkkeSlutt).CheckState = CheckState.Checked Then
            sCmd = sCmd & " and RegQuitted is null "
        End If

        ' A client-side cursor makes RecordCount known up front for the progress bar. Clearing
        ' ActiveConnection then detaches the recordset, so the loop reads from the local copy.
        rst.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rst.CacheSize = 200 'Denne kan forandres for å sjå korleis det verkar.
        rst.Open(sCmd, UpgradeSupport.AdoCon)
        PB1.Maximum = rst.RecordCount
        PB1.Minimum = 0
        PB1.Value = 0
        rst.ActiveConnection = Nothing
        Do Until rst.EOF
            ' iNum starts at -1 and is raised before each AppendRows, so it always indexes the row
            ' just added.
            iNum = iNum + 1
            arrGrid.AppendRows()
            AddressProtection = CInt(IkkeNullTall(rst.Fields("AddressProtection").Value))
            arrGrid(iNum, GridCons2.cPID) = CStr(rst.Fields("ActorID").Value)
            arrGrid(iNum, GridCons2.cPasNo) = IkkeNull(rst.Fields("CustomerNo").Value)
            ' The displayed name comes from GetPatientName with the AddressProtection level. The
            ' address column is left empty when HasAddressProtection holds, and the birth date
            ' stays empty when null.
            arrGrid(iNum, GridCons2.cName) = OPUS.BusinessLogic.Helpers.AddressProtection.GetPatientName(CStr(IkkeNull(rst.Fields("LastName").Value)), CStr(IkkeNull(rst.Fields("FirstName").Value)), CByte(AddressProtection))
            If Not IsDBNull(rst.Fields(dato).Value) Then
                arrGrid(iNum, GridCons2.cFdato) = rst.Fields(dato).Value
            End If

            If Not OPUS.BusinessLogic.Helpers.AddressProtection.HasAddressProtection(CByte(AddressProtection)) Then
                arrGrid(iNum, GridCons2.cAdress) = IkkeNull(rst.Fields("Address1").Value) & " " & settPostNr(CStr(IkkeNull(rst.Fields("PostalCode").Value))) & " " & IkkeNull(rst.Fields("City").Value)
            End If

            rst.MoveNext()
            PB1.Value = PB1.Value + 1
        Loop

        ' iNum + 1 is the number of rows listed, or 0 when the query returns nothing.
        TDBGrid.Columns(GridCons2.cName).FooterText = UpgradeSupport.LoadResString(3722) & ": " & CStr(iNum + 1)

        rst.Close()
        rst = Nothing

        TDBGrid.Rebind(True)
        TDBGrid.Refresh()

        ' Printing is enabled only when at least one patient was listed.
        If arrGrid.Count > 0 Then cmdPrint.Enabled = True
        Cursor.Current = Cursors.Default
        Exit Sub

err_HentData2:
        Cursor.Current = Cursors.Default
        Call ErrMod.VisErr("frmPasientStat, HentData2")
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Picking a clinic or provider selects the matching scope option, so the next query filters by
    ''' it.
    ''' </summary>
    Private Sub cboClinic_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboClinic.SelectedIndexChanged
        optClinic.Checked = True
    End Sub

    Private Sub cboBeh_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBeh.SelectedIndexChanged
        optBeh.Checked = True
    End Sub

    ''' <summary>
    ''' The form's Tag decides which entity and permission govern cmdChange, so the mode must be set
    ''' before Load.
    ''' </summary>
    Private Sub SetPermissions()
        Try
            PermissionProvider.SetEntity(Me.optAll, Entity.ChooseEmployee)
            PermissionProvider.SetPermission(Me.optAll, Permission.Disabled)
            PermissionProvider.SetState(Me.optAll, True)
            PermissionProvider.SetEntity(Me.optBeh, Entity.ChooseEmployee)
            PermissionProvider.SetPermission(Me.optBeh, Permission.Execute)
            PermissionProvider.SetState(Me.optBeh, True)
            PermissionProvider.SetEntity(Me.optBeh, Entity.ChooseEmployee)
            PermissionProvider.SetPermission(Me.optBeh, Permission.Execute)
            PermissionProvider.SetState(Me.optBeh, True)


            If Me.Tag = "2" Then
                PermissionProvider.SetEntity(Me.cmdChange, Entity.ChooseEmployee)
                PermissionProvider.SetPermission(Me.cmdChange, Permission.Execute)
                PermissionProvider.SetState(Me.cmdChange, True)
            ElseIf Me.Tag = "1" Then
                PermissionProvider.SetEntity(Me.cmdChange, Entity.DesktopAdmin)
                PermissionProvider.SetPermission(Me.cmdChange, Permission.Write)
                PermissionProvider.SetState(Me.cmdChange, True)
            End If
            PermissionProvider.ApplyPermissions()
        Catch ex As Exception
            HandleError(ex)
        End Try
    End Sub
	
    ''' <summary>
    ''' Sets the captions shared by both modes. IniForm, which runs later from Activated, overwrites
    ''' several chkBox captions with mode-specific ones.
    ''' </summary>
    Public Overrides Sub Translate()
        On Error Resume Next
        VelgPB.Text = UpgradeSupport.LoadResString(5)
        AvbrytPB.Text = UpgradeSupport.LoadResString(4)

        chkBox(cboCons.cchkSistaJrLinj).Text = UpgradeSupport.LoadResString(3731)
        chkBox(cboCons.cchkFraTil1).Text = UpgradeSupport.LoadResString(3733)
        chkBox(cboCons.cchkUtanRecall).Text = UpgradeSupport.LoadResString(3736)
        chkBox(cboCons.cchkIkkeSlutt).Text = UpgradeSupport.LoadResString(3737)
        chkBox(cboCons.cchkDod).Text = UpgradeSupport.LoadResString(3735)
        chkBox(cboCons.cchkIkkeDod).Text = UpgradeSupport.LoadResString(3738)
        chkBox(cboCons.cchkReg).Text = UpgradeSupport.LoadResString(3739)
        chkBox(cboCons.cchkUnreg).Text = UpgradeSupport.LoadResString(3740)
        chkBox(cboCons.cchkDenneBeh).Text = UpgradeSupport.LoadResString(3741)


        optAll.Text = UpgradeSupport.LoadResString(4666)
        optClinic.Text = UpgradeSupport.LoadResString(3470)
        optBeh.Text = UpgradeSupport.LoadResString(3469)
        chkBoxActive.Text = UpgradeSupport.LoadResString("ResText_Active")
        chkBoxNotActive.Text = UpgradeSupport.LoadResString("ResText_NotActive")
        lblDays.Text = UpgradeSupport.LoadResString("frmPasientStat_lblDays")
    End Sub

    ''' <summary>
    ''' Passes IsStartedFromElderix to the global instance when the form closes.
    ''' </summary>
    Private Sub frmPasientStat_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        OpusGlobal.Instance().ElderixMinimizeOpusToTaskBar(IsStartedFromElderix)
    End Sub

End Class
