Option Strict Off
Option Explicit On
' Journal's event handlers of the shared EVENTS list, after their names and the form's code. Menu items of the VB6 kind
' (a Click and a Popup) tell the code that showed their menu which item was chosen through GLBLong, as the ones in
' Journal.MenuItems.vb do, and their Popup forwards to the Click; the codes are the ones the readers act on
' (cmdStart_Action, DailyNoticePopup, ShowRightClickMenu). Items whose names carry a screen or routine open it.
Imports OPUS.Global
Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

#Region "Menu choices read back through GLBLong"
    ' Dagens aksjon (VelgM, cmdStart 9 in cmdStart_Action): 1 starts the registration again, 2 marks the 20 milk teeth,
    ' 4 all upper, 5 all lower, 6 the 28 teeth.
    Friend Sub AvbrytM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytM.Click
        GLBLong = 1
    End Sub
    Friend Sub AvbrytM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytM.Popup
        AvbrytM_Click(eventSender, eventArgs)
    End Sub

    Friend Sub MerkMTSettM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MerkMTSettM.Click
        GLBLong = 2
    End Sub
    Friend Sub MerkMTSettM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MerkMTSettM.Popup
        MerkMTSettM_Click(eventSender, eventArgs)
    End Sub

    Friend Sub MerkOverM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MerkOverM.Click
        GLBLong = 4
    End Sub
    Friend Sub MerkOverM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MerkOverM.Popup
        MerkOverM_Click(eventSender, eventArgs)
    End Sub

    Friend Sub MerkUnderM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MerkUnderM.Click
        GLBLong = 5
    End Sub
    Friend Sub MerkUnderM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MerkUnderM.Popup
        MerkUnderM_Click(eventSender, eventArgs)
    End Sub

    Friend Sub Merk28M_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Merk28M.Click
        GLBLong = 6
    End Sub
    Friend Sub Merk28M_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Merk28M.Popup
        Merk28M_Click(eventSender, eventArgs)
    End Sub

    ' Planned print menu (cmdStart 2, jrVisning P): 1 the patient list (mPlanlagtJrUtskr), 2 the cost estimate.
    Friend Sub KostnadsoverslagM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles KostnadsoverslagM.Click
        GLBLong = 2
    End Sub
    Friend Sub KostnadsoverslagM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles KostnadsoverslagM.Popup
        KostnadsoverslagM_Click(eventSender, eventArgs)
    End Sub

    ' The row menu of DailyNoticePopup: 2 edits the text (frmEndreJrTxt), 14 resets the journal row, 24 changes the
    ' treatment date/time (frmJrBehTid; offered for status U/STU); 1 (mSlett) stands in Journal.MenuItems.vb.
    Friend Sub mAEndreTekst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mAEndreTekst.Click
        GLBLong = 2
    End Sub
    Friend Sub mAEndreTekst_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mAEndreTekst.Popup
        mAEndreTekst_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuAterforJournal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAterforJournal.Click
        GLBLong = 14
    End Sub
    Friend Sub mnuAterforJournal_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAterforJournal.Popup
        mnuAterforJournal_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mAEndreBehTid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mAEndreBehTid.Click
        GLBLong = 24
    End Sub
    Friend Sub mAEndreBehTid_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mAEndreBehTid.Popup
        mAEndreBehTid_Click(eventSender, eventArgs)
    End Sub

    ' Hidden row menu (Ctrl + right click, ShowRightClickMenu): 1 shows the row's IDs and amounts.
    Friend Sub mnuShowJournalID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShowJournalID.Click
        GLBLong = 1
    End Sub
    Friend Sub mnuShowJournalID_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShowJournalID.Popup
        mnuShowJournalID_Click(eventSender, eventArgs)
    End Sub

    ' No reader of these menus stands (their popups wait); the codes follow the menu order, which the standing
    ' handlers keep: mStatus mIkkeInnkGrKap 1, mIkkeInnkIflPlan 2, mSluttet 6; mnuChangeDivision mPatientDiv 2;
    ' mJrGridSpes mSlettSpes 1, mSpesFakt 2, mSpesUfakt 3.
    Friend Sub mFerdig_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFerdig.Click
        GLBLong = 3
    End Sub
    Friend Sub mFerdig_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFerdig.Popup
        mFerdig_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mIkkeMøtt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mIkkeMøtt.Click
        GLBLong = 4
    End Sub
    Friend Sub mIkkeMøtt_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mIkkeMøtt.Popup
        mIkkeMøtt_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mNeiTakk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mNeiTakk.Click
        GLBLong = 5
    End Sub
    Friend Sub mNeiTakk_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mNeiTakk.Popup
        mNeiTakk_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mDød_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mDød.Click
        GLBLong = 7
    End Sub
    Friend Sub mDød_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mDød.Popup
        mDød_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mNormalDiv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mNormalDiv.Click
        GLBLong = 1
    End Sub
    Friend Sub mNormalDiv_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mNormalDiv.Popup
        mNormalDiv_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mFKDiv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFKDiv.Click
        GLBLong = 3
    End Sub
    Friend Sub mFKDiv_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFKDiv.Popup
        mFKDiv_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mIncrCompDiv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mIncrCompDiv.Click
        GLBLong = 4
    End Sub
    Friend Sub mIncrCompDiv_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mIncrCompDiv.Popup
        mIncrCompDiv_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mAldre65_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mAldre65.Click
        GLBLong = 5
    End Sub
    Friend Sub mAldre65_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mAldre65.Popup
        mAldre65_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuSetTVRInclude_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetTVRInclude.Click
        GLBLong = 4
    End Sub
    Friend Sub mnuSetTVRInclude_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetTVRInclude.Popup
        mnuSetTVRInclude_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuSetTVRExclude_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetTVRExclude.Click
        GLBLong = 5
    End Sub
    Friend Sub mnuSetTVRExclude_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetTVRExclude.Popup
        mnuSetTVRExclude_Click(eventSender, eventArgs)
    End Sub

    ' The invoice prints of the row menu: every variant of the invoice print sets 9 and every variant of the specified
    ' print 10, as the standing card-payment variants (mUtskriftKortbet*, mUtskriftSpesKortbet*) do.
    Friend Sub mnuPrintRegular_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintRegular.Click
        GLBLong = 9
    End Sub
    Friend Sub mnuPrintRegular_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintRegular.Popup
        mnuPrintRegular_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuPrintSSN_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintSSN.Click
        GLBLong = 9
    End Sub
    Friend Sub mnuPrintSSN_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintSSN.Popup
        mnuPrintSSN_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuPrintSpecRegular_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintSpecRegular.Click
        GLBLong = 10
    End Sub
    Friend Sub mnuPrintSpecRegular_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintSpecRegular.Popup
        mnuPrintSpecRegular_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuPrintSpecSSN_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintSpecSSN.Click
        GLBLong = 10
    End Sub
    Friend Sub mnuPrintSpecSSN_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintSpecSSN.Popup
        mnuPrintSpecSSN_Click(eventSender, eventArgs)
    End Sub

