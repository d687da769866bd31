' Holds the validation and helper logic for a journal line entry form, including price refresh by
' insurance year, save-time checks on treatment codes against marked teeth and surfaces, and the
' optional motivation text. It also holds the Sv3 link, whose arguments are stored in shared form
' fields when the user connects. Those fields are later read by the pre-save and post-save Sv3
' routines. The save checks share one pattern: each helper reads txtInternalCode and the tooth
' combo cboTn, and the first failing rule shows a warning and stops the save. Motivation and Sv3
' updates need a journal id, so they belong after the journal row is written.
#Region "Imports"

Option Strict Off
Option Explicit On

Imports Bilagscan.Forms
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
Imports OPUS.Data.Main
Imports OPUS.BusinessLogic.Controllers
Imports Norsk.FBS.Common
Imports Infragistics.Win
Imports Norsk.NTAnnetArbeid
Imports OPUS.Kassa
Imports OPUS.Kassa.Domain
Imports OPUS.Kassa.Domain.Extensions
Imports OPUS.Kassa.Views
Imports OPUS.UI.General
Imports OPUS.Global
Imports OPUS.UI.Controls
Imports OPUS.BusinessLogic.EventArg.OpenView
Imports OPUS.BusinessLogic.Coordinators

#End Region

Partial Public Class frmJrLinje
    Inherits frmBase

