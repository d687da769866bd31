' Handlers of frmJrLinje's events that no other piece holds, each doing what its name says.
Partial Public Class frmJrLinje

    ' Avbryt (cancel) leaves the line editor without saving, as the cancel button of frmEndreJrBel does.
    Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
        Me.Close()
    End Sub


    ' The number of treatments takes 1 to 99 only: a typed number selects its entry, anything else loses its last
    ' character (as the same field of frmNoEndreRefusjon, a copy of this editor, does).
    Private Sub cboAntall_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAntall.TextChanged
        Dim sCombo As String = cboAntall.Text
        If sCombo Like "[1-9]" Or sCombo Like "[1-9][0-9]" Then
            ' LoadForm puts "1" to "99" at indexes 0 to 98 (frmNoEndreRefusjon's list starts at index 1).
            For x As Short = 0 To CShort(Me.cboAntall.Items.Count - 1)
                If Microsoft.VisualBasic.Compatibility.VB6.GetItemString(Me.cboAntall, x) = sCombo Then
                    cboAntall.SelectedIndex = x
                    Exit For
                End If
            Next x
        Else
            If sCombo <> "" Then cboAntall.Text = Microsoft.VisualBasic.Left(sCombo, Len(sCombo) - 1)
        End If
        cboAntall.SelectionStart = Len(cboAntall.Text)
        cboAntall.SelectionLength = 0
    End Sub

    ' The Finnish hygienist's opening hours (evening/night double the hygienist refund) price the line again from its
    ' amount, as a new prescription date does (cboPrescrDate_ValueChanged).
    Private Sub cboOpeningHours_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboOpeningHours.SelectedIndexChanged
        If IsNumeric(tBel.Text) Then
            Dim dBel As Double = CDbl(tBel.Text)
            SettFiPriser(dBel)
        End If
    End Sub
    ' The price conditions: the Norwegian ones as the same controls of
    ' frmNoEndreRefusjon (a copy of this editor) price the line again (SettNoPriser from the amount and the reference
    ' rate); the Swedish ones once the form is loaded, as chkTilleggSpesialistIs does (SettPriser).
    ' The amount and the reference rate priced again (the copy in frmNoEndreRefusjon repeats this in each handler).
    Private Sub PrisNoIgjen()
        If IsNumeric(Me.tBel.Text) Then
            SettNoPriser(CType(Me.tBel.Text, Double), BStr(Me.lblRefTakstVerdi.Text))
        Else
            If Me.tBel.Text <> "" Then
                Me.tBel.Text = 0
                SettNoPriser(CType(Me.tBel.Text, Double), BStr(Me.lblRefTakstVerdi.Text))
                Me.tBel.Focus()
                selText(Me.tBel)
            Else
                SettNoPriser(0, 0)
            End If
        End If
    End Sub

    Private Sub cboRef_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRef.SelectedIndexChanged
        m_lNoRefSats = VB6.GetItemData(Me.cboRef, Me.cboRef.SelectedIndex)
        If bStartup Then Exit Sub
        If IsNumeric(Me.tBel.Text) AndAlso BNum(Me.lblRefTakstVerdi.Text) > 0 Then HentNoTrRef(Me.lblRefTakstVerdi.Text)
        PrisNoIgjen()
    End Sub

    Private Sub cboRefOrto_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRefOrto.SelectedIndexChanged
        m_lNoRefSats = VB6.GetItemData(Me.cboRefOrto, Me.cboRefOrto.SelectedIndex)
        PasProsent = IIf(m_lNoRefSats = 3, 100, 0)
        If bStartup Then Exit Sub
        PrisNoIgjen()
    End Sub

    ' The coverage (FillcboNODekning's refund types) is the refund type SettNoPriser prices by (m_lNoRefType, set
    ' nowhere else; frmNoEndreRefusjon, a copy of this editor, takes it from the same combo), priced again as cboRef does.
    ' The EEA coverage banner its RALLAVIK copy also shows (ApplyCoverageLock) waits with GetCoverageLock.
    Private Sub cboDekning_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDekning.SelectedIndexChanged
        If cboDekning.SelectedIndex < 0 Then Exit Sub
        m_lNoRefType = VB6.GetItemData(Me.cboDekning, Me.cboDekning.SelectedIndex)
        If bStartup Then Exit Sub
        PrisNoIgjen()
    End Sub

    Private Sub chkFrikort_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFrikort.CheckStateChanged
        If bStartup Then Exit Sub
        If Me.chkFrikort.CheckState = System.Windows.Forms.CheckState.Unchecked And BNum(Me.lblRefTakstVerdi.Text) > 0 Then HentNoTrRef(Me.lblRefTakstVerdi.Text)
        PrisNoIgjen()
    End Sub

    Private Sub NoPrisVilkaar_Changed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTimeTillegg.SelectedIndexChanged, chkBrukFulltHon.CheckStateChanged, chkNoArbTid.CheckStateChanged, chkTilleggSpesialist.CheckStateChanged
        If Not bStartup Then PrisNoIgjen()
    End Sub

    ' The MouseUp of six of these boxes (no other code handles it) joins the same repricing: a click of the
    ' user's prices the line as the box's change does.
    Private Sub SvPrisVilkaar_Changed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk65.CheckStateChanged, chkAb.CheckStateChanged, chkBarn.CheckStateChanged, chkFK100.CheckStateChanged, chkPar9.CheckStateChanged, chkPasient100.CheckStateChanged, chkTVR99.CheckStateChanged, chk99.CheckStateChanged, chk65.MouseUp, chkAb.MouseUp, chkBarn.MouseUp, chkFK100.MouseUp, chkPar9.MouseUp, chkPasient100.MouseUp
        If bFormLoaded = False Then Exit Sub
        SettPriser()
    End Sub

    ' The Swedish hourly rate: the fee is worked out again from the minutes and the chosen rate (SettDeb).
    Private Sub cboTimeDeb_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTimeDeb.SelectedIndexChanged
        If bFormLoaded = False Then Exit Sub
        SettDeb()
    End Sub

    ' The treatment time from the patient's bookings (frmJrBehTid, built by name), as the same button of
    ' frmNoEndreRefusjon (a copy of this editor) asks for it; the coverage type is the chosen cboDekning item's.
    Private Sub cmdFinnBehTid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFinnBehTid.Click
        Try
            GLBDate = Now
            Dim frm As New frmJrBehTid()
            frm.InsuranceSystem = InsuranceSystem
            frm.GrpMain = GrpMain
            If cboDekning.SelectedIndex > -1 Then frm.Dekningstype = VB6.GetItemData(cboDekning, cboDekning.SelectedIndex)
            frm.ShowDialog()
            If GLBDate > Date.FromOADate(0) Then
                CType(dtpBehDato, System.Windows.Forms.DateTimePicker).Value = CDate(VB6.Format(GLBDate, "yyyy-mm-dd"))
                Call FillcboTime(cboBehTime, 5, GLBDate)
            End If
            GLBDate = Date.FromOADate(0)
        Catch ex As Exception
            Call ErrMod.VisErr(Me, ex, "frmJrLinje.cmdFinnBehTid_Click")
        End Try
    End Sub

    ' Marking the line as already invoiced asks first and then for the day's code, as the same box of frmBel does.
    Private Sub chkFakturerad_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFakturerad.CheckStateChanged
        Try
            If chkFakturerad.CheckState = System.Windows.Forms.CheckState.Checked Then
                If UserMessage.ShowQuestion(Me, LoadResString(2971)) = System.Windows.Forms.DialogResult.No Then
                    chkFakturerad.CheckState = System.Windows.Forms.CheckState.Unchecked
                Else
                    If Val(InputBox(LoadResString(2486) & vbLf & vbLf & LoadResString(2487) & CStr(Val(pubCID) * 2))) <> CDbl(Val(pubCID) * 2 * DateValue(VB6.Format(Now, "Short Date")).ToOADate) Then
                        UserMessage.ShowError(Me, LoadResString(2492))
                        chkFakturerad.CheckState = System.Windows.Forms.CheckState.Unchecked
                    End If
                End If
            End If
        Catch exc As Exception
            ErrMod.VisErr(Me, exc, "frmJrLinje.chkFakturerad_CheckStateChanged")
        End Try
    End Sub

    ' ActivateForm (frmJrLinje.ActivateForm.vb; nothing else calls it) is the form's activation, as its first-time flag bLoaded
    ' and the reamer focus "every time the form is activated" tell.
    Private Sub frmJrLinje_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ActivateForm()
    End Sub


    Private Sub cmdFinnRefTakst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFinnRefTakst.Click
        VelgNoTrRef(m_lNoRefType)
    End Sub

    Private Sub frmJrLinje_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        LoadForm()
    End Sub

    ' The check boxes of the line (chk, a control array): a change of the first, the subscription box of control group
    ' 512, runs its own handler (_chk_0_CheckedChanged, which nothing joined); the others are read when the line is saved.
    Private Sub chk_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk.CheckStateChanged
        If eventSender Is _chk_0 Then _chk_0_CheckedChanged(eventSender, eventArgs)
    End Sub

    ' The Finnish debit choice (FillcboFiDebitering: 0 the plain fee, 1 the specialist's or the hygienist's) is the fee
    ' type SettFiPriser prices the Kela refund by (jrDentistFee, set nowhere else), priced again as SettPriser does; the
    ' Swedish choice (FillcboSVDebitering) is read when the line is saved.
    Private Sub cboDebitering_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDebitering.SelectedIndexChanged
        If OpusLang <> FI OrElse cboDebitering.SelectedIndex < 0 Then Exit Sub
        jrDentistFee = CType(VB6.GetItemData(cboDebitering, cboDebitering.SelectedIndex), modFinsk.DentistFeeType)
        If bFormLoaded Then SettFiPriser(IIf(IsNumeric(tBel.Text), BNum(tBel.Text), 0))
    End Sub

    ' The Icelandic coverage (FillcboIsDekning: general care or orthodontics) tells which refund classes cboRefIs holds:
    ' SettIsPriser reads the patient classes (SetRefundRateIs) under the first and the orthodontic refund classes
    ' (SetRefundRateOrthoIs) under the second, from the same list.
    Private Sub cboDekningIs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDekningIs.SelectedIndexChanged
        If cboDekningIs.SelectedIndex = 1 Then
            cboRefIs.Items.Clear()
            For Each RefClass As OPUS.BusinessLogic.Enums.Iceland.OrthoRefundIs In [Enum].GetValues(GetType(OPUS.BusinessLogic.Enums.Iceland.OrthoRefundIs))
                cboRefIs.Items.Add(New VB6.ListBoxItem(modIslandsk.OpusIsTRRefundOrthoText(RefClass), RefClass))
            Next
            cboRefIs.SelectedIndex = 0
        ElseIf cboDekningIs.SelectedIndex = 0 Then
            FillcboIsRef(cboRefIs)
            SelectItemInCboRefIs(UpgradeSupport.objPas.SikringsType1)
        End If
    End Sub

    ' "The patient pays all" (Denmark): SaveData then stores no public share (distribution 0, no FKHon), so the shares
    ' shown are cleared; unticked, the line is priced again from its price row (SettPriser).
    Private Sub chkDKPat100_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDKPat100.CheckStateChanged
        If Not bFormLoaded Then Exit Sub
        If chkDKPat100.CheckState = CheckState.Checked Then
            txtDKSFU.Text = ""
            txtDKdanmark.Text = ""
        Else
            SettPriser()
        End If
    End Sub
End Class
