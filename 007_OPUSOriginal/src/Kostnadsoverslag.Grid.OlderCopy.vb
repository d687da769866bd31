' Sets up and prints the form's TDBGrid, which is bound to the DataTable of arrGrid. IniGrid
' appends the columns and sets their captions, widths, number formats and visibility by the
' OpusLang value. PrintGrid relies on that layout: it fills column 7 with each Journal row's print
' text, resizes the columns to fit the page, and fills an rptTrueDBGrid with sender, recipient and
' footer texts before printing it. After printing, it takes back its width changes. Both methods
' index the same display columns, so IniGrid has to run before PrintGrid.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.BusinessLogic
Imports OPUS.[Global]
Partial Friend Class Kostnadsoverslag
	Inherits OPUS.UI.General.frmBase
	
	''' <summary>
	''' Builds the printout in four steps: it pulls the print texts from Journal into arrGrid, fits
	''' TDBGrid to the paper, fills and prints the report, and then undoes the temporary widening of
	''' two columns. Any exception is passed to HandleError with this method's name.
	''' </summary>
	Private Sub PrintGrid()
		Try
			'UPGRADE_NOTE: Object ObjStk may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
			Dim ObjStk As ADODB.Recordset
			ObjStk = New ADODB.Recordset
			' A client-side static cursor makes RecordCount return the real row count, which the
			' loop below uses as its upper bound.
			ObjStk.CursorLocation = ADODB.CursorLocationEnum.adUseClient
			ObjStk.Open("Select ID, Tekst,UtskTekst From Journal Where PID = " & GLBPID & " AND SubID= " & CostEstimateID.ToString & " ORDER BY Dato, ID", AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
			
			Dim x As Integer
			If Not ObjStk.EOF Then
				' Row x of arrGrid is matched to Journal by the ID in its column 0. The loop runs
				' once per Journal row, so arrGrid needs at least that many rows.
				For x = 0 To ObjStk.RecordCount - 1
					If ObjStk.Supports(ADODB.CursorOptionEnum.adIndex) Then
						ObjStk.Seek(arrGrid.Item(x, 0))
					ElseIf Not (ObjStk.EOF And ObjStk.BOF) Then
						' Find searches forward from the current row. Moving to the first row each
						' time lets an ID that sorts before the previous match still be found.
						ObjStk.MoveFirst()
						ObjStk.Find("ID=" & arrGrid.Item(x, 0))
					End If
					
					' If no row matches, Find leaves the cursor at EOF and this row's column 7
					' keeps its old value.
					If Not ObjStk.EOF Then
						' UtskTekst is preferred. When it is null or only blanks, for example "
						' ", the text falls back to Tekst, read through DataKonv.IkkeNull.
						If IsDBNull(ObjStk.Fields("UtskTekst").Value) Then
							arrGrid.Item(x, 7) = DataKonv.IkkeNull(ObjStk.Fields("Tekst").Value)
						Else
							If Trim(ObjStk.Fields("UtskTekst").Value) = "" Then
								arrGrid.Item(x, 7) = DataKonv.IkkeNull(ObjStk.Fields("Tekst").Value)
							Else
								arrGrid.Item(x, 7) = CStr(ObjStk.Fields("UtskTekst").Value)
							End If
						End If
					End If
				Next 
			End If
			ObjStk.Close()
			'UPGRADE_NOTE: Object ObjStk may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
			ObjStk = Nothing
			' Rebinding makes the grid show the texts just written to column 7. Column 0 holds the
			' ID and is hidden from print.
			TDBGrid.DataSource = arrGrid.DataTable
			TDBGrid.Splits(0).DisplayColumns(0).Width = 0
			TDBGrid.Splits(0).DisplayColumns(0).Visible = False
			
			If OpusLang = 2 Then
				TDBGrid.Splits(0).DisplayColumns(4).Width = 0
				TDBGrid.Splits(0).DisplayColumns(4).Visible = False
			End If
			' The grid width is the total that column 7 is fitted into below, so the 705 and 900
			' values decide its share.
			If OpusLang = 0 Then
				TDBGrid.Width = 705
			Else
				TDBGrid.Width = 900
			End If
			
			' The two money columns are widened only for printing. Both get their extra width
			' back after the print call.
			TDBGrid.Splits(0).DisplayColumns(colPatPayAmount).Width = TDBGrid.Splits(0).DisplayColumns(colPatPayAmount).Width + 6
			TDBGrid.Splits(0).DisplayColumns(colHon).Width = TDBGrid.Splits(0).DisplayColumns(colHon).Width + 4
			
			' Column 7 gets the width left over after the listed columns. For example, a 900 wide
			' grid whose other columns sum to 620 leaves 280 for column 7.
			TDBGrid.Splits(0).DisplayColumns(7).Width = TDBGrid.Width - (TDBGrid.Splits(0).DisplayColumns(1).Width + TDBGrid.Splits(0).DisplayColumns(2).Width + TDBGrid.Splits(0).DisplayColumns(3).Width + TDBGrid.Splits(0).DisplayColumns(4).Width + TDBGrid.Splits(0).DisplayColumns(5).Width + TDBGrid.Splits(0).DisplayColumns(colHon).Width + TDBGrid.Splits(0).DisplayColumns(8).Width + TDBGrid.Splits(0).DisplayColumns(colInsurance2).Width + TDBGrid.Splits(0).DisplayColumns(colPatPayAmount).Width + TDBGrid.Splits(0).DisplayColumns(6).Width)
			If OpusLang = 0 Then
				' For OpusLang 0, IniGrid creates the four VAT columns as well, so their widths
				' are also taken from column 7.
				TDBGrid.Splits(0).DisplayColumns(7).Width = TDBGrid.Splits(0).DisplayColumns(7).Width - (TDBGrid.Splits(0).DisplayColumns(_colVatRate).Width + TDBGrid.Splits(0).DisplayColumns(_colVatRateText).Width + TDBGrid.Splits(0).DisplayColumns(_colVatAmount).Width + TDBGrid.Splits(0).DisplayColumns(_colPriceIncVat).Width)
			End If
			
			' No blank padding rows are drawn below the data, and the current row is set back to
			' the first before the grid goes to the report.
			TDBGrid.EmptyRows = False
			TDBGrid.MoveFirst()
			
			PerformanceLogger.Instance.LogPerformance("Prepare report", "Start", "PrintGrid")
			
			Dim R As rptTrueDBGrid
			R = New rptTrueDBGrid
			R.bDontShowGrid = True
			
			With R
				
				.lblSignVisible = True
				.lineSignVisible = True
				
				' Only OpusLang 3 shows the second signature line, and the report footer is made
				' taller to hold it.
				If OpusLang = 3 Then
					.lblSign2Visible = True
					.lineSign2Visible = True
					.ReportFooter.Height = 2.0729167F
				End If
				
				.Grid = TDBGrid
				
				If OpusLang = 0 Then
					.PageSettings.Margins.Top = 0.3F
					.PageSettings.Margins.Bottom = 0.4F
					.PageSettings.Margins.Left = 0.3F
					.PageSettings.Margins.Right = 0.3F
				Else
					.PageSettings.Margins.Top = 0.2F
					.PageSettings.Margins.Bottom = 0.5F
					.PageSettings.Margins.Left = 0.5F
					.PageSettings.Margins.Right = 0.1F
				End If
				
				'UPGRADE_NOTE: Object Objstk may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
				ObjStk = New ADODB.Recordset
				' Reads BID and RID of the journal row RecordID to set up WkrPrint and show that
				' provider's full name. If no such row exists, WkrPrint is set up from pubWID and
				' pubCID and the provider label stays as designed.
				ObjStk.Open("SELECT BID, RID FROM Journal WHERE ID = " & RecordID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				If Not ObjStk.EOF Then
					WkrPrint.IniWorker(CInt(DataKonv.IkkeNullTall(ObjStk.Fields("BID").Value)), CInt(DataKonv.IkkeNullTall(ObjStk.Fields("RID").Value)))
					.lblProvider2.Visible = True
					.lblProvider2.Text = WkrPrint.WkrFullName
					.P4.Top = .P3.Top
					.P3.Top = .P2.Top
					.P2.Top = .P1.Top
					.P1.Top = .P1.Top - .P1.Height
				Else
					WkrPrint.IniWorker(pubWID, pubCID)
				End If
				ObjStk.Close()
				'UPGRADE_NOTE: Object ObjStk may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
				ObjStk = Nothing
				
				' The eight printed header lines and the logo come from WkrPrint after it has been
				' set up above, so this order must be kept.
				.C1.Text = WkrPrint.PrintLine_Renamed(1)
				.C2.Text = WkrPrint.PrintLine_Renamed(2)
				.C3.Text = WkrPrint.PrintLine_Renamed(3)
				.C4.Text = WkrPrint.PrintLine_Renamed(4)
				.C5.Text = WkrPrint.PrintLine_Renamed(5)
				.C6.Text = WkrPrint.PrintLine_Renamed(6)
				.C7.Text = WkrPrint.PrintLine_Renamed(7)
				.C8.Text = WkrPrint.PrintLine_Renamed(8)
				.Logo.Image = WkrPrint.LogoType
				.lblHeader.Text = LoadResString(3888)
				
				' When PasOpt is checked, the name from objPas is used both for the address block
				' and for D1. Otherwise lNavn is used for the address, and objPas's name still
				' goes to D1.
				If PasOpt.Checked = True Then
					.P1.Text = objPas.PasFNavn & " " & objPas.PasENavn
					.P2.Text = lAdr1.Text
					.P3.Text = lAdr2.Text
					.P4.Text = lPostnr.Text & " " & lPoststed.Text
					.D1.Text = .P1.Text
				Else
					.P1.Text = lNavn.Text
					.P2.Text = lAdr1.Text
					.P3.Text = lAdr2.Text
					.P4.Text = lPostnr.Text & " " & lPoststed.Text
					.D1.Text = objPas.PasFNavn & " " & objPas.PasENavn
				End If
				
				' If the second address line is empty, the postal line moves up into its slot so
				' no gap is printed.
				If .P3.Text = "" Then
					.P3.Text = .P4.Text
					.P4.Text = ""
				End If
				
				.A1.Text = LoadResString(9) & " " & Today
				.D2.Text = LoadResString(11) & " " & objPas.Code1
				' Date.FromOADate(0) serves as the empty value here. When PasFDato equals it, D3
				' keeps its designed text.
				If objPas.PasFDato <> Date.FromOADate(0) Then
					.D3.Text = LoadResString(16) & " " & VB6.Format(objPas.PasFDato, "Short Date")
				End If

				.lblPageFooter.Font = New Font(.lblPageFooter.Font.Name, 9)
				Dim reportTexts As DataSet
				' Company-specific footer texts are used when the business asks for them, or for
				' the Brilato application with OpusLang 0. Otherwise the shared texts (ID 0) are
				' used.
				If OpusGlobal.Instance().ActiveBusiness.UseCompanySpecificReportTexts OrElse (OpusGlobal.Instance().App.MinorType = Main.MinorApplicationType.Brilato AndAlso OpusLang = 0) Then
					' Report text set 110 is fetched for the active business's BLID; the else
					' branch asks for ID 0.
					reportTexts = OpusGlobal.Instance().MainWebService.GetReportTexts(OpusGlobal.Instance().ActiveBusiness.BLID, 110)
				Else
					reportTexts = OpusGlobal.Instance().MainWebService.GetReportTexts(0, 110)
				End If

				' Only the Tekst of the first returned row is used. With no rows, resource string
				' 3889 is used instead.
				If reportTexts.Tables("rptTekster").Rows.Count > 0 Then
					.lblPageFooter.Text = reportTexts.Tables("rptTekster").Rows(0)("Tekst").ToString
					' The footer grows by 0.2 for each started 120 characters. For example, 250
					' characters gives Floor(250/120)=2, a label height of (2+1)*0.2=0.6 and a
					' report footer of (2+2)*0.2=0.8, with lblPageFooter2 placed just below the
					' label.
					If .lblPageFooter.Text.Length > 120 Then
						.lblPageFooter.Height = CSng((System.Math.Floor(.lblPageFooter.Text.Length / 120) + 1) * 0.2)
						.lblPageFooter2.Location = New PointF(0.118, .lblPageFooter.Height)
						.ReportFooter.Height = CSng((System.Math.Floor(.lblPageFooter.Text.Length / 120) + 2) * 0.2)
					End If
				Else
					.lblPageFooter.Text = LoadResString(3889)
				End If
				
				' This derives from lblPageFooter's font after it was set to size 9 above, so
				' txtReportFooter1 prints at size 9 in bold.
				.txtReportFooter1.Font = New Font(.lblPageFooter.Font, FontStyle.Bold)
				.txtReportFooter1.Text = txtPrintOutHeader.Text
				.txtReportFooter2.Text = txtPrintOutText.Text & vbCrLf
				' For OpusLang 2 this four-part line is not set, and lblPageFooter2 keeps its
				' designed text and font.
				If OpusLang <> 2 Then
					.lblPageFooter2.Text = LoadResString(1158) & " " & LoadResString(1159) & " " & LoadResString(1163) & " " & LoadResString(1161)
					.lblPageFooter2.Font = New Font(.lblPageFooter2.Font.Name, 6, CType(FontStyle.Bold + FontStyle.Italic, FontStyle), GraphicsUnit.Point, CType(0, Byte))
				End If
				
				PerformanceLogger.Instance.LogPerformance("Print", "Start", "PrintGrid")
				' The performance log entries around the call measure only the print step itself.
				OPUS.UI.General.PrintUI.PrintReport(R, UI.General.PrintType.BILagPris)
				PerformanceLogger.Instance.LogPerformance("Print", "End", "PrintGrid")
			End With
			R = Nothing
			
			' Restores the screen widths of colPatPayAmount and colHon after printing.
			TDBGrid.Splits(0).DisplayColumns(colPatPayAmount).Width = TDBGrid.Splits(0).DisplayColumns(colPatPayAmount).Width - 6
			TDBGrid.Splits(0).DisplayColumns(colHon).Width = TDBGrid.Splits(0).DisplayColumns(colHon).Width - 4
			
			Cursor.Current = System.Windows.Forms.Cursors.Default
		Catch ex As Exception
			HandleError(ex, "Kostnadsoverslag, PrintGrid")
		End Try
	End Sub
	
	''' <summary>
	''' Appends the grid columns, binds them, and sets each column's caption, width, format,
	''' alignment and visibility by OpusLang. PrintGrid later addresses these same column indexes.
	''' </summary>
	Private Sub IniGrid()
		Dim intCol As Integer
		Dim aColNum As Integer
		
		If OpusLang = 0 Then
			aColNum = 17
		Else
			aColNum = 13
		End If

		' The loop runs from 0 to aColNum inclusive, creating 18 columns for OpusLang 0 and 14
		' otherwise. The extra four hold the VAT columns.
		For intCol = 0 To aColNum
			arrGrid.AppendColumn()
		Next 
		
		' The DataSource is bound first so that the display columns addressed below exist.
		TDBGrid.DataSource = arrGrid.DataTable
		TDBGrid.ExtendRightColumn = True
		With TDBGrid.Splits(0)
			.Style.Padding.Left = 3
			.Style.Padding.Right = 3
			
			With .DisplayColumns
				.Item(0).Visible = False
				
				If OpusLang = 3 Then
					.Item(1).Width = 55
				Else
					.Item(1).Width = 30
				End If
				TDBGrid.Columns(1).Caption = LoadResString(4013)
				
				.Item(2).Width = 40
				TDBGrid.Columns(2).Caption = LoadResString(4014)
				If OpusLang = 3 Then
					.Item(3).Width = 60
				Else
					.Item(3).Width = 45
				End If
				TDBGrid.Columns(3).Caption = LoadResString(4015)
				
				If OpusLang = 3 Then
					.Item(4).Width = 50
				Else
					.Item(4).Width = 25
				End If
				TDBGrid.Columns(4).Caption = LoadResString(4016)
				
				.Item(5).Width = 40
				TDBGrid.Columns(5).Caption = LoadResString(4017)

				' Columns 8, colInsurance2 and colPatPayAmount get captions and formats only for
				' OpusLang 2, 0, 4 and 1. Any other value hides all three at zero width.
				If OpusLang = 2 Then
					TDBGrid.Columns(8).Caption = LoadResString(7002)
					TDBGrid.Columns(8).NumberFormat = "Fixed"
					.Item(8).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
					.Item(8).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

					.Item(colInsurance2).Width = 70
					TDBGrid.Columns(colInsurance2).Caption = LoadResString(7003)
					TDBGrid.Columns(colInsurance2).NumberFormat = "Fixed"
					.Item(colInsurance2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
					.Item(colInsurance2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

					.Item(colPatPayAmount).Width = 70
					TDBGrid.Columns(colPatPayAmount).Caption = LoadResString(3978)
					TDBGrid.Columns(colPatPayAmount).NumberFormat = "Fixed"
					.Item(colPatPayAmount).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
					.Item(colPatPayAmount).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
				ElseIf OpusLang = 0 Then 
					.Item(8).Width = 0
					.Item(8).Visible = False

					.Item(colInsurance2).Width = 80
					TDBGrid.Columns(colInsurance2).Caption = ProjectResources.KOSTOV_SocialInsuranceShare
					TDBGrid.Columns(colInsurance2).NumberFormat = "Fixed"
					.Item(colInsurance2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
					.Item(colInsurance2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

					.Item(colPatPayAmount).Width = 75
					TDBGrid.Columns(colPatPayAmount).Caption = ProjectResources.KOSTOV_PatientShare
					TDBGrid.Columns(colPatPayAmount).NumberFormat = "Fixed"
					.Item(colPatPayAmount).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
					.Item(colPatPayAmount).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

					' _colVatRate stays hidden, and the rate is shown through _colVatRateText next
					' to the VAT amount and the price including VAT.
					.Item(_colVatRate).Width = 0
					.Item(_colVatRate).Visible = False

					TDBGrid.Columns(_colVatRateText).Caption = ProjectResources.KOSTOV_VatRate
					.Item(_colVatRateText).Width = 60
					.Item(_colVatRateText).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
					.Item(_colVatRateText).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far

					TDBGrid.Columns(_colVatAmount).Caption = ProjectResources.KOSTOV_Vat
					TDBGrid.Columns(_colVatAmount).NumberFormat = "Fixed"
					.Item(_colVatAmount).Width = 50
					.Item(_colVatAmount).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
					.Item(_colVatAmount).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far

					TDBGrid.Columns(_colPriceIncVat).NumberFormat = "Fixed"
					TDBGrid.Columns(_colPriceIncVat).Caption = ProjectResources.KOSTOV_FeeInclVat
					TDBGrid.Columns(_colPriceIncVat).NumberFormat = "Fixed"
					.Item(_colPriceIncVat).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
					.Item(_colPriceIncVat).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
				ElseIf OpusLang = 4 Then 
					.Item(8).Width = 0
					.Item(8).Visible = False

					.Item(colInsurance2).Width = 70
					TDBGrid.Columns(colInsurance2).Caption = "E.gr. TR"
					TDBGrid.Columns(colInsurance2).NumberFormat = "Fixed"
					.Item(colInsurance2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
					.Item(colInsurance2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
					
					.Item(colPatPayAmount).Width = 70
					TDBGrid.Columns(colPatPayAmount).Caption = "Sjúkl."
					TDBGrid.Columns(colPatPayAmount).NumberFormat = "Fixed"
					.Item(colPatPayAmount).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
					.Item(colPatPayAmount).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
				ElseIf OpusLang = 1 Then
					.Item(8).Width = 70
					TDBGrid.Columns(8).Caption = "Ref pris"
					TDBGrid.Columns(8).NumberFormat = "Fixed"
					.Item(8).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
					.Item(8).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far

					.Item(colInsurance2).Width = 70
					TDBGrid.Columns(colInsurance2).Caption = "Tandv stöd"
					TDBGrid.Columns(colInsurance2).NumberFormat = "Fixed"
					.Item(colInsurance2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
					.Item(colInsurance2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far

					.Item(colPatPayAmount).Width = 70
					TDBGrid.Columns(colPatPayAmount).Caption = "Patientavg"
					TDBGrid.Columns(colPatPayAmount).NumberFormat = "Fixed"
					.Item(colPatPayAmount).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
					.Item(colPatPayAmount).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
				Else
					.Item(8).Width = 0
					.Item(8).Visible = False

					.Item(colInsurance2).Width = 0
					.Item(colInsurance2).Visible = False
					
					.Item(colPatPayAmount).Width = 0
					.Item(colPatPayAmount).Visible = False
				End If

				' The second width assignment below overrides this one, so colHon ends up 105 wide
				' for every OpusLang.
				.Item(colHon).Width = 70
				TDBGrid.Columns(colHon).Caption = ProjectResources.KOSTOV_FeeExclVat
				.Item(colHon).Width = 105
				TDBGrid.Columns(colHon).NumberFormat = "Fixed"
				.Item(colHon).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
				.Item(colHon).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far


				' Column 6 is shown only for OpusLang 2; elsewhere it is hidden with zero width,
				' yet it still gets a caption.
				If OpusLang = 2 Then
					.Item(6).Width = 35
				Else
					.Item(6).Width = 0
					.Item(6).Visible = False
				End If
				TDBGrid.Columns(6).Caption = LoadResString(2038)
				.Item(6).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

				TDBGrid.Columns(7).Caption = LoadResString(4018)
				' Column 7 wraps its text, since PrintGrid stretches it to fill the remaining page
				' width.
				.Item(7).Style.WrapText = True
				.Item(7).Width = 260
				' colKode and colInsuranceSystem stay in the data but are hidden at zero width, so
				' they add nothing to the width sum in PrintGrid.
				.Item(colKode).Width = 0
				.Item(colKode).Visible = False

				.Item(colInsuranceSystem).Width = 0
				.Item(colInsuranceSystem).Visible = False

			End With
		End With
		' Row selectors are turned off so no selector column appears beside the rows.
		TDBGrid.RecordSelectors = False
	End Sub
End Class
