' Helper members of the journal form: shared access to a single form instance, checks and inserts
' against the journal, invoice and restoration tables through the ADO connection, and menu
' handlers for signatures, buyer and EHF references, applications, subscriptions and row-deletion
' prompts. Several handlers read the current journal record from objJr.rs, so that recordset must
' be on the row the user acted on. Data work either opens a short-lived ADODB recordset on AdoCon
' and closes it, or goes through controller, fetcher and modifier classes. Several actions end by
' asking the global instance to refresh the dental forms or the active customer.
Imports Rallavik.BusinessLogic
Imports Rallavik.BusinessLogic.Enums
Imports System.ComponentModel.Design
Imports ADODB
Imports System.Windows
Imports C1.Win.C1TrueDBGrid
Imports OPUS.UI.Main
Imports System.Net.Mail
Imports OPUS.UI.Main.Tanden
Imports OPUS.Data
Imports OPUS.Main
Imports OPUS.UI.Main.Helper
Imports OPUS.[Global]
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

#Region "Code sections"
    ' HUSK HUSK HUSK HUSK HUSK HUSK HUSK HUSK HUSK HUSK HUSK HUSK HUSK HUSK HUSK HUSK HUSK HUSK 
    ' Det går ikke an å legge funksjonalitet i denne delen av Journal.frm eller andre av frm'ne.
    ' All funksjonalitet legges inn i de aktuelle som inneholder funksjonen.
    ' Det vil si at man ikke kan gjenbruke en funksjon.
#End Region

