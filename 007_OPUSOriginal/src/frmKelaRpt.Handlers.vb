' Runs a dialog that gathers the details of a reimbursement report for the current patient, shows
' the invoiced journal rows behind it, and then either prints an existing report or fills a new
' clsKelaTVR. Load sets the starting state: print language, the remembered print option, whether
' insurance sums are computed, and the provider list. OnShown then fetches the rows, may validate
' them, binds them to the grid and preselects the examination interval, and it can close the form
' when rows have errors. Every cost box change recomputes the totals through CalculateForm. OK and
' Cancel set bCanceled and hide the form, so the caller reads bCanceled and objKelaTvr after the
' dialog returns.
#Region "Imports statements"

Imports System.Threading
Imports ADODB
Imports OPUS.UI.General
Imports OPUS.Global
Imports OPUS.General
Imports OPUS.Data
Imports OPUS.Classes
Imports OPUS.Data.DataEntities
Imports OPUS.UI.Resources
Imports OPUS.Main
Imports OPUS.BusinessLogic.Validation
Imports System.Drawing

#End Region

Partial Friend Class frmKelaRpt
	Inherits OPUS.UI.General.frmBase

#Region "Declarations"

#End Region

#Region "Form functions and subs"


    Private Sub frmKelaRpt_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' bLoaded makes the setup run only on the first Load, so a reloaded form keeps its earlier
        ' choices.
        If Not bLoaded Then
            ' bLoading stays True while controls are set from stored values, so
            ' chkPrint_CheckedChanged does not ask to save the setting when chkPrint is set from
            ' the stored setting.
            bLoading = True

            ' Translate form.
            Translate()

            ' Past a fixed year threshold this treatment checkbox is hidden, although
            ' GetchkItsAboutValue still reads index 6.
            If Date.Now.Year >= 2015 Then
                _chkTreatment_6.Visible = False
            End If


            ' Both culture IDs are Swedish UI cultures, so either one preselects Swedish output.
            If Thread.CurrentThread.CurrentUICulture.LCID = 1053 Or Thread.CurrentThread.CurrentUICulture.LCID = 2077 Then

                'Sweden preselect print in swedish
                chkPrintInSwedish.CheckState = System.Windows.Forms.CheckState.Checked

            End If

            _opusSettings = New OpusSetting(False)
            ' Setting group 5000 holds the report options, including kelaPrintReport, which is
            ' read below and written back in chkPrint_CheckedChanged.
            _recordSettings = _opusSettings.GetSettingGroup(5000)

            chkPrint.Checked = _recordSettings(RecordSettings.kelaPrintReport).ValueToBool
            'Is the employee a dentist or a hygienst??????
            'UPGRADE_NOTE: An operand of If operaTOR is wrapped in parentheses. To avoid this warning , remove the redundant parentheses. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="1ED8740E"'
            'UPGRADE_NOTE: An operand of If operaTOR is wrapped in parentheses. To avoid this warning , remove the redundant parentheses. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="1ED8740E"'
            'UPGRADE_NOTE: An operand of If operaTOR is wrapped in parentheses. To avoid this warning , remove the redundant parentheses. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="1ED8740E"'
            'UPGRADE_NOTE: An operand of If operaTOR is wrapped in parentheses. To avoid this warning , remove the redundant parentheses. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="1ED8740E"'
            'UPGRADE_NOTE: An operand of If operaTOR is wrapped in parentheses. To avoid this warning , remove the redundant parentheses. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="1ED8740E"'
            'UPGRADE_NOTE: An operand of If operaTOR is wrapped in parentheses. To avoid this warning , remove the redundant parentheses. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="1ED8740E"'
            If (((objWkr.PatDealsWithInsurance And (objWkr.Employee.EmployeeType = EmployeeType.Dentist)) Or (Not objWkr.PatDoNotDealWithHygInc And (objWkr.Employee.EmployeeType = EmployeeType.Hygienist))) Or (objWkr.PatDealsWithInsurance And (Not (objWkr.Employee.EmployeeType = EmployeeType.Dentist)) And (Not (objWkr.Employee.EmployeeType = EmployeeType.Hygienist)))) Or (objPas.HandleInsurance = 1) Then
                ' A True condition turns insurance off, and CalculateForm then stops after the
                ' total cost, leaving the insurance sum and excess boxes untouched. It is True
                ' when the patient handles insurance (HandleInsurance = 1), or when the worker
                ' flags allow insurance for the current employee type.
                bInsurance = False
            Else
                bInsurance = True
            End If
            ' With no existing report ID, the form runs as type 0 and fills in the patient's
            ' personal details.
            If lngID = 0 Then
                intTypeOfForm = 0 'Kelaform
                SetPersonalInformation()
            End If
            ' The provider list is filled only when it is empty, so entries already in the combo
            ' are not added twice.
            If cboBeh.Items.Count = 0 Then
                FillCboProvider(cboBeh, pubCID, 0, False, False, True, 0)
                SetCboProvider(cboBeh)
            End If

            bLoading = False
        End If
        bLoaded = True

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        On Error GoTo ErrHandler

        ' In print mode the existing objKelaTvr is reused; only the signer, form type and language
        ' are set before printing.
        If bPrintOut Then
            'Print an existing report instead of creating a new one
            If cboBeh.Items.Count > 0 Then
                ' Here the signer is read from the item data of the selected entry, and the
                ' new-report branch reads SelectedValue. With an empty combo the report's own BID
                ' is used as signer.
                objKelaTvr.Signature_ID = Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(cboBeh, cboBeh.SelectedIndex)
            Else
                objKelaTvr.Signature_ID = objKelaTvr.BID
            End If
            objKelaTvr.TypeOfForm = intTypeOfForm
            'Kontrollera språk
            If chkPrintInSwedish.CheckState = System.Windows.Forms.CheckState.Checked Then
                ' PrintInSwedish follows the box, so a reused objKelaTvr prints in the language
                ' chosen now.
                objKelaTvr.PrintInSwedish = True
            Else
                objKelaTvr.PrintInSwedish = False
            End If
            objKelaTvr.PrintKela()
        Else
            'Create a new report
            If _invoicedRows.ErrorMessages.Any() Then
                ' Validation errors do not block creation by themselves; the user may go on.
                ' Answering No closes the form without reaching bCanceled = False.
                If UserMessage.ShowQuestion(ProjectResources.KelaValidation_ErrorsExist) = DialogResult.No Then
                    Me.Close()
                    Exit Sub
                End If
            End If

            ' A new report object replaces any earlier one, so none of the settings made in print
            ' mode carry over.
            objKelaTvr = New clsKelaTVR
            If cboBeh.Items.Count > 0 Then
                objKelaTvr.Signature_ID = CInt(cboBeh.SelectedValue)
            End If
            objKelaTvr.TypeOfForm = intTypeOfForm
            'Kontrollera språk
            If chkPrintInSwedish.CheckState = System.Windows.Forms.CheckState.Checked Then
                objKelaTvr.PrintInSwedish = True
            End If

            Dim patTreatmentType As Short

            patTreatmentType = GetchkPatTreatmentTypeValue()
            ' The reimbursement choice is required only when a cost above one cent is entered in
            ' txtUSCost.
            If CDbl(IkkeTomtTallfelt(txtUSCost)) > 0.01 AndAlso patTreatmentType < 0 Then
                UserMessage.ShowWarning(ProjectResources.KelaReimbursementMustChoose)
                Exit Sub
            End If

            objKelaTvr.PatTreatmentType = patTreatmentType
            objKelaTvr.Divergent = GetchkDivergentValue()
            objKelaTvr.USAbout = GetchkItsAboutValue()
            objKelaTvr.USExecutedWhere = txtUSOtherPlace.Text
            objKelaTvr.OtherInformation = txtOtherInformation.Text
            ' If both interval boxes are checked, every-other-year (24 months) wins. If neither is
            ' checked, ExaminationInterval is not set here.
            If chkExamEveryOtherYear.Checked Then
                objKelaTvr.ExaminationInterval = 24
            ElseIf chkExamOncePerYear.Checked Then
                objKelaTvr.ExaminationInterval = 12
            End If
            If chkPrint.CheckState = System.Windows.Forms.CheckState.Checked Then
                objKelaTvr.PrintReport = True
            End If
        End If

        ' The form is hidden rather than closed, so the caller can still read bCanceled and
        ' objKelaTvr afterwards.
        bCanceled = False

        Me.Hide()
        Exit Sub
