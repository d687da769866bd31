' Sets up the three grids on the THD report form. C1TDBGrid0 gets a fixed seven-column layout with
' widths given in twips. C1TDBGrid gets captions written onto columns it already has, and its
' column positions shift with the language setting. C1TDBGrid1 is rebuilt one column at a time
' through TDBAddCol after arrGrid is reset. OpusLang and the VisFormelChk check box decide which
' columns appear. Each routine jumps to a handler that reports through VisErr and clears the
' error, so a failure leaves that grid partly configured and does not reach the caller.
Imports OPUS.Rome.Service
Imports C1.Win.C1TrueDBGrid
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmRptTHD
	Inherits OPUS.UI.General.frmBase
	
	''' <summary>
	''' Last column bound passed to arrGrid.ReDim when C1TDBGrid1 is rebuilt.
	''' </summary>
	Const maxCol As Integer = 50
	''' <summary>
	''' Index at which the final column of C1TDBGrid1 is added, two past maxCol.
	''' </summary>
	Const maxColLibretto As Integer = 52

	Private Sub IniC1TDBGrid0()
		' Any failure skips every remaining setting in this routine, because the handler jumps
		' past them and then clears the error.
		On Error GoTo ErrorHandler
		
		C1TDBGrid0.SetDataBinding()
		C1TDBGrid0.FetchRowStyles = True
		C1TDBGrid0.Caption = ""
		C1TDBGrid0.Splits(0).RecordSelectors = False
		C1TDBGrid0.Splits(0).ExtendRightColumn = False

		' Column 0 gets a blank caption and is hidden, so it is never shown to the user.
		With C1TDBGrid0.Columns(0)
			.Caption = ""
		End With
		With C1TDBGrid0.Splits(0).DisplayColumns(0)
			.Style.HorizontalAlignment = AlignHorzEnum.Near
			' Widths are written in twips and converted to pixels for the current screen; at 15
			' twips per pixel, 3750 twips becomes 250 pixels.
			.Width = CInt(VB6.TwipsToPixelsX(200))
			.Visible = False
		End With
		
		C1TDBGrid0.Columns(1).Caption = LoadResString(4652)
		With C1TDBGrid0.Splits(0).DisplayColumns(1)
			.Style.HorizontalAlignment = AlignHorzEnum.Near
			.Width = CInt(VB6.TwipsToPixelsX(3750))
		End With

		C1TDBGrid0.Columns(2).Caption = LoadResString(35)
		With C1TDBGrid0.Splits(0).DisplayColumns(2)
			.Style.HorizontalAlignment = AlignHorzEnum.Far
			.Width = CInt(VB6.TwipsToPixelsX(700))
		End With
		
		' Columns 3 and 6 share a caption marked with a leading arrow, and their visibility is set
		' together further down.
		C1TDBGrid0.Columns(3).Caption = "<- " & LoadResString(4653)
		With C1TDBGrid0.Splits(0).DisplayColumns(3)
			.Style.HorizontalAlignment = AlignHorzEnum.Near
			.Width = CInt(VB6.TwipsToPixelsX(3500))
		End With
		
		C1TDBGrid0.Columns(4).Caption = LoadResString(4654)
		With C1TDBGrid0.Splits(0).DisplayColumns(4)
			.Style.HorizontalAlignment = AlignHorzEnum.Far
			.Width = CInt(VB6.TwipsToPixelsX(3200))
		End With
		
		C1TDBGrid0.Columns(5).Caption = "  "
		With C1TDBGrid0.Splits(0).DisplayColumns(5)
			.Style.HorizontalAlignment = AlignHorzEnum.Far
			.Width = CInt(VB6.TwipsToPixelsX(500))
		End With
		
		C1TDBGrid0.Columns(6).Caption = "<- " & LoadResString(4653)
		With C1TDBGrid0.Splits(0).DisplayColumns(6)
			.Style.HorizontalAlignment = AlignHorzEnum.Near
			.Width = CInt(VB6.TwipsToPixelsX(5000))
		End With
		
		' CheckState 1 means the box is checked, which shows both columns; any other state hides
		' them.
		If VisFormelChk.CheckState = 1 Then
			C1TDBGrid0.Splits(0).DisplayColumns(3).Visible = True
			C1TDBGrid0.Splits(0).DisplayColumns(6).Visible = True
		Else
			C1TDBGrid0.Splits(0).DisplayColumns(3).Visible = False
			C1TDBGrid0.Splits(0).DisplayColumns(6).Visible = False
		End If
		
		' Adding rows, selecting rows or columns, resizing rows and moving columns are all
		' switched off, so the grid is display-only.
		C1TDBGrid0.AllowAddNew = False 
		C1TDBGrid0.AllowRowSelect = False  
		C1TDBGrid0.AllowRowSizing = RowSizingEnum.None
		C1TDBGrid0.AllowColSelect = False
		C1TDBGrid0.AllowColMove = False 
		
		Exit Sub
