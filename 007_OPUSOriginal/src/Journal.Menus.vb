Option Strict Off
Option Explicit On
' Journal's print, claim and row menu handlers of the shared EVENTS list, after their names and the routines that do
' their job. As in Journal.Events.vb, a Popup forwards to its Click. The items
' of the row menu mJrGrid act on the current row (objJr.rs, which ShowRightClickMenu seeks to), as the standing
' mnuRefSkjema/mnuGetDoctorCert do.
Imports OPUS.Global
Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

#Region "NAV 08-07 and the Swedish pre-requests"
    ' The sick-leave form of the row (code 22910, its NoNAV0807(2019) ID in RefTBID, 2019 in CodeX for the 2019 form)
    ' printed with the NAV pages, as the 2019 form's OK button prints it (mod_Print.PrintNAV0807).
    Friend Sub mnuPrintNAV0807_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintNAV0807.Click
        PrintNAV0807(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value), DataKonv.IkkeNullTall(objJr.rs.Fields("CodeX").Value), True)
    End Sub
    Friend Sub mnuPrintNAV0807_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintNAV0807.Popup
        mnuPrintNAV0807_Click(eventSender, eventArgs)
    End Sub

    ' The CTakt case of the row's pre-request (its SEPreRequestID in RefTBID is the case's FHP_ID), as frmHenvList's
    ' pre-request list opens it in CTakt.
    Friend Sub mnuGetPreRequestCTakt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGetPreRequestCTakt.Click
        modCTakt.OpenCTaktWithFHPCase(CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)))
    End Sub
    Friend Sub mnuGetPreRequestCTakt_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGetPreRequestCTakt.Popup
        mnuGetPreRequestCTakt_Click(eventSender, eventArgs)
    End Sub

    ' The TVR2008 claim window (018's UISeTVR2008 through OpusGlobal.OpenTVR2008) for the chosen rows of the grid (their
    ' Tags, as GetSelectedRowsApplication reads them) in the mode the item names: validate the planned rows, send them
    ' as a pre-assessment (also with STB), validate the performed rows only; then the dental forms are refreshed.
    Private Sub OpenTVR2008ForChosenRows(ByVal claimMode As OPUS.Main.FKClaimMode)
        Dim rows As New List(Of OpusTVR2008ClassType)
        For Each r As DataGridViewRow In DV.Rows
            If CBool(r.Tag) Then rows.Add(New OpusTVR2008ClassType(CInt(Val(r.Cells(JOURNAL1.SSCol.ID).Value)), 0))
        Next
        OpusGlobal.Instance().OpenTVR2008(Me, New OpusTVR2008EventArgs(rows, New PatientHandler(GLBPID), claimMode))
        OpusGlobal.Instance().DoRefreshDentalForms(Me, True, False)
    End Sub

    Friend Sub mnuValidateTVR2008_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuValidateTVR2008.Click
        OpenTVR2008ForChosenRows(OPUS.Main.FKClaimMode.ValidatePreAssessment)
    End Sub
    Friend Sub mnuValidateTVR2008_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuValidateTVR2008.Popup
        mnuValidateTVR2008_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuPreRequestTVR2008_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPreRequestTVR2008.Click
        OpenTVR2008ForChosenRows(OPUS.Main.FKClaimMode.PreAssessmentValidateSubmit)
    End Sub
    Friend Sub mnuPreRequestTVR2008_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPreRequestTVR2008.Popup
        mnuPreRequestTVR2008_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuPreRequestSTBTVR2008_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPreRequestSTBTVR2008.Click
        OpenTVR2008ForChosenRows(OPUS.Main.FKClaimMode.PreAssessmentSTBValidateSubmit)
    End Sub
    Friend Sub mnuPreRequestSTBTVR2008_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPreRequestSTBTVR2008.Popup
        mnuPreRequestSTBTVR2008_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuValidateTVR20082_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuValidateTVR20082.Click
        OpenTVR2008ForChosenRows(OPUS.Main.FKClaimMode.ValidateOnly)
    End Sub

    ' The row's pre-request (SEPreRequestID in RefTBID) printed again, as frmHenvList's pre-request list reprints it.
    Friend Sub mnuPrintPreRequest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintPreRequest.Click
        Svensk.PrintSEPreRequest(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value))
    End Sub
    Friend Sub mnuPrintPreRequest_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintPreRequest.Popup
        mnuPrintPreRequest_Click(eventSender, eventArgs)
    End Sub
#End Region