#End Region

#Region "Menu choices that open what their names carry"
    ' The cost estimate of the patient's planned rows.
    Friend Sub mKostOverslag_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mKostOverslag.Click
        ShowKostnadsoverslag()
    End Sub
    Friend Sub mKostOverslag_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mKostOverslag.Popup
        mKostOverslag_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuExecuteOrder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExecuteOrder.Click
        ShowExecuteOrder()
    End Sub

    ' The export routines of Journal.Procedures.vb.
    Friend Sub mnuExportToFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExportToFile.Click
        ExportToFile()
    End Sub
    Friend Sub mnuExportToFile_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExportToFile.Popup
        mnuExportToFile_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuExportToFileSymfoni_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExportToFileSymfoni.Click
        ExportToFileSymfoni()
    End Sub
    Friend Sub mnuExportToFileSymfoni_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExportToFileSymfoni.Popup
        mnuExportToFileSymfoni_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuExportToFileSymfoniVastmanland_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExportToFileSymfoniVastmanland.Click
        ExportToFileSymfoniVastmanland()
    End Sub
    Friend Sub mnuExportToFileSymfoniVastmanland_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExportToFileSymfoniVastmanland.Popup
        mnuExportToFileSymfoniVastmanland_Click(eventSender, eventArgs)
    End Sub

    ' CTakt menu (right click on cmdStart 8): the program, the patient, a new case.
    Friend Sub mnuOpenCTakt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpenCTakt.Click
        modCTakt.OpenCTakt()
    End Sub
    Friend Sub mnuOpenCTakt_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpenCTakt.Popup
        mnuOpenCTakt_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuOpenPatient_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpenPatient.Click
        modCTakt.OpenCTaktWithPatient(GLBPID)
    End Sub
    Friend Sub mnuOpenPatient_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpenPatient.Popup
        mnuOpenPatient_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuOpenNewCase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpenNewCase.Click
        modCTakt.OpenCTaktWithNewCase(GLBPID, pubWID, pubCID)
    End Sub
    Friend Sub mnuOpenNewCase_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpenNewCase.Popup
        mnuOpenNewCase_Click(eventSender, eventArgs)
    End Sub

    ' The Swedish FK cash window (FKassen) and the subscription window (frmAbonn).
    Friend Sub mnuFKassen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFKassen.Click
        Dim f As New FKassen
        f.ShowDialog(Me)
    End Sub
    Friend Sub mnuFKassen_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFKassen.Popup
        mnuFKassen_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuAbonnement_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAbonnement.Click
        Dim f As New frmAbonn
        f.ShowDialog(Me)
    End Sub
    Friend Sub mnuAbonnement_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAbonnement.Popup
        mnuAbonnement_Click(eventSender, eventArgs)
    End Sub

#End Region