ErrorHandler: 
		Call VisErr("frmRptTHD, IniC1TDBGrid0")
		Err.Clear()
	End Sub
	
	Private Sub PreIniC1TDBGrid()
		' Stopped is set before HentTHRapport runs, so anything that reads it during that call
		' already sees it set.
		Stopped = True
		HentTHRapport()
	End Sub
	
	Private Sub IniC1TDBGrid()
        Dim Col As Short

        On Error GoTo ErrorHandler

        ' ResizeC1TDBGrid runs before any caption is written; the captions below go onto existing
        ' columns, and an index past the last column raises an error and skips every later
        ' caption.
        ResizeC1TDBGrid(False)

        With C1TDBGrid
            .Caption = LoadResString(4535)
            .Splits(0).Caption = LoadResString(4535)
            .Splits(0).FetchRowStyles = True
            .Splits(0).AlternatingRowStyle = True

            ' Col tracks the next column to caption, because positions shift when
            ' language-specific columns are inserted.
            Col = 0
            .Columns(CInt(Col)).Caption = LoadResString(4676)
            Col = Col + 1
            .Columns(CInt(Col)).Caption = ""
            Col = Col + 1
            .Columns(CInt(Col)).Caption = LoadResString(4679) & vbNewLine & LoadResString(4680) & vbNewLine & LoadResString(4681)
            Col = Col + 1
            .Columns(CInt(Col)).Caption = LoadResString(4683) & vbNewLine & LoadResString(4684) & vbNewLine & LoadResString(4685) & vbNewLine & LoadResString(4686)
            Col = Col + 1
            ' With OpusLang 0 an extra column is inserted here, which pushes every later caption
            ' one place to the right.
            If OpusLang = 0 Then
                .Columns(CInt(Col)).Caption = ProjectResources.frmTannlanradex_FluorineCoatedTreatment
                Col = Col + 1
            End If
            .Columns(CInt(Col)).Caption = LoadResString(4687) & vbNewLine & LoadResString(4688) & vbNewLine & LoadResString(4689) & vbNewLine & LoadResString(4690)
            Col = Col + 1
            ' For OpusLang 0 two separate columns replace the single combined column that other
            ' languages get.
            If OpusLang = 0 Then
                .Columns(CInt(Col)).Caption = ProjectResources.frmRptTHD_colNumberOfToothWithInitialCaries
                Col = Col + 1
                .Columns(CInt(Col)).Caption = ProjectResources.frmRptTHD_colNumberOfToothWithCariesRequiringFilling
                Col = Col + 1
            Else
                .Columns(CInt(Col)).Caption = LoadResString(4687) & vbNewLine & LoadResString(4691) & vbNewLine & LoadResString(4689) & vbNewLine & LoadResString(4692)
                Col = Col + 1
            End If
            .Columns(CInt(Col)).Caption = LoadResString(4687) & vbNewLine & LoadResString(4693) & vbNewLine & LoadResString(4689) & vbNewLine & LoadResString(4694)
            Col = Col + 1
            .Columns(CInt(Col)).Caption = LoadResString(4687) & vbNewLine & LoadResString(4695) & vbNewLine & LoadResString(4689) & vbNewLine & LoadResString(4696)
            Col = Col + 1
            .Columns(CInt(Col)).Caption = LoadResString(4697) & vbNewLine & LoadResString(4698) & vbNewLine & LoadResString(4699) & vbNewLine & LoadResString(4700)
            Col = Col + 1
            .Columns(CInt(Col)).Caption = LoadResString(4683) & vbNewLine & LoadResString(4701) & vbNewLine & LoadResString(4702) & vbNewLine & LoadResString(4703)
            Col = Col + 1
            If OpusLang = 0 Then
                .Columns(CInt(Col)).Caption = ProjectResources.frmRptTHD_NoOfPatientsWithInitialCariesDT12AndDMFT0
                Col = Col + 1
            End If
            ' The four columns that follow share their first four caption lines and differ only in
            ' the last line.
            .Columns(CInt(Col)).Caption = LoadResString(4704) & vbNewLine & LoadResString(4705) & vbNewLine & LoadResString(4706) & vbNewLine & LoadResString(4707) & vbNewLine & LoadResString(4708)
            Col = Col + 1
            .Columns(CInt(Col)).Caption = LoadResString(4704) & vbNewLine & LoadResString(4705) & vbNewLine & LoadResString(4706) & vbNewLine & LoadResString(4707) & vbNewLine & LoadResString(4709)
            Col = Col + 1
            .Columns(CInt(Col)).Caption = LoadResString(4704) & vbNewLine & LoadResString(4705) & vbNewLine & LoadResString(4706) & vbNewLine & LoadResString(4707) & vbNewLine & LoadResString(4710)
            Col = Col + 1
            .Columns(CInt(Col)).Caption = LoadResString(4704) & vbNewLine & LoadResString(4705) & vbNewLine & LoadResString(4706) & vbNewLine & LoadResString(4707) & vbNewLine & LoadResString(4711)
            Col = Col + 1
            ' The final caption lands on column 17 when OpusLang is 0 and on column 14 otherwise
            ' (4 fixed, 1+1+2 or 1+1, 4 fixed, 1 optional, 4, 1), so the grid needs at least that
            ' many columns.
            .Columns(CInt(Col)).Caption = LoadResString(4683) & vbNewLine & LoadResString(4712) & vbNewLine & LoadResString(4713) & vbNewLine & LoadResString(4714)

            ' The grid is made read-only and fixed in layout, and sorting is also turned off.
            .AllowAddNew = False
            .AllowSort = False
            .AllowRowSelect = False
            .AllowRowSizing = RowSizingEnum.None
            .AllowColSelect = False
            .AllowColMove = False
        End With
        Exit Sub
