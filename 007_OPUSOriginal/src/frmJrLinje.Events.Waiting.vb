Option Strict Off
Option Explicit On
' Left out: frmJrLinje's handlers written for the shared EVENTS list (issue 14) that wait, like the members they call,
' in frmJrLinje.Waiting.vb (LoadForm, SettNoPriser, SettDeb) or for members that stand nowhere (SettPriser, VelgNoTrRef,
' HentNoTrRef): the load as FKassen's loads its form (LoadForm); the Norwegian price conditions as the same controls of
' frmNoEndreRefusjon (a copy of this editor) price the line again (SettNoPriser from the amount and the reference rate);
' the Swedish conditions price the line again once the form is loaded, as chkTilleggSpesialistIs does (SettPriser).
Partial Public Class frmJrLinje

    Private Sub frmJrLinje_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        LoadForm()
    End Sub

    ' The amount and the reference rate priced again (the copy in frmNoEndreRefusjon repeats this in each handler).
    Private Sub PrisNoIgjen()
        If IsNumeric(Me.tBel.Text) Then
            SettNoPriser(CType(Me.tBel.Text, Double), BStr(Me.lblRefTakstVerdi.Text))
        Else
            If Me.tBel.Text <> "" Then
                Me.tBel.Text = 0
                SettNoPriser(CType(Me.tBel.Text, Double), BStr(Me.lblRefTakstVerdi.Text))
                Me.tBel.Focus()
                selText(Me.tBel)
            Else
                SettNoPriser(0, 0)
            End If
        End If
    End Sub

    Private Sub cboRef_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRef.SelectedIndexChanged
        m_lNoRefSats = VB6.GetItemData(Me.cboRef, Me.cboRef.SelectedIndex)
        If bStartup Then Exit Sub
        If IsNumeric(Me.tBel.Text) AndAlso BNum(Me.lblRefTakstVerdi.Text) > 0 Then HentNoTrRef(Me.lblRefTakstVerdi.Text)
        PrisNoIgjen()
    End Sub

    Private Sub cboRefOrto_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRefOrto.SelectedIndexChanged
        m_lNoRefSats = VB6.GetItemData(Me.cboRefOrto, Me.cboRefOrto.SelectedIndex)
        PasProsent = IIf(m_lNoRefSats = 3, 100, 0)
        If bStartup Then Exit Sub
        PrisNoIgjen()
    End Sub

    Private Sub chkFrikort_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFrikort.CheckStateChanged
        If bStartup Then Exit Sub
        If Me.chkFrikort.CheckState = System.Windows.Forms.CheckState.Unchecked And BNum(Me.lblRefTakstVerdi.Text) > 0 Then HentNoTrRef(Me.lblRefTakstVerdi.Text)
        PrisNoIgjen()
    End Sub

    Private Sub NoPrisVilkaar_Changed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTimeTillegg.SelectedIndexChanged, chkBrukFulltHon.CheckStateChanged, chkNoArbTid.CheckStateChanged, chkTilleggSpesialist.CheckStateChanged
        If Not bStartup Then PrisNoIgjen()
    End Sub

    Private Sub cmdFinnRefTakst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFinnRefTakst.Click
        VelgNoTrRef(m_lNoRefType)
    End Sub

    Private Sub SvPrisVilkaar_Changed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk65.CheckStateChanged, chkAb.CheckStateChanged, chkBarn.CheckStateChanged, chkFK100.CheckStateChanged, chkPar9.CheckStateChanged, chkPasient100.CheckStateChanged, chkTVR99.CheckStateChanged, chk99.CheckStateChanged
        If bFormLoaded = False Then Exit Sub
        SettPriser()
    End Sub

    ' The Swedish hourly rate: the fee is worked out again from the minutes and the chosen rate (SettDeb; s6-e).
    Private Sub cboTimeDeb_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTimeDeb.SelectedIndexChanged
        If bFormLoaded = False Then Exit Sub
        SettDeb()
    End Sub

End Class
