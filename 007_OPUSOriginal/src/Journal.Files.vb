' Adds row copying, file attachment handling, report, recall and e-prescription menus to the
' Journal form, all working on the current record in objJr.rs. FilesColPopup works out permission
' flags for the current row. It loads the GUIDs of the files linked to that row in one SQL
' transaction, then opens a second transaction and gives it to fileController before showing the
' controller's menu. The file event handlers then write link rows and audit entries: FileSaved
' inserts run inside that shared _sqlTransaction, which AllFilesSaved later commits or rolls back,
' so the context must be set before any file is saved. CopyStudentRows works separately through
' ADODB, with one transaction per copied row.
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports C1.Win.C1TrueDBGrid
Imports Infragistics.Win.UltraWinGrid

Imports OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation
Imports OPUS.BusinessLogic.EventArg
Imports OPUS.BusinessLogic.ServiceAlfaErecept
Imports OPUS.BusinessLogic.Controllers
Imports OPUS.BusinessLogic.Coordinators
Imports OPUS.BusinessLogic.EventArg.OpenView
Imports OPUS.BusinessLogic.DA
Imports OPUS.BusinessLogic.Facade
Imports OPUS.[Global]
Imports OPUS.UI.General
Imports OPUS.General.Functions


Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Supplies the file context menu and holds the transaction context used by the file event
    ''' handlers below. It also carries the journal's SBID and date to the file operations.
    ''' </summary>
    Private WithEvents fileController As FileController
    ''' <summary>
    ''' Supplies the context menu for the e-prescription service, built from the parameters passed
    ''' in EPrescriptionColPopup.
    ''' </summary>
    Private WithEvents externalServiceController As ExternalServicesController

    ''' <summary>
    ''' Copies each Journal row whose ID appears in a comma-separated list, for example "12,15".
    ''' Each ID is processed in its own connection and transaction. A failure on the second ID rolls
    ''' back only that copy, while the first stays committed. A non-numeric entry makes CLng throw,
    ''' which goes to HandleError, and the Finally block rolls back the entry being processed.
    ''' </summary>
    Private Sub CopyStudentRows(ByVal rowString As String)
        Dim cnJournalCopy As ADODB.Connection = Nothing
        Try
            Dim strArray() As String
            Dim byRadnrId As Integer
            Dim i As Short
            Dim intID As Integer

            strArray = rowString.Split(","c)

            Dim rsSource As ADODB.Recordset
            Dim rsTarget As ADODB.Recordset
            For Each str As String In strArray
                cnJournalCopy = New ADODB.Connection
                cnJournalCopy.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
                cnJournalCopy.Open()
                cnJournalCopy.BeginTrans()

                rsSource = New ADODB.Recordset
                ' The source is read-only and forward-only because it is read once, field by
                ' field, to fill the new row.
                rsSource.Open("SELECT * FROM Journal WHERE ID = " & CLng(str), cnJournalCopy, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                If Not rsSource.EOF Then
                    'Open copy recordset
                    rsTarget = New ADODB.Recordset
                    ' ID = -1 is used to open an empty, updatable keyset on Journal, so that
                    ' AddNew can append a row with the same column layout as the source.
                    rsTarget.Open("SELECT * FROM Journal WHERE ID = -1", cnJournalCopy, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    'Add a new record
                    rsTarget.AddNew()
                    ' The same index i addresses both recordsets, which works only because both
                    ' are opened with SELECT * on the same table and so share the column order.
                    For i = 0 To rsSource.Fields.Count - 1
                        Select Case UCase(rsSource.Fields(i).Name)
                            'Skip identity field
                            Case "ID"
                                ' The identity column is not written, so the database assigns a
                                ' new ID. The old ID is kept so that the related MessageCentral
                                ' and file link rows can be moved to the copy afterwards.
                                byRadnrId = rsSource.Fields(i).Value
                                'Set user id
                            Case "USER_ID"
                                rsTarget.Fields(i).Value = OpusGlobal.Instance.ActiveUser.UserID.ToString
                                'Set date
                            Case "DATO"
                                rsTarget.Fields(i).Value = Now
                            Case "BEHDATO"
                                rsTarget.Fields(i).Value = rsSource.Fields("BehDato").Value
                                'Set no sign date
                            Case "STATUS"
                                ' Keeps only the last character of the source status, so "SU"
                                ' becomes "U". This assumes the status holds at least one
                                ' character.
                                rsTarget.Fields(i).Value = rsSource.Fields(i).Value.ToString().Substring(rsSource.Fields(i).Value.ToString().Length() - 1, 1)
                            Case "BID"
                                rsTarget.Fields(i).Value = UpgradeSupport.pubWID
                            Case Else
                                rsTarget.Fields(i).Value = rsSource.Fields(i).Value
                        End Select
                    Next
                    rsTarget.Update()
                    ' The new identity value is readable only after Update has inserted the row.
                    intID = rsTarget.Fields("Id").Value
                    rsTarget.Close()
                    rsTarget = Nothing
                    ' Messages that pointed at the original row are moved to the copy, so the
                    ' original no longer has them.
                    cnJournalCopy.Execute(String.Format("UPDATE MessageCentral SET Record_Id = {0} WHERE Record_Id = {1}", intID, byRadnrId))
                    ' Update FileHandler for work item
                    rsTarget = New ADODB.Recordset
                    rsTarget.Open("SELECT * FROM lnkDentalRecordFileItem WHERE Journal_ID = " & byRadnrId, cnJournalCopy, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    ' Each file link of the original row is moved to the copy. ADO saves the
                    ' edited record when the cursor moves off it with MoveNext.
                    Do Until rsTarget.EOF
                        rsTarget.Fields("Journal_ID").Value = intID
                        rsTarget.MoveNext()
                    Loop
                    rsTarget.Close()
                    rsTarget = Nothing
                End If

                rsSource.Close()
                rsSource = Nothing

                ' Once the transaction is committed, cnJournalCopy is set to Nothing, so the
                ' Finally block has no transaction to roll back after a fully successful run.
                cnJournalCopy.CommitTrans()
                cnJournalCopy.Close()
                cnJournalCopy = Nothing
            Next

        Catch ex As Exception
            HandleError(ex)
        Finally
            ' Cleanup runs only when the loop stopped part way through. It rolls back the open
            ' transaction of the current entry, and its own errors are reported separately.
            Try
                If Not cnJournalCopy Is Nothing Then
                    cnJournalCopy.RollbackTrans()
                    cnJournalCopy.Close()
                    cnJournalCopy = Nothing
                End If
            Catch ex As Exception
                HandleError(ex)
            End Try
        End Try
    End Sub

#Region "File control events"
    ''' <summary>
    ''' Runs once per saved file. It links the file GUID to the journal row that is current in
    ''' objJr.rs and writes an audit entry. The insert uses the shared _sqlTransaction, so it
    ''' becomes permanent only when AllFilesSaved commits.
    ''' </summary>
    Private Sub FileSaved(ByVal eventSender As Object, ByVal eventArgs As FileChangeEventArgs)
        Dim lstParams As New List(Of SqlParameter)

        lstParams.Add(New SqlParameter("@FileGuid", eventArgs.FileData.Guid.ToString()))
        lstParams.Add(New SqlParameter("@JournalId", objJr.rs.Fields("ID").Value))

        DatabaseFactory.ExecuteDataSet("INSERT INTO lnkDentalRecordFileItem (FileGUID, Journal_ID) VALUES (@FileGuid, @JournalId)", _sqlTransaction, lstParams, Nothing, 30, CommandType.Text)

        Audit.AddRecord(UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, _
                        clsAudit.AuditTable.NoTable, CInt(objJr.rs.Fields("ID").Value), 0, _
                        OPUS.Original.clsAudit.AuditType.NoType, OPUS.Original.clsAudit.AuditEvent.InsertFileHandling, _
                        clsAudit.AuditSeverity.Medium, "Insert File Item " & eventArgs.FileData.GetFullName, False)
    End Sub


    ''' <summary>
    ''' The committed flag separates the two failure cases. If the commit itself fails, the link
    ''' inserts are rolled back and the user is told no files were added. If the audit entry or the
    ''' message fails after the commit, the data stays saved and the error is only reported.
    ''' </summary>
    Private Sub AllFilesSaved(ByVal eventSender As Object, ByVal eventArgs As FilesSavedEventArgs)
        Dim committed As Boolean = False
        Try
            _sqlTransaction.Commit()
            committed = True
            Audit.AddRecord(UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, _
                  clsAudit.AuditTable.NoTable, objJr.rs.Fields("ID").Value, 0, _
                  OPUS.Original.clsAudit.AuditType.NoType, OPUS.Original.clsAudit.AuditEvent.InsertFileHandling, _
                  clsAudit.AuditSeverity.Medium, "Insert " & eventArgs.Count & " File Item(s)", False)
            UserMessage.ShowInformation(String.Format(OPUS.BusinessLogic.Properties.Resources.FileControllerFilesAddedToRecord, eventArgs.Count.ToString))
        Catch ex As Exception
            If committed Then
                HandleError(ex)
            Else
                _sqlTransaction.Rollback()
                UserMessage.ShowError(OPUS.BusinessLogic.Properties.Resources.FileControllerNoFilesAddedToRecord)
            End If
        End Try
    End Sub

#End Region



    ''' <summary>
    ''' Converts the screen mouse position to client coordinates so the menu opens where the user
    ''' clicked. DoEvents then lets pending window messages run.
    ''' </summary>
    Private Sub StatusColorPopup()
        mnuStatusColor.Show(Me, PointToClient(New Point(System.Windows.Forms.Control.MousePosition.X, System.Windows.Forms.Control.MousePosition.Y)))
        Application.DoEvents()
    End Sub

    Private Sub ReportPopup()
        mnuReport.Show(Me, PointToClient(New Point(System.Windows.Forms.Control.MousePosition.X, System.Windows.Forms.Control.MousePosition.Y)))
        Application.DoEvents()
    End Sub

    Private Sub GetReport_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim args As New OpenDynamicPrintoutEventArgs

        ' Only a positive report type ID from RefTBID leads to a printout request. Otherwise the
        ' click does nothing.
        Dim reporttypeID As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)
        If reporttypeID > 0 Then
            args.ID = reporttypeID
            MessageBroker.Instance().PostMessage(Me, args)
        End If
    End Sub


#Region " extracted methods "


#End Region

#Region "File status changed events"
    ''' <summary>
    ''' Copies are audited with High severity, while inserts and deletions in this form use Medium.
    ''' </summary>
    Private Sub FileCopied(ByVal eventSender As Object, ByVal eventArgs As FileChangeEventArgs)
        Audit.AddRecord(UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, _
                        clsAudit.AuditTable.NoTable, eventArgs.FileData.DentalRecordID, 0, _
                        OPUS.Original.clsAudit.AuditType.NoType, OPUS.Original.clsAudit.AuditEvent.CopyFileHandling, _
                        clsAudit.AuditSeverity.High, "Copy File Item " & eventArgs.FileData.GetFullName, False)
    End Sub

    Private Sub FileCopiedMessage(ByVal eventSender As Object, ByVal eventArgs As FilesCopiedEventArgs)
        MessageBox.Show(String.Format(ProjectResources.Journal_CopiedFile_Message, eventArgs.Count))
    End Sub

#End Region

#Region " Event actions "


#End Region


    ''' <summary>
    ''' Shows the deletion to the user, then audits it as either a permanent or a normal deletion. A
    ''' bypass reason gets a second audit entry of its own.
    ''' </summary>
    Private Sub FileDeleted(ByVal eventSender As Object, ByVal eventArgs As FileChangeEventArgs)
        UserMessage.ShowInformation(String.Format(OPUS.BusinessLogic.Properties.Resources.FileControllerFileDeleted, eventArgs.FileData.FileTitle))
        Dim event_Renamed As Main.AuditEvent
        Dim strText As String

        If eventArgs.PermanentDelete Then
            event_Renamed = Main.AuditEvent.DeleteFileHandlingPermanently
            strText = "Delete file item permanently " & eventArgs.FileData.FileTitle
        Else
            event_Renamed = Main.AuditEvent.DeleteFileHandling
            strText = "Delete file item " & eventArgs.FileData.FileTitle
        End If
        Audit.AddRecord(UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, _
                        clsAudit.AuditTable.NoTable, eventArgs.FileData.DentalRecordID, 0, _
                        OPUS.Original.clsAudit.AuditType.NoType, event_Renamed, _
                        clsAudit.AuditSeverity.Medium, strText, False)

        If eventArgs.HasBypassReason Then
            event_Renamed = Main.AuditEvent.DeleteFileHandlingReason
            ' The reason text is prefixed with a localized label and cut to 255 characters. For
            ' example, a 300-character combined text keeps only its first 255 characters.
            strText = String.Format("{0}: {1}", OPUS.UI.Main.Properties.Resources.frmPatientBase_Reason, eventArgs.ReasonText)
            If strText.Length > 255 Then
                strText = strText.Substring(0, 255)
            End If
            Audit.AddRecord(UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, _
                    clsAudit.AuditTable.NoTable, eventArgs.FileData.DentalRecordID, 0, _
                    OPUS.Original.clsAudit.AuditType.NoType, event_Renamed, _
                    clsAudit.AuditSeverity.Medium, strText, False)
        End If
    End Sub

    ''' <summary>
    ''' Loads report texts of type 460. It uses the active business's own texts when
    ''' company-specific texts are in use, or for the ReportText application type with OpusLang 0;
    ''' otherwise it uses the shared set with business ID 0. With no texts, the user is only asked a
    ''' question. With texts, and after confirmation, the first row's header and text are posted as
    ''' a recall request, and a data record with code 22602 is inserted to log that the recall was
    ''' made.
    ''' </summary>
    Private Sub mnuRecall_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim ds_temp As DataSet
            If OpusGlobal.Instance.ActiveBusiness.UseCompanySpecificReportTexts OrElse (OpusGlobal.Instance.App.MinorType = OPUS.Main.MinorApplicationType.ReportText AndAlso UpgradeSupport.OpusLang = 0) Then
                ds_temp = OpusGlobal.Instance.MainWebService.GetReportTexts(OpusGlobal.Instance.ActiveBusiness.BLID, 460)
            Else
                ds_temp = OpusGlobal.Instance.MainWebService.GetReportTexts(0, 460)
            End If

            If ds_temp.Tables("rptTekster").Rows.Count < 1 Then
                If UserMessage.ShowQuestion(Me, ProjectResources.frmPrintRecallCardFromJournal_errMess) = System.Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
            Else
                Dim patientName As String
                patientName = OpusGlobal.Instance.ActiveCustomer.DisplayedName
                Dim response As DialogResult
                response = UserMessage.ShowQuestion(Me, String.Format(ProjectResources.frmJournalRecallConfirmation, patientName))
                If response = Windows.Forms.DialogResult.Yes Then

                    Dim args As New OpenRecallFromJournalEventArgs
                    Dim strHeader As String
                    Dim strText As String


                    strHeader = NotDBNullString(ds_temp.Tables("rptTekster").Rows(0).Item("Overskrift"))
                    strText = NotDBNullString(ds_temp.Tables("rptTekster").Rows(0).Item("Tekst"))
                    args.ds = ds_temp
                    args.dataMember = "rptTekster"
                    args.postageLetter = False
                    args.postagePaid = False
                    args.headerText = strHeader
                    args.messageText = strText

                    MessageBroker.Instance.PostMessage(Me, args)

                    Dim dataRecord As OPUS.Data.Main.DataRecord = New OPUS.Data.Main.DataRecord
                    dataRecord = New OPUS.Data.Main.DataRecord
                    dataRecord.Code = 22602
                    dataRecord.CodeX = Nothing
                    dataRecord.Status = "U"
                    dataRecord.BusinessLicenseID = OpusGlobal.Instance.ActiveBusiness.BLID
                    dataRecord.CustomerID = OpusGlobal.Instance.ActiveCustomer.ActorID
                    dataRecord.EmployeeLicenseID = OpusGlobal.Instance.ActiveEmployee.ELID
                    ' The row text combines a localized label with today's short date, so the
                    ' recall is logged on the day it was sent.
                    dataRecord.RecordText = ProjectResources.strJournalRecallRow + " " + Today.ToShortDateString
                    dataRecord.Invoiced = False
                    dataRecord.Amount = Nothing
                    Dim dataSet_temp As New DataSet
                    OpusGlobal.Instance.InsertRecord(Me, dataRecord)
                    ' Refreshes the dental forms so the newly inserted recall record appears.
                    OpusGlobal.Instance.DoRefreshDentalForms(Nothing)
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub EPrescriptionColPopup()
        Try
            Dim agent As New HealthCareAgent
            ' Dashes are removed from the employee's personal number, so "12-34" becomes "1234".
            agent.PersonalNumber = OpusGlobal.Instance.ActiveEmployee.DisplayedPersonalNo.Replace("-", "")


            Dim userHasWriteAccess As Boolean = OpusGlobal.Instance.Permission.HasAccess(Main.Entity.EPrecription, Main.Permission.Administrate)
            ' This array has three slots; only the first two are filled: the service type and the
            ' agent.
            Dim serviceParameters(2) As Object
            serviceParameters(0) = ExternalServiceTypeID.EPrecription
            serviceParameters(1) = agent
            mnuEreceptHandler = externalServiceController.GetContextMenu(serviceParameters, userHasWriteAccess)
            ' The controller may return no menu, and in that case nothing is shown.
            If (Not mnuEreceptHandler Is Nothing) Then
                mnuEreceptHandler.Show(Me, PointToClient(New Point(System.Windows.Forms.Control.MousePosition.X, System.Windows.Forms.Control.MousePosition.Y)))
            End If
        Catch ex As Exception
            ' Errors are reported to the user.
            HandleError(ex)
        End Try
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The line is removed only after the user confirms the warning with OK.
    ''' </summary>
    Private Sub RemoveReport_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If UserMessage.ShowWarningQuestionOKCancel(Me, ProjectResources.strRemoveReportQuestion) = System.Windows.Forms.DialogResult.OK Then
            SlettLinje()
        End If
    End Sub

    ''' <summary>
    ''' Builds the file menu for the current journal row. The viewable flag, taken from the
    ''' DentalRecord permission, is cleared for ordinary records in several cases: when the record
    ''' has a sign date, when its date is before today, or when JOURNAL1 reports it as rolled back.
    ''' Records with codes 32003 or 32004 skip this check. For example, a record dated yesterday
    ''' loses the flag even if nobody has signed it.
    ''' </summary>
    Private Sub FilesColPopup_GeneralJournalRecord()

        Dim selectionIsViewable As Boolean = False
        Dim selectionIsEditable As Boolean = False
        selectionIsViewable = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Main.Entity.DentalRecord, Main.Permission.Administrate)
        selectionIsEditable = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Main.Entity.AddFileHandling, Main.Permission.Administrate)

        ' 32003 - Erstatningssak
        ' 32004 - Egen rm.sak
        Dim sbdApprovalDate As Date
        Dim journalDate As Date
        Dim journalDateDateOnly As Date
        Dim journalDateNextDay As Date

        If CType(objJr.rs.Fields("Kode").Value <> 32003 And objJr.rs.Fields("Kode").Value <> 32004, Boolean) Then
            If selectionIsViewable And Not objNet.Utg1 = 4 Then

                sbdApprovalDate = DataKonv.IkkeNullDato(objJr.rs.Fields("SignDato").Value)
                journalDate = DataKonv.IkkeNullDato(objJr.rs.Fields("Dato").Value)
                journalDateDateOnly = Date.Parse(journalDate.ToShortDateString)
                journalDateNextDay = DateAdd(DateInterval.Day, 1, journalDateDateOnly)

                ' Any SignDato that comes back as something other than Date.MinValue counts as
                ' signed.
                If sbdApprovalDate <> Date.MinValue Or Date.Today > journalDateDateOnly Then
                    selectionIsViewable = False
                End If

                If JOURNAL1.RolledBackRecord(objJr.rs.Fields("ID").Value) Then
                    selectionIsViewable = False
                End If
            End If
        End If

        Dim fileItems As New List(Of Guid)

        Dim lstParams As New List(Of SqlParameter)
        Dim dbFactory As New DatabaseFactory
        Try

            ' With streaming access, the transaction is opened through integrated security;
            ' otherwise it uses the normal connection.
            If fileController.UsingStreamingAccess() Then
                _sqlTransaction = Connection.StartTransactionIntegratedSecurity
            Else
                _sqlTransaction = Connection.StartTransaction
            End If

            Dim journalid As Long
            journalid = Long.Parse(objJr.rs.Fields("ID").Value.ToString)

            ' File GUIDs are read only for IDs above -1. Otherwise the list stays empty and the
            ' transaction opened above stays open for the controller.
            If journalid > -1 Then
                lstParams.Add(New SqlParameter("JournalId", journalid))
                Try
                    Dim ds As DataSet = dbFactory.ExecuteDataSet("SELECT * FROM FileItem INNER JOIN lnkDentalRecordFileItem ON FileGUID = FileItemGUID " & _
                                                                 "WHERE lnkDentalRecordFileItem.Journal_ID = @JournalId order by FileTitle", _
                                                                 _sqlTransaction, lstParams, Nothing, 30, CommandType.Text)

                    ' The GUIDs come back sorted by FileTitle, so the menu lists the files in
                    ' title order.
                    For Each r As DataRow In ds.Tables("Table").Rows
                        fileItems.Add(Guid.Parse(r.Item("FileItemGUID").ToString))
                    Next
                    _sqlTransaction.Commit()
                Catch ex As Exception
                    _sqlTransaction.Rollback()
                    Throw ex
                End Try
            End If

            ' After Commit or Rollback, a SqlTransaction's Connection is Nothing. A fresh
            ' transaction is therefore opened, so the controller always receives a live one, which
            ' FileSaved uses and AllFilesSaved commits.
            If _sqlTransaction.Connection Is Nothing Then
                If fileController.UsingStreamingAccess() Then
                    _sqlTransaction = Connection.StartTransactionIntegratedSecurity
                Else
                    _sqlTransaction = Connection.StartTransaction
                End If
            End If

            fileController.SetTransactionContext(_sqlTransaction)
            ' Copies keep their link to a journal row, and deletion without today's code is
            ' allowed only for users with DeleteFile administrate permission.
            fileController.FileCopyMode = FileCopyMode.WithRelationship
            fileController.AllowFileDeletionWithoutTodaysCode = OpusGlobal.Instance.Permission.HasAccess(Main.Entity.DeleteFile, Main.Permission.Administrate)
            mnuFileHandler = fileController.GetContextMenu(fileItems, selectionIsViewable, selectionIsEditable)
            mnuFileHandler.Show(Me, PointToClient(New Point(System.Windows.Forms.Control.MousePosition.X, System.Windows.Forms.Control.MousePosition.Y)))

            ' A missing SBID is passed to the controller as -1.
            If Not IsDBNull(objJr.rs.Fields("SBID").Value) Then
                fileController.JournalSBID = CInt(objJr.rs.Fields("SBID").Value)
            Else
                fileController.JournalSBID = -1
            End If

            fileController.JournalDate = objJr.rs.Fields("Dato").Value


        Catch ex As Exception
            ' Any failure here is reported after the rollback of a still open transaction, and no
            ' menu is shown.
            If _sqlTransaction IsNot Nothing AndAlso _sqlTransaction.Connection IsNot Nothing Then
                _sqlTransaction.Rollback()
            End If
            HandleError(ex)
        End Try

        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Entry point for the files column menu; all the work is done in
    ''' FilesColPopup_GeneralJournalRecord.
    ''' </summary>
    Private Sub FilesColPopup()

        FilesColPopup_GeneralJournalRecord()

    End Sub
End Class