#Region "Buttons, panels and fields"

    ' Findings and therapy buttons open their menus beside the button, as cmdDiag11 opens the caries menu.
    Private Sub cmdFunn1_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdFunn1.MouseDown
        mFunn.Show(cmdFunn1, New System.Drawing.Point(cmdFunn1.Width, 0))
    End Sub

    Private Sub cmdTerapi1_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdTerapi1.MouseDown
        mTerapi.Show(cmdTerapi1, New System.Drawing.Point(cmdTerapi1.Width, 0))
    End Sub

    ' The image previews: the splitter buttons lay the pictures out side by side or one above the other (as
    ' frmDxImageViewer's buttons do), Clear empties both previews.
    Private Sub btnSplitterHor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSplitterHor.Click
        BitmapViewer1.ImageLayout = ctlDxPreview.Orientation.Horizontal
        BitmapViewer2.ImageLayout = ctlDxPreview.Orientation.Horizontal
    End Sub

    Private Sub btnSplitterVer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSplitterVer.Click
        BitmapViewer1.ImageLayout = ctlDxPreview.Orientation.Vertical
        BitmapViewer2.ImageLayout = ctlDxPreview.Orientation.Vertical
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        BitmapViewer1.ClearImages()
        BitmapViewer2.ClearImages()
    End Sub

    ' The orthodontic picture: a right click opens its menu.
    Private Sub kjBilde_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles kjBilde.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            mnuJourKjOrtBilde.Show(kjBilde, e.Location)
        End If
    End Sub

    ' The orthodontic box number: kept on entry (oldEskeNr), and a changed number is stored on the patient when the
    ' field is left (Patient.UpdateBoxNumber; the orthodontic panel shows objPas.EskeNr).
    Private Sub kjEskenr_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles kjEskenr.Enter
        oldEskeNr = kjEskenr.Text
    End Sub

    Private Sub kjEskenr_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles kjEskenr.Leave
        If kjEskenr.Text <> oldEskeNr Then
            objPas.UpdateBoxNumber(kjEskenr.Text)
            oldEskeNr = kjEskenr.Text
        End If
    End Sub

    ' Show filters / show status: the two filter panels (PanelFilter1 for the chkVis1 boxes, PanelFilter2 for the chkVis2
    ' boxes) and the tooth status chart are shown while their box is checked.
    Private Sub chkVisFilters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVisFilters.Click
        PanelFilter1.Visible = chkVisFilters.Checked
        PanelFilter2.Visible = chkVisFilters.Checked
    End Sub

    Private Sub chkVisStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVisStatus.Click
        Status1.Visible = chkVisStatus.Checked
    End Sub

#End Region

