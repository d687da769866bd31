Option Strict Off
Option Explicit On
' Left out: Journal's handlers written for the shared EVENTS list that wait, like the members they call, in Journal.Gaps.vb:
' re-swept s8 (issue 37), the rest came into Journal.Events.vb. These wait for InitNyJrLn (Journal.Gaps.vb: modPerio.PrintPerio,
' which s8-clinical2 brings back) directly or through the handlers they call.
Imports OPUS.Global
Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

    ' From Journal.Events.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Friend Sub _mKaries_5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_5.Click
        InitNyJrLn(10000, 0, False, 5, Nothing, 0, 1, Nothing)
        RefreshAfterNewLine()
    End Sub

    ' From Journal.Events.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Friend Sub _mKaries_6_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_6.Click
        InitNyJrLn(10000, 0, False, 6, Nothing, 0, 1, Nothing)
        RefreshAfterNewLine()
    End Sub

    ' From Journal.Events.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    ' Findings (mFunn, from cmdFunn1): general, endo, perio, as the therapy menu's 30100/30101/30102.
    Friend Sub mFGen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFGen.Click
        InitNyJrLn(30000, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.Events.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Friend Sub mFEndo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFEndo.Click
        InitNyJrLn(30001, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.Events.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Friend Sub mFPerio_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFPerio.Click
        InitNyJrLn(30002, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.Events.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    ' Epicrises and referrals as InitNyJrLn builds them: 22803 general (frmEpicrisis), 22806 surgery, 22801 endo
    ' (frm_rptEndo), 22100 referral (HenvNy).
    Friend Sub mGenEpi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mGenEpi.Click
        InitNyJrLn(22803, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.Events.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Friend Sub mnuGenEpi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGenEpi.Click
        InitNyJrLn(22803, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.Events.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Friend Sub GenEpikrise_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GenEpikrise.Click
        InitNyJrLn(22803, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.Events.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Friend Sub mSurgeryEpicrisis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSurgeryEpicrisis.Click
        InitNyJrLn(22806, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.Events.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Friend Sub mEpiEndo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mEpiEndo.Click
        InitNyJrLn(22801, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.Events.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Friend Sub mHenvisning_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mHenvisning.Click
        InitNyJrLn(22100, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.Events.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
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

    ' From Journal.Events.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    ' Change the referring dentist (mStatus): a journal line of code oKodeChangedReferencingDentist (22151), as the menu's
    ' other choices add theirs through InitNyJrLn.
    Friend Sub mChangeRefDentist_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mChangeRefDentist.Click
        InitNyJrLn(oKodeChangedReferencingDentist, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.Events.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    ' The orthodontic referral of the performed-treatment print menu: a line of code 29392 (the orthodontic referral code
    ' JOURNAL1 groups with 22100 and 22150; HenvNy's orthodontic texts), as mHenvisning adds 22100.
    Friend Sub mHenvisningOrto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mHenvisningOrto.Click
        InitNyJrLn(29392, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.Events.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    ' The examination form of the performed print menu (its Finnish SV3 submenu is emptied for the other countries, so the
    ' item itself is clicked): a line of code 22250, for which InitNyJrLn opens frmExaminationRpt(FI).
    Friend Sub mnuExaminationForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExaminationForm.Click
        InitNyJrLn(22250, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.Events.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    ' Extraction of a superfluous tooth: a line of code 29860 (the code whose tooth 022's SjukraSuperfluousHelper gives its
    ' suffix), as the other menus add their codes through InitNyJrLn.
    Friend Sub mnuExSuperfluousTooth_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExSuperfluousTooth.Click
        InitNyJrLn(29860, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ' From Journal.Events.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    ' The performed-treatment panel (PanelUtf): a button registers a new line of the treatment code its Tag carries
    ' (InitNyJrLn, as the earlier-treatment menu TidlM registers its codes); a button without a code does
    ' nothing. No file gives the buttons' codes, so the panel's configuration sets the Tags.
    Private Sub cmdUtf_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdUtf1.MouseDown, cmdUtf2.MouseDown, cmdUtf3.MouseDown, cmdUtf4.MouseDown, cmdUtf5.MouseDown, cmdUtf6.MouseDown, cmdUtf7.MouseDown, cmdUtf8.MouseDown, cmdUtf9.MouseDown, cmdUtf10.MouseDown, cmdUtf11.MouseDown, cmdUtf12.MouseDown, cmdUtf13.MouseDown, cmdUtf14.MouseDown, cmdUtf15.MouseDown, cmdUtf16.MouseDown, cmdUtf17.MouseDown, cmdUtf18.MouseDown, cmdUtf19.MouseDown, cmdUtf20.MouseDown, cmdUtf21.MouseDown, cmdUtf22.MouseDown, cmdUtf23.MouseDown, cmdUtf24.MouseDown, cmdUtf25.MouseDown, cmdUtf26.MouseDown, cmdUtf27.MouseDown, cmdUtf28.MouseDown, cmdUtf29.MouseDown, cmdUtf30.MouseDown, cmdUtf31.MouseDown, cmdUtf32.MouseDown
        Dim code As Short = CShort(Val(CStr(If(DirectCast(eventSender, Control).Tag, ""))))
        If code <= 0 Then Exit Sub
        InitNyJrLn(code, 0, False, 0, Nothing, 0, 1, Nothing)
        RefreshAfterNewLine()
    End Sub

    ' From Journal.Events.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    ' Graded caries (KariesM, opened by cmdDiag11 in graded mode): grade N of code 10000 goes in CodeY, as the record
    ' graphics' caries menu raises {10000, N, 2}; then the refresh of cmdDiag_MouseDown.
    Friend Sub _mKaries_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_1.Click
        InitNyJrLn(10000, 0, False, 1, Nothing, 0, 1, Nothing)
        RefreshAfterNewLine()
    End Sub

    ' From Journal.Events.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Friend Sub _mKaries_2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_2.Click
        InitNyJrLn(10000, 0, False, 2, Nothing, 0, 1, Nothing)
        RefreshAfterNewLine()
    End Sub

    ' From Journal.Events.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Friend Sub _mKaries_3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_3.Click
        InitNyJrLn(10000, 0, False, 3, Nothing, 0, 1, Nothing)
        RefreshAfterNewLine()
    End Sub

    ' From Journal.Events.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    Friend Sub _mKaries_4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_4.Click
        InitNyJrLn(10000, 0, False, 4, Nothing, 0, 1, Nothing)
        RefreshAfterNewLine()
    End Sub

    ' From Journal.Events.vb; waits for: '_mKaries_4_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub _mKaries_4_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_4.Popup
        _mKaries_4_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.Events.vb; waits for: '_mKaries_5_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub _mKaries_5_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_5.Popup
        _mKaries_5_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.Events.vb; waits for: '_mKaries_6_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub _mKaries_6_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_6.Popup
        _mKaries_6_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.Events.vb; waits for: 'mFGen_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub mFGen_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFGen.Popup
        mFGen_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.Events.vb; waits for: 'mFEndo_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub mFEndo_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFEndo.Popup
        mFEndo_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.Events.vb; waits for: 'mFPerio_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub mFPerio_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFPerio.Popup
        mFPerio_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.Events.vb; waits for: 'mGenEpi_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub mGenEpi_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mGenEpi.Popup
        mGenEpi_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.Events.vb; waits for: 'mnuGenEpi_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub mnuGenEpi_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGenEpi.Popup
        mnuGenEpi_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.Events.vb; waits for: 'GenEpikrise_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub GenEpikrise_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GenEpikrise.Popup
        GenEpikrise_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.Events.vb; waits for: 'mSurgeryEpicrisis_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub mSurgeryEpicrisis_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSurgeryEpicrisis.Popup
        mSurgeryEpicrisis_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.Events.vb; waits for: 'mEpiEndo_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub mEpiEndo_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mEpiEndo.Popup
        mEpiEndo_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.Events.vb; waits for: 'mHenvisning_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub mHenvisning_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mHenvisning.Popup
        mHenvisning_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.Events.vb; waits for: 'MotEpikrise_Click' is not declared. It may be inaccessible due to its protection level.
    ' A received epicrisis or referral is registered as MotEpikrise and OpenReceivedReferal do.
    Friend Sub mMotEpikrise_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mMotEpikrise.Click
        MotEpikrise_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.Events.vb; waits for: 'MotEpikrise_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub mnuMottattGenEpi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMottattGenEpi.Click
        MotEpikrise_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.Events.vb; waits for: 'OpenReceivedReferal' is not declared. It may be inaccessible due to its protection level.
    Friend Sub mnuMottattHenvisning_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMottattHenvisning.Click
        OpenReceivedReferal()
    End Sub

    ' From Journal.Events.vb; waits for: 'mChangeRefDentist_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub mChangeRefDentist_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mChangeRefDentist.Popup
        mChangeRefDentist_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.Events.vb; waits for: 'mHenvisningOrto_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub mHenvisningOrto_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mHenvisningOrto.Popup
        mHenvisningOrto_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.Events.vb; waits for: '_mKaries_1_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub _mKaries_1_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_1.Popup
        _mKaries_1_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.Events.vb; waits for: '_mKaries_2_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub _mKaries_2_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_2.Popup
        _mKaries_2_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.Events.vb; waits for: '_mKaries_3_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub _mKaries_3_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mKaries_3.Popup
        _mKaries_3_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.Events.vb; waits for: 'mMotEpikrise_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub mMotEpikrise_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mMotEpikrise.Popup
        mMotEpikrise_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.Events.vb; waits for: 'mnuMottattGenEpi_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub mnuMottattGenEpi_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMottattGenEpi.Popup
        mnuMottattGenEpi_Click(eventSender, eventArgs)
    End Sub

    ' From Journal.Events.vb; waits for: 'mnuMottattHenvisning_Click' is not declared. It may be inaccessible due to its protection level.
    Friend Sub mnuMottattHenvisning_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMottattHenvisning.Popup
        mnuMottattHenvisning_Click(eventSender, eventArgs)
    End Sub
End Class
