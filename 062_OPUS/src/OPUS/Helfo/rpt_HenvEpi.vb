' Builds an ActiveReports printout of one stored message, found by its MessageGuid, as an epikrise
' (type E) or a henvisning (type H or HENVISNING). The constructor loads the MessageCentral row
' and parses its XML twice: into an XDocument for direct path lookups and into a Chilkat Xml
' object for walking children one by one. It also fetches a RemittanceInfo through the remittance
' or remittance-response facade. When ReportStart fires, header, receiver and sender fields are
' filled from that info and from Address/MainActor queries. The XML body then becomes a DataTable
' of heading, text and sort-key rows, whose sorted view is the data source the section Format
' handlers print from.
Imports OPUS.BusinessLogic.Entities
Imports OPUS.BusinessLogic.Extensions
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.DataSources
Imports System.ComponentModel
Imports System.Drawing
Imports OPUS.BusinessLogic

Namespace OPUS.Helfo
Public Class rpt_HenvEpi

	Private xDoc As XDocument
	Private remittance As Remittance
	Private remittanceResponse As RemittanceResponse
	Private externalMessage As ExternalMessage
	Private remInfo As RemittanceInfo
	''' <summary>
	''' Namespace of the root element, or XNamespace.None when the root has no xmlns attribute.
	''' Every XDocument element lookup is prefixed with it, so namespaced and plain messages are
	''' both found.
	''' </summary>
	Private ns As XNamespace

	''' <summary>
	''' Chilkat copy of the same document, loaded from xDoc's text. It is navigated by unqualified
	''' tag names, so ns is not needed on this side.
	''' </summary>
	Private cXml As Chilkat.Xml
	Private rsMain As ADODB.Recordset
	Private Con As ADODB.Connection
	Private TextList As ArrayList
	Private MedList As ArrayList
	Private Tag() As String
	Private mTag() As String
	Private mTagkopi() As String
	''' <summary>
	''' When set, ReportStart changes the receiver heading to "Kopimottaker:".
	''' </summary>
	Private IsCopy As Boolean
	''' <summary>
	''' Sender summary set once in ReportStart after the sender fields are filled, and copied into
	''' every page footer by pageFooter_Format.
	''' </summary>
	Private StrFooter As String = ""
	Private rType As String

	Public Sub New(ByVal _messageguid As String, ByVal _con As ADODB.Connection, _
								 ByVal _isCopy As Boolean, _
								 Optional ByVal _mtag() As String = Nothing, Optional ByVal _mtagkopi() As String = Nothing)
		' This call is required by the Windows Form Designer.
		InitializeComponent()
		Con = _con
		mTag = _mtag
		mTagkopi = _mtagkopi
		IsCopy = _isCopy

		rsMain = New ADODB.Recordset
		' Single quotes in the guid are doubled so the value stays inside the quoted SQL literal.
		' The keyset cursor gives one row whose xmlMessage, MessageType and MessageDate are read
		' later.
		rsMain.Open("Select * From MessageCentral Where MessageGuid='" & Replace(_messageguid, "'", "''") & "'", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
		cXml = New Chilkat.Xml
		xDoc = New XDocument(XDocument.Parse(rsMain.Fields("xmlMessage").Value))

		' LINQ to XML exposes a default namespace declaration as an attribute named xmlns with no
		' namespace, which is what this lookup finds.
		If Not IsNothing(xDoc.Root.Attribute("xmlns")) Then
			ns = xDoc.Root.Attribute("xmlns").Value
		Else
			ns = XNamespace.None
		End If

		' The second argument makes Chilkat trim whitespace around element content as it loads.
		cXml.LoadXml2(xDoc.ToString, True)

		' A REMITTANCE_KITH row is loaded as a Remittance; any other MessageType is treated as a
		' RemittanceResponse. Each path has its own method for extracting the RemittanceInfo used
		' by all the header fields.
		If rsMain.Fields("MessageType").Value = "REMITTANCE_KITH" Then
			remittance = Facade.Remittance.GetRemittance(New Guid(_messageguid))
			externalMessage = remittance
			remInfo = remittance.GetRemittanceInfoFromXml()
		Else
			remittanceResponse = Facade.RemittanceResponse.GetRemittanceResponse(New Guid(_messageguid))
			externalMessage = remittanceResponse
			remInfo = remittanceResponse.GetDataFromXML()
		End If

	End Sub

	''' <summary>
	''' Runs before the report binds data, so everything the sections print must be set here. That
	''' covers header texts, receiver and sender blocks, copy recipients, the footer string and the
	''' sorted DataSource.
	''' </summary>
	Private Sub rpt_HenvEpi_ReportStart(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ReportStart
		Dim cSaveRoot, cEvent, cEventChild As Chilkat.Xml
		Dim mCount As Integer
		Dim i As Integer

		Dim ds As New DataDynamics.ActiveReports.DataSources.OleDBDataSource

		Dim MainTable As New DataTable("myDataTable")

		Dim HeadingColumn As New DataColumn("Heading", GetType(String))
		MainTable.Columns.Add(HeadingColumn)
		Dim TextColumn As New DataColumn("Tekst", GetType(String))
		MainTable.Columns.Add(TextColumn)
		Dim SortKeyColumn As New DataColumn("SortKey", GetType(Long))
		MainTable.Columns.Add(SortKeyColumn)
		Dim NewRecord As DataRow
		Dim newSort As DataView
		'Hent type melding
		rType = xDoc.Element(ns + "Message").Element(ns + "Type").Attribute("V").Value
		'Overskriftsdata
		txtHeaderRpt.Text = xDoc.Element(ns + "Message").Element(ns + "Type").Attribute("DN").Value & " tannhelse: " & remInfo.ServRprt_StatusDN
		txtHeaderPg.Text = xDoc.Element(ns + "Message").Element(ns + "Type").Attribute("DN").Value & " tannhelse"

		' Only a henvisning carries ServReq/ReqServ/Priority. For an epikrise the report header is
		' shrunk to height 3 instead.
		If rType = "H" Or rType = "HENVISNING" Then
			txtH3.Text = xDoc.Element(ns + "Message").Element(ns + "ServReq").Element(ns + "ReqServ").Element(ns + "Priority").Attribute("DN").Value
		ElseIf rType = "E" Then
			reportHeader1.Height = 3
		End If
		' The *Pg and *Rpt controls get the same values. This lets the page header repeat patient
		' and date on later pages while page 1 shows them in the report header.
		txtGodkjentPg.Text = Format(rsMain.Fields("MessageDate").Value, "Short Date")
		txtGodkjentRpt.Text = Format(rsMain.Fields("MessageDate").Value, "Short Date")
		txtPasNavn.Text = remInfo.PatientName
		txtPasNavnPg.Text = remInfo.PatientName


		textBox21.Text = remInfo.PatientNumberType
		textBox31.Text = remInfo.PatientNumberType

		' An FNR number type prints the SSN; any other type prints PatientNumber, with the type
		' shown beside it.
		If remInfo.PatientNumberType = "FNR" Then
			txtPasFNr.Text = remInfo.PatientSSN
			txtPasFNrPg.Text = remInfo.PatientSSN
		Else
			textBox21.Text = remInfo.PatientNumberType
			txtPasFNr.Text = remInfo.PatientNumber
			txtPasFNrPg.Text = remInfo.PatientNumber
		End If

		txtPasAdr1.Text = remInfo.PatientAddress1 & " " & remInfo.PatientAddress2
		txtPasAdr2.Text = remInfo.PatientPostcode & " " & remInfo.PatientCity

		' The fastlege fields appear if either the name or the HPR value is present. txtH2 and
		' txtH3 are narrowed to 2.3 to make room for them.
		If Not String.IsNullOrEmpty(remInfo.FastLegeName) Or Not String.IsNullOrEmpty(remInfo.FastLegeHPR) Then
			txtH2.Width = 2.3
			txtH3.Width = 2.3
			lblFastlegeName.Visible = True
			txtFastlegeName.Visible = True
			lblFastlegeHPR.Visible = True
			txtFastlegeHPR.Visible = True
			txtFastlegeName.Text = remInfo.FastLegeName
			txtFastlegeHPR.Text = remInfo.FastLegeHPR
		End If

		If IsCopy Then
			txtMottakerHeading.Text = "Kopimottaker:"
		End If

		' The receiver's ActorType decides how its address is found. If no MainActor row has this
		' OrgNo, myTypeId stays Nothing and the first branch below does not match.
		Dim adrInfo1 As DataSet = DA.DatabaseFactory.ExecuteDataSet("SELECT ActorType FROM MainActor WHERE OrgNo = '" & Replace(remInfo.ReciverInstNumber, "'", "''") & "'")
		Dim myTypeId As String = Nothing
		If adrInfo1.Tables(0).Rows.Count > 0 Then myTypeId = adrInfo1.Tables(0).Rows(0)(0).ToString
		' ActorType -12 or -11 uses the department address when a department type is given, or
		' else the enterprise address by OrgNo. Otherwise a service receiver is looked up by
		' department HER id, and anything else by enterprise OrgNo.
		If myTypeId = -12 Or myTypeId = -11 Then
			'Behandler
			If Not String.IsNullOrEmpty(remInfo.ReceiverDepartmentTypeId) Then
				Dim departmentType = remInfo.ReceiverDepartmentTypeId
				' GetDepartmentAddress returns a query ending in "= ", so the quoted id appended
				' here completes the WHERE clause.
				Dim adrInfoNew As DataSet = DA.DatabaseFactory.ExecuteDataSet(GetDepartmentAddress(departmentType) & "'" & Replace(remInfo.ReciverDepartmentHerId, "'", "''") & "'")
				txtM1.Text = remInfo.ReceiverTreaterName
				txtM2.Text = remInfo.ReciverDepartmentName
				If adrInfoNew.Tables(0).Rows.Count > 0 Then
					Dim reader = adrInfoNew.Tables(0).Rows(0)
					txtM3.Text = reader.NotDBNull(Of String)("Address1")
					txtM4.Text = reader.NotDBNull(Of String)("PostalCode") & ", " & reader.NotDBNull(Of String)("City")
				End If
			ElseIf String.IsNullOrEmpty(remInfo.ReceiverDepartmentTypeId) Then
				txtM1.Text = remInfo.ReceiverTreaterName
				txtM2.Text = remInfo.ReciverInstName
				Dim adrInfoNew As DataSet = DA.DatabaseFactory.ExecuteDataSet(GetEnterpriceAddress() & "'" & Replace(remInfo.ReciverInstNumber, "'", "''") & "'")
				If adrInfoNew.Tables(0).Rows.Count > 0 Then
					Dim reader = adrInfoNew.Tables(0).Rows(0)
					txtM3.Text = reader.NotDBNull(Of String)("Address1")
					txtM4.Text = reader.NotDBNull(Of String)("PostalCode") & ", " & reader.NotDBNull(Of String)("City")
				End If
			End If
		ElseIf remInfo.ReceiverIsService Then
			txtM1.Text = remInfo.ReciverDepartmentName
			txtM2.Text = remInfo.ReceiverServiceName
			Dim adrInfoNew As DataSet = DA.DatabaseFactory.ExecuteDataSet(GetDepartmentAddress("HER") & "'" & Replace(remInfo.ReciverDepartmentHerId, "'", "''") & "'")
			If adrInfoNew.Tables(0).Rows.Count > 0 Then
				Dim reader = adrInfoNew.Tables(0).Rows(0)
				txtM3.Text = reader.NotDBNull(Of String)("Address1")
				txtM4.Text = reader.NotDBNull(Of String)("PostalCode") & " " & reader.NotDBNull(Of String)("City")
			End If
		Else 'Enterprice
			txtM1.Text = remInfo.ReceiverTreaterName
			txtM2.Text = remInfo.ReciverInstName
			Dim adrInfoNew As DataSet = DA.DatabaseFactory.ExecuteDataSet(GetEnterpriceAddress() & "'" & Replace(remInfo.ReciverInstNumber, "'", "''") & "'")
			If adrInfoNew.Tables(0).Rows.Count > 0 Then
				Dim reader = adrInfoNew.Tables(0).Rows(0)
				txtM3.Text = reader.NotDBNull(Of String)("Address1")
				txtM4.Text = reader.NotDBNull(Of String)("PostalCode") & ", " & reader.NotDBNull(Of String)("City")
			End If
		End If
		'Legger på kopimottaker
		If Not IsNothing(mTagkopi) Then
			' Only indices 0 to 3 map to a text box; the Select ignores higher ones. The loop
			' stops one below UBound, so a three-element array (UBound 2) fills txtK1 and txtK2.
			For i = 0 To UBound(mTagkopi) - 1
				Select Case i
					Case 0
						txtK1.Text = mTagkopi(i)
					Case 1
						txtK2.Text = mTagkopi(i)
					Case 2
						txtK3.Text = mTagkopi(i)
					Case 3
						txtK4.Text = mTagkopi(i)
				End Select
			Next
		End If

		'Hent avsender **************************************
		adrInfo1 = DA.DatabaseFactory.ExecuteDataSet("SELECT ActorType FROM MainActor WHERE OrgNo = '" & Replace(remInfo.InstNumber, "'", "''") & "'")
		myTypeId = Nothing

		If adrInfo1.Tables(0).Rows.Count > 0 Then myTypeId = adrInfo1.Tables(0).Rows(0)(0).ToString

		' Same three-way choice as for the receiver, applied to the sender fields. Some branches
		' also copy the sender into txtH1/txtH2 and textBox28/textBox29, but only when an address
		' row is found.
		If myTypeId = -12 Or myTypeId = -11 Then
			'Behandler
			If Not String.IsNullOrEmpty(remInfo.DepartmentTypeId) Then
				Dim departmentType = remInfo.DepartmentTypeId
				Dim adrInfoNew As DataSet = DA.DatabaseFactory.ExecuteDataSet(GetDepartmentAddress(departmentType) & "'" & Replace(remInfo.DepartmentHerId, "'", "''") & "'")
				'Legger inn Avsender
				txtA1.Text = remInfo.ReferringTreaterName
				txtA2.Text = remInfo.DepartmentName
				If adrInfoNew.Tables(0).Rows.Count > 0 Then
					Dim reader = adrInfoNew.Tables(0).Rows(0)
					txtA3.Text = reader.NotDBNull(Of String)("Address1")
					txtA4.Text = reader.NotDBNull(Of String)("PostalCode") & ", " & reader.NotDBNull(Of String)("City")
					txtH1.Text = txtA1.Text
					txtH2.Text = reader.NotDBNull(Of String)("Work")
					textBox28.Text = txtA2.Text
					textBox29.Text = txtA1.Text
				End If
			ElseIf String.IsNullOrEmpty(remInfo.DepartmentTypeId) Then
				txtA1.Text = remInfo.ReferringTreaterName
				txtH1.Text = txtA1.Text
				txtA2.Text = remInfo.InstName
				Dim adrInfoNew As DataSet = DA.DatabaseFactory.ExecuteDataSet(GetEnterpriceAddress() & "'" & Replace(remInfo.InstNumber, "'", "''") & "'")
				If adrInfoNew.Tables(0).Rows.Count > 0 Then
					With adrInfoNew.Tables(0).Rows(0)
						txtA3.Text = .NotDBNull(Of String)("Address1")
						txtA4.Text = .NotDBNull(Of String)("PostalCode") & ", " & .NotDBNull(Of String)("City")
						txtH1.Text = txtA1.Text
						txtH2.Text = .NotDBNull(Of String)("Work")
						textBox28.Text = txtA2.Text
						textBox29.Text = txtA1.Text
					End With
				End If
			End If
		ElseIf remInfo.IsService Then
			txtA1.Text = remInfo.DepartmentName
			txtA2.Text = remInfo.ServiceName
			Dim adrInfoNew As DataSet = DA.DatabaseFactory.ExecuteDataSet(GetDepartmentAddress("HER") & "'" & Replace(remInfo.DepartmentHerId, "'", "''") & "'")
			If adrInfoNew.Tables(0).Rows.Count > 0 Then
				Dim reader = adrInfoNew.Tables(0).Rows(0)
				txtA3.Text = reader.NotDBNull(Of String)("Address1")
				txtA4.Text = reader.NotDBNull(Of String)("PostalCode") & " " & reader.NotDBNull(Of String)("City")
			End If
		Else 'Enterprice
			txtA1.Text = remInfo.ReferringTreaterName
			txtH1.Text = txtA1.Text
			txtA2.Text = remInfo.InstName
			Dim adrInfoNew As DataSet = DA.DatabaseFactory.ExecuteDataSet(GetEnterpriceAddress() & "'" & Replace(remInfo.InstNumber, "'", "''") & "'")
			If adrInfoNew.Tables(0).Rows.Count > 0 Then
				Dim reader = adrInfoNew.Tables(0).Rows(0)
				txtA3.Text = reader.NotDBNull(Of String)("Address1")
				txtA4.Text = reader.NotDBNull(Of String)("PostalCode") & ", " & reader.NotDBNull(Of String)("City")
				txtH1.Text = txtA1.Text
				txtH2.Text = reader.NotDBNull(Of String)("Work")
				textBox28.Text = txtA2.Text
				textBox29.Text = txtA1.Text
			End If
		End If

		' Must run after the sender block, because it snapshots txtA1 to txtA5 as they stand at
		' this point.
		StrFooter = txtA1.Text & " - " & txtA2.Text & " - " & txtA3.Text & " - " & txtA4.Text & " " & txtA5.Text

		'Hent datadelen
		TextList = New ArrayList
		MedList = New ArrayList
		If rType = "E" Then 'epikrise
			cSaveRoot = cXml.GetChildWithTag("ServRprt")
			cEvent = cSaveRoot.GetChildWithTag("Event")
			mCount = cEvent.NumChildren
			' FirstChild2 moves cEventChild itself onto the InfItem's first child, so Description
			' is read from that child. NextSibling2 then moves to the following sibling, whose DN
			' and V become the heading and the type code.
			For i = 0 To mCount - 1
				cEventChild = cEvent.GetChild(i)
				If IsNothing(cEventChild) Then Exit For
				If cEventChild.Tag = "InfItem" Then
					If cEventChild.FirstChild2 Then
						NewRecord = MainTable.NewRow
						' Tag is re-dimensioned for each item, so every array added to TextList or
						' MedList is a separate instance.
						ReDim Tag(2)
						Tag(0) = cEventChild.GetChildContent("Description")
						NewRecord("Tekst") = cEventChild.GetChildContent("Description")
						If cEventChild.NextSibling2 Then
							NewRecord("Heading") = cEventChild.GetAttrValue("DN")
							Tag(1) = cEventChild.GetAttrValue("DN")
							Tag(2) = cEventChild.GetAttrValue("V")
						End If
						' For diagnosis codes, PreviousSibling2 steps back to the first child. Its
						' XML is parsed as an Observation to build the text as concept code plus
						' name, for example "K02 Karies".
						If Tag(2) = "H" Or Tag(2) = "HENVISNING" Or Tag(2) = "B" Then
							NewRecord("Heading") = "Diagnoser"
							If cEventChild.PreviousSibling2 Then
								Dim xDiag = XDocument.Parse(cEventChild.GetXml)
								NewRecord("Tekst") = xDiag.Element("Observation").Element("CodedDescr").Element("Concept").Attribute("V").Value & " " & xDiag.Element("Observation").Element("CodedDescr").Element("Concept").Attribute("DN").Value
							End If
							NewRecord("SortKey") = 0
						End If
						If Tag(2) = "MEDB" Then
							MedList.Add(Tag)
						Else
							TextList.Add(Tag)
						End If

						' The final epikrise order of these items is: diagnosis codes 1, CAVE 2,
						' MEDB 5, FUNN 6, ANAM 8. Codes not listed keep a null SortKey, which a
						' DataView ascending sort places first.
						Select Case Tag(2)
							Case "H", "HENVISNING", "B"
								NewRecord("SortKey") = 1
							Case "CAVE"
								NewRecord("SortKey") = 2
							Case "FUNN"
								NewRecord("SortKey") = 6
							Case "ANAM"
								NewRecord("SortKey") = 8
							Case "MEDB"
								NewRecord("SortKey") = 5
						End Select
						MainTable.Rows.Add(NewRecord)
					End If
				End If
			Next i
		ElseIf rType = "H" Or rType = "HENVISNING" Then 'henvisning
			cSaveRoot = cXml.GetChildWithTag("ServReq")
			cEvent = cSaveRoot.GetChildWithTag("Patient")
			mCount = cEvent.NumChildren
			For i = 0 To mCount - 1
				cEventChild = cEvent.GetChild(i)
				If IsNothing(cEventChild) Then Exit For
				If cEventChild.Tag = "InfItem" Then
					If cEventChild.FirstChild2 Then
						NewRecord = MainTable.NewRow
						ReDim Tag(2)
						Tag(0) = cEventChild.GetChildContent("Description")
						NewRecord("Tekst") = cEventChild.GetChildContent("Description")
						If cEventChild.NextSibling2 Then
							NewRecord("Heading") = cEventChild.GetAttrValue("DN")
							Tag(1) = cEventChild.GetAttrValue("DN")
							Tag(2) = cEventChild.GetAttrValue("V")
						End If
						If Tag(2) = "MEDB" Then
							MedList.Add(Tag)
						Else
							TextList.Add(Tag)
						End If

						' Henvisning items come from ServReq/Patient and use their own keys: CAVE
						' 1, FUNN 2, ANAM 3, MEDB 4.
						Select Case Tag(2)
							Case "CAVE"
								NewRecord("SortKey") = 1
							Case "FUNN"
								NewRecord("SortKey") = 2
							Case "ANAM"
								NewRecord("SortKey") = 3
							Case "MEDB"
								NewRecord("SortKey") = 4
						End Select
						MainTable.Rows.Add(NewRecord)
					End If
				End If
			Next
		End If

		'Her legger vi til kommentarfeltet
		cXml.GetRoot2
		If rType = "E" Then 'epikrise
			cEvent = cXml.GetChildWithTag("ServRprt")
			cSaveRoot = cEvent.GetChildWithTag("Event")

		ElseIf rType = "H" Or rType = "HENVISNING" Then 'henvisning
			cSaveRoot = cXml.GetChildWithTag("ServReq")
		End If

		' For any type other than E, H or HENVISNING, cSaveRoot is still Nothing and mCount is
		' still 0, so the loop adds nothing.
		If Not IsNothing(cSaveRoot) Then mCount = cSaveRoot.NumChildren
		For i = 0 To mCount - 1
			cEventChild = cSaveRoot.GetChild(i)
			If IsNothing(cEventChild) Then Exit For
			' TextResultValue is read from the element before FirstChild2 moves it to its first
			' child, which supplies DN and V. Rows are added only when that child exists.
			If cEventChild.Tag = "ReasonAsText" Then
				NewRecord = MainTable.NewRow
				ReDim Tag(2)
				Tag(0) = cEventChild.GetChildContent("TextResultValue")
				NewRecord("Tekst") = cEventChild.GetChildContent("TextResultValue")
				If cEventChild.FirstChild2 Then
					NewRecord("Heading") = cEventChild.GetAttrValue("DN")
					Tag(1) = cEventChild.GetAttrValue("DN")
					Tag(2) = cEventChild.GetAttrValue("V")
					Select Case Tag(2)
						Case "PROB"
							NewRecord("SortKey") = 5
						Case "UTRED"
							NewRecord("SortKey") = 6
						Case "FA"
							NewRecord("SortKey") = 7
					End Select
					MainTable.Rows.Add(NewRecord)
				End If
			ElseIf cEventChild.Tag = "Comment" Then
				NewRecord = MainTable.NewRow
				ReDim Tag(2)
				Tag(0) = cEventChild.GetChildContent("TextResultValue")
				NewRecord("Tekst") = cEventChild.GetChildContent("TextResultValue")
				If cEventChild.FirstChild2 Then
					NewRecord("Heading") = cEventChild.GetAttrValue("DN")
					Tag(1) = cEventChild.GetAttrValue("DN")
					Tag(2) = cEventChild.GetAttrValue("V")
					' These keys interleave with the first pass. In an epikrise, AH shares 2 with
					' CAVE, VU 4 falls before MEDB 5, FO shares 7 with FA, and IP 9 comes last.
					Select Case Tag(2)
						Case "AH"
							NewRecord("SortKey") = 2
						Case "VU"
							NewRecord("SortKey") = 4
						Case "FO"
							NewRecord("SortKey") = 7
						Case "IP"
							NewRecord("SortKey") = 9
					End Select
					MainTable.Rows.Add(NewRecord)
				End If
			ElseIf cEventChild.Tag = "Diagnosis" Then 'Det er diagnose
				' A Diagnosis row is always added with key 0, so it sorts ahead of keyed rows. Its
				' text stays null when the element has no child.
				NewRecord = MainTable.NewRow
				ReDim Tag(2)
				NewRecord("Heading") = "Diagnoser"
				If cEventChild.FirstChild2 Then
					NewRecord("Tekst") = cEventChild.GetAttrValue("V") & " " & cEventChild.GetAttrValue("DN")
				End If
				NewRecord("SortKey") = 0
				MainTable.Rows.Add(NewRecord)
			End If
		Next

		newSort = MainTable.DefaultView
		' The table is never sorted itself; the report reads rows in the view's SortKey order, and
		' rows with equal keys have no guaranteed relative order.
		newSort.Sort = "SortKey Asc"
		Me.DataSource = newSort
	End Sub


	Private Sub pageHeader_Format(ByVal sender As Object, ByVal e As EventArgs) Handles pageHeader.Format
		' Page 1 already shows these fields in the report header, so the page header is hidden
		' there and shown on every later page.
		If Me.PageNumber = 1 Then 'Side 1
			pageHeader.Visible = False
		Else
			pageHeader.Visible = True

		End If
		txtSidePg.Text = Me.PageNumber

	End Sub

	Private Sub GroupHeader1_Format(ByVal sender As Object, ByVal e As EventArgs) Handles GroupHeader1.Format
		' The same text boxes are reused for each group, so the colour is reset to black for every
		' heading except Cave-opplysninger, which prints red.
		If txtGroupHeader.Text = "Cave-opplysninger" Then
			txtGroupHeader.ForeColor = Color.Red
			txtDetail.ForeColor = Color.Red
		Else
			txtGroupHeader.ForeColor = Color.Black
			txtDetail.ForeColor = Color.Black
		End If
	End Sub

	Private Sub pageFooter_Format(ByVal sender As Object, ByVal e As EventArgs) Handles pageFooter.Format
		txtUtgiverFooter.Text = StrFooter
	End Sub

	Private Sub reportHeader1_Format(ByVal sender As Object, ByVal e As EventArgs) Handles reportHeader1.Format
		txtSideRpt.Text = Me.PageNumber
	End Sub

	''' <summary>
	''' Returns a query prefix whose last column is matched against a quoted id the caller appends.
	''' HER and any unknown type match EmailExtranet, LOK matches ActorID, and LOP matches OrgNo.
	''' </summary>
	Private Function GetDepartmentAddress(ByVal type As String) As String
		Select Case type
			Case "HER"
				Return "SELECT * from Address, MainActor WHERE Address.Actor_ID = MainActor.ActorID AND EmailExtranet = "
			Case "LOK"
				Return "SELECT * from Address, MainActor WHERE Address.Actor_ID = MainActor.ActorID AND ActorID = "
			Case "LOP"
				Return "SELECT * from Address, MainActor WHERE Address.Actor_ID = MainActor.ActorID AND OrgNo = "
			Case Else
				Return "SELECT * from Address, MainActor WHERE Address.Actor_ID = MainActor.ActorID AND EmailExtranet = "
		End Select
	End Function

	''' <summary>
	''' Prefix for looking up an enterprise's address by its MainActor OrgNo; the caller appends the
	''' quoted number.
	''' </summary>
	Private Function GetEnterpriceAddress() As String
		Return "SELECT * from Address, MainActor WHERE Address.Actor_ID = MainActor.ActorID AND MainActor.OrgNo = "
	End Function

End Class
End Namespace
