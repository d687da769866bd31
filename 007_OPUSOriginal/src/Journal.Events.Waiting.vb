Option Strict Off
Option Explicit On
' Left out: Journal's handlers written for the shared EVENTS list (issue 14) that wait, like the members they call,
' in Journal.Gaps.vb/Journal.Forms.vb: InitNyJrLn (frmJrLinje's LoadForm/Lagre, 032's EArchiveFunctions and the rest its comment names; the windows it opens build since s7-b), VelgFraBase (DV.BeginInit; through IterateJournalRows, ProcessJournalRow: 062's Sykemelding, 023's cls_HELFO),
' ShowRightClickMenu (Permission.ElderixDoChangeJournal), cmdStart_Action, ResizeXrayPanel, UpgradeSupport.CheckPassword, VisTenner, MotEpikrise_Click/OpenReceivedReferal
' (frmMottaHenvisning), the remittance and dialogue members (RemittanceFormModesEnum, DialogueStatusEnum members),
' and frm_rptJournal (stands nowhere).
' Re-checked s6-e4 (UpgradeSupport.CheckPassword builds now): each handler waits for InitNyJrLn, VelgFraBase, RefreshAfterNewLine (VisTenner), MotEpikrise_Click, OpenReceivedReferal, the remittance/dialogue members, cmdStart_Action, ResizeXrayPanel, ShowRightClickMenu or frm_rptJournal.
' Re-checked s7-S (frm_NAV0807 and frmSERequest build: the NAV0807 and pre-request handlers moved to Journal.Events.vb):
' the rest wait for InitNyJrLn ('EArchiveFunctions' of 032), VelgFraBase and RefreshAfterNewLine (VisTenner), MotEpikrise_Click/
' OpenReceivedReferal (frmMottaHenvisning), JournalM_Click (frm_rptJournal), cmdStart_Action ('RecordGroup' first), ResizeXrayPanel
' (ShowImageList), ShowRightClickMenu (Permission.ElderixDoChangeJournal), ShowRemittanceHalsonet/ShowRemittanceResponse/CancelRemittance/
' ShowElectronicDialogue (RemittanceFormModesEnum.CreateNewFromAuto, RemittanceResponseFormModesEnum.MultipleRemittancesResponse,
' Enums.JournalSubtypeEnum, DialogueStatusEnum.ResponseIsSentInBolk), mnuPrintAll_Click (Norsk.NoPrintAll) or mnuPrintDKDFG_Click
' (frmDKDiagnostic.PrintDiagnostic).
Imports OPUS.Global
Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase


#Region "Filters: the grid is fetched again with the boxes' new state"
    ' VelgFraBase reads the filter boxes (chkVis1_4 planned steps, chkVis1_6 deleted rows, chkVis1_7 teeth, chkVis2_1..5
    ' the sums), so a click fetches the grid again.
    Private Sub chkVis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _
        chkVis1_1.Click, _
        chkVis1_2.Click, _
        chkVis1_3.Click, _
        chkVis1_4.Click, _
        chkVis1_5.Click, _
        chkVis1_6.Click, _
        chkVis1_7.Click, _
        chkVis2_1.Click, _
        chkVis2_2.Click, _
        chkVis2_3.Click, _
        chkVis2_4.Click, _
        chkVis2_5.Click, _
        chkVis2_6.Click, _
        chkVis2_7.Click, _
        chkVis2_8.Click, _
        chkVis2_9.Click, _
        chkVis2_10.Click, _
        chkVis2_11.Click, _
        chkVis2_12.Click, _
        chkVis2_13.Click, _
        chkVis2_14.Click, _
        chkVis2_15.Click, _
        chkVis2_16.Click
        VelgFraBase(True, False)
    End Sub

    ' Search (shown beside the two dates for actors that are not patients): the grid is fetched again for the dates,
    ' which VelgFraBase reads (cboDato1/cboDato2, the end date taken a day forward).
    Private Sub cmdSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSearch.Click
        VelgFraBase(True, False)
    End Sub

#End Region