#Region "CheckFieldsBasedOnInsuranceSystem"
    ''' <summary>
    ''' Does nothing until the form has finished loading. It then picks the reference-tariff lookup
    ''' for the active insurance year, copies the reference code into TakstVerdiL and refreshes both
    ''' price sets. The lookup always receives the full code, before any shortening.
    ''' </summary>
    Private Sub CheckInsurance()
        If bLoaded = True Then
            Select Case InsuranceSystem
                Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018
                    If lblRefTakstVerdi.Text <> "" Then
                        HentNoTrRef2015(lblRefTakstVerdi.Text)
                        ' For the 2015 to 2018 systems, four codes are cut to their first three
                        ' characters after the lookup. For example, "50120" becomes "501", and
                        ' that value is what TakstVerdiL and the price refresh see.
                        If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Or DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50120" Or DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50115" Or DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50110" Then
                            lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                        End If
                        TakstVerdiL.Text = lblRefTakstVerdi.Text
                        SettNoRefusjonPriser()
                        SettNoNavPriser()
                    End If
                ' From 2019 on, only "50130" is shortened; "50120", "50115" and "50110" are kept
                ' whole.
                Case Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020, Norsk.OpusNInsuranceSystem.IS2021
                    If lblRefTakstVerdi.Text <> "" Then
                        HentNoTrRef2019(lblRefTakstVerdi.Text)
                        If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Then
                            lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                        End If
                        TakstVerdiL.Text = lblRefTakstVerdi.Text
                        SettNoRefusjonPriser()
                        SettNoNavPriser()
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2022, Norsk.OpusNInsuranceSystem.IS2023, Norsk.OpusNInsuranceSystem.IS2024, Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                    If lblRefTakstVerdi.Text <> "" Then
                        HentNoTrRef2022(lblRefTakstVerdi.Text)
                        If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Then
                            lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                        End If
                        TakstVerdiL.Text = lblRefTakstVerdi.Text
                        SettNoRefusjonPriser()
                        SettNoNavPriser()
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Resets the combination hint: the tooltip is cleared, the rules box is hidden and emptied,
    ''' and the treatment grid goes back to its fixed height of 209.
    ''' </summary>
    Private Sub CheckKombinasjon()
        Call ToolTip1.SetToolTip(Me.lblRefTakstVerdi, "")
        Me.txtRules.Visible = False
        Me.txtRules.Text = ""
        Me.dgvTreatments.Height = 209
    End Sub

#End Region

    Private Sub chkDirekte_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call CheckKombinasjon()
    End Sub

#Region "Special Treatment Patient Pays Code"

    Private Sub btnGetSpecialist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The actor id picked in the search window is turned into its alternative id, which fills
        ' the SF number box.
        Dim sharedActorId As Integer = OpenSearchWindow(Me, ActorType.Specialist, False, False, SearchType.Normal)
        LookupAlternativeId(sharedActorId)
    End Sub

    Private Sub btnGetDentist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim sharedActorId As Integer = OpenSearchWindow(Me, ActorType.Dentist, False, False, SearchType.Normal)
        LookupAlternativeId(sharedActorId)
    End Sub

    ''' <summary>
    ''' Converts the id with CInt, so the argument must hold something convertible to Integer. The
    ''' controller's result is shown as text in txtSFNo.
    ''' </summary>
    Private Sub LookupAlternativeId(ByVal customerActorId As Object)

        Dim custController As CustomerController = New CustomerController()
        Dim altId As Object = custController.GetAlternativeId(CInt(customerActorId))
        txtSFNo.Text = CStr(altId)
    End Sub

#End Region

#Region "Universitetstilskudd"

    ''' <summary>
    ''' Unchecks both interval options each time the frame is shown, so an earlier choice never
    ''' carries over to a new code or date.
    ''' </summary>
    Private Sub ShowExaminationIntervalFrame()
        If HasFrameExaminationInterval(GrpCode, dtpBehDato.Value, TakstVerdiL.Text) Then
            'Reset previous selection in UI
            optExaminationInterval1Year.Checked = False
            optExaminationInterval2Years.Checked = False
            frameExaminationInterval.Visible = True
        Else
            frameExaminationInterval.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Returns True only for group code 24000, when SikringsType1 is not 3 and the date is from
    ''' 2015 on. Before 2017 only SAA01 and SAA02 qualify; from 2017 SAA03 qualifies as well.
    ''' </summary>
    Private Function _HasFrameExaminationInterval() As Boolean
        If GrpCode <> 24000 Then Return False
        If objPas.SikringsType1 = 3 Then Return False

        Dim journalDate As DateTime
        ' If the date text does not parse, journalDate stays at DateTime.MinValue and the next
        ' test returns False.
        Date.TryParse(dtpBehDato.Text, journalDate)
        If journalDate < Date.Parse("2015-01-01") Then Return False
        Dim takstverdicode = TakstVerdiL.Text

        If journalDate < Date.Parse("2017-01-01") Then
            If takstverdicode = "SAA01" OrElse takstverdicode = "SAA02" Then
                Return True
            Else
                Return False
            End If
        Else
            If takstverdicode = "SAA01" OrElse takstverdicode = "SAA02" OrElse takstverdicode = "SAA03" Then
                Return True
            Else
                Return False
            End If
        End If

    End Function

    ''' <summary>
    ''' Accepts any list for journals dated before 2015. From 2015 on, it rejects the listed KELA
    ''' 2007 to 2014 tables by their exact display text. Any other text, including an empty one, is
    ''' accepted.
    ''' </summary>
    Private Function IsCorrectKelaInsuranceList() As Boolean
        Dim ok As Boolean = True

        Dim journalDate As DateTime
        Date.TryParse(dtpBehDato.Text, journalDate)
        Dim Insurance = cboInsurancelist.Text
        ' An unparseable date leaves journalDate at MinValue, so it takes this branch and the list
        ' is accepted.
        If journalDate < Date.Parse("2015-01-01") Then
            ok = True
        Else
            Select Case Insurance
                Case "KELA 2007",
                     "KELA 2008",
                     "KELA 2009",
                     "KELA 2010",
                     "KELA 2010 - 2",
                     "KELA 2011",
                     "KELA 2012",
                     "KELA 2013",
                     "KELA 2014"
                    ok = False
            End Select
        End If

        Return ok
    End Function


#End Region

#Region "Disease not Code"
    Private Sub rbDiseaseNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Selecting "no disease" clicks the second optFiKela option, which runs that option's own
        ' handlers as well.
        If rbDiseaseNo.Checked Then optFiKela(1).PerformClick()
    End Sub