#Region "The row's windows: the Danish DFG, the orthodontic evaluation and agreement, the pre-request's history"
    ' The Danish diagnostic and preventive basic service (DKDFG: frmDKDiagnostic, its DKDiagnosticID in the row's RefTBID):
    ' a new one for the row as frmJrLinje creates it, or the row's one opened again (its print: Journal.Events.vb).
    Friend Sub mnuCreateDKDFG_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCreateDKDFG.Click
        frmDKDiagnostic.DefInstance.lngJrID = CInt(objJr.rs.Fields("ID").Value)
        frmDKDiagnostic.DefInstance.ShowDialog()
        frmDKDiagnostic.DefInstance = Nothing
    End Sub
    Friend Sub mnuCreateDKDFG_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCreateDKDFG.Popup
        mnuCreateDKDFG_Click(eventSender, eventArgs)
    End Sub

    Friend Sub mnuGetDKDFG_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGetDKDFG.Click
        frmDKDiagnostic.DefInstance.lngID = DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)
        frmDKDiagnostic.DefInstance.lngJrID = CInt(objJr.rs.Fields("ID").Value)
        frmDKDiagnostic.DefInstance.ShowDialog()
        frmDKDiagnostic.DefInstance = Nothing
    End Sub
    Friend Sub mnuGetDKDFG_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGetDKDFG.Popup
        mnuGetDKDFG_Click(eventSender, eventArgs)
    End Sub

    ' The orthodontic treatment evaluation of the row (code 29380, its kjoEval ID in RefTBID).
    Friend Sub mnuHentKjOrtBehEval_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHentKjOrtBehEval.Click
        frmKjOrtEval.DefInstance.ID = DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)
        frmKjOrtEval.DefInstance.ShowDialog()
    End Sub
    Friend Sub mnuHentKjOrtBehEval_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHentKjOrtBehEval.Popup
        mnuHentKjOrtBehEval_Click(eventSender, eventArgs)
    End Sub

    ' A new orthodontic treatment agreement (planned print menu, for orthodontists; ID 0 registers a new one, which writes
    ' its journal row and prints).
    Friend Sub mnuKjOrtBehAvtale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuKjOrtBehAvtale.Click
        frm_KjOrtBehAvtale.DefInstance.ID = 0
        frm_KjOrtBehAvtale.DefInstance.ShowDialog()
    End Sub
    Friend Sub mnuKjOrtBehAvtale_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuKjOrtBehAvtale.Popup
        mnuKjOrtBehAvtale_Click(eventSender, eventArgs)
    End Sub

    ' The status history of the row's pre-request (its SEPreRequestID in RefTBID), as frmHenvList's pre-request list shows
    ' it (FaktHist, type 3).
    Friend Sub mnuSEFHPStatusHistory_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSEFHPStatusHistory.Click
        Dim aFaktHist As New FaktHist
        aFaktHist.intType = 3
        aFaktHist.lngID = DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)
        aFaktHist.ShowDialog()
    End Sub
    Friend Sub mnuSEFHPStatusHistory_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSEFHPStatusHistory.Popup
        mnuSEFHPStatusHistory_Click(eventSender, eventArgs)
    End Sub
#End Region

#Region "The received referral's date and place"
    ' The referral date of the row's received referral (code 22150/22151, whose RefDato SjekkKjOrt reads): frmSetRefDato
    ' offers a past date, and OK stores it in the row, as InitNyJrLn stores the date OpenReceivedReferal asks for.
    Friend Sub mnuMottattHenvisningAddDate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMottattHenvisningAddDate.Click
        Dim f As New frmSetRefDato
        If f.ShowDialog() = System.Windows.Forms.DialogResult.OK AndAlso f.dtpNullable.Value IsNot Nothing Then
            Dim lstParams As New List(Of SqlClient.SqlParameter)
            lstParams.Add(New SqlClient.SqlParameter("@RefDato", CDate(f.dtpNullable.Value).Date))
            lstParams.Add(New SqlClient.SqlParameter("@ID", CInt(objJr.rs.Fields("ID").Value)))
            OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("UPDATE Journal SET RefDato = @RefDato WHERE ID = @ID", Nothing, lstParams, Nothing, 30, CommandType.Text)
        End If
    End Sub
    Friend Sub mnuMottattHenvisningAddDate_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMottattHenvisningAddDate.Popup
        mnuMottattHenvisningAddDate_Click(eventSender, eventArgs)
    End Sub

    ' Move the row's referral before another line (frm_FlyttHenvisning): the window takes the row's ID, code and status,
    ' the fields its GetData and cmdMove read.
    Friend Sub mnuFlyttHenvisning_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFlyttHenvisning.Click
        Dim f As New frm_FlyttHenvisning
        f.ID = CInt(objJr.rs.Fields("ID").Value)
        f.oKode = CInt(objJr.rs.Fields("Kode").Value)
        f.Status = objJr.rs.Fields("Status").Value & ""
        f.ShowDialog()
    End Sub
    Friend Sub mnuFlyttHenvisning_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFlyttHenvisning.Popup
        mnuFlyttHenvisning_Click(eventSender, eventArgs)
    End Sub

    ' The row's record info (frmRecordInfo).
	Friend Sub mVivJrTxt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mVivJrTxt.Click
        ' Shows the shared DefInstance modally, so the journal waits until it is closed.
        frmRecordInfo.DefInstance.ShowDialog()
    End Sub
	Friend Sub mVivJrTxt_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mVivJrTxt.Popup
		mVivJrTxt_Click(eventSender, eventArgs)
	End Sub
#End Region
End Class