#Region "The row menu's items"
    ' The row menu of DailyNoticePopup reads 3 and 4 besides the codes above: 4 changes the row's tooth (frmEndreJrTn), 3
    ' stands empty there. The row menu shows Endre behandling (mEndreBeh) and Endre (mAEndre) besides Tekst (2).
    Friend Sub mEndreBeh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mEndreBeh.Click
        GLBLong = 3
    End Sub
    Friend Sub mEndreBeh_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mEndreBeh.Popup
        mEndreBeh_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mAEndre_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mAEndre.Click
        GLBLong = 4
    End Sub
    Friend Sub mAEndre_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mAEndre.Popup
        mAEndre_Click(eventSender, eventArgs)
    End Sub

    ' Change the treatment date: an item of the row menu mJrGrid, as mAEndreBehTid is, so the same code 24, which
    ' DailyNoticePopup reads as changing the row's treatment date/time (frmJrBehTid).
    Friend Sub mChangeTreatmentDate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mChangeTreatmentDate.Click
        GLBLong = 24
    End Sub
    Friend Sub mChangeTreatmentDate_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mChangeTreatmentDate.Popup
        mChangeTreatmentDate_Click(eventSender, eventArgs)
    End Sub

    ' The technician order of the row (code 32100, its TSkjema in RefTBID), opened as InitNyJrLn opens a new one and as
    ' modPrintOuts.PrintTechnicalScheme sets an order's ID.
    Friend Sub mEndreTeknSeddel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mEndreTeknSeddel.Click
        Dim M As New OPUS.Original.frm_Tekniker
        If M.FormInitialized Then
            M.ID = DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)
            M.ShowDialog()
        Else
            M.Dispose()
            Call ErorrMessageMissingOcxComponent("THREED20.OCX")
        End If
    End Sub
    Friend Sub mEndreTeknSeddel_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mEndreTeknSeddel.Popup
        mEndreTeknSeddel_Click(eventSender, eventArgs)
    End Sub

    ' The refund form of the row (TRefSkjema, found through the row's RefTBID as frmTrygdRef's load finds it).
    Friend Sub mnuRefSkjema_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRefSkjema.Click
        Using f As New frmTrygdRef
            f.RefID = DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)
            f.ShowDialog()
        End Using
    End Sub
    Friend Sub mnuRefSkjema_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRefSkjema.Popup
        mnuRefSkjema_Click(eventSender, eventArgs)
    End Sub

    ' The Finnish doctor's certificate of the row: shown in its form (as MainOpus.PrintFDoctorCert shows version 1) or
    ' printed (as that form's print button prints it).
    Friend Sub mnuGetDoctorCert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGetDoctorCert.Click
        Using f As New frmRptFDoctorCert2 With {
                .ReportId = DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value),
                .JournalRowId = DataKonv.IkkeNullTall(objJr.rs.Fields("ID").Value)}
            f.ShowDialog()
        End Using
    End Sub
    Friend Sub mnuGetDoctorCert_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGetDoctorCert.Popup
        mnuGetDoctorCert_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuPrintDoctorCert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintDoctorCert.Click
        modFinsk.PrintFDoctorCert2(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value), False)
    End Sub
    Friend Sub mnuPrintDoctorCert_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintDoctorCert.Popup
        mnuPrintDoctorCert_Click(eventSender, eventArgs)
    End Sub

    ' The epicrisis of the row printed again, as InitNyJrLn prints a new one: endo (22801) through PrintEndo, the others
    ' (general 22803, surgery 22806) through PrintEpicrisis2 with the row's code; no specialist is chosen again (0).
    Friend Sub mHentEpikrise_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mHentEpikrise.Click
        Dim refTBID As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)
        Dim kode As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("Kode").Value)
        If kode = oKodeSendtEndoEpikrise Then
            modEndo.PrintEndo(refTBID, 0, False)
        Else
            PrintEpicrisis2(refTBID, 0, CStr(kode), True)
        End If
    End Sub
    Friend Sub mHentEpikrise_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mHentEpikrise.Popup
        mHentEpikrise_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuGetSurgeryEpicrisis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGetSurgeryEpicrisis.Click
        PrintEpicrisis2(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value), 0, CStr(oKodeSurgeryEpicrisis), True)
    End Sub
    Friend Sub mnuGetSurgeryEpicrisis_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGetSurgeryEpicrisis.Popup
        mnuGetSurgeryEpicrisis_Click(eventSender, eventArgs)
    End Sub

    ' The Sjukra application of the row (its id in RefTBID), opened through OpenApplication as the application menu
    ' opens a new one (id -1) for the chosen rows.
    Friend Sub mnuOpenApplication_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpenApplication.Click
        Dim applicationArgs As New BusinessLogic.EventArg.OpenSjukraApplicationEventArgs()
        applicationArgs.ApplicationId = DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)
        applicationArgs.JournalIds = New List(Of Integer) From {DataKonv.IkkeNullTall(objJr.rs.Fields("ID").Value)}
        OpenApplication(eventSender, applicationArgs)
    End Sub
    Friend Sub mnuOpenApplication_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpenApplication.Popup
        mnuOpenApplication_Click(eventSender, eventArgs)
    End Sub

#End Region

