' Runs a status search over the active clinic's patient links and shows the matches in a grid that
' can be printed or exported to Excel XML. On load the filter combo boxes are filled from the
' database; MakeSQL turns the selected filters into one grouped SQL query; FillGrid binds its
' result as table "lnkKlinikPasient" in myDS, and InitGrid and SetPrintFormat set up the visible
' grid columns and the print column list in rowStyles. SetPrintDS then adds a flat "test" table to
' the same DataSet, and print and Excel export use either the selected grid rows or that table.
' When IsKI is set, booking columns are added to the query, and column visibility comes from a
' stored string of 0/1 flags held in columnEnabled. A search must run before printing or
' exporting, because both read tables that only the search creates.
Imports ADODB
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Export.Pdf
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.DA
Imports OPUS.Data.Main
Imports OPUS.[Global]
Imports OPUS.BusinessLogic.Helpers
Imports OPUS.UI.General
Imports OPUS.BusinessLogic.Coordinators
Imports System.Text
Imports System.Linq

Partial Public Class frm_StatusSok
  ' BUG1357
  'DO NOT ADD ANYTHING BEFORE THIS LINE. BUG1357 and DO NOT REMOVE

  Inherits UI.General.frmBase
  Private pRS As New ADODB.Recordset
  ''' <summary>
  ''' Holds the search result table "lnkKlinikPasient" and, after a search, the "test" print table.
  ''' When rows are selected it may also hold "selectedRowsTable". FillGrid replaces the whole
  ''' DataSet, so every table from an earlier search is dropped.
  ''' </summary>
  Private myDS As New DataSet
  ''' <summary>
  ''' Print and export column layout: one RowStyle per visible column, giving the data field, header
  ''' text, width and position. SetPrintFormat rebuilds it, AdjustColumWidthsBeforePrint may replace
  ''' it with rescaled copies, and print, Excel export and TrimTestDataTable all read it.
  ''' </summary>
  Private rowStyles As New List(Of Main.RowStyle)
  ''' <summary>
  ''' Filled by PutPidInArray from index 1 upward; bArr is set once at least one entry has been
  ''' stored.
  ''' </summary>
  Private arrayID() As Integer
  Private bArr As Boolean
  ''' <summary>
  ''' Header texts offered in the column chooser. Their order must match the enum names walked by
  ''' UpdateShowedColumns, because flag i applies to the i-th name.
  ''' </summary>
  Private settingsList As List(Of String)
  ''' <summary>
  ''' Set from settingsList.Count; it sizes columnEnabled and is the length the stored visibility
  ''' string is padded to.
  ''' </summary>
  Private numberOfColumns As Integer
  ''' <summary>
  ''' One visibility flag per chooser entry. It is allocated only in InitSettingsList, which runs
  ''' only in KI mode, so only KI code paths read it.
  ''' </summary>
  Private columnEnabled() As Boolean

  Private updateDate As Boolean = True    ' This variable is used to prevent an infinite valuechanged loop for the datepickers

  ''' <summary>
  ''' Fills every filter combo box. Each list starts with an entry whose item data is 0, which
  ''' MakeSQL reads as "no filter", and SelectedIndex 0 is set so that a first search is unfiltered.
  ''' The treater lists are loaded last because they depend on the selection combos filled just
  ''' before them.
  ''' </summary>
  Private Sub SettComboBokser()
    cboStatus.Items.Clear()
    cboStatus.Items.Add(New VB6.ListBoxItem(ProjectResources.frm_StatusSok_cbo_All, 0))
    ' Status codes 1 to 6 are stored as item data; PStatusNumToTxt gives the display text, and
    ' MakeSQL compares the code with lnkKlinikPasient.Status.
    cboStatus.Items.Add(New VB6.ListBoxItem(PStatusNumToTxt(1), 1))
    cboStatus.Items.Add(New VB6.ListBoxItem(PStatusNumToTxt(2), 2))
    cboStatus.Items.Add(New VB6.ListBoxItem(PStatusNumToTxt(3), 3))
    cboStatus.Items.Add(New VB6.ListBoxItem(PStatusNumToTxt(4), 4))
    cboStatus.Items.Add(New VB6.ListBoxItem(PStatusNumToTxt(5), 5))
    cboStatus.Items.Add(New VB6.ListBoxItem(PStatusNumToTxt(6), 6))
    cboStatus.SelectedIndex = 0


    ' Distinct class values from StudentActor, excluding 0, so that 0 stays free for the "All"
    ' entry.
    Dim ds As DataSet = DatabaseFactory.ExecuteDataSet("SELECT StudentActor.Class FROM StudentActor GROUP BY StudentActor.Class HAVING (((StudentActor.Class) <> 0)) ORDER BY StudentActor.Class;", Nothing, Nothing, Nothing, 30, CommandType.Text)


    cboKull.Items.Clear()
    cboKull.Items.Add(New VB6.ListBoxItem(ProjectResources.frm_StatusSok_cbo_All, 0))
    For Each dr As DataRow In ds.Tables(0).Rows
      ' The class number is both the text and the item data, and MakeSQL compares it with the Kull
      ' column. A non-numeric class value would make CInt throw.
      cboKull.Items.Add(New VB6.ListBoxItem(dr("Class").ToString, CInt(dr("Class").ToString)))
    Next
    cboKull.SelectedIndex = 0


    ' Worker groups give the treatment group filter; WGID is the item data and MakeSQL matches it
    ' against lnkKlinikPasient.WGID.
    ds = DatabaseFactory.ExecuteDataSet("Select * From WorkerGroup Order By WkrGroupName", Nothing, Nothing, Nothing, 30, CommandType.Text)

    cboBehGruppe.Items.Clear()
    cboBehGruppe.Items.Add(New VB6.ListBoxItem(ProjectResources.frm_StatusSok_cbo_All, 0))
    For Each dr As DataRow In ds.Tables(0).Rows
      cboBehGruppe.Items.Add(New VB6.ListBoxItem(dr("WkrGroupName").ToString, CInt(dr("WGID").ToString)))
    Next
    cboBehGruppe.SelectedIndex = 0


    ' Groups of Type 0 fill the head group list; the queries below use Types 1, 2 and 3 for the
    ' three sub group lists. Each query keeps rows whose KID is either the current clinic id
    ' pubCID or 0, ordered by Priority. The BehGrpID item data is matched against the HGrp, UGrp,
    ' UGrp2 and UGrp3 joins in MakeSQL.
    ds = DatabaseFactory.ExecuteDataSet("SELECT BehandlingsGruppe.BehGrpID, BehandlingsGruppe.Type, BehandlingsGruppe.BehGrpNavn, BehandlingsGruppe.KID From BehandlingsGruppe WHERE (((BehandlingsGruppe.Type)=0) AND ((BehandlingsGruppe.KID) Like " & pubCID & " Or (BehandlingsGruppe.KID) Like 0)) Order By Priority;", Nothing, Nothing, Nothing, 30, CommandType.Text)

    cboHGruppe.Items.Clear()
    cboHGruppe.Items.Add(New VB6.ListBoxItem(ProjectResources.frm_StatusSok_cbo_All, 0))
    For Each dr As DataRow In ds.Tables(0).Rows
      cboHGruppe.Items.Add(New VB6.ListBoxItem(dr("BehGrpNavn").ToString, CInt(dr("BehGrpID").ToString)))
    Next
    cboHGruppe.SelectedIndex = 0


    ds = DatabaseFactory.ExecuteDataSet("SELECT BehandlingsGruppe.BehGrpID, BehandlingsGruppe.Type, BehandlingsGruppe.BehGrpNavn, BehandlingsGruppe.KID From BehandlingsGruppe WHERE (((BehandlingsGruppe.Type)=1) AND ((BehandlingsGruppe.KID) Like " & pubCID & " Or (BehandlingsGruppe.KID) Like 0)) Order By Priority;", Nothing, Nothing, Nothing, 30, CommandType.Text)

    cboUGruppe.Items.Clear()
    cboUGruppe.Items.Add(New VB6.ListBoxItem(ProjectResources.frm_StatusSok_cbo_All, 0))
    For Each dr As DataRow In ds.Tables(0).Rows
      cboUGruppe.Items.Add(New VB6.ListBoxItem(dr("BehGrpNavn").ToString, CInt(dr("BehGrpID").ToString)))
    Next
    cboUGruppe.SelectedIndex = 0


    ds = DatabaseFactory.ExecuteDataSet("SELECT BehandlingsGruppe.BehGrpID, BehandlingsGruppe.Type, BehandlingsGruppe.BehGrpNavn, BehandlingsGruppe.KID From BehandlingsGruppe WHERE (((BehandlingsGruppe.Type)=2) AND ((BehandlingsGruppe.KID) Like " & pubCID & " Or (BehandlingsGruppe.KID) Like 0)) Order By Priority;", Nothing, Nothing, Nothing, 30, CommandType.Text)

    cboUGruppe2.Items.Clear()
    cboUGruppe2.Items.Add(New VB6.ListBoxItem(ProjectResources.frm_StatusSok_cbo_All, 0))
    For Each dr As DataRow In ds.Tables(0).Rows
      cboUGruppe2.Items.Add(New VB6.ListBoxItem(dr("BehGrpNavn").ToString, CInt(dr("BehGrpID").ToString)))
    Next
    cboUGruppe2.SelectedIndex = 0


    ds = DatabaseFactory.ExecuteDataSet("SELECT BehandlingsGruppe.BehGrpID, BehandlingsGruppe.Type, BehandlingsGruppe.BehGrpNavn, BehandlingsGruppe.KID From BehandlingsGruppe WHERE (((BehandlingsGruppe.Type)=3) AND ((BehandlingsGruppe.KID) Like " & pubCID & " Or (BehandlingsGruppe.KID) Like 0)) Order By Priority;", Nothing, Nothing, Nothing, 30, CommandType.Text)

    cboUGruppe3.Items.Clear()
    cboUGruppe3.Items.Add(New VB6.ListBoxItem(ProjectResources.frm_StatusSok_cbo_All, 0))
    For Each dr As DataRow In ds.Tables(0).Rows
      cboUGruppe3.Items.Add(New VB6.ListBoxItem(dr("BehGrpNavn").ToString, CInt(dr("BehGrpID").ToString)))
    Next
    cboUGruppe3.SelectedIndex = 0


    ' The first three entries are fixed choices that HentBehandler tells apart by SelectedIndex
    ' (0, 1, 2). Worker groups follow from index 3, and HentBehandler reads their WGID item data
    ' to filter by group.
    cboBehUtvalg.Items.Clear()
    cboBehUtvalg.Items.Add(New VB6.ListBoxItem(ProjectResources.frm_StatusSok_cboBehUtvalg_AllCurrent, 0))
    cboBehUtvalg.Items.Add(New VB6.ListBoxItem(ProjectResources.frm_StatusSok_cboBehUtvalg_ChoosenTreater, 1))
    cboBehUtvalg.Items.Add(New VB6.ListBoxItem(ProjectResources.frm_StatusSok_cboBehUtvalg_AllPrevious, 2))
    ds = DatabaseFactory.ExecuteDataSet("Select * From WorkerGroup Order By WkrGroupName", Nothing, Nothing, Nothing, 30, CommandType.Text)

    For Each dr As DataRow In ds.Tables(0).Rows
      cboBehUtvalg.Items.Add(New VB6.ListBoxItem(dr("WkrGroupName").ToString, CInt(dr("WGID").ToString)))
    Next
    cboBehUtvalg.SelectedIndex = 0


    ' Same layout as cboBehUtvalg: three fixed entries, then worker groups from index 3, read by
    ' HentAnsBehandler.
    cboAnsBehUtvalg.Items.Clear()
    cboAnsBehUtvalg.Items.Add(New VB6.ListBoxItem(ProjectResources.frm_StatusSok_cbo_All, 0))
    cboAnsBehUtvalg.Items.Add(New VB6.ListBoxItem(ProjectResources.frm_StatusSok_cboAnsBehUtvalg_Active, 1))
    cboAnsBehUtvalg.Items.Add(New VB6.ListBoxItem(ProjectResources.frm_StatusSok_cboAnsBehUtvalg_Previous, 2))

    ds = DatabaseFactory.ExecuteDataSet("Select * From WorkerGroup Order By WkrGroupName", Nothing, Nothing, Nothing, 30, CommandType.Text)

    For Each dr As DataRow In ds.Tables(0).Rows
      cboAnsBehUtvalg.Items.Add(New VB6.ListBoxItem(dr("WkrGroupName").ToString, CInt(dr("WGID").ToString)))
    Next
    cboAnsBehUtvalg.SelectedIndex = 0

    ' Only the DataSet from the last query is disposed; the earlier ones were replaced by
    ' reassigning ds.
    ds.Dispose()
    ' Loads the treater list for the selection that was just set, before SetCboProvider runs on
    ' cboBeh and before the responsible treater list is loaded.
    HentBehandler()
    ' BUG1223
    SetCboProvider(cboBeh)

    HentAnsBehandler()


  End Sub

  ''' <summary>
  ''' Reloads cboAnsBeh (responsible treater) according to cboAnsBehUtvalg. Index 0 lists active
  ''' licensed employees linked to the active business, index 1 only the logged-in worker pubWID,
  ''' index 2 inactive licenses, and any other index active licenses filtered by worker group. Each
  ''' entry's item data is EmployeeLicenseID, which MakeSQL matches against lnkKlinikPasient.AnsBID.
  ''' </summary>
  Private Sub HentAnsBehandler()
    ' Errors while querying or reading rows do not stop the method; execution continues with the
    ' next statement.
    On Error Resume Next
    Dim sqlStr As String
    Dim idx As Integer
    Dim ds As New DataSet

    If cboAnsBehUtvalg.SelectedIndex = 0 Then
      Dim sb As New System.Text.StringBuilder()
      Dim bid As Integer = CType(OpusGlobal.Instance().ActiveBusiness, Data.Main.Actor).ActorID

      ' RIGHT('0000' + number, 4) pads the employee number to four digits, so 7 becomes '00007'
      ' and then '0007'; a five-digit number keeps only its last four digits.
      sb.Append("SELECT RIGHT('0000' + Convert(varchar, Employee.EmployeeNo), 4) AS EmployeeNo, Employee.EmployeeLicenseID As ID, Employee.Title, Employee.LastName As Navn, Employee.FirstName As Fornavn, Employee.WorkerGroup_ID, Employee.ActiveLicense ")
      sb.Append("FROM Employee INNER JOIN lnkEmployeeBusiness ON Employee.ActorID = lnkEmployeeBusiness.Employee_ID ")
      sb.Append("WHERE Employee.ActiveLicense <> 0 AND Employee.Active <> 0 ")
      sb.Append("AND lnkEmployeeBusiness.Business_ID = " & bid & " ")
      sb.Append("ORDER BY Employee.EmployeeNo")
      sqlStr = sb.ToString()
    ElseIf cboAnsBehUtvalg.SelectedIndex = 1 Then 'Valgt behandler
      ' Restricts the list to the single worker whose license id is in pubWID, provided that
      ' license is active.
      sqlStr = "SELECT RIGHT('0000' + Convert(varchar, EmployeeNo), 4) AS EmployeeNo, EmployeeActor.EmployeeLicenseID As ID, Patient.Title, Patient.LastName, Patient.FirstName, EmployeeActor.WorkerGroup_ID, Employee.ActiveLicense " & _
               "FROM Employee INNER JOIN Patient ON Employee.ActorID = Patient.ActorID Inner JOIN EmployeeActor ON EmployeeActor.EmployeeLicenseID = Employee.EmployeeLicenseID " & _
               "WHERE (((EmployeeActor.EmployeeLicenseID)=" & pubWID & ") AND ((EmployeeActor.ActiveLicense) <> 0)) ORDER BY EmployeeNo;"
    ElseIf cboAnsBehUtvalg.SelectedIndex = 2 Then 'Alle tidligere
      sqlStr = "SELECT RIGHT('0000' + Convert(varchar, EmployeeNo), 4) AS EmployeeNo, EmployeeActor.EmployeeLicenseID As ID, Patient.Title, Patient.LastName, Patient.FirstName, EmployeeActor.WorkerGroup_ID, Employee.ActiveLicense " & _
               "FROM Employee INNER JOIN Patient ON Employee.ActorID = Patient.ActorID Inner JOIN EmployeeActor ON EmployeeActor.EmployeeLicenseID = Employee.EmployeeLicenseID " & _
               "WHERE (((EmployeeActor.ActiveLicense)= 0)) ORDER BY EmployeeNo;"
    Else
      sqlStr = "SELECT RIGHT('0000' + Convert(varchar, EmployeeNo), 4) AS EmployeeNo, EmployeeActor.EmployeeLicenseID As ID, Patient.Title, Patient.LastName, Patient.FirstName, EmployeeActor.WorkerGroup_ID, EmployeeActor.ActiveLicense " & _
               "FROM Employee INNER JOIN Patient ON Employee.ActorID = Patient.ActorID Inner JOIN EmployeeActor ON EmployeeActor.EmployeeLicenseID = Employee.EmployeeLicenseID " & _
               "WHERE (((EmployeeActor.WorkerGroup_ID)=" & cboAnsBehUtvalg.SelectedIndex & ") AND ((EmployeeActor.ActiveLicense) <> 0)) ORDER BY EmployeeNo;"
    End If

    ds = DatabaseFactory.ExecuteDataSet(sqlStr, Nothing, Nothing, Nothing, 30, CommandType.Text)

    cboAnsBeh.Items.Clear()
    ' A blank first entry with item data 0; MakeSQL skips the responsible treater filter when
    ' SelectedIndex is below 1, so this entry and no selection both mean "any".
    cboAnsBeh.Items.Add(New VB6.ListBoxItem("", 0))
    For Each dr As DataRow In ds.Tables(0).Rows
      ' The display text is employee number, last name, first name and title separated by spaces;
      ' IkkeNull is applied to each part.
      idx = cboAnsBeh.Items.Add(DataKonv.IkkeNull(dr("EmployeeNo").ToString) & " " & DataKonv.IkkeNull(dr("Navn").ToString) & " " & DataKonv.IkkeNull(dr("Fornavn").ToString) & " " & DataKonv.IkkeNull(dr("Title").ToString))
      ' The item data is the license id (ID), not the employee number shown in the text.
      VB6.SetItemData(cboAnsBeh, idx, CInt(dr("ID")))

    Next
    ' Resets to the blank entry, so changing the selection combo also clears any
    ' responsible-treater filter.
    cboAnsBeh.SelectedIndex = 0
    ds.Dispose()

  End Sub
  ''' <summary>
  ''' Builds the search query. Each filter becomes an " AND ..." fragment, or an empty string when
  ''' its combo holds item data 0 or no choice. The fragments are appended in sequence after a
  ''' HAVING clause opened for the current clinic, and the closing parenthesis and ORDER BY come
  ''' last. The select list, the joins and the GROUP BY must name the same non-aggregated columns,
  ''' so a column added in one place has to be added in the others.
  ''' </summary>
  Private Function MakeSQL() As String
    Dim orderBy As String
    Dim SearchOnStatus As String
    Dim SearchOnHGrp As String
    Dim SearchOnUGrp As String
    Dim SearchOnKull As String
    Dim SearchOnAnsBhdl, SearchOnBehandler As String
    Dim SearchOnUGrp2 As String
    Dim SearchOnUGrp3 As String
    Dim searchOnQueueDate As String
    Dim searchOnRecallDate As String

    Dim searchOnAddressProtection As String

    ' On any error the handler at feil reports it and the function ends without reaching Return,
    ' so the caller receives Nothing instead of a query.
    On Error GoTo feil


    Dim whereKlinikk As String
    ' The filters are in HAVING, not WHERE, so each column they test must appear in the GROUP BY
    ' below. The "((" opened here is closed by the single ")" appended just before ORDER BY.
    whereKlinikk = " HAVING (((lnkKlinikPasient.KID) = " & pubCID & ")"

    If VB6.GetItemData(cboStatus, cboStatus.SelectedIndex) = 0 Then
      SearchOnStatus = ""
    Else
      SearchOnStatus = " AND ((lnkKlinikPasient.Status) = " & VB6.GetItemData(cboStatus, cboStatus.SelectedIndex) & ")"
    End If

    If VB6.GetItemData(cboKull, cboKull.SelectedIndex) = 0 Then
      SearchOnKull = ""
    Else
      SearchOnKull = " AND ((Kull) = " & VB6.GetItemData(cboKull, cboKull.SelectedIndex) & ")"
    End If

    If VB6.GetItemData(cboBehGruppe, cboBehGruppe.SelectedIndex) = 0 Then
      SearchOnHGrp = ""
    Else
      SearchOnHGrp = " AND ((lnkKlinikPasient.WGID) = " & VB6.GetItemData(cboBehGruppe, cboBehGruppe.SelectedIndex) & ")"
    End If

    ' The head group and sub group 1 filters share one string: the sub group part is appended to
    ' whatever the head group part produced, giving for example " AND ((HGrp.BehGrpID) = 4) AND
    ' ((UGrp.BehGrpID) = 9)".
    If VB6.GetItemData(cboHGruppe, cboHGruppe.SelectedIndex) = 0 Then
      SearchOnUGrp = ""
    Else
      SearchOnUGrp = " AND ((HGrp.BehGrpID) = " & VB6.GetItemData(cboHGruppe, cboHGruppe.SelectedIndex) & ")"
    End If

    If VB6.GetItemData(cboUGruppe, cboUGruppe.SelectedIndex) = 0 Then
      SearchOnUGrp = SearchOnUGrp & ""
    Else
      SearchOnUGrp = SearchOnUGrp & " AND ((UGrp.BehGrpID) = " & VB6.GetItemData(cboUGruppe, cboUGruppe.SelectedIndex) & ")"
    End If

    If VB6.GetItemData(cboUGruppe2, cboUGruppe2.SelectedIndex) = 0 Then
      SearchOnUGrp2 = ""
    Else
      SearchOnUGrp2 = " AND ((UGrp2.BehGrpID) = " & VB6.GetItemData(cboUGruppe2, cboUGruppe2.SelectedIndex) & ")"
    End If

    If VB6.GetItemData(cboUGruppe3, cboUGruppe3.SelectedIndex) = 0 Then
      SearchOnUGrp3 = ""
    Else
      SearchOnUGrp3 = " AND ((UGrp3.BehGrpID) = " & VB6.GetItemData(cboUGruppe3, cboUGruppe3.SelectedIndex) & ")"
    End If

    ' Applies only when the queue date group box is visible and checked. BETWEEN includes both
    ' ends, and the dates are taken with .Date so the time of day is dropped before sqlDato
    ' formats them.
    If grpQueueDate.Visible And chkQueueDate.Checked Then
      searchOnQueueDate = " AND lnkKlinikPasient.QueueDate BETWEEN " & DataKonv.sqlDato(dtpQueueDateStart.Value.Date, False, "") & " AND " & DataKonv.sqlDato(dtpQueueDateEnd.Value.Date, False, "") & " "
    Else
      searchOnQueueDate = ""
    End If

    ' Index 0 means any treater. SelectedIndex -1 (nothing selected, for example when
    ' HentBehandler found no entry matching the active employee) limits the result to rows with no
    ' treater. Any other index compares BehBID with the entry's item data.
    If (cboBeh.SelectedIndex = 0) Then
      SearchOnBehandler = ""
    ElseIf (cboBeh.SelectedIndex = -1) Then
      SearchOnBehandler = " AND lnkKlinikPasient.BehBID is null"
    Else
      SearchOnBehandler = " AND ((lnkKlinikPasient.BehBID) = " & VB6.GetItemData(cboBeh, cboBeh.SelectedIndex) & ")"
    End If

    If cboAnsBeh.SelectedIndex < 1 Then
      SearchOnAnsBhdl = ""
    Else
      SearchOnAnsBhdl = " AND ((lnkKlinikPasient.AnsBID) = " & VB6.GetItemData(cboAnsBeh, cboAnsBeh.SelectedIndex) & ")"
    End If

    If chkRecall.CheckState = CheckState.Checked Then
      ' Adding one day and using "<" includes recalls anywhere on the chosen day. For example, a
      ' day picked at noon gives a bound of noon the next day, as formatted by sqlDato. The recall
      ' must also belong to the active business.
      searchOnRecallDate = " AND ((Recall.NextRecall)<" & DataKonv.sqlDato(cboRecallDate.Value.AddDays(1), False, "") & ") AND ((Recall.Business_ID)=" & CType(OpusGlobal.Instance().ActiveBusiness, Data.Main.Actor).ActorID & ")"
    Else
      searchOnRecallDate = ""
    End If

    ' BUG1974 Add only addresses that are not protected to ResultGrid.
    If Not chkAddressProtection.Checked Then
      ' Keeps patients whose AddressProtection is null, 0 or 1. When the box is checked the
      ' fragment stays Nothing and appending it adds nothing, so protected addresses are included.
      searchOnAddressProtection = " AND (Patient.AddressProtection IS NULL OR Patient.AddressProtection IN (0, 1))"
    End If

    ' If neither sort option is checked, orderBy stays Nothing and the query has no ORDER BY.
    If optSorter(0).Checked Then
      orderBy = " Order By lnkKlinikPasient.RegDato"
    ElseIf optSorter(1).Checked Then
      orderBy = " Order By Patient.LastName, Patient.FirstName"
    End If

    Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder()

    sb.Append("SELECT lnkKlinikPasient.lnkKPID, " & vbCrLf)
    sb.Append("       Patient.ActorID                                        AS ID, " & vbCrLf)
    sb.Append("       Patient.DisplayedName                                       AS Navn, " & vbCrLf)
    sb.Append("       Patient.BirthDate                                      AS FDato, " & vbCrLf)
    sb.Append("       lnkKlinikPasient.Status, " & vbCrLf)
    ' Status2 is a text copy of the numeric status. InitGrid overwrites it with the status name,
    ' and the string type lets the column hold that text.
    sb.Append("       CONVERT(VARCHAR,lnkKlinikPasient.Status) AS Status2, " & vbCrLf)
    sb.Append("       lnkKlinikPasient.RegDato, " & vbCrLf)
    sb.Append("       WorkerGroup.WkrGroupName, " & vbCrLf)
    ' Builds "0012 Last First Title" for the treater. With SQL Server's default null handling, a
    ' null in any part makes the whole BehNavn null, and the same holds for AnsNavn below.
    sb.Append("       RIGHT('0000' + CONVERT(VARCHAR, Beh.EmployeeNo), 4)    + ' ' + " & vbCrLf)
    sb.Append("       Beh.LastName                                           + ' ' + " & vbCrLf)
    sb.Append("       Beh.FirstName                                          + ' ' + " & vbCrLf)
    sb.Append("       Beh.Title                                              AS BehNavn, " & vbCrLf)
    sb.Append("       RIGHT('0000' + CONVERT(VARCHAR, AnsBeh.EmployeeNo), 4) + ' ' +  " & vbCrLf)
    sb.Append("       AnsBeh.LastName                                        + ' ' +  " & vbCrLf)
    sb.Append("       AnsBeh.FirstName                                       + ' ' +  " & vbCrLf)
    sb.Append("       AnsBeh.Title                                           AS AnsNavn, " & vbCrLf)
    sb.Append("       HGrp.BehGrpNavn                                        AS HGrp, " & vbCrLf)
    sb.Append("       UGrp.BehGrpNavn                                        AS UGrp, " & vbCrLf)
    sb.Append("       UGrp2.BehGrpNavn                                       AS UGrp2, " & vbCrLf)
    sb.Append("       UGrp3.BehGrpNavn                                       AS UGrp3, " & vbCrLf)
    sb.Append("       lnkKlinikPasient.StatusFreeText, " & vbCrLf)
    sb.Append("       lnkKlinikPasient.AnsBID, " & vbCrLf)
    sb.Append("       lnkKlinikPasient.BehBID, " & vbCrLf)
    sb.Append("       lnkKlinikPasient.KID, " & vbCrLf)
    sb.Append("       Recall.NextRecall                                      AS NDato, " & vbCrLf)
    sb.Append("       Recall.Business_ID                                     AS NRID, " & vbCrLf)
    sb.Append("       HGrp.BehGrpID, " & vbCrLf)
    ' HGrp.BehGrpID and this aliased column both come back as BehGrpID. ADO.NET renames the second
    ' one to BehGrpID1 when filling the DataTable, which is why InitGrid hides a column named
    ' BehGrpID1.
    sb.Append("       UGrp.BehGrpID                                          AS BehGrpID, " & vbCrLf)
    sb.Append("       UGrp2.BehGrpID                                         AS BehGrpID2, " & vbCrLf)
    sb.Append("       UGrp3.BehGrpID                                         AS BehGrpID3, " & vbCrLf)
    sb.Append("       lnkKlinikPasient.QueueDate, " & vbCrLf)
    sb.Append("       Student.Class                                          AS Kull, " & vbCrLf)
    ' NextBooking exists only in KI mode; the SortCompare handler reads it to break ties when
    ' sorting on Agreement.
    If OpusGlobal.Instance.IsKI Then sb.Append("       b.Start" & StrDup(12, vbTab) & "  AS NextBooking," & vbCrLf)
    sb.Append("       lnkKlinikPasient.WGID, " & vbCrLf)
    sb.Append("       Patient.AddressProtection, " & vbCrLf)
    ' Needed for sorting
    sb.Append("       Patient.FirstName, Patient.LastName " & vbCrLf)
    If OpusGlobal.Instance.IsKI Then
      ' Agreement lists the patient's upcoming bookings at the active business. Each entry is a
      ' line feed, a space, the date (style 126 cut to ten characters, i.e. yyyy-mm-dd) and the
      ' four-digit responsible employee number. FOR XML PATH('') joins the entries, and
      ' STUFF(...,1,1,'') removes the leading line feed.
      sb.Append(", Agreement = STUFF(( " & vbCrLf)
      sb.Append("select char(10) + ' ' + CONVERT(VARCHAR(10),b2.Start,126) + ' ' + RIGHT('0000' + CONVERT(VARCHAR, e.EmployeeNo), 4)  " & vbCrLf)
      ' Today is written as MM-dd-yyyy text and SQL Server converts it to a date, so bookings from
      ' midnight today onward are counted.
      sb.Append("from Booking b2 LEFT JOIN Employee e ON b2.RespEmployee_ID = e.ActorID where (b2.Actor_ID=dbo.Patient.ActorID) And b2.Business_ID=" & DirectCast(OpusGlobal.Instance.ActiveBusiness, Actor).ActorID & " And b2.Start > ='" & DateTime.Now.ToString("MM-dd-yyyy") & "' " & vbCrLf)
      sb.Append("FOR XML PATH('')),1,1,'') " & vbCrLf)
    End If
    sb.Append("FROM   Patient " & vbCrLf)
    ' RIGHT OUTER JOIN keeps every clinic-patient link even when no Patient row matches; the
    ' patient columns are then null.
    sb.Append("       RIGHT OUTER JOIN lnkKlinikPasient " & vbCrLf)
    sb.Append("         ON Patient.ActorID = lnkKlinikPasient.PID " & vbCrLf)
    sb.Append("       LEFT OUTER JOIN WorkerGroup " & vbCrLf)
    sb.Append("         ON lnkKlinikPasient.WGID = WorkerGroup.WGID " & vbCrLf)
    sb.Append("       LEFT OUTER JOIN Employee Beh " & vbCrLf)
    sb.Append("         ON lnkKlinikPasient.BehBID = Beh.EmployeeLicenseID " & vbCrLf)
    ' The nested join means a responsible treater is matched only if that employee also has a
    ' StudentActor row; otherwise AnsNavn and Kull are null for the row.
    sb.Append("       LEFT OUTER JOIN Employee AnsBeh " & vbCrLf)
    sb.Append("                       INNER JOIN StudentActor Student " & vbCrLf)
    sb.Append("                         ON AnsBeh.ActorID = Student.ActorID " & vbCrLf)
    sb.Append("        ON lnkKlinikPasient.AnsBID = AnsBeh.EmployeeLicenseID " & vbCrLf)
    sb.Append("       LEFT OUTER JOIN BehandlingsGruppe HGrp " & vbCrLf)
    sb.Append("         ON lnkKlinikPasient.HGrp = HGrp.BehGrpID " & vbCrLf)
    sb.Append("       LEFT OUTER JOIN BehandlingsGruppe UGrp " & vbCrLf)
    sb.Append("         ON lnkKlinikPasient.UGrp = UGrp.BehGrpID " & vbCrLf)
    sb.Append("       LEFT OUTER JOIN BehandlingsGruppe UGrp2 " & vbCrLf)
    sb.Append("         ON lnkKlinikPasient.UGrp2 = UGrp2.BehGrpID " & vbCrLf)
    sb.Append("       LEFT OUTER JOIN BehandlingsGruppe UGrp3 " & vbCrLf)
    sb.Append("         ON lnkKlinikPasient.UGrp3 = UGrp3.BehGrpID " & vbCrLf)
    sb.Append("       LEFT OUTER JOIN Recall " & vbCrLf)
    ' The subquery picks one recall per patient, the one with the latest NextRecall, so the join
    ' never multiplies rows because of older recalls.
    sb.Append("         ON lnkKlinikPasient.PID = Recall.Patient_ID AND Recall.RecallGUID IN (SELECT TOP 1 RecallGUID FROM Recall WHERE lnkKlinikPasient.PID = Recall.Patient_ID ORDER BY NextRecall DESC)" & vbCrLf)
    ' Joins the patient's earliest booking at the active business starting today or later; its
    ' Start becomes NextBooking.
    If OpusGlobal.Instance.IsKI Then sb.Append("       LEFT OUTER JOIN dbo.Booking AS b ON b.Start = (SELECT TOP (1) b.Start FROM dbo.Booking AS b LEFT OUTER JOIN dbo.Employee AS e ON b.RespEmployee_ID = e.ActorID WHERE (b.Actor_ID = dbo.Patient.ActorID OR b.Actor_ID IS NULL) AND (b.Business_ID = " & DirectCast(OpusGlobal.Instance.ActiveBusiness, Actor).ActorID & ") AND (b.Start >= '" & DateTime.Now.ToString("MM-dd-yyyy") & "') ORDER BY b.Start)" & vbCrLf)
    ' Every selected non-aggregated column is listed here; the KI-only b.Start is added under the
    ' same condition as in the select list.
    sb.Append("GROUP  BY lnkKlinikPasient.lnkKPID, " & vbCrLf)
    sb.Append("          Patient.ActorID, " & vbCrLf)
    sb.Append("          Patient.DisplayedName, " & vbCrLf)
    sb.Append("          Patient.BirthDate, " & vbCrLf)
    sb.Append("          lnkKlinikPasient.Status, " & vbCrLf)
    sb.Append("          lnkKlinikPasient.RegDato, " & vbCrLf)
    sb.Append("          WorkerGroup.WkrGroupName, " & vbCrLf)
    sb.Append("          Beh.EmployeeNo, " & vbCrLf)
    sb.Append("          Beh.LastName, " & vbCrLf)
    sb.Append("          Beh.FirstName, " & vbCrLf)
    sb.Append("          Beh.Title, " & vbCrLf)
    sb.Append("          AnsBeh.EmployeeNo, " & vbCrLf)
    sb.Append("          AnsBeh.LastName, " & vbCrLf)
    sb.Append("          AnsBeh.FirstName, " & vbCrLf)
    sb.Append("          AnsBeh.Title, " & vbCrLf)
    sb.Append("          HGrp.BehGrpNavn, " & vbCrLf)
    sb.Append("          UGrp.BehGrpNavn, " & vbCrLf)
    sb.Append("          UGrp2.BehGrpNavn, " & vbCrLf)
    sb.Append("          UGrp3.BehGrpNavn, " & vbCrLf)
    sb.Append("          lnkKlinikPasient.StatusFreeText, " & vbCrLf)
    sb.Append("          lnkKlinikPasient.QueueDate, " & vbCrLf)
    sb.Append("          lnkKlinikPasient.AnsBID, " & vbCrLf)
    sb.Append("          lnkKlinikPasient.BehBID, " & vbCrLf)
    sb.Append("          lnkKlinikPasient.KID, " & vbCrLf)
    sb.Append("          Recall.NextRecall, " & vbCrLf)
    sb.Append("          Recall.Business_ID, " & vbCrLf)
    sb.Append("          HGrp.BehGrpID, " & vbCrLf)
    sb.Append("          UGrp.BehGrpID, " & vbCrLf)
    sb.Append("          UGrp2.BehGrpID, " & vbCrLf)
    sb.Append("          UGrp3.BehGrpID, " & vbCrLf)
    sb.Append("          Student.Class, " & vbCrLf)
    If OpusGlobal.Instance.IsKI Then sb.Append("       b.Start, " & vbCrLf)
    sb.Append("          lnkKlinikPasient.WGID, " & vbCrLf)
    sb.Append("          Patient.AddressProtection, " & vbCrLf)
    sb.Append("          Patient.FirstName, Patient.LastName " & vbCrLf)
    ' The fragments can be appended in any order because each begins with " AND"; whereKlinikk
    ' must come first because it opens the HAVING clause.
    sb.Append(whereKlinikk)
    sb.Append(SearchOnStatus)
    sb.Append(SearchOnHGrp)
    sb.Append(SearchOnBehandler)
    sb.Append(SearchOnAnsBhdl)
    sb.Append(SearchOnUGrp)
    sb.Append(SearchOnUGrp2)
    sb.Append(SearchOnUGrp3)
    ' BUG3182
    sb.Append(searchOnQueueDate)
    sb.Append(SearchOnKull)
    sb.Append(searchOnRecallDate)
    sb.Append(searchOnAddressProtection)
    ' Closes the parenthesis opened in whereKlinikk, so the query stays balanced whichever
    ' fragments are empty.
    sb.Append(")")
    sb.Append(orderBy)

    Return sb.ToString()

feil:
    ' Reports the error; the function then returns Nothing.
    VisErr("frm_StatusSok, MakeSQL")
    Err.Clear()
  End Function

  ''' <summary>
  ''' Reloads the responsible treater list for the new selection; this also resets cboAnsBeh to its
  ''' blank entry.
  ''' </summary>
  Private Sub cboAnsBehUtvalg_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAnsBehUtvalg.SelectedIndexChanged
    HentAnsBehandler()
  End Sub

  ''' <summary>
  ''' Reloads the treater list and then runs SetCboProvider on the refreshed combo, in the same
  ''' order as the initial load.
  ''' </summary>
  Private Sub cboBehUtvalg_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBehUtvalg.SelectedIndexChanged
    HentBehandler()
    ' BUG1223
    SetCboProvider(cboBeh)
  End Sub

  ''' <summary>
  ''' Reloads cboBeh through an ADODB recordset on AdoCon. Index 0 of cboBehUtvalg lists active
  ''' employees of the active business, 1 only the worker pubWID, 2 inactive employees of the
  ''' business, and higher indexes active employees of the chosen worker group. Two fixed entries
  ''' with item data 0 and -1 come first, and each employee entry carries EmployeeNo as item data,
  ''' which MakeSQL compares with lnkKlinikPasient.BehBID. The entry matching the active employee is
  ''' then preselected.
  ''' </summary>
  Private Sub HentBehandler()
    Dim sqlStr As String
    Dim idx As Integer

    Dim sb As New System.Text.StringBuilder()
    Dim bid As Integer = CType(OpusGlobal.Instance().ActiveBusiness, Data.Main.Actor).ActorID

    If cboBehUtvalg.SelectedIndex = 0 Then  'Alle nåværende
      sb.Append("SELECT Employee.EmployeeNo, Employee.Title, Employee.LastName, Employee.FirstName, Employee.WorkerGroup_ID, Employee.Active")
      sb.AppendLine()
      sb.Append("FROM Employee INNER JOIN lnkEmployeeBusiness ON Employee.ActorID = lnkEmployeeBusiness.Employee_ID WHERE(Employee.Active <> 0)")
      sb.AppendLine()
      sb.Append("AND lnkEmployeeBusiness.Business_ID = " & bid & " Order By Employee.EmployeeNo")
      sqlStr = sb.ToString
    ElseIf cboBehUtvalg.SelectedIndex = 1 Then 'Valgt behandler
      sqlStr = "SELECT EmployeeNo, Title, LastName, FirstName, WorkerGroup_ID, Active FROM Employee WHERE Employee.EmployeeLicenseID=" & pubWID & " AND Employee.Active <> 0 Order By EmployeeNo"
    ElseIf cboBehUtvalg.SelectedIndex = 2 Then 'Alle tidligere
      sb.Append("SELECT Employee.EmployeeNo, Employee.Title, Employee.LastName, Employee.FirstName, Employee.WorkerGroup_ID, Employee.Active")
      sb.AppendLine()
      sb.Append("FROM Employee INNER JOIN lnkEmployeeBusiness ON Employee.ActorID = lnkEmployeeBusiness.Employee_ID WHERE(Employee.Active = 0)")
      sb.AppendLine()
      sb.Append("AND lnkEmployeeBusiness.Business_ID = " & bid & " Order By Employee.EmployeeNo")
      sqlStr = sb.ToString
    Else
      sb.Append("SELECT Employee.EmployeeNo, Employee.Title, Employee.LastName, Employee.FirstName, Employee.WorkerGroup_ID, Employee.Active")
      sb.AppendLine()
      sb.Append("FROM Employee INNER JOIN lnkEmployeeBusiness ON Employee.ActorID = lnkEmployeeBusiness.Employee_ID WHERE(Employee.Active <> 0)")
      sb.AppendLine()
      ' Uses the WGID stored as item data for the chosen worker group entry.
      sb.Append("AND WorkerGroup_ID = " & VB6.GetItemData(cboBehUtvalg, cboBehUtvalg.SelectedIndex))
      sb.Append("AND lnkEmployeeBusiness.Business_ID = " & bid & " Order By Employee.EmployeeNo")
      sqlStr = sb.ToString
    End If

    Dim strStatus As String = ""
    cboBeh.Items.Clear()

    Dim rsBehandler As New ADODB.Recordset
    ' Opened forward-only and read-only because the rows are read once in sequence; the recordset
    ' is closed at the end of the method.
    rsBehandler.Open(sqlStr, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

    ' Item data 0 makes MakeSQL skip the treater filter; the second entry carries -1 as item data
    ' and is compared with BehBID like any other entry.
    idx = cboBeh.Items.Add(LoadResString(5038))
    VB6.SetItemData(cboBeh, idx, 0)
    idx = cboBeh.Items.Add(LoadResString(5039))
    VB6.SetItemData(cboBeh, idx, -1)

    If Not rsBehandler.EOF Then
      Do While Not rsBehandler.EOF
        ' Format "0000" pads the employee number to four digits, matching the padded numbers in
        ' the query.
        strStatus = VB6.Format(rsBehandler.Fields("EmployeeNo").Value, "0000") & " "
        idx = cboBeh.Items.Add(strStatus & Trim(DataKonv.IkkeNull(rsBehandler.Fields("LastName").Value) & " " & DataKonv.IkkeNull(rsBehandler.Fields("FirstName").Value) & " " & DataKonv.IkkeNull(rsBehandler.Fields("Title").Value)))
        VB6.SetItemData(cboBeh, idx, CInt(rsBehandler.Fields("EmployeeNo").Value))
        rsBehandler.MoveNext()
        ' Lets the form repaint while a long list loads; other queued events can also run during
        ' the loop.
        System.Windows.Forms.Application.DoEvents()
      Loop
    End If

    ' Compares each entry's item data with the active employee's ELID; the loop does not stop at a
    ' match, so the last matching entry is selected. With no match the selection stays at -1 after
    ' Items.Clear.
    If cboBeh.Items.Count > 0 Then
      Dim j As Integer
      For j = 0 To cboBeh.Items.Count - 1
        If VB6.GetItemData(cboBeh, j) = CType(OpusGlobal.Instance().ActiveEmployee, Data.Main.EmployeeBase).ELID Then
          cboBeh.SelectedIndex = j
        End If
      Next j
    End If
    rsBehandler.Close()
    rsBehandler = Nothing
  End Sub

  Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
    On Error GoTo feil
    Me.Close()
    Exit Sub
feil:
    MsgBox(ErrorToString(Err.Number))
  End Sub

  Private Sub frm_StatusSok_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    ' Cancel and the close reason are read and Cancel is written back unchanged, so this handler
    ' lets every close go ahead.
    Dim Cancel As Boolean = eventArgs.Cancel
    Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

    On Error Resume Next  'OK

    eventArgs.Cancel = Cancel
  End Sub

  ''' <summary>
  ''' A double-click on a data row (row index -1 is the header) makes that row's patient the active
  ''' customer. If the click was in the recall date column, it also posts a request to open the
  ''' recall view for that patient. Errors are skipped by On Error Resume Next.
  ''' </summary>
  Private Sub gridSearch_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles gridSearch.CellMouseDoubleClick
    On Error Resume Next
    If e.RowIndex <> -1 Then
      ' The hidden ID column holds Patient.ActorID from the query.
      Dim pid As Integer = CType(gridSearch.Rows(e.RowIndex).Cells("ID").Value, Integer)
      OpusGlobal.Instance.ChangeActiveCustomer(Nothing, pid, False, False, False)
      Dim RecallColNum As Integer = gridSearch.Rows(e.RowIndex).Cells("NDato").ColumnIndex
      If e.ColumnIndex = RecallColNum Then
        Dim r As Drawing.Rectangle = New Drawing.Rectangle(1, 1, 1536, 1024)
        Dim args1 As New EventArg.OpenView.OpenRecallEventArgs
        ' The patient id is read back from ActiveCustomer, so the request uses whatever
        ' ChangeActiveCustomer made active.
        args1.PatientID = CType(OpusGlobal.Instance.ActiveCustomer, Actor).ActorID
        args1.RectangleClient = r
        Coordinators.MessageBroker.Instance.PostMessage(Me, args1)
      End If
    End If
  End Sub
  ''' <summary>
  ''' Colours every cell of rows whose patient has address protection, both normally and when
  ''' selected. The handler runs for each cell as it is formatted, so the check repeats per cell.
  ''' </summary>
  Private Sub gridSearch_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles gridSearch.CellFormatting
    If AddressProtection.HasAddressProtection(General.OpusConvertDBNull.NullToByte(gridSearch.Rows(e.RowIndex).Cells("AddressProtection").Value)) Then
      gridSearch(e.ColumnIndex, e.RowIndex).Style.ForeColor = Color.FromArgb(&HFF, &H99, &H0)
      gridSearch(e.ColumnIndex, e.RowIndex).Style.SelectionForeColor = Color.FromArgb(&HFF, &H99, &H0)
    End If
  End Sub

  ''' <summary>
  ''' Copies the selected grid rows into a new table whose columns follow rowStyles. Columns are
  ''' ordered by VisiblePosition and named by DataField, and only visible grid columns are copied.
  ''' Each visible grid column must have a matching rowStyles entry, since dataRow(column.Name)
  ''' needs that column to exist; SetPrintFormat keeps the two in step. The table name stays at its
  ''' default when tableName is "-1".
  ''' </summary>
  Private Function CreateDataTableFromSelectedRowsInGrid(ByVal dataGridView As DataGridView, Optional tableName As String = "-1") As DataTable
    Dim table As New DataTable
    If tableName <> "-1" Then table.TableName = tableName
    ' Sorting by VisiblePosition fixes the column order in the table, and the report and export
    ' use that order.
    rowStyles.Sort(Function(rs1 As Main.RowStyle, rs2 As Main.RowStyle) rs1.VisiblePosition.CompareTo(rs2.VisiblePosition))



    For Each rowstyle As Main.RowStyle In rowStyles
      table.Columns.Add(rowstyle.DataField)
    Next
    ' SelectedRows has no guaranteed order, and each row is inserted at position 0, so the table
    ' holds the rows in the reverse of the order enumerated.
    For Each row As DataGridViewRow In dataGridView.SelectedRows
      Dim dataRow As DataRow = table.NewRow()
      For Each column As DataGridViewColumn In dataGridView.Columns
        If column.Visible Then
          ' Date columns become text of the first ten characters of the value's ToString, e.g. the
          ' date part of "yyyy-MM-dd HH:mm:ss" under a matching culture. DBNull values are not
          ' DateTime, so those cells stay empty.
          If column.Name = "RegDato" OrElse column.Name = "NDato" Then
            dataRow(column.Name) = ""
            If row.Cells(column.Name).Value.GetType.Equals(GetType(DateTime)) Then
              Dim tmp As String = row.Cells(column.Name).Value.ToString()
              If tmp.Length >= 10 Then
                dataRow(column.Name) = tmp.Substring(0, 10)
              End If
            End If
          ElseIf column.Name = "QueueDate" Then
            ' KI shows the full queue date; otherwise only year and abbreviated month, matching
            ' the grid format and SetPrintDS.
            If OpusGlobal.Instance.IsKI Then
              dataRow(column.Name) = VB6.Format(row.Cells(column.Name).Value, "YYYY-MM-dd")
            Else
              dataRow(column.Name) = VB6.Format(row.Cells(column.Name).Value, "YYYY-MMM")
            End If
          Else
            dataRow(column.Name) = row.Cells(column.Name).Value
          End If
        End If
      Next
      table.Rows.InsertAt(dataRow, 0)
    Next
    Return table
  End Function

  ''' <summary>
  ''' Prints the selected rows if any are selected, else the "test" table built by SetPrintDS. The
  ''' report uses the rowStyles layout, and the page orientation decided by
  ''' AdjustColumWidthsBeforePrint sets the margins and print width.
  ''' </summary>
  Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click

    Dim datasetName As String
    If gridSearch.SelectedRows.Count > 0 Then
      Dim selectedRows As DataTable = CreateDataTableFromSelectedRowsInGrid(gridSearch, "selectedRowsTable")
      ' Drops the table from a previous print so that Tables.Add does not fail on a duplicate
      ' name.
      If myDS.Tables.Contains(selectedRows.TableName) Then
        myDS.Tables.Remove(selectedRows.TableName)
      End If
      myDS.Tables.Add(selectedRows)
      datasetName = selectedRows.TableName
    Else
      datasetName = "test"
    End If
    Dim isPortrait As Boolean
    ' Looking up a missing table name returns Nothing. Before any search there is no "test" table,
    ' so the error message is shown instead.
    If (Not myDS.Tables(datasetName) Is Nothing) Then
      ' Must run before the report is built, because it may replace rowStyles with narrower copies
      ' and it sets isPortrait.
      AdjustColumWidthsBeforePrint(isPortrait)

      Dim report = New rptDynamicDataset(myDS, datasetName, rowStyles, True, "", String.Format(ProjectResources.frm_StatusSok_PrintHeader_Date, VB6.Format(Now(), "Short Date")), "", "", True, True, 8.0F, 0.4F, False)
      report.PageSettings.Duplex = Printing.Duplex.Horizontal
      report.AltenateType = Main.ReportAlternateType.Horizontal2
      If (isPortrait) Then
        report.PageSettings.Margins.Top = 1.0
        report.PageSettings.Margins.Bottom = 0.6
        report.PageSettings.Margins.Left = 0.6
        report.PageSettings.Margins.Right = 0.2
        Dim width = report.PageSettings.PaperWidth
        report.PrintWidth = width - 0.6 - 0.1
      Else
        ' In landscape the paper height is used as the printable width, minus small side margins,
        ' e.g. 11.0 - 0.2 - 0.1 = 10.7.
        Dim width = report.PageSettings.PaperHeight
        report.PrintWidth = width - 0.2 - 0.1
      End If
      PrintUI.PrintReport(report)
    Else
      UserMessage.ShowError(ProjectResources.frm_StatusSok_PrintError)
    End If
  End Sub

  ''' <summary>
  ''' Estimates the printed width from rowStyles and decides the orientation. Each column counts
  ''' ColumnWidth / 10 * 0.39 + 0.05; a total up to 7.086611 prints portrait. A landscape total
  ''' above 11.2 makes every column the same width so that the sum fits 11.2. isPortrait is returned
  ''' through ByRef.
  ''' </summary>
  Private Sub AdjustColumWidthsBeforePrint(ByRef isPortrait As Boolean)
    'These constants were obtained experimentally and are based on the width of the columns.
    Dim totalColumnWidth As Single = 0.0
    For Each style As Main.RowStyle In rowStyles
      ' For example, a ColumnWidth of 17 counts as 17 / 10 * 0.39 + 0.05 = 0.713, and 28 counts as
      ' 1.142.
      totalColumnWidth += (style.ColumnWidth / 10.0 * 0.39F + 0.05F)
    Next
    isPortrait = (totalColumnWidth <= 7.086611F)
    If Not isPortrait AndAlso totalColumnWidth > 11.2F Then
      ' Inverts the width formula for an equal share of 11.2. With 10 columns: 11.2 / 10 = 1.12,
      ' minus 0.05 gives 1.07, divided by 0.39 gives 2.7436, times 10 gives 27.436, floored to 27.
      ' Ten columns of 27 then total 10 * 1.103 = 11.03.
      Dim scaleFactor = (11.2F / rowStyles.Count - 0.05F) / 0.39F * 10.0F
      Dim colWidth = CInt(Math.Floor(scaleFactor))
      Dim styleList As List(Of Main.RowStyle) = New List(Of Main.RowStyle)()
      For Each style As Main.RowStyle In rowStyles
        Dim currStyle = New Main.RowStyle()
        currStyle.VisiblePosition = style.VisiblePosition
        currStyle.ColumnWidth = colWidth
        currStyle.HeaderText = style.HeaderText
        currStyle.DataField = style.DataField
        currStyle.Format = style.Format
        currStyle.Width = style.Width
        styleList.Add(currStyle)
      Next

      ' The rescaled copies replace the list, leaving the original RowStyle objects unchanged;
      ' SetPrintFormat builds fresh styles at the next search or column change.
      rowStyles = styleList
    End If

  End Sub

  Private Sub cmdSok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSearch.Click
    ' FillGrid must come first: SetPrintDS reads myDS.Tables(0) from the new search and adds the
    ' "test" table to that DataSet.
    FillGrid()
    SetPrintDS()
  End Sub


  Private Sub Translate()
    Me.Text = ProjectResources.frm_StatusSok_Title
    gbSearchCriterions.Text = ProjectResources.frm_StatusSok_gbSearchCriterions
    gbTreatmentgroup.Text = ProjectResources.frm_StatusSok_gbTreatmentgroup
    gbRecall.Text = ProjectResources.frm_StatusSok_gbRecall
    gbResponsibleTreater.Text = ProjectResources.frm_StatusSok_gbResponsibleTreater
    gbTreater.Text = ProjectResources.frm_StatusSok_gbTreater
    gbSortBy.Text = ProjectResources.frm_StatusSok_gbSortBy
    lblStatus.Text = ProjectResources.frm_StatusSok_lblStatus
    lblCountPatients.Text = ProjectResources.frm_StatusSok_lblCountPatients
    lblChooseGroup.Text = ProjectResources.frm_StatusSok_lblChooseGroup
    lblChooseTreater.Text = ProjectResources.frm_StatusSok_lblChooseTreater
    lblHeadGroup.Text = ProjectResources.frm_StatusSok_lblHeadGroup
    lblSubGroup1.Text = ProjectResources.frm_StatusSok_lblSubGroup1
    lblSubGroup2.Text = ProjectResources.frm_StatusSok_lblSubGroup2
    lblSubGroup3.Text = ProjectResources.frm_StatusSok_lblSubGroup3
    lblUseGroup.Text = ProjectResources.frm_StatusSok_lblUseGroup
    ' Formats the count label with 0 before any search, replacing the plain text assigned a few
    ' lines above.
    lblCountPatients.Text = String.Format(ProjectResources.frm_StatusSok_lblCountPatients, 0)
    chkRecall.Text = ProjectResources.frm_StatusSok_chkRecall

    lblBirthYear.Text = ProjectResources.frm_StatusSok_lblBirthYear
    optLastName.Text = ProjectResources.frm_StatusSok_optLastName
    optRegistrationDate.Text = ProjectResources.frm_StatusSok_optRegistrationDate

    chkAddressProtection.Text = ProjectResources.frm_StatusSok_chkAddressProtection
    cmdSearch.Text = ProjectResources.frm_StatusSok_cmdSearch
    cmdPrint.Text = ProjectResources.frm_StatusSok_cmdPrint
    cmdClose.Text = ProjectResources.frm_StatusSok_cmdClose
  End Sub

  ''' <summary>
  ''' Runs MakeSQL, replaces myDS with the result and binds it to the grid, then sets up columns and
  ''' the print layout. Any exception is shown as a message, and the grid is left with its columns
  ''' cleared.
  ''' </summary>
  Private Sub FillGrid()
    Cursor.Current = Cursors.AppStarting
    lblCountPatients.Text = String.Format(ProjectResources.frm_StatusSok_lblCountPatients, 0)
    Try
      ' The old tables are cleared and the grid columns removed before rebinding, so no columns
      ' from an earlier result remain.
      myDS.Tables.Clear()
      gridSearch.Columns.Clear()
      myDS = DatabaseFactory.ExecuteDataSet(MakeSQL(), Nothing, Nothing, Nothing, 30, CommandType.Text)
      myDS.Tables(0).TableName = "lnkKlinikPasient"
      gridSearch.DataSource = myDS.Tables("lnkKlinikPasient")
      ' Outside KI the query has no Agreement column. An empty one is added because InitGrid,
      ' SetPrintFormat and SetPrintDS all read Agreement by name.
      If Not OpusGlobal.Instance.IsKI Then
        myDS.Tables("lnkKlinikPasient").Columns.Add("Agreement", GetType(String))
      End If
      InitGrid()
      ' Applies the user's chosen visibility over InitGrid's defaults; it must follow InitGrid or
      ' InitGrid would override it.
      If OpusGlobal.Instance.IsKI Then UpdateShowedColumns() 'Update grid to what the user wants

      lblCountPatients.Text = String.Format(ProjectResources.frm_StatusSok_lblCountPatients, gridSearch.RowCount)

      ' Runs after visibility is final, because it drops print styles whose grid column is hidden.
      SetPrintFormat()

    Catch ex As Exception
      UserMessage.ShowError("Run time error in FillGrid(): " & ex.Message)
    End Try
  End Sub

  ''' <summary>
  ''' Hides key and helper columns, sets display order, width and header text for the shown ones,
  ''' and replaces the numeric Status2 text with the status name. Every column named here must exist
  ''' in the result, or the lookup fails; FillGrid adds Agreement for that reason.
  ''' </summary>
  Private Sub InitGrid()
    ' Setup grid
    gridSearch.AutoGenerateColumns = True
    gridSearch.RowHeadersVisible = False
    gridSearch.Columns("lnkKPID").Visible = False
    gridSearch.Columns("ID").Visible = False
    gridSearch.Columns("BehGrpID").Visible = False
    ' BehGrpID1 is the name ADO.NET gives the second BehGrpID column of the query.
    gridSearch.Columns("BehGrpID1").Visible = False
    gridSearch.Columns("BehGrpID2").Visible = False
    gridSearch.Columns("BehGrpID3").Visible = False
    gridSearch.Columns("Kull").Visible = False
    gridSearch.Columns("WGID").Visible = False
    gridSearch.Columns("NRID").Visible = False
    gridSearch.Columns("KID").Visible = False
    gridSearch.Columns("AnsBID").Visible = False
    gridSearch.Columns("BehBID").Visible = False
    gridSearch.Columns("Status").Visible = False
    gridSearch.Columns("AddressProtection").Visible = False
    ' BUG2056 lastname and firstname retrieved to sort search results on
    gridSearch.Columns("FirstName").Visible = False
    gridSearch.Columns("LastName").Visible = False


    gridSearch.Columns("Navn").DisplayIndex = 0
    gridSearch.Columns("Navn").Width = 150
    gridSearch.Columns("Navn").HeaderText = ProjectResources.frm_StatusSok_GridHeader_Patient

    gridSearch.Columns("FDato").DisplayIndex = 1
    gridSearch.Columns("FDato").Width = 70
    gridSearch.Columns("FDato").HeaderText = ProjectResources.frm_StatusSok_GridHeader_Birth
    gridSearch.Columns("FDato").DefaultCellStyle.Format = "yyyy-MM-dd"

    gridSearch.Columns("Status2").HeaderText = ProjectResources.frm_StatusSok_GridHeader_Status
    gridSearch.Columns("Status2").DisplayIndex = 2
    gridSearch.Columns("Status2").Width = 100

    gridSearch.Columns("RegDato").DisplayIndex = 3
    gridSearch.Columns("RegDato").Width = 80
    gridSearch.Columns("RegDato").HeaderText = ProjectResources.frm_StatusSok_GridHeader_RegistraionDate

    gridSearch.Columns("RegDato").DefaultCellStyle.Format = "yyyy-MM-dd"

    gridSearch.Columns("WkrGroupName").DisplayIndex = 4
    gridSearch.Columns("WkrGroupName").Width = 120
    gridSearch.Columns("WkrGroupName").HeaderText = ProjectResources.frm_StatusSok_GridHeader_TreatmentGroup

    gridSearch.Columns("BehNavn").DisplayIndex = 5
    gridSearch.Columns("BehNavn").Width = 150
    gridSearch.Columns("BehNavn").HeaderText = ProjectResources.frm_StatusSok_GridHeader_Treater

    gridSearch.Columns("AnsNavn").DisplayIndex = 6
    gridSearch.Columns("AnsNavn").Width = 150
    gridSearch.Columns("AnsNavn").HeaderText = ProjectResources.frm_StatusSok_GridHeader_ResponibleTreater

    gridSearch.Columns("HGrp").DisplayIndex = 7
    gridSearch.Columns("HGrp").Width = 100
    gridSearch.Columns("HGrp").HeaderText = ProjectResources.frm_StatusSok_GridHeader_HeadGroup

    gridSearch.Columns("UGrp").DisplayIndex = 8
    gridSearch.Columns("UGrp").Width = 100
    gridSearch.Columns("UGrp").HeaderText = ProjectResources.frm_StatusSok_GridHeader_SubGroup1

    gridSearch.Columns("UGrp2").DisplayIndex = 9
    gridSearch.Columns("UGrp2").Width = 100
    gridSearch.Columns("UGrp2").HeaderText = ProjectResources.frm_StatusSok_GridHeader_SubGroup2
    gridSearch.Columns("StatusFreeText").Visible = False

    gridSearch.Columns("UGrp3").DisplayIndex = 10
    gridSearch.Columns("UGrp3").Width = 100
    gridSearch.Columns("UGrp3").HeaderText = ProjectResources.frm_StatusSok_GridHeader_SubGroup3

    ' Queue dates show the full date in KI and only year and month otherwise, matching the
    ' month-only pickers used outside KI.
    gridSearch.Columns("QueueDate").DisplayIndex = 11
    gridSearch.Columns("QueueDate").Width = 80
    gridSearch.Columns("QueueDate").HeaderText = "Ködatum"
    If OpusGlobal.Instance.IsKI Then
      gridSearch.Columns("QueueDate").DefaultCellStyle.Format = "yyyy-MM-dd"
    Else
      gridSearch.Columns("QueueDate").DefaultCellStyle.Format = "yyyy-MMM"
    End If
    ' The queue date column is shown only when the queue date filter group is visible, so the grid
    ' and the filter appear together.
    If grpQueueDate.Visible = False Then
      gridSearch.Columns("QueueDate").Visible = False
    End If

    gridSearch.Columns("Agreement").DisplayIndex = 12
    gridSearch.Columns("Agreement").Width = 110
    gridSearch.Columns("Agreement").HeaderText = ProjectResources.frm_StatusSok_GridHeader_Agreement
    If Not OpusGlobal.Instance.IsKI Then
      gridSearch.Columns("Agreement").Visible = False
    End If

    gridSearch.Columns("NDato").DisplayIndex = 13
    gridSearch.Columns("NDato").Width = 80
    gridSearch.Columns("NDato").HeaderText = ProjectResources.frm_StatusSok_GridHeader_Recall

    gridSearch.Columns("NDato").DefaultCellStyle.Format = "yyyy-MM-dd"

    'Legger inn verdien i Status2
    For Each row As DataGridViewRow In gridSearch.Rows
      ' The numeric status is read from the hidden Status column and its text written into
      ' Status2; rows with a null status keep the converted number text.
      Dim colData As Object = gridSearch.Rows(row.Index).Cells("Status").Value
      If Not IsDBNull(colData) Then
        gridSearch.Rows(row.Index).Cells("Status2").Value = PStatusNumToTxt(CShort(colData))
      End If
    Next row
  End Sub

  ''' <summary>
  ''' Builds the header list for the column chooser. Its count, 14 here, becomes numberOfColumns and
  ''' sizes columnEnabled, so the position of each entry must stay in line with the enum walked by
  ''' UpdateShowedColumns.
  ''' </summary>
  Private Sub InitSettingsList()
    settingsList = New List(Of String)()
    With settingsList
      .Add(ProjectResources.frm_StatusSok_GridHeader_Patient)
      .Add(ProjectResources.frm_StatusSok_GridHeader_CustomerNo)
      .Add(ProjectResources.frm_StatusSok_GridHeader_Status)
      .Add(ProjectResources.frm_StatusSok_GridHeader_RegistraionDate)
      .Add(ProjectResources.frm_StatusSok_GridHeader_TreatmentGroup)
      .Add(ProjectResources.frm_StatusSok_GridHeader_Treater)
      .Add(ProjectResources.frm_StatusSok_GridHeader_ResponibleTreater)
      .Add(ProjectResources.frm_StatusSok_GridHeader_HeadGroup)
      .Add(ProjectResources.frm_StatusSok_GridHeader_SubGroup1)
      .Add(ProjectResources.frm_StatusSok_GridHeader_SubGroup2)
      .Add("Fritext")
      .Add("Ködatum")
      .Add(ProjectResources.frm_StatusSok_GridHeader_Agreement)
      .Add(ProjectResources.frm_StatusSok_GridHeader_Recall)
    End With


    ' numberOfColumns - 1 is the upper bound, so ReDim gives exactly one flag per entry.
    numberOfColumns = settingsList.Count
    ReDim columnEnabled(numberOfColumns - 1)
  End Sub

  ''' <summary>
  ''' Rebuilds rowStyles from the current result columns. Styles are added in descending
  ''' VisiblePosition, from recall date at 14 down to patient name at 1;
  ''' CreateDataTableFromSelectedRowsInGrid later sorts them ascending. Styles whose grid column is
  ''' hidden are then removed, so the list matches what the grid shows.
  ''' </summary>
  Private Sub SetPrintFormat()
    Dim optionalField As Integer = 0
    rowStyles.Clear()

    Dim styleNDATO As New Main.RowStyle
    styleNDATO.DataField = myDS.Tables("lnkKlinikPasient").Columns("NDato").ToString
    styleNDATO.HeaderText = ProjectResources.frm_StatusSok_GridHeader_Recall
    styleNDATO.ColumnWidth = 17
    styleNDATO.Format = "yyyy-MM-dd"
    styleNDATO.VisiblePosition = 14
    rowStyles.Add(styleNDATO)

    Dim styleAgreement As New Main.RowStyle
    styleAgreement.DataField = myDS.Tables("lnkKlinikPasient").Columns("Agreement").ToString
    styleAgreement.HeaderText = ProjectResources.frm_StatusSok_GridHeader_Agreement
    styleAgreement.ColumnWidth = 26
    styleAgreement.VisiblePosition = 13
    rowStyles.Add(styleAgreement)

    If grpQueueDate.Visible Then
      Dim styleQueueDate As New Main.RowStyle
      styleQueueDate.DataField = myDS.Tables("lnkKlinikPasient").Columns("QueueDate").ToString
      styleQueueDate.HeaderText = "Ködatum"
      styleQueueDate.ColumnWidth = 17
      styleQueueDate.VisiblePosition = 12
      If OpusGlobal.Instance.IsKI Then
        styleQueueDate.Format = "yyyy-MM-dd"
      Else
        styleQueueDate.Format = "yyyy-MMM"
      End If
      rowStyles.Add(styleQueueDate)
      ' When the queue date column is printed, several text columns are made 2 narrower to leave
      ' room for it.
      optionalField = 2
    End If

    Dim styleUGrp3 As New Main.RowStyle
    styleUGrp3.DataField = myDS.Tables("lnkKlinikPasient").Columns("UGrp3").ToString
    styleUGrp3.HeaderText = ProjectResources.frm_StatusSok_GridHeader_SubGroup3
    ' For example, sub group 3 is 32 wide without the queue date and 30 with it.
    styleUGrp3.ColumnWidth = 32 - optionalField
    styleUGrp3.VisiblePosition = 11
    rowStyles.Add(styleUGrp3)

    Dim styleUGrp2 As New Main.RowStyle
    styleUGrp2.DataField = myDS.Tables("lnkKlinikPasient").Columns("UGrp2").ToString
    styleUGrp2.HeaderText = ProjectResources.frm_StatusSok_GridHeader_SubGroup2
    styleUGrp2.ColumnWidth = 25 - optionalField
    styleUGrp2.VisiblePosition = 10
    rowStyles.Add(styleUGrp2)

    Dim styleUGrp As New Main.RowStyle
    styleUGrp.DataField = myDS.Tables("lnkKlinikPasient").Columns("UGrp").ToString
    styleUGrp.HeaderText = ProjectResources.frm_StatusSok_GridHeader_SubGroup1
    styleUGrp.ColumnWidth = 25 - optionalField
    styleUGrp.VisiblePosition = 9
    rowStyles.Add(styleUGrp)

    Dim styleHGrp As New Main.RowStyle
    styleHGrp.DataField = myDS.Tables("lnkKlinikPasient").Columns("HGrp").ToString
    styleHGrp.HeaderText = ProjectResources.frm_StatusSok_GridHeader_HeadGroup
    styleHGrp.ColumnWidth = 25 - optionalField
    styleHGrp.VisiblePosition = 8
    rowStyles.Add(styleHGrp)

    Dim styleAnsNavn As New Main.RowStyle
    styleAnsNavn.DataField = myDS.Tables("lnkKlinikPasient").Columns("AnsNavn").ToString
    styleAnsNavn.HeaderText = ProjectResources.frm_StatusSok_GridHeader_ResponibleTreater
    styleAnsNavn.ColumnWidth = 28 - optionalField
    styleAnsNavn.VisiblePosition = 7
    rowStyles.Add(styleAnsNavn)

    Dim styleBehNavn As New Main.RowStyle
    styleBehNavn.DataField = myDS.Tables("lnkKlinikPasient").Columns("BehNavn").ToString
    styleBehNavn.HeaderText = ProjectResources.frm_StatusSok_GridHeader_Treater
    styleBehNavn.ColumnWidth = 28 - optionalField
    styleBehNavn.VisiblePosition = 6
    rowStyles.Add(styleBehNavn)

    Dim styleWkrGroupName As New Main.RowStyle
    styleWkrGroupName.DataField = myDS.Tables("lnkKlinikPasient").Columns("WkrGroupName").ToString
    styleWkrGroupName.HeaderText = ProjectResources.frm_StatusSok_GridHeader_TreatmentGroup
    styleWkrGroupName.ColumnWidth = 22 - optionalField
    styleWkrGroupName.VisiblePosition = 5
    rowStyles.Add(styleWkrGroupName)

    Dim styleRegDato As New Main.RowStyle
    styleRegDato.DataField = myDS.Tables("lnkKlinikPasient").Columns("RegDato").ToString
    styleRegDato.HeaderText = ProjectResources.frm_StatusSok_GridHeader_RegistraionDate
    styleRegDato.ColumnWidth = 17
    styleRegDato.Format = "yyyy-MM-dd"
    styleRegDato.VisiblePosition = 4
    rowStyles.Add(styleRegDato)

    Dim styleStatus As New Main.RowStyle
    styleStatus.DataField = myDS.Tables("lnkKlinikPasient").Columns("Status2").ToString
    styleStatus.HeaderText = ProjectResources.frm_StatusSok_GridHeader_Status
    styleStatus.ColumnWidth = 19
    styleStatus.VisiblePosition = 3
    rowStyles.Add(styleStatus)

    Dim styleFDato As New Main.RowStyle
    styleFDato.DataField = myDS.Tables("lnkKlinikPasient").Columns("FDato").ToString
    ' The birth date column is printed with a date format under both the IsALVENIA branch and the
    ' default branch. For the Denit minor type it gets the customer number header and no date
    ' format.
    If OpusGlobal.Instance.IsALVENIA() Then
      styleFDato.HeaderText = ProjectResources.frm_StatusSok_GridHeader_Birth
      styleFDato.Format = "yyyy-MM-dd"
    ElseIf OpusGlobal.Instance.App.MinorType = Main.MinorApplicationType.Denit Then
      styleFDato.HeaderText = ProjectResources.frm_StatusSok_GridHeader_CustomerNo
    Else
      styleFDato.HeaderText = ProjectResources.frm_StatusSok_GridHeader_Birth
      styleFDato.Format = "yyyy-MM-dd"
    End If
    styleFDato.ColumnWidth = 17
    styleFDato.VisiblePosition = 2
    rowStyles.Add(styleFDato)

    Dim styleName As New Main.RowStyle
    styleName.DataField = myDS.Tables("lnkKlinikPasient").Columns("Navn").ToString
    styleName.HeaderText = ProjectResources.frm_StatusSok_GridHeader_Patient
    styleName.ColumnWidth = 28 - optionalField
    styleName.VisiblePosition = 1
    rowStyles.Add(styleName)

    ' The loop works on an array copy so that entries can be removed from rowStyles while
    ' iterating.
    Dim array As Main.RowStyle() = rowStyles.ToArray
    For i As Integer = 0 To array.Length - 1
      If Not gridSearch.Columns(array(i).DataField).Visible Then
        rowStyles.Remove(array(i))
      End If
    Next
  End Sub

  ''' <summary>
  ''' Builds the fallback print and export table "test" from the first table in myDS, with fourteen
  ''' text or date columns in a fixed order. Null cells stay empty, and dates are reduced to text
  ''' the way the grid shows them. The table is added to myDS, so it must not already exist there;
  ''' FillGrid's new DataSet ensures that.
  ''' </summary>
  Private Sub SetPrintDS()

    On Error GoTo feil

    Dim myTable As New DataTable("test")

    Dim myDataColumn As New DataColumn("Navn")
    myDataColumn.DataType = Type.GetType("System.Object")
    myTable.Columns.Add(myDataColumn)

    Dim myDataColumn1 As New DataColumn("FDato")
    myDataColumn1.DataType = Type.GetType("System.Object")
    myTable.Columns.Add(myDataColumn1)

    ' BUG2105 Show Status text in Excel printout instead of numeric value
    Dim myDataColumn2 As New DataColumn("Status2")
    myDataColumn2.DataType = Type.GetType("System.Object")
    myTable.Columns.Add(myDataColumn2)

    Dim myDataColumn3 As New DataColumn("RegDato")
    myDataColumn3.DataType = Type.GetType("System.Object")
    myTable.Columns.Add(myDataColumn3)

    Dim myDataColumn8 As New DataColumn("WkrGroupName")
    myDataColumn8.DataType = Type.GetType("System.Object")
    myTable.Columns.Add(myDataColumn8)

    Dim myDataColumn10 As New DataColumn("BehNavn")
    myDataColumn10.DataType = Type.GetType("System.Object")
    myTable.Columns.Add(myDataColumn10)

    Dim myDataColumn11 As New DataColumn("AnsNavn")
    myDataColumn11.DataType = Type.GetType("System.Object")
    myTable.Columns.Add(myDataColumn11)

    Dim myDataColumn15 As New DataColumn("HGrp")
    myDataColumn15.DataType = Type.GetType("System.Object")
    myTable.Columns.Add(myDataColumn15)

    Dim myDataColumn16 As New DataColumn("UGrp")
    myDataColumn16.DataType = Type.GetType("System.Object")
    myTable.Columns.Add(myDataColumn16)

    Dim myDataColumn17 As New DataColumn("UGrp2")
    myDataColumn17.DataType = Type.GetType("System.Object")
    myTable.Columns.Add(myDataColumn17)

    Dim myDataColumn18 As New DataColumn("UGrp3")
    myDataColumn18.DataType = Type.GetType("System.Object")
    myTable.Columns.Add(myDataColumn18)

    Dim myDataColumn19 As New DataColumn("QueueDate")
    myDataColumn19.DataType = Type.GetType("System.Object")
    myTable.Columns.Add(myDataColumn19)


    Dim myDataColumn12 As New DataColumn("Agreement")
    myDataColumn12.DataType = Type.GetType("System.Object")
    myTable.Columns.Add(myDataColumn12)

    Dim myDataColumn5 As New DataColumn("NDato")
    myDataColumn5.DataType = Type.GetType("System.Object")
    myTable.Columns.Add(myDataColumn5)
    ' Reads the rows of myDS.Tables(0), the search result that FillGrid has just loaded.
    Dim iter As IEnumerator
    iter = myDS.Tables(0).Rows.GetEnumerator()

    Do While iter.MoveNext()

      Dim myRow As DataRow = CType(iter.Current, DataRow)
      ' Fourteen slots, indexes 0 to 13, in the same order as the columns added above; LoadDataRow
      ' matches them by position.
      Dim objectsRow(13) As Object

      If Not IsDBNull(myRow("Navn")) Then
        objectsRow(0) = myRow("Navn").ToString
      End If
      If Not IsDBNull(myRow("FDato")) Then
        objectsRow(1) = myRow("FDato").ToString

      End If
      If Not IsDBNull(myRow("Status2")) Then
        objectsRow(2) = myRow("Status2").ToString
      End If
      If Not IsDBNull(myRow("RegDato")) Then
        ' Keeps the first ten characters of the date text; a value with fewer characters raises an
        ' error, which jumps to the handler, and the table is not added.
        objectsRow(3) = myRow("RegDato").ToString.Substring(0, 10)
      End If

      If Not IsDBNull(myRow("WkrGroupName")) Then
        objectsRow(4) = myRow("WkrGroupName").ToString
      End If
      If Not IsDBNull(myRow("BehNavn")) Then
        objectsRow(5) = myRow("BehNavn").ToString
      End If
      If Not IsDBNull(myRow("AnsNavn")) Then
        objectsRow(6) = myRow("AnsNavn").ToString
      End If
      If Not IsDBNull(myRow("HGrp")) Then
        objectsRow(7) = myRow("HGrp").ToString
      End If
      If Not IsDBNull(myRow("UGrp")) Then
        objectsRow(8) = myRow("UGrp").ToString
      End If
      If Not IsDBNull(myRow("UGrp2")) Then
        objectsRow(9) = myRow("UGrp2").ToString
      End If
      If Not IsDBNull(myRow("UGrp3")) Then
        objectsRow(10) = myRow("UGrp3").ToString
      End If
      If Not IsDBNull(myRow("UGrp3")) Then
        objectsRow(10) = myRow("UGrp3").ToString
      End If
      ' KI keeps the whole date; otherwise year and abbreviated month only, matching the grid and
      ' the selected-row export.
      If Not IsDBNull(myRow("QueueDate")) Then
        If OpusGlobal.Instance.IsKI() Then
          objectsRow(11) = VB6.Format(DataKonv.IkkeNullDato(myRow("QueueDate")), "YYYY-MM-dd")
        Else
          objectsRow(11) = VB6.Format(DataKonv.IkkeNullDato(myRow("QueueDate")), "YYYY-MMM")
        End If
      End If
      If Not IsDBNull(myRow("Agreement")) Then
        objectsRow(12) = myRow("Agreement").ToString
      End If
      If Not IsDBNull(myRow("NDato")) Then
        objectsRow(13) = myRow("NDato").ToString.Substring(0, 10)
      End If
      ' The table has no primary key, so LoadDataRow adds each array as a new row, and True
      ' accepts the changes at once.
      myTable.LoadDataRow(objectsRow, True)
    Loop
    myDS.Tables.Add(myTable)

    Exit Sub

feil:
    VisErr("frm_StatusAjour, SettGrid3")
    Err.Clear()
  End Sub

  ''' <summary>
  ''' Stores the integer in grid column 13 of each row into arrayID, starting at index 1. Because j
  ''' must stay below 50, at most 49 values are stored, and index 0 keeps its default.
  ''' </summary>
  Private Sub PutPidInArray()
    Dim i, j As Short

    j = 1
    For i = 0 To gridSearch.RowCount
      If j < 50 Then
        ReDim Preserve arrayID(j)
        arrayID(j) = CInt(gridSearch.Rows(i).Cells(13).Value)

        bArr = True
        j = j + 1
      End If
    Next i

  End Sub

  ''' <summary>
  ''' Outside KI the end picker is moved to the last day of its month. updateDate is cleared first,
  ''' so the ValueChanged raised by this assignment leaves the value alone.
  ''' </summary>
  Private Sub dtpQueueDateEnd_ValueChanged(sender As Object, e As EventArgs) Handles dtpQueueDateEnd.ValueChanged
    If Not OpusGlobal.Instance.IsKI() AndAlso updateDate Then
      updateDate = False      ' Unable event loop
      ' With day 15 of a 31-day month: AddDays(1 - 15) gives day 1, AddMonths(1) gives day 1 of
      ' the next month, and AddDays(-1) gives day 31 of the original month.
      dtpQueueDateEnd.Value = dtpQueueDateEnd.Value.AddDays(1 - dtpQueueDateEnd.Value.Day).AddMonths(1).AddDays(-1)
      updateDate = True       ' Enable eventloop
    End If
  End Sub

  ''' <summary>
  ''' Outside KI the start picker is moved to the first day of its month, using the same guard flag
  ''' as the end picker.
  ''' </summary>
  Private Sub dtpQueueDateStart_ValueChanged(sender As Object, e As EventArgs) Handles dtpQueueDateStart.ValueChanged
    If Not OpusGlobal.Instance.IsKI() AndAlso updateDate Then
      updateDate = False
      ' With day 15: AddDays(-15 + 1) gives day 1 of the same month.
      dtpQueueDateStart.Value = dtpQueueDateStart.Value.AddDays(-1 * dtpQueueDateStart.Value.Day + 1)
      updateDate = True
    End If
  End Sub


  ''' <summary>
  ''' Removes every column of the given table that has no rowStyles entry, so an export of the full
  ''' "test" table follows the current column choice without a new search.
  ''' </summary>
  Private Sub TrimTestDataTable(table As DataTable)
    Dim visibleColumns As New List(Of String)()
    For Each styles As Main.RowStyle In rowStyles
      visibleColumns.Add(styles.DataField)
    Next

    Dim tableColumns As New List(Of String)()
    For Each column As DataColumn In table.Columns
      tableColumns.Add(column.ColumnName)
    Next

    ' Column names are collected first because a DataColumnCollection cannot be changed while it
    ' is being enumerated.
    For Each column As String In tableColumns
      If Not visibleColumns.Contains(column) Then
        table.Columns.Remove(table.Columns(column))
      End If
    Next

  End Sub



  ''' <summary>
  ''' Applies columnEnabled to the grid: flag i sets the visibility of the column named by the i-th
  ''' name in the Frm_StatusSokViewColumns enum. With no columns (no search yet) it returns at once.
  ''' </summary>
  Private Sub UpdateShowedColumns()
    If gridSearch.ColumnCount = 0 Then Exit Sub
    Dim i As Integer = 0
    For Each colName As String In [Enum].GetNames(GetType(Main.Frm_StatusSokViewColumns))
      gridSearch.Columns(colName).Visible = columnEnabled(i)
      i += 1
    Next
  End Sub

  Private Sub gridSearch_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles gridSearch.DataBindingComplete
    'remove annoying selection highlight.
    gridSearch.ClearSelection()
  End Sub

  ' BUG2317
  Private Sub gridSearch_SortCompare(sender As Object, e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles gridSearch.SortCompare
    ' For the Agreement column, sorting compares the cell texts and breaks ties with the
    ' NextBooking text of the two rows. All other columns use the grid's default comparison
    ' because Handled stays False.
    Dim grid As DataGridView = CType(sender, DataGridView)
    If e.Column.Name = "Agreement" Then
      e.SortResult = [String].Compare(e.CellValue1.ToString(), e.CellValue2.ToString())
      If e.SortResult = 0 Then
        e.SortResult = [String].Compare(grid.Rows(e.RowIndex1).Cells("NextBooking").Value.ToString, grid.Rows(e.RowIndex2).Cells("NextBooking").Value.ToString)
      End If
      e.Handled = True
    Else
      e.Handled = False
    End If
  End Sub

  ''' <summary>
  ''' Exports the selected rows if any, else the "test" table, as an Excel XML file. A copy is
  ''' exported so that renaming columns to their headers does not change the tables in myDS.
  ''' </summary>
  Private Sub cmdExcel_Click(sender As Object, e As EventArgs) Handles cmdExcel.Click
    Dim datasetName As String
    If gridSearch.SelectedRows.Count > 0 Then
      Dim selectedRows As DataTable = CreateDataTableFromSelectedRowsInGrid(gridSearch, "selectedRowsTable")
      If myDS.Tables.Contains(selectedRows.TableName) Then
        myDS.Tables.Remove(selectedRows.TableName)
      End If
      myDS.Tables.Add(selectedRows)
      datasetName = selectedRows.TableName
    Else
      datasetName = "test"
    End If
    If (Not myDS.Tables(datasetName) Is Nothing) Then
      Dim copy As DataTable = myDS.Tables(datasetName).Copy()
      ' Only the "test" table is trimmed; the selected-rows table is already built from rowStyles
      ' and has no other columns.
      If datasetName = "test" Then TrimTestDataTable(copy)

      ' Each column is renamed to its printed header; every rowStyles DataField must exist in the
      ' copy or this lookup fails.
      For Each style As Main.RowStyle In rowStyles
        copy.Columns(style.DataField).ColumnName = style.HeaderText
      Next
      Dim s As New SaveFileDialog
      s.Filter = "Excel XML|*.xml"
      s.FileName = "result"
      If s.ShowDialog() = DialogResult.OK Then
        Dim writer As New System.IO.StreamWriter(s.FileName)
        ExcelHelper.ToExcel(copy, s.FileName, writer)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Shows the column chooser with the stored visibility string and, on OK, saves the new string
  ''' and updates columnEnabled. If a result is shown, the grid visibility and print layout are
  ''' refreshed at once.
  ''' </summary>
  Private Sub cmdSettings_Click(sender As Object, e As EventArgs) Handles cmdSettings.Click
    Dim settingGroup As General.GroupSetting
    Dim frm As frmChooseColumns
    Dim osetting As OpusSetting
    Dim fieldsSetting As String = ""

    osetting = New OpusSetting(False)
    settingGroup = osetting.GetSettingGroup(OpusSettingGroup.PatientDefaults)
    fieldsSetting = settingGroup.Item(Main.OtherSettings.SearchCriteria_ColumnVisibility).ValueToString
    ' Pads missing positions with "1" so that newly added columns default to visible; e.g. a
    ' stored "0101" with 14 columns becomes "01011111111111".
    While fieldsSetting.Length < numberOfColumns
      fieldsSetting += "1"
    End While

    frm = New frmChooseColumns(settingsList, fieldsSetting, Nothing, False)

    If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
      fieldsSetting = frm.Setting

      ' Save setting
      settingGroup.Item(Main.OtherSettings.SearchCriteria_ColumnVisibility).Value = fieldsSetting
      OpusGlobal.Instance.Setting.SaveSettingGroup(settingGroup)
      ' Only the first numberOfColumns characters are read; any extra characters in the stored
      ' string are ignored.
      For i As Integer = 0 To numberOfColumns - 1
        columnEnabled(i) = (fieldsSetting.Substring(i, 1) = "1")
      Next
      ' Both calls need grid columns; before a search the new flags take effect at the next
      ' FillGrid.
      If gridSearch.ColumnCount > 0 Then
        UpdateShowedColumns()
        SetPrintFormat()
      End If
    End If

    frm = Nothing

  End Sub
  ''' <summary>
  ''' Loads the stored visibility string into columnEnabled, padding with "1" as in
  ''' cmdSettings_Click. It requires InitSettingsList to have run, since that sets numberOfColumns
  ''' and allocates columnEnabled.
  ''' </summary>
  Private Sub GetColumnSettings()
    Dim settingGroup As General.GroupSetting
    Dim osetting As OpusSetting
    Dim fieldsSetting As String = ""

    osetting = New OpusSetting(False)
    settingGroup = osetting.GetSettingGroup(OpusSettingGroup.PatientDefaults)
    fieldsSetting = settingGroup.Item(Main.OtherSettings.SearchCriteria_ColumnVisibility).ValueToString
    While fieldsSetting.Length < numberOfColumns
      fieldsSetting += "1"
    End While

    For i As Integer = 0 To numberOfColumns - 1
      columnEnabled(i) = (fieldsSetting.Substring(i, 1) = "1")
    Next

  End Sub
  ''' <summary>
  ''' Sets up the form in a fixed order: mode-dependent settings, texts, then the combo boxes that
  ''' load data.
  ''' </summary>
  Private Sub frm_StatusSok_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    ' Outside KI there is no column chooser, so the settings button is hidden and the count label
    ' moves left into its place.
    If Not OpusGlobal.Instance.IsKI Then
      cmdSettings.Visible = False
      lblCountPatients.Left = 8
    Else
      ' InitSettingsList must come before GetColumnSettings, which needs numberOfColumns and the
      ' allocated flag array.
      InitSettingsList()
      GetColumnSettings()
    End If
    Translate()
    SettComboBokser()
    ' The address-protection box is shown only to users allowed to see protected addresses;
    ' MakeSQL reads its Checked state even when it is hidden.
    Me.chkAddressProtection.Visible = OpusGlobal.Instance.Permission.HasAccess(Main.Entity.PATIENTCUSTOMER, Main.Permission.VIEW_DETAILPROTECTEDADDRESS)
  End Sub
End Class
