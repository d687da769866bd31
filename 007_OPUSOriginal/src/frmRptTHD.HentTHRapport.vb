' This partial form class sets up the report's True DBGrid views, sizes their columns, and fills
' the main report table. Each grid setup routine resets arrGrid, builds columns with
' CreateColumns, hides every display column and then shows a fixed set by index. It also locks the
' grid against editing, sorting and moving, and turns on yellow footers. HentTHRapport selects
' each age cohort in turn, calls HentData, and reads counts from form-level fields such as DT, MT,
' FT and DMFT0. It writes two rows per cohort into a table, binds that table to C1TDBGrid, and
' then applies IniC1TDBGrid formatting. Errors in each routine are passed to ErrMod.VisErr and are
' not rethrown.
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Opus.LanguageManager


Partial Friend Class frmRptTHD
	Inherits OPUS.UI.General.frmBase
	
	''' <summary>
	''' Any error jumps to the handler, which shows it and returns, so a failure midway leaves the
	''' grid partly configured.
	''' </summary>
	Private Sub IniC1TDBGridChild2011US()
		
		On Error GoTo ErrorHandler
		
		
		' The arrGrid reset comes before CreateColumns, and every grid setup routine starts with
		' it in the same order.
		arrGrid.ReDim(0, 0, 0, maxColLibretto)
		
		C1TDBGridChild2011US.Caption = LoadResString(4521)

		CreateColumns(C1TDBGridChild2011US)
		
		'Format kolonner
		With C1TDBGridChild2011US.Splits(0)
			
			.HeadingStyle.WrapText = False
			.HeadingStyle.Trimming = StringTrimming.EllipsisCharacter
			' Hiding every column first means only the indexes listed next are shown, so a column
			' CreateColumns adds stays hidden unless it is listed here. Each listed index must
			' exist, or the handler ends the routine before the grid options below are set.
			For Each dc As C1.Win.C1TrueDBGrid.C1DisplayColumn In .DisplayColumns
				dc.Visible = False
			Next
			.DisplayColumns.Item(2).Visible = True
			.DisplayColumns.Item(3).Visible = True
			.DisplayColumns.Item(4).Visible = True
			.DisplayColumns.Item(5).Visible = True
			.DisplayColumns.Item(8).Visible = True 'kjørt K
			.DisplayColumns.Item(10).Visible = True
			.DisplayColumns.Item(15).Visible = True
			
			
			
			.ExtendRightColumn = True
			.AlternatingRowStyle = True
		End With
		
		' The grid is display-only: rows cannot be added, sorted, selected or resized, and columns
		' cannot be selected or moved.
		C1TDBGridChild2011US.AllowAddNew = False
		C1TDBGridChild2011US.AllowSort = False
		C1TDBGridChild2011US.AllowRowSelect = False
		C1TDBGridChild2011US.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
		C1TDBGridChild2011US.AllowColSelect = False
		C1TDBGridChild2011US.AllowColMove = False
		C1TDBGridChild2011US.ColumnFooters = True
		C1TDBGridChild2011US.FooterStyle.BackColor = Color.Yellow
		
		Exit Sub
		
