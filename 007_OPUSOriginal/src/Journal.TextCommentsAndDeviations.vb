' Adds journal text-comment, deviation, treatment-request, printing, audit and external-service
' actions to the Journal form, most of them started from menu handlers. Most actions take the ID
' of the journal record that objJr.rs is positioned on. They then either post an event-args object
' to MessageBroker on the General queue for another view to handle, or write Journal rows directly
' through SQL or ADODB recordsets on AdoCon. After each deviation insert or update,
' VelgFraBase(True, False) is called. Several methods catch errors and show them through
' ErrMod.VisErr, UserMessage or HandleError; the others let exceptions reach their caller.
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Coordinators
Imports OPUS.BusinessLogic.Controllers
Imports OPUS.BusinessLogic.DA
Imports OPUS.BusinessLogic.Entities
Imports OPUS.BusinessLogic.Enums
Imports OPUS.BusinessLogic.EventArg.OpenView
Imports OPUS.Global
Imports OPUS.UI.General
Imports System.Data.SqlClient
Imports OPUS.Util
Imports System.Windows.Forms
Imports ADODB

Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase




    Private Sub _cmdQulan_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdQulan.MouseUp
        ' The menu opens at the current mouse position converted to this form's client
        ' coordinates, so it appears where the button was released.
        mnuEQulan.Show(Me, Me.PointToClient(New Point(MousePosition.X, MousePosition.Y)))
    End Sub




    Private Sub CreateJournalTextRow(sender As Object, e As EventArgs)
        Try
            Dim m As MenuItem = CType(sender, MenuItem)
            ' The new text comment is tied to whichever journal record objJr.rs is currently
            ' positioned on, not to the menu item clicked.
            Dim rID = CInt(objJr.rs.Fields("ID").Value)

            Dim ev As New OpenAddJournalTextCommentEventArgs
            ev.Record_ID = rID

            ' The add-comment view is opened by whichever handler listens for this event type on
            ' the General queue; this form does not create it directly.
            MessageBroker.Instance.PostMessage(Me, ev, MessageQueues.General)
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "CreateJournalTextRow")
        End Try
    End Sub

    Private Sub DeleteJournalTextComments()
        ' Removes only the child rows of the current record, meaning rows whose SubID equals its
        ' ID and whose Kode is 21003; other child rows stay.
        Dim sqlStmt As String = "DELETE FROM Journal WHERE SubID IN (" & objJr.rs.Fields("ID").Value & ") AND Kode = 21003;"
        Dim lngUpdated As Integer = 0
        sqlExecute(sqlStmt, lngUpdated, True)
    End Sub


    ''' <summary>
    ''' This x-ref between the tables is used in identifying the invoice ID
    ''' </summary>
    Private Function GetInvoiceID() As Integer
        Dim invoiceId As Integer

        ' FaktID on the current journal row is used as the Betaling.ID to look up, and its No
        ' column is returned.
        Dim InvoiceJournalId As String = objJr.rs.Fields("FaktID").Value.ToString

        ' If no Betaling row matches, Rows(0) raises an exception, and this function does not
        ' catch it.
        invoiceId = CInt(IkkeNullTall(OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("select No from Betaling WHERE ID = " & InvoiceJournalId, Nothing, Nothing, Nothing, 30, CommandType.Text).Tables(0).Rows(0)(0)))

        Return invoiceId
    End Function

    Private Function AlreadyApproved(ByVal sSql As String) As Boolean
        ' sSql is placed inside IN (...) unchanged, so it must be a comma-separated ID list or a
        ' subquery returning IDs. The result is True as soon as one of those rows has a non-null
        ' TeacherApprovedDate.
        If OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteScalar("SELECT count(*) " _
                                 & "FROM Journal WHERE ID IN (" & sSql & ")" _
                                 & " AND NOT TeacherApprovedDate IS NULL", Nothing, Nothing) > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub DeleteRollbackTextComments(ByVal id As Integer)
        Dim textCommentsController As New JournalController()
        Dim rolledbackTextcommentsDS As New DataSet
        Dim restoredRolledbackTextcommentsDS As New DataSet
        Dim rolledbackJournalrestoredID As Integer
        Dim invoiceJouralId As Integer
        Dim orgKode As Integer
        Dim orgText As String = ""
        Dim journalOrgId As Integer
        Dim journalRestoredId As Integer

        Try
            ' For each rolled-back text comment of id, the matching restore record is fetched and
            ' only its first row is used.
            rolledbackTextcommentsDS = textCommentsController.GetRolledBackJournalTextCommentByID(id)

            If rolledbackTextcommentsDS.Tables(0).Rows.Count > 0 Then
                For Each row As DataRow In rolledbackTextcommentsDS.Tables(0).Rows
                    restoredRolledbackTextcommentsDS = textCommentsController.GtalsaNixTextRestoredByID(CInt(row("ID")))
                    rolledbackJournalrestoredID = CInt(restoredRolledbackTextcommentsDS.Tables(0).Rows(0)("JrRestoredID"))
                    invoiceJouralId = CInt(row("ID"))
                    orgKode = CInt(restoredRolledbackTextcommentsDS.Tables(0).Rows(0)("OrgKode"))
                    orgText = CStr(restoredRolledbackTextcommentsDS.Tables(0).Rows(0)("OrgText"))
                    journalOrgId = CInt(restoredRolledbackTextcommentsDS.Tables(0).Rows(0)("JrOrg_ID"))
                    journalRestoredId = CInt(restoredRolledbackTextcommentsDS.Tables(0).Rows(0)("JrRestored_ID"))

                    ' The original row gets its OrgKode and OrgText back before the restored copy
                    ' and its JrRestored link row are deleted. No transaction wraps these three
                    ' calls here, so an exception partway through keeps the changes from earlier
                    ' rows.
                    textCommentsController.UpdateJournalRestoredRow(orgKode, orgText, journalOrgId)
                    textCommentsController.DeleteJournalRow(journalRestoredId)
                    textCommentsController.DeleteJrRestoredRow(rolledbackJournalrestoredID)

                Next
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "CreateJournalTextRow")
        End Try

    End Sub




    Private Function HasNoRows() As Boolean
        Try
            Dim arp As OPUS.Data.Main.Customer = OpusGlobal.Instance.ActiveCustomer
            Dim ds As New DataSet
            ' Counts the active customer's Journal rows, leaving out Kode 10100 and 10200. The
            ' form counts as empty when only such rows exist.
            ds = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT COUNT(ID) as CountRows from Journal WHERE NOT Kode IN (10100, 10200) AND PID = " & arp.ActorID, Nothing, Nothing, Nothing, 30, CommandType.Text)
            If IkkeNullTall(ds.Tables(0).Rows(0)("CountRows")) <= 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ' On a query error the method returns False, so callers treat the journal as not
            ' empty.
            HasNoRows = False
            ErrMod.VisErr(Me, ex, "Private funtion HasNoRows()")
        End Try
    End Function

    Private Function ConvertTextCommentToDate(ByVal comment As String) As DateTime
        Try
            Dim result As DateTime

            ' Splitting on "#" with a limit of 3 keeps the text between the first and second "#":
            ' for "Note#when#rest" it parses "when". Text with no "#" gives a one-element array,
            ' so index 1 throws, and the Catch branch returns a year before today.
            If DateTime.TryParse(comment.Split(CType("#", Char()), 3)(1), result) Then
                ConvertTextCommentToDate = result
            Else
                ' An unparsable date falls back to one year before today rather than failing.
                ConvertTextCommentToDate = DateTime.Today.AddYears(-1)
            End If

        Catch ex As Exception
            ConvertTextCommentToDate = DateTime.Today.AddYears(-1)
            ErrMod.VisErr(Me, ex, "ConvertTextCommentToDate, unable to extract date from textfield")
        End Try
    End Function

    Private Sub UntagRollbackedJournalTexts()
        Try
            For Each row As DataGridViewRow In DV.Rows
                ' Tag is compared late-bound with True, so rows whose Tag is Nothing count as
                ' False and are skipped.
                If row.Tag = True Then
                    ' Seek needs index support from the provider. Otherwise the recordset is
                    ' rewound and searched forward for the row's ID.
                    If (objJr.rs.Supports(ADODB.CursorOptionEnum.adSeek)) Then
                        objJr.rs.Seek(row.Cells(SSCol.ID).Value, ADODB.SeekEnum.adSeekFirstEQ)
                    Else
                        objJr.rs.MoveFirst()
                        If Not objJr.rs.EOF Then
                            objJr.rs.Find("ID=" & CType(row.Cells(SSCol.ID).Value, String), 0, ADODB.SearchDirectionEnum.adSearchForward)
                        End If
                    End If

                    ' A tagged row loses its tag when its record has Kode 24100 and OrgKode 21003.
                    ' If Find found no record, the recordset sits at EOF, this field read fails,
                    ' and the Catch ends the loop.
                    If (IkkeNullTall(objJr.rs.Fields("Kode").Value) = 24100 And IkkeNullTall(objJr.rs.Fields("OrgKode").Value) = 21003) Then
                        row.Tag = False
                    End If

                End If
            Next
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "UntagRollbackedJournalTexts()")
        End Try
    End Sub








    Private Function AuditRegisterDialoguePrinted()

        ' Writes a Read audit entry tagged with the active employee, business and customer. The
        ' three Audit methods differ only in the event value and the description text.
        OpusGlobal.Instance.AuditAddRecord(Nothing, New OpusAuditEventArgs(OpusGlobal.Instance.ActiveEmployee.ActorID, OpusGlobal.Instance.ActiveBusiness.ActorID, OpusGlobal.Instance.ActiveCustomer.ActorID, Global.Opus.Main.AuditTable.Nothing, Nothing, Nothing, Global.Opus.Main.AuditType.Read, Global.Opus.Main.AuditEvent.JournalRegisterDialoguePrinted, Global.Opus.Main.AuditSeverity.Nothing, "Register dialogue printed", False))
    End Function

    Private Function AuditRegisterRemittancePrinted()

        OpusGlobal.Instance.AuditAddRecord(Nothing, New OpusAuditEventArgs(OpusGlobal.Instance.ActiveEmployee.ActorID, OpusGlobal.Instance.ActiveBusiness.ActorID, OpusGlobal.Instance.ActiveCustomer.ActorID, Global.Opus.Main.AuditTable.Nothing, Nothing, Nothing, Global.Opus.Main.AuditType.Read, Global.Opus.Main.AuditEvent.Registerskickatremissblankett, Global.Opus.Main.AuditSeverity.Nothing, "Register remittance printed", False))
    End Function

    Private Function AuditRegisterRemittanceResponsePrinted()

        OpusGlobal.Instance.AuditAddRecord(Nothing, New OpusAuditEventArgs(OpusGlobal.Instance.ActiveEmployee.ActorID, OpusGlobal.Instance.ActiveBusiness.ActorID, OpusGlobal.Instance.ActiveCustomer.ActorID, Global.Opus.Main.AuditTable.Nothing, Nothing, Nothing, Global.Opus.Main.AuditType.Read, Global.Opus.Main.AuditEvent.JournalRegisterRemittanceResponsePrinted, Global.Opus.Main.AuditSeverity.Nothing, "Register remittance response printed", False))
    End Function

    Private Sub mnuShowTreatmentRequest_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The current journal record ID is used as the record ID for finding its treatment
        ' request.
        Dim treatmentRequestID As Int32 = CInt(objJr.rs.Fields("ID").Value)
        Dim treatmentRequest As TreatmentRequest = New TreatmentRequestController().GetTreatmentRequestByRecordId(treatmentRequestID)
        Dim eventArg As New OpenTreatmentRequestEventArgs
        ' The existing request is opened read-only, while mnuTreatmentRequest_Click posts Create
        ' mode with no request attached.
        eventArg.Mode = RemittanceFormModesEnum.ViewingOnly
        eventArg.tr = treatmentRequest
        MessageBroker.Instance.PostMessage(Me, eventArg, MessageQueues.General)
    End Sub

    Private Sub mnuTreatmentRequest_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim eventArg2 As New OpenTreatmentRequestEventArgs
        eventArg2.Mode = RemittanceFormModesEnum.Create
        MessageBroker.Instance.PostMessage(Me, eventArg2, MessageQueues.General)
    End Sub

    Private Sub ReverseTextComments(ByVal id As Integer)
        Dim blnResult As Boolean
        Dim lngRef As Long
        Dim textCommentsController As New JournalController()
        Dim selectedRowsDS As New DataSet
        Try
            ' Every row returned by GtalsaNixTextCommentByID(id) is passed by ID to
            ' JOURNAL1.pAterforJournal. The blnResult and lngRef values are not checked
            ' afterwards.
            selectedRowsDS = textCommentsController.GtalsaNixTextCommentByID(id)
            If selectedRowsDS.Tables(0).Rows.Count > 0 Then
                For Each row As DataRow In selectedRowsDS.Tables(0).Rows
                    JOURNAL1.pAterforJournal(CInt(row("ID")), blnResult, lngRef, Nothing, -1)
                Next
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "CreateJournalTextRow")
        End Try

    End Sub

    Private Sub mnuJournalPrintAnonymous_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim rptJournal As New frm_rptJournal
        rptJournal.chkAnonymize_Journal.CheckState = CheckState.Checked
        rptJournal.IsAnonymousInSupportView = True
        ' ShowDialog blocks, so DeselectGridRows runs only after the report dialog has closed.
        rptJournal.ShowDialog()
        DeselectGridRows()
    End Sub

    Public Sub OpenDeviation(ByVal journalId As Integer)
        Dim opendeviationEventArgs As New OpenDeviationEventArgs(journalId)
        MessageBroker.Instance.PostMessage(Me, opendeviationEventArgs, MessageQueues.General)
        ' Saved is read right after posting, so this code relies on the deviation view having been
        ' handled before PostMessage returns. When it is not saved, the journal row stays
        ' unchanged.
        If opendeviationEventArgs.Saved Then
            Dim rsDB As New ADODB.Recordset
            ' Opens the row with a keyset cursor and optimistic locking so that Tekst can be
            ' overwritten in place through Update.
            rsDB.Open("SELECT TOP 1 * FROM Journal WHERE ID = " & journalId, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
            rsDB.Fields("Tekst").Value = "Avvikelse registrerad. " & opendeviationEventArgs.DeviationText
            rsDB.Update()
            rsDB.Close()
            VelgFraBase(True, False)
        End If
    End Sub

    Public Sub NewDeviation()
        ' A journal ID of 0 asks for a new deviation that has no journal row yet.
        Dim opendeviationEventArgs As New OpenDeviationEventArgs(0)
        MessageBroker.Instance.PostMessage(Me, opendeviationEventArgs, MessageQueues.General)
        If opendeviationEventArgs.Saved Then
            Dim deviationController As New BusinessLogic.Controllers.DeviationController

            Dim rsDB As New ADODB.Recordset
            ' The WHERE 0=1 query returns no rows, yet it gives an updatable recordset with the
            ' Journal columns for AddNew.
            rsDB.Open("SELECT TOP 1 * FROM Journal WHERE 0=1", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
            rsDB.AddNew()
            rsDB.Fields("Tekst").Value = "Avvikelse registrerad: " & opendeviationEventArgs.DeviationText
            rsDB.Fields("BID").Value = pubWID
            rsDB.Fields("RID").Value = pubCID
            rsDB.Fields("PID").Value = GLBPID
            rsDB.Fields("Dato").Value = Now
            rsDB.Fields("Kode").Value = CShort(22701)
            rsDB.Fields("Hon").Value = 0
            rsDB.Fields("Status").Value = "U"
            rsDB.Fields("User_ID").Value = OpusGlobal.Instance.ActiveUser.UserID
            rsDB.Fields("Fakturert").Value = 1
            rsDB.Update()
            ' The new ID is read after Update and before Close, because only then does the
            ' recordset hold the generated key. It is then used to link the deviation GUID to this
            ' journal row.
            Dim recid As Integer = IkkeNullTall(rsDB.Fields("ID").Value)
            rsDB.Close()
            deviationController.SetRecordID(opendeviationEventArgs.DeviationGUID, recid)
            VelgFraBase(True, False)
        End If
    End Sub

    Private Sub mnuDeviation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OpenDeviation(IkkeNullTall(objJr.rs.Fields("ID").Value))
    End Sub

    Private Sub mnuNewDeviation_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        NewDeviation()
    End Sub

    ''' <summary>
    ''' Returns "0" when the user has no personal identity number or when Login returns "0", and
    ''' shows a message in both cases. Callers go on only when the result is not "0".
    ''' </summary>
    Private Function eQulanLogin(ByRef eQulanService As OPUS.BusinessLogic.ServiceEQulan.eQulanOpusPortTypeClient) As String
        Dim username As String = OpusGlobal.Instance.ActiveUser.UserName
        Dim personalIdentityNumber As String = OpusGlobal.Instance.ActiveUser.PersonalIdentityNumber
        Dim sessionId As String = "0"

        If personalIdentityNumber <> "" Then
            sessionId = eQulanService.Login(username, personalIdentityNumber)
            If sessionId = "0" Then
                UserMessage.ShowInformation(String.Format(ProjectResources.eQulanErrorLogin, username, personalIdentityNumber))
            End If
        Else
            UserMessage.ShowInformation(ProjectResources.eQulanErrorLogin1)
        End If

        Return sessionId
    End Function

    Private Sub mnuEQulanOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim eQulanService As New BusinessLogic.ServiceEQulan.eQulanOpusPortTypeClient()
            Dim sessionId As Object = eQulanLogin(eQulanService)

            ' Without a session no URL is requested. The minimum browser engine version is checked
            ' only after a URL has been obtained.
            If Not sessionId = "0" Then
                Dim urlResult As BusinessLogic.ServiceEQulan.eQulanOpus_Url = eQulanService.SSOUrl(sessionId)
                If urlResult.success Then
                    If OpusGlobal.Instance.GetInstalledIEVersion.Major < 10 Then
                        UserMessage.ShowError(ProjectResources.Equlan_Error_Must_Install_IE_Browser_V10_Or_Higher)
                        Return
                    End If
                    OpusGlobal.Instance.ManageIEBrowserEmulation()
                    ' ManageIEBrowserEmulation is called just before the 1200 by 800 browser
                    ' window opens.
                    BusinessLogic.Facade.ExternalServices.CreateBrowserWindow(urlResult.url, "eQulan", 1200, 800)

                Else
                    UserMessage.ShowError(urlResult.error_message)
                End If
            End If
        Catch ex As Exception
            UserMessage.ShowError("eQulan error: " & ex.Message)
        End Try
    End Sub

    Private Sub mnuEqulanPatient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            Dim eQulanService As New BusinessLogic.ServiceEQulan.eQulanOpusPortTypeClient()
            Dim sessionId As Object = eQulanLogin(eQulanService)

            If Not sessionId = "0" Then
                ' Uses the same client object that logged in, so the session ID is valid for this
                ' call.
                Dim urlResult As BusinessLogic.ServiceEQulan.eQulanOpus_Url = eQulanService.DeviationUrl(sessionId)
                If urlResult.success Then
                    If OpusGlobal.Instance.GetInstalledIEVersion.Major < 10 Then
                        UserMessage.ShowError(ProjectResources.Equlan_Error_Must_Install_IE_Browser_V10_Or_Higher)
                        Return
                    End If
                    OpusGlobal.Instance.ManageIEBrowserEmulation()
                    BusinessLogic.Facade.ExternalServices.CreateBrowserWindow(urlResult.url, "eQulan", 1200, 800)

                    Dim deviationData As BusinessLogic.ServiceEQulan.eQulanOpus_Deviation
                    ' Deviation data is fetched only after the browser window has been opened.
                    deviationData = eQulanService.DeviationData(sessionId)

                    ' Takes the highest RefTBID across all Journal rows with Kode 22650, with 0
                    ' when there are none. A row is added only for a case number above it: with a
                    ' stored maximum of 41, case 41 adds nothing and case 42 adds a row with
                    ' RefTBID 42. Repeated opens therefore do not duplicate the entry.
                    Dim oldJournalID As Integer = DatabaseFactory.ExecuteScalar("SELECT ISNULL(MAX(RefTBID),0) FROM Journal WHERE Kode = " & 22650, Nothing, Nothing)

                    If deviationData.id > oldJournalID Then

                        Dim rsDB As New ADODB.Recordset
                        rsDB.Open("SELECT TOP 1 * FROM Journal WHERE 0=1", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
                        rsDB.AddNew()
                        rsDB.Fields("Tekst").Value = "Avvikelse registrerad i eQulan. Ärendenummer: " & deviationData.id
                        rsDB.Fields("BID").Value = pubWID
                        rsDB.Fields("RID").Value = pubCID
                        rsDB.Fields("PID").Value = GLBPID
                        rsDB.Fields("Dato").Value = Now
                        rsDB.Fields("Kode").Value = CShort(22650)
                        rsDB.Fields("RefTBID").Value = deviationData.id
                        rsDB.Fields("Hon").Value = 0
                        rsDB.Fields("Status").Value = "U"
                        rsDB.Fields("User_ID").Value = OpusGlobal.Instance.ActiveUser.UserID
                        rsDB.Fields("Fakturert").Value = 1
                        rsDB.Update()
                        rsDB.Close()
                        VelgFraBase(True, False)
                    End If
                Else
                    UserMessage.ShowError(urlResult.error_message)
                End If
            End If
        Catch ex As Exception
            UserMessage.ShowError("eQulan error: " & ex.Message)
        End Try
    End Sub

    Private Sub ShowPrescription(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            Dim ec = New BusinessLogic.Controllers.ExternalUserController()
            ' The encrypted password and the HerId of the organization are gathered before the
            ' event args are built, so a failure in either lookup reaches HandleError and no view
            ' is opened.
            Dim EncryptedPassword As Object = ec.GetEncryptedPassword(OpusGlobal.Instance.ActiveUser.UserID)

            Dim NorwayFMHelper As New OPUS.UI.Main.Helper.EPrescriptionNorwayFMHelper

            Dim FMOrganization As BusinessLogic.Entities.Eprescription.FMOrganization = NorwayFMHelper.GetFMOrganization

            Dim ea As New BusinessLogic.EventArg.OpenView.OpenEprescriptionNorwayEventArgs()
            ea.EprescriptionController = New BusinessLogic.Controllers.EprescriptionController(New Rallavik.ERecept.Adapters.ProxyForskrivningsModulAdapter())
            ea.PatientRow = OpusGlobal.Instance.ActiveCustomer.drActor
            ea.UserName = OpusGlobal.Instance.ActiveUser.UserName
            ea.UserPassword = EncryptedPassword
            ' The prescription view receives the ID of the journal record objJr.rs is positioned
            ' on, together with the active customer's actor row.
            ea.RecordID = CInt(objJr.rs.Fields("ID").Value)
            ea.HerId = FMOrganization.HerId
            BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(Me, ea, BusinessLogic.Coordinators.MessageQueues.General)
        Catch ex As Exception
            HandleError(ex)
        End Try

    End Sub
End Class
