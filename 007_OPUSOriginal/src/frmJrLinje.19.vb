Imports OPUS.Data
Imports OPUS.Global
Imports OPUS.UI.General
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports log4net

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

    Private Sub CheckInsurance()
        ' This is a no-op until the form has finished loading, so handlers that fire while
        ' controls are being filled do not trigger a lookup or repricing.
        If bLoaded = False Then Exit Sub
        ' Insurance systems not listed here leave the code and prices untouched.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2015,
                Norsk.OpusNInsuranceSystem.IS2016,
                Norsk.OpusNInsuranceSystem.IS2017,
                Norsk.OpusNInsuranceSystem.IS2018
                If Not lblRefTakstVerdi.Text = "" Then
                    Call HentNoTrRef2015(lblRefTakstVerdi.Text)
                    ' For the 2015–2018 systems these four codes are cut to their first three
                    ' characters before being copied to TakstVerdiL and priced, e.g. "50120"
                    ' becomes "501". The lookup just above still gets the full five-character
                    ' code.
                    If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Or DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50120" Or DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50115" Or DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50110" Then
                        lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                    End If
                    TakstVerdiL.Text = lblRefTakstVerdi.Text
                    SettNoRefusjonPriser()
                    SettNoNavPriser()
                End If

            Case Norsk.OpusNInsuranceSystem.IS2019,
                Norsk.OpusNInsuranceSystem.IS2020,
                Norsk.OpusNInsuranceSystem.IS2021
                If Not lblRefTakstVerdi.Text = "" Then
                    Call HentNoTrRef2019(lblRefTakstVerdi.Text)
                    ' From 2019 on, only 50130 is cut down to "501". 50120, 50115 and 50110 are
                    ' kept as five-character codes.
                    If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Then
                        lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                    End If
                    TakstVerdiL.Text = lblRefTakstVerdi.Text
                    SettNoRefusjonPriser()
                    SettNoNavPriser()
                End If

            Case Norsk.OpusNInsuranceSystem.IS2022,
                 Norsk.OpusNInsuranceSystem.IS2023,
                 Norsk.OpusNInsuranceSystem.IS2024,
                 Norsk.OpusNInsuranceSystem.IS2025,
                 Norsk.OpusNInsuranceSystem.IS2026
                If Not lblRefTakstVerdi.Text = "" Then
                    Call HentNoTrRef2022(lblRefTakstVerdi.Text)
                    If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Then
                        lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                    End If
                    TakstVerdiL.Text = lblRefTakstVerdi.Text
                    SettNoRefusjonPriser()
                    SettNoNavPriser()
                End If
        End Select
    End Sub

    Private Sub CheckKombinasjon()
        Dim msg As String

        If Len(lblRefTakstVerdi.Text) > 0 Then

            msg = Norsk.Check_GyldigKombinasjon(
                GLBPID,
                lblRefTakstVerdi.Text,
                CDate(dtpBehDato.Value & " " & cboBehTime.Text),
                InsuranceSystem,
                chkDirekte.Checked,
                0,
                True)

            ' An empty message means the combination is valid. The grid is 41 pixels shorter while
            ' txtRules is shown beneath it.
            If msg = "" Then
                ToolTip1.SetToolTip(lblRefTakstVerdi, "")
                txtRules.Visible = False
                txtRules.Text = ""
                dgvTreatments.Height = 209

            Else
                ToolTip1.SetToolTip(lblRefTakstVerdi, msg)
                txtRules.Visible = True
                txtRules.Text = msg
                dgvTreatments.Height = 168
            End If
        End If
    End Sub

    Private Sub chkDirekte_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDirekte.CheckStateChanged
        CheckKombinasjon()
    End Sub

    Private Sub btnGetSpecialist_Click(sender As System.Object, e As System.EventArgs) Handles btnGetSpecialist.Click
        Dim customer = OpenSearchWindow(Me, OPUS.Data.Main.ActorType.Specialist, False, False, SearchType.Normal)
        LookupAlternativeId(customer)
    End Sub

    Private Sub btnGetDentist_Click(sender As System.Object, e As System.EventArgs) Handles btnGetDentist.Click
        Dim customer = OpenSearchWindow(Me, OPUS.Data.Main.ActorType.Dentist, False, False, SearchType.Normal)
        LookupAlternativeId(customer)
    End Sub

    Private Sub LookupAlternativeId(ByVal customerActorId As Object)
        Dim controller = New BusinessLogic.Controllers.CustomerController

        ' A Nothing result converts to 0 through CInt and is still looked up, and txtSFNo is
        ' overwritten either way.
        Dim alternativeId = controller.GetAlternativeId(CInt(customerActorId))
        txtSFNo.Text = alternativeId
    End Sub

    Private Sub ShowExaminationIntervalFrame()
        If modFinsk.HasFrameExaminationInterval(GrpCode, dtpBehDato.Value, TakstVerdiL.Text) Then
            ' Both interval options are cleared every time the frame is shown, so the user must
            ' choose again.
            optExaminationInterval1Year.Checked = False
            optExaminationInterval2Years.Checked = False
            frameExaminationInterval.Visible = True
        Else
            frameExaminationInterval.Visible = False
        End If
    End Sub

    Private Function _HasFrameExaminationInterval() As Boolean
        If GrpCode <> 24000 Then Return False
        If objPas.SikringsType1 = 3 Then Return False

        Dim treatmentDate As Date
        ' If TryParse fails, the date stays Date.MinValue, which falls before the first cutoff and
        ' returns False.
        Date.TryParse(dtpBehDato.Text, treatmentDate)

        If treatmentDate < DateTime.Parse("2015-01-01") Then Return False

        Dim tvInput = TakstVerdiL.Text
        ' Before the later cutoff only SAA01 and SAA02 qualify. From that cutoff, SAA03 also
        ' qualifies.
        If treatmentDate < DateTime.Parse("2017-01-01") Then
            If tvInput <> "SAA01" AndAlso tvInput <> "SAA02" Then Return False
        Else
            If tvInput <> "SAA01" AndAlso tvInput <> "SAA02" AndAlso tvInput <> "SAA03" Then Return False
        End If

        Return True
    End Function

    Private Function IsCorrectKelaInsuranceList() As Boolean
        Dim rasDate As Date
        Date.TryParse(dtpBehDato.Text, rasDate)
        Dim insuranceList As String
        insuranceList = cboInsurancelist.Text
        ' Before the cutoff any list is accepted, including one whose date failed to parse. From
        ' the cutoff, only the named older KELA lists are rejected, and any other text, empty
        ' included, passes.
        If rasDate < DateTime.Parse("2015-01-01") Then
            Return True
        End If
        Select Case insuranceList
            Case "KELA 2007", "KELA 2008", "KELA 2009", "KELA 2010", "KELA 2010 - 2"
                Return False
            Case "KELA 2011", "KELA 2012", "KELA 2013", "KELA 2014"
                Return False
        End Select
        Return True
    End Function

    Private Sub rbDiseaseNo_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbDiseaseNo.CheckedChanged
        If rbDiseaseNo.Checked = True Then

            optFiKela(1).PerformClick()
        End If

    End Sub

    Private Sub btnSv3Connect_Click(sender As System.Object, e As System.EventArgs) Handles btnSv3Connect.Click
        Dim eventArgs As New BusinessLogic.EventArg.OpenView.OpenConnectToSv3ItemEventArgs

        eventArgs.KelaCode = txtInternalCode.Text
        eventArgs.KelaTreatmentName = tTekst.Text
        eventArgs.VisitDate = Nothing
        eventArgs.ExaminationDate = Nothing

        BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(Me, eventArgs, BusinessLogic.Coordinators.MessageQueues.Default)

        ' Successful and the result fields are read right after PostMessage, so this relies on the
        ' handler filling eventArgs before that call returns.
        If eventArgs.Successful Then
            ' Update view from event args
            hasSv3Connection = True
            ' The stored args are reused later by PrepareForSv3TreatmentUpdate and
            ' UpdateSv3TreatmentTable when the row is saved.
            sv3ConnectionArgs = eventArgs
            txtSv3Connection.Text = eventArgs.PrescriptionDate & ",  " & eventArgs.EmployeeNameAndId
            txtSFNo.Text = ""

            grpSfNumber.Enabled = False
            grpExaminationPurpose.Enabled = False
            fraPrescrDate.Enabled = False
            ' When the private-healthcare flag has no value, the Kela option is left as the user
            ' set it.
            If eventArgs.PrescriptionGivenInPrivateHealthcare.HasValue Then
                If CBool(eventArgs.PrescriptionGivenInPrivateHealthcare) Then
                    _optFiKela_2.Checked = True
                Else
                    _optFiKela_1.Checked = True
                End If
            End If

        Else
            ' user has cancelled or error happened in message handler
        End If
    End Sub

    Private Sub PrepareForSv3TreatmentUpdate()
        Try
            Dim sv3TreatmentData As DataSet = OpusGlobal.Instance().DentalWebService.GetSv3TreatmentFiById(sv3ConnectionArgs.Sv3TreatmentId, 0)
            ' Zero or several matching SV3 rows drop the connection, so the later table update is
            ' skipped.
            If sv3TreatmentData.Tables(0).Rows.Count <> 1 Then
                hasSv3Connection = False
                Return
            Else
                Dim row As DataRow = sv3TreatmentData.Tables(0).Rows(0)
                ' Check if already connected to a journal row (happens if "Redigere" is used for updating the journal treatment row)
                If Not IsDBNull(row("Journal_ID")) Then
                    ' treatment already connected
                    hasSv3Connection = False
                    Return

                Else
                    ' The appended suffix looks like " [SV 3: <employee>, <prescription date>]" on
                    ' the treatment text.
                    tTekst.Text += " [SV 3: " & sv3ConnectionArgs.EmployeeName & ", " & sv3ConnectionArgs.PrescriptionDate & "]"
                End If
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "PrepareForSv3TreatmentUpdate")
        End Try
    End Sub

    Private Sub UpdateSv3TreatmentTable(ByVal journalId As Integer)
        Try
            Dim globalInstance = OpusGlobal.Instance()
            Dim sv3TreatmentData As DataSet = globalInstance.DentalWebService.GetSv3TreatmentFiById(sv3ConnectionArgs.Sv3TreatmentId, 0)
            ' This follows the same exactly-one-row rule as PrepareForSv3TreatmentUpdate.
            If sv3TreatmentData.Tables(0).Rows.Count <> 1 Then
                hasSv3Connection = False
                Return
            Else
                Dim row As DataRow = sv3TreatmentData.Tables(0).Rows(0)

                ' Update the DataSet with new values
                row.Item("Journal_ID") = journalId
                ' Missing dates are written as DBNull so the column is left empty, not set to a
                ' default date.
                row.Item("VisitDate") = If(sv3ConnectionArgs.VisitDate.HasValue = False, DBNull.Value, sv3ConnectionArgs.VisitDate)
                row.Item("ExaminationProvider") = sv3ConnectionArgs.ExaminationProvider
                row.Item("ExaminationDate") = If(sv3ConnectionArgs.ExaminationDate.HasValue = False, DBNull.Value, sv3ConnectionArgs.ExaminationDate)
                row.Item("ExaminationLocation") = sv3ConnectionArgs.ExaminationLocation
                row.Item("AnalyzingUnitName") = sv3ConnectionArgs.AnalyzingUnitName
                row.Item("AnalyzingUnitIsPublicProvider") = sv3ConnectionArgs.AnalyzingUnitIsPublicProvider
                row.Item("AnalyzingUnitSfNumber") = sv3ConnectionArgs.AnalyzingUnitSfNumber

                sv3TreatmentData = globalInstance.DentalWebService.InsertSv3TreatmentFi(sv3TreatmentData)
                ' AcceptChanges runs on the DataSet returned by the insert call, not on the one
                ' that was edited.
                sv3TreatmentData.AcceptChanges()
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "PrepareForSv3TreatmentUpdate")
        End Try
    End Sub

    Private Function CheckMotivation() As String
        Dim motivation As String

        Dim activePatient = CType(OpusGlobal.Instance().ActiveCustomer, OPUS.Data.Main.Patient)
        If activePatient.ConnectedToCounty Then
            Dim treatmentCode2 As String
            ' Export types other than these three leave treatmentCode2 as Nothing, so no
            ' motivation is asked for.
            Select Case activePatient.CountySetting.InvoiceExportType
                Case Main.eInvoiceExportType.PriceCodeOnly
                    treatmentCode2 = txtPriceCode.Text
                Case Main.eInvoiceExportType.InternalCodeOnly
                    treatmentCode2 = txtInternalCode.Text
                Case Main.eInvoiceExportType.InsuranceCodeOnly
                    treatmentCode2 = txtIncuranceCode.Text
            End Select

            ' Contains is a substring test on the whole MotivationCodes string, not a lookup in a
            ' parsed list.
            If Not String.IsNullOrWhiteSpace(activePatient.CountySetting.MotivationCodes) AndAlso Not String.IsNullOrWhiteSpace(treatmentCode2) AndAlso activePatient.CountySetting.MotivationCodes.Contains(treatmentCode2) Then
                Dim frm As New frmMotivation
                frm.ShowDialog()

                ' The dialog result is not checked. Only non-blank text counts, and otherwise
                ' Nothing is returned.
                If Not String.IsNullOrWhiteSpace(frm.MotivationText) Then
                    motivation = frm.MotivationText.Trim()
                End If
            End If
        End If

        Return motivation
    End Function

    Private Sub SaveMotivation(ByVal journalId As Integer, ByVal motivationText As String)
        ' For an Integer, Nothing compares as 0, so an unsaved journal row writes nothing.
        If journalId = Nothing Then Return
        If String.IsNullOrWhiteSpace(motivationText) Then Return

        Dim rs = New ADODB.Recordset
        Dim tsql = String.Format("SELECT Journal_ID, Motivation FROM JournalMotivation WHERE Journal_ID = {0}", journalId)
        rs.Open(tsql, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        ' This keeps one motivation row per Journal_ID. An existing row is overwritten and not
        ' duplicated.
        If rs.EOF Then
            rs.AddNew()
            rs.Fields("Journal_ID").Value = journalId
        End If

        rs.Fields("Motivation").Value = motivationText.Trim()
        rs.Update()
        rs.Close()
    End Sub

    Private Function GetATBNumber(ByVal atb1Amount As Decimal, ByVal atb2Amount As Decimal) As Decimal
        Dim og As OpusGlobal = OpusGlobal.Instance()
        Dim atbNumber As Decimal = 0

        'og.App.FKServiceVersion 1=SOS, 2=SAA
        If og.App.FKServiceVersion = BusinessLogic.Enums.FKServiceVersion.Saa01 Then
            If atb1Amount > 0 Then atbNumber = atbNumber + 1
            If atb2Amount > 0 Then atbNumber = atbNumber + 1
        ElseIf og.App.FKServiceVersion >= BusinessLogic.Enums.FKServiceVersion.Saa02 Then
            ' From Saa02 on, the second amount counts as 2, so the result ranges 0–3. For example,
            ' both amounts above zero give 3, while under Saa01 they give 2. Any other version
            ' returns 0.
            If atb1Amount > 0 Then atbNumber = atbNumber + 1
            '2=2 fordi den enheten er norsk ATB...
            If atb2Amount > 0 Then atbNumber = atbNumber + 2
        End If

        Return atbNumber
    End Function

    Private Function GetAllToothNo() As List(Of Integer)
        Dim toothList As New List(Of Integer)
        'Teethmarking for 2000-text will return a single tooth/item with no space within string, e.g. "38"

        'Strip away the text behind initial text (tooth in) and return only first characters representing tooth no (int or ext)
        If OpusLang = BusinessLogic.Enums.Language.No AndAlso cboDebitering.Items.Count > 0 Then
            Dim debType = GetItemData(cboDebitering, cboDebitering.SelectedIndex)
            ' Norwegian public or private debiting always yields an empty list, so tooth-count
            ' rules see zero teeth.
            If debType = BusinessLogic.Enums.Debitering.Offentlig OrElse debType = BusinessLogic.Enums.Debitering.Privat Then Return toothList
        End If

        ' Only the first marked-teeth item decides whether all items are parsed as tooth numbers.
        ' If its leading text is not numeric, the list comes back empty.
        Dim textPos As Integer = InStr(1, DirectCast(cboTn.Items(0), comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text)
        Dim toothText As String = Mid(DirectCast(cboTn.Items(0), comboItemMarkedTeeth).Displayedname, 1, textPos - 1)
        If IsNumeric(toothText) Then
            For i As Integer = 0 To cboTn.Items.Count - 1
                textPos = InStr(1, DirectCast(cboTn.Items(i), comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text)
                toothText = Mid(DirectCast(cboTn.Items(i), comboItemMarkedTeeth).Displayedname, 1, textPos - 1)
                toothList.Add(CType(JOURNAL1.GetToothNr(toothText), Integer))
            Next
        End If

        Return toothList
    End Function

    Private Function GetAllToothSurfaces() As List(Of Integer)
        Dim toothSurfaceList As New List(Of Integer)
        'Teethmarking for 2000-text will return a single tooth/item with no space within string, e.g. "38"
        'Strip away the text behind initial text (tooth in) and return only first characters representing tooth no (int or ext)
        If OpusLang = BusinessLogic.Enums.Language.No AndAlso cboDebitering.Items.Count > 0 Then
            Dim debType = GetItemData(cboDebitering, cboDebitering.SelectedIndex)
            If debType = BusinessLogic.Enums.Debitering.Offentlig OrElse debType = BusinessLogic.Enums.Debitering.Privat Then Return toothSurfaceList
        End If

        Dim textPos As Integer = InStr(1, DirectCast(cboTn.Items(0), comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text)
        Dim toothText As String = Mid(DirectCast(cboTn.Items(0), comboItemMarkedTeeth).Displayedname, 1, textPos - 1)
        If IsNumeric(toothText) Then
            For i As Integer = 0 To cboTn.Items.Count - 1
                ' This gives one surface value per marked-teeth item, in the same order as
                ' GetAllToothNo, and is gated by the same first-item test.
                toothSurfaceList.Add(DirectCast(cboTn.Items(i), comboItemMarkedTeeth).NewSurface)
            Next
        End If

        Return toothSurfaceList
    End Function

    Private Function TreatmentCodeRequiresMultipleTeethFi() As Boolean
        Dim multipleTeethRequired As Boolean
        Dim treatmentCode2 = txtInternalCode.Text
        If treatmentCode2 = "SPD00" OrElse treatmentCode2 = "SPD20" Then multipleTeethRequired = True
        If treatmentCode2 = "SPC30" OrElse treatmentCode2 = "SPC35" Then multipleTeethRequired = True
        If treatmentCode2 = "SPB28" OrElse treatmentCode2 = "SPB30" Then multipleTeethRequired = True
        If treatmentCode2 = "ECW06" OrElse treatmentCode2 = "ECU06" Then multipleTeethRequired = True
        If treatmentCode2 = "EBA15" Then multipleTeethRequired = True

        Return multipleTeethRequired
    End Function

    Private Function OkToSaveTreatmentFi() As Boolean
        Dim treatmentCode2 = txtInternalCode.Text

        If treatmentCode2 = "ECU00" OrElse treatmentCode2 = "WX105" OrElse treatmentCode2 = "WX110" OrElse treatmentCode2 = "WX290" Then
            If GetAllToothNo().Count = 0 Then
                UserMessage.ShowWarning(Me, String.Format(ProjectResources.NYJRREG_TreatmentCodeRequiresMultipleTeeth, 1))
                Return False
            End If
        End If

        If treatmentCode2 = "ECU05" Then
            ' ECU05 accepts exactly 1 or 2 marked teeth.
            If GetAllToothNo().Count <> 1 And GetAllToothNo().Count <> 2 Then
                UserMessage.ShowWarning(ProjectResources.NYJRREG_TreatmentCodeRequires1Or2Teeth)
                Return False
            End If
        End If

        If TreatmentCodeLacksRequiredSingleSurface() Then
            UserMessage.ShowWarning(Me, String.Format(ProjectResources.NYJRREG_TreatmentCodeRequiresExactlyOneSurface, txtInternalCode.Text))
            Return False
        End If

        If TreatmentCodeLacksRequiredTwoSurfaces() Then
            UserMessage.ShowWarning(Me, String.Format(ProjectResources.NYJRREG_TreatmentCodeRequiresExactlyTwoOrMoreSurfaces, 2, txtInternalCode.Text))
            Return False
        End If

        If TreatmentCodeLacksRequiredThreeSurfaces() Then
            UserMessage.ShowWarning(Me, String.Format(ProjectResources.NYJRREG_TreatmentCodeRequiresExactlyTwoOrMoreSurfaces, 3, txtInternalCode.Text))
            Return False
        End If


        ' These codes need at least 2 teeth. ECW06/ECU06 raise the minimum to 3 and EBA15 to 4,
        ' and the warning reports that minimum.
        If TreatmentCodeRequiresMultipleTeethFi() Then
            If GetAllToothNo().Count < 2 Then
                UserMessage.ShowWarning(Me, String.Format(ProjectResources.NYJRREG_TreatmentCodeRequiresMultipleTeeth, 2))
                Return False
            Else
                If (treatmentCode2 = "ECW06" Or treatmentCode2 = "ECU06") AndAlso GetAllToothNo().Count < 3 Then
                    UserMessage.ShowWarning(Me, String.Format(ProjectResources.NYJRREG_TreatmentCodeRequiresMultipleTeeth, 3))
                    Return False
                End If
                If treatmentCode2 = "EBA15" AndAlso GetAllToothNo().Count < 4 Then
                    UserMessage.ShowWarning(Me, String.Format(ProjectResources.NYJRREG_TreatmentCodeRequiresMultipleTeeth, 4))
                    Return False
                End If
            End If
        End If

        ' This check is placed last because it asks the user a question. The question is shown
        ' only after every other check has passed, and it sets MaterialText as a side effect.
        If TreatmentCodeLacksRequiredRootCanalFillingMaterial() Then
            Return False
        End If

        Return True
    End Function

    Private Function TreatmentCodeRequiresRootCanalFillingMaterial() As Boolean
        Dim treatmentcode = txtInternalCode.Text
        Return treatmentcode = "SGB10" OrElse
            treatmentcode = "SGB20" OrElse
            treatmentcode = "SGB30"
    End Function

    Private Function TreatmentCodeLacksRequiredRootCanalFillingMaterial() As Boolean
        If TreatmentCodeRequiresRootCanalFillingMaterial() Then
            Dim reply = UserMessage.ShowQuestionCancel(Me, ProjectResources.frmJrLinje_RootCanalFillingMaterialQuestion)

            ' The strings "gutta_percha" and "other" are stored as they are. Cancel blocks the
            ' save rather than picking a material.
            If reply = DialogResult.Yes Then
                MaterialText = "gutta_percha"
            ElseIf reply = DialogResult.No Then
                MaterialText = "other"
            Else
                Return True
            End If

            Return False
        Else
            Return False
        End If
    End Function

    Private Function TreatmentCodeLacksRequiredSingleSurface() As Boolean
        If txtInternalCode.Text = "SFB10" Then
            ' SFB10, SFB20 and SFB30 require exactly 1, 2 and 3 surfaces. More surfaces fail just
            ' as fewer do.
            Return Not IsEraSurfaceCountEqualTo(1)
        End If

        Return False
    End Function

    Private Function TreatmentCodeLacksRequiredTwoSurfaces() As Boolean
        If txtInternalCode.Text = "SFB20" Then
            Return Not IsEraSurfaceCountEqualTo(2)
        End If

        Return False
    End Function

    Private Function TreatmentCodeLacksRequiredThreeSurfaces() As Boolean
        If txtInternalCode.Text = "SFB30" Then
            Return Not IsEraSurfaceCountEqualTo(3)
        End If

        Return False
    End Function
End Class
