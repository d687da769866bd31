' Drives a form for entering a treatment line, where jaw, price-type, invoicing and billing
' controls are shown or hidden according to UpgradeSupport.RallavikLang, the insurance system,
' GrpCode and the tariff value in TakstVerdiL. The visibility methods (ShowJaw, SetDebit,
' ShowPriceOptions, ShowInvoiced, ShowSpecialist) take no real inputs and read shared fields such
' as GrpCode, GrpMain, TnValgt, _insuranceSystem and _selectedRow. Event handlers do nothing until
' bFormLoaded or bLoaded is set; after that, list changes reload data through HentData and price
' changes rerun SettPriser. Picking a treatment appends to tTekst and copies it into the first row
' of grdTTekst, and BuildDynamicText flattens that grid into one line of text per row. The
' visibility methods, BuildDynamicText and the treatment selection handler report errors through
' ErrMod.VisErr, while the other handlers have no error handling of their own.
Option Strict Off
Option Explicit On
Imports OPUS.Original
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports RALLAVIK.Global
Imports RALLAVIK.BusinessLogic.Helpers
Imports DataKonv = RALLAVIK.UI.General.dataconversion
Imports ErrMod = RALLAVIK.UI.General.ErrorModule

Namespace Global.RALLAVIK.Original
Partial Public Class frmJrLinje
    Inherits RALLAVIK.UI.General.frmBase
    ''' <summary>
    ''' ShowSpecialist reads the InsuranceCode and HygRefund columns from this row, and only when
    ''' _rowSelected is True.
    ''' </summary>
    Private _selectedRow As DataRow
    Private _rowSelected As Boolean
    Private _referencePriceListLoaded As Boolean
    Private _canChangePricelist As Boolean
    ''' <summary>
    ''' The price list index that cboPricelist_SelectedIndexChanged restores when
    ''' _canChangePricelist is False.
    ''' </summary>
    Private _loadedPricelistIndex As Integer
    ''' <summary>
    ''' Flips on each blocked price-list change. A call that shows the message sets it, and the next
    ''' blocked call clears it without showing anything.
    ''' </summary>
    Private _displayedWarningChangePricelist As Boolean
    ''' <summary>
    ''' ShowJaw and SetDebit compare this integer with 200807. cboInsurancelist_SelectedIndexChanged
    ''' sets the enum field InsuranceSystem instead of this one.
    ''' </summary>
    Private _insuranceSystem As Integer
    Public GrpMain As String
    ''' <summary>
    ''' Compared against fixed group codes in ShowJaw, ShowInvoiced, BuildDynamicText and the
    ''' treatment selection handler. For example, 29401 makes BuildDynamicText return an empty
    ''' string.
    ''' </summary>
    Public GrpCode As Short
    ''' <summary>
    ''' Under RallavikLang 0, ShowJaw shows the jaw controls only while this is False.
    ''' </summary>
    Public TnValgt As Boolean
    Private bStartup As Boolean
    ''' <summary>
    ''' Reset by every ShowJaw call and set again only when the tariff value falls in ShowJaw's
    ''' listed ranges.
    ''' </summary>
    Private bMustEnterJaw As Boolean
    ''' <summary>
    ''' dgvTreatments_SelectionChanged returns at once until this is set, so selection events fired
    ''' while the grid fills are ignored.
    ''' </summary>
    Private bLoaded As Boolean
    ''' <summary>
    ''' Set by a treatment click or selection under RallavikLang 0. ApplyCoverageLock does nothing
    ''' until it is set.
    ''' </summary>
    Private _treatmentChosen As Boolean
    ''' <summary>
    ''' Gate for the list and price handlers, so that setting combo values during initialisation
    ''' does not start a reload or repricing.
    ''' </summary>
    Private bFormLoaded As Boolean
    Private IsLoadingNewTexts As Boolean
    ''' <summary>
    ''' The technician amount currently included in tBel. txtTandTeknik_TextChanged subtracts it
    ''' before adding the new one.
    ''' </summary>
    Private m_dTekniker As Double
    ''' <summary>
    ''' When True, treatment selection also writes the text into the Tekst cell of grdTTekst's first
    ''' row.
    ''' </summary>
    Private BuildText As Boolean
    ''' <summary>
    ''' Enum form of the insurance system. The insurance list handler sets it and passes it to
    ''' Norsk.FillcboNODekning.
    ''' </summary>
    Private InsuranceSystem As Norsk.RallavikNInsuranceSystem

    Public WithEvents cboDekning As System.Windows.Forms.ComboBox
    Public WithEvents cboJaw As System.Windows.Forms.ComboBox
    Public WithEvents chkAmountOnlyOnce As System.Windows.Forms.CheckBox
    Public WithEvents cboTn As RALLAVIK.UI.General.RallavikComboBox
    Public WithEvents tBel As System.Windows.Forms.TextBox
    Public WithEvents chkFakturerad As System.Windows.Forms.CheckBox
    Public WithEvents txtTandTeknik As System.Windows.Forms.TextBox
    Public WithEvents optPriceType1 As System.Windows.Forms.RadioButton
    Public WithEvents optPriceType2 As System.Windows.Forms.RadioButton
    Public WithEvents optPriceType3 As System.Windows.Forms.RadioButton
    Public WithEvents optPriceType4 As System.Windows.Forms.RadioButton
    Public WithEvents optPriceType0 As System.Windows.Forms.RadioButton
    Public WithEvents lblPriceType1 As System.Windows.Forms.Label
    Public WithEvents lblPriceType2 As System.Windows.Forms.Label
    Public WithEvents lblPriceType3 As System.Windows.Forms.Label
    Public WithEvents lblPriceType4 As System.Windows.Forms.Label
    Public WithEvents cboDebitering As System.Windows.Forms.ComboBox
    Public WithEvents DebiteringsFrame As System.Windows.Forms.GroupBox
    Public WithEvents lblJaw As System.Windows.Forms.Label
    Public WithEvents TakstVerdiL As System.Windows.Forms.Label
    Friend WithEvents grdTTekst As Infragistics.Win.UltraWinGrid.UltraGrid
    Public WithEvents txtIncuranceCode As System.Windows.Forms.TextBox
    Friend WithEvents dgvTreatments As System.Windows.Forms.DataGridView
    Friend WithEvents cboPricelist As RALLAVIK.UI.General.RallavikComboBox
    Friend WithEvents cboInsurancelist As RALLAVIK.UI.General.RallavikComboBox
    Public WithEvents tTekst As System.Windows.Forms.TextBox

