' Decides how far a journal line's refund can be edited, and recomputes prices when the tariff
' code or the time choice changes. CheckEditMode reads the Journal row by ID and maps its TVRID
' and Fakturert values to a mode, which LockEditMode turns into enabled or disabled controls.
' CheckInsurance and the cboTid handler both read the tariff code in lblRefTakstVerdi and the
' amount in tBel, call HentNoTrRef and SettNoPriser, and replace a non-numeric amount with 0. Both
' return at once while bStartup is set.
Imports Opus
Imports euro
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmNoEndreRefusjon
	Inherits OPUS.UI.General.frmBase
    ''' <summary>
    ''' Values returned by CheckEditMode and handled by LockEditMode; Undefined shares the value 0
    ''' with Standard, so a Select Case on it always lands in the Standard branch.
    ''' </summary>
    Private Enum _editMode
        Standard = 0
        BehDato = 1
        NoEdit = 2
        ' OK saves the refund of 2014 on only in Undefined, the mode a line the load finds editable (Standard) is in.
        Undefined = Standard
    End Enum

    ''' <summary>
    ''' Only marks the date/time as changed; no price is recomputed here.
    ''' </summary>
    Private Sub cboBehTime_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBehTime.Click
        isDirtyDatoTid = True
    End Sub

    ''' <summary>
    ''' Starts at Standard, so a missing row (EOF) keeps the line fully editable. A TVRID above 0
    ''' gives NoEdit whatever Fakturert holds; TVRID 0 gives Standard when not invoiced and BehDato
    ''' when invoiced. Example: TVRID 0, Fakturert True gives BehDato. A negative TVRID matches none
    ''' of the branches and stays Standard.
    ''' </summary>
    Private Function CheckEditMode(ByVal _id As Integer) As _editMode
        Dim rsData As New ADODB.Recordset
        CheckEditMode = _editMode.Standard
        rsData.Open("Select ID,FaktID,BetID,Fakturert,TVRID From Journal Where ID=" & _id, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If rsData.EOF = False Then
            If BNum(rsData.Fields("TVRID").Value) > 0 Then
                CheckEditMode = _editMode.NoEdit
            ElseIf BNum(rsData.Fields("TVRID").Value) = 0 And rsData.Fields("Fakturert").Value = False Then
                CheckEditMode = _editMode.Standard
            ElseIf BNum(rsData.Fields("TVRID").Value) = 0 And rsData.Fields("Fakturert").Value = True Then
                CheckEditMode = _editMode.BehDato

            End If
        End If
        ' There is no early exit above, so the recordset is closed on every normal return.
        rsData.Close()
    End Function
    ''' <summary>
    ''' NoEdit disables all seven controls, including OKPB. BehDato locks the refund and fee frames
    ''' and the tariff combo but leaves date, time, the find-time button and OK usable. Any other
    ''' value leaves the controls as they were.
    ''' </summary>
    Private Sub LockEditMode(ByVal _mode As _editMode)
        Select Case _mode
            Case _editMode.Standard
                fraNoTrygdRef.Enabled = True
                fraHon.Enabled = True
                cboNoTrygdetakst.Enabled = True
                dtpBehDato.Enabled = True
                cboBehTime.Enabled = True
                cmdFinnBehTid.Enabled = True
                OKPB.Enabled = True
            Case _editMode.NoEdit
                fraNoTrygdRef.Enabled = False
                fraHon.Enabled = False
                cboNoTrygdetakst.Enabled = False
                dtpBehDato.Enabled = False
                cboBehTime.Enabled = False
                cmdFinnBehTid.Enabled = False
                OKPB.Enabled = False
            Case _editMode.BehDato
                fraNoTrygdRef.Enabled = False
                fraHon.Enabled = False
                cboNoTrygdetakst.Enabled = False
                dtpBehDato.Enabled = True
                cboBehTime.Enabled = True
                cmdFinnBehTid.Enabled = True
                OKPB.Enabled = True
        End Select
    End Sub

	''' <summary>
	''' Each insurance system branch runs the same steps: look up the tariff, recompute prices from
	''' tBel, then shorten certain codes. The branches differ only in which codes get shortened. An
	''' InsuranceSystem value not listed does nothing.
	''' </summary>
	Private Sub CheckInsurance()
        If bStartup Then Exit Sub
		Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018
                ' An empty code exits before any lookup, so prices keep their previous values.
                If lblRefTakstVerdi.Text = "" Then Exit Sub
                HentNoTrRef(lblRefTakstVerdi.Text)
                If IsNumeric(tBel.Text) Then
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                ElseIf tBel.Text <> "" Then 
                    tBel.Text = 0
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                    tBel.Focus()
                    Call selText(tBel)
                Else 
                    ' An empty amount clears prices by passing 0 for both the amount and the code.
                    Call SettNoPriser(0, 0)
                End If
                ' Shortening happens after SettNoPriser, so prices use the full five-character
                ' code while the label then shows the first three characters. Example: "50115"
                ' becomes "501".
                If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Or DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50120" Or DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50115" Or DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50110" Then
                    lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2019
                If lblRefTakstVerdi.Text = "" Then Exit Sub
                HentNoTrRef(lblRefTakstVerdi.Text)
                If IsNumeric(tBel.Text) Then
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                ElseIf tBel.Text <> "" Then 
                    tBel.Text = 0
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                    tBel.Focus()
                    Call selText(tBel)
                Else 
                    Call SettNoPriser(0, 0)
                End If
                ' From IS2019 on, only "50130" is shortened; "50120", "50115" and "50110" stay as
                ' they are.
                If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Then
                    lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2020
                If lblRefTakstVerdi.Text = "" Then Exit Sub
                HentNoTrRef(lblRefTakstVerdi.Text)
                If IsNumeric(tBel.Text) Then
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                ElseIf tBel.Text <> "" Then
                    tBel.Text = 0
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                    tBel.Focus()
                    Call selText(tBel)
                Else
                    Call SettNoPriser(0, 0)
                End If
                If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Then
                    lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2021
                If lblRefTakstVerdi.Text = "" Then Exit Sub
                HentNoTrRef(lblRefTakstVerdi.Text)
                If IsNumeric(tBel.Text) Then
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                ElseIf tBel.Text <> "" Then
                    tBel.Text = 0
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                    tBel.Focus()
                    Call selText(tBel)
                Else
                    Call SettNoPriser(0, 0)
                End If
                If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Then
                    lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2022
                If lblRefTakstVerdi.Text = "" Then Exit Sub
                HentNoTrRef(lblRefTakstVerdi.Text)
                If IsNumeric(tBel.Text) Then
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                ElseIf tBel.Text <> "" Then 
                    tBel.Text = 0
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                    tBel.Focus()
                    Call selText(tBel)
                Else 
                    Call SettNoPriser(0, 0)
                End If
                If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Then
                    lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2023
                If lblRefTakstVerdi.Text = "" Then Exit Sub
                HentNoTrRef(lblRefTakstVerdi.Text)
                If IsNumeric(tBel.Text) Then
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                ElseIf tBel.Text <> "" Then 
                    tBel.Text = 0
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                    tBel.Focus()
                    Call selText(tBel)
                Else 
                    Call SettNoPriser(0, 0)
                End If
                If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Then
                    lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2024
                If lblRefTakstVerdi.Text = "" Then Exit Sub
                HentNoTrRef(lblRefTakstVerdi.Text)
                If IsNumeric(tBel.Text) Then
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                ElseIf tBel.Text <> "" Then
                    tBel.Text = 0
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                    tBel.Focus()
                    Call selText(tBel)
                Else
                    Call SettNoPriser(0, 0)
                End If
                If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Then
                    lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                End If
            ' IS2025 and IS2026 share one branch.
            Case Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                If lblRefTakstVerdi.Text = "" Then Exit Sub
                HentNoTrRef(lblRefTakstVerdi.Text)
                If IsNumeric(tBel.Text) Then
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                ElseIf tBel.Text <> "" Then
                    tBel.Text = 0
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                    tBel.Focus()
                    Call selText(tBel)
                Else
                    Call SettNoPriser(0, 0)
                End If
                If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Then
                    lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                End If
        End Select
	End Sub

    ''' <summary>
    ''' Runs on each time selection outside startup and stores the ItemData of the selected cboRef
    ''' entry in m_lNoRefSats, even though cboRef is hidden further down.
    ''' </summary>
    Private Sub cboTid_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTid.SelectedIndexChanged
        If bStartup Then Exit Sub
        m_lNoRefSats = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
        If IsNumeric(tBel.Text) Then
            ' For the base code "501" or any of the four long codes, the tariff is fetched again
            ' as "501" plus the ItemData of the chosen time. Example: ItemData 20 gives "50120".
            If lblRefTakstVerdi.Text = "501" Or lblRefTakstVerdi.Text = "50130" Or lblRefTakstVerdi.Text = "50120" Or lblRefTakstVerdi.Text = "50115" Or lblRefTakstVerdi.Text = "50110" Then
                HentNoTrRef("501" & VB6.GetItemData(cboTid, cboTid.SelectedIndex))
            End If
            ' The price code is the label text with the time ItemData appended. With label "501"
            ' and ItemData 30, SettNoPriser receives "50130".
            Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text) & CStr(VB6.GetItemData(cboTid, cboTid.SelectedIndex)))
            ' Switches the panel to time mode: the time combo and its caption are shown, and both
            ' refund combos are hidden.
            Line7.Visible = True
            lblRefusjon.Visible = True
            cboRef.Visible = False
            cboRefOrto.Visible = False
            cboTid.Visible = True
            lblRefusjon.Text = "Tidsbruk"
        ElseIf tBel.Text <> "" Then 
            tBel.Text = 0
            Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
            tBel.Focus()
            Call selText(tBel)
        Else 
            Call SettNoPriser(0, 0)
        End If
    End Sub

End Class
