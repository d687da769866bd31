' The classic screens Service opens: InngGiro2, Reseptutskrift, frmTimepriser, CfgSkolekrets, frmCfgBehJr, frm_rptTekster,
' frmVelgKrets, frmSelect, Avtrykk, frm_BehGrupper, frmPasientStat, frmTannlegevakt, frm_RptJourLabel, frm_JournalStat,
' frmArbStasjon, frmAnnouncement, frmFritekstjournal, frmDefTrygd, frmSnomedToothHealthStatus, and
' CheckToothHelathInfoByPatientID over THStatBas.SjekkPasient.
Imports Microsoft.VisualBasic.Compatibility

Partial Class Service
    ''' <summary>
    ''' Builds the classic screens behind IClassicService and starts a few workflows: invoicing,
    ''' card and cash payment, perio, request, X-ray messages and the tooth-health check. Most Get
    ''' methods build a form inside Try and return it unshown; on an exception they report it
    ''' through VisErr and return Nothing, so every caller has to allow for Nothing. Screens tied to
    ''' a patient first call CheckIfActorIsSelected for a customer and return Nothing, or exit, when
    ''' it fails. The methods that use On Error add a line "OPUS" to the error description and raise
    ''' it again with the same number and source. The payment entry points put the caller's terminal
    ''' into the shared objPayTerminal before anything else reads it.
    ''' </summary>
    Function GetPrescriptionForm() As Form Implements BusinessLogic.Interfaces.IClassicService.GetPrescriptionForm
        Try
            If CheckIfActorIsSelected(Data.Main.ActorType.cust) Then
                Return New Reseptutskrift
            Else
                Return Nothing
            End If
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The terminal is stored in the shared objPayTerminal before the form is built, so it is in
    ''' place before the form exists. The Elderix values are handed over unchanged.
    ''' </summary>
    Function GetPaymentForm(ByRef oPT As BusinessLogic.Entities.PayTerminal, _
                     ByVal elderixFunction As String, _
                     ByVal v8Ids As Generic.List(Of Integer), _
                     ByVal elderixParameter As String) As Form Implements BusinessLogic.Interfaces.IClassicService.GetPaymentForm
        Try
            objPayTerminal = oPT
            ' The With initializer sets the Elderix properties after the InngGiro2 constructor has
            ' finished, so the constructor itself never sees these values, only code that runs
            ' later does.
            Return New InngGiro2 With {.ElderixFunction = elderixFunction, .ElderixIds = v8Ids, .ElderixParameter = elderixParameter}
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function


    Function GetCfgTimepriser() As Form Implements BusinessLogic.Interfaces.IClassicService.GetCfgTimepriser
        Try
            Return New frmTimepriser
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    Function GetCfgSkoleKretsForm() As Form Implements BusinessLogic.Interfaces.IClassicService.GetCfgSkoleKretsForm
        Try
            Return New CfgSkolekrets
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    Function GetCfgBehJrForm() As Form Implements BusinessLogic.Interfaces.IClassicService.GetCfgBehJrForm
        Try
            Return New frmCfgBehJr
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    Function GetReportTextsForm(Optional ByVal businessRID As Integer = 0) As Form Implements BusinessLogic.Interfaces.IClassicService.GetReportTextsForm
        ' The check sits outside the Try, so a negative Id raises ArgumentOutOfRangeException to
        ' the caller instead of going to VisErr; 0, the default, is accepted and passed on.
        If businessRID < 0 Then
            Throw New ArgumentOutOfRangeException("The license Id must be 0 or greater")
        End If
        Try
            Return New frm_rptTekster(businessRID)
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    Function OpenSchoolForm() As String Implements BusinessLogic.Interfaces.IClassicService.OpenSchoolForm
        ' Any error jumps to ErrorHandler, which appends a new line and "OPUS" to the description
        ' and raises it again, so the caller gets the original number and source with that suffix.
        On Error GoTo ErrorHandler
        Dim frmVelgKrets As New frmVelgKrets
        ' ShowDialog is modal, so strArray is read only after the dialog has closed.
        frmVelgKrets.ShowDialog()
        ' Return leaves before the ErrorHandler label, so the handler runs only when an error
        ' happened.
        Return frmVelgKrets.strArray
