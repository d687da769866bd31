' Loads one status row of the form's recordset rsMain into the edit controls, writes the controls
' back on save, and also fills the patient header, manages the patient's general folder, sets
' defaults for a new entry and translates captions. HentOgSettLinje and Lagre mirror each other.
' On load, each lookup combo is matched by item data against a field. On save, index 0 stands for
' no value and is stored as DBNull. Lagre either adds a row or finds the selected one by lnkKPID,
' updates it, stores the folder and rebuilds combos, grids and print data. Ny sets the adding flag
' and Lagre clears it.
Imports OPUS.Original
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.BusinessLogic.DA
Imports OPUS.Global
Imports OPUS.UI.General

Namespace Global.OPUS.Original
Partial Public Class frm_StatusAjour
    Inherits System.Windows.Forms.Form
    
    ''' <summary>
    ''' Copies the current rsMain row into the controls. Lookup combos are matched by comparing each
    ''' item's data value with the field, and when no item matches the combo keeps its earlier
    ''' selection. Because of On Error Resume Next, a step that fails is skipped and the remaining
    ''' fields are still loaded.
    ''' </summary>
    Private Sub HentOgSettLinje()
        On Error Resume Next
        Dim i As Short
        Dim BehBID As Integer
        Dim AnsBID As Integer


        ' *Pri*
        For i = 0 To cboPR.Items.Count - 1
            ' Exit For stops at the first match, so if several items share the same item data, the
            ' one with the lowest index is selected.
            If VB6.GetItemData(cboPR, i) = rsMain.Fields("prioritet").Value Then
                cboPR.SelectedIndex = i
                Exit For
            End If
        Next

        ' *Klinikk*
        For i = 0 To cboKlinikk.Items.Count - 1
            If VB6.GetItemData(cboKlinikk, i) = rsMain.Fields("KID").Value Then
                cboKlinikk.SelectedIndex = i
                Exit For
            End If
        Next

        ' *Dato*
        OpusDateTimePicker1.Text = VB6.Format(rsMain.Fields("RegDato").Value, "Short Date")

        ' Status
        For i = 0 To cboStatus.Items.Count - 1
            If VB6.GetItemData(cboStatus, i) = rsMain.Fields("Status").Value Then
                cboStatus.SelectedIndex = i
                Exit For
            End If
        Next

        ' *Behandler*
        ' WGroup
        For i = 0 To cboBehGruppe.Items.Count - 1
            If VB6.GetItemData(cboBehGruppe, i) = rsMain.Fields("WGID").Value Then
                cboBehGruppe.SelectedIndex = i
                Exit For
            End If
        Next

        ' Beh
        If Not IsDBNull(rsMain.Fields("BehBID").Value) Then
            ' The two treater combos are matched through SelectedValue rather than item data, and
            ' a null field clears them with index -1 instead of leaving the old selection.
            BehBID = rsMain.Fields("BehBID").Value
            cboBeh.SelectedValue = BehBID

        Else
            cboBeh.SelectedIndex = -1
        End If

        ' AnvBeh
        If Not IsDBNull(rsMain.Fields("AnsBID").Value) Then
            AnsBID = rsMain.Fields("AnsBID").Value
            cboAnsBeh.SelectedValue = AnsBID
        Else
            cboAnsBeh.SelectedIndex = -1
        End If
        ' *Dagsgrupper
        ' HGrp
        For i = 0 To cboHGruppe.Items.Count - 1
            ' A null group field leaves this combo as it was instead of clearing it, unlike the
            ' treater combos above, so a value from an earlier row can remain visible.
            If Not IsDBNull(rsMain.Fields("HGrp").Value) Then
                If VB6.GetItemData(cboHGruppe, i) = rsMain.Fields("HGrp").Value Then
                    cboHGruppe.SelectedIndex = i
                    Exit For
                End If
            End If
        Next

        ' UGrp
        For i = 0 To cboUGruppe.Items.Count - 1
            If Not IsDBNull(rsMain.Fields("UGrp").Value) Then
                If VB6.GetItemData(cboUGruppe, i) = rsMain.Fields("UGrp").Value Then
                    cboUGruppe.SelectedIndex = i
                    Exit For
                End If
            End If
        Next

        ' UGrp2
        For i = 0 To cboUGruppe2.Items.Count - 1
            If Not IsDBNull(rsMain.Fields("UGrp2").Value) Then
                If VB6.GetItemData(cboUGruppe2, i) = rsMain.Fields("UGrp2").Value Then
                    cboUGruppe2.SelectedIndex = i
                    Exit For
                End If
            End If
        Next

        ' UGrp3
        For i = 0 To cboUGruppe3.Items.Count - 1
            If Not IsDBNull(rsMain.Fields("UGrp3").Value) Then
                If VB6.GetItemData(cboUGruppe3, i) = rsMain.Fields("UGrp3").Value Then
                    cboUGruppe3.SelectedIndex = i
                    Exit For
                End If
            End If
        Next

        If grpQueueDate.Visible Then
            ' A date is shown only when it is later than #12:00:00 AM#, the default Date value.
            ' Otherwise the picker keeps whatever value it already had.
            Dim d As Date = IkkeNullDato(rsMain.Fields("QueueDate").Value)
            If d > #12:00:00 AM# Then
                dtpQueueDate.Value = d
            End If
        End If

        ' *Status freetext
        txtStatusFreeTextt.Text = IkkeNull(rsMain.Fields("StatusFreeText").Value)


    End Sub
    ''' <summary>
    ''' Loads the patient for GLBPID through PasVelgRS and then copies the active customer's number,
    ''' birth date, personal number, name, address and postal data into the header fields. Any
    ''' exception is shown through VisErr.
    ''' </summary>
    Private Sub HentPasient()
        Try
            Call PasVelgRS(GLBPID)
            With OpusGlobal.Instance

                txtPasNr.Text = .ActiveCustomer.CustomerNumber
                txtFdato.Text = .ActiveCustomer.BirthDate
                txtPersnr.Text = .ActiveCustomer.PersonalNo
                txtENavn.Text = .ActiveCustomer.DisplayedName
                txtAdr1.Text = .ActiveCustomer.Address1
                txtAdr2.Text = .ActiveCustomer.Address2
                txtPostnr.Text = .ActiveCustomer.PostalCode
                txtPostSted.Text = .ActiveCustomer.City
            End With
        Catch er As Exception
            VisErr(er)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the edit controls to rsMain and returns True only on success; each early exit and each
    ''' error leaves the default False. Example: selectedSSRow 0 with a status chosen adds a new
    ''' row, while selectedSSRow 57 with a status chosen updates the row whose lnkKPID is 57.
    ''' </summary>
    Private Function Lagre() As Boolean
        On Error GoTo Feil1

        ' Oppdaterer rekken (vi trenger ikke bruke new)
        If selectedSSRow = 0 And cboStatus.SelectedIndex > 0 Then
            rsMain.AddNew()
        Else
            adding = False
            ' Status index 0 is the empty entry, so no row is saved, whether new or edited, until
            ' a status is chosen. The message text is loaded by Translate.
            If cboStatus.SelectedIndex = 0 Then
                UserMessage.ShowInformation(emptyRowMessage) 'Du må planlegge en status først!
                Exit Function
            End If
            ' Vi gjør et oppdateringsforsøk

            rsMain.MoveFirst()
            ' Find searches forward from the current position, so MoveFirst is needed for the
            ' whole recordset to be searched. If no row has this lnkKPID, EOF is set and the
            ' function leaves without saving.
            rsMain.Find("lnkKPID=" & CStr(selectedSSRow))
            If rsMain.EOF Then
                Exit Function
            End If

        End If


        ' Clinic and priority are written without checking the index, so they always take the item
        ' data of the entry currently selected.
        rsMain.Fields("KID").Value = VB6.GetItemData(cboKlinikk, cboKlinikk.SelectedIndex)
        rsMain.Fields("PID").Value = GLBPID
        rsMain.Fields("prioritet").Value = VB6.GetItemData(cboPR, cboPR.SelectedIndex)

        ' Each optional lookup follows the same rule: index 0, or no selection, is stored as
        ' DBNull instead of an item data value.
        If cboStatus.SelectedIndex > 0 Then
            rsMain.Fields("Status").Value = VB6.GetItemData(cboStatus, cboStatus.SelectedIndex)
        Else
            rsMain.Fields("Status").Value = DBNull.Value
        End If

        If cboBehGruppe.SelectedIndex > 0 Then
            rsMain.Fields("WGID").Value = VB6.GetItemData(cboBehGruppe, cboBehGruppe.SelectedIndex)
        Else
            rsMain.Fields("WGID").Value = DBNull.Value
        End If

        ' The treater combos are tested on SelectedValue, so any value of 0 or less, or no value
        ' at all, is stored as DBNull.
        If cboBeh.SelectedValue > 0 Then
            rsMain.Fields("BehBID").Value = cboBeh.SelectedValue
        Else
            rsMain.Fields("BehBID").Value = DBNull.Value
        End If


        If cboAnsBeh.SelectedValue > 0 Then
            rsMain.Fields("AnsBID").Value = cboAnsBeh.SelectedValue
        Else
            rsMain.Fields("AnsBID").Value = DBNull.Value
        End If

        If cboHGruppe.SelectedIndex > 0 Then
            rsMain.Fields("HGrp").Value = VB6.GetItemData(cboHGruppe, cboHGruppe.SelectedIndex)
        Else
            rsMain.Fields("HGrp").Value = DBNull.Value
        End If

        If cboUGruppe.SelectedIndex > 0 Then
            rsMain.Fields("UGrp").Value = VB6.GetItemData(cboUGruppe, cboUGruppe.SelectedIndex)
        Else
            rsMain.Fields("UGrp").Value = DBNull.Value
        End If

        If cboUGruppe2.SelectedIndex > 0 Then
            rsMain.Fields("UGrp2").Value = VB6.GetItemData(cboUGruppe2, cboUGruppe2.SelectedIndex)
        Else
            rsMain.Fields("UGrp2").Value = DBNull.Value
        End If

        If cboUGruppe3.SelectedIndex > 0 Then
            rsMain.Fields("UGrp3").Value = VB6.GetItemData(cboUGruppe3, cboUGruppe3.SelectedIndex)
        Else
            rsMain.Fields("UGrp3").Value = DBNull.Value
        End If

        ' The queue date is written only while its group box is visible, matching the read in
        ' HentOgSettLinje. When the box is hidden, the stored value is left unchanged.
        If grpQueueDate.Visible Then
            rsMain.Fields("QueueDate").Value = dtpQueueDate.Value.Date
        End If

        rsMain.Fields("StatusFreeText").Value = txtStatusFreeTextt.Text

        ' RegDato receives the picker's text, which HentOgSettLinje fills from the same field in
        ' Short Date format.
        rsMain.Fields("RegDato").Value = OpusDateTimePicker1.Text
        ' Everything after Update runs only once the row has been written. The folder is saved
        ' first, then combos, selection, grids and print data are rebuilt from the stored data.
        rsMain.Update()

        UpdateGeneralFolder()

        SettComboBokser()

        ClearSelected()

        SettGrid1()

        ' Disse kan ikke ha status her
        If Not pubCID = 368499 And Not pubCID = 686952 Then
            SettGrid2()
        End If

        SettPrintDS()

        ' Clearing adding ends the new-entry mode that Ny started.
        adding = False

        Return True

