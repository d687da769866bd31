Option Strict Off
Option Explicit On
' Left out: Journal members moved unchanged out of their pieces; each waits for what its comment names (standing nowhere or left out of its part).
' Re-checked s7-S after s7's forms came in (mPerioReg_Click/_Popup and mnuNav0807_Click moved back to Journal.frm.3.vb and JournalProcedures.vb); each member's comment gives its current first error.
Imports ADODB
Imports ActiveReports
Imports ActiveReports.Chart
Imports ActiveReports.Chart.Interfaces
Imports ActiveReports.Export.Pdf
Imports C1.Win.C1TrueDBGrid
Imports Ekstern_henvisning_tech
Imports GlobalOpus = OPUS.[Global]
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Microsoft.VisualBasic.ControlChars
Imports OPUS.AutoReader
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Controllers
Imports OPUS.BusinessLogic.Converters
Imports OPUS.BusinessLogic.Coordinators
Imports OPUS.BusinessLogic.DA
Imports OPUS.BusinessLogic.Delegates
Imports OPUS.BusinessLogic.Entities
Imports OPUS.BusinessLogic.Entities.Eprescription
Imports OPUS.BusinessLogic.Enums
Imports OPUS.BusinessLogic.EventArg
Imports OPUS.BusinessLogic.EventArg.OpenView
Imports OPUS.BusinessLogic.ExceptionHandling
Imports OPUS.BusinessLogic.Facade
Imports OPUS.BusinessLogic.Orders.Implementations.ExternalReferralApplication
Imports OPUS.BusinessLogic.Orders.Implementations.SickLeaveApplication
Imports OPUS.BusinessLogic.Orders.Implementations.SickLeaveExtensionApplication
Imports OPUS.BusinessLogic.Pasient
Imports OPUS.BusinessLogic.Patients
Imports OPUS.BusinessLogic.ServiceAlfaErecept
Imports OPUS.BusinessLogic.Structs
Imports OPUS.Data
Imports OPUS.Data.Main
Imports OPUS.Data.Main.DocumentType
Imports OPUS.Data.Specialty
Imports OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation
Imports OPUS.GalbemexLink
Imports OPUS.General
Imports OPUS.General.Functions
Imports OPUS.Global
Imports OPUS.Helfo
Imports OPUS.Journal
Imports OPUS.Kassa
Imports OPUS.Language.Resources.Journal
Imports OPUS.Main
Imports OPUS.Main.Helper
Imports OPUS.Original
Imports OPUS.Rome.Service
Imports OPUS.UI
Imports OPUS.UI.Components
Imports OPUS.UI.General
Imports OPUS.UI.General.CboItemOpus
Imports OPUS.UI.General.DataPropertyExtensions
Imports OPUS.UI.General.UserMessage
Imports OPUS.UI.Main
Imports OPUS.UI.Main.Helper
Imports OPUS.UI.Main.Tanden
Imports OPUS.Util
Imports RALLAVIK.BusinessLogic
Imports RALLAVIK.BusinessLogic.Entities
Imports RALLAVIK.BusinessLogic.Structs
Imports RALLAVIK.Structs
Imports RALLAVIK.UI
Imports RALLAVIK.UI.Components
Imports RALLAVIK.UI.General
Imports Rallavik.AutoReader
Imports Rallavik.BusinessLogic.BLPatComm
Imports Rallavik.BusinessLogic.BRecall
Imports Rallavik.BusinessLogic.Enums
Imports Rallavik.ERecept
Imports Raporter_tech
Imports RecordGraphics
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.IO
Imports System.Math
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading.Thread
Imports System.Windows
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports log4net