ErrorHandler:
        Err.Description &= vbCrLf & "OPUS"
        Call Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

    Function OpenMunicipalityForm() As Integer Implements BusinessLogic.Interfaces.IClassicService.OpenMunicipalityForm
        On Error GoTo ErrorHandler
        Dim frmSelect As New frmSelect
        ' The caption is set before the dialog opens; SelectedID is read once the modal dialog has
        ' returned.
        frmSelect.Text = "Hent kommune"
        frmSelect.ShowDialog()
        Return frmSelect.SelectedID
ErrorHandler:
        Err.Description &= vbCrLf & "OPUS"
        Call Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

    Function GetAvtrykkForm() As Form Implements BusinessLogic.Interfaces.IClassicService.GetAvtrykkForm
        Try
            Return New Avtrykk
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    Function GetTreatmentGroupsForm() As Form Implements BusinessLogic.Interfaces.IClassicService.GetTreatmentGroupsForm

        Try
            Return New frm_BehGrupper
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try

    End Function

    Function GetPatientStatisticsForm(ByVal isStartedFromElderix As Boolean) As Form Implements BusinessLogic.Interfaces.IClassicService.GetPatientStatisticsForm
        Try
            ' The same frmPasientStat serves two menus: Tag "1" here and "2" in
            ' GetPatientLoyaltyForm, both set after construction by the initializer.
            Return New frmPasientStat With {.Tag = "1", .IsStartedFromElderix = isStartedFromElderix}
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    Function GetPatientLoyaltyForm(ByVal isStartedFromElderix As Boolean) As Form Implements BusinessLogic.Interfaces.IClassicService.GetPatientLoyaltyForm
        Try
            ' Tag "2" is the only difference from GetPatientStatisticsForm, apart from the Elderix
            ' flag it shares.
            Return New frmPasientStat With {.Tag = "2", .IsStartedFromElderix = isStartedFromElderix}
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try

    End Function

    Function GetTannlegeVaktenForm() As Form Implements BusinessLogic.Interfaces.IClassicService.GetTannlegeVaktenForm
        Try
            Return New frmTannlegevakt
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    Function GetVelgDiagnoseForm() As Form Implements BusinessLogic.Interfaces.IClassicService.GetVelgDiagnoseForm
        Try
            Return New frm_VelgDiagnose
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    Function GetFiDoctorCertificateForm() As Form Implements BusinessLogic.Interfaces.IClassicService.GetFiDoctorCertificateForm
        Try
            Return New frmRptFDoctorCert2
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    Function GetPatientSurveyForm() As Form Implements BusinessLogic.Interfaces.IClassicService.GetPatientSurveyForm
        Try
            Return New RPTRegn
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    Function GetOpenCfgJrWksForm() As Form Implements BusinessLogic.Interfaces.IClassicService.GetOpenCfgJrWksForm
        Try

            Return New frmOpJour

        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function
    Function GetPrintoutLabelsForm() As Form Implements BusinessLogic.Interfaces.IClassicService.GetPrintoutLabelsForm
        Try
            Return New frm_RptJourLabel
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    Function GetDentalRecordStatForm(Optional ByVal isStartedFromElderix As Boolean = False) As Form Implements BusinessLogic.Interfaces.IClassicService.GetDentalRecordStatForm
        ' No Try here, so an exception from building frm_JournalStat reaches the caller instead of
        ' VisErr.
        Return New frm_JournalStat With {.IsStartedFromElderix = isStartedFromElderix}
    End Function

    Function GetCfgGeneralForm() As Form Implements BusinessLogic.Interfaces.IClassicService.GetCfgGeneralForm
        Try
            Return New frmArbStasjon
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function
    Function OpenAnnouncement(ByVal startMode As Integer) As Windows.Forms.Form Implements OPUS.BusinessLogic.Interfaces.IClassicService.OpenAnnouncement
        On Error GoTo ErrorHandler
        Dim frmAnnouncement As New frmAnnouncement
        ' startMode is set after construction and before the caller shows the form, which is
        ' returned unshown.
        frmAnnouncement.startMode = startMode
        Return frmAnnouncement
