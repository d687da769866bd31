' Builds a filtered query against the audit database and shows the matching entries in a grid that
' can be printed. On load the form works out which audit event types the current country may
' offer. It then fills the login, worker, event and user-group pickers and checks the audit
' connection. The user moves event types from a combo box into a list and adds patients through
' the search window. GetAuditData turns the date checkboxes, login, worker, patient list, event
' list and user group into one WHERE clause, copies each returned row into the arrGrid buffer and
' binds that buffer to the grid. For Norway, three extra columns hold a consent link, a journal
' date range and a business name, and clicking a consent cell opens the stored link.
#Region "Imports"

Imports ADODB
Imports OPUS.Original.modODBC
Imports OPUS.Original.ModControl
Imports OPUS.UI.General.PrintUI
Imports OPUS.UI.General.UserMessage
Imports OPUS.Global.OpusGlobal
Imports OPUS.BusinessLogic
Imports OPUS.Main
Imports System.Collections.Generic
Imports OPUS.Resources
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

#End Region

Friend Class frmQueryAuditDB
    Inherits UI.General.frmBase

#Region "Variables"

    ''' <summary>
    ''' Column positions shared by arrGrid and the grid's display columns. IniTruDBGrid appends
    ''' columns in exactly this order, so these numbers must stay in step with it. Entries 11 to 13
    ''' exist only when CanAddConsentInformation returns true.
    ''' </summary>
    Private Enum opCols
        colSessionID = 0
        colTimeStamp = 1
        colSeverity = 2
        colLogin = 3
        colWorker = 4
        colPatient = 5
        colTable = 6
        colRecord = 7
        colCode = 8
        colEvent = 9
        colText = 10
        colConsentStatus = 11
        colJournalDateInterval = 12
        colBusiness = 13

    End Enum

    ''' <summary>
    ''' Row buffer that GetAuditData fills and binds as the grid's data source. IniTruDBGrid
    ''' replaces it with a new instance before each query, so rows from an earlier search do not
    ''' carry over.
    ''' </summary>
    Private arrGrid As New Rome.Service.OPUSXarrayDB


    ''' <summary>
    ''' Upper bound of the loop in GetAuditData that turns off column resizing. With the value 10,
    ''' the loop covers colSessionID through colText.
    ''' </summary>
    Const maxCol As Short = 10

    ''' <summary>
    ''' Width passed to AppendColumn for every column except time stamp and patient.
    ''' </summary>
    Const MINCOLWIDTH As Short = 50

    ''' <summary>
    ''' Set at the end of Load and cleared for a moment in cmdClearEvents_Click. This keeps the
    ''' SelectedIndexChanged events raised while the event combo is filled or rebuilt from moving
    ''' entries into lstAuditEvents.
    ''' </summary>
    Private _loaded As Boolean
    ''' <summary>
    ''' these events are only valid in Iceland
    ''' </summary>
    ''' <remarks></remarks>
    Private _includedOnlyIceland As New List(Of AuditEvent) From {AuditEvent.VisitCancelled, AuditEvent.VisitScheduled, AuditEvent.VisitNoCall}

    ''' <summary>
    ''' these events are valid in Norway as well as Sweden
    ''' </summary>
    ''' <remarks></remarks>
    Private _includedOnlyNorway As New List(Of AuditEvent) From {AuditEvent.LegemidlerUttaksOnsketidspunktEndret, AuditEvent.LegemidlerDosertidspunktEndret, AuditEvent.LegemidlerBrukerAktiv, AuditEvent.LegemidlerBrukerBytaktiv, _
                     AuditEvent.LegemidlerMedanesAktiv, AuditEvent.LegemidlerMedanesBytaktiv, AuditEvent.LegemidlerLSPAktiv, AuditEvent.LegemidlerLSPBytaktiv, AuditEvent.LegemidlerAnnenAktiv, AuditEvent.LegemidlerAnnenBytaktiv, _
                     AuditEvent.LegemidlerDoseringEndret, AuditEvent.LegemidlerDosepakketypeEndret, AuditEvent.LegemidlerVaresystemEndret, AuditEvent.UpdateJournalNotat, AuditEvent.ReadJournalNotat, AuditEvent.SignJournalNotat, _
                     AuditEvent.OppfÿlgingForslagEndret, AuditEvent.EpikriseForslagEndret, AuditEvent.EpikriseNotatEndret}

    ''' <summary>
    ''' Events offered only in Sweden. Load adds this list to _excludedEvents for every other
    ''' country.
    ''' </summary>
    Private _includedOnlySweden As New List(Of AuditEvent) From {AuditEvent.LòkemedelsforMedicinListaDBLocalDelete}


    ''' <summary>
    ''' List of events that is for excluded underneath defined country
    ''' </summary>
    ''' <remarks></remarks>
    Private _excludedEvents As New List(Of AuditEvent)


    ''' <summary>
    ''' Read once when the form is created, and used by Load to choose which country lists to
    ''' exclude. CanAddConsentInformation reads the country again instead of using this field.
    ''' </summary>
    Private _opusCountry As OpusCountry = Instance.App.Country

#End Region

