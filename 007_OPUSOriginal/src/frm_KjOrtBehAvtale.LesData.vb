' Moves a treatment-agreement record between the recordset rs and the form's controls, and handles
' the form's buttons. LesData fills the controls from rs and loads the instalment rows into ds,
' which cmdPrint_Click later reads to build its term list. LagreTilsagnData writes the grant and
' supplement fields back to rs. The OK and agreement-only buttons share one save path: stamp PID,
' BID, RID, Dato and Type, call LagreData, Update, read ID back, then SaveTermins. A journal
' entry, and on OK any invoices, are produced only when a record was newly added or converted from
' Type 1. The focus and date handlers rebuild the grid only while Loaded is set.
Imports OPUS.BusinessLogic.DA
Imports System.Data.SqlClient

Partial Friend Class frm_KjOrtBehAvtale
    Inherits OPUS.UI.General.frmBase
    ''' <summary>
    ''' When a box is checked, its date and amount are written only if valid, so an empty or
    ''' non-positive amount leaves that field's earlier value in rs. Unchecking clears all three
    ''' fields and empties the amount text box.
    ''' </summary>
    Private Sub LagreTilsagnData()
        ' Zero or text that is not a number stores null rather than 0.
        If IsNumeric(tStonadTidligere.Text) AndAlso CDbl(tStonadTidligere.Text) <> 0 Then
            rs.Fields("StonadTidligere").Value = CDbl(tStonadTidligere.Text)
        Else
            rs.Fields("StonadTidligere").Value = System.DBNull.Value
        End If
        If chkTilsagn.CheckState = 1 Then
            rs.Fields("Tilsagn").Value = True
            ' The grant date is tested with the picker's own check box, while the supplement date
            ' below is tested with IsDate on the picker text.
            If cboTilsagnDato.Checked = True Then
                rs.Fields("TilsagnDatoVedtak").Value = cboTilsagnDato.Value
            End If
            If IsNumeric(tTilsagnBelop.Text) AndAlso CDbl(tTilsagnBelop.Text) > 0 Then
                rs.Fields("TilsagnBel").Value = CDbl(tTilsagnBelop.Text)
            End If
        Else
            rs.Fields("Tilsagn").Value = False
            rs.Fields("TilsagnDatoVedtak").Value = System.DBNull.Value
            tTilsagnBelop.Text = ""
            rs.Fields("TilsagnBel").Value = System.DBNull.Value
        End If

        If chkTillegg.CheckState = 1 Then
            rs.Fields("Tillegg").Value = True
            If IsDate(cboTilleggDato.Text) Then
                rs.Fields("TilleggDatoVedtak").Value = cboTilleggDato.Value
            End If
            If IsNumeric(tTilleggBelop.Text) AndAlso CDbl(tTilleggBelop.Text) > 0 Then
                rs.Fields("TilleggBel").Value = CDbl(tTilleggBelop.Text)
            End If
        Else
            rs.Fields("Tillegg").Value = False
            rs.Fields("TilleggDatoVedtak").Value = System.DBNull.Value
            tTilleggBelop.Text = ""
            rs.Fields("TilleggBel").Value = System.DBNull.Value
        End If
    End Sub
    Private Sub LesData()
        ' With Resume Next, a failing field read or conversion skips only that statement, so the
        ' rest of the form still loads.
        On Error Resume Next

        If Not IsDBNull(rs.Fields("Diagnose").Value) Then
            Diagnose.Text = rs.Fields("Diagnose").Value
        End If

        If Not IsDBNull(rs.Fields("BehPlan").Value) Then
            BehPlan.Text = rs.Fields("BehPlan").Value
        End If

        If Not IsDBNull(rs.Fields("BehTid").Value) Then
            BehTid.Text = rs.Fields("BehTid").Value
        End If

        If Not IsDBNull(rs.Fields("Honorar").Value) Then
            Honorar.Text = rs.Fields("Honorar").Value
        End If

        If Not IsDBNull(rs.Fields("tPro").Value) Then
            tProsent.Text = rs.Fields("tPro").Value
        End If

        If Not IsDBNull(rs.Fields("tHon").Value) Then
            tHonorar.Text = rs.Fields("tHon").Value
        End If

        'Bygger opp Grid med betalingsterminer
        Dim sqlParams As New List(Of SqlParameter)
        ' Instalment rows are fetched by this agreement's ID through a parameter and sorted by
        ' TerminID. ds stays on the form and is what cmdPrint_Click reads later.
        sqlParams.Add(New SqlParameter("@ID", rs.Fields("ID").Value))
        ds = DatabaseFactory.ExecuteDataSet("SELECT ID, TerminID, Date, Amount FROM kjoBehAvtaleTermin WHERE kjoBehAvtale_ID = @ID ORDER BY TerminID", Nothing, sqlParams, Nothing, 30, CommandType.Text)
        dgvTermins.DataSource = ds.Tables(0)
        IniDgvTermins()

        If Not IsDBNull(rs.Fields("tregningdato").Value) Then
            tRegnDato.Text = rs.Fields("tregningdato").Value
        End If

        If Not IsDBNull(rs.Fields("tregningHon").Value) Then
            tRegnHon.Text = rs.Fields("tregningHon").Value
        End If

        ' Null and False both select the second option and True selects the first; for example, a
        ' record with no value shows optBeløp(1).
        If IsDBNull(rs.Fields("BeløpFra").Value) Then
            optBeløp(1).Checked = True
        ElseIf rs.Fields("BeløpFra").Value = False Then
            optBeløp(1).Checked = True
        ElseIf rs.Fields("BeløpFra").Value = True Then
            optBeløp(0).Checked = True
        End If

        If Not IsDBNull(rs.Fields("AvtBel").Value) Then
            tAvtBel.Text = rs.Fields("AvtBel").Value
        End If

        If Not IsDBNull(rs.Fields("Termin1").Value) Then
            Termin1.Text = rs.Fields("Termin1").Value
        End If

        If Not IsDBNull(rs.Fields("TerminA").Value) Then
            TerminA.Text = rs.Fields("TerminA").Value
        End If

        If Not IsDBNull(rs.Fields("Rentesats").Value) Then
            RentesatsT.Text = rs.Fields("Rentesats").Value
        End If

        If Not IsDBNull(rs.Fields("Termingebyr").Value) Then
            TermingebyrT.Text = rs.Fields("Termingebyr").Value
        End If

        If Not IsDBNull(rs.Fields("AntAvdrag").Value) Then
            AntAvdragT.Text = rs.Fields("AntAvdrag").Value
        End If

        If Not IsDBNull(rs.Fields("AntAvdragAar").Value) Then
            AvdrHyppighetT.Text = rs.Fields("AntAvdragAar").Value
        End If

        ' The first due date is set only when the converted value is later than Date.MinValue.
        If DataKonv.IkkeNullDato(rs.Fields("FForfall").Value) > Date.MinValue Then
            cboFDato.Value = rs.Fields("FForfall").Value
        End If

        If Not IsDBNull(rs.Fields("MFDag").Value) Then
            MndForfDatoT.Text = rs.Fields("MFDag").Value
        End If

        If Not IsDBNull(rs.Fields("HeaderText").Value) Then
            ' Header and bottom texts go into form fields rather than controls.
            strHead = rs.Fields("HeaderText").Value
        End If

        If Not IsDBNull(rs.Fields("BottomText").Value) Then
            strBottom = rs.Fields("BottomText").Value
        End If
        If rs.Fields("Tilsagn").Value = True Then
            chkTilsagn.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkTilsagn.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        If IsDBNull(rs.Fields("TilsagnDatoVedtak").Value) Then
            cboTilsagnDato.Checked = False
        Else
            cboTilsagnDato.Checked = True
            cboTilsagnDato.Value = rs.Fields("TilsagnDatoVedtak").Value
        End If
        tTilsagnBelop.Text = DataKonv.IkkeNull(rs.Fields("TilsagnBel").Value)

        If rs.Fields("Tillegg").Value = True Then
            chkTillegg.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkTillegg.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        ' The supplement date is loaded as text, matching the IsDate test on its text in
        ' LagreTilsagnData.
        cboTilleggDato.Text = DataKonv.IkkeNull(rs.Fields("TilleggDatoVedtak").Value)

        tTilleggBelop.Text = DataKonv.IkkeNull(rs.Fields("TilleggBel").Value)

        tStonadTidligere.Text = DataKonv.IkkeNull(rs.Fields("StonadTidligere").Value)

    End Sub
    Private Sub AntAvdragT_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AntAvdragT.GotFocus
        AntAvdragT.SelectAll()
    End Sub
    Private Sub AntAvdragT_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AntAvdragT.LostFocus
        ' Leaving the field rebuilds the grid through SettGrid2, but only once Loaded is set, so
        ' values filled in during loading do not trigger it.
        If Loaded Then
            SettGrid2()
        End If
    End Sub
    Private Sub AntAvdragT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AntAvdragT.TextChanged
    End Sub
    Private Sub AvdrHyppighetT_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AvdrHyppighetT.GotFocus
        AvdrHyppighetT.SelectAll()
    End Sub
    Private Sub AvdrHyppighetT_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AvdrHyppighetT.LostFocus

        If Loaded Then
            SettGrid2()
        End If
    End Sub
    Private Sub AvdrHyppighetT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvdrHyppighetT.TextChanged
    End Sub
    Private Sub cboFDato_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFDato.ValueChanged

        If Loaded Then
            SettGrid2()
        End If

    End Sub
    Private Sub chkFaktura_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFaktura.CheckStateChanged

        ' The two invoice choices exclude each other: checking either one clears the other, though
        ' both may be left unchecked.
        If chkFaktura.CheckState = System.Windows.Forms.CheckState.Checked Then
            chkTermin1.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

    End Sub
    Private Sub chkTermin1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTermin1.CheckStateChanged

        If chkTermin1.CheckState = System.Windows.Forms.CheckState.Checked Then
            chkFaktura.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

    End Sub
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click

        ' ID is reset before closing; the save handlers do the same after a save.
        ID = 0
        Me.Close()

    End Sub
    Private Sub cmdHentTekst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHentTekst.Click
        On Error Resume Next

        Dim frm As New frm_KjOrtTekster
        frm.Kode = 29370
        frm.ShowDialog()
        frm.Dispose()

        ' Whatever kjoStr holds after the dialog closes is appended to BehPlan on a new line, or
        ' becomes the whole text if BehPlan is empty. Clearing it stops the next click from
        ' appending the same text again.
        If Len(kjoStr) > 0 Then
            If BehPlan.Text = "" Then
                BehPlan.Text = kjoStr
            Else
                BehPlan.Text = BehPlan.Text & vbCrLf & kjoStr
            End If

            kjoStr = ""
        End If


    End Sub
    Private Sub cmdKunAvtale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKunAvtale.Click

        On Error GoTo err_Renamed
        Dim Svar As System.Windows.Forms.DialogResult
        ' Any answer other than Yes leaves without saving anything.
        Svar = UI.General.UserMessage.ShowQuestion(Me, "Vil du lagre avtalen uten terminfakturaer?")
        If Svar <> System.Windows.Forms.DialogResult.Yes Then Exit Sub

        Dim NyDato As Date

        'skrives journal?
        Dim Journal As Boolean

        NyDato = Now

        ' An existing record is rewritten only when its Type is 1, and Type is then set to 0. For
        ' any other Type the record is left as it is and no journal is written, but the
        ' instalments are still saved and the agreement still printed.
        If ID > 0 Then
            If DataKonv.IkkeNullTall(rs.Fields("Type").Value) = 1 Then
                Journal = True

                rs.Fields("PID").Value = GLBPID
                rs.Fields("BID").Value = pubWID
                rs.Fields("RID").Value = pubCID
                rs.Fields("Dato").Value = NyDato
                rs.Fields("Type").Value = 0

                LagreData()

                rs.Update()
            End If
        Else
            Journal = True

            ' A new record always gets a journal entry.
            rs.AddNew()

            rs.Fields("PID").Value = GLBPID
            rs.Fields("BID").Value = pubWID
            rs.Fields("RID").Value = pubCID
            rs.Fields("Dato").Value = NyDato
            rs.Fields("Type").Value = 0

            LagreData()

            rs.Update()
        End If

        ' ID is read back after Update, so SaveTermins and SkrivJournal use the stored record's
        ' key, including that of a newly added record.
        ID = rs.Fields("ID").Value

        SaveTermins()

        If Journal Then
            'journal
            SkrivJournal(ID, False)
            Journal = False
        End If


        ' The last argument is True here and False in cmdOK_Click; the rest of the call is the
        ' same.
        PrintBehAvtale(ID, False, BStr(Diagnose.Text), BStr(BehPlan.Text), False, True)

        ID = 0
        Me.Close()

        Exit Sub
err_Renamed:
        ' The message carries the error number, description and handler name; the form stays open.
        UI.General.UserMessage.ShowError(CStr(Err.Number) & " " & Err.Description & " frm_KjOrtBehAvtale: cmdKunAvtale_Click")
    End Sub
    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        Dim FastORptGr As New rptKjOrtBehAvtalCalc

        On Error GoTo ErrHandler
        Dim ArrGr() As String
        Dim AL As New ArrayList
        Dim r As DataRow


        ' ReDim makes a new array for each row. Reusing one array would make every list entry
        ' point to the last row's values.
        For Each r In ds.Tables(0).Rows

            ReDim ArrGr(2)
            ArrGr(0) = r.Item("TerminID")
            ArrGr(1) = r.Item("Date")
            ArrGr(2) = r.Item("Amount")

            AL.Add(ArrGr)
        Next

        With FastORptGr
            .Document.Name = objPas.PasENavn & ", " & objPas.PasFNavn
            .lblInfo.Text = objPas.PasENavn & ", " & objPas.PasFNavn

            .lblAgreementAmount.Text = tAvtBel.Text
            .lblAmount.Text = Honorar.Text
            .lblDateWithout.Text = tRegnDato.Text
            .lblDueDate.Text = cboFDato.Text
            .lblDueDay.Text = MndForfDatoT.Text
            .lblInterest.Text = RentesatsT.Text
            .lblOtherTerms.Text = TerminA.Text
            .lblREfusion.Text = tProsent.Text
            .lblRefusion2.Text = tHonorar.Text
            .lblTerm1.Text = Termin1.Text
            .lblTermInterest.Text = TermingebyrT.Text
            .lblTermsPerYear.Text = AvdrHyppighetT.Text
            .lblTime.Text = BehTid.Text
            .lblTotalTerms.Text = AntAvdragT.Text
            .lblWithoutAmount.Text = tRegnHon.Text

            ' Select Case True takes the first checked option; if neither is checked, neither
            ' report box is ticked.
            Select Case True
                Case optBeløp(0).Checked
                    .chkOpt1.Checked = True
                Case optBeløp(1).Checked
                    .chkOpt2.Checked = True
            End Select

            .TermList = AL

        End With
        Call UI.General.PrintUI.PrintReport(FastORptGr, OPUS.UI.General.PrintType.AVTALE_TIMEBEHANDLER)
        FastORptGr = Nothing

        Exit Sub

ErrHandler:
        UI.General.UserMessage.ShowError(CStr(Err.Number) & " " & Err.Description & " frm_KjOrtBehAvtale: cmdPrint_Click")
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        On Error GoTo err_Renamed
        ' Not Stopp() equals 0 only when Stopp() returns True (-1), so a True result cancels the
        ' save before anything is written.
        If (Not Stopp()) = 0 Then
            Exit Sub
        End If

        Dim NyDato As Date

        'skrives journal?
        Dim Journal As Boolean

        NyDato = Now

        ' The save steps here match cmdKunAvtale_Click, except that invoices may also be
        ' registered below.
        If ID > 0 Then
            If DataKonv.IkkeNullTall(rs.Fields("Type").Value) = 1 Then
                Journal = True

                rs.Fields("PID").Value = GLBPID
                rs.Fields("BID").Value = pubWID
                rs.Fields("RID").Value = pubCID
                rs.Fields("Dato").Value = NyDato
                rs.Fields("Type").Value = 0

                LagreData()

                rs.Update()
            End If
        Else
            Journal = True

            rs.AddNew()

            rs.Fields("PID").Value = GLBPID
            rs.Fields("BID").Value = pubWID
            rs.Fields("RID").Value = pubCID
            rs.Fields("Dato").Value = NyDato
            rs.Fields("Type").Value = 0

            LagreData()

            rs.Update()
        End If

        ID = rs.Fields("ID").Value

        SaveTermins()

        If Journal Then
            Dim FakturaTekst As String

            ' FakturaReg gets resource string 6002 followed by a slash, together with the number
            ' 3. Its result is treated as an invoice count, and printing and updating run only
            ' when it is above zero.
            FakturaTekst = LoadResString(6002) & "/"

            Dim BehFak As Integer
            Dim SumFak As Integer

            BehFak = FakturaReg(FakturaTekst, 3)
            SumFak = BehFak
            If SumFak > 0 Then
                PasnrL.Text = objPas.Code1
                PasnavnL.Text = objPas.PasENavn & " " & objPas.PasFNavn

                PrintOgOppdater(SumFak)
            End If

            'journal
            SkrivJournal(ID, False)
            Journal = False
        End If


        PrintBehAvtale(ID, False, BStr(Diagnose.Text), BStr(BehPlan.Text), False, False)

        ID = 0

        ' The three check boxes are stored in the KjoreTimeBehandler setting group. This runs only
        ' when nothing above raised an error, because any error jumps to the handler and leaves
        ' the form open with its settings unsaved.
        Dim optGroup As OPUS.General.GroupSetting
        Dim Setting As OPUS.Global.OpusSetting
        Setting = New OPUS.Global.OpusSetting(False)
        optGroup = Setting.GetSettingGroup(CInt(ComputerSettingGroup.KjoreTimeBehandler))
        optGroup.SettingObject(ComputerSettings.KjoreTimeBeh_BetalPlan).Value = chkBetplan.Checked
        optGroup.SettingObject(ComputerSettings.KjoreTimeBeh_AvtaleFaktura).Value = chkFaktura.Checked
        optGroup.SettingObject(ComputerSettings.KjoreTimeBeh_AvtaleTermin1Faktura).Value = chkTermin1.Checked

        Setting.SaveSettingGroup(optGroup)

        Me.Close()

        Exit Sub
err_Renamed:
        ' The error text names this handler, so it can be told apart from the same message in
        ' cmdKunAvtale_Click.
        UI.General.UserMessage.ShowError(CStr(Err.Number) & " " & Err.Description & " frm_KjOrtBehAvtale: cmdOK_Click")

    End Sub
End Class
