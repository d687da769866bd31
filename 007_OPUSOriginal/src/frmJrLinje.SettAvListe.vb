' Loads the treatment picked in dgvTreatments from the price-list data into the journal-line
' editing controls, and keeps a few dependent fields in step while the user edits. SettAvListe
' finds the price-list row, copies its materials and event-value bit flags into the grid and check
' boxes, then runs language-specific layout and price logic. HideOptionalElements is a lighter
' reset of the Finnish-only groups, and both end with ShowDebit and ShowSpecialist. Shared form
' state (_selectedRow, _rowSelected, _tempText, bCalculating, the sv3 item cache) links the
' handlers. LagreRensing writes the tLengde/tReamer/tRef boxes as one Endo row and returns its new
' identity.
Option Strict Off
Option Explicit On
Imports OPUS.Global.OpusGlobal
Imports Rallavik.BusinessLogic

Partial Public Class frmJrLinje
	Inherits OPUS.UI.General.frmBase





    ''' <summary>
    ''' Resets the Finnish-only insurance state and group boxes to their hidden defaults. It does
    ''' the same for fi_FI as the Finnish branch of SettAvListe, but without looking at a selected
    ''' row. Other languages only get the debit and specialist refresh at the end.
    ''' </summary>
    Private Sub HideOptionalElements()
        Select Case OpusLang
            Case SupportedLanguages.fi_FI
                jrHandleInsurance = HandleMeasure.Normal
                hasSv3Connection = False
                grpSfNumber.Visible = False
                grpExaminationPurpose.Visible = False
                txtSv3Connection.Text = ""
                grpSv3Finland.Visible = False
                frameExaminationInterval.Visible = False
                ' Passes a zero amount, the same call SettAvListe makes when tBel is empty.
                SettFiPriser(0)
        End Select

        ShowDebit()
        ShowSpecialist()
    End Sub

    ''' <summary>
    ''' Lets the user only append to the text that was in tTekst when it got focus (_tempText),
    ''' unless AllowDeleteTextInTextBox is set.
    ''' </summary>
    Private Sub tTekst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tTekst.KeyDown

        ' With _tempText = "abc" (length 3), a caret at 0 to 3 counts as inside the protected
        ' text. Position 3 is included, so Backspace cannot remove the last original character.
        ' Once the caret is past the original text, both keys work normally.
        If Not AllowDeleteTextInTextBox AndAlso tTekst.SelectionStart <= _tempText.Length Then
            Select Case e.KeyCode
                Case Keys.Back
                    e.Handled = True
                Case Keys.Delete
                    e.Handled = True
            End Select
            ' Any key pressed with the caret inside the protected text moves the caret to the end,
            ' so typed characters land after the original text.
            tTekst.SelectionStart = tTekst.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' Captures the snapshot that tTekst_KeyDown protects. Entering the box again takes a new
    ''' snapshot, so text appended earlier becomes protected too.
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
    ''' Recalculates the debit through SettDeb when txtMin changes.
    ''' </summary>
    Private Sub txtMin_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try

            ' Skips the recalculation while txtMin is hidden, so changes made to a hidden box do
            ' not alter the debit.
            If Not txtMin.Visible Then Exit Sub
            SettDeb()
        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.txtMin_TextChanged")
        End Try
    End Sub

    ''' <summary>
    ''' For Danish only, keeps tBel, txtPat and txtDKSFU consistent: tBel = txtPat + txtDKSFU.
    ''' </summary>
    Private Sub txtDKSFU_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim bel As Double

        If OpusLang = SupportedLanguages.da_DK Then 'Bare DK
            ' Setting txtPat or tBel below can raise other change handlers that compute back into
            ' this one. The flag blocks that re-entry until the recalculation is finished.
            If Not bCalculating Then
                bCalculating = True
                ' tBel takes priority when numeric. For example, tBel 500 and txtDKSFU 200 give
                ' txtPat 300. A non-numeric txtDKSFU is treated as zero.
                If IsNumeric(tBel.Text) Then
                    txtPat.Text = ""
                    bel = tBel.Text
                    If IsNumeric(txtDKSFU.Text) Then bel = bel - txtDKSFU.Text
                    ' A result of zero or less leaves txtPat empty. For example, tBel 150 and
                    ' txtDKSFU 200 give -50, and nothing is written.
                    If bel > 0 Then
                        txtPat.Text = bel
                    End If
                ElseIf IsNumeric(txtPat.Text) Then
                    tBel.Text = ""
                    bel = txtPat.Text
                    If IsNumeric(txtDKSFU.Text) Then bel = bel + txtDKSFU.Text
                    If bel > 0 Then
                        tBel.Text = bel
                    End If
                Else
                    tBel.Text = ""
                    txtPat.Text = ""
                End If
                bCalculating = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Inserts one Endo row from the seven tLengde/tReamer/tRef box triples and returns its
    ''' identity value. It returns 0 when no tReamer box has text, and also when an error occurs,
    ''' after the error has been shown.
    ''' </summary>
    Private Function LagreRensing() As Integer
        Try
            Dim strSql, strSql1, strSql2, sep As String
            Dim i As Integer
            Dim bNyRens As Boolean
            strSql = ""
            strSql1 = ""
            strSql2 = ""
            sep = ""
            ' Only tReamer boxes decide whether a row is saved. Lengths or references entered
            ' without any reamer value are not stored.
            For i = 0 To 6
                If frameEndo.Controls("tReamer" & i.ToString).Text <> "" Then
                    bNyRens = True
                    Exit For
                End If
            Next
            If bNyRens Then
                ' Opens a private connection for the insert. SELECT @@IDENTITY returns the last
                ' identity generated on the same connection, so the insert and the read must share
                ' tmpAdoCon.
                Dim tmpAdoCon As New ADODB.Connection
                tmpAdoCon.ConnectionString = AdoCon.ConnectionString
                tmpAdoCon.CommandTimeout = 200
                tmpAdoCon.Open()
                Try
                ' Builds the column and value lists in step. Box index i maps to columns M1i, M2i
                ' and M3i. For example, tLengde0 "21" and tReamer0 "25" give "(M10, M20) VALUES
                ' ('21', '25')". sep becomes ", " after the first column. Every value is quoted,
                ' with single quotes doubled.
                For i = 0 To 6
                    If frameEndo.Controls("tLengde" & i.ToString).Text <> "" Then
                        strSql1 = strSql1 & sep & "M1" & i
                        If IsNumeric(frameEndo.Controls("tLengde" & i.ToString).Text) Then
                            strSql2 = strSql2 & sep & "'" & Replace(frameEndo.Controls("tLengde" & i.ToString).Text, "'", "''") & "'"
                        Else
                            strSql2 = strSql2 & sep & "'" & Replace(frameEndo.Controls("tLengde" & i.ToString).Text, "'", "''") & "'"
                        End If
                        sep = ", "
                    End If
                    If frameEndo.Controls("tReamer" & i.ToString).Text <> "" Then
                        strSql1 = strSql1 & sep & "M2" & i
                        If IsNumeric(frameEndo.Controls("tReamer" & i.ToString).Text) Then
                            strSql2 = strSql2 & sep & "'" & Replace(frameEndo.Controls("tReamer" & i.ToString).Text, "'", "''") & "'"
                        Else
                            strSql2 = strSql2 & sep & "'" & Replace(frameEndo.Controls("tReamer" & i.ToString).Text, "'", "''") & "'"
                        End If
                        sep = ", "
                    End If
                    If frameEndo.Controls("tRef" & i.ToString).Text <> "" Then
                        strSql1 = strSql1 & sep & "M3" & i
                        If IsNumeric(frameEndo.Controls("tRef" & i.ToString).Text) Then
                            strSql2 = strSql2 & sep & "'" & Replace(frameEndo.Controls("tRef" & i.ToString).Text, "'", "''") & "'"
                        Else
                            strSql2 = strSql2 & sep & "'" & Replace(frameEndo.Controls("tRef" & i.ToString).Text, "'", "''") & "'"
                        End If
                        sep = ", "
                    End If
                Next
                strSql = "INSERT INTO Endo (" & strSql1 & ") VALUES (" & strSql2 & ")"
                tmpAdoCon.Execute(strSql)
                ' Reads the new row's identity on the same connection before it is closed in the
                ' Finally block.
                LagreRensing = DataKonv.IkkeNullTall(sqlGet("SELECT @@IDENTITY", True, tmpAdoCon))
                Finally
                    If tmpAdoCon.State = ADODB.ObjectStateEnum.adStateOpen Then tmpAdoCon.Close()
                End Try
            End If
        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.LagreRensing")
        End Try
    End Function


    ''' <summary>
    ''' Returns the cached list of internal codes that allow an Sv3 connection, fetching it from the
    ''' dental web service on first use.
    ''' </summary>
    Private Function GetSv3ConnectableUsItems() As List(Of String)
        ' The cache is refilled whenever it is empty, so an empty answer from the service means a
        ' new request on every call. The field must already hold a list, because Count is read
        ' directly.
        If sv3ConnectableUsItems.Count = 0 Then
            sv3ConnectableUsItems = OpusGlobal.Instance.DentalWebService.GetSv3ConnectableUsItems
        End If
        Return sv3ConnectableUsItems
    End Function

    ''' <summary>
    ''' Decides whether the Finnish Sv3 connection group applies to the current internal code, based
    ''' on which Kela option is checked.
    ''' </summary>
    Private Function ShowSv3ConnectGroupBox() As Boolean
        If _optFiKela_2.Checked Then
            Return GetSv3ConnectableUsItems().Contains(txtInternalCode.Text)
        ElseIf _optFiKela_3.Checked Then
            ' Math.Min keeps Substring safe for short codes. "7" yields "7" and an empty code
            ' yields "", and neither matches.
            Dim sInternalCodeStart As String = txtInternalCode.Text.Substring(0, Math.Min(2, txtInternalCode.Text.Length))
            ' For example, group 26200 with internal code "7P12" qualifies, while group 26200 with
            ' "9P12", or group 25000 with "7P12", does not.
            Return (GrpCode = 26200 OrElse GrpCode = 27500) AndAlso (sInternalCodeStart = "7P" OrElse sInternalCodeStart = "8P")
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Fills the form from the price-list row of the treatment selected in dgvTreatments. Nothing
    ''' beyond ClearFields happens when no row is current or no matching row is found.
    ''' </summary>
    Private Sub SettAvListe()
        Try
            ClearFields()

            If Not IsNothing(dgvTreatments.CurrentRow) Then
                TakstVerdiL.Text = ""
                Dim aRows() As System.Data.DataRow
                ' Matches column 0 of the current grid row against TreatmentGUID. _rowSelected
                ' records whether a match was found, and _selectedRow holds the first match.
                aRows = _priceListData.Tables(0).Select("TreatmentGUID = '" & dgvTreatments(0, dgvTreatments.CurrentRow.Index).Value.ToString & "'")
                _rowSelected = aRows.Length > 0

                If _rowSelected Then
                    _selectedRow = aRows(0)
                    Dim iCol As Integer
                    Dim sAmount As String
                    Dim intMeasurement As Integer
                    Dim eventval As Short
                    Dim guidMaterial As System.Guid
                    Dim guidBonding As System.Guid
                    Dim guidEtch As System.Guid
                    Dim guidLiner As System.Guid
                    Dim guidCement As System.Guid
                    Dim guidSystem As System.Guid
                    Dim guidIrrigation As System.Guid
                    Dim guidTopFilling As System.Guid
                    ' The material grid is only filled when it is shown. Each DBNull column is
                    ' skipped, so its variable keeps its default (Guid.Empty, 0 or "").
                    If grdTTekst.Visible Then
                        iCol = 0 'Farge kolonne
                        sAmount = ""
                        intMeasurement = 0
                        If Not IsDBNull(_selectedRow("Material_GUID")) Then
                            guidMaterial = _selectedRow("Material_GUID")
                        End If
                        If Not IsDBNull(_selectedRow("Bonding_GUID")) Then
                            guidBonding = _selectedRow("Bonding_GUID")
                        End If
                        If Not IsDBNull(_selectedRow("Etch_GUID")) Then
                            guidEtch = _selectedRow("Etch_GUID")
                        End If
                        If Not IsDBNull(_selectedRow("Liner_GUID")) Then
                            guidLiner = _selectedRow("Liner_GUID")
                        End If
                        If Not IsDBNull(_selectedRow("Cement_GUID")) Then
                            guidCement = _selectedRow("Cement_GUID")
                        End If
                        If Not IsDBNull(_selectedRow("System_GUID")) Then
                            guidSystem = _selectedRow("System_GUID")
                        End If
                        If Not IsDBNull(_selectedRow("Irrigation_GUID")) Then
                            guidIrrigation = _selectedRow("Irrigation_GUID")
                        End If
                        If Not IsDBNull(_selectedRow("TopFilling_GUID")) Then
                            guidTopFilling = _selectedRow("TopFilling_GUID")
                        End If
                        If Not IsDBNull(_selectedRow("TreatmentColour_ID")) Then
                            iCol = _selectedRow("TreatmentColour_ID")
                        End If
                        If Not IsDBNull(_selectedRow("Amount")) Then
                            sAmount = _selectedRow("Amount")
                        End If
                        If Not IsDBNull(_selectedRow("Measurement_ID")) Then
                            intMeasurement = _selectedRow("Measurement_ID")
                        End If
                        ' Empties the grid and adds a single row, so the grid always shows exactly
                        ' one set of values for the selected treatment.
                        Do While grdTTekst.Rows.Count > 0
                            grdTTekst.Rows(0).Delete(False)
                        Loop
                        grdTTekst.Rows.Band.AddNew()
                        ' A Guid left at its default equals Nothing, so columns that were NULL
                        ' leave their cells blank. Likewise a colour or measurement of 0 and an
                        ' empty amount are not written.
                        If guidMaterial <> Nothing Then
                            grdTTekst.Rows(0).Cells("Material").Value = guidMaterial
                        End If
                        If guidBonding <> Nothing Then
                            grdTTekst.Rows(0).Cells("Bonding").Value = guidBonding
                        End If
                        If guidEtch <> Nothing Then
                            grdTTekst.Rows(0).Cells("Etch").Value = guidEtch
                        End If
                        If guidLiner <> Nothing Then
                            grdTTekst.Rows(0).Cells("Liner").Value = guidLiner
                        End If
                        If guidCement <> Nothing Then
                            grdTTekst.Rows(0).Cells("Cement").Value = guidCement
                        End If
                        If guidSystem <> Nothing Then
                            grdTTekst.Rows(0).Cells("System").Value = guidSystem
                        End If
                        If guidIrrigation <> Nothing Then
                            grdTTekst.Rows(0).Cells("Irrigation").Value = guidIrrigation
                        End If
                        If guidTopFilling <> Nothing Then
                            grdTTekst.Rows(0).Cells("TopFilling").Value = guidTopFilling
                        End If
                        If iCol <> 0 Then
                            grdTTekst.Rows(0).Cells("Color").Value = iCol
                        End If
                        If sAmount <> "" Then
                            grdTTekst.Rows(0).Cells("Amount").Value = sAmount
                        End If
                        If intMeasurement <> 0 Then
                            grdTTekst.Rows(0).Cells("Measurement").Value = intMeasurement
                        End If
                    End If

                    ' EventValue is a bit field. A NULL value gives an empty string here and is
                    ' treated as 0, which clears every flag below.
                    If _selectedRow("EventValue").ToString = "" Then
                        eventval = 0
                    Else
                        eventval = _selectedRow("EventValue")
                    End If

                    ' Each group type maps different bits to chk(0) through chk(3). For example,
                    ' in group U with GrpCode 24000, eventval 34 (2 + 32) checks chk(1) and chk(2)
                    ' and unchecks chk(0).
                    If GrpMain = "U" Then 'Utleveringer
                        If objNet.Utg1 = 4 AndAlso GrpCode = 25200 Then
                            If (eventval And 2) <> 0 Then
                                chk(1).CheckState = 1
                            Else
                                chk(1).CheckState = 0
                            End If
                        End If
                        If GrpCode = 24000 Then
                            If (eventval And 1) <> 0 Then
                                chk(0).CheckState = 1
                            Else
                                chk(0).CheckState = 0
                            End If
                            If (eventval And 2) <> 0 Then
                                chk(1).CheckState = 1
                            Else
                                chk(1).CheckState = 0
                            End If
                            If (eventval And 32) <> 0 Then
                                chk(2).CheckState = 1
                            Else
                                chk(2).CheckState = 0
                            End If
                            ' Bit 256 only drives chk(3) for objNet.Utg1 values 1, 2, 5 and 6. For
                            ' other values chk(3) keeps whatever state it already had.
                            If objNet.Utg1 = 5 Or objNet.Utg1 = 6 Or objNet.Utg1 = 2 Or objNet.Utg1 = 1 Then
                                If (eventval And 256) <> 0 Then
                                    chk(3).CheckState = 1
                                Else
                                    chk(3).CheckState = 0
                                End If
                            End If
                        ElseIf GrpCode = 25500 Or GrpCode = 29330 Then
                            If (eventval And 4) <> 0 Then
                                chk(2).CheckState = 1
                            Else
                                chk(2).CheckState = 0
                            End If
                            If (eventval And 8) <> 0 Then
                                chk(1).CheckState = 1
                            Else
                                chk(1).CheckState = 0
                            End If
                            ' chk(0) is cleared first, so either bit 16 or bit 32 alone is enough
                            ' to check it.
                            chk(0).CheckState = 0
                            If (eventval And 16) <> 0 Then
                                chk(0).CheckState = 1
                            End If
                            If (eventval And 32) <> 0 Then
                                chk(0).CheckState = 1
                            End If
                        ElseIf GrpCode = 25000 Or GrpCode = 27000 Then
                            If (eventval And 2) <> 0 Then
                                chk(1).CheckState = 1
                            Else
                                chk(1).CheckState = 0
                            End If
                            If GrpCode = 25000 Then
                                ' Without TnValgt, chk(2) cannot be used. A stored bit 128 cannot
                                ' be shown, so a resource message is displayed instead.
                                If TnValgt = False Then
                                    chk(2).Enabled = False
                                    chk(2).CheckState = 0
                                    If (eventval And 128) <> 0 Then
                                        MessageBox.Show(LoadResString(9478), "", MessageBoxButtons.OK)
                                    End If
                                Else
                                    chk(2).Enabled = True
                                    If (eventval And 128) <> 0 Then
                                        chk(2).CheckState = 1
                                    Else
                                        chk(2).CheckState = 0
                                    End If
                                End If
                                If (eventval And 2048) <> 0 Then
                                    chk(3).CheckState = 1
                                Else
                                    chk(3).CheckState = 0
                                End If
                            End If

                        ElseIf GrpCode = 24300 Then
                            ' Bit 512 only makes _chk_0 visible with a new caption. It does not
                            ' clear or hide it when the bit is off.
                            If ((eventval And 512) <> 0) Then
                                _chk_0.Text = LoadResString("strCreateSubscription")
                                _chk_0.Visible = True
                            End If

                        End If

                        ' Every U group shows the journal-finished box, driven by bit 1024.
                        chkJournalFinished.Visible = True
                        If (eventval And 1024) <> 0 Then
                            chkJournalFinished.CheckState = System.Windows.Forms.CheckState.Checked
                        Else
                            chkJournalFinished.CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If

                    ElseIf GrpMain = "P" Then
                        ' Same bit 128 handling for chk(2) as in group U, code 25000.
                        If (GrpCode = 25000 Or GrpCode = 27000) Then
                            If GrpCode = 25000 Then
                                If TnValgt = False Then
                                    chk(2).Enabled = False
                                    chk(2).CheckState = 0
                                    If (eventval And 128) <> 0 Then
                                        MessageBox.Show(LoadResString(9478), "", MessageBoxButtons.OK)
                                    End If
                                Else
                                    chk(2).Enabled = True
                                    If (eventval And 128) <> 0 Then
                                        chk(2).CheckState = 1
                                    Else
                                        chk(2).CheckState = 0
                                    End If
                                End If

                            End If
                        End If
                        If objNet.Utg1 = 5 Or objNet.Utg1 = 6 Or objNet.Utg1 = 2 Or objNet.Utg1 = 1 Then
                            If (eventval And 256) <> 0 Then
                                chk(3).CheckState = 1
                            Else
                                chk(3).CheckState = 0
                            End If
                        End If

                    ElseIf GrpMain = "D" Then
                        ' Diagnoses use bit 64 for chk(0) and bit 128 for chk(1), the latter only
                        ' for group codes 11000 through 11006.
                        If (eventval And 64) <> 0 Then
                            chk(0).CheckState = 1
                        Else
                            chk(0).CheckState = 0
                        End If
                        If GrpCode = 11000 Then
                            If (eventval And 128) <> 0 Then
                                chk(1).CheckState = 1
                            Else
                                chk(1).CheckState = 0
                            End If
                        End If
                        If GrpCode >= 11001 And GrpCode <= 11006 Then
                            If (eventval And 128) <> 0 Then
                                chk(1).CheckState = 1
                            Else
                                chk(1).CheckState = 0
                            End If
                        End If

                    End If

                    ' Must be set before the Finnish branch below, because ShowSv3ConnectGroupBox
                    ' reads txtInternalCode.
                    txtInternalCode.Text = DataKonv.IkkeNull(_selectedRow("InternalCode"))

                    txtTerapi.Text = ""
                    tTekst.Text = _selectedRow("Text")
                    If GrpMain = "D" Then
                        ' For diagnoses, an empty printout text puts a single space in txtTerapi
                        ' instead of leaving it empty.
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
                    ' SaveData stores txtUtskTekst for every group, diagnoses included. An empty printout
                    ' text is stored as NULL, so printouts fall back to the journal text.
                    txtUtskTekst.Text = DataKonv.IkkeNull(_selectedRow("PrintoutText"))
                    ' For diagnoses TakstVerdiL shows the ICD10CODE value. The language branches
                    ' below read TakstVerdiL as it stands after this step.
                    If GrpMain = "P" Or GrpMain = "U" Then 'Pasient/Utlevering
                        SettPriser()
                    ElseIf GrpMain = "D" Then 'Diagnose
                        If Not IsDBNull(_selectedRow("ICD10CODE")) Then
                            TakstVerdiL.Text = _selectedRow("ICD10CODE")
                        Else
                            TakstVerdiL.Text = ""
                        End If
                    End If

                    Select Case OpusLang
                        Case SupportedLanguages.sv_SE, SupportedLanguages.en_GB
                            ShowJaw()
                        Case SupportedLanguages.da_DK
                            ' For the listed insurance types, with optDKSS 1, 3 or 4 checked, the
                            ' amount fields are only editable and the Danish fields only visible
                            ' for a free rate number. Val turns a non-numeric TakstVerdiL into 0.
                            ' In every other case they are visible and editable.
                            Select Case _selectedRow("InsuranceType")
                                Case modDansk.OpusDKSG.SG1SG2, modDansk.OpusDKSG.Sg2, modDansk.OpusDKSG.BUT, modDansk.OpusDKSG.Omsorg
                                    Select Case True
                                        Case optDKSS(1).Checked, optDKSS(3).Checked, optDKSS(4).Checked
                                            optPriceType2.Text = LoadResString(3237)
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
                                            optPriceType2.Text = LoadResString(3175)
                                            tBel.ReadOnly = False
                                            txtPat.ReadOnly = False
                                    End Select
                                Case Else
                                    DKMakeVisible(True)
                                    optPriceType2.Text = LoadResString(3175)
                                    tBel.ReadOnly = False
                                    txtPat.ReadOnly = False
                            End Select
                        Case SupportedLanguages.fi_FI
                            Dim bXrayLabb As Boolean
                            ' An X-ray/lab code switches insurance handling to ExaminationNoExcess
                            ' and shows the Sf-number and examination-purpose groups. The Sv3 flag
                            ' is reset for every selection.
                            bXrayLabb = IsXrayLabb((TakstVerdiL.Text))
                            If bXrayLabb Then
                                jrHandleInsurance = HandleMeasure.ExaminationNoExcess
                            Else
                                jrHandleInsurance = HandleMeasure.Normal
                            End If
                            hasSv3Connection = False
                            fraPrescrDate.Enabled = True
                            grpSfNumber.Enabled = True
                            grpSfNumber.Visible = bXrayLabb
                            grpExaminationPurpose.Enabled = True
                            grpExaminationPurpose.Visible = bXrayLabb
                            ' A newly shown Sv3 group starts with an empty connection text.
                            If ShowSv3ConnectGroupBox() Then
                                txtSv3Connection.Text = ""
                                grpSv3Finland.Visible = True
                            Else
                                grpSv3Finland.Visible = False
                            End If
                            ShowExaminationIntervalFrame()
                            ' The Finnish prices are always recalculated. A non-numeric, non-empty
                            ' tBel is replaced by 0, focused and selected so the user types a new
                            ' amount. An empty tBel is priced as 0 without moving focus.
                            If IsNumeric(tBel.Text) Then
                                SettFiPriser(CDbl(tBel.Text))
                            Else
                                If tBel.Text <> "" Then
                                    tBel.Text = 0
                                    SettFiPriser(CDbl(tBel.Text))
                                    tBel.Focus()
                                    selText(tBel)
                                Else
                                    SettFiPriser(0)
                                End If
                            End If

                    End Select

                    ' Runs for every language and finishes with the same steps as
                    ' HideOptionalElements.
                    ShowDebit()
                    ShowSpecialist()

                End If
            End If

        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.SettAvListe")
        End Try
    End Sub
End Class
