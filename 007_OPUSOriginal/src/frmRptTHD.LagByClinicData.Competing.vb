' Builds the lag-by-clinic section of the report. It reads a query's rows once for each grid
' split, sums each row's counts into a set of DataRows keyed by split name, works out combined
' counts and percentages, and then writes those rows into gridLagByClinic. GetLagByClinicData owns
' the recordset and the accumulator rows, and it must finish filling _lagByClinicTable before it
' calls AddDataToLagByClinicGrid. That method reads the table through columns named after the
' splits and through "Title", "WhereOf" and "<split>Calculation". The split named "Headers" holds
' row titles, "Total" sees the unfiltered recordset, and every other split name is used as a
' FilterID value. The chkUS check box and OpusLang change which counts go into the percentages and
' which rows are shown.
Imports OPUS.UI.General
Imports Rallavik.BusinessLogic
Imports OPUS.GalbemexLink
Imports OPUS.Common.HelfoUttrekk
Imports C1.Win.C1TrueDBGrid
Imports OPUS.Kassa
Imports RomeService.Service
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmRptTHD
	Inherits OPUS.UI.General.frmBase
	
#Region "Windows Form Designer generated code "
#End Region 


#Region "GetLagByClinicData"
	''' <summary>
	''' Fills _lagByClinicTable from sqlQuery and then shows it in the grid. dateFrom and dateTo are
	''' only passed on to GetLagByClinicValues. If Stopped becomes true during the read, the
	''' recordset is closed and the method returns without adding any rows or touching the grid.
	''' </summary>
	Private Sub GetLagByClinicData(ByVal sqlQuery As String, ByVal dateFrom As Date, ByVal dateTo As Date)
		On Error GoTo ErrHandler
		PBar.Value = 0
		Dim rs As ADODB.Recordset = New ADODB.Recordset()
		
		' A client-side cursor gives a real RecordCount for the progress bar. It also lets Filter
		' and MoveFirst work on this forward-only, read-only open.
		rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
		rs.CacheSize = 400
		rs.Open(sqlQuery, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
		' Budgets one full pass over the recordset for every split except Headers. The filtered
		' clinic passes visit fewer rows than that.
		PBar.Maximum = rs.RecordCount * (gridLagByClinic.Splits.Count - 1)
		
		Dim totalPatientCount As Double
		Dim splitName As String
		
		' Each accumulator row is created from the table but only added to it at the end, so the
		' order of the Rows.Add calls below sets the display order. Each row holds one value per
		' split column.
		Dim lagByClinicRowTotal As DataRow = _lagByClinicTable.NewRow()
		Dim undersøktLessSixMonthsTotal As DataRow = _lagByClinicTable.NewRow()
		Dim undersøktSixMonthsTotal As DataRow = _lagByClinicTable.NewRow()
		Dim kvinnerUnder70Total As DataRow = _lagByClinicTable.NewRow()
		Dim understillaTotal As DataRow = _lagByClinicTable.NewRow()
		Dim undersøktSisteTreÅrTotal As DataRow = _lagByClinicTable.NewRow()
		Dim undersøktTotalAntall As DataRow = _lagByClinicTable.NewRow()
		Dim undersøktTotalPercent As DataRow = _lagByClinicTable.NewRow()
		Dim negativeTotal As DataRow = _lagByClinicTable.NewRow()
		Dim positiveTotal As DataRow = _lagByClinicTable.NewRow()
		Dim lagSmallerThanTwoMonthsTotal As DataRow = _lagByClinicTable.NewRow()
		Dim lagSmallerThanSixMonthsTotal As DataRow = _lagByClinicTable.NewRow()
		Dim lagSmallerThanTwoMonthsPercent As DataRow = _lagByClinicTable.NewRow()
		Dim lagLessThanTwoMonthsPercent As DataRow = _lagByClinicTable.NewRow()
		Dim lagBetweenTwoAndSixMonthsPercent As DataRow = _lagByClinicTable.NewRow()
		Dim lagLargerThanSixMonthsPercent As DataRow = _lagByClinicTable.NewRow()
		
		lagByClinicRowTotal.Item("Title") = LoadResString(4543)
		undersøktLessSixMonthsTotal.Item("Title") = LoadResString(4545)
		undersøktSixMonthsTotal.Item("Title") = LoadResString(4547)
		kvinnerUnder70Total.Item("Title") = LoadResString(4548)
		understillaTotal.Item("Title") = LoadResString(4768)
		' Unlike the other titles, this one is a literal, and its row is shown only when OpusLang
		' is 0.
		undersøktSisteTreÅrTotal.Item("Title") = "Undersøkt siste tre år"
		undersøktTotalAntall.Item("Title") = LoadResString(4769)
		undersøktTotalPercent.Item("Title") = LoadResString(4550)
		' WhereOf is filled only on percentage rows. AddDataToLagByClinicGrid uses a null WhereOf
		' together with a zero calculation as its sign to leave the percent cell blank.
		undersøktTotalPercent.Item("WhereOf") = LoadResString(4553)
		negativeTotal.Item("Title") = LoadResString(4557)
		positiveTotal.Item("Title") = LoadResString(4559)
		lagSmallerThanTwoMonthsTotal.Item("Title") = LoadResString(4771)
		lagSmallerThanSixMonthsTotal.Item("Title") = LoadResString(4773)
		lagSmallerThanTwoMonthsPercent.Item("Title") = LoadResString(4561)
		lagSmallerThanTwoMonthsPercent.Item("WhereOf") = LoadResString(4553)
		lagLessThanTwoMonthsPercent.Item("Title") = ProjectResources.frmRptTHD_LagLessThanTwoMonths
		lagLessThanTwoMonthsPercent.Item("WhereOf") = ProjectResources.frmRptTHD_PercentOfUnderSurveilance
		lagBetweenTwoAndSixMonthsPercent.Item("Title") = ProjectResources.frmRptTHD_LagBetweenTwoAndSixMonths
		lagBetweenTwoAndSixMonthsPercent.Item("WhereOf") = ProjectResources.frmRptTHD_PercentOfUnderSurveilance
		lagLargerThanSixMonthsPercent.Item("Title") = ProjectResources.frmRptTHD_LagLargerThanSixMonths
		lagLargerThanSixMonthsPercent.Item("WhereOf") = ProjectResources.frmRptTHD_PercentOfUnderSurveilance
		
		If Not rs.BOF Then
			rs.MoveFirst()
		End If
		
		Dim UnderStillaPrice As Double
		Dim NotFullyParticipated As Double
		Dim UnderStillaForSaleAndDistance As Double
		Dim AlreadyPregnant As Double
		Dim UnderStillaDefaultPriceFromCode As Double
		Dim BirthYearCount As Double
		Dim BirthYearPercent As Double
		Dim hadCytologyTestWithin36Months As Double
		Dim hadCytologyTestWithin3Months As Double
		Dim hadCytologyTestWithin12Months As Double
		Dim hadBeenControlledWithin6Months As Double
		Dim undersøktSisteTreÅr As Double
		Dim UnderStillaPrice3Year As Double
		Dim hadCytologyTestWithin24Months As Double
		' BOF and EOF both true means the query returned nothing. Then no sums are made, and the
		' rows keep whatever values they start with.
		If Not (rs.BOF And rs.EOF) Then
			For Each split As C1.Win.C1TrueDBGrid.Split In gridLagByClinic.Splits
				totalPatientCount = 0
				splitName = String.Empty
				' Clearing first means the Headers split leaves the recordset unfiltered.
				rs.Filter = String.Empty
				If Not split.Name.Equals("Headers") Then
					splitName = split.Name
					If Not split.Name.Equals("Total") Then
						' Clinic split names double as FilterID values, so renaming a split
						' changes which records it counts. Setting an ADO Filter also moves to the
						' first matching record, so the loop starts at the top of the subset.
						rs.Filter = "FilterID = " & split.Name
					Else
						rs.Filter = String.Empty
					End If
					Do While Not rs.EOF
						Application.DoEvents()
						
						' The accumulator rows are dropped here, and the table and grid are left
						' as they were.
						If Stopped Then rs.Close() : Exit Sub
						' Called once per record. The variables passed in are read straight after
						' as that record's counts, so each one is added as it stands after this
						' call.
						GetLagByClinicValues(rs, splitName, dateFrom, dateTo, UnderStillaPrice, NotFullyParticipated, UnderStillaForSaleAndDistance, AlreadyPregnant, UnderStillaDefaultPriceFromCode, BirthYearCount, BirthYearPercent, hadCytologyTestWithin36Months, hadCytologyTestWithin3Months, hadCytologyTestWithin12Months, hadBeenControlledWithin6Months, undersøktSisteTreÅr, UnderStillaPrice3Year, hadCytologyTestWithin24Months)
						
						PBar.Value = PBar.Value + 1
						' Counts one per record plus UnderStillaPrice: three records with
						' UnderStillaPrice 0, 1 and 0 give 4. The total row is assigned the
						' running value rather than added to, so after the loop it holds the
						' split's final count.
						totalPatientCount += 1 'Deltagere per klinikk
						totalPatientCount += UnderStillaPrice
						If Not String.IsNullOrWhiteSpace(splitName) Then
							lagByClinicRowTotal.Item(splitName) = totalPatientCount
							' The pairing of local variable to accumulator row is fixed here and
							' mirrored in the read-back loop below, so both places must change
							' together.
							undersøktLessSixMonthsTotal.Item(splitName) += NotFullyParticipated
							undersøktSixMonthsTotal.Item(splitName) += UnderStillaDefaultPriceFromCode
							kvinnerUnder70Total.Item(splitName) += hadCytologyTestWithin36Months
							undersøktSisteTreÅrTotal.Item(splitName) += hadCytologyTestWithin3Months
							undersøktTotalAntall.Item(splitName) += BirthYearCount
							negativeTotal.Item(splitName) += AlreadyPregnant
							positiveTotal.Item(splitName) += UnderStillaForSaleAndDistance
							lagSmallerThanTwoMonthsTotal.Item(splitName) += hadCytologyTestWithin12Months
							lagSmallerThanSixMonthsTotal.Item(splitName) += hadBeenControlledWithin6Months
							lagLessThanTwoMonthsPercent.Item(splitName) += undersøktSisteTreÅr
							lagBetweenTwoAndSixMonthsPercent.Item(splitName) += UnderStillaPrice3Year
							lagLargerThanSixMonthsPercent.Item(splitName) += hadCytologyTestWithin24Months
						End If
						
						' Leaves the loop at once if the filtered set has become empty, before
						' MoveNext runs.
						If rs.BOF And rs.EOF Then GoTo EndOfLoop
						
						rs.MoveNext()
						
					Loop 
EndOfLoop: 
					' Clears the filter and rewinds only when the split's index is below
					' _lagByClinicSplitCount. The next split's Filter then sets its own subset.
					If gridLagByClinic.Splits.IndexOf(split) < _lagByClinicSplitCount Then
						rs.Filter = String.Empty
						rs.MoveFirst()
					End If
				End If
			Next 
		End If
		' Determine undersøktTotalPercent
		For Each split As C1.Win.C1TrueDBGrid.Split In gridLagByClinic.Splits
			' Second pass over the splits. It reads each split's sums back from the rows and
			' derives combined counts, plus "<split>Calculation" percentages of totalPatientCount
			' as text with one decimal.
			If Not split.Name.Equals("Headers") Then
				splitName = split.Name
				totalPatientCount = lagByClinicRowTotal.Item(splitName)
				UnderStillaDefaultPriceFromCode = undersøktSixMonthsTotal.Item(splitName)
				hadCytologyTestWithin36Months = kvinnerUnder70Total.Item(splitName)
				NotFullyParticipated = undersøktLessSixMonthsTotal.Item(splitName)
				BirthYearCount = undersøktTotalAntall.Item(splitName)
				AlreadyPregnant = negativeTotal.Item(splitName)
				UnderStillaForSaleAndDistance = positiveTotal.Item(splitName)
				hadCytologyTestWithin12Months = lagSmallerThanTwoMonthsTotal.Item(splitName)
				hadBeenControlledWithin6Months = lagSmallerThanSixMonthsTotal.Item(splitName)
				undersøktSisteTreÅr = lagLessThanTwoMonthsPercent.Item(splitName)
				UnderStillaPrice3Year = lagBetweenTwoAndSixMonthsPercent.Item(splitName)
				hadCytologyTestWithin24Months = lagLargerThanSixMonthsPercent.Item(splitName)
				' undersøktTotalPercent and lagSmallerThanTwoMonthsPercent each keep a combined
				' count in the split column and the matching percentage in the Calculation column.
				understillaTotal.Item(splitName) = UnderStillaDefaultPriceFromCode + hadCytologyTestWithin36Months
				undersøktTotalPercent.Item(splitName) = NotFullyParticipated + BirthYearCount + UnderStillaDefaultPriceFromCode
				lagSmallerThanTwoMonthsPercent.Item(splitName) = AlreadyPregnant + UnderStillaForSaleAndDistance + hadCytologyTestWithin12Months + hadBeenControlledWithin6Months
				' Without chkUS, kvinnerUnder70Total is added to lagSmallerThanTwoMonthsPercent's
				' count but not to its percentage. With chkUS, it joins undersøktTotalPercent's
				' count and percentage. Example: totalPatientCount 100, sums 10, 20 and 5, and
				' kvinner 5. Unchecked gives 35 and "35.0"; checked gives 40 and "40.0".
				If Not chkUS.Checked Then
					undersøktTotalPercent.Item(splitName & "Calculation") = VB6.Format(NullDiv(NotFullyParticipated + BirthYearCount + UnderStillaDefaultPriceFromCode, totalPatientCount) * 100, "0.0")
					lagSmallerThanTwoMonthsPercent.Item(splitName) += kvinnerUnder70Total.Item(splitName)
					lagSmallerThanTwoMonthsPercent.Item(splitName & "Calculation") = VB6.Format(NullDiv(AlreadyPregnant + UnderStillaForSaleAndDistance + hadCytologyTestWithin12Months + hadBeenControlledWithin6Months, totalPatientCount) * 100, "0.0")
				Else
					undersøktTotalPercent.Item(splitName) += kvinnerUnder70Total.Item(splitName)
					undersøktTotalPercent.Item(splitName & "Calculation") = VB6.Format(NullDiv(NotFullyParticipated + BirthYearCount + UnderStillaDefaultPriceFromCode + hadCytologyTestWithin36Months, totalPatientCount) * 100, "0.0")
					lagSmallerThanTwoMonthsPercent.Item(splitName & "Calculation") = VB6.Format(NullDiv(AlreadyPregnant + UnderStillaForSaleAndDistance + hadCytologyTestWithin12Months + hadBeenControlledWithin6Months, totalPatientCount) * 100, "0.0")
				End If
				' The three lag rows are percentages of undersøktTotalPercent's count, so they
				' rely on the branch above having set it. With that count at 40, a value of 8
				' gives "20.0".
				lagLessThanTwoMonthsPercent.Item(splitName & "Calculation") = VB6.Format(NullDiv(undersøktSisteTreÅr, undersøktTotalPercent.Item(splitName)) * 100, "0.0")
				lagBetweenTwoAndSixMonthsPercent.Item(splitName & "Calculation") = VB6.Format(NullDiv(UnderStillaPrice3Year, undersøktTotalPercent.Item(splitName)) * 100, "0.0")
				lagLargerThanSixMonthsPercent.Item(splitName & "Calculation") = VB6.Format(NullDiv(hadCytologyTestWithin24Months, undersøktTotalPercent.Item(splitName)) * 100, "0.0")
			End If
		Next 
		' Sets the Total column's percentages directly from the Total columns of the sum rows,
		' using the same chkUS rule as the loop.
		If chkUS.Checked Then
			undersøktTotalPercent.Item("TotalCalculation") = VB6.Format(NullDiv(undersøktLessSixMonthsTotal.Item("Total") + undersøktTotalAntall.Item("Total") + undersøktSixMonthsTotal.Item("Total") + kvinnerUnder70Total.Item("Total"), lagByClinicRowTotal.Item("Total")) * 100, "0.0")
			lagSmallerThanTwoMonthsPercent.Item("TotalCalculation") = VB6.Format(NullDiv(negativeTotal.Item("Total") + positiveTotal.Item("Total") + lagSmallerThanTwoMonthsTotal.Item("Total") + lagSmallerThanSixMonthsTotal.Item("Total"), lagByClinicRowTotal.Item("Total")) * 100, "0.0")
		Else
			undersøktTotalPercent.Item("TotalCalculation") = VB6.Format(NullDiv(undersøktLessSixMonthsTotal.Item("Total") + undersøktTotalAntall.Item("Total") + undersøktSixMonthsTotal.Item("Total"), lagByClinicRowTotal.Item("Total")) * 100, "0.0")
			lagSmallerThanTwoMonthsPercent.Item("TotalCalculation") = VB6.Format(NullDiv(negativeTotal.Item("Total") + positiveTotal.Item("Total") + lagSmallerThanTwoMonthsTotal.Item("Total") + lagSmallerThanSixMonthsTotal.Item("Total"), lagByClinicRowTotal.Item("Total")) * 100, "0.0")
		End If
		' The lag percentages for Total divide by the Total count of undersøktTotalPercent, which
		' was set in the loop above.
		lagLessThanTwoMonthsPercent.Item("TotalCalculation") = VB6.Format(NullDiv(lagLessThanTwoMonthsPercent.Item("Total"), undersøktTotalPercent.Item("Total")) * 100, "0.0")
		lagBetweenTwoAndSixMonthsPercent.Item("TotalCalculation") = VB6.Format(NullDiv(lagBetweenTwoAndSixMonthsPercent.Item("Total"), undersøktTotalPercent.Item("Total")) * 100, "0.0")
		lagLargerThanSixMonthsPercent.Item("TotalCalculation") = VB6.Format(NullDiv(lagLargerThanSixMonthsPercent.Item("Total"), undersøktTotalPercent.Item("Total")) * 100, "0.0")
		' Rows are added in display order. The bare NewRow() entries have no Title and become
		' blank separator lines in the grid.
		_lagByClinicTable.Rows.Add(lagByClinicRowTotal)
		_lagByClinicTable.Rows.Add(_lagByClinicTable.NewRow())
		_lagByClinicTable.Rows.Add(undersøktLessSixMonthsTotal)
		_lagByClinicTable.Rows.Add(undersøktSixMonthsTotal)
		' chkUS decides where kvinnerUnder70Total appears: here beside understillaTotal, or
		' further down after positiveTotal.
		If chkUS.Checked Then
			_lagByClinicTable.Rows.Add(kvinnerUnder70Total)
			_lagByClinicTable.Rows.Add(understillaTotal)
		End If
		' The literal-titled row is included only for language 0.
		If OpusLang = 0 Then
			_lagByClinicTable.Rows.Add(undersøktSisteTreÅrTotal)
		End If
		_lagByClinicTable.Rows.Add(undersøktTotalAntall)
		_lagByClinicTable.Rows.Add(lagLessThanTwoMonthsPercent)
		_lagByClinicTable.Rows.Add(lagBetweenTwoAndSixMonthsPercent)
		_lagByClinicTable.Rows.Add(lagLargerThanSixMonthsPercent)
		_lagByClinicTable.Rows.Add(undersøktTotalPercent)
		_lagByClinicTable.Rows.Add(_lagByClinicTable.NewRow())
		_lagByClinicTable.Rows.Add(negativeTotal)
		_lagByClinicTable.Rows.Add(positiveTotal)
		If Not chkUS.Checked Then
			_lagByClinicTable.Rows.Add(kvinnerUnder70Total)
		End If
		_lagByClinicTable.Rows.Add(lagSmallerThanTwoMonthsTotal)
		_lagByClinicTable.Rows.Add(lagSmallerThanSixMonthsTotal)
		_lagByClinicTable.Rows.Add(lagSmallerThanTwoMonthsPercent)
		_lagByClinicTable.Rows.Add(_lagByClinicTable.NewRow())
		' Grid filling runs only after every row is in the table.
		AddDataToLagByClinicGrid()
		rs.Close()
		Exit Sub
' Reports the error, then closes the recordset if it is still open. The table may already hold
' some rows at this point.
ErrHandler: 
		VisErr("frmRptTHD, GetLagByClinicData")
		Err.Clear()
		If rs IsNot Nothing AndAlso rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
	End Sub
	
	''' <summary>
	''' Writes _lagByClinicTable into gridLagByClinic, one grid row per table row after a heading
	''' row. Cells are placed by matching each column's Tag: "&lt;split&gt;Column2" gets the count,
	''' "&lt;split&gt;Column3" gets the WhereOf text and "&lt;split&gt;Column4" gets the percentage.
	''' </summary>
	Private Sub AddDataToLagByClinicGrid()
		Dim currentSplitName As String
		Dim currentTag As String
		Dim currentRow As Integer = gridLagByClinic.AddRows(1)
		
		' Heading row, with the text in the first column followed by a colon.
		gridLagByClinic.Item(currentRow, 0) = LoadResString(4542) & ":"
		Dim currentCol As Integer
		For Each currentDataRow As DataRow In _lagByClinicTable.Rows
			currentRow = gridLagByClinic.AddRows(1)
			For Each currentSplit As C1.Win.C1TrueDBGrid.Split In gridLagByClinic.Splits
				currentSplitName = currentSplit.Name
				' The Headers split writes every row's title into column 0, including the null
				' titles of separator rows.
				If currentSplit.Name.Equals("Headers") Then
					gridLagByClinic.Item(currentRow, 0) = currentDataRow.Item("Title")
				ElseIf currentDataRow.Item("Title") IsNot DBNull.Value Then
					' Every grid column is scanned for every split. A column whose Tag does not
					' start with this split's name is left alone.
					For Each col As C1.Win.C1TrueDBGrid.C1DataColumn In gridLagByClinic.Columns
						currentCol = gridLagByClinic.Columns.IndexOf(col)
						currentTag = DataKonv.IkkeNull(col.Tag)
						If currentTag.Equals(currentSplit.Name & "Column2") Then
							gridLagByClinic.Item(currentRow, currentCol) = currentDataRow.Item(currentSplitName)
						ElseIf currentTag.Equals(currentSplit.Name & "Column3") Then
							gridLagByClinic.Item(currentRow, currentCol) = currentDataRow.Item("WhereOf")
						ElseIf currentTag.Equals(currentSplit.Name & "Column4") Then
							Dim percentCalculation As Double = currentDataRow.Item(currentSplitName & "Calculation")
							' A percent cell stays empty only when the row has no WhereOf and its
							' calculation is zero, so count-only rows show no "0.0".
							If Not (currentDataRow.Item("WhereOf") Is DBNull.Value And percentCalculation = 0) Then
								gridLagByClinic.Item(currentRow, currentCol) = VB6.Format(percentCalculation, "0.0")
							End If
						End If
					Next 
				End If
			Next 
		Next 
	End Sub
#End Region
End Class
