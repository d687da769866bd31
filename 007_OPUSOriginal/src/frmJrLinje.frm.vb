Option Strict Off
Option Explicit On


Partial Public Class frmJrLinje
    Inherits UI.General.frmBase

    ''' <summary>
    ''' Fills the journal line from the price list row that matches the current treatment. Fields
    ''' are cleared first, so nothing remains from an earlier choice. With no current row, or a GUID
    ''' missing from the price list, the fields stay empty.
    ''' </summary>
    Private Sub SettAvListe()
        Dim x As Short
        Dim FoundTmpRowsLinje() As DataRow
        Try

            Call ClearFields() 'Nullstiller feltene
            If Not IsNothing(dgvTreatments.CurrentRow) Then
                TakstVerdiL.Text = ""

                ' The GUID is read from column 0 of the treatment grid. Only the first matching
                ' price list row is used.
                FoundTmpRowsLinje = _priceListData.Tables(0).Select("TreatmentGUID = '" + dgvTreatments.Item(0, dgvTreatments.CurrentRow.Index).Value.ToString + "'")

                _rowSelected = FoundTmpRowsLinje.Length > 0

                If _rowSelected Then
                    _selectedRow = FoundTmpRowsLinje(0)

                    Dim Amount As String
                    Dim SelectedMaterial As Guid
                    Dim SelectedBonding As Guid
                    Dim SelectedEtch As Guid
                    Dim SelectedLiner As Guid
                    Dim SelectedCement As Guid
                    Dim SelectedSystem As Guid
                    Dim SelectedIrrigation As Guid
                    Dim SelectedTopFilling As Guid
                    Dim SelectedTreatmentColour_ID As Integer
                    Dim SelectedMeasurement As Integer

                    ' The material grid is only filled while it is shown. DBNull columns leave the
                    ' Guid variables at Guid.Empty, and the numbers at 0.
                    If grdTTekst.Visible Then
                        SelectedTreatmentColour_ID = 0
                        Amount = ""
                        SelectedMeasurement = 0

                        If Not IsDBNull(_selectedRow("Material_GUID")) Then SelectedMaterial = _selectedRow("Material_GUID")
                        If Not IsDBNull(_selectedRow("Bonding_GUID")) Then SelectedBonding = _selectedRow("Bonding_GUID")
                        If Not IsDBNull(_selectedRow("Etch_GUID")) Then SelectedEtch = _selectedRow("Etch_GUID")
                        If Not IsDBNull(_selectedRow("Liner_GUID")) Then SelectedLiner = _selectedRow("Liner_GUID")
                        If Not IsDBNull(_selectedRow("Cement_GUID")) Then SelectedCement = _selectedRow("Cement_GUID")
                        If Not IsDBNull(_selectedRow("System_GUID")) Then SelectedSystem = _selectedRow("System_GUID")
                        If Not IsDBNull(_selectedRow("Irrigation_GUID")) Then SelectedIrrigation = _selectedRow("Irrigation_GUID")
                        If Not IsDBNull(_selectedRow("TopFilling_GUID")) Then SelectedTopFilling = _selectedRow("TopFilling_GUID")

                        If Not IsDBNull(_selectedRow("TreatmentColour_ID")) Then SelectedTreatmentColour_ID = _selectedRow("TreatmentColour_ID")
                        If Not IsDBNull(_selectedRow("Amount")) Then Amount = _selectedRow("Amount")
                        If Not IsDBNull(_selectedRow("Measurement_ID")) Then SelectedMeasurement = _selectedRow("Measurement_ID")

                        ' Delete(False) removes each row without a confirmation prompt. The grid
                        ' is emptied completely, so that the row added next is always Rows(0).
                        While grdTTekst.Rows.Count > 0
                            grdTTekst.Rows(0).Delete(False)
                        End While

                        grdTTekst.Rows.Band.AddNew()
                        ' Guid.Empty, 0 and "" mean the price list gives no value, and the cell
                        ' keeps its default.
                        If SelectedMaterial <> System.Guid.Empty Then grdTTekst.Rows(0).Cells("Material").Value = SelectedMaterial
                        If SelectedBonding <> System.Guid.Empty Then grdTTekst.Rows(0).Cells("Bonding").Value = SelectedBonding
                        If SelectedEtch <> System.Guid.Empty Then grdTTekst.Rows(0).Cells("Etch").Value = SelectedEtch
                        If SelectedLiner <> System.Guid.Empty Then grdTTekst.Rows(0).Cells("Liner").Value = SelectedLiner
                        If SelectedCement <> System.Guid.Empty Then grdTTekst.Rows(0).Cells("Cement").Value = SelectedCement
                        If SelectedSystem <> System.Guid.Empty Then grdTTekst.Rows(0).Cells("System").Value = SelectedSystem
                        If SelectedIrrigation <> System.Guid.Empty Then grdTTekst.Rows(0).Cells("Irrigation").Value = SelectedIrrigation
                        If SelectedTopFilling <> System.Guid.Empty Then grdTTekst.Rows(0).Cells("TopFilling").Value = SelectedTopFilling

                        If SelectedTreatmentColour_ID <> 0 Then grdTTekst.Rows(0).Cells("Color").Value = SelectedTreatmentColour_ID
                        If Amount <> "" Then grdTTekst.Rows(0).Cells("Amount").Value = Amount
                        If SelectedMeasurement <> 0 Then grdTTekst.Rows(0).Cells("Measurement").Value = SelectedMeasurement

                    End If

                    ' EventValue is a bit mask of the option checkboxes. An empty value counts as
                    ' 0, so every flag tested below is off. For example, 34 = 32 + 2: for GrpCode
                    ' 24000 this checks chk(1) and chk(2) and leaves chk(0) unchecked.
                    If _selectedRow("EventValue").ToString = "" Then
                        x = 0
                    Else
                        x = _selectedRow("EventValue")
                    End If

                    If GrpMain = "U" Then
                        'Utdanningskode
                        If objNet.Utg1 = 4 Then
                            If GrpCode = 25200 Then
                                If x And 2 Then
                                    chk(1).CheckState = System.Windows.Forms.CheckState.Checked
                                Else
                                    chk(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                                End If
                            End If
                        End If

                        If GrpCode = 24000 Then
                            If x And 1 Then
                                chk(0).CheckState = System.Windows.Forms.CheckState.Checked
                            Else
                                chk(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                            End If
                            If x And 2 Then
                                chk(1).CheckState = System.Windows.Forms.CheckState.Checked
                            Else
                                chk(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                            End If
                            If x And 32 Then
                                chk(2).CheckState = System.Windows.Forms.CheckState.Checked
                            Else
                                chk(2).CheckState = System.Windows.Forms.CheckState.Unchecked
                            End If
                            If objNet.Utg1 = 5 Or objNet.Utg1 = 6 Or objNet.Utg1 = 2 Or objNet.Utg1 = 1 Then
                                If x And 256 Then
                                    chk(3).CheckState = System.Windows.Forms.CheckState.Checked
                                Else
                                    chk(3).CheckState = System.Windows.Forms.CheckState.Unchecked
                                End If
                            End If
                        ElseIf GrpCode = 25500 Or GrpCode = 29330 Then
                            If x And 4 Then
                                chk(2).CheckState = System.Windows.Forms.CheckState.Checked
                            Else
                                chk(2).CheckState = System.Windows.Forms.CheckState.Unchecked
                            End If
                            If x And 8 Then
                                chk(1).CheckState = System.Windows.Forms.CheckState.Checked
                            Else
                                chk(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                            End If
                            ' chk(0) is cleared first, so that either bit 16 or bit 32 is enough
                            ' to check it, and neither leaves it unchecked.
                            chk(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                            If x And 16 Then
                                chk(0).CheckState = System.Windows.Forms.CheckState.Checked
                            End If
                            If x And 32 Then
                                chk(0).CheckState = System.Windows.Forms.CheckState.Checked
                            End If
                        ElseIf GrpCode = 25000 Or GrpCode = 27000 Then
                            If x And 2 Then
                                chk(1).CheckState = System.Windows.Forms.CheckState.Checked
                            Else
                                chk(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                            End If
                            If GrpCode = 25000 Then
                                ' Without TnValgt, chk(2) is disabled and left unchecked even when
                                ' the row has bit 128. The message tells the user the option could
                                ' not be applied.
                                If Not TnValgt Then
                                    chk(2).Enabled = False
                                    chk(2).CheckState = System.Windows.Forms.CheckState.Unchecked
                                    If x And 128 Then
                                        MessageBox.Show(LoadResString(9478), "", MessageBoxButtons.OK)
                                    End If
                                Else
                                    chk(2).Enabled = True
                                    If x And 128 Then
                                        chk(2).CheckState = System.Windows.Forms.CheckState.Checked
                                    Else
                                        chk(2).CheckState = System.Windows.Forms.CheckState.Unchecked
                                    End If
                                End If
                                If x And 2048 Then
                                    chk(3).CheckState = System.Windows.Forms.CheckState.Checked
                                Else
                                    chk(3).CheckState = System.Windows.Forms.CheckState.Unchecked
                                End If
                            End If
                        ElseIf GrpCode = 24300 AndAlso (x And 512) <> 0 Then
                            _chk_0.Text = LoadResString("strCreateSubscription")
                            _chk_0.Visible = True
                        End If

                        ' Every U group shows chkJournalFinished. Bit 1024 decides its starting
                        ' state.
                        chkJournalFinished.Visible = True
                        If x And 1024 Then
                            chkJournalFinished.CheckState = System.Windows.Forms.CheckState.Checked
                        Else
                            chkJournalFinished.CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If

                    ElseIf GrpMain = "P" Then
                        If GrpCode = 25000 Or GrpCode = 27000 Then
                            If GrpCode = 25000 Then
                                If Not TnValgt Then
                                    chk(2).Enabled = False
                                    chk(2).CheckState = System.Windows.Forms.CheckState.Unchecked
                                    If x And 128 Then
                                        MessageBox.Show(LoadResString(9478), "", MessageBoxButtons.OK)
                                    End If
                                Else
                                    chk(2).Enabled = True
                                    If x And 128 Then
                                        chk(2).CheckState = System.Windows.Forms.CheckState.Checked
                                    Else
                                        chk(2).CheckState = System.Windows.Forms.CheckState.Unchecked
                                    End If
                                End If
                            End If
                        End If
                        If objNet.Utg1 = 5 Or objNet.Utg1 = 6 Or objNet.Utg1 = 2 Or objNet.Utg1 = 1 Then
                            If x And 256 Then
                                chk(3).CheckState = System.Windows.Forms.CheckState.Checked
                            Else
                                chk(3).CheckState = System.Windows.Forms.CheckState.Unchecked
                            End If
                        End If

                    ElseIf GrpMain = "D" Then
                        If x And 64 Then
                            chk(0).CheckState = System.Windows.Forms.CheckState.Checked
                        Else
                            chk(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If
                        If GrpCode = 11000 Then
                            If x And 128 Then
                                chk(1).CheckState = System.Windows.Forms.CheckState.Checked
                            Else
                                chk(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                            End If
                        End If
                        ' Codes 11001 to 11006 use the same bit 128 rule as 11000.
                        If GrpCode >= 11001 And GrpCode <= 11006 Then
                            If x And 128 Then
                                chk(1).CheckState = System.Windows.Forms.CheckState.Checked
                            Else
                                chk(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                            End If
                        End If
                    End If

                    txtInternalCode.Text = DataKonv.IkkeNull(_selectedRow("InternalCode"))
                    txtTerapi.Text = ""
                    tTekst.Text = _selectedRow("Text")
                    ' Diagnoses put the printout text in txtTerapi. An empty text becomes a single
                    ' space.
                    If GrpMain = "D" Then
                        If DataKonv.IkkeNull(_selectedRow("PrintoutText")) = "" Then
                            txtTerapi.Text = " "
                        Else
                            txtTerapi.Text = DataKonv.IkkeNull(_selectedRow("PrintoutText"))
                        End If
                    Else
                        If DataKonv.IkkeNull(_selectedRow("PrintoutText")) = "" Then
                            txtUtskTekst.Text = " "
                        Else
                            txtUtskTekst.Text = DataKonv.IkkeNull(_selectedRow("PrintoutText"))
                        End If
                    End If
                    txtUtskTekst.Text = DataKonv.IkkeNull(_selectedRow("PrintoutText"))
                    If GrpMain = "P" Or GrpMain = "U" Then
                        SettPriser()
                        ' The insurance reference is only looked up for a non-empty insurance
                        ' code.
                        If txtIncuranceCode.Text <> "" Then HentNoTrRef(txtIncuranceCode.Text)
                    ElseIf GrpMain = "D" Then
                        'Diagnoser
                        If Not IsDBNull(_selectedRow("ICD10CODE")) Then
                            ' For diagnoses, the value label shows the ICD-10 code instead of a
                            ' price code.
                            TakstVerdiL.Text = _selectedRow("ICD10CODE")
                        Else
                            TakstVerdiL.Text = ""
                        End If
                    End If

                    Select Case OpusLang
                        Case enuOpusLanguage.Norsk, enuOpusLanguage.Sv3

                            ShowJaw()

                        Case enuOpusLanguage.Dansk

                            ' Danish rules: for these insurance types under DKSS options 1, 3 or
                            ' 4, the price is fixed. It is only editable for a free rate number.
                            ' Every other combination is a manual, editable price.
                            Select Case _selectedRow("InsuranceType")
                                Case OpusDKSG.SG1SG2, OpusDKSG.Sg2, OpusDKSG.BUT, OpusDKSG.Omsorg
                                    Select Case True
                                        Case optDKSS(1).Checked, optDKSS(3).Checked, optDKSS(4).Checked
                                            optPriceType2.Text = LoadResString(3237) 'og 10% egenbetaling
                                            ' Val gives 0 for a label that is not numeric.
                                            If DKIsFreeRateNo(Val(TakstVerdiL.Text)) Then
                                                DKMakeVisible(True)
                                                tBel.ReadOnly = False
                                                txtPat.ReadOnly = False
                                            Else
                                                DKMakeVisible(False)
                                                tBel.ReadOnly = True
                                                txtPat.ReadOnly = True
                                            End If
                                        Case Else
                                            DKMakeVisible(True)
                                            optPriceType2.Text = LoadResString(3175) 'Manuell pris
                                            tBel.ReadOnly = False
                                            txtPat.ReadOnly = False
                                    End Select
                                Case Else
                                    DKMakeVisible(True)
                                    optPriceType2.Text = LoadResString(3175) 'Manuell pris
                                    tBel.ReadOnly = False
                                    txtPat.ReadOnly = False
                            End Select

                        Case enuOpusLanguage.Finsk

                            ' For Finland, an X-ray or lab code is handled as an examination
                            ' without excess, and only then are the SF number and examination
                            ' purpose groups shown.
                            Dim isXray = IsXrayLabb((TakstVerdiL.Text))
                            jrHandleInsurance = If(isXray, modFinsk.HandleMeasure.ExaminationNoExcess, modFinsk.HandleMeasure.Normal)
                            hasSv3Connection = False
                            fraPrescrDate.Enabled = True
                            grpSfNumber.Enabled = True
                            grpSfNumber.Visible = isXray
                            grpExaminationPurpose.Enabled = True
                            grpExaminationPurpose.Visible = isXray
                            ' The connection text is cleared whenever the group is shown, so a
                            ' connection from an earlier line is not carried over.
                            If ShowSv3ConnectGroupBox() Then
                                txtSv3Connection.Text = ""
                                grpSv3Finland.Visible = True
                            Else
                                grpSv3Finland.Visible = False
                            End If

                            ShowExaminationIntervalFrame()

                            ' A numeric price is used as it is. Text that is not numeric is reset
                            ' to 0 and selected for correction. An empty price counts as 0.
                            If IsNumeric(tBel.Text) Then
                                SettFiPriser(CDbl(tBel.Text))
                            ElseIf tBel.Text <> "" Then
                                tBel.Text = 0
                                SettFiPriser(CDbl(tBel.Text))
                                tBel.Focus()
                                Call selText(tBel)
                            Else
                                SettFiPriser(0)
                            End If
                    End Select

                    ShowDebit()
                    ShowSpecialist()

                Else
                    'Behandling finnes ikke i prisliste. Feltene er tomme og det er ikke mulig å registrere behandlingen.
                End If

            End If
        Catch eror As System.Exception
            VisErr(Me, eror, "frmJrLinje.SettAvListe")
        End Try
    End Sub

    ''' <summary>
    ''' Only the Finnish version has optional groups to reset. For the other languages, just the
    ''' debit and specialist fields are refreshed.
    ''' </summary>
    Private Sub HideOptionalElements()
        Select Case OpusLang
            Case enuOpusLanguage.Norsk, enuOpusLanguage.Dansk, enuOpusLanguage.Sv3

            Case enuOpusLanguage.Finsk
                jrHandleInsurance = modFinsk.HandleMeasure.Normal
                hasSv3Connection = False
                grpSfNumber.Visible = False
                grpExaminationPurpose.Visible = False
                txtSv3Connection.Text = ""
                grpSv3Finland.Visible = False
                frameExaminationInterval.Visible = False
                SettFiPriser(0)
        End Select

        ShowDebit()
        ShowSpecialist()
    End Sub

    ''' <summary>
    ''' The Sv3 connection group is only offered in two cases. With Kela option 2, the internal code
    ''' must be in the connectable list from the service. With Kela option 3, the group must be
    ''' 26200 or 27500 and the code must start with 7P or 8P. Any other option returns False.
    ''' </summary>
    Private Function ShowSv3ConnectGroupBox() As Boolean
        If _optFiKela_2.Checked Then
            Return GetSv3ConnectableUsItems().Contains(txtInternalCode.Text)
        ElseIf _optFiKela_3.Checked Then
            ' Takes at most two characters, so an internal code shorter than two characters gives
            ' a shorter prefix instead of throwing. An empty code gives "" and never matches.
            Dim titleTooth = txtInternalCode.Text.Substring(0, Math.Min(2, txtInternalCode.Text.Length))
            Return (GrpCode = 26200 OrElse GrpCode = 27500) AndAlso (titleTooth = "7P" OrElse titleTooth = "8P")
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Caches the web service result. The field must already hold a list before the first call,
    ''' because Count is read on it. An empty result is not cached, so the service is asked again on
    ''' the next call.
    ''' </summary>
    Private Function GetSv3ConnectableUsItems() As Generic.List(Of String)
        If sv3ConnectableUsItems.Count = 0 Then
            sv3ConnectableUsItems = OPUS.Global.OpusGlobal.Instance.DentalWebService.GetSv3ConnectableUsItems()
        End If

        Return sv3ConnectableUsItems
    End Function

    ''' <summary>
    ''' While deleting is not allowed, text from before the box was entered cannot be removed.
    ''' Backspace and Delete are swallowed when the caret is inside that prefix. The caret is then
    ''' moved to the end, so any key typed there is appended. _tempText must have been set by
    ''' tTekst_Enter first.
    ''' </summary>
    Private Sub tTekst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tTekst.KeyDown
        If Not AllowDeleteTextInTextBox AndAlso tTekst.SelectionStart <= _tempText.Length Then
            If e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete Then
                e.Handled = True
            End If
            tTekst.SelectionStart = tTekst.Text.Length
        End If
    End Sub


    ''' <summary>
    ''' The caret is placed at the end, and the current text is kept as the prefix that
    ''' tTekst_KeyDown protects.
    ''' </summary>
    Private Sub tTekst_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tTekst.Enter
        Try

            tTekst.SelectionStart = Len(tTekst.Text)
            tTekst.SelectionLength = 0
            _tempText = tTekst.Text

        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.tTekst_Enter")
        End Try
    End Sub

    ''' <summary>
    ''' This applies to the Danish version only. The price and the patient share are kept consistent
    ''' with the SFU amount. bCalculating is set while the fields are written, so any handler that
    ''' checks it skips recalculating.
    ''' </summary>
    Private Sub txtDKSFU_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDKSFU.TextChanged
        Select Case OpusLang
            Case enuOpusLanguage.Dansk
                If Not bCalculating Then
                    Dim dPrice As Double

                    bCalculating = True

                    If IsNumeric(tBel.Text) Then
                        ' The field is cleared first, so a zero or negative result leaves it empty
                        ' rather than keeping the old value. For example, price 500 and SFU 200
                        ' give 300. Price 150 and SFU 200 leave it empty.
                        txtPat.Text = ""
                        dPrice = CDbl(tBel.Text)
                        If IsNumeric(txtDKSFU.Text) Then
                            dPrice = dPrice - CDbl(txtDKSFU.Text)
                        End If
                        If dPrice > 0 Then
                            txtPat.Text = dPrice
                        End If
                    ElseIf IsNumeric(txtPat.Text) Then
                        tBel.Text = ""
                        dPrice = CDbl(txtPat.Text)
                        If IsNumeric(txtDKSFU.Text) Then
                            dPrice = dPrice + CDbl(txtDKSFU.Text)
                        End If
                        If dPrice > 0 Then
                            tBel.Text = dPrice
                        End If
                    Else
                        tBel.Text = ""
                        txtPat.Text = ""
                    End If

                    bCalculating = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The debit is only recalculated while the minutes field is shown.
    ''' </summary>
    Private Sub txtMin_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMin.TextChanged
        Try

            If txtMin.Visible = True Then
                SettDeb()
            End If

        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.txtMin_TextChanged")
        End Try
    End Sub
End Class
