' Left out: members moved unchanged out of frmEpicrisis.vb; they wait for what stands nowhere: the setting enums OpusViewID/OpusSettingID (the print-patient-name setting), PerioType (Epikrise, the Perio row's type), the text chooser frmEpicrisisChooseText.
' Re-checked s7-T (with today's forms in): 4 wait, none compiles yet; first errors: chkPatientName_CheckedChanged, frmEpikrise_Load: BC30451 'OpusViewID' is not declared; pbOK_Click: BC30451 'PerioType' is not declared; cmdChooseText_Click: BC30002 Type 'frmEpicrisisChooseText' is not defined.
Partial Friend Class frmEpicrisis

    Private Sub frmEpikrise_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo Feil

        bAllowToChange = False
        MainOpus.GLBLong = 0

        Translate()
        ' The size and position come from public fields, so a caller can set them before showing
        ' the form.
        Me.Size = New System.Drawing.Size(Me.screenWidth, Me.screenHeight)
        Me.Location = New System.Drawing.Point(screenLeft, screenTop)

        ClearControls()
        HideReSizeControls()
        Funnet = False
        Dim bExit As Boolean
        Funnet = GetLastReferringOrEpicrisis(GLBPID, sID, StartID, StartDato, bExit)
        If bExit Then
            Me.Close()
            Exit Sub
        End If
        If Funnet Then
            FillCboProvider(cboProvider, 0, 1, False, True, True, OpusGlobal.Instance.ActiveEmployee.ActorId)
            FillCboSendToType()
            ' Selecting the first type fires cboSendToType_SelectedIndexChanged, which fills
            ' cboSendTo with referrers. Selecting item 0 there also overwrites sID with that
            ' referrer's RefTBID. The search loop below depends on this list.
            cboSendToType.SelectedIndex = 0

            ' Set only after FillCboProvider so that filling the provider list does not run
            ' FillText early through cboProvider_SelectedIndexChanged.
            LoadedProvider = True

            _opusSettings = New OpusSetting(False)
            chkPatientName.Checked = _opusSettings.GetSetting(OpusViewID.PrintPatientNameEpikrise, OpusSettingID.PrintPatientNameEpikrise)

            ' GenID > 0 means an existing Perio row is shown. Zero means a new draft built from
            ' the journal.
            If GenID > 0 Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Dim rs As New Recordset
                rs.Open("SELECT actorid, actortype, title, firstname, lastname, P.*, J.Dato as JrDate, J.SBID FROM Perio AS P INNER JOIN Journal AS J ON J.RefTBID = P.ID  LEFT JOIN MainActor ON P.SID = MainActor.Actorid " & " WHERE J.Kode = " & oKode & " AND P.ID = " & GenID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                If Not rs.EOF Then
                    Dim SelectedIndex As Integer
                    Dim BProvider As Boolean = False, i As Boolean
                    While i = False
                        Dim ForKeyItem As CboItemOpus = CType(cboSendTo.Items(SelectedIndex), CboItemOpus)
                        If IkkeNullInteger(rs("actorid").Value) > 0 Then
                            If ForKeyItem.ID = rs("actorid").Value Then
                                BProvider = True
                                i = True
                                cboSendTo.SelectedIndex = SelectedIndex
                            End If
                        End If
                        SelectedIndex = SelectedIndex + 1
                        If SelectedIndex = cboSendTo.Items.Count Then
                            i = True
                        End If
                    End While

                    ' When the saved receiver is not among the referrers, switching to the patient
                    ' type (index 1) empties cboSendTo. The saved actor is then added as its only
                    ' item.
                    If BProvider = False Then
                        cboSendToType.SelectedIndex = 1
                        cboSendTo.Items.Add(New CboItemOpus(CInt(IkkeNullTall(rs("actorid").Value)), Trim(IkkeNull(rs("Title").Value) & " " & IkkeNull(rs("FirstName").Value) & " " & IkkeNull(rs("Lastname").Value))))
                        cboSendTo.SelectedIndex = 0
                    End If

                    txtNorrador.Text = IkkeNull(rs("Norrador").Value)
                    txtDiagnose.Text = IkkeNull(rs("Diag").Value)
                    txtBehPlan.Text = IkkeNull(rs("Pla").Value)
                    txtJournal.Text = IkkeNull(rs("Kir").Value)
                    txtMedBeh.Text = IkkeNull(rs("Med").Value)
                    txtPrognose.Text = IkkeNull(rs("Utg1").Value)
                    txtKommentar.Text = IkkeNull(rs("kommentar").Value)
                    ' An existing epicrisis stays editable only on the day of its journal entry
                    ' and while SBID is null. Otherwise the fields go read-only and pbOK only
                    ' hands back GenID.
                    If (DateDiff(Microsoft.VisualBasic.DateInterval.Day, CDate(rs("JrDate").Value), Now) <> 0 Or Not IsDBNull(rs.Fields("sBID").Value)) Then
                        DisableControls()
                    Else
                        bAllowToChange = True
                    End If
                End If
                rs.Close()
                rs = Nothing
                Loaded = True
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Else
                ' Norway only: medication and warning text come from the prescription service. A
                ' failed library check closes the form.
                If OpusGlobal.Instance.App.Country = OpusCountry.Norway Then
                    _sfmHelper = New SfmEpicrisisHelper()
                    If Not _sfmHelper.CheckLib() Then
                        Me.Close()
                    End If

                    ' Depends on HideReSizeControls having run above, which hides txtMedBeh for
                    ' code 22806. In that case the surgery variant puts the combined text into
                    ' txtKommentar.
                    If txtMedBeh.Visible Then
                        AddFMInformationGeneralEpicrisis()
                    Else
                        AddFMInformationSurgeryEpicrisis()
                    End If

                End If
                ' Diagnose, plan and performed text are read from journal entries dated on or
                ' after StartDato.
                FillText()
            End If
        End If
        ' A new epicrisis gets a suffix added to its title.
        If GenID = 0 Then
            Me.Text = Me.Text & LoadResString(1453)
        End If
        Exit Sub
Feil:
        ' Error 3021 leaves the form open without a message. Error 94 gets its own message. Every
        ' other error is shown, then the form closes.
        If Err.Number <> 3021 Then
            If Err.Number = 94 Then
                UserMessage.ShowInformation(Me, LoadResString(1455))
                Me.Close()
            Else
                UserMessage.ShowError(Me, ErrorToString(Err.Number))
            End If
            MainOpus.GLBLong = 0
            Me.Close()
        End If
    End Sub

    Private Sub pbOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbOK.Click

        On Error GoTo Feil
        Dim rs As New Recordset
        Dim dAddDate As Date
        ' Writes only for a new epicrisis or one still editable today. Otherwise the existing
        ' GenID is passed back unchanged.
        If GenID = 0 Or bAllowToChange Then
            ' At least one receiver item is required; sID holds the selected one through
            ' cboSendTo_SelectedIndexChanged.
            If cboSendTo.Items.Count = 0 Then
                UserMessage.ShowError("You must choose a receiver")
                Exit Sub
            End If
            If GenID = 0 Then
                ' ID = -1 matches no row. This opens an empty updatable recordset for AddNew.
                rs.Open("SELECT * FROM Perio WHERE ID = -1", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                rs.AddNew()
                rs("PType").Value = PerioType.Epikrise
                ' The receiver column is written only when a new row is added; edits keep the
                ' stored sID.
                rs("sID").Value = sID
                rs("PID").Value = GLBPID
                rs("BID").Value = pubWID
            Else
                rs.Open("SELECT * FROM Perio WHERE ID = " & GenID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            End If
            rs("Norrador").Value = TilNull(txtNorrador.Text, "")
            rs("Diag").Value = TilNull(txtDiagnose.Text, "")
            rs("Pla").Value = TilNull(txtBehPlan.Text, "")
            rs("Kir").Value = TilNull(txtJournal.Text, "")
            rs("Med").Value = TilNull(txtMedBeh.Text, "")
            rs("Utg1").Value = TilNull(txtPrognose.Text, "")
            rs("kommentar").Value = TilNull(txtKommentar.Text, "")
            dAddDate = Now
            rs("Dato").Value = dAddDate
            rs.Update()
            ' The key is read after Update so the caller can find the saved row through
            ' Journal1.GLBEndoID.
            Journal1.GLBEndoID = rs("ID").Value
            rs.Close()
            rs = Nothing
        Else
            Journal1.GLBEndoID = GenID
        End If
        ' A non-zero GLBLong tells the caller a receiver was chosen. Cancel sets it to 0.
        MainOpus.GLBLong = sID
        Me.Close()
        Exit Sub
Feil:
        VisErr("frmEpikrise, pbOK_Click")
        Err.Clear()
    End Sub

    Private Sub cmdChooseText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChooseText.Click
        If UserMessage.ShowWarningQuestion(LoadResString("strSurgeryEpicrisisMsgClearText") & " " & LoadResString(4850)) = System.Windows.Forms.DialogResult.Yes Then

            txtBehPlan.Text = ""
            txtDiagnose.Text = ""
            txtKommentar.Text = ""
            txtJournal.Text = ""
            txtMedBeh.Text = ""
            txtPrognose.Text = ""
            txtNorrador.Text = ""
            ' The chooser fills only plan, diagnose and journal; the other boxes stay empty.
            Dim frm As New frmEpicrisisChooseText
            If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                txtBehPlan.Text = frm.strBehPlan
                txtDiagnose.Text = frm.strDiagnose
                txtJournal.Text = frm.strJournal
            End If
        End If
    End Sub

    Private Sub chkPatientName_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPatientName.CheckedChanged
        Try
            ' Loaded is still false when Load sets the box from settings, so no question is asked
            ' then.
            If Loaded Then
                If UserMessage.ShowQuestion(Me, LoadResString(7555)) = System.Windows.Forms.DialogResult.Yes Then
                    _opusSettings.SaveSetting(OpusViewID.PrintPatientNameEpikrise, OpusSettingID.PrintPatientNameEpikrise, chkPatientName.Checked)
                End If
            End If
        Catch ex As Exception
            VisErr(Me, ex, "frmEpicrisis.chkPatientName_CheckedChanged")
        End Try
    End Sub
End Class