ErrorHandler:
        Err.Description &= vbCrLf & "OPUS"
        Call Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function
    Sub ChangePatientImagingSoftware(ByVal handle As Integer, ByVal v8Hybrid As Boolean, ByVal idx As Integer) Implements BusinessLogic.Interfaces.IClassicService.ChangePatientImagingSoftware
        ' Only the first configured link (index 0) decides mode and name; nothing happens unless
        ' the mode's first letter, upper-cased, is "B": "b..." passes, and an empty mode gives
        ' Left = "" and skips the whole block.
        Dim xRayMode As String = GlbXRayLink(0).Mode
        If UCase(Left(xRayMode, 1)) = "B" Then
            Dim Name As String = GlbXRayLink(0).Name

            ' The name is compared with XRayLinkName entries by index; the first matching Case
            ' runs, and a name matching none sends nothing.
            Select Case Name

                Case XRayLinkName(11)
                    XRayVision.StartXVa3("Bar")

                Case XRayLinkName(9)
                    DentalVision.SendMessage("Background")

                Case XRayLinkName(10)
                    Dimaxis.SendMessage(handle, xRayMode)

                Case XRayLinkName(16)
                    StartCustomLink(handle, xRayMode)
                Case XRayLinkName(17)
                    StartImageBank(handle, xRayMode)

                Case XRayLinkName(3)
                    CDR.SendMessage(handle, v8Hybrid, xRayMode)

                Case XRayLinkName(14)
                    VisiQuick.VQMessage(handle, xRayMode, True)

                Case XRayLinkName(8)
                    ' This branch alone reads from the link at idx, for ManualStart, while the
                    ' name and mode still come from link 0.
                    Dim ManualStart As Boolean = GlbXRayLink(idx).ManualStart
                    clsDentalEye2.SendMessage(handle, ManualStart, xRayMode)

            End Select
        End If
    End Sub

    Function GetCustomerFreeTextRecord(ByVal v8Hybrid As Boolean) As Form Implements BusinessLogic.Interfaces.IClassicService.GetCustomerFreeTextRecord
        Try
            If CheckIfActorIsSelected(Data.Main.ActorType.cust) Then
                ' V8Hybrid is set by the initializer after the constructor, and only when a
                ' customer is selected.
                Return New frmFritekstjournal With {.V8Hybrid = v8Hybrid}
            Else
                Return Nothing
            End If
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function
    Function GetCfgTrRefForm() As Form Implements BusinessLogic.Interfaces.IClassicService.GetCfgTrRefForm
        Try
            Return New frmDefTrygd
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    Sub CheckToothHelathInfoByPatientID(ByVal PID As Integer, ByVal Dato1 As Date, ByVal Dato2 As Date, ByVal FDato As Object, ByRef ParST As Integer, ByRef ParDT As Integer, ByRef ParMT As Integer, ByRef ParFT As Integer, ByRef ParAPROX As Integer, ByRef ParAPROXD1D2 As Integer, ByRef ParDECFL As Integer, ByRef ParDECT As Integer, Optional ByRef ParD0 As Integer = 0, Optional ByRef ParD1 As Integer = 0, Optional ByRef ParD2 As Integer = 0, Optional ByRef ParD3 As Integer = 0, Optional ByRef ParD4 As Integer = 0, Optional ByRef ParD5 As Integer = 0, Optional ByRef ParD6 As Integer = 0, Optional ByRef ParIMPLANTATER As Integer = 0, Optional ByRef ParSS As Integer = 0, Optional ByRef ParDS As Integer = 0, Optional ByRef ParMS As Integer = 0, Optional ByRef ParFS As Integer = 0, Optional ByRef ParD_APROX As Integer = 0, Optional ByRef ParF_APROX As Integer = 0, Optional ByRef GrenseMT As Short = 0, Optional ByRef ParFissur67T As Integer = 0, Optional ByRef ParErosjonPermT As Integer = 0) Implements BusinessLogic.Interfaces.IClassicService.CheckToothHelathInfoByPatientID

        ' S, rapp and the two fissure counters only satisfy SjekkPasient's parameter list; they
        ' are dropped afterwards, and the caller gets results only through the ByRef Par
        ' arguments.
        Dim S As String = ""
        Dim rapp As Boolean = False
        Dim fissureTeeth As Integer = 0, fissureSurfaces As Integer = 0

        ' Every Par and optional argument is passed on by reference, so whatever SjekkPasient
        ' writes into them reaches the caller unchanged.
        SjekkPasient(PID, Dato1, Dato2, FDato, ParST, ParDT, ParMT, ParFT, ParAPROX, ParAPROXD1D2, ParDECFL, ParDECT, ParD0, ParD1, ParD2, ParD3, ParD4, ParD5, ParD6, ParIMPLANTATER, ParSS, ParDS, ParMS, ParFS, ParD_APROX, ParF_APROX, GrenseMT, ParFissur67T, ParErosjonPermT, S, Nothing, rapp, fissureTeeth, fissureSurfaces)

    End Sub

    Public Function GetFrmSnomedToothHealthStatus() As Form Implements BusinessLogic.Interfaces.IClassicService.GetFrmSnomedToothHealthStatus
        Try
            Return New frmSnomedToothHealthStatus
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    ' The payment survey frmPaymentView and the payment survey 2 frmOmsetn2.
    Public Function GetPaymentSurveyForm(ByVal isStartedFromElderix As Boolean) As Form Implements BusinessLogic.Interfaces.IClassicService.GetPaymentSurveyForm
        Try
            Return New frmPaymentView With {.IsStartedFromElderix = isStartedFromElderix}
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    Public Function GetTurnOverSurveyForm2() As Form Implements BusinessLogic.Interfaces.IClassicService.GetTurnOverSurveyForm2
        Try
            Return New frmOmsetn2
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function
    ' OpenInvoice, OpenCard and OpenCash (StartFakturering/StartBetaling, with frmFaktKont).
    Sub OpenInvoice(ByVal plannedTreatment As Boolean) Implements BusinessLogic.Interfaces.IClassicService.OpenInvoice

        On Error GoTo ErrorHandler

        ' With no customer selected it returns quietly, without raising an error.
        If Not CheckIfActorIsSelected(Data.Main.ActorType.cust) Then Exit Sub

        ' The order decides the mode: a planned treatment wins even for contact type -32000, so
        ' plannedTreatment True with type -32000 gives "Fakt2"; otherwise -32000 gives "SamlRak",
        ' and any other type gives "Fakt1" only when OralHealthMsg returns True.
        If plannedTreatment Then
            'Plannlagd behandling
            StartFakturering("Fakt2")

        ElseIf (objPas.ContactType = -32000) Then
            '90-konto
            StartFakturering("SamlRak")

        Else
            'Fakturering
            If OralHealthMsg() Then
                StartFakturering("Fakt1")
            End If

        End If
        ' Exit Sub keeps the normal path from falling into ErrorHandler below.
        Exit Sub

