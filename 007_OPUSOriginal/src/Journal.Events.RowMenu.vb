Option Strict Off
Option Explicit On
Imports OPUS.Global
Imports OPUS.UI.General
' Handlers of the shared EVENTS list, as their names and their menus call for, after the sibling items of the same menus
' (Journal.Events.vb): the row menu's items act on the row ShowRightClickMenu put
' objJr.rs on; the planned-print menu's items print the epicrisis of their name; the document items hand on to the
' document menu; the preview's picture and layout buttons work as their siblings btnSplitterHor/Ver and PictureSelected.
Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

    ' A CDR picture clicked in the CDR preview is the current picture (as BitmapViewer1/2's PictureSelected); a right click
    ' (Remove) drops it.
    Private Sub BitmapViewer0_ImageSelected(ByVal sender As Object, ByVal e As ImageSelectedEventArgs) Handles BitmapViewer0.ImageSelected
        currentImage = If(e.Remove, "", e.ImageUID)
    End Sub

    ' The status panel's two buttons beside the X-ray buttons: the journal fetched again, and every filter reset.
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        VelgFraBase(True, False)
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        ResetAllFiltersButton_Click(sender, e)
    End Sub

    ' A click on a column header sorts the grid by that column, the other way on the next click.
    Private Sub DV_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DV.ColumnHeaderMouseClick
        Dim column As DataGridViewColumn = DV.Columns(e.ColumnIndex)
        If column.SortMode = DataGridViewColumnSortMode.NotSortable Then Exit Sub
        Dim direction As System.ComponentModel.ListSortDirection = System.ComponentModel.ListSortDirection.Ascending
        If DV.SortedColumn Is column AndAlso DV.SortOrder = SortOrder.Ascending Then direction = System.ComponentModel.ListSortDirection.Descending
        DV.Sort(column, direction)
    End Sub

    ' No split: one preview fills the imaging panel (btnSplitterHor/Ver lay the two out side by side or stacked).
    Private Sub btnSplitterNone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSplitterNone.Click
        BitmapViewer2.Visible = False
        BitmapViewer1.Dock = DockStyle.Fill
    End Sub

    ' The change menu (EndreM): changing the line and its surfaces open the tooth editor (code 4, as mAEndre), its
    ' material the treatment changer (code 3, as mEndreBeh); DailyNoticePopup reads the code.
    Friend Sub EndreLinjeM_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles EndreLinjeM.Click, mAEndreFlater.Click
        GLBLong = 4
    End Sub
    Friend Sub EndreLinjeM_Popup(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles EndreLinjeM.Popup, mAEndreFlater.Popup
        EndreLinjeM_Click(eventSender, eventArgs)
    End Sub
    Friend Sub mAEndreMateriale_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mAEndreMateriale.Click
        GLBLong = 3
    End Sub

    ' The payment of the row's invoice (Betaling): the payment screen (InngGiro2), as MainOpus opens it.
    Friend Sub mBetOpp_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mBetOpp.Click
        Dim frmInnbetaling As New InngGiro2
        frmInnbetaling.ShowDialog(Me)
        VelgFraBase(True, False)
    End Sub
    Friend Sub mBetOpp_Popup(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mBetOpp.Popup
        mBetOpp_Click(eventSender, eventArgs)
    End Sub

    ' The row's endodontic registration and its adjustment: the endo epicrisis of the row (PrintEndo of its rptEndo ID,
    ' the row's RefTBID, as mHentEpikrise).
    Friend Sub mEndoReg_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mEndoReg.Click, mJrEndoJuster.Click
        If objJr.rs.EOF Then Exit Sub
        Dim id As Integer = CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value))
        PrintEndo(id, 0, False)
    End Sub
    Friend Sub mEndoReg_Popup(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mEndoReg.Popup, mJrEndoJuster.Popup
        mEndoReg_Click(eventSender, eventArgs)
    End Sub

    ' The planned-print menu's epicrises with the bar chart and with the visual teeth: the periodontal epicrisis of the
    ' patient's newest periodontal registration (PrintEpicrisis2 with the general epicrisis code 22803, as InitNyJrLn prints
    ' it), which draws the chart.
    Friend Sub mEpicriseBarChart_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mEpicriseBarChart.Click, mEpicriseVisualTeeth.Click
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = "SELECT MAX(ID) FROM Perio WHERE PID = ?"
        cmd.Parameters.Append(cmd.CreateParameter("PID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , GLBPID))
        Dim rs As ADODB.Recordset = cmd.Execute()
        Dim perioId As Integer = CInt(DataKonv.IkkeNullTall(rs.Fields(0).Value))
        rs.Close()
        If perioId > 0 Then PrintEpicrisis2(perioId, 0, CStr(oKodeGenerellEpikrise), True)
    End Sub
    Friend Sub mEpicriseBarChart_Popup(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mEpicriseBarChart.Popup, mEpicriseVisualTeeth.Popup
        mEpicriseBarChart_Click(eventSender, eventArgs)
    End Sub

    ' The document items (fetch, print, the templates 1-3): the document menu (mDocSystem) opens the document program.
    Friend Sub mHentDok_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mHentDok.Click, mPrintDok.Click, mal1.Click, mal2.Click, mal3.Click
        mDocSystem.PerformClick()
    End Sub
    Friend Sub mHentDok_Popup(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mHentDok.Popup, mPrintDok.Popup, mal1.Popup, mal2.Popup, mal3.Popup
        mHentDok_Click(eventSender, eventArgs)
    End Sub

    ' The row's received remittance viewed (mnuShowTreatmentRequest: the treatment request of the row, read only).
    Friend Sub menuitemGetRemittance_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles menuitemGetRemittance.Click
        mnuShowTreatmentRequest_Click(eventSender, eventArgs)
    End Sub
    Friend Sub menuitemGetRemittance_Popup(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles menuitemGetRemittance.Popup
        menuitemGetRemittance_Click(eventSender, eventArgs)
    End Sub

    ' The orthodontic registration form of the row fetched again: the orthodontic pictures and texts window of the
    ' patient (frm_KjOrtBilder, as the picture menu's See/Change).
    Friend Sub mnuHentKjOrtRegSkjema_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuHentKjOrtRegSkjema.Click
        frm_KjOrtBilder.DefInstance.ShowDialog()
    End Sub
    Friend Sub mnuHentKjOrtRegSkjema_Popup(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuHentKjOrtRegSkjema.Popup
        mnuHentKjOrtRegSkjema_Click(eventSender, eventArgs)
    End Sub

    ' The reminder of the row's invoice: the single reminder with its fee (PurrEnkeltGebyr), as the payment screen
    ' opens it.
    Friend Sub mnuPrintReminder_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuPrintReminder.Click
        PurrEnkeltGebyr.DefInstance.ShowDialog(Me)
    End Sub
    Friend Sub mnuPrintReminder_Popup(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuPrintReminder.Popup
        mnuPrintReminder_Click(eventSender, eventArgs)
    End Sub

    ' The DenTool menu's KELA file: the KELA report window (frmKelaRpt), which makes and sends the file.
    Friend Sub mnuSendFileToKELA_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuSendFileToKELA.Click
        Using f As New frmKelaRpt
            f.ShowDialog(Me)
        End Using
    End Sub

End Class
