' Recomputes prices on the form whenever one of its lists or check boxes changes, by passing the
' amount typed in tBel and the value shown in lblRefTakstVerdi to SettNoPriser. Each handler
' returns early while bStartup is set, so filling controls during setup does not trigger pricing.
' The cboRef and cboRefOrto handlers store the chosen item's ItemData in m_lNoRefSats before that
' guard, so it is current even during startup. cboAntall's handler only limits typing to a number
' from 1 to 99.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Partial Friend Class frmNoEndreRefusjon
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Declared String despite its prefix; the chkFrikort handler passes it to HentNoTrRef only
    ''' when it is not empty.
    ''' </summary>
    Dim m_lNoRefTakst As String
    ''' <summary>
    ''' Holds the ItemData of the item last selected in cboRef or cboRefOrto, whichever changed most
    ''' recently.
    ''' </summary>
    Dim m_lNoRefSats As Integer

    Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Keeps the text to a one- or two-digit number from 1 to 99. Setting Text raises this event
    ''' again, so trimming repeats until the text fits: "12a" becomes "12", and "05" becomes "0" and
    ''' then "".
    ''' </summary>
    Private Sub cboAntall_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAntall.TextChanged
        Dim sCombo, sVerdi As String
        Dim x As Short
        sCombo = CType(Me.cboAntall, System.Windows.Forms.ComboBox).Text
        If sCombo Like "[1-9]" Or sCombo Like "[1-9][0-9]" Then
            ' Searches from index 1, so item 0 is never matched; a matching item becomes the
            ' selection.
            For x = 1 To 99
                sVerdi = VB6.GetItemString(Me.cboAntall, x)
                If sVerdi = sCombo Then
                    CType(Me.cboAntall, System.Windows.Forms.ComboBox).SelectedIndex = x
                    Exit For
                End If
            Next x
        Else
            ' Drops only the last character; the re-raised event handles any remaining bad
            ' characters.
            If sCombo <> "" Then CType(Me.cboAntall, System.Windows.Forms.ComboBox).Text = VB.Left(sCombo, VB.Len(sCombo) - 1)
        End If
        ' Puts the caret at the end with nothing selected, so the next keystroke appends rather
        ' than replacing the text.
        CType(Me.cboAntall, System.Windows.Forms.ComboBox).SelectionStart = VB.Len(CType(Me.cboAntall, System.Windows.Forms.ComboBox).Text)
        CType(Me.cboAntall, System.Windows.Forms.ComboBox).SelectionLength = 0

    End Sub













    Private Sub cboRef_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRef.SelectedIndexChanged

        m_lNoRefSats = VB6.GetItemData(Me.cboRef, Me.cboRef.SelectedIndex)

        ' The guard comes after m_lNoRefSats is read, so that value is set even while the form
        ' starts up.
        If bStartup Then Exit Sub

        ' A numeric amount is priced as typed. Non-numeric text is replaced by 0, priced, then
        ' focused and selected so the user can retype it. An empty box prices with 0 and 0.
        If IsNumeric(Me.tBel.Text) Then
            ' HentNoTrRef runs first, and only when the label holds a value above 0.
            If BNum(Me.lblRefTakstVerdi.Text) > 0 Then HentNoTrRef(Me.lblRefTakstVerdi.Text)
            SettNoPriser(CType(Me.tBel.Text, Double), BStr(Me.lblRefTakstVerdi.Text))
        Else
            If Me.tBel.Text <> "" Then
                Me.tBel.Text = 0
                If BNum(Me.lblRefTakstVerdi.Text) > 0 Then HentNoTrRef(Me.lblRefTakstVerdi.Text)
                SettNoPriser(CType(Me.tBel.Text, Double), BStr(Me.lblRefTakstVerdi.Text))
                Me.tBel.Focus()
                selText(Me.tBel)
            Else
                SettNoPriser(0, 0)
            End If
        End If


    End Sub

    Private Sub cboRefOrto_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRefOrto.SelectedIndexChanged

        m_lNoRefSats = VB6.GetItemData(Me.cboRefOrto, Me.cboRefOrto.SelectedIndex)

        ' PasProsent becomes 100 only when the chosen item's ItemData is 3, otherwise 0. It is set
        ' before the startup guard.
        PasProsent = IIf(m_lNoRefSats = 3, 100, 0)

        If bStartup Then Exit Sub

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

    ''' <summary>
    ''' Same pricing pattern as the list handlers, with no state of its own.
    ''' </summary>
    Private Sub cboTimeTillegg_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTimeTillegg.SelectedIndexChanged

        If bStartup Then Exit Sub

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

    ''' <summary>
    ''' Same pricing pattern, with the guard written as an If block instead of an early exit.
    ''' </summary>
    Private Sub chkBrukFulltHon_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBrukFulltHon.CheckStateChanged
        If Not bStartup Then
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
        End If

    End Sub

    Private Sub chkFrikort_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFrikort.CheckStateChanged

        If bStartup Then Exit Sub

        ' Only when the box becomes unchecked and m_lNoRefTakst is not empty does HentNoTrRef run
        ' with that value before pricing.
        If CType(Me.chkFrikort, System.Windows.Forms.CheckBox).CheckState = System.Windows.Forms.CheckState.Unchecked And m_lNoRefTakst <> "" Then HentNoTrRef(m_lNoRefTakst)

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

    ''' <summary>
    ''' Same pricing pattern; only the checkbox that triggers it differs.
    ''' </summary>
    Private Sub chkNoArbTid_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNoArbTid.CheckStateChanged

        If Not bStartup Then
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
        End If

    End Sub

    ''' <summary>
    ''' Same pricing pattern as the other check boxes.
    ''' </summary>
    Private Sub chkTilleggSpesialist_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTilleggSpesialist.CheckStateChanged
        If Not bStartup Then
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
        End If

    End Sub

    ''' <summary>
    ''' Passes m_lNoRefType to VelgNoTrRef; this handler does not call SettNoPriser itself.
    ''' </summary>
    Private Sub cmdFinnRefTakst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFinnRefTakst.Click
        VelgNoTrRef(m_lNoRefType)

    End Sub

End Class
