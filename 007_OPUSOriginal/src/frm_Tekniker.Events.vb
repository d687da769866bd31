Option Strict Off
Option Explicit On
' frm_Tekniker's event handlers, each doing what its name and the form's code tell. A change
' to any field of the order marks it changed (IsDirty, which BlankSkjema clears after blanking the fields); New blanks the
' order, Close closes the form, and Load fetches the teeth marks of the order (HentOpusData). Save and Find save and fetch
' the order (LagreData/HentData); the timer (enabled, one second) fetches the order once after the form is shown, as
' frm_TraumeU's timer starts its form; closing a changed order asks whether to save it first (IsDirty, as the field
' handlers set it; the question of Reseptutskrift's OkToLeave). Print, the text buttons and the two small pickers below.
Partial Friend Class frm_Tekniker

    Private Sub frm_Tekniker_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        HentOpusData()
    End Sub

    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        BlankSkjema()
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub Field_Changed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _
        cboFerdig.ValueChanged, _
        cboProvet.ValueChanged, _
        chkAndre.CheckStateChanged, _
        chkBitt.CheckStateChanged, _
        chkBro.CheckStateChanged, _
        chkFasetter.CheckStateChanged, _
        chkFerdig.CheckStateChanged, _
        chkFoto.CheckStateChanged, _
        chkHelceram.CheckStateChanged, _
        chkIAcryl.CheckStateChanged, _
        chkIAvtagbar.CheckStateChanged, _
        chkIBro.CheckStateChanged, _
        chkIDist.CheckStateChanged, _
        chkIEnTanns.CheckStateChanged, _
        chkIFix.CheckStateChanged, _
        chkIGull.CheckStateChanged, _
        chkIImpl.CheckStateChanged, _
        chkIKonus.CheckStateChanged, _
        chkIMod.CheckStateChanged, _
        chkIPors.CheckStateChanged, _
        chkISement.CheckStateChanged, _
        chkISingle.CheckStateChanged, _
        chkIStent.CheckStateChanged, _
        chkITemp.CheckStateChanged, _
        chkITitan.CheckStateChanged, _
        chkInnlegg.CheckStateChanged, _
        chkMetallkantB.CheckStateChanged, _
        chkMetallkantL.CheckStateChanged, _
        chkMorrison.CheckStateChanged, _
        chkOcclusaltFarge.CheckStateChanged, _
        chkOcclusaltKjerne.CheckStateChanged, _
        chkPBitt.CheckStateChanged, _
        chkPGKrone.CheckStateChanged, _
        chkPHOHu.CheckStateChanged, _
        chkPImmed.CheckStateChanged, _
        chkPIndSkje.CheckStateChanged, _
        chkPKlammerF.CheckStateChanged, _
        chkPKlammerG.CheckStateChanged, _
        chkPMod.CheckStateChanged, _
        chkPMyk.CheckStateChanged, _
        chkPNyProve.CheckStateChanged, _
        chkPOppst.CheckStateChanged, _
        chkPPOPu.CheckStateChanged, _
        chkPRebas.CheckStateChanged, _
        chkPRep.CheckStateChanged, _
        chkPSpoon.CheckStateChanged, _
        chkPStent.CheckStateChanged, _
        chkPTemp.CheckStateChanged, _
        chkPWiron.CheckStateChanged, _
        chkPorselenB.CheckStateChanged, _
        chkPorselenNed.CheckStateChanged, _
        chkProcera.CheckStateChanged, _
        chkSkulderporselen.CheckStateChanged, _
        chkZirkoniumKrone.CheckStateChanged, _
        optKjonn.CheckedChanged, _
        optValg.CheckedChanged, _
        txtArbeid.TextChanged, _
        txtAvtrykk.TextChanged, _
        txtFarge.TextChanged, _
        txtKlokke.TextChanged, _
        txtKommentar.TextChanged, _
        txtMetallkantB.TextChanged, _
        txtMetallkantL.TextChanged, _
        txtModeller.TextChanged, _
        txtPasNavn.TextChanged, _
        txtPasNr.TextChanged, _
        txtRontgen.TextChanged, _
        txtTil.TextChanged, _
        txtVedlegg.TextChanged
        IsDirty = True
    End Sub


    ' Export writes the order (TSkjema ID) with its patient and journal notes
    ' into a new export file for the technician it goes to (TilID, the order's KID).
    Private Sub cmdEksport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEksport.Click
        If ID > 0 Then Export(TilID, ID)
    End Sub

    ' The time fields are masked ("__:__"); entering one selects its text, as selText does for text boxes.
    Private Sub txtKlokke_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtKlokke.GotFocus
        txtKlokke.SelectionStart = 0
        txtKlokke.SelectionLength = Len(txtKlokke.Text)
    End Sub

    Private Sub txtPKlokke_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPKlokke.GotFocus
        txtPKlokke.SelectionStart = 0
        txtPKlokke.SelectionLength = Len(txtPKlokke.Text)
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        LagreData()
    End Sub

    Private Sub cmdFinn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFinn.Click
        HentData()
    End Sub

    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        If Timer1.Enabled Then
            Timer1.Enabled = False
            HentData()
        End If
    End Sub

    Private Sub frm_Tekniker_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If IsDirty Then
            Select Case OPUS.UI.General.UserMessage.ShowWarningQuestionCancel(Me, LoadResString(5416))
                Case System.Windows.Forms.DialogResult.Yes
                    LagreData()
                Case System.Windows.Forms.DialogResult.Cancel
                    eventArgs.Cancel = True
            End Select
        End If
    End Sub

    ' Print: the technician slip (rpt_TSkjema) of the order, as modPrintOuts.PrintTechnicalScheme sets an order's ID and
    ' presses this button.
    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        If ID <= 0 Then Exit Sub
        Dim rpt As New rpt_TSkjema
        rpt.TSkjemaID = ID
        PrintUI.PrintReport(rpt, Me.Text, PrintType.Report)
    End Sub

    ' The text buttons above the four text fields (0 work, 2 colour, 3 attachments, 1 comment) add the standard texts
    ' chosen under the order's text codes (MainOpus.oKodeTeknSeddel*; frm_KjOrtTekster returns them in strTekniker), as
    ' HenvNy's text button adds its texts to its field.
    Private Sub cmdTekster_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTekster.Click
        Dim field As System.Windows.Forms.TextBox
        Dim frmTekst As New frm_KjOrtTekster
        Select Case cmdTekster.GetIndex(eventSender)
            Case 0
                field = txtArbeid
                frmTekst.Kode = oKodeTeknSeddelArbeid
            Case 1
                field = txtKommentar
                frmTekst.Kode = oKodeTeknSeddelKommentar
            Case 2
                field = txtFarge
                frmTekst.Kode = oKodeTeknSeddelFarge
            Case Else
                field = txtVedlegg
                frmTekst.Kode = oKodeTeknSeddelVedlegg
        End Select
        strTekniker = ""
        frmTekst.ShowDialog()
        If Len(strTekniker) > 0 Then
            If field.Text = "" Then field.Text = strTekniker Else field.Text = field.Text & vbNewLine & strTekniker
            strTekniker = ""
        End If
    End Sub

    ' The two small pickers (four squares each) mark the order's TannMerk: a click turns a square's mark on or off.
    Private Sub Tann1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Tann1.Click
        Dim i As Short = Tann1.GetIndex(eventSender)
        Tann1Valgt(i) = Not Tann1Valgt(i)
        VisTannMerk()
        IsDirty = True
    End Sub

    Private Sub Tann2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Tann2.Click
        Dim i As Short = Tann2.GetIndex(eventSender)
        Tann2Valgt(i) = Not Tann2Valgt(i)
        VisTannMerk()
        IsDirty = True
    End Sub

