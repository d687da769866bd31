Option Strict Off
Option Explicit On
' Journal's row-menu and helper members: ClearData calls SetDirtyFalse and UnSelectTeeth calls ResetChosenTeeth
' (Journal.SelectionAndClear.vb); VelgFraBase (Journal.VelgFraBase.vb)
' and frmJrLinje (Journal.DefInstance.CalculateSVTVR()) call CalculateSVTVR; the zoom menu (mnuZoom_Click), the picture
' tree's double click and the Show menu (Journal.Procedures.vb) call btnViewer_Click with three further arguments;
' DailyNoticePopup calls SetAllMenuesVisibleFalse and GetShortText, SlettLinje GetShortText, ShowRightClickMenu
' SeekToJournalRow.
Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Clears the flags of TnDirty, the teeth whose content differs from what was read in (RensTenner's
    ''' ReDim), so the next load starts clean.
    ''' </summary>
    Private Sub SetDirtyFalse()
        ReDim TnDirty(88)
    End Sub

    ''' <summary>
    ''' Drops the teeth and surfaces chosen for a new journal line on the record graphics.
    ''' </summary>
    Private Sub ResetChosenTeeth()
        Me.JournalStatus1.ClearMarkedSurfaces()
    End Sub

    ''' <summary>
    ''' The Swedish (OpusLang 1) dental-care subsidy totals over the grid's done rows (status u, stu, psu), which
    ''' ProcessJournalRow leaves to this method: the fee (Hon) less the subsidy refund (Insurance1) is the patient's
    ''' share, the refund the insurance's (totalFK1), and the TVR values of Insurance2 the TVR 2008 sum.
    ''' </summary>
    Public Sub CalculateSVTVR()
        Dim fee, refund, tvr As Double
        For Each row As DataGridViewRow In DV.Rows
            Select Case LCase(DataKonv.IkkeNull(row.Cells(SSCol.Status).Value))
                Case "u", "stu", "psu"
                    fee = fee + DataKonv.IkkeNullTall(row.Cells(SSCol.Hon).Value)
                    refund = refund + DataKonv.IkkeNullTall(row.Cells(SSCol.Insurance1).Value)
                    tvr = tvr + DataKonv.IkkeNullTall(row.Cells(SSCol.Insurance2).Value)
            End Select
        Next
        totalFK1 = refund
        lblFKArvodeSum.Text = VB6.Format(refund, "Fixed")
        lblPatAvgSum.Text = VB6.Format(fee - refund, "Fixed")
        lblTVR2008Sum.Text = VB6.Format(tvr, "Fixed")
    End Sub

    ''' <summary>
    ''' The picture viewer as the zoom menu (True, the checked item's zoom, True), the picture tree and the Show menu
    ''' (True, 1, False) open it: the preview's pictures, at that zoom when zoomed, else at the preview's own scaling.
    ''' </summary>
    Private Sub btnViewer_Click(ByVal sender As Object, ByVal e As EventArgs, ByVal showViewer As Boolean, ByVal zoom As Double, ByVal zoomed As Boolean)
        If Not showViewer Then Exit Sub
        Using f As New frmDxImageViewer(If(zoomed, zoom, BitmapViewer1.Scaling))
            f.BitmapViewer1.Files = BitmapViewer1.Files
            f.BitmapViewer1.Directory = BitmapViewer1.Directory
            f.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Hides every item of the row menu (mJrGrid), so DailyNoticePopup shows only the items it makes visible again.
    ''' </summary>
    Private Sub SetAllMenuesVisibleFalse()
        For Each item As MenuItem In mJrGrid.MenuItems
            item.Visible = False
        Next
    End Sub

    ''' <summary>
    ''' The row menu's items for the clicked row (objJr.rs's current row), shown by DailyNoticePopup beside its edit items:
    ''' each item for the kind of row its handler acts on, where the pieces tie the two.
    ''' </summary>
    Private Sub ShowRowItems()
        Dim kode As Integer = CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("Kode").Value))

        ' Invoices and payments
        ' The receipt and its specification (GLBLong 9, 10: LagKvittering) of a cash or card payment, the codes
        ' LagKvittering prints by; their card-receipt variants (GLBCardReceiptType) for a terminal payment (card, CodeX not
        ' 1, RefTBID its CAT row), which LagKvittering hands to PrintCAT/PrintMiniCAT, the readers of the receipt type,
        ' outside OpusLang 1, 2 and 3. The invoices of the row's visit (NoPrintAll, SEPrintAll, FiPrintAll: OpusLang 0, 1,
        ' 3) and the delete of its part invoice (DeletePartialInvoice) for a row on an invoice (FaktID).
        Dim payment As Boolean = kode = oKodeInnbetKontant OrElse kode = oKodeInnbetKort
        mUtskrift.Visible = payment
        mUtskriftSpes.Visible = payment
        Dim terminal As Boolean = kode = oKodeInnbetKort AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("CodeX").Value) <> 1 AndAlso
            DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value) <> 0 AndAlso (OpusLang < 1 OrElse OpusLang > 3)
        For Each item As MenuItem In {mUtskriftKortbetBeggeEks, mUtskriftKortbetKundeEks, mUtskriftKortbetKlinikkEks,
                                      mUtskriftSpesKortBetBeggeEks, mUtskriftSpesKortBetKundeEks, mUtskriftSpesKortBetKlinikkEks}
            item.Visible = terminal
        Next
        Dim invoiced As Boolean = DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) <> 0
        mDeletePartInvoice.Visible = invoiced
        mnuPrintAll.Visible = invoiced AndAlso (OpusLang = 0 OrElse OpusLang = 1 OrElse OpusLang = 3)

        ' Referrals, epicrises and dialogues
        ' A received referral (22150) is moved (frm_FlyttHenvisning's 22150 list), registered anew (OpenReceivedReferal) and
        ' dated; a changed referrer's row (22151), whose RefDato is read as the referral date too, is dated. Each epicrisis row
        ' offers its own kind (received 22850, general 22803, surgery 22806, endo 22801 through PrintEndo of its RefTBID), a
        ' periodontal row (27000) its chart. An electronic referral, reply or dialogue (CodeX 1, as the delete tells them) is
        ' found by the row's ID: the referral or reply can be cancelled, the dialogue shown or printed.
        Dim electronic As Boolean = (DataKonv.IkkeNullTall(objJr.rs.Fields("CodeX").Value) = 1)
        mnuFlyttHenvisning.Visible = (kode = oKodeMottattHenvisning)
        mnuMottattHenvisning.Visible = (kode = oKodeMottattHenvisning)
        mnuMottattHenvisningAddDate.Visible = (kode = oKodeMottattHenvisning Or kode = oKodeChangedReferencingDentist)
        mnuMottattGenEpi.Visible = (kode = oKodeMottattEpikrise)
        mnuGenEpi.Visible = (kode = oKodeGenerellEpikrise)
        mnuGetSurgeryEpicrisis.Visible = (kode = oKodeSurgeryEpicrisis)
        mEndoReg.Visible = (kode = oKodeSendtEndoEpikrise)
        mJrEndoJuster.Visible = mEndoReg.Visible
        mPerioReg.Visible = (kode = oKodePerio)
        mnuRemittanceCancel.Visible = electronic And (kode = oKodeMottattHenvisning Or kode = oKodeMottattEpikrise)
        mnuShowDialogue.Visible = electronic And (kode = oKodeDialogSent Or kode = oKodeDialogRecieved)
        mnuPrintDialogue.Visible = mnuShowDialogue.Visible

        ' Stored forms
        ' The form a row's RefTBID holds, by the code the form writes for it: the Swedish pre-request (22301, OpusLang 1; its
        ' print, status history and CTakt case not for a TVR2008 claim, 200807, as frmHenvList's list offers them), the
        ' refund form (22400), the doctor's certificate of frmRptFDoctorCert2 (22303, CodeX 1), NAV 08-07 (22910), the
        ' Danish DFG of a 2910 treatment (OpusLang 2: a new one, or the row's one), the orthodontic agreement (29370) and
        ' evaluation (29380), the SE FK answer of a TVR2008 invoice (22000, 200807), the trauma form (12101, 24401), and
        ' the history (FaktHist) of an invoice or a payment.
        Dim refTBID As Integer = CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value))
        Dim tvr2008 As Boolean = DataKonv.IkkeNullTall(objJr.rs.Fields("InsuranceSystem").Value) = 200807
        mnuGetPreRequest.Visible = OpusLang = 1 AndAlso kode = Svensk.oKodeForhandsprovning
        mnuPrintPreRequest.Visible = mnuGetPreRequest.Visible AndAlso Not tvr2008
        mnuSEFHPStatusHistory.Visible = mnuPrintPreRequest.Visible
        mnuGetPreRequestCTakt.Visible = mnuPrintPreRequest.Visible AndAlso objNet.CTakt
        mnuRefSkjema.Visible = kode = oKodeRefTrygd
        mnuGetDoctorCert.Visible = kode = oKodeLakarIntyg AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("CodeX").Value) = 1
        mnuPrintDoctorCert.Visible = mnuGetDoctorCert.Visible
        mnuGetNAV0807.Visible = kode = oKodeSicklistedForm
        mnuPrintNAV0807.Visible = mnuGetNAV0807.Visible
        Dim dfg As Boolean = OpusLang = 2 AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("TakstID").Value) = 2910
        mnuCreateDKDFG.Visible = dfg AndAlso refTBID = 0
        mnuGetDKDFG.Visible = dfg AndAlso refTBID <> 0
        mnuPrintDKDFG.Visible = mnuGetDKDFG.Visible
        mnuHentKjOrtBehAvtale.Visible = kode = oKodeKjOrtBehAvtale
        mnuVisKjOrtBehAvtale.Visible = mnuHentKjOrtBehAvtale.Visible
        mnuHentKjOrtBehEval.Visible = kode = oKodeKjOrtEval
        mnuShowXML.Visible = kode = oKodeFaktura AndAlso tvr2008
        mnuTraumeskjema.Visible = kode = oKodeTraumeDSkjema OrElse kode = oKodeTraumeSkjema
        mnuVisHistorik.Visible = (kode = oKodeFaktura AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) > 0) OrElse
            {oKodeInnbetKontant, oKodeInnbetKort, oKodeInnbetBank, oKodeInnbetPost, oKodeTap}.Contains(CShort(kode))
    End Sub

    ''' <summary>
    ''' After the row menu closes (VisPopup): the choices its items leave in GLBLong for the menu's caller, acted on for the
    ''' row of that ID (the grid is filled again meanwhile).
    ''' </summary>
    Private Sub ActOnRowChoice(ByVal id As Integer)
        Dim choice As Integer = GLBLong
        If choice = 0 Then Exit Sub
        GLBLong = 0
        SeekToJournalRow(id, objJr.rs)
        If objJr.rs.EOF Then Exit Sub
        Select Case choice
            Case 9, 10
                LagKvittering(id, choice = 10)
            Case 15
                ' The history window: an invoice's rows (its FaktID), or a payment's own row with the rows it paid.
                Dim hist As New FaktHist
                hist.intType = If(CInt(objJr.rs.Fields("Kode").Value) = oKodeFaktura, 1, 2)
                hist.lngID = DataKonv.IkkeNullTall(objJr.rs.Fields(If(hist.intType = 1, "FaktID", "ID")).Value)
                hist.ShowDialog()
            Case oKodeTraumeDSkjema, oKodeTraumeSkjema
                Start_Traume(CShort(choice))
        End Select
    End Sub

    ''' <summary>
    ''' The row text cut to its first maxLength characters, as the delete question and the log quote it.
    ''' </summary>
    Private Function GetShortText(ByVal text As String, ByVal maxLength As Integer) As String
        If text Is Nothing Then Return ""
        Return Strings.Left(text, maxLength)
    End Function

    ''' <summary>
    ''' Puts rs on the journal row of that ID (from the first row forward, as ADO's Find searches), so the menu that
    ''' follows acts on it; an empty recordset is left as it is.
    ''' </summary>
    Private Sub SeekToJournalRow(ByVal id As Integer, ByVal rs As ADODB.Recordset)
        If rs.EOF And rs.BOF Then Exit Sub
        rs.MoveFirst()
        rs.Find("ID=" & id)
    End Sub


    ''' <summary>
    ''' VelgFraBase's pass over objJr from its current record to the end: each record becomes a grid row through
    ''' ProcessJournalRow (which adds only the rows to show), and the flags that colour the filter buttons after the
    ''' load are raised: hidden rows (Skjult) for the deleted button, planned rows (P, STP) for the planned button and
    ''' the psychologist's diagnosis, planned and completed rows (PSD, PSP, PSU) for their three buttons.
    ''' </summary>
    Private Sub IterateJournalRows(ByVal rows As List(Of DataGridViewRow), ByVal visTenner As Boolean, ByVal employeeBlId As Long, ByVal employeeId As Long, _
                                   ByRef kjInnUpdated As Boolean, ByRef visSlettede As Boolean, ByRef isPsychologistDiagnosePresent As Boolean, _
                                   ByRef isPsychologistTreatmentPlanned As Boolean, ByRef isPsychologistTreatmentCompleted As Boolean)
        Do While Not objJr.rs.EOF
            If DataKonv.IkkeNullBool(objJr.rs.Fields("Skjult").Value) Then visSlettede = True
            Select Case UCase(DataKonv.IkkeNull(objJr.rs.Fields("Status").Value))
                Case "P", "STP"
                    kjInnUpdated = True
                Case "PSD"
                    isPsychologistDiagnosePresent = True
                Case "PSP"
                    isPsychologistTreatmentPlanned = True
                Case "PSU"
                    isPsychologistTreatmentCompleted = True
            End Select
            ProcessJournalRow(rows)
            objJr.rs.MoveNext()
        Loop
    End Sub
End Class

''' <summary>
''' The registration codes (Journal.Kode) whose unpriced rows ProcessJournalRow treats apart: an incomplete master service
''' keeps an empty fee cell, a prosthesis plate template shows 0 unless its CodeX is 1. Their numbers are not in the first
''' commit: new, numbers above the journal's codes (ProcessJournalRow's kode is a Short), so such rows take the Case Else until the
''' real codes are known.
''' </summary>
Public Enum PasientmanagementREGCODE
    incomplete_master_service = 32700 ' new
    Protese_Laging_plate_mal = 32701 ' new
End Enum
