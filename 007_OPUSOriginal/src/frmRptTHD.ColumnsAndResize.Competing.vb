' Builds and sizes the report grids on this form. CreateColumns lays down one shared set of 53
' text columns, numbered 0 to maxColLibretto, on whichever grid it is given. Each Ini method
' resets arrGrid, builds those columns and then picks visible columns by hard-coded index, so the
' column order in CreateColumns and those indices must change together. The resize methods either
' scale C1TDBGrid's columns by a factor taken from its width, for screen or print, or give a
' passed grid equal column widths; ResizeLagByClinicGrid sizes gridLagByClinic to the total width
' of its splits.
Imports C1.Win.C1TrueDBGrid
Imports OPUS.Rome.Service
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmRptTHD
	Inherits OPUS.UI.General.frmBase

	''' <summary>
	''' Index of the national registry id column, which IniC1TDBGridLibretto hides; it is also the
	''' last index the equal-width resize loop visits.
	''' </summary>
	Private Const maxCol As Integer = 50
	''' <summary>
	''' Highest index CreateColumns passes, for the last column, so the layout spans indices 0 to
	''' 52; each Ini method uses it when resetting arrGrid.
	''' </summary>
	Private Const maxColLibretto As Integer = 52

	''' <summary>
	''' The last argument of each TDBAddCol call is the column index that the Ini and resize methods
	''' later address by number, so inserting or reordering calls changes which column those indices
	''' reach. The two id columns come first with zero width; the others use MINCOLWIDTH or a
	''' multiple of it.
	''' </summary>
	Private Sub CreateColumns(ByRef grid As C1TrueDBGrid)
		Dim strDColumnHeader As String
		Dim arrDColumnHeader As List(Of String)

		modTDBGrid.TDBAddCol(grid, "RID", modTDBGrid.tdbColType.tdbString, 0, 0)
		modTDBGrid.TDBAddCol(grid, "PID", modTDBGrid.tdbColType.tdbString, 0, 1)
		modTDBGrid.TDBAddCol(grid, LoadResString(4864), modTDBGrid.tdbColType.tdbString, CInt(MINCOLWIDTH * 1.3), 2)
		modTDBGrid.TDBAddCol(grid, LoadResString(4875), modTDBGrid.tdbColType.tdbString, CInt(MINCOLWIDTH * 2.6), 3)
		modTDBGrid.TDBAddCol(grid, LoadResString(4865), modTDBGrid.tdbColType.tdbString, CInt(MINCOLWIDTH * 2.8), 4)
		modTDBGrid.TDBAddCol(grid, LoadResString(4866), modTDBGrid.tdbColType.tdbString, CInt(MINCOLWIDTH * 2.8), 5)
		modTDBGrid.TDBAddCol(grid, LoadResString(4876), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 6)
		modTDBGrid.TDBAddCol(grid, LoadResString(4877), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 7)
		modTDBGrid.TDBAddCol(grid, ProjectResources.frmRptTHD_ReferralFromHealthCenter, modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 8)
		modTDBGrid.TDBAddCol(grid, ProjectResources.frmTannlanradex_PatientsWithDMFT0AndInitialCaries, modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 9)
		modTDBGrid.TDBAddCol(grid, LoadResString(4896), modTDBGrid.tdbColType.tdbString, CInt(MINCOLWIDTH * 1.8), 10)
		modTDBGrid.TDBAddCol(grid, LoadResString(4878), modTDBGrid.tdbColType.tdbString, CInt(MINCOLWIDTH * 1.8), 11)
		modTDBGrid.TDBAddCol(grid, LoadResString(4869), modTDBGrid.tdbColType.tdbString, CInt(MINCOLWIDTH * 1.8), 12)
		modTDBGrid.TDBAddCol(grid, LoadResString(4881), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 13)

		' OpusLang 1 selects a different header resource for column 14; the same test in
		' IniC1TDBGridLibretto chooses whether column 16 or column 35 is shown.
		If OpusLang = 1 Then
			strDColumnHeader = LoadResString(4894)
		Else
			strDColumnHeader = LoadResString(4746)
		End If

		modTDBGrid.TDBAddCol(grid, strDColumnHeader, modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 14)
		modTDBGrid.TDBAddCol(grid, LoadResString(4747), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 15)
		modTDBGrid.TDBAddCol(grid, LoadResString(4732), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 16)
		modTDBGrid.TDBAddCol(grid, LoadResString(4897), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 17)
		modTDBGrid.TDBAddCol(grid, ProjectResources.frmTannlanradex_FluorineCoatedTreatment, modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 18)

		modTDBGrid.TDBAddCol(grid, LoadResString(1522), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 19)
		modTDBGrid.TDBAddCol(grid, "DT D1", modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 20)
		modTDBGrid.TDBAddCol(grid, "DT D2", modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 21)
		modTDBGrid.TDBAddCol(grid, LoadResString(4749), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 23)
		modTDBGrid.TDBAddCol(grid, LoadResString(4883), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 24)
		modTDBGrid.TDBAddCol(grid, LoadResString(4884), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 25)
		modTDBGrid.TDBAddCol(grid, LoadResString(4885), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 26)
		modTDBGrid.TDBAddCol(grid, LoadResString(4886), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 27)
		modTDBGrid.TDBAddCol(grid, LoadResString(4887), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 28)
		modTDBGrid.TDBAddCol(grid, "FF", modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 29)

		' GetDColumnHeader must return at least six entries, because List.Item throws
		' ArgumentOutOfRangeException for a missing index and the column build would stop partway.
		arrDColumnHeader = GetDColumnHeader()
		modTDBGrid.TDBAddCol(grid, arrDColumnHeader.Item(0), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 30)
		modTDBGrid.TDBAddCol(grid, arrDColumnHeader.Item(1), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 31)
		modTDBGrid.TDBAddCol(grid, arrDColumnHeader.Item(2), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 32)
		modTDBGrid.TDBAddCol(grid, arrDColumnHeader.Item(3), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 33)
		modTDBGrid.TDBAddCol(grid, arrDColumnHeader.Item(4), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 34)
		modTDBGrid.TDBAddCol(grid, arrDColumnHeader.Item(5), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 35)

		modTDBGrid.TDBAddCol(grid, LoadResString(4760), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 36)
		modTDBGrid.TDBAddCol(grid, LoadResString(4608), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 37)
		modTDBGrid.TDBAddCol(grid, LoadResString(4761), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 38)
		modTDBGrid.TDBAddCol(grid, "DS", modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 39)
		modTDBGrid.TDBAddCol(grid, "MS", modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 40)
		modTDBGrid.TDBAddCol(grid, "FS", modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 41)
		modTDBGrid.TDBAddCol(grid, "DMFS", modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 42)
		modTDBGrid.TDBAddCol(grid, "FS-a", modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 43)
		modTDBGrid.TDBAddCol(grid, "DS-a", modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 44)
		modTDBGrid.TDBAddCol(grid, "FFS", modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 45)
		modTDBGrid.TDBAddCol(grid, LoadResString(4864), modTDBGrid.tdbColType.tdbString, CInt(MINCOLWIDTH * 1.3), 46)
		modTDBGrid.TDBAddCol(grid, "DFS", modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 47)
		modTDBGrid.TDBAddCol(grid, "DFT", modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 48)
		' BSI takes index 22, which the calls above skip between 21 and 23, even though it is
		' added after the column with index 48.
		modTDBGrid.TDBAddCol(grid, "BSI", modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 22)

		modTDBGrid.TDBAddCol(grid, "Ålder", modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 49)
		modTDBGrid.TDBAddCol(grid, ProjectResources.frmRptTHD_NationalRegistryId, modTDBGrid.tdbColType.tdbString, MINCOLWIDTH * 2, maxCol)

		modTDBGrid.TDBAddCol(grid, ProjectResources.frmTannlanradex_TMDS, modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 51)

		modTDBGrid.TDBAddCol(grid, ProjectResources.frmTannlanradex_SelfPerceivedOralHealth, modTDBGrid.tdbColType.tdbString, MINCOLWIDTH * 4, maxColLibretto)
	End Sub
	''' <summary>
	''' The index-based DisplayColumns lines depend on CreateColumns having run just before. On any
	''' error the handler reports through VisErr and clears the error, skipping every remaining
	''' step, so the grid can be left partly formatted.
	''' </summary>
	Private Sub IniC1TDBGridLibretto()
		On Error GoTo ErrorHandler

		arrGrid.ReDim(0, 0, 0, maxColLibretto)
		Me.C1TDBGridLibretto.Caption = LoadResString(4521)
		CreateColumns(C1TDBGridLibretto)
		With C1TDBGridLibretto.Splits(0)
			.HeadingStyle.WrapText = False
			.HeadingStyle.Trimming = StringTrimming.EllipsisCharacter
			.DisplayColumns(0).Visible = False
			.DisplayColumns(1).Visible = False
			.DisplayColumns(4).Visible = False
			.DisplayColumns(5).Visible = False

			.DisplayColumns(14).Visible = False

			.DisplayColumns(49).Visible = False
			.DisplayColumns(maxCol).Visible = False

			.DisplayColumns(47).Visible = False
			.DisplayColumns(48).Visible = False
			' Columns 16 and 35 are shown in turn according to OpusLang, so exactly one of them is
			' visible on this grid.
			If OpusLang = 1 Then
				.DisplayColumns(16).Visible = True
				.DisplayColumns(35).Visible = False
			Else
				.DisplayColumns(16).Visible = False
				.DisplayColumns(35).Visible = True
			End If

			.ExtendRightColumn = True

			.AlternatingRowStyle = True
		End With
		' Format the grid
		Me.C1TDBGridLibretto.AllowAddNew = False
		' The user cannot add rows, sort, select, resize rows or move columns, so what is shown
		' keeps the order set by the column indices.
		Me.C1TDBGridLibretto.AllowSort = False
		Me.C1TDBGridLibretto.AllowRowSelect = False
		Me.C1TDBGridLibretto.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
		Me.C1TDBGridLibretto.AllowColSelect = False
		Me.C1TDBGridLibretto.AllowColMove = False
		Me.C1TDBGridLibretto.ColumnFooters = True
		Me.C1TDBGridLibretto.FooterStyle.BackColor = System.Drawing.Color.Yellow

		Exit Sub

ErrorHandler:
		ErrMod.VisErr("frmRptTHD, IniC1TDBGridLibretto")
		Err.Clear()
	End Sub

	Private Sub IniC1TDBGridChild2011US()
		On Error GoTo ErrorHandler

		arrGrid.ReDim(0, 0, 0, maxColLibretto)
		Me.C1TDBGridChild2011US.Caption = LoadResString(4521)
		CreateColumns(C1TDBGridChild2011US)

		With C1TDBGridChild2011US.Splits(0)
			.HeadingStyle.WrapText = False
			.HeadingStyle.Trimming = StringTrimming.EllipsisCharacter
			' Every column is hidden first, so only the columns listed below appear; a column
			' newly added to CreateColumns stays hidden here unless it is added to that list.
			For Each drc As C1DisplayColumn In .DisplayColumns
				drc.Visible = False
			Next

			.DisplayColumns(2).Visible = True
			.DisplayColumns(3).Visible = True
			.DisplayColumns(4).Visible = True
			.DisplayColumns(5).Visible = True
			.DisplayColumns(10).Visible = True
			.DisplayColumns(12).Visible = True
			.DisplayColumns(17).Visible = True
			.ExtendRightColumn = True

			.AlternatingRowStyle = True
		End With
		' Format the grid
		Me.C1TDBGridChild2011US.AllowAddNew = False
		Me.C1TDBGridChild2011US.AllowSort = False
		Me.C1TDBGridChild2011US.AllowRowSelect = False
		Me.C1TDBGridChild2011US.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
		Me.C1TDBGridChild2011US.AllowColSelect = False
		Me.C1TDBGridChild2011US.AllowColMove = False
		Me.C1TDBGridChild2011US.ColumnFooters = True
		Me.C1TDBGridChild2011US.FooterStyle.BackColor = System.Drawing.Color.Yellow

		Exit Sub

ErrorHandler:
		ErrMod.VisErr("frmRptTHD, IniC1TDBGridChild2011US")
		Err.Clear()
	End Sub

	Private Sub IniC1TDBGridChild2011EPI()
		On Error GoTo ErrorHandler

		arrGrid.ReDim(0, 0, 0, maxColLibretto)
		Me.C1TDBGridChild2011EPI.Caption = LoadResString(4521)
		CreateColumns(C1TDBGridChild2011EPI)

		With C1TDBGridChild2011EPI.Splits(0)
			.HeadingStyle.WrapText = False
			.HeadingStyle.Trimming = StringTrimming.EllipsisCharacter
			For Each drc As C1DisplayColumn In .DisplayColumns
				drc.Visible = False
			Next

			' This grid shows a different subset from the US grid: the DMFS, FS-a, DS-a, DFS and
			' DFT columns (42, 43, 44, 47, 48) and column 16 whatever the language.
			.DisplayColumns(2).Visible = True
			.DisplayColumns(3).Visible = True
			.DisplayColumns(4).Visible = True
			.DisplayColumns(5).Visible = True
			.DisplayColumns(47).Visible = True
			.DisplayColumns(48).Visible = True
			.DisplayColumns(42).Visible = True
			.DisplayColumns(44).Visible = True
			.DisplayColumns(43).Visible = True
			.DisplayColumns(16).Visible = True
			.ExtendRightColumn = True

			.AlternatingRowStyle = True
		End With
		' Format the grid
		Me.C1TDBGridChild2011EPI.AllowAddNew = False
		Me.C1TDBGridChild2011EPI.AllowSort = False
		Me.C1TDBGridChild2011EPI.AllowRowSelect = False
		Me.C1TDBGridChild2011EPI.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
		Me.C1TDBGridChild2011EPI.AllowColSelect = False
		Me.C1TDBGridChild2011EPI.AllowColMove = False
		Me.C1TDBGridChild2011EPI.ColumnFooters = True
		Me.C1TDBGridChild2011EPI.FooterStyle.BackColor = System.Drawing.Color.Yellow

		Exit Sub

ErrorHandler:
		ErrMod.VisErr("frmRptTHD, IniC1TDBGridChild2011EPI")
		Err.Clear()
	End Sub
	Private Sub IniGridSymfoni()


	End Sub
	''' <summary>
	''' Widths are counted in units of fac pixels: 14 units for each id column and 22 for each other
	''' column, or 18 and 20 on the printed second tab. The overload below sizes a passed grid
	''' instead.
	''' </summary>
	Private Sub ResizeC1TDBGrid(Optional ByRef bPrint As Boolean = False)

		Dim fac As Double
		Dim j As Integer

		On Error GoTo ErrorHandler
		If bPrint Then
			' For print on the second tab the divisor is 382 rather than 292, so each unit is
			' narrower. With Width 782, fac = 764 / 382 = 2, which gives 28 for each id column, 36
			' for column 2 and 40 for each of the rest.
			fac = (C1TDBGrid.Width - 18) / 292

			If SSTab.SelectedIndex = 1 Then
				fac = (C1TDBGrid.Width - 18) / 382
			End If
		Else
			' The test uses the width without the scrollbar, while fac uses the width with it.
			' With Width 1186 and a 17-pixel scrollbar, 1151 > 940, so fac = 1168 / 292 = 4,
			' giving 56 for each id column and 88 for the others. Below the threshold, fac stays
			' at 940 / 292 (about 3.22), so the columns do not shrink further.
			If C1TDBGrid.Width - C1TDBGrid.VScrollBar.Width - 18 > 940 Then
				fac = (C1TDBGrid.Width - 18) / 292
			Else
				fac = 940 / 292
			End If
		End If
		C1TDBGrid.Splits(0).DisplayColumns(0).Width = CInt(fac * 14)
		C1TDBGrid.Splits(0).DisplayColumns(1).Width = CInt(fac * 14)

		If bPrint And SSTab.SelectedIndex = 1 Then

			C1TDBGrid.Splits(0).DisplayColumns(2).Width = CInt(fac * 18)
			C1TDBGrid.Splits(0).DisplayColumns(3).Width = CInt(fac * 20)

			For j = 4 To C1TDBGrid.Splits(0).DisplayColumns.Count - 1
				C1TDBGrid.Splits(0).DisplayColumns(j).Width = CInt(fac * 20)
			Next
		Else
			C1TDBGrid.Splits(0).DisplayColumns(2).Width = CInt(fac * 22)
			C1TDBGrid.Splits(0).DisplayColumns(3).Width = CInt(fac * 22)
			For j = 4 To C1TDBGrid.Splits(0).DisplayColumns.Count - 1
				C1TDBGrid.Splits(0).DisplayColumns(j).Width = CInt(fac * 22)
			Next
		End If

		Exit Sub