#Region "What HentData and LagreData call"
    ' TannMerk holds eight 0/1 characters ("00000000" when nothing is marked, mod_Tekniker's default): Tann1's four squares,
    ' then Tann2's four (Tann1Valgt, Tann2Valgt).
    Private Sub HentTannMerk(ByVal merk As Object)
        Dim s As String = BStr(merk).PadRight(8, "0"c)
        For i As Short = 0 To 3
            Tann1Valgt(i) = (Mid(s, i + 1, 1) = "1")
            Tann2Valgt(i) = (Mid(s, i + 5, 1) = "1")
        Next
        VisTannMerk()
    End Sub

    Private Function LagreTannMerk() As String
        Dim s As String = ""
        For i As Short = 0 To 3
            s = s & IIf(Tann1Valgt(i), "1", "0")
        Next
        For i As Short = 0 To 3
            s = s & IIf(Tann2Valgt(i), "1", "0")
        Next
        Return s
    End Function

    ' A marked square is shaded, as the journal's checked filter boxes are.
    Private Sub VisTannMerk()
        For i As Short = 0 To 3
            Tann1(i).BackColor = IIf(Tann1Valgt(i), System.Drawing.SystemColors.ControlDark, System.Drawing.Color.Transparent)
            Tann2(i).BackColor = IIf(Tann2Valgt(i), System.Drawing.SystemColors.ControlDark, System.Drawing.Color.Transparent)
        Next
    End Sub

    ' A date field without a date: the picker's box is unticked, which LagreData reads as no date (Null).
    Private Sub ClearDateTimePicker(ByVal picker As OPUS.UI.General.OpusDateTimePicker)
        picker.Checked = False
    End Sub
