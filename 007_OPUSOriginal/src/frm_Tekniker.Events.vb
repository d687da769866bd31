Option Strict Off
Option Explicit On
' frm_Tekniker's event handlers, which are not in the first commit: written from their names and the form's code. A change
' to any field of the order marks it changed (IsDirty, which BlankSkjema clears after blanking the fields); New blanks the
' order, Close closes the form, and Load fetches the teeth marks of the order (HentOpusData). The handlers that fetch, save,
' print or export an order wait with HentData/LagreData (frm_Tekniker.Gaps.vb) and are not written.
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


    ' Written for the shared EVENTS list (s5-ev7): Export writes the order (TSkjema ID) with its patient and journal notes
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

End Class