ErrHandler:
        ' Any runtime error in the handler lands here; the form stays open and the user can try
        ' again.
        UserMessage.ShowError(Me, Err.Number & " " & Err.Description & " frmKelaRpt: cmdOK_Click")
    End Sub

    ''' <summary>
    ''' Maps the confirmation checkbox to the patient treatment type, 1 when checked and 0
    ''' otherwise.
    ''' </summary>
    Private Function GetchkPatTreatmentTypeValue() As Short
        ' representerar nummervärdet av vald patientmedverkan
        ' 2011-01-03 changes in SV104 -> SV111/112 requested by Kela
        If chkConfirmationDisesase.Checked Then
            Return 1
        Else
            Return 0
        End If
    End Function

    Private Function GetFormattedCurrency(ByVal amount As Double) As String
        ' N2 uses the current culture's separators; 1234.5 becomes 1,234.50€ under an English
        ' culture.
        Return amount.ToString("N2") & "€"
    End Function

    ''' <summary>
    ''' Builds a bit mask from the three checkboxes: box 1 = 16, box 2 = 32, box 3 = 64. With boxes
    ''' 1 and 3 checked the result is 80. SetDivergent reverses this mapping.
    ''' </summary>
    Private Function GetchkDivergentValue() As Short
        ' representerar nummervärdet av vald divergenten som gäller
        Dim divergent As Short

        divergent = 0
        If Me.chkDivergent(1).CheckState = System.Windows.Forms.CheckState.Checked Then
            divergent = divergent + 16
        End If
        If Me.chkDivergent(2).CheckState = System.Windows.Forms.CheckState.Checked Then
            divergent = divergent + 32
        End If
        If Me.chkDivergent(3).CheckState = System.Windows.Forms.CheckState.Checked Then
            divergent = divergent + 64
        End If
        Return divergent
    End Function

    ''' <summary>
    ''' Returns the index of the first checked box among 3, 4 and 6 in that order, or 0 when none is
    ''' checked; with boxes 4 and 6 both checked it returns 4.
    ''' </summary>
    Private Function GetchkItsAboutValue() As Short
        ' representerar nummervärdet av vad det som gäller
        Dim i As Short
        For i = 3 To 4
            If Me.chkTreatment(i).CheckState = System.Windows.Forms.CheckState.Checked Then
                Return i
            End If
        Next
        If Me.chkTreatment(6).CheckState = System.Windows.Forms.CheckState.Checked Then
            Return 6
        End If
        Return 0
    End Function

    Private Sub CalculateForm(ByRef ctrlTextbox As TextBox)
        On Error GoTo ErrHandler

        ' Non-numeric input is reset to 0 and selected for retyping. Setting Text raises
        ' TextChanged again, and the totals are then recomputed from the 0.
        If Not IsNumeric(ctrlTextbox.Text) And ctrlTextbox.Text <> "" Then
            ctrlTextbox.Text = 0
            ctrlTextbox.Focus()
            selText(ctrlTextbox)
            Exit Sub
        End If

        'calculate the total cost...
        txtTotalCost(0).Text = GetFormattedCurrency(CDbl(IkkeTomtTallfelt(txtSumCostMesures)) + CDbl(IkkeTomtTallfelt(txtVisitCost)) + CDbl(IkkeTomtTallfelt(txtUSCost)))

        If Not bInsurance Then
            'No insurance, exit
            Exit Sub
        End If
        'calculate the insurance sum...
        txtInsurenceSum(0).Text = GetFormattedCurrency(CDbl(IkkeTomtTallfelt(txtUSComp)) + CDbl(IkkeTomtTallfelt(txtVisitComp)) + CDbl(IkkeTomtTallfelt(txtSumCompensationMesures)))

        'calculate the excess
        txtExcess(0).Text = GetFormattedCurrency(CDbl(IkkeTomtTallfelt(txtTotalCost(0))) - CDbl(IkkeTomtTallfelt(txtInsurenceSum(0))))
        Exit Sub

