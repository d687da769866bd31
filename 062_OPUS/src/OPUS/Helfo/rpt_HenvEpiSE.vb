' Renders a referral ("Remiss") or referral answer ("Remissvar") as an ActiveReports report built
' from one MessageCentral row. The constructor loads that row by its message GUID and parses its
' XML. It also fetches the matching remittance or response object, whose remittance info supplies
' the patient, receiver and sender details. ReportStart runs after the constructor: it fills the
' patient block, resolves receiver and sender addresses through MainActor/Address lookups, builds
' a footer string, and binds a DataTable holding one Heading/Tekst row per XML section found. The
' format handlers then set page visibility, page numbers, CAVE colouring and the footer.
Imports System.Data.SqlClient
Imports OPUS.BusinessLogic.Extensions
Imports OPUS.BusinessLogic.Facade
Imports OPUS.BusinessLogic.DA
Imports OPUS.BusinessLogic.Entities
Imports OPUS.Global


Namespace OPUS.Helfo
Public Class rpt_HenvEpiSE
  ''' <summary>
  ''' Parsed copy of the message XML; ReportStart reads its sections through ns.
  ''' </summary>
  Dim xDoc As XDocument
  Dim remittance As BusinessLogic.Entities.Remittance
  Dim remittanceResponse As BusinessLogic.Entities.RemittanceResponse
  ''' <summary>
  ''' Points at whichever of remittance or remittanceResponse the constructor loaded.
  ''' </summary>
  Dim externalMessage As ExternalMessage
  ''' <summary>
  ''' Source of every patient, receiver and sender value that ReportStart writes into the report.
  ''' </summary>
  Dim remInfo As RemittanceInfo

  Dim ns As XNamespace
  Dim cXml As Chilkat.Xml

  Dim rsMain As ADODB.Recordset
  Dim Con As ADODB.Connection
  Private TextList As ArrayList
  Private MedList As ArrayList
  Private Tag() As String
  Private mTag() As String
  ''' <summary>
  ''' Copy-recipient lines; ReportStart places them in txtK1 to txtK4 when the array is given.
  ''' </summary>
  Private mTagkopi() As String
  Private IsCopy As Boolean
  ''' <summary>
  ''' Built once in ReportStart and written into the footer on every page by pageFooter_Format.
  ''' </summary>
  Dim StrFooter As String = ""
  Dim rType As String


  Public Sub New(ByVal _messageguid As String, ByVal _con As ADODB.Connection, ByVal _isCopy As Boolean, _
                 Optional ByVal _mtag() As String = Nothing, Optional ByVal _mtagkopi() As String = Nothing)
    InitializeComponent()
    Con = _con
    mTag = _mtag
    mTagkopi = _mtagkopi
    IsCopy = _isCopy

    ' The message id must be a GUID before it is used in the query
    Dim validatedGuid As New Guid(_messageguid)
    rsMain = New ADODB.Recordset
    ' The row must be open before the XML is parsed and before MessageType is read further down.
    rsMain.Open("Select * From MessageCentral Where MessageGuid='" & _messageguid & "'", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)


    cXml = New Chilkat.Xml

    ' The message body is stored as text in the xmlMessage column of the row just opened.
    xDoc = New XDocument(XDocument.Parse(rsMain.Fields("xmlMessage").Value))

    ' The root's default namespace is kept so that lookups such as ns + "Diagnoses" match
    ' namespaced elements; without it, Element returns Nothing and those sections drop out of the
    ' report.
    If Not IsNothing(xDoc.Root.Attribute("xmlns")) Then
      ns = xDoc.Root.Attribute("xmlns").Value
    Else
      ns = XNamespace.None
    End If

    cXml.LoadXml2(xDoc.ToString, True)

    ' "Remittance_KI" selects the referral path; any other type is treated as a response. Only one
    ' of remittance or remittanceResponse is set, and GetPatientCustomerNumber relies on that.
    If rsMain.Fields("MessageType").Value = "Remittance_KI" Then
      remittance = BusinessLogic.Facade.Remittance.GetRemittance(New Guid(_messageguid))
      externalMessage = remittance
      remInfo = remittance.GetRemittanceInfoFromXml
      txtTitle.Text = "Remiss"
    Else
      remittanceResponse = BusinessLogic.Facade.RemittanceResponse.GetRemittanceResponse(New Guid(_messageguid))
      externalMessage = remittanceResponse
      remInfo = remittanceResponse.GetDataFromXML
      txtTitle.Text = "Remissvar"
    End If

  End Sub

  Private Sub rpt_HenvEpi_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

    Dim oleDataSource As New DataDynamics.ActiveReports.DataSources.OleDBDataSource
    ' One row per XML section; the detail band shows Heading over Tekst.
    Dim dt As New DataTable("myDataTable")
    Dim dc As DataColumn
    dc = New DataColumn("Heading", GetType(String))
    dt.Columns.Add(dc)
    dc = New DataColumn("Tekst", GetType(String))
    dt.Columns.Add(dc)
    dc = New DataColumn("SortKey", GetType(Long))
    dt.Columns.Add(dc)

    ' The same date goes into both the report-header and page-header fields, because page 1 shows
    ' only the report header.
    txtGodkjentPg.Text = Format(rsMain.Fields("MessageDate").Value, "Short Date")
    txtGodkjentRpt.Text = Format(rsMain.Fields("MessageDate").Value, "Short Date")

    txtPasNavn.Text = remInfo.PatientName
    txtPasNavnPg.Text = remInfo.PatientName
    txtPasFNr.Text = remInfo.PatientSSN
    txtPasFNrPg.Text = remInfo.PatientSSN
    ' Needs remittance or remittanceResponse, both of which the constructor set.
    GetPatientCustomerNumber()
    txtPasAdr1.Text = remInfo.PatientAddress1 & " " & remInfo.PatientAddress2
    txtPasAdr2.Text = remInfo.PatientPostcode & " " & remInfo.PatientCity

    If IsCopy Then
      txtMottakerHeading.Text = "Kopimottagare:"
    End If

    Dim ds As DataSet
    Dim aTyp As String
    Dim i As Integer

    ' Looks up the MainActor row for the receiver's org number. Without a row, the enterprise
    ' address is used.
    ds = ExecuteWithValue("SELECT ActorType FROM MainActor WHERE OrgNo = ", remInfo.ReciverInstNumber)
    ' When no MainActor row matches, "0" is used, which sends the code to the enterprise-address
    ' branch.
    If ds.Tables(0).Rows.Count > 0 Then
      aTyp = ds.Tables(0).Rows(0)(0).ToString
    Else
      aTyp = "0"
    End If

    ' aTyp is a string compared with numbers, so VB converts it numerically: "-11" or "-12" enters
    ' this branch, while "0" or any other number falls to the Else branch.
    If aTyp = -12 Or aTyp = -11 Then
      If Not String.IsNullOrEmpty(remInfo.ReceiverDepartmentTypeId) Then
        Dim [ctype] As String = remInfo.ReceiverDepartmentTypeId
        ' The department type picks the column that is matched against the department id; see
        ' GetDepartmentAddress.
        ds = ExecuteWithValue(GetDepartmentAddress([ctype]), remInfo.ReciverDepartmentHerId)
        txtM1.Text = remInfo.ReceiverTreaterName
        txtM2.Text = remInfo.ReciverDepartmentName
        ' With no address row, txtM3 and txtM4 keep their designer text.
        If ds.Tables(0).Rows.Count > 0 Then
          With ds.Tables(0).Rows(0)
            txtM3.Text = .NotDBNull(Of String)("Address1")
            txtM4.Text = .NotDBNull(Of String)("PostalCode") & ", " & .NotDBNull(Of String)("City")
          End With
        End If
      Else
        If String.IsNullOrEmpty(remInfo.ReceiverDepartmentTypeId) Then
          txtM1.Text = remInfo.ReceiverTreaterName
          txtM2.Text = remInfo.ReciverInstName
          ds = ExecuteWithValue(GetEnterpriceAddress(), remInfo.ReciverInstNumber)
          If ds.Tables(0).Rows.Count > 0 Then
            With ds.Tables(0).Rows(0)
              txtM3.Text = .NotDBNull(Of String)("Address1")
              txtM4.Text = .NotDBNull(Of String)("PostalCode") & ", " & .NotDBNull(Of String)("City")
            End With
          End If
        End If
      End If
    Else
      txtM1.Text = remInfo.ReceiverTreaterName
      txtM2.Text = remInfo.ReciverInstName
      ds = ExecuteWithValue(GetEnterpriceAddress(), remInfo.ReciverInstNumber)
      If ds.Tables(0).Rows.Count > 0 Then
        With ds.Tables(0).Rows(0)
          txtM3.Text = .NotDBNull(Of String)("Address1")
          txtM4.Text = .NotDBNull(Of String)("PostalCode") & ", " & .NotDBNull(Of String)("City")
        End With
      End If
    End If

    If Not IsNothing(mTagkopi) Then
      ' The loop stops at UBound - 1, so the last element is never placed: five lines (UBound 4)
      ' fill txtK1 to txtK4, while four lines fill only txtK1 to txtK3.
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

    'Afsender
    ds = ExecuteWithValue("SELECT ActorType FROM MainActor WHERE OrgNo = ", remInfo.InstNumber)
    If ds.Tables(0).Rows.Count > 0 Then
      aTyp = ds.Tables(0).Rows(0)(0).ToString
    Else
      aTyp = "0"
    End If
    ' Same actor-type split as for the receiver, here keyed on the sender's InstNumber. The sender
    ' fields also feed txtH1, txtH2, textBox28 and textBox29.
    If aTyp = -12 Or aTyp = -11 Then
      If Not String.IsNullOrEmpty(remInfo.DepartmentTypeId) Then
        Dim [ctype] As String = remInfo.DepartmentTypeId
        ds = ExecuteWithValue(GetDepartmentAddress([ctype]), remInfo.DepartmentHerId)
        txtA1.Text = remInfo.ReferringTreaterName
        txtA2.Text = remInfo.DepartmentName
        If ds.Tables(0).Rows.Count > 0 Then
          With ds.Tables(0).Rows(0)
            txtA3.Text = .NotDBNull(Of String)("Address1")
            txtA4.Text = .NotDBNull(Of String)("PostalCode") & ", " & .NotDBNull(Of String)("City")
            ' In the department branch these fields are set only when an address row is found.
            txtH1.Text = txtA1.Text
            txtH2.Text = .NotDBNull(Of String)("Work")
            textBox28.Text = txtA2.Text
            textBox29.Text = txtA1.Text
          End With
        End If
      Else
        If String.IsNullOrEmpty(remInfo.DepartmentTypeId) Then
          txtA1.Text = remInfo.ReferringTreaterName
          txtH1.Text = txtA1.Text
          txtA2.Text = remInfo.InstName
          ds = ExecuteWithValue(GetEnterpriceAddress(), remInfo.InstNumber)
          If ds.Tables(0).Rows.Count > 0 Then
            With ds.Tables(0).Rows(0)
              txtA3.Text = .NotDBNull(Of String)("Address1")
              txtA4.Text = .NotDBNull(Of String)("PostalCode") & ", " & .NotDBNull(Of String)("City")
              txtH2.Text = .NotDBNull(Of String)("Work")
            End With
          End If
          ' Unlike in the department branch, these are set even when no address row exists.
          txtH1.Text = txtA1.Text
          textBox28.Text = txtA2.Text
          textBox29.Text = txtA1.Text
        End If
      End If
    Else
      txtA1.Text = remInfo.ReferringTreaterName
      txtH1.Text = txtA1.Text
      txtA2.Text = remInfo.InstName
      ds = ExecuteWithValue(GetEnterpriceAddress(), remInfo.InstNumber)
      If ds.Tables(0).Rows.Count > 0 Then
        With ds.Tables(0).Rows(0)
          txtA3.Text = .NotDBNull(Of String)("Address1")
          txtA4.Text = .NotDBNull(Of String)("PostalCode") & ", " & .NotDBNull(Of String)("City")
          txtH1.Text = txtA1.Text
          txtH2.Text = .NotDBNull(Of String)("Work")
          textBox28.Text = txtA2.Text
          textBox29.Text = txtA1.Text
        End With
      End If
    End If
    ' Example: A1 to A4 of "N", "I", "S" and "P, C" give "N - I - S - P, C " followed by txtA5.
    StrFooter = txtA1.Text & " - " & txtA2.Text & " - " & txtA3.Text & " - " & txtA4.Text & " " & txtA5.Text

    TextList = New ArrayList
    MedList = New ArrayList
    ' Each section is added only when its element exists, and rows are added in this order. The
    ' heading strings are what GroupHeader1_Format compares against.
    If Not IsNothing(xDoc.Root.Element(ns + "Diagnoses")) Then
      dt.Rows.Add(CreateRowToAdd(dt.NewRow, "Diagnoser", xDoc.Root.Element(ns + "Diagnoses")))
    End If
    If Not IsNothing(xDoc.Root.Element(ns + "Cave")) Then
      dt.Rows.Add(CreateRowToAdd(dt.NewRow, "CAVE", xDoc.Root.Element(ns + "Cave")))
    End If
    If Not IsNothing(xDoc.Root.Element(ns + "CurrentProblem")) Then
      dt.Rows.Add(CreateRowToAdd(dt.NewRow, "Orsak till remittering", xDoc.Root.Element(ns + "CurrentProblem")))
    End If
    If Not IsNothing(xDoc.Root.Element(ns + "PreferredTreatment")) Then
      dt.Rows.Add(CreateRowToAdd(dt.NewRow, "Svar", xDoc.Root.Element(ns + "PreferredTreatment")))
    End If

    If Not IsNothing(xDoc.Root.Element(ns + "Medications")) Then
      dt.Rows.Add(CreateRowToAdd(dt.NewRow, "Medicin", xDoc.Root.Element(ns + "Medications")))
    End If
    If Not IsNothing(xDoc.Root.Element(ns + "Findings")) Then
      dt.Rows.Add(CreateRowToAdd(dt.NewRow, "Anamnes och status", xDoc.Root.Element(ns + "Findings")))
    End If
    If Not IsNothing(xDoc.Root.Element(ns + "PreviousDisease")) Then
      dt.Rows.Add(CreateRowToAdd(dt.NewRow, "Tidigare sjukdomar", xDoc.Root.Element(ns + "PreviousDisease")))
    End If
    If Not IsNothing(xDoc.Root.Element(ns + "OtherInformation")) Then
      dt.Rows.Add(CreateRowToAdd(dt.NewRow, "Övrigt", xDoc.Root.Element(ns + "OtherInformation")))
    End If

    Dim dv As DataView = dt.DefaultView
    dv.Sort = "SortKey Asc"
    DataSource = dv
  End Sub

  Private Function ExecuteWithValue(ByVal sql As String, ByVal value As String) As DataSet
    Dim parameters As New List(Of SqlParameter)
    parameters.Add(New SqlParameter("@Value", If(value, "")))
    Return DatabaseFactory.ExecuteDataSet(sql & "@Value", Nothing, parameters)
  End Function

  ''' <summary>
  ''' Looks up the customer number through the main web service, using the Customer_ID of whichever
  ''' message object was loaded. If no table or row comes back, txtPatNo is left unchanged.
  ''' </summary>
  Private Sub GetPatientCustomerNumber()
    Dim patDs As DataSet = Nothing


    If remittance IsNot Nothing Then
      patDs = OpusGlobal.Instance().MainWebService.GetPatientDynamicByID(Data.Main.PatientDataSelection.PatientNo, remittance.Customer_ID)
    ElseIf remittanceResponse IsNot Nothing Then
      patDs = OpusGlobal.Instance().MainWebService.GetPatientDynamicByID(Data.Main.PatientDataSelection.PatientNo, remittanceResponse.Customer_ID)
    End If

    If patDs IsNot Nothing AndAlso patDs.Tables.Count > 0 Then
      If patDs.Tables(0).Rows.Count > 0 Then
        txtPatNo.Text = patDs.Tables(0).Rows(0)("CustomerNo")
      End If
    End If

  End Sub

  ''' <summary>
  ''' Diagnoses and Medications are flattened with one line per child entry. Within an entry, each
  ''' non-empty value other than Name gets a ", " before it, or a " " before Unit. Example: Name
  ''' "X", Dose "5", Unit "mg" gives "X, 5 mg". Any other section uses its whole text value.
  ''' </summary>
  Private Function CreateRowToAdd(ByVal newRow As DataRow, ByVal heading As String, ByVal element As XElement) As DataRow
    Dim s As String = ""
    newRow.Item("Heading") = heading
    If element.Name.LocalName = "Medications" Or element.Name.LocalName = "Diagnoses" Then
      For Each tmpElement As XElement In element.Elements
        If s <> "" Then
          s &= System.Environment.NewLine
        End If
        For Each tmpElement2 As XElement In tmpElement.Elements
          If tmpElement2.Name.LocalName <> "Name" And tmpElement2.Value <> "" Then
            If tmpElement2.Name.LocalName = "Unit" Then
              s &= " "
            Else
              s &= ", "
            End If
          End If
          s &= tmpElement2.Value
        Next
      Next
    Else
      s = element.Value
    End If
    newRow.Item("Tekst") = s
    Return newRow
  End Function

  Private Sub pageHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles pageHeader.Format
    ' Page 1 carries the report header with the same date and page fields, so the page header is
    ' shown only from page 2 onward.
    If PageNumber = 1 Then
      pageHeader.Visible = False
    Else
      pageHeader.Visible = True
    End If
    txtSidePg.Text = PageNumber
  End Sub

  Private Sub GroupHeader1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeader1.Format
    ' The CAVE section is painted red in both heading and detail. Other sections are reset to
    ' black, because the same controls are reused for every group.
    If txtGroupHeader.Text = "CAVE" Then
      txtGroupHeader.ForeColor = Drawing.Color.Red
      txtDetail.ForeColor = Drawing.Color.Red
    Else
      txtGroupHeader.ForeColor = Drawing.Color.Black
      txtDetail.ForeColor = Drawing.Color.Black
    End If
  End Sub
  Private Sub pageFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles pageFooter.Format
    txtUtgiverFooter.Text = StrFooter
  End Sub

  Private Sub reportHeader1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles reportHeader1.Format
    txtSideRpt.Text = PageNumber
  End Sub

  ''' <summary>
  ''' Only the WHERE column changes: "LOK" matches ActorID and "LOP" matches OrgNo, while "HER" and
  ''' any unknown type match EmailExtranet. ExecuteWithValue appends the parameter.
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
  ''' Matches on the organisation number and is used whenever the department path is not taken.
  ''' </summary>
  Private Function GetEnterpriceAddress() As String
    Return "SELECT * from Address, MainActor WHERE Address.Actor_ID = MainActor.ActorID AND MainActor.OrgNo = "
  End Function

End Class
End Namespace
