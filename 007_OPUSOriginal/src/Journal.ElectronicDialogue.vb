' Handles journal actions for the selected journal record or grid rows: it opens a cost estimate,
' shows or prints an electronic dialogue, and opens, answers or cancels remittances. It also
' switches the form between company and patient layouts. The record to act on is read from the
' current row of objJr.rs (fields ID and Kode) or from grid rows flagged through their Tag. Apart
' from the modal cost estimate form, each view is requested by posting event args to
' MessageBroker. When UseFM is set, prescriptions in use are read first and checked by
' CanContinueWithRemittanceOrRemittanceResponse, then the FM texts are attached; otherwise a
' late-bound SfmEpicrisisHelper supplies the texts.
Imports System.Windows.Forms
Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports OPUS.Global
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Coordinators
Imports OPUS.BusinessLogic.Entities
Imports OPUS.BusinessLogic.Entities.Eprescription
Imports OPUS.BusinessLogic.EventArg.OpenView
Imports OPUS.BusinessLogic.EventArg

Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

#Region "Private Functions"














#End Region


    ''' <summary>
    ''' Builds a parenthesised, comma-separated list of record IDs from grid rows whose Tag is True
    ''' and passes it to the cost estimate form. For example, tagged rows with IDs 12 and 40 give
    ''' "(12,40)".
    ''' </summary>
    Private Sub ShowKostnadsoverslag()
        Dim iIndex As Integer
        Dim idStr As String = ""
        Dim i, idValue As Integer
        Dim bFound As Boolean
        Try
            'Sjekkes om det kommer en treff til at valgte er en masterlinje?
            For Each row As DataGridViewRow In DV.Rows
                ' The first pass only checks whether any row is already tagged, so an existing
                ' multi-row selection is kept as it is.
                If row.Tag = True Then
                    bFound = True
                    Exit For
                End If
            Next
            ' SelectGridRows runs only when nothing is tagged, and the second loop reads the Tag
            ' flags again afterwards, so any rows that call marks are included.
            If Not bFound Then
                'Hvis ikke, hent data fra valgte rad
                SelectGridRows()
            End If
            For iIndex = 0 To Me.DV.Rows.Count - 1
                'Henter informasjon om valgt rad
                If Me.DV.Rows(iIndex).Tag = True Then
                    bFound = True
                    'Henter inne record_id
                    idValue = CInt(Val(Me.DV.Rows(iIndex).Cells(JOURNAL1.SSCol.ID).Value))
                    ' i counts the IDs collected so far, and only the first ID gets the opening
                    ' parenthesis.
                    If i = 0 Then
                        idStr = "(" & idValue
                    Else
                        idStr = idStr & "," & idValue
                    End If
                    i = i + 1
                End If
            Next iIndex
            ' If no row is tagged even after SelectGridRows, no form opens and the string is never
            ' closed.
            If i = 0 Then Exit Sub
            idStr = idStr & ")"
            'Start visning av kostnadsoverslag
            OPUS.BusinessLogic.PerformanceLogger.Instance.LogPerformance("Prepare form", "Start", "ShowKostnadsoverslag")
            ' The performance measurement covers only form creation and setup, because
            ' FeatureEnded is called before the modal ShowDialog, so the user's time in the form
            ' is not counted.
            Dim objCostEstimate As New Kostnadsoverslag
            objCostEstimate.strID = idStr
            OPUS.BusinessLogic.PerformanceLogger.Instance.FeatureEnded("ShowKostnadsoverslag")
            objCostEstimate.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
            ' explicitly here.
            objCostEstimate.Dispose()

        Catch ex As Exception
            HandleError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the dialogue linked to the current journal record and posts a print request with the
    ''' application country. The audit entry is written right after posting, without any result from
    ''' the print handler.
    ''' </summary>
    Private Sub PrintElectronicDialogue()
        Dim recordId As Integer
        recordId = CType(objJr.rs.Fields("ID").Value, Integer)
        Dim dialogueCtrl As New BusinessLogic.Controllers.DialogueController()
        Dim dialogueMessage As Dialogue = dialogueCtrl.GetDialogueByRecordId(recordId)
        MessageBroker.Instance.PostMessage(Me, New RequestPrintExternalMessageEventArgs(dialogueMessage, OpusGlobal.Instance().App.Country))
        Me.AuditRegisterDialoguePrinted()
    End Sub

    ''' <summary>
    ''' Delegates to the helper, which decides from the prescriptions in use and the message type
    ''' whether the remittance flow may go on. The list may be Nothing when GetEPrescriptions found
    ''' none or failed.
    ''' </summary>
    Private Function CanContinueWithRemittanceOrRemittanceResponse(ByVal prescriptions As List(Of Prescription), ByVal messageType As EPrescriptionDraftTypeMessage) As Boolean
        Return New Helper.EPrescriptionNorwayEpicrisisHelper().CanContinueWithRemittanceOrRemittanceResponse(prescriptions, messageType)
    End Function

    ''' <summary>
    ''' With UseFM set, the text comes from the FM API, but only for FM users when the API is
    ''' reachable; otherwise it returns Nothing. Without UseFM, the SFM helper is held as Object, so
    ''' its members are resolved late at run time, and Nothing is returned when SFM is unavailable.
    ''' </summary>
    Private Function GetFmCaveText() As String
        If BusinessLogic.Const.General.UseFM Then
            Dim opusInstance As OpusGlobal = OpusGlobal.Instance()
            Dim fmLibrary As Helper.EPrescriptionNorwayEpicrisisHelper = New Helper.EPrescriptionNorwayEpicrisisHelper(opusInstance.ActiveUser.UserID)
            If opusInstance.ActiveUser.IsFMUser AndAlso fmLibrary.IsFMApiAvailable Then
                Return fmLibrary.GetFmCaveText(opusInstance.ActiveCustomer.drActor)
            End If
            Return Nothing
        Else
            Dim libraryHelper As Object = New Helper.SfmEpicrisisHelper()

            If (Not libraryHelper.IsSfmAvailable()) Then
                Return Nothing
            End If

            Return libraryHelper.GetCaveText()
        End If
    End Function

    ''' <summary>
    ''' Mirrors GetFmCaveText with the same FM/SFM gating but returns the prescription text, so
    ''' changes to the gating belong in both functions.
    ''' </summary>
    Private Function GetFmPrescriptionText() As String
        If BusinessLogic.Const.General.UseFM Then
            Dim opusInstance As OpusGlobal = OpusGlobal.Instance()
            Dim fmLibrary As Helper.EPrescriptionNorwayEpicrisisHelper = New Helper.EPrescriptionNorwayEpicrisisHelper(opusInstance.ActiveUser.UserID)
            If opusInstance.ActiveUser.IsFMUser AndAlso fmLibrary.IsFMApiAvailable Then
                Return fmLibrary.GetFmPrescriptionText(opusInstance.ActiveCustomer.drActor)
            End If
            Return Nothing
        Else
            Dim libraryHelper As Object = New Helper.SfmEpicrisisHelper()

            If (Not libraryHelper.IsSfmAvailable()) Then
                Return Nothing
            End If

            Return libraryHelper.GetPrescriptionText()
        End If
    End Function


    ''' <summary>
    ''' bTemp True selects the company layout. iJaNei follows bTemp and iJaNei_ is its negation, so
    ''' most patient-related buttons are visible only in the patient layout.
    ''' </summary>
    Private Sub HideFieldsForCompany(ByRef bTemp As Boolean)
        Dim iJaNei As Boolean = bTemp
        Dim iJaNei_ As Boolean = Not bTemp
        If bTemp Then
            'Denne setter bredden på feltene og/eller om det er synlig.
            If bUseJusterHori Then
                Me.DV.Columns(JOURNAL1.SSCol.PaymentDivision).Width = 0
                Me.DV.Columns(JOURNAL1.SSCol.PaymentDivision).Visible = False
                Me.DV.Columns(JOURNAL1.SSCol.InsuranceRequest).Width = 0
                Me.DV.Columns(JOURNAL1.SSCol.InsuranceRequest).Visible = False
                Me.DV.Columns(JOURNAL1.SSCol.InsuranceClaim).Width = 0
                Me.DV.Columns(JOURNAL1.SSCol.InsuranceClaim).Visible = False
                Me.DV.Columns(JOURNAL1.SSCol.Insurance1).Width = 0
                Me.DV.Columns(JOURNAL1.SSCol.Insurance1).Visible = False
                Me.DV.Columns(JOURNAL1.SSCol.Insurance2).Width = 0
                Me.DV.Columns(JOURNAL1.SSCol.Insurance2).Visible = False
                Me.DV.Columns(JOURNAL1.SSCol.PatPayAmount).Width = 0
                Me.DV.Columns(JOURNAL1.SSCol.PatPayAmount).Visible = False
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            End If
            ' Resizes the split container to fill the client area below its top edge and above
            ' _pic_2.
            Me.SplitContainer1.Height = Me.ClientRectangle.Height - Me.SplitContainer1.Top - _pic_2.Height
            Me.cmdStart(3).Visible = iJaNei

            ' For ContactType -32000, languages 0 and 4 hide the patient share labels, while other
            ' languages keep them and only change the caption to resource 4081.
            If (objPas.ContactType = -32000) Then
                If (OpusLang = 0) Or (OpusLang = 4) Then
                    Me.lblPatAvg.Visible = iJaNei_
                    Me.lblPatAvgSum.Visible = iJaNei_
                Else
                    Me.lblPatAvg.Text = LoadResString(4081)
                End If
            Else
                Me.lblPatAvg.Visible = iJaNei_
                Me.lblPatAvgSum.Visible = iJaNei_
            End If
            'Sett knappene på venstre side
            SettKnapper(6)
        Else
            ' Leaving company mode calls JusterHori to restore the column layout that the company
            ' branch collapsed.
            If bUseJusterHori Then
                JusterHori()
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            End If
            ' Languages 0 and 4 use hard-coded captions, and every other language uses resource
            ' 3978.
            Select Case OpusLang
                Case 0
                    Me.lblPatAvg.Text = "Pasient"
                Case 4
                    Me.lblPatAvg.Text = "Sjúkl."
                Case Else
                    Me.lblPatAvg.Text = LoadResString(3978) 'Pasient
            End Select
            Me.lblPatAvg.Visible = True
            Me.lblPatAvgSum.Visible = True
            'Sett knappene på venstre side
            If iVenstreKnapp = 0 Or iVenstreKnapp = 6 Then
                SettKnapper(5)
            Else
                SettKnapper(iVenstreKnapp)
            End If
        End If
        Me.cmdStart(0).Visible = iJaNei_ 'Nytt :-)
        Me.cmdStart(1).Visible = iJaNei_ 'Ny post
        ' The imaging start picture needs the patient layout and one imaging integration: Dimaxis,
        ' VisiQuick, or a first X-ray link whose name equals entry 10 of XRayLinkName.
        Me.PicDxStart.Visible = iJaNei_ And (bDimaxisImaging OrElse bVisiQuickImaging OrElse modDigitalNorrador.GlbXRayLink(0).Name = modDigitalNorrador.XRayLinkName(10)) 'Dimaxis imaging?
        ' With VisiQuick imaging, buttons 71 to 75 are hidden in both layouts.
        If bVisiQuickImaging Then
            Me.cmdStart(71).Visible = False
            Me.cmdStart(72).Visible = False
            Me.cmdStart(73).Visible = False
            Me.cmdStart(74).Visible = False
            Me.cmdStart(75).Visible = False
        End If
        ' When both the worker and the patient have KjOrt set, the flash button is disabled
        ' whatever the layout.
        If objWkr.KjOrt And objPas.KjOrt Then
            flashButton.Enabled = False
        Else
            flashButton.Enabled = iJaNei_
        End If

        Me.StatusButton.Visible = iJaNei_
        If OpusGlobal.Instance().App.MinorType = OPUS.Main.MinorApplicationType.Student_Dental Then Me.StudentButton.Visible = iJaNei_
        Me.DentalSurgeonButton.Visible = iJaNei_

        ' rydd opp i synligheten til knappene i midterste button bar
        Dim bPsychologistMode As Boolean = objWkr.Psychologist
        ' Findings and Therapy also require specialist mode. And evaluates both operands here,
        ' which is harmless for plain Booleans.
        Me.FindingsButton.Visible = iJaNei_ And spesialistModus
        Me.DiagnosisButton.Visible = iJaNei_
        Me.TherapyButton.Visible = iJaNei_ And spesialistModus
        Me.PlannedButton.Visible = iJaNei_
        Me.CompletedButton.Visible = iJaNei_
        ' Psychologist buttons appear only for a psychologist worker, and then follow the layout
        ' like the other buttons.
        Me.btnPsychologistDiagnose.Visible = If(bPsychologistMode, iJaNei_, False)
        Me.btnPsychologistPlanned.Visible = If(bPsychologistMode, iJaNei_, False)
        Me.btnPsychologistCompleted.Visible = If(bPsychologistMode, iJaNei_, False)
        Me.AdminButton.Visible = iJaNei_
        Me.mtFilterButton.Visible = iJaNei_
        ' Permissions decide Enabled only when the psychologist buttons are shown; when they are
        ' hidden, their Enabled state is left unchanged.
        If bPsychologistMode AndAlso iJaNei_ Then
            btnPsychologistDiagnose.Enabled = PermissionProvider.HasAccess(OpusGlobal.Instance().Permission, OPUS.Main.Entity.Patient_Psychology_Diagnosis, OPUS.Main.Permission.Execute)
            btnPsychologistPlanned.Enabled = PermissionProvider.HasAccess(OpusGlobal.Instance().Permission, OPUS.Main.Entity.Patient_Psychology_Planned_Treatment, OPUS.Main.Permission.Execute)
            btnPsychologistCompleted.Enabled = PermissionProvider.HasAccess(OpusGlobal.Instance().Permission, OPUS.Main.Entity.Patient_Psychology_Completed_Treatment, OPUS.Main.Permission.Execute)
        End If
        ' Entering company mode unchecks every filter toggle, turns dental surgeon mode off and
        ' resets Status1's colour and tag, so no patient filter carries into the company view.
        If Not iJaNei_ Then
            Me.StatusButton.Checked = False
            If OpusGlobal.Instance().App.MinorType = OPUS.Main.MinorApplicationType.Student_Dental Then Me.StudentButton.Checked = False
            ActivateDentalSurgeonMode(False)
            Me.FindingsButton.Checked = False
            Me.DiagnosisButton.Checked = False
            Me.TherapyButton.Checked = False
            Me.PlannedButton.Checked = False
            Me.CompletedButton.Checked = False
            Me.btnPsychologistDiagnose.Checked = False
            Me.btnPsychologistPlanned.Checked = False
            Me.btnPsychologistCompleted.Checked = False
            Me.AdminButton.Checked = False
            Me.mtFilterButton.Checked = False
            Status1.MtBackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
            Status1.MtTag = ""
        End If
        ' Filters are reset in both layouts before ShowFilters decides whether the filter frame
        ' stays visible.
        ResetFilters() 'nullstiller filterene
        ShowFilters(True) 'sjekker om filter frame skal være synlig eller ikke
        'Viser navn på hvilken gruppe som er i visning
        Me.gruppeVisning = ""
        Me.cmdStart(6).Visible = iJaNei_ ' Filter
        ' The SMS button needs both the patient layout and GlbCtakt.
        If iJaNei_ And GlbCtakt Then 'SMS-knapp
            Me.cmdStart(8).Visible = True 'SMS-knapp
        Else
            Me.cmdStart(8).Visible = False 'SMS-knapp
        End If
        ' When shown, the LANVIVIO button is placed 46 pixels to the right of cmdPerio's left
        ' edge.
        If iJaNei_ And GlbLanvivio Then 'Patienttjener
            Me.cmdLANVIVIO.Visible = True
            Me.cmdLANVIVIO.Left = Me.cmdPerio.Left + 46
        Else
            Me.cmdLANVIVIO.Visible = False
        End If
        Me.divFilterButton.Enabled = iJaNei_ ' Avdeling
        Me.cmdStart(9).Visible = iJaNei_ 'Utvid/reduser skjema
        ' This method only ever hides button 10; leaving company mode does not show it again.
        If Not iJaNei_ Then 'hide send to norrador button
            Me.cmdStart(10).Visible = False
        End If
        ' The column buttons are enabled or disabled only when horizontal adjustment is in use.
        If bUseJusterHori Then colsButton.Enabled = iJaNei_
        If bUseJusterHori Then cols2Button.Enabled = iJaNei_
    End Sub

    ''' <summary>
    ''' Reads the patient's prescriptions in use, but only for an FM user while the FM API is
    ''' available. It returns the list only on CodeOk, and Nothing in every other case.
    ''' </summary>
    Private Function GetEPrescriptionsInUse() As List(Of Prescription)
        Dim ePrescriptionController As New BusinessLogic.Controllers.EprescriptionController(New Rallavik.ERecept.Adapters.ProxyForskrivningsModulAdapter())
        Dim response As ReadProductsInUseResponse

        Try
            ' The request uses the user's encrypted external password, the patient's actor row,
            ' the user name and the HerId of the FM organisation.
            If OpusGlobal.Instance().ActiveUser.IsFMUser AndAlso ePrescriptionController.IsFMApiAvailable() Then
                Dim extUserPassword As String = New BusinessLogic.Controllers.ExternalUserController().GetEncryptedPassword(OpusGlobal.Instance().ActiveUser.UserID)
                Dim patientDR As DataRow = OpusGlobal.Instance.ActiveCustomer.drActor
                Dim extUser As String = OpusGlobal.Instance().ActiveUser.UserName
                Dim fmOrg As FMOrganization = New Helper.EPrescriptionNorwayFMHelper().GetFMOrganization()
                response = ePrescriptionController.ReadPrescriptionsInUse(patientDR, extUser, extUserPassword, fmOrg.HerId)
                Select Case response.ReturnCode
                    Case EprescriptionErrorCode.CodeOk
                        Return response.Prescriptions
                    ' A missing FM library is silent, while every other error code is shown to the
                    ' user. In both cases the function then returns Nothing.
                    Case EprescriptionErrorCode.FMLibNotFound
                        'do nothing
                    Case Else
                        UserMessage.ShowError(BusinessLogic.Helpers.EprescriptionEnumToString.EprescriptionErrorCodeToString(response.ReturnCode, extUser))
                End Select
                ' Because exceptions are swallowed as well, callers cannot tell a failure apart
                ' from a patient with no prescriptions.
                Return Nothing
            End If
        Catch ex As Exception
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Opens the dialogue view for the current journal record by posting OpenDialogueEventArgs,
    ''' with the mode chosen from the dialogue's status.
    ''' </summary>
    Private Sub ShowElectronicDialogue()
        Dim recordId As Integer

        recordId = CType(objJr.rs.Fields("ID").Value, Integer)

        Dim dialogueCtrl As New BusinessLogic.Controllers.DialogueController()
        Dim msg As Dialogue = dialogueCtrl.GetDialogueByRecordId(recordId)

        Dim openDialogueArgs As New BusinessLogic.EventArg.OpenView.OpenDialogueEventArgs()
        ' A response sent in a batch opens the sent-in messages view; every other status opens the
        ' normal messages view.
        If msg.DialogueStatus = BusinessLogic.Enums.DialogueStatusEnum.ResponseIsSentInBolk Then
            openDialogueArgs.Mode = BusinessLogic.Enums.DialogueFormModesEnum.SentInMessagesView
        Else
            openDialogueArgs.Mode = BusinessLogic.Enums.DialogueFormModesEnum.MessagesView
        End If
        openDialogueArgs.RefToParentGUID = msg.MessageGUID
        openDialogueArgs.Type = msg.MessageType

        ' Only Norway adds the FM data. Under UseFM the prescription check can end the method
        ' before anything is posted, and the Remittance message type is used for this check.
        If OpusGlobal.Instance().App.Country = OPUS.Main.OpusCountry.Norway Then
            If BusinessLogic.Const.General.UseFM Then
                Dim prescriptions = GetEPrescriptions()

                If Not CanContinueWithRemittanceOrRemittanceResponse(prescriptions, EPrescriptionDraftTypeMessage.Remittance) Then
                    Exit Sub
                End If
            End If

            ' The cave and prescription texts are set for Norway under both FM and SFM; each may
            ' be Nothing when its source is unavailable.
            openDialogueArgs.FmCaveText = GetFmCaveText()
            openDialogueArgs.FmPrescriptionText = GetFmPrescriptionText()
            openDialogueArgs.OpenedFromJournal = True

        End If

        MessageBroker.Instance.PostMessage(Me, openDialogueArgs, MessageQueues.Default)
    End Sub

    ''' <summary>
    ''' Turns an empty list into Nothing, so callers get Nothing both when the patient has no
    ''' prescriptions and when the read failed.
    ''' </summary>
    Private Function GetEPrescriptions() As List(Of Prescription)
        Dim allEprescriptions As List(Of Prescription) = GetEPrescriptionsInUse()

        If allEprescriptions IsNot Nothing AndAlso allEprescriptions.Count > 0 Then
            Return allEprescriptions
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Requests a new remittance in CreateNewFromAuto mode, but only after the library, enterprise
    ''' or TBA, and identity checks below pass.
    ''' </summary>
    Private Sub ShowRemittanceHalsonet()
        Dim obj As New OpenRemittanceEventArgs
        obj.Mode = BusinessLogic.Enums.RemittanceFormModesEnum.CreateNewFromAuto
        Dim opusInstance = OpusGlobal.Instance
        Dim customer = opusInstance.ActiveCustomer
        ' Under UseFM, the prescription check can stop the method and only the cave text is
        ' attached. Under SFM, a failed CheckLib stops it silently, while a library that is
        ' present but unavailable continues without texts.
        If BusinessLogic.Const.General.UseFM Then
            Dim prescriptions = GetEPrescriptions()

            If Not CanContinueWithRemittanceOrRemittanceResponse(prescriptions, EPrescriptionDraftTypeMessage.Remittance) Then Exit Sub

            obj.FmCaveText = GetFmCaveText()
        Else
            Dim libraryHelper As Object = New Helper.SfmEpicrisisHelper()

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
        ' The TBA service is looked up only when the business has an extranet e-mail address;
        ' otherwise hasActiveTbaService stays False.
        If (Not String.IsNullOrWhiteSpace(opusInstance.ActiveBusiness.EmailExtranet)) Then
            hasActiveTbaService = New DataAccess.Main.TbaFetcher().HasActiveTbaServiceWithHerId(opusInstance.ActiveBusiness.ActorID)
        End If
        If (opusInstance.ActiveEnterprise.Active OrElse hasActiveTbaService) Then
            Dim SSN_Validity As Short = General.Functions.ValidateNorwegianSSN(customer.DisplayedPersonalNo)
            Dim validSSN As Boolean = False

            ' Validation codes 0 to 2 are accepted, as is ValidYoung_DNumber. For example, -1 is
            ' rejected, and 3 is rejected unless it equals ValidYoung_DNumber.
            If (SSN_Validity < 0 OrElse SSN_Validity > 2) AndAlso SSN_Validity <> ENUM_SSN_VALIDATION.ValidYoung_DNumber Then
                validSSN = False
            Else
                validSSN = True
            End If

            If validSSN = False Then
                ' A patient flagged with a test number passes even when the number fails
                ' validation.
                If Convert.ToBoolean(customer.drActor("HasTestNumber")) Then
                    validSSN = True
                End If
            End If

            ' The remittance opens only when the personal number is not empty, a birth date is
            ' present and the number was accepted. And evaluates all three conditions.
            If Not (String.IsNullOrEmpty(customer.PersonalNo)) And Not IsNothing(customer.BirthDate) And validSSN Then
                MessageBroker.Instance().PostMessage(Me, obj, MessageQueues.Default)
            Else
                UserMessage.ShowWarning(LoadResString("frmJournalWarningMessageOpenRemittance"))
            End If
        Else
            ' Without an active enterprise or TBA service, a separate warning is shown and no
            ' identity check runs.
            UserMessage.ShowWarning(LoadResString("frmJournalWarningMessageOpenRemittanceEnterprise"))
        End If
    End Sub

    ''' <summary>
    ''' Opens a remittance response under the same FM/SFM gating as ShowRemittanceHalsonet, but
    ''' checks against the RemittanceResponse message type, and an unavailable SFM library always
    ''' stops the method.
    ''' </summary>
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

        ' With no recordId, the last received response for the active customer is used; the tuple
        ' supplies the record ID and the clinic.
        If recordId = -1 Then
            Dim getlastremittanceresponseid = BusinessLogic.Facade.RemittanceResponse.GetIdOfLastRemittanceReceived(OpusGlobal.Instance().ActiveCustomer.ActorID)
            recordId = getlastremittanceresponseid.Item1
            clinicId = getlastremittanceresponseid.Item2
        End If

        ' The record must be positive and belong to the active clinic. A caller that passes
        ' recordId 55 but leaves clinicId at -1 gets the information message unless BLID is -1.
        If recordId > 0 And clinicId = OpusGlobal.Instance().ActiveBusiness.BLID Then
            obj.Record_ID = recordId
            MessageBroker.Instance().PostMessage(Me, obj, MessageQueues.Default)
        Else
            UserMessage.ShowInformation(ProjectResources.frmJournal_Info_NoRemittane)
        End If
    End Sub

    ''' <summary>
    ''' Sjekk om brukeren har flere ubesvarte henvisninger hvor svar skal sendes
    ''' </summary>
    Private Function IsMultipleUnrepliedRemittances() As Boolean
        ' Returns True only for two or more unreplied remittances; zero or one gives False.
        Dim result As Boolean = False
        Dim unrepliedRemittances As List(Of Integer) = BusinessLogic.Facade.RemittanceResponse.GtalsaNixIdsOfUnrepliedRemittances(OpusGlobal.Instance.ActiveCustomer.ActorID)

        If unrepliedRemittances.Count > 1 Then
            result = True
        End If
        Return result
    End Function

    ''' <summary>
    ''' Cancels the remittance or remittance response in the current journal row, chosen by the Kode
    ''' field; other subtypes do nothing.
    ''' </summary>
    Private Sub CancelRemittance()
        Dim recordId As Integer
        Dim subType As Integer

        recordId = CType(objJr.rs.Fields("ID").Value, Integer)
        subType = CType(objJr.rs.Fields("Kode").Value, Integer)

        If subType = BusinessLogic.Enums.JournalSubtypeEnum.RemittanceRefferal Then
            Dim currentRemittance As Remittance = BusinessLogic.Facade.Remittance.GetRemittanceByRecordID(recordId)

            ' For patient-to-dentist routing, any incoming message in the conversation that is
            ' neither cancelled nor deleted by the patient blocks cancellation and shows an
            ' information message.
            If currentRemittance.MessageRoutingType = BusinessLogic.MessageRoutingTypeEnum.Patient_Dentist Then
                Dim remittances As IEnumerable(Of Remittance)
                Dim ctrl = New BusinessLogic.Controllers.RemittanceController()

                remittances = ctrl.GetRemittancesByConversationId(currentRemittance.RefToConversationGUID.Value)

                For Each itm As Remittance In remittances
                    If itm.MessageDirection = BusinessLogic.MessageDirectionEnum.Incoming AndAlso itm.RemittanceStatus <> BusinessLogic.RemittanceStatusEnum.CANCELLED AndAlso itm.RemittanceStatus <> BusinessLogic.RemittanceStatusEnum.DeletedByPatient Then
                        UserMessage.ShowInformation(Me, ProjectResources.CancelReadRemittanceMessage)
                        Return
                    End If
                Next
            End If

            ' The cancel request carries only the remittance GUID and the FromDB service type, and
            ' it is posted without naming a queue.
            Dim e As New OpenRemittanceEventArgs
            e.Mode = BusinessLogic.Enums.RemittanceFormModesEnum.Cancel
            e.ServType = BusinessLogic.Enums.RemittanceServiceTypeEnum.FromDB
            e.RemittanceGuid = currentRemittance.MessageGUID
            MessageBroker.Instance().PostMessage(Me, e)
            Return
        End If

        If subType = BusinessLogic.Enums.JournalSubtypeEnum.RemittaceResponse Then
            Dim currentRemittanceResponse As RemittanceResponse = BusinessLogic.Facade.RemittanceResponse.GetRemittanceResponseByRecordID(recordId)
            ' The response cancel request is built before the conversation check but is posted, to
            ' the default queue, only if no incoming live response is found.
            Dim e As New OpenRemittanceResponseEventArgs
            e.Mode = BusinessLogic.Enums.RemittanceResponseFormModesEnum.Cancel
            e.RemittanceResponse = currentRemittanceResponse

            If currentRemittanceResponse.MessageRoutingType = BusinessLogic.MessageRoutingTypeEnum.Patient_Dentist Then
                Dim ctrl = New BusinessLogic.Controllers.RemittanceResponseController(False)
                Dim respons As IEnumerable(Of RemittanceResponse) = ctrl.GetRemittanceResponsesByConversationId(currentRemittanceResponse.RefToConversationGUID.Value)
                For Each rr As RemittanceResponse In respons
                    If rr.MessageDirection = BusinessLogic.MessageDirectionEnum.Incoming AndAlso rr.Status <> BusinessLogic.Enums.RemittanceResponseStatusEnum.CANCELLED AndAlso rr.Status <> BusinessLogic.Enums.RemittanceResponseStatusEnum.DeletedByPatient Then
                        UserMessage.ShowInformation(Me, ProjectResources.CancelReadRemittanceMessage)
                        Return
                    End If
                Next
            End If
            MessageBroker.Instance.PostMessage(Me, e, MessageQueues.Default)
        End If
    End Sub
End Class
