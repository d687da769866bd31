' Fills and shows a read-only Kela reimbursement report for one stored request. OpenReport loads
' the request through clsKelaTVR, disables input with LockControlsForInput and fills patient data
' with SetPersonalInformation. Except for form type 1, it then copies the request's choices into
' checkboxes and the provider combo, and totals cost and compensation from three disconnected ADO
' queries. Each counted row adds its Id to JournalRowIds, and the form is shown only if that list
' is not empty at the end. Translate sets localized captions for labels, checkboxes and grid
' columns.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.General
Imports OPUS.UI.General

Partial Friend Class frmKelaRpt
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Translate captions these four labels: two get the cost text and two get the compensation
    ''' text.
    ''' </summary>
    Public WithEvents OpusLabel1 As OPUS.UI.General.OpusLabel
    Public WithEvents OpusLabel2 As OPUS.UI.General.OpusLabel
    Public WithEvents OpusLabel3 As OPUS.UI.General.OpusLabel
    Public WithEvents OpusLabel4 As OPUS.UI.General.OpusLabel
    ''' <summary>
    ''' OpenReport sets these from ExaminationInterval. A value of 12 checks chkExamOncePerYear and
    ''' 24 checks chkExamEveryOtherYear. Any other value, or no value, leaves both unchanged.
    ''' </summary>
    Public WithEvents chkExamOncePerYear As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkExamEveryOtherYear As OPUS.UI.General.OpusCheckBox


    ''' <summary>
    ''' lngKelaID selects the stored request. It is passed ByRef but is not reassigned here. Any
    ''' runtime error jumps to Feil, which reports it and leaves the form hidden.
    ''' </summary>
    Public Sub OpenReport(ByRef lngKelaID As Integer)
        Dim adoTreatment As ADODB.Recordset
        Dim adoKelaUsedInstruments As ADODB.Recordset
        Dim n As Short
        Dim tmpStr As String

        On Error GoTo Feil

        ' Calls the Load handler directly when the form is not loaded yet, so load-time setup has
        ' run before any control is filled.
        If bLoaded = False Then frmKelaRpt_Load(Me, New EventArgs)
        Dim dblSumTreatmentCompensation As Double
        Dim dblSumTreatmentCost As Double
        Dim dblSumUSCompensation As Double
        Dim dblSumUSCost As Double
        Dim dblSumVisitCompensation As Double
        Dim dblSumVisitCost As Double
        Dim bComboSelected As Boolean

        ' Sets print-out mode and hides chkPrint. LockControlsForInput runs before the fields are
        ' filled.
        bPrintOut = True
        chkPrint.Visible = False
        Call LockControlsForInput()
        Call SetPersonalInformation()

        objKelaTvr = New clsKelaTVR
        objKelaTvr.OpenKela(lngKelaID)

        ' Types 2 and 3 add a text line to tmpStr instead of checking a box. tmpStr is shown only
        ' as a prefix of txtOtherInformation inside the form-type branch, so for form type 1 it
        ' never appears.
        If objKelaTvr.PatTreatmentType = 1 Then
            chkConfirmationDisesase.Checked = True
        ElseIf objKelaTvr.PatTreatmentType = 2 Then
            tmpStr = tmpStr & UpgradeSupport.LoadResString(8866) & " " & UpgradeSupport.LoadResString(7568) & ControlChars.NewLine
        ElseIf objKelaTvr.PatTreatmentType = 3 Then
            tmpStr = tmpStr & UpgradeSupport.LoadResString(8866) & " " & UpgradeSupport.LoadResString(7567) & ControlChars.NewLine
        ElseIf objKelaTvr.PatTreatmentType = 0 Then
            chkConfirmationDisesase.Checked = False
        End If

        If intTypeOfForm <> 1 Then 'avkrysningsrutene gjelder bare for 126

            ' chkTreatment is indexed by the USAbout value itself, so 3, 4 and 6 check
            ' _chkTreatment_3, _chkTreatment_4 and _chkTreatment_6. A value of 5 adds a text line
            ' to tmpStr instead, and other values check nothing.
            Select Case objKelaTvr.USAbout
                Case 3 To 4
                    chkTreatment(objKelaTvr.USAbout).CheckState = 1
                Case 5
                    tmpStr = tmpStr & UpgradeSupport.LoadResString(8852) & ControlChars.NewLine
                Case 6  ' endring iht 212 (6 er ikke lenger gyldig.)
                    chkTreatment(objKelaTvr.USAbout).CheckState = 1
                Case Else
            End Select

            If objKelaTvr.Divergent <> 0 Then Call SetDivergent(objKelaTvr.Divergent)

            txtUSOtherPlace.Text = objKelaTvr.USExecutedWhere
            ' tmpStr must be complete before this line, because the treatment-type and USAbout
            ' lines go ahead of the stored free text.
            txtOtherInformation.Text = tmpStr & objKelaTvr.OtherInformation

            If objKelaTvr.ExaminationInterval.HasValue Then
                Select Case objKelaTvr.ExaminationInterval.Value
                    Case 12 ' Ggr året
                        chkExamOncePerYear.Checked = True
                    Case 24 ' Hvert annet år
                        chkExamEveryOtherYear.Checked = True
                    Case Else
                End Select
            End If

            Call FillCboProvider(cboBeh, objKelaTvr.RID, 0, False, False, True, 0)

            ' A request saved without a signature falls back to BID, so the combo search below
            ' always has a provider id to match.
            If objKelaTvr.Signature_ID = 0 Then
                objKelaTvr.Signature_ID = objKelaTvr.BID ' satt ikke signatur
            End If

            ' Selects the first combo row whose item data equals Signature_ID. When no row
            ' matches, SetCboProvider is called instead. An empty combo gets neither.
            If cboBeh.Items.Count > 0 Then
                'sett anbeh rad
                For n = 0 To cboBeh.Items.Count - 1
                    If objKelaTvr.Signature_ID = VB6.GetItemData(cboBeh, n) Then
                        bComboSelected = True
                        cboBeh.SelectedIndex = n
                        Exit For
                    End If
                Next

                If bComboSelected = False Then
                    Call SetCboProvider(cboBeh)
                End If
            End If


            adoTreatment = New ADODB.Recordset
            ' A client-side cursor lets the recordset be disconnected by setting ActiveConnection
            ' to Nothing after Open. The arguments 1, 1 are the ADO keyset-cursor and
            ' read-only-lock values.
            adoTreatment.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            ' open in the old school
            adoTreatment.Open(GetKela126TreatmentSQLString(lngKelaID, False, Sv3TreatmentIdFilter.NoFilter), UpgradeSupport.AdoCon, 1, 1)
            adoTreatment.ActiveConnection = Nothing

            ' Each row that passes the filter adds Hon to the cost total, FKHon to the
            ' compensation total and its Id to JournalRowIds.
            Do While Not adoTreatment.EOF
                Dim ptmpBehDate As Date
                ptmpBehDate = OpusConvertDBNull.NullToDate(adoTreatment.Fields("BehDato").Value)

                ' When BehDato converts to the default Date value, the row's Dato is used for the
                ' year check instead.
                If ptmpBehDate = CDate(Nothing) Then
                    ' Fallback, use treatment date instead
                    ptmpBehDate = OpusConvertDBNull.NullToDate(adoTreatment.Fields("Dato").Value)
                End If

                ' AndAlso binds tighter than OrElse. A row counts if FKHon is non-zero, or if
                ' Fordeling is not "1" and the code is SAA01, SAA02, or SAA03 dated in or after
                ' the tested year. For example, a row with FKHon 0, Fordeling "2" and SAA01
                ' counts, but the same row with Fordeling "1" does not.
                If IkkeNullTall(adoTreatment.Fields("FKHon").Value) <> 0 OrElse (adoTreatment.Fields("Fordeling").Value) <> "1" AndAlso ((adoTreatment.Fields("TakstIDText").Value) = "SAA01" OrElse adoTreatment.Fields("TakstIdText").Value = "SAA02" OrElse (adoTreatment.Fields("TakstIdText").Value = "SAA03" AndAlso ptmpBehDate.Year >= 2017)) Then
                    dblSumTreatmentCost = dblSumTreatmentCost + IkkeNullTall(adoTreatment.Fields("Hon").Value)
                    dblSumTreatmentCompensation = dblSumTreatmentCompensation + IkkeNullTall(adoTreatment.Fields("FKHon").Value)
                    JournalRowIds.Add(CType(adoTreatment.Fields("Id").Value, Integer))

                End If

                Call adoTreatment.MoveNext()
            Loop
            adoTreatment.Close()

            Dim adoVisitItem As ADODB.Recordset
            adoVisitItem = New ADODB.Recordset
            adoVisitItem.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            ' Besøket skall också rapporteras i denna (28.9.2017)
            adoVisitItem.Open(GetKela126VisitSQLString(lngKelaID, Sv3TreatmentIdFilter.NoFilter), UpgradeSupport.AdoCon, 1, 1)
            adoVisitItem.ActiveConnection = Nothing

            ' Visit rows count only when FKHon is non-zero, so a visit with no compensation adds
            ' neither cost nor Id.
            Do While Not adoVisitItem.EOF
                If IkkeNullTall(adoVisitItem.Fields("FKHon").Value) <> 0 Then
                    dblSumVisitCompensation = dblSumVisitCompensation + IkkeNullTall(adoVisitItem.Fields("FKHon").Value)
                    dblSumVisitCost = dblSumVisitCost + IkkeNullTall(adoVisitItem.Fields("Hon").Value)
                    JournalRowIds.Add(CType(adoVisitItem.Fields("Id").Value, Integer))
                End If

                Call adoVisitItem.MoveNext()
            Loop

            ' Cost totals are always written. Compensation boxes are filled only when bInsurance
            ' is set; otherwise they keep their current text.
            txtVisitCost.Text = GetFormattedCurrency(dblSumVisitCost)

            If bInsurance Then txtVisitComp.Text = GetFormattedCurrency(dblSumVisitCompensation)
            adoVisitItem.Close()

            adoKelaUsedInstruments = New ADODB.Recordset
            adoKelaUsedInstruments.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' endring 12.4.2016 + compframework.
            Call adoKelaUsedInstruments.Open(GetKela126XRaySQLString(lngKelaID, False, Sv3TreatmentIdFilter.NoFilter), UpgradeSupport.AdoCon, 1, 1)
            adoKelaUsedInstruments.ActiveConnection = Nothing
            ' Same rule as for visits: only rows with non-zero FKHon are summed and have their Id
            ' added to JournalRowIds.
            Do While Not adoKelaUsedInstruments.EOF
                If IkkeNullTall(adoKelaUsedInstruments.Fields("FKHon").Value) <> 0 Then
                    dblSumUSCompensation = dblSumUSCompensation + IkkeNullTall(adoKelaUsedInstruments.Fields("FKHon").Value)
                    dblSumUSCost = dblSumUSCost + IkkeNullTall(adoKelaUsedInstruments.Fields("Hon").Value)
                    JournalRowIds.Add(CType(adoKelaUsedInstruments.Fields("Id").Value, Integer))
                End If

                Call adoKelaUsedInstruments.MoveNext()
            Loop
            txtUSCost.Text = GetFormattedCurrency(dblSumUSCost)

            If bInsurance Then txtUSComp.Text = GetFormattedCurrency(dblSumUSCompensation)
            Call adoKelaUsedInstruments.Close()

            txtSumCostMesures.Text = GetFormattedCurrency(dblSumTreatmentCost)
            If bInsurance Then txtSumCompensationMesures.Text = GetFormattedCurrency(dblSumTreatmentCompensation)
        End If ' end if intTypeOfForm <> 1

        ' JournalRowIds collects Ids from all three queries. For form type 1 none of those queries
        ' runs here, so this check passes only if the list already holds Ids. When the list is
        ' empty, the error is shown and the form stays hidden.
        If JournalRowIds.Count = 0 Then
            UserMessage.ShowError(Me, "There are no rows that can be reimbursed for this reimbursement request. Check that the records for this report are correct")
            Exit Sub
        End If

        Show()
        Exit Sub

