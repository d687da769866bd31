' Builds the lag-by-clinic statistics grid and fills it from a query. InitializeLagByClinicGrid
' sets up split 0 as the fixed "Headers" split and calls UpdateLagByClinicGrid. That method
' rebuilds one horizontal split per lstBRO item plus a "Total" split, then calls
' CreateLagByClinicDataTable, which gives _lagByClinicTable two Double columns per non-header
' split, named after the split. GetLagByClinicData reads the recordset once per split, sums
' per-record values into detached rows, derives sums and percentages, and adds the rows in display
' order. Because it writes to columns named after the splits, the grid and table must be rebuilt
' before it runs.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmRptTHD
	Inherits OPUS.UI.General.frmBase
	
	Private Sub UpdateLagByClinicGrid()
		Dim i As Integer
		Dim c1 As Integer
		
		Dim Split As C1.Win.C1TrueDBGrid.Split
		Dim displayCol As C1.Win.C1TrueDBGrid.C1DisplayColumn
		
		Dim c2 As C1.Win.C1TrueDBGrid.C1DataColumn
		
		Dim Visible As Boolean
		
		gridLagByClinic.Columns.Clear()
		
		' Columns, extra splits and rows are all cleared before the rebuild, so repeated calls
		' start again from the header split.
		RemoveSplitsFromLagByClinicGrid()
		gridLagByClinic.Delete(0, gridLagByClinic.RowCount)
		
		' Index 0 is the header split, so clinic splits go in from index 1 and "Total" goes last.
		' With two lstBRO items the splits are 0 Headers, 1 and 2 clinics, 3 Total. Each clinic
		' split's Name is the item's ItemData, which later serves as the recordset filter value
		' and the DataTable column name.
		c1 = 1
		If lstBRO.Items.Count > 0 Then
			For i = 0 To lstBRO.Items.Count - 1
				gridLagByClinic.InsertHorizontalSplit(c1)
				gridLagByClinic.Splits(c1).Caption = VB6.GetItemString(lstBRO, i)
				gridLagByClinic.Splits(c1).Name = CStr(VB6.GetItemData(lstBRO, i))
				c1 = c1 + 1
			Next 
		End If
		
		gridLagByClinic.InsertHorizontalSplit(c1)
		gridLagByClinic.Splits(c1).Caption = ProjectResources.str10045
		gridLagByClinic.Splits(c1).Name = "Total"
		
		' Columns belong to the whole grid, not to one split. Only split 0 gets a Column1 (the row
		' title), and every split, Headers included, gets Column2 to Column4, each tagged with the
		' split name plus the suffix. With 4 splits that makes 1 + 4×3 = 13 columns.
		Visible = False
		For	Each Split In gridLagByClinic.Splits
			' The header split's caption is " " (set in InitializeLagByClinicGrid), which is
			' whitespace, so it gets no yellow caption style.
			If Not String.IsNullOrWhiteSpace(Split.Caption) Then
				Split.CaptionStyle.BackColor = Color.Yellow
				Split.CaptionStyle.HorizontalAlignment = Global.C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
			End If
			
			If gridLagByClinic.Splits.IndexOf(Split) = 0 Then
				c2 = New C1.Win.C1TrueDBGrid.C1DataColumn(LoadResString(4652), GetType(String))
				c2.Tag = Split.Name & "Column1"
				gridLagByClinic.Columns.Add(c2)
			End If
			
			c2 = New C1.Win.C1TrueDBGrid.C1DataColumn(LoadResString(35), GetType(String))
			c2.Tag = Split.Name & "Column2"
			gridLagByClinic.Columns.Add(c2)
			
			c2 = New C1.Win.C1TrueDBGrid.C1DataColumn(LoadResString(4654), GetType(String))
			c2.Tag = Split.Name & "Column3"
			gridLagByClinic.Columns.Add(c2)
			
			c2 = New C1.Win.C1TrueDBGrid.C1DataColumn(" ", GetType(String))
			c2.Tag = Split.Name & "Column4"
			c2.NumberFormat = "0.00"
			gridLagByClinic.Columns.Add(c2)
		Next Split
		
		gridLagByClinic.SetDataBinding()
		
		' Split 0 is sized by column count and shows only Column1. Every other split has a fixed
		' width and shows only the columns whose tag starts with its own name, so each split shows
		' its own three value columns.
		For	Each Split In gridLagByClinic.Splits
			If gridLagByClinic.Splits.IndexOf(Split) = 0 Then
				Visible = True
			Else
				Visible = False
			End If
			If Visible Then
				Split.SplitSizeMode = Global.C1.Win.C1TrueDBGrid.SizeModeEnum.NumberOfColumns
			Else
				Split.SplitSizeMode = Global.C1.Win.C1TrueDBGrid.SizeModeEnum.Exact
				Split.SplitSize = VB6.TwipsToPixelsX(4550)
			End If
			
			For	Each displayCol In Split.DisplayColumns
				If displayCol.DataColumn.Tag.ToString.EndsWith("Column1") Then
					displayCol.Visible = Visible
				ElseIf (Not Visible) And (displayCol.DataColumn.Tag.ToString.StartsWith(Split.Name & "Column")) Then 
					displayCol.Visible = True
				Else
					displayCol.Visible = False
				End If
				
				' The non-title widths add up to 700 + 3200 + 600 = 4500 twips, which fits inside
				' the 4550-twip size given to each clinic and Total split.
				If displayCol.DataColumn.Tag.ToString.EndsWith("Column1") Then
					displayCol.Width = VB6.TwipsToPixelsX(3000)
				ElseIf displayCol.DataColumn.Tag.ToString.EndsWith("Column2") Then 
					displayCol.Width = VB6.TwipsToPixelsX(700)
					displayCol.Style.HorizontalAlignment = Global.C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
				ElseIf displayCol.DataColumn.Tag.ToString.EndsWith("Column3") Then 
					displayCol.Width = VB6.TwipsToPixelsX(3200)
				ElseIf displayCol.DataColumn.Tag.ToString.EndsWith("Column4") Then 
					displayCol.Width = VB6.TwipsToPixelsX(600)
					displayCol.Style.HorizontalAlignment = Global.C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
				End If
			Next displayCol
		Next Split
		
		ResizeLagByClinicGrid()
		
		' Runs after the splits are final so the table columns mirror the current split names.
		CreateLagByClinicDataTable()
	End Sub
	
	''' <summary>
	''' Split 0 must be named "Headers": CreateLagByClinicDataTable and GetLagByClinicData skip the
	''' split with exactly that name.
	''' </summary>
	Private Sub InitializeLagByClinicGrid()
		gridLagByClinic.FetchRowStyles = True
		
		gridLagByClinic.Caption = String.Empty
		gridLagByClinic.ExtendRightColumn = False
		
		gridLagByClinic.Splits(0).Caption = " "
		gridLagByClinic.Splits(0).SplitSizeMode = C1.Win.C1TrueDBGrid.SizeModeEnum.NumberOfColumns
		gridLagByClinic.Splits(0).RecordSelectors = False
		gridLagByClinic.Splits(0).Name = "Headers"
		
		gridLagByClinic.AllowAddNew = False
		gridLagByClinic.AllowRowSelect = False
		gridLagByClinic.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
		gridLagByClinic.AllowColSelect = False
		gridLagByClinic.AllowColMove = False
		
		UpdateLagByClinicGrid()
	End Sub
	
	Private Sub CreateLagByClinicDataTable()
		Dim Split As C1.Win.C1TrueDBGrid.Split
		
		Dim tmpDataTable As DataTable
		tmpDataTable = New DataTable("Statistics")
		
		' The previous table's rows are cleared before the field is pointed at the new table.
		If _lagByClinicTable IsNot Nothing Then
			_lagByClinicTable.Clear()
		End If
		_lagByClinicSplitCount = 0
		
		tmpDataTable.Columns.Add("Title", GetType(String))
		tmpDataTable.Columns.Add("WhereOf", GetType(String))
		
		' Each non-header split gets a value column and a "Calculation" column. Both default to 0,
		' so the += sums in GetLagByClinicData start from zero instead of DBNull.
		For	Each Split In gridLagByClinic.Splits
			If Not Split.Name.Equals("Headers") Then
				tmpDataTable.Columns.Add(Split.Name, GetType(Double))
				tmpDataTable.Columns.Add(Split.Name & "Calculation", GetType(Double))
				
				tmpDataTable.Columns(Split.Name).DefaultValue = 0
				tmpDataTable.Columns(Split.Name & "Calculation").DefaultValue = 0
			End If
			' Counted for every split, Headers included, so the count ends equal to Splits.Count
			' (4 in the two-clinic example).
			_lagByClinicSplitCount = _lagByClinicSplitCount + 1
		Next Split
		
		_lagByClinicTable = tmpDataTable
	End Sub
	
	Private Sub GetLagByClinicData(ByVal sqlQuery As String, ByVal dateFrom As Date, ByVal dateTo As Date)
		' Get and calculate data
		Dim Split As C1.Win.C1TrueDBGrid.Split
		Dim myRS As ADODB.Recordset
		Dim TotalTests, num_tests_week1, num_tests_week2, num_tests_combtotal1, num_pat_total1 As Double
		Dim num_tests_total1, num_tests_total2, num_tests_total25, num_pat_total2, num_pat_total25, num_pat_combTotal2 As Double
		Dim num_pat_combTotal25 As Double
		
		Dim num_tests_receivedLessTwoMonths, num_tests_receivedFrom2To6Months, num_tests_receivedMoreThanSixMonths As Double
		
		Dim StatBy As String
		
		Dim myRow0, myRow1, myRow1b, myRow2, myRow2b, myRow3, myRow4, myRow4b, myRow7 As DataRow
		Dim myRow8, myRow9, myRow18, myRow19, myRow20, myRow21, myRow22 As DataRow
		
		' On any error, control jumps to DiaErr2, which reports the error and closes the
		' recordset.
		On Error GoTo DiaErr2
		
		PBar.Value = 0
		
		myRS = New ADODB.Recordset
		' A client-side cursor gives a usable RecordCount and lets Filter be changed and the
		' recordset rewound between splits.
		myRS.CursorLocation = ADODB.CursorLocationEnum.adUseClient
		myRS.CacheSize = 400
		myRS.Open(sqlQuery, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
		
		' The maximum allows one pass over all records for each non-header split.
		PBar.Maximum = myRS.RecordCount * (gridLagByClinic.Splits.Count - 1)
		
		' The rows stay detached while they are filled. Only those added near the end reach the
		' table, and the rest are dropped.
		myRow0 = _lagByClinicTable.NewRow()
		myRow1 = _lagByClinicTable.NewRow()
		myRow1b = _lagByClinicTable.NewRow()
		myRow2 = _lagByClinicTable.NewRow()
		myRow2b = _lagByClinicTable.NewRow()
		myRow3 = _lagByClinicTable.NewRow()
		myRow4 = _lagByClinicTable.NewRow()
		myRow4b = _lagByClinicTable.NewRow()
		myRow7 = _lagByClinicTable.NewRow()
		myRow8 = _lagByClinicTable.NewRow()
		myRow9 = _lagByClinicTable.NewRow()
		myRow18 = _lagByClinicTable.NewRow()
		myRow19 = _lagByClinicTable.NewRow()
		myRow20 = _lagByClinicTable.NewRow()
		myRow21 = _lagByClinicTable.NewRow()
		myRow22 = _lagByClinicTable.NewRow()
		
		myRow0("Title") = LoadResString(4543)
		myRow1("Title") = LoadResString(4545)
		myRow1b("Title") = LoadResString(4547)
		myRow2("Title") = LoadResString(4548)
		myRow2b("Title") = LoadResString(4768)
		myRow3("Title") = "Undersøkt siste tre år"
		myRow4("Title") = LoadResString(4769)
		myRow4b("Title") = LoadResString(4550)
		myRow4b("WhereOf") = LoadResString(4553)
		myRow7("Title") = LoadResString(4557)
		myRow8("Title") = LoadResString(4559)
		myRow9("Title") = LoadResString(4771)
		myRow18("Title") = LoadResString(4773)
		myRow19("Title") = LoadResString(4561)
		myRow19("WhereOf") = LoadResString(4553)
		myRow20("Title") = ProjectResources.frmRptTHD_LagLessThanTwoMonths
		myRow20("WhereOf") = ProjectResources.frmRptTHD_PercentOfUnderSurveilance
		myRow21("Title") = ProjectResources.frmRptTHD_LagBetweenTwoAndSixMonths
		myRow21("WhereOf") = ProjectResources.frmRptTHD_PercentOfUnderSurveilance
		myRow22("Title") = ProjectResources.frmRptTHD_LagLargerThanSixMonths
		myRow22("WhereOf") = ProjectResources.frmRptTHD_PercentOfUnderSurveilance
		
		If Not (myRS.BOF) Then
			myRS.MoveFirst()
		End If
		
		' An empty recordset (BOF and EOF both true) skips the accumulation, so every value stays
		' at its default of 0.
		If Not (myRS.BOF And myRS.EOF) Then
			For Each Split In gridLagByClinic.Splits
				
				TotalTests = 0
				StatBy = String.Empty
				myRS.Filter = String.Empty
				
				' The Total split reads every record with no filter. A clinic split reads only the
				' records whose FilterID equals its name.
				If Not Split.Name.Equals("Headers") Then
					StatBy = Split.Name
					If Split.Name.Equals("Total") Then
						myRS.Filter = String.Empty
					Else
						myRS.Filter = "FilterID = " & Split.Name
					End If
					
					Do While Not myRS.EOF
						' DoEvents lets a stop request get through. When Stopped is set, the
						' recordset is closed and the method returns without adding any rows.
						Application.DoEvents()
						If Me.Stopped Then
							myRS.Close()
							Exit Sub
						End If
						
						' The per-record values added below are read from the variables handed to
						' this call.
						GetLagByClinicValues(myRS, StatBy, dateFrom, dateTo, num_tests_week1, num_pat_total1, num_tests_total2, num_tests_total1, num_pat_total2, num_pat_combTotal25, num_tests_week2, num_pat_total25, num_pat_combTotal2, num_tests_total25, num_tests_combtotal1, num_tests_receivedLessTwoMonths, num_tests_receivedFrom2To6Months, num_tests_receivedMoreThanSixMonths)
						PBar.Value = PBar.Value + 1
						' TotalTests counts each record plus its num_tests_week1 and is assigned,
						' not added, to myRow0. For week1 values of 0, 2 and 1 it reaches 1, 4 and
						' then 6.
						TotalTests = TotalTests + 1
						TotalTests = TotalTests + num_tests_week1
						
						If Not String.IsNullOrWhiteSpace(StatBy) Then
							myRow0.Item(StatBy) = TotalTests
							myRow1.Item(StatBy) += num_pat_total1
							myRow1b.Item(StatBy) += num_pat_total2
							myRow2.Item(StatBy) += num_pat_total25
							myRow3.Item(StatBy) += num_pat_combTotal2
							myRow4.Item(StatBy) += num_pat_combTotal25
							myRow7.Item(StatBy) += num_tests_total1
							myRow8.Item(StatBy) += num_tests_total2
							myRow9.Item(StatBy) += num_tests_total25
							myRow18.Item(StatBy) += num_tests_combtotal1
							myRow20.Item(StatBy) += num_tests_receivedLessTwoMonths
							myRow21.Item(StatBy) += num_tests_receivedFrom2To6Months
							myRow22.Item(StatBy) += num_tests_receivedMoreThanSixMonths
						End If
						
						If myRS.BOF And myRS.EOF Then
							Exit Do
						End If
						
						myRS.MoveNext()
					Loop 
					
					' This always holds, since the count equals Splits.Count. Clearing the filter
					' and rewinding lets the next split's filter start from the first record.
					If gridLagByClinic.Splits.IndexOf(Split) < _lagByClinicSplitCount Then
						myRS.Filter = String.Empty
						myRS.MoveFirst()
					End If
				End If
			Next Split
		End If
		
		' A second pass derives the combined rows from the sums. For example, with pat_total1 10,
		' combTotal25 5, pat_total2 5 and TotalTests 40 and chkUS unchecked, myRow4b is 20 and its
		' Calculation is 20/40×100, formatted "50.0".
		For Each Split In gridLagByClinic.Splits
			If Not Split.Name.Equals("Headers") Then
				StatBy = Split.Name
				TotalTests = CDbl(myRow0.Item(StatBy))
				num_pat_total2 = CDbl(myRow1b.Item(StatBy))
				num_pat_total25 = CDbl(myRow2.Item(StatBy))
				num_pat_total1 = CDbl(myRow1.Item(StatBy))
				num_pat_combTotal25 = CDbl(myRow4.Item(StatBy))
				num_tests_total1 = CDbl(myRow7.Item(StatBy))
				num_tests_total2 = CDbl(myRow8.Item(StatBy))
				num_tests_total25 = CDbl(myRow9.Item(StatBy))
				num_tests_combtotal1 = CDbl(myRow18.Item(StatBy))
				num_tests_receivedLessTwoMonths = CDbl(myRow20.Item(StatBy))
				num_tests_receivedFrom2To6Months = CDbl(myRow21.Item(StatBy))
				num_tests_receivedMoreThanSixMonths = CDbl(myRow22.Item(StatBy))
				
				myRow2b.Item(StatBy) = num_pat_total2 + num_pat_total25
				myRow4b.Item(StatBy) = num_pat_total1 + num_pat_combTotal25 + num_pat_total2
				myRow19.Item(StatBy) = num_tests_total1 + num_tests_total2 + num_tests_total25 + num_tests_combtotal1
				' chkUS decides where myRow2's value is counted. Unchecked, it is added to
				' myRow19's value but not to any percentage. Checked, it is added to myRow4b's
				' value, and num_pat_total25 joins myRow4b's percentage.
				If Not chkUS.Checked Then
					myRow4b.Item(StatBy & "Calculation") = VB6.Format(NullDiv(num_pat_total1 + num_pat_combTotal25 + num_pat_total2, TotalTests) * 100, "0.0")
					myRow19.Item(StatBy) += myRow2.Item(StatBy)
					myRow19.Item(StatBy & "Calculation") = VB6.Format(NullDiv(num_tests_total1 + num_tests_total2 + num_tests_total25 + num_tests_combtotal1, TotalTests) * 100, "0.0")
				Else
					myRow4b.Item(StatBy) += myRow2.Item(StatBy)
					myRow4b.Item(StatBy & "Calculation") = VB6.Format(NullDiv(num_pat_total1 + num_pat_combTotal25 + num_pat_total2 + num_pat_total25, TotalTests) * 100, "0.0")
					myRow19.Item(StatBy & "Calculation") = VB6.Format(NullDiv(num_tests_total1 + num_tests_total2 + num_tests_total25 + num_tests_combtotal1, TotalTests) * 100, "0.0")
				End If
				' The three lag bands are shown as a percentage of myRow4b's value, read after the
				' chkUS adjustment above.
				myRow20.Item(StatBy & "Calculation") = VB6.Format(NullDiv(num_tests_receivedLessTwoMonths, CDbl(myRow4b.Item(StatBy))) * 100, "0.0")
				myRow21.Item(StatBy & "Calculation") = VB6.Format(NullDiv(num_tests_receivedFrom2To6Months, CDbl(myRow4b.Item(StatBy))) * 100, "0.0")
				myRow22.Item(StatBy & "Calculation") = VB6.Format(NullDiv(num_tests_receivedMoreThanSixMonths, CDbl(myRow4b.Item(StatBy))) * 100, "0.0")
			End If
		Next Split
		
		' The Total split's Calculation cells are computed again from the summed Total cells,
		' replacing the values the loop wrote for Total.
		If chkUS.Checked Then
			myRow4b.Item("TotalCalculation") = VB6.Format(NullDiv(CDbl(myRow1.Item("Total") + myRow4.Item("Total") + myRow1b.Item("Total") + myRow2.Item("Total")), CDbl(myRow0.Item("Total"))) * 100, "0.0")
			myRow19.Item("TotalCalculation") = VB6.Format(NullDiv(CDbl(myRow7.Item("Total") + myRow8.Item("Total") + myRow9.Item("Total") + myRow18.Item("Total")), CDbl(myRow0.Item("Total"))) * 100, "0.0")
		Else
			myRow4b.Item("TotalCalculation") = VB6.Format(NullDiv(CDbl(myRow1.Item("Total") + myRow4.Item("Total") + myRow1b.Item("Total")), CDbl(myRow0.Item("Total"))) * 100, "0.0")
			myRow19.Item("TotalCalculation") = VB6.Format(NullDiv(CDbl(myRow7.Item("Total") + myRow8.Item("Total") + myRow9.Item("Total") + myRow18.Item("Total")), CDbl(myRow0.Item("Total"))) * 100, "0.0")
		End If
		
		' The Total band percentages use myRow4b's Total cell as the divisor, matching the
		' per-split rule.
		myRow20.Item("TotalCalculation") = VB6.Format(NullDiv(CDbl(myRow20.Item("Total")), CDbl(myRow4b.Item("Total"))) * 100, "0.0")
		myRow21.Item("TotalCalculation") = VB6.Format(NullDiv(CDbl(myRow21.Item("Total")), CDbl(myRow4b.Item("Total"))) * 100, "0.0")
		myRow22.Item("TotalCalculation") = VB6.Format(NullDiv(CDbl(myRow22.Item("Total")), CDbl(myRow4b.Item("Total"))) * 100, "0.0")
		
		' Rows are added in display order. A bare NewRow acts as a spacer and shows zeros in its
		' Double columns because of the defaults.
		_lagByClinicTable.Rows.Add(myRow0)
		_lagByClinicTable.Rows.Add(_lagByClinicTable.NewRow)
		
		_lagByClinicTable.Rows.Add(myRow1)
		_lagByClinicTable.Rows.Add(myRow1b)
		' myRow2 appears once: in this block when chkUS is checked, otherwise after myRow8. myRow3
		' is shown only when OpusLang is 0.
		If chkUS.Checked Then
			_lagByClinicTable.Rows.Add(myRow2)
			_lagByClinicTable.Rows.Add(myRow2b)
		End If
		If OpusLang = 0 Then
			_lagByClinicTable.Rows.Add(myRow3)
		End If
		_lagByClinicTable.Rows.Add(myRow4)
		
		_lagByClinicTable.Rows.Add(myRow20)
		_lagByClinicTable.Rows.Add(myRow21)
		_lagByClinicTable.Rows.Add(myRow22)
		
		_lagByClinicTable.Rows.Add(myRow4b)
		_lagByClinicTable.Rows.Add(_lagByClinicTable.NewRow)
		
		_lagByClinicTable.Rows.Add(myRow7)
		_lagByClinicTable.Rows.Add(myRow8)
		If Not chkUS.Checked Then
			_lagByClinicTable.Rows.Add(myRow2)
		End If
		_lagByClinicTable.Rows.Add(myRow9)
		_lagByClinicTable.Rows.Add(myRow18)
		_lagByClinicTable.Rows.Add(myRow19)
		_lagByClinicTable.Rows.Add(_lagByClinicTable.NewRow)
		
		' The finished table is handed to the grid before the recordset is closed.
		AddDataToLagByClinicGrid()
		
		myRS.Close()
		Exit Sub
		
' Reports the failure with this form and method name, closes the recordset only if its State
' includes the open flag, and clears the error. Rows not yet added are lost.
DiaErr2: 
		VisErr("frmRptTHD, GetLagByClinicData")
		If myRS IsNot Nothing AndAlso (myRS.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then
			myRS.Close()
		End If
		Err.Clear()
	End Sub
End Class