ErrorHandler:
		ErrMod.VisErr("frmRptTHD, ResizeTDBGrid")
		Err.Clear()
	End Sub

	''' <summary>
	''' Gives every column in the loop the same share of the grid width, floored at MINCOLWIDTH.
	''' Under On Error Resume Next, a failed width assignment is skipped and the loop carries on
	''' with the next column.
	''' </summary>
	Private Sub ResizeC1TDBGrid(ByRef grid As C1TrueDBGrid, ByRef cols As Integer, Optional ByRef bPrint As Boolean = False)
		Dim i As Short
		Dim colWidth As Double

		On Error Resume Next
		' A minimized form reports a collapsed grid width, so the resize is skipped in that state.
		If Me.WindowState = FormWindowState.Minimized Then Exit Sub

		' Example: Width 1000, a 20-pixel scrollbar and cols 10 give (1000 - 40 - 20) / 10 = 94,
		' unless MINCOLWIDTH is larger, in which case MINCOLWIDTH is used.
		colWidth = (grid.Width - 40 - grid.VScrollBar.Width) / cols

		If colWidth < MINCOLWIDTH Then colWidth = MINCOLWIDTH
		' Columns 0 to 5 and 10 to 12 keep their widths; only columns 6 to 9 and 13 to maxCol are
		' resized.
		For i = 1 To maxCol
			Select Case i
				Case 0 To 5, 10 To 12, maxColLibretto
				Case Else
					grid.Splits(0).DisplayColumns(i).Width = CInt(colWidth)
			End Select
		Next i
	End Sub
	''' <summary>
	''' Sets gridLagByClinic to at least the tab's width, and wider when its splits need more room;
	''' the height always follows the tab.
	''' </summary>
	Private Sub ResizeLagByClinicGrid()
		Dim totalWidth As Integer = 0

		For Each split As C1.Win.C1TrueDBGrid.Split In gridLagByClinic.Splits
			If gridLagByClinic.Splits.IndexOf(split) = 0 Then

				' The first split is counted at a fixed 3000 twips converted to pixels rather than
				' by its SplitSize; each split adds one divider width.
				totalWidth += TwipsToPixelsX(3000) + gridLagByClinic.SplitDividerSize.Width

			Else
				totalWidth += split.SplitSize + gridLagByClinic.SplitDividerSize.Width
			End If

		Next

		' When the splits need more width than the tab offers, the grid is made as wide as the
		' splits and extends past the tab; otherwise it fills the tab exactly.
		If totalWidth > tabLagByClinic.Width Then
			gridLagByClinic.Size = New System.Drawing.Size(totalWidth, tabLagByClinic.Height)
		Else
			gridLagByClinic.Size = New System.Drawing.Size(tabLagByClinic.Width, tabLagByClinic.Height)
		End If

	End Sub

End Class