#End Region

#Region "Sv3-koppling"

    ''' <summary>
    ''' Sends the Kela code and treatment text to whoever handles the Sv3 connect message. The visit
    ''' and examination dates start as Nothing, so any values come from the handler.
    ''' </summary>
    Private Sub btnSv3Connect_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim args As New OpenConnectToSv3ItemEventArgs()
        args.KelaCode = txtInternalCode.Text
        args.KelaTreatmentName = tTekst.Text
        args.VisitDate = Nothing
        args.ExaminationDate = Nothing
        MessageBroker.Instance.PostMessage(Me, args, MessageQueues.Default)
        ' Successful is read right after posting, so the result is taken from what the handler
        ' wrote into args during that call.
        If args.Successful Then
            hasSv3Connection = True
            ' Stored for PrepareForSv3TreatmentUpdate and UpdateSv3TreatmentTable, which read the
            ' treatment id and examination details from these args.
            sv3ConnectionArgs = args
            Dim prescriptionDateAndPerformer = CStr(args.PrescriptionDate) & ",  " & args.EmployeeNameAndId
            txtSv3Connection.Text = prescriptionDateAndPerformer
            ' A linked Sv3 item supplies the prescription data, so the SF number is cleared and
            ' the three manual input groups are locked.
            txtSFNo.Text = ""
            grpSfNumber.Enabled = False
            grpExaminationPurpose.Enabled = False
            fraPrescrDate.Enabled = False
            ' A null flag leaves both Kela options as they were. True selects option 2 and False
            ' selects option 1.
            If args.PrescriptionGivenInPrivateHealthcare.HasValue = True Then
                If args.PrescriptionGivenInPrivateHealthcare.GetValueOrDefault() = True Then
                    _optFiKela_2.Checked = True
                Else
                    _optFiKela_1.Checked = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks that the stored Sv3 treatment still exists exactly once and is not yet tied to a
    ''' journal. If either check fails, the link is dropped by clearing hasSv3Connection and the
    ''' text is left unchanged. Otherwise the employee name and prescription date are added to the
    ''' treatment text. Errors are shown and leave the flag as it was.
    ''' </summary>
    Private Sub PrepareForSv3TreatmentUpdate()
        Try
            Dim ds As DataSet = OpusGlobal.Instance.DentalWebService.GetSv3TreatmentFiById(sv3ConnectionArgs.Sv3TreatmentId, 0)
            If ds.Tables(0).Rows.Count <> 1 Then
                hasSv3Connection = False
                Return
            End If

            ' A filled Journal_ID means another journal already claimed this Sv3 treatment.
            If IsDBNull(ds.Tables(0).Rows(0)("Journal_ID")) = False Then
                hasSv3Connection = False
                Return
            End If

            tTekst.Text += " [SV 3: " & sv3ConnectionArgs.EmployeeName & ", " & CStr(sv3ConnectionArgs.PrescriptionDate) & "]"
        Catch ex As Exception
            VisErr(Me, ex, "PrepareForSv3TreatmentUpdate")
        End Try
    End Sub

    ''' <summary>
    ''' Needs the id of the saved journal line, so it can only run once that row exists. It reloads
    ''' the Sv3 row, stamps it with the journal id and the examination details from the connect
    ''' step, and sends the dataset back through the dental web service.
    ''' </summary>
    Private Sub UpdateSv3TreatmentTable(ByVal journalId As Integer)
        Try
            Dim globals As OpusGlobal = OpusGlobal.Instance()
            Dim ds As DataSet = globals.DentalWebService.GetSv3TreatmentFiById(sv3ConnectionArgs.Sv3TreatmentId, 0)
            If ds.Tables(0).Rows.Count <> 1 Then
                hasSv3Connection = False
                Return
            End If

            Dim row = ds.Tables(0).Rows(0)
            row("Journal_ID") = journalId
            ' Nullable dates become DBNull when empty, so the column gets a database null rather
            ' than a default date.
            row("VisitDate") = If(sv3ConnectionArgs.VisitDate.HasValue, CObj(sv3ConnectionArgs.VisitDate), DBNull.Value)
            row("ExaminationProvider") = sv3ConnectionArgs.ExaminationProvider
            row("ExaminationDate") = If(sv3ConnectionArgs.ExaminationDate.HasValue, CObj(sv3ConnectionArgs.ExaminationDate), DBNull.Value)
            row("ExaminationLocation") = sv3ConnectionArgs.ExaminationLocation
            row("AnalyzingUnitName") = sv3ConnectionArgs.AnalyzingUnitName
            row("AnalyzingUnitIsPublicProvider") = sv3ConnectionArgs.AnalyzingUnitIsPublicProvider
            row("AnalyzingUnitSfNumber") = sv3ConnectionArgs.AnalyzingUnitSfNumber

            ds = globals.DentalWebService.InsertSv3TreatmentFi(ds)
            ' AcceptChanges runs on the dataset returned by the service, not on the one that was
            ' sent.
            ds.AcceptChanges()
        Catch ex As Exception
            VisErr(Me, ex, "PrepareForSv3TreatmentUpdate")
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing unless the patient is linked to a county, the county lists motivation codes,
    ''' and the form's code for the county's export type appears in that list. In that case the
    ''' motivation dialog opens and its trimmed text is returned.
    ''' </summary>
    Private Function CheckMotivation() As String
        Dim motivationText As String
        Dim interestingCode As String

        'CheckMotivation
        Dim p As OPUS.Data.Main.Patient = OpusGlobal.Instance().ActiveCustomer
        If p.ConnectedToCounty Then
            'Use invoice export type to see which field in Opus that will be exported to the county system.
            'Then compare this specific code with the codes than assing motivation
            Select Case p.CountySetting.InvoiceExportType
                Case OPUS.Main.eInvoiceExportType.USE_CODE2
                    interestingCode = txtPriceCode.Text
                Case OPUS.Main.eInvoiceExportType.USE_CODE1
                    interestingCode = txtInternalCode.Text
                Case OPUS.Main.eInvoiceExportType.USE_CODE3
                    interestingCode = txtIncuranceCode.Text
            End Select

            ' Contains is a substring test on the whole MotivationCodes string, not a match
            ' against separate list entries.
            If Not String.IsNullOrWhiteSpace(p.CountySetting.MotivationCodes) AndAlso
               Not String.IsNullOrWhiteSpace(interestingCode) AndAlso
               p.CountySetting.MotivationCodes.Contains(interestingCode) Then
                'We found a code which could or should be motivated. Ask for motivation form.
                Dim motivationForm = New frmMotivation
                motivationForm.ShowDialog()
                If Not String.IsNullOrWhiteSpace(motivationForm.MotivationText) Then
                    motivationText = motivationForm.MotivationText.Trim()
                End If
            End If
        End If

        Return motivationText

    End Function