Partial Public Class Journal

    ' From Journal.12.vb; waits for: 'ENUM_SSN_VALIDATION' is not declared. It may be inaccessible due to its protection level.
    Private Sub ShowRemittanceHalsonet()
        Dim obj As New OpenRemittanceEventArgs
        obj.Mode = BusinessLogic.Enums.RemittanceFormModesEnum.CreateNewFromAuto
        Dim opusInstance = OpusGlobal.Instance
        Dim customer = opusInstance.ActiveCustomer
        If BusinessLogic.Const.General.UseFM Then
            Dim prescriptions = GetEPrescriptions()

            ' The referral is not opened when the prescription check refuses. The cave text is
            ' fetched only after the check passes.
            If Not CanContinueWithRemittanceOrRemittanceResponse(prescriptions, EPrescriptionDraftTypeMessage.Remittance) Then Exit Sub

            obj.FmCaveText = GetFmCaveText()
        Else
            Dim libraryHelper As Object = New Helper.SfmEpicrisisHelper()

            ' If CheckLib fails, the referral is not opened at all. If the library is present but
            ' SFM is unavailable, the referral still opens without cave and prescription texts.
            If (libraryHelper.CheckLib()) Then
                If (libraryHelper.IsSfmAvailable()) Then
                    obj.FmCaveText = libraryHelper.GetCaveText()
                    obj.SfmLibText = libraryHelper.GetPrescriptionText()
                End If
            Else
                Exit Sub
            End If
        End If
        Dim hasActiveTbaService As Boolean
        ' The TBA service is looked up only when the business has an extranet e-mail. Otherwise
        ' only an active enterprise allows a referral.
        If (Not String.IsNullOrWhiteSpace(opusInstance.ActiveBusiness.EmailExtranet)) Then
            hasActiveTbaService = New DataAccess.Main.TbaFetcher().HasActiveTbaServiceWithHerId(opusInstance.ActiveBusiness.ActorID)
        End If
        If (opusInstance.ActiveEnterprise.Active OrElse hasActiveTbaService) Then
            Dim SSN_Validity As Short = General.Functions.ValidateNorwegianSSN(customer.DisplayedPersonalNo)
            Dim validSSN As Boolean = False

            ' Validation results 0 to 2 and a young D-number count as valid. Any other result is
            ' accepted only when the patient row is flagged HasTestNumber.
            If (SSN_Validity < 0 OrElse SSN_Validity > 2) AndAlso SSN_Validity <> ENUM_SSN_VALIDATION.ValidYoung_DNumber Then
                validSSN = False
            Else
                validSSN = True
            End If

            If validSSN = False Then
                If Convert.ToBoolean(customer.drActor("HasTestNumber")) Then
                    validSSN = True
                End If
            End If

            ' The number is validated through DisplayedPersonalNo, but PersonalNo must also be
            ' non-empty and a birth date present.
            If Not (String.IsNullOrEmpty(customer.PersonalNo)) And Not IsNothing(customer.BirthDate) And validSSN Then
                MessageBroker.Instance().PostMessage(Me, obj, MessageQueues.Default)
            Else
                UserMessage.ShowWarning(LoadResString("frmJournalWarningMessageOpenRemittance"))
            End If
        Else
            UserMessage.ShowWarning(LoadResString("frmJournalWarningMessageOpenRemittanceEnterprise"))
        End If
    End Sub

    ' From Journal.12.vb; waits for: 'GetIdOfLastRemittanceReceived' is not a member of 'RemittanceResponseController'.
    Private Sub ShowRemittanceResponse(Optional ByVal recordId As Integer = -1, Optional ByVal clinicId As Integer = -1)
        Dim obj As New OpenRemittanceResponseEventArgs
        obj.Mode = BusinessLogic.Enums.RemittanceResponseFormModesEnum.MultipleRemittancesResponse

        If BusinessLogic.Const.General.UseFM Then
            Dim prescriptions = GetEPrescriptions()

            If Not CanContinueWithRemittanceOrRemittanceResponse(prescriptions, EPrescriptionDraftTypeMessage.RemittanceResponse) Then
                Exit Sub
            End If

            obj.FmCaveText = GetFmCaveText()
        Else
            Dim libraryHelper As Object = New Helper.SfmEpicrisisHelper()

            If Not libraryHelper.CheckLib() Then
                Exit Sub
            End If

            If libraryHelper.IsSfmAvailable() Then
                obj.FmCaveText = libraryHelper.GetCaveText()
                obj.SfmLibText = libraryHelper.GetPrescriptionText()
            End If
        End If

        ' With no record given, the last received referral reply for the active customer is used.
        ' Item1 is the record ID and Item2 the clinic ID.
        If recordId = -1 Then
            Dim getlastremittanceresponseid = BusinessLogic.Facade.RemittanceResponse.GetIdOfLastRemittanceReceived(OpusGlobal.Instance().ActiveCustomer.ActorID)
            recordId = getlastremittanceresponseid.Item1
            clinicId = getlastremittanceresponseid.Item2
        End If

        ' The reply opens only if it belongs to the active business. A caller that passes recordId
        ' must therefore also pass clinicId, because the default -1 fails this check.
        If recordId > 0 And clinicId = OpusGlobal.Instance().ActiveBusiness.BLID Then
            obj.Record_ID = recordId
            MessageBroker.Instance().PostMessage(Me, obj, MessageQueues.Default)
        Else
            UserMessage.ShowInformation(ProjectResources.frmJournal_Info_NoRemittane)
        End If
    End Sub

    ' From Journal.12.vb; waits for: 'GtalsaNixIdsOfUnrepliedRemittances' is not a member of 'RemittanceResponseController'.
    ''' <summary>
    ''' Sjekk om brukeren har flere ubesvarte henvisninger hvor svar skal sendes
    ''' </summary>
    Private Function IsMultipleUnrepliedRemittances() As Boolean
        Dim result As Boolean = False
        Dim unrepliedRemittances As List(Of Integer) = BusinessLogic.Facade.RemittanceResponse.GtalsaNixIdsOfUnrepliedRemittances(OpusGlobal.Instance.ActiveCustomer.ActorID)

        ' The result is True only for two or more unreplied referrals. None or one gives False.
        If unrepliedRemittances.Count > 1 Then
            result = True
        End If
        Return result
    End Function

    ' From Journal.12.vb; waits for: 'JournalSubtypeEnum' is not a member of 'OPUS.BusinessLogic.Enums'.
    Private Sub CancelRemittance()
        Dim recordId As Integer
        Dim subType As Integer

        ' The ID and Kode come from the current record of objJr.rs, so the journal cursor must be
        ' on the row being cancelled.
        recordId = CType(objJr.rs.Fields("ID").Value, Integer)
        subType = CType(objJr.rs.Fields("Kode").Value, Integer)

        If subType = BusinessLogic.Enums.JournalSubtypeEnum.RemittanceRefferal Then
            Dim currentRemittance As Remittance = BusinessLogic.Facade.Remittance.GetRemittanceByRecordID(recordId)

            ' A patient-dentist referral cannot be cancelled once any incoming message in its
            ' conversation is neither cancelled nor deleted by the patient.
            ' RefToConversationGUID.Value requires such a referral to have a conversation GUID.
            If currentRemittance.MessageRoutingType = BusinessLogic.Enums.MessageRoutingTypeEnum.Patient_Dentist Then
                Dim remittances As IEnumerable(Of Remittance)
                Dim ctrl = New BusinessLogic.Controllers.RemittanceController()

                remittances = ctrl.GetRemittancesByConversationId(currentRemittance.RefToConversationGUID.Value)

                For Each itm As Remittance In remittances
                    If itm.MessageDirection = BusinessLogic.Enums.MessageDirectionEnum.Incoming AndAlso itm.RemittanceStatus <> BusinessLogic.Enums.RemittanceStatusEnum.Canceled AndAlso itm.RemittanceStatus <> BusinessLogic.Enums.RemittanceStatusEnum.DeletedByPatient Then
                        UserMessage.ShowInformation(Me, ProjectResources.CancelReadRemittanceMessage)
                        Return
                    End If
                Next
            End If

            Dim e As New OpenRemittanceEventArgs
            e.Mode = BusinessLogic.Enums.RemittanceFormModesEnum.Cancel
            e.ServType = BusinessLogic.Enums.RemittanceServiceTypeEnum.FromDB
            e.RemittanceGuid = currentRemittance.MessageGUID
            MessageBroker.Instance().PostMessage(Me, e)
            Return
        End If

        ' Subtypes other than referral and referral reply are ignored without any message.
        If subType = BusinessLogic.Enums.JournalSubtypeEnum.RemittaceResponse Then
            Dim currentRemittanceResponse As RemittanceResponse = BusinessLogic.Facade.RemittanceResponse.GetRemittanceResponseByRecordID(recordId)
            Dim e As New OpenRemittanceResponseEventArgs
            e.Mode = BusinessLogic.Enums.RemittanceResponseFormModesEnum.Cancel
            e.RemittanceResponse = currentRemittanceResponse

            If currentRemittanceResponse.MessageRoutingType = BusinessLogic.Enums.MessageRoutingTypeEnum.Patient_Dentist Then
                Dim ctrl = New BusinessLogic.Controllers.RemittanceResponseController(False)
                Dim respons As IEnumerable(Of RemittanceResponse) = ctrl.GetRemittanceResponsesByConversationId(currentRemittanceResponse.RefToConversationGUID.Value)
                For Each rr As RemittanceResponse In respons
                    If rr.MessageDirection = BusinessLogic.Enums.MessageDirectionEnum.Incoming AndAlso rr.Status <> BusinessLogic.Enums.RemittanceResponseStatusEnum.Canceled AndAlso rr.Status <> BusinessLogic.Enums.RemittanceResponseStatusEnum.DeletedByPatient Then
                        UserMessage.ShowInformation(Me, ProjectResources.CancelReadRemittanceMessage)
                        Return
                    End If
                Next
            End If
            MessageBroker.Instance.PostMessage(Me, e, MessageQueues.Default)
        End If
    End Sub

    ' From Journal.14.vb; waits for: Overload resolution failed because no 'New' is accessible.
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

        ' Entries with code 32003 or 32004 keep the view right given by the DentalRecord
        ' permission; other entries lose it below.
        If CType(objJr.rs.Fields("Kode").Value <> 32003 And objJr.rs.Fields("Kode").Value <> 32004, Boolean) Then
            If selectionIsViewable And Not objNet.Utg1 = 4 Then

                sbdApprovalDate = DataKonv.IkkeNullDato(objJr.rs.Fields("SignDato").Value)
                journalDate = DataKonv.IkkeNullDato(objJr.rs.Fields("Dato").Value)
                ' Strips the time of day, e.g. 14.03 10:45 becomes 14.03 00:00, so an entry from
                ' any earlier day counts as older than today.
                journalDateDateOnly = Date.Parse(journalDate.ToShortDateString)
                journalDateNextDay = DateAdd(DateInterval.Day, 1, journalDateDateOnly)

                ' A signed entry or one from an earlier day may no longer have its files changed
                ' through this menu.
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

            If fileController.UsingStreamingAccess() Then
                _sqlTransaction = Connection.StartTransactionIntegratedSecurity
            Else
                _sqlTransaction = Connection.StartTransaction
            End If

            ' Parse throws if ID is null, and the exception reaches the outer catch.
            Dim journalid As Long
            journalid = Long.Parse(objJr.rs.Fields("ID").Value.ToString)

            If journalid > -1 Then
                lstParams.Add(New SqlParameter("JournalId", journalid))
                Try
                    Dim ds As DataSet = dbFactory.ExecuteDataSet("SELECT * FROM FileItem INNER JOIN lnkDentalRecordFileItem ON FileGUID = FileItemGUID " & _
                                                                 "WHERE lnkDentalRecordFileItem.Journal_ID = @JournalId order by FileTitle", _
                                                                 _sqlTransaction, lstParams, Nothing, 30, CommandType.Text)

                    For Each r As DataRow In ds.Tables("Table").Rows
                        fileItems.Add(Guid.Parse(r.Item("FileItemGUID").ToString))
                    Next
                    _sqlTransaction.Commit()
                Catch ex As Exception
                    _sqlTransaction.Rollback()
                    Throw ex
                End Try
            End If

            ' Commit and Rollback leave a SqlTransaction's Connection as Nothing, so this check
            ' detects that the first transaction was used and starts a fresh one for the file
            ' controller; when journalid is -1 or less the first transaction is still open and is
            ' passed on as is.
            If _sqlTransaction.Connection Is Nothing Then
                If fileController.UsingStreamingAccess() Then
                    _sqlTransaction = Connection.StartTransactionIntegratedSecurity
                Else
                    _sqlTransaction = Connection.StartTransaction
                End If
            End If

            ' The file controller works in this transaction: FileSaved inserts its links into it
            ' and AllFilesSaved commits or rolls it back.
            fileController.SetTransactionContext(_sqlTransaction)
            fileController.FileCopyMode = FileCopyMode.WithRelationship
            fileController.AllowFileDeletionWithoutTodaysCode = OpusGlobal.Instance.Permission.HasAccess(Main.Entity.DeleteFile, Main.Permission.Administrate)
            mnuFileHandler = fileController.GetContextMenu(fileItems, selectionIsViewable, selectionIsEditable)
            mnuFileHandler.Show(Me, PointToClient(New Point(System.Windows.Forms.Control.MousePosition.X, System.Windows.Forms.Control.MousePosition.Y)))

            ' A null SBID is passed to the controller as -1.
            If Not IsDBNull(objJr.rs.Fields("SBID").Value) Then
                fileController.JournalSBID = CInt(objJr.rs.Fields("SBID").Value)
            Else
                fileController.JournalSBID = -1
            End If

            fileController.JournalDate = objJr.rs.Fields("Dato").Value


        Catch ex As Exception
            ' Any failure here is swallowed after the rollback, so no menu is shown and the user
            ' gets no message.
            _sqlTransaction.Rollback()
        End Try

        System.Windows.Forms.Application.DoEvents()

    End Sub

    ' From Journal.16.vb; waits for: 'EArchiveFunctions' is not a member of 'OPUS.UI.Main'.
    Private Sub InitNyJrLn(ByVal HovedKode As Short, ByVal TilleggsKode As Short, ByVal arrSurfaceIndex() As Integer, Optional ByVal bVelgFraBase As Boolean = False, Optional ByVal CodeY As Short = 0, Optional ByVal TreatmentGUID As Guid = Nothing, Optional ByRef checkIfToothOrSurfaceSelectedForMacro As Byte = 0, _
                     Optional ByVal NumberOfTreatments As Integer = 1, _
                     Optional ByVal refDate As Date? = Nothing)

        Try
            Dim globalInstance = OPUS.Global.OpusGlobal.Instance
            ' Processes pending window messages before the selection arrays are read.
            System.Windows.Forms.Application.DoEvents()
            ' A level of 2 or higher requires a tooth selection. The level is also passed on to
            ' every tooth item in the combo.
            Dim TnLevel As Short = Tannivå((HovedKode))
            Dim celleFarge As Boolean
            ' ReDim clears the counts on every call. FArr(i) ends up holding the number of marked
            ' surfaces on tooth i.
            ReDim FArr(88)

            Dim TnSelected As Boolean

            '-- hva som er brukt til arrSurfaceIndex: Hvilken flatetilstand som skal være default verdien når linje opprettes
            Dim IndexToFine As Short
            'Loop between teeth & surfaces selected
            Dim j, i, g As Short
            ' The loop covers every number from 11 to 88, including ones with no marks. TArr and
            ' arrSurfaceIndex must accept indexes up to 88, or the resulting error ends in the
            ' Catch below.
            For i = 11 To 88
                'if tooth/mark selected 
                If TArr(i, 1) = True Or TArr(i, 2) = True Or TArr(i, 3) = True Or TArr(i, 4) = True Or TArr(i, 5) = True Or arrSurfaceIndex(i) > 0 Then
                    ' While the tooth filter is on (visTann > 0), selecting any other tooth aborts
                    ' and clears all selections.
                    If DefInstance(200, 200).visTann > 0 Then
                        If Not i = DefInstance(200, 200).visTann Then
                            UserMessage.ShowWarning(LoadResString("strWarningToothFiltered"))
                            ResettFlater(True)
                            Exit Sub
                        End If
                    End If

                    ' Code 10200 refuses these twelve tooth numbers. The warning names the tooth
                    ' and the selection is cleared.
                    If HovedKode = 10200 Then
                        If i = 18 Or i = 17 Or i = 16 Or i = 28 Or i = 27 Or i = 26 Or i = 38 Or i = 37 Or i = 36 Or i = 48 Or i = 47 Or i = 46 Then
                            UserMessage.ShowWarning(String.Format(LoadResString(319), CStr(i)))
                            ResettFlater(True)
                            Exit Sub
                        End If
                        ' A tooth tagged "Prim" makes code 10200 return with no message and the
                        ' selection left as it is, unless DTann(i) is 10300.
                        If Status1.get_TnLTag(i) = "Prim" And Not DTann(i) = 10300 Then
                            Exit Sub
                        End If
                    ElseIf HovedKode = 10100 Then
                        ' A tooth tagged "Perm" makes code 10100 return with no message and the
                        ' selection left as it is.
                        If Status1.get_TnLTag(i) = "Perm" Then
                            Exit Sub
                        End If
                    End If
                    ' j counts the marked surfaces (of 5) on this tooth. IndexToFine keeps the
                    ' first nonzero count, and celleFarge flags any later tooth whose count
                    ' differs. Example: tooth 16 with 2 surfaces, then 26 with 3, sets celleFarge.
                    ' A tooth with 0 surfaces counts as a mismatch only if it comes after the
                    ' count was set.
                    j = 0
                    For g = 1 To 5
                        If TArr(i, g) = True Then
                            j = j + 1
                            FArr(i) += 1
                        End If
                    Next g
                    If IndexToFine = 0 Then
                        IndexToFine = j
                    End If
                    If IndexToFine <> j Then
                        celleFarge = True
                    End If
                    TnSelected = True
                End If
            Next

            ' The flag is ByRef, so resetting it to 0 tells the caller that nothing was selected.
            ' Nothing is shown and no line is made.
            If (checkIfToothOrSurfaceSelectedForMacro = 1 And TnSelected = False) Then
                checkIfToothOrSurfaceSelectedForMacro = 0
                Exit Sub
            End If

            ' For these two codes the level depends on the selection: 3 with teeth, 1 without.
            ' That way the selection check below never blocks them.
            If (HovedKode = 25000 _
                Or HovedKode = 24000) Then
                If TnSelected = True Then
                    TnLevel = 3
                Else
                    TnLevel = 1
                End If

                'if funksjon selected for PID
                If (objNet.Utg1 = 2 Or objNet.Utg1 = 6) _
                        AndAlso HovedKode = 24000 Then
                    'Check - fluoridlakk not given
                    Dim rs As ADODB.Recordset
                    rs = New ADODB.Recordset
                    ' Looks only at the current calendar year, from 1 January up to but not
                    ' including 1 January of next year. The rows are sorted newest first, so only
                    ' the most recent 4900 or 5001 entry decides which warning is shown.
                    rs.Open("SELECT ID,Kode FROM Journal WHERE PID = " & GLBPID & " AND (Kode = 4900 OR Kode = 5001) AND Dato >= " & DataKonv.sqlDato("01.01." & CStr(Year(Now)), False, "") & " AND Dato < " & DataKonv.sqlDato("01.01." & CStr(Year(Now) + 1), False, "") & " Order by Dato DESC", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If Not rs.EOF Then
                        If rs.Fields("Kode").Value = 4900 Then
                            UserMessage.ShowWarning(LoadResString("THDPas_Journal_IkkeMott"))
                        ElseIf rs.Fields("Kode").Value = 5001 Then
                            UserMessage.ShowWarning(LoadResString("THDPas_Journal_NeiTakk"))
                        End If
                    End If
                End If
            End If

            ' Level 2 or higher requires at least one marked tooth or surface.
            If TnLevel >= 2 And TnSelected = False Then
                UserMessage.ShowWarning(LoadResString(320))
                Exit Sub
                'error when trying to disgnose when application flash lynet
            ElseIf HovedKode >= 20000 And TnLevel = 3 And celleFarge = True And DefInstance(200, 200).flashOn = False Then
                UserMessage.ShowError(LoadResString(321))
                Exit Sub
                'error when trying to diagnose when macro has been folloewd and pas has been suggessed
            ElseIf checkIfToothOrSurfaceSelectedForMacro = 1 Then
                Exit Sub
            End If

            Dim TermSqlStr As String = ""
            'Check whether or not status 3 fillings is created without H/N
            'Check only line that is not a line denoting a H/N
            'Check status 3 fillings not requested
            If _recordSettings(RecordSettings.DocAlertNyJrLn).ValueToBool() _
                AndAlso (TnLevel >= 2 And Svensk.GlbsJrVisning = "U" _
                And JrNavn((HovedKode)) = "" _
                And Not (HovedKode >= 20000 And HovedKode <= 21200)) Then
                For i = 11 To 88
                    '-- omstrendelig: Jf. kode i DokumentasjonsAlarm i modMain
                    If TArr(i, 1) = True Or TArr(i, 2) = True Or TArr(i, 3) = True _
                        Or TArr(i, 4) = True Or TArr(i, 5) = True Or arrSurfaceIndex(i) > 0 Then
                        'If not first time, add to sql
                        If TermSqlStr = "" Then
                            ' Each selected tooth number i is also matched as i + 40. Example:
                            ' teeth 16 and 26 give "16, 56, 26, 66".
                            TermSqlStr = i & ", " & i + 40
                        Else
                            TermSqlStr = TermSqlStr & ", " & i & ", " & i + 40
                        End If

                    End If
                Next i
                ' Reaching this point with TnLevel >= 2 means the check above found a selection,
                ' so the IN list is never empty. Only rows dated strictly after one year ago with
                ' status D or STD count, and codes 10100 and 10200 are left out.
                TermSqlStr = "SELECT Count(*) FROM Journal WHERE PID = " & GLBPID & _
                    " AND Dato > " & DataKonv.sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Year, -1, (Today())), False, "") & _
                    " AND Status IN ('D', 'STD') AND Kode <> 10100 AND Kode <> 10200 AND Tann IN (" & TermSqlStr & ")"

                'If no dates units with status 3 in journal
                'Warning if to proceess
                If Val(sqlGet(TermSqlStr, True, Nothing)) = 0 And diagnoseCheckedForMacro = False Then
                    ' Answering No clears the selection and aborts. Answering Yes sets
                    ' diagnoseCheckedForMacro, so later calls skip this question until that flag
                    ' is cleared elsewhere.
                    If UserMessage.ShowWarningQuestion(LoadResString(357)) = DialogResult.No Then
                        ResettFlater(True)
                        Exit Sub
                    End If
                    diagnoseCheckedForMacro = True
                End If
            End If

            '-- Endo: Galler bare moden med ReamerEndo, ProsedyreEndo, AccessEndo, ... og ikke ReAccessEndo
            If (HovedKode = 29400 Or HovedKode = 20450 Or HovedKode = 28300) AndAlso GLBLongEndo > 0 AndAlso objJr.rs.EOF = False Then
                ' -1 is not > 0, so the tooth is not treated as selected by the tests below. The
                ' value still reaches frmJrLinje, because the array is passed to its constructor
                ' after this point. The guard on objJr.rs.EOF requires a current journal row.
                If arrSurfaceIndex(BNum(objJr.rs.Fields("Tann").Value)) = 0 Then
                    arrSurfaceIndex(BNum(objJr.rs.Fields("Tann").Value)) = -1
                End If
            End If

            'Message box
            If globalInstance.App.Country = OpusCountry.Norway _
                AndAlso UI.Main.EArchiveFunctions.Instance.EArchiveIsActive AndAlso HovedKode = 10000 _
                AndAlso TilleggsKode <= 0 Then

                UserMessage.ShowWarning(ProjectResources.Journal_EArchive_UngradedCariesWarning)
                Exit Sub
            End If


            'init linje
            Dim NyJrLinje As New frmJrLinje(arrSurfaceIndex, addFilesToRemittance, addFilesToKjeveortopediskAvtale)
            ' The constructor has already taken both flags. Resetting them here keeps the next
            ' line from inheriting them.
            addFilesToRemittance = False ' Clear the value no matter what.. then value is default 'False', wich is used instead of values in props.xml
            addFilesToKjeveortopediskAvtale = False 'The same as the one above
            NyJrLinje.GrpCode = HovedKode
            NyJrLinje.BID = pubWID 'Send pubWID to Linje
            '-- b: Her skjer det noe med TilleggsKode og pattern
            If HovedKode = 29400 Or HovedKode = 20900 _
                Or HovedKode = 28300 Or HovedKode = 20450 Then
                NyJrLinje.GrpCodeY = TilleggsKode
            Else
                NyJrLinje.GrpCodeX = TilleggsKode
            End If

            If Svensk.GlbsJrVisning = "" Then
                NyJrLinje.GrpMain = "U"
            Else
                NyJrLinje.GrpMain = Svensk.GlbsJrVisning
            End If
            'näin minkä jrvisning sarakkeessa
            If DefInstance(200, 200).jrVisning = "" Then
                NyJrLinje.GrpMain = JrNavn((HovedKode))
                If NyJrLinje.GrpMain = "" Then
                    NyJrLinje.GrpMain = "U"
                End If
            End If
            ' CodeY overrides GrpCodeY only for code 10000.
            If HovedKode = 10000 And CodeY > 0 Then
                NyJrLinje.GrpCodeY = CodeY
            End If
            NyJrLinje.TnValgt = TnSelected

            NyJrLinje.Treatment = TreatmentGUID
            NyJrLinje.NumberOfTreatments = NumberOfTreatments

            NyJrLinje.LoadForm()

            Dim IsCombiSelected As Boolean = False
            ' Code 24300 never lists teeth. TnSelected is forced to False so the combo gets only
            ' the placeholder item.
            If Not HovedKode = 24300 Then
                For TannNummer = 11 To 88
                    If (TArr(TannNummer, 1) = True Or TArr(TannNummer, 2) = True Or TArr(TannNummer, 3) = True Or TArr(TannNummer, 4) = True Or TArr(TannNummer, 5) = True Or arrSurfaceIndex(TannNummer) > 0) Then
                        Dim IndexToFine2 = 0
                        Dim IndexToFine3 = 0

                        Dim IsCombiSel As Boolean = False

                        If (IsCombiSelected = True) Then
                            IsCombiSel = IsCombiSelectionSurfaceAndRoot(arrSurfaceIndex(TannNummer), IndexToFine2, IndexToFine3)
                        End If
                        If (IsCombiSel = True) Then
                            AddComboBoxToothItem(TannNummer, NyJrLinje, TnLevel, IndexToFine2, True)
                            AddComboBoxToothItem(TannNummer, NyJrLinje, TnLevel, IndexToFine3, True)
                        Else
                            AddComboBoxToothItem(TannNummer, NyJrLinje, TnLevel, arrSurfaceIndex(TannNummer), False)
                        End If
                    End If
                Next
            Else
                TnSelected = False
            End If
            If TnSelected = False Then
                NyJrLinje.cboTn.Items.Add(New frmJrLinje.comboItemMarkedTeeth(LoadResString(322), "", 0))
            End If

            ' Preselects the first item so the line always starts with a tooth choice.
            If NyJrLinje.cboTn.Items.Count > 0 Then
                NyJrLinje.cboTn.SelectedIndex = 0
            End If

            If HovedKode = 22801 Then
                If globalInstance.App.Country = OpusCountry.Sweden Then
                    'Fixed bug SCP-549
                    'Check if allowed
                    If OPUS.BusinessLogic.Const.General.UseFM Then
                        Dim prescriptions As List(Of OPUS.BusinessLogic.Entities.Eprescription.Prescription) = GetEPrescriptions()
                        If (Not CanContinueWithRemittanceOrRemittanceResponse(prescriptions, OPUS.BusinessLogic.Entities.Eprescription.EPrescriptionDraftTypeMessage.Epicrisis)) Then
                            Exit Sub
                        End If
                    End If
                    ' helper is typed As Object, so CheckLib is bound at run time. A False result
                    ' aborts before any dialog opens.
                    Dim helper As Object = New OPUS.UI.Main.Helper.SfmEpicrisisHelper
                    If Not helper.CheckLib Then Exit Sub
                End If

                Dim M1 As New frm_rptEndo()
                M1.Traume = False
                M1.ShowDialog()
                ' A zero GLBLong after the dialog means nothing was produced, and the line is
                ' abandoned.
                If MainOpus.GLBLong Then

                    GLBSString = PrintEndo(GLBEndoID, GLBLong, False)
                    NyJrLinje.tTekst.Text = LoadResString(323) & GLBSString
                Else
                    NyJrLinje = Nothing
                    Exit Sub
                End If
            ElseIf HovedKode = 22800 Then
                If globalInstance.App.Country = OpusCountry.Sweden Then
                    'Fixed bug SCP-549
                    'Check if allowed
                    If OPUS.BusinessLogic.Const.General.UseFM Then
                        Dim prescriptions As List(Of OPUS.BusinessLogic.Entities.Eprescription.Prescription) = GetEPrescriptions()
                        If (Not CanContinueWithRemittanceOrRemittanceResponse(prescriptions, OPUS.BusinessLogic.Entities.Eprescription.EPrescriptionDraftTypeMessage.Epicrisis)) Then
                            Exit Sub
                        End If
                    End If
                    Dim helper As Object = New OPUS.UI.Main.Helper.SfmEpicrisisHelper
                    If Not helper.CheckLib Then Exit Sub
                End If

                GLBSString = PrintPerio(GLBPID, True, False, Nothing)
                If GLBSString <> "" Then
                    NyJrLinje.tTekst.Text = LoadResString(324) & GLBSString
                End If
            ElseIf HovedKode = 22250 Then
                Dim stPid As Integer
                ' Only OpusLang 0, 1 and 3 open a form. Any other value leaves stPid at 0, and the
                ' method exits below.
                If OpusLang = 1 Or OpusLang = 0 Then

                    Dim kelaSp As New frmExaminationRpt(ExaminationFormType.UNDERSOKNADSPECIFIK)

                    kelaSp.ShowDialog()

                    stPid = kelaSp.ExaminationFormID
                ElseIf OpusLang = 3 Then
                    Dim kelaSp As New frmExaminationRptFI(ExaminationFormType.UNDERSOKNADSPECIFIK)

                    kelaSp.ShowDialog()
                    stPid = kelaSp.ExaminationFormID

                    ' The range is set before Value. A DateTimePicker throws
                    ' ArgumentOutOfRangeException for a date outside MinDate to MaxDate, which
                    ' would end in the Catch below.
                    NyJrLinje.dtpBehDato.MinDate = New DateTime(1994, 1, 1)
                    NyJrLinje.dtpBehDato.MaxDate = New DateTime(2050, 12, 31)
                    NyJrLinje.dtpBehDato.Value = kelaSp.OrdinationDate
                    kelaSp = Nothing
                End If

                If stPid > 0 Then
                    GLBLong = stPid
                    If OpusLang = 3 Then
                        PrintKelaSV3(stPid)
                        NyJrLinje.tTekst.Text = ProjectResources.frmJournal_ExaminationFormFinland
                    Else
                        Dim examinationForm As New OPUS.UI.Main.ExaminationFormObject(stPid)
                        examinationForm.Print()
                        NyJrLinje.tTekst.Text = ProjectResources.frmJournal_ExaminationForm
                    End If
                Else
                    Exit Sub
                End If
            ElseIf HovedKode = 22255 Then
                ' If this check fails, nothing is opened and the line goes on with no default
                ' text.
                If OpusLang = 3 AndAlso frmExaminationRptFiSv3.ActiveEmployeeIsValid() Then

                    Dim formSv3 As New frmExaminationRptFiSv3(0, False)
                    formSv3.ShowDialog()
                    Dim idForm As Integer = formSv3.FiSv3FormId
                    NyJrLinje.dtpBehDato.MinDate = New DateTime(1994, 1, 1)
                    NyJrLinje.dtpBehDato.MaxDate = New DateTime(2050, 12, 31)
                    NyJrLinje.dtpBehDato.Value = DateTime.Now
                    If idForm > 0 Then
                        GLBLong = idForm
                        NyJrLinje.tTekst.Text = ProjectResources.frmJournal_ExaminationFormFinland & " (SV 3)"
                    Else
                        Exit Sub
                    End If

                End If
            ElseIf HovedKode = 22803 Then
                If globalInstance.App.Country = OpusCountry.Sweden Then
                    'Fixed bug SCP-549
                    'Check if allowed
                    If OPUS.BusinessLogic.Const.General.UseFM Then
                        Dim prescriptions As List(Of OPUS.BusinessLogic.Entities.Eprescription.Prescription) = GetEPrescriptions()
                        If (Not CanContinueWithRemittanceOrRemittanceResponse(prescriptions, OPUS.BusinessLogic.Entities.Eprescription.EPrescriptionDraftTypeMessage.Epicrisis)) Then
                            Exit Sub
                        End If
                    End If
                End If
                Dim M As New frmEpicrisis
                Dim nameVisibleSearch As Boolean

                ' Cleared so that an id left over from an earlier dialog is not passed to
                ' PrintEpicrisis2.
                GLBEndoID = 0
                M.screenWidth = Me.Width
                M.screenHeight = Me.Height
                M.screenLeft = Me.Left
                M.screenTop = Me.Top + 50
                M.oKode = CStr(22803)
                M.GenID = 0
                M.ShowDialog()

                nameVisibleSearch = M.chkPatientName.Checked

                ' GLBLong is numeric, so any nonzero value counts as True here.
                If GLBLong Then
                    GLBSString = PrintEpicrisis2(GLBEndoID, GLBLong, CStr(22803), nameVisibleSearch)
                    NyJrLinje.tTekst.Text = LoadResString(325) & " " & GLBSString
                Else
                    Exit Sub
                End If
            ElseIf HovedKode = 22806 Then
                If globalInstance.App.Country = OpusCountry.Sweden Then
                    'Fixed bug SCP-549
                    'Check if allowed
                    If OPUS.BusinessLogic.Const.General.UseFM Then
                        Dim prescriptions As List(Of OPUS.BusinessLogic.Entities.Eprescription.Prescription) = GetEPrescriptions()
                        If (Not CanContinueWithRemittanceOrRemittanceResponse(prescriptions, OPUS.BusinessLogic.Entities.Eprescription.EPrescriptionDraftTypeMessage.Epicrisis)) Then
                            Exit Sub
                        End If
                    End If
                End If
                Dim M As New frmEpicrisis
                Dim nameVisibleSearchSurgery As Boolean
                GLBEndoID = 0
                M.screenWidth = Me.Width
                M.screenHeight = Me.Height
                M.screenLeft = Me.Left
                M.screenTop = Me.Top + 50
                M.oKode = CStr(22806)
                M.GenID = 0
                M.ShowDialog()
                nameVisibleSearchSurgery = M.chkPatientName.Checked
                If GLBLong Then
                    GLBSString = PrintEpicrisis2(GLBEndoID, GLBLong, CStr(22806), nameVisibleSearchSurgery)

                    ' Sends one more epicrisis per copy recipient and joins the results with ", ".
                    ' Example: "A" plus copies "B" and "C" gives "A, B, C".
                    If M.lboCopyTo.Items.Count > 0 Then
                        For Each Item As CboItemOpus In M.lboCopyTo.Items
                            GLBSString = GLBSString & ", " & PrintEpicrisis2(GLBEndoID, Item.ID, CStr(22806), nameVisibleSearchSurgery)
                        Next
                    End If
                    NyJrLinje.tTekst.Text = LoadResString("strSurgeryEpicrisisSent") & " " & GLBSString
                    M = Nothing
                Else
                    M = Nothing
                    Exit Sub
                End If
            ElseIf HovedKode = 22100 Then
                If globalInstance.App.Country = OpusCountry.Sweden Then
                    'Check if allowed
                    If OPUS.BusinessLogic.Const.General.UseFM Then
                        Dim prescriptions As List(Of OPUS.BusinessLogic.Entities.Eprescription.Prescription) = GetEPrescriptions()
                        If (Not CanContinueWithRemittanceOrRemittanceResponse(prescriptions, OPUS.BusinessLogic.Entities.Eprescription.EPrescriptionDraftTypeMessage.OrderToDentist)) Then
                            Exit Sub
                        End If
                    End If
                End If
                ' Cleared first, so an empty value after the dialog means it was closed without a
                ' result.
                MainOpus.GLBString = ""
                Dim M As New HenvNy

                M.ShowDialog()
                If MainOpus.GLBString <> "" Then
                    NyJrLinje.tTekst.Text = MainOpus.GLBString
                    ' For this referral the text cannot be edited and Cancel is disabled. 29392
                    ' below leaves the text editable.
                    NyJrLinje.tTekst.Enabled = False
                    NyJrLinje.pbRegbilde.Visible = False
                    NyJrLinje.AvbrytPB.Enabled = False
                Else
                    NyJrLinje = Nothing
                    Exit Sub
                End If
            ElseIf HovedKode = 29399 Then
                MainOpus.GLBString = ""
                Dim M As New HenvNy()
                M.oKode = 29399
                M.ShowDialog()
                If MainOpus.GLBString <> "" Then
                    NyJrLinje.tTekst.Text = MainOpus.GLBString
                    NyJrLinje.tTekst.Enabled = False
                    NyJrLinje.pbRegbilde.Visible = False
                    NyJrLinje.AvbrytPB.Enabled = False
                Else
                    NyJrLinje = Nothing
                    Exit Sub
                End If
            ElseIf HovedKode = 32100 Then
                MainOpus.GLBString = ""
                Dim M As New OPUS.Original.frm_Tekniker
                ' If frm_Tekniker did not initialize, it is disposed and the missing component is
                ' reported. No line is created.
                If M.FormInitialized Then
                    M.ShowDialog()
                    If MainOpus.GLBString <> "" Then
                        NyJrLinje.tTekst.Text = MainOpus.GLBString
                        NyJrLinje.pbRegbilde.Visible = False
                        NyJrLinje.AvbrytPB.Enabled = False
                    Else
                        NyJrLinje = Nothing
                        Exit Sub
                    End If
                Else
                    M.Dispose()
                    Call ErorrMessageMissingOcxComponent("THREED20.OCX")
                    Exit Sub
                End If
            ElseIf HovedKode = 29392 Then
                If globalInstance.App.Country = OpusCountry.Sweden Then
                    'Check if allowed
                    If OPUS.BusinessLogic.Const.General.UseFM Then
                        Dim prescriptions As List(Of OPUS.BusinessLogic.Entities.Eprescription.Prescription) = GetEPrescriptions()
                        If (Not CanContinueWithRemittanceOrRemittanceResponse(prescriptions, OPUS.BusinessLogic.Entities.Eprescription.EPrescriptionDraftTypeMessage.OrderToDentist)) Then
                            Exit Sub
                        End If
                    End If
                End If
                MainOpus.GLBString = ""
                Dim M As New HenvNy()
                M.oKode = 29392
                M.ShowDialog()
                If MainOpus.GLBString <> "" Then
                    NyJrLinje.tTekst.Text = MainOpus.GLBString
                    NyJrLinje.pbRegbilde.Visible = False
                    NyJrLinje.AvbrytPB.Enabled = False
                Else
                    NyJrLinje = Nothing
                    Exit Sub
                End If
            ElseIf HovedKode = 22150 Or HovedKode = 22850 Or HovedKode = 22151 Then
                ' These codes use GLBString as the caller left it; it is not cleared here.
                NyJrLinje.tTekst.Text = MainOpus.GLBString
                If HovedKode = 22850 Then
                    NyJrLinje.AllowDeleteTextInTextBox = False
                ElseIf HovedKode = 22150 OrElse HovedKode = 22151 Then
                    NyJrLinje.ReferralDate = refDate
                End If
            ElseIf HovedKode = 29400 Or HovedKode = 20450 Then
                'fram_for_tekst
                If GLBLongEndo > 0 Then
                    NyJrLinje.Tn = BNum(objJr.rs.Fields("Tann").Value)
                    Dim endo As New ADODB.Recordset
                    endo.Open("SELECT * FROM Endo WHERE ID = " & GLBLongEndo, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    If Not endo.EOF Then
                        ' Fills seven rows, 0 to 6, from columns M1S, M2S and M3S. Example: S = 3
                        ' reads M13, M23 and M33 into tLengde3, tReamer3 and tRef3. A DBNull
                        ' column leaves that control's text as it is.
                        For S = 0 To 6
                            If Not (IsDBNull(endo.Fields("M1" & S).Value)) Then
                                NyJrLinje.frameEndo.Controls("tLengde" & S.ToString).Text = endo.Fields("M1" & S).Value
                            End If
                            If Not (IsDBNull(endo.Fields("M2" & S).Value)) Then
                                NyJrLinje.frameEndo.Controls("tReamer" & S.ToString).Text = endo.Fields("M2" & S).Value
                            End If
                            If Not (IsDBNull(endo.Fields("M3" & S).Value)) Then
                                NyJrLinje.frameEndo.Controls("tRef" & S.ToString).Text = endo.Fields("M3" & S).Value
                            End If
                        Next S
                        endo.Close()
                    End If
                    endo = Nothing
                End If
            ElseIf HovedKode = 22805 Then
                If globalInstance.App.Country = OpusCountry.Sweden Then

                    'Fixed bug SCP-549
                    'Check if allowed
                    If OPUS.BusinessLogic.Const.General.UseFM Then
                        Dim prescriptions As List(Of OPUS.BusinessLogic.Entities.Eprescription.Prescription) = GetEPrescriptions()
                        If (Not CanContinueWithRemittanceOrRemittanceResponse(prescriptions, OPUS.BusinessLogic.Entities.Eprescription.EPrescriptionDraftTypeMessage.Epicrisis)) Then
                            Exit Sub
                        End If
                    End If
                    Dim helper As Object = New OPUS.UI.Main.Helper.SfmEpicrisisHelper
                    If Not helper.CheckLib Then Exit Sub
                End If

                Dim M1 As New frm_rptEndo()
                M1.Traume = True
                M1.ShowDialog()
                If MainOpus.GLBLong Then

                    GLBSString = PrintEndo(GLBEndoID, GLBLong, True)
                    NyJrLinje.tTekst.Text = LoadResString(6231) & " " & LoadResString(6232) & " " & GLBSString
                Else
                    Exit Sub
                End If
            End If

            ' This chain runs after the one above. For 20450 the endo fields stay filled and the
            ' text is then set to strPelare.
            If HovedKode = 10300 Then
                NyJrLinje.tTekst.Text = LoadResString(327)
                NyJrLinje.HonFrame.Visible = False
                ' TilleggsKode 5 also makes this code save automatically below.
                If TilleggsKode = 5 Then
                    NyJrLinje.KodeOpt(5).Checked = True
                End If
            ElseIf HovedKode = 10200 Then
                NyJrLinje.tTekst.Text = LoadResString(328)
                If TilleggsKode = 1 Then
                    NyJrLinje.tTekst.Text = "[a] " & NyJrLinje.tTekst.Text
                End If
            ElseIf HovedKode = 10100 Then
                NyJrLinje.tTekst.Text = LoadResString(329)
                If TilleggsKode = 1 Then
                    NyJrLinje.tTekst.Text = "[a] " & NyJrLinje.tTekst.Text
                End If
            ElseIf HovedKode = 4000 Then
                NyJrLinje.tTekst.Text = LoadResString(330)
            ElseIf HovedKode = 6101 Then
                NyJrLinje.tTekst.Text = LoadResString(331)
            ElseIf HovedKode = 6201 Then
                NyJrLinje.tTekst.Text = LoadResString(332)
            ElseIf HovedKode = 4900 Then
                NyJrLinje.tTekst.Text = LoadResString(952)
            ElseIf HovedKode = 5001 Then
                NyJrLinje.tTekst.Text = LoadResString(953)
            ElseIf HovedKode = 6100 Then
                NyJrLinje.tTekst.Text = LoadResString(299)
            ElseIf HovedKode = 6200 Then
                NyJrLinje.tTekst.Text = LoadResString(300)
            ElseIf HovedKode = 20000 Then
                NyJrLinje.tTekst.Text = LoadResString(333)
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 20100 Then
                NyJrLinje.tTekst.Text = LoadResString(334)
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 20700 Then
                NyJrLinje.tTekst.Text = LoadResString(335)
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 20600 Then
                NyJrLinje.tTekst.Text = LoadResString(336)
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 20900 Then
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.tTekst.Text = LoadResString(337)
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 20200 Then
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.tTekst.Text = LoadResString(338)
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 21100 Then
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.tTekst.Text = LoadResString(339)
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 20400 Then
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.tTekst.Text = LoadResString(340)
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 20500 Then
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.tTekst.Text = LoadResString(341)
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 20300 Then
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.tTekst.Text = LoadResString(342)
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 20800 Then
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.tTekst.Text = LoadResString(343)
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 20950 Then
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.tTekst.Text = LoadResString(358)
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 21200 Then
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.tTekst.Text = LoadResString(359)
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 21500 Then
                NyJrLinje.tTekst.Text = LoadResString("strPreviousTraumaText")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 21400 Then
                NyJrLinje.tTekst.Text = LoadResString("strPreviousTempEndoText")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 21300 Then
                NyJrLinje.tTekst.Text = LoadResString("strPreviousTempCrownText")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 20460 Then
                NyJrLinje.tTekst.Text = LoadResString("strRootSeparation")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 10000 Then

                If TilleggsKode = 0 Then
                    NyJrLinje.tTekst.Text = LoadResString(344)
                ElseIf TilleggsKode = 1 Then
                    NyJrLinje.tTekst.Text = LoadResString(345)
                ElseIf TilleggsKode = 2 Then
                    NyJrLinje.tTekst.Text = LoadResString(346)
                ElseIf TilleggsKode = 3 Then
                    NyJrLinje.tTekst.Text = GetCaries3Text(CodeY)
                ElseIf TilleggsKode = 4 Then
                    NyJrLinje.tTekst.Text = GetCaries4Text(CodeY)
                ElseIf TilleggsKode = 5 Then
                    NyJrLinje.tTekst.Text = GetCaries5Text(CodeY)
                ElseIf TilleggsKode = 6 Then
                    NyJrLinje.tTekst.Text = LoadResString(350)
                ElseIf TilleggsKode = 7 Then
                    NyJrLinje.tTekst.Text = "Rotkaries"
                End If
            ElseIf HovedKode = 10500 Then
                NyJrLinje.tTekst.Text = LoadResString(351)
            ElseIf HovedKode = 10600 Then
                NyJrLinje.tTekst.Text = LoadResString(352)
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 10400 Then
                NyJrLinje.tTekst.Text = LoadResString(353)
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 12400 Then
                NyJrLinje.tTekst.Text = LoadResString("str9537")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 12403 Then
                NyJrLinje.tTekst.Text = LoadResString("strApikal")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 12401 Then
                NyJrLinje.tTekst.Text = LoadResString("strPulpitt")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 12402 Then
                NyJrLinje.tTekst.Text = LoadResString("strNekrose")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 11001 Then
                NyJrLinje.tTekst.Text = LoadResString("strOverheng")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 11002 Then
                NyJrLinje.tTekst.Text = LoadResString("strFraktur")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 11000 Then
                NyJrLinje.tTekst.Text = LoadResString("strObs")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 11003 Then
                NyJrLinje.tTekst.Text = LoadResString("strHypomineralisasjon")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 11004 Then

                Select Case TilleggsKode
                    Case 1
                        NyJrLinje.tTekst.Text = OPUS.UI.Components.Properties.Resources.mnuObs_Erosion1
                    Case 2
                        NyJrLinje.tTekst.Text = OPUS.UI.Components.Properties.Resources.mnuObs_Erosion2
                    Case 3
                        NyJrLinje.tTekst.Text = OPUS.UI.Components.Properties.Resources.mnuObs_Erosion3
                    Case 4
                        NyJrLinje.tTekst.Text = OPUS.UI.Components.Properties.Resources.mnuObs_Erosion4
                    Case Else
                        NyJrLinje.tTekst.Text = LoadResString("strErosjon")
                End Select
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 11005 Then
                NyJrLinje.tTekst.Text = LoadResString("strAttrisjon")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 11006 Then
                NyJrLinje.tTekst.Text = LoadResString("strAbrasjon")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 12100 Then
                NyJrLinje.tTekst.Text = LoadResString("strTraume")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 10700 Then
                NyJrLinje.tTekst.Text = LoadResString("strOvertalligtann")
            ElseIf HovedKode = 28300 Or HovedKode = 20450 Then
                NyJrLinje.tTekst.Text = LoadResString("strPelare")
            ElseIf HovedKode = 29371 Then
                NyJrLinje.GrpCodeX = 0
                NyJrLinje.GrpMain = "U"
                NyJrLinje.tTekst.Text = LoadResString("frmMottKjeveorto_Text")
                NyJrLinje.chkAmountOnlyOnce = Nothing
            End If

            ' A Guid compared with Nothing is Guid.Empty, so any non-empty TreatmentGUID takes the
            ' silent save path.
            If TreatmentGUID <> Nothing Then
                ' This is part of the sequence of adding postponed fees. Do not show any
                ' window, just create the Journal Line
                NyJrLinje.WindowState = FormWindowState.Minimized
                NyJrLinje.Show()
                NyJrLinje.Lagre(0)
                NyJrLinje.Close()
                NyJrLinje.WindowState = FormWindowState.Normal
            ElseIf NyJrLinje.GrpMain = "D" And _recordSettings(RecordSettings.ShowDocLineSepWin).ValueToBool() _
            And Not HovedKode = 10200 And Not HovedKode = 10100 _
            And Not (HovedKode = 10300 And TilleggsKode = 5) Then
                NyJrLinje.ShowDialog(DefInstance(200, 200))
            ElseIf (DefInstance(200, 200).flashOn _
                And ((NyJrLinje.GrpMain = "P" _
                        Or NyJrLinje.GrpMain = "U") _
                        And DoLynet((HovedKode)))) _
                    Or HovedKode = 10200 Or HovedKode = 10000 Or HovedKode = 4000 Or HovedKode = 10500 Or HovedKode = 10600 Or HovedKode = 6200 Or HovedKode = 6100 _
                    Or HovedKode = 10400 Or HovedKode = 22150 Or HovedKode = 22151 Or HovedKode = 10100 Or HovedKode = 22801 _
                    Or HovedKode = 22803 Or HovedKode = 22806 Or HovedKode = 22250 Or HovedKode = 22255 Or HovedKode = 6101 Or HovedKode = 6201 Or HovedKode = 4900 Or HovedKode = 5001 Or (HovedKode = 10300 And TilleggsKode = 5) Or HovedKode = 29371 Then

                ' edited 02.11.2017 to get "HovedKode = 10200" included, ensuring that normal lines are flashed despite the calling of InitNyJrLn() had flash = false last time.
                ' when codes like CI are selected the 'flashon' is wrong, also all other lines are flashed but CI is wrongly not flashed because of this.
                ' edited 16.01.2014 to get "HovedKode = 10100" included, ensuring that normal lines are flashed despite the calling of InitNyJrLn() had flash = false last time.
                'Endret til else if av flaten status === 3 ble ikke lynet lenger
                NyJrLinje.WindowState = FormWindowState.Minimized  ' Start with the 'ÁddD journal line'-window minimized.
                NyJrLinje.Show()
                NyJrLinje.Lagre(0)
                NyJrLinje.Close()
                NyJrLinje.WindowState = FormWindowState.Normal  ' Set back the window to 'normal/shown', so it's easier for the user to reopen it on a later state her.
            ElseIf DefInstance(200, 200).flashOn _
                And NyJrLinje.GrpMain = "D" And DoLynet((HovedKode)) _
                        And Not _recordSettings(RecordSettings.ShowDocLineSepWin).ValueToBool() Then
                ' Start with the 'ÁddD journal line'-window minimized.
                NyJrLinje.WindowState = FormWindowState.Minimized
                ' Show the form, needed to create it.
                NyJrLinje.Show()
                ' Save it, create it to the journal.
                NyJrLinje.Lagre(0)
                NyJrLinje.Close()
                ' Set back the window to 'normal/shown', so it's easier for the user to reopen it on a later state her.
                NyJrLinje.WindowState = FormWindowState.Normal
            Else
                ' Finally... show at least it!
                NyJrLinje.ShowDialog(DefInstance(200, 200))
            End If

            ' This runs whether or not the dialog above saved a line.
            If HovedKode = 24000 Then
                Dim mainController As New OPUS.BusinessLogic.Controllers.RemittanceController
                mainController.UpdateReceivedRemittanceToUnderTreatement(CType(globalInstance.ActiveCustomer, OPUS.Data.Main.Actor).ActorID)
            End If

            ' Only the interactive path clears the selection and GLBLong. The TreatmentGUID path
            ' keeps them for the next fee in its sequence.
            If TreatmentGUID = Nothing Then
                ResettFlater(False)
                GLBLong = 0
                ' Refreshes only when the caller asked for it and the line form has not already
                ' refreshed the customer.
                If bVelgFraBase And Not NyJrLinje.ActiveCustomerRefreshed Then
                    globalInstance.DoRefreshDentalForms(Nothing, False, False)
                End If
            End If
            NyJrLinje = Nothing

        Catch ex As Exception
            VisErr(DefInstance(200, 200), ex, "Journal1.InitNyJrLn")
        End Try
        ' An Exit Sub inside the Try skips this line. The feature end is logged only after a full
        ' run or a caught exception.
        BusinessLogic.PerformanceLogger.Instance.FeatureEnded("InitNyJrLn")
    End Sub

    ' From Journal.19.vb; waits for: 'eQulanLogin' is not declared. It may be inaccessible due to its protection level.
    Private Sub mnuEQulanOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim eQulanService As New BusinessLogic.ServiceEQulan.eQulanOpusPortTypeClient()
            Dim sessionId As Object = eQulanLogin(eQulanService)

            If Not sessionId = "0" Then
                Dim urlResult As BusinessLogic.ServiceEQulan.eQulanOpus_Url = eQulanService.SSOUrl(sessionId)
                If urlResult.success Then
                    ' The version check runs after the URL was fetched. The embedded browser
                    ' window is opened only on IE 10 or later, with emulation set first.
                    If OpusGlobal.Instance.GetInstalledIEVersion.Major < 10 Then
                        UserMessage.ShowError(ProjectResources.Equlan_Error_Must_Install_IE_Browser_V10_Or_Higher)
                        Return
                    End If
                    OpusGlobal.Instance.ManageIEBrowserEmulation()
                    BusinessLogic.Facade.ExternalServices.CreateBrowserWindow(urlResult.url, "eQulan", 1200, 800)

                Else
                    UserMessage.ShowError(urlResult.error_message)
                End If
            End If
        Catch ex As Exception
            UserMessage.ShowError("eQulan error: " & ex.Message)
        End Try
    End Sub

    ' From Journal.19.vb; waits for: 'eQulanLogin' is not declared. It may be inaccessible due to its protection level.
    Private Sub mnuEqulanPatient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            Dim eQulanService As New BusinessLogic.ServiceEQulan.eQulanOpusPortTypeClient()
            Dim sessionId As Object = eQulanLogin(eQulanService)

            If Not sessionId = "0" Then
                Dim urlResult As BusinessLogic.ServiceEQulan.eQulanOpus_Url = eQulanService.DeviationUrl(sessionId)
                If urlResult.success Then
                    If OpusGlobal.Instance.GetInstalledIEVersion.Major < 10 Then
                        UserMessage.ShowError(ProjectResources.Equlan_Error_Must_Install_IE_Browser_V10_Or_Higher)
                        Return
                    End If
                    OpusGlobal.Instance.ManageIEBrowserEmulation()
                    BusinessLogic.Facade.ExternalServices.CreateBrowserWindow(urlResult.url, "eQulan", 1200, 800)

                    Dim deviationData As BusinessLogic.ServiceEQulan.eQulanOpus_Deviation
                    deviationData = eQulanService.DeviationData(sessionId)

                    ' The highest RefTBID among Kode 22650 rows is the newest incident already
                    ' recorded. It is taken over every patient's rows, because the query has no
                    ' PID filter.
                    Dim oldJournalID As Integer = DatabaseFactory.ExecuteScalar("SELECT ISNULL(MAX(RefTBID),0) FROM Journal WHERE Kode = " & 22650, Nothing, Nothing)

                    ' A row is added only for an incident number above every stored one. If the
                    ' highest stored is 41, incident 42 adds a row, while 41 or lower adds
                    ' nothing, so reopening the menu does not duplicate the entry.
                    If deviationData.id > oldJournalID Then

                        Dim rsDB As New ADODB.Recordset
                        ' The 0=1 filter opens an empty, updatable recordset that carries the
                        ' Journal columns, so AddNew can build one row.
                        rsDB.Open("SELECT TOP 1 * FROM Journal WHERE 0=1", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
                        rsDB.AddNew()
                        rsDB.Fields("Tekst").Value = "Avvikelse registrerad i eQulan. Ärendenummer: " & deviationData.id
                        rsDB.Fields("BID").Value = pubWID
                        rsDB.Fields("RID").Value = pubCID
                        rsDB.Fields("PID").Value = GLBPID
                        rsDB.Fields("Dato").Value = Now
                        ' This Kode must stay equal to the one in the MAX query above, or the
                        ' duplicate check stops seeing these rows.
                        rsDB.Fields("Kode").Value = CShort(22650)
                        rsDB.Fields("RefTBID").Value = deviationData.id
                        rsDB.Fields("Hon").Value = 0
                        rsDB.Fields("Status").Value = "U"
                        rsDB.Fields("User_ID").Value = OpusGlobal.Instance.ActiveUser.UserID
                        rsDB.Fields("Fakturert").Value = 1
                        rsDB.Update()
                        rsDB.Close()
                        ' Reloads the grid so the new row is visible.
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

    ' From Journal.19.vb; waits for: Type 'Rallavik.UI.Main.Helper.EPrescriptionNorwayFMHelper' is not defined.
    Private Sub ShowPrescription(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            Dim ec = New BusinessLogic.Controllers.ExternalUserController()
            ' The password is passed on in its encrypted form and is not decrypted here.
            Dim EncryptedPassword As Object = ec.GetEncryptedPassword(OpusGlobal.Instance.ActiveUser.UserID)

            Dim NorwayFMHelper As New Rallavik.UI.Main.Helper.EPrescriptionNorwayFMHelper

            Dim FMOrganization As BusinessLogic.Entities.Eprescription.FMOrganization = NorwayFMHelper.GetFMOrganization

            Dim ea As New BusinessLogic.EventArg.OpenView.OpenEprescriptionNorwayEventArgs()
            ea.EprescriptionController = New BusinessLogic.Controllers.EprescriptionController(New Rallavik.ERecept.Adapters.ProxyForskrivningsModulAdapter())
            ea.PatientRow = OpusGlobal.Instance.ActiveCustomer.drActor
            ea.UserName = OpusGlobal.Instance.ActiveUser.UserName
            ea.UserPassword = EncryptedPassword
            ea.RecordID = CInt(objJr.rs.Fields("ID").Value)
            ea.HerId = FMOrganization.HerId
            BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(Me, ea, BusinessLogic.Coordinators.MessageQueues.General)
        Catch ex As Exception
            HandleError(ex)
        End Try

    End Sub

    ' From Journal.20.vb; waits for: Type 'SubscriptionFunctions' is not defined.
    Private Sub MenuEndSubscription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim linkedTBID As Integer = DataKonv.IkkeNullInteger(objJr.rs.Fields("RefTBID").Value)
        Dim subscriptionId As Integer = DataKonv.IkkeNullInteger(objJr.rs.Fields("AID").Value)

        Dim subscriptionHelper As New SubscriptionFunctions
        If subscriptionHelper.EndSubscriptionForMessageId(Me, linkedTBID, subscriptionId) Then
            ' The dental forms are refreshed only when the subscription was actually ended.
            OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
        End If
    End Sub

    ' From Journal.20.vb; waits for: Type 'OPUS.UI.Main.frmDeletePermanentReason' is not defined.
    Private Sub BypassTodaysCode(ByVal sender As Object, ByVal e As BusinessLogic.EventArg.BypassTodaysCodeArgs)

        Dim userDiag As New OPUS.UI.Main.frmDeletePermanentReason

        If userDiag.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Dim userText As String = userDiag.txtReason.Text

            ' The reason must be 20 to 255 characters inclusive. Otherwise e.Verified is left
            ' untouched, so the caller sees it as not verified. Cancelling the dialog shows no
            ' message at all.
            If userText.Length >= 20 AndAlso userText.Length <= 255 Then
                e.Verified = True
                e.ReasonText = userText
            Else
                UserMessage.ShowError("Not verified, try again!")
            End If
        End If


    End Sub

    ' From Journal.20.vb; waits for: 'IsInvoiceExported' is not a member of 'InvoiceExportController'.
    Private Function IsExportedInvoiceRow(id As Integer) As Boolean

        Dim controller As New BusinessLogic.Controllers.JournalController()
        Dim journalRow As DataRow = controller.GtalsaNixRow(id)
        ' Only Kode 22000 rows can count as exported invoice rows; every other row returns False.
        If journalRow("Kode") = 22000S Then
            Dim invoiceID As Integer = DataKonv.IkkeNullInteger(journalRow("FaktId"))
            Return BusinessLogic.Facade.Economy.InvoiceExport.IsInvoiceExported(invoiceID)
        End If

        Return False

    End Function

    ' From Journal.20.vb; waits for: 'InvoiceStatus' is not declared. It may be inaccessible due to its protection level.
    Private Function IsInvoiceExported(invoiceRow As DataRow) As Boolean
        Return CShort(invoiceRow("PurreStatus")) = InvoiceStatus.Sent
    End Function

    ' From Journal.20.vb; waits for: 'DbInvoice' is not declared. It may be inaccessible due to its protection level.
    Private Function IsMainInvoice(invoiceRow As DataRow) As Boolean
        Return CShort(invoiceRow("Type")) = DbInvoice.InvoiceType.MainInvoice
    End Function

    ' From Journal.20.vb; waits for: 'Enums' is not declared. It may be inaccessible due to its protection level.
    Private Sub mnuSjukraApplicationItem_Click(sender As Object, e As System.EventArgs)
        Dim journalIds = GetSelectedRowsApplication()
        If journalIds.Count = 0 Then
            UserMessage.ShowWarning(ProjectResources.Journal_MissingSelectedPlannedTreatment)
            Return
        End If

        Dim clickedItem = DirectCast(sender, MenuItem)

        Dim applicationType As BusinessLogic.Enums.SjukraApplicationType

        ' Menu items are told apart by their Name, so renaming one in the designer changes its
        ' type. Any other sender falls through to KäkkirugiBehandling.
        If clickedItem.Name = "mnuSjukraApplication1" Then
            applicationType = BusinessLogic.Enums.SjukraApplicationType.KortTidTandVård

        ElseIf clickedItem.Name = "mnuSjukraApplication2" Then
            applicationType = BusinessLogic.Enums.SjukraApplicationType.UtvidadVård

        ElseIf clickedItem.Name = "mnuSjukraApplication3" Then
            applicationType = BusinessLogic.Enums.SjukraApplicationType.KäkOrtopedisk

        ElseIf clickedItem.Name = "mnuSjukraApplication4" Then
            applicationType = BusinessLogic.Enums.SjukraApplicationType.PlastiskKirurgi
        Else
            applicationType = Enums.SjukraApplicationType.KäkkirugiBehandling
        End If

        Dim applicationArgs As New Rallavik.BusinessLogic.EventArg.OpenSjukraApplicationEventArgs()
        applicationArgs.ApplicationType = applicationType
        applicationArgs.ApplicationId = -1
        applicationArgs.JournalIds = journalIds

        OpenApplication(sender, applicationArgs)

    End Sub

    ' From Journal.20.vb; waits for: Type 'UI.Main.frmSignaturePreview' is not defined.
    Private Sub mnuSignWithSignpad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim signaturedeviceTable As DataSet = (New DataAccess.Main.BusinessFetcher()).GetSignatureDeviceForBusiness(_opusGlobal.ActiveBusiness.ActorID, _opusGlobal.ActiveComputer.ComputerID)

        ' Without a signature device registered for this business and computer, the menu does
        ' nothing and shows no message.
        If signaturedeviceTable.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If

        'Hent signaturereader for eieren av Journal og pasient.
        Dim SignaturDeviceID As Integer = signaturedeviceTable.Tables(0).Rows(0)("SignatureDevice_ID")
        Dim SignaturDeviceRow As DataRow() = signaturedeviceTable.Tables("SignatureDevice").Select("SignatureDeviceID = " + SignaturDeviceID.ToString() + " ")
        Dim journalID As Integer = objJr.rs.Fields("ID").Value
        Dim invoiceID As Integer = objJr.rs.Fields("FaktID").Value
        Dim patientName As String = _opusGlobal.ActiveCustomer.DisplayedName()
        ' A Tag of 2 on mnuSignatureCreate selects co-signing.
        Dim isCoSign As Boolean = (mnuSignatureCreate.Tag = 2)
        Dim frmPreview As New UI.Main.frmSignaturePreview(SignaturDeviceRow(0), patientName, journalID, invoiceID, isCoSign)
        frmPreview.ShowDialog()

        'Context menu shows customer selected in frmSignaturePreview if any
        VelgFraBase(True, False)

    End Sub

    ' From Journal.20.vb; waits for: Type 'Rallavik.BusinessLogic.Controllers.OptinController' is not defined.
    Private Sub mnuChangeBuyersReference_Click(sender As System.Object, e As System.EventArgs)

        Dim optinController As New Rallavik.BusinessLogic.Controllers.OptinController
        Dim optinIsEnabledInBusiness = optinController.IsOptinEnabledInBELSAVEL(_opusGlobal.ActiveBusiness.ActorID())
        ' If opt-in is not enabled for the business, the menu does nothing and shows no message.
        If Not optinIsEnabledInBusiness Then
            Return
        End If
        Dim invoiceID As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value)
        ' Persons check the invoice reached through the connected payment and edit OrderReference.
        ' All other actor types check the invoice itself and edit EHFReference.
        If _opusGlobal.ActiveCustomer.ActorType = Opus.Data.Main.ActorType.Person Then
            If IsConnectedInvoiceRowExported(invoiceID) Then
                UserMessage.ShowInformation(ProjectResources.frmJournal_ConnectedInvoiceRowIsExported)
                Return
            End If
        ElseIf IsInvoiceRowExported(invoiceID) Then

            UserMessage.ShowInformation(ProjectResources.frmJournal_InvoiceRowIsExported)
            Return
        End If

        ' Fetch reference value from database record for this journal row's linked invoice
        Dim invoiceRow As New ADODB.Recordset
        invoiceRow.Open("SELECT ID, OrderReference, EHFReference FROM Betaling WHERE ID = " & invoiceID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        If _opusGlobal.ActiveCustomer.ActorType = Opus.Data.Main.ActorType.Person Then
            Dim currentReference = invoiceRow.Fields("OrderReference").Value.ToString()
            Dim newReference = UserMessage.InputBox(Me, ProjectResources.frmJournal_mnuChangeBuyersReference, ProjectResources.frmJournal_mnuChangeBuyersReference + ":", currentReference, Windows.Forms.HorizontalAlignment.Left)
            ' An empty answer leaves the reference unchanged, so a reference cannot be cleared
            ' here. The recordset is closed before returning.
            If newReference = "" Then
                invoiceRow.Close()
                Return
            End If
            invoiceRow.Fields("OrderReference").Value = newReference

        Else
            Dim currentReference = invoiceRow.Fields("EHFReference").Value.ToString()
            Dim newReference = UserMessage.InputBox(Me, ProjectResources.frmJournal_mnuChangeBuyersReference, ProjectResources.frmJournal_mnuChangeBuyersReference + ":", currentReference, Windows.Forms.HorizontalAlignment.Left)
            If newReference = "" Then
                invoiceRow.Close()
                Return
            End If
            invoiceRow.Fields("EHFReference").Value = newReference
        End If

        invoiceRow.Update()
        invoiceRow.Close()

    End Sub

    ' From Journal.20.vb; waits for: 'UtgK' is not declared. It may be inaccessible due to its protection level.
    Private Sub mnuChangeEHFReference_Click(sender As System.Object, e As System.EventArgs)

        Dim journalID As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("ID").Value)
        Dim annenBetalingID As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("AnBetID").Value)
        Dim annenBetalingKode As Integer
        Dim faktID As Integer
        Dim customerID As Integer

        Dim controller As New BusinessLogic.Controllers.SveaFinansController()
        Dim eHFReference As String = controller.GetEHFReference(journalID, annenBetalingID, faktID, customerID, annenBetalingKode)

        Dim newEHFReference = UserMessage.InputBox(Me, ProjectResources.frmJournal_mnuChangeEHFReference, ProjectResources.frmJournal_mnuChangeEHFReference + ":", eHFReference, Windows.Forms.HorizontalAlignment.Left)
        ' Blank or unchanged input writes nothing to the invoice or the journal text.
        If String.IsNullOrWhiteSpace(newEHFReference) OrElse eHFReference = newEHFReference Then
            Return
        End If

        Dim invoiceController As New BusinessLogic.Controllers.InvoiceController()
        invoiceController.UpdateEHFReference(faktID, newEHFReference)

        Dim customerNumber As Integer = _opusGlobal.GetCustomer(customerID).Data.CustomerNumber
        Dim formattedHon As String = VB6.Format(objJr.rs.Fields("Hon").Value, "Standard")

        Dim ocrLine As String = If(objNet.Utg1 = UtgK.Ledsaga_uten_utgutter, LoadResString(4399), LoadResString(4366))
        ' The layout is "<ocr text> <customer number>, <currency> <Hon> <EHF label>: <new
        ' reference>", and it replaces the journal row's text.
        Dim journalText As String = String.Format("{0} {1}, {2} {3} {4}: {5}", ocrLine, customerNumber, Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound), formattedHon, ProjectResources.FAKTKVIT_EHFReferance, newEHFReference)

        Dim journalController As New BusinessLogic.Controllers.JournalController()
        journalController.UpdateJournalText(journalID, journalText)

        _opusGlobal.RefreshActiveCustomer(Me)
    End Sub

    ' From Journal.20.vb; waits for: 'PersonalServiceHelper' is not declared. It may be inaccessible due to its protection level.
    Private Sub cmdSFM_Click(sender As System.Object, e As System.EventArgs)
        ' When the personal service data needs updating, the patient is reopened instead, and SFM
        ' is neither opened nor registered on this click.
        If PersonalServiceHelper.NeedUpdateFromPersonalService Then
            _opusGlobal.OpenPatientByID(sender, New Opus.Data.Main.OpusActorEventArgs(_opusGlobal.ActiveCustomer.ActorID(), Opus.Data.Main.ActorType.Person, False, False, -1, -1))
            Return
        End If
        _opusGlobal.OpenSFM(sender, e)
        Call CObj(New SfmJournalHelper()).RegisterMedicationsChecked()
    End Sub

    ' From Journal.7.vb; waits for: 'DKCheckPricesSFUdanmark' is not a member of 'modDansk'.
    ''' <summary>
    ''' Hides journal line recordID and inserts a completed copy in one transaction, then may ask to
    ''' update the patient's recall. Returns -1 when the Danish price check rejects the line,
    ''' otherwise 0. intSFU and intDanmark are handed to that check; when either is 1, FKHON or
    ''' FKHON2 takes the amount it returns. intRev is set to 1 once the recall question has been
    ''' asked, so a caller passing the same variable again is not asked twice.
    ''' </summary>
    Private Function SetDone(ByVal recordID As Integer, _
                             ByRef intSFU As Short, _
                             ByRef intDanmark As Short, _
                             ByRef intRev As Short) As Integer

        Dim intNr As Short
        Dim i As Integer


        'Settes journallinjen til fullført tas den ut
        'fra åpenheten er det bedre å sla en marert linje, slik at en vet 
        'det er garnert for et tap av data og ikke bare en liten tastefeil


        Dim strSQL As String
        Dim newID As Integer
        Dim SrcRs As ADODB.Recordset = Nothing
        Dim DstRs As ADODB.Recordset
        Dim iField As Short
        Dim varKode As Object
        Dim aConnection As ADODB.Connection = Nothing
        Dim intTmp As Short
        Dim tt As Boolean
        Dim CurrentYear As Integer
        Dim checkResult As Integer
        Dim dmeNewInsuranceSystem As Object
        Dim dmeSFU As Object
        Dim dmeDanmark As Object
        Dim dmeIntHon As Object

        Try
            i = recordID
            aConnection = New ADODB.Connection
            aConnection.ConnectionString = AdoCon.ConnectionString
            aConnection.Open()
            aConnection.BeginTrans()

            SrcRs = New ADODB.Recordset
            ' A static cursor keeps the values read here, so the copy still takes the original
            ' values after the UPDATE below hides and recodes the row.
            SrcRs.Open("SELECT * FROM Journal WHERE ID = " & i, aConnection, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not SrcRs.EOF Then
                If OpusLang = DKRegCS.RegionISO.Danemark Then
                    intTmp = DataKonv.IkkeNullTall(modODBC.sqlGet("SELECT DebitType FROM DKPatientActor WHERE ActorID = " & objPas.ActorID, True, Nothing))
                    checkResult = modDansk.DKCheckPricesSFUdanmark(intNr, intSFU, intDanmark, _
                                                i, _
                    JOURNAL1.NoOfSurfaces(SrcRs), _
                                                intTmp, dmeSFU, dmeDanmark, dmeIntHon)

                    ' Setting aConnection to Nothing before Exit Function keeps the Finally block
                    ' from rolling back a second time.
                    If checkResult = -1 Then
                        SetDone = -1
                        SrcRs.Close()
                        SrcRs = Nothing
                        aConnection.RollbackTrans()
                        aConnection.Close()
                        aConnection = Nothing
                        Exit Function
                    End If

                End If

                ' tt becomes True only in Sweden, when the pre-assessment message for this line
                ' has SubmitResult "D". The copy then gets Fordeling "P" and FKHON and FKHON2 of
                ' 0, and the user is told the line was rejected.
                tt = False
                If OpusLang = DKRegCS.RegionISO.Sverige Then

                    Dim ds As System.Data.DataSet
                    ' SubmitResult 

                    ds = DatabaseFactory.ExecuteDataSet("SELECT SubmitResult FROM SeClaimMessageTreatments WHERE Record_ID = " & i & " AND PreAssessmentPlannedRecord_ID = " & i, Nothing, Nothing, Nothing, 30, System.Data.CommandType.Text)
                    Dim subR As Object = ""
                    ' AndAlso stops before reading a missing row or comparing DBNull. No row, a
                    ' null and an empty value all leave subR as "".
                    If ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 AndAlso ds.Tables(0).Rows(0)("SubmitResult") IsNot DBNull.Value AndAlso ds.Tables(0).Rows(0)("SubmitResult") <> "" Then
                        subR = ds.Tables(0).Rows(0)("SubmitResult")
                    End If

                    If subR = "D" Then

                        tt = True

                    End If
                End If

                ' Kode is read before the original is recoded to 21000 below. The copy gets this
                ' saved code back, and the Status, Fakturert and recall tests use it.
                varKode = SrcRs.Fields("Kode").Value
                ' The original stays in the table, hidden and recoded, so the history is kept.
                strSQL = "UPDATE Journal Set Skjult = " & -1 & ", Kode = " & 21000 & " WHERE ID = " & i
                aConnection.Execute(strSQL)

                DstRs = New ADODB.Recordset
                ' ID -1 returns no rows; this recordset only serves to add the new row. ID is left
                ' unset below and read back after Update.
                DstRs.Open("SELECT * FROM Journal WHERE ID = -1", aConnection, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                DstRs.AddNew()

                ' Both recordsets come from SELECT * on Journal, so field iField is the same
                ' column in each. The copy is built by position, and any column without its own
                ' Case is copied unchanged.
                For iField = 0 To SrcRs.Fields.Count - 1
                    Select Case SrcRs.Fields(iField).Name.ToString.ToUpper
                        Case "FORDELING".ToUpper
                            If OpusLang = DKRegCS.RegionISO.Norge Then
                                If BNum(SrcRs.Fields("Fordeling").Value) > 0 Then
                                    DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                                    dmeNewInsuranceSystem = SrcRs.Fields("InsuranceSystem").Value
                                    ' Systems 0, IS2007 and IS2008 date the treatment by the
                                    ' original Dato.
                                    If dmeNewInsuranceSystem = 0 OrElse _
                                    dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2007 Then
                                        DstRs.Fields("BehDato").Value = SrcRs.Fields("Dato").Value
                                    ElseIf dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2008 Then
                                        DstRs.Fields("BehDato").Value = SrcRs.Fields("Dato").Value
                                    ElseIf (dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2009 OrElse _
                                    dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2010 OrElse _
                                    dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2011 OrElse _
                                    dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2012 OrElse _
                                    dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2013 OrElse _
                                    dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2014 OrElse _
                                    dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2015 OrElse _
                                    dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2016 OrElse _
                                    dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2017 OrElse _
                                    dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2018 OrElse _
                                    dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2019) Then
                                        If IsDate(SrcRs.Fields("BehDato").Value) Then

                                            ' A line planned this year is dated now. One planned
                                            ' in an earlier year keeps that date, so it stays in
                                            ' the year it was planned for.
                                            If CDate(SrcRs.Fields("BehDato").Value).Year = Today.Year Then
                                                DstRs.Fields("BehDato").Value = Now()
                                            Else
                                                DstRs.Fields("BehDato").Value = SrcRs.Fields("BehDato").Value
                                            End If

                                        Else
                                            DstRs.Fields("BehDato").Value = SrcRs.Fields("Dato").Value
                                        End If
                                    ElseIf dmeNewInsuranceSystem >= Norsk.OpusNInsuranceSystem.IS2020 Then


                                        Dim planed As String = Nothing
                                        ' From IS2020, the start time of a booking is used when
                                        ' one is found. Otherwise the start time nearest the
                                        ' original Dato is used.
                                        planed = Norsk.GetStartTimeFromBooking(CInt(SrcRs.Fields("InsuranceSystem").Value), Now)
                                        If Not IsNothing(planed) Then
                                            DstRs.Fields("BehDato").Value = CDate(planed)
                                        Else
                                            DstRs.Fields("BehDato").Value = Norsk.GetStartTimeClosest(CDate(SrcRs.Fields("Dato").Value))
                                        End If

                                    End If
                                Else
                                    DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                                    ' When Fordeling is 0 or less, Norway dates the treatment by
                                    ' the start time nearest now.
                                    DstRs.Fields("BehDato").Value = Norsk.GetStartTimeClosest(Now)
                                End If
                            ElseIf OpusLang = DKRegCS.RegionISO.Sverige Then
                                If tt Then
                                    DstRs.Fields(iField).Value = "P"
                                Else
                                    DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                                End If

                            ElseIf OpusLang = DKRegCS.RegionISO.Finland Then
                                If Not IsDBNull(SrcRs.Fields("InsuranceList_GUID").Value) Then
                                    ' CurrentYear is compared with the calendar year below and is
                                    ' 0 when the line has no list.
                                    CurrentYear = modFinsk.GetFIInsuranceListInsuranceSystem(Guid.Parse(SrcRs.Fields("InsuranceList_GUID").Value))
                                Else
                                    CurrentYear = 0
                                End If

                                If BNum(SrcRs.Fields("Fordeling").Value) > 0 Then
                                    DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value

                                    If IsDate(SrcRs.Fields("BehDato").Value) Then

                                        If CurrentYear > 0 Then
                                            ' The copy gets now and the old list only when both
                                            ' the planned date and the list belong to this year.
                                            ' Otherwise the planned date and list are kept; a
                                            ' BehDato this year with last year's list keeps both.
                                            If CDate(SrcRs.Fields("BehDato").Value).Year = Today.Year And CurrentYear = Today.Year Then
                                                DstRs.Fields("BehDato").Value = Now()
                                                DstRs.Fields("InsuranceList_GUID").Value = SrcRs.Fields("InsuranceList_GUID").Value
                                            Else
                                                DstRs.Fields("BehDato").Value = SrcRs.Fields("BehDato").Value
                                                DstRs.Fields("InsuranceList_GUID").Value = SrcRs.Fields("InsuranceList_GUID").Value
                                            End If
                                        Else
                                            ' With no list on the line, the list is looked up from
                                            ' the date the copy gets: today for this year's lines,
                                            ' BehDato for earlier ones.
                                            If CDate(SrcRs.Fields("BehDato").Value).Year = Today.Year Then
                                                DstRs.Fields("BehDato").Value = Now()
                                                DstRs.Fields("InsuranceList_GUID").Value = modFinsk.GetFIInsuranceListGUIDFromDate(Today())
                                            Else
                                                DstRs.Fields("BehDato").Value = SrcRs.Fields("BehDato").Value
                                                DstRs.Fields("InsuranceList_GUID").Value = modFinsk.GetFIInsuranceListGUIDFromDate(CDate(SrcRs.Fields("BehDato").Value))
                                            End If

                                        End If
                                    Else
                                        ' Without a BehDato, the original Dato takes its place
                                        ' under the same rules.
                                        If CurrentYear > 0 Then
                                            If CDate(SrcRs.Fields("Dato").Value).Year = Today.Year And CurrentYear = Today.Year Then
                                                DstRs.Fields("BehDato").Value = Now()
                                                DstRs.Fields("InsuranceList_GUID").Value = SrcRs.Fields("InsuranceList_GUID").Value
                                            Else
                                                DstRs.Fields("BehDato").Value = SrcRs.Fields("Dato").Value
                                                DstRs.Fields("InsuranceList_GUID").Value = SrcRs.Fields("InsuranceList_GUID").Value
                                            End If
                                        Else
                                            DstRs.Fields("BehDato").Value = SrcRs.Fields("Dato").Value
                                            DstRs.Fields("InsuranceList_GUID").Value = modFinsk.GetFIInsuranceListGUIDFromDate(CDate(SrcRs.Fields("Dato").Value))
                                        End If

                                    End If
                                Else
                                    ' When Fordeling is 0 or less, the copy is dated now and given
                                    ' today's list.
                                    DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                                    DstRs.Fields("InsuranceList_GUID").Value = modFinsk.GetFIInsuranceListGUIDFromDate(Today)
                                    DstRs.Fields("BehDato").Value = Now()
                                End If

                            Else
                                DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                            End If
                        ' For Finland, the list GUID is set in the Fordeling case together with
                        ' BehDato, so it is skipped here for the same reason.
                        Case "insurancelist_guid".ToUpper
                            If Not OpusLang = DKRegCS.RegionISO.Finland Then
                                DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                            End If
                        ' For Norway and Finland, BehDato is set in the Fordeling case and must
                        ' not be touched here. Otherwise the value chosen there would be lost
                        ' whenever BehDato comes after Fordeling in the column order. Other
                        ' countries always get the time of completion.
                        Case "BEHDATO".ToUpper
                            If Not OpusLang = DKRegCS.RegionISO.Norge AndAlso Not OpusLang = DKRegCS.RegionISO.Finland Then
                                DstRs.Fields(iField).Value = Now
                            End If
                        ' Norway clears TVRID on the copy.
                        Case "TVRID".ToUpper
                            If OpusLang = DKRegCS.RegionISO.Norge Then
                                DstRs.Fields(iField).Value = System.DBNull.Value
                            Else
                                DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                            End If
                        ' The copy is tied to no invoice or payment of the original.
                        Case "FAKTID".ToUpper, "BETID".ToUpper
                            DstRs.Fields(iField).Value = System.DBNull.Value
                        ' The copy is visible while the original is hidden.
                        Case "SKJULT".ToUpper
                            DstRs.Fields(iField).Value = False
                        Case "KODE".ToUpper
                            DstRs.Fields(iField).Value = varKode
                        Case "BID".ToUpper
                            DstRs.Fields(iField).Value = pubWID

                        Case "ID".ToUpper

                            '***************************************************************************
                            'sperrer for at eventuell ODBC skal oppdatere journalradene feilaktig         
                            '***************************************************************************
                        Case "USER_ID".ToUpper
                            DstRs.Fields(iField).Value = OPUS.Global.OpusGlobal.Instance.ActiveUser.UserID.ToString
                        Case "STATUS".ToUpper
                            ' The Status test before the Snomed update reads the value set here.
                            If objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.StudentTeacher Then
                                DstRs.Fields(iField).Value = "STU"
                            ElseIf varKode = 29500 Then
                                DstRs.Fields(iField).Value = "PSU"
                            Else
                                DstRs.Fields(iField).Value = "U"
                            End If
                        Case "DATO".ToUpper
                            'Dato er datoen for når raden legges inn og settes til ferdig
                            'De andre settes ifra kvitteringsskermen
                            DstRs.Fields(iField).Value = Now()
                        Case "FAKTURERT".ToUpper
                            ' Lines with code 29500 are stored as already invoiced.
                            If varKode = 29500 Then 'SFØ
                                DstRs.Fields(iField).Value = True
                            Else
                                DstRs.Fields(iField).Value = False
                            End If
                        Case "SUBID".ToUpper
                            DstRs.Fields(iField).Value = System.DBNull.Value
                        ' RefDato is renewed only when the original had one; otherwise it stays
                        ' unset.
                        Case "REFDATO".ToUpper
                            If Not IsDBNull(SrcRs.Fields(iField).Value) Then
                                DstRs.Fields(iField).Value = Now()
                            End If
                        Case "HON".ToUpper
                            If OpusLang = DKRegCS.RegionISO.Danemark Then
                                ' Hon takes the Danish check's amount only when intNr comes back
                                ' as 1. intNr starts at 0 and nothing else in this method sets it.
                                If intNr = 1 Then
                                    DstRs.Fields(iField).Value = dmeIntHon
                                Else
                                    DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                                End If
                            Else
                                DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                            End If


                        Case "FKHON".ToUpper
                            If OpusLang = DKRegCS.RegionISO.Sverige Then
                                If tt Then
                                    DstRs.Fields(iField).Value = 0
                                Else
                                    DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                                End If
                            ElseIf OpusLang = DKRegCS.RegionISO.Danemark Then
                                If intSFU = 1 Then
                                    DstRs.Fields(iField).Value = dmeSFU
                                Else
                                    DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                                End If

                            Else
                                DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                            End If
                        Case "FKHON2".ToUpper
                            If OpusLang = DKRegCS.RegionISO.Sverige Then
                                If tt Then
                                    DstRs.Fields(iField).Value = 0
                                Else
                                    DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                                End If
                            ElseIf OpusLang = DKRegCS.RegionISO.Danemark Then
                                If intDanmark = 1 Then
                                    DstRs.Fields(iField).Value = dmeDanmark
                                Else
                                    DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                                End If
                            Else
                                DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                            End If

                        ' For a student-teacher, SignDato, TeacherApprovedDate and SBID stay
                        ' unset, so the copy takes no signature or approval from the original.
                        Case "SignDato".ToUpper
                            If objWkr.Employee.EmployeeType <> OPUS.Main.EmployeeType.StudentTeacher Then
                                DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                            End If
                        Case "TeacherApprovedDate".ToUpper
                            If objWkr.Employee.EmployeeType <> OPUS.Main.EmployeeType.StudentTeacher Then
                                DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                            End If
                        Case "SBID".ToUpper
                            If objWkr.Employee.EmployeeType <> OPUS.Main.EmployeeType.StudentTeacher Then
                                DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                            End If
                        Case Else
                            DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                    End Select
                Next
                If OpusLang = DKRegCS.RegionISO.Sverige Then
                    If tt Then
                        UserMessage.ShowInformation("I förhandsprövningen har journalrad '" & SrcRs.Fields("Tekst").Value & "' avslagits. Fördelningen ändras därför till Patient 100% eftersom den inte godkänns av Försäkringskassan. ")
                    End If

                    ' This runs only when the copy has a price list; braces are stripped before
                    ' parsing. When the list differs from the active insurance price list,
                    ' UpdateOldPlanedValues gets the copy's fields before they are saved.
                    If Not DstRs.Fields("InsuranceList_GUID").Value Is System.DBNull.Value Then


                        Dim newGuid As Guid = OPUS.Global.OpusGlobal.Instance.DentalWebService.GetActiveInsurancePriceListGuid
                        Dim oldGuid As New Guid(DstRs.Fields("InsuranceList_GUID").Value.ToString.Replace("{", "").Replace("}", ""))

                        If newGuid.ToString <> oldGuid.ToString Then

                            UpdateOldPlanedValues(newGuid, DstRs.Fields, recordID)

                        End If

                    End If
                End If


                DstRs.Update()

                newID = DstRs.Fields("ID").Value
                Dim status As String = DstRs.Fields("Status").Value.ToString.ToUpper
                ' It runs on the transaction's connection before the commit.
                If status <> "P" AndAlso status <> "STP" Then

                    Dim s As SnomedCTStat
                    s = New SnomedCTStat(aConnection)
                    s.Snomed_UpdateStatFromID(newID, False, False)

                End If


                If OpusLang = DKRegCS.RegionISO.Sverige Then
                    ' This uses the same filter as the SubmitResult lookup. Only Record_ID moves
                    ' to the copy; PreAssessmentPlannedRecord_ID keeps the old ID.
                    aConnection.Execute("UPDATE seclaimmessagetreatments SET Record_ID = " & newID & " WHERE Record_ID = " & i & " AND PreAssessmentPlannedRecord_ID = " & i)
                End If
                'Helfo kan bare ha en faktura så en bestilling og en utføring blir derfor det samme.
                'Må informere brukeren at forrige års utføringer må legges på nytt
                'Dette gjelder også ved all ny journalføring
                'Denne måten å håndtere det samme tilbyr kun problemer også fremover for Opus
                'Det burde ikke være vanskelig å lage to fakturaer samtidig, datoen er alt som endres
                If OpusLang = DKRegCS.RegionISO.Norge Or OpusLang = DKRegCS.RegionISO.Finland Then
                    If BNum(DstRs.Fields("Fordeling").Value) > 0 Then
                        ' For example, a line planned with a BehDato in December of last year and
                        ' completed now gets Dato now. The years then differ and HelfoKELAMsg is
                        ' set.
                        If CDate(DstRs.Fields("BehDato").Value).Year < CDate(DstRs.Fields("Dato").Value).Year Then


                            HelfoKELAMsg = True

                        End If
                    End If

                End If

                'OPUS 48: Dent-x
                aConnection.Execute("UPDATE lnkDentalRecordFileItem SET Journal_ID=" & newID & " WHERE Journal_ID=" & i)


                SjekkOppdateringNorrador(DataKonv.IkkeNull(DstRs.Fields("Tekst").Value), DataKonv.IkkeNullTall(DstRs.Fields("Kode").Value))

                DstRs.Close()
                DstRs = Nothing


            End If

            SrcRs.Close()
            SrcRs = Nothing
            If OpusLang = DKRegCS.RegionISO.Danemark Then
                ' The Danish rows are copied, not moved. The original keeps its own rows, and the
                ' copy gets the same values under newID, still inside the transaction.
                aConnection.Execute("Insert into DKdanmarkJournal (Journal_ID,DKdanmark_ID,MeasureID,DebitingType,NewMember,CorrectionCode,RateReduction) Select " & newID & ",DKdanmark_ID,MeasureID,DebitingType,NewMember,CorrectionCode,RateReduction from DKdanmarkJournal  where journal_ID = " & i)
            End If
            ' Clearing aConnection after the commit keeps the Finally block from rolling back. If
            ' an exception occurs before this point, the Finally block rolls back everything,
            ' including the hiding of the original line.
            aConnection.CommitTrans()
            aConnection.Close()
            aConnection = Nothing

            ' The recall question comes after the commit and uses AdoCon, so the completed line is
            ' saved whatever the answer.
            If varKode = 24000 Or varKode = 25000 Or varKode = 27000 Then


                If intRev = 0 Then
                    Dim recRst As New ADODB.Recordset
                    ' The question is asked only when this patient has a recall row for the active
                    ' employee. intRev becomes 1 even when the user answers No.
                    recRst.Open("SELECT NextRecall,RecallInterval FROM Recall WHERE Patient_ID = " & GLBPID & " And Employee_ID = " & OPUS.Global.OpusGlobal.Instance.ActiveEmployee.ActorID, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    If Not recRst.EOF Then
                        If UserMessage.ShowQuestion(Me, LoadResString(4225)) = System.Windows.Forms.DialogResult.Yes Then
                            objPas.OppdaterRecTid()
                        End If
                        intRev = 1
                    End If
                    recRst.Close()
                End If

            End If

        Catch ex As Exception
            MyBase.HandleError(ex)
        Finally
            Try
                If Not aConnection Is Nothing Then
                    aConnection.RollbackTrans()
                    aConnection.Close()
                    aConnection = Nothing
                End If


            Catch ex As Exception
                MyBase.HandleError(ex)
            End Try
        End Try

    End Function

    ' From Journal.9.vb; waits for: 'VisPopup' is not declared. It may be inaccessible due to its protection level.
    Private Sub ShowRightClickMenu(ByVal Row As Integer, ByVal Col As Integer, ByVal button As MouseButtons, Optional ByVal elderixJournalRightClickMenu As OPUS.BusinessLogic.Enums.ElderixJournalRightClick = OPUS.BusinessLogic.Enums.ElderixJournalRightClick.Default)

        Dim rsJr, rs As ADODB.Recordset
        Dim y As Short
        Dim c As DataGridViewColumn

        _ctrlPressedOnRightClick = False 'En bool satt om en ctrl-i/d-raden trykkes inn..
        Try

            If button = MouseButtons.Right Then


                If Row >= 0 And Col >= 0 Then

                    DV.Rows(Row).Cells(Col).Selected = True
                    'ctrl + rightClick gir HIDDEN ctrl+i/d alternativ
                    If Control.ModifierKeys = Keys.Control Then

                        _ctrlPressedOnRightClick = True


                        If Col = JOURNAL1.SSCol.s Then

                            GLBLong = 0
                            If OpusLang = 1 Then

                                rsJr = New ADODB.Recordset
                                rsJr.Open("Select * From Journal Where ID=" & DV(JOURNAL1.SSCol.ID, Row).Value.ToString, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                                If (IkkeNullTall(rsJr.Fields("kode").Value) = 32001 Or (IkkeNullTall(rsJr.Fields("kode").Value) = 32010 And IkkeNullTall(rsJr.Fields("CodeX").Value) = -2)) And IkkeNullTall(rsJr.Fields("InsuranceSystem").Value) = 200807 Then
                                    mnuChangeRefHon.Visible = True
                                    mnuChangeBehDato.Visible = True
                                    mnuChangeSTB.Visible = True
                                Else
                                    mnuChangeRefHon.Visible = False
                                    mnuChangeBehDato.Visible = False
                                    mnuChangeSTB.Visible = False
                                End If
                                mnuUpdateFKHon.Visible = False
                                If IsNumeric(rsJr.Fields("TakstID").Value) And IsNumeric(rsJr.Fields("DiagnosisCode").Value) Then
                                    If Not IkkeNullTall(rsJr.Fields("InsuranceSystem").Value = 200807) = 0 Then
                                        mnuUpdateFKHon.Visible = True
                                    End If
                                End If

                            End If 'If Language=1 (Norsk)

                            Dim canAccess = Me.PermissionProvider.HasAccess(OpusGlobal.Instance().Permission, Main.Entity.ElderixJournalView, [Main].Permission.ElderixDoChangeJournal)
                            mnuUpdateFKHon.Visible = False

                            mLockLine.Visible = False
                            mUnLockLine.Visible = False
                            mLineDelete.Visible = False
                            mLineDeletePerm.Visible = False

                            rsJr = New ADODB.Recordset
                            rsJr.Open("Select * From Journal Where ID=" & DV(JOURNAL1.SSCol.ID, Row).Value.ToString, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

                            If rsJr.Fields("LockedByPatient").Value = 0 Then
                                'Lock line for code 21002 as well
                                Dim linelock As Boolean = (IkkeNullTall(rsJr.Fields("kode").Value) And (Short.Parse(rsJr.Fields("kode").Value) = 21002))
                                mLockLine.Visible = Not linelock
                                mLineDelete.Visible = Not linelock
                                mLineDeletePerm.Visible = Not linelock
                            Else
                                Dim rsLUL As New ADODB.Recordset
                                rsLUL.Open("Select * From JrLocked Where DentalRecord_ID=" & DV(JOURNAL1.SSCol.ID, Row).Value.ToString, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

                                If Not rsLUL.EOF Then mUnLockLine.Visible = True
                            End If

                            mLockLine.Enabled = canAccess
                            mUnLockLine.Enabled = canAccess
                            mLineDelete.Enabled = canAccess
                            mLineDeletePerm.Enabled = canAccess

                            mnuJournalHidden.Tag = rsJr.Fields("ID").Value
                            SeekToJournalRow(CInt(rsJr.Fields("ID").Value), objJr.rs)

                            mnuJournalHidden.Show(Me, PointToClient(New Point(MousePosition.X, MousePosition.Y)))
                            Application.DoEvents()




                            If GLBLong = 1 Then '-----------Journaltekst

                                GLBLong = 0
                                If Not (rsJr.EOF And rsJr.BOF) Then
                                    rsJr = New ADODB.Recordset
                                    rsJr.Open("Select * From Journal Where ID=" & DV(JOURNAL1.SSCol.ID, Row).Value.ToString, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                                End If
                                If rsJr.EOF Then
                                    OPUS.UI.General.UserMessage.ShowError(Me, LoadResString(4090))
                                    Exit Sub
                                End If

                                If BNum(rsJr.Fields("Fordeling").Value) > 0 Then
                                    OPUS.UI.General.UserMessage.ShowInformation(Me, "Journal ID " & rsJr.Fields("ID").Value & vbNewLine &
                                                "Date = " & IkkeNullDato(rsJr.Fields("Dato").Value).ToString("G") & vbNewLine &
                                                "BehDato = " & IkkeNullDato(rsJr.Fields("BehDato").Value).ToString("G") & vbNewLine &
                                                "Fakt ID = " & IkkeNullTall(rsJr.Fields("FaktID").Value) & vbNewLine &
                                                "BetID = " & IkkeNullTall(rsJr.Fields("BetID").Value) & vbNewLine &
                                                "TVRID = " & IkkeNullTall(rsJr.Fields("TVRID").Value) & vbNewLine &
                                                "PID = " & IkkeNullTall(rsJr.Fields("PID").Value) & vbNewLine &
                                                "BID = " & IkkeNullTall(rsJr.Fields("BID").Value) & vbNewLine &
                                                "RID = " & IkkeNullTall(rsJr.Fields("RID").Value) & vbNewLine &
                                                "SURFACE = " & IkkeNullTall(rsJr.Fields("SURFACE").Value) & vbNewLine &
                                                "REFHON = " & IkkeNullTall(rsJr.Fields("RefHon").Value) & vbNewLine &
                                                "FKHON = " & IkkeNullTall(rsJr.Fields("FKHON").Value) & vbNewLine &
                                                "FKHON2 = " & IkkeNullTall(rsJr.Fields("FKHON2").Value) & vbNewLine &
                                                "RefTB = " & IkkeNullTall(rsJr.Fields("REFTB").Value) & vbNewLine &
                                                "TechnicanAmount = " & IkkeNullTall(rsJr.Fields("TechnicanAmount").Value) & vbNewLine &
                                                GetString("ResText_Insurancelist", "Insurancelist", False) & " = " & IkkeNullTall(rsJr.Fields("InsuranceSystem").Value))
                                Else
                                    OPUS.UI.General.UserMessage.ShowInformation(Me, "Journal ID " & rsJr.Fields("ID").Value & vbNewLine &
                                                "Date = " & IkkeNullDato(rsJr.Fields("Dato").Value).ToString("G") & vbNewLine &
                                                "BehDato = " & IkkeNullDato(rsJr.Fields("BehDato").Value).ToString("G") & vbNewLine &
                                                "Fakt ID = " & IkkeNullTall(rsJr.Fields("FaktID").Value) & vbNewLine &
                                                "BetID = " & IkkeNullTall(rsJr.Fields("BetID").Value) & vbNewLine &
                                                "TVRID = " & IkkeNullTall(rsJr.Fields("TVRID").Value) & vbNewLine &
                                                "PID = " & IkkeNullTall(rsJr.Fields("PID").Value) & vbNewLine &
                                                "BID = " & IkkeNullTall(rsJr.Fields("BID").Value) & vbNewLine &
                                                "RID = " & IkkeNullTall(rsJr.Fields("RID").Value) & vbNewLine &
                                                "SURFACE = " & IkkeNullTall(rsJr.Fields("SURFACE").Value) & vbNewLine &
                                                "REFHON = " & IkkeNullTall(rsJr.Fields("RefHon").Value) & vbNewLine &
                                                "FKHON = " & IkkeNullTall(rsJr.Fields("FKHON").Value) & vbNewLine &
                                                "FKHON2 = " & IkkeNullTall(rsJr.Fields("FKHON2").Value) & vbNewLine &
                                                "RefTB = " & IkkeNullTall(rsJr.Fields("REFTB").Value) & vbNewLine &
                                                "TechnicanAmount = " & IkkeNullTall(rsJr.Fields("TechnicanAmount").Value))
                                End If


                            ElseIf GLBLong = 2 Then '----------EndreATB
                                If Val(InputBox("Vill du ändra utnyttjat ATB " & vbLf & vbLf & LoadResString(4092) & vbLf & vbLf & LoadResString(4094) & ": " & Val(pubCID) * 2)) = Val(pubCID) * 2 * DateValue(Support.Format(Now, "Short Date")).ToOADate Then
                                    Dim strMessage As String = InputBox("Ange utnyttjat ATB", "ATB Fix", CStr(IkkeNullTall(rsJr.Fields("refhon").Value)))
                                    If IsNumeric(strMessage) = True Then
                                        If strMessage <> "0" And strMessage <> "" Then
                                            AdoCon.Execute("UPDATE Journal SET CodeY = 1 , RefHon = " & CDbl(strMessage).ToString(CultureInfo.InvariantCulture) & " WHERE ID = " & rsJr.Fields("ID").Value)
                                        Else
                                            AdoCon.Execute("UPDATE Journal SET CodeY = 0 , RefHon = NULL WHERE ID = " & rsJr.Fields("ID").Value)
                                        End If
                                        VelgFraBase(True, False)
                                    End If
                                End If

                            ElseIf GLBLong = 3 Then '----------UppdateraReferensPris
                                If OPUS.UI.General.UserMessage.ShowQuestion("Vill du uppdatera referenspris? ") = Windows.Forms.DialogResult.Yes Then
                                    UpdateOldFKHonValues(rsJr.Fields)
                                    VelgFraBase(True, False)
                                End If

                            ElseIf GLBLong = 4 Then '----------EndreBehDato
                                If Val(InputBox("Vill du ändra behandlingsdatumet " & vbLf & vbLf & LoadResString(4092) & vbLf & vbLf & LoadResString(4094) & ": " & Val(pubCID) * 2)) = Val(pubCID) * 2 * DateValue(Support.Format(Now, "Short Date")).ToOADate Then
                                    Dim strMessage As String = InputBox("Ange nytt datum YYYY-MM-DD HH:MM:SS", "Ändra behandlingsdatum", IkkeNullDato(rsJr.Fields("behDato").Value).ToString("yyyy-MM-dd HH:mm:ss"))
                                    If IsDate(strMessage) Then
                                        'check if date
                                        AdoCon.Execute("UPDATE Journal SET behdato = '" & CDate(strMessage).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "' WHERE ID = " & rsJr.Fields("ID").Value)
                                        VelgFraBase(True, False)
                                    ElseIf strMessage = "0" Then
                                        AdoCon.Execute("UPDATE Journal SET behdato = null  WHERE ID = " & rsJr.Fields("ID").Value)
                                        VelgFraBase(True, False)
                                    ElseIf strMessage <> "" Then
                                        'error message
                                        MessageBox.Show("Datumet var inte angivet på korrekt sätt, formatet skall vara YYYY-MM-DD HH:MM:SS ex: 2008-07-01 09:00:00")
                                    End If
                                End If

                            ElseIf GLBLong = 5 Then '----------EndreSTB
                                If Val(InputBox("Vill du ändra utnyttjat STB " & vbLf & vbLf & LoadResString(4092) & vbLf & vbLf & LoadResString(4094) & ": " & Val(pubCID) * 2)) = Val(pubCID) * 2 * DateValue(Support.Format(Now, "Short Date")).ToOADate Then
                                    Dim strMessage As String = InputBox("Ange utnyttjat STB", "STB Fix", CStr(IkkeNullTall(rsJr.Fields("RefTB").Value)))
                                    If IsNumeric(strMessage) = True Then
                                        If strMessage <> "0" And strMessage <> "" Then
                                            AdoCon.Execute("UPDATE Journal SET CodeY = 1 , RefTB = " & CDbl(strMessage).ToString(CultureInfo.InvariantCulture) & " WHERE ID = " & rsJr.Fields("ID").Value)
                                        Else
                                            AdoCon.Execute("UPDATE Journal SET CodeY = 0 , RefTB = NULL WHERE ID = " & rsJr.Fields("ID").Value)
                                        End If
                                        VelgFraBase(True, False)
                                    End If
                                End If

                            End If
                        End If

                        GLBLong = 0
                        If IsExportedInvoiceRow(CInt(DV(JOURNAL1.SSCol.ID, Row).Value)) Then
                            VisPopup(Col, Row, elderixJournalRightClickMenu)
                        End If
                    Else


                        If Control.ModifierKeys = Keys.Alt Then
                            Try
                                If objPas.Code1 = -32000 Then
                                    rsJr = New ADODB.Recordset
                                    rsJr.Open("Select * From Journal Where ID=" & DV(JOURNAL1.SSCol.ID, Row).Value.ToString, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                                    Dim accessOk = OpusGlobal.Instance().Permission.HasAccess([Main].Entity.JournalChangeAutoReader, [Main].Permission.ElderixDoChangeJournal)
                                    If rsJr.Fields("Kode").Value = 22000 And accessOk Then
                                        rs = New ADODB.Recordset
                                        rs.Open("Select * From lnkBetalingEDI Where BetalingID=" & rsJr.Fields("FaktID").Value, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                                        If Not rs.EOF Then

                                            If Val(InputBox("Skriv inn passord for tilgang:" & vbLf & vbLf & LoadResString(4092) & vbLf & vbLf & LoadResString(4094) & ": " & Val(pubCID) * 2)) = Val(pubCID) * 2 * DateValue(Support.Format(Now, "Short Date")).ToOADate Then


                                                Dim frm_FakeAppRec As New OPUS.GalbemexLink.frm_FakeAppRec(AdoCon, rsJr.Fields("FaktID").Value)
                                                frm_FakeAppRec.ShowDialog()

                                                Dim customer = OpusGlobal.Instance().ActiveCustomer()
                                                OpusGlobal.Instance().AuditAddRecord(Nothing,
                                                                                     New OpusAuditEventArgs(OpusGlobal.Instance().ActiveEmployee().ActorID,
                                                                                                            OpusGlobal.Instance().ActiveBusiness.ActorID,
                                                                                                            customer.ActorID,
                                                                                                            [Main].AuditTable.Undefined,
                                                                                                            rsJr.Fields("ID").Value,
                                                                                                            0,
                                                                                                            [Main].AuditType.Update,
                                                                                                            [Main].AuditEvent.JournalToAutoReaderStatus,
                                                                                                            CType(1, [Main].AuditSeverity), ' Information: VB cannot tell it from INFORMATION
                                                                                                            "Change status of settlement PatientID " & customer.ActorID.ToString(),
                                                                                                            False))

                                            End If
                                        End If
                                        rs.Close()
                                        rs = Nothing
                                    Else
                                        System.Windows.Forms.MessageBox.Show("Du har ikke tilgang til å endre status på samleregningen. Ta kontakt med systemadministrator for å få tilgang eller for at noen med tilgang kan gjøre dette.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                    End If

                                End If

                            Catch ex As Exception

                            End Try

                        Else
                            GLBLong = 0
                            VisPopup(Col, Row, elderixJournalRightClickMenu)


                        End If
                    End If
                    DeselectGridRows()
                End If

            Else

                If GlbSuperBin Then
                    y = 1
                Else
                    y = 0
                End If

                For Each c In DV.Columns

                    c.ToolTipText = c.HeaderText
                    c.Tag = 0

                Next
                For Each dr As DataGridViewRow In DV.Rows
                    For Each dc As DataGridViewCell In dr.Cells
                        If dc.Selected Then
                            If dc.ColumnIndex >= (JOURNAL1.SSCol.Insurance1 + y) And dc.ColumnIndex <= (JOURNAL1.SSCol.Hon + y) Then
                                DV.Columns.Item(dc.ColumnIndex).Tag = CDbl(DV.Columns.Item(dc.ColumnIndex).Tag) + BNum(dc.Value)
                                DV.Columns.Item(dc.ColumnIndex).ToolTipText = LoadResString(974) & Support.Format(DV.Columns.Item(dc.ColumnIndex).Tag, "fixed")
                            End If
                        End If
                    Next
                Next
            End If

            If Row <> -1 And Row < DV.RowCount Then
                rsJr = New ADODB.Recordset

                rsJr.Open("Select * From Journal Where ID=" & DV(JOURNAL1.SSCol.ID, Row).Value.ToString, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                If rsJr.RecordCount = 0 Then
                    OpusGlobal.Instance().DoRefreshDentalForms(Me, True, False)
                    Exit Sub
                End If

                If Not IkkeNullTall(rsJr.Fields("Kode").Value) = 0 Then
                    Dim intCode As Integer = rsJr.Fields("Kode").Value
                    Dim strStatus As String = rsJr.Fields("Status").Value
                    Dim AccessOk As Boolean = True
                    If intCode >= 10000 And intCode <= 12600 And strStatus.Equals("D") Then
                        AccessOk = Me.PermissionProvider.HasAccess(OpusGlobal.Instance().Permission, Main.Entity.OpusTfr, [Main].Permission.ElderixDoEdit) 'sattesUIBehandling
                    ElseIf intCode >= 24000 And intCode <= 29999 Then
                        If strStatus.Equals("P") Then
                            AccessOk = Me.PermissionProvider.HasAccess(OpusGlobal.Instance().Permission, Main.Entity.Jr_Note_P, [Main].Permission.ElderixDoEdit)
                        ElseIf strStatus.Equals("U") Then
                            AccessOk = Me.PermissionProvider.HasAccess(OpusGlobal.Instance().Permission, Main.Entity.Jr_Note_U, [Main].Permission.ElderixDoEdit)
                        End If
                    End If
                    _cmdStart_3.Enabled = AccessOk
                End If

            End If
        Catch ex As Exception
            VisErr(Me, ex, "Journal.ShowRightClickMenu")
        Finally

            mnuJournalHidden.Tag = Nothing
            If rsJr IsNot Nothing Then rsJr.Close()

        End Try


    End Sub

    ' From Journal.frm.3.vb; waits for: 'GetSeFKResponseMessageByID' is not a member of 'DentalWebService'.
	''' <summary>
	''' Shows the stored XML reply linked to the current row through its RefTBID. The form opens
	''' with Show, not ShowDialog, so it stays open while the journal is used.
	''' </summary>
	Friend Sub mnuShowXML_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShowXML.Click
		Dim ds As DataSet
		Dim strXML As String

		ds = OPUS.Global.OpusGlobal.Instance.DentalWebService.GetSeFKResponseMessageByID(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value))
		Dim f As frmWWWXML = New frmWWWXML
		' Only the first row of SeFKPatientActor is read. An empty table throws here, and nothing
		' in this method catches it.
		Dim dataAsBinary As Byte() = CType(ds.Tables("SeFKPatientActor").Rows(0).Item("XMLMessage"), Byte())
		' Encoding.Default is the machine's ANSI code page. The bytes are decoded with it, not
		' with any encoding the XML itself declares.
		strXML = System.Text.Encoding.Default.GetString(dataAsBinary)
		f.strXML = strXML
		f.Show()
	End Sub

    ' From Journal.frm.3.vb; waits for: 'CreateImplantPrintout' is not a member of 'DynamicPrintouts'.
	''' <summary>
	''' This menu has no Popup handler, so only a click posts the request. The printout is opened by
	''' whoever handles the OpenView queue, not by this form.
	''' </summary>
	Friend Sub mnuImplant_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImplant.Click
		Dim e As New OPUS.BusinessLogic.EventArg.OpenView.OpenDynamicPrintoutEventArgs
		e.Printout = BusinessLogic.EventArg.OpenView.DynamicPrintouts.CreateImplantPrintout
		BusinessLogic.Coordinators.MessageBroker.Instance.PostMessage(Me, e, BusinessLogic.Coordinators.MessageQueues.OpenView)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'CreateNewAdverseReport' is not a member of 'DynamicPrintouts'.
	''' <summary>
	''' Same path as the implant printout. Only the requested printout differs.
	''' </summary>
	Friend Sub mnuAdverseReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAdverseReport.Click
		Dim e As New OPUS.BusinessLogic.EventArg.OpenView.OpenDynamicPrintoutEventArgs
		e.Printout = BusinessLogic.EventArg.OpenView.DynamicPrintouts.CreateNewAdverseReport
		BusinessLogic.Coordinators.MessageBroker.Instance.PostMessage(Me, e, BusinessLogic.Coordinators.MessageQueues.OpenView)
	End Sub

    ' From Journal.frm.vb; waits for: 'GetInvoiceRowFromID' is not a member of 'InvoiceExportController'.
    ''' <summary>
    ''' Deletes or cancels the current row of objJr.rs. Each check either exits without touching the
    ''' row or leaves bDeleteRow set. The final block then deletes the row (True) or cancels it with
    ''' SetMakulerat (False). This method opens no transaction, so SQL run before a later exit or
    ''' exception stays in effect.
    ''' </summary>
    Friend Sub SlettLinje()
        ' Only DeleteRolledBackRows can set this. When it is True, nothing after that call runs.
        Dim rollbacked As Boolean
        Try
            Dim bDeleteRow As Boolean = False
            Dim UpddateText As String = ""

            ' These values are read once from the current row. Later checks often read the same
            ' fields again from objJr.rs.
            Dim Kode_Ren, intPos, ID, FaktID, intSBID As Integer
            Dim intTextPos As Short
            Dim rsMisc As ADODB.Recordset
            Dim intID As Integer
            Dim intBetID As Integer

            Dim strText As String
            strText = GetShortText(DataKonv.IkkeNull(objJr.rs.Fields("Tekst").Value).ToString, 15)
            PerformanceLogger.Instance.LogPerformance("Journal text = ", strText, "SlettLinje")
            FaktID = CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value))
            Kode_Ren = DataKonv.IkkeNullTall(objJr.rs.Fields("Kode").Value)
            intPos = DataKonv.IkkeNullTall(objJr.rs.Fields("CodeY").Value)
            ' ID is kept because the audit entry and the Finland e-archive call need it after the
            ' current record has been deleted.
            ID = CInt(objJr.rs.Fields("ID").Value)
            intSBID = DataKonv.IkkeNullTall(objJr.rs.Fields("SBID").Value)
            ' Set only when the user holds Ctrl on right-click and confirms with today's code. It
            ' makes ReverseInvoice run with bNewJournal False and changes the cancellation
            ' message.
            Dim dateForToday As Boolean = False
            'If the same day and exported electronic invoice then check the following:
            'Cannot delete exported invoice or the linked main invoice
            If CDate(objJr.rs.Fields("Dato").Value).Date = Date.Now.Date AndAlso Kode_Ren = 22000 Then
                Dim invoiceRowImport As DataRow = Facade.Economy.InvoiceExport.GetInvoiceRowFromID(FaktID)
                If IsInvoiceExported(invoiceRowImport) Then
                    ' Holding Ctrl on right-click is the only way past an exported invoice, and it
                    ' still needs today's code.
                    If _ctrlPressedOnRightClick Then
                        If Not AskAboutTodaysCode(ProjectResources.Journal_TodaysCodeToDeleteExportedInvoice, FaktID) Then
                            Exit Sub
                        End If
                        dateForToday = True
                    Else
                        UserMessage.ShowInformation(ProjectResources.Journal_CannotDeleteExportedInvoice)
                        Exit Sub
                    End If
                End If
                ' Checked even after the Ctrl override, so a main invoice from today is never
                ' deletable here.
                If IsMainInvoice(invoiceRowImport) Then
                    UserMessage.ShowInformation(ProjectResources.Journal_CannotDeleteMainInvoice)
                    Exit Sub
                End If
            End If

            If Kode_Ren = 24100 And objJr.rs.Fields("Fakturert").Value = True And Not DataKonv.IkkeNullTall(objJr.rs.Fields("Hon").Value) = 0 Then
                'Kolla om raden redan har återförts
                If BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT * FROM JrRestored WHERE JrOrg_ID = " & ID & " OR JrRestored_ID = " & ID, Nothing, Nothing, Nothing, 30, CommandType.Text).Tables(0).Rows.Count > 0 Then
                    UserMessage.ShowWarning(Me, ProjectResources.frmJournal_ReversedLine)
                    Exit Sub
                End If
            End If

            ' Code 21001 is always refused.
            If mod_Tekniker.BNum(objJr.rs.Fields("Kode").Value) = 21001 Then
                UserMessage.ShowWarning(Me, UpgradeSupport.LoadResString("AlertLineDelete"))
                Exit Sub
            End If

            'Avvikelser, radera avvikelsen om den inte är exporterad
            If Kode_Ren = 22701 AndAlso VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") Then
                ' A deviation is removed only on its journal date and only while
                ' DeviationExport_ID is 0. DeviationProp goes first because its delete finds the
                ' GUID through the Deviation row. These deletes happen before the later checks, so
                ' a later exit leaves the row without its deviation.
                If DataKonv.IkkeNullTall(sqlGet("SELECT DeviationExport_ID FROM Deviation WHERE Record_ID = " & DataKonv.IkkeNullTall(objJr.rs.Fields("ID").Value), True)) = 0 Then
                    sqlExecute("DELETE DeviationProp WHERE Deviation_GUID = (SELECT DeviationGUID FROM Deviation WHERE Record_ID = " & objJr.rs.Fields("ID").Value & ")")
                    sqlExecute("DELETE Deviation WHERE Record_ID = " & objJr.rs.Fields("ID").Value)
                Else
                    UserMessage.ShowWarning(Me, "Denna avvikelse är exporterad och kan därmed inte raderas utan måste återföras")
                    bDeleteRow = False
                    Exit Sub
                End If
            End If

            'Remiss till röntgen
            If Kode_Ren = 22100 And DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) = 1 Then
                UserMessage.ShowWarning(Me, UpgradeSupport.LoadResString("DeleteRemittacneError"))
                Exit Sub
            End If

            'Kolla elektronisk remiss/svar eller dialog
            If (Kode_Ren = 22850 OrElse Kode_Ren = 22150 OrElse Kode_Ren = 22950 OrElse Kode_Ren = 22951) And DataKonv.IkkeNullTall(objJr.rs.Fields("CodeX").Value) = 1 Then
                intID = CInt(objJr.rs.Fields("ID").Value)
                If Kode_Ren = 22850 Then
                    'Ta bort elektroniska svaret
                    DeleteElectronicRemittanceResponse(intID)
                    Exit Sub
                End If
                If Kode_Ren = 22150 Then
                    'Ta bort elektronisk remiss pga radering av remissraden
                    DeleteElectronicRemittance(intID)
                    Exit Sub
                End If
                If Kode_Ren = 22950 Then
                    'Ta bort elektronisk dialog pga radering av dialograden
                    DeleteElectronicDialogue(intID)
                    Exit Sub
                End If
                If Kode_Ren = 22951 Then
                    DeleteElectronicDialogue(intID)
                    Exit Sub
                End If
            End If

            'Efterhandskontroll inkl bilagor till SE
            If Kode_Ren = 22260 Then
                Dim tvrid As Integer = CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("TVRID").Value))
                If DataKonv.IkkeNullTall(tvrid) > 0 Then
                    If VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") Then
                        Dim audit As DentalController = New DentalController()
                        If Not audit.IsSeClaimMessageSent(tvrid) Then
                            audit.DeleteSeClaimMessage(tvrid)
                        Else
                            MessageBox.Show("Efterhandskontroll inkl bilagor har skickats till FK och får ej tas bort.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    Else
                        UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4066))
                        Exit Sub
                    End If
                End If
            End If

            If OpusLang = 3 Then
                'Remove Sv3 connections to TBID
                If Not IsDBNull(objJr.rs.Fields("Sv3TreatmentId").Value) Then
                    RemoveSv3Connection()
                End If
                'Remove Sv3 connections to Examination form
                If objJr.rs.Fields("Kode").Value = CShort(22255) Then
                    'Try to delete connected examination form(s)
                    If Not RemoveExaminationFormSv3() Then
                        UserMessage.ShowWarning(Me, ProjectResources.frmJournal_errorSv3FormHasConnections)
                        Exit Sub
                    End If
                End If
                If objJr.rs.Fields("Kode").Value = CShort(22000) And objPas.ContactType = -32000 Then
                    If objJr.rs.Fields("TVRID").Value IsNot DBNull.Value Then
                        ' Only an already sent claim asks for confirmation. Answering anything but
                        ' No, or having no TVRID, deletes the FI claim message.
                        If UserMessage.ShowWarningQuestion(ProjectResources.Information_Kela_InvoiceAlreadySent_CantRemove) = DialogResult.No Then
                            Exit Sub
                        End If
                    End If
                    Dim objKela As New KelaController()
                    objKela.DeleteFiClaimMessage(FaktID)
                End If
            End If

            Dim intTekniker As Short
            intTekniker = DataKonv.IkkeNullInteger(objJr.rs.Fields("CodeX").Value)

            Dim Saldo As Double
            If OpusLang = 3 Then
                If objJr.rs.Fields("Kode").Value = CShort(2501) AndAlso objPas.ContactType = -32000 AndAlso
                    intTekniker < 0 AndAlso objJr.rs.Fields("EcoExport_ID").Value = 0 Then
                    ' CodeX holds a negative number and CodeY a factor. Example: CodeX -5 and
                    ' CodeY 200 give Saldo = -5 * 200 * -1 / 100 = 10, which is passed to
                    ' UpdateInvoiceAmount. This only happens while EcoExport_ID is 0.
                    Saldo = intTekniker * objJr.rs.Fields("CodeY").Value * (-1) / 100
                    UpdateInvoiceAmount(CInt(objJr.rs.Fields("FaktId").Value), Saldo)
                End If
            End If

            If Kode_Ren = 22200 Then
                Dim dateFromDatabase As Date = Date.MinValue
                Dim System_Datum As Date = DataKonv.IkkeNullDato(objJr.rs.Fields("Dato").Value)

                Dim rsSql As New ADODB.Recordset
                ' Uses the database server's date, not the workstation clock, for the same-day
                ' rule on expeditions. If the query returns no row, dateFromDatabase stays
                ' Date.MinValue, matches no journal date, and the deletion is refused.
                rsSql.Open("SELECT GETDATE()", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not rsSql.EOF Then
                    dateFromDatabase = DataKonv.IkkeNullDato(rsSql.Fields(0).Value)
                End If
                rsSql.Close()
                rsSql = Nothing

                'Expedieringen får bara raderas samma dag
                Dim bOK As Boolean = False
                If dateFromDatabase.Year = System_Datum.Year And dateFromDatabase.Month = System_Datum.Month And dateFromDatabase.Day = System_Datum.Day Then
                    bOK = True
                End If

                If Not bOK Then
                    UserMessage.ShowInformation(UpgradeSupport.LoadResString("Journal_ReceipeCannotDeleteDateTooLate"))
                    Exit Sub
                End If

                'OK to continue and remove the link
                If Not IsDBNull(objJr.rs.Fields("SignDato").Value) Then
                    JOURNAL1.SetMakulerat(CInt(objJr.rs.Fields("ID").Value), Nothing)
                End If
            End If

            ' Any nonzero status from SjekkRegningStatus blocks the deletion. Values other than
            ' those listed give the message without a suffix.
            If Kode_Ren = 22000 And objPas.ContactType = -32000 Then
                'Kolla status för samleregningen hos HELFO
                Dim myHELFO As New cls_HELFO(AdoCon, pubCID, pubWID)
                Dim intRetVal As Integer = myHELFO.SjekkRegningStatus(FaktID, 0)
                Dim StrAddText As String = ""
                Select Case intRetVal
                    Case 2
                        StrAddText = " og er avvist."
                    Case 3
                        StrAddText = " og inneholder feil."
                    Case 1
                        StrAddText = " og er godkjent."
                    Case -1
                        StrAddText = " for behandling."
                End Select
                If intRetVal <> 0 Then
                    UserMessage.ShowInformation("Samleregning kan ikke slettes da den er overført til HELFO elektronisk eller via XML fil" & StrAddText)
                    Exit Sub
                End If
            End If

            If mod_Tekniker.BNum(objJr.rs.Fields("TVRID").Value) > 0 Then
                Dim myHELFO As New cls_HELFO(AdoCon, pubCID, pubWID)
                ' A credited settlement line is never deletable.
                Dim KreditertOK As Boolean = myHELFO.SjekkKreditert(CLng(objJr.rs.Fields("TVRID").Value))
                If KreditertOK Then
                    UserMessage.ShowInformation("Krediterte oppgjørslinjer kan ikke slettes.")
                    Exit Sub
                End If
            End If

            ' Money and invoice rows with an ID at or below HentSisteOvfID are blocked unless
            ' Status is P.
            If Kode_Ren = 2100 Or Kode_Ren = 22000 Or Kode_Ren = 2000 Or Not DataKonv.IkkeNullTall(objJr.rs.Fields("Hon").Value) = 0 Or FaktID > 0 Then
                If MainOpus.HentSisteOvfID >= objJr.rs.Fields("ID").Value And objJr.rs.Fields("Status").Value <> "P" Then
                    UserMessage.ShowWarning(Me, UpgradeSupport.LoadResString(4048))
                    Exit Sub
                End If
            End If

            If Kode_Ren = 2100 Or Kode_Ren = 22000 Or Kode_Ren = 2000 Or Not DataKonv.IkkeNullTall(objJr.rs.Fields("Hon").Value) = 0 Or DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) > 0 Then
                ' Same row set, checked against the cash book export. ProgRegn10/ProgRegn11 decide
                ' which message is shown.
                If MainOpus.RecordIsExportedToKasseDagbok(CLng(objJr.rs.Fields("ID").Value)) And objJr.rs.Fields("Status").Value <> "P" Then
                    If ProgRegn10() Or ProgRegn11() Then
                        UserMessage.ShowWarning(Me, UpgradeSupport.LoadResString(4048))
                    Else
                        UserMessage.ShowWarning(Me, UpgradeSupport.LoadResString(4161))
                    End If
                    Exit Sub
                End If
            End If

            DeleteRolledBackRows(rollbacked)
            If rollbacked Then
                bDeleteRow = False
                Exit Sub
            End If

            ' Invoiced printout rows with a nonzero fee are blocked, except codes 22000 and 32001.
            If JOURNAL1.IsPrintoutRecord(CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("Kode").Value)), objPas.ContactType, intPos) Then
                If DataKonv.IkkeNullTall(objJr.rs.Fields("Kode").Value) <> 22000 AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("Kode").Value) <> 32001 Then
                    If objJr.rs.Fields("Fakturert").Value = True And Not DataKonv.IkkeNullTall(objJr.rs.Fields("Hon").Value) = 0 Then
                        UserMessage.ShowWarning(Me, UpgradeSupport.LoadResString(4062) & vbCrLf & UpgradeSupport.LoadResString(4063))
                        Exit Sub
                    End If
                End If
            End If

            'Belopp
            If DataKonv.IkkeNullTall(objJr.rs.Fields("Kode").Value) = 22000 Then
                'Kolla om Faktura
                If Val(sqlGet("SELECT Type FROM Betaling WHERE ID = " & DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value), True)) = 2 Then
                    'Faktura får inte raderas
                    bDeleteRow = False
                    Exit Sub
                End If
            End If

            'Clinic Move
            If Kode_Ren = 29370 And DataKonv.IkkeNullTall(objJr.rs.Fields("CodeX").Value) = 1 Then
                ' The PID condition limits the reset of the treatment agreement type to this
                ' patient's row.
                sqlExecute("UPDATE kjoBehAvtale Set Type = 0 WHERE ID = " & DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value) & " AND PID = " & objJr.rs.Fields("PID").Value)
                objJr.rs.Fields("Fakturert").Value = True
                objJr.rs.Fields("Kode").Value = Kode_Ren * -1
                objJr.rs.Fields("Tekst").Value = UpgradeSupport.LoadResString(4069) & ": " & objJr.rs.Fields("Tekst").Value
                objJr.rs.Update()
                Exit Sub
            End If

            'Kolla om Utskrift
            If Kode_Ren = 22450 And VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") Then
                'Delete code from journal
                sqlExecute("Delete From Journal Where Kode=" + CStr(22450) + " And RefTBID=" + CStr(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)) + " And Skjult <> 0")
                'Delete from DynamicPrintouts
                sqlExecute("Delete from DynamicPrintouts where ID = " & objJr.rs.Fields("RefTBID").Value)
                bDeleteRow = True
                'Gamla traumajournalen
            ElseIf Kode_Ren = 24401 And VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") Then
                'Delete code from journal
                sqlExecute("Delete From Journal Where Kode=" + CStr(24400) + " And RefTBID=" + CStr(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)) + " And Skjult <> 0")
                'Delete from TraumeU
                sqlExecute("Delete from TraumeU where RefID = " & objJr.rs.Fields("RefTBID").Value)
                'Delete from TraumeU
                sqlExecute("Delete from TraumeU where ID = " & objJr.rs.Fields("RefTBID").Value)
                bDeleteRow = True
            ElseIf Kode_Ren = 12101 And VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") Then 'Traumajournal 2
                'Delete code from journal
                sqlExecute("Delete From Journal Where Kode=" + CStr(12100) + " And RefTBID=" + CStr(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)) + " And Skjult <> 0")
                'Delete from TraumeD
                sqlExecute("Delete from TraumeD where ID = " & objJr.rs.Fields("RefTBID").Value)
                bDeleteRow = True
                'Undersökningsblankett
            ElseIf Kode_Ren = 22250 And VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") Then
                sqlExecute("Delete from ExaminationForm where ExaminationFormID = " & objJr.rs.Fields("RefTBID").Value)
                If OpusLang = 3 Then
                    sqlExecute("DELETE FROM FiExaminationForm WHERE FiExaminationFormID = " & objJr.rs.Fields("RefTBID").Value)
                End If
                bDeleteRow = True
            ElseIf Kode_Ren = 32100 And VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") Then
                sqlExecute("Delete from TSkjema where ID = " & objJr.rs.Fields("RefTBID").Value)
                bDeleteRow = True
            Else
                ' 22601 does not set bDeleteRow here. It goes on through the branches below, which
                ' decide between deleting and cancelling.
                If Kode_Ren = 22601 Then
                    If DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value) <> 0 Then
                        sqlExecute("DELETE FROM DocumentTexts WHERE ID = " & objJr.rs.Fields("RefTBID").Value)
                    Else
                        sqlExecute("DELETE FROM DentalRecordCommunicationItem WHERE DentalRecord_ID = " & objJr.rs.Fields("ID").Value)
                    End If
                    If Not IsDBNull(objJr.rs.Fields("SignDato").Value) Then
                        JOURNAL1.SetMakulerat(CInt(objJr.rs.Fields("ID").Value), Nothing)
                    End If
                End If
                'Journalkommunikation
                If Kode_Ren = 3100 Then
                    ' Communication items are removed only when CodeY is set.
                    If Not IsDBNull(objJr.rs.Fields("CodeY").Value) Then
                        sqlExecute("DELETE FROM DentalRecordCommunicationItem WHERE DentalRecord_ID = " & objJr.rs.Fields("ID").Value)
                        If Not IsDBNull(objJr.rs.Fields("SignDato").Value) Then
                            JOURNAL1.SetMakulerat(CInt(objJr.rs.Fields("ID").Value), Nothing)
                        End If
                    End If
                End If
                'Remittering
                If Kode_Ren = 22400 And VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") And Not IsDBNull(objJr.rs.Fields("RefTBID").Value) Then
                    sqlExecute("DELETE FROM TRefSkjema WHERE ID = " & DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value))
                    bDeleteRow = True
                    'Internremittering
                ElseIf Kode_Ren = 22400 And VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") And Not IsDBNull(objJr.rs.Fields("TVRID").Value) Then
                    Norsk.ResetNoTRLinjer(CInt(objJr.rs.Fields("ID").Value))
                    bDeleteRow = True
                Else
                    Dim bOK As Boolean

                    bOK = True
                    ' Under IsKI, the message central row is removed only for rows from the
                    ' current pubWID.
                    If OPUS.Global.OpusGlobal.Instance.IsKI Then
                        If objJr.rs.Fields("BID").Value <> pubWID Then
                            bOK = False
                        End If
                    End If
                    If Kode_Ren = 22160 Or Kode_Ren = 22810 Then
                        If bOK Then
                            Dim listExternalIDs As New BusinessLogic.Controllers.ExternalMessageController()
                            listExternalIDs.DeleteMessageCentralRow(CInt(objJr.rs.Fields("ID").Value))
                        End If
                    End If

                    If OPUS.Global.OpusGlobal.Instance.IsGalbeNix AndAlso Kode_Ren = 21003 Then
                        ' For GalbeNix code 21003, the same-day rule uses the date found in the
                        ' text, not Dato.
                        If VB6.Format(ConvertTextCommentToDate(CStr(objJr.rs.Fields("Tekst").Value)), "Short Date") = VB6.Format(Now, "Short Date") Then
                            bDeleteRow = True
                        Else
                            UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4066))
                            Exit Sub
                        End If
                    Else
                        If OpusLang = 4 AndAlso VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") AndAlso Kode_Ren = 22302 Then
                            DeleteJournalRecordAndApplication(ID)
                            Exit Sub
                        End If
                        ' This catches negated codes, such as the clinic-move rows above.
                        If Kode_Ren <= 0 Then
                            UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4049))
                            Exit Sub
                        End If

                        If OpusLang = 0 Or OpusLang = 4 Then
                            'Kolla om samleregning (Norge)
                            If (DataKonv.IkkeNullTall(objJr.rs.Fields("TVRID").Value) > 0 And Kode_Ren < 32000) _
                                    Or (Not IsDBNull(objJr.rs.Fields("TVRID").Value) And Kode_Ren < 32000) Then
                                UserMessage.ShowWarning(Me, "Linjen kan ikke slettes, den tilhører oppgjør/regning med ID " & DataKonv.IkkeNull(objJr.rs.Fields("TVRID").Value))
                                Exit Sub
                            End If

                            'Kolla om samleregning (Norge)  (32000 betyr faktura och 32001 samleregning)
                            If DataKonv.IkkeNullTall(objJr.rs.Fields("TVRID").Value) > 0 And (Kode_Ren = 32000 Or Kode_Ren = 32001) Then
                                ' Only a settlement that resolves to a Betaling ID blocks. The
                                ' user is then shown that Betaling's No, not its ID.
                                intBetID = Norsk.OppgjorFaktID(Kode_Ren, CInt(objJr.rs.Fields("TVRID").Value))
                                If intBetID > 0 Then
                                    intBetID = CInt(DataKonv.IkkeNullTall(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & intBetID, True)))
                                    UserMessage.ShowWarning(Me, "Linjen kan ikke slettes, den tilhører samleregning nr " & intBetID)
                                    Exit Sub
                                End If
                            End If

                            'Kolla om raden tillhör en søknad
                            If (DataKonv.IkkeNullTall(objJr.rs.Fields("TSID").Value) > 0 And (Not Kode_Ren = 22301 And Not Kode_Ren = 22304)) _
                                Or (Not IsDBNull(objJr.rs.Fields("TSID").Value) And (Not Kode_Ren = 22301 And Not Kode_Ren = 22304)) Then
                                UserMessage.ShowWarning(Me, "Linjen kan ikke slettes, den tilhører søknad med ID " & DataKonv.IkkeNull(objJr.rs.Fields("TSID").Value))
                                Exit Sub
                            End If
                        End If

                        ' OpusLang values outside 0 to 4 skip these checks.
                        If OpusLang = 0 Or OpusLang = 1 Or OpusLang = 2 Or OpusLang = 3 Or OpusLang = 4 Then
                            If VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") <> VB6.Format(Now, "Short Date") And (Kode_Ren = 32000 Or Kode_Ren = 32001 Or Kode_Ren = 32005 Or Kode_Ren = 32010 Or IsEpicrisisForSwedenOrNorway(Kode_Ren)) Then
                                UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4050))
                                Exit Sub
                            End If
                            If (Kode_Ren = 32000 Or Kode_Ren = 32001 Or Kode_Ren = 32005) And objPas.ContactType = -32000 Then
                                UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4051))
                                Exit Sub
                            End If
                            If OpusLang = 1 Then
                                If objJr.rs.Fields("BID").Value <> pubWID Then
                                    UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4055))
                                    Exit Sub
                                End If
                                ' These rows are never deleted here. Rows older than
                                ' gdatSenasteSpecialare are refused. Newer ones have their TVR
                                ' lines reset and the method returns.
                                If (Kode_Ren = 32000 Or Kode_Ren = 32001) And (objJr.rs.Fields("Fakturert").Value = 0 Or DataKonv.IkkeNullTall(objJr.rs.Fields("InsuranceSystem").Value) = 0) And Not objPas.ContactType = -32000 Then
                                    If objJr.rs.Fields("Dato").Value < Svensk.gdatSenasteSpecialare Then
                                        UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4054))
                                        Exit Sub
                                    End If
                                    Svensk.ResettTVRLinjer(CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("TVRID").Value)), CInt(objJr.rs.Fields("RID").Value))
                                    Exit Sub
                                End If
                                If Kode_Ren = 32010 Then
                                    Svensk.DeleteCorrection32010(CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("TVRID").Value)), CInt(objJr.rs.Fields("RID").Value), CInt(objJr.rs.Fields("BID").Value))
                                    Exit Sub
                                End If
                                If Kode_Ren = 32005 And objJr.rs.Fields("Fakturert").Value = 0 And Not objPas.ContactType = -32000 Then
                                    'Borttag av en ATB linje
                                    Svensk.DeleteATBForDentalContract(CInt(objJr.rs.Fields("ID").Value), CInt(objJr.rs.Fields("RefTBID").Value), Me)
                                    Exit Sub
                                End If
                            ElseIf OpusLang = 0 And (Kode_Ren = 32000 Or Kode_Ren = 32001) Then
                                ' Resets the TR lines and then continues with the checks below,
                                ' with no exit.
                                Norsk.ResetNoTRLinjer(CInt(objJr.rs.Fields("ID").Value))
                            ElseIf OpusLang = 4 And (Kode_Ren = 32000 Or Kode_Ren = 32001) Then
                            End If
                        End If

                        ' 32003 and 32004 are allowed only on their journal date. 32004 is refused
                        ' on any date, only with a different message.
                        If VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") <> VB6.Format(Now, "Short Date") Then
                            If Kode_Ren = 32003 OrElse Kode_Ren = 32004 Then
                                UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4050))
                                Exit Sub
                            End If
                        End If
                        If Kode_Ren = 32004 Then
                            UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4052))
                            Exit Sub
                        End If
                        'The student journal line, under contract, can also be deleted.
                        If objJr.rs.Fields("Kode").Value = CShort(24300) AndAlso DataKonv.IkkeNullInteger(objJr.rs.Fields("CodeX").Value) = 1 OrElse objJr.rs.Fields("Kode").Value = CShort(22900) Then
                            If Svensk.IsDentalContract() Then
                                Svensk.DeleteDentalContract(Me)
                                Exit Sub
                            End If
                        End If

                        If OpusLang = 1 Then
                            If objPas.ContactType <> -32000 Then
                                Select Case Kode_Ren
                                    Case 1100, 1200, 1400, 1401, 1500, 32000, 32001
                                        If objJr.rs.Fields("Dato").Value < Svensk.gdatSenasteSpecialare And objJr.rs.Fields("Status").Value = "U" Then
                                            UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4054))
                                            Exit Sub
                                        End If
                                End Select

                                ' The range is inclusive: codes 2000 to 2300.
                                If Kode_Ren >= 2000 And Kode_Ren <= 2300 Then
                                    If objJr.rs.Fields("Dato").Value < Svensk.gdatSenasteSpecialare Then
                                        UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4054))
                                        Exit Sub
                                    End If
                                End If
                                Select Case Kode_Ren
                                    Case 2000, 2100, 2200, 2300, 22000
                                        If objJr.rs.Fields("Dato").Value < Svensk.glbSenasteSlutTVR Then
                                            UserMessage.ShowInformation(Me, "Journalraden kan inte makuleras! Det finns nyare poster av följande kategorier: Sluträkning.")
                                            Exit Sub
                                        End If
                                End Select
                            End If

                            If objJr.rs.Fields("BID").Value <> pubWID Then
                                UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4055))
                                Exit Sub
                            End If

                            'Kolla om samleregning
                            If DataKonv.IkkeNullTall(objJr.rs.Fields("TVRID").Value) > 0 And Kode_Ren < 32000 And Not Kode_Ren = 22260 Then
                                UserMessage.ShowInformation(ProjectResources.frmJournal_CannotDeleteRowInReimbursementClaim)
                                Exit Sub
                            End If
                        End If

                        ' These payment rows are always cancelled rather than deleted, once the
                        ' checks and RevKvittering pass.
                        If (Kode_Ren = 2000 Or Kode_Ren = 2100) And (DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) = 0 Or IsDBNull(objJr.rs.Fields("FaktID").Value)) _
                                 And VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") Then
                            Select Case OpusLang
                                Case 2
                                    If sqlGet("Select Fakturert from journal where TVRID = " & objJr.rs.Fields("ID").Value & " AND KODE = " & CShort(32000), True) = True Then
                                        'Fakturerad Processkostnad på Samleregningen ej borttagbar
                                        UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4056))
                                        Exit Sub
                                    End If
                                Case 3
                                    If Not IsDBNull(objJr.rs.Fields("TVRID").Value) Then
                                        Dim objFakturert As Object
                                        objFakturert = sqlGet("Select Fakturert from journal where TVRID = " & DataKonv.IkkeNullTall(objJr.rs.Fields("TVRID").Value) & " AND KODE = " & 32001, True)
                                        ' The result is compared only when it is a Boolean. Any
                                        ' other result, for example when no 32001 row exists, lets
                                        ' the deletion continue.
                                        If objFakturert.GetType.FullName = "System.Boolean" Then
                                            'Fakturerad Processkostnad på Samleregningen ej borttagbar
                                            If objFakturert = True Then
                                                UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4056))
                                                Exit Sub
                                            End If
                                        End If
                                    End If
                            End Select
                            If Not IsDBNull(objJr.rs.Fields("BetID").Value) Then
                                ' ID > current AND ID = BetID can count 1 only when BetID points
                                ' to a later payment row (codes 2000 to 2400). Such a row blocks
                                ' the reversal.
                                If sqlGet("Select count(*) from journal where ID > " & objJr.rs.Fields("ID").Value & " AND KODE in (2000,2100,2200,2300,2400) AND ID = " & objJr.rs.Fields("BetID").Value, True) > 0 Then
                                    UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4062) & vbLf & UpgradeSupport.LoadResString(4063))
                                    Exit Sub
                                End If
                                ' These 24300 rows with CodeX -1 are removed before RevKvittering
                                ' runs. If RevKvittering then returns False, they stay removed.
                                sqlExecute("DELETE FROM Journal WHERE BetID = " & objJr.rs.Fields("ID").Value & " AND Kode = 24300 AND CodeX = -1 ")
                            End If

                            'Kolla om krediterad
                            If RevKvittering(CInt(objJr.rs.Fields("ID").Value)) = False Then
                                Exit Sub
                            End If
                            If OpusLang = 3 Then
                                If Not IsDBNull(objJr.rs.Fields("TVRID").Value) Then
                                    ' The 32000/32001 rows and the rptFIKela entry are removed
                                    ' before TVRID is cleared on the remaining rows, including
                                    ' this one. All three statements use the TVRID value read from
                                    ' the current record.
                                    sqlExecute("Delete from journal WHERE TVRID = " & objJr.rs.Fields("TVRID").Value & " and (KODE = " & 32000 & " Or KODE = " & 32001 & ")")
                                    sqlExecute("Delete from rptFIKela WHERE rptFIKelaID = " & objJr.rs.Fields("TVRID").Value)
                                    sqlExecute("Update journal set TVRID = null where TVRID = " & objJr.rs.Fields("TVRID").Value)
                                End If
                            End If
                            bDeleteRow = False

                        ElseIf (Kode_Ren = 2200 Or Kode_Ren = 2300 Or Kode_Ren = 2000 Or Kode_Ren = 2100) And VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") And DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) > 0 AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) > 0 Then
                            Select Case OpusLang
                                Case 2
                                    ' OpusLang 2 refuses when more than one row of this invoice is
                                    ' linked to DKdanmark.
                                    If sqlGet("Select count(*) from journal inner join DKdanmarkJournal ON Journal.ID = DKdanmarkJournal.Journal_ID where FaktID = " & DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) & " AND Not DKdanmark_ID is Null", True) > 1 Then
                                        UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4116))
                                        Exit Sub
                                    End If
                            End Select
                            If sqlGet("Select count(*) from journal where ID > " & objJr.rs.Fields("ID").Value & " AND KODE in (22000) AND FaktID = " & DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value), True) > 0 Then
                                UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4062) & vbLf & UpgradeSupport.LoadResString(4063))
                                Exit Sub
                            End If
                            If RevInnbet(CInt(objJr.rs.Fields("ID").Value), CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value))) = False Then
                                Exit Sub
                            End If
                            bDeleteRow = False

                        ElseIf VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") And objJr.rs.Fields("Fakturert").Value = 0 And objJr.rs.Fields("Status").Value = "U" Then
                            Select Case OpusLang
                                Case 1
                                    Select Case Kode_Ren
                                        Case 22100, 22150, 22200, 22301, 22800, 22801, 22802, 22803, 22805, 22806, 22850
                                            If UserMessage.ShowWarningQuestion(Me, "Vill du verkligen ta bort denna journalrad?") = DialogResult.No Then
                                                Exit Sub
                                            End If
                                    End Select
                            End Select
                            bDeleteRow = True
                            Select Case Kode_Ren
                                Case 22850
                                    ' Detaches the 22100 referral that points to this response
                                    ' through subid. Its text is cut before the first match of
                                    ' this row's first 10 characters, compared without case.
                                    ' Example: referral "Remiss X Svar..." with response text
                                    ' starting "Svar motta" matches at position 10, so the first 9
                                    ' characters are kept and trimmed to "Remiss X".
                                    rsMisc = New ADODB.Recordset
                                    rsMisc.Open("SELECT ID, Tekst, SubID FROM journal WHERE PID = " & objJr.rs.Fields("PID").Value & " AND kode = " & CShort(22100) & " AND subid = " & objJr.rs.Fields("ID").Value,
                                                UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                                    If Not rsMisc.EOF Then
                                        UpddateText = rsMisc.Fields("Tekst").Value
                                        intTextPos = InStr(1, UpddateText, Strings.Left(CStr(objJr.rs.Fields("Tekst").Value), 10), CompareMethod.Text)
                                        UpddateText = Trim(Strings.Left(UpddateText, intTextPos - 1))
                                        rsMisc.Fields("subid").Value = System.DBNull.Value
                                        rsMisc.Fields("Tekst").Value = UpddateText
                                        rsMisc.Update()
                                    End If
                                    rsMisc.Close()
                                    rsMisc = Nothing
                                Case 22301, 22304
                                    If OpusLang = 1 Then
                                        If Not IsDBNull(objJr.rs.Fields("sBID").Value) Then
                                            'Dont delete
                                        Else
                                            If DataKonv.IkkeNullTall(objJr.rs.Fields("InsuranceSystem").Value) <> 200807 Then
                                                ' Child rows go before their parent in both cases.
                                                ' InsuranceSystem 200807 uses the claim message
                                                ' tables instead of the prerequest tables.
                                                sqlExecute("DELETE FROM SEPreRequestEstimateRows WHERE SEPreRequest_ID = " & objJr.rs.Fields("RefTBID").Value)
                                                sqlExecute("DELETE FROM SEPreRequest WHERE SEPreRequestID = " & objJr.rs.Fields("RefTBID").Value)
                                            Else
                                                sqlExecute("DELETE FROM SeClaimMessageTreatments WHERE SeClaimMessage_ID = " & objJr.rs.Fields("RefTBID").Value)
                                                sqlExecute("DELETE FROM SeClaimMessage WHERE SeClaimMessageID = " & objJr.rs.Fields("RefTBID").Value)
                                            End If
                                        End If
                                    ElseIf OpusLang = 0 Then
                                        ' OpusLang 0 resets the application lines and returns
                                        ' without deleting the row. OpusLang values other than 0,
                                        ' 1 and 4 stop here.
                                        Norsk.ResetNoTSLinjer(CInt(objJr.rs.Fields("ID").Value))
                                        Exit Sub
                                    ElseIf OpusLang = 4 Then
                                    Else
                                        Exit Sub
                                    End If
                                Case 22303
                                    ' The doctor's certificate is removed only when sBID is empty.
                                    If IsDBNull(objJr.rs.Fields("sBID").Value) Then
                                        sqlExecute("DELETE FROM rptFDoctorCert WHERE rptFDoctorCertID = " & DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value))
                                    End If
                                Case 22910
                                    If VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") <> VB6.Format(Now, "Short Date") Then
                                        UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4066))
                                        Exit Sub
                                    Else
                                        bDeleteRow = False
                                    End If
                                Case Else
                                    If OpusLang = 1 Then
                                        ' A row in a preassessment with a nonzero claim status and
                                        ' a SubmitResult other than 'D' cannot be removed.
                                        If sqlGet("SELECT Count(seclaimmessagetreatmentsID) FROM seclaimmessagetreatments WHERE seclaimmessage_ID IN (select seclaimmessageID from seclaimmessage where not Preassessmentclaimstatus is null and Preassessmentclaimstatus <> 0 AND patientActor_ID = " & GLBPID & ") AND Record_ID = " & objJr.rs.Fields("ID").Value & " AND SubmitResult <> 'D'", True) > 0 Then
                                            UserMessage.ShowInformation(Me, "Det går inte att ta bort en journalrad som ingår i en förhandsprövning." & vbNewLine & "Ta bort eller återför förhandsprövningen först.")
                                            bDeleteRow = False
                                            Exit Sub
                                        End If
                                    ElseIf OpusLang = 2 Then 'DK
                                        If DataKonv.IkkeNullTall(objJr.rs.Fields("TakstID").Value) = 2910 AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value) <> 0 Then
                                            ' Tooth info rows go first because they reference the
                                            ' diagnostic.
                                            sqlExecute("DELETE FROM DKToothInfo WHERE DKDiagnostic_ID = " & DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value))
                                            sqlExecute("DELETE FROM DKDiagnostic WHERE DKDiagnosticID = " & DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value))
                                        End If
                                    End If
                            End Select

                        ElseIf VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") <> VB6.Format(Now, "Short Date") And DataKonv.IkkeNullTall(objJr.rs.Fields("Fakturert").Value) = 0 And objJr.rs.Fields("Status").Value = "U" Then
                            ' Older, uninvoiced, unsigned rows of these codes are cancelled. The
                            ' exception is 22601 without sBID, which is deleted. Any other code is
                            ' refused.
                            Select Case Kode_Ren
                                Case 22100, 22150, 22200, 22301, 22304, 22601, 22800, 22801, 22802, 22803, 22805, 22806, 22850
                                    If OpusLang = 1 Then
                                        If UserMessage.ShowWarningQuestion(Me, "Vill du verkligen ta bort denna journalrad?") = DialogResult.No Then
                                            Exit Sub
                                        End If
                                        If (Kode_Ren = 22301 Or 22305) <> 0 AndAlso objJr.rs.Fields("InsuranceSystem").Value = 200807 Then
                                            sqlExecute("DELETE FROM SeClaimMessageTreatments WHERE SeClaimMessage_ID = " & objJr.rs.Fields("RefTBID").Value)
                                            sqlExecute("DELETE FROM SeClaimMessage WHERE SeClaimMessageID = " & objJr.rs.Fields("RefTBID").Value)
                                        End If
                                    End If
                                    If Kode_Ren = 22601 And DataKonv.IkkeNullTall(objJr.rs.Fields("sBID").Value) = 0 Then
                                        bDeleteRow = True
                                    Else
                                        bDeleteRow = False
                                    End If
                                Case Else
                                    UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4066))
                                    Exit Sub
                            End Select

                        ElseIf (objJr.rs.Fields("Status").Value = "P" OrElse objJr.rs.Fields("Status").Value = "STP") AndAlso Not JOURNAL1.IsPrintoutRecord(Kode_Ren, objPas.ContactType, 0) Then
                            If OpusLang = 1 Then 'Hem
                                If sqlGet("SELECT COUNT(*) FROM lnkCostEstimateDentalRecord WHERE DentalRecord_ID = " & ID.ToString, True) > 0 Then
                                    UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4059))
                                    bDeleteRow = False
                                ElseIf Not IsDBNull(objJr.rs.Fields("FaktID").Value) Then
                                    UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4060))
                                    bDeleteRow = False
                                ElseIf sqlGet("SELECT Count(SEPrerequestEstimateRowsID) FROM SEPrerequestEstimateRows WHERE Journal_ID = " & objJr.rs.Fields("ID").Value, True) > 0 Then
                                    ' Estimate rows pointing at this journal row are unlinked
                                    ' first so that the row itself can then be deleted.
                                    sqlExecute("UPDATE SEPrerequestEstimateRows SET Journal_ID = NULL WHERE Journal_ID = " & objJr.rs.Fields("ID").Value)
                                    bDeleteRow = True
                                ElseIf sqlGet("SELECT Count(seclaimmessagetreatmentsID) FROM seclaimmessagetreatments WHERE PreAssessmentPlannedRecord_ID = " & objJr.rs.Fields("ID").Value & " AND SubmitResult <> 'D'", True) > 0 Then
                                    UserMessage.ShowInformation(Me, "Det går inte att ta bort en terapiplanerad journalrad som ingår i en förhandsprövning." & vbNewLine & "Ta bort eller återför förhandsprövningen först.")
                                    bDeleteRow = False
                                    Exit Sub
                                Else
                                    bDeleteRow = True
                                End If
                            Else
                                If sqlGet("SELECT COUNT(*) FROM lnkCostEstimateDentalRecord WHERE DentalRecord_ID = " & ID.ToString, True) > 0 Then
                                    UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4059))
                                    bDeleteRow = False
                                ElseIf Not IsDBNull(objJr.rs.Fields("FaktID").Value) Then
                                    UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4060))
                                    bDeleteRow = False
                                Else
                                    bDeleteRow = True
                                End If
                            End If

                        ElseIf Kode_Ren = 22300 Then
                            ' The cost estimate is reset before its row is deleted.
                            ResettKostOverslag(CInt(objJr.rs.Fields("ID").Value), CInt(objJr.rs.Fields("PID").Value))
                            bDeleteRow = True

                        ElseIf (DataKonv.IkkeNull(objJr.rs.Fields("Status").Value) = "P" OrElse DataKonv.IkkeNull(objJr.rs.Fields("Status").Value) = "STP") AndAlso
                                (DataKonv.IkkeNullTall(objJr.rs.Fields("subid").Value) <> 0 OrElse Not IsDBNull(objJr.rs.Fields("subid").Value)) Then
                            UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4059))
                            bDeleteRow = False

                        ElseIf (Kode_Ren = 22000 And objJr.rs.Fields("Status").Value = "P") AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) > 0 Then
                            If Not JOURNAL1.ReverseInvoice(CInt(objJr.rs.Fields("ID").Value), CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value)), CInt(objJr.rs.Fields("PID").Value), True, True, CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("InsuranceSystem").Value)), CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)), Me) Then
                                Exit Sub
                            End If
                            bDeleteRow = False

                        ElseIf VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") Or System.Windows.Forms.Control.ModifierKeys = Keys.Control And DataKonv.IkkeNullTall(objJr.rs.Fields("InsuranceSystem").Value) = 200807 Then
                            If (Kode_Ren = 22000 And objJr.rs.Fields("Status").Value = "U") AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) > 0 Then
                                ' The 24300 rows with CodeX -1 for this invoice are deleted before
                                ' the checks for OpusLang 2 and 3. An exit in those checks leaves
                                ' them deleted.
                                sqlExecute("DELETE FROM Journal WHERE FaktID = " & objJr.rs.Fields("FaktID").Value & " AND Kode = 24300 AND CodeX = -1 ")
                                Select Case OpusLang
                                    Case 2
                                        If sqlGet("Select Fakturert from journal where TVRID = " & objJr.rs.Fields("ID").Value & " AND KODE = " & CShort(32000), True) = True Then
                                            'Fakturerad Processkostnad på Samleregningen ej borttagbar
                                            UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4056))
                                            Exit Sub
                                        End If
                                        If sqlGet("Select count(*) from journal inner join DKdanmarkJournal ON Journal.ID = DKdanmarkJournal.Journal_ID where FaktID = " & DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) & " AND Not DKdanmark_ID is Null", True) > 1 Then
                                            UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4116))
                                            Exit Sub
                                        End If
                                    Case 3
                                        If Not IsDBNull(objJr.rs.Fields("TVRID").Value) And Not objPas.Code1 = -32000 Then
                                            ' ISNULL turns a missing 32001 row into 0, so only an
                                            ' invoiced process cost blocks here.
                                            If sqlGet("SELECT ISNULL((Select Fakturert from journal where TVRID = " & objJr.rs.Fields("TVRID").Value & " AND KODE = " & CShort(32001) & " ), 0)", True) = True Then
                                                'Fakturerad Processkostnad på Samleregningen ej borttagbar
                                                UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4056))
                                                Exit Sub
                                            End If
                                        End If
                                End Select
                                ' bNewJournal is False only after the user confirmed deleting an
                                ' exported invoice with today's code.
                                Dim bNewJournal As Boolean
                                bNewJournal = True
                                If dateForToday Then
                                    bNewJournal = False
                                End If
                                ' Nothing further is removed unless ReverseInvoice succeeds.
                                If Not JOURNAL1.ReverseInvoice(CInt(objJr.rs.Fields("ID").Value), CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value)), CInt(objJr.rs.Fields("PID").Value), False, bNewJournal, CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("InsuranceSystem").Value)), CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)), Me) Then
                                    Exit Sub
                                End If
                                ' Process cost rows are removed only after a successful reversal.
                                ' OpusLang 2 and 4 key them by this row's ID, while OpusLang 3
                                ' keys them by the row's TVRID.
                                Select Case OpusLang
                                    Case 2
                                        'Ta bort processkostnad = 32000
                                        sqlExecute("Delete from journal WHERE TVRID = " & objJr.rs.Fields("ID").Value & " and KODE = " & CShort(32000))
                                    Case 3
                                        If Not IsDBNull(objJr.rs.Fields("TVRID").Value) Then
                                            sqlExecute("Delete from journal WHERE TVRID = " & objJr.rs.Fields("TVRID").Value & " and (KODE = " & 32000 & " Or KODE = " & 32001 & ")")
                                            sqlExecute("Delete from rptFIKela WHERE rptFIKelaID = " & objJr.rs.Fields("TVRID").Value)
                                            sqlExecute("Update journal set TVRID = null where TVRID = " & objJr.rs.Fields("TVRID").Value)
                                        End If
                                    Case 4
                                        If Not IsDBNull(objJr.rs.Fields("ID").Value) Then
                                            sqlExecute("Delete from journal WHERE TVRID = " & objJr.rs.Fields("ID").Value & " and (KODE = " & 32000 & " Or KODE = " & 32001 & ")")
                                            sqlExecute("Update journal set TVRID = null where TVRID = " & objJr.rs.Fields("ID").Value)
                                        End If
                                End Select
                                bDeleteRow = False
                            ElseIf Kode_Ren = 3200 AndAlso objJr.rs.Fields("Fakturert").Value = True Then 'Belopp
                                UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4061))
                                Exit Sub
                            ElseIf Kode_Ren = 3200 AndAlso (objJr.rs.Fields("Fakturert").Value = False And IsDBNull(objJr.rs.Fields("FaktID").Value)) Then
                                bDeleteRow = False
                            ElseIf Not Kode_Ren = 2450 And Kode_Ren >= 2400 And Kode_Ren < 2500 AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) > 0 Then
                                If Not RevTap(CInt(objJr.rs.Fields("ID").Value), CInt(objJr.rs.Fields("FaktID").Value)) Then
                                    Exit Sub
                                End If
                                bDeleteRow = False
                            ElseIf Kode_Ren = 24100 And InStr(1, CStr(DataKonv.IkkeNull(objJr.rs.Fields("Tekst").Value)), UpgradeSupport.LoadResString(4451), CompareMethod.Text) = 1 _
                                    And DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) > 0 Then
                                If Not RevInfridd(CInt(objJr.rs.Fields("ID").Value), CInt(objJr.rs.Fields("FaktID").Value)) Then
                                    Exit Sub
                                End If
                                bDeleteRow = False
                            ElseIf Kode_Ren = 2600 AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) > 0 Then
                                If Not RevAvrunding(CInt(objJr.rs.Fields("ID").Value), CInt(objJr.rs.Fields("FaktID").Value)) Then
                                    Exit Sub
                                End If
                                bDeleteRow = False
                            ElseIf Kode_Ren = 22100 Or Kode_Ren = 29392 Or Kode_Ren = 29399 Then
                                bDeleteRow = False
                            ElseIf IsUnremovableInvoicedLine(Kode_Ren, objJr.rs) Then
                                UserMessage.ShowWarning(Me, ProjectResources.str4062 & vbLf & ProjectResources.str4063)
                                Exit Sub
                            ElseIf VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") And (Kode_Ren = 24401 Or Kode_Ren = 12101) Then
                                If UserMessage.ShowQuestion(Me, UpgradeSupport.LoadResString(4064)) = DialogResult.Yes Then
                                    If Kode_Ren = 24401 Then
                                        'Delete code from journal
                                        sqlExecute("Delete From Journal Where Kode=" + CStr(24400) + " And RefTBID=" + CStr(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)))
                                        objJr.rs.Delete(ADODB.AffectEnum.adAffectCurrent)
                                    ElseIf Kode_Ren = 12101 Then
                                        'Delete code from journal
                                        sqlExecute("Delete From Journal Where Kode=" + CStr(12100) + " And RefTBID=" + CStr(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)))
                                        objJr.rs.Delete(ADODB.AffectEnum.adAffectCurrent)
                                    End If
                                    MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, ID, 0, clsAudit.AuditType.Update, clsAudit.AuditEvent.DeleteDentalRecord, clsAudit.AuditSeverity.High, "Delete Record PatientID " & GLBPID, False)
                                End If
                                Exit Sub
                            ElseIf Kode_Ren = 24401 Or Kode_Ren = 12101 Then
                                UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4065))
                                Exit Sub
                            ElseIf JOURNAL1.IsPrintoutRecord(Kode_Ren, objPas.ContactType, intPos) OrElse objJr.rs.Fields("Status").Value = "P" Then
                                ' An invoiced printout or planned row linked to an invoice or
                                ' payment is refused.
                                If objJr.rs.Fields("Fakturert").Value = True And (DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) > 0 Or DataKonv.IkkeNullTall(objJr.rs.Fields("BetID").Value) > 0) Then
                                    UserMessage.ShowWarning(Me, UpgradeSupport.LoadResString(4062) & vbLf & UpgradeSupport.LoadResString(4063))
                                    Exit Sub
                                End If
                                If Kode_Ren = 22850 Then
                                    ' Same referral detach as for 22850 in the same-day unbilled
                                    ' branch.
                                    rsMisc = New ADODB.Recordset
                                    rsMisc.Open("SELECT ID, Tekst, Subid FROM journal WHERE PID = " & objJr.rs.Fields("PID").Value & " AND kode = " & CShort(22100) & " AND subid = " & objJr.rs.Fields("ID").Value,
                                                UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                                    If Not rsMisc.EOF Then
                                        UpddateText = rsMisc.Fields("Tekst").Value
                                        intTextPos = InStr(1, UpddateText, Strings.Left(CStr(objJr.rs.Fields("Tekst").Value), 10), CompareMethod.Text)
                                        UpddateText = Trim(Strings.Left(UpddateText, intTextPos - 1))
                                        rsMisc.Fields("subid").Value = System.DBNull.Value
                                        rsMisc.Fields("Tekst").Value = UpddateText
                                        rsMisc.Update()
                                    End If
                                    rsMisc.Close()
                                    rsMisc = Nothing
                                ElseIf Kode_Ren = 29390 AndAlso Not IsDBNull(objJr.rs.Fields("RefTBID").Value) Then
                                    rsMisc = New ADODB.Recordset
                                    rsMisc.Open("SELECT SID FROM KjoKasus WHERE ID = " & objJr.rs.Fields("RefTBID").Value, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                                    If Not rsMisc.EOF Then
                                        ' Clears the SID on the linked KjoKasus.
                                        rsMisc.Fields("sID").Value = System.DBNull.Value
                                        rsMisc.Update()
                                    End If
                                    rsMisc.Close()
                                    rsMisc = Nothing
                                End If
                                bDeleteRow = True
                            Else
                                Select Case Kode_Ren
                                    Case 4310, 4320, 4330, 4340, 4350
                                        CorrectOralHealthCPTG(Kode_Ren, CInt(objJr.rs.Fields("ID").Value))
                                        bDeleteRow = True
                                    Case Else
                                        ' 22000, 2000 and 2100 reaching this point stop without a
                                        ' message.
                                        If Not Kode_Ren = 22000 And Not Kode_Ren = 2000 And Not Kode_Ren = 2100 Then
                                            bDeleteRow = True
                                        Else
                                            Exit Sub
                                        End If
                                End Select
                            End If

                        Else
                            Select Case Kode_Ren
                                ' These codes are cancelled, 24600 is deleted, and any other code
                                ' is refused.
                                Case 22200, 22301, 22304, 22800, 22801, 22802, 22803, 22805, 22806, 22850
                                    bDeleteRow = False
                                Case 24600
                                    bDeleteRow = True
                                Case Else
                                    UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4066))
                                    Exit Sub
                            End Select
                        End If
                    End If
                End If
            End If

            ' A nonzero SBID always turns a planned deletion into a cancellation, whatever the
            ' branches above decided.
            If intSBID <> 0 Then
                bDeleteRow = False
            End If
            ' AndAlso short-circuits, so DeletePerio runs only when the row is still due for
            ' deletion and is the only 27000 row left for its RefTBID. If DeletePerio returns
            ' False, the row is cancelled instead of deleted.
            If bDeleteRow AndAlso Kode_Ren = 27000 AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value) > 0 AndAlso sqlGet("SELECT Count(*) FROM Journal WHERE Kode = 27000 AND RefTBID = " & objJr.rs.Fields("RefTBID").Value, True) = 1 AndAlso Not modPerio.DeletePerio(CInt(objJr.rs.Fields("RefTBID").Value)) Then
                bDeleteRow = False
            End If
            ' A planned row connected to auto invoicing is also cancelled rather than deleted. The
            ' web service is only asked when a deletion is still pending.
            If bDeleteRow AndAlso objJr.rs.Fields("Status").Value = "P" AndAlso _opusGlobal.DentalWebService.IsRecordConnectedToAutoInvoicing(ID) Then
                bDeleteRow = False
            End If

            If bDeleteRow Then
                ' Before a non-planned X-ray row is deleted, the modal X-ray form opens. Its box
                ' is pre-checked from CodeX or from the text.
                If objJr.rs.Fields("Status").Value <> "P" Then
                    Select Case Kode_Ren
                        Case 24000
                            Dim xmlform As New frmUSBW
                            xmlform.lngJRID = CInt(objJr.rs.Fields("ID").Value)
                            If DataKonv.IkkeNullTall(objJr.rs.Fields("CodeX").Value) = 1 Then
                                xmlform.chkUS.Checked = True
                            End If
                            xmlform.ShowDialog()
                            xmlform = Nothing
                        Case 25500, 29330
                            Dim StrTekst As String
                            StrTekst = CStr(DataKonv.IkkeNull(objJr.rs.Fields("Tekst").Value))
                            Dim xmlform As New frmUSBW
                            xmlform.lngJRID = CInt(objJr.rs.Fields("ID").Value)

                            ' Checked in order CEPH, OPG, BW, and the first match wins. The sum is
                            ' above 0 when either "BW" or "BITEWING" occurs.
                            If CShort(InStr(1, UCase(StrTekst), UpgradeSupport.LoadResString(3512), CompareMethod.Text)) > 0 Then
                                xmlform.chkCEPH.Checked = True
                            ElseIf CShort(InStr(1, UCase(StrTekst), "OPG", CompareMethod.Text)) > 0 Then
                                xmlform.chkOPG.Checked = True
                            ElseIf CShort(InStr(1, UCase(StrTekst), "BW", CompareMethod.Text) + InStr(1, UCase(StrTekst), "BITEWING", CompareMethod.Text)) > 0 Then
                                xmlform.chkBW.Checked = True
                            End If
                            ' Time spent in the modal dialog is kept out of the performance
                            ' measurement.
                            PerformanceLogger.Instance.PauseMeasurement()
                            xmlform.ShowDialog()
                            PerformanceLogger.Instance.ResumeMeasurement()
                            xmlform = Nothing
                    End Select
                End If

                ' Dependent data is removed before the journal row.
                DeleteFileItems()
                If OPUS.Global.OpusGlobal.Instance.IsGalbeNix Then
                    DeleteJournalTextComments()
                End If
                If OpusLang = 2 Then
                    sqlExecute("Delete from DKdanmarkJournal where Journal_ID = " & objJr.rs.Fields("ID").Value)
                End If

                If JOURNAL1.IsCodeWithMaterial(Kode_Ren) Then
                    sqlExecute("DELETE FROM MaterialItem WHERE DentalRecord_ID = " & objJr.rs.Fields("ID").Value)
                End If
                Dim statObj As New SnomedCTStat(AdoCon)
                statObj.Snomed_UpdateStatFromID(CInt(objJr.rs.Fields("ID").Value), False, True)
                ' A 22200 with CodeX 1 and CodeY 1 only shows a warning. The row and its audit
                ' entry stay, but the dependent rows above are already gone.
                If DataKonv.IkkeNullTall(objJr.rs.Fields("Kode").Value) = 22200 AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("CodeX").Value) = 1 AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("CodeY").Value) = 1 Then
                    UserMessage.ShowWarning(ProjectResources.Journal_ErrorCannotDeleteSfmRow)
                Else
                    _opusGlobal.DentalWebService.DeleteOriginalRecordTextInArchive(CInt(objJr.rs.Fields("ID").Value))
                    ' The archived original text is removed before the row. The audit entry uses
                    ' the ID read at the start, since the current record is now deleted.
                    objJr.rs.Delete(ADODB.AffectEnum.adAffectCurrent)
                    MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, ID, 0, clsAudit.AuditType.Update, clsAudit.AuditEvent.DeleteDentalRecord, clsAudit.AuditSeverity.High, "Delete Record PatientID " & GLBPID, False)
                    ' Called for every physical deletion, whatever the OpusLang value.
                    modFinsk.SendDeletedJournalRowToEArchiveFinland(ID)
                End If
            Else
                'Raden makuleras i stället för att tas bort
                Dim strVarning As String = UpgradeSupport.LoadResString(4164)
                If dateForToday Then
                    strVarning = ProjectResources.Journal_ExportedInvoiceDeleted
                End If
                UserMessage.ShowInformation(strVarning)
                If Kode_Ren = 27000 Then
                    If DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value) > 0 Then
                        ' The perio status is set to cancelled only when this is the last 27000
                        ' row for that RefTBID.
                        If sqlGet("SELECT COUNT(ID) FROM Journal WHERE Kode = 27000 AND RefTBID = " & objJr.rs.Fields("RefTBID").Value, True) = 1 Then
                            modPerio.SetStatusPerio(CInt(objJr.rs.Fields("RefTBID").Value), clsPerio.EnumStatusType.opStatusCancel)
                        End If
                    End If
                End If

                If objJr.rs.Fields("Status").Value = "P" OrElse objJr.rs.Fields("Status").Value = "STP" Then
                    ' Planned 1400/1401/1402 rows are hidden instead of cancelled. They get an
                    ' update audit entry, and SetMakulerat does not run.
                    If Kode_Ren = 1400 OrElse Kode_Ren = 1401 OrElse Kode_Ren = 1402 Then
                        objJr.rs.Fields("Skjult").Value = True
                        objJr.rs.Update()
                        MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, CInt(objJr.rs.Fields("ID").Value), 0, clsAudit.AuditType.Update, clsAudit.AuditEvent.UpdateDentalRecord, clsAudit.AuditSeverity.High, "Update Record PatientID " & GLBPID, False)
                        Exit Sub
                    End If
                End If

                JOURNAL1.SetMakulerat(CInt(objJr.rs.Fields("ID").Value), Nothing)

                ' For contact type -32000 under OpusLang 2 or 3, the SFU entries of the FaktID
                ' read at the start are removed as well.
                If objPas.ContactType = -32000 Then
                    Select Case OpusLang
                        Case 2, 3
                            SlettSFUTapAdmBidrag(FaktID)
                            SlettSFUIncrease(FaktID)
                    End Select
                End If
            End If

            ' Runs only after a completed delete or cancel. Every Exit Sub above skips it, and a
            ' GLBPID of 0 skips it too.
            If Kode_Ren = 22000 Then
                If GLBPID <> 0 Then
                    objPas.UpdateHarFakturert(GLBPID)
                End If
            End If

        Catch ex As Exception
            ' Every exception ends here. Database changes made before it are not undone.
            MyBase.HandleError(ex)
        End Try
    End Sub

    ' From JournalProcedures.vb; waits for: Too many arguments to 'Private Sub CreateSeDentalCareContractSTBRecord(sender As Object, e As EventArgs)'.
    ''' <summary>
    ''' Finds the journal row whose ID is in the clicked menu item's Tag and creates a dental care
    ''' contract record for the current patient from that row's AID.
    ''' </summary>
    Private Sub CreateSeDentalCareContractSTBRecord(ByVal sender As System.Object, ByVal e As System.EventArgs)


        Try

            Dim mnu As MenuItem = sender

            ' ADO Find searches forward from the current row, so the cursor is moved to the first
            ' row before searching. On an empty recordset both MoveFirst and Find are skipped.
            If Not (objJr.rs.EOF And objJr.rs.BOF) Then
                objJr.rs.MoveFirst()
                objJr.rs.Find("ID=" & CInt(mnu.Tag))
            End If

            ' EOF here covers two cases: an empty recordset, and a Find that matched no row with
            ' the ID from the menu item's Tag. The error is shown in either case.
            If objJr.rs.EOF Then
                Call OPUS.UI.General.UserMessage.ShowError(Me, LoadResString(4090))
                Exit Sub
            End If

            ' GLBPID supplies the patient. Both the entitlement type and the state-aid value come
            ' from the same AID field of the found row.
            Dim NewPid As Integer = GLBPID
            Dim NewentitlementType As Integer = Svensk.GetSeDentalCareContractID(CInt(objJr.rs.Fields("AID").Value))
            Dim NewPersonEntitledToCareStateAid As Integer = CInt(objJr.rs.Fields("AID").Value)

            Call CreateSeDentalCareContractSTBRecord(NewPid, NewentitlementType, NewPersonEntitledToCareStateAid)

        Catch ex As Exception

            Call ErrMod.VisErr(Me, ex, "Journal.CreateDentalCareContractSTBRecord")

        End Try

    End Sub

    ' From RALLAVIK/Original/Journal.2.vb; waits for: 'LockType' is not declared. It may be inaccessible due to its protection level.
    Private Sub mLockLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim LineID As Integer
            LineID = mnuJournalHidden.Tag
            LockUnlockLine(LockType.Lock, LineID)
        Catch ex As Exception
            UserMessage.ShowError(ex.ToString)

        End Try
    End Sub

    ' From RALLAVIK/Original/Journal.2.vb; waits for: 'LockType' is not declared. It may be inaccessible due to its protection level.
    Private Sub mUnLockLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim LineID As Integer
            LineID = mnuJournalHidden.Tag
            LockUnlockLine(LockType.Unlock, LineID)
        Catch ex As Exception
            UserMessage.ShowError(ex.ToString)

        End Try
    End Sub

    ' From RALLAVIK/Original/Journal.2.vb; waits for: 'LockType' is not declared. It may be inaccessible due to its protection level.
    Private Sub mLineDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If InputBox(GetTextForDeleteJournalRowClick(False)) = (Val(objJr.rs.Fields("ID").Value) * 3 * DateValue(Today).ToOADate) Then
                LockUnlockLine(LockType.Delete, objJr.rs.Fields("ID").Value)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ' From RALLAVIK/Original/Journal.2.vb; waits for: 'LockType' is not declared. It may be inaccessible due to its protection level.
    Private Sub mLineDeletePerm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If InputBox(GetTextForDeleteJournalRowClick(True)) = (Val(objJr.rs.Fields("ID").Value) * 3 * DateValue(Today).ToOADate) Then
                LockUnlockLine(LockType.PermDelete, objJr.rs.Fields("ID").Value)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ' From RALLAVIK/Original/Journal.2.vb; waits for: Type 'SurfaceCollection2' is not defined.
    Private Sub macroMenu_Click(ByVal treatmentData As List(Of MacroTreatmentData))

        diagnoseCheckedForMacro = False
        Dim tempMarkedSurfaces As SurfaceCollection2 = New SurfaceCollection2
        For i = 0 To JournalStatus1.RecordGraphics.RecordGraphicsUI.MarkedCollection.Count - 1
            Dim surf As ToothSurface = JournalStatus1.RecordGraphics.RecordGraphicsUI.MarkedCollection(i)
            tempMarkedSurfaces.Add(DirectCast(surf.Clone, ToothSurface))
        Next

        Dim cnt As Object = 1
        For Each treatment In treatmentData
            If Tannivå(CShort(treatment.TreatmentCodeID)) > 1 Then
                JournalStatus1_TreatmentSelected(Me, _macroCodes, treatment.Treatment_GUID, cnt, 1)
                If cnt = 0 Then
                    UserMessage.ShowWarning(LoadResString(320))
                    Exit Sub
                End If
            End If
        Next treatment

        For Each treatment In treatmentData
            _macroCodes(0) = treatment.TreatmentCodeID
            MarkRootOrSurface(treatment.TreatmentCodeID)
            JournalStatus1_TreatmentSelected(Me, _macroCodes, treatment.Treatment_GUID, CByte(0), treatment.TreatmentNumber)
            JournalStatus1.RecordGraphics.RecordGraphicsUI.MarkedCollection.Clear() 'Note: This removes all surfaces
            For i2 = 0 To tempMarkedSurfaces.Count - 1
                Dim surf As ToothSurface = tempMarkedSurfaces(i2)
                JournalStatus1.RecordGraphics.RecordGraphicsUI.MarkedCollection.Add(DirectCast(surf.Clone, ToothSurface))
            Next
        Next treatment

        ResettFlater(False)
        GLBLong = 0
        OpusGlobal.Instance.DoRefreshDentalForms(Nothing, False, False)
    End Sub

    ' From Journal.14.vb; waits for: 'SlettLinje' is not declared. It may be inaccessible due to its protection level.
    Private Sub RemoveReport_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If UserMessage.ShowWarningQuestionOKCancel(Me, ProjectResources.strRemoveReportQuestion) = System.Windows.Forms.DialogResult.OK Then
            SlettLinje()
        End If
    End Sub

    ' From Journal.14.vb; waits for: 'FilesColPopup_GeneralJournalRecord' is not declared. It may be inaccessible due to its protection level.
    Private Sub FilesColPopup()

        FilesColPopup_GeneralJournalRecord()

    End Sub

    ' From Journal.16.vb; waits for: Too many arguments to 'Private Sub InitNyJrLn(HovedKode As Short, TilleggsKode As Short,
    ''' <summary>
    ''' Builds a journal line for the marked teeth and surfaces and code HovedKode. It validates the
    ''' selection and recent documentation, and runs any dialog the code needs. The line is then
    ''' saved silently or shown for editing, and every early Exit Sub leaves no line.
    ''' </summary>
    ''' <summary>
    ''' The form the callers use: no surface states given, so every tooth (index 0 to 88) starts at 0.
    ''' </summary>
    Private Sub InitNyJrLn(ByVal HovedKode As Short, ByVal TilleggsKode As Short, Optional ByVal bVelgFraBase As Boolean = False, Optional ByVal CodeY As Short = 0, Optional ByVal TreatmentGUID As Guid = Nothing, Optional ByRef checkIfToothOrSurfaceSelectedForMacro As Byte = 0, _
                     Optional ByVal NumberOfTreatments As Integer = 1, _
                     Optional ByVal refDate As Date? = Nothing)
        Dim arrSurfaceIndex(88) As Integer
        InitNyJrLn(HovedKode, TilleggsKode, arrSurfaceIndex, bVelgFraBase, CodeY, TreatmentGUID, checkIfToothOrSurfaceSelectedForMacro, NumberOfTreatments, refDate)
    End Sub

    ' From Journal.17.vb; waits for: 'macroMenu_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub TreatmentMakroSelected(ByVal sender As Object, ByVal e As Integer()) Handles JournalStatus1.TreatmentMakroSelected
        ' e(2) carries the display mode and e(0) the treatment group. Macros are offered only in
        ' Maintenance or Planning mode.
        If InCorrectDisplayModeForMacro(CType(e(2), DisplayMode)) = False Then
            Return
        End If

        Dim macroController As MacroController = New MacroController
        ' The codes are kept in a field so they are still available after this handler returns.
        _macroCodes = e

        Dim macroId As String = OpusGlobal.Instance().Setting.GetSetting(8001, CInt(TreatmentListTypeEnum.Present)).ToString()
        Dim guidMacroID As Guid = Guid.Empty
        ' A missing or unparseable setting leaves Guid.Empty, which is handled as "no treatment
        ' list selected".
        Guid.TryParse(macroId, guidMacroID)

        If guidMacroID = Guid.Empty Then
            UserMessage.ShowWarning(BusinessLogic.Properties.Resources.MacroController_NoTreatmentListSelected)
            Return
        End If

        ctxMacro = macroController.GetContextMenu(guidMacroID, CType(_macroCodes(0), BusinessLogic.Enums.TreatmentGroupEnum), AddressOf macroMenu_Click)
        ' The menu opens at the cursor, converted from screen to form coordinates.
        ctxMacro.Show(Me, PointToClient(New Drawing.Point(Windows.Forms.Control.MousePosition.X, Windows.Forms.Control.MousePosition.Y)))

    End Sub

    ' From Journal.18.vb; waits for: 'SlettLinje' is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' Builds the row menu from the record state, shows it, and then acts on the choice that the
    ''' menu handlers leave in GLBLong.
    ''' </summary>
    Private Sub DailyNoticePopup()

        Dim msg As String

        Dim objForm As System.Windows.Forms.Form
        Dim scriptText As String
        ' meny ... for skredder.

        SetAllMenuesVisibleFalse()

        mnuAterforJournal.Visible = True

        ' Signed rows never get edit options; only "Tilbakefør journal" stays visible for them.
        If objJr.rs.Fields("SignDato").Value Is System.DBNull.Value Then
            If objJr.rs.Fields("Status").Value = "U" Then
                mnuSignJournal.Visible = True
            End If

            ' Delete and edit are only offered while Dato is less than 14 days old, measured from
            ' the current time. For example, a row dated 15 days ago shows none of these items.
            If objJr.rs.Fields("Dato").Value > Now.AddDays(-14) Then
                mSlett.Visible = True
                mEndreBeh.Visible = True
                mAEndre.Visible = True
                mAEndreTekst.Visible = True
                If objJr.rs.Fields("Status").Value = "U" Or _
                                    objJr.rs.Fields("Status").Value = "STU" Then
                    ' Changing treatment time is only offered for status "U" or "STU".
                    mAEndreBehTid.Visible = True
                End If
            End If
        End If

        ' Control.MousePosition is in screen coordinates, so it is converted to coordinates
        ' relative to the form before the menu is shown.
        mJrGrid.Show(Me, PointToClient(New System.Drawing.Point(Control.MousePosition.X, Control.MousePosition.Y)))

        ' This lets the menu click handlers run and set GLBLong before it is read below.
        System.Windows.Forms.Application.DoEvents()
        If GLBLong <> 0 Then
            Select Case GLBLong

                Case 1

                    ' GLBLong is cleared first so that a later popup does not repeat this action.
                    GLBLong = 0

                    msg = ""
                    Dim selectedRowCount As Integer

                    ' A row counts as selected when its Tag is True. The preview text in the
                    ' question is only used when exactly one row is selected.
                    For Each row As DataGridViewRow In DV.Rows
                        If row.Tag = True Then selectedRowCount += 1
                    Next

                    If selectedRowCount = 1 Then

                        scriptText = GetShortText(
                        IkkeNull(objJr.rs.Fields("Tekst").Value).ToString(), 15)
                        If scriptText <> "" Then
                            msg = String.Format(LoadResString("str9464"), scriptText)
                        Else
                            msg = LoadResString("str4071")
                        End If
                    Else
                        msg = LoadResString("str4071")
                    End If


                    If UserMessage.ShowWarningQuestion(Me, msg) = System.Windows.Forms.DialogResult.Yes Then
                        SlettLinje()
                    End If

                Case 2
                    GLBLong = 0
                    Dim RadStatus As String

                    RadStatus = CStr(IkkeNull(objJr.rs.Fields("Status").Value))
                    ' Another employee's row is refused unless its status is "STU" or "STD"; rows
                    ' with those two statuses can be edited by anyone.
                    If (objJr.rs.Fields("BID").Value <> pubWID) And (RadStatus <> "STU" And RadStatus <> "STD") Then
                        UserMessage.ShowInformation(Me, LoadResString(4105))
                        Exit Sub
                    Else
                        Select Case RadStatus
                            ' Any status not listed here silently opens nothing.
                            Case "F", "D", "T", "P", "U", "STF", "STD", "STT", "STP", "STU"
                                objForm = New frmEndreJrTxt
                                objForm.ShowDialog()
                        End Select
                    End If
                Case 4

                    GLBLong = 0
                    Dim RadStatus As String

                    RadStatus = CStr(IkkeNull(objJr.rs.Fields("Status").Value))
                    If (objJr.rs.Fields("BID").Value <> pubWID) And (RadStatus <> "STU" And RadStatus <> "STD") Then
                        UserMessage.ShowInformation(Me, LoadResString(4105))
                        Exit Sub
                    Else
                        Dim frm As New frmEndreJrTn()
                        frm.ShowDialog()
                    End If
                Case 3

                Case 14

                    If UserMessage.ShowQuestion(LoadResString("str4117")) = Windows.Forms.DialogResult.Yes Then


                        Dim jrID As Long = objJr.rs.Fields("ID").Value
                        ' The 2008 rule set is chosen only when InsuranceSystem is exactly 200807.
                        Dim vis2008RegelVerk As Boolean = objJr.rs.Fields("InsuranceSystem").Value = 200807
                        Dim result = pAterforJournal(jrID, vis2008RegelVerk, 0, Nothing, -1)

                        ' On a failed reset, nothing is audited and the grid is not reloaded.
                        If result = False Then
                            Exit Sub
                        End If

                        Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, _
                                      CType(jrID, Integer), 0, _
                                      clsAudit.AuditType.Update, clsAudit.AuditEvent.ResetDentalRecord, clsAudit.AuditSeverity.High, "Reset Record PatientID " & GLBPID, False)

                        ' A successful reset also leaves without reaching VelgFraBase.
                        Exit Sub

                    End If

                Case 24
                    GLBLong = 0

                    ' Only the employee who owns the row may change its treatment date, with no
                    ' status exception.
                    If objJr.rs.Fields("BID").Value <> pubWID Then

                        UserMessage.ShowInformation(Me, LoadResString(4105))
                        Exit Sub
                    End If

                    'Check if Status is Rolled Back
                    If (RolledBackRecord(CInt(objJr.rs.Fields("ID").Value), Nothing)) Then


                        ' GLBDate is how the date dialog receives its starting value. It falls
                        ' back to Dato when BehDato is empty.
                        If Not IsDBNull(objJr.rs.Fields("BehDato").Value) Then
                            GLBDate = CDate(objJr.rs.Fields("BehDato").Value)
                        Else
                            GLBDate = CDate(objJr.rs.Fields("Dato").Value)
                        End If

                        Dim Form_frmJrBehTid_1 As New frmJrBehTid

                        Form_frmJrBehTid_1.jrDato = objJr.rs.Fields("Dato").Value
                        Form_frmJrBehTid_1.cmdIdag.Visible = False
                        ' The delete button lets the dialog clear the date; clearing comes back in
                        ' GLBDate as OADate -1.
                        Form_frmJrBehTid_1.cmdDelete.Visible = True

                        Form_frmJrBehTid_1.ShowDialog()

                        ' OADate 0 means no change. OADate -1 writes DBNull into BehDato. Any
                        ' other date is stored as is.
                        If GLBDate <> System.DateTime.FromOADate(0) Then
                            If GLBDate = System.DateTime.FromOADate(-1) Then
                                objJr.rs.Fields("BehDato").Value = System.DBNull.Value
                            ElseIf IsDate(GLBDate) Then
                                objJr.rs.Fields("BehDato").Value = GLBDate
                            End If

                            objJr.rs.Update()

                            Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, _
                             CInt(objJr.rs.Fields("ID").Value), 0, _
                             clsAudit.AuditType.Update, clsAudit.AuditEvent.UpdateDentalRecord, clsAudit.AuditSeverity.High, "Update Record Date/Time " & GLBPID, False)

                        End If

                    Else

                        Select Case BNum(objJr.rs.Fields("InsuranceSystem").Value)

                            ' For these insurance systems, frmNoEndreRefusjon opens instead of the
                            ' date dialog.
                            Case 201501, 201601, 201701, 201801, 201901, _
                                    202001, 202101, 202201, 202301, 202401, _
                                    202501, 202601

                                If Not IsDBNull(objJr.rs.Fields("BehDato").Value) Then
                                    GLBDate = CDate(objJr.rs.Fields("BehDato").Value)
                                Else
                                    GLBDate = CDate(objJr.rs.Fields("Dato").Value)
                                End If

                                Dim frm As New frmNoEndreRefusjon
                                If IsDate(objJr.rs.Fields("BehDato").Value) Then
                                    frm.DatoTid = objJr.rs.Fields("BehDato").Value
                                Else
                                    frm.DatoTid = objJr.rs.Fields("Dato").Value
                                End If
                                frm.InsuranceSystem = BNum(objJr.rs.Fields("InsuranceSystem").Value)
                                frm.ShowDialog()
                                frm = Nothing

                            Case Else

                                If Not IsDBNull(objJr.rs.Fields("BehDato").Value) Then
                                    GLBDate = CDate(objJr.rs.Fields("BehDato").Value)
                                Else
                                    GLBDate = CDate(objJr.rs.Fields("Dato").Value)
                                End If

                                Dim Form_frmJrBehTid_1 As New frmJrBehTid

                                Form_frmJrBehTid_1.jrDato = objJr.rs.Fields("Dato").Value
                                Form_frmJrBehTid_1.cmdIdag.Visible = False
                                Form_frmJrBehTid_1.cmdDelete.Visible = True

                                Form_frmJrBehTid_1.ShowDialog()

                        End Select

                    End If

                    If GLBDate <> System.DateTime.FromOADate(0) Then
                        If GLBDate = System.DateTime.FromOADate(-1) Then
                            objJr.rs.Fields("BehDato").Value = System.DBNull.Value
                        ElseIf IsDate(GLBDate) Then
                            objJr.rs.Fields("BehDato").Value = GLBDate
                        End If

                        objJr.rs.Update()

                        Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, _
                            CInt(objJr.rs.Fields("ID").Value), 0, _
                            clsAudit.AuditType.Update, clsAudit.AuditEvent.UpdateDentalRecord, clsAudit.AuditSeverity.High, "Update Record Date/Time " & GLBPID, False)

                    End If
                    ' GLBDate is put back to the "no change" value so the next dialog does not
                    ' start from, or write back, a stale date.
                    GLBDate = System.DateTime.FromOADate(0)

            End Select

            ' The grid reloads after every handled choice, except the paths that leave early with
            ' Exit Sub.
            VelgFraBase(True, False)
        End If

    End Sub

    ' From Journal.5.vb; waits for: 'cmdStart_Action' is not declared. It may be inaccessible due to its protection level.
    Private Sub cmdStart_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles cmdStart.MouseUp
        If TypeOf sender Is OpusButton Then
            Dim button As OpusButton = CType(sender, OpusButton)
            Select Case button.Name
                Case "_cmdStart_10"
                    ' _cmdStart_10 stays disabled while its action runs, so it cannot be started
                    ' again until the action returns.
                    _cmdStart_10.Enabled = False
                    cmdStart_Action(sender, e)
                    _cmdStart_10.Enabled = True
                Case Else
                    cmdStart_Action(sender, e)
            End Select
        Else
            ' Senders that are not OpusButton go straight to the action.
            cmdStart_Action(sender, e)
        End If
    End Sub

    ' From Journal.frm.3.vb; waits for: 'mnuShowXML_Click' is not declared. It may be inaccessible due to its protection level.
	Friend Sub mnuShowXML_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShowXML.Popup
		mnuShowXML_Click(eventSender, eventArgs)
	End Sub

    ' From Journal.15.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Private Sub cmdDiag_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdDiag7.MouseDown, cmdDiag6.MouseDown, cmdDiag5.MouseDown, cmdDiag4.MouseDown, cmdDiag3.MouseDown, cmdDiag2.MouseDown, cmdDiag16.MouseDown, cmdDiag15.MouseDown, cmdDiag14.MouseDown, cmdDiag13.MouseDown, cmdDiag12.MouseDown, cmdDiag11.MouseDown, cmdDiag10.MouseDown, cmdDiag9.MouseDown, cmdDiag8.MouseDown, cmdDiag1.MouseDown
        Dim TempForm As Form
        Try
            ' This is reset to 0 before every diagnosis click. UtfM_Click is the only place shown
            ' that sets it to 1.
            GLBLong = 0
            Dim TailtUpdate As Boolean = True
            ' The buttons are told apart by their Name string, so renaming a button in the
            ' designer makes its click match no case: no journal line is added, but the refresh
            ' below still runs.
            Select Case eventSender.Name
                Case "cmdDiag1"
                    InitNyJrLn(12600, 0, False, 0, Nothing, 0, 1, Nothing)
                Case "cmdDiag2"
                    InitNyJrLn(12200, 0, False, 0, Nothing, 0, 1, Nothing)
                Case "cmdDiag3"
                    InitNyJrLn(12300, 0, False, 0, Nothing, 0, 1, Nothing)
                Case "cmdDiag4"
                    InitNyJrLn(12500, 0, False, 0, Nothing, 0, 1, Nothing)
                Case "cmdDiag5"
                    InitNyJrLn(10400, 0, False, 0, Nothing, 0, 1, Nothing)
                Case "cmdDiag6"
                    InitNyJrLn(25500, 0, False, 0, Nothing, 0, 1, Nothing)
                Case "cmdDiag7"
                    InitNyJrLn(12400, 0, False, 0, Nothing, 0, 1, Nothing)
                Case "cmdDiag8"
                    ' When the record setting is on, trauma goes through Start_Traume with 12101
                    ' instead of a plain 12100 line. _recordSettings must be set before this
                    ' button is clicked, or the failure ends up in HandleError.
                    If Not _recordSettings.Item(OPUS.Main.RecordSettings.TraumeUsesLHPR).ValueToBool() Then
                        InitNyJrLn(12100, 0, False, 0, Nothing, 0, 1, Nothing)
                    Else
                        Start_Traume(12101)
                    End If
                Case "cmdDiag9"
                    ' A right click on a tooth that is not yet chosen only selects that tooth and
                    ' adds no line. `And` evaluates both sides, so ToothChoosen runs on every
                    ' click of this button.
                    If eventArgs.Button = System.Windows.Forms.MouseButtons.Right And Not JOURNAL1.ToothChoosen(10100) Then
                        JOURNAL1.SetNewTooth(10100)
                    Else
                        InitNyJrLn(10100, 0, False, 0, Nothing, 0, 1, Nothing)
                    End If
                    ' Both 10100 and 10200 change the tooth layout, so the boxes are resized after
                    ' either one.
                    ResizeTeethBoxes()
                Case "cmdDiag10"
                    InitNyJrLn(10200, 0, False, 0, Nothing, 0, 1, Nothing)
                    ResizeTeethBoxes()
                Case "cmdDiag11"
                    ' In graded caries mode, the caries line is not added here. The menu opens at
                    ' the button's top-right corner, and its items add the line.
                    If gradertKariesModus Then
                        ' Nothing shown makes _mKaries_5 visible again, so after it is hidden for
                        ' OpusLang 1 it stays hidden on later openings.
                        If UpgradeSupport.OpusLang = 1 Then
                            _mKaries_5.Visible = False
                        End If
                        KariesM.Show(cmdDiag11, New System.Drawing.Point(cmdDiag11.Width, 0))
                        System.Windows.Forms.Application.DoEvents()
                        ' Returning here skips the refresh loop. A refresh would happen before any
                        ' caries grade had been chosen.
                        Exit Sub
                    Else
                        InitNyJrLn(10000, 0, False, 0, Nothing, 0, 1, Nothing)
                    End If
                Case "cmdDiag12"
                    InitNyJrLn(11000, 0, False, 0, Nothing, 0, 1, Nothing)
                Case "cmdDiag13"
                    InitNyJrLn(10500, 0, False, 0, Nothing, 0, 1, Nothing)
                Case "cmdDiag14"
                    InitNyJrLn(10600, 0, False, 0, Nothing, 0, 1, Nothing)
                Case "cmdDiag15"
                    InitNyJrLn(10300, 0, False, 0, Nothing, 0, 1, Nothing)
                Case "cmdDiag16"
                    InitNyJrLn(12000, 0, False, 0, Nothing, 0, 1, Nothing)
            End Select
            ' The body acts on this form, not on TempForm, so it runs once for every open form
            ' named Journal. Forms that need Invoke are skipped.
            For Each TempForm In System.Windows.Forms.Application.OpenForms
                With TempForm
                    If Not TempForm.InvokeRequired Then
                        If TempForm.Name = "Journal" Then
                            VisTenner()
                            VelgFraBase(True, False)
                            ' TailtUpdate is always True at this point, so open dental forms are
                            ' refreshed after every diagnosis click that reaches the loop.
                            If TailtUpdate Then OPUS.Global.OpusGlobal.Instance().DoRefreshDentalForms(Me, True, False)
                        End If
                    End If
                End With
            Next
        Catch myError As Exception
            ' Errors are reported but not rethrown, so a failed line still leaves the mouse event
            ' handled.
            HandleError(myError)
        End Try
    End Sub

    ' From Journal.15.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' Across these menu handlers only the first argument, the journal code, changes. All other
    ''' arguments are the same fixed values.
    ''' </summary>
    Friend Sub TFasadeM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TFasadeM.Click
        InitNyJrLn(20200, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.15.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Friend Sub TFissurM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TFissurM.Click
        InitNyJrLn(21100, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.15.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Friend Sub TGullM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TGullM.Click
        InitNyJrLn(20400, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.15.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Friend Sub TImplantatM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TImplantatM.Click
        InitNyJrLn(20950, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.15.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Friend Sub TKroneM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TKroneM.Click
        InitNyJrLn(20500, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.15.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Friend Sub TMidlM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TMidlM.Click
        InitNyJrLn(21200, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.15.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Friend Sub TPorsM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TPorsM.Click
        InitNyJrLn(20300, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.15.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Friend Sub TProteseM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TProteseM.Click
        InitNyJrLn(20800, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.15.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Private Sub TraumeM_Click()
        InitNyJrLn(12100, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.15.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Private Sub UDivM_Click()
        InitNyJrLn(24100, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.15.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Private Sub UEndoM_Click()
        InitNyJrLn(29400, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.15.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Private Sub UFissM_Click()
        InitNyJrLn(25100, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.15.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Private Sub UKirurgiM_Click()
        InitNyJrLn(28100, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.15.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Private Sub UOralM_Click()
        InitNyJrLn(29000, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.15.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Private Sub UPerioM_Click()
        InitNyJrLn(27000, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.15.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Private Sub UsM_Click()
        InitNyJrLn(24000, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.15.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Private Sub UTraumeM_Click()
        InitNyJrLn(24400, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.5.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
	Private Sub cmdKjOrt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKjOrt5.MouseUp, cmdKjOrt4.MouseUp, cmdKjOrt3.MouseUp, cmdKjOrt2.MouseUp, cmdKjOrt1.MouseUp, cmdKjOrt0.MouseUp, cmdKjOrt20.MouseUp, cmdKjOrt6.MouseUp, cmdKjOrt14.MouseUp, cmdKjOrt19.MouseUp, cmdKjOrt17.MouseUp, cmdKjOrt18.MouseUp, cmdKjOrt16.MouseUp, cmdKjOrt15.MouseUp, cmdKjOrt13.MouseUp, cmdKjOrt12.MouseUp, cmdKjOrt11.MouseUp, cmdKjOrt21.MouseUp, cmdKjOrt10.MouseUp, cmdKjOrt9.MouseUp, cmdKjOrt8.MouseUp, cmdKjOrt7.MouseUp
		
		Dim eventArgs2 As MouseEventArgs
		Dim str As Object
		Dim index As Short
		Dim neste As Short
		Dim ctl As Object
		
		If TypeOf eventArgs Is MouseEventArgs Then
            eventArgs2 = DirectCast(eventArgs, MouseEventArgs)
			
			If eventArgs2.Button = System.Windows.Forms.MouseButtons.Left Then
				str = eventSender.Name
				' The variable names index and neste swap between cases, but every StartKjeveOrt
				' call passes the 292x0 code first and the small number second, e.g. cmdKjOrt1
				' gives (29220, 2).
				Select Case str
					Case "cmdKjOrt0" 'Kjeveortopedi
                        index = 29210 
                        neste = 0

                        StartKjeveOrt(index, neste)
					Case "cmdKjOrt1"
                        neste = 29220
                        index = 2
                        StartKjeveOrt(neste, index)
					Case "cmdKjOrt2"
                        index = 29230
                        neste = 3
                        StartKjeveOrt(index, neste)
					Case "cmdKjOrt3"
                        neste = 29240
                        index = 4
                        StartKjeveOrt(neste, index)
					Case "cmdKjOrt4"
                        index = 29250
                        neste = 5
                        StartKjeveOrt(index, neste)
					Case "cmdKjOrt5"
                        neste = 29260
                        index = 6
                        StartKjeveOrt(neste, index)
					Case "cmdKjOrt6"
                        index = 29270
                        neste = 7
                        StartKjeveOrt(index, neste)
					Case "cmdKjOrt7"
                        InitNyJrLn(29300, 0, False, 0, Nothing, 0, 1, Nothing)
					Case "cmdKjOrt8"
                        InitNyJrLn(29310, 0, False, 0, Nothing, 0, 1, Nothing)
					Case "cmdKjOrt9"
                        InitNyJrLn(29320, 0, False, 0, Nothing, 0, 1, Nothing)
					Case "cmdKjOrt10"
                        InitNyJrLn(29330, 0, False, 0, Nothing, 0, 1, Nothing)
					Case "cmdKjOrt11"
						' Exit Sub also skips the dental form refresh below. A right click on this
						' button still applies macro 29340.
						UserMessage.ShowInformation(Me, LoadResString(4007))
						Exit Sub
					Case "cmdKjOrt12"
                        InitNyJrLn(29350, 0, False, 0, Nothing, 0, 1, Nothing)
					Case "cmdKjOrt13"
                        ' With Utg1 = 1 only the referral dentist item can appear in the status
                        ' menu.
                        If objNet.Utg1 = 1 Then
                            Me.mIkkeInnkGrKap.Visible = False
                            Me.mIkkeInnkIflPlan.Visible = False
                            Me.mFerdig.Visible = False
                            Me.mIkkeMøtt.Visible = False
                            Me.mNeiTakk.Visible = False
                        Else
                            Me.mIkkeInnkGrKap.Visible = True
                            Me.mIkkeInnkIflPlan.Visible = True
                            Me.mFerdig.Visible = True
                            Me.mIkkeMøtt.Visible = True
                            Me.mNeiTakk.Visible = True
                        End If
						' GLBLong is reset before the menu opens.
						GLBLong = 0
                        Dim eksists As Boolean = False

                        ' An empty journal skips the scan, so the referral dentist item stays
                        ' hidden.
                        If objJr.rs.RecordCount > 0 Then
                            objJr.rs.MoveFirst()
                            ' The scan stops after the first line with code 22150. The recordset
                            ' cursor is left just past that line, or at EOF when there is no
                            ' match.
                            While objJr.rs.EOF = False And eksists = False
                                If objJr.rs.Fields("Kode").Value() = 22150 Then 'Avview følgebrev.
                                    eksists = True
                                End If
                                objJr.rs.MoveNext()
                            End While
                        End If

                        If eksists Then
                            Me.mChangeRefDentist.Visible = True
                        Else
                            Me.mChangeRefDentist.Visible = False
                        End If

						' The menu opens against the right edge of the button, at x = button width
						' and y = 0.
						Me.mStatus.Show(CType(Me.cmdKjOrt13, System.Windows.Forms.Control), New System.Drawing.Point(Me.cmdKjOrt13.Width, 0))
						System.Windows.Forms.Application.DoEvents()
										
					Case "cmdKjOrt14"
                        InitNyJrLn(29391, 0, False, 0, Nothing, 0, 1, Nothing)
					Case "cmdKjOrt15"
                        InitNyJrLn(29393, 0, False, 0, Nothing, 0, 1, Nothing)
					Case "cmdKjOrt16"
                        InitNyJrLn(29394, 0, False, 0, Nothing, 0, 1, Nothing)
					Case "cmdKjOrt17"
                        InitNyJrLn(29395, 0, False, 0, Nothing, 0, 1, Nothing)
					Case "cmdKjOrt18"
                        InitNyJrLn(29396, 0, False, 0, Nothing, 0, 1, Nothing)
					Case "cmdKjOrt19"
                        InitNyJrLn(29397, 0, False, 0, Nothing, 0, 1, Nothing)
					' Same code as cmdKjOrt1 (29220), but with 1 as the second argument instead of
					' 2.
					Case "cmdKjOrt20"
                        neste = 29220
                        index = 1

                        StartKjeveOrt(neste, index)
					Case "cmdKjOrt21"
                        InitNyJrLn(29387, 0, False, 0, Nothing, 0, 1, Nothing)
				End Select
				
				' Only left clicks reach this refresh, and only when newGraphics is off.
				If Not newGraphics Then
					OpusGlobal.Instance().DoRefreshDentalForms(Me, True, False)
				End If
			ElseIf eventArgs2.Button = System.Windows.Forms.MouseButtons.Right Then
                Dim Vis As DisplayMode
								
                ' The macro list covers all steps when chkVis1_4 is checked, otherwise only active
                ' ones.
                If Me.chkVis1_4.CheckState = System.Windows.Forms.CheckState.Checked Then
                    Vis = DisplayMode.All
                Else
                    Vis = DisplayMode.OnlyActive
                End If
				
				Dim CodeCPR As Integer
				ctl = eventSender.Name
				Select Case ctl
					Case "cmdKjOrt7"
						CodeCPR = 29300
					Case "cmdKjOrt8"
						CodeCPR = 29310
					Case "cmdKjOrt9"
						CodeCPR = 29320
					Case "cmdKjOrt10"
						CodeCPR = 29330
					Case "cmdKjOrt11"
						CodeCPR = 29340
					Case "cmdKjOrt12"
						CodeCPR = 29350
					' Left click on this button opens the status menu, while a right click applies
					' the macro for 29360.
					Case "cmdKjOrt13"
						CodeCPR = 29360
					Case "cmdKjOrt15"
						CodeCPR = 29393
					Case "cmdKjOrt16"
						CodeCPR = 29394
					Case "cmdKjOrt17"
						CodeCPR = 29395
					Case "cmdKjOrt18"
						CodeCPR = 29396
					Case "cmdKjOrt19"
						CodeCPR = 29397
					Case "cmdKjOrt21"
						CodeCPR = 29387
					' cmdKjOrt0 to 6, 14 and 20 have no macro, so a right click on them does
					' nothing.
					Case Else
						Exit Sub
				End Select
                ' The array is {code, 0, display mode, 0}.
                TreatmentMakroSelected(Me, New Integer() {CodeCPR, 0, Vis, 0})
			End If
		End If
	End Sub

    ' From Journal.5.vb; waits for: 'cmdStart_MouseUp' is not declared. It may be inaccessible due to its protection level.
    Private Sub ShowPrinterButtonPopUpMenu()
        ' This fakes a right mouse-up with one click at x = 0, y = 1. The name _cmdStart_2 falls
        ' to Case Else, so the button is not disabled.
        cmdStart_MouseUp(_cmdStart_2, New MouseEventArgs(Windows.Forms.MouseButtons.Right, 1, 0, 1, 0))
    End Sub

    ' From Journal.frm.3.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
	Friend Sub mTeknikerseddel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mTeknikerseddel.Click
		Call InitNyJrLn(32100, 0, True, 0, Nothing, 0, 1, Nothing)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
	Friend Sub mTEndo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mTEndo.Click
		Call InitNyJrLn(30101, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
	Friend Sub mTGen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mTGen.Click
		Call InitNyJrLn(30100, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
	Friend Sub mTPerio_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mTPerio.Click
		Call InitNyJrLn(30102, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Public Sub OpenTraumaEpicrisis()
        Call InitNyJrLn(22805, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.frm.3.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
	Private Sub OralM_Click()
		Call InitNyJrLn(12500, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
	Private Sub PerioM_Click() 'UPGRADE_NOTE: PerioM became PerioM_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Call InitNyJrLn(12300, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
	Private Sub PorsM_Click() 'UPGRADE_NOTE: PorsM became PorsM_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Call InitNyJrLn(26100, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
	Private Sub ProfyM_Click() 'UPGRADE_NOTE: ProfyM became ProfyM_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Call InitNyJrLn(25000, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
	Private Sub ProteseM_Click() 'UPGRADE_NOTE: ProteseM became ProteseM_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Call InitNyJrLn(26200, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
	Private Sub RetinertM_Click() 'UPGRADE_NOTE: RetinertM became RetinertM_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Call InitNyJrLn(10400, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
	Private Sub RotrestM_Click() 'UPGRADE_NOTE: RotrestM became RotrestM_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Call InitNyJrLn(10600, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
	Private Sub STannM_Click() 'UPGRADE_NOTE: STannM became STannM_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Call InitNyJrLn(10100, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
	Friend Sub TAmalgamM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAmalgamM.Click
        Call InitNyJrLn(20000, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
	Friend Sub TannfargetM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TannfargetM.Click
        Call InitNyJrLn(20100, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.frm.3.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
	Friend Sub TBroleddM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TBroleddM.Click
        Call InitNyJrLn(20700, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.frm.3.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
	Friend Sub TBropilarM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TBropilarM.Click
        Call InitNyJrLn(20600, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
	Private Sub TeknikerM_Click() 'UPGRADE_NOTE: TeknikerM became TeknikerM_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Call InitNyJrLn(27500, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
	Private Sub TekstM_Click() 'UPGRADE_NOTE: TekstM became TekstM_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Call InitNyJrLn(21000, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
	Friend Sub TEndodoM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TEndodoM.Click
        ' This is the only journal-line menu here that passes 1 as the second argument. The others
        ' pass 0.
        Call InitNyJrLn(20900, 1, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.15.vb; waits for: 'TFasadeM_Click' is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' Opening the menu already adds the line, exactly as a click does. A later Click event on the
    ''' same item adds it again.
    ''' </summary>
    Friend Sub TFasadeM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TFasadeM.Popup
        TFasadeM_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.15.vb; waits for: 'TFissurM_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub TFissurM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TFissurM.Popup
        TFissurM_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.15.vb; waits for: 'TGullM_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub TGullM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TGullM.Popup
        TGullM_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.15.vb; waits for: 'TImplantatM_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub TImplantatM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TImplantatM.Popup
        TImplantatM_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.15.vb; waits for: 'TKroneM_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub TKroneM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TKroneM.Popup
        TKroneM_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.15.vb; waits for: 'TMidlM_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub TMidlM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TMidlM.Popup
        TMidlM_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.15.vb; waits for: 'TPorsM_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub TPorsM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TPorsM.Popup
        TPorsM_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.15.vb; waits for: 'TProteseM_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub TProteseM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TProteseM.Popup
        TProteseM_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.18.vb; waits for: 'InsertRecOrthoTreatContInRet' is not declared. It may be inaccessible due to its protection level.
    Private Sub mnuRecOrthoTreatContInRet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        InsertRecOrthoTreatContInRet()

    End Sub

    ' From Journal.5.vb; waits for: 'ShowPrinterButtonPopUpMenu' is not declared. It may be inaccessible due to its protection level.
    Public Sub OpenCommunicationTemplates()
        ' Both public entry points open the same menu, the one shown for a right click on
        ' _cmdStart_2.
        ShowPrinterButtonPopUpMenu()
    End Sub

    ' From Journal.5.vb; waits for: 'ShowPrinterButtonPopUpMenu' is not declared. It may be inaccessible due to its protection level.
    Public Sub OpenExternalRemitanceResponse()
        ShowPrinterButtonPopUpMenu()
    End Sub

    ' From Journal.frm.3.vb; waits for: 'OpenReceivedReferal' is not declared. It may be inaccessible due to its protection level.
	Friend Sub MotHenvisning_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MotHenvisning.Click
        OpenReceivedReferal()
    End Sub

    ' From Journal.frm.3.vb; waits for: 'MotEpikrise_Click' is not declared. It may be inaccessible due to its protection level.
	Friend Sub MotEpikrise_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MotEpikrise.Popup
		MotEpikrise_Click(eventSender, eventArgs)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'mTeknikerseddel_Click' is not declared. It may be inaccessible due to its protection level.
	Friend Sub mTeknikerseddel_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mTeknikerseddel.Popup
		mTeknikerseddel_Click(eventSender, eventArgs)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'mTEndo_Click' is not declared. It may be inaccessible due to its protection level.
	Friend Sub mTEndo_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mTEndo.Popup
		mTEndo_Click(eventSender, eventArgs)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'mTGen_Click' is not declared. It may be inaccessible due to its protection level.
	Friend Sub mTGen_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mTGen.Popup
		mTGen_Click(eventSender, eventArgs)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'mTPerio_Click' is not declared. It may be inaccessible due to its protection level.
	Friend Sub mTPerio_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mTPerio.Popup
		mTPerio_Click(eventSender, eventArgs)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'OpenTraumaEpicrisis' is not declared. It may be inaccessible due to its protection level.
	Friend Sub mTraume_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mTraume.Click
        OpenTraumaEpicrisis()
    End Sub

    ' From Journal.frm.3.vb; waits for: 'TAmalgamM_Click' is not declared. It may be inaccessible due to its protection level.
	Friend Sub TAmalgamM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAmalgamM.Popup
		TAmalgamM_Click(eventSender, eventArgs)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'TannfargetM_Click' is not declared. It may be inaccessible due to its protection level.
	Friend Sub TannfargetM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TannfargetM.Popup
		TannfargetM_Click(eventSender, eventArgs)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'TBroleddM_Click' is not declared. It may be inaccessible due to its protection level.
	Friend Sub TBroleddM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TBroleddM.Popup
		TBroleddM_Click(eventSender, eventArgs)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'TBropilarM_Click' is not declared. It may be inaccessible due to its protection level.
	Friend Sub TBropilarM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TBropilarM.Popup
		Call TBropilarM_Click(eventSender, eventArgs)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'TEndodoM_Click' is not declared. It may be inaccessible due to its protection level.
	Friend Sub TEndodoM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TEndodoM.Popup
		TEndodoM_Click(eventSender, eventArgs)
	End Sub

    ' From JournalProcedures.vb; waits for: 'mSurgeryEpicrisis_Click' is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' Only F2 is handled; other keys are ignored.
    ''' </summary>
    Private Sub Journal_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)
        Try
            Select Case e.KeyCode
                Case Keys.F2
                    mSurgeryEpicrisis_Click(sender, e)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ' From Journal.frm.3.vb; waits for: 'MotHenvisning_Click' is not declared. It may be inaccessible due to its protection level.
	Friend Sub MotHenvisning_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MotHenvisning.Popup
		MotHenvisning_Click(eventSender, eventArgs)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'mTraume_Click' is not declared. It may be inaccessible due to its protection level.
	Friend Sub mTraume_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mTraume.Popup
		mTraume_Click(eventSender, eventArgs)
	End Sub
End Class
