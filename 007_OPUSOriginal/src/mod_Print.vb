' Prints the NAV 0807 form by running several ActiveReports reports and merging their pages into
' one document. PrintNAV0807 chooses between two layouts. The 2019 layout feeds every page from
' one OleDB query that also carries four barcode strings. The older layout lets each report load
' its own data by ID and fills in a provider address block. In both layouts, the first report's
' page collection gathers the first page of each later report, and only that first report is
' passed to PrintUI.PrintReport.
Option Strict Off
Option Explicit On

Imports OPUS.Original
Imports ADODB
Imports OPUS.UI.General
Imports RALLAVIK.Original

Namespace Global.OPUS.Original
Partial Module mod_Print
	''' <summary>
	''' Selects which code pair GetBarcode2 appends. A, B and C each have their own pair, and D
	''' falls through to the Case Else branch.
	''' </summary>
	Private Enum PageType
		A
		B
		C
		D
	End Enum



	''' <summary>
	''' Builds a five-line provider block separated by vbNewLine: the active employee's title and
	''' name, the company name, the address, the postal code with the city, and the work phone.
	''' </summary>
	Private Function GetProviderText() As String
		Dim ls As String

		Dim c As OPUS.[Global].OpusGlobal
		c = OPUS.[Global].OpusGlobal.Instance()
		ls = c.ActiveEmployee.DisplayedTitleFirstNameLastName
		ls = ls & vbNewLine & c.ActiveBusiness.CompanyName
		ls = ls & vbNewLine & c.ActiveBusiness.Address1
		ls = ls & vbNewLine & c.ActiveBusiness.PostalCode & " " & c.ActiveBusiness.City
		ls = ls & vbNewLine & c.ActiveBusiness.PhoneWork

		Return ls
	End Function

	''' <summary>
	''' The barcode text is the SSN followed by a six-digit code and a four-digit form type. For
	''' example, PageType.C yields ssn &amp; "900013" &amp; "3333".
	''' </summary>
	Private Function GetBarcode2(ByVal ssn As String, ByVal pageKind As PageType) As String
		Dim pCode As String
		Dim pFormType As String
		Select Case pageKind
			Case PageType.A
				pCode = "900011"
				pFormType = "1411"
			Case PageType.B
				pCode = "900012"
				pFormType = "2222"
			Case PageType.C
				pCode = "900013"
				pFormType = "3333"
			Case Else
				pCode = "900014"
				pFormType = "1412"
		End Select

		Return ssn & pCode & pFormType
	End Function
	''' <summary>
	''' In the older layout each report loads its own data from ID. The four reports that have a
	''' txtField_7_1 box also receive the provider block.
	''' </summary>
	Private Sub PrintNAV0807_2011(ByVal ID As Long, ByVal includeNavPages As Boolean)
		On Error GoTo err_Renamed
		Dim reportA As New rpt_NAV080704

		reportA.ID = ID
		reportA.txtField_7_1.Text = GetProviderText()
		reportA.Run()

		' This collection belongs to reportA's document, so adding pages to it makes reportA hold
		' the whole printout.
		Dim pages As DataDynamics.ActiveReports.Document.PagesCollection = reportA.Document.Pages

		Dim reportB As New rpt_NAV080704B
		reportB.ID = ID
		reportB.txtField_7_1.Text = GetProviderText()
		reportB.Run()
		' Only the first page of each later report is appended, and any further pages it produces
		' are dropped.
		pages.Add(reportB.Document.Pages(0))

		Dim reportBjr2 As New rpt_NAV080704B2
		reportBjr2.ID = ID
		reportBjr2.Run()
		pages.Add(reportBjr2.Document.Pages(0))

		Dim reportC As New rpt_NAV080704C
		reportC.ID = ID
		reportC.txtField_7_1.Text = GetProviderText()
		reportC.Run()
		pages.Add(reportC.Document.Pages(0))

		Dim reportCjr2 As New rpt_NAV080704C2
		reportCjr2.ID = ID
		reportCjr2.Run()
		pages.Add(reportCjr2.Document.Pages(0))

		Dim reportD As New rpt_NAV080704D
		reportD.ID = ID
		reportD.txtField_7_1.Text = GetProviderText()
		reportD.Run()
		pages.Add(reportD.Document.Pages(0))

		'' remove NAV pages if not wanted
		If includeNavPages = False Then
			' This runs after all pages are appended and removes index 0, the first page of
			' reportA, so the pages from report B onward remain.
			reportA.Document.Pages.RemoveAt(0)
		End If

		PrintUI.PrintReport(reportA)

		reportA = Nothing
		Exit Sub