#Region "New journal lines"
    ' Graded caries (KariesM, opened by cmdDiag11 in graded mode): grade N of code 10000 goes in CodeY, as the record
    ' graphics' caries menu raises {10000, N, 2}; then the refresh of cmdDiag_MouseDown.
    Friend Sub _mKaries_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_1.Click
        InitNyJrLn(10000, 0, False, 1, Nothing, 0, 1, Nothing)
        RefreshAfterNewLine()
    End Sub
    Friend Sub _mKaries_1_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_1.Popup
        _mKaries_1_Click(eventSender, eventArgs)
    End Sub

    Friend Sub _mKaries_2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_2.Click
        InitNyJrLn(10000, 0, False, 2, Nothing, 0, 1, Nothing)
        RefreshAfterNewLine()
    End Sub
    Friend Sub _mKaries_2_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_2.Popup
        _mKaries_2_Click(eventSender, eventArgs)
    End Sub

    Friend Sub _mKaries_3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_3.Click
        InitNyJrLn(10000, 0, False, 3, Nothing, 0, 1, Nothing)
        RefreshAfterNewLine()
    End Sub
    Friend Sub _mKaries_3_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_3.Popup
        _mKaries_3_Click(eventSender, eventArgs)
    End Sub

    Friend Sub _mKaries_4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_4.Click
        InitNyJrLn(10000, 0, False, 4, Nothing, 0, 1, Nothing)
        RefreshAfterNewLine()
    End Sub
    Friend Sub _mKaries_4_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_4.Popup
        _mKaries_4_Click(eventSender, eventArgs)
    End Sub

    Friend Sub _mKaries_5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_5.Click
        InitNyJrLn(10000, 0, False, 5, Nothing, 0, 1, Nothing)
        RefreshAfterNewLine()
    End Sub
    Friend Sub _mKaries_5_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_5.Popup
        _mKaries_5_Click(eventSender, eventArgs)
    End Sub

    Friend Sub _mKaries_6_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_6.Click
        InitNyJrLn(10000, 0, False, 6, Nothing, 0, 1, Nothing)
        RefreshAfterNewLine()
    End Sub
    Friend Sub _mKaries_6_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_6.Popup
        _mKaries_6_Click(eventSender, eventArgs)
    End Sub

    Private Sub RefreshAfterNewLine()
        VisTenner()
        VelgFraBase(True, False)
        OPUS.Global.OpusGlobal.Instance().DoRefreshDentalForms(Me, True, False)
    End Sub

    ' Findings (mFunn, from cmdFunn1): general, endo, perio, as the therapy menu's 30100/30101/30102.
    Friend Sub mFGen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFGen.Click
        InitNyJrLn(30000, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub
    Friend Sub mFGen_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFGen.Popup
        mFGen_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mFEndo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFEndo.Click
        InitNyJrLn(30001, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub
    Friend Sub mFEndo_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFEndo.Popup
        mFEndo_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mFPerio_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFPerio.Click
        InitNyJrLn(30002, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub
    Friend Sub mFPerio_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFPerio.Popup
        mFPerio_Click(eventSender, eventArgs)
    End Sub

    ' Epicrises and referrals as InitNyJrLn builds them: 22803 general (frmEpicrisis), 22806 surgery, 22801 endo
    ' (frm_rptEndo), 22100 referral (HenvNy).
    Friend Sub mGenEpi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mGenEpi.Click
        InitNyJrLn(22803, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub
    Friend Sub mGenEpi_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mGenEpi.Popup
        mGenEpi_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuGenEpi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGenEpi.Click
        InitNyJrLn(22803, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub
    Friend Sub mnuGenEpi_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGenEpi.Popup
        mnuGenEpi_Click(eventSender, eventArgs)
    End Sub

    Friend Sub GenEpikrise_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GenEpikrise.Click
        InitNyJrLn(22803, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub
    Friend Sub GenEpikrise_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GenEpikrise.Popup
        GenEpikrise_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mSurgeryEpicrisis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSurgeryEpicrisis.Click
        InitNyJrLn(22806, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub
    Friend Sub mSurgeryEpicrisis_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSurgeryEpicrisis.Popup
        mSurgeryEpicrisis_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mEpiEndo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mEpiEndo.Click
        InitNyJrLn(22801, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub
    Friend Sub mEpiEndo_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mEpiEndo.Popup
        mEpiEndo_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mHenvisning_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mHenvisning.Click
        InitNyJrLn(22100, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub
    Friend Sub mHenvisning_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mHenvisning.Popup
        mHenvisning_Click(eventSender, eventArgs)
    End Sub

    ' A treatment chosen in the record graphics: {code, sub-value (caries grade), action}.
    Private Sub JournalStatus1_TreatmentSelected(ByVal sender As Object, ByVal e As Integer()) Handles JournalStatus1.TreatmentSelected
        InitNyJrLn(CShort(e(0)), 0, False, CShort(e(1)), Nothing, 0, 1, Nothing)
        RefreshAfterNewLine()
    End Sub

    ' A received epicrisis or referral is registered as MotEpikrise and OpenReceivedReferal do.
    Friend Sub mMotEpikrise_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mMotEpikrise.Click
        MotEpikrise_Click(eventSender, eventArgs)
    End Sub
    Friend Sub mMotEpikrise_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mMotEpikrise.Popup
        mMotEpikrise_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuMottattGenEpi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMottattGenEpi.Click
        MotEpikrise_Click(eventSender, eventArgs)
    End Sub
    Friend Sub mnuMottattGenEpi_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMottattGenEpi.Popup
        mnuMottattGenEpi_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuMottattHenvisning_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMottattHenvisning.Click
        OpenReceivedReferal()
    End Sub
    Friend Sub mnuMottattHenvisning_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMottattHenvisning.Popup
        mnuMottattHenvisning_Click(eventSender, eventArgs)
    End Sub

#End Region

#Region "Menu choices that open what their names carry"
    Friend Sub mnuRemittanceHalsonet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRemittanceHalsonet.Click
        ShowRemittanceHalsonet()
    End Sub

    Friend Sub mnuRemittanceResponse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRemittanceResponse.Click
        ShowRemittanceResponse()
    End Sub

    Friend Sub mnuRemittanceCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRemittanceCancel.Click
        CancelRemittance()
    End Sub

    Friend Sub mnuShowDialogue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShowDialogue.Click
        ShowElectronicDialogue()
    End Sub

    ' The journal printout dialog, as the planned print's patient list opens it.
    Friend Sub JournalM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles JournalM.Click
        Dim frmJrn As New frm_rptJournal
        frmJrn.ShowDialog()
    End Sub
    Friend Sub JournalM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles JournalM.Popup
        JournalM_Click(eventSender, eventArgs)
    End Sub

    ' The row's amount (frmEndreJrBel writes it into objJr.rs); the grid is fetched again, as after the row menu.
    Friend Sub mAEndreBel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mAEndreBel.Click
        Dim f As New frmEndreJrBel
        f.ShowDialog()
        VelgFraBase(True, False)
    End Sub
    Friend Sub mAEndreBel_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mAEndreBel.Popup
        mAEndreBel_Click(eventSender, eventArgs)
    End Sub

    ' A mouse button released over the grid opens the row menus (ShowRightClickMenu) for the cell under the pointer.
    Private Sub DV_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DV.MouseUp
        Dim hit As DataGridView.HitTestInfo = DV.HitTest(e.X, e.Y)
        ShowRightClickMenu(hit.RowIndex, hit.ColumnIndex, e.Button)
    End Sub

#End Region

#Region "Buttons and menus whose members wait (s6-e)"
    ' The settlement button (cmdStart 10, shown for OpusLang 0, 1 and 4 in the performed-treatment views) runs
    ' cmdStart_Action's case 10 (HELFO, FK or Icelandic settlement), as every cmdStart button does.
    Private Sub _cmdStart_10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _cmdStart_10.Click
        cmdStart_Action(sender, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    ' The picture panel beside the grid follows the grid's width (ResizeXrayPanel's slider-only path).
    Private Sub DV_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles DV.Resize
        ResizeXrayPanel(True)
    End Sub

    ' Change the referring dentist (mStatus): a journal line of code oKodeChangedReferencingDentist (22151), as the menu's
    ' other choices add theirs through InitNyJrLn.
    Friend Sub mChangeRefDentist_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mChangeRefDentist.Click
        InitNyJrLn(oKodeChangedReferencingDentist, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub
    Friend Sub mChangeRefDentist_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mChangeRefDentist.Popup
        mChangeRefDentist_Click(eventSender, eventArgs)
    End Sub

    ' The orthodontic referral of the performed-treatment print menu: a line of code 29392 (the orthodontic referral code
    ' JOURNAL1 groups with 22100 and 22150; HenvNy's orthodontic texts), as mHenvisning adds 22100.
    Friend Sub mHenvisningOrto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mHenvisningOrto.Click
        InitNyJrLn(29392, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub
    Friend Sub mHenvisningOrto_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mHenvisningOrto.Popup
        mHenvisningOrto_Click(eventSender, eventArgs)
    End Sub

    ' Sign the row (shown for an unsigned row of status U): as SignAllLines signs all of the worker's rows, after the
    ' same password check, for this row only; then the grid is fetched again.
    Friend Sub mnuSignJournal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSignJournal.Click
        If Not (UpgradeSupport.CheckPassword(UpgradeSupport.OPUS_PW_Type.cPW_Worker, -1, "-1", -1, "-1") = True) Then Exit Sub
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandType = ADODB.CommandTypeEnum.adCmdText
        cmd.CommandText = "UPDATE Journal SET SignDato = ?, SBID = ? WHERE ID = ? AND SignDato IS NULL AND BID = ?"
        cmd.Parameters.Append(cmd.CreateParameter("SignDato", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , Now))
        cmd.Parameters.Append(cmd.CreateParameter("SBID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , pubWID))
        cmd.Parameters.Append(cmd.CreateParameter("ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , DataKonv.IkkeNullTall(objJr.rs.Fields("ID").Value)))
        cmd.Parameters.Append(cmd.CreateParameter("BID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , pubWID))
        cmd.Execute()
        VelgFraBase(True, False)
    End Sub
    Friend Sub mnuSignJournal_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSignJournal.Popup
        mnuSignJournal_Click(eventSender, eventArgs)
    End Sub

#End Region
#Region "Print, claim and row menus whose routines wait (s7-M)"

    ' Every invoice of the row's visit (its FaktID), by country: waits for Norsk.NoPrintAll (Norsk.26.Forms.vb) and
    ' modFinsk.FiPrintAll (modFinsk.Forms.vb); Svensk.SEPrintAll builds.
    Friend Sub mnuPrintAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintAll.Click
        Dim faktID As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value)
        Select Case OpusLang
            Case 0
                Norsk.NoPrintAll(faktID)
            Case 1
                Svensk.SEPrintAll(faktID)
            Case 3
                modFinsk.FiPrintAll(faktID)
        End Select
    End Sub
    Friend Sub mnuPrintAll_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintAll.Popup
        mnuPrintAll_Click(eventSender, eventArgs)
    End Sub

    ' The row's DKDFG printed (frmDKDiagnostic's print-only button): waits for frmDKDiagnostic.PrintDiagnostic (frmDKDiagnostic.Waiting.vb).
    Friend Sub mnuPrintDKDFG_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintDKDFG.Click
        frmDKDiagnostic.DefInstance.lngID = DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)
        frmDKDiagnostic.DefInstance.lngJrID = CInt(objJr.rs.Fields("ID").Value)
        frmDKDiagnostic.DefInstance.Show()
        frmDKDiagnostic.DefInstance.PrintDiagnostic()
        frmDKDiagnostic.DefInstance.Close()
        frmDKDiagnostic.DefInstance = Nothing
    End Sub
    Friend Sub mnuPrintDKDFG_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintDKDFG.Popup
        mnuPrintDKDFG_Click(eventSender, eventArgs)
    End Sub


    ' The examination form of the performed print menu (its Finnish SV3 submenu is emptied for the other countries, so the
    ' item itself is clicked): a line of code 22250, for which InitNyJrLn opens frmExaminationRpt(FI).
    Friend Sub mnuExaminationForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExaminationForm.Click
        InitNyJrLn(22250, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' Extraction of a superfluous tooth: a line of code 29860 (the code whose tooth 022's SjukraSuperfluousHelper gives its
    ' suffix), as the other menus add their codes through InitNyJrLn.
    Friend Sub mnuExSuperfluousTooth_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExSuperfluousTooth.Click
        InitNyJrLn(29860, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

#End Region
End Class