ErrorHandler:
        Err.Description &= vbCrLf & "OPUS"
        Call Err.Raise(Err.Number, Err.Source, Err.Description)

    End Sub

    Sub OpenCard(ByRef oPT As BusinessLogic.Entities.PayTerminal) Implements BusinessLogic.Interfaces.IClassicService.OpenCard
        On Error GoTo ErrorHandler

        ' The Static flag keeps its value between calls, so a call that arrives while an earlier
        ' one is still inside StartBetaling returns at once; OpenCash has a flag of its own.
        Static running As Boolean
        If running Then Exit Sub

        ' The terminal is stored before the guard and the customer check, so objPayTerminal holds
        ' oPT even when no payment starts.
        objPayTerminal = oPT

        running = True
        If CheckIfActorIsSelected(Data.Main.ActorType.cust) Then
            ' And does not short-circuit, so OralHealthMsg runs even for contact type -32000;
            ' payment starts only when the type differs and OralHealthMsg returns True.
            If Not (objPas.ContactType = -32000) And OralHealthMsg() Then
                ' FakturaOption must be set before StartBetaling, which this path calls with True;
                ' OpenCash calls it without an argument.
                FakturaOption = "Fakt1"
                StartBetaling(True)
            End If
        End If
        running = False
        Exit Sub

ErrorHandler:
        Err.Description &= vbCrLf & "OPUS"
        Call Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub

    Sub OpenCash(ByRef oPT As BusinessLogic.Entities.PayTerminal) Implements BusinessLogic.Interfaces.IClassicService.OpenCash
        On Error GoTo ErrorHandler

        Static running As Boolean

        If running Then Exit Sub

        ' As in OpenCard, the terminal is stored first and the running flag blocks a second entry
        ' until the first call has finished.
        objPayTerminal = oPT
        running = True

        If CheckIfActorIsSelected(Data.Main.ActorType.cust) Then
            ' The same non-short-circuit test as in OpenCard: OralHealthMsg is always evaluated.
            If Not (objPas.ContactType = -32000) And OralHealthMsg() Then
                FakturaOption = "Fakt1"
                ' Unlike OpenCard, no argument is passed, so StartBetaling uses its own default
                ' for that parameter.
                StartBetaling()
            End If
        End If

        running = False
        Exit Sub