' Any failure above jumps here. The user sees the error number and description, and the sub then
' ends.
err_Renamed:
		MsgBox(CStr(Err.Number) & " " & Err.Description, MsgBoxStyle.Critical)
		Err.Clear()

	End Sub

	Private Sub PrintNAV0807_2019(ByVal ID As Long, ByVal includeNavPages As Boolean)
		On Error GoTo err_Renamed
		Dim rs As New Recordset
		' Fetches only the SSN field for this ID. If no row exists, the sub returns without
		' printing and without a message.
		rs.Open("SELECT Field_1_2 FROM NoNAV08072019 WHERE NoNAV08072019ID = " & ID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
		If rs.EOF = True Then rs.Close() : Exit Sub
		Dim ssn As String = rs.Fields("Field_1_2").Value
		rs.Close()


		Dim barCode2A As String = GetBarcode2(ssn, PageType.A) '900011
		Dim barCode2B As String = GetBarcode2(ssn, PageType.B) '900012
		Dim barCode2C As String = GetBarcode2(ssn, PageType.C) '900013
		Dim barCode2D As String = GetBarcode2(ssn, PageType.D) '900014
		' The four barcodes become constant columns in the query, so each report can bind them
		' like ordinary data fields.
		Dim sqlstr As String = "SELECT *, '{0}' AS BarCode2A, '{1}' AS BarCode2B, '{2}' AS BarCode2C, '{3}' AS BarCode2D FROM NoNAV08072019 WHERE NoNAV08072019ID = {4}"

		Dim ds As New DataDynamics.ActiveReports.DataSources.OleDBDataSource
		' Single quotes are doubled so the values stay valid SQL string literals. ID is a Long, so
		' it is formatted as a number.
		ds.SQL = String.Format(sqlstr, {Replace(barCode2A, "'", "''"), Replace(barCode2B, "'", "''"), Replace(barCode2C, "'", "''"), Replace(barCode2D, "'", "''"), ID})
		ds.ConnectionString = AdoCon.ConnectionString
		Dim reportA1 As New rptNAV080704_2019A1
		' The same data source object serves every report below.
		reportA1.DataSource = ds
		reportA1.Run()

		Dim pages As DataDynamics.ActiveReports.Document.PagesCollection = reportA1.Document.Pages

		' Pages A2 and A3 are added only when includeNavPages is True.
		If includeNavPages = True Then
			Dim reportA2 As New rptNAV080704_2019A2
			reportA2.DataSource = ds
			reportA2.Run()
			pages.Add(reportA2.Document.Pages(0))

			Dim reportA3 As New rptNAV080704_2019A3
			reportA3.DataSource = ds
			reportA3.Run()
			pages.Add(reportA3.Document.Pages(0))
		End If

		Dim reportB1 As New rptNAV080704_2019B1
		reportB1.DataSource = ds
		reportB1.Run()
		pages.Add(reportB1.Document.Pages(0))

		Dim reportB2 As New rptNAV080704_2019B2
		reportB2.DataSource = ds
		reportB2.Run()
		pages.Add(reportB2.Document.Pages(0))

		Dim reportB3 As New rptNAV080704_2019B3
		reportB3.DataSource = ds
		reportB3.Run()
		pages.Add(reportB3.Document.Pages(0))

		Dim reportC1 As New rptNAV080704_2019C1
		reportC1.DataSource = ds
		reportC1.Run()
		pages.Add(reportC1.Document.Pages(0))

		Dim reportC2 As New rptNAV080704_2019C2
		reportC2.DataSource = ds
		reportC2.Run()
		pages.Add(reportC2.Document.Pages(0))

		Dim reportC3 As New rptNAV080704_2019C3
		reportC3.DataSource = ds
		reportC3.Run()
		pages.Add(reportC3.Document.Pages(0))

		Dim reportD1 As New rptNAV080704_2019D1
		reportD1.DataSource = ds
		reportD1.Run()
		pages.Add(reportD1.Document.Pages(0))

		Dim reportD2 As New rptNAV080704_2019D2
		reportD2.DataSource = ds
		reportD2.Run()
		pages.Add(reportD2.Document.Pages(0))

		Dim reportDInfo As New rptNAV080704_2019DInfo
		reportDInfo.DataSource = ds
		reportDInfo.Run()
		pages.Add(reportDInfo.Document.Pages(0))

		'' remove NAV pages if not wanted
		If includeNavPages = False Then
			' When includeNavPages is False, A2 and A3 were never added, and the first page of A1
			' is dropped as well, so the printout starts with B1.
			reportA1.Document.Pages.RemoveAt(0)
		End If

		PrintUI.PrintReport(reportA1)

		reportA1 = Nothing
		Exit Sub
err_Renamed:
		' The recordset is closed only if it is still open, tested through the adStateOpen bit,
		' because the error may occur after it was already closed.
		If rs IsNot Nothing AndAlso (rs.State And ObjectStateEnum.adStateOpen) <> 0 Then rs.Close()
		UserMessage.ShowError(CStr(Err.Number) & " " & Err.Description)
		Err.Clear()
	End Sub

	''' <summary>
	''' This is the entry point. A codeX of 2019 selects the 2019 layout, and any other value,
	''' including 0, uses the older one.
	''' </summary>
	Public Sub PrintNAV0807(ByVal ID As Long, ByVal codeX As Integer, ByVal includeNavPages As Boolean)
		If codeX = 2019 Then
			PrintNAV0807_2019(ID, includeNavPages)
		Else
			PrintNAV0807_2011(ID, includeNavPages)
		End If
	End Sub
End Module
End Namespace