ErrorHandler: 
		Call ErrMod.VisErr("frmRptTHD, IniC1TDBGridChild2011US")
		Err.Clear()
	End Sub
	
	''' <summary>
	''' Same setup as the US grid, but with a different set of visible column indexes.
	''' </summary>
	Private Sub IniC1TDBGridChild2011EPI()
		
		On Error GoTo ErrorHandler
		
		
		arrGrid.ReDim(0, 0, 0, maxColLibretto)
		
		C1TDBGridChild2011EPI.Caption = LoadResString(4521)

		CreateColumns(C1TDBGridChild2011EPI)
		
		'Format kolonner
		With C1TDBGridChild2011EPI.Splits(0)
			
			.HeadingStyle.WrapText = False
			.HeadingStyle.Trimming = StringTrimming.EllipsisCharacter
			For Each dc As C1.Win.C1TrueDBGrid.C1DisplayColumn In .DisplayColumns
				dc.Visible = False
			Next
			.DisplayColumns.Item(2).Visible = True
			.DisplayColumns.Item(3).Visible = True
			.DisplayColumns.Item(4).Visible = True
			.DisplayColumns.Item(5).Visible = True
			' The order in which Visible is set does not reorder the columns; they still appear in
			' their index order, so 36–38 show before 40 and 41.
			.DisplayColumns.Item(40).Visible = True 'antall pasienter minst 1 pagardert
			.DisplayColumns.Item(41).Visible = True 'Andel pasienter minst 1 pagardert
			.DisplayColumns.Item(36).Visible = True 'Antall fluortiltak
			.DisplayColumns.Item(38).Visible = True 'Antall tannbehandlinger inkl ext
			.DisplayColumns.Item(37).Visible = True 'Antall fluortiltak pr pasient
			.DisplayColumns.Item(14).Visible = True
			
			.ExtendRightColumn = True
			.AlternatingRowStyle = True
		End With
		
		C1TDBGridChild2011EPI.AllowAddNew = False
		C1TDBGridChild2011EPI.AllowSort = False
		C1TDBGridChild2011EPI.AllowRowSelect = False
		C1TDBGridChild2011EPI.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
		C1TDBGridChild2011EPI.AllowColSelect = False
		C1TDBGridChild2011EPI.AllowColMove = False
		C1TDBGridChild2011EPI.ColumnFooters = True
		C1TDBGridChild2011EPI.FooterStyle.BackColor = Color.Yellow
		
		Exit Sub
		
ErrorHandler: 
		Call ErrMod.VisErr("frmRptTHD, IniC1TDBGridChild2011EPI")
		Err.Clear()
	End Sub

    ''' <summary>
    ''' Uses Try/Catch instead of On Error, but behaves the same way: any exception is shown through
    ''' VisErr and the remaining setup is skipped.
    ''' </summary>
    Private Sub IniGridSymfoni()
        Try
            arrGrid.ReDim(0, 0, 0, maxColLibretto)

            gridSymfoni.Caption = LoadResString(4521)

            CreateColumns(gridSymfoni)

            'Format kolonner
            With gridSymfoni.Splits(0)

                .HeadingStyle.WrapText = False
                .HeadingStyle.Trimming = StringTrimming.EllipsisCharacter
                For Each dc As C1.Win.C1TrueDBGrid.C1DisplayColumn In .DisplayColumns
                    dc.Visible = False
                Next
                .DisplayColumns.Item(2).Visible = True
                .DisplayColumns.Item(3).Visible = True
                .DisplayColumns.Item(4).Visible = True
                .DisplayColumns.Item(5).Visible = True
                .DisplayColumns.Item(47).Visible = True
                .DisplayColumns.Item(48).Visible = True
                .DisplayColumns.Item(49).Visible = True
                .DisplayColumns.Item(50).Visible = True
                .DisplayColumns.Item(51).Visible = True
                .DisplayColumns.Item(52).Visible = True
                .DisplayColumns.Item(53).Visible = True
                .DisplayColumns.Item(54).Visible = True
                .DisplayColumns.Item(55).Visible = True
                .DisplayColumns.Item(56).Visible = True
                .DisplayColumns.Item(57).Visible = True
                .DisplayColumns.Item(58).Visible = True
                .DisplayColumns.Item(59).Visible = True
                .DisplayColumns.Item(60).Visible = True
                .DisplayColumns.Item(61).Visible = True
                ' Besides the fixed run 47–61, the columns at the maxColLibretto and maxCol bounds
                ' are also shown, so both must be valid display column indexes.
                .DisplayColumns.Item(maxColLibretto).Visible = True

                .DisplayColumns.Item(8).Visible = True      ' kjørt K
                .DisplayColumns.Item(maxCol).Visible = True

                .ExtendRightColumn = True
                .AlternatingRowStyle = True
            End With

            With gridSymfoni

                .AllowAddNew = False
                .AllowSort = False
                .AllowRowSelect = False
                .AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
                .AllowColSelect = False
                .AllowColMove = False
                .ColumnFooters = True
                .FooterStyle.BackColor = Color.Yellow
            End With

        Catch ex As Exception
            Call ErrMod.VisErr("frmRptTHD, IniGridSymfoni")
            Err.Clear()
        End Try
    End Sub
	
	''' <summary>
	''' Works out a width unit wChildX and multiplies it by fixed weights: 14 for columns 0 and 1,
	''' and 18–22 for the rest. Example: a width of 1186 on screen gives (1186-18)/292 = 4.0, so
	''' columns 0–1 get 56 and columns from 2 on get 88.
	''' </summary>
	Private Sub ResizeC1TDBGrid(Optional ByRef bPrint As Boolean = False)
		On Error GoTo ErrorHandler
		
		Dim wChildX As Double

        ' For printing, the width is always scaled. The larger divisor 382 on tab index 1 gives a
        ' smaller unit there, paired with the smaller weights 18 and 20 below.
        If bPrint Then

            wChildX = (C1TDBGrid.Width - 18) / 292

            If SSTab.SelectedIndex = 1 Then
                wChildX = (C1TDBGrid.Width - 18) / 382
            End If


        ElseIf C1TDBGrid.Width - C1TDBGrid.VScrollBar.Width - 18 > 940 Then
            wChildX = (C1TDBGrid.Width - 18) / 292
        Else
            wChildX = 3.219178082191781
        End If


        With C1TDBGrid

            ' CInt rounds to the nearest integer, with halves going to the even number, so widths
            ' can differ by one pixel from the exact product.
            .Splits(0).DisplayColumns(0).Width = CInt(wChildX * 14)
            .Splits(0).DisplayColumns(1).Width = CInt(wChildX * 14)

            ' Both conditions are always evaluated here, because VB's And does not short-circuit.
            If bPrint And SSTab.SelectedIndex = 1 Then

                .Splits(0).DisplayColumns(2).Width = CInt(wChildX * 18) 'Pasienter med initiell karies D1 og D2
                .Splits(0).DisplayColumns(3).Width = CInt(wChildX * 20) 'Pasienter med DMFT 0

                Dim k As Integer
                For k = 4 To .Splits(0).DisplayColumns.Count - 1
                    .Splits(0).DisplayColumns(k).Width = CInt(wChildX * 20)
                Next k

            Else

                .Splits(0).DisplayColumns(2).Width = CInt(wChildX * 22) 'Pasienter med initiell karies D1 og D2
                .Splits(0).DisplayColumns(3).Width = CInt(wChildX * 22) 'Pasienter med DMFT 0

                Dim k As Integer
                For k = 4 To .Splits(0).DisplayColumns.Count - 1
                    .Splits(0).DisplayColumns(k).Width = CInt(wChildX * 22)
                Next k

            End If

        End With

		
		Exit Sub
		