#End Region

#Region "The tooth chart"
    ' The tooth pictures Tann(11..48) are chosen with a click (TannValgt, shaded as the small pickers' squares); a button of
    ' cmdTann gives the chosen teeth its marks, in the order of the form's image list (ImageList1: 0 attachment, 1 clasp,
    ' 2 screw (implant), 3 attachment and clasp, 4 attachment and screw, 5 all three, 6 screw and clasp, 7 the plain
    ' tooth; the buttons past the list clear as 7). The marks go to the teeth widget (ctl_Tenner.SettTann: implant,
    ' attachment, clasp), which LagreData saves with the order; TannKode keeps the button per tooth, as BlankSkjema
    ' clears it. A right button on a tooth takes its marks off.
    Private Sub Tann_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Tann.Click
        Dim i As Short = Tann.GetIndex(eventSender)
        TannValgt(i) = Not TannValgt(i)
        Tann(i).BackColor = IIf(TannValgt(i), System.Drawing.SystemColors.ControlDark, System.Drawing.Color.Transparent)
    End Sub

    Private Sub Tann_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Tann.MouseDown
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then SettTannMerker(Tann.GetIndex(eventSender), 7)
    End Sub

    Private Sub cmdTann_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTann.Click
        Dim Index As Short = cmdTann.GetIndex(eventSender)
        For i As Short = 11 To 48
            If TannValgt(i) Then
                SettTannMerker(i, Index)
                TannValgt(i) = False
                Tann(i).BackColor = System.Drawing.Color.Transparent
            End If
        Next
    End Sub

    Private Sub SettTannMerker(ByVal i As Short, ByVal Index As Short)
        If Index > 7 Then Index = 7
        TannKode(i) = Index
        TannFeste(i) = (Index = 0 Or Index = 3 Or Index = 4 Or Index = 5)
        TannKlamme(i) = (Index = 1 Or Index = 3 Or Index = 5 Or Index = 6)
        TannImp(i) = (Index = 2 Or Index = 4 Or Index = 5 Or Index = 6)
        ctl_Tenner.SettTann(i, TannImp(i), TannFeste(i), TannKlamme(i))
        IsDirty = True
    End Sub

    ' The settings button: the printouts' texts (frm_rptTekster, the technician slip among them), under the business's own
    ' texts where it keeps them, as the journal's print menu opens it (Journal.mRediger_Click).
    Private Sub cmdOppsett_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOppsett.Click
        Dim BLId As Integer = If(OPUS.Global.OpusGlobal.Instance.ActiveBusiness.UseCompanySpecificReportTexts, OPUS.Global.OpusGlobal.Instance.ActiveBusiness.BLID, 0)
        Using f = New frm_rptTekster(BLId)
            f.ShowDialog()
        End Using
    End Sub
#End Region

End Class