#Region "Grid and orthodontic panel"
    ' A row counts as chosen while its Tag is True (SelectGridRows/DeselectGridRows set the Tags with the grid's
    ' selection; the row menus and GetSelectedRowsApplication read them), so the Tags follow the selection.
    Private Sub DV_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DV.SelectionChanged
        Dim chosen As New HashSet(Of Integer)
        For Each c As DataGridViewCell In DV.SelectedCells
            chosen.Add(c.RowIndex)
        Next
        For Each r As DataGridViewRow In DV.SelectedRows
            chosen.Add(r.Index)
        Next
        For Each r As DataGridViewRow In DV.Rows
            r.Tag = chosen.Contains(r.Index)
        Next
    End Sub

    ' The expected finishing date (kjoDiverse.AntFerdigDato of the patient's newest row, which the panel shows and keeps
    ' in oldFerdigDato): a changed date is stored when the field is left, as the box number is.
    Private Sub kjFerdigDato_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles kjFerdigDato.Leave
        If kjFerdigDato.Text = oldFerdigDato Then Exit Sub
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandType = ADODB.CommandTypeEnum.adCmdText
        cmd.CommandText = "SELECT TOP 1 * FROM kjoDiverse WHERE PID = ? ORDER BY Dato DESC"
        cmd.Parameters.Append(cmd.CreateParameter("PID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , GLBPID))
        Dim rs As New ADODB.Recordset
        rs.Open(cmd, , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            rs.Fields("AntFerdigDato").Value = kjFerdigDato.Text
            rs.Update()
            oldFerdigDato = kjFerdigDato.Text
        End If
        rs.Close()
    End Sub

#End Region

#Region "Image previews and orthodontic pictures"
    ' The image viewer (frmDxImageViewer) shows a preview's pictures large: the viewer button all of the upper preview's
    ' pictures, a double click the one picture clicked (its file name from the preview's Directory, as GetImages reads it).
    Private Sub ShowInViewer(ByVal preview As ctlDxPreview, ByVal files As ArrayList)
        Using f As New frmDxImageViewer(preview.Scaling)
            f.BitmapViewer1.Files = files
            f.BitmapViewer1.Directory = preview.Directory
            f.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btnViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewer.Click
        ShowInViewer(BitmapViewer1, BitmapViewer1.Files)
    End Sub

    Private Sub BitmapViewer_PictureDoubleClicked(ByVal sender As Object, ByVal e As PictureSelectedEventArgs) Handles BitmapViewer1.PictureDoubleClicked, BitmapViewer2.PictureDoubleClicked
        Dim preview As ctlDxPreview = If(BitmapViewer2.Contains(TryCast(sender, Control)), BitmapViewer2, BitmapViewer1)
        ShowInViewer(preview, New ArrayList From {e.FileName})
    End Sub

    ' A picture clicked in a preview is the current picture (currentImage, which the zoom menu hands the image programs).
    Private Sub BitmapViewer_PictureSelected(ByVal sender As Object, ByVal e As PictureSelectedEventArgs) Handles BitmapViewer1.PictureSelected, BitmapViewer2.PictureSelected
        currentImage = e.FileName
    End Sub

    ' The orthodontic pictures (frm_KjOrtBilder): the picture menu's See/Change, the change button and a double click on
    ' the picture open them.
    Friend Sub mnuJourBildeSeEndre_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuJourBildeSeEndre.Click
        frm_KjOrtBilder.DefInstance.ShowDialog()
    End Sub
    Friend Sub mnuJourBildeSeEndre_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuJourBildeSeEndre.Popup
        mnuJourBildeSeEndre_Click(eventSender, eventArgs)
    End Sub

    Private Sub cmdKjEndreBilde_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKjEndreBilde.Click
        frm_KjOrtBilder.DefInstance.ShowDialog()
    End Sub

    Private Sub kjBilde_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles kjBilde.DoubleClick
        frm_KjOrtBilder.DefInstance.ShowDialog()
    End Sub

#End Region

#Region "Orthodontic agreement and lists"
    ' The treatment agreement of the row, as mnuVisKjOrtBehAvtale shows it.
    Friend Sub mnuHentKjOrtBehAvtale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHentKjOrtBehAvtale.Click
        PrintBehAvtale(objJr.rs.Fields("RefTBID").Value, False, "", "", True, False)
    End Sub
    Friend Sub mnuHentKjOrtBehAvtale_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHentKjOrtBehAvtale.Popup
        mnuHentKjOrtBehAvtale_Click(eventSender, eventArgs)
    End Sub

    ' The orthodontic lists (modKjOrt): 0 lists all rows.
    Friend Sub mnuPrintMaterialList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintMaterialList.Click
        modKjOrt.PrintMatrListe(0)
    End Sub
    Friend Sub mnuPrintMaterialList_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintMaterialList.Popup
        mnuPrintMaterialList_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuPrintTreatmList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintTreatmList.Click
        modKjOrt.PrintTreatmList(0)
    End Sub
    Friend Sub mnuPrintTreatmList_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintTreatmList.Popup
        mnuPrintTreatmList_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuPrintXrayList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintXrayList.Click
        modKjOrt.PrintXRayList(0)
    End Sub
    Friend Sub mnuPrintXrayList_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintXrayList.Popup
        mnuPrintXrayList_Click(eventSender, eventArgs)
    End Sub

    ' All the lists above it in the orthodontic list menu: material, treatment and X-ray list (0: all rows).
    Friend Sub mnuPrintAllAboveList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintAllAboveList.Click
        modKjOrt.PrintMatrListe(0)
        modKjOrt.PrintTreatmList(0)
        modKjOrt.PrintXRayList(0)
    End Sub
    Friend Sub mnuPrintAllAboveList_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintAllAboveList.Popup
        mnuPrintAllAboveList_Click(eventSender, eventArgs)
    End Sub
#End Region


    Friend Sub mnuPrintDialogue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintDialogue.Click
        PrintElectronicDialogue()
    End Sub

#Region "Sick-leave form and Swedish pre-requests of the print menus"
    ' The sick-leave form of the row (22910; RefTBID, CodeX 2019 for the 2019 form) opened again, as the print menu's
    ' mnuNav0807 opens a new one, through Norsk.StartNAV0807 (frm_NAV0807, frm_NAV0807_2019).
    Friend Sub mnuGetNAV0807_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGetNAV0807.Click
        Norsk.StartNAV0807(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value), DataKonv.IkkeNullTall(objJr.rs.Fields("CodeX").Value))
    End Sub
    Friend Sub mnuGetNAV0807_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGetNAV0807.Popup
        mnuGetNAV0807_Click(eventSender, eventArgs)
    End Sub

    ' A new Swedish pre-request (planned print menu), through Svensk.StartPreRequest (frmSERequest).
    Friend Sub mnuPreRequest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPreRequest.Click
        Svensk.StartPreRequest()
    End Sub
    Friend Sub mnuPreRequest_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPreRequest.Popup
        mnuPreRequest_Click(eventSender, eventArgs)
    End Sub

    ' The row's pre-request (RefTBID) opened again as frmHenvList's pre-request list opens it: a 200807 claim in the TVR2008
    ' window, others in frmSERequest, as a recall when registered on an earlier day or by another clinic, through
    ' Svensk.StartPreRequest.
    Friend Sub mnuGetPreRequest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGetPreRequest.Click
        Dim id As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)
        Dim bRecallFHP As Boolean = (CDate(objJr.rs.Fields("Dato").Value).Date <> Date.Today) Or (DataKonv.IkkeNullTall(objJr.rs.Fields("RID").Value) <> pubCID)
        If DataKonv.IkkeNullTall(objJr.rs.Fields("InsuranceSystem").Value) = 200807 Then
            OpusGlobal.Instance.OpenTVR2008(Nothing, New OpusTVR2008EventArgs(id, New PatientHandler(GLBPID), 3))
        Else
            Svensk.StartPreRequest(bRecallFHP, id, "")
        End If
    End Sub
    Friend Sub mnuGetPreRequest_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGetPreRequest.Popup
        mnuGetPreRequest_Click(eventSender, eventArgs)
    End Sub