#Region "BEGIN SPECIALISTVERSJON mods"

    ''' <summary>
    ''' Only for RallavikLang 3. The billing frame stays hidden unless a row is selected, the
    ''' insurance code box is visible and the application uses the insurance system.
    ''' </summary>
    Private Sub ShowSpecialist()
        Try
            Select Case UpgradeSupport.RallavikLang
                Case 3
                    ' The frame is hidden on every call, so it becomes visible only when one of
                    ' the two checks below passes on this call.
                    DebiteringsFrame.Visible = False ' Disables PensList thing for the moment
                    If _rowSelected Then
                        If txtIncuranceCode.Visible Then
                            If ((RALLAVIK.Global.RallavikGlobal.Instance()).App.UsesInsuranceSystem) Then
                                ' The specialist-rate check wins: the HygRefund branch is tried
                                ' only when the insurance code is not a specialist rate.
                                If IsSpecialistRate(UpgradeSupport.pubWID, VB.UCase(DataKonv.IkkeNull(_selectedRow("InsuranceCode")))) Then
                                    DebiteringsFrame.Visible = True
                                    FillcboFiDebitering(cboDebitering)
                                    cboDebitering.SelectedIndex = 0

                                ElseIf DataKonv.IkkeNullTall(_selectedRow("HygRefund")) > 0 And CType(RallavikGlobal.Instance.ActiveEmployee, Data.Main.EmployeeBase).EmployeeType = RALLAVIK.Main.EmployeeType.Hygenist Then
                                    DebiteringsFrame.Visible = True
                                    FillcboFiDebitering(cboDebitering)
                                    cboDebitering.SelectedIndex = 1

                                End If
                            End If
                        End If
                    End If

            End Select

        Catch exc As Exception

            ErrMod.VisErr(Me, exc, "frmJrLinje.ShowSpecialist")
        End Try
    End Sub