ErrHandler:
        UserMessage.ShowError(Me, Err.Number & " " & Err.Description & " frmKelaRpt: CalculateForm")
    End Sub

    Private Sub txtSumCostMesures_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSumCostMesures.TextChanged
        CalculateForm(txtSumCostMesures)
    End Sub

    Private Sub txtUSComp_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtUSComp.TextChanged
        CalculateForm(txtUSComp)
    End Sub

    Private Sub txtUSCost_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtUSCost.TextChanged
        CalculateForm(txtUSCost)
    End Sub


    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        bCanceled = True
        Me.Hide()
    End Sub

    Private Sub txtSumCompensationMesures_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSumCompensationMesures.TextChanged
        CalculateForm(txtSumCompensationMesures)
    End Sub

    ''' <summary>
    ''' Decodes a mask built like GetchkDivergentValue's and checks the matching boxes; boxes
    ''' already checked are never cleared. It walks the powers of two from 2^14 down to 1 and
    ''' subtracts each one present. For 80, 64 is found first (box 3) and leaves 16 (box 1); other
    ''' bits are consumed without checking anything.
    ''' </summary>
    Private Sub SetDivergent(ByRef lngOrgVal As Integer)

        ' On Error Resume Next means a failing step is skipped silently and decoding goes on.
        On Error Resume Next

        Dim i As Short
        Dim lngVal As Integer
        Dim lngSubVal As Integer

        lngVal = lngOrgVal
        lngSubVal = 2 ^ 14

        If lngVal <> 0 Then

            For i = 15 To 1 Step -1

                If lngVal \ lngSubVal = 1 Then

                    Select Case 2 ^ (i - 1)
                        Case 16
                            Me.chkDivergent(1).CheckState = System.Windows.Forms.CheckState.Checked
                        Case 32
                            Me.chkDivergent(2).CheckState = System.Windows.Forms.CheckState.Checked
                        Case 64
                            Me.chkDivergent(3).CheckState = System.Windows.Forms.CheckState.Checked
                    End Select

                    lngVal = lngVal - lngSubVal

                End If

                lngSubVal = lngSubVal \ 2

            Next
        End If
    End Sub

    Private Sub chkPrint_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrint.CheckedChanged

        Try

            ' The stored default changes only when the user confirms. The checkbox keeps the new
            ' state either way, and it still drives PrintReport in cmdOK_Click.
            If Not bLoading Then
                If UserMessage.ShowQuestion(Me, LoadResString(7555)) = DialogResult.Yes Then
                    _recordSettings(RecordSettings.kelaPrintReport).Value = chkPrint.Checked
                    _opusSettings.SaveSettingGroup(_recordSettings)
                End If
            End If

        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmKelaRptSV126.chkPrint_CheckedChanged")
        End Try

    End Sub