ErrorHandler: 
		Call ErrMod.VisErr("frmRptTHD, ResizeTDBGrid")
		Err.Clear()
		Exit Sub
	End Sub
	
	''' <summary>
	''' Spreads the grid's width, less 40 and the scrollbar, evenly over cols, with MINCOLWIDTH as
	''' the lower limit. Example: width 1000, scrollbar 17, cols 10 gives 94.3, which CInt makes 94.
	''' Column 0 is untouched because the loop starts at 1.
	''' </summary>
	Private Sub ResizeC1TDBGrid(ByRef grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByRef cols As Integer, Optional ByRef bPrint As Boolean = False)
		
		' With Resume Next, a missing column index or a zero cols value does not stop the loop;
		' the failing statement is simply skipped.
		On Error Resume Next
		
		Dim wChildX As Double
		Dim iCol As Short
		
		' A minimized form reports unusable sizes, so the widths are left as they are.
		If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub
		
		wChildX = (grid.Width - 40 - grid.VScrollBar.Width) / cols
		
		If wChildX < MINCOLWIDTH Then
			wChildX = MINCOLWIDTH
		End If
		
		With grid
			For iCol = 1 To maxCol
				
				Select Case iCol
					' Columns 1–5, 8–10 and 45 keep their current widths; only the other columns
					' up to maxCol are set.
					Case 1 To 5, 8 To 10, 45
						
					Case Else
						.Splits(0).DisplayColumns(iCol).Width = CInt(wChildX)
				End Select
				
			Next iCol
		End With
	End Sub
	
	''' <summary>
	''' Adds up the split widths, each plus the divider. Split 0 gets a fixed width converted from
	''' 3000 twips, and the other splits use their own SplitSize. The grid is then sized to that
	''' total or to the tab's width, whichever is larger, and always takes the tab's height.
	''' </summary>
	Private Sub ResizeLagByClinicGrid()
		Dim iWidth As Integer = 0
		For Each spl As C1.Win.C1TrueDBGrid.Split In gridLagByClinic.Splits
			'~ Giv kolonnen for klinikknavn en fast bredde, og følg gridets egen beregning for andre splitt
			If gridLagByClinic.Splits.IndexOf(spl) = 0 Then
				iWidth += TwipsToPixelsX(3000) + gridLagByClinic.SplitDividerSize.Width
			Else
				iWidth += spl.SplitSize + gridLagByClinic.SplitDividerSize.Width
			End If
		Next
		
		If iWidth > tabLagByClinic.Width Then
			gridLagByClinic.Size = New Drawing.Size(iWidth, tabLagByClinic.Height)
			
		Else
			gridLagByClinic.Size = New Drawing.Size(tabLagByClinic.Width, tabLagByClinic.Height)
			
		End If
	End Sub
	

	Private Sub HentTHRapport()
		
		' These counters are declared once, outside the cohort loop. If HentData is skipped for a
		' cohort, they keep the previous cohort's values, or zero on the first pass.
		Dim pt, tannb, tannb_K, Neg6 As Long
		
		On Error GoTo ErrorHandler
		'OK -2005
		
		Dim OPUSXarrayDB = New OPUS.Rome.Service.OPUSXarrayDB
		Dim Index, ColSpan As Short
		Dim sf As Integer = 14
		Dim Col As Short
		
		
		' sf is the table's last column index. The NO layout writes three extra columns, 17
		' instead of 14. ColSpan is the last even row index, giving 5 cohorts for NO (rows 0–9), 4
		' for EN (rows 0–7) and 3 for other languages (rows 0–5).
		Select Case OpusLang
			Case LanguageCode.NO
				sf = 17
				ColSpan = 8
			Case LanguageCode.EN
				ColSpan = 6
			Case Else
				ColSpan = 4
		End Select
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.AppStarting
		
		OPUSXarrayDB.ReDim(0, 0, 0, sf)
		
		' Appends ColSpan+2 rows, so every cohort has its pair of rows, Index and Index+1.
		For Index = 0 To ColSpan + 1
			OPUSXarrayDB.AppendRows()
		Next Index
		
		PBar.Maximum = 1
		
		' Each pass fills one cohort: counts go in row Index, and percentages or per-patient
		' ratios go in row Index+1.
		For Index = 0 To ColSpan Step 2
			Select Case OpusLang
				Case LanguageCode.NO
					' In NO, the pass at row 6 uses Kull15Opt with IndKull(4), and the pass at row
					' 8 uses Kull18Opt with IndKull(3). So the row order does not follow IndKull's
					' order.
					Select Case Index
						Case 0
							' Checking the cohort option and setting the label are the only
							' per-pass changes before HentData, which is always called with the
							' same arguments.
							Kull3Opt.Checked = True
							lblGruppe.Text = Kull3Opt.Text
							OPUSXarrayDB(Index, 0) = IndKull(0) & " " & LoadResString(4715)
						Case 2
							Kull5Opt.Checked = True
							lblGruppe.Text = Kull5Opt.Text
							OPUSXarrayDB(Index, 0) = IndKull(1) & " " & LoadResString(4715)
						Case 4
							Kull12Opt.Checked = True
							lblGruppe.Text = Kull12Opt.Text
							OPUSXarrayDB(Index, 0) = IndKull(2) & " " & LoadResString(4715)
						Case 6
							Kull15Opt.Checked = True
							lblGruppe.Text = Kull15Opt.Text
							OPUSXarrayDB(Index, 0) = IndKull(4) & " " & LoadResString(4715)
						Case 8
							Kull18Opt.Checked = True
							lblGruppe.Text = Kull18Opt.Text
							OPUSXarrayDB(Index, 0) = IndKull(3) & " " & LoadResString(4715)
					End Select
					
				Case LanguageCode.EN
					Select Case Index
						Case 0
							Kull3Opt.Checked = True
							lblGruppe.Text = Kull3Opt.Text
							OPUSXarrayDB(Index, 0) = IndKull(0) & " " & LoadResString(4715)
						Case 2
							Kull5Opt.Checked = True
							lblGruppe.Text = Kull5Opt.Text
							OPUSXarrayDB(Index, 0) = IndKull(1) & " " & LoadResString(4715)
						Case 4
							Kull12Opt.Checked = True
							lblGruppe.Text = Kull12Opt.Text
							OPUSXarrayDB(Index, 0) = IndKull(2) & " " & LoadResString(4715)
						Case 6
							Kull18Opt.Checked = True
							lblGruppe.Text = Kull18Opt.Text
							OPUSXarrayDB(Index, 0) = IndKull(3) & " " & LoadResString(4715)
					End Select
				Case Else
					Select Case Index
						Case 0
							Kull5Opt.Checked = True
							lblGruppe.Text = Kull5Opt.Text
							OPUSXarrayDB(Index, 0) = IndKull(1) & " " & LoadResString(4715)
						Case 2
							Kull12Opt.Checked = True
							lblGruppe.Text = Kull12Opt.Text
							OPUSXarrayDB(Index, 0) = IndKull(2) & " " & LoadResString(4715)
						Case 4
							Kull18Opt.Checked = True
							lblGruppe.Text = Kull18Opt.Text
							OPUSXarrayDB(Index, 0) = IndKull(3) & " " & LoadResString(4715)
					End Select
			End Select
			
			lblGruppe.Visible = True
			' DoEvents lets the label repaint and lets pending UI events run before the cohort is
			' fetched, including anything that sets Stopped.
			System.Windows.Forms.Application.DoEvents()
			
			If Not Stopped Then HentData(False, pt, tannb_K, tannb, Neg6, 0, 0)
			
			lblGruppe.Visible = False
			
			' When chkUS is checked, tannb is added into tannb_K, and tannb_K is the denominator
			' for every ratio written below.
			If chkUS.CheckState = CheckState.Checked Then tannb_K = tannb_K + tannb
			
			Col = 1
			OPUSXarrayDB(Index, Col) = LoadResString(35) & ":"
			OPUSXarrayDB(Index + 1, Col) = LoadResString(4718) & "/" & vbCr & LoadResString(4719)
			Col = Col + 1
			OPUSXarrayDB(Index, Col) = pt
			Col = Col + 1
			OPUSXarrayDB(Index, Col) = tannb_K
			' Example: pt 200 and tannb_K 150 give 0.75 × 100, written as "75.0 %".
			OPUSXarrayDB(Index + 1, Col) = VB6.Format(NullDiv(tannb_K, pt) * 100, "0.0") & " %"
			Col = Col + 1
			' Each NO-only column moves every later column one place to the right, which is why
			' Col is advanced step by step rather than fixed.
			If OpusLang = LanguageCode.NO Then
				OPUSXarrayDB(Index, Col) = _sumFluorineCoated
				OPUSXarrayDB(Index + 1, Col) = VB6.Format(NullDiv(_sumFluorineCoated, tannb_K), "0.0")
				Col = Col + 1
			End If
			OPUSXarrayDB(Index, Col) = ST
			' Ratios written without × 100 are averages per patient: ST 300 over tannb_K 150 gives
			' "2.0".
			OPUSXarrayDB(Index + 1, Col) = VB6.Format(NullDiv(ST, tannb_K), "0.0")
			Col = Col + 1
			If OpusLang = LanguageCode.NO Then
				OPUSXarrayDB(Index, Col) = _teethWithCariesD1AndD2
				OPUSXarrayDB(Index + 1, Col) = VB6.Format(NullDiv(_teethWithCariesD1AndD2, tannb_K), "0.0")
				Col = Col + 1
			End If
			OPUSXarrayDB(Index, Col) = DT
			OPUSXarrayDB(Index + 1, Col) = VB6.Format(NullDiv(DT, tannb_K), "0.0")
			Col = Col + 1
			OPUSXarrayDB(Index, Col) = MT
			OPUSXarrayDB(Index + 1, Col) = VB6.Format(NullDiv(MT, tannb_K), "0.0")
			Col = Col + 1
			OPUSXarrayDB(Index, Col) = FT
			OPUSXarrayDB(Index + 1, Col) = VB6.Format(NullDiv(FT, tannb_K), "0.0")
			Col = Col + 1
			' The DMFT total is the sum of the D, M and F counts, averaged over the same
			' denominator.
			OPUSXarrayDB(Index, Col) = DT + MT + FT
			OPUSXarrayDB(Index + 1, Col) = VB6.Format(NullDiv(DT + MT + FT, tannb_K), "0.0")
			Col = Col + 1
			OPUSXarrayDB(Index, Col) = DT0
			OPUSXarrayDB(Index + 1, Col) = VB6.Format(NullDiv(DT0, tannb_K) * 100, "0.0") & " %"
			Col = Col + 1
			If OpusLang = LanguageCode.NO Then
				OPUSXarrayDB(Index, Col) = _patientCountWithInitialCariesD1OrD2AndDMFT0
				OPUSXarrayDB(Index + 1, Col) = VB6.Format(NullDiv(_patientCountWithInitialCariesD1OrD2AndDMFT0, tannb_K) * 100, "0.0") & " %"
				Col = Col + 1
			End If
			OPUSXarrayDB(Index, Col) = DMFT0
			OPUSXarrayDB(Index + 1, Col) = VB6.Format(NullDiv(DMFT0, tannb_K) * 100, "0.0") & " %"
			Col = Col + 1
			OPUSXarrayDB(Index, Col) = DMFT1TIL4
			OPUSXarrayDB(Index + 1, Col) = VB6.Format(NullDiv(DMFT1TIL4, tannb_K) * 100, "0.0") & " %"
			Col = Col + 1
			OPUSXarrayDB(Index, Col) = DMFT5TIL9
			OPUSXarrayDB(Index + 1, Col) = VB6.Format(NullDiv(DMFT5TIL9, tannb_K) * 100, "0.0") & " %"
			Col = Col + 1
			' The 10–14 and 15+ groups are merged into one column.
			OPUSXarrayDB(Index, Col) = DMFT10TIL14 + DMFT15PLUSS
			OPUSXarrayDB(Index + 1, Col) = VB6.Format(NullDiv(DMFT10TIL14 + DMFT15PLUSS, tannb_K) * 100, "0.0") & " %"
			Col = Col + 1
			OPUSXarrayDB(Index, Col) = Neg6
			OPUSXarrayDB(Index + 1, Col) = VB6.Format(NullDiv(Neg6, tannb_K) * 100, "0.0") & " %"
			
		Next Index
		
		' The table is bound first and then formatted by IniC1TDBGrid, so that formatting applies
		' to the columns the binding produced.
		C1TDBGrid.DataSource = OPUSXarrayDB.DataTable
		C1TDBGrid.Rebind(True)
		
		IniC1TDBGrid()
		If optYear.Checked Then
			C1TDBGrid.Splits(0).Caption = LoadResString(4720) & ": " & cboYear.Text
		Else
			C1TDBGrid.Splits(0).Caption = LoadResString(4721) & " " & _cboDato_0.Value & " - " & _cboDato_1.Value
		End If
		
		' If the user stopped, the table is cleared and reset to maxCol columns, and the rebind
		' shows the grid empty. The caption set above stays in place.
		If Stopped = True Then
			OPUSXarrayDB.Clear()
			OPUSXarrayDB.ReDim(0, 0, 0, maxCol)
			C1TDBGrid.Rebind(True)
		End If
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
		Exit Sub
		
ErrorHandler: 
		Call ErrMod.VisErr("frmRptTHD, HentTHRapport")
		Err.Clear()
	End Sub

End Class