#End Region

    Private Sub ShowInvoiced()
        Try
            ' The checkbox appears only when all three conditions hold. Choosing price type 0
            ' therefore hides it on the next call.
            If GrpCode = 24100 And UpgradeSupport.RallavikLang = 1 And Not optPriceType0.Checked Then
                chkFakturerad.Visible = True
                ' ModifierKeys must equal Keys.Control exactly, so Ctrl held together with Shift
                ' does not reveal the TVR2008 box.
                If Control.ModifierKeys = Keys.Control Then
                    chkCreateTVR2008.Visible = True
                End If
            Else
                ' Hidden boxes are also unchecked, so a box that can no longer be seen cannot
                ' carry a checked value forward.
                chkFakturerad.CheckState = System.Windows.Forms.CheckState.Unchecked
                chkFakturerad.Visible = False
                chkCreateTVR2008.CheckState = System.Windows.Forms.CheckState.Unchecked
                chkCreateTVR2008.Visible = False
            End If

        Catch exc As Exception

            ErrMod.VisErr(Me, exc, "frmJrLinje.ShowInvoiced")
        End Try
    End Sub

    Private Sub SetDebit()
        Try
            ' Price type 0 becomes visible on every call, whatever the language setting.
            optPriceType0.Visible = True

            Select Case UpgradeSupport.RallavikLang
                Case 1
                    ' Only RallavikLang 1 changes the price options. Other language values leave
                    ' their current visibility unchanged.
                    If _insuranceSystem <> 200807 Then 'otherwise the price boxes have to be shown.
                        ' Val reads the leading number of the label. A label such as "81" selects
                        ' price type 0 and hides the four other types, while "82" or any value
                        ' under system 200807 shows them.
                        If VB.Val(TakstVerdiL.Text) = 81 Then
                            optPriceType0.Visible = True
                            optPriceType0.Checked = True
                            ShowPriceOptions(False)
                        Else
                            ShowPriceOptions(True)
                        End If
                    Else
                        ShowPriceOptions(True)
                    End If
            End Select


        Catch exc As Exception

            ErrMod.VisErr(Me, exc, "frmJrLinje.SetDebit")
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides the four numbered price-type radio buttons and their labels together. Price
    ''' type 0 is handled separately by its callers.
    ''' </summary>
    Private Sub ShowPriceOptions(ByRef bVisible As Boolean)
        Try
            optPriceType1.Visible = bVisible
            optPriceType2.Visible = bVisible
            optPriceType3.Visible = bVisible
            optPriceType4.Visible = bVisible

            lblPriceType1.Visible = bVisible
            lblPriceType2.Visible = bVisible
            lblPriceType3.Visible = bVisible
            lblPriceType4.Visible = bVisible


        Catch exc As Exception

            ErrMod.VisErr(Me, exc, "frmJrLinje.ShowPriceOptions")
        End Try
    End Sub

    Private Sub ShowJaw()
        Try
            Dim b As Short
            Dim bDekningsrygg As Boolean
            Dim bTannLege As Boolean

            Dim Glop As Short
            Dim sTmp As String
            Dim iJaw As Short


            ' bMustEnterJaw is cleared on every call and is only set again for the listed tariff
            ' values under RallavikLang 1 outside insurance system 200807.
            bMustEnterJaw = False
            ' Each language branch decides on its own which of lblJaw, cboJaw and
            ' chkAmountOnlyOnce it touches. Controls a branch does not set keep the state left by
            ' earlier calls.
            Select Case UpgradeSupport.RallavikLang
                Case 0
                    lblJaw.Visible = False
                    cboJaw.Visible = False
                    cboJaw.Enabled = False
                    If Not TnValgt Then
                        lblJaw.Visible = True
                        cboJaw.Visible = True
                        cboJaw.Enabled = True
                    End If

                Case 1
                    ' This branch only ever makes controls visible, so jaw controls shown for an
                    ' earlier group code stay visible when GrpCode changes to one not listed here.
                    If _insuranceSystem = 200807 Then
                        Select Case GrpCode
                            Case 26200, 27000, 28100
                                lblJaw.Visible = True
                                cboJaw.Visible = True
                                cboJaw.Enabled = True
                                chkAmountOnlyOnce.Visible = True
                                chkAmountOnlyOnce.Text = UpgradeSupport.LoadResString(4131)
                            Case 26400
                                chkAmountOnlyOnce.Visible = True
                                chkAmountOnlyOnce.Text = UpgradeSupport.LoadResString(4130)
                            Case 29100
                                lblJaw.Visible = True
                                cboJaw.Visible = True
                                cboJaw.Enabled = True
                        End Select

                        ' Covers every group code from 29200 up to but not including 29400.
                        If (GrpCode >= 29200 And GrpCode < 29400) Then
                            lblJaw.Visible = True
                            cboJaw.Visible = True
                            cboJaw.Enabled = True
                        End If

                        ' Under this insurance system the jaw combo starts on the first item whose
                        ' ItemData is 0.
                        If cboJaw.Visible Then
                            For b = 0 To cboJaw.Items.Count - 1
                                If VB6.GetItemData(cboJaw, b) = 0 Then
                                    cboJaw.SelectedIndex = b
                                    Exit For
                                End If
                            Next b
                        End If

                    Else
                        ' Mixed And/Or binds as a list of ranges: 71–76, 84–85, 89, 881–887 and
                        ' 33–35. For example, "74" or "883" requires a jaw, while "86" hides the
                        ' jaw controls.
                        If VB.Val(TakstVerdiL.Text) >= 71 And VB.Val(TakstVerdiL.Text) <= 76 _
                            Or VB.Val(TakstVerdiL.Text) >= 84 And VB.Val(TakstVerdiL.Text) <= 85 _
                            Or VB.Val(TakstVerdiL.Text) = 89 _
                            Or VB.Val(TakstVerdiL.Text) >= 881 And VB.Val(TakstVerdiL.Text) <= 887 _
                            Or VB.Val(TakstVerdiL.Text) >= 33 And VB.Val(TakstVerdiL.Text) <= 35 Then
                            bMustEnterJaw = True
                            lblJaw.Visible = True
                            cboJaw.Visible = True

                            ' Every entry in cboTn is scanned, not only the selected one. The text
                            ' before the first space of each display name is compared as a string
                            ' against the two groups of number ranges.
                            For b = 0 To cboTn.Items.Count - 1
                                Glop = InStr(1, CType(cboTn.Items.Item(b), comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text)
                                sTmp = Mid$(CType(cboTn.Items.Item(b), comboItemMarkedTeeth).Displayedname, 1, Glop - 1)
                                ' These are string comparisons, so "16" falls in "11" to "28" by
                                ' character order rather than by numeric value.
                                If sTmp >= "11" And sTmp <= "28" Or sTmp >= "51" And sTmp <= "55" Or sTmp >= "61" And sTmp <= "65" Then
                                    bDekningsrygg = True
                                ElseIf sTmp >= "31" And sTmp <= "48" Or sTmp >= "71" And sTmp <= "75" Or sTmp >= "81" And sTmp <= "85" Then
                                    bTannLege = True
                                End If
                            Next b

                            ' Combines the two flags into a jaw code. For example, entries
                            ' starting "16" and "36" set both flags, giving 3; only "16" gives 1,
                            ' only "36" gives 2, and neither gives 0.
                            If bDekningsrygg And bTannLege Then
                                iJaw = 3
                            ElseIf bDekningsrygg Then
                                iJaw = 1
                            ElseIf bTannLege Then
                                iJaw = 2
                            Else
                                iJaw = 0
                            End If

                            ' The jaw combo is matched by ItemData, not by position, so item order
                            ' in cboJaw does not matter.
                            For b = 0 To cboJaw.Items.Count - 1
                                If VB6.GetItemData(cboJaw, b) = iJaw Then
                                    cboJaw.SelectedIndex = b
                                    Exit For
                                End If
                            Next b

                        Else
                            lblJaw.Visible = False
                            cboJaw.Visible = False
                        End If

                        ' While the jaw combo is shown, the jaw stays editable only when no tooth
                        ' combo is visible or when the selected tooth entry equals resource string
                        ' 322. Otherwise the jaw is locked and the checkbox caption switches to
                        ' resource 4130.
                        If cboJaw.Visible Then
                            If Not (cboTn.Visible) Then
                                chkAmountOnlyOnce.Text = UpgradeSupport.LoadResString(4131)
                                chkAmountOnlyOnce.Visible = True
                                cboJaw.Enabled = True
                            ElseIf CType(cboTn.Items.Item(cboTn.SelectedIndex), comboItemMarkedTeeth).Displayedname = UpgradeSupport.LoadResString(322) Then
                                chkAmountOnlyOnce.Text = UpgradeSupport.LoadResString(4131)
                                chkAmountOnlyOnce.Visible = True
                                cboJaw.Enabled = True
                            Else
                                chkAmountOnlyOnce.Text = UpgradeSupport.LoadResString(4130)
                                chkAmountOnlyOnce.Visible = True
                                cboJaw.Enabled = False
                            End If
                        Else
                            If Not (cboTn.Visible) Then
                                chkAmountOnlyOnce.Visible = False
                                cboJaw.Enabled = False
                            ElseIf CType(cboTn.Items.Item(cboTn.SelectedIndex), comboItemMarkedTeeth).Displayedname = UpgradeSupport.LoadResString(322) Then
                                chkAmountOnlyOnce.Visible = False
                                cboJaw.Enabled = False
                            Else
                                ' When the jaw is hidden and a specific tooth entry is chosen,
                                ' only GrpMain "U" or "P" shows the checkbox. For other GrpMain
                                ' values, its earlier state is kept.
                                If GrpMain = "U" Or GrpMain = "P" Then
                                    chkAmountOnlyOnce.Text = UpgradeSupport.LoadResString(4130)
                                    chkAmountOnlyOnce.Visible = True
                                    cboJaw.Enabled = False
                                End If
                            End If
                        End If
                    End If

                ' RallavikLang 4 shows the jaw controls and hides the checkbox whenever no
                ' specific tooth is chosen, and does the reverse otherwise.
                Case 4
                    If Not cboTn.Visible Then
                        chkAmountOnlyOnce.Visible = False
                        lblJaw.Visible = True
                        cboJaw.Visible = True
                        cboJaw.Enabled = True
                    ElseIf CType(cboTn.Items.Item(cboTn.SelectedIndex), comboItemMarkedTeeth).Displayedname = UpgradeSupport.LoadResString(322) Then
                        chkAmountOnlyOnce.Visible = False
                        lblJaw.Visible = True
                        cboJaw.Visible = True
                        cboJaw.Enabled = True
                    Else
                        chkAmountOnlyOnce.Visible = True
                        lblJaw.Visible = False
                        cboJaw.Visible = False
                        cboJaw.Enabled = False
                    End If
                ' Languages 2 and 3 change only the checkbox, never the jaw controls.
                Case 2, 3
                    If Not (cboTn.Visible) Then
                        chkAmountOnlyOnce.Visible = False
                    ElseIf CType(cboTn.Items.Item(cboTn.SelectedIndex), comboItemMarkedTeeth).Displayedname = UpgradeSupport.LoadResString(322) Then
                        chkAmountOnlyOnce.Visible = False
                    Else
                        chkAmountOnlyOnce.Visible = True
                    End If
            End Select


        Catch exc As Exception

            ErrMod.VisErr(Me, exc, "frmJrLinje.ShowJaw")
        End Try
    End Sub

    Private Function BuildDynamicText() As String
        Dim sTvr As String = ""
        Try

            Dim lLoop As Short
            ' Twelve slots indexed by each column's visible position, so the text follows the
            ' grid's current column order. A visible position above 11 throws, and the catch shows
            ' the error and returns the text built so far.
            Dim sa(11) As String
            Dim tmp2a As Short
            Dim delimiter As String = ""

            If GrpCode = 29401 Then 'This group should just be text without calculations
                Return String.Empty
            End If

            ' Each grid row becomes one line. The nine descriptive cells are joined with ", ",
            ' skipping empty ones, followed by Amount and Measurement separated by spaces.
            For lLoop = 0 To grdTTekst.Rows.Count - 1

                ' The nine slots are overwritten for every row. Slots for positions that none of
                ' these columns occupy stay Nothing and are skipped.
                sa(grdTTekst.DisplayLayout.Bands(0).Columns("Material").Header.VisiblePosition) = grdTTekst.Rows(lLoop).Cells("Material").Text
                sa(grdTTekst.DisplayLayout.Bands(0).Columns("Bonding").Header.VisiblePosition) = grdTTekst.Rows(lLoop).Cells("Bonding").Text
                sa(grdTTekst.DisplayLayout.Bands(0).Columns("Etch").Header.VisiblePosition) = grdTTekst.Rows(lLoop).Cells("Etch").Text
                sa(grdTTekst.DisplayLayout.Bands(0).Columns("Liner").Header.VisiblePosition) = grdTTekst.Rows(lLoop).Cells("Liner").Text
                sa(grdTTekst.DisplayLayout.Bands(0).Columns("Color").Header.VisiblePosition) = grdTTekst.Rows(lLoop).Cells("Color").Text
                sa(grdTTekst.DisplayLayout.Bands(0).Columns("Cement").Header.VisiblePosition) = grdTTekst.Rows(lLoop).Cells("Cement").Text
                sa(grdTTekst.DisplayLayout.Bands(0).Columns("System").Header.VisiblePosition) = grdTTekst.Rows(lLoop).Cells("System").Text
                sa(grdTTekst.DisplayLayout.Bands(0).Columns("Irrigation").Header.VisiblePosition) = grdTTekst.Rows(lLoop).Cells("Irrigation").Text
                sa(grdTTekst.DisplayLayout.Bands(0).Columns("TopFilling").Header.VisiblePosition) = grdTTekst.Rows(lLoop).Cells("TopFilling").Text

                If sTvr.Length > 0 Then
                    sTvr += System.Environment.NewLine
                End If

                ' Example: Material "A" at position 0 and Color "B" at position 2, with all other
                ' cells empty, Amount "2" and Measurement "mm", gives "A, B 2 mm".
                For tmp2a = 0 To sa.Length - 1
                    If sa(tmp2a) IsNot Nothing AndAlso sa(tmp2a).Length > 0 Then
                        sTvr = sTvr & delimiter & sa(tmp2a)
                        delimiter = ", "
                    End If
                Next

                ' The delimiter is reset so the next row's line does not start with ", ".
                delimiter = ""
                sTvr = sTvr & " " & grdTTekst.Rows(lLoop).Cells("Amount").Text & " " & grdTTekst.Rows(lLoop).Cells("Measurement").Text
            Next
        Catch exc As Exception

            ErrMod.VisErr(Me, exc, "frmJrLinje.BuildTheTextHomer")
        End Try

        Return sTvr
    End Function

    Private Sub dgvTreatments_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvTreatments.SelectionChanged
        If IsLoadingNewTexts Or Not bLoaded Then Exit Sub

        ' ModifierKeys divided by 65536 gives 1 for Shift, 2 for Ctrl and 3 for Shift+Ctrl. Ctrl
        ' appends the treatment's third column on a new line, Shift+Ctrl appends it after a space,
        ' and anything else calls SettAvListe.
        Dim iShift As Short = CShort(Control.ModifierKeys \ 65536)
        On Error GoTo ErrHandler

        If iShift = 3 Then
            tTekst.Text = tTekst.Text & " " & dgvTreatments(2, dgvTreatments.CurrentRow.Index).Value.ToString()
        ElseIf iShift = 2 Then
            tTekst.Text = tTekst.Text & vbCrLf & dgvTreatments(2, dgvTreatments.CurrentRow.Index).Value.ToString()
        Else
            SettAvListe()
        End If

        ' Normalised to exactly one trailing space, so the next appended treatment is separated
        ' from the existing text.
        tTekst.Text = Trim(tTekst.Text) & " "
        If BuildText Then
            ' Needs at least one row in grdTTekst. cmdRemoveMaterialRow_Click always leaves a row
            ' behind for this reason.
            grdTTekst.Rows(0).Cells("Tekst").Value = Trim(tTekst.Text) & " "
            grdTTekst.Refresh()
            grdTTekst.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        End If

        ' The caret is placed at the end of the text, so typing continues after the appended
        ' treatment.
        tTekst.SelectionStart = Len(tTekst.Text)
        tTekst.SelectionLength = 0
        tTekst.Focus()
        cboDekning.Enabled = True

        If UpgradeSupport.RallavikLang = 0 Then
            _treatmentChosen = True
            ApplyCoverageLock()
        End If

        ' SetTVR2008 runs only when no modifier key is held. Appending with Ctrl or Shift+Ctrl, or
        ' pressing Shift alone, does not trigger it, and group 24600 never triggers it.
        If iShift = 0 AndAlso GrpCode <> 24600 Then
            SetTVR2008()
        End If
        Exit Sub

ErrHandler:
        ErrMod.VisErr("frmJrLinje.SelectTreatement")
        Err.Clear()
    End Sub

    Private Sub cboPricelist_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPricelist.SelectedIndexChanged
        If bFormLoaded Then
            ' Without permission, the combo is put back to the loaded index before returning, and
            ' HandleListChoice is not reached.
            If Not _canChangePricelist Then
                cboPricelist.SelectedIndex = _loadedPricelistIndex
                If Not _displayedWarningChangePricelist Then
                    RALLAVIK.UI.General.UserMessage.ShowInformation(ProjectResources.NYJRREG_MissingAccessToChangePricelist)
                    _displayedWarningChangePricelist = True
                Else
                    _displayedWarningChangePricelist = False
                End If
                Exit Sub
            End If
            HandleListChoice()
        End If
    End Sub

    Private Sub cboTreatmentlist_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTreatmentlist.SelectedIndexChanged
        If bFormLoaded Then
            HandleListChoice()
        End If
    End Sub

    Private Sub HandleListChoice()
        HentData()
    End Sub

    Private Sub cboInsurancelist_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInsurancelist.SelectedIndexChanged
        If bFormLoaded Then
            _referencePriceListLoaded = False
            ' The start date looked up for the chosen list becomes the enum value that the rest of
            ' this handler uses.
            InsuranceSystem = Norsk.GetInsuranceListStartDate(CType(cboInsurancelist.SelectedValue, Guid))
            VisRegBehTid()
            ShowJaw()

            If Not bStartup Then
                ' The four characters after the first two of the enum's name are parsed as the
                ' year. For example, a value named IS2007 gives 2007.
                Dim iYear As Integer = Integer.Parse(InsuranceSystem.ToString().Substring(2, 4))
                ' Values from 200801 upward keep the chosen system. Anything lower is forced to
                ' IS2007 before the coverage combo is refilled.
                If InsuranceSystem >= 200801 Then
                    Norsk.FillcboNODekning(cboDekning, InsuranceSystem)
                    MsgBox("Du har nå valgt " & iYear & " Trygdesystem, og behandlingen må kobles manuelt mot takst.", MsgBoxStyle.Information)
                Else
                    InsuranceSystem = Norsk.RallavikNInsuranceSystem.IS2007
                    MsgBox("Du har nå valgt 2007 Trygdesystem, og behandlingen må kobles manuelt mot takst.", MsgBoxStyle.Information)
                End If
                ' Refilling the coverage combo and showing the notice happen only after startup.
                ' During startup the selection change only reloads data.
                Norsk.FillcboNODekning(cboDekning, InsuranceSystem)
            End If

            ' Data is reloaded after the coverage combo is refilled. ClearFields then runs after
            ' ShowNoOf.
            HentData()
            ShowNoOf()
            ClearFields()

            ' The start time is copied from the booking only for employees whose
            ' IndependentPractitioner flag is not set.
            If Not DataKonv.IkkeNullBool(CType(RallavikGlobal.Instance().ActiveEmployee, RALLAVIK.Data.Main.Actor).drActor("IndependentPractitioner")) Then
                SetStartTimeFromBooking()
            End If
        End If
    End Sub

    Private Sub cmdRemoveMaterialRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemoveMaterialRow.Click
        ' The grid never stays empty. When one row is left, it is deleted and a fresh blank row is
        ' added, because the treatment selection handler writes into row 0.
        If grdTTekst.Rows.All.Length > 1 Then
            grdTTekst.Rows(grdTTekst.Rows.All.Length - 1).Delete(False)
        Else
            grdTTekst.Rows(grdTTekst.Rows.All.Length - 1).Delete(False)
            grdTTekst.Rows.Band.AddNew()
        End If
    End Sub

    Private Sub cmdAddMaterialRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddMaterialRow.Click
        grdTTekst.Rows.Band.AddNew()
    End Sub

    Private Sub cboRefIs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRefIs.SelectedIndexChanged
        If bFormLoaded Then
            ' Changing the reference insurance selection reprices the line, but only after the
            ' form has finished loading.
            SettPriser()
        End If
    End Sub

    Private Sub chkTilleggSpesialistIs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTilleggSpesialistIs.CheckedChanged
        If bFormLoaded Then
            SettPriser()
        End If
    End Sub

    Private Sub txtTandTeknik_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTandTeknik.Enter
        Try
            ' The whole text is selected on entry, so typing replaces the previous technician
            ' amount.
            If txtTandTeknik.Text <> "" Then
                txtTandTeknik.SelectionStart = 0
                txtTandTeknik.SelectionLength = Len(txtTandTeknik.Text)
            End If

        Catch exc As Exception

            ErrMod.VisErr(Me, exc, "frmJrLinje.txtTandTeknik_Enter")
        End Try
    End Sub

    Private Sub txtTandTeknik_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTandTeknik.TextChanged
        If UpgradeSupport.RallavikLang = 4 Then
            ' tBel is kept as its other amounts plus the current technician amount. For example,
            ' tBel 1000 with a stored amount of 200 and new text "350" becomes 1150, and 350 is
            ' stored.
            If IsNumeric(Trim(txtTandTeknik.Text)) And IsNumeric(Trim(tBel.Text)) Then
                If m_dTekniker < mod_Tekniker.BNum(txtTandTeknik.Text) Then
                    tBel.Text = CStr(mod_Tekniker.BNum(tBel.Text) - m_dTekniker + mod_Tekniker.BNum(txtTandTeknik.Text))
                Else
                    tBel.Text = CStr(mod_Tekniker.BNum(tBel.Text) - m_dTekniker + mod_Tekniker.BNum(txtTandTeknik.Text))
                End If
                m_dTekniker = mod_Tekniker.BNum(txtTandTeknik.Text)
            Else
                ' Non-numeric text removes the stored amount from tBel and resets it to 0. For
                ' example, 1150 with 350 stored becomes 800.
                tBel.Text = CStr(mod_Tekniker.BNum(tBel.Text) - m_dTekniker)
                m_dTekniker = 0
            End If
        End If
    End Sub

    Private Sub grdTTekst_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdTTekst.InitializeLayout
        ' Eleven columns become pick-only drop-down lists, so their text comes from the lists. The
        ' Tekst column is not among them.
        e.Layout.Bands(0).Columns("Material").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
        e.Layout.Bands(0).Columns("Bonding").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
        e.Layout.Bands(0).Columns("Etch").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
        e.Layout.Bands(0).Columns("Liner").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
        e.Layout.Bands(0).Columns("Cement").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
        e.Layout.Bands(0).Columns("System").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
        e.Layout.Bands(0).Columns("Irrigation").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
        e.Layout.Bands(0).Columns("TopFilling").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
        e.Layout.Bands(0).Columns("Color").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
        e.Layout.Bands(0).Columns("Measurement").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
        e.Layout.Bands(0).Columns("Amount").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
    End Sub

    ''' <summary>
    ''' A click also marks a treatment as chosen for RallavikLang 0, even when the selection did not
    ''' change.
    ''' </summary>
    Private Sub dgvTreatments_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvTreatments.Click
        If UpgradeSupport.RallavikLang = 0 Then
            cboDekning.Enabled = True
            _treatmentChosen = True
            ApplyCoverageLock()
        End If
    End Sub

    Private Sub ApplyCoverageLock()
        ' Nothing happens until a treatment has been chosen. The banner therefore stays unchanged
        ' while the form is still being filled.
        If _treatmentChosen Then
            Dim coverageLock As EeaCoverageLock = Nothing
            ' A coverage lock is looked up only for an entry after the first. Index 0 or no
            ' selection clears the banner.
            If cboDekning.SelectedIndex > 0 Then
                coverageLock = GetCoverageLock()
            End If

            If coverageLock Is Nothing Then
                SetCoverageBanner("")
            Else
                ' The banner shows the lock's message, with dates formatted as day.month.year.
                SetCoverageBanner(EeaMessages.ForCoverageLock(coverageLock, "dd.MM.yyyy"))
            End If
        End If
    End Sub

End Class
End Namespace