ErrorHandler:
        Err.Description &= vbCrLf & "OPUS"
        Call Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub
    Function GetTHDataForm() As Form Implements BusinessLogic.Interfaces.IClassicService.GetTHDataForm


        Try
            Dim formTHD As Form = Nothing
            If CheckIfActorIsSelected(Data.Main.ActorType.cust) Then
                ' The form is built only when PasFDato is later than Date.MinValue, the value of
                ' an unset Date; otherwise the user sees warning text 405 and gets Nothing.
                If objPas.PasFDato > Date.MinValue Then
                    formTHD = New frmTannlanradex
                Else
                    UI.General.UserMessage.ShowWarning(LoadResString(405))
                    formTHD = Nothing
                End If
            Else
                formTHD = Nothing
            End If
            Return formTHD
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    Function GetRptTHDForm() As Form Implements BusinessLogic.Interfaces.IClassicService.GetRptTHDForm
        Try
            Return New frmRptTHD
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    Function GetListEpikrisForm() As Form Implements BusinessLogic.Interfaces.IClassicService.GetListEpikrisForm
        Try
            Return New frmHenvList

        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    Function GetNotepadForm() As Form Implements BusinessLogic.Interfaces.IClassicService.GetNotepadForm
        Try
            If CheckIfActorIsSelected(Data.Main.ActorType.cust) Then
                Return New Notatblokk
            Else
                Return Nothing
            End If
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function
    ' The registry search frmAnnouncementSearch, the invoice list frmUtskriftFakturor, the audit dialogs (clsAudit's
    ' QueryAuditDB/AdminAuditDB over frmQueryAuditDB/frmAdminAuditDB), the X-ray link settings frmDigitalNorrador and the
    ' accounts link frmCfgAccLink.
    Function OpenAnnouncementSearch() As Windows.Forms.Form Implements OPUS.BusinessLogic.Interfaces.IClassicService.OpenAnnouncementSearch
        On Error GoTo ErrorHandler
        ' Return comes before the label, so ErrorHandler runs only when building
        ' frmAnnouncementSearch fails.
        Return New frmAnnouncementSearch
ErrorHandler:
        Err.Description &= vbCrLf & "OPUS"
        Call Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function
    Public Function GetPrintInvoicesList() As System.Windows.Forms.Form Implements BusinessLogic.Interfaces.IClassicService.GetPrintInvoicesList
        Try
            Return New frmUtskriftFakturor
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function
    Sub OpenQueryAdminDB() Implements BusinessLogic.Interfaces.IClassicService.OpenQueryAdminDB
        ' This hands straight over to Audit.QueryAuditDB with no handling here; any error goes to
        ' the caller.
        Audit.QueryAuditDB()
    End Sub
    Sub OpenAuditAdminDB() Implements BusinessLogic.Interfaces.IClassicService.OpenAuditAdminDB
        ' Like OpenQueryAdminDB, it hands straight over to Audit, here to AdminAuditDB.
        Audit.AdminAuditDB()
    End Sub
    Function GetCfgDigitalNorradorForm() As Form Implements BusinessLogic.Interfaces.IClassicService.GetCfgDigitalNorradorForm
        Try
            Return New frmDigitalNorrador
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function
    Function GetCfgAccLinkForm() As Form Implements BusinessLogic.Interfaces.IClassicService.GetCfgAccLinkForm
        Try
            Return New frmCfgAccLink
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function
    Sub OpenPeriodontal(ByVal deleted As Boolean) Implements BusinessLogic.Interfaces.IClassicService.OpenPeriodontal
        On Error GoTo ErrorHandler

        ' With no customer selected it returns quietly and StartPerio is never called.
        If Not CheckIfActorIsSelected(Data.Main.ActorType.cust) Then Exit Sub

        ' The deleted flag goes through as StartPerio's fourth argument, after the fixed values
        ' True, 0 and Nothing.
        StartPerio(True, 0, Nothing, deleted)
        Exit Sub

ErrorHandler:
        Err.Description &= vbCrLf & "OPUS"
        Call Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub

    Sub OpenSERequest(ByVal frmParent As System.Windows.Forms.Form, Optional ByRef dontShowSave As Boolean = False, Optional ByRef lngRequestID As Integer = 0, Optional ByRef strJournalID As String = "") Implements OPUS.BusinessLogic.Interfaces.IClassicService.OpenSERequest
        On Error GoTo ErrorHandler
        ' The three arguments are passed ByRef, so any values StartPerRequest writes into
        ' dontShowSave, lngRequestID and strJournalID reach the caller.
        StartPreRequest(dontShowSave, lngRequestID, strJournalID)
        Exit Sub

ErrorHandler:
        Err.Description &= vbCrLf & "OPUS"
        Call Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub

End Class