ErrorHandler:
        Call VisErr("frmRptTHD, IniC1TrueDbGrid")
        Err.Clear()
    End Sub
	
	
	Private Sub IniC1TDBGrid1()
		Dim Overskrift As String
	
		On Error GoTo ErrorHandler
		
		' Resets arrGrid before the columns are rebuilt, with maxCol as its last bound.
		arrGrid.ReDim(0, 0, 0, maxCol)

		C1TDBGrid1.Caption = LoadResString(4521)

        ' RID and PID are added with zero width and are also hidden below, so they can hold row
        ' identifiers without being shown.
        Call TDBAddCol(C1TDBGrid1, "RID", tdbColType.tdbString, 0, 0)
        Call TDBAddCol(C1TDBGrid1, "PID", tdbColType.tdbString, 0, 1)
        ' Widths are multiples of MINCOLWIDTH; the text columns get between 1.3 and 2.8 times the
        ' base width.
        Call TDBAddCol(C1TDBGrid1, LoadResString(4864), tdbColType.tdbString, 1.3 * MINCOLWIDTH, 2)
        Call TDBAddCol(C1TDBGrid1, LoadResString(4875), tdbColType.tdbString, 2.6 * MINCOLWIDTH, 3)
        Call TDBAddCol(C1TDBGrid1, LoadResString(4865), tdbColType.tdbString, 2.8 * MINCOLWIDTH, 4)
        Call TDBAddCol(C1TDBGrid1, LoadResString(4866), tdbColType.tdbString, 2.8 * MINCOLWIDTH, 5)
        Call TDBAddCol(C1TDBGrid1, LoadResString(4876), tdbColType.tdbString, MINCOLWIDTH, 6)
        Call TDBAddCol(C1TDBGrid1, LoadResString(4877), tdbColType.tdbString, MINCOLWIDTH, 7)
        Call TDBAddCol(C1TDBGrid1, ProjectResources.frmRptTHD_ReferralFromHealthCenter, tdbColType.tdbString, MINCOLWIDTH, 8)
        Call TDBAddCol(C1TDBGrid1, ProjectResources.frmTannlanradex_PatientsWithDMFT0AndInitialCaries, tdbColType.tdbString, MINCOLWIDTH, 9)
        Call TDBAddCol(C1TDBGrid1, LoadResString(4896), tdbColType.tdbString, 1.8 * MINCOLWIDTH, 10)
        Call TDBAddCol(C1TDBGrid1, LoadResString(4878), tdbColType.tdbString, 1.8 * MINCOLWIDTH, 11)

        Call TDBAddCol(C1TDBGrid1, LoadResString(4869), tdbColType.tdbString, 1.8 * MINCOLWIDTH, 12)
        Call TDBAddCol(C1TDBGrid1, LoadResString(4881), tdbColType.tdbString, MINCOLWIDTH, 13)
        ' The heading for column 14 depends on the language: OpusLang 1 uses one resource string
        ' and every other value uses another.
        If OpusLang = 1 Then
            Overskrift = LoadResString(4894)
        Else
            Overskrift = LoadResString(4746)
        End If
        Call TDBAddCol(C1TDBGrid1, Overskrift, tdbColType.tdbString, MINCOLWIDTH, 14)
        Call TDBAddCol(C1TDBGrid1, LoadResString(4747), tdbColType.tdbString, MINCOLWIDTH, 15)
        Call TDBAddCol(C1TDBGrid1, LoadResString(4732), tdbColType.tdbString, MINCOLWIDTH, 16)

        Call TDBAddCol(C1TDBGrid1, LoadResString(4897), tdbColType.tdbString, MINCOLWIDTH, 17)
        Call TDBAddCol(C1TDBGrid1, ProjectResources.frmTannlanradex_FluorineCoatedTreatment, tdbColType.tdbString, MINCOLWIDTH, 18)
        Call TDBAddCol(C1TDBGrid1, LoadResString(1522), tdbColType.tdbString, MINCOLWIDTH, 19)

        ' Floating cell tips are switched on here, before the short abbreviated DT, BSI and
        ' surface columns are added.
        C1TDBGrid1.CellTips = CellTipEnum.Floating
        Call TDBAddCol(C1TDBGrid1, "DT D1", tdbColType.tdbString, MINCOLWIDTH, 20)
        Call TDBAddCol(C1TDBGrid1, "DT D2", tdbColType.tdbString, MINCOLWIDTH, 21)

        Call TDBAddCol(C1TDBGrid1, "BSI", tdbColType.tdbString, MINCOLWIDTH, 22)
        Call TDBAddCol(C1TDBGrid1, LoadResString(4749), tdbColType.tdbString, MINCOLWIDTH, 23)

        Call TDBAddCol(C1TDBGrid1, LoadResString(4883), tdbColType.tdbString, MINCOLWIDTH, 24)
        Call TDBAddCol(C1TDBGrid1, LoadResString(4884), tdbColType.tdbString, MINCOLWIDTH, 25)
        Call TDBAddCol(C1TDBGrid1, LoadResString(4885), tdbColType.tdbString, MINCOLWIDTH, 26)
        Call TDBAddCol(C1TDBGrid1, LoadResString(4886), tdbColType.tdbString, MINCOLWIDTH, 27)
        Call TDBAddCol(C1TDBGrid1, LoadResString(4887), tdbColType.tdbString, MINCOLWIDTH, 28)
        Call TDBAddCol(C1TDBGrid1, "FF", tdbColType.tdbString, MINCOLWIDTH, 29)

        ' GetDColumnHeader must return at least six headers; a shorter list makes Item raise an
        ' error, and the columns after that point are never added.
        Dim colHeader As List(Of String) = GetDColumnHeader()
        Call TDBAddCol(C1TDBGrid1, colHeader.Item(0), tdbColType.tdbString, MINCOLWIDTH, 30)
        Call TDBAddCol(C1TDBGrid1, colHeader.Item(1), tdbColType.tdbString, MINCOLWIDTH, 31)
        Call TDBAddCol(C1TDBGrid1, colHeader.Item(2), tdbColType.tdbString, MINCOLWIDTH, 32)
        Call TDBAddCol(C1TDBGrid1, colHeader.Item(3), tdbColType.tdbString, MINCOLWIDTH, 33)
        Call TDBAddCol(C1TDBGrid1, colHeader.Item(4), tdbColType.tdbString, MINCOLWIDTH, 34)
        Call TDBAddCol(C1TDBGrid1, colHeader.Item(5), tdbColType.tdbString, MINCOLWIDTH, 35)
        Call TDBAddCol(C1TDBGrid1, LoadResString(4760), tdbColType.tdbString, MINCOLWIDTH, 36)

        Call TDBAddCol(C1TDBGrid1, LoadResString(4608), tdbColType.tdbString, MINCOLWIDTH, 37)
        Call TDBAddCol(C1TDBGrid1, LoadResString(4761), tdbColType.tdbString, MINCOLWIDTH, 38)

        Call TDBAddCol(C1TDBGrid1, "DS", tdbColType.tdbString, MINCOLWIDTH, 39)
        Call TDBAddCol(C1TDBGrid1, "MS", tdbColType.tdbString, MINCOLWIDTH, 40)
        Call TDBAddCol(C1TDBGrid1, "FS", tdbColType.tdbString, MINCOLWIDTH, 41)
        Call TDBAddCol(C1TDBGrid1, "DMFS", tdbColType.tdbString, MINCOLWIDTH, 42)
        Call TDBAddCol(C1TDBGrid1, "FS-a", tdbColType.tdbString, MINCOLWIDTH, 43)
        Call TDBAddCol(C1TDBGrid1, "DS-a", tdbColType.tdbString, MINCOLWIDTH, 44)
        Call TDBAddCol(C1TDBGrid1, "FFS", tdbColType.tdbString, MINCOLWIDTH, 45)

        Call TDBAddCol(C1TDBGrid1, LoadResString(4864), tdbColType.tdbString, 1.3 * MINCOLWIDTH, 46)
        Call TDBAddCol(C1TDBGrid1, "DFS", tdbColType.tdbString, MINCOLWIDTH, 47)
        Call TDBAddCol(C1TDBGrid1, "DFT", tdbColType.tdbString, MINCOLWIDTH, 48)

        ' No columns are added at 49 and 50; the last two columns go to 51 and maxColLibretto.
        Call TDBAddCol(C1TDBGrid1, ProjectResources.frmTannlanradex_TMDS, tdbColType.tdbString, MINCOLWIDTH, 51)
        ' This column is four times the base width, the widest of the numeric columns.
        Call TDBAddCol(C1TDBGrid1, ProjectResources.frmTannlanradex_SelfPerceivedOralHealth, tdbColType.tdbString, MINCOLWIDTH * 4, maxColLibretto)

        With C1TDBGrid1.Splits(0)
            ' Headings stay on one line and long ones are cut off with an ellipsis rather than
            ' wrapped.
            .HeadingStyle.WrapText = False
            .HeadingStyle.Trimming = System.Drawing.StringTrimming.EllipsisCharacter
            ' Columns 0, 1, 4, 5, 14, 47 and 48 stay in the grid but are hidden from view.
            .DisplayColumns(0).Visible = False
            .DisplayColumns(1).Visible = False
            .DisplayColumns(4).Visible = False
            .DisplayColumns(5).Visible = False
            .DisplayColumns(14).Visible = False
            .DisplayColumns(47).Visible = False
            .DisplayColumns(48).Visible = False

            ' Exactly one of columns 16 and 35 is shown: column 16 for OpusLang 1, column 35 for
            ' every other language value.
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
        C1TDBGrid1.AllowAddNew = False
        C1TDBGrid1.AllowSort = False
        C1TDBGrid1.AllowRowSelect = False
        C1TDBGrid1.AllowRowSizing = RowSizingEnum.None
        C1TDBGrid1.AllowColSelect = False
        C1TDBGrid1.AllowColMove = False
        ' Column footers are turned on and drawn on a yellow background to set them apart from the
        ' data rows.
        C1TDBGrid1.ColumnFooters = True
        C1TDBGrid1.FooterStyle.BackColor = System.Drawing.Color.Yellow

        Exit Sub
ErrorHandler:
        Call VisErr("frmRptTHD, IniC1TDBGrid1")
        Err.Clear()
    End Sub
End Class