#Region "Form procedures"

    ''' <summary>
    ''' Remembers the last selected patient index so that lstPatients_SelectedIndexChanged can clear
    ''' the selection. The value -1 means no selection.
    ''' </summary>
    Private selectedPatientLastIndex As Object = -1

    ''' <summary>
    ''' Moves the chosen event from the combo box into lstAuditEvents, keeping its numeric event ID
    ''' as item data, then resets the combo to index 0. Index 0 is the placeholder that
    ''' GetAuditEvents adds first, so picking it does nothing, and so does any change made before
    ''' _loaded is set. Setting SelectedIndex to 0 raises this handler again, which then stops at
    ''' the index check.
    ''' </summary>
    Private Sub cboAuditEvents_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cboAuditEvents.SelectedIndexChanged
        With cboAuditEvents
            If _loaded And .SelectedIndex > 0 Then
                lstAuditEvents.Items.Add(New VB6.ListBoxItem(.Text, VB6.GetItemData(cboAuditEvents, .SelectedIndex)))
                .Items.RemoveAt(.SelectedIndex)
                .SelectedIndex = 0
                cmdClearEvents.Enabled = True
            End If
        End With
    End Sub


    Private Sub cboDato1_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboDato1.ValueChanged
        ' Picking an end date turns on the date range, so GetAuditData uses cboDato1 as the upper
        ' bound.
        chkDateTo.CheckState = CheckState.Checked
    End Sub


    Private Sub cmdAddPatient_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdAddPatient.Click
        Dim strPatient As String

        ' The search window returns the chosen patient ID through the shared GLBLong. Clearing it
        ' before and after the call keeps an ID left by another caller from being taken as a
        ' selection here.
        GLBLong = 0

        OpenSearchWindow(eventSender, Data.Main.ActorType.Patient, False, False, OPUS.Global.SearchType.Normal)

        If GLBLong > 0 Then
            ' Builds the display text from the patient's code, surname and first name. An empty
            ' result adds nothing. The ID stored as item data is what later goes into the
            ' PatientID IN list.
            strPatient = sqlGet("SELECT CAST(Code1 AS nvarchar(8)) + ' ' + Navn + ', ' + Fornavn FROM Pasient WHERE ID = " & GLBLong, True, Nothing)
            If strPatient <> "" Then
                lstPatients.Items.Add(New VB6.ListBoxItem(strPatient, GLBLong))
                cmdClearPatients.Enabled = True
            End If
        End If

        GLBLong = 0

    End Sub


    ''' <summary>
    ''' Resets the event filter by clearing the chosen list and refilling the combo with every
    ''' allowed event. _loaded stays false during the refill so the combo handler does not move
    ''' items while the combo is rebuilt.
    ''' </summary>
    Private Sub cmdClearEvents_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdClearEvents.Click
        _loaded = False
        lstAuditEvents.Items.Clear()
        GetAuditEvents()
        cmdClearEvents.Enabled = False
        _loaded = True
    End Sub


    Private Sub cmdClearPatients_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdClearPatients.Click
        ' With no patient selected, every patient is removed; otherwise only the selected one. The
        ' clear button is disabled once the list is empty.
        If lstPatients.SelectedItems.Count = 0 Then
            lstPatients.Items.Clear()
        Else
            lstPatients.Items.RemoveAt(lstPatients.SelectedIndex)
        End If

        If lstPatients.Items.Count = 0 Then
            cmdClearPatients.Enabled = False
        End If

    End Sub


    Private Sub cmdClose_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Widens several columns for a landscape printout and prints the grid with its caption as the
    ''' title. It then sets those widths back to 50 and turns alternating rows on again. An error
    ''' jumps straight to PROC_ERR, which skips these restore steps.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdPrint.Click

        On Error GoTo PROC_ERR

        TDBGrid.Splits(0).DisplayColumns(1).Width = 150
        TDBGrid.Splits(0).DisplayColumns(2).Width = 60
        TDBGrid.Splits(0).DisplayColumns(6).Width = 60
        TDBGrid.Splits(0).DisplayColumns(9).Width = 70
        TDBGrid.Splits(0).DisplayColumns(10).Width = 450
        TDBGrid.AlternatingRows = False
        Dim rptObj As New rptTrueDBGrid
        rptObj.bOrientationLandscape = True
        rptObj.Grid = TDBGrid
        rptObj.ReportHeader.Visible = False
        rptObj.PageSettings.Margins.Left = 0.8
        rptObj.PageSettings.Margins.Top = 0.7
        rptObj.PageSettings.Margins.Bottom = 0.2
        PrintUI.PrintReport(rptObj, Me.TDBGrid.Text, UI.General.PrintType.Standard)
        TDBGrid.Splits(0).DisplayColumns(1).Width = 50
        TDBGrid.Splits(0).DisplayColumns(2).Width = 50
        TDBGrid.Splits(0).DisplayColumns(6).Width = 50
        TDBGrid.Splits(0).DisplayColumns(9).Width = 50
        TDBGrid.Splits(0).DisplayColumns(10).Width = 50
        TDBGrid.AlternatingRows = True
        Exit Sub