#End Region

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

    Private Sub RefreshAfterNewLine()
        VisTenner()
        VelgFraBase(True, False)
        OPUS.Global.OpusGlobal.Instance().DoRefreshDentalForms(Me, True, False)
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

    ' The picture panel beside the grid follows the grid's width (ResizeXrayPanel's slider-only path).
    Private Sub DV_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles DV.Resize
        ResizeXrayPanel(True)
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

    ' A mouse button released over the grid opens the row menus (ShowRightClickMenu) for the cell under the pointer.
    Private Sub DV_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DV.MouseUp
        Dim hit As DataGridView.HitTestInfo = DV.HitTest(e.X, e.Y)
        ShowRightClickMenu(hit.RowIndex, hit.ColumnIndex, e.Button)
    End Sub

    ' The row's part invoice deleted (JOURNAL1.DeletePartialInvoice over the row and its invoice), then the grid again.
    Friend Sub mDeletePartInvoice_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mDeletePartInvoice.Click
        If objJr.rs.EOF Then Exit Sub
        JOURNAL1.DeletePartialInvoice(CInt(objJr.rs.Fields("ID").Value), CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value)))
        VelgFraBase(True, False)
    End Sub
    Friend Sub mDeletePartInvoice_Popup(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mDeletePartInvoice.Popup
        mDeletePartInvoice_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuRemittanceResponse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRemittanceResponse.Click
        ShowRemittanceResponse()
    End Sub

    Friend Sub mnuRemittanceCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRemittanceCancel.Click
        CancelRemittance()
    End Sub

    Friend Sub mnuRemittanceHalsonet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRemittanceHalsonet.Click
        ShowRemittanceHalsonet()
    End Sub

    ' The row's DKDFG printed (frmDKDiagnostic's print-only button).
    Friend Sub mnuPrintDKDFG_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintDKDFG.Click
        frmDKDiagnostic.DefInstance.lngID = DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)
        frmDKDiagnostic.DefInstance.lngJrID = CInt(objJr.rs.Fields("ID").Value)
        frmDKDiagnostic.DefInstance.Show()
        frmDKDiagnostic.DefInstance.PrintDiagnostic()
        frmDKDiagnostic.DefInstance.Close()
        frmDKDiagnostic.DefInstance = Nothing
    End Sub

    ' Every invoice of the row's visit (its FaktID), by country.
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

    Friend Sub mnuPrintDKDFG_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintDKDFG.Popup
        mnuPrintDKDFG_Click(eventSender, eventArgs)
    End Sub

    Friend Sub _mKaries_5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_5.Click
        InitNyJrLn(oKodeKaries, 0, False, 5, Nothing, 0, 1, Nothing)
        RefreshAfterNewLine()
    End Sub

    Friend Sub _mKaries_6_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_6.Click
        InitNyJrLn(oKodeKaries, 0, False, 6, Nothing, 0, 1, Nothing)
        RefreshAfterNewLine()
    End Sub

    ' Findings (mFunn, from cmdFunn1): general, endo, perio, as the therapy menu's 30100/30101/30102.
    Friend Sub mFGen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFGen.Click
        InitNyJrLn(oKodeFunn, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    Friend Sub mFEndo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFEndo.Click
        InitNyJrLn(oKodeFunnEndo, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    Friend Sub mFPerio_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFPerio.Click
        InitNyJrLn(oKodeFunnPerio, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' Epicrises and referrals as InitNyJrLn builds them: 22803 general (frmEpicrisis), 22806 surgery, 22801 endo
    ' (frm_rptEndo), 22100 referral (HenvNy).
    Friend Sub mGenEpi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mGenEpi.Click
        InitNyJrLn(oKodeGenerellEpikrise, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    Friend Sub mnuGenEpi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGenEpi.Click
        InitNyJrLn(oKodeGenerellEpikrise, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    Friend Sub GenEpikrise_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GenEpikrise.Click
        InitNyJrLn(oKodeGenerellEpikrise, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    Friend Sub mSurgeryEpicrisis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSurgeryEpicrisis.Click
        InitNyJrLn(oKodeSurgeryEpicrisis, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    Friend Sub mEpiEndo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mEpiEndo.Click
        InitNyJrLn(oKodeSendtEndoEpikrise, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    Friend Sub mHenvisning_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mHenvisning.Click
        InitNyJrLn(oKodeSendtHenvisning, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' A treatment chosen in the record graphics: {code, sub-value (caries grade), action}.
    Private Sub JournalStatus1_TreatmentSelected(ByVal sender As Object, ByVal e As Integer()) Handles JournalStatus1.TreatmentSelected
        JournalStatus1_TreatmentSelected(sender, e, Nothing, 0, 1)
    End Sub

    ' The macro menu (macroMenu_Click) registers each treatment of a macro through the same handler with the treatment's
    ' GUID, the flag InitNyJrLn clears when no tooth or surface is chosen, and the number of treatments.
    Private Sub JournalStatus1_TreatmentSelected(ByVal sender As Object, ByVal e As Integer(), ByVal treatmentGUID As Guid, ByRef checkIfToothOrSurfaceSelectedForMacro As Object, ByVal numberOfTreatments As Integer)
        Dim check As Byte = CByte(checkIfToothOrSurfaceSelectedForMacro)
        InitNyJrLn(CShort(e(0)), 0, False, CShort(e(1)), treatmentGUID, check, numberOfTreatments, Nothing)
        checkIfToothOrSurfaceSelectedForMacro = check
        RefreshAfterNewLine()
    End Sub

    ' The record graphics' finance menu (economy mode): {oKodeGebyr (2500), 3 fee or 1 interest}; the sub-value goes in
    ' CodeX (InitNyJrLn's second argument), as BetAvt and JOURNAL1 keep it.
    Private Sub JournalStatus1_FinanceSelected(ByVal sender As Object, ByVal e As Integer()) Handles JournalStatus1.FinanceSelected
        InitNyJrLn(CShort(e(0)), CShort(e(1)), False, 0, Nothing, 0, 1, Nothing)
        RefreshAfterNewLine()
    End Sub

    ' A surface marked or unmarked in the record graphics (and the panel's one mark per tooth for a whole-tooth code): the
    ' tooth's old surface number (1-5) is marked for the next journal line in TArr, as the old chart's clicks mark theirs
    ' (MerkFlater).
    Private Sub JournalStatus1_SurfaceClicked(ByVal sender As Object, ByVal e As OPUS.UI.Components.SurfaceClickedEventArgs) Handles JournalStatus1.SurfaceClicked
        If TArr Is Nothing Then JOURNAL1.InitierJournalReg()
        TArr(e.toothNumber, e.oldSurfaceNumber) = e.surfaceMarked
    End Sub

    ' The panel cleared its marks (a code they do not fit, or before its one mark per tooth): so are the line's.
    Private Sub JournalStatus1_AllSurfacesCleared() Handles JournalStatus1.AllSurfacesCleared
        ResettFlater(False)
    End Sub

    ' Change the referring dentist (mStatus): a journal line of code oKodeChangedReferencingDentist (22151), as the menu's
    ' other choices add theirs through InitNyJrLn.
    Friend Sub mChangeRefDentist_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mChangeRefDentist.Click
        InitNyJrLn(oKodeChangedReferencingDentist, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' The orthodontic referral of the performed-treatment print menu: a line of code 29392 (the orthodontic referral code
    ' JOURNAL1 groups with 22100 and 22150; HenvNy's orthodontic texts), as mHenvisning adds 22100.
    Friend Sub mHenvisningOrto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mHenvisningOrto.Click
        InitNyJrLn(oKodeKjOrtHenvisning, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' The examination form of the performed print menu (its Finnish SV3 submenu is emptied for the other countries, so the
    ' item itself is clicked): a line of code 22250, for which InitNyJrLn opens frmExaminationRpt(FI).
    Friend Sub mnuExaminationForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExaminationForm.Click
        InitNyJrLn(oKodeExaminationForm, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' Extraction of a superfluous tooth: a line of code 29860 (the code whose tooth 022's SjukraSuperfluousHelper gives its
    ' suffix), as the other menus add their codes through InitNyJrLn.
    Friend Sub mnuExSuperfluousTooth_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExSuperfluousTooth.Click
        InitNyJrLn(oKodeExSuperfluous, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' The performed-treatment panel (PanelUtf): a button registers a new line of the treatment code its Tag carries
    ' (InitNyJrLn, as the earlier-treatment menu TidlM registers its codes); a button without a code does
    ' nothing. No file gives the buttons' codes, so the panel's configuration sets the Tags.
    Private Sub cmdUtf_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdUtf1.MouseDown, cmdUtf2.MouseDown, cmdUtf3.MouseDown, cmdUtf4.MouseDown, cmdUtf5.MouseDown, cmdUtf6.MouseDown, cmdUtf7.MouseDown, cmdUtf8.MouseDown, cmdUtf9.MouseDown, cmdUtf10.MouseDown, cmdUtf11.MouseDown, cmdUtf12.MouseDown, cmdUtf13.MouseDown, cmdUtf14.MouseDown, cmdUtf15.MouseDown, cmdUtf16.MouseDown, cmdUtf17.MouseDown, cmdUtf18.MouseDown, cmdUtf19.MouseDown, cmdUtf20.MouseDown, cmdUtf21.MouseDown, cmdUtf22.MouseDown, cmdUtf23.MouseDown, cmdUtf24.MouseDown, cmdUtf25.MouseDown, cmdUtf26.MouseDown, cmdUtf27.MouseDown, cmdUtf28.MouseDown, cmdUtf29.MouseDown, cmdUtf30.MouseDown, cmdUtf31.MouseDown, cmdUtf32.MouseDown
        Dim code As Short = CShort(Val(CStr(If(DirectCast(eventSender, Control).Tag, ""))))
        If code <= 0 Then Exit Sub
        InitNyJrLn(code, 0, False, 0, Nothing, 0, 1, Nothing)
        RefreshAfterNewLine()
    End Sub

    ' Graded caries (KariesM, opened by cmdDiag11 in graded mode): grade N of code 10000 goes in CodeY, as the record
    ' graphics' caries menu raises {10000, N, 2}; then the refresh of cmdDiag_MouseDown.
    Friend Sub _mKaries_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_1.Click
        InitNyJrLn(oKodeKaries, 0, False, 1, Nothing, 0, 1, Nothing)
        RefreshAfterNewLine()
    End Sub

    Friend Sub _mKaries_2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_2.Click
        InitNyJrLn(oKodeKaries, 0, False, 2, Nothing, 0, 1, Nothing)
        RefreshAfterNewLine()
    End Sub

    Friend Sub _mKaries_3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_3.Click
        InitNyJrLn(oKodeKaries, 0, False, 3, Nothing, 0, 1, Nothing)
        RefreshAfterNewLine()
    End Sub

    Friend Sub _mKaries_4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_4.Click
        InitNyJrLn(oKodeKaries, 0, False, 4, Nothing, 0, 1, Nothing)
        RefreshAfterNewLine()
    End Sub

    Friend Sub _mKaries_4_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_4.Popup
        _mKaries_4_Click(eventSender, eventArgs)
    End Sub

    Friend Sub _mKaries_5_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_5.Popup
        _mKaries_5_Click(eventSender, eventArgs)
    End Sub

    Friend Sub _mKaries_6_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_6.Popup
        _mKaries_6_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mFGen_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFGen.Popup
        mFGen_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mFEndo_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFEndo.Popup
        mFEndo_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mFPerio_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFPerio.Popup
        mFPerio_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mGenEpi_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mGenEpi.Popup
        mGenEpi_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuGenEpi_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGenEpi.Popup
        mnuGenEpi_Click(eventSender, eventArgs)
    End Sub

    Friend Sub GenEpikrise_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GenEpikrise.Popup
        GenEpikrise_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mSurgeryEpicrisis_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSurgeryEpicrisis.Popup
        mSurgeryEpicrisis_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mEpiEndo_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mEpiEndo.Popup
        mEpiEndo_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mHenvisning_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mHenvisning.Popup
        mHenvisning_Click(eventSender, eventArgs)
    End Sub

    ' A received epicrisis or referral is registered as MotEpikrise and OpenReceivedReferal do.
    Friend Sub mMotEpikrise_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mMotEpikrise.Click
        MotEpikrise_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuMottattGenEpi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMottattGenEpi.Click
        MotEpikrise_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuMottattHenvisning_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMottattHenvisning.Click
        OpenReceivedReferal()
    End Sub

    Friend Sub mChangeRefDentist_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mChangeRefDentist.Popup
        mChangeRefDentist_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mHenvisningOrto_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mHenvisningOrto.Popup
        mHenvisningOrto_Click(eventSender, eventArgs)
    End Sub

    Friend Sub _mKaries_1_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_1.Popup
        _mKaries_1_Click(eventSender, eventArgs)
    End Sub

    Friend Sub _mKaries_2_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_2.Popup
        _mKaries_2_Click(eventSender, eventArgs)
    End Sub

    Friend Sub _mKaries_3_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_3.Popup
        _mKaries_3_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mMotEpikrise_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mMotEpikrise.Popup
        mMotEpikrise_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuMottattGenEpi_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMottattGenEpi.Popup
        mnuMottattGenEpi_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuMottattHenvisning_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMottattHenvisning.Popup
        mnuMottattHenvisning_Click(eventSender, eventArgs)
    End Sub
End Class