#Region "Vb6 formdefinstanse requirements"

    ''' <summary>
    ''' Lazily creates one shared form and creates it again after it is disposed. The width and
    ''' height arguments only matter when a new form is built. m_InitializingDefInstance is True
    ''' only while the constructor runs.
    ''' </summary>
    Public Shared Property DefInstance(Optional mdiParentSizeWidth As Integer = 200, Optional mdiParentSizeHight As Integer = 200) As Journal

        Get

            ' The size is built on every call but used only on creation, so DefInstance(800, 600)
            ' on a live form returns it at its current size.
            Dim s = New Size(mdiParentSizeWidth, mdiParentSizeHight)
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New Journal(s)
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As Journal)
            ' Setting Nothing, or a disposed form, makes the next Get build a fresh instance.
            m_vb6FormDefInstance = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Set the data in a new row when CorrectDentalTechnicianAmount is used
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitNewCorrectedDentalTechnicianRow(ByVal rsJournal As Recordset)
        'Copy old values 
        For FieldNum As Integer = 1 To rsJournal.Fields.Count - 1
            ' Fields are copied by position from index 1, so field 0 keeps the new row's own
            ' value. rsJournal and objJr.rs must list their columns in the same order.
            rsJournal.Fields(FieldNum).Value = objJr.rs.Fields(FieldNum).Value
        Next

        'Set other values
        rsJournal.Fields("Dato").Value = Now
        ' The copied reference fields are cleared and Fakturert set False, so the new row starts
        ' unlinked from the original row's invoicing and payment data.
        rsJournal.Fields("FkHon").Value = DBNull.Value
        rsJournal.Fields("FkHon2").Value = DBNull.Value
        rsJournal.Fields("FaktID").Value = DBNull.Value
        rsJournal.Fields("BetID").Value = DBNull.Value
        rsJournal.Fields("KvittNr").Value = DBNull.Value
        rsJournal.Fields("OldFaktId").Value = DBNull.Value
        rsJournal.Fields("Fakturert").Value = False
    End Sub

    Private Function CheckIfRowHasCorrectedDentalTechnicianAmount(ByVal rowId As Integer) As Boolean
        Dim rs As New ADODB.Recordset
        ' Counts JrRestored rows for rowId that carry the -1 marker written by
        ' MarkRowAsHavingCorrectedDentalTechnicianAmount; one or more returns True.
        rs.Open("SELECT Count(*) As RowsFound FROM JrRestored WHERE JrOrg_ID = " & CStr(rowId) & " And JrRestored_ID = -1", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        Dim rowCount As Integer = rs.Fields("RowsFound").Value
        rs.Close()
        Return rowCount > 0
    End Function

    Private Sub MarkRowAsHavingCorrectedDentalTechnicianAmount(ByVal rowId As Integer, ByVal rowText As String, _
        ByVal rowCode As Short)
        Dim rs As New ADODB.Recordset
        ' The always-false filter opens an empty recordset with the table's columns, so AddNew can
        ' insert without loading existing rows.
        rs.Open("SELECT * FROM JrRestored WHERE 0 = 1", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        rs.AddNew()
        rs.Fields("JrOrg_ID").Value = rowId
        ' The -1 marker is the value CheckIfRowHasCorrectedDentalTechnicianAmount looks for, so
        ' both methods must use the same value.
        rs.Fields("JrRestored_ID").Value = -1
        rs.Fields("OrgText").Value = rowText
        rs.Fields("OrgKode").Value = rowCode
        rs.Update()
        rs.Close()
    End Sub

#Region "Helper procedures"

    Private Function eReseptStatus(ByVal _id As Integer) As Integer
        Dim ret As Integer = 0
        Dim rs As ADODB.Recordset
        rs = New ADODB.Recordset
        ' Only the first matching row is read; if none exists, the status stays 0.
        rs.Open("Select ExternalPrescriptionStatus From EprescriptionNorway Where DentalRecord_ID=" & _id, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        If Not rs.EOF Then
            ret = BNum(rs.Fields("ExternalPrescriptionStatus").Value)

        End If

        ' Errors while closing are ignored so the status already read is still returned.
        Try
            rs.Close()
            rs = Nothing
        Catch er As Exception

        End Try
        Return ret
    End Function

#End Region

#Region "Events for Subscriptions"


#End Region

#Region "Main Menu delete row event"

    Private Sub DeleteFileQuestion(ByVal sender As Object, ByVal e As BusinessLogic.EventArg.VerifyTodaysCodeArgs)

        ' The prompt text is built from resource strings joined by line feeds, and the outcome is
        ' passed back to the raiser through e.TodaysCodeVerified.
        e.TodaysCodeVerified = AskAboutTodaysCode(ProjectResources.Journal_DeleteFileInfo + Chr(10) + LoadResString(4092) + Chr(10) + Chr(10) + LoadResString(4094) + ": ")

    End Sub


    Private Function AskAboutTodaysCode(ByVal msg As String, Optional ByVal uniqueCode As Integer = 0) As Boolean

        ' The expected answer is (BLID + uniqueCode) * 6 times today's OLE date serial. Example:
        ' BLID 7 with uniqueCode 0 gives 42, and on a day whose serial is 45000 the answer is
        ' 1890000. Date.Today has no time part, so the answer is the same all day and changes at
        ' midnight.
        Dim uniqueFactor As Double = (OpusGlobal.Instance().ActiveBusiness.BLID + uniqueCode) * 6
        Dim daysFactor As Double = uniqueFactor * Date.Today.ToOADate()

        ' The prompt shows msg followed by uniqueFactor, the per-business part of the code.
        Dim answer As String = UserMessage.InputBox(Me, ProjectResources.str4094, msg & uniqueFactor.ToString, "", Windows.Forms.HorizontalAlignment.Left, 165)

        Dim answerDouble As Double

        ' An empty answer, text that Double.TryParse rejects under the current culture, or any
        ' value not exactly equal to daysFactor shows the error and returns False.
        If answer.Length <> 0 AndAlso Double.TryParse(answer, answerDouble) AndAlso daysFactor = answerDouble Then
            Return True
        Else
            OPUS.UI.General.UserMessage.ShowError(ProjectResources.Journal_WrongAccessCode)
            Return False
        End If

    End Function

#End Region

#Region "Verify passord"


#End Region

#Region "The Caries X rules"
    ''' <summary>
    ''' Returns the same resource text for every codeY; the Caries4 and Caries5 variants below work
    ''' the same way with their own resource ids.
    ''' </summary>
    Private Function GetCaries3Text(ByVal codeY As Integer) As String

        Return LoadResString(347)

    End Function
    Private Function GetCaries4Text(ByVal codeY As Integer) As String

        Return LoadResString(348)
    End Function

    Private Function GetCaries5Text(ByVal codeY As Integer) As String

        Return LoadResString(349)
    End Function

#End Region

    Private Function IsInsuranceClaimSubmitted() As Boolean
        Return False
    End Function

#Region "Ereseptrutiner"

    Private Function IsEreseptNorway(ByVal code As Integer, ByVal codeX As Integer) As Boolean

        ' True only when code is 22200 and the current record's CodeX field is 1 or 2. The CodeX
        ' test reads objJr.rs, not the codeX argument.
        Return code = 22200 AndAlso (DataKonv.IkkeNullTall(objJr.rs.Fields("CodeX").Value) = 1# Or DataKonv.IkkeNullTall(objJr.rs.Fields("CodeX").Value) = 2#)
    End Function

    Private Function ShowReferencePriceForLockedJournalRow(ByVal textId As String, ByVal journalRecords As ADODB.Recordset) As Boolean

        ' AndAlso stops at the first False, so Kode and LockedByPatient are read only when textId
        ' is empty.
        Return textId.Length = 0 AndAlso journalRecords.Fields("Kode").Value = 24100S AndAlso _
            journalRecords.Fields("LockedByPatient").Value = True

    End Function

#Region "Refactored methods krav autorisasjon"

    Private Sub ErorrMessageMissingOcxComponent(ByVal ocxFile As String)
        OPUS.UI.General.UserMessage.ShowError(String.Format(ProjectResources.Journal_Error_MissingOcxComponent, ocxFile))
    End Sub

    Private Function IsEpicrisisForSwedenOrNorway(ByVal code As Long) As Boolean
        ' True for exactly the five listed codes.
        Return code = 22800 Or code = 22801 Or code = 22803 Or code = 22805 Or code = 22806
    End Function
#End Region

#Region "The Dental technichian Legecheck"


#End Region



#Region "Ereseptrutiner - Norge"

    Private Sub cmdEreceptNorwayStartPatient_Click(sender As Object, e As System.EventArgs) Handles cmdEreceptNorwayStartPatient.Click

        Dim globalInstance = OpusGlobal.Instance()

        ' Users who are not FM users get no prompt; the click simply does nothing.
        If Not globalInstance.ActiveUser.IsFMUser Then
            Return
        End If

        globalInstance.OpenEPrescriptionNorway(sender, e)
    End Sub

#End Region
#Region "Søknadsfunctions"


#Region "Helper Funtions"
    Private Sub DeleteJournalRecordAndApplication(id As Integer)

        Dim fetcher As New Opus.DataAccess.Dental.SjukraFetcher()
        fetcher.LoginInfo = _opusGlobal.LoginInfo
        ' Any status above 0 blocks the deletion with a warning. Only rows whose status is 0 or
        ' lower reach the modifier.
        If fetcher.GetApplicationStatus(id) > 0 Then
            UserMessage.ShowWarning(ProjectResources.Journal_CannotDeleteSubmittedApplication)
            Return
        End If

        Dim modifier As New Opus.DataAccess.Dental.SjukraModifier()
        modifier.LoginInfo = _opusGlobal.LoginInfo
        modifier.DeleteJournalRecordAndApplication(id)

    End Sub

    Private Sub OpenApplication(sender As Object, args As BusinessLogic.EventArg.OpenSjukraApplicationEventArgs)
        _opusGlobal.OpenSjukraApplication(sender, args)
        ' The dental forms are refreshed after the open call returns, so journal views can show
        ' changes made through the application.
        _opusGlobal.DoRefreshDentalForms(Me, True, False)
    End Sub

    Private Function GetSelectedRowsApplication() As List(Of Integer)

        Dim journalIds = New List(Of Integer)
        For i As Integer = 0 To DV.Rows.Count - 1

            ' Rows count as selected when their Tag converts to True, and rows with code 22302 are
            ' never included. Val turns a non-numeric ID into 0.
            If CBool(DV.Rows(i).Tag) AndAlso DV.Rows(i).Cells(JOURNAL1.SSCol.Kode).Value <> 22302S Then
                journalIds.Add(Val(DV.Rows(i).Cells(JOURNAL1.SSCol.ID).Value))
            End If
        Next
        Return journalIds
    End Function

#End Region

#End Region

#End Region

#Region "Signerings funksjoner"

    Private Sub mnuSignatureHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSignatureHistory.Click
        ' Uses the ID of the journal record objJr.rs is currently on.
        Dim journalID As Integer = objJr.rs.Fields("ID").Value
        Dim patientName As String = _opusGlobal.ActiveCustomer.DisplayedName()

        Dim frmHistory As New UI.Main.frmSignatureHistory(journalID, patientName)
        frmHistory.ShowDialog()
    End Sub

#End Region

#Region "Buyers reference"


#End Region

    Private Function IsConnectedInvoiceRowExported(faktID As Integer) As Boolean

        ' Three lookups: the first AnBetID above 0 on rows of this invoice, then the FaktID of the
        ' row with that AnBetID and code 32004, then that invoice's PurreStatus. Example: faktID
        ' 100 gives AnBetID 55, that row has FaktID 120, and PurreStatus 4 on invoice 120 returns
        ' True.
        Dim anBetID = DataKonv.IkkeNullInteger(sqlGet("SELECT TOP 1 AnBetID FROM Journal WHERE FaktID = " & faktID & " AND AnBetID > 0;", True, Nothing))
        ' With no AnBetID above 0, the row counts as exported, which makes the caller refuse the
        ' change.
        If anBetID <= 0 Then
            Return True
        End If

        Dim faktIDOfInvoice = DataKonv.IkkeNullInteger(sqlGet("SELECT TOP 1 FaktID FROM Journal WHERE AnBetID = " & anBetID & " AND Kode = 32004;", True, Nothing))
        ' When no code 32004 row carries that AnBetID, the row counts as not exported.
        If faktIDOfInvoice <= 0 Then
            Return False
        End If

        Dim purreStatus As Integer = DataKonv.IkkeNullInteger(sqlGet("SELECT PurreStatus FROM Betaling WHERE ID = " & faktIDOfInvoice, True, Nothing))
        Return purreStatus >= 4

    End Function

    Private Function IsInvoiceRowExported(faktID As Integer) As Boolean

        ' Same PurreStatus threshold as above, but read straight from the given invoice.
        Dim purreStatus As Integer = DataKonv.IkkeNullInteger(sqlGet("SELECT PurreStatus FROM Betaling WHERE ID = " & faktID, True, Nothing))
        Return purreStatus >= 4

    End Function

#Region "SFM"
#End Region
    '144107 Special condition added for legemiddel to avoid the billing error



    Private Sub VerifyUserPassword(ByVal sender As Object, ByVal e As BusinessLogic.EventArg.VerifyPasswordArgs)
        ' The worker password is checked against the employee that GetProviderEmployeeID returns
        ' for e.JournalSBID.
        e.PasswordVerified = CheckPassword(OPUS_PW_Type.cPW_Worker, GetProviderEmployeeID(e.JournalSBID))
    End Sub


    Private Function CanEditLockedDocumentRow(kode As Integer) As Boolean
        ' In release builds this always returns False, whatever the code or permission.
        If BusinessLogic.Const.General.IsRelease Then
            Return False
        End If

        Dim codes As Integer() = {22100, 22150, 29392, 29399, 32100, 32101, _
                                  32102, 32103, 32104, 22800, 22801, 22802, _
                                  22803, 22805, 22806, 22850}
        ' Both conditions are needed: the code must be in the list, and the user must have modify
        ' access on documents.
        Return Array.IndexOf(codes, kode) >= 0 AndAlso
               OpusGlobal.Instance().Permission.HasAccess(Main.Entity.Dokument, Main.Permission.Modify)
    End Function

    Private Function IsExportedInvoiceRow(id As Integer) As Boolean

        Dim controller As New BusinessLogic.Controllers.JournalController()
        ' Only rows with code 22000 are checked, using their FaktId as the invoice id; any other
        ' code returns False.
        Dim journalRow As DataRow = controller.GtalsaNixRow(id)
        If journalRow("Kode") = 22000S Then
            Dim invoiceID As Integer = DataKonv.IkkeNullInteger(journalRow("FaktId"))
            Return BusinessLogic.Facade.Economy.InvoiceExport.IsInvoiceExported(invoiceID)
        End If

        Return False

    End Function

    Private Function IsInvoiceExported(invoiceRow As DataRow) As Boolean
        ' Exported here means PurreStatus equals InvoiceStatus.Sent exactly, unlike the
        ' greater-or-equal test in IsInvoiceRowExported.
        Return CShort(invoiceRow("PurreStatus")) = InvoiceStatus.Sent
    End Function

    Private Function IsMainInvoice(invoiceRow As DataRow) As Boolean
        Return CShort(invoiceRow("Type")) = DbInvoice.InvoiceType.MainInvoice
    End Function

    Private Sub mnuSjukraApplicationItem_Click(sender As Object, e As System.EventArgs) Handles mnuSjukraApplication1.Click, mnuSjukraApplication2.Click, mnuSjukraApplication3.Click, mnuSjukraApplication4.Click, mnuSjukraApplication5.Click
        ' With no selected rows the user is warned and no application is opened.
        Dim journalIds = GetSelectedRowsApplication()
        If journalIds.Count = 0 Then
            UserMessage.ShowWarning(ProjectResources.Journal_MissingSelectedPlannedTreatment)
            Return
        End If

        Dim clickedItem = DirectCast(sender, MenuItem)

        Dim applicationType As BusinessLogic.Enums.SjukraApplicationType

        ' Maps the menu item name to an application type. Any name not tested here, including
        ' mnuSjukraApplication5, gives KäkkirugiBehandling.
        If clickedItem.Name = "mnuSjukraApplication1" Then
            applicationType = BusinessLogic.Enums.SjukraApplicationType.KortTidTandVård

        ElseIf clickedItem.Name = "mnuSjukraApplication2" Then
            applicationType = BusinessLogic.Enums.SjukraApplicationType.UtvidadVård

        ElseIf clickedItem.Name = "mnuSjukraApplication3" Then
            applicationType = BusinessLogic.Enums.SjukraApplicationType.KäkOrtopedisk

        ElseIf clickedItem.Name = "mnuSjukraApplication4" Then
            applicationType = BusinessLogic.Enums.SjukraApplicationType.PlastiskKirurgi
        Else
            applicationType = BusinessLogic.Enums.SjukraApplicationType.KäkkirugiBehandling
        End If

        Dim applicationArgs As New OPUS.BusinessLogic.EventArg.OpenSjukraApplicationEventArgs()
        applicationArgs.ApplicationType = applicationType
        applicationArgs.ApplicationId = -1
        applicationArgs.JournalIds = journalIds

        OpenApplication(sender, applicationArgs)

    End Sub

    Private Sub mnuChangeBuyersReference_Click(sender As System.Object, e As System.EventArgs) Handles mnuChangeBuyersReference.Click

        Dim optinController As New OPUS.BusinessLogic.Controllers.OptinController
        ' The reference cannot be changed when opt-in is off for the business; the click returns
        ' without a message.
        Dim optinIsEnabledInBusiness = optinController.IsOptinEnabledInBELSAVEL(_opusGlobal.ActiveBusiness.ActorID())
        If Not optinIsEnabledInBusiness Then
            Return
        End If
        Dim invoiceID As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value)
        ' For a person, the connected invoice row decides; for any other actor type, the invoice
        ' row itself decides. An exported row stops the edit with an information message.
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
        ' When no invoice has this id, the recordset is closed and nothing is changed.
        invoiceRow.Open("SELECT ID, OrderReference, EHFReference FROM Betaling WHERE ID = " & invoiceID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If invoiceRow.EOF Then
            invoiceRow.Close()
            Return
        End If

        ' Persons edit OrderReference and other actor types edit EHFReference; each prompt starts
        ' with the current value.
        If _opusGlobal.ActiveCustomer.ActorType = Opus.Data.Main.ActorType.Person Then
            Dim currentReference = invoiceRow.Fields("OrderReference").Value.ToString()
            Dim newReference = UserMessage.InputBox(Me, ProjectResources.frmJournal_mnuChangeBuyersReference, ProjectResources.frmJournal_mnuChangeBuyersReference + ":", currentReference, Windows.Forms.HorizontalAlignment.Left)
            ' An empty answer leaves the record unchanged, so a reference cannot be cleared from
            ' this dialog.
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

        ' The update is reached only when a non-empty reference was entered.
        invoiceRow.Update()
        invoiceRow.Close()

    End Sub

    Private Sub BypassTodaysCode(ByVal sender As Object, ByVal e As BusinessLogic.EventArg.BypassTodaysCodeArgs)

        Dim userDiag As New OPUS.UI.Main.frmDeletePermanentReason

        If userDiag.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Dim userText As String = userDiag.txtReason.Text

            ' The reason must be 20 to 255 characters, inclusive. If the dialog is cancelled or
            ' the length is wrong, e is left unchanged.
            If userText.Length >= 20 AndAlso userText.Length <= 255 Then
                e.Verified = True
                e.ReasonText = userText
            Else
                UserMessage.ShowError("Not verified, try again!")
            End If
        End If


    End Sub

    Private Sub MenuEndSubscription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim linkedTBID As Integer = DataKonv.IkkeNullInteger(objJr.rs.Fields("RefTBID").Value)
        Dim subscriptionId As Integer = DataKonv.IkkeNullInteger(objJr.rs.Fields("AID").Value)

        Dim subscriptionHelper As New SubscriptionFunctions
        ' The dental forms are refreshed only when the helper reports that the subscription was
        ' ended.
        If subscriptionHelper.EndSubscriptionForMessageId(Me, linkedTBID, subscriptionId) Then
            OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
        End If
    End Sub

    Private Sub mnuSignWithSignpad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSignatureCreate.Click

        Dim signaturedeviceTable As DataSet = (New DataAccess.Main.BusinessFetcher()).GetSignatureDeviceForBusiness(_opusGlobal.ActiveBusiness.ActorID, _opusGlobal.ActiveComputer.ComputerID)

        ' With no signature device for this business and computer, the click does nothing.
        If signaturedeviceTable.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If

        'Hent signaturereader for eieren av Journal og pasient.
        Dim SignaturDeviceID As Integer = signaturedeviceTable.Tables(0).Rows(0)("SignatureDevice_ID")
        ' The first configured device id is looked up in the SignatureDevice table, and its first
        ' matching row is passed to the preview.
        Dim SignaturDeviceRow As DataRow() = signaturedeviceTable.Tables("SignatureDevice").Select("SignatureDeviceID = " + SignaturDeviceID.ToString() + " ")
        Dim journalID As Integer = objJr.rs.Fields("ID").Value
        Dim invoiceID As Integer = DataKonv.IkkeNullInteger(objJr.rs.Fields("FaktID").Value)
        Dim patientName As String = _opusGlobal.ActiveCustomer.DisplayedName()
        ' A Tag of 2 on the menu item selects co-signing.
        Dim isCoSign As Boolean = (mnuSignatureCreate.Tag = 2)
        Dim frmPreview As New UI.Main.frmSignaturePreview(SignaturDeviceRow(0), patientName, journalID, invoiceID, isCoSign)
        frmPreview.ShowDialog()

        'Context menu shows customer selected in frmSignaturePreview if any
        VelgFraBase(True, False)

    End Sub

    Private Sub mnuChangeEHFReference_Click(sender As System.Object, e As System.EventArgs) Handles mnuChangeEHFReference.Click

        Dim journalID As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("ID").Value)
        Dim annenBetalingID As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("AnBetID").Value)
        Dim annenBetalingKode As Integer
        Dim faktID As Integer
        Dim customerID As Integer

        Dim controller As New BusinessLogic.Controllers.SveaFinansController()
        ' faktID, customerID and annenBetalingKode are passed here and used below without any
        ' other assignment.
        Dim eHFReference As String = controller.GetEHFReference(journalID, annenBetalingID, faktID, customerID, annenBetalingKode)

        Dim newEHFReference = UserMessage.InputBox(Me, ProjectResources.frmJournal_mnuChangeEHFReference, ProjectResources.frmJournal_mnuChangeEHFReference + ":", eHFReference, Windows.Forms.HorizontalAlignment.Left)
        ' A blank answer or an unchanged reference stops before anything is written.
        If String.IsNullOrWhiteSpace(newEHFReference) OrElse eHFReference = newEHFReference Then
            Return
        End If

        Dim invoiceController As New BusinessLogic.Controllers.InvoiceController()
        ' The invoice's EHF reference is updated first, then the journal text is rebuilt to show
        ' the new reference.
        invoiceController.UpdateEHFReference(faktID, newEHFReference)

        Dim customerNumber As Integer = _opusGlobal.GetCustomer(customerID).Data.CustomerNumber
        Dim formattedHon As String = VB6.Format(objJr.rs.Fields("Hon").Value, "Standard")

        ' objNet.Utg1 chooses which resource string opens the journal text.
        Dim ocrLine As String = If(objNet.Utg1 = UtgK.Ledsaga_uten_utgutter, LoadResString(4399), LoadResString(4366))
        ' Produces text of the form "<opening text> 1234, <currency> <amount> <label>: NEWREF",
        ' with the customer number and the Hon field formatted as Standard.
        Dim journalText As String = String.Format("{0} {1}, {2} {3} {4}: {5}", ocrLine, customerNumber, Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound), formattedHon, ProjectResources.FAKTKVIT_EHFReferance, newEHFReference)

        Dim journalController As New BusinessLogic.Controllers.JournalController()
        journalController.UpdateJournalText(journalID, journalText)

        _opusGlobal.RefreshActiveCustomer(Me)
    End Sub
    Private Sub cmdSFM_Click(sender As System.Object, e As System.EventArgs) Handles cmdSFM.Click
        ' When the personal service needs an update, the patient is reopened instead and SFM is
        ' not opened on this click.
        If PersonalServiceHelper.NeedUpdateFromPersonalService Then
            _opusGlobal.OpenPatientByID(sender, New Opus.Data.Main.OpusActorEventArgs(_opusGlobal.ActiveCustomer.ActorID(), Opus.Data.Main.ActorType.Person, False, False, -1, -1))
            Return
        End If
        _opusGlobal.OpenSFM(sender, e)
        ' Medications are registered as checked after OpenSFM returns; the call is made late-bound
        ' through CObj.
        Call CObj(New SfmJournalHelper()).RegisterMedicationsChecked()
    End Sub
End Class