Feil1:
        ' Any error in the save jumps here, where it is reported and cleared. The function then
        ' returns its default False, so callers see the save as failed.
        VisErr("frm_StatusAjour, Lagre")
        Err.Clear()


    End Function
    ''' <summary>
    ''' Reads MappeID for the active customer's actor from NoPatientActor and uses it directly as
    ''' the index in cboMappe, so the order of the folder list must match the stored IDs. Example:
    ''' MappeID 3 selects the fourth entry. If several rows come back, the last non-null one wins;
    ''' if none come back, the combo is unchanged. oldMappeId keeps the index that was loaded.
    ''' </summary>
    Private Sub SetGeneralFolder()
        Dim ds As New DataSet
        Dim sQuery As String

        sQuery = "SELECT MappeID From NoPatientActor WHERE ActorID = "
        Dim actorId As Int32 = OpusGlobal.Instance.ActiveCustomer.ActorID
        ds = DatabaseFactory.ExecuteDataSet(sQuery & actorId.ToString())


        For Each Rad As DataRow In ds.Tables(0).Rows()
            If Not IsDBNull(Rad("MappeID")) Then
                cboMappe.SelectedIndex = Rad("MappeID")
                oldMappeId = cboMappe.SelectedIndex
            End If
        Next Rad

    End Sub
    ''' <summary>
    ''' Writes the cboMappe index back as MappeID for the active customer's actor, using the same
    ''' index-as-ID rule as SetGeneralFolder. Index 0, or no selection, leaves the stored folder
    ''' untouched.
    ''' </summary>
    Private Sub UpdateGeneralFolder()

        If cboMappe.SelectedIndex > 0 Then
            DatabaseFactory.ExecuteNonQuery("UPDATE NoPatientActor SET MappeID = " & cboMappe.SelectedIndex & " WHERE ActorID = " & OpusGlobal.Instance.ActiveCustomer.ActorID.ToString())
        End If


    End Sub
    ''' <summary>
    ''' Prepares the controls for a new entry. Priority gets index iMaxPri, and the clinic is set to
    ''' the entry whose item data equals pubCID, falling back to the first entry when none matches.
    ''' Errors are ignored, so an out-of-range iMaxPri leaves priority as it was. adding stays True
    ''' until Lagre clears it.
    ''' </summary>
    Private Sub Ny()

        On Error Resume Next
        Dim i As Short


        ' Fyller inn data nye sykehusopphold
        cboPR.SelectedIndex = iMaxPri
        cboKlinikk.SelectedIndex = 0

        For i = 0 To cboKlinikk.Items.Count - 1
            If VB6.GetItemData(cboKlinikk, i) = pubCID Then
                cboKlinikk.SelectedIndex = i
                Exit For
            End If
        Next

        ClearSelected()

        adding = True

    End Sub
    ''' <summary>
    ''' Sets every caption from ProjectResources, and both grids share the same header resources. It
    ''' also loads emptyRowMessage, the text Lagre shows when no status is chosen.
    ''' </summary>
    Private Sub Translate()
        cmdClose.Text = ProjectResources.frm_StatusAjour_cmdClose_Text
        cmdPrint.Text = ProjectResources.frm_StatusAjour_cmdPrint_Text
        Label10.Text = ProjectResources.frm_StatusAjour_Label10_Text
        Label11.Text = ProjectResources.frm_StatusAjour_Label11_Text
        Label12.Text = ProjectResources.frm_StatusAjour_Label12_Text
        Label13.Text = ProjectResources.frm_StatusAjour_Label13_Text
        Label14.Text = ProjectResources.frm_StatusAjour_Label14_Text
        cmdRegret.Text = ProjectResources.frm_StatusAjour_cmdRegret_Text
        txtID.Text = ProjectResources.frm_StatusAjour_txtID_Text
        cmdTimeBok.Text = ProjectResources.frm_StatusAjour_cmdTimeBok_Text
        cmdSearch.Text = ProjectResources.frm_StatusAjour_cmdSearch_Text
        cmdDelete.Text = ProjectResources.frm_StatusAjour_cmdDelete_Text
        cmdEdit.Text = ProjectResources.frm_StatusAjour_cmdEdit_Text
        cmdNew.Text = ProjectResources.frm_StatusAjour_cmdNew_Text
        Frame1.Text = ProjectResources.frm_StatusAjour_Frame1_Text
        Frame5.Text = ProjectResources.frm_StatusAjour_Frame5_Text
        cmdBehGrupper.Text = ProjectResources.frm_StatusAjour_cmdBehGrupper_Text
        Label20.Text = ProjectResources.frm_StatusAjour_Label20_Text
        Label19.Text = ProjectResources.frm_StatusAjour_Label19_Text
        Label16.Text = ProjectResources.frm_StatusAjour_Label16_Text
        Label15.Text = ProjectResources.frm_StatusAjour_Label15_Text
        Frame4.Text = ProjectResources.frm_StatusAjour_Frame4_Text
        cboAnsBeh.Text = ProjectResources.frm_StatusAjour_cboAnsBeh_Text
        Label18.Text = ProjectResources.frm_StatusAjour_Label18_Text
        Frame2.Text = ProjectResources.frm_StatusAjour_Frame2_Text
        cboBeh.Text = ProjectResources.frm_StatusAjour_cboBeh_Text
        Label17.Text = ProjectResources.frm_StatusAjour_Label17_Text
        Label9.Text = ProjectResources.frm_StatusAjour_Label9_Text
        Label7.Text = ProjectResources.frm_StatusAjour_Label7_Text
        Label6.Text = ProjectResources.frm_StatusAjour_Label6_Text
        Label8.Text = ProjectResources.frm_StatusAjour_Label8_Text
        Label5.Text = ProjectResources.frm_StatusAjour_Label5_Text
        Label4.Text = ProjectResources.frm_StatusAjour_Label4_Text
        Label3.Text = ProjectResources.frm_StatusAjour_Label3_Text
        Label2.Text = ProjectResources.frm_StatusAjour_Label2_Text
        Label1.Text = ProjectResources.frm_StatusAjour_Label1_Text
        Me.Text = ProjectResources.frm_StatusAjour_Text_Text
        DataGridViewTextBoxColumn2.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnPr
        Klinikk.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnClinic
        DataGridViewTextBoxColumn3.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnStatus
        DataGridViewTextBoxColumn4.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnRegDate
        DataGridViewTextBoxColumn5.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnTreatGroup
        DataGridViewTextBoxColumn6.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnCareTaker
        DataGridViewTextBoxColumn7.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnResCareTaker
        DataGridViewTextBoxColumn8.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnMainGroup
        DataGridViewTextBoxColumn9.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnSubGroup
        DataGridViewTextBoxColumn10.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnSubGroup2
        DataGridViewTextBoxColumn11.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnSubGroup3
        NAvtale2.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnNBooking
        DataGridViewTextBoxColumn13.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnNRecall
        Pr.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnPr
        Status.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnStatus
        RegDato.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnRegDate
        WGID.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnTreatGroup
        BehBID.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnCareTaker
        AnsBID.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnResCareTaker
        HGrp.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnMainGroup
        UGrp.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnSubGroup
        UGrp2.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnSubGroup2
        UGrp3.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnSubGroup3
        NAvtale.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnNBooking
        NRecall.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnNRecall
        emptyRowMessage = ProjectResources.frm_StatusAjour_EmptyRow
        mnuChange.Text = ProjectResources.frm_StatusAjour_cmdEdit_Text

        ' The queue date captions are fixed text rather than resources. When the group box is
        ' hidden, the queue date columns in both grids are hidden as well.
        If grpQueueDate.Visible Then
            QueueDate.HeaderText = "Ködatum"
            QueueDate2.HeaderText = "Ködatum"
            grpQueueDate.Text = "Ködatum"
        Else
            QueueDate.Visible = False
            QueueDate2.Visible = False
        End If
    End Sub
End Class
End Namespace
