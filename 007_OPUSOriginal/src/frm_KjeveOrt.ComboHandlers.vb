' Event handlers and helpers for a multi-tab clinical form. Combo changes on the clinical tab tick
' matching transfer checkboxes in chkKlinisk_Ovf, and date combos reload a stored record for their
' tab. Text buttons open the frm_KjOrtTekster picker and append the text it leaves in the shared
' kjoStr/kjoStr2. Letter buttons print and then log journal rows through objJr.rs and rsKasus.
' Shared flags steer the flow: bLoading stops automatic ticking while values are filled in code,
' DoNothing stops cboDato from loading, and IsSaved must be True before text can be transferred.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Resources
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

Partial Friend Class frm_KjeveOrt
    Inherits OPUS.UI.General.frmBase
    ''' <summary>
    ''' Label i gets resource 5877 + i, so label 0 gets 5877 and label 19 gets 5896; the twenty ids
    ''' must stay consecutive and in step with the label array.
    ''' </summary>
    Private Sub SettStandardProfilTekster()
        pLabel(0).Text = LoadResString(5877)
        pLabel(1).Text = LoadResString(5878)
        pLabel(2).Text = LoadResString(5879)
        pLabel(3).Text = LoadResString(5880)
        pLabel(4).Text = LoadResString(5881)
        pLabel(5).Text = LoadResString(5882)
        pLabel(6).Text = LoadResString(5883)
        pLabel(7).Text = LoadResString(5884)
        pLabel(8).Text = LoadResString(5885)
        pLabel(9).Text = LoadResString(5886)
        pLabel(10).Text = LoadResString(5887)
        pLabel(11).Text = LoadResString(5888)
        pLabel(12).Text = LoadResString(5889)
        pLabel(13).Text = LoadResString(5890)
        pLabel(14).Text = LoadResString(5891)
        pLabel(15).Text = LoadResString(5892)
        pLabel(16).Text = LoadResString(5893)
        pLabel(17).Text = LoadResString(5894)
        pLabel(18).Text = LoadResString(5895)
        pLabel(19).Text = LoadResString(5896)
    End Sub
    Private Sub SjekkPasientVane()
        ' *********************************************************
        ' Vi sjekker om pasientvane-sjekklista er utfylt. Er noe av
        ' den utfylt, hukes chkKlinisk_Ovf(13) av, ellers fjernes den.
        ' *********************************************************
        If chkPasientVane(0).CheckState = 1 Or chkPasientVane(1).CheckState = 1 Or chkPasientVane(2).CheckState = 1 Or chkPasientVane(3).CheckState = 1 Or chkPasientVane(4).CheckState = 1 Or chkPasientVane(5).CheckState = 1 Or Len(txtKlinisk(8).Text) > 0 Then
            ' A CheckState of 1 equals Checked; an Indeterminate box (2) does not count. Text in
            ' txtKlinisk(8) alone is enough to tick box 13, even with all six boxes clear.
            chkKlinisk_Ovf(13).CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkKlinisk_Ovf(13).CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
    End Sub
    ''' <summary>
    ''' The ADODB '?' placeholders bind by position, so the BID parameter (pubWID) must be appended
    ''' before RID (pubCID). rs_PTekster is left open with a dynamic, optimistic-locked cursor on
    ''' the matching row.
    ''' </summary>
    Private Sub SjekkProfilTekster()
        Dim SQL As String
        SQL = "Select * From kjoPTekster Where BID=? And RID=?"
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = SQL
        cmd.Parameters.Append(cmd.CreateParameter("BID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , pubWID))
        cmd.Parameters.Append(cmd.CreateParameter("RID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , pubCID))
        rs_PTekster = New ADODB.Recordset
        rs_PTekster.Open(cmd, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        ' EOF straight after Open means no row exists for this BID/RID pair, so one is created on
        ' first use. Both branches end in LesProfilTekster, so the form always reads from a row
        ' that exists.
        If rs_PTekster.EOF Then
            rs_PTekster.AddNew()
            rs_PTekster.Fields("BID").Value = pubWID
            rs_PTekster.Fields("RID").Value = pubCID
            ' This runs between AddNew and Update, so any values it writes into rs_PTekster are
            ' saved as part of the new row.
            SettProfilTekster()
            rs_PTekster.Update()
            LesProfilTekster()
        Else
            LesProfilTekster()
        End If
    End Sub

    ''' <summary>
    ''' Dato stores Now in short-date form, so the time of day is dropped. Flipp 1 writes kode 29210
    ''' with resource 5897 as prefix, and Flipp 2 writes 29230 with 5898. With any other value, kode
    ''' and Tekst are left unset but Update still saves the row.
    ''' </summary>
    Private Sub SkrivJournal(ByRef Flipp As Short, ByRef Tekst As String)
        objJr.rs.AddNew()
        objJr.rs.Fields("BID").Value = pubWID
        objJr.rs.Fields("PID").Value = GLBPID
        objJr.rs.Fields("Dato").Value = VB6.Format(Now, "Short Date")
        objJr.rs.Fields("Status").Value = "D"
        If Flipp = 1 Then
            objJr.rs.Fields("kode").Value = 29210
            objJr.rs.Fields("Tekst").Value = LoadResString(5897) & " - " & Tekst
        ElseIf Flipp = 2 Then
            objJr.rs.Fields("kode").Value = 29230
            objJr.rs.Fields("Tekst").Value = LoadResString(5898) & " - " & Tekst
        End If
        objJr.rs.Update()
    End Sub
    ''' <summary>
    ''' cboDato is a control array with one date combo per tab. The ItemData of the selected entry
    ''' is the record ID, and the combo index picks which loader to call.
    ''' </summary>
    Private Sub cboDato_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDato.SelectedIndexChanged

        Dim index As Short = cboDato.GetIndex(eventSender)

        Dim ID As Integer
        ' While DoNothing is True the handler does nothing and leaves the flag set, so every
        ' selection is ignored until other code clears it. After a load the flag is reset to
        ' False.
        If Not DoNothing Then

            ID = VB6.GetItemData(cboDato(index), cboDato(index).SelectedIndex)

            Select Case index
                Case 0
                    Hent_Kasus(ID)
                Case 1
                    Hent_Klinisk1(ID)
                Case 2
                    Hent_Klinisk(ID)
                    ' In mode 12200 the OI combo is set from the value SettOI returns for this
                    ' patient and date. The value is applied only if it is below the item count;
                    ' for example, a result of 5 with 5 items leaves OICbo unchanged.
                    If kode = 12200 Then
                        OrgOI = THStatBas.SettOI(GLBPID, CDate(cboDato(index).Text), "")
                        If OrgOI < OICbo.Items.Count Then
                            OICbo.SelectedIndex = OrgOI
                        End If
                        ' This is a string comparison against today in short-date form. Selecting
                        ' an earlier clinical record hides Save, so that record can be viewed but
                        ' not saved; cmdNew makes Save visible again.
                        If (cboDato(2).Text <> VB6.Format(Now, "Short Date")) Then
                            cmdSave.Visible = False
                        End If
                    End If
                Case 3
                    Hent_Modell(ID)
                Case 4
                    Hent_Rontgen(ID)
                Case 5
                    Hent_Profil(ID)
                Case 6
                    Hent_Funksjon(ID)
                Case 7
                    Hent_Diverse(ID)
            End Select
            ID = 0
            DoNothing = False
        End If

    End Sub
    ''' <summary>
    ''' The clinical-combo handlers follow one pattern: a change the user makes ticks the matching
    ''' transfer box. When bLoading is set, as in cmdModell_HentKlinisk, filling values in code
    ''' ticks nothing.
    ''' </summary>
    Private Sub cboKlinisk_Angle_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboKlinisk_Angle.SelectedIndexChanged
        If Not bLoading Then
            chkKlinisk_Ovf(15).CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub
    Private Sub cboKlinisk_KryssSaks_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboKlinisk_KryssSaks.SelectedIndexChanged
        If Not bLoading Then
            chkKlinisk_Ovf(2).CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub
    Private Sub cboKlinisk_Leppe_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboKlinisk_Leppe.SelectedIndexChanged
        If Not bLoading Then
            chkKlinisk_Ovf(8).CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub
    Private Sub cboKlinisk_LeppeSmile_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboKlinisk_LeppeSmile.SelectedIndexChanged
        If Not bLoading Then
            chkKlinisk_Ovf(7).CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub
    Private Sub cboKlinisk_MidtLinje_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboKlinisk_MidtLinje.SelectedIndexChanged
        Dim index As Short = cboKlinisk_MidtLinje.GetIndex(eventSender)
        If Not bLoading Then

            ' Combos 2 and 3 tick box 4, and any other index ticks box 3, the same box
            ' cboKlinisk_Tvang ticks.
            Select Case index
                Case 2, 3
                    chkKlinisk_Ovf(4).CheckState = System.Windows.Forms.CheckState.Checked
                Case Else
                    chkKlinisk_Ovf(3).CheckState = System.Windows.Forms.CheckState.Checked
            End Select

        End If
    End Sub
    Private Sub cboKlinisk_Overbitt_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboKlinisk_Overbitt.SelectedIndexChanged
        Dim index As Short = cboKlinisk_Overbitt.GetIndex(eventSender)

        If Not bLoading Then
            ' Index 0 ticks box 0 and indices 1 and 2 tick box 1; any other index ticks nothing.
            Select Case index
                Case 0
                    chkKlinisk_Ovf(0).CheckState = System.Windows.Forms.CheckState.Checked
                Case 1, 2
                    chkKlinisk_Ovf(1).CheckState = System.Windows.Forms.CheckState.Checked
            End Select
        End If
    End Sub
    Private Sub cboKlinisk_Periodontal_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboKlinisk_Periodontal.SelectedIndexChanged
        If Not bLoading Then
            chkKlinisk_Ovf(11).CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub
    Private Sub cboKlinisk_Plass_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboKlinisk_Plass.SelectedIndexChanged

        Dim index As Short = cboKlinisk_Plass.GetIndex(eventSender)

        If Not bLoading Then
            ' Only the first two Plass combos tick a box (5 and 6); changes to combos 2 to 5 mark
            ' nothing.
            Select Case index
                Case 0
                    chkKlinisk_Ovf(5).CheckState = System.Windows.Forms.CheckState.Checked
                Case 1
                    chkKlinisk_Ovf(6).CheckState = System.Windows.Forms.CheckState.Checked
            End Select
        End If
    End Sub
    Private Sub cboKlinisk_Profil_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboKlinisk_Profil.SelectedIndexChanged
        If Not bLoading Then
            chkKlinisk_Ovf(10).CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub
    Private Sub cboKlinisk_Puste_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboKlinisk_Puste.SelectedIndexChanged
        If Not bLoading Then
            chkKlinisk_Ovf(9).CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub
    Private Sub cboKlinisk_TannRel_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboKlinisk_TannRel.SelectedIndexChanged
        Dim index As Short = cboKlinisk_TannRel.GetIndex(eventSender)
        If Not bLoading Then
            ' Every TannRel combo ticks the same box 16, whatever its index.
            chkKlinisk_Ovf(16).CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub
    Private Sub cboKlinisk_Tvang_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboKlinisk_Tvang.SelectedIndexChanged
        If Not bLoading Then
            chkKlinisk_Ovf(3).CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub
    Private Sub chkPasientVane_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPasientVane.CheckStateChanged
        Dim index As Short = chkPasientVane.GetIndex(eventSender)
        ' The state is recomputed from all six boxes, so clearing the last ticked box also clears
        ' box 13 unless txtKlinisk(8) has text. Edits to that text box do not run this handler.
        SjekkPasientVane()
    End Sub
    ''' <summary>
    ''' The picker runs modally, and Kode picks the text category (29270 here). The chosen text
    ''' comes back through the shared kjoStr: it fills an empty box or is added on a new line, and
    ''' is then cleared so the next picker cannot reuse it. Errors are skipped under On Error Resume
    ''' Next.
    ''' </summary>
    Private Sub cmdBeh_Tekster_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBeh_Tekster.Click
        On Error Resume Next
        Dim HentTekst As New frm_KjOrtTekster
        HentTekst.Kode = 29270
        HentTekst.ShowDialog()
        HentTekst.Dispose()
        If Len(kjoStr) > 0 Then
            If txtDiverse(0).Text = "" Then
                txtDiverse(0).Text = kjoStr
            Else
                txtDiverse(0).Text = txtDiverse(0).Text & vbNewLine & kjoStr
            End If
            kjoStr = ""
        End If
    End Sub
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    Private Sub cmdFunk_Tekster_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFunk_Tekster.Click
        On Error Resume Next
        Dim HentTekst As New frm_KjOrtTekster
        ' Category 29260; the picked text goes to txtFunksjon with the same fill-or-append rule.
        HentTekst.Kode = 29260
        HentTekst.ShowDialog()
        HentTekst.Dispose()
        If Len(kjoStr) > 0 Then
            If txtFunksjon.Text = "" Then
                txtFunksjon.Text = kjoStr
            Else
                txtFunksjon.Text = txtFunksjon.Text & vbNewLine & kjoStr
            End If
            kjoStr = ""
        End If
    End Sub
    Private Sub cmdKasus_Tekster_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKasus_Tekster.Click
        On Error Resume Next
        Dim HentTekst As New frm_KjOrtTekster
        ' Category 29210, the same code SkrivJournal writes for Flipp 1; the text goes to
        ' txtKasus(0).
        HentTekst.Kode = 29210
        HentTekst.ShowDialog()
        HentTekst.Dispose()
        If Len(kjoStr) > 0 Then
            If txtKasus(0).Text = "" Then
                txtKasus(0).Text = kjoStr
            Else
                txtKasus(0).Text = txtKasus(0).Text & vbNewLine & kjoStr
            End If
            kjoStr = ""
        End If
    End Sub

    Private Sub cmdKasus_TilbakemeldF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKasus_TilbakemeldF.Click
        On Error GoTo Feil

        ' An empty first case text blocks the letter and shows warning 5902.
        If txtKasus(0).Text <> "" Then
            PrintTilbakeMeldF(txtKasus(0).Text)


            ' Logging data for this letter
            objJr.rs.AddNew()
            objJr.rs.Fields("BID").Value = pubWID
            objJr.rs.Fields("PID").Value = GLBPID
            objJr.rs.Fields("RID").Value = pubCID
            objJr.rs.Fields("Dato").Value = Now
            objJr.rs.Fields("Fakturert").Value = True
            objJr.rs.Fields("Status").Value = "U"
            ' The age check uses the date of birth: DateAdd adds 18 years, and the adult text
            ' (resource 1256, lowercased) applies from that day on. On the day before the 18th
            ' birthday, resource 5901 is used. A missing or invalid birth date also gives the
            ' adult text.
            If IsDate(objPas.PasFDato) Then
                ' The adult text is used from the 18th birthday.
                If DateAdd(DateInterval.Year, 18, objPas.PasFDato) <= Today Then
                    objJr.rs.Fields("Tekst").Value = LoadResString(5899) & " " & LCase(LoadResString(1256))
                Else
                    objJr.rs.Fields("Tekst").Value = LoadResString(5899) & " " & LoadResString(5901)
                End If
            Else
                objJr.rs.Fields("Tekst").Value = LoadResString(5899) & " " & LCase(LoadResString(1256))
            End If
            ' Letter rows are marked with kode 29390, CodeX 1, status "U" and Fakturert True.
            ' Unlike SkrivJournal, Dato here keeps the full time from Now.
            objJr.rs.Fields("kode").Value = 29390
            objJr.rs.Fields("CodeX").Value = 1
            objJr.rs.Update()
        Else
            UserMessage.ShowWarning(Me, LoadResString(5902))
        End If
        Exit Sub
' The letter may already have printed when the error occurs. The pending journal row is cancelled
' so objJr.rs is not left in add mode for the next AddNew.
Feil:
        UserMessage.ShowWarning(Me, Err.Description)
        If objJr.rs.EditMode <> ADODB.EditModeEnum.adEditNone Then objJr.rs.CancelUpdate()
    End Sub
    Private Sub cmdKasus_TLTekster_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKasus_TLTekster.Click
        On Error Resume Next
        Dim HentTekst As New frm_KjOrtTekster
        ' Category 29211; the text goes to the second case box, txtKasus(1).
        HentTekst.Kode = 29211
        HentTekst.ShowDialog()
        HentTekst.Dispose()
        If Len(kjoStr) > 0 Then
            If txtKasus(1).Text = "" Then
                txtKasus(1).Text = kjoStr
            Else
                txtKasus(1).Text = txtKasus(1).Text & vbNewLine & kjoStr
            End If
            kjoStr = ""
        End If
    End Sub
    Private Sub cmdKlinisk_Tekster_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKlinisk_Tekster.Click
        On Error Resume Next
        Dim HentTekst As New frm_KjOrtTekster
        ' Category 29220; the text goes to txtKlinisk(14).
        HentTekst.Kode = 29220
        HentTekst.ShowDialog()
        HentTekst.Dispose()
        If Len(kjoStr) > 0 Then
            If txtKlinisk(14).Text = "" Then
                txtKlinisk(14).Text = kjoStr
            Else
                txtKlinisk(14).Text = txtKlinisk(14).Text & vbNewLine & kjoStr
            End If
            kjoStr = ""
        End If
    End Sub
    Private Sub cmdKlinisk1_HentTekst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKlinisk1_HentTekst.Click
        On Error Resume Next
        Dim HentTekst As New frm_KjOrtTekster
        ' This picker can return two strings: kjoStr goes to txtKlinisk1(1) and kjoStr2 to
        ' txtKlinisk1(0). Each is handled and cleared on its own.
        HentTekst.Kode = 29221
        HentTekst.ShowDialog()
        HentTekst.Dispose()
        If Len(kjoStr) > 0 Then
            If txtKlinisk1(1).Text = "" Then
                txtKlinisk1(1).Text = kjoStr
            Else
                txtKlinisk1(1).Text = txtKlinisk1(1).Text & vbNewLine & kjoStr
            End If
            kjoStr = ""
        End If
        If Len(kjoStr2) > 0 Then
            If txtKlinisk1(0).Text = "" Then
                txtKlinisk1(0).Text = kjoStr2
            Else
                txtKlinisk1(0).Text = txtKlinisk1(0).Text & vbNewLine & kjoStr2
            End If
            kjoStr2 = ""
        End If
    End Sub
    Private Sub cmdModell_HentKlinisk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdModell_HentKlinisk.Click
        On Error Resume Next
        ' bLoading stays True during the copy so the clinical-combo handlers tick no transfer
        ' boxes. Because errors resume, a failed assignment is skipped and the reset at the end
        ' still runs.
        bLoading = True
        cboModell_Angle.Text = cboKlinisk_Angle.Text
        txtModell(0).Text = txtKlinisk(15).Text
        cboModell_TannRel(0).SelectedIndex = cboKlinisk_TannRel(0).SelectedIndex
        cboModell_TannRel(1).SelectedIndex = cboKlinisk_TannRel(1).SelectedIndex
        cboModell_TannRel(2).SelectedIndex = cboKlinisk_TannRel(2).SelectedIndex
        cboModell_TannRel(3).SelectedIndex = cboKlinisk_TannRel(3).SelectedIndex
        ' The overbite combo texts are copied into plain text boxes on the model tab.
        txtModell(1).Text = cboKlinisk_Overbitt(0).Text
        txtModell(2).Text = txtKlinisk(0).Text
        txtModell(3).Text = cboKlinisk_Overbitt(1).Text
        txtModell(4).Text = txtKlinisk(1).Text
        ' Trim drops the joining space when either part is empty, so only the combo text gives
        ' "X", not "X ".
        txtModell(5).Text = Trim(cboKlinisk_KryssSaks.Text & " " & txtKlinisk_KryssSaks.Text)
        cboModell_MidtLinje(0).Text = cboKlinisk_MidtLinje(0).Text
        cboModell_MidtLinje(1).Text = cboKlinisk_MidtLinje(1).Text
        cboModell_MidtLinje(2).Text = cboKlinisk_MidtLinje(2).Text
        cboModell_MidtLinje(3).Text = cboKlinisk_MidtLinje(3).Text
        cboModell_Tvang.Text = cboKlinisk_Tvang.Text
        txtModell_Tvang.Text = txtKlinisk_Tvang.Text
        cboModell_Plass(0).Text = cboKlinisk_Plass(0).Text
        ' The Plass order differs between tabs: model 1 takes clinical 2, 2 takes 4, 3 takes 1,
        ' and 4 takes 3; only 0 and 5 map straight across.
        cboModell_Plass(1).Text = cboKlinisk_Plass(2).Text
        cboModell_Plass(2).Text = cboKlinisk_Plass(4).Text
        cboModell_Plass(3).Text = cboKlinisk_Plass(1).Text
        cboModell_Plass(4).Text = cboKlinisk_Plass(3).Text
        cboModell_Plass(5).Text = cboKlinisk_Plass(5).Text
        txtModell(6).Text = txtKlinisk(2).Text
        txtModell(7).Text = txtKlinisk(3).Text
        bLoading = False

    End Sub
    Private Sub cmdModell_Tekster_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdModell_Tekster.Click
        On Error Resume Next
        Dim HentTekst As New frm_KjOrtTekster
        ' Category 29230, the same code SkrivJournal writes for Flipp 2; the text goes to
        ' txtModell(8).
        HentTekst.Kode = 29230
        HentTekst.ShowDialog()
        HentTekst.Dispose()
        If Len(kjoStr) > 0 Then
            If txtModell(8).Text = "" Then
                txtModell(8).Text = kjoStr
            Else
                txtModell(8).Text = txtModell(8).Text & vbNewLine & kjoStr
            End If
            kjoStr = ""
        End If
    End Sub
    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        'Reset
        IsSaved = False
        ' Clearing IsSaved blocks both transfer buttons until the form is saved again. In mode
        ' 12200, Save is shown again after cboDato may have hidden it.
        BlankFelter()
        If kode = 12200 Then
            cmdSave.Visible = True
        End If
    End Sub
    Private Sub cmdOverfor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOverfor.Click
        Dim tmpStr As String
        tmpStr = ""
        ' Transfer is refused with message 9350 until the form is saved.
        If Not IsSaved Then
            UserMessage.ShowInformation(LoadResString(9350))
            Exit Sub
        End If
        ' Whatever OverFor leaves in tmpStr replaces the second case box outright; it is not
        ' appended.
        OverFor(tmpStr)
        txtKasus(1).Text = tmpStr

    End Sub
    Private Sub cmdOverfor2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOverfor2.Click
        Dim tmpStr As String
        tmpStr = ""
        If Not IsSaved Then
            UserMessage.ShowInformation(LoadResString(9350))
            Exit Sub
        End If
        ' Same as cmdOverfor, but the result replaces the first case box.
        OverFor(tmpStr)
        txtKasus(0).Text = tmpStr

    End Sub

    Private Sub cmdKasus_Tilbakemeld_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKasus_Tilbakemeld.Click
        On Error GoTo Feil

        ' A letter needs a referral selected in Journal (lSID > 0); otherwise warning 5900 is
        ' shown.
        If Journal.DefInstance.lSID > 0 Then

            PrintTilbakeMeld(Journal.DefInstance.lSID, txtKasus(1).Text)


            ' Logging data for this letter
            objJr.rs.AddNew()
            objJr.rs.Fields("BID").Value = pubWID
            objJr.rs.Fields("PID").Value = GLBPID
            objJr.rs.Fields("RID").Value = pubCID
            objJr.rs.Fields("Dato").Value = Now
            objJr.rs.Fields("Fakturert").Value = True
            objJr.rs.Fields("Status").Value = "U"
            ' When the case combo shows today's date, the current rsKasus row is overwritten in
            ' place. Otherwise a new row is added, so sending twice on one day keeps a single case
            ' row for that day.
            If cboDato(0).Text <> VB6.Format(Now, "Short Date") Then rsKasus.AddNew()
            rsKasus.Fields("RID").Value = pubCID
            rsKasus.Fields("PID").Value = GLBPID
            rsKasus.Fields("BID").Value = pubWID
            rsKasus.Fields("Dato").Value = VB6.Format(Now, "Short Date")
            If Not IsDBNull(txtKasus(0).Text) Then rsKasus.Fields("Tilb1").Value = txtKasus(0).Text
            If Not IsDBNull(txtKasus(1).Text) Then rsKasus.Fields("tilb2").Value = txtKasus(1).Text
            rsKasus.Fields("sID").Value = Journal.DefInstance.lSID
            ' rsKasus is saved before its ID is read, so RefTBID links the journal row to the case
            ' row just stored.
            rsKasus.Update()
            objJr.rs.Fields("RefTBID").Value = IkkeNullTall(rsKasus.Fields("ID").Value)
            ' The journal text joins resource 5899 with the referral text shown in Journal.
            objJr.rs.Fields("Tekst").Value = LoadResString(5899) & " " & Journal.DefInstance.kjHenvist.Text
            objJr.rs.Fields("kode").Value = 29390
            objJr.rs.Update()
        Else
            UserMessage.ShowWarning(Me, LoadResString(5900))
        End If
        Exit Sub
' Both pending edits are cancelled. If the error comes after rsKasus.Update, the case row stays
' saved while the journal row is discarded.
Feil:
        UserMessage.ShowWarning(Me, Err.Description)
        If objJr.rs.EditMode <> ADODB.EditModeEnum.adEditNone Then objJr.rs.CancelUpdate()
        If rsKasus.EditMode <> ADODB.EditModeEnum.adEditNone Then rsKasus.CancelUpdate()
    End Sub
End Class