#End Region


    ''' <summary>
    ''' Skips a zero journal id or blank text. Otherwise it writes one JournalMotivation row per
    ''' journal: it updates the existing row, or adds one when the keyset query returns none.
    ''' </summary>
    Private Sub SaveMotivation(ByVal journalId As Integer, ByVal motivationText As String)
        If journalId <> 0 AndAlso Not String.IsNullOrWhiteSpace(motivationText) Then
            'SaveMotivation
            Dim rsJournalMotivation As ADODB.Recordset = New ADODB.Recordset()
            Dim SQL As String = String.Format("SELECT Journal_ID, Motivation FROM JournalMotivation" &
                                              " WHERE Journal_ID = {0}", journalId)
            ' A keyset cursor with optimistic locking lets the same recordset both find the row
            ' and write it through AddNew or Update.
            rsJournalMotivation.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If rsJournalMotivation.EOF Then
                rsJournalMotivation.AddNew()
                rsJournalMotivation.Fields("Journal_ID").Value = journalId
            End If
            rsJournalMotivation.Fields("Motivation").Value = motivationText.Trim()
            rsJournalMotivation.Update()
            rsJournalMotivation.Close()
        End If
    End Sub

    ''' <summary>
    ''' With FK service Version20 the result counts the positive amounts, giving 0, 1 or 2. From
    ''' Version22 on it is a flag sum: atb1 adds 1 and atb2 adds 2, so both positive gives 3. Any
    ''' version that is neither Version20 nor at least Version22 returns 0.
    ''' </summary>
    Private Function GetATBNumber(ByVal atb1Amount As Decimal, ByVal atb2Amount As Decimal) As Decimal
        Dim globals As OpusGlobal = OpusGlobal.Instance()
        Dim num As Decimal = 0
        If globals.App.FKServiceVersion = OPUS.BusinessLogic.Enums.FKServiceVersion.Version20 Then
            If atb1Amount > 0 Then
                num += 1
            End If
            If atb2Amount > 0 Then
                num += 1
            End If
        ElseIf globals.App.FKServiceVersion >= OPUS.BusinessLogic.Enums.FKServiceVersion.Version22 Then
            If atb1Amount > 0 Then
                num += 1
            End If
            If atb2Amount > 0 Then
                num += 2
            End If
        End If
        Return num
    End Function


    ''' <summary>
    ''' Returns no teeth when OpusLang is 1 and the selected settlement method's item data is 3 or
    ''' 4. Otherwise it reads each cboTn entry's text up to its first space. For example, "16 MO"
    ''' gives "16", which GetToothNr turns into a number.
    ''' </summary>
    Private Function GetAllToothNo() As List(Of Integer)
        Dim collOfTeeth = New List(Of Integer)
        If OpusLang = 1 AndAlso cboDebitering.Items.Count > 0 Then
            Dim currentSettlementMethod = Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(cboDebitering, cboDebitering.SelectedIndex)
            If currentSettlementMethod = 4 OrElse currentSettlementMethod = 3 Then
                Return collOfTeeth
            End If
        End If

        ' Needs at least one entry in cboTn, and the first entry's text must contain a space,
        ' because Mid is given the space position minus one as its length.
        Dim workingPos As Integer = InStr(1, CType(cboTn.Items(0), comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text)
        Dim workingTn As String = Mid(CType(cboTn.Items(0), comboItemMarkedTeeth).Displayedname, 1, workingPos - 1)
        ' Only the first entry is tested. A non-numeric first prefix means the combo holds no
        ' tooth numbers, and the list stays empty.
        If IsNumeric(workingTn) Then
            For i As Integer = 0 To cboTn.Items.Count - 1
                workingPos = InStr(1, CType(cboTn.Items(i), comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text)
                workingTn = Mid(CType(cboTn.Items(i), comboItemMarkedTeeth).Displayedname, 1, workingPos - 1)

                collOfTeeth.Add(JOURNAL1.GetToothNr(workingTn))
            Next
        End If

        Return collOfTeeth
    End Function

    ''' <summary>
    ''' Uses the same settlement-method and first-entry tests as GetAllToothNo, so the two lists
    ''' line up entry for entry. It returns each entry's NewSurface bit value.
    ''' </summary>
    Private Function GetAllToothSurfaces() As List(Of Integer)
        Dim collOfSurfaces = New List(Of Integer)
        If OpusLang = 1 AndAlso cboDebitering.Items.Count > 0 Then
            Dim currentSettlementMethod = Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(cboDebitering, cboDebitering.SelectedIndex)
            If currentSettlementMethod = 4 OrElse currentSettlementMethod = 3 Then
                Return collOfSurfaces
            End If
        End If
        Dim workingPos As Integer = InStr(1, CType(cboTn.Items(0), comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text)
        Dim workingTn As String = Mid(CType(cboTn.Items(0), comboItemMarkedTeeth).Displayedname, 1, workingPos - 1)
        If IsNumeric(workingTn) Then
            For i As Integer = 0 To cboTn.Items.Count - 1
                collOfSurfaces.Add(CType(cboTn.Items(i), comboItemMarkedTeeth).NewSurface)
            Next
        End If
        Return collOfSurfaces
    End Function

    ''' <summary>
    ''' These codes need at least two teeth. OkToSaveTreatmentFi raises the minimum to three for
    ''' ECW06 and ECU06 and to four for EBA15.
    ''' </summary>
    Private Function TreatmentCodeRequiresMultipleTeethFi() As Boolean
        Dim Res As Boolean
        Select Case txtInternalCode.Text
            Case "SPD00",
                "SPD20",
                "SPC30",
                "SPC35",
                "SPB28",
                "SPB30",
                "ECW06",
                "ECU06",
                "EBA15"
                Res = True
            Case Else
                Res = False
        End Select

        Return Res
    End Function


    ''' <summary>
    ''' Runs the save rules in a fixed order and stops at the first failure, showing its warning.
    ''' The root canal check is last because it asks the user a question and sets MaterialText. That
    ''' question therefore appears only when every other rule has passed.
    ''' </summary>
    Private Function OkToSaveTreatmentFi() As Boolean

        'Allow treatment codes ECU00, WX105, WX110, WX290 only when tooth no is entered from tooth grid
        Select Case txtInternalCode.Text
            Case "ECU00", "WX105", "WX110", "WX290"
                If GetAllToothNo().Count = 0 Then
                    UserMessage.ShowWarning(Me, String.Format(ProjectResources.NYJRREG_TreatmentCodeRequiresMultipleTeeth, 1))
                    Return False
                End If
        End Select

        ' ECU05 passes only with exactly one or two teeth. Zero teeth or three or more block the
        ' save.
        If txtInternalCode.Text = "ECU05" AndAlso Not GetAllToothNo().Count() = 1 And Not GetAllToothNo().Count() = 2 Then
            UserMessage.ShowWarning(ProjectResources.NYJRREG_TreatmentCodeRequires1Or2Teeth)

            Return False
        End If

        If TreatmentCodeLacksRequiredSingleSurface() Then
            Dim msg = String.Format(ProjectResources.NYJRREG_TreatmentCodeRequiresExactlyOneSurface, txtInternalCode.Text)
            UserMessage.ShowWarning(Me, msg)
            Return False
        End If

        If TreatmentCodeLacksRequiredTwoSurfaces() Then
            Dim msg = String.Format(ProjectResources.NYJRREG_TreatmentCodeRequiresExactlyTwoOrMoreSurfaces, 2, txtInternalCode.Text)
            UserMessage.ShowWarning(Me, msg)
            Return False
        End If

        If TreatmentCodeLacksRequiredThreeSurfaces() Then
            Dim msg = String.Format(ProjectResources.NYJRREG_TreatmentCodeRequiresExactlyTwoOrMoreSurfaces, 3, txtInternalCode.Text)
            UserMessage.ShowWarning(Me, msg)
            Return False
        End If

        If TreatmentCodeRequiresMultipleTeethFi() Then
            If GetAllToothNo().Count() < 2 Then
                UserMessage.ShowWarning(Me, String.Format(ProjectResources.NYJRREG_TreatmentCodeRequiresMultipleTeeth, 2))
                Return False
            ElseIf (txtInternalCode.Text = "ECW06" Or txtInternalCode.Text = "ECU06") AndAlso GetAllToothNo().Count() < 3 Then
                UserMessage.ShowWarning(Me, String.Format(ProjectResources.NYJRREG_TreatmentCodeRequiresMultipleTeeth, 3))
                Return False
            ElseIf txtInternalCode.Text = "EBA15" AndAlso GetAllToothNo().Count() < 4 Then
                UserMessage.ShowWarning(Me, String.Format(ProjectResources.NYJRREG_TreatmentCodeRequiresMultipleTeeth, 4))
                Return False
            End If
        End If

        ' A cancelled root canal question blocks the save without another warning, because the
        ' question dialog was the message.
        If TreatmentCodeLacksRequiredRootCanalFillingMaterial() Then
            Return False
        End If

        Return True
    End Function

    Private Function TreatmentCodeRequiresRootCanalFillingMaterial() As Boolean
        Select Case txtInternalCode.Text
            Case "SGB10"
                Return True
            Case "SGB20"
                Return True
            Case "SGB30"
                Return True
        End Select

        Return False
    End Function

    ''' <summary>
    ''' Only SGB10, SGB20 and SGB30 ask the question. Yes sets MaterialText to "gutta_percha" and No
    ''' sets it to "other". Cancel returns True, which OkToSaveTreatmentFi treats as a failed check.
    ''' Other codes leave MaterialText untouched.
    ''' </summary>
    Private Function TreatmentCodeLacksRequiredRootCanalFillingMaterial() As Boolean
        If TreatmentCodeRequiresRootCanalFillingMaterial() Then
            Dim useRootCanalFillingMaterial = UserMessage.ShowQuestionCancel(Me, ProjectResources.frmJrLinje_RootCanalFillingMaterialQuestion)
            If (useRootCanalFillingMaterial = DialogResult.Yes) Then
                MaterialText = "gutta_percha"
            ElseIf (useRootCanalFillingMaterial = DialogResult.No) Then
                MaterialText = "other"
            Else
                Return True
            End If

            Return False
        End If
        Return False
    End Function

    ''' <summary>
    ''' SFB10, SFB20 and SFB30 require every marked tooth to have exactly one, two or three surfaces
    ''' by the count in GetEraSurfaceCount. An exact count is needed, so a fourth surface on an
    ''' SFB30 tooth also fails.
    ''' </summary>
    Private Function TreatmentCodeLacksRequiredSingleSurface() As Boolean
        Return If(txtInternalCode.Text = "SFB10", Not IsEraSurfaceCountEqualTo(1), False)
    End Function

    Private Function TreatmentCodeLacksRequiredTwoSurfaces() As Boolean
        Return If(txtInternalCode.Text = "SFB20", Not IsEraSurfaceCountEqualTo(2), False)
    End Function

    Private Function TreatmentCodeLacksRequiredThreeSurfaces() As Boolean
        Return If(txtInternalCode.Text = "SFB30", Not IsEraSurfaceCountEqualTo(3), False)
    End Function

    ''' <summary>
    ''' Returns True for an empty surface list, so a code whose teeth list comes back empty passes
    ''' the surface rules.
    ''' </summary>
    Private Function IsEraSurfaceCountEqualTo(ByVal count As Integer) As Boolean
        Dim allSurfaces = GetAllToothSurfaces()
        For Each toothsurface In allSurfaces
            If GetEraSurfaceCount(toothsurface) <> count Then
                Return False
            End If
        Next toothsurface
        Return True
    End Function

    ''' <summary>
    ''' Counts surfaces by bit groups, not by single bits. Bits 1 and 2 together count once, 4
    ''' counts once, 8 and 16 count once, 64, 128, 256 and 512 count once, and 32 counts once, so
    ''' the result is at most 5. For example, 13 (1+4+8) gives 3, while 3 (1+2) gives 1.
    ''' </summary>
    Private Function GetEraSurfaceCount(ByVal surface As Integer) As Integer
        Dim eraCount As Integer
        If (surface And 1) = 1 OrElse (surface And 2) = 2 Then
            eraCount += 1
        End If
        If (surface And 4) = 4 Then
            eraCount += 1
        End If
        If (surface And 8) = 8 OrElse (surface And 16) = 16 Then
            eraCount += 1
        End If
        If (surface And 256) = 256 OrElse (surface And 512) = 512 _
            OrElse (surface And 64) = 64 OrElse (surface And 128) = 128 Then
            eraCount += 1
        End If
        If (surface And 32) = 32 Then
            eraCount += 1
        End If
        Return eraCount
    End Function

End Class