#End Region

#Region "Event overrides"


    Protected Overrides Sub OnShown(ByVal e As EventArgs)

        ' Rows are fetched on Shown, not on Load, and added to _invoicedRows before validation and
        ' grid binding, which depend on them.
        Dim rows = New KelaInvoicedRowFetcher().GtalsaNixRows(JournalRowIds)

        _invoicedRows.AddRange(rows)

        ' Validation runs, and its messages are shown, only when the business's economy setting
        ' enables warnings.
        If (UseKelaWarnings()) Then

            _invoicedRows.ValidateRows()
            OpusRichTextBox1.Text = String.Join(Environment.NewLine, _invoicedRows.ValidationMessages)

        End If

        DataGridView1.DataSource = _invoicedRows
        ' Reads the rows already collected to preselect the examination interval.
        SetExaminationIntervalCheckbox(_invoicedRows)

        MyBase.OnShown(e)

        ' Check for Errors found in DataGridView and if errors are found
        ' Report Cannot Be created and the form needs to close
        If objPas.HandleInsurance <> 1 Then
            If _invoicedRows.HasErrors Then
                UserMessage.ShowError(ProjectResources.frmKelaRpt_ReportHasErrors)
                bCanceled = True
                ' Setting DialogResult and bCanceled before Close lets the caller treat this the
                ' same as Cancel.
                DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
            End If
        End If


    End Sub