Feil:
        ' Reports the error number and description together with the method name, and the form is
        ' not shown.
        UserMessage.ShowError(Me, CStr(Err.Number) & " " & Err.Description & " frmKelaRpt: OpenReport")
    End Sub

    Private Sub Translate()
        ' Errors are ignored, so one failing caption does not stop the remaining ones.
        On Error Resume Next
        cmdCancel.Text = ProjectResources.str2 'Avbryt skriv ut
        cmdOK.Text = ProjectResources.str3 'Utskriving
        chkPrintInSwedish.Text = ProjectResources.str4396 ' "Tulosta R"
        ' The window title gets the current year appended.
        Me.Text = ProjectResources.str7561 & CStr(Date.Now.Year)
        chkPrint.Text = ProjectResources.str7562
        _lblExcess_0.Text = ProjectResources.str7578
        _lblTotalCost_0.Text = ProjectResources.str7580
        _lblPersNumber_0.Text = ProjectResources.str7581
        _Label2_0.Text = ProjectResources.str7582
        labelItsAbout.Text = ProjectResources.str7587
        _lblInsurenceSum_0.Text = ProjectResources.str7588

        _lblName_0.Text = ProjectResources.str7590 '"Patientin nimi ja laturi"
        _Label1_7.Text = ProjectResources.str7591 '"Laturin kbs:n jäsenen potilasnro."
        _lblCost_1.Text = ProjectResources.str7592 '"Hoidon kustannus"
        lblCompensation.Text = ProjectResources.str7593 '"Kelan korvaosuus"
        _Label1_2.Text = ProjectResources.str7594 ' "Todistus"
        chkFrontvetaran.Text = ProjectResources.str7608 '"Rintamasotaveteraani"
        _Label1_5.Text = ProjectResources.str7607 ' "Sosiaalihuollosta/vakuutussuhde"
        OpusLabel1.Text = ProjectResources.str7592
        OpusLabel2.Text = ProjectResources.str7592
        OpusLabel3.Text = ProjectResources.str7593
        OpusLabel4.Text = ProjectResources.str7593
        _chkTreatment_3.Text = ProjectResources.str7609  '"Hammaslääkäriklinikka"
        _chkTreatment_4.Text = ProjectResources.str8851
        _chkTreatment_6.Text = ProjectResources.str8852 '"Yhteinen huoneisto kliinikassa, esim. hammastekniikka"
        lblProvider.Text = ProjectResources.str273 & " (" & ProjectResources.str1214 & " " & ProjectResources.str8855 & " " & ProjectResources.str7166 & ")"
        _chkDivergent_1.Text = ProjectResources.str8856 '"toteutettu suunnitellusta arvosta poiketen "
        _chkDivergent_2.Text = ProjectResources.str8857 '"hoito muutettu huomattavasti"
        _chkDivergent_3.Text = ProjectResources.str8858 '"uusi työ on korjattava tai uusittava"
        _Label1_3.Text = ProjectResources.str8859
        _lblUSOtherPlace_5.Text = ProjectResources.str8861
        RowTextDataGridViewTextBoxColumn.HeaderText = ProjectResources.KelaValidationText
        RegisteredDateDataGridViewTextBoxColumn.HeaderText = ProjectResources.KelaValidationRegisteredDate
        TreatmentCodeDataGridViewTextBoxColumn.HeaderText = ProjectResources.KelaValidationCode
        ToothNumberDataGridViewTextBoxColumn.HeaderText = ProjectResources.KelaValidationToothNumber
        ToothSurfaceDataGridViewTextBoxColumn.HeaderText = ProjectResources.KelaValidationToothSurface
        FeeAmountDataGridViewTextBoxColumn.HeaderText = ProjectResources.KelaValidationFee
        KelaFeeDataGridViewTextBoxColumn.HeaderText = ProjectResources.KelaValidationKelaReimbursement
        PatientAmountDataGridViewTextBoxColumn.HeaderText = ProjectResources.KelaValidationKelaPatientFee
        ColumnTreatedDate.HeaderText = ProjectResources.KelaValidationTreatmentDate
        ' Runs after labelItsAbout gets its text, so the yes/no panel is placed at the label's
        ' right edge plus both margins.
        tblpYesNo.Left = labelItsAbout.Right + labelItsAbout.Margin.Right + tblpYesNo.Margin.Left
        chkExamEveryOtherYear.Text = ProjectResources.frm_JRLinje_ExaminationInterval2Years 'Additional Year
        chkExamOncePerYear.Text = ProjectResources.frm_JRLinje_ExaminationInterval1Year 'This Year
    End Sub

    Private Sub LockControlsForInput()
        On Error Resume Next

        ' Must be done this way, because even if the text and checkboxes is disabled they are still changed
        Dim ctrl As Control
        ' Me.Controls holds only the form's direct children, so this loop does not reach controls
        ' inside containers. The lines after the loop disable the named input controls directly.
        ' chkPrintInSwedish and chkPrint are the only checkboxes this loop leaves enabled.
        For Each ctrl In Me.Controls
            If TypeOf ctrl Is TextBox Then
                ctrl.Enabled = False
            End If
            If TypeOf ctrl Is CheckBox Then
                If ctrl.Name <> "chkPrintInSwedish" And ctrl.Name <> "chkPrint" Then ctrl.Enabled = False
            End If
        Next ctrl

        cboBeh.Enabled = False
        chkConfirmationDisesase.Enabled = False
        txtOtherInformation.Enabled = False
        txtUSOtherPlace.Enabled = False
        chkFrontvetaran.Enabled = False
        _chkTreatment_3.Enabled = False
        _chkTreatment_4.Enabled = False
        _chkTreatment_6.Enabled = False
    End Sub

    Private Sub SetPersonalInformation()
        ' Errors are ignored, so a failing step leaves its control unchanged and the next step
        ' still runs.
        On Error Resume Next
        txtPatName.Item(0).Text = UpgradeSupport.objPas.PasENavn & " " & UpgradeSupport.objPas.PasFNavn
        ' The personal number is built from PasFDato and PasPersNr only when PasFDato is a valid
        ' date; otherwise the box keeps its text.
        If IsDate(UpgradeSupport.objPas.PasFDato) Then
            txtPersNumber.Item(0).Text = CreateFinnishSSN(UpgradeSupport.objPas.PasFDato, UpgradeSupport.objPas.PasPersNr)
        End If

        ' Reads SikringsType1 for the patient identified by GLBPID. Only the value 3 checks
        ' chkFrontvetaran; any other value leaves it as it is.
        Select Case CShort(IkkeNullTall(modODBC.sqlGet("Select SikringsType1 from pasient where ID = " & GLBPID, True, Nothing)))
            Case 3
                chkFrontvetaran.CheckState = 1
        End Select
    End Sub

End Class
