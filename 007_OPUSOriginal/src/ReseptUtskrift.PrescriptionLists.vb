' Manages the prescription lists on the prescription printing form. It loads the receipts linked
' to a chosen list from lnkPrescriptionList joined with Utskrifter, appends a receipt to the
' current list after its highest priority, and removes checked entries from the selected-receipts
' list box. It also moves Finnish reason and about codes between a recordset, two groups of
' mutually exclusive check boxes and the shared _prescr1 object. The _updatingData flag separates
' changes made by code from user edits, and only user edits set _dirty and call SetModified.
' GetSpecialistArea turns a specialist bit mask into localized text, and the edit command reopens
' a receipt in a dialog and refreshes its list entry afterwards.
Imports Opus.DataAdapter
Imports OPUS.UI
Imports OPUS.UI.General
Imports OPUS.Main

Partial Friend Class Reseptutskrift
    Inherits OPUS.UI.General.frmBase

    Private Partial Class PrescrItem
        ''' <summary>
        ''' Plain holder for one prescription's values, kept mostly as strings. Reset puts every
        ''' field back to its empty value so an instance can be reused.
        ''' </summary>
        Public ID As Integer
        Public Name_Renamed As String
        Public SavedName As String
        Public Type As String
        Public Strength As String
        Public Amount As String
        Public Description As String
        Public Times As String
        Public Interval As String
        Public PatWeight As String
        Public TypeOfUse As Short
        Public SF As Short
        Public SFText As String
        Public Employeer As String
        Public Special As Boolean 'NR Spesial resept 04072006
        Public SpecStrengthNumbers As String 'NR Spesial resept 04072006
        Public SpecStrengthText As String 'NR Spesial resept 04072006
        Public SpecQuantityNumbers As String 'NR Spesial resept 04072006
        Public SpecQuantityText As String 'NR Spesial resept 04072006

        ''' <summary>
        ''' Holds a single reason code (1, 2, 4 or 8) rather than a combination, matching the
        ''' one-box-at-a-time rule used by the Finnish check boxes on this form.
        ''' </summary>
        Public FiReasonType As Integer
        ''' <summary>
        ''' Holds a single about code from 1 to 32, with 0 meaning none chosen.
        ''' </summary>
        Public FiAboutType As Integer
        Public FiAboutProhibitionOfRenewal As String
        Public FiReasonOtherCause As String


        Public Sub New()

        End Sub

        ''' <summary>
        ''' Sets strings to empty, numbers to 0 and Special to False, so no value from an earlier
        ''' prescription stays behind.
        ''' </summary>
        Public Sub Reset()
            ID = 0
            Amount = ""
            Description = ""
            Employeer = ""
            Interval = ""
            Name_Renamed = ""
            SavedName = ""
            PatWeight = ""
            SF = 0
            SFText = ""
            Strength = ""
            Times = ""
            Type = ""
            TypeOfUse = 0
            Special = False 'NR Spesial resept 04072006
            SpecStrengthNumbers = "" 'NR Spesial resept 04072006
            SpecStrengthText = "" 'NR Spesial resept 04072006
            SpecQuantityNumbers = "" 'NR Spesial resept 04072006
            SpecQuantityText = "" 'NR Spesial resept 04072006

            FiReasonType = 0
            FiAboutType = 0
            FiReasonOtherCause = ""
            FiAboutProhibitionOfRenewal = ""
        End Sub

    End Class

    Private Sub cmdNorwayRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNorwayRemove.Click
        ' Fjerner item(er) fra selected listbox
        Dim blnRemoved As Boolean
        ' Removes one checked item per pass and then starts again, because removing from Items
        ' while enumerating CheckedItems would invalidate that enumeration; the loop stops on the
        ' first pass that finds nothing checked.
        Do
            blnRemoved = False
            For Each lbi As Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem In lstReceiptSelected.CheckedItems
                lstReceiptSelected.Items.RemoveAt(lstReceiptSelected.Items.IndexOf(lbi))
                blnRemoved = True
                Exit For
            Next
        Loop While blnRemoved
        ' Count is used as a Boolean, so any nonzero count selects the first row; an empty list
        ' gets no selection (-1).
        If lstReceiptSelected.Items.Count Then
            lstReceiptSelected.SelectedIndex = 0
        Else
            lstReceiptSelected.SelectedIndex = -1
        End If
    End Sub


    ''' <summary>
    ''' Updates the display text of every selected-list entry whose ItemData equals receiptID,
    ''' taking LagreSom from the NOResept entry with the same ID, and redraws the list box only if
    ''' something matched.
    ''' </summary>
    Private Sub NORefreshLstRecSel(ByVal receiptID As Integer)
        Dim blnPrescriptionFound As Boolean = False
        Dim lbi As Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem

        For Each lbi In lstReceiptSelected.Items
            If lbi.ItemData = receiptID Then
                ' NOResept may be Nothing before any prescriptions are loaded, so the array is
                ' scanned only when it exists.
                If Not IsNothing(NOResept) Then
                    Dim i As Integer
                    For i = 0 To UBound(NOResept)
                        If NOResept(i).ID = receiptID Then
                            lbi.ItemString = NOResept(i).LagreSom
                            blnPrescriptionFound = True
                        End If
                    Next i
                End If
            End If
        Next

        If blnPrescriptionFound = True Then
            lstReceiptSelected.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Walks the specialist bit mask from bit 32768 down to bit 1 and returns the localized name of
    ''' the highest set bit that has a text (bits 1 to 64). Set bits with no text are cleared and
    ''' skipped. For example, 130 (128 + 2): at 128, 130 \ 128 = 1 and there is no text, so the mask
    ''' becomes 2; at 2, 2 \ 2 = 1, so the Orthodontics text is returned. Zero, negative masks, or
    ''' masks with no known bit return an empty string.
    ''' </summary>
    Private Function GetSpecialistArea(ByVal lngSpecialist As Integer, ByVal showInSwedish As Boolean) As String
        ''''NBNB!!!!
        'Først spesifiser showInSwedish = True eller False ved alle kall til denne funksjonen
        Dim lngArea As Integer
        Dim intIndex As Short
        Dim sTekst As String
        Dim lngSpec As Integer
        lngArea = 32768
        lngSpec = lngSpecialist
        Dim language As String
        ' Resources are read as Swedish ("sv") when showInSwedish is True and as Finnish ("fi")
        ' otherwise.
        If showInSwedish = True Then
            language = "sv"
        Else
            language = "fi"
        End If
        If lngSpec > 0 Then
            For intIndex = 16 To 1 Step -1
                ' Integer division gives exactly 1 only when the current bit is set and every
                ' higher bit has already been removed. That is why unmatched bits are subtracted
                ' below.
                If lngSpec \ lngArea = 1 Then

                    sTekst = ""
                    Select Case lngArea
                        Case 1
                            sTekst = UpgradeSupport.LoadResString("eFiSpeciality.OralSurgery", language)
                        Case 2
                            sTekst = UpgradeSupport.LoadResString("eFiSpeciality.Orthodontics", language)
                        Case 4
                            sTekst = UpgradeSupport.LoadResString("eFiSpeciality.ClinicalDental", language)
                        Case 8
                            sTekst = UpgradeSupport.LoadResString("eFiSpeciality.ProstheticsStomatognathicPhysiology", language)
                        Case 16
                            sTekst = UpgradeSupport.LoadResString("eFiSpeciality.CariologyEndodontology", language)
                        Case 32
                            sTekst = UpgradeSupport.LoadResString("eFiSpeciality.Pediatric", language)
                        Case 64
                            sTekst = UpgradeSupport.LoadResString("eFiSpeciality.Parodontologia", language)
                    End Select
                    ' For loop med flere er mulig
                    If sTekst <> "" Then
                        Return sTekst
                    Else
                        lngSpec = lngSpec - lngArea
                    End If
                End If
                ' Halves the bit being tested. After the 16th pass it reaches 1, which covers the
                ' whole 16-bit range.
                lngArea = lngArea / 2
            Next intIndex
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Refills the receipt controls with the receipts linked to the newly chosen prescription list,
    ''' in Priority order.
    ''' </summary>
    Private Sub cboPrescriptionList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboPrescriptionLists.SelectedIndexChanged
        Dim intPrescriptionListID As Integer
        Dim strSQL As String
        Dim rs As ADODB.Recordset
        Dim strReceiptName As String = ""
        Dim intReceiptID As Integer
        Dim strNewTekst As String

        ' Both target controls are cleared, because the language check below decides which one
        ' gets the rows.
        lstReceipt.Items.Clear()
        cboReceipt.Items.Clear()

        intPrescriptionListID = CType(cboPrescriptionLists.SelectedItem, Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem).ItemData

        'This code below is only used in Germany for individual Prescription fields.
        'This is because there are two options for a selected PrescriptionList
        Select Case _opusDbCountry
            ' For Germany and Wuestenrot, cboReceipt starts with a bracketed resource text whose
            ' ItemData is 0. This gives that combo an extra first choice before the list's
            ' receipts.
            Case OPUS.Main.OpusCountry.Germany, OPUS.Main.OpusCountry.Wuestenrot
                strNewTekst = "(" + LoadResString(5913) + ")"
                cboReceipt.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(strNewTekst, 0))
        End Select

        ' Only Utskrifter rows with TekstKode 'Resept' are returned. The joined SavedName is used
        ' as display text and Utskrifter_ID as ItemData.
        strSQL = "Select L.*, U.SavedName from lnkPrescriptionList L " & _
            " inner join Utskrifter U on L.Utskrifter_ID = U.ID " & _
            " where PrescriptionList_ID = " & intPrescriptionListID & " and TekstKode = 'Resept' " & _
            " Order by L.Priority "

        rs = New ADODB.Recordset
        rs.Open(strSQL, adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Do While rs.EOF = False

            strReceiptName = DataKonv.IkkeNull(rs.Fields("SavedName").Value)
            intReceiptID = rs.Fields("Utskrifter_ID").Value
            ' OpusLang 0 fills the list box; any other language value fills the combo box instead.
            If UpgradeSupport.OpusLang = 0 Then
                lstReceipt.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(strReceiptName, intReceiptID))
            Else
                cboReceipt.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(strReceiptName, intReceiptID))
            End If

            rs.MoveNext()
        Loop

        rs.Close()

    End Sub

    ''' <summary>
    ''' Links receiptID to the list chosen in cboPrescriptionLists, placing it after the list's
    ''' highest priority. Nothing happens for a receiptID of 0 or less.
    ''' </summary>
    Private Sub AddNewPrescriptionToCurrentList(ByVal receiptID As Integer)
        Dim strSQL As String
        Dim rs As ADODB.Recordset
        Dim intListID As Integer
        Dim decMaxPriority As Decimal
        Dim blnNoCurrentList As Boolean

        ' Legger til ny sjekket resept til aktiv eller default liste (receipt listebox viser aktiv liste).

        If receiptID > 0 Then

            ' A missing selection and an ItemData of 0 or less are both treated as having no list.
            ' The user is told, and nothing is written.
            blnNoCurrentList = (cboPrescriptionLists.SelectedItem Is Nothing)
            If Not blnNoCurrentList Then
                intListID = CType(cboPrescriptionLists.SelectedItem, Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem).ItemData
                blnNoCurrentList = (intListID <= 0)
            End If

            If blnNoCurrentList Then
                'Can only happen if there is a problem in the settings with BrevLister or lnkBrevlisteSpesialist.
                'Alert the user.
                UserMessage.ShowInformation(Me, ProjectResources.frmReseptNoListWhenSave)
                Return
            End If

            strSQL = "Select * from lnkPrescriptionList where [PrescriptionList_ID] = " & intListID & _
                " and [Utskrifter_ID] = " & receiptID

            rs = New ADODB.Recordset

            rs.Open(strSQL, adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            ' The link is added only when it does not exist yet, so saving the same receipt twice
            ' does not create a duplicate row or move it in the order.
            If rs.EOF = True Then
                ' Denne resepten finnes ikke fra før, legg til ny post
                decMaxPriority = GetMaxPriorityForList(intListID)

                rs.AddNew()
                rs.Fields("PrescriptionList_ID").Value = intListID
                rs.Fields("Utskrifter_ID").Value = receiptID
                ' New entries go to the end of the list. For example, existing priorities 1, 2 and
                ' 5 give 6, and an empty list (max 0) gives 1.
                rs.Fields("Priority").Value = decMaxPriority + 1
                rs.Update()

            End If

            rs.Close()

        End If
    End Sub

    ''' <summary>
    ''' Returns the highest Priority stored for listID, or 0 when the list has no rows, because MAX
    ''' then yields a single NULL.
    ''' </summary>
    Private Function GetMaxPriorityForList(ByVal listID As Integer) As Decimal
        Dim strSQL As String
        Dim rs As ADODB.Recordset
        Dim decPriority As Decimal

        strSQL = "Select MAX(Priority) from lnkPrescriptionList where [PrescriptionList_ID] = " & listID

        rs = New ADODB.Recordset
        rs.Open(strSQL, adoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)

        If rs.EOF = False Then
            If IsDBNull(rs.Fields(0).Value) = False Then
                decPriority = CType(rs.Fields(0).Value, Decimal)
            End If
        End If

        rs.Close()

        Return decPriority
    End Function

#Region "Update controls on different pages"

    ' ------------FINLAND
    Private Sub SetValuesFi(ByVal rs As ADODB.Recordset)
        Dim intReason As Integer
        Dim intAbout As Integer

        ' Raising _updatingData makes the check box and text box handlers ignore the changes made
        ' below, so loading a record neither marks the form modified nor overwrites the codes
        ' being stored.
        _updatingData = True

        intReason = DataKonv.IkkeNullInteger(rs.Fields("FiReasonType").Value)
        _prescr1.FiReasonType = intReason
        ' Only the codes 1, 2, 4 and 8 check a box. Any other value, 3 and 0 included, checks
        ' nothing but is still kept in _prescr1.FiReasonType.
        Select Case intReason
            Case 1
                chkFiReasonTechnicalDisturbance.Checked = True
            Case 2
                chkFiReasonUrgentTreatment.Checked = True
            Case 4
                chkFiReasonSpecialPermit.Checked = True
            Case 8
                chkFiReasonOtherCause.Checked = True
            Case 3
            Case Else
                ' default
        End Select

        _prescr1.FiReasonOtherCause = DataKonv.IkkeNull(rs.Fields("FiReasonOtherCause").Value)
        txtFiReasonOtherCause.Text = _prescr1.FiReasonOtherCause

        intAbout = DataKonv.IkkeNullInteger(rs.Fields("FiAboutType").Value)
        _prescr1.FiAboutType = intAbout
        ' Codes 1 to 32, doubling each time, each check one box. Other values check none but are
        ' still kept in _prescr1.FiAboutType.
        Select Case intAbout
            Case 1
                chkFiAboutStartUsing.Checked = True
            Case 2
                chkFiAboutBanOnReplacement.Checked = True
            Case 4
                chkFiAboutNoteSIC.Checked = True
            Case 8
                chkFiAboutContinuousMedication.Checked = True
            Case 16
                chkFiAboutDoseDispensing.Checked = True
            Case 32
                chkFiAboutProhibitionOfRenewal.Checked = True
            Case Else
                ' default
        End Select

        _prescr1.FiAboutProhibitionOfRenewal = DataKonv.IkkeNull(rs.Fields("FiAboutProhibitionOfRenewal").Value)
        txtFiAboutProhibitionOfRenewal.Text = _prescr1.FiAboutProhibitionOfRenewal

        _updatingData = False
    End Sub


    Private Sub chkFiReasonTechnicalDisturbance_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFiReasonTechnicalDisturbance.CheckedChanged
        SetFiReasonFor(sender)
    End Sub

    Private Sub chkFiReasonUrgentTreatment_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFiReasonUrgentTreatment.CheckedChanged
        SetFiReasonFor(sender)
    End Sub

    Private Sub chkFiReasonSpecialPermit_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFiReasonSpecialPermit.CheckedChanged
        SetFiReasonFor(sender)
    End Sub

    Private Sub chkFiReasonOtherCause_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFiReasonOtherCause.CheckedChanged
        SetFiReasonFor(sender)
    End Sub

    ''' <summary>
    ''' Only user typing counts: while _updatingData is set, the text is neither copied into
    ''' _prescr1 nor treated as a change.
    ''' </summary>
    Private Sub txtFiReasonOtherCause_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtFiReasonOtherCause.TextChanged
        If Not _updatingData Then
            _dirty = True
            SetModified(True)
            _prescr1.FiReasonOtherCause = txtFiReasonOtherCause.Text
        End If
    End Sub

    ''' <summary>
    ''' Makes the four reason check boxes act as a single choice. Every box other than the sender is
    ''' unchecked, and the sender's code is stored if it is checked; unchecking the sender stores 0.
    ''' </summary>
    Private Sub SetFiReasonFor(ByVal sender As Object)
        Dim chk As OPUS.UI.General.OpusCheckBox
        Dim intFiReasonForNewRecipe As Integer

        If Not _updatingData Then
            _dirty = True
            SetModified(True)
            ' The flag is raised before unchecking the other boxes. Each of those Checked changes
            ' fires its own handler, which returns at once instead of re-entering this method and
            ' overwriting the code.
            _updatingData = True
            chk = CType(sender, OPUS.UI.General.OpusCheckBox)
            intFiReasonForNewRecipe = 0
            ' Example: with Technical Disturbance checked, a user checks Urgent Treatment.
            ' Technical Disturbance is cleared here, the Urgent Treatment branch sets 2, and
            ' FiReasonType becomes 2.
            If chk.Name <> "chkFiReasonTechnicalDisturbance" Then
                chkFiReasonTechnicalDisturbance.Checked = False
            Else
                If chk.Checked = True Then
                    intFiReasonForNewRecipe = 1
                End If
            End If
            If chk.Name <> "chkFiReasonUrgentTreatment" Then
                chkFiReasonUrgentTreatment.Checked = False
            Else
                If chk.Checked = True Then intFiReasonForNewRecipe = 2
            End If
            If chk.Name <> "chkFiReasonSpecialPermit" Then
                chkFiReasonSpecialPermit.Checked = False
            Else
                If chk.Checked = True Then intFiReasonForNewRecipe = 4
            End If

            If chk.Name <> "chkFiReasonOtherCause" Then
                chkFiReasonOtherCause.Checked = False
            Else
                If chk.Checked = True Then
                    intFiReasonForNewRecipe = 8
                End If
            End If

            _prescr1.FiReasonType = intFiReasonForNewRecipe

            _updatingData = False
        End If
    End Sub

    Private Sub chkFiAboutStartUsing_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFiAboutStartUsing.CheckedChanged
        SetFiAboutFor(sender)
    End Sub

    Private Sub chkFiAboutBanOnReplacement_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFiAboutBanOnReplacement.CheckedChanged
        SetFiAboutFor(sender)
    End Sub

    Private Sub chkFiAboutNoteSIC_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFiAboutNoteSIC.CheckedChanged
        SetFiAboutFor(sender)
    End Sub

    Private Sub chkFiAboutContinuousMedication_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFiAboutContinuousMedication.CheckedChanged
        SetFiAboutFor(sender)
    End Sub

    Private Sub chkFiAboutDoseDispensing_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFiAboutDoseDispensing.CheckedChanged
        SetFiAboutFor(sender)
    End Sub

    Private Sub chkFiAboutProhibitionOfRenewal_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFiAboutProhibitionOfRenewal.CheckedChanged
        SetFiAboutFor(sender)
    End Sub

    ''' <summary>
    ''' Same rule as the reason text: the text is copied and the form marked modified only for user
    ''' edits.
    ''' </summary>
    Private Sub txtFiAboutProhibitionOfRenewal_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtFiAboutProhibitionOfRenewal.TextChanged
        If Not _updatingData Then
            _dirty = True
            SetModified(True)
            _prescr1.FiAboutProhibitionOfRenewal = txtFiAboutProhibitionOfRenewal.Text
        End If
    End Sub

    ''' <summary>
    ''' Same single-choice logic as SetFiReasonFor, applied to the six about boxes with codes 1, 2,
    ''' 4, 8, 16 and 32. If the sender ends up unchecked, the stored code is 0.
    ''' </summary>
    Private Sub SetFiAboutFor(ByVal sender As Object)
        Dim chk As OPUS.UI.General.OpusCheckBox
        Dim intFiAboutForChangedTreatmentItem As Integer

        If Not _updatingData Then
            _dirty = True
            SetModified(True)
            ' Guards against the handlers of the boxes unchecked below calling this method again
            ' while it is running.
            _updatingData = True
            chk = CType(sender, OPUS.UI.General.OpusCheckBox)
            intFiAboutForChangedTreatmentItem = 0
            If chk.Name <> "chkFiAboutStartUsing" Then
                chkFiAboutStartUsing.Checked = False
            Else
                If chk.Checked = True Then intFiAboutForChangedTreatmentItem = 1
            End If
            If chk.Name <> "chkFiAboutBanOnReplacement" Then
                chkFiAboutBanOnReplacement.Checked = False
            Else
                If chk.Checked = True Then intFiAboutForChangedTreatmentItem = 2
            End If
            If chk.Name <> "chkFiAboutNoteSIC" Then
                chkFiAboutNoteSIC.Checked = False
            Else
                If chk.Checked = True Then intFiAboutForChangedTreatmentItem = 4
            End If
            If chk.Name <> "chkFiAboutContinuousMedication" Then
                chkFiAboutContinuousMedication.Checked = False
            Else
                If chk.Checked = True Then intFiAboutForChangedTreatmentItem = 8
            End If
            If chk.Name <> "chkFiAboutDoseDispensing" Then
                chkFiAboutDoseDispensing.Checked = False
            Else
                If chk.Checked = True Then intFiAboutForChangedTreatmentItem = 16
            End If
            If chk.Name <> "chkFiAboutProhibitionOfRenewal" Then
                chkFiAboutProhibitionOfRenewal.Checked = False
            Else
                If chk.Checked = True Then intFiAboutForChangedTreatmentItem = 32
            End If

            _prescr1.FiAboutType = intFiAboutForChangedTreatmentItem

            _updatingData = False
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Opens the selected receipt in the Resept2 dialog. The form's data and list entries are
    ''' refreshed only when the dialog returns OK.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEdit.Click
        ' Editerer resept(er)
        Dim lngReceiptID As Integer
        Dim objEdit As Resept2

        If lstReceipt.SelectedIndex <> -1 Then
            lngReceiptID = CType(lstReceipt.SelectedItem, Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem).ItemData
            ' An ItemData of 0 or less, such as the placeholder row, is not a real receipt, so no
            ' dialog opens.
            If lngReceiptID > 0 Then
                objEdit = New Resept2
                objEdit.ID = lngReceiptID
                If objEdit.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' HentData runs first, and NORefreshLstRecSel runs last so it reads NOResept
                    ' after the preceding calls have run; the updated LagreSom then becomes the
                    ' list entry's text.
                    HentData()
                    NOSetInactiveItem(lngReceiptID)
                    NOSetDBItem(lngReceiptID)
                    NORefreshLstRecSel(lngReceiptID)
                End If
            End If
        End If
    End Sub

End Class