#End Region

    Private Function UseKelaWarnings() As Boolean

        Dim strSql As String
        Dim recSet As ADODB.Recordset
        Dim cmd As ADODB.Command

        ' The row exists only if the active business has warnings turned on, so the lookup reduces
        ' to whether one matching row was found.
        strSql = "SELECT ActorID, UseEKelaWarnings from EconomySettingActor Where ActorID = ?" _
                    & " AND UseEKelaWarnings = 1"

        cmd = New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = strSql
        ' ActorID is passed as a typed parameter, not concatenated into the SQL text.
        cmd.Parameters.Append(cmd.CreateParameter("ActorID", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, OpusGlobal.Instance.ActiveBusiness.ActorID))

        recSet = New ADODB.Recordset

        recSet.Open(cmd, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        ' Only a RecordCount of exactly 1 counts as enabled.
        If recSet.RecordCount = 1 Then
            recSet.Close()
            Return True
        Else
            recSet.Close()
            Return False
        End If
    End Function

    ''' <summary>
    ''' Finds the latest examination row (codes SAA01, SAA02, SAA03) on or after a fixed cutoff date
    ''' and copies its interval into the checkboxes. The row's date is TreatedDate, or
    ''' RegisteredDate when TreatedDate is empty. SAA03 rows before a later year threshold are
    ''' skipped. Because the date must be strictly greater, the first of two rows on the same latest
    ''' date wins.
    ''' </summary>
    Private Sub SetExaminationIntervalCheckbox(invoicedRows As IList(Of KelaInvoicedRow))

        Dim maxDateYear As Date
        Dim examinationInterval As Integer
        Dim interval As Boolean = False

        Dim treatmentDate As Date

        For Each row As KelaInvoicedRow In invoicedRows

            If row.TreatmentCode = "SAA01" OrElse (row.TreatmentCode = "SAA02" OrElse row.TreatmentCode = "SAA03") Then

                If (Not row.TreatedDate.HasValue) Then
                    treatmentDate = row.RegisteredDate
                Else
                    treatmentDate = row.TreatedDate.Value
                End If

                If row.TreatmentCode = "SAA03" Then
                    If treatmentDate.Year < 2017 Then
                        Continue For
                    End If
                End If

                If treatmentDate >= Date.Parse("2015-01-01") Then

                    If interval Then

                        If treatmentDate > maxDateYear Then

                            maxDateYear = treatmentDate
                            examinationInterval = row.ExaminationInterval

                        End If

                    Else

                        maxDateYear = treatmentDate
                        examinationInterval = row.ExaminationInterval
                        interval = True

                    End If
                End If
            End If
        Next

        If interval Then
            ' Only 12 and 24 map to a checkbox. Other values, or no qualifying row, leave both
            ' boxes as they were.
            If examinationInterval = 12 Then
                chkExamOncePerYear.Checked = True
            ElseIf examinationInterval = 24 Then
                chkExamEveryOtherYear.Checked = True
            End If
        End If

    End Sub

    Private Sub DataGridView1_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting

        ' The bound item is cast to KelaInvoicedRow, so the grid's data source must hold only that
        ' type.
        Dim validationResult As ValidationResult = DirectCast(Me.DataGridView1.Rows(e.RowIndex).DataBoundItem, KelaInvoicedRow).ValidationResult

        If Not validationResult Is Nothing Then
            If validationResult.HasRowError Then
                e.CellStyle.BackColor = Color.Red
            End If
            ' Later checks overwrite earlier colours. A row with both an error and a warning shows
            ' orange, unless this column has a field error, which turns it red again.
            If validationResult.HasWarning Then
                e.CellStyle.BackColor = Color.Orange
            End If

            Dim propertyName = Me.DataGridView1.Columns(e.ColumnIndex).DataPropertyName
            If validationResult.HasFieldError(propertyName) Then
                e.CellStyle.BackColor = Color.Red
            End If
        End If

    End Sub

    Private Sub TableLayoutPanel1_CellPaint(sender As Object, e As TableLayoutCellPaintEventArgs) Handles TableLayoutPanel1.CellPaint

        ' Rows 0 to 3 get a top border line; other rows get none.
        Select Case e.Row
            Case 0
                PaintTopBorder(e)
            Case 1
                PaintTopBorder(e)
            Case 2
                PaintTopBorder(e)
            Case 3
                PaintTopBorder(e)
        End Select

    End Sub

    Private Sub PaintTopBorder(ByVal e As TableLayoutCellPaintEventArgs)

        ' Draws a gray line along the cell's top edge, from its top-left corner to its top-right
        ' corner.
        e.Graphics.DrawLine(Pens.Gray, e.CellBounds.Location(), New Point(e.CellBounds.Right, e.CellBounds.Top))

    End Sub

End Class