PROC_ERR:
        VisErr("frmQueryAuditDB, imgPrint_Click")
        Err.Clear()
    End Sub


    ''' <summary>
    ''' Runs the audit query with whatever filters are set at the moment.
    ''' </summary>
    Private Sub cmdSelect_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdSelect.Click
        GetAuditData()
    End Sub



    Private Sub frmQueryAuditDB_Resize(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Resize
    End Sub

#End Region


#Region "Private interfaces"

    ''' <summary>
    ''' Builds the WHERE clause from the filters and opens a forward-only, read-only recordset on
    ''' the audit connection. It copies each row into arrGrid, then binds arrGrid to the grid and
    ''' sets captions and widths. Every other filter is ANDed onto the date range.
    ''' </summary>
    Private Sub GetAuditData()

        Dim HasCode As Boolean
        Dim rs As Recordset
        Dim datFra As String
        Dim datTil As String
        Dim prioritet As String
        Dim strTable As String
        Dim strRecord As String
        Dim strCode As String
        Dim numEvent As Integer
        Dim intRow As Integer
        Dim strLogin As String = ""
        Dim strWorker As String = ""
        Dim strPatientID As String = ""
        Dim strEventID As String = ""
        Dim strSql As String = ""
        Dim strWhere As String = ""
        Dim obj As Object          'User Group GUID

        On Error GoTo PROC_ERR

        rs = New Recordset


        ' With the range box checked, the lower bound is cboDato0, or 1/1/1900 if the start-date
        ' box is unchecked, and the upper bound is the day after cboDato1 so that the whole end
        ' date is covered. Without the range box a single day is searched: a start of the 5th
        ' gives BETWEEN the 5th AND the 6th.
        If chkDateTo.CheckState = CheckState.Checked Then

            If chkDate.CheckState = CheckState.Checked Then
                datFra = sqlDato(cboDato0.Value, False, "")
            Else
                datFra = sqlDato(CDate("1/1/1900"), False, "")
            End If

            datTil = sqlDato(DateAdd(DateInterval.Day, 1, cboDato1.Value), False, "")
            ' This grid caption is also the print title used in cmdPrint_Click.
            TDBGrid.Text = LoadResString(7961) & " " & LoadResString(7963) & " " & Me.cboDato0.Text & " " & LoadResString(7962) & " " & Me.cboDato1.Text & " - " & objWkr.Name
        Else
            If chkDate.CheckState = CheckState.Checked Then
                datFra = sqlDato(cboDato0.Value, False, "")
                datTil = sqlDato(DateAdd(DateInterval.Day, 1, cboDato0.Value), False, "")
            Else
                ' With neither box checked, only 1/1/1900 up to the following day is searched.
                datFra = sqlDato(CDate("1/1/1900"), False, "")
                datTil = sqlDato(DateAdd(DateInterval.Day, 1, CDate("1/1/1900")), False, "")
            End If
            TDBGrid.Text = LoadResString(7961) & " " & LoadResString(7963) & " " & Me.cboDato0.Text & " - " & objWkr.Name
        End If

        strWhere = "WHERE (dbo.Audit.TimeStamp BETWEEN " & datFra & " AND " & datTil & ") "

        strLogin = Me.cboLogin.SelectedValue

        ' The extra row that GetLogins adds has UserID 0, so a value of 0 means no login filter.
        If CDbl(strLogin) <> 0 Then
            strWhere = strWhere & " AND (dbo.Audit.LoginID = " & strLogin & ") "
        End If

        'Velg helsepersonell
        If cboWorker.SelectedIndex >= 0 Then

            strWorker = cboWorker.SelectedValue

            ' When SelectedValue yields nothing, GetWorkerID reads the ID from the selected item
            ' itself. Only a numeric value other than "0" adds the WorkerID condition.
            If strWorker = Nothing Then
                strWorker = Me.GetWorkerID()
            End If

            If strWorker <> "0" And strWorker <> Nothing And IsNumeric(strWorker) Then
                strWhere = strWhere & " AND dbo.Audit.WorkerID <> 0 AND (dbo.Audit.WorkerID = " & strWorker & ") "
            End If
        End If

        If lstPatients.Items.Count > 0 Then
            ' Joins the item-data IDs with commas. For example, patients 12 and 40 give "PatientID
            ' IN (12, 40)".
            For objInt As Short = 0 To lstPatients.Items.Count - 1
                strPatientID = strPatientID & IIf(objInt = 0, "", ", ") & VB6.GetItemData(lstPatients, objInt)
            Next
            strWhere = strWhere & " AND (dbo.Audit.PatientID IN (" & strPatientID & ")) "
        End If

        If lstAuditEvents.Items.Count > 0 Then
            ' Uses the same comma-joining as the patient list, here with event IDs taken from the
            ' moved combo entries.
            For objInt As Short = 0 To lstAuditEvents.Items.Count - 1
                strEventID = strEventID & IIf(objInt = 0, "", ", ") & VB6.GetItemData(lstAuditEvents, objInt)
            Next
            strWhere = strWhere & " AND (dbo.Audit.EventID IN (" & strEventID & ")) "
        End If

        ' The placeholder row from GetUserGroups holds Guid.Empty, which means no group filter.
        ' Any single quotes in the value are doubled before it is placed between quotes in the
        ' SQL. The filter works through the UG join on the login's group links.
        obj = cboUserGroup.SelectedValue
        If Not obj.Equals(Guid.Empty) AndAlso Not obj.Equals(Guid.Empty) Then
            strWhere &= " AND (UG.UserGroup_GUID = '" & Replace(obj.ToString, "'", "''") & "') "
        End If

        ' The UG join can return the same audit row once for each group a login belongs to, and
        ' DISTINCT merges those identical rows. Worker numbers are left-padded with zeros to four
        ' digits. A missing login or customer number becomes '-', and a missing worker becomes
        ' '0'. Rows are ordered by session and then by time stamp.
        strSql = " Select DISTINCT                                                                                                                                                                                       TOP (100) PERCENT dbo.Audit.SessionID AS 'ID', dbo.Audit.TimeStamp, dbo.Audit.SeverityID AS 'Severity', ISNULL(dbo.[User].FullName, '-') AS 'Login',                            ISNULL(REPLICATE('0', 4 - LEN(dbo.EmployeeActor.EmployeeNo)) + CAST(dbo.EmployeeActor.EmployeeNo AS varchar), '0') AS 'Worker',                                                 ISNULL(CAST(CustomerActor.CustomerNo AS VARCHAR(20)), '-') AS CustomerNo, MainActor.FirstName, MainActor.LastName, MainActor.AddressProtection, dbo.Audit.TableID AS 'Table',                       dbo.Audit.RecordID AS 'Record', dbo.Audit.CodeID AS 'Code', dbo.Audit.EventID AS 'Event',   dbo.Audit.Comment AS 'Text',                                                        ConsentURL, RecordStartDate, RecordEndDate, bm.CompanyName FROM         dbo.Audit LEFT OUTER JOIN                                                                                                                                                                dbo.EmployeeActor ON dbo.Audit.WorkerID = dbo.EmployeeActor.EmployeeLicenseID LEFT OUTER JOIN                                                                                   dbo.[User] ON dbo.Audit.LoginID = dbo.[User].UserID LEFT OUTER JOIN                                                                                                             dbo.MainActor ON dbo.Audit.PatientID = dbo.MainActor.ActorID LEFT OUTER JOIN                                                                                                    dbo.CustomerActor ON dbo.Audit.PatientID = dbo.CustomerActor.ActorID LEFT OUTER JOIN                                                                                            dbo.BusinessActor ba ON ba.BusinessLicenseId = dbo.Audit.CompanyID LEFT OUTER JOIN                                                                               dbo.MainActor bm ON ba.ActorId = bm.ActorId LEFT OUTER JOIN                                                                               dbo.lnkUserUserGroup AS UG ON UG.User_ID = dbo.[User].UserID                                                                                             " & strWhere & " ORDER BY 'ID', dbo.Audit.TimeStamp "

        rs.Open(strSql, Audit.CnnAuditDB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        ' intRow is the zero-based row in arrGrid. It is increased just before each AppendRows
        ' call, so the first record goes to row 0.
        intRow = -1
        ' Rebuilds the columns so that arrGrid starts empty for this query.
        IniTruDBGrid()

        While Not rs.EOF

            ' Severities 0 and 1 both show as Low. A value outside 0 to 3 keeps the text from the
            ' previous row, or leaves it unset for the first row.
            Select Case rs.Fields("Severity").Value
                Case 0, 1              'Lav
                    prioritet = "Low"
                Case 2        'Medium
                    prioritet = "Medium"
                Case 3
                    prioritet = "High"

            End Select

            ' Worker arrives as a zero-padded string, and comparing it with 0 converts it to a
            ' number. That way both "0000" and "0" show as '-'.
            If rs.Fields("Worker").Value = 0 Then
                strWorker = "-"
            Else
                strWorker = rs.Fields("Worker").Value
            End If

            ' Maps TableID to a fixed label. A value not listed here keeps the previous row's
            ' label.
            Select Case rs.Fields("Table").Value
                Case 0
                    strTable = "-"
                Case 1
                    strTable = "Pasient"
                Case 2
                    strTable = "Helse"
                Case 3
                    strTable = "Journal"
                Case 4
                    strTable = "SMS"
                Case 5
                    strTable = "Email"
                Case 6
                    strTable = "Chat"
                Case 7
                    strTable = "Signature"
                Case 8
                    strTable = "Announcement"
                Case 9
                    strTable = "Appointment"
            End Select

            If rs.Fields("Record").Value = 0 Then
                strRecord = "-"
            Else
                strRecord = rs.Fields("Record").Value
            End If
            ' HasCode becomes true at the first row with a nonzero code and then stays true. It
            ' later decides whether the Code column is visible.
            If rs.Fields("Code").Value = 0 Then
                strCode = "-"
            Else
                strCode = rs.Fields("Code").Value
                HasCode = True
            End If

            intRow = intRow + 1
            arrGrid.AppendRows()
            arrGrid(intRow, opCols.colSessionID) = CStr(rs.Fields("ID").Value)
            arrGrid(intRow, opCols.colTimeStamp) = CStr(rs.Fields("TimeStamp").Value)
            arrGrid(intRow, opCols.colSeverity) = prioritet
            arrGrid(intRow, opCols.colLogin) = CStr(rs.Fields("Login").Value)
            arrGrid(intRow, opCols.colWorker) = strWorker
            ' Joins the customer number with a name built by the address-protection helper from
            ' the protection flag. Trim removes the leftover space when the name part is empty.
            arrGrid(intRow, opCols.colPatient) = Trim(CStr(rs.Fields("CustomerNo").Value) & " " & Helpers.AddressProtection.GetPatientName(IkkeNull(rs.Fields("FirstName").Value), IkkeNull(rs.Fields("LastName").Value), IkkeNullTall(rs.Fields("AddressProtection").Value)))
            arrGrid(intRow, opCols.colTable) = strTable
            arrGrid(intRow, opCols.colRecord) = strRecord
            arrGrid(intRow, opCols.colCode) = strCode

            numEvent = rs.Fields("Event").Value
            arrGrid(intRow, opCols.colEvent) = numEvent.ToString()
            ' Appointment and agreement events show the stored comment unchanged. Medicine events
            ' show the translated event name followed by the comment. All other events show only
            ' the translated name, or the comment when no translation exists.
            Select Case numEvent
                Case AuditEvent.AppointmentScheduled, AuditEvent.AppointmentCancelled, AuditEvent.AppointmentNoCall, AuditEvent.AgreementScheduled, AuditEvent.AgreementCancelled, AuditEvent.AgreementNoCall 'flag som viser brukt tekst fra BusinessActor
                    arrGrid(intRow, opCols.colText) = CStr(rs.Fields("Text").Value)
                Case AuditEvent.AddedMedisine, AuditEvent.ChangedMedisine, AuditEvent.AddedMedisineFromMPF 'legg til eksisterende tekst
                    arrGrid(intRow, opCols.colText) = TranslateAuditEvent(numEvent, rs) & ". " & CStr(rs.Fields("Text").Value)
                Case Else
                    arrGrid(intRow, opCols.colText) = TranslateAuditEvent(numEvent, rs)
            End Select


            ' Consent values are written only for Norway, to match the extra columns that
            ' IniTruDBGrid creates there. In other countries these column indexes do not exist in
            ' arrGrid.
            If Me.CanAddConsentInformation() Then

                Dim consentStatus As String = ""
                If Not IsDBNull(rs.Fields("ConsentURL").Value) Then
                    consentStatus = rs.Fields("ConsentURL").Value.ToString()
                End If
                arrGrid(intRow, opCols.colConsentStatus) = consentStatus

                Dim journalDateInterval As String = ""
                ' The journal interval is shown only when both dates are present, each in the
                ' current culture's short date format.
                If Not IsDBNull(rs.Fields("RecordStartDate").Value) AndAlso _
                    Not IsDBNull(rs.Fields("RecordEndDate").Value) Then

                    Dim dateFrom As Date = CDate(rs.Fields("RecordStartDate").Value)
                    Dim dateTo As Date = CDate(rs.Fields("RecordEndDate").Value)

                    journalDateInterval = String.Concat(dateFrom.ToString("d"), " - ", dateTo.ToString("d"))

                End If
                arrGrid(intRow, opCols.colJournalDateInterval) = journalDateInterval
                arrGrid(intRow, opCols.colBusiness) = IkkeNull(rs.Fields("CompanyName").Value)
            End If

            rs.MoveNext()

        End While

        ' The recordset is closed only on the normal path; the error handler below closes it if an
        ' error left it open.
        rs.Close()

        rs = Nothing

        ' Show the audit entries.
        With TDBGrid
            ' Binds a DataTable built from arrGrid and refreshes the grid so the new rows appear.
            .DataSource = arrGrid.DataTable()
            .Rebind(0)
            .AllowColSelect = False
            .AllowUpdate = False
            .ExtendRightColumn = True
            .AlternatingRows = True

            With .Splits(0)
                ' Turns off resizing for columns 0 through maxCol. Event and Text are turned back
                ' on below, so those two are the only columns the user can resize.
                For intCol As Short = opCols.colSessionID To maxCol
                    .DisplayColumns(intCol).AllowSizing = False
                Next

                .DisplayColumns(opCols.colSessionID).DataColumn.Caption = LoadResString(7971)
                .DisplayColumns(opCols.colSessionID).Width = 60

                .DisplayColumns(opCols.colTimeStamp).DataColumn.Caption = LoadResString(7972)
                .DisplayColumns(opCols.colTimeStamp).Width = 110

                .DisplayColumns(opCols.colSeverity).DataColumn.Caption = LoadResString(7973)
                .DisplayColumns(opCols.colSeverity).Width = 50

                .DisplayColumns(opCols.colLogin).DataColumn.Caption = LoadResString(7974)
                .DisplayColumns(opCols.colLogin).Width = 50

                .DisplayColumns(opCols.colWorker).DataColumn.Caption = LoadResString(7975)
                .DisplayColumns(opCols.colWorker).Width = 50

                .DisplayColumns(opCols.colPatient).DataColumn.Caption = LoadResString(7976)
                .DisplayColumns(opCols.colPatient).Width = 250

                .DisplayColumns(opCols.colTable).DataColumn.Caption = LoadResString(7977)
                .DisplayColumns(opCols.colTable).Width = 55

                .DisplayColumns(opCols.colRecord).DataColumn.Caption = LoadResString(7978)
                .DisplayColumns(opCols.colRecord).Width = 80

                ' The Code column is shown only if at least one returned row had a code.
                .DisplayColumns(opCols.colCode).Visible = HasCode
                .DisplayColumns(opCols.colCode).DataColumn.Caption = LoadResString(7979)
                .DisplayColumns(opCols.colCode).Width = 50

                .DisplayColumns(opCols.colEvent).DataColumn.Caption = LoadResString(7980)
                .DisplayColumns(opCols.colEvent).Width = 60
                .DisplayColumns(opCols.colEvent).AllowSizing = True

                .DisplayColumns(opCols.colText).DataColumn.Caption = LoadResString(7981)
                .DisplayColumns(opCols.colText).Width = 200
                .DisplayColumns(opCols.colText).AllowSizing = True
                .DisplayColumns(opCols.colText).AutoSize()

                'Consent information
                If Me.CanAddConsentInformation() Then
                    .DisplayColumns(opCols.colConsentStatus).DataColumn.Caption = ProjectResources.frmQueryAuditDB_ConsentStatus
                    .DisplayColumns(opCols.colConsentStatus).Width = 250
                    ' FetchStyle makes the grid raise FetchCellStyle for this column, which is how
                    ' consent cells get their link appearance.
                    .DisplayColumns(opCols.colConsentStatus).FetchStyle = True
                    .DisplayColumns(opCols.colJournalDateInterval).DataColumn.Caption = ProjectResources.frmQueryAuditDB_JournalDateInterval
                    .DisplayColumns(opCols.colJournalDateInterval).Width = 150
                    .DisplayColumns(opCols.colBusiness).DataColumn.Caption = ProjectResources.frmQueryAuditDB_BusinessName
                    .DisplayColumns(opCols.colBusiness).Width = 150
                End If
            End With
        End With

        Exit Sub

' Shows the error and closes the recordset if it is still open, so a failure inside the row loop
' does not leave it open.
PROC_ERR:
        VisErr("frmQueryAuditDB, GetAuditData")
        Err.Clear()
        If rs IsNot Nothing AndAlso rs.State = ObjectStateEnum.adStateOpen Then rs.Close()
        rs = Nothing

    End Sub

    ''' <summary>
    ''' Looks up a resource named "AuditEvent_" plus the enum member name, and falls back to the
    ''' row's Text field when that gives nothing. An event number with no enum member turns into its
    ''' digits in the key. Any exception returns the fixed text "ERROR".
    ''' </summary>
    Private Function TranslateAuditEvent(ByVal eventNumber As Integer, ByVal rs As Recordset) As String
        Try
            TranslateAuditEvent = LoadResString("AuditEvent_" + CType(eventNumber, Main.AuditEvent).ToString)
            If TranslateAuditEvent = Nothing Then TranslateAuditEvent = rs.Fields("Text").Value
        Catch ex As Exception
            TranslateAuditEvent = "ERROR"
        End Try
    End Function

    ''' <summary>
    ''' Reads the worker ID according to the selected item's runtime type: item data for a
    ''' ListBoxItem, or the EmployeeLicenseID column for a DataRowView. Any other type, a missing
    ''' selection or an exception returns Nothing, so GetAuditData adds no worker filter.
    ''' </summary>
    Private Function GetWorkerID() As String

        GetWorkerID = Nothing

        Try
            Select Case cboWorker.SelectedItem.[GetType]().FullName
                Case "Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem"
                    GetWorkerID = TryCast(cboWorker.SelectedItem, VB6.ListBoxItem).ItemData.ToString()
                Case "System.Data.DataRowView"
                    Dim drv As Object = TryCast(cboWorker.SelectedItem, DataRowView)
                    If drv IsNot Nothing Then GetWorkerID = CStr(drv.Item("EmployeeLicenseID"))
            End Select

        Catch ex As Exception
            GetWorkerID = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Replaces arrGrid with an empty buffer and appends columns in opCols order, adding the three
    ''' consent columns only for Norway. It must run before GetAuditData appends rows, because the
    ''' row writes address columns by these indexes.
    ''' </summary>
    Private Sub IniTruDBGrid()

        On Error GoTo PROC_ERR

        arrGrid = Nothing
        arrGrid = New Rome.Service.OPUSXarrayDB

        arrGrid.AppendColumn(LoadResString(7971), Type.GetType("System.String"), MINCOLWIDTH, opCols.colSessionID)
        arrGrid.AppendColumn(LoadResString(7972), Type.GetType("System.String"), 150, opCols.colTimeStamp)
        arrGrid.AppendColumn(LoadResString(7973), Type.GetType("System.String"), MINCOLWIDTH, opCols.colSeverity)
        arrGrid.AppendColumn(LoadResString(7974), Type.GetType("System.String"), MINCOLWIDTH, opCols.colLogin)
        arrGrid.AppendColumn(LoadResString(7975), Type.GetType("System.String"), MINCOLWIDTH, opCols.colWorker)
        arrGrid.AppendColumn(LoadResString(7976), Type.GetType("System.String"), 190, opCols.colPatient)
        arrGrid.AppendColumn(LoadResString(7977), Type.GetType("System.String"), MINCOLWIDTH, opCols.colTable)
        arrGrid.AppendColumn(LoadResString(7978), Type.GetType("System.String"), MINCOLWIDTH, opCols.colRecord)
        arrGrid.AppendColumn(LoadResString(7979), Type.GetType("System.String"), MINCOLWIDTH, opCols.colCode)
        arrGrid.AppendColumn(LoadResString(7980), Type.GetType("System.String"), MINCOLWIDTH, opCols.colEvent)
        arrGrid.AppendColumn(LoadResString(7981), Type.GetType("System.String"), MINCOLWIDTH, opCols.colText)

        'Consent information
        If Me.CanAddConsentInformation() Then
            arrGrid.AppendColumn(ProjectResources.frmQueryAuditDB_ConsentStatus, Type.GetType("System.String"), MINCOLWIDTH, opCols.colConsentStatus)
            arrGrid.AppendColumn(ProjectResources.frmQueryAuditDB_JournalDateInterval, Type.GetType("System.String"), MINCOLWIDTH, opCols.colJournalDateInterval)
            arrGrid.AppendColumn(ProjectResources.frmQueryAuditDB_BusinessName, Type.GetType("System.String"), MINCOLWIDTH, opCols.colBusiness)
        End If


        Exit Sub

PROC_ERR:

        VisErr("frmQueryAuditDB, IniTruDBGrid")
        Err.Clear()

    End Sub


    ''' <summary>
    ''' Fills the worker combo, whose items GetAuditData and GetWorkerID later read.
    ''' </summary>
    Private Sub GetWorkers()
        FillCboProvider(Me.cboWorker, 0, 0, False, True, True, 0)
        SetCboProvider(cboWorker)
    End Sub

    ''' <summary>
    ''' Rebuilds the event combo. A placeholder with item data 0 goes at index 0, followed by every
    ''' AuditEvent value not in _excludedEvents, shown as number and text. Two events use fixed
    ''' text, and all others use the resource named after the enum member.
    ''' </summary>
    Private Sub GetAuditEvents()

        cboAuditEvents.Items.Clear()

        cboAuditEvents.Items.Add(New VB6.ListBoxItem(LoadResString(7968), 0))

        For Each obj In [Enum].GetValues(GetType(AuditEvent))

            ' Relies on Load having filled _excludedEvents first. On the first call, an empty list
            ' would offer every event.
            If Not _excludedEvents.Contains(obj) Then

                Select Case obj
                    Case AuditEvent.TreatmentTimeSyncDeactivated    'DB56 Kraft fri
                        Dim strDB56 As String = "Deaktivering av synkronisering mellom behandlingstidspunkt og timeavtale"
                        cboAuditEvents.Items.Add(New VB6.ListBoxItem(obj & " " & strDB56, CInt(obj)))
                    Case AuditEvent.TreatmentTimeSyncActivated
                        Dim strCMA13 As String = "Aktivering av synkronisering mellom behandlingstidspunkt og timeavtale"
                        cboAuditEvents.Items.Add(New VB6.ListBoxItem(obj & " " & strCMA13, CInt(obj)))
                    Case Else

                        Dim txtAudit As String = LoadResString("AuditEvent_" + CType(obj, Main.AuditEvent).ToString)
                        cboAuditEvents.Items.Add(New VB6.ListBoxItem(obj & " " & txtAudit, CInt(obj)))
                End Select
            End If

        Next

        ' Setting index 0 raises cboAuditEvents_SelectedIndexChanged, which ignores index 0.
        cboAuditEvents.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Find User groups belongin to the customer, but first add empty row to enable the user
    ''' not to select any user.
    ''' </summary>
    Private Sub GetUserGroups()

        'Clear combobox 
        cboUserGroup.Items.Clear()

        Dim dsUserGroup As New DataSet
        dsUserGroup = Instance.MainWebService.GetUserGroupList()


        Dim dv As DataView = dsUserGroup.Tables("UserGroup").DefaultView

        ' The placeholder row is added through the bound DataView, so it appears as an extra combo
        ' entry. Selecting it by its Guid.Empty value makes "no group" the default, which
        ' GetAuditData ignores.
        cboUserGroup.DataSource = dv

        'Add empty rows because in this search you can enter search criteria.
        'If you select more couteria the search is an and-search
        Dim drv As DataRowView = dv.AddNew
        drv.BeginEdit()
        drv("UserGroupName") = LoadResString(8705)
        drv("UserGroupGUID") = Guid.Empty.ToString
        drv.EndEdit()

        ' The display member is taken from the column's caption, which matches the column name
        ' unless the caption was changed.
        cboUserGroup.DisplayMember = dsUserGroup.Tables("UserGroup").Columns("UserGroupName").Caption
        cboUserGroup.ValueMember = "UserGroupGUID"
        cboUserGroup.SelectedValue = Guid.Empty.ToString

    End Sub

    ''' <summary>
    ''' Sets the form and control captions from resources. Load calls it once.
    ''' </summary>
    Private Sub Translate()

        Me.Text = LoadResString(7961)
        Me.cmdSelect.Text = LoadResString(22)
        Me.cmdClose.Text = LoadResString(4)
        Me.chkDateTo.Text = LoadResString(7962)
        Me.chkDate.Text = LoadResString(7963)
        Me.lblLogin.Text = LoadResString(7964)
        Me.lblWorker.Text = LoadResString(7965)
        Me.lblPatients.Text = LoadResString(7966)
        Me.lblEvents.Text = LoadResString(7967)
        Me.cmdAddPatient.Text = LoadResString(7968)
        Me.cmdClearPatients.Text = LoadResString(7969)
        Me.cmdClearEvents.Text = LoadResString(7969)
        Me.lblUserGroup.Text = UI.Main.Properties.Resources.ResText_UserGroup


    End Sub


    Private Sub lstPatients_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstPatients.SelectedIndexChanged

        ' When the new index equals the remembered one, the selection is cleared and the memory
        ' reset to -1; otherwise the new index is remembered. Setting SelectedIndex to -1 raises
        ' this handler again before the reset line runs.
        If lstPatients.SelectedIndex = selectedPatientLastIndex Then
            lstPatients.SelectedIndex = -1
            selectedPatientLastIndex = -1
        Else
            selectedPatientLastIndex = lstPatients.SelectedIndex
        End If


    End Sub

    ''' <summary>
    ''' True only for Norway. The result controls whether the consent columns are created, filled
    ''' and captioned.
    ''' </summary>
    Private Function CanAddConsentInformation() As Boolean
        Return Instance.App.Country = OpusCountry.Norway
    End Function

    Private Sub C1TrueDBGrid1_FetchCellStyle(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FetchCellStyleEventArgs) Handles TDBGrid.FetchCellStyle
        ' Gives data-row consent cells blue, underlined text so they look like links. Rows below 0
        ' are left alone.
        If e.Col = CInt(opCols.colConsentStatus) AndAlso e.Row > -1 Then

            'Font to blue
            e.CellStyle.ForeColor = Drawing.Color.Blue


            'Underline
            e.CellStyle.Font = New Drawing.Font(e.CellStyle.Font, FontStyle.Underline)

        End If

    End Sub

    Private Sub C1TrueDBGrid1_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TDBGrid.MouseUp
        Dim row As Integer
        Dim col As Integer
        ' Finds the cell under the mouse. A click on a consent cell whose text is longer than 7
        ' characters opens that text through HyperJump, so empty or short values do nothing.
        If TDBGrid.CellContaining(e.X, e.Y, row, col) Then

            If col = CInt(opCols.colConsentStatus) AndAlso row > -1 Then

                Dim consentId As String = TDBGrid.Columns(col).CellText(row)
                If Len(consentId) > 7 Then WINApi.HyperJump(consentId)
            End If
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Fills the login combo from the user list sorted by full name and adds a row with UserID 0,
    ''' which GetAuditData treats as all logins. The current user is preselected. Without the audit
    ''' log permission the combo is disabled, so the preselected login stays as the filter.
    ''' </summary>
    Private Sub GetLogins()
        Dim dvUser As DataView
        Dim drwUser As DataRowView

        dvUser = Instance.MainWebService.GetUserList(True).Tables("User").DefaultView()
        dvUser.Sort = "FullName ASC"
        drwUser = dvUser.AddNew()
        drwUser.BeginEdit()
        drwUser("FullName") = LoadResString(8705)
        drwUser("UserName") = LoadResString(8705)
        drwUser("UserID") = 0
        drwUser.EndEdit()

        cboLogin.Items.Clear()
        cboLogin.Text = ""
        cboLogin.DataSource = dvUser

        ' Display the user's name in the combobox and store the user's ID.
        cboLogin.DisplayMember = "FullName"
        cboLogin.ValueMember = "UserID"

        If cboLogin.Items.Count > 0 Then
            cboLogin.SelectedValue = Instance.ActiveUser.UserID 'Select current as default
        End If

        'PERMISSION 101  Kvalitetssikring
        If Not Instance.Permission.HasAccess(Entity.Quality, OPUS.Main.Permission.AuditLog) Then
            cboLogin.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Builds _excludedEvents from the two lists that do not belong to the current country; any
    ''' country other than Iceland or Sweden is handled as Norway. Only then does it fill the
    ''' pickers, since GetAuditEvents depends on that list. If the audit connection is still in its
    ''' Init state, a warning is shown and select and print are disabled; otherwise Audit.Init is
    ''' called with AdoCon.
    ''' </summary>
    Private Sub frmQueryAuditDB_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load

        On Error GoTo PROC_ERR

        If _opusCountry = OpusCountry.Iceland Then
            _excludedEvents.AddRange(_includedOnlySweden)
            _excludedEvents.AddRange(_includedOnlyNorway)
        ElseIf _opusCountry = OpusCountry.Sweden Then
            _excludedEvents.AddRange(_includedOnlyIceland)
            _excludedEvents.AddRange(_includedOnlyNorway)
        Else
            _excludedEvents.AddRange(_includedOnlyIceland)
            _excludedEvents.AddRange(_includedOnlySweden)
        End If

        Translate()
        FormatMSDate(cboDato0)
        FormatMSDate(cboDato1)
        Call IniTruDBGrid()
        GetLogins()
        GetWorkers()
        GetAuditEvents()
        GetUserGroups()
        If Audit.State = Data.Main.ConnectionState.Init Then
            ShowWarning(Me, LoadResString(7945))
            Me.cmdSelect.Enabled = False
            Me.cmdPrint.Enabled = False
        Else
            Audit.Init(AdoCon)
        End If

        ' Set last so that filling the event combo during load cannot move items into the list.
        ' After an error the jump to PROC_ERR skips this line, so it stays false.
        _loaded = True


        Exit Sub

PROC_ERR:

        VisErr("frmQueryAuditDB, Load")
        Err.Clear()

    End Sub
End Class
