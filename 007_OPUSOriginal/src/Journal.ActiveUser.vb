' Reacts to global changes for the Journal form. When the active customer or employee changes, the
' form reloads its layout or settings and checks permissions again, and it closes itself when
' access is denied. RefreshDentalForms moves refresh requests onto the UI thread, then may rebuild
' teeth, recompute _checkStartTreatmentTVR2008 and reload the journal. Clicks on Status1 flip
' toggle state kept in MtTag and visTann, recolour the control and reload through VelgFraBase. The
' z-order helpers decide whether this form is hidden behind the other forms passed in.
Option Explicit On

Imports OPUS.BusinessLogic
Imports OPUS.Kassa
Imports OPUS.Main
Imports OPUS.UI.Components
Imports OPUS.UI.General
Imports OPUS.[Global]

Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Set when the active employee is a student employee and bStudentMode is turned on.
    ''' </summary>
    Private WithEvents StudentButton As System.Windows.Forms.ToolStripButton
    Private WithEvents btnPsychologistDiagnose As System.Windows.Forms.ToolStripButton
    Private WithEvents btnPsychologistPlanned As System.Windows.Forms.ToolStripButton
    Private WithEvents btnPsychologistCompleted As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Its CheckState mirrors the Mt toggle state kept in Status1.MtTag.
    ''' </summary>
    Private WithEvents mtFilterButton As System.Windows.Forms.ToolStripButton









    ''' <summary>
    ''' Counts the steps needed to walk up the window stack with GetWindow until no window is above.
    ''' The count includes the final failing step, so a topmost window gets 1 and a window with two
    ''' windows above it gets 3. A larger value means the window sits lower.
    ''' </summary>
    Private Function GetZOrder(ByVal windowHandle As IntPtr) As Integer
        Dim z As Integer = 0
        Dim h As IntPtr = windowHandle
        Do
            h = GetWindow(h, 3) ' GW_HWNDPREV
            z += 1
        Loop Until (h = IntPtr.Zero)


        Return z
    End Function

    Public Function IsCompletelyObscured(form As Form, ByVal mdiFormCollection() As Form) As Boolean
        ' With fewer than two forms nothing can cover the target, so the region work is skipped.
        If (mdiFormCollection.Length < 2) Then
            Return False
        End If

        ' The Graphics object is needed only for Region.IsEmpty at the end.
        Using g As Graphics = form.CreateGraphics()
            ' The region starts as the form's bounds in Location coordinates. Each form above it
            ' has its rectangle cut out of this region.
            Using boundsRegion As New Region(New Rectangle(form.Location, form.Size))
                Dim formZOrder As Integer = GetZOrder(form.Handle)
                Dim overlapCount As Integer

                'Iterate through each form and exclude its size from the bounds region if it resides above the target form.
                For j As Integer = 0 To mdiFormCollection.Length - 1
                    If form.Handle <> mdiFormCollection(j).Handle Then
                        ' Example: target z 3, other form z 1. Since 3 > 1 the other form lies
                        ' above the target and its area is excluded.
                        If formZOrder > GetZOrder(mdiFormCollection(j).Handle) Then
                            overlapCount += 1
                            boundsRegion.Exclude(New Rectangle(mdiFormCollection(j).Location, mdiFormCollection(j).Size))
                        End If
                    End If
                Next j

                'Only return true (completely obscured) if the bounds region is empty AND there was at least one form that resides above the target form
                Return (overlapCount > 0) AndAlso boundsRegion.IsEmpty(g)
            End Using
        End Using
    End Function


    ''' <summary>
    ''' Forwards the ByRef tooth index and coordinates unchanged to MerkFlater.
    ''' </summary>
    Private Sub TannP_MouseDown(ByRef Index As Short, ByRef Button As Short, ByRef Shift As Short, ByRef x As Single, ByRef y As Single)
        MerkFlater(Index, x, y)
    End Sub

    Private Sub Status1_TannPMouseDown1(ByVal sender As System.Object, ByVal e As AxStatusCtrl.__Status_TannPMouseDownEvent) Handles Status1.TannPMouseDown
        MerkFlater(e.index, e.x, e.y)
        ' Lets pending window messages run before the handler returns.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub ActiveUserChanged(eventSender As Object, eventArgs As EventArgs)
        Try
            'load layout
            JournalStatus1.LoadFormProgramatically()
            IsActiveCustomerLocked()

            Dim currentGlobal As OpusGlobal = OpusGlobal.Instance()

            'check permission
            If PermissionProvider.HasAccess(currentGlobal.Permission, Entity.PatientInfo, Permission.Read) Then
                ' The form closes when neither the global check nor HasUserAccessToPatient grants
                ' access. The error is shown only when the active employee is the customer's
                ' responsible employee; otherwise the form closes silently.
                If Not currentGlobal.HasAccessToActiveCustomer() AndAlso Not HasUserAccessToPatient(eventSender, eventArgs) Then
                    'error
                    If currentGlobal.ActiveCustomer.RespEmployee_ID = currentGlobal.ActiveEmployee.ActorID Then
                        UserMessage.ShowError(LoadResString("strJournalPermissionToOpenDenied"))
                    End If

                    Me.Close()
                End If
            Else
                'error
                UserMessage.ShowError(LoadResString("strJournalPermissionToOpenDenied"))

                ' Without read permission on patient info, the error is always shown and the form
                ' closes.
                Me.Close()
            End If
        Catch ex As Exception
            VisErr(Me, ex, "Journal.ActiveUserChanged")
        End Try
    End Sub

    Private Function CheckPermissionForUser() As Boolean
        ' An emergency login bypasses every permission check.
        If OpusGlobal.Instance.EmergencyLoginActive Then
            Return True
        End If

        Dim allowEditForOwn As Boolean = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.JournalEntry, Permission.Edit)
        Dim allowEditForOthers As Boolean = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.JournalEntry, Permission.EditOthers)

        ' Edit alone is not enough. EditOthers is also required, unless the customer is a patient
        ' whose responsible employee is the active employee. And/Or do not short-circuit, so
        ' ActiveCustomer is read even when EditOthers is granted. Example: responsible employee 7
        ' and active employee 7 gives True; active employee 9 gives False. Without Edit the result
        ' is False whatever EditOthers is.
        If allowEditForOwn Then
            'sjekk egne eller andres
            If allowEditForOthers Or (OpusGlobal.Instance.ActiveCustomer.ActorType = OPUS.Data.Main.ActorType.Patient And OpusGlobal.Instance.ActiveCustomer.RespEmployee_ID = OpusGlobal.Instance.ActiveEmployee.ActorID) Then
                allowEditForOwn = True
            Else
                allowEditForOwn = False
            End If
        End If

        Return allowEditForOwn
    End Function

    Private Sub RefreshDentalForms(eventSender As Object, eventArgs As RefreshDentalFormsEventArgs)
        'Effect: handles Global.RefreshDentalForms

        PerformanceLogger.Instance.LogPerformance("Journal: Handling delegate refresh call", "Start", "RefreshDentalForms")

        ' On a non-UI thread the method calls itself through Invoke with the same arguments, and
        ' that second call takes the Else branch.
        If Me.InvokeRequired Then
            Dim d As New RefreshDentalFormsDelegate(AddressOf RefreshDentalForms)
            Me.Invoke(d, New Object() {eventSender, eventArgs})
        Else
            Try
                If eventArgs.CreateTeeth = True Then
                    PerformanceLogger.Instance.LogPerformance("Handling delegate refresh call", "Call Create teeth", "RefreshDentalForms")
                    CreateTeeth()
                End If

                ' The flag is cleared on every refresh. It is set again only for Norway when
                ' setting 5000/27 is true and PersonalNo is non-empty and numeric.
                _checkStartTreatmentTVR2008 = False

                If _opusGlobal.App.Country = OpusCountry.Norway Then
                    Dim dnpValid = False

                    'verify dnp validity
                    If Not String.IsNullOrEmpty(CType(_opusGlobal.ActiveCustomer, Data.Main.MainActor).PersonalNo) AndAlso IsNumeric(CType(_opusGlobal.ActiveCustomer, Data.Main.MainActor).PersonalNo) Then
                        dnpValid = True
                    End If

                    If CBool(_opusGlobal.Setting.GetSetting(5000, 27)) AndAlso dnpValid Then
                        _checkStartTreatmentTVR2008 = True
                    End If
                End If

                ' The journal reload, the button setup and the X-ray panel resize run only when
                ' the customer is unchanged; ForceRefresh below runs in both cases.
                If Not eventArgs.ActiveCustomerChanged Then
                    PerformanceLogger.Instance.LogPerformance("Handling delegate refresh call", "Call VelgFraBase(reload journal)", "RefreshDentalForms")
                    VelgFraBase(True, False)
                    'show journalbuttons
                    PerformanceLogger.Instance.LogPerformance("Handling delegate refresh call", "Preparing journal buttons", "RefreshDentalForms")
                    SettKnapper(iVenstreKnapp)
                    ResizeXrayPanel(False)
                End If

                PerformanceLogger.Instance.LogPerformance("Handling delegate refresh call", "Call force refresh", "RefreshDentalForms")
                JournalStatus1.RecordGraphics.RecordGraphicsUI.ForceRefresh()

                PerformanceLogger.Instance.LogPerformance("Handling delegate refresh call", "Done", "RefreshDentalForms")
            Catch ex As Exception
                ' Every failure, including a setting that CBool cannot convert, is reported
                ' to the user.
                VisErr(Me, ex, "Journal.RefreshDentalForms")
            End Try
        End If
    End Sub

    Private Sub Mt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Status1.MtClick

        ' MtTag holds the toggle state: "" means off and "1" means on. Switching on paints the
        ' control red and checks mtFilterButton.
        If Status1.MtTag = "" Then
            Status1.MtBackColor = Color.Red
            Status1.MtTag = "1"

            mtFilterButton.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            ' Restores the same OLE colour value that Status1_TnLClick1 uses to reset a tooth's
            ' background.
            Status1.MtBackColor = System.Drawing.ColorTranslator.FromOle(CInt(-2147483633))
            Status1.MtTag = ""

            mtFilterButton.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        ' Pending messages are handled before the layout is adjusted and the journal is reloaded
        ' with the new filter.
        System.Windows.Forms.Application.DoEvents()
        JusterHori()
        VelgFraBase(True, False)
    End Sub

    Private Sub ActiveEmployeeChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        Try
            ' Re-initialises the form for the new employee before the layout and mode checks
            ' below.
            IniForm()

            ' Fields are shown or hidden only when there is vertical space below SplitContainer1
            ' and pic(2). A negative objPas.Code1 hides them.
            If Me.ClientRectangle.Height - SplitContainer1.Top - pic(2).Height > 0 Then

                If objPas.Code1 < 0 Then 'Degrade fields and label

                    HideFieldsForCompany(True)
                Else

                    HideFieldsForCompany(False)
                End If
            End If

            ' This handler only switches student mode on; it does not reset it for other employee
            ' types.
            If objWkr.Employee.EmployeeType = Opus.Main.EmployeeType.StudentEmployee Then ' Student: VB cannot tell it from STUDENT
                StudentButton.Checked = True
                bStudentMode = True
            End If

            If objWkr.DentalSurgeon Then
                ActivateDentalSurgeonMode(True)
            Else
                ActivateDentalSurgeonMode(False)
            End If

            ' For a non-psychologist, only the first checked button in the order Diagnose,
            ' Planned, Completed is unchecked, and its click handler runs instead of VelgFraBase.
            ' When none is checked, the journal is reloaded directly.
            If Not objWkr.Psychologist Then
                If btnPsychologistDiagnose.Checked OrElse btnPsychologistPlanned.Checked OrElse btnPsychologistCompleted.Checked Then
                    If btnPsychologistDiagnose.Checked Then
                        btnPsychologistDiagnose.Checked = False
                        ToolStripButton1To4_Clicked(btnPsychologistDiagnose, EventArgs.Empty)
                    ElseIf btnPsychologistPlanned.Checked Then
                        btnPsychologistPlanned.Checked = False
                        ToolStripButton1To4_Clicked(btnPsychologistPlanned, EventArgs.Empty)
                    ElseIf btnPsychologistCompleted.Checked Then
                        btnPsychologistCompleted.Checked = False
                        ToolStripButton1To4_Clicked(btnPsychologistCompleted, EventArgs.Empty)
                    End If
                Else
                    VelgFraBase(True, False)
                End If
            Else
                VelgFraBase(True, False)
            End If

            SetDocumentsMenu()
            ResizeXrayPanel(False)

            Dim currentGlobal As OpusGlobal = OpusGlobal.Instance()
            ' Logs a medium-severity view audit record for patient GLBPID on every employee
            ' change.
            Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, 0, 0, clsAudit.AuditType.View, clsAudit.AuditEvent.ViewRecord, clsAudit.AuditSeverity.Medium, "View Record PatientID " & GLBPID, False)

            ' Follows the same denial rule as ActiveUserChanged, but without the
            ' HasUserAccessToPatient fallback.
            If Not currentGlobal.HasAccessToActiveCustomer() Then
                If currentGlobal.ActiveCustomer.RespEmployee_ID = OpusGlobal.Instance().ActiveEmployee.ActorID Then
                    UserMessage.ShowError(LoadResString("strJournalPermissionToOpenDenied"))
                End If

                Me.Close()
            End If
        Catch ex As Exception
            VisErr(Me, ex, "Journal.ActiveEmployeeChanged")
        End Try
    End Sub

    Private Sub Status1_TnLClick1(ByVal sender As System.Object, ByVal e As AxStatusCtrl.__Status_TnLClickEvent) Handles Status1.TnLClick
        ' visTann holds the selected tooth index, and 0 means none. Clicking the selected tooth
        ' clears the selection. Example: visTann 5 and a click on 8 resets tooth 5's colour and
        ' paints 8 red; a click on 5 only resets it and sets visTann to 0.
        If visTann > 0 Then Status1.SetTnLBackColor(visTann, CInt(-2147483633))
        If visTann = e.index Then
            visTann = 0
        Else
            visTann = CShort(e.index)
            Status1.SetTnLBackColor(visTann, ColorTranslator.ToOle(Color.Red()))
        End If
        System.Windows.Forms.Application.DoEvents()
        VelgFraBase(True, False)
        ' After the local reload, the global dental-form refresh is triggered with this form as
        ' sender.
        OpusGlobal.Instance.DoRefreshDentalForms(Me, True, False)
    End Sub
End Class
