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
Imports OPUS.[Global]
Imports Opus.Global
Imports RALLAVIK.BusinessLogic
Imports RALLAVIK.BusinessLogic.Entities
Imports RALLAVIK.BusinessLogic.Structs
Imports RALLAVIK.Structs
Imports RALLAVIK.UI
Imports RALLAVIK.UI.Components
Imports RALLAVIK.UI.General
Imports Rallavik.AutoReader
Imports Rallavik.BusinessLogic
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
Imports vb = Microsoft.VisualBasic

Partial Public Class Journal

    ' From Journal.10.vb; waits for: 'MerkFlater' is not declared. It may be inaccessible due to its protection level.
    Private Sub TannP_MouseDown(ByRef Index As Short, ByRef Button As Short, ByRef Shift As Short, ByRef x As Single, ByRef y As Single)
        MerkFlater(Index, x, y)
    End Sub

    ' From Journal.10.vb; waits for: 'JusterHori' is not declared. It may be inaccessible due to its protection level.
    Private Sub Mt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Status1.MtClick

        If Status1.MtTag = "" Then
            Status1.MtBackColor = Color.Red
            Status1.MtTag = "1"

            mtFilterButton.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            ' Restores the default back colour, the same value TnLClick uses to clear a tooth. An
            ' empty MtTag means the filter is off and "1" means on, and the toolbar button is kept
            ' in step with it.
            Status1.MtBackColor = System.Drawing.ColorTranslator.FromOle(CInt(-2147483633))
            Status1.MtTag = ""

            mtFilterButton.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        ' Lets the new colour paint before the layout change and reload. Other queued events can
        ' also run at this point.
        System.Windows.Forms.Application.DoEvents()
        JusterHori()
        VelgFraBase(True, False)
    End Sub

    ' From Journal.10.vb; waits for: 'MerkFlater' is not declared. It may be inaccessible due to its protection level.
    Private Sub Status1_TannPMouseDown1(ByVal sender As System.Object, ByVal e As AxStatusCtrl.__Status_TannPMouseDownEvent) Handles Status1.TannPMouseDown
        MerkFlater(e.index, e.x, e.y)
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ' From Journal.10.vb; waits for: 'IniForm' is not declared. It may be inaccessible due to its protection level.
    Private Sub ActiveEmployeeChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        Try
            IniForm()

            ' Fields are only hidden or shown when there is vertical room left below the split
            ' container and pic(2).
            If Me.ClientRectangle.Height - SplitContainer1.Top - pic(2).Height > 0 Then

                If objPas.Code1 < 0 Then 'Degrade fields and label

                    HideFieldsForCompany(True)
                Else

                    HideFieldsForCompany(False)
                End If
            End If

            ' Student mode is only switched on here and is never cleared.
            If objWkr.Employee.EmployeeType = Opus.Main.EmployeeType.Student Then
                StudentButton.Checked = True
                bStudentMode = True
            End If

            If objWkr.DentalSurgeon Then
                ActivateDentalSurgeonMode(True)
            Else
                ActivateDentalSurgeonMode(False)
            End If

            If Not objWkr.Psychologist Then
                ' Only the first checked psychologist filter is unchecked. Its click handler is
                ' then called directly, because setting Checked in code does not raise Click.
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
            ' The view is audited before the access check, so a view that is then denied still
            ' leaves an audit entry.
            Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, 0, 0, clsAudit.AuditType.View, clsAudit.AuditEvent.ViewRecord, clsAudit.AuditSeverity.Medium, "View Record PatientID " & GLBPID, False)

            If Not currentGlobal.HasAccessToActiveCustomer() Then
                ' The error is only shown when the active employee is responsible for this
                ' customer. Otherwise the form closes without a message.
                If currentGlobal.ActiveCustomer.RespEmployee_ID = OpusGlobal.Instance().ActiveEmployee.ActorID Then
                    UserMessage.ShowError(LoadResString("strJournalPermissionToOpenDenied"))
                End If

                Me.Close()
            End If
        Catch ex As Exception
            VisErr(Me, ex, "Journal.ActiveEmployeeChanged")
        End Try
    End Sub

    ' From Journal.10.vb; waits for: 'IsActiveCustomerLocked' is not declared. It may be inaccessible due to its protection level.
    Private Sub ActiveUserChanged(eventSender As Object, eventArgs As EventArgs)
        Try
            'load layout
            JournalStatus1.LoadFormProgramatically()
            IsActiveCustomerLocked()

            Dim currentGlobal As OpusGlobal = OpusGlobal.Instance()

            'check permission
            If PermissionProvider.HasAccess(currentGlobal.Permission, Entity.PatientInfo, Permission.Read) Then
                ' With Read on patient info, the form closes only when both the customer check and
                ' the user check fail. Without Read, it always closes with the error.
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

                Me.Close()
            End If
        Catch ex As Exception
            VisErr(Me, ex, "Journal.ActiveUserChanged")
        End Try
    End Sub

    ' From Journal.10.vb; waits for: 'EditOthers' is not a member of 'Permission'.
    Private Function CheckPermissionForUser() As Boolean
        ' An emergency login skips every edit check.
        If OpusGlobal.Instance.EmergencyLoginActive Then
            Return True
        End If

        Dim allowEditForOwn As Boolean = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.JournalEntry, Permission.Edit)
        Dim allowEditForOthers As Boolean = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.JournalEntry, Permission.EditOthers)

        ' Edit alone allows editing only a patient whose responsible employee is the active
        ' employee. EditOthers widens this to anyone. EditOthers without Edit yields False.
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

    ' From Journal.10.vb; waits for: Type 'RefreshDentalFormsDelegate' is not defined.
    Private Sub RefreshDentalForms(eventSender As Object, eventArgs As RefreshDentalFormsEventArgs)
        'Effect: handles Global.RefreshDentalForms

        PerformanceLogger.Instance.LogPerformance("Journal: Handling delegate refresh call", "Start", "RefreshDentalForms")

        ' Raised from other threads. Invoke re-enters this handler on the UI thread and blocks
        ' until it finishes.
        If Me.InvokeRequired Then
            Dim d As New RefreshDentalFormsDelegate(AddressOf RefreshDentalForms)
            Me.Invoke(d, New Object() {eventSender, eventArgs})
        Else
            Try
                If eventArgs.CreateTeeth = True Then
                    PerformanceLogger.Instance.LogPerformance("Handling delegate refresh call", "Call Create teeth", "RefreshDentalForms")
                    CreateTeeth()
                End If

                ' Reset on every refresh. It is set again only for Norway, when setting 5000/27 is
                ' true and the personal number is non-empty and numeric.
                _checkStartTreatmentTVR2008 = False

                If _opusGlobal.App.Country = OpusCountry.NO Then
                    Dim dnpValid = False

                    'verify dnp validity
                    If Not String.IsNullOrEmpty(CType(_opusGlobal.ActiveCustomer, Data.Main.MainActor).PersonalNo) AndAlso IsNumeric(CType(_opusGlobal.ActiveCustomer, Data.Main.MainActor).PersonalNo) Then
                        dnpValid = True
                    End If

                    If CBool(_opusGlobal.Setting.GetSetting(5000, 27)) AndAlso dnpValid Then
                        _checkStartTreatmentTVR2008 = True
                    End If
                End If

                ' When the active customer changed, the journal reload and the buttons are
                ' skipped. Only the graphics refresh below still runs.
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
                ' Every failure, including a setting that CBool cannot convert, is swallowed
                ' without notice.
                Err.Clear()
            End Try
        End If
    End Sub

    ' From Journal.11.vb; waits for: 'ShowFordelningText' is not declared. (Both copies, JOURNAL1.2.Gaps.vb and the competing
    ' JOURNAL1.6.vb, call modIslandsk's SetRefundRateIs, SetRefundRateOrthoIs, OpusIsTRRefundText and OpusIsTRRefundOrthoText in
    ' their Icelandic branch; they stand nowhere, and no Icelandic orthodontic refund rate stands anywhere. The rest builds:
    ' 062's Sykemelding, 023's cls_HELFO (both referenced by 007), MinorApplicationType.Odontology, PasientmanagementREGCODE,
    ' JOURNAL1.IsPrintoutRecord (JOURNAL1.Grid.vb) and FinnInitialer (UpgradeSupport.FinnInitialer.vb).)
    ''' <summary>
    ''' Turns the current objJr record into one journal grid row and updates the tooth chart arrays
    ''' and the form's running totals. The chart is updated even for rows that end up hidden. Only
    ''' rows with visRad True are added to rows. The record must already be positioned; this method
    ''' does not move objJr.
    ''' </summary>
    Private Sub ProcessJournalRow(rows As List(Of DataGridViewRow))
        Dim flate, tann As Short
        Dim antallUFlater As Short
        Dim tannSystem As Short
        Dim pasientAndel As Double
        Dim visRad As Boolean
        Dim radId, brukerId, reskontroId, refTbId As Integer
        Dim status As modFaktura.AppRecStatus
        Dim res As Integer
        Dim minutter As Short

        Dim takst As String = ""
        Dim takstId As String 'Bnr = takstnr
        Dim internt As String = ""
        Dim orgKode, kode, codeX, codeY As Short
        Dim kjeve As Short
        Dim beskrivelse As String = ""
        Dim flater(5) As Boolean
        Dim dato, behDato As Date       'behandlingsdato, oppgjørsdato
        Dim fakturert, skjult As Boolean
        Dim oTekst As String = ""
        Dim Files As String = "0"
        radId = DataKonv.IkkeNullTall(objJr.rs.Fields("ID").Value) 'journalradenes ID 
        brukerId = DataKonv.IkkeNullTall(objJr.rs.Fields("BID").Value) 'brukernr 
        Dim studentActorId As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("StudentActor_ID").Value)
        reskontroId = DataKonv.IkkeNullTall(objJr.rs.Fields("RID").Value) 'reskontroid 
        takst = DataKonv.IkkeNull(objJr.rs.Fields("Takst").Value) 'takstnr 
        takstId = DataKonv.IkkeNull(objJr.rs.Fields("TakstID").Value) 'Searchname (takstnr)
        internt = DataKonv.IkkeNull(objJr.rs.Fields("TakstIDText").Value) 'Description
        minutter = DataKonv.IkkeNullTall(objJr.rs.Fields("TidsDebTid").Value)
        dato = DataKonv.IkkeNullDato(objJr.rs.Fields("Dato").Value) 'DateBegin

        Dim ErInnkallingVerdi As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("Kode").Value)
        Dim coX As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("CodeX").Value)

        ' Attachments are looked up through fileController only for these codes with CodeX 1.
        ' Otherwise the Files column of the recordset decides below.
        If ((ErInnkallingVerdi = 22100 Or ErInnkallingVerdi = 22150 Or ErInnkallingVerdi = 22803 Or ErInnkallingVerdi = 22850) And coX = 1) Then
            Dim JournalId As Integer = objJr.rs.Fields("ID").Value
            If fileController.HasAttachments(JournalId) Then
                Files = "1"
            End If
        ElseIf (ErInnkallingVerdi = 22950 Or ErInnkallingVerdi = 22951) And coX = 1 Then
            Dim JournalId As Integer = objJr.rs.Fields("ID").Value
            If fileController.HasAttachments(JournalId) Then
                Files = "1"
            End If
        End If

        ' Fields("Files") on an ADODB recordset raises an error when the column is absent. The
        ' loop checks that the column exists first, comparing length and then the name without
        ' case. An attachment already found above is not overwritten.
        If Files = "0" Then
            For Each Field As ADODB.Field In objJr.rs.Fields
                If Field.Name.Length = 5 AndAlso UCase(Field.Name) = "FILES" Then
                    Files = DataKonv.IkkeNull(objJr.rs.Fields("Files").Value)
                    Exit For
                End If
            Next
        End If

        ' Sick-note status is fetched only for 22910 rows that reference another record. Otherwise
        ' status keeps its default.
        If (ErInnkallingVerdi = 22910 AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value) > 0) Then
            Dim sykemelding As New OPUS.Helfo.Sykemelding(AdoCon)
            status = sykemelding.SjekkStatus(objJr.rs.Fields("RefTBID").Value, coX)

        End If


        If (IsEreseptNorway(ErInnkallingVerdi, DataKonv.IkkeNullTall(objJr.rs.Fields("CodeX").Value))) Then
            res = eReseptStatus(objJr.rs.Fields("ID").Value)
        End If

        behDato = DataKonv.IkkeNullDato(objJr.rs.Fields("BehDato").Value) 'BehandlingsDato
        kjeve = DataKonv.IkkeNullTall(objJr.rs.Fields("Jaw").Value) 'Hvor er Jaw benevnt??

        ' Material text, when present, goes on a second line. Without it, X-ray lab price codes
        ' with AlternativeId get the doctor number appended.
        If Trim(DataKonv.IkkeNull(objJr.rs.Fields("MaterialText").Value).ToString) = "" Then
            beskrivelse = DataKonv.IkkeNull(objJr.rs.Fields("Tekst").Value)

            Dim altId As Boolean = DataKonv.IkkeNullBool(objJr.rs.Fields("AlternativeId").Value)
            Dim clinicPriceCode As String = DataKonv.IkkeNull(objJr.rs.Fields("TakstIDText").Value)
            If ((altId = True) And (modFinsk.IsXrayLabb(clinicPriceCode))) Then

                beskrivelse = beskrivelse + String.Format(ProjectResources.DoctorSFNumber, objJr.rs.Fields("AlternativeId").Value.ToString)
            End If
        Else

            beskrivelse = (DataKonv.IkkeNull(objJr.rs.Fields("Tekst").Value)) & Environment.NewLine & DataKonv.IkkeNull(objJr.rs.Fields("MaterialText").Value)

        End If
        orgKode = DataKonv.IkkeNullTall(objJr.rs.Fields("OrgKode").Value)
        kode = DataKonv.IkkeNullTall(objJr.rs.Fields("Kode").Value) 'Kode
        codeX = DataKonv.IkkeNullTall(objJr.rs.Fields("CodeX").Value)
        codeY = DataKonv.IkkeNullTall(objJr.rs.Fields("CodeY").Value)
        flater(1) = DataKonv.IkkeNullBool(objJr.rs.Fields("FL1").Value) 'Overflater
        flater(2) = DataKonv.IkkeNullBool(objJr.rs.Fields("FL2").Value)
        flater(3) = DataKonv.IkkeNullBool(objJr.rs.Fields("FL3").Value)
        flater(4) = DataKonv.IkkeNullBool(objJr.rs.Fields("FL4").Value)
        flater(5) = DataKonv.IkkeNullBool(objJr.rs.Fields("FL5").Value)
        tann = DataKonv.IkkeNullTall(objJr.rs.Fields("Tann").Value) 'Tand
        skjult = DataKonv.IkkeNullBool(objJr.rs.Fields("Skjult").Value)
        oTekst = DataKonv.IkkeNull(objJr.rs.Fields("Status").Value)
        fakturert = DataKonv.IkkeNullBool(objJr.rs.Fields("Fakturert").Value)
        refTbId = DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)
        Dim useTvrTVR99 As Boolean = DataKonv.IkkeNullBool(objJr.rs.Fields("TVR99").Value)
        Dim TVR_InsuranceSystemValue As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("InsuranceSystem").Value)
        Dim Ded1Value As String = DataKonv.IkkeNull(objJr.rs.Fields("Debitering").Value)
        Dim Ded2Value As String = DataKonv.IkkeNull(objJr.rs.Fields("Fordeling").Value)
        Dim RefusjonValue As Short = DataKonv.IkkeNullTall(objJr.rs.Fields("Refusjon").Value)
        Dim ForhojdErsValue As Boolean = DataKonv.IkkeNullBool(objJr.rs.Fields("ForhojdErs").Value)
        Dim PriceTypeValue As Short = DataKonv.IkkeNullTall(objJr.rs.Fields("PriceType").Value)
        Dim TakstIDRefValue As String = DataKonv.IkkeNull(objJr.rs.Fields("TakstIDRef").Value)
        Dim TVRIDValue As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("TVRID").Value)
        Dim TSIDValue As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("TSID").Value)
        Dim SBIDValue As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("SBID").Value)
        Dim StudentSignedTs As Date = DataKonv.IkkeNullDato(objJr.rs.Fields("StudentSignDate").Value)
        Dim TeacherApprovedTs As Date = DataKonv.IkkeNullDato(objJr.rs.Fields("TeacherApprovedDate").Value)
        Dim HonorarValue As Double = DataKonv.IkkeNullTall(objJr.rs.Fields("Hon").Value)
        Dim FK1Value, FK2Value, FK3Value As Double
        ' For OpusLang 4 with kode 22000 all three FK amounts stay 0. The insurance cells and
        ' totals below then get nothing from this row.
        If Not (OpusLang = 4 And kode = 22000) Then
            FK1Value = DataKonv.IkkeNullTall(objJr.rs.Fields("FkHon").Value)
            FK2Value = DataKonv.IkkeNullTall(objJr.rs.Fields("FkHon1").Value)
            FK3Value = DataKonv.IkkeNullTall(objJr.rs.Fields("FkHon2").Value)
        End If

        Dim searchName As String = DataKonv.IkkeNull(objJr.rs.Fields("TakstIDRef").Value)
        Dim TechnicanAmount As Double = DataKonv.IkkeNullTall(objJr.rs.Fields("TechnicanAmount").Value)

        'Endo-special cases
        If (kode = 27500 Or kode = 29397) Then
            ' For 27500 and 29397 the technician column shows the full fee instead of
            ' TechnicanAmount.
            TechnicanAmount = DataKonv.IkkeNullTall(objJr.rs.Fields("Hon").Value)
        End If
        Dim xColor As eColor = DataKonv.IkkeNullTall(objJr.rs.Fields("Color").Value)

        If skjult And Not visSkjult Then
            visRad = False
        Else
            visRad = True
        End If

        ' A hidden 24400 or 12100 row tied to a reference is still shown when a tooth is being
        ' viewed. The viewed tooth's label turns red.
        If visTann > 0 And skjult And visSkjult = False And ((kode = 24400 And refTbId > 0) Or (kode = 12100 And refTbId > 0)) Then
            visRad = True
            Status1.SetTnLBackColor(visTann, ColorTranslator.ToOle(Color.Red))
        End If
        Dim use65OpplastingTekst As Boolean = False
        If tann > 0 Then
            ' Tooth numbers above 50 are charted 40 lower, so 65 uses the slot for 25. The flag
            ' lets the original 65 be restored before the name cell is filled.
            If tann > 50 Then
                tann = tann - 40
                use65OpplastingTekst = True
            End If

            ' The "Prim" tag survives from earlier rows. Any other tag is cleared, so 10200 on an
            ' earlier row keeps the tooth marked primary.
            If Status1.TnLTag(tann) <> "Prim" Then
                Status1.TnLTag(tann) = ""
            End If

            ' Diagnosed 10100 and 10200 switch the tooth between permanent and primary captions.
            ' Their rows are shown only when hidden rows are shown.
            If oTekst = "D" Or oTekst = "STD" Then
                Select Case kode
                    Case 10100
                        DTann(tann) = kode
                        UTann(tann) = kode
                        UTrau(tann) = 0
                        DTrau(tann) = 0
                        UEndo(tann) = 0
                        DEndo(tann) = 0
                        For flate = 1 To 5
                            DFlate(tann, flate) = 0
                            UFlate(tann, flate) = 0
                        Next flate
                        visRad = visSkjult
                        Select Case objWkr.ToothSystem
                            Case 1
                                tannSystem = 1
                            Case Else
                                tannSystem = 0
                        End Select
                        ' The caption already marks a primary tooth here: 3 characters in tooth
                        ' system 1, or a number above 50 in system 0. Only then is it converted to
                        ' permanent.
                        If (tannSystem = 1 And Len(Status1.TnLCaption(tann)) = 3) Or (tannSystem = 0 And Val(Status1.TnLCaption(tann)) > 50) Then
                            Status1.TnLCaption(tann) = JOURNAL1.ConvertToPermTooth(Status1.TnLCaption(tann))
                            Status1.TnLTag(tann) = "Perm"
                        End If
                    Case 10200
                        visRad = visSkjult
                        Select Case objWkr.ToothSystem
                            Case 1
                                tannSystem = 1
                            Case Else
                                tannSystem = 0
                        End Select
                        If (tannSystem = 1 And Len(Status1.TnLCaption(tann)) = 2) Or (tannSystem = 0 And Val(Status1.TnLCaption(tann)) < 50) Then
                            Status1.TnLCaption(tann) = JOURNAL1.ConvertToPrimTooth(Status1.TnLCaption(tann))
                            Status1.TnLTag(tann) = "Prim"
                        End If
                End Select
            End If

            ' Code 24100 never marks single surfaces, even when FL1-FL5 are set.
            If kode <> 24100 Then
                For flate = 1 To 5
                    If flater(flate) Then
                        Select Case oTekst
                            Case "U"
                                UFlate(tann, flate) = kode
                                DFlate(tann, flate) = 0
                                antallUFlater = antallUFlater + 1
                            Case "P"
                                PFlate(tann, flate) = kode
                            Case "D"
                                DFlate(tann, flate) = kode
                                ' For codes 10000-10006 the surface value is offset by codeX, e.g.
                                ' kode 10003 with codeX 2 stores 10005. codeY = 1 then clears the
                                ' surface whatever was stored.
                                If (kode >= 10000 And kode <= 10006) AndAlso codeX > 0 Then
                                    DFlate(tann, flate) = DFlate(tann, flate) + codeX
                                End If
                                If codeY = 1 Then
                                    DFlate(tann, flate) = 0
                                End If
                        End Select
                    End If
                Next flate
            End If
        End If

        Select Case oTekst
            Case "U", "STU", "PSU"

                ' With the "PSU" view only PSU rows show. Otherwise done rows show under "U" or
                ' the empty view, and PSU rows stay hidden. The chart is still updated for hidden
                ' rows.
                If jrVisning = "PSU" Then
                    If oTekst <> "PSU" Then
                        visRad = False
                    End If
                Else
                    If (jrVisning <> "U" And jrVisning <> "") Or oTekst = "PSU" Then
                        visRad = False
                    End If
                End If

                Select Case kode
                    Case 24400
                        If tann > 0 Then UTrau(tann) = 1
                    Case 28200, 20950
                        If tann > 0 Then UTrau(tann) = 2
                    Case 28100
                        If tann > 0 Then
                            ' Rows are applied in recordset order. 3 is written only when no
                            ' earlier row set 1 or 2, so a later 28100 cannot downgrade a stronger
                            ' marker.
                            If UTrau(tann) = 0 Then
                                UTrau(tann) = 3
                            End If
                        End If
                    ' 29400 To 29599 is inclusive. codeY = 1 marks the endo as 2 instead of 1.
                    Case 29400 To 29599, 20900
                        If tann > 0 Then
                            If codeY = 1 Then
                                UEndo(tann) = 2
                            Else
                                UEndo(tann) = 1
                            End If
                        End If
                    Case Else
                        ' This applies only to a whole-tooth treatment: no surface flagged and a
                        ' real tooth. The listed codes and ranges are excluded, so they never
                        ' overwrite the tooth state.
                        If Not flater(1) And Not flater(2) And Not flater(3) And Not flater(4) And Not flater(5) And tann > 0 Then
                            If (kode < 24100 Or kode >= 24300) And (kode < 21000 Or kode >= 21100) And kode <> 22100 And kode <> 25000 And kode <> 25500 And kode <> 27000 And kode <> 24000 And kode <> 28100 And kode <> 27500 And (kode < 29000 Or kode >= 29300) Then
                                'Identifiser ev bergese på tann?
                                If Not ((jrVisning = "P" Or jrVisning = "D") And kode = 26500) Then
                                    ' A tooth diagnosed with 10200 keeps that diagnosis, and 28000
                                    ' keeps DTann too. Other whole-tooth treatments clear the
                                    ' diagnosis.
                                    If DTann(tann) <> 10200 And kode <> 28000 Then
                                        DTann(tann) = 0
                                    End If
                                End If
                                UTann(tann) = kode
                                For flate = 1 To 5
                                    UFlate(tann, flate) = 0
                                    DFlate(tann, flate) = 0
                                Next flate
                                ' 28000 and 26500 wipe trauma and endo markers for both done and
                                ' diagnosed state. The treatment replaces what was there.
                                If kode = 28000 Or kode = 26500 Then
                                    UTrau(tann) = 0
                                    DTrau(tann) = 0
                                    UEndo(tann) = 0
                                    DEndo(tann) = 0
                                End If
                            End If
                        ElseIf kode = 25000 Then
                            For flate = 1 To 5
                                If codeY = 1 Then
                                    DFlate(tann, flate) = 0
                                End If
                            Next flate
                        End If
                End Select
                ' Code range 28000-28099 sets both planned and diagnosed tooth state.
                If kode >= 28000 And kode < 28100 Then
                    pTann(tann) = kode
                    DTann(tann) = kode
                End If
                If kode >= 10500 And kode < 10600 Then
                    If tann > 0 Then DAgenesi(tann) = 1
                End If
            Case "P", "STP", "PSP"

                If jrVisning = "PSP" Then
                    If oTekst <> "PSP" Then
                        visRad = False
                    End If
                Else
                    ' Unlike done and diagnosed rows, planned rows are hidden under the empty view
                    ' and show only under "P" (or "PSP" for PSP rows).
                    If jrVisning <> "P" Or oTekst = "PSP" Then visRad = False
                End If

                Select Case kode
                    Case 24400
                        If tann > 0 Then PTrau(tann) = 1
                    Case 28200, 20950
                        If tann > 0 Then PTrau(tann) = 2
                    Case 28100
                        If tann > 0 Then
                            If PTrau(tann) = 0 Then
                                PTrau(tann) = 3
                            End If
                        End If
                    Case 29400 To 29599
                        If tann > 0 Then PEndo(tann) = 1
                    Case Else
                        If Not flater(1) And Not flater(2) And Not flater(3) And Not flater(4) And Not flater(5) Then
                            If tann > 0 Then
                                If Not (kode >= 24100 And kode < 24300) And kode <> 28100 And kode <> 27500 And kode <> 25000 And kode <> 25500 And kode <> 27000 And Not (kode >= 29000 And kode < 29300) Then
                                    pTann(tann) = kode
                                    For flate = 1 To 5
                                        PFlate(tann, flate) = 0
                                    Next flate
                                    If kode = 28000 Or kode = 26500 Then
                                        PTrau(tann) = 0
                                        PEndo(tann) = 0
                                        ' For the "P" view only, planned 28000 and 26500 also
                                        ' clear diagnosed trauma and endo, so the planned chart
                                        ' shows the tooth without them.
                                        If jrVisning = "P" Then
                                            DTrau(tann) = 0
                                            DEndo(tann) = 0
                                        End If
                                    End If
                                End If
                            End If
                        End If
                End Select
                If kode >= 10500 And kode < 10600 Then
                    If tann > 0 Then DAgenesi(tann) = 1
                End If
            Case "D", "STD", "PSD"

                If jrVisning = "PSD" Then
                    If oTekst <> "PSD" Then
                        visRad = False
                    End If
                Else
                    If (jrVisning <> "D" And jrVisning <> "") Or oTekst = "PSD" Then visRad = False
                End If

                Select Case kode
                    Case 12100
                        If tann > 0 Then DTrau(tann) = 1
                    Case 12600
                        If tann > 0 Then
                            If DTrau(tann) = 0 Then
                                DTrau(tann) = 3
                            End If
                        End If
                    Case 12400 To 12403
                        If tann > 0 Then
                            DEndo(tann) = 1
                            UEndo(tann) = 0
                        End If
                    Case Else
                        If Not flater(1) And Not flater(2) And Not flater(3) And Not flater(4) And Not flater(5) And tann > 0 Then
                            If (kode < 12000 Or kode >= 12100) And kode <> 12200 And kode <> 12300 And kode <> 12500 Then
                                DTann(tann) = kode
                                If kode = 10100 Then
                                    pTann(tann) = kode
                                End If
                                For flate = 1 To 5
                                    DFlate(tann, flate) = 0
                                Next flate
                            End If
                        ElseIf kode = 11000 Then
                            For flate = 1 To 5
                                If codeY = 1 Then
                                    DFlate(tann, flate) = 0
                                End If
                            Next flate
                        End If
                End Select
                If kode = 10300 Then
                    UEndo(tann) = 0
                    DEndo(tann) = 0
                End If
                If kode >= 10500 And kode < 10600 Then
                    If tann > 0 Then DAgenesi(tann) = 1
                End If
            Case "F", "STF"
                If Not (jrVisning = "F" Or jrVisning = "") Then
                    visRad = False
                End If
            Case "T", "STT"
                If jrVisning <> "T" And jrVisning <> "" Then
                    visRad = False
                End If
        End Select

        If visRad Then 'Show atleast one of the two strings?

            Dim row As New DataGridViewRow

            Dim icons As System.Drawing.Bitmap

            ' TR response colouring applies only to this contact type with OpusLang 4. The Filter
            ' stays set after this row. The code-based row colours further down can overwrite this
            ' BackColor.
            If (objPas.ContactType = -32000 And OpusLang = 4) Then
                objISClaimMessageJr.rs.Filter = "Record_ID = " & CType(radId, String)
                If Not objISClaimMessageJr.rs.EOF Then
                    Dim tr_result As Integer = DataKonv.IkkeNullTall(objISClaimMessageJr.rs.Fields("TRResponse").Value)
                    Select Case tr_result
                        Case 0
                            row.DefaultCellStyle.BackColor = Color.Orange
                        Case 1
                            row.DefaultCellStyle.BackColor = Color.Green
                        Case Else
                            row.DefaultCellStyle.BackColor = Color.Red
                    End Select
                End If
            End If

            ' Cells exist only after CreateCells, so every Cells(...) access must follow it. The
            ' BackColor above sits on the row style and may come first.
            row.CreateCells(DV) 'ACT-910
            row.Height = 16

            row.Cells(SSCol.Status).Value = LCase(oTekst)

            Select Case xColor
                Case eColor.Red
                    row.Cells(SSCol.Status).Style.BackColor = System.Drawing.Color.Red
                Case eColor.Green
                    row.Cells(SSCol.Status).Style.BackColor = System.Drawing.Color.Green
                Case eColor.Blue
                    row.Cells(SSCol.Status).Style.BackColor = System.Drawing.Color.Blue
                    row.Cells(SSCol.Status).Style.ForeColor = System.Drawing.Color.White
            End Select

            'Tannlegen/brukeren
            row.Cells(SSCol.BID).Value = GetProviderNo(brukerId)
            row.Cells(SSCol.BID).ToolTipText = OpusGlobal.Instance().DSControlFiller.GetEmployeeDisplayedNameByLicenseID(brukerId) & _
                                            "    <" & OpusGlobal.Instance().DSControlFiller.GetBusinessDisplayedNameByBusinessLicenseID(reskontroId) & ">"

            Dim userId As Object = DataKonv.IkkeNullTall(objJr.rs.Fields("User_ID").Value)
            ' objJr2 is filtered to one user at a time. The filter is left in place, so
            ' consecutive rows by the same user skip re-filtering. An empty result leaves the User
            ' cell blank.
            If userId > 0 Then
                'Brukeren fins i tabellen Users. Det kan være for mange brukere for å legge dem alle i Wkr!!!
                If objJr2.rs.EOF = False Then objJr2.rs.MoveFirst()
                If objJr2.rs.EOF Then
                    objJr2.rs.Filter = ("UserID = " & userId.ToString)
                ElseIf userId.ToString <> objJr2.rs.Fields("UserID").Value.ToString Then
                    objJr2.rs.Filter = ("UserID = " & userId.ToString)
                End If
                If objJr2.rs.EOF = False Then
                    row.Cells(SSCol.User).Value = objJr2.rs.Fields("Username").Value.ToString
                    row.Cells(SSCol.User).ToolTipText = objJr2.rs.Fields("FullName").Value.ToString
                End If
            End If

            If OpusGlobal.Instance().App.MinorType = Main.MinorApplicationType.Odontology Then
                row.Cells(SSCol.Klinikk).Value = FinnKlinikkNavn(reskontroId)
            End If

            'Behandlingsdato
            If IsDate(dato) Then
                row.Cells(SSCol.Dato).Value = dato
                If OpusLang = 0 Then
                    If mod_Tekniker.BNum(objJr.rs.Fields("Fordeling").Value) > 0 Then
                        row.Cells(SSCol.Dato).ToolTipText = dato.ToString("G") & _
                        " - " & GetString("ResText_Insurancelist", "Insurancelist", False) & ": " & mod_Tekniker.BNum(objJr.rs.Fields("InsuranceSystem").Value)
                    Else
                        row.Cells(SSCol.Dato).ToolTipText = dato.ToString("G")
                    End If
                ElseIf OpusLang = 1 Then
                    row.Cells(SSCol.Dato).ToolTipText = dato.ToString("G")
                ElseIf OpusLang = 3 Then
                    If mod_Tekniker.BNum(objJr.rs.Fields("Fordeling").Value) > 0 Then
                        If Not IsDBNull(objJr.rs.Fields("InsuranceList_GUID").Value) Then
                            row.Cells(SSCol.Dato).ToolTipText = dato.ToString("G") & " - " & GetString("ResText_Insurancelist", "Insurancelist", False) & ": KELA " & modFinsk.GetFIInsuranceListInsuranceSystem(Guid.Parse(objJr.rs.Fields("InsuranceList_GUID").Value))
                        Else
                            row.Cells(SSCol.Dato).ToolTipText = dato.ToString("G")
                        End If
                    Else
                        row.Cells(SSCol.Dato).ToolTipText = dato.ToString("G")
                    End If
                Else
                    'Do it to all other countries/languages not mentioned above
                    row.Cells(SSCol.Dato).ToolTipText = dato.ToString("G")
                End If
            End If

            ' This is a string comparison, so "1", or any text sorting after "0", shows the paper
            ' clip. An empty Files value sorts before "0" and gets EmptyBitmap.
            If Files > "0" Then
                icons = My.Resources.paperclip
                icons.MakeTransparent(Color.White)
            Else
                icons = EmptyBitmap
            End If

            row.Cells(SSCol.Files).Value = icons

            ' For 22910 the sick-note status icon replaces the attachment icon. status was read
            ' only when RefTBID > 0. A status not listed here keeps the icon chosen above.
            If (ErInnkallingVerdi = 22910) Then
                Select Case status
                    Case modFaktura.AppRecStatus.Sendt
                        icons = My.Resources.sending
                        icons.MakeTransparent(Color.White)
                    Case modFaktura.AppRecStatus.OK
                        icons = My.Resources.sent_ok
                        icons.MakeTransparent(Color.White)
                    Case modFaktura.AppRecStatus.Avvist, modFaktura.AppRecStatus.Feil
                        icons = My.Resources.sent_fail
                        icons.MakeTransparent(Color.White)
                End Select

                row.Cells(SSCol.Files).Value = icons
            End If

            ' The e-prescription status icon overrides whatever the Files cell holds so far. For
            ' several states a non-zero CodeY selects the "_K" variant of the image.
            If IsEreseptNorway(ErInnkallingVerdi, DataKonv.IkkeNullTall(objJr.rs.Fields("CodeX").Value)) Then
                Select Case res
                    Case eReseptRecStatus.RD_ReadyToSend
                        If (DataKonv.IkkeNullTall(objJr.rs.Fields("CodeY").Value) = 0) Then 'EMED-1783
                            row.Cells(SSCol.Files).Value = ProjectResources.EPrescriptionNorway_status_1_er_ready_to_send
                        Else
                            row.Cells(SSCol.Files).Value = My.Resources.EPrescriptionNorway_status_1_er_ready_to_send_K
                        End If

                    Case eReseptRecStatus.RD_Sent
                        row.Cells(SSCol.Files).Value = ProjectResources.EPrescriptionNorway_status_2_er_rf_sent

                    Case eReseptRecStatus.RD_Printed
                        row.Cells(SSCol.Files).Value = ProjectResources.EPrescriptionNorway_status_3_er_printed
                    Case eReseptRecStatus.RD_Faxed
                        If (DataKonv.IkkeNullTall(objJr.rs.Fields("CodeY").Value) = 0) Then
                            row.Cells(SSCol.Files).Value = ProjectResources.EPrescriptionNorway_status_4_er_fax
                        Else
                            row.Cells(SSCol.Files).Value = My.Resources.EPrescriptionNorway_status_4_er_fax_K
                        End If
                    Case eReseptRecStatus.RD_Phoned
                        If (DataKonv.IkkeNullTall(objJr.rs.Fields("CodeY").Value) = 0) Then
                            row.Cells(SSCol.Files).Value = ProjectResources.EPrescriptionNorway_status_5_er_phone
                        Else
                            row.Cells(SSCol.Files).Value = My.Resources.EPrescriptionNorway_status_5_er_phone_K
                        End If
                    Case eReseptRecStatus.RD_Unknown
                        row.Cells(SSCol.Files).Value = ProjectResources.EPrescriptionNorway_status_6_er_unknown
                    Case eReseptRecStatus.RD_Local
                        If (DataKonv.IkkeNullTall(objJr.rs.Fields("CodeY").Value) = 0) Then
                            row.Cells(SSCol.Files).Value = My.Resources.EPrescriptionNorway_status_7_er_local
                        Else
                            row.Cells(SSCol.Files).Value = ProjectResources.EPrescriptionNorway_status_7_er_local_K

                        End If

                    Case eReseptRecStatus.R3_LocalReplaced
                        row.Cells(SSCol.Files).Value = ProjectResources.EPrescriptionNorway_status_8_er_rf_status_T_seponering
                    Case eReseptRecStatus.RD_Signed
                        row.Cells(SSCol.Files).Value = My.Resources.Numbers_9

                End Select

            End If

            row.Cells(SSCol.Gruppe).Value = JOURNAL1.GrNavn(kode, oTekst, codeY)
            If tann > 0 Then
                ' Undoes the -40 shift from above, so the name cell shows 65 and not 25. The chart
                ' arrays keep the shifted index.
                If use65OpplastingTekst Then tann += 40
                row.Cells(SSCol.Tn).Value = JOURNAL1.GetToothName(tann)
                row.Cells(SSCol.Flate).Value = JOURNAL1.Flater(tann, flater(1), flater(2), flater(3), flater(4), flater(5), DataKonv.IkkeNullTall(objJr.rs.Fields("Surface").Value), 0)
            Else
                ' With OpusLang 4 the Jaw value is shown as two digits, e.g. 3 as "03". Elsewhere
                ' only 1 (upper) and 2 (lower) get a text.
                If OpusLang = 4 Then
                    If IsNumeric(DataKonv.IkkeNull(objJr.rs.Fields("Jaw").Value)) Then
                        row.Cells(SSCol.Tn).Value = Format(objJr.rs.Fields("Jaw").Value, "00")
                    End If
                Else
                    Select Case kjeve
                        Case 1
                            row.Cells(SSCol.Tn).Value = GetJawText(JOURNAL1.Jaw.UpperJaw)
                        Case 2
                            row.Cells(SSCol.Tn).Value = GetJawText(JOURNAL1.Jaw.LowerJaw)
                    End Select
                End If

            End If

            row.Cells(SSCol.Tekst).Value = beskrivelse
            row.Cells(SSCol.ID).Value = CType(radId, String)

            ' Price, insurance and totals are filled only for done and planned rows. Diagnosis and
            ' other rows get none of this.
            If oTekst = "U" Or oTekst = "P" Or oTekst = "STU" Or oTekst = "STP" Or oTekst = "PSP" Or oTekst = "PSU" Then

                Select Case OpusLang
                    Case 0

                        If IsDBNull(objJr.rs.Fields("InternalCode").Value) = False Then
                            takstId = mod_Tekniker.BStr(objJr.rs.Fields("InternalCode").Value)
                            row.Cells(SSCol.Takst).Value = takstId
                            internt = takstId.ToString
                        Else
                            internt = ""
                        End If

                    Case 1

                        If IsDBNull(objJr.rs.Fields("InternalCode").Value) = False Then
                            row.Cells(SSCol.ProductID).Value = mod_Tekniker.BStr(objJr.rs.Fields("InternalCode").Value)
                        End If

                        If DataKonv.IkkeNullTall(objJr.rs.Fields("InsuranceSystem").Value) = 200807 Then

                            If studentActorId = 0 Then
                                If DataKonv.IkkeNull(objJr.rs.Fields("TakstIDRef").Value) <> "" Then
                                    row.Cells(SSCol.Takst).Style.ForeColor = Color.Blue
                                Else
                                    row.Cells(SSCol.Takst).Style.ForeColor = Color.Black
                                End If
                            End If
                            row.Cells(SSCol.Diagnose).Value = DataKonv.IkkeNull(objJr.rs.Fields("DiagnosisCode").Value)
                        Else
                            row.Cells(SSCol.Diagnose).Value = ""
                        End If

                        ' A non-zero Length counts as True. Format "000" pads a numeric price
                        ' number, e.g. "7" becomes "007". The TVR99 branch keeps it unpadded.
                        If takstId.Length Then
                            If Not useTvrTVR99 Then
                                internt = VB6.Format(takstId, "000") & " " & LTrim(Trim(Ded1Value))
                            Else
                                internt = takstId & " " & LTrim(Trim(Ded1Value))
                            End If
                            row.Cells(SSCol.Takst).Value = internt
                        Else
                            internt = ""
                        End If
                    Case 3
                        row.Cells(SSCol.Takst).Value = internt
                    Case 4
                        row.Cells(SSCol.Takst).Value = internt
                    Case Else

                        If takstId.Length Then
                            takstId = VB6.Format(takstId, "000")
                            row.Cells(SSCol.Takst).Value = takstId
                            internt = takstId.ToString
                        Else
                            internt = ""
                        End If

                End Select

                row.Cells(SSCol.Takst).ToolTipText = String.Format("{0}: {1} | {2}: {3} | {4}: {5}", _
                    LoadResString(9470), _
                    DataKonv.IkkeNull(objJr.rs.Fields("InternalCode").Value), _
                    LoadResString(9471), _
                    DataKonv.IkkeNull(objJr.rs.Fields("PriceCode").Value), _
                    LoadResString(9472), _
                    internt)

                row.Cells(SSCol.t).Value = takst
                If minutter <> 0 Then
                    row.Cells(SSCol.Min).Value = CType(minutter, String)
                End If

                ' The patient share starts from the fee only when bUseInsurencePatient is set.
                ' Country branches below subtract FK1, e.g. 500 - 200 shows 300.
                If HonorarValue <> 0 Then
                    If bUseInsurencePatient Then
                        pasientAndel = HonorarValue
                    End If
                    row.Cells(SSCol.Hon).Value = HonorarValue
                ElseIf kode >= 24000 Or (kode >= 1000 And kode < 4000) Then
                    Select Case kode
                        Case PasientmanagementREGCODE.incomplete_master_service
                        Case PasientmanagementREGCODE.Protese_Laging_plate_mal
                            If codeX <> 1 Then
                                row.Cells(SSCol.Hon).Value = 0
                            End If
                        Case Else
                            'For all other CodeX by default add price 0
                            row.Cells(SSCol.Hon).Value = 0
                    End Select
                End If

                If TechnicanAmount <> 0 Then
                    row.Cells(SSCol.Technical).Value = TechnicanAmount
                End If

                If OpusLang = 0 Then
                    row.Cells(SSCol.PaymentDivision).Value = ShowFordelningText(useTvrTVR99, Ded2Value, Ded1Value, _
                                                                               ForhojdErsValue, TakstIDRefValue, RefusjonValue, _
                                                                               CType(TVR_InsuranceSystemValue, Norsk.OpusNInsuranceSystem), 0, 0, Nothing)
                ElseIf OpusLang = 1 Then
                    ' For OpusLang 1, insurance system 200807 is treated as TVR99 for the payment
                    ' text. PriceType is kept only for 200807 rows with a non-zero Kode and a
                    ' price number.
                    Dim useTvrTVR99Temporary As Boolean = False
                    If (useTvrTVR99 = True OrElse TVR_InsuranceSystemValue = 200807) Then
                        useTvrTVR99Temporary = True
                    End If
                    If (TVR_InsuranceSystemValue <> 200807 OrElse DataKonv.IkkeNullTall(objJr.rs.Fields("Kode").Value) = 0 OrElse takstId.Length = 0) Then
                        PriceTypeValue = 0
                    End If
                    row.Cells(SSCol.PaymentDivision).Value = ShowFordelningText(useTvrTVR99Temporary, Ded2Value, Ded1Value, _
                                                                               ForhojdErsValue, TakstIDRefValue, RefusjonValue, 0, _
                                                                               PriceTypeValue, 0, Nothing)
                ElseIf OpusLang = 3 Then
                    Dim ExaminationInterval As Short
                    Dim ExaminationPurpose As Nullable(Of Boolean)

                    ExaminationInterval = DataKonv.IkkeNullTall(objJr.rs.Fields("ExaminationInterval").Value)
                    If OpusLang = 3 Then
                        ExaminationPurpose = DataKonv.RemoveDbNull(objJr.rs.Fields("ExaminationPurpose").Value)
                    End If
                    row.Cells(SSCol.PaymentDivision).Value = ShowFordelningText(useTvrTVR99, Ded2Value, Ded1Value, _
                                                                        ForhojdErsValue, TakstIDRefValue, RefusjonValue, _
                                                                        0, 0, ExaminationInterval, ExaminationPurpose)
                Else
                    row.Cells(SSCol.PaymentDivision).Value = ShowFordelningText(useTvrTVR99, Ded2Value, Ded1Value, _
                                                                               ForhojdErsValue, TakstIDRefValue, RefusjonValue, _
                                                                               0, 0, 0, Nothing)
                End If
                Select Case OpusLang
                    Case 0

                        ' The test joins the searchName text and the Refusjon digits, e.g. "501"
                        ' and 15 give "50115". These two results take the insurance branch even
                        ' with FK1 at 0.
                        If (FK1Value <> 0 And Ded1Value <> "") Or ((searchName & CType(RefusjonValue, String)) = "50115" Or (searchName & CType(RefusjonValue, String)) = "50110") Then
                            pasientAndel = pasientAndel - FK1Value
                            row.Cells(SSCol.Insurance1).Value = FK3Value
                            row.Cells(SSCol.Insurance2).Value = FK1Value
                            If TakstIDRefValue <> "" Then
                                If TSIDValue > 0 Then
                                    row.Cells(SSCol.InsuranceRequest).Value = "s"
                                End If
                                If TVRIDValue > 0 Then
                                    row.Cells(SSCol.InsuranceClaim).Value = "o"
                                End If
                            End If
                        ElseIf FK2Value <> 0 Or (searchName & CType(RefusjonValue, String) = "50115" Or searchName & CType(RefusjonValue, String) = "50110") Then
                            row.Cells(SSCol.Insurance1).Value = FK3Value
                            If TakstIDRefValue <> "" Then
                                If TSIDValue > 0 Then
                                    row.Cells(SSCol.InsuranceRequest).Value = "s"
                                End If
                                If TVRIDValue > 0 Then
                                    row.Cells(SSCol.InsuranceClaim).Value = "r"
                                End If
                            End If
                        End If
                    Case 1
                        Dim TVR_Value_65 As Double
                        Dim Refusjon_value_50 As Double
                        Dim Refusjon_value_58 As Double
                        Dim RecordCannotBeEdited As Boolean = False
                        If (TVR_InsuranceSystemValue = 200807) Then
                            If ((DataKonv.IkkeNullTall(objJr.rs.Fields("Kode").Value) <> 0)) Then
                                ' Not TVR record, any ES spec. treatment is allowed
                                If (takstId.Length <> 0 OrElse ShowReferencePriceForLockedJournalRow(takstId, objJr.rs)) Then
                                    row.Cells(SSCol.ReferencePrice).Value = FK3Value
                                End If
                            End If
                        ElseIf (useTvrTVR99 = True AndAlso takstId.Length <> 0) Then 'This prevents showing of the TVR modifications for the treatments where no price D.9998
                            If Ded2Value = "F" Then
                                Call Svensk.TVRBasProtProt65(objPas.PasFDato, HonorarValue, HonorarValue, _
                                                    HonorarValue, ForhojdErsValue, takstId, True, _
                                                    Refusjon_value_50, TVR_Value_65, Refusjon_value_58, _
                                                    dato, Ded2Value, kode, codeX, orgKode, RecordCannotBeEdited)
                            Else
                                Call Svensk.TVRBasProtProt65(objPas.PasFDato, HonorarValue, FK1Value, FK3Value, ForhojdErsValue, takstId, True, _
                                                    Refusjon_value_50, TVR_Value_65, Refusjon_value_58, _
                                                    dato, Ded2Value, kode, codeX, orgKode, RecordCannotBeEdited)
                            End If
                            'TVR REFUSION MOKA
                            If Refusjon_value_50 <> 0 Then
                                row.Cells(SSCol.Insurance1).Value = Refusjon_value_50
                            End If
                            'PATIENT MOKA
                            If TVR_Value_65 <> 0 Then
                                row.Cells(SSCol.Insurance2).Value = TVR_Value_65
                            End If
                            'RODO REFUSJON  MOKA
                            If Refusjon_value_58 <> 0 Then
                                row.Cells(SSCol.Insurance2).Value = Refusjon_value_58
                            End If
                        End If
                    Case 2

                        If FK3Value <> 0 Then
                            row.Cells(SSCol.Insurance1).Value = FK3Value
                            '******Dette er fordelingen mellom den aktuelle avdeling og kommune.
                        End If
                        If FK1Value <> 0 Then
                            If HonorarValue <> 0 Then
                                pasientAndel = pasientAndel - FK1Value
                            End If
                            row.Cells(SSCol.Insurance2).Value = FK1Value
                        End If

                    Case 3

                        If FK1Value <> 0 Then
                            If HonorarValue <> 0 Then
                                pasientAndel = pasientAndel - FK1Value
                            End If
                            row.Cells(SSCol.Insurance1).Value = FK1Value
                        End If
                    Case 4

                        ' Unlike OpusLang 2 and 3, the FK1 share is subtracted here even when the
                        ' fee is 0.
                        pasientAndel = pasientAndel - FK1Value
                        If FK3Value <> 0 Then
                            row.Cells(SSCol.Insurance1).Value = FK3Value
                        End If

                        If FK1Value <> 0 Then
                            row.Cells(SSCol.Insurance2).Value = FK1Value
                        End If

                End Select

                ' PatPayAmount stays empty when the share works out to exactly 0.
                If bUseInsurencePatient And pasientAndel <> 0 Then
                    row.Cells(SSCol.PatPayAmount).Value = VB6.Format(pasientAndel, "Fixed")
                End If

                If oTekst = "U" Or oTekst = "STU" Or oTekst = "PSU" Then
                    If IsPrintoutRecord(kode, objPas.ContactType, codeY) Then
                        If Not row.Cells(SSCol.Hon).Value Is Nothing AndAlso row.Cells(SSCol.Hon).Value.ToString <> "" Then
                            If Not fakturert Then
                                row.Cells(SSCol.s).Value = LoadResString(4085)
                            Else
                                row.Cells(SSCol.s).Value = LoadResString(4086)
                            End If
                        End If
                    Else
                        If kode >= 24000 Or (kode >= 1000 And kode < 4000) Or kode = 7501 Or kode = 7500 Then
                            If Not fakturert Then
                                row.Cells(SSCol.s).Value = LoadResString(4085)
                            Else
                                row.Cells(SSCol.s).Value = LoadResString(4086)
                            End If
                        End If
                    End If
                    ' The totals are form fields and are not reset here, so every row added in one
                    ' pass accumulates.
                    fRMTotSaldo = fRMTotSaldo + HonorarValue
                    Select Case OpusLang
                        Case 0
                            'Kun det offisielle norske oppgjøret som kommer opp som saldo til pasienten.
                            If Not Ded1Value = "" Then
                                totalFK1 = totalFK1 + FK1Value
                                totalFK2 = totalFK2 + FK3Value
                                totalFK3 = totalFK3 + FK2Value
                            End If
                        Case 2
                            totalFK1 = totalFK1 + FK1Value
                            totalFK2 = totalFK2 + FK3Value
                        Case 3
                            totalFK1 = totalFK1 + FK1Value
                        Case 4
                            If kode <> 22000 Then
                                totalFK1 = totalFK1 + FK1Value
                                totalFK2 = totalFK2 + FK3Value
                                totalFK3 = totalFK3 + FK2Value
                            End If
                    End Select
                    If objWkr.KjOrt AndAlso objPas.JType Then
                        If kode = 2200 Or kode = 2300 Or kode = 2100 Or kode = 2000 Then
                            kjInnBet = kjInnBet + HonorarValue
                        End If
                        If OpusLang = 0 Then
                            If (kode <> 32000) And (kode <> 32001) Then
                                If (Not FK1Value = 0) And (Ded2Value = "7") Then
                                    kjOppgjor = kjOppgjor + FK1Value
                                ElseIf Not FK2Value = 0 And Ded2Value = "7" Then
                                    kjOppgjor = kjOppgjor + FK1Value
                                End If
                            End If
                        End If
                    End If
                    ' Only rows of the current business pubCID count toward the treatment balance.
                    ' The overall total takes every done row.
                    If reskontroId = pubCID Then
                        fRMBehSaldo = fRMBehSaldo + HonorarValue
                    End If
                    ' The labels are rewritten on every row, so after the last row they show the
                    ' final totals.
                    lSum.Text = VB6.Format(fRMTotSaldo, "Fixed")
                    lBehSum.Text = VB6.Format(fRMBehSaldo, "Fixed")
                    Select Case OpusLang
                        Case 0
                            lblPatAvgSum.Text = VB6.Format(fRMBehSaldo - totalFK1, "Fixed")
                            lblFKArvodeSum.Text = VB6.Format(totalFK1, "Fixed")

                        Case 2
                            lblPatAvgSum.Text = VB6.Format(fRMBehSaldo - totalFK1, "Fixed")
                            lblFKArvodeSum.Text = VB6.Format(totalFK1, "Fixed")
                            lblKarensVal.Text = VB6.Format(totalFK2, "Fixed")
                        Case 3
                            lblPatAvgSum.Text = VB6.Format(fRMBehSaldo - totalFK1, "Fixed")
                            lblFKArvodeSum.Text = VB6.Format(totalFK1, "Fixed")
                        Case 4
                            lblPatAvgSum.Text = VB6.Format(fRMBehSaldo - totalFK1, "Fixed")
                            lblFKArvodeSum.Text = VB6.Format(totalFK1, "Fixed")
                    End Select

                ElseIf (oTekst = "P" Or oTekst = "STP" Or oTekst = "PSP") Then
                    Select Case OpusLang
                        Case 0
                            If DataKonv.IkkeNull(objJr.rs.Fields("Debitering").Value) <> "" Then
                                totalFK1 = totalFK1 + FK1Value
                                totalFK2 = totalFK2 + FK3Value
                                totalFK3 = totalFK3 + FK2Value
                            End If
                            fRMOverslag = fRMOverslag + DataKonv.IkkeNullTall(objJr.rs.Fields("Hon").Value)
                            lblFKArvodeSum.Text = VB6.Format(totalFK1, "Fixed")
                            lblPatAvgSum.Text = VB6.Format(fRMOverslag - totalFK1, "Fixed")

                            lSum.Text = VB6.Format(fRMOverslag, "Fixed")
                        Case 1
                            fRMOverslag = fRMOverslag + HonorarValue
                            lSum.Text = VB6.Format(fRMOverslag, "Fixed")
                        Case 2
                            If ((kode >= 24000 Or (kode >= 1000 And kode < 4000) _
                                    Or kode = 7501 Or kode = 7500) _
                                    AndAlso kode <> 29392) Then
                                If Not fakturert Then
                                    row.Cells(SSCol.s).Value = LoadResString(4085)
                                Else
                                    row.Cells(SSCol.s).Value = LoadResString(4086)
                                End If
                            End If
                            fRMTotSaldo = fRMTotSaldo + HonorarValue
                            totalFK1 = totalFK1 + FK1Value
                            totalFK2 = totalFK2 + FK3Value
                            If objWkr.KjOrt AndAlso objPas.JType Then
                                If kode = 2200 Or kode = 2300 Or kode = 2100 Or kode = 2000 Then
                                    kjInnBet = kjInnBet + HonorarValue
                                End If
                            End If
                            If reskontroId = pubCID Then
                                fRMBehSaldo = fRMBehSaldo + HonorarValue
                            End If
                            lSum.Text = VB6.Format(fRMTotSaldo, "Fixed")
                            lBehSum.Text = VB6.Format(fRMBehSaldo, "Fixed")
                            lblPatAvgSum.Text = VB6.Format(fRMBehSaldo - totalFK1, "Fixed")
                            lblFKArvodeSum.Text = VB6.Format(totalFK1, "Fixed")
                            lblKarensVal.Text = VB6.Format(totalFK2, "Fixed")
                            fRMOverslag = fRMOverslag + HonorarValue
                            lSum.Text = VB6.Format(fRMOverslag, "Fixed")
                        Case 4
                            totalFK1 = totalFK1 + FK1Value
                            totalFK2 = totalFK2 + FK3Value
                            totalFK3 = totalFK3 + FK2Value
                            fRMOverslag = fRMOverslag + DataKonv.IkkeNullTall(objJr.rs.Fields("Hon").Value)
                            lblFKArvodeSum.Text = VB6.Format(totalFK1, "Fixed")
                            lblPatAvgSum.Text = VB6.Format(fRMOverslag - totalFK1, "Fixed")

                            lSum.Text = VB6.Format(fRMOverslag, "Fixed")
                        Case Else
                            fRMOverslag = fRMOverslag + HonorarValue
                            lSum.Text = VB6.Format(fRMOverslag, "Fixed")
                    End Select
                End If
            End If
            row.Cells(SSCol.Kode).Value = CType(kode, String)

            If SBIDValue <> 0 Then
                row.Cells(SSCol.SIG).Value = FinnInitialer(SBIDValue)
            End If

            ' Date.MinValue is treated as "not signed"; only then are the student's initials
            ' omitted.
            If StudentSignedTs <> Date.MinValue Then
                row.Cells(SSCol.StudentOK).Value = FinnInitialer(studentActorId)
            End If

            If objWkr.KjOrt AndAlso objPas.JType Then
                If kode = 2200 Or kode = 2300 Or kode = 2100 Or kode = 2000 Then
                    kjBetBel.Text = VB6.Format(kjInnBet * -1, "Fixed")
                End If
                If OpusLang = 0 Then
                    If kjOppgjor <> 0 Then
                        kjOppgjBel.Text = VB6.Format(kjOppgjor, "Fixed")
                    End If
                End If
            End If

            ' The date turns blue when the treatment date falls on another day than the row date.
            ' The second test compares the "G" texts as strings, not as dates.
            If (behDato > Date.MinValue And behDato.ToShortDateString <> dato.ToShortDateString) Or (behDato.ToString("G") > dato.ToString("G")) Then

                row.Cells(SSCol.Dato).Style.ForeColor = Color.Blue
                If mod_Tekniker.BNum(objJr.rs.Fields("Fordeling").Value) > 0 Then
                    row.Cells(SSCol.Dato).ToolTipText = dato.ToString("G") & "  -  " & LoadResString("ResText_TreatmentDate") & ": " & behDato.ToString("G") & " - " & GetString("ResText_Insurancelist", "Insurancelist", False) & ": " & mod_Tekniker.BNum(objJr.rs.Fields("InsuranceSystem").Value)
                Else
                    row.Cells(SSCol.Dato).ToolTipText = dato.ToString("G") & "  -  " & LoadResString("ResText_TreatmentDate") & ": " & behDato.ToString("G")
                End If

            End If

            ' The HELFO bill status is shown only for this contact code on 22000 rows that are not
            ' rolled back and belong to an EDI invoice. It overwrites any technician amount in
            ' that cell.
            If objPas.Code1 = -32000 AndAlso (kode = 22000) AndAlso Not RolledBackRecord(CInt(objJr.rs.Fields("ID").Value), Nothing) _
             AndAlso SjekkFakturaEDI(CLng(objJr.rs.Fields("FaktID").Value)) Then
                Dim helfo As New OPUS.GalbemexLink.cls_HELFO(AdoCon, pubCID, pubWID)
                Dim helfoStatus As Integer = helfo.SjekkRegningStatus(CLng(objJr.rs.Fields("FaktID").Value), 0)
                Select Case helfoStatus
                    Case 1
                        row.Cells(SSCol.Technical).Value = "OK"
                    Case -1
                        row.Cells(SSCol.Technical).Value = "Sendt"
                    Case 3
                        row.Cells(SSCol.Technical).Value = "Feil"
                    Case 2
                        row.Cells(SSCol.Technical).Value = "Avvist"
                    Case 0
                        row.Cells(SSCol.Technical).Value = ""
                End Select
            End If

            ' Only the first matching rule colours the row. These colours replace the TR response
            ' colour set near the top.
            If DataKonv.IkkeNullTall(kode) = 22150 Then
                row.DefaultCellStyle.BackColor = System.Drawing.Color.Khaki
            ElseIf DataKonv.IkkeNullTall(kode) = 22806 Or _
                    DataKonv.IkkeNullTall(kode) = 22805 Or _
                    DataKonv.IkkeNullTall(kode) = 22803 Or _
                    DataKonv.IkkeNullTall(kode) = 22802 Or _
                    DataKonv.IkkeNullTall(kode) = 22801 Or _
                    DataKonv.IkkeNullTall(kode) = 22800 Then

                row.DefaultCellStyle.BackColor = Color.BurlyWood

            ElseIf IsPrintoutRecord(DataKonv.IkkeNullTall(kode), objPas.ContactType, codeY) Then
                row.DefaultCellStyle.BackColor = Color.Lime
                If DataKonv.IkkeNullTall(kode) = 22200 Then
                    If codeX = 2 Then
                        row.DefaultCellStyle.BackColor = EPrescriptionBackgroundColor_NIB_FIB
                    Else
                        row.DefaultCellStyle.BackColor = EPrescriptionBackgroundColor
                    End If
                End If
            ElseIf ((kode = 32001 Or (kode = 32010 And codeX = -2)) And Not (objPas.ContactType = -32000)) Then
                If OpusLang = 0 Or OpusLang = 4 Then

                    row.DefaultCellStyle.BackColor = Color.Magenta

                Else
                    row.DefaultCellStyle.BackColor = Color.Lime
                End If
            ElseIf ((kode = 32000 Or kode = 1300 Or kode = 4000) And Not (objPas.ContactType = -32000)) Then
                row.DefaultCellStyle.BackColor = Color.Magenta
            ElseIf kode = 2000 Or kode = 2100 Or kode = 2200 Or kode = 2300 Then
                row.DefaultCellStyle.BackColor = Color.Cyan
            ElseIf kode = 24000 Or kode = 4000 Or kode = 1300 Then
                row.DefaultCellStyle.BackColor = Color.LightPink
            ElseIf kode <= 0 Then
                row.DefaultCellStyle.BackColor = Color.Yellow
            ElseIf kode = 21001 Then
                row.DefaultCellStyle.ForeColor = System.Drawing.Color.Red
            ElseIf kode = 21002 Then
                row.DefaultCellStyle.ForeColor = System.Drawing.Color.Red
            End If

            ' A student's row is blue until signed, green once signed, and black once a teacher
            ' approved it. The later check wins.
            If studentActorId <> 0 Then
                Dim savedForeColor As Color = row.DefaultCellStyle.ForeColor
                row.Cells(SSCol.StudentActorID).Value = GetProviderNo(studentActorId)
                row.Cells(SSCol.StudentActorID).ToolTipText = OpusGlobal.Instance().DSControlFiller.GetEmployeeDisplayedNameByLicenseID(studentActorId)
                row.DefaultCellStyle.ForeColor = Color.Blue
                If StudentSignedTs <> Date.MinValue Then
                    row.DefaultCellStyle.ForeColor = Color.Green
                    row.Cells(SSCol.StudentActorID).ToolTipText &= System.Environment.NewLine & "Färdig:" & StudentSignedTs.ToString()
                End If
                If TeacherApprovedTs <> Date.MinValue Then
                    row.DefaultCellStyle.ForeColor = Color.Black
                    row.Cells(SSCol.StudentActorID).ToolTipText &= System.Environment.NewLine & "Godkänd:" & TeacherApprovedTs.ToString()
                End If
                ' When the student is not the provider, the fore colour set before the student
                ' rules comes back. The student cell and tooltip stay filled.
                If studentActorId <> brukerId Then
                    'students practice for its own teacher, of is a study lab, estetic case
                    row.DefaultCellStyle.ForeColor = savedForeColor
                End If

            End If

            ' Hidden rows never reach the list, but their chart changes above remain.
            rows.Add(row)
        End If
    End Sub

    ' From Journal.12.vb; waits for: 'JusterHori' is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' True switches the grid to company view and False back to patient view. Most buttons below
    ''' follow iJaNei_, so they show only in patient view.
    ''' </summary>
    Private Sub HideFieldsForCompany(ByRef bTemp As Boolean)
        Dim iJaNei As Boolean = bTemp
        Dim iJaNei_ As Boolean = Not bTemp
        If bTemp Then
            'Denne setter bredden på feltene og/eller om det er synlig.
            If bUseJusterHori Then
                ' The payment and insurance columns get zero width as well as being hidden, so
                ' they take up no room in company view. JusterHori in the other branch lays the
                ' columns out again.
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
            Me.SplitContainer1.Height = Me.ClientRectangle.Height - Me.SplitContainer1.Top - _pic_2.Height
            Me.cmdStart(3).Visible = iJaNei

            ' The company-view label text depends on both the contact type and the language. For
            ' languages 0 and 4 the label is hidden, and other languages get resource 4081
            ' instead.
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
            If bUseJusterHori Then
                JusterHori()
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            End If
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
        ' The imaging button shows only in patient view and only when Dimaxis or VisiQuick imaging
        ' is on, or when the first X-ray link is link type 10.
        Me.PicDxStart.Visible = iJaNei_ And (bDimaxisImaging OrElse bVisiQuickImaging OrElse modDigitalNorrador.GlbXRayLink(0).Name = modDigitalNorrador.XRayLinkName(10)) 'Dimaxis imaging?
        If bVisiQuickImaging Then
            Me.cmdStart(71).Visible = False
            Me.cmdStart(72).Visible = False
            Me.cmdStart(73).Visible = False
            Me.cmdStart(74).Visible = False
            Me.cmdStart(75).Visible = False
        End If
        ' If both the worker and the patient have KjOrt set, the flash button stays disabled in
        ' either view.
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
        Me.FindingsButton.Visible = iJaNei_ And spesialistModus
        Me.DiagnosisButton.Visible = iJaNei_
        Me.TherapyButton.Visible = iJaNei_ And spesialistModus
        Me.PlannedButton.Visible = iJaNei_
        Me.CompletedButton.Visible = iJaNei_
        ' The psychologist buttons show only for a psychologist worker, and even then only in
        ' patient view.
        Me.btnPsychologistDiagnose.Visible = If(bPsychologistMode, iJaNei_, False)
        Me.btnPsychologistPlanned.Visible = If(bPsychologistMode, iJaNei_, False)
        Me.btnPsychologistCompleted.Visible = If(bPsychologistMode, iJaNei_, False)
        Me.AdminButton.Visible = iJaNei_
        Me.mtFilterButton.Visible = iJaNei_
        ' Permissions are checked only while the psychologist buttons are visible. In company view
        ' their Enabled state is left as it was.
        If bPsychologistMode AndAlso iJaNei_ Then
            btnPsychologistDiagnose.Enabled = PermissionProvider.HasAccess(OpusGlobal.Instance().Permission, OPUS.Main.Entity.Patient_Psychology_Diagnosis, OPUS.Main.Permission.Execute)
            btnPsychologistPlanned.Enabled = PermissionProvider.HasAccess(OpusGlobal.Instance().Permission, OPUS.Main.Entity.Patient_Psychology_Planned_Treatment, OPUS.Main.Permission.Execute)
            btnPsychologistCompleted.Enabled = PermissionProvider.HasAccess(OpusGlobal.Instance().Permission, OPUS.Main.Entity.Patient_Psychology_Completed_Treatment, OPUS.Main.Permission.Execute)
        End If
        ' When switching to company view, every toggle is unchecked and the status marker is
        ' cleared. This stops a filter staying active behind buttons that are now hidden.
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
            ' &H8000000F is an OLE system-colour value, so the status control goes back to a
            ' system colour instead of a fixed RGB.
            Status1.MtBackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
            Status1.MtTag = ""
        End If
        ' Filters are reset before ShowFilters runs, so ShowFilters decides the frame's visibility
        ' from the cleared state.
        ResetFilters() 'nullstiller filterene
        ShowFilters(True) 'sjekker om filter frame skal være synlig eller ikke
        'Viser navn på hvilken gruppe som er i visning
        Me.gruppeVisning = ""
        Me.cmdStart(6).Visible = iJaNei_ ' Filter
        If iJaNei_ And GlbCtakt Then 'SMS-knapp
            Me.cmdStart(8).Visible = True 'SMS-knapp
        Else
            Me.cmdStart(8).Visible = False 'SMS-knapp
        End If
        If iJaNei_ And GlbLanvivio Then 'Patienttjener
            Me.cmdLANVIVIO.Visible = True
            ' The patient-service button is placed 46 pixels to the right of the perio button.
            Me.cmdLANVIVIO.Left = Me.cmdPerio.Left + 46
        Else
            Me.cmdLANVIVIO.Visible = False
        End If
        Me.divFilterButton.Enabled = iJaNei_ ' Avdeling
        Me.cmdStart(9).Visible = iJaNei_ 'Utvid/reduser skjema
        ' Button 10 is only hidden here, never shown. Its visibility in patient view is left to
        ' other code.
        If Not iJaNei_ Then 'hide send to norrador button
            Me.cmdStart(10).Visible = False
        End If
        If bUseJusterHori Then colsButton.Enabled = iJaNei_
        If bUseJusterHori Then cols2Button.Enabled = iJaNei_
    End Sub

    ' From Journal.12.vb; waits for: 'CodeOk' is not a member of 'EprescriptionErrorCode'.
    Private Function GetEPrescriptionsInUse() As List(Of Prescription)
        Dim ePrescriptionController As New BusinessLogic.Controllers.EprescriptionController(New Rallavik.ERecept.Adapters.ProxyForskrivningsModulAdapter())
        Dim response As ReadProductsInUseResponse

        Try
            ' Prescriptions are read only for an FM user when the FM API is available. Every other
            ' path, including an exception thrown by the calls below, returns Nothing.
            If OpusGlobal.Instance().ActiveUser.IsFMUser AndAlso ePrescriptionController.IsFMApiAvailable() Then
                Dim extUserPassword As String = New BusinessLogic.Controllers.ExternalUserController().GetEncryptedPassword(OpusGlobal.Instance().ActiveUser.UserID)
                Dim patientDR As DataRow = OpusGlobal.Instance.ActiveCustomer.drActor
                Dim extUser As String = OpusGlobal.Instance().ActiveUser.UserName
                Dim fmOrg As FMOrganization = New Helper.EPrescriptionNorwayFMHelper().GetFMOrganization()
                response = ePrescriptionController.ReadPrescriptionsInUse(patientDR, extUser, extUserPassword, fmOrg.HerId)
                Select Case response.ReturnCode
                    Case EprescriptionErrorCode.CodeOk
                        Return response.Prescriptions
                    ' A missing FM library is not shown to the user. The method just returns
                    ' Nothing.
                    Case EprescriptionErrorCode.FMLibNotFound
                        'do nothing
                    Case Else
                        UserMessage.ShowError(BusinessLogic.Helpers.EprescriptionEnumToString.EprescriptionErrorCodeToString(response.ReturnCode, extUser))
                End Select
                Return Nothing
            End If
        Catch ex As Exception
        End Try

        Return Nothing
    End Function
    ' From Journal.12.vb; waits for: 'CreateNewFromAuto' is not a member of 'RemittanceFormModesEnum'.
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

    ' From Journal.12.vb; waits for: 'MultipleRemittancesResponse' is not a member of 'RemittanceResponseFormModesEnum'.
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

    ' From Journal.12.vb; waits for: 'ResponseIsSentInBolk' is not a member of 'DialogueStatusEnum'.
    Private Sub ShowElectronicDialogue()
        Dim recordId As Integer

        recordId = CType(objJr.rs.Fields("ID").Value, Integer)

        Dim dialogueCtrl As New BusinessLogic.Controllers.DialogueController()
        Dim msg As Dialogue = dialogueCtrl.GetDialogueByRecordId(recordId)

        Dim openDialogueArgs As New BusinessLogic.EventArg.OpenView.OpenDialogueEventArgs()
        ' Replies sent in bulk open in the sent-in view, and all others open in the normal message
        ' view.
        If msg.DialogueStatus = BusinessLogic.Enums.DialogueStatusEnum.ResponseIsSentInBolk Then
            openDialogueArgs.Mode = BusinessLogic.Enums.DialogueFormModesEnum.SentInMessagesView
        Else
            openDialogueArgs.Mode = BusinessLogic.Enums.DialogueFormModesEnum.MessagesView
        End If
        openDialogueArgs.RefToParentGUID = msg.MessageGUID
        openDialogueArgs.Type = msg.MessageType

        ' The e-prescription check and the cave and prescription texts apply only in Norway. The
        ' texts are fetched even when UseFM is off, through the SFM helper. Dialogues are checked
        ' with the Remittance draft type.
        If OpusGlobal.Instance().App.Country = OPUS.Main.OpusCountry.Norge Then
            If BusinessLogic.Const.General.UseFM Then
                Dim prescriptions = GetEPrescriptions()

                If Not CanContinueWithRemittanceOrRemittanceResponse(prescriptions, EPrescriptionDraftTypeMessage.Remittance) Then
                    Exit Sub
                End If
            End If

            openDialogueArgs.FmCaveText = GetFmCaveText()
            openDialogueArgs.FmPrescriptionText = GetFmPrescriptionText()
            openDialogueArgs.OpenedFromJournal = True

        End If

        MessageBroker.Instance.PostMessage(Me, openDialogueArgs, MessageQueues.Default)
    End Sub

    ' From Journal.14.vb; waits for: 'DeleteFileHandlingPermanently' is not a member of 'AuditEvent'.
    Private Sub FileDeleted(ByVal eventSender As Object, ByVal eventArgs As FileChangeEventArgs)
        UserMessage.ShowInformation(String.Format(OPUS.BusinessLogic.Properties.Resources.FileControllerFileDeleted, eventArgs.FileData.FileTitle))
        Dim event_Renamed As Main.AuditEvent
        Dim strText As String

        ' Permanent and ordinary deletions get different audit events so the trail can tell them
        ' apart.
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

        ' A second audit record is written only when the deletion bypassed the usual rule with a
        ' reason.
        If eventArgs.HasBypassReason Then
            event_Renamed = Main.AuditEvent.DeleteFileHandlingReason
            strText = String.Format("{0}: {1}", OPUS.UI.Main.Properties.Resources.frmPatientBase_Reason, eventArgs.ReasonText)
            ' Keeps the reason audit text at 255 characters at most.
            If strText.Length > 255 Then
                strText = strText.Substring(0, 255)
            End If
            Audit.AddRecord(UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, _
                    clsAudit.AuditTable.NoTable, eventArgs.FileData.DentalRecordID, 0, _
                    OPUS.Original.clsAudit.AuditType.NoType, event_Renamed, _
                    clsAudit.AuditSeverity.Medium, strText, False)
        End If
    End Sub

    ' From Journal.14.vb; waits for: 'ReportText' is not a member of 'MinorApplicationType'.
    Private Sub mnuRecall_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim ds_temp As DataSet
            ' Company-specific texts are read for the active business; otherwise business 0
            ' supplies the shared texts. Report text ID 460 is used in both cases.
            If OpusGlobal.Instance.ActiveBusiness.UseCompanySpecificReportTexts OrElse (OpusGlobal.Instance.App.MinorType = OPUS.Main.MinorApplicationType.ReportText AndAlso UpgradeSupport.OpusLang = 0) Then
                ds_temp = OpusGlobal.Instance.MainWebService.GetReportTexts(OpusGlobal.Instance.ActiveBusiness.BLID, 460)
            Else
                ds_temp = OpusGlobal.Instance.MainWebService.GetReportTexts(0, 460)
            End If

            ' With no text rows nothing is printed or recorded, whichever answer the user gives.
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


                    ' Only the first text row supplies the header and message.
                    strHeader = NotDBNullString(ds_temp.Tables("rptTekster").Rows(0).Item("Overskrift"))
                    strText = NotDBNullString(ds_temp.Tables("rptTekster").Rows(0).Item("Tekst"))
                    args.ds = ds_temp
                    args.dataMember = "rptTekster"
                    args.postageLetter = False
                    args.postagePaid = False
                    args.headerText = strHeader
                    args.messageText = strText

                    MessageBroker.Instance.PostMessage(Me, args)

                    ' After the recall print request is posted, an entry with code 22602 and
                    ' status "U" is added to the patient record, stamped with today's date.
                    Dim dataRecord As OPUS.Data.Main.DataRecord = New OPUS.Data.Main.DataRecord
                    dataRecord = New OPUS.Data.Main.DataRecord
                    dataRecord.Code = 22602
                    dataRecord.CodeX = Nothing
                    dataRecord.Status = "U"
                    dataRecord.BusinessLicenseID = OpusGlobal.Instance.ActiveBusiness.BLID
                    dataRecord.CustomerID = OpusGlobal.Instance.ActiveCustomer.ActorID
                    dataRecord.EmployeeLicenseID = OpusGlobal.Instance.ActiveEmployee.ELID
                    dataRecord.RecordText = ProjectResources.strJournalRecallRow + " " + Today.ToShortDateString
                    dataRecord.Invoiced = False
                    dataRecord.Amount = Nothing
                    Dim dataSet_temp As New DataSet
                    OpusGlobal.Instance.InsertRecord(Me, dataRecord)
                    OpusGlobal.Instance.DoRefreshDentalForms(Nothing)
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ' From Journal.14.vb; waits for: 'Administrate' is not a member of 'Permission'.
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

    ' From Journal.14.vb; waits for: 'Administrate' is not a member of 'Permission'.
    Private Sub EPrescriptionColPopup()
        Try
            Dim agent As New HealthCareAgent
            ' The personal number is passed without dashes.
            agent.PersonalNumber = OpusGlobal.Instance.ActiveEmployee.DisplayedPersonalNo.Replace("-", "")


            Dim userHasWriteAccess As Boolean = OpusGlobal.Instance.Permission.HasAccess(Main.Entity.EPrecription, Main.Permission.Administrate)
            ' Three slots; only the first two are filled here.
            Dim serviceParameters(2) As Object
            serviceParameters(0) = ExternalServiceTypeID.EPrecription
            serviceParameters(1) = agent
            mnuEreceptHandler = externalServiceController.GetContextMenu(serviceParameters, userHasWriteAccess)
            ' The controller may return no menu, in which case nothing is shown.
            If (Not mnuEreceptHandler Is Nothing) Then
                mnuEreceptHandler.Show(Me, PointToClient(New Point(System.Windows.Forms.Control.MousePosition.X, System.Windows.Forms.Control.MousePosition.Y)))
            End If
        Catch ex As Exception
            ' Errors are only written to the console; the user sees nothing.
            Console.WriteLine(ex.Message)
        End Try
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ' From Journal.15.vb; waits for: 'TraumeUsesLHPR' is not a member of 'RecordSettings'.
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

    ' From Journal.16.vb; waits for (re-checked s7-b, the windows it opens and RecordSettings.DocAlertNyJrLn/ShowDocLineSepWin build now): 'EArchiveFunctions' is not a member of 'OPUS.UI.Main' (left out of 032). (Also: frmJrLinje's LoadForm and Lagre, which wait in frmJrLinje.Waiting.vb, and its private Tn; IsCombiSelectionSurfaceAndRoot, AddComboBoxToothItem, ExaminationFormType and PrintKelaSV3 stand nowhere; GetEPrescriptions (this piece, the e-prescription adapter of 021); PrintPerio (modPerio.Forms.vb).)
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

    ' From Journal.17.vb; waits for: 'TreatmentListTypeEnum' is not declared. It may be inaccessible due to its protection level.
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

    ' From Journal.17.vb; waits for: 'Maintenance' is not a member of 'DisplayMode'.
    Private Function InCorrectDisplayModeForMacro(ByVal mode As DisplayMode) As Boolean
        Return mode = DisplayMode.Maintenance Or mode = DisplayMode.Planning
    End Function

    ' From Journal.17.vb; waits for: 'ToolStripButton1To4_Clicked' is not declared. It may be inaccessible due to its protection level.
    Friend Sub OpenJournalInPlanningMode()
        ' The button is checked first so the shared handler sees the checked state.
        PlannedButton.Checked = True
        ToolStripButton1To4_Clicked(PlannedButton, Nothing)
    End Sub

    ' From Journal.17.vb; waits for: Type 'SnomedCTStat' is not defined.
    Private Function CreateTeeth() As Boolean
        Dim ST As SnomedCTStat
        Dim id As Integer
        Dim rsStat As Jr
        Dim i As Short

        CreateTeeth = True

        If objPas.Code1 >= 0 Then
            Dim b_SkjultFinnes As Boolean = False
            Dim b_SkjultFinnesIkkeForAlle As Boolean = False
            Dim tenner(3) As Boolean

            rsStat = New Jr
            If rsStat.rs.ActiveConnection Is Nothing Then rsStat.rs.ActiveConnection = AdoCon
            ' A keyset cursor lets RecordCount below return the real row count; a forward-only
            ' cursor reports -1.
            rsStat.rs.Open("Journal where PID = " & GLBPID, , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)

            If rsStat.rs.EOF = False Then
                While Not rsStat.rs.EOF
                    'Hvis begge tekniker skjult ja er finnes
                    If BNum(rsStat.rs.Fields("Kode").Value) = 10200 Or BNum(rsStat.rs.Fields("Kode").Value) = 10100 Or _
                        (BNum(rsStat.rs.Fields("Kode").Value) = 10200 Or BNum(rsStat.rs.Fields("Kode").Value) = 10100) And BNum(rsStat.rs.Fields("Skjult").Value) = 1 Then
                        b_SkjultFinnes = True
                        ' The last row read for each of teeth 18, 28, 38 and 48 decides its flag.
                        ' Code 10100 or 10200 clears it, and any other code sets it.
                        Select Case BNum(rsStat.rs.Fields("Tann").Value)
                            Case 18
                                tenner(0) = False
                            Case 28
                                tenner(1) = False
                            Case 38
                                tenner(2) = False
                            Case 48
                                tenner(3) = False
                        End Select
                    Else
                        b_SkjultFinnesIkkeForAlle = True
                        Select Case BNum(rsStat.rs.Fields("Tann").Value)
                            Case 18
                                tenner(0) = True
                            Case 28
                                tenner(1) = True
                            Case 38
                                tenner(2) = True
                            Case 48
                                tenner(3) = True
                        End Select
                    End If
                    rsStat.rs.MoveNext()
                End While
                ' The recordset is rewound after the scan. It stays open until the end of the
                ' method.
                rsStat.rs.MoveFirst()

                ' This is True when every row has code 10100 or 10200, or when there are no rows
                ' at all. It is False as soon as any other code exists.
                If b_SkjultFinnes = True And b_SkjultFinnesIkkeForAlle = False Then
                    _StatusButtonForPatient = True
                ElseIf b_SkjultFinnes = True And b_SkjultFinnesIkkeForAlle = True Then
                    _StatusButtonForPatient = False
                ElseIf b_SkjultFinnes = False And b_SkjultFinnesIkkeForAlle = True Then
                    _StatusButtonForPatient = False
                End If
            Else
                _StatusButtonForPatient = True
            End If


            If (objPas.KjOrt = False) AndAlso (objNet.Utg1 = 5 Or objNet.Utg1 = 6 Or objNet.Utg1 = 2) Then
                Dim autoAdding As Boolean = Convert.ToBoolean(_recordSettings.Item(RecordSettings.AutoAddStockCoveredTeeth).Value.ToString)

                'Hvis ingen tenner finnes
                If b_SkjultFinnes = False Then
                    Dim minDate As Date
                    If b_SkjultFinnesIkkeForAlle = True Then
                        minDate = IkkeNullDato(ModODBC.sqlGet("SELECT Top 1 Dato FROM Journal WHERE PID = " & GLBPID & " ORDER BY Dato", True, Nothing))
                        ' A zero date from the lookup falls back to the current time.
                        If minDate = #12:00:00 AM# Then
                            minDate = Now
                        Else
                            ' Dating the baseline 60 seconds before the earliest entry makes it
                            ' sort first. An earliest entry at 10:00:00 gives 09:59:00.
                            minDate = DateAdd(DateInterval.Second, -60, minDate)
                        End If
                    Else
                        minDate = Now
                    End If

                    Dim dateOfBirth As Date = CType(OpusGlobal.Instance().ActiveCustomer, MainActor).BirthDate
                    ' DateDiff by year counts calendar-year boundaries, not completed years.
                    ' Someone born on 31 December counts as 13 on 1 January of the year thirteen
                    ' later. From then on they get the permanent set.
                    If DateDiff(DateInterval.Year, dateOfBirth, Today, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) < 13 Then 'Set milk teeth
                        Dim msgamelketenner As String = ""
                        If rsStat.rs.RecordCount = 0 Then
                            msgamelketenner = LoadResString("strAutomaticRegistrationOfMilkTeeth") & vbNewLine & LoadResString("strAutomaticRegistrationOfMilkTeeth2")
                        Else
                            msgamelketenner = LoadResString("strAutomaticRegistrationOfMilkTeeth3") & vbNewLine & LoadResString("strAutomaticRegistrationOfMilkTeeth4") & vbNewLine & LoadResString("strAutomaticRegistrationOfMilkTeeth2")
                        End If

                        If Not autoAdding Then
                            autoAdding = UserMessage.ShowQuestion(msgamelketenner) = Windows.Forms.DialogResult.Yes
                        End If

                        If autoAdding Then
                            ST = New SnomedCTStat(AdoCon)
                            For i = 11 To 45
                                ' Each baseline row is stored with code 10200, status 'D', RefTBID
                                ' 0 and today's date in the text, but dated minDate. Its new ID is
                                ' passed on for the SNOMED statistics update.
                                id = sqlGetNumber2("INSERT INTO Journal (Kode, BID, RID, User_ID, CodeX, Tann, Tekst, Status, PID, Dato, RefTBID) VALUES (" & 10200 & ", " & pubWID & ", " & pubCID & ", " & OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID.ToString() & ", 1, " & i & ", '[a] " & LoadResString(328) & " " & Microsoft.VisualBasic.Compatibility.VB6.Support.Format(Today, "Short date") & "', 'D', " & GLBPID & ", " & JrsqlDato(minDate) & ", 0)")
                                ST.Snomed_UpdateStatFromID(id, False, False)
                                ' Skipping from 15 to 20 lets Next land on 21, so the milk set is
                                ' 11-15, 21-25, 31-35 and 41-45: 20 entries in all.
                                If i = 15 Or i = 25 Or i = 35 Then i = i + 5
                            Next

                            ' False tells the caller that baseline entries were inserted. It is
                            ' returned True when nothing was added.
                            CreateTeeth = False
                            Exit Function
                        End If
                    Else 'Set permanent teeth
                        Dim msguttannsett As String = ""

                        If rsStat.rs.RecordCount = 0 Then
                            msguttannsett = LoadResString("strAutomaticRegistrationOfPermanentTeeth") & vbNewLine & LoadResString("strAutomaticRegistrationOfPermanentTeeth2")
                        Else
                            msguttannsett = LoadResString("strAutomaticRegistrationOfPermanentTeeth3") & vbNewLine & LoadResString("strAutomaticRegistrationOfPermanentTeeth4") & vbNewLine & LoadResString("strAutomaticRegistrationOfPermanentTeeth2")
                        End If

                        ' Without the setting, the question is asked only when RegMerged is
                        ' DBNull. Otherwise no permanent teeth are added.
                        If Not autoAdding AndAlso IsDBNull(CType(_opusGlobal.ActiveCustomer, Actor).drActor.Item("RegMerged")) Then
                            autoAdding = UserMessage.ShowQuestion(msguttannsett) = Windows.Forms.DialogResult.Yes
                        End If

                        If autoAdding Then
                            ST = New SnomedCTStat(AdoCon)
                            For i = 0 To 3
                                ' A wisdom tooth is added only when the last row read for it had a
                                ' code other than 10100 or 10200. A tooth with no rows stays
                                ' False.
                                If tenner(i) = True Then
                                    Select Case i
                                        Case 0
                                            id = sqlGetNumber2("INSERT INTO Journal (Kode, BID, RID, User_ID, CodeX, Tann, Tekst, Status, PID, Dato, RefTBID) VALUES (" & 10100 & ", " & pubWID & ", " & pubCID & ", " & OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID.ToString() & ", 1, 18, '[a] " & LoadResString(329) & " " & Microsoft.VisualBasic.Compatibility.VB6.Support.Format(Today, "Short date") & "', 'D', " & GLBPID & ", " & JrsqlDato(minDate) & ", 0)")
                                        Case 1
                                            id = sqlGetNumber2("INSERT INTO Journal (Kode, BID, RID, User_ID, CodeX, Tann, Tekst, Status, PID, Dato, RefTBID) VALUES (" & 10100 & ", " & pubWID & ", " & pubCID & ", " & OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID.ToString() & ", 1, 28, '[a] " & LoadResString(329) & " " & Microsoft.VisualBasic.Compatibility.VB6.Support.Format(Today, "Short date") & "', 'D', " & GLBPID & ", " & JrsqlDato(minDate) & ", 0)")
                                        Case 2
                                            id = sqlGetNumber2("INSERT INTO Journal (Kode, BID, RID, User_ID, CodeX, Tann, Tekst, Status, PID, Dato, RefTBID) VALUES (" & 10100 & ", " & pubWID & ", " & pubCID & ", " & OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID.ToString() & ", 1, 38, '[a] " & LoadResString(329) & " " & Microsoft.VisualBasic.Compatibility.VB6.Support.Format(Today, "Short date") & "', 'D', " & GLBPID & ", " & JrsqlDato(minDate) & ", 0)")
                                        Case 3
                                            id = sqlGetNumber2("INSERT INTO Journal (Kode, BID, RID, User_ID, CodeX, Tann, Tekst, Status, PID, Dato, RefTBID) VALUES (" & 10100 & ", " & pubWID & ", " & pubCID & ", " & OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID.ToString() & ", 1, 48, '[a] " & LoadResString(329) & " " & Microsoft.VisualBasic.Compatibility.VB6.Support.Format(Today, "Short date") & "', 'D', " & GLBPID & ", " & JrsqlDato(minDate) & ", 0)")
                                    End Select

                                    ST.Snomed_UpdateStatFromID(id, False, False)
                                End If
                            Next

                            ST = New SnomedCTStat(AdoCon)
                            For i = 11 To 47
                                id = sqlGetNumber2("INSERT INTO Journal (Kode, BID, RID, User_ID, CodeX, Tann, Tekst, Status, PID, Dato, RefTBID) VALUES (" & 10100 & ", " & pubWID & ", " & pubCID & ", " & OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID.ToString() & ", 1, " & i & ", '[a] " & LoadResString(329) & " " & Microsoft.VisualBasic.Compatibility.VB6.Support.Format(Today, "Short date") & "', 'D', " & GLBPID & ", " & JrsqlDato(minDate) & ", 0)")
                                ST.Snomed_UpdateStatFromID(id, False, False)
                                ' Skipping from 17 to 20 lets Next land on 21, so the permanent
                                ' set is 11-17, 21-27, 31-37 and 41-47: 28 entries. Teeth 18, 28,
                                ' 38 and 48 are handled by the loop above.
                                If i = 17 Or i = 27 Or i = 37 Then i = i + 3
                            Next

                            CreateTeeth = False
                        End If
                    End If

                End If
            End If
            rsStat.rs.Close()
        End If
    End Function

    ' From Journal.18.vb; waits for: Type 'frmEndreJrTxt' is not defined.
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

    ' From Journal.19.vb; waits for: 'ViewingOnly' is not a member of 'RemittanceFormModesEnum'.
    Private Sub mnuShowTreatmentRequest_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The ID comes from the record currently positioned in objJr.rs.
        Dim treatmentRequestID As Int32 = CInt(objJr.rs.Fields("ID").Value)
        Dim treatmentRequest As TreatmentRequest = New TreatmentRequestController().GetTreatmentRequestByRecordId(treatmentRequestID)
        Dim eventArg As New OpenTreatmentRequestEventArgs
        eventArg.Mode = RemittanceFormModesEnum.ViewingOnly
        eventArg.tr = treatmentRequest
        MessageBroker.Instance.PostMessage(Me, eventArg, MessageQueues.General)
    End Sub

    ' From Journal.19.vb; waits for: 'Create' is not a member of 'RemittanceFormModesEnum'.
    Private Sub mnuTreatmentRequest_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim eventArg2 As New OpenTreatmentRequestEventArgs
        eventArg2.Mode = RemittanceFormModesEnum.Create
        MessageBroker.Instance.PostMessage(Me, eventArg2, MessageQueues.General)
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

    ' From Journal.19.vb; waits for: 'pAterforJournal' is not a member of 'JOURNAL1'.
    Private Sub ReverseTextComments(ByVal id As Integer)
        Dim blnResult As Boolean
        Dim lngRef As Long
        Dim textCommentsController As New JournalController()
        Dim selectedRowsDS As New DataSet
        Try
            selectedRowsDS = textCommentsController.GtalsaNixTextCommentByID(id)
            If selectedRowsDS.Tables(0).Rows.Count > 0 Then
                For Each row As DataRow In selectedRowsDS.Tables(0).Rows
                    ' Each comment row is handled on its own, so a failure partway leaves earlier
                    ' rows already processed.
                    JOURNAL1.pAterforJournal(CInt(row("ID")), blnResult, lngRef, Nothing, -1)
                Next
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "CreateJournalTextRow")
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

    ' From Journal.2.vb; waits for: 'ActorChanged' is not declared. It may be inaccessible due to its protection level.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Dim PrevCursor As Cursor
        PrevCursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Try

            With Global.OPUS.Global.OpusGlobal.Instance()
                RemoveHandler .RefreshDentalForms, AddressOf RefreshDentalForms
                RemoveHandler .SignLines, AddressOf SignAllLines
                RemoveHandler .ActiveEmployeeChanged, AddressOf ActiveEmployeeChanged
                RemoveHandler .ActiveUserChanged, AddressOf ActiveUserChanged
                RemoveHandler .ActiveCustomerChanged, AddressOf ActorChanged
                RemoveHandler .ActiveCustomerRefreshed, AddressOf ActorRefreshed
                RemoveHandler .VisiQuickImageReceived, AddressOf VisiQuickImageReceived
            End With

            If Disposing Then
                If Not _KjTann_0 Is Nothing Then
                    DisposeImage(_KjTann_0)
                    _KjTann_0.Dispose()
                    _KjTann_0 = Nothing
                End If
                If Not _KjTann_1 Is Nothing Then
                    DisposeImage(_KjTann_1)
                    _KjTann_1.Dispose()
                    _KjTann_1 = Nothing
                End If
                If Not _KjTann_2 Is Nothing Then
                    DisposeImage(_KjTann_2)
                    _KjTann_2.Dispose()
                    _KjTann_2 = Nothing
                End If
                If Not _KjTann_3 Is Nothing Then
                    DisposeImage(_KjTann_3)
                    _KjTann_3.Dispose()
                    _KjTann_3 = Nothing
                End If
                If Not kjBilde Is Nothing Then
                    Me.pic2.Controls.Remove(kjBilde)
                    DisposeImage(kjBilde)
                    kjBilde.Dispose()
                    kjBilde = Nothing
                End If
                If Not kjTann0 Is Nothing Then
                    Me.pic2.Controls.Remove(kjTann0)
                    DisposeImage(kjTann0)
                    kjTann0.Dispose()
                    kjTann0 = Nothing
                End If
                If Not kjTann1 Is Nothing Then
                    Me.pic2.Controls.Remove(kjTann1)
                    DisposeImage(kjTann1)
                    kjTann1.Dispose()
                    kjTann1 = Nothing
                End If
                If Not kjTann2 Is Nothing Then
                    Me.pic2.Controls.Remove(kjTann2)
                    DisposeImage(kjTann2)
                    kjTann2.Dispose()
                    kjTann2 = Nothing
                End If
                If Not kjTann3 Is Nothing Then
                    Me.pic2.Controls.Remove(kjTann3)
                    DisposeImage(kjTann3)
                    kjTann3.Dispose()
                    kjTann3 = Nothing
                End If

                Me.PanelStatus.Controls.Remove(pic2)
                Me.ToolStripContainer1.ContentPanel.Controls.Remove(PanelStatus)
                Me.Controls.Remove(Me.ToolStripContainer1)

                ' The buttons let go of their image lists before those lists are disposed below.
                Me._cmdStart_0.ImageList = Nothing
                Me._cmdStart_1.ImageList = Nothing
                Me._cmdStart_2.ImageList = Nothing
                Me.cmdFinn.ImageList = Nothing
                Me._cmdStart_70.ImageList = Nothing
                Me._cmdStart_71.ImageList = Nothing
                Me._cmdStart_72.ImageList = Nothing
                Me._cmdStart_73.ImageList = Nothing
                Me._cmdStart_74.ImageList = Nothing
                Me._cmdStart_75.ImageList = Nothing

                Me._cmdStart_0.ImageList = Nothing
                Me._cmdStart_1.ImageList = Nothing
                Me._cmdStart_2.ImageList = Nothing
                Me._cmdStart_3.ImageList = Nothing
                Me._cmdStart_6.ImageList = Nothing
                Me._cmdStart_8.ImageList = Nothing
                Me._cmdStart_9.ImageList = Nothing
                Me._cmdStart_10.ImageList = Nothing
                Me._cmdStart_11.ImageList = Nothing

                If Not ImageList1 Is Nothing Then
                    DisposeImages(ImageList1)
                    ImageList1.Dispose()
                    ImageList1 = Nothing
                End If
                If Not ImageList2 Is Nothing Then
                    DisposeImages(ImageList2)
                    ImageList2.Dispose()
                    ImageList2 = Nothing
                End If
                If Not ImageList3 Is Nothing Then
                    DisposeImages(ImageList3)
                    ImageList3.Dispose()
                    ImageList3 = Nothing
                End If
                If Not ImageList4 Is Nothing Then
                    DisposeImages(ImageList4)
                    ImageList4.Dispose()
                    ImageList4 = Nothing
                End If

                If Not (components Is Nothing) Then
                    components.Dispose()
                    components = Nothing
                End If

                ' Clears the shared default instance so it does not keep a disposed form.
                If Not m_vb6FormDefInstance Is Nothing Then
                    m_vb6FormDefInstance = Nothing
                End If

                If Not Me.Status1 Is Nothing Then
                    Me.PanelStatus.Controls.Remove(Me.Status1)
                    Me.Status1.Dispose()
                    Me.Status1 = Nothing
                End If

                If Not Me.JournalStatus1 Is Nothing Then
                    Me.ToolStripContainer1.ContentPanel.Controls.Remove(Me.JournalStatus1)
                    Me.JournalStatus1.Dispose()
                    Me.JournalStatus1 = Nothing
                End If

                If Not Me.journalDataSet Is Nothing Then
                    Me.journalDataSet.Clear()
                    Me.journalDataSet.Dispose()
                    Me.journalDataSet = Nothing
                End If

                If Not Me.stringBuilder Is Nothing Then
                    Me.stringBuilder.Remove(0, Me.stringBuilder.Length)
                    Me.stringBuilder = Nothing
                End If

                ' Detaches the shared MainOpus.objJr recordset from its connection when this form
                ' closes.
                If Not MainOpus.objJr.rs.ActiveConnection Is Nothing Then
                    MainOpus.objJr.rs.ActiveConnection = Nothing
                End If
            End If
        Catch ex As Exception
            VisErr(Me, ex, "Journal.Dispose")
        Finally
            Cursor.Current = PrevCursor
        End Try
        MyBase.Dispose(Disposing)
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

    ' From Journal.20.vb; waits for: 'KortTidTandVård' is not a member of 'SjukraApplicationType'.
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

    ' From Journal.20.vb; waits for: 'Dokument' is not a member of 'Entity'.
    Private Function CanEditLockedDocumentRow(kode As Integer) As Boolean
        ' In release builds locked document rows are never editable.
        If BusinessLogic.Const.General.IsRelease Then
            Return False
        End If

        Dim codes As Integer() = {22100, 22150, 29392, 29399, 32100, 32101, _
                                  32102, 32103, 32104, 22800, 22801, 22802, _
                                  22803, 22805, 22806, 22850}
        ' The code must be in the list, and the user must also have Modify access to documents.
        Return Array.IndexOf(codes, kode) >= 0 AndAlso
               OpusGlobal.Instance().Permission.HasAccess(Main.Entity.Dokument, Main.Permission.Modify)
    End Function


    ' From Journal.4.vb; waits for: 'Soskenmoderarsjon' is not a member of 'RecordSettings'.
    ''' <summary>
    ''' A change is only acted on after load and outside Refreshing, and it is compared with the
    ''' value captured on Enter.
    ''' </summary>
    Private Sub cboRefusjon_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRefusjon.SelectedIndexChanged

        If loaded And Not Refreshing Then
            If oldRefusjon <> VB6.GetItemData(cboRefusjon, cboRefusjon.SelectedIndex) Then
                ' If the user answers No, the combo keeps the new selection, but objPas and
                ' oldRefusjon are left unchanged.
                If (UserMessage.ShowWarningQuestion(Me, LoadResString(4006)) = DialogResult.Yes) Then
                    ' The sibling discount notice appears only for refund categories 1 and 2, and
                    ' only when that record setting is on.
                    If (_recordSettings(RecordSettings.Soskenmoderarsjon).Value = True) AndAlso _
                        (VB6.GetItemData(cboRefusjon, cboRefusjon.SelectedIndex) = 1 Or VB6.GetItemData(cboRefusjon, cboRefusjon.SelectedIndex) = 2) Then
                        UserMessage.ShowInformation(LoadResString("strSoskenModerasjonQ"))
                    End If
                    objPas.Refusjon = CShort(VB6.GetItemData(cboRefusjon, cboRefusjon.SelectedIndex))
                    objPas.UpdateOrthoRefund(objPas.Refusjon)
                    ' Recalculating the agreement is optional; the refund category is saved either
                    ' way.
                    Dim laspopnet As DialogResult = UserMessage.ShowQuestion(Me, LoadResString(9347))
                    If laspopnet = DialogResult.Yes Then
                        modKjOrt.RecalcAvtale(GLBPID, CShort(VB6.GetItemData(cboRefusjon, cboRefusjon.SelectedIndex)))
                    End If
                    ' oldRefusjon is updated only after the change is accepted, so later changes
                    ' compare against the last accepted value.
                    oldRefusjon = CShort(VB6.GetItemData(cboRefusjon, cboRefusjon.SelectedIndex))
                End If
            End If
        End If
    End Sub

    ' From Journal.5.vb; waits for: 'All' is not a member of 'DisplayMode'.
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

    ' From Journal.8.vb; waits for: 'PosSpesialist' is not a member of 'Journal'.
    ''' <summary>
    ''' Lays out the journal for the current patient and worker: centres Status1, places the imaging
    ''' panel, sets grid columns by objWkr.KjOrt, objPas.JType and language, and chains the sum
    ''' labels leftward from cmdFinn. Errors go to HandleError.
    ''' </summary>
    Friend Sub ResizeJournal() 'вместо ResizeBehJournal

        Try
            Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Status1.Visible = False 'Husk at SSTab rutiner ikke må kjøre før Status1 er okkupert med rett pasient
            'UPGRADE_WARNING: Couldn't resolve default property of object kjKasusTekst.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            kjKasusTekst.Visible = False

            ' / gives a Double that is rounded on assignment. Example: DV.Left 0, DV.Width 801,
            ' Status1.Width 300 gives 400.5 - 150 = 250.5, stored as 250 by banker's rounding.
            Status1.Left = (DV.Left + DV.Width) / 2 - Status1.Width / 2 'Alltid midt i

            Me.PosSpesialist()
            ' ResizeXrayPanel places pic2 and PanelImaging from the current DV.Width and
            ' PanelStatus.Height.
            Me.ResizeXrayPanel()

            'UPGRADE_WARNING: Couldn't resolve default property of object kjKasusTekst.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            kjKasusTekst.Top = 0
            'UPGRADE_WARNING: Couldn't resolve default property of object kjKasusTekst.Left. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            kjKasusTekst.Left = (DV.Left + DV.Width) / 2 - PanelStatus.Width / 2
            'UPGRADE_WARNING: Couldn't resolve default property of object kjKasusTekst.Width. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Couldn't resolve default property of object pic2.Width. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            kjKasusTekst.Width = pic2.Width
            'UPGRADE_WARNING: Couldn't resolve default property of object kjKasusTekst.Height. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Couldn't resolve default property of object pic2.Height. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            kjKasusTekst.Height = pic2.Height 'Ikke overta litt av Status1 sin underside

            'UPGRADE_WARNING: Couldn't resolve default property of object picU.Width. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            picU.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - VB6.PixelsToTwipsX(picU.Left))
            'UPGRADE_WARNING: Couldn't resolve default property of object picD.Width. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            picD.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - VB6.PixelsToTwipsX(picD.Left))

            ' SettKnapper runs only when height is left below SplitContainer1.Top after pic(2),
            ' and objPas.Code1 is not negative. Example: client height 700, SplitContainer1.Top
            ' 100 and pic(2).Height 150 leave 450.
            If (Me.ClientRectangle.Height - SplitContainer1.Top - pic.Item(2).Height > 0) AndAlso (objPas.Code1 >= 0) Then Me.SettKnapper(iVenstreKnapp)

            'UPGRADE_WARNING: Couldn't resolve default property of object objWkr. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
            If objWkr.KjOrt = False Then
                'Privat/tannlege
                'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Tn. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                DV.Columns(SSCol.Tn).Width = 20
                DV.Columns(SSCol.Tn).Visible = True
                'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Flate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                DV.Columns(SSCol.Flate).Width = 40
                DV.Columns(SSCol.Flate).Visible = True
                ' In Danish the Takst column widens to 71 and takes the strProdNo header; other
                ' languages keep their header at width 37.
                Select Case OpusLang
                    Case Language.Danish
                        'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        DV.Columns(SSCol.Takst).Width = 71
                        'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst.Header_. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        DV.Columns(SSCol.Takst).HeaderText = LoadResString("strProdNo")
                    Case Else
                        'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        DV.Columns(SSCol.Takst).Width = 37
                End Select
                'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.ProductID. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                DV.Columns(SSCol.ProductID).Visible = False
                'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.ReferencePrice. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                DV.Columns(SSCol.ReferencePrice).Visible = False
                'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Diagnose. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                DV.Columns(SSCol.Diagnose).Visible = False
                'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                DV.Columns(SSCol.Takst).Visible = True
                'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.t. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                DV.Columns(SSCol.t).Width = 17
                'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.t.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                DV.Columns(SSCol.t).Visible = True
            Else
                'Kjeveortoped
                If objPas.JType = True Then
                    'Private
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Tn. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.Tn).Width = 0
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Tn.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.Tn).Visible = False
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Flate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.Flate).Width = 0
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Flate.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.Flate).Visible = False
                    ' Same Takst rule as in the first branch; here the tooth, surface, product,
                    ' diagnosis, reference price and t columns are hidden.
                    Select Case OpusLang
                        Case Language.Danish
                            'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            DV.Columns(SSCol.Takst).Width = 71
                            'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst.Header_. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            DV.Columns(SSCol.Takst).HeaderText = LoadResString("strProdNo")
                        Case Else
                            'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            DV.Columns(SSCol.Takst).Width = 37
                    End Select
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.Takst).Visible = True
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.ProductID. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.ProductID).Width = 0
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.ProductID. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.ProductID).Visible = False
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Diagnose. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.Diagnose).Width = 0
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Diagnose. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.Diagnose).Visible = False
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.ReferencePrice. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.ReferencePrice).Width = 0
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.ReferencePrice. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.ReferencePrice).Visible = False
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.t. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.t).Width = 0
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.t. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.t).Visible = False
                Else
                    'Trygd
                    DV.Columns(SSCol.Tn).Width = 20
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Tn.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.Tn).Visible = True
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Flate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.Flate).Width = 40
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Flate.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.Flate).Visible = True
                    ' Same Takst rule as in the first branch.
                    Select Case OpusLang
                        Case Language.Danish
                            'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            DV.Columns(SSCol.Takst).Width = 71
                            'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst.Header_. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            DV.Columns(SSCol.Takst).HeaderText = LoadResString("strProdNo")
                        Case Else
                            'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            DV.Columns(SSCol.Takst).Width = 37
                    End Select

                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.ProductID. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.ProductID).Visible = False
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.ReferencePrice. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.ReferencePrice).Visible = False
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Diagnose. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.Diagnose).Visible = False
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.Takst).Visible = True
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.t. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.t).Width = 17
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.t.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.t).Visible = True
                End If
            End If

            'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Tekst. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            DV.Columns(SSCol.Tekst).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            If GlbSuperBin = True Then
            End If
            'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Hon. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            lSum.Width = DV.Columns(SSCol.Hon).Width
            'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Hon. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            lBehSum.Width = DV.Columns(SSCol.Hon).Width
            ' All summary labels take the Hon column's width.
            lFBehSum.Width = lBehSum.Width
            lblPatAvgSum.Width = lBehSum.Width
            lblFKArvodeSum.Width = lBehSum.Width
            lblKarensVal.Width = lBehSum.Width
            ' Labels are chained right to left from cmdFinn, each Left computed from the one set
            ' just before, so these lines must keep their order. Example: cmdFinn.Left 900 and
            ' lSum.Width 80 give lSum.Left 816 and lFSum.Left 816 - lFSum.Width.
            lSum.Left = cmdFinn.Left - lSum.Width - 4
            lFSum.Left = lSum.Left - lFSum.Width
            lBehSum.Left = lFSum.Left - lBehSum.Width
            lFBehSum.Left = lBehSum.Left - lFBehSum.Width
            lblPatAvgSum.Left = lFBehSum.Left - lblPatAvgSum.Width
            lblPatAvg.Left = lblPatAvgSum.Left - lblPatAvg.Width
            lblFKArvodeSum.Left = lblPatAvg.Left - lblFKArvodeSum.Width
            lblFKArvode.Left = lblFKArvodeSum.Left - lblFKArvode.Width
            lblKarensVal.Left = lblFKArvode.Left - lblKarensVal.Width
            lblKarens.Left = lblKarensVal.Left - lblKarens.Width
            ' Placed from lblFKArvode, so its right edge lines up with that of lblKarensVal.
            lblKarensToolTip.Left = lblFKArvode.Left - lblKarensToolTip.Width

            If newGraphics Then
                ' With newGraphics the split container ends where _pic_2 begins.
                SplitContainer1.Height = _pic_2.Top - SplitContainer1.Top
            End If

            Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            Me.HandleError(ex, "Journal.ResizeJournal")
        End Try

    End Sub

    ' From Journal.8.vb; waits for: 'ShowImageList' is not declared (stands nowhere; modDigitalNorrador builds, re-checked s7-M).
    ''' <summary>
    ''' With movePaneOnly it only recentres pic2, and PanelImaging beside it, when both objPas.KjOrt
    ''' and objWkr.KjOrt are set, and starts no imaging.
    ''' </summary>
    Private Sub ResizeXrayPanel(Optional ByVal movePaneOnly As Boolean = False)
        If movePaneOnly Then
            'modified just slider position
            If objPas.KjOrt AndAlso objWkr.KjOrt Then
                'EV-125245-->
                'if ortho antell ortho and use
                If bDimaxisImaging OrElse bShickImaging OrElse bVisiQuickImaging Then
                    'EV-188282
                    Dim iLeft As Integer = (Me.DV.Width - pic2.Width - PanelImaging.Width - 10) / 2
                    ' Positions are written only when they differ, so repeated calls at an
                    ' unchanged width leave the controls alone.
                    If iLeft <> pic2.Left Then
                        pic2.Left = iLeft
                        PanelImaging.Left = pic2.Right + 10
                    End If
                Else
                    'EV-188282
                    Dim iLeft As Integer = (Me.DV.Width - pic2.Width) / 2
                    If iLeft <> pic2.Left Then
                        pic2.Left = iLeft

                    End If
                End If
                'EV-125245<--
            End If
            Exit Sub
        End If
        Dim picTop As Integer = 0
        Dim intImgCnt As Integer
        PanelStatus.Top = picTop

        'EV-125245-->
        If bDimaxisImaging OrElse bShickImaging OrElse bVisiQuickImaging Then
            ' Imaging starts only for Code1 above 0, while ResizeJournal calls SettKnapper already
            ' at 0.
            If objPas.Code1 > 0 Then
                ' Only the first set flag, in the order Dimaxis, Shick, VisiQuick, is used.
                If bDimaxisImaging Then
                    Call modDigitalNorrador.StartNorrador(Me.Handle.ToInt32, 10, V8Hybrid, "I", True)
                    Call ShowImageList(DxImgCnt)
                ElseIf bShickImaging Then
                    Call ShowImageList(CDR.CdrStudies(objPas.Code1))
                ElseIf bVisiQuickImaging Then
                    Call ShowImageList(intImgCnt)
                End If

            End If
        End If
        'EV-125245<--

        If objPas.KjOrt AndAlso objWkr.KjOrt Then
            If PanelImaging.Height <> PanelStatus.Height Then

                PanelImaging.Height = PanelStatus.Height
            End If

            'EV-125245-->
            'if ortho antell ortho and use
            If bDimaxisImaging OrElse bShickImaging OrElse bVisiQuickImaging Then
                ' Same centring as the movePaneOnly path, with a 10 pixel gap between pic2 and
                ' PanelImaging.
                pic2.Left = (Me.DV.Width - pic2.Width - PanelImaging.Width - 10) / 2
                PanelImaging.Left = pic2.Right + 10
            Else
                pic2.Left = (Me.DV.Width - pic2.Width) / 2
            End If
            'EV-125245<--
        Else
            ' Left is reset only together with Height; when Height is already 388, PanelImaging
            ' keeps whatever Left it has.
            If (PanelImaging.Height <> 388) Then
                'EV-197129
                PanelImaging.Left = 988
                PanelImaging.Height = 388
            End If
        End If
    End Sub

    ' From Journal.8.vb; waits for: 'Language' is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' Norwegian only: voids the rounding lines (Kode 2600) of invoice intFaktID for the current
    ''' patient and returns the sum of their Hon. In other languages it returns 0 and changes
    ''' nothing.
    ''' </summary>
    Private Function ClearRoundingAmount(ByVal intFaktID As Integer, ByVal intBetID As Integer) As Double
        Dim retVal As Double = 0
        Try
            If (OpusLang = Language.Norwegian) Then
                Dim sqlStr As String = ""
                Dim avrund As New ADODB.Recordset
                sqlStr = "SELECT * FROM Journal " & "WHERE FaktID = " & intFaktID & " AND PID=" & GLBPID & " AND Kode = " & 2600
                avrund.Open(sqlStr, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                If avrund.EOF = False Then
                    Do While Not avrund.EOF
                        ' Hon is summed and written into Tekst before it is set to DBNull below,
                        ' so these steps must keep their order. Example: rounding rows of 0.40 and
                        ' -0.15 return 0.25.
                        retVal += avrund("Hon").Value
                        ' Negating Kode to -2600 takes the line out of the Kode = 2600 query, so a
                        ' second call for the same invoice finds nothing and returns 0.
                        avrund("Kode").Value = -1 * avrund("Kode").Value
                        avrund("Tekst").Value = LoadResString(4044) & ": " & avrund("Tekst").Value & "," & LoadResString(4045) & " " & intBetID & " ; " & GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & CStr(avrund("Hon").Value)
                        avrund("Fakturert").Value = True
                        avrund("Hon").Value = DBNull.Value
                        avrund.Update()
                        avrund.MoveNext()
                    Loop
                End If
                avrund.Close()
                avrund = Nothing
            End If
            ' On an exception this assignment is skipped and the function returns 0, while rows
            ' already updated stay updated.
            ClearRoundingAmount = retVal
        Catch ex As Exception
            Me.HandleError(ex, "Journal.ClearRoundingAmount")
        End Try

    End Function

    ' From Journal.8.vb; waits for: 'Language' is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' Reverses receipt ID: returns False when the terminal prompt or the confirmation is declined,
    ''' True once its journal rows are processed.
    ''' </summary>
    Friend Function RevKvittering(ByRef ID As Integer) As Boolean

        Dim retVal As Boolean
        Dim SQLString As String = ""
        Dim RsBet As ADODB.Recordset

        Dim DoDeletePayment As DeleteCardPaymentByPayTerminal

        DoDeletePayment = DoDeleteCardPaymentByPayTerminal(ID)


        ' noDoNotDelete ends here with False, before any prompt for 4043.
        If DoDeletePayment <> DeleteCardPaymentByPayTerminal.noDoNotDelete Then
            Dim Delete As Boolean = False
            Select Case DoDeletePayment
                Case DeleteCardPaymentByPayTerminal.yesDelete
                    ' yesDelete still needs this second confirmation; any other value deletes
                    ' without asking.
                    If ShowWarningQuestion(Me, LoadResString(4043)) = System.Windows.Forms.DialogResult.Yes Then
                        Delete = True
                    End If
                Case Else
                    Delete = True
            End Select

            If Delete Then

                RsBet = New ADODB.RecordsetClass
                SQLString = "SELECT * FROM Journal " & "WHERE BetID = " & ID & " AND PID=" & GLBPID
                RsBet.Open(SQLString, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                If RsBet.EOF = False Then
                    Select Case OpusLang
                        Case Language.Swedish
                            ' Swedish only, and only when the receipt has journal rows: its Kode
                            ' 32000 rows linked by TVRID are deleted outright, not voided.
                            SQLString = "Delete from journal WHERE TVRID = " & ID & " and KODE = " & 32000
                            modODBC.sqlExecute(SQLString, 0, True)
                    End Select
                    Do While Not RsBet.EOF
                        ' Rounding lines are voided as in ClearRoundingAmount: Kode negated, text
                        ' prefixed, Fakturert set and Hon cleared.
                        If RsBet("Kode").Value = CShort(2600) Then
                            RsBet("Kode").Value = -1 * RsBet("Kode").Value
                            ' The BetID written into the text comes from the current row of
                            ' objJr.rs, not from ID.
                            RsBet("Tekst").Value = LoadResString(4044) & ": " & RsBet("Tekst").Value & "," & LoadResString(4045) & " " & CStr(objJr.rs("BetID").Value) & " ; " & GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & CStr(RsBet("Hon").Value)
                            RsBet("Fakturert").Value = True : RsBet("Hon").Value = DBNull.Value
                        ElseIf RsBet("Kode").Value = CShort(7500) Or RsBet("Kode").Value = CShort(7501) Or RsBet("Kode").Value = CShort(3400) Then
                            Dim dtmR As Date = sqlGet("Select Dato From Journal Where ID=" & ID, True, Nothing)
                            ' Short Date strings compare the calendar day only, so a row is voided
                            ' here when it is dated the same day as the receipt, whatever the
                            ' time.
                            If VB6.Format(RsBet("Dato").Value, "Short Date") = VB6.Format(dtmR, "Short Date") Then
                                RsBet("Kode").Value = -1 * RsBet("Kode").Value
                                RsBet("Tekst").Value = LoadResString(4044) & ": " & RsBet("Tekst").Value & "," & LoadResString(4045) & " " & CStr(objJr.rs("BetID").Value) & " ; " & GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & CStr(RsBet("Hon").Value)
                                RsBet("Fakturert").Value = True : RsBet("Hon").Value = DBNull.Value
                            Else
                                ' Rows from another day are not voided but detached from the
                                ' receipt, so they count as unbilled again.
                                RsBet("Fakturert").Value = False : RsBet("BetID").Value = DBNull.Value
                            End If
                        Else
                            ' Every other code is detached the same way, without being voided.
                            RsBet("Fakturert").Value = False : RsBet("BetID").Value = DBNull.Value
                        End If
                        RsBet.Update()
                        RsBet.MoveNext()
                    Loop
                End If
                RsBet.Close()

                ' Runs whenever the deletion was confirmed, even if the receipt had no journal
                ' rows.
                DeleteDivisionPayment(ID, Nothing)
                retVal = True

            End If
            RsBet = Nothing

        Else
            retVal = False
        End If

        Return retVal
    End Function

    ' From Journal.9.vb; waits for: 'ElderixDoChangeJournal' is not a member of 'Permission'. (Also: 022's Entity.ElderixJournalView/
    ' JournalChangeAutoReader/OpusTfr/Jr_Note_P/Jr_Note_U, Permission.ElderixDoEdit, AuditTable.Undefined,
    ' AuditEvent.JournalToAutoReaderStatus; 023's OPUS.GalbemexLink.frm_FakeAppRec (left out of 023); IsExportedInvoiceRow, VisPopup.)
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
                                    ShowError(Me, LoadResString(4090))
                                    Exit Sub
                                End If

                                If BNum(rsJr.Fields("Fordeling").Value) > 0 Then
                                    ShowInformation(Me, "Journal ID " & rsJr.Fields("ID").Value & vbNewLine &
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
                                    ShowInformation(Me, "Journal ID " & rsJr.Fields("ID").Value & vbNewLine &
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
                                If ShowQuestion("Vill du uppdatera referenspris? ") = Windows.Forms.DialogResult.Yes Then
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
                                                                                                            [Main].AuditSeverity.Information,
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

    ' From Journal.frm.2.vb; waits for: Type 'SnomedCTStat' is not defined (in CreateTeeth, this piece). (s7-Q: DV's BeginInit/EndInit
    ' called through ISupportInitialize; SettKnapper, ShowGraphics, ResizeTeethBoxes stand. Also: IterateJournalRows -> ProcessJournalRow
    ' (above) -> JOURNAL1.ShowFordelningText -> modIslandsk.SetRefundRateOrthoIs, no rate held anywhere; VisTenner() stands nowhere
    ' (the local visTenner answers the name: Me.VisTenner() once it stands); AntallTSoknader/AntallTRegninger,
    ' modIslandsk.AntallTSoknaderIs/AntallTRegningerIs, WarnAboutTreatmentStartDateTVR2008, ReloadGraphics stand nowhere; its
    ' Application.DoEvents is ambiguous under this piece's Imports OPUS.Rome.Service only.)
	Private Sub VelgFraBase(Optional ByVal updateFromDatabase As Boolean = True, Optional ByVal createTeeths As Boolean = False)

		If Not Me.MdiParent Is Nothing Then
			PerformanceLogger.Instance.LogPerformance("Journal data load", String.Format("updateFromDatabase={0};createTeeths={1}", updateFromDatabase, createTeeths), "VelgFraBase")

			Dim activeJournal As Form = Me.MdiParent.ActiveMdiChild
			Dim obscured As Boolean = Me.IsCompletelyObscured(Me, Me.MdiParent.MdiChildren)
			' When another MDI child is active and this form is fully covered, the load is
			' skipped. _needsVelgFraBase records that a load is still owed. The grid, picture and
			' toolbar are hidden behind lblInactive.
			If activeJournal IsNot Me AndAlso obscured Then
				_needsVelgFraBase = True
				DV.Visible = False
				_pic2.Visible = False
				lblInactive.Visible = True
				Me.ToolStripContainer1.Visible = False
				Exit Sub
			End If

			'Hvis vi ikke vil oppdatere fra Databasen og vi har et objRecordsett
			'- så sjekker vi om objRecordsett er "ekte" (Ikke tom)
			'- er den ekte blir det også sjekket at den inneholder rader
			'- at den er hentet riktig (PID er lik PID i PAS)
			'- og endelig settes updateFromDatabase. Den blir antagelig false.

			'dette krever (?) at objJr blir hentet opp på nytt senere.....
			'risiko for å ikke ha objRecordsett.....

			If updateFromDatabase = False AndAlso objJr.rs IsNot Nothing Then
				' A cached recordset is reused only if it has rows and its first row's PID equals
				' GLBPID. An empty or foreign recordset forces a fresh fetch.
				If objJr.rs.RecordCount > 0 Then
					objJr.rs.MoveFirst()
					If objJr.rs.Fields("PID").Value <> GLBPID Then updateFromDatabase = True
				Else
					updateFromDatabase = True
				End If
			End If

			' Both flags are set before the Try, so they stay set even if the load below throws.
			_needsVelgFraBase = False
			velgFraBaseExecuted = True

			Try
				DV.Enabled = False
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
				If objPas.ActorID <> GLBPID Then
					PerformanceLogger.Instance.LogPerformance("Journal data load", "Select patient", "VelgFraBase")
					PasVelg(GLBPID, False)
				End If
				' Boolean locals start False. These flags, and the ones declared below, change
				' only through IterateJournalRows, and they drive the button colours after the
				' load.
				Dim kjInnUpdated As Boolean
				'UPGRADE_ISSUE: Variabelen kan ha standardverdi som ikke støttes. Klikk for å få flere detaljer.
				kjInnUpdated = False
				Dim visTenner As Boolean
				Dim visSlettede As Boolean
				Dim isPsychologistTreatmentPlanned As Boolean
				Dim isPsychologistDiagnosePresent As Boolean
				Dim isPsychologistTreatmentCompleted As Boolean

				'UPGRADE_ISSUE: Variabelen kan ha standardverdi som ikke støttes. Klikk for å få flere detaljer.

				PerformanceLogger.Instance.LogPerformance("Journal data load", "Select patient", "VelgFraBase")
				ClearData()

				'ORTHO
				'sjekker om klinikken bruker KjOrt...
				If Not objWkr.KjOrt Then
					'hvis ikke, Skulle alltid være vist
					'21.06.00 - Er igjen vist. En liten endring av policy som nå tillater bruken.
					'UPGRADE_WARNING: Oppsett av objPas virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
					If objPas.Code1 = -32000 Then
						' Only clinics without KjOrt change these columns. They are hidden for
						' Code1 -32000 and shown otherwise. With KjOrt on, visibility is left as
						' it was.
						DV.Columns(JOURNAL1.SSCol.Tn).Visible = False
						'col 11 = Kjok
						DV.Columns(JOURNAL1.SSCol.Flate).Visible = False
						DV.Columns(JOURNAL1.SSCol.Takst).Visible = False
						'col 13
						DV.Columns(JOURNAL1.SSCol.t).Visible = False
						DV.Columns(JOURNAL1.SSCol.Min).Visible = False
					Else
						'Visible = True
						DV.Columns(JOURNAL1.SSCol.Tn).Visible = True
						'col 11 = Kjok
						DV.Columns(JOURNAL1.SSCol.Flate).Visible = True
						DV.Columns(JOURNAL1.SSCol.Takst).Visible = True
						'col 13
						DV.Columns(JOURNAL1.SSCol.t).Visible = True
						DV.Columns(JOURNAL1.SSCol.Min).Visible = True
					End If
				End If
				cmdPerio.Visible = False

				'Nullstill disse to variablene.....
				kjInnBet = 0
				kjOppgjor = 0
				DimTann()
				fRMTotSaldo = 0
				fRMBehSaldo = 0
				fRMOverslag = 0
				lBehSum.Text = ""
				lSum.Text = ""
				lblPatAvgSum.Text = ""
				kjBetBel.Text = ""
				kjOppgjBel.Text = ""
				' Claim labels and totalFK1–3 are reset only for OpusLang 0–4.
				Select Case OpusLang
					Case 1, 0, 2, 3, 4
						'feider: nullstiller overklager!
						lblFKArvodeSum.Text = "0"
						lblKarensVal.Text = "0"
						lblKarensToolTip.ForeColor = Color.Black
						toolTip.SetToolTip(lblKarensToolTip, "Karens: 0 kr / Karens65+: 0 kr")
						totalFK1 = 0
						totalFK2 = 0
						totalFK3 = 0
				End Select
				SettTLabler()
				Dim dateCheck As String
				If updateFromDatabase = True Or objJr.rs Is Nothing Then
					objJr.rs = Nothing
					objJr.rs = New ADODB.Recordset
					' 3 is adUseClient. A client-side cursor gives a real RecordCount, which the
					' row checks and the over-100 test below depend on.
					objJr.rs.CursorLocation = 3
					objJr.rs.ActiveConnection = UpgradeSupport.AdoCon
					'UPGRADE_WARNING: Oppsett av frmJournal virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
					Dim pas As Actor = OpusGlobal.Instance().ActiveCustomer
					If pas.ActorType = ActorType.patient Then
						lblFraTill.Visible = False
						cboDato1.Visible = False
						cboDato2.Visible = False
						cmdSearch.Visible = False
						chkEgenKlinikk.Visible = False
						dateCheck = ""
					Else
						lblFraTill.Visible = True
						cboDato1.Visible = True
						cboDato2.Visible = True
						cmdSearch.Visible = True
						chkEgenKlinikk.Visible = True
						' The end date is pushed one day forward so rows later on the last chosen
						' day are included. For example, 1 Mar to 5 Mar becomes BETWEEN 1 Mar AND
						' 6 Mar. Patients see the whole journal without a date filter.
						dateCheck = " AND Dato BETWEEN " & DataKonv.sqlDato(cboDato1.Value, False, "") & " AND " & DataKonv.sqlDato(DateAdd(DateInterval.Day, 1, cboDato2.Value), False, "")
					End If
					'TVR2008: Both lines below are important!!!, even though it seems as doing the same call twice,
					'do not delete one- they are executed at different times, with different variables set, and the correct
					'one will be used based on time of day.
					'NOTE: For the second call we aleady fetch the start treatment values before calculation
					'NOTE_2: Since this can be a time consuming function two failsafes are in place in the sub/function:
					'1. The session variable _checkStartTreatmentTVR2008 will be set irrelevant of the outcome in order to
					'   only run the method once per session.
					'2. The sub itself will only execute code based on a new grid (if there is a new grid or changes in the grid).

					If OpusLang = 1 And Not objPas.Code1 <= 0 Then 'TVR2008: Länsförsäkringar. jf. regler på följesedel!
						If (_checkStartTreatmentTVR2008) Then
							CheckStartTreatmentTVR2008(False)
						End If
						CheckAndCalculateHighCostAmountTVR2008(False)
					End If

					If objPas.ContactType = -32000 And bUseInsurencePatient Then
						If OpusLang = 0 Then
							' The last argument 2 opens the text as a table name, so ADO prefixes
							' SELECT * FROM. That is why these sources start with "Journal WHERE".
							objJr.rs.Open("Journal WHERE PID = " & GLBPID & dateCheck & " ORDER BY Dato, ID", , 1, 3, 2)
						ElseIf OpusLang = 4 Then
							objJr.rs.Open("Journal WHERE PID = " & GLBPID & dateCheck & " ORDER BY Dato, ID", , 1, 3, 2)
						Else
							' Insurance patients under OpusLang 0 and 4 see every row. The other
							' languages drop Kode 32000 and 32001 rows once they are invoiced
							' (Fakturert <> 0).
							objJr.rs.Open("Journal where PID = " & GLBPID & dateCheck & " AND NOT ((Kode = 32000 or Kode = 32001) and Fakturert <> 0) order by Dato, ID", , 1, 3, 2)
						End If
					ElseIf objPas.ContactType = -8 And OpusLang = 2 Then
						' ContactType -8 under OpusLang 2 drops invoiced Kode 32004 rows.
						objJr.rs.Open("Journal where PID = " & GLBPID & dateCheck & " AND NOT ((Kode = 32004) and Fakturert <> 0) order by Dato, ID", , 1, 3, 2)
					Else
						'Check if we should include TVR Seniorsedel
						Dim tvrSeniorSedelSelect As String = ""
						' For OpusLang 1 an extra ClaimSubmitted column is added. It is 1 when a
						' Kode 32001 row's claim (via TVRID) or a Kode 32005 row's contract
						' message (via RefTBID) has a submit date, otherwise 0. Files and
						' ClaimSubmitted exist only on recordsets opened in this branch.
						If OpusLang = 1 Then
							tvrSeniorSedelSelect = ", (CASE WHEN J.Kode = 32001 THEN (CASE WHEN ((SELECT SubmittedDate FROM SeClaimMessage WHERE SeClaimMessageID = J.TVRID) IS NULL) THEN 0 ELSE 1 END) WHEN J.Kode = 32005 THEN (CASE WHEN ((SELECT SubmitDate FROM SeDentalCareContractMessage WHERE SeDentalCareContractMessageID = J.RefTBID) IS NULL) THEN 0 ELSE 1 END) ELSE 0 END) AS ClaimSubmitted"
						End If

						'Include files in the selection
						If gruppeVisning <> "Tdb" Then
							objJr.rs.Open("SELECT *, (SELECT COUNT(JOURNAL_ID) FROM lnkDentalRecordFileItem (NOLOCK) WHERE J.ID = JOURNAL_ID) AS Files" & tvrSeniorSedelSelect & " FROM Journal AS J where PID = " & GLBPID & dateCheck & " order by Dato, ID", AdoCon, 0, 3, -1)
						Else
							' gruppeVisning "Tdb" limits the journal to the listed Kode values.
							objJr.rs.Open("SELECT *, (SELECT COUNT(JOURNAL_ID) FROM lnkDentalRecordFileItem (NOLOCK) WHERE J.ID = JOURNAL_ID) AS Files" & tvrSeniorSedelSelect & " FROM Journal AS J where PID = " & GLBPID & dateCheck & " and Kode in (20000, 20100, 20200, 20300, 20400, 20500, 20600, 20700, 20800, 20900, 20950, 21100, 21200, 21300, 21400, 10100, 10200) order by Dato, ID", AdoCon, 0, 3, -1)
						End If

					End If

					'recalculate karence
					'UPGRADE_WARNING: Oppsett av objPas virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
					If OpusLang = 1 And Not objPas.Code1 <= 0 Then 'TVR2008: Länsförsäkringar. jf. regler på följesedel!
						' FinnBehStart gets a Clone, which has its own current record, so its
						' navigation does not move objJr.rs.
						FinnBehStart(objJr.rs.Clone)
					End If

				Else
					' BOF and EOF both true means no rows; MoveFirst on an empty recordset raises
					' an error, so it is only called when rows exist.
					If objJr.rs.BOF And objJr.rs.EOF Then
					Else
						objJr.rs.MoveFirst()
					End If
				End If

				PerformanceLogger.Instance.LogPerformance("Journal data load", "Start displaying results", "VelgFraBase")
				If createTeeths Then
					PerformanceLogger.Instance.LogPerformance("Journal data load", "calling create teeth", "VelgFraBase")
					' When CreateTeeth returns False, the method runs once more with createTeeths
					' False. updateFromDatabase falls back to its default True, so the journal is
					' fetched again. The inner call cannot come back here, so the recursion is one
					' level deep. Exit Sub stops this outer pass from repeating the display work.
					If Not CreateTeeth() Then
						PerformanceLogger.Instance.LogPerformance("Journal data load", "Recursive method call", "VelgFraBase")
						VelgFraBase(createTeeths:=False)
						'if called recursivly...exit
						Exit Sub
					End If
				End If

				'Si ifra om det er registrerte tilstander i tabellen
				If objJr.rs.EOF <> True Then
					_noRowsForPatient = False
					'Sett visasTenner false
					If chkVis1_6.CheckState = System.Windows.Forms.CheckState.Checked Then
						visSkjult = True
					Else
						visSkjult = False
					End If
					If chkVis1_7.CheckState = System.Windows.Forms.CheckState.Checked Then
						visTenner = True
					Else
						visTenner = False
					End If

					Dim startTid As System.DateTime
					startTid = System.DateTime.Now

					'UPGRADE_ISSUE: Create-metoden i objektet objJr2.rs har ikke blitt oppgradert. Klikk for å få flere detaljer.
					If objJr2.rs.State = 0 Then
						objJr2.rs = New ADODB.Recordset
						PerformanceLogger.Instance.LogPerformance("Journal data load", "Load all users", "VelgFraBase")
						'UPGRADE_WARNING: Oppsett av AdoCon virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
						objJr2.rs.Open("Select * From [user]", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
					End If
					If objPas.ContactType = -32000 And OpusLang = 4 Then
						' ISClaimMessage is opened and closed under the same condition
						' (ContactType -32000 and OpusLang 4). Both checks must stay identical, or
						' the recordset is closed while not open or left open.
						objISClaimMessageJr.rs.Open("ISClaimMessage", , 1, 3, 2)
					End If

					Dim employeeBlId, employeeId As Long
					employeeBlId = OpusGlobal.Instance().ActiveBusiness.BLID
					employeeId = OpusGlobal.Instance().ActiveEmployee.ELID

					Dim rows As New List(Of DataGridViewRow)

					' Over 100 rows, the grid and panels stay hidden while filling. They are shown
					' again near the end of the load.
					If objJr.rs.RecordCount > 100 Then
						lblInactive.Visible = False
						Me.ToolStripContainer1.Visible = False
						_pic2.Visible = False
						DV.Visible = False
					End If

					PerformanceLogger.Instance.LogPerformance("Journal data load", "Perform iteration over journal rows", "VelgFraBase")
					IterateJournalRows(rows, visTenner, employeeBlId, employeeId, kjInnUpdated, visSlettede, isPsychologistDiagnosePresent, isPsychologistTreatmentPlanned, isPsychologistTreatmentCompleted)

					'Add rows to grid based on the iteration over journal rows
					DV.Rows.Clear()

					'add all rows
					CType(DV, System.ComponentModel.ISupportInitialize).BeginInit()
					' All rows are built first and added in one AddRange between BeginInit and
					' EndInit rather than one Add per row.
					DV.Rows.AddRange(rows.ToArray)
					CType(DV, System.ComponentModel.ISupportInitialize).EndInit()

					PosSS()

					PerformanceLogger.Instance.LogPerformance("Journal data load", "Close user recordset", "VelgFraBase")
					objJr2.rs.Close()
					If objPas.ContactType = -32000 And OpusLang = 4 Then
						objISClaimMessageJr.rs.Close()
					End If

					If Not objJr.rs.EOF Then
						objJr.rs.MoveLast()
					End If

					'UPGRADE_WARNING: Oppsett av objPas virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
					If objPas.Code1 > 0 Then
						'UPGRADE_ISSUE: Microsoft Comctl32.ListView-objektet hjelper ikke med denne funksjonaliteten. Klikk for å få flere detaljer.
						'UPGRADE_ISSUE: ListView-metode lstTenner.ListItems.Clear har ikke blitt oppgradert. Klikk for å få flere detaljer.
						'UPGRADE_ISSUE: Microsoft Comctl32.ListView-objektet hjelper ikke med denne funksjonaliteten. Klikk for å få flere detaljer.
						PerformanceLogger.Instance.LogPerformance("Journal data load", "Call VisTenner", "VelgFraBase")
						VisTenner()
					End If
				Else ' radcount 0
					' An empty journal clears the grid, the tooth picture and the sums.
					_noRowsForPatient = True
					'Er tom, skjul alle tenner og helg
					DV.Rows.Clear()
					ClearPicture()
					lBehSum.Text = ""
					lSum.Text = ""
				End If

				'UPGRADE_WARNING: Oppsett av objWkr virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
				'UPGRADE_WARNING: Oppsett av objPas virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
				If objWkr.KjOrt Then
					'UPGRADE_WARNING: Oppsett av objPas virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
					If objPas.KjOrt Then
						' For a KjOrt patient at a KjOrt clinic, perio, flash, cmdStart(9) and
						' select are turned off. Otherwise flash and select are re-enabled only
						' with newGraphics.
						SjekkKjOrt()
						cmdPerio.Visible = False
						flashButton.Enabled = False
						cmdStart(9).Visible = False
						'UPGRADE_ISSUE: UpDown-objektet cmdKjor hjelper ikke med denne funksjonaliteten. Klikk for å få flere detaljer.
						selectButton.Enabled = False
					Else
						If newGraphics Then
							flashButton.Enabled = True
						End If
						cmdStart(9).Visible = True
						If newGraphics Then
							'UPGRADE_ISSUE: UpDown-objektet cmdKjor hjelper ikke med denne funksjonaliteten. Klikk for å få flere detaljer.
							selectButton.Enabled = True
						End If
					End If
				End If

				PerformanceLogger.Instance.LogPerformance("Journal data load", "Update filter button fonts", "VelgFraBase")

				' Blue and bold marks a filter button whose rows are present in the journal.
				If kjInnUpdated = False Then
					chkVis1_4.ForeColor = System.Drawing.Color.Black
					chkVis1_4.Image = ImageList2.Images(4)
					PlannedButton.ForeColor = System.Drawing.Color.Black
					Me.PlannedButton.Font = New System.Drawing.Font(Me.PlannedButton.Font.FontFamily, Me.PlannedButton.Font.Size, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)

				Else
					chkVis1_4.ForeColor = System.Drawing.Color.Blue
					chkVis1_4.Image = ImageList2.Images(9)

					PlannedButton.ForeColor = System.Drawing.Color.Blue
					Me.PlannedButton.Font = New System.Drawing.Font(Me.PlannedButton.Font.FontFamily, Me.PlannedButton.Font.Size, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
				End If

				If isPsychologistDiagnosePresent = False Then
					Me.btnPsychologistDiagnose.ForeColor = System.Drawing.Color.Black
					Me.btnPsychologistDiagnose.Font = New System.Drawing.Font(Me.PlannedButton.Font.FontFamily, Me.PlannedButton.Font.Size, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
				Else
					Me.btnPsychologistDiagnose.ForeColor = System.Drawing.Color.Blue
					Me.btnPsychologistDiagnose.Font = New System.Drawing.Font(Me.PlannedButton.Font.FontFamily, Me.PlannedButton.Font.Size, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
				End If


				If isPsychologistTreatmentPlanned = False Then
					Me.btnPsychologistPlanned.ForeColor = System.Drawing.Color.Black
					Me.btnPsychologistPlanned.Font = New System.Drawing.Font(Me.PlannedButton.Font.FontFamily, Me.PlannedButton.Font.Size, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
				Else
					Me.btnPsychologistPlanned.ForeColor = System.Drawing.Color.Blue
					Me.btnPsychologistPlanned.Font = New System.Drawing.Font(Me.PlannedButton.Font.FontFamily, Me.PlannedButton.Font.Size, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
				End If

				If isPsychologistTreatmentCompleted = False Then
					Me.btnPsychologistCompleted.ForeColor = System.Drawing.Color.Black
					Me.btnPsychologistCompleted.Font = New System.Drawing.Font(Me.PlannedButton.Font.FontFamily, Me.PlannedButton.Font.Size, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
				Else
					Me.btnPsychologistCompleted.ForeColor = System.Drawing.Color.Blue
					Me.btnPsychologistCompleted.Font = New System.Drawing.Font(Me.PlannedButton.Font.FontFamily, Me.PlannedButton.Font.Size, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
				End If

				If visSlettede = True Then
					chkVis1_6.ForeColor = System.Drawing.Color.Blue
					DeletedButton.ForeColor = System.Drawing.Color.Blue
					DeletedButton.Font = New System.Drawing.Font(DeletedButton.Font.FontFamily, DeletedButton.Font.Size, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)

				Else
					chkVis1_6.ForeColor = System.Drawing.Color.Black
					DeletedButton.ForeColor = System.Drawing.Color.Black
					Me.DeletedButton.Font = New System.Drawing.Font(DeletedButton.Font.FontFamily, DeletedButton.Font.Size, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)

				End If

				Select Case OpusLang
					Case 1, 0, 2, 3, 4
						PerformanceLogger.Instance.LogPerformance("Journal data load", "Application.Doevents()", "VelgFraBase")
						' DoEvents processes pending messages, including user input, so event
						' handlers can run in the middle of this load.
						Application.DoEvents()
						' 2003.02.03 - 18:53 endret.
						' Tegn ikke inn sum, hvis det er TVR-visning:
						'UPGRADE_WARNING: Oppsett av GlbsJrVisning virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
						If (Svensk.GlbsJrVisning = "U" Or Svensk.GlbsJrVisning = "D") And Not visTenner And Not visSkjult And chkVis2_1.CheckState = System.Windows.Forms.CheckState.Unchecked And chkVis2_2.CheckState = System.Windows.Forms.CheckState.Unchecked And chkVis2_3.CheckState = System.Windows.Forms.CheckState.Unchecked And chkVis2_4.CheckState = System.Windows.Forms.CheckState.Unchecked And chkVis2_5.CheckState = System.Windows.Forms.CheckState.Unchecked Then
							'UPGRADE_WARNING: Oppsett av objPas virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
							If objPas.Code1 >= 0 Then
								' Sums and claim labels appear only for GlbsJrVisning "U" or "D"
								' with no extra view filters checked.
								Select Case OpusLang
									Case 1
										CalculateSVTVR()
										Me.lblKarensToolTip.Visible = True
										Me.lblTVR2008.Visible = True
										Me.lblTVR2008Sum.Visible = True
									Case 2
										Me.lblKarens.Visible = True
										Me.lblKarensVal.Visible = True
								End Select
								lblPatAvg.Visible = True
								lblPatAvgSum.Visible = True
								lblFKArvode.Visible = True
								lblFKArvodeSum.Visible = True
								'UPGRADE_WARNING: Oppsett av objPas virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
							ElseIf objPas.ContactType = -32000 Then
								lblPatAvgSum.Text = ""
								lSum.Text = ""
								lBehSum.Text = ""
								Application.DoEvents()
								' The "Fixed" format gives at least one digit before the decimal
								' and exactly two after, so 1234.5 shows as "1234.50". The patient
								' total counts only Kode > 0 rows. lSum repeats it, and lBehSum
								' narrows it to RID = pubCID.
								lblPatAvgSum.Text = VB6.Format(modODBC.sqlGet("SELECT SUM(Hon) FROM Journal WHERE Kode > 0 AND  PID = " & GLBPID, True, Nothing), "Fixed")
								'Had to remove sum code as this give wrong amount - use patient average insted
								lSum.Text = VB6.Format(lblPatAvgSum.Text, "Fixed")
								lBehSum.Text = VB6.Format(modODBC.sqlGet("SELECT SUM(Hon) FROM Journal WHERE  Kode > 0 AND PID = " & GLBPID & " AND RID = " & pubCID, True, Nothing), "Fixed")
								lblKarens.Visible = False
								lblKarensVal.Visible = False
								lblKarensToolTip.Visible = False
								lblTVR2008.Visible = False
								lblTVR2008Sum.Visible = False
								lblFKArvode.Visible = False
								lblFKArvodeSum.Visible = False
							Else
								If objPas.ContactType = -8 And OpusLang = 2 Then
									lblPatAvgSum.Text = ""
									lSum.Text = ""
									lBehSum.Text = ""
									Application.DoEvents()
									' This query has no Kode filter, so it sums every row of the
									' patient.
									lblPatAvgSum.Text = VB6.Format(modODBC.sqlGet("select sum(Hon) from journal where PID = " & GLBPID, True, Nothing), "Fixed")
									lSum.Text = VB6.Format(lblPatAvgSum.Text, "Fixed")

									lBehSum.Text = VB6.Format(modODBC.sqlGet("select sum(Hon) from journal where   PID = " & GLBPID & " AND RID = " & pubCID, True, Nothing), "Fixed")
								End If
								lblKarens.Visible = False
								lblKarensVal.Visible = False
								lblKarensToolTip.Visible = False
								lblTVR2008.Visible = False
								lblTVR2008Sum.Visible = False
								lblFKArvode.Visible = False
								lblFKArvodeSum.Visible = False
							End If

						Else
							'UPGRADE_WARNING: Oppsett av GlbsJrVisning virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
							If (Svensk.GlbsJrVisning = "P") Then
								Select Case OpusLang
									Case 1, 3
										lblKarens.Visible = False
										lblKarensVal.Visible = False
										lblKarensToolTip.Visible = False
										lblTVR2008.Visible = False
										lblTVR2008Sum.Visible = False
										lblFKArvode.Visible = False
										lblPatAvg.Visible = False
										lblFKArvodeSum.Visible = False
										lblPatAvgSum.Visible = False
									Case 0, 4
										lblKarens.Visible = False
										lblKarensVal.Visible = False
										lblKarensToolTip.Visible = False
										lblTVR2008.Visible = False
										lblTVR2008Sum.Visible = False
										lblFKArvode.Visible = True
										lblPatAvg.Visible = True
										lblFKArvodeSum.Visible = True
										lblPatAvgSum.Visible = True
									Case 2
										lblKarens.Visible = True
										lblKarensVal.Visible = True
										lblKarensToolTip.Visible = False
										lblTVR2008.Visible = False
										lblTVR2008Sum.Visible = False
										lblFKArvode.Visible = True
										lblPatAvg.Visible = True
										lblFKArvodeSum.Visible = True
										lblPatAvgSum.Visible = True
								End Select

							Else
								lblKarens.Visible = False
								lblKarensVal.Visible = False
								lblKarensToolTip.Visible = False
								lblTVR2008.Visible = False
								lblTVR2008Sum.Visible = False
								lblFKArvode.Visible = False
								lblPatAvg.Visible = False
								lblFKArvodeSum.Visible = False
								lblPatAvgSum.Visible = False
							End If
						End If
					' For OpusLang values outside 0–4 only the left buttons are set.
					' SettKnapper(6) is used when Code1 < 0. Otherwise iVenstreKnapp is used, with
					' 0 meaning 5.
					Case Else
						'Denne ligger for å unngå slotten av objPas
						'UPGRADE_WARNING: Oppsett av objPas virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
						If objPas.Code1 < 0 Then
							SettKnapper(6)
						Else
							If iVenstreKnapp = 0 Then
								SettKnapper(5)
							Else
								SettKnapper(iVenstreKnapp)
							End If
						End If
				End Select
				PerformanceLogger.Instance.LogPerformance("Journal data load", "Call ResizeTeethBoxes", "VelgFraBase")
				ResizeTeethBoxes()
				PerformanceLogger.Instance.LogPerformance("Journal data load", "ResizeTeethBoxes done", "VelgFraBase")

				'UPGRADE_WARNING: Oppsett av objPas virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
				If OpusLang = 0 And objPas.Code1 > 0 Then
					Dim sok, reg As Boolean
					Dim nomeldt As Boolean
					' With iVenstreKnapp 3 the counts are skipped and the cmdStart(10) image is
					' left as it was. Otherwise it resets to image 6 and becomes image 7 when any
					' application or claim count is above 0.
					If iVenstreKnapp <> 3 Then
						cmdStart(10).Image = ImageList1.Images(6)
						If AntallTSoknader(False, False, False, False, pubCID, GLBPID, Norsk.OpusNRefType.Ingen, True, False) > 0 Then
							sok = True
						End If
						If AntallTRegninger(False, True, False, pubCID, GLBPID, False, True, Norsk.LinjeTyper.IkkeTilbakefort) > 0 Then
							nomeldt = True
						End If
						If AntallTRegninger(False, False, False, pubCID, GLBPID, False, True, Norsk.LinjeTyper.IkkeTilbakefort) > 0 Then
							reg = True
						End If
					End If

					If sok Then
						If reg Or nomeldt Then
							cmdStart(10).Image = ImageList1.Images(7)
						Else
							cmdStart(10).Image = ImageList1.Images(7)
						End If
					Else
						If reg Or nomeldt Then
							cmdStart(10).Image = ImageList1.Images(7)
						End If
					End If
					'UPGRADE_WARNING: Oppsett av objPas virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
				ElseIf OpusLang = 4 And objPas.Code1 > 0 Then
					Dim sok, reg As Boolean
					Dim nomeldt As Boolean
					If iVenstreKnapp <> 3 Then
						cmdStart(10).Image = ImageList1.Images(6)

						' Same image rule for OpusLang 4, using the modIslandsk counts.
						If modIslandsk.AntallTSoknaderIs(False, False, False, False, pubCID, GLBPID, Norsk.OpusNRefType.Ingen, True, False) > 0 Then
							sok = True
						End If
						If modIslandsk.AntallTRegningerIs(False, True, False, pubCID, GLBPID, False, True) > 0 Then
							nomeldt = True
						End If
						If modIslandsk.AntallTRegningerIs(False, False, False, pubCID, GLBPID, False, True) > 0 Then
						End If
					End If

					If sok Then
						If reg Or nomeldt Then
							cmdStart(10).Image = ImageList1.Images(7)
						Else
							cmdStart(10).Image = ImageList1.Images(7)
						End If
					Else
						If reg Or nomeldt Then
							cmdStart(10).Image = ImageList1.Images(7)
						End If
					End If

				End If

				DV.Enabled = True
				DV.Visible = True
				_pic2.Visible = True
				' Shrinking and restoring the height by one pixel puts the grid through a resize
				' with no net size change, so it lays out again after being hidden.
				DV.Height = DV.Height - 1
				DV.Height = DV.Height + 1
				Me.ToolStripContainer1.Visible = True
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

				'UPGRADE_WARNING: Oppsett av objPas virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
				If OpusLang = 1 And objPas.Code1 > 0 Then
					PerformanceLogger.Instance.LogPerformance("Journal data load", "Display treatment start warning", "VelgFraBase")
					' The warning runs after the grid is visible again and the wait cursor is
					' cleared.
					WarnAboutTreatmentStartDateTVR2008(GLBPID)
				End If
				'UPGRADE_WARNING: Oppsett av objPas virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
				If objPas.Code1 >= 0 Then
					velgFraBaseExecuted = True
					PerformanceLogger.Instance.LogPerformance("Journal data load", "Call Reload graphics", "VelgFraBase")
					ReloadGraphics()
				End If

				' The column width is 64 either way; only the header text depends on Code1.
				If objPas.Code1 = -32000 Then
					DV.Columns(JOURNAL1.SSCol.Technical).HeaderText = "Status"
					DV.Columns(JOURNAL1.SSCol.Technical).Width = 64
				Else
					DV.Columns(JOURNAL1.SSCol.Technical).HeaderText = LoadResString(3389)
					DV.Columns(JOURNAL1.SSCol.Technical).Width = 64
				End If

				' A focus failure is ignored so it cannot send a finished load into HandleError.
				Try   'Added to prevent possible error
					DV.Focus()
				Catch ex As Exception
				End Try
				firstTimeLoad = False
			Catch ex As Exception
				' Controls disabled or hidden earlier in the load stay that way when an exception
				' reaches here.
				HandleError(ex)
			End Try
		End If
	End Sub

    ' From Journal.frm.3.vb; waits for: 'VelgFraBase' is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' Signs every unsigned entry of the current patient that the logged-in worker owns, after a
    ''' write-access check and a yes/no confirmation. Entries owned by other workers, or whose
    ''' status is outside U, D, F and T, are left unsigned.
    ''' </summary>
    Private Sub SignAllLines(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim sWhere As String
        Dim myRows As Integer
        ' Holds a row count. A count above 32767 makes CShort throw, which goes to HandleError and
        ' signs nothing.
        Dim lAntJRLN As Short
        Try

            'Check if write access
            If Not (UpgradeSupport.CheckPassword(UpgradeSupport.OPUS_PW_Type.cPW_Worker, -1, "-1", -1, "-1") = True) Then
                Exit Sub
            End If


            ' This filter must stay identical to the WHERE clause of the UPDATE below. Otherwise
            ' the number shown in the question would not match the rows that actually get signed.
            lAntJRLN = CShort(modODBC.sqlGetNumber("SELECT Count(*) FROM Journal WHERE Journal.SignDato IS Null AND " & "(Journal.Status IN ('U','D','F','T'))  AND Journal.BID = " & UpgradeSupport.pubWID & " AND PID = " & UpgradeSupport.objPas.ActorID, True, Nothing))
            ' With zero unsigned entries, no question is shown and nothing is written.
            If lAntJRLN > 0 Then

                'Check if user want to sign all journalnotes
                If UI.General.UserMessage.ShowQuestion(String.Format(LoadResString("Journal_SignAllLines"), lAntJRLN, UpgradeSupport.objWkr.WkrFullName)) = DialogResult.Yes Then
                    ' Stamps the signing date with the current time and records the current worker
                    ' as signer. The filter repeats the count query: same statuses, same worker,
                    ' same patient.
                    sWhere = "UPDATE Journal SET Journal.SignDato = " & DataKonv.sqlDato(Now, False, "") _
                    & " , Journal.SBID = " & UpgradeSupport.pubWID _
                    & " WHERE Journal.SignDato IS Null AND " & "(Journal.Status IN ('U','D','F','T')) AND " & "Journal.BID = " & UpgradeSupport.pubWID & " AND PID = " & UpgradeSupport.objPas.ActorID
                    myRows = 0
                    ' The outcome of the update is kept on JOURNAL1.GLBJrOppdatert.
                    JOURNAL1.GLBJrOppdatert = modODBC.sqlExecute(sWhere, myRows, True)
                    ' Runs only after the user answered yes and the update has been executed.
                    Call VelgFraBase(True, False)
                End If
            End If


        Catch ex As Exception
            ' An exception from the count, the update or the reload ends up here and is not
            ' rethrown.
            HandleError(ex)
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

    ' From Journal.frm.4.vb; waits for: 'NeedsNoSjukraAdjustment' is not a member of 'modIslandsk'.
    Private Sub ValidateIsCompensation()

        Dim opg As OpusGlobal = OpusGlobal.Instance()
        Dim Adjuster As New BusinessLogic.Migrated.OPUS.DataAccess.Dental.Sjukra.SjukraCompensationAdjuster(opg.LoginInfo.ConnectionString)

        Dim rows = Adjuster.GetUnInvoicedLines(opg.ActiveCustomer.ActorID, opg.ActiveBusiness.BLID)

        If Not rows.Any Then
            OPUS.UI.General.UserMessage.ShowInformation(Me, "No lines to validate")
            Exit Sub
        End If
        Dim sjukraService = New BusinessLogic.Migrated.OPUS.DataAccess.Dental.Sjukra.SjukraService(OpusGlobal.Instance().ActiveBusiness.ActorID, 600)

        If Not sjukraService.CheckSjukraConnection() Then
            OPUS.UI.General.UserMessage.ShowInformation(Me, "Can not connect to Sjukra. Check that you have a working internet connection, and that there are no service outages at sjukra")
            Exit Sub
        End If

        Dim invalidRows As New List(Of BusinessLogic.Entities.Sjukra.SjukraValidationResult), validRows As New List(Of BusinessLogic.Entities.Sjukra.SjukraValidationResult)

        For Each row In rows
            ' Only lines treated within the last 14 days are checked. A line treated on the 1st is
            ' still checked on the 15th but skipped from the 16th, with no message.
            If row.TreatmentDate.AddDays(14).Date >= Date.Now.Date Then
                Dim v = sjukraService.ValidateTreatementCompensation(row)
                ' These results are adjusted without asking the user. Only the rows caught by
                ' NeedsAdjustment below need a confirmation.
                If modIslandsk.NeedsNoSjukraAdjustment(v, row) Then
                    invalidRows.Add(v)
                    v.PatientClass = OPUS.BusinessLogic.Migrated.OPUS.General.PatientClassIs.NoSjukra.ToString()
                ElseIf modIslandsk.NeedsAdjustment(v, row) Then
                    ' The user is asked once per row. Answering No leaves that row's compensation
                    ' as it is.
                    If UserMessage.ShowQuestion(Me, "The row is not valid according to Sjukra. Do you want to adjust the compensation amount to match the amount specified by Sjukra?") =
                        System.Windows.Forms.DialogResult.Yes Then
                        validRows.Add(v)
                    End If
                End If
            End If

        Next

        ' This adjustment is outside the Try, so a failure here goes to the caller and the
        ' confirmed rows below are not adjusted.
        If invalidRows.Count > 0 Then

            Adjuster.AdjustClaimAmount(invalidRows)
            OPUS.UI.General.UserMessage.ShowInformation(Me, String.Format(ProjectResources.FAKTKVIT_SjukraEalmRowsAutoChanged, invalidRows.Count))

        End If

        If validRows.Count > 0 Then
            Try

                Adjuster.AdjustClaimAmount(validRows)
                OPUS.UI.General.UserMessage.ShowInformation(Me, "The compensation of the treatments were updated.")

            Catch ex As Exception

                Dim errorMessage = String.Format("The compensation was not updated. The following error occured: {0}", ex)

                UserMessage.ShowError(Me, errorMessage)

            End Try
        End If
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

    ' From RALLAVIK/Original/Journal.2.vb; waits for: 'IsActiveCustomerLocked' is not declared. It may be inaccessible due to its protection level.
    Private Sub Journal_Shown(ByVal sender As Object, ByVal e As System.EventArgs)

            IsActiveCustomerLocked()

            'Sjekker tilgang her hver gang Journal gjenåpnees
            Dim globalInst As OpusGlobal = OpusGlobal.Instance()

            If (PermissionProvider.HasAccess(
                   OpusGlobal.Instance.Permission, Main.Entity.JOURNAL, Main.Permission.VIEW)) Then

                If (globalInst.HasAccessToActiveCustomer() = False) Then
                    If (HasUserAccessToPatient(sender, e) = False) Then
                        If (globalInst.ActiveCustomer.RespEmployee_ID <> globalInst.ActiveEmployee.ActorID) Then
                            UserMessage.ShowError(UpgradeSupport.LoadResString("strJournalPermissionToSelectPatient"))
                        Else
                            UserMessage.ShowError(UpgradeSupport.LoadResString("strJournalPermissionToOpenDenied"))
                        End If
                        Me.Close()
                        Exit Sub
                    End If
                End If
            Else
                UserMessage.ShowError(UpgradeSupport.LoadResString("strJournalPermissionToOpenDenied"))
                Me.Close()
            End If
    End Sub

    ' From RALLAVIK/Original/Journal.2.vb; waits for: 'ResetFilters' is not declared. It may be inaccessible due to its protection level.
    Private Sub ResetAllFiltersButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Ikke reset filter på lønnsart ved resett av alle andre filtre.
        Status1.MtBackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
        Status1.MtTag = ""
        mtFilterButton.CheckState = CheckState.Unchecked

        ResetFilters()

        gruppeVisning = ""
        JusterHori()

        VelgFraBase(True, False)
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

    ' From RALLAVIK/Original/Journal.2.vb; waits for: Too many arguments to 'Private Sub JournalStatus1_TreatmentSelected(sender As Object, e As Integer())'.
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

    ' From RALLAVIK/Original/Journal.vb; waits for: 'PUB_HTARIF' is not declared. It may be inaccessible due to its protection level.
    Private Function RevInfridd(ByVal lngJRID As Integer, ByVal FaktID As Integer) As Boolean
        If UserMessage.ShowWarningQuestion(Me, LoadResString(9126)) = Windows.Forms.DialogResult.Yes Then
            Dim rsB As Recordset = New Recordset
            Dim strSQLQuery As String
            rsB.Open("Select PID, Bel, RestBel,Betalt from betaling where ID = " & FaktID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If Not rsB.EOF Then
                'UTVIDET 16.08.2012: Medlemskontingent
                'Hent summen av hoved- og tilleggstarifer for en pid for valgt faktura:
                Dim rsC As Recordset = New Recordset
                strSQLQuery = "SELECT SUM(Hon) AS TotalAmount FROM Journal WHERE Kode IN (3200, " & PUB_HTARIF & ", " & PUB_TTARIF_1 & ", " & PUB_TTARIF_2 & ", " & PUB_TTARIF_3 & ") And PID = " & rsB.Fields("PID").Value & " And FaktID = " & FaktID
                rsC.Open(strSQLQuery, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

                Dim dblTheHonoar As Double
                If Not rsC.EOF Then
                    ' SUM gives NULL when no rows match, so the total then stays 0.
                    If Not IsDBNull(rsC.Fields("totalamount").Value) Then
                        dblTheHonoar = rsC.Fields("totalamount").Value
                    End If
                End If
                rsC.Close()
                rsC = Nothing
                'slutt på medlemskontingent-utvidelsen 16.08.2012

                rsB.Fields("RestBel").Value = rsB.Fields("Bel").Value + dblTheHonoar
                If rsB.Fields("RestBel").Value > 0 Then
                    rsB.Fields("Betalt").Value = False
                End If
                rsB.Update()

                RevInfridd = True
            Else
                ErrMod.ErrFantIkke()
            End If
            modFaktura.DeleteDivisionPayment(lngJRID)

            rsB.Close()
            rsB = Nothing
        End If
    End Function

    ' From Journal.10.vb; waits for: 'VelgFraBase' is not declared. It may be inaccessible due to its protection level.
    Private Sub Status1_TnLClick1(ByVal sender As System.Object, ByVal e As AxStatusCtrl.__Status_TnLClickEvent) Handles Status1.TnLClick
        ' visTann is 0 when no tooth is highlighted. Any earlier highlight is cleared first, so at
        ' most one tooth is red at a time.
        If visTann > 0 Then Status1.SetTnLBackColor(visTann, CInt(-2147483633))
        ' Clicking the highlighted tooth again turns the highlight off.
        If visTann = e.index Then
            visTann = 0
        Else
            visTann = CShort(e.index)
            Status1.SetTnLBackColor(visTann, ColorTranslator.ToOle(Color.Red()))
        End If
        System.Windows.Forms.Application.DoEvents()
        VelgFraBase(True, False)
        OpusGlobal.Instance.DoRefreshDentalForms(Me, True, False)
    End Sub

    ' From Journal.12.vb; waits for: 'GetEPrescriptionsInUse' is not declared. It may be inaccessible due to its protection level.
    Private Function GetEPrescriptions() As List(Of Prescription)
        Dim allEprescriptions As List(Of Prescription) = GetEPrescriptionsInUse()

        ' An empty list becomes Nothing, so callers see the same value for "no prescriptions" and
        ' "could not read".
        If allEprescriptions IsNot Nothing AndAlso allEprescriptions.Count > 0 Then
            Return allEprescriptions
        Else
            Return Nothing
        End If
    End Function

    ' From Journal.14.vb; waits for: 'FilesColPopup_GeneralJournalRecord' is not declared. It may be inaccessible due to its protection level.
    Private Sub FilesColPopup()

        FilesColPopup_GeneralJournalRecord()

    End Sub

    ' From Journal.14.vb; waits for: 'SlettLinje' is not declared. It may be inaccessible due to its protection level.
    Private Sub RemoveReport_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If UserMessage.ShowWarningQuestionOKCancel(Me, ProjectResources.strRemoveReportQuestion) = System.Windows.Forms.DialogResult.OK Then
            SlettLinje()
        End If
    End Sub

    ' From Journal.16.vb; waits for: InitNyJrLn (in this piece; it waits for frmJrLinje and the rest its comment names).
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

    ' From Journal.18.vb; waits for: 'InsertRecOrthoTreatContInRet' is not declared. It may be inaccessible due to its protection level.
    Private Sub mnuRecOrthoTreatContInRet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        InsertRecOrthoTreatContInRet()

    End Sub

    ' From Journal.19.vb; waits for: 'VelgFraBase' is not declared. It may be inaccessible due to its protection level.
    Public Sub OpenDeviation(ByVal journalId As Integer)
        Dim opendeviationEventArgs As New OpenDeviationEventArgs(journalId)
        MessageBroker.Instance.PostMessage(Me, opendeviationEventArgs, MessageQueues.General)
        ' Saved is read as soon as PostMessage returns. The handler must therefore have set it by
        ' then, or no row is written.
        If opendeviationEventArgs.Saved Then
            Dim rsDB As New ADODB.Recordset
            rsDB.Open("SELECT TOP 1 * FROM Journal WHERE ID = " & journalId, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
            ' Replaces the whole text of the existing row with the deviation text.
            rsDB.Fields("Tekst").Value = "Avvikelse registrerad. " & opendeviationEventArgs.DeviationText
            rsDB.Update()
            rsDB.Close()
            VelgFraBase(True, False)
        End If
    End Sub

    ' From Journal.19.vb; waits for: 'VelgFraBase' is not declared. It may be inaccessible due to its protection level.
    Public Sub NewDeviation()
        ' Journal ID 0 opens the deviation view for a new deviation, not an existing one.
        Dim opendeviationEventArgs As New OpenDeviationEventArgs(0)
        MessageBroker.Instance.PostMessage(Me, opendeviationEventArgs, MessageQueues.General)
        If opendeviationEventArgs.Saved Then
            Dim deviationController As New BusinessLogic.Controllers.DeviationController

            Dim rsDB As New ADODB.Recordset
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
            ' The generated ID must be read after Update and before Close. SetRecordID below needs
            ' it to link the deviation to this journal row.
            Dim recid As Integer = IkkeNullTall(rsDB.Fields("ID").Value)
            rsDB.Close()
            deviationController.SetRecordID(opendeviationEventArgs.DeviationGUID, recid)
            VelgFraBase(True, False)
        End If
    End Sub

    ' From Journal.4.vb; waits for: 'VelgFraBase' is not declared. It may be inaccessible due to its protection level.
    Private Sub cmdFinn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFinn.Click
        VelgFraBase(True, False)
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

    ' From Journal.8.vb; waits for: 'ClearRoundingAmount' is not declared. It may be inaccessible due to its protection level.
    Private Function RevInnbet(ByRef lngJRID As Integer, ByRef FaktID As Integer) As Boolean
        ' Reversals must go newest first: any later row (higher ID) on the same invoice with Kode
        ' 2200 and CodeY 2 blocks this one.
        If sqlGet("SELECT COUNT(ID) FROM Journal WHERE " & _
                       "FaktID = " & FaktID & " AND Kode = 2200 AND CodeY = 2 AND ID > " & lngJRID & ";", True, Nothing) > 0 Then
            'UPGRADE_NOTE: Warning was converted to a message box. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
            ShowWarning(Me, ProjectResources.Journal_RemoveRegressInOrderMsg)
            Return False
        End If
        ' Answering No returns False with nothing changed.
        If ShowWarningQuestion(Me, LoadResString(4042)) = System.Windows.Forms.DialogResult.Yes Then
            ' This runs, and saves its voided rounding lines, before the invoice row is read, so
            ' those lines stay voided even when that row is missing below.
            Dim PlusTransfer As Double = ClearRoundingAmount(FaktID, IkkeNullTall(objJr.rs("BetID").Value))
            Dim RsBet As New ADODB.Recordset
            RsBet.Open("Select RestBel,Betalt from betaling where ID = " & FaktID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If RsBet.EOF = False Then
                ' Example: RestBel 200, Hon -300 and PlusTransfer 0.50 give 200 - (-300) - 0.50 =
                ' 499.50.
                RsBet.Fields("RestBel").Value = RsBet.Fields("RestBel").Value - objJr.rs.Fields("Hon").Value - PlusTransfer
                ' Betalt becomes True only when the new RestBel is exactly 0.
                RsBet.Fields("Betalt").Value = (RsBet.Fields("RestBel").Value = 0)
                RsBet.Update()
            Else
                Call ErrFantIkke()
            End If

            ' Reached whether or not the invoice row was found, and the function then returns
            ' True.
            Call modFaktura.DeleteDivisionPayment(lngJRID, Nothing)

            RevInnbet = True
            RsBet.Close()
            RsBet = Nothing
        End If
    End Function

    ' From Journal.frm.3.vb; waits for: 'mnuShowXML_Click' is not declared. It may be inaccessible due to its protection level.
	Friend Sub mnuShowXML_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShowXML.Popup
		mnuShowXML_Click(eventSender, eventArgs)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'MotEpikrise_Click' is not declared. It may be inaccessible due to its protection level.
	Friend Sub MotEpikrise_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MotEpikrise.Popup
		MotEpikrise_Click(eventSender, eventArgs)
	End Sub

    ' From Journal.frm.3.vb; waits for: 'OpenReceivedReferal' is not declared. It may be inaccessible due to its protection level.
	Friend Sub MotHenvisning_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MotHenvisning.Click
        OpenReceivedReferal()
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

    ' From Journal.19.vb; waits for: 'OpenDeviation' is not declared. It may be inaccessible due to its protection level.
    Private Sub mnuDeviation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OpenDeviation(IkkeNullTall(objJr.rs.Fields("ID").Value))
    End Sub

    ' From Journal.19.vb; waits for: 'NewDeviation' is not declared. It may be inaccessible due to its protection level.
    Private Sub mnuNewDeviation_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        NewDeviation()
    End Sub

    ' From Journal.5.vb; waits for: 'cmdStart_MouseUp' is not declared. It may be inaccessible due to its protection level.
    Private Sub ShowPrinterButtonPopUpMenu()
        ' This fakes a right mouse-up with one click at x = 0, y = 1. The name _cmdStart_2 falls
        ' to Case Else, so the button is not disabled.
        cmdStart_MouseUp(_cmdStart_2, New MouseEventArgs(Windows.Forms.MouseButtons.Right, 1, 0, 1, 0))
    End Sub

    ' From Journal.frm.3.vb; waits for: 'MotHenvisning_Click' is not declared. It may be inaccessible due to its protection level.
	Friend Sub MotHenvisning_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MotHenvisning.Popup
		MotHenvisning_Click(eventSender, eventArgs)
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

    ' From Journal.frm.3.vb; waits for: 'mTraume_Click' is not declared. It may be inaccessible due to its protection level.
	Friend Sub mTraume_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mTraume.Popup
		mTraume_Click(eventSender, eventArgs)
	End Sub

End Class
