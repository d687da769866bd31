Option Strict Off
Option Explicit On
' Journal's Load handler (InitializeNoShow in Journal.SetupAndHighCost.vb calls it): what the pieces leave undone at
' start. It numbers the grid columns (SetColNumber, called nowhere else), hooks the OpusGlobal
' events whose handlers Dispose unhooks (RemoveHandler of the same events) and the handlers no Handles clause joins to
' their controls (by their names), and, in the main window, sets the journal up for the active employee and patient as
' a change of employee does (ActiveEmployeeChanged: IniForm, the grid fill VelgFraBase, the documents menu, the audit).
Partial Public Class Journal

    Private Sub Journal_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        SetColNumber()
        With Global.OPUS.Global.OpusGlobal.Instance()
            RemoveHandler .VisiQuickImageReceived, AddressOf VisiQuickImageReceived
            AddHandler .VisiQuickImageReceived, AddressOf VisiQuickImageReceived
            RemoveHandler .RefreshDentalForms, AddressOf RefreshDentalForms
            AddHandler .RefreshDentalForms, AddressOf RefreshDentalForms
            RemoveHandler .SignLines, AddressOf SignAllLines
            AddHandler .SignLines, AddressOf SignAllLines
            RemoveHandler .ActiveEmployeeChanged, AddressOf ActiveEmployeeChanged
            AddHandler .ActiveEmployeeChanged, AddressOf ActiveEmployeeChanged
            RemoveHandler .ActiveUserChanged, AddressOf ActiveUserChanged
            AddHandler .ActiveUserChanged, AddressOf ActiveUserChanged
            RemoveHandler .ActiveCustomerChanged, AddressOf ActorChanged
            AddHandler .ActiveCustomerChanged, AddressOf ActorChanged
            RemoveHandler .ActiveCustomerRefreshed, AddressOf ActorRefreshed
            AddHandler .ActiveCustomerRefreshed, AddressOf ActorRefreshed
        End With
        If Not _handlersJoined Then
            _handlersJoined = True
            AddHandler Me.Shown, AddressOf Journal_Shown
            AddHandler ResetAllFiltersButton.Click, AddressOf ResetAllFiltersButton_Click
            AddHandler mnuShowTreatmentRequest.Click, AddressOf mnuShowTreatmentRequest_Click
            AddHandler mnuTreatmentRequest.Click, AddressOf mnuTreatmentRequest_Click
            AddHandler mnuJournalPrintAnonymous.Click, AddressOf mnuJournalPrintAnonymous_Click
            AddHandler mnuDeviation.Click, AddressOf mnuDeviation_Click
            AddHandler mnuNewDeviation.Click, AddressOf mnuNewDeviation_Click
            AddHandler mnuGetReport.Click, AddressOf GetReport_Click
            AddHandler mnuRemoveReport.Click, AddressOf RemoveReport_Click
            AddHandler mnuEQulanOpen.Click, AddressOf mnuEQulanOpen_Click
            AddHandler mnuEqulanPatient.Click, AddressOf mnuEqulanPatient_Click
            AddHandler mnuRecOrthoTreatContInRet.Click, AddressOf mnuRecOrthoTreatContInRet_Click
            AddHandler mnuEndSubscription.Click, AddressOf MenuEndSubscription_Click
            AddHandler mnuChangeTechnicianAmount.Click, AddressOf mnuChangeTechnicianAmount_Click
            AddHandler mnuRecall.Click, AddressOf mnuRecall_Click
            AddHandler mLockLine.Click, AddressOf mLockLine_Click
            AddHandler mUnLockLine.Click, AddressOf mUnLockLine_Click
            AddHandler mLineDelete.Click, AddressOf mLineDelete_Click
            AddHandler mLineDeletePerm.Click, AddressOf mLineDeletePerm_Click
            For Each panel As Panel In New Panel() {PanelDiag, PanelUtf}
                For Each c As Control In panel.Controls
                    If TypeOf c Is Button AndAlso c.Name.StartsWith("cmdDiag") Then
                        AddHandler c.MouseEnter, AddressOf cmdDiag_MouseEnter
                        AddHandler c.MouseLeave, AddressOf cmdDiag_MouseLeave
                    ElseIf TypeOf c Is Button AndAlso c.Name.StartsWith("cmdUtf") Then
                        AddHandler c.MouseEnter, AddressOf cmdUtf_MouseEnter
                        AddHandler c.MouseLeave, AddressOf cmdUtf_MouseLeave
                    End If
                Next
            Next
        End If
        ' In the main window (MDI child) the journal's file handling (fileController, which the grid fill and the files menu
        ' read, and whose saves, copies, deletions, delete warning, provider's password and day's code or its bypass Journal
        ' handles) is made, and the journal filled; built without a parent (InitializeNoShow) it waits.
        If Me.MdiParent IsNot Nothing Then
            If fileController Is Nothing Then
                fileController = New OPUS.BusinessLogic.Controllers.FileController()
                AddHandler fileController.FileDeleted, AddressOf FileDeleted
                AddHandler fileController.BypassDailyCode, AddressOf BypassTodaysCode
                AddHandler fileController.VerifyDailyCode, AddressOf DeleteFileQuestion
                AddHandler fileController.VerifyUserPassword, AddressOf VerifyUserPassword
                AddHandler fileController.DeleteReqeusted, AddressOf DeleteReqeusted
                AddHandler fileController.FileSaved, AddressOf FileSaved
                AddHandler fileController.AllFilesSaved, AddressOf AllFilesSaved
                AddHandler fileController.FileCopied, AddressOf FileCopied
                AddHandler fileController.AllFilesCopied, AddressOf FileCopiedMessage
                externalServiceController = New OPUS.BusinessLogic.Controllers.ExternalServicesController()
            End If
            ActiveEmployeeChanged(Me, System.EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' VelgFraBase skips a journal hidden behind another window and owes the load (_needsVelgFraBase): it is done when
    ''' the journal comes to the front.
    ''' </summary>
    Private Sub Journal_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If _needsVelgFraBase Then VelgFraBase(True, False)
    End Sub

    ''' <summary>The handlers above are joined once, however often InitializeNoShow runs Load again.</summary>
    Private _handlersJoined As Boolean

End Class
