' Copies the Norwegian refund settings on this form into the Fields of MainOpus.objJr.rs when the
' entry is saved. If a coverage entry is selected, the code requires a public tariff number, then
' fills in the tariff type, time, refund amounts, distribution, debiting, raised rate, additional
' charge and the FKHon fee fields from the option buttons, combo boxes and text boxes. Otherwise
' it clears those fields. The quantity step rewrites txtDKdanmark and txtDKSFU in place before the
' fee fields read them, so the order of steps matters and a second call would multiply again.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmNoEndreRefusjon
    Inherits OPUS.UI.General.frmBase

	''' <summary>
	''' If the tariff number check fails, the routine exits with InsuranceSystem already written,
	''' and all other fields keep their earlier values.
	''' </summary>
	Private Sub LagreNorsk11()
		' Index 0 counts as no coverage and goes to the Else branch, which clears the refund
		' fields.
		If Me.cboDekning.SelectedIndex > 0 Then
            MainOpus.objJr.rs.Fields("InsuranceSystem").Value = InsuranceSystem
			If Me.lblRefTakstVerdi.Text <> "" Then
                MainOpus.objJr.rs.Fields("TakstIDRef").Value = lblRefTakstVerdi.Text
			Else
                Call OPUS.UI.General.UserMessage.ShowWarning(Me, "Off. takstnummer må angis")
                Exit Sub
			End If

            ' Select Case True takes the first checked option button; if none is checked, Takst
            ' keeps its previous value.
            Select Case True
                Case optPriceType(1).Checked
                    MainOpus.objJr.rs.Fields("Takst").Value = "H"
                Case optPriceType(2).Checked
                    MainOpus.objJr.rs.Fields("Takst").Value = "M"
                Case optPriceType(3).Checked
                    MainOpus.objJr.rs.Fields("Takst").Value = "L"
                Case optPriceType(4).Checked
                    MainOpus.objJr.rs.Fields("Takst").Value = "E"
                Case optPriceType(0).Checked
                    MainOpus.objJr.rs.Fields("Takst").Value = "T"
            End Select

			' Only the time tariff (option 0) stores minutes; CShort needs whole-number text in
			' Short range. An empty box leaves TidsDebTid as it was.
			If optPriceType(0).Checked = True Then
                If Me.txtMin.Text <> "" Then
                    MainOpus.objJr.rs.Fields("TidsDebTid").Value = CShort(txtMin.Text)
                End If
			Else
                MainOpus.objJr.rs.Fields("TidsDebTid").Value = System.DBNull.Value
            End If

            ' These form values are defaults; the technician amount below can replace RefHon.
            MainOpus.objJr.rs.Fields("RefHon").Value = Ref_
            MainOpus.objJr.rs.Fields("RefBel").Value = Hon_

            ' A visible, non-blank technician amount overrides RefHon. For example, "250" stores
            ' 250, while "0" stores null instead of zero.
            If txtTandTeknik.Visible = True AndAlso Trim(txtTandTeknik.Text) <> "" Then
                Dim iReffusjon As Double
                iReffusjon = CDbl(Trim(txtTandTeknik.Text))
                If iReffusjon <> 0 Then
                    MainOpus.objJr.rs.Fields("RefHon").Value = iReffusjon
                Else
                    MainOpus.objJr.rs.Fields("RefHon").Value = System.DBNull.Value
                End If
            End If

			' A numeric quantity is stored in CodeX and scales both amount boxes in place. For
			' example, txtDKSFU 300 with quantity 2 becomes 600, and that is the value FKHon or
			' FKHon1 receives below.
			If Me.cboAntall.Text <> "" And VB.IsNumeric(Me.cboAntall.Text) Then
				MainOpus.objJr.rs.Fields("CodeX").Value = Me.cboAntall.Text
				If VB.IsNumeric(Me.txtDKdanmark.Text) Then
					txtDKdanmark.Text = CStr(CDbl(txtDKdanmark.Text) * CDbl(cboAntall.Text))
				End If

				If VB.IsNumeric(Me.txtDKSFU.Text) Then
					txtDKSFU.Text = CStr(CDbl(Me.txtDKSFU.Text) * CDbl(cboAntall.Text))
				End If
			End If

			'----Hvis bruker sorterer under refusjon - Avlastning,
			'----Prioritert tann i fast tanntapsekvens, beh.grad i spes. tilfelle (Orto)
			'----Lagres OrtoOppgjor-verdien i feltet Refusjon. Ellers det numeriske verdi for
			'----Refusjon-koden
            m_lNoRefType = GetItemData(cboDekning, cboDekning.SelectedIndex)

            ' For 27, Fordeling is written as 16 and Refusjon gets the item data plus 75; for
            ' example, item data 3 gives 78. m_lNoRefType is then set back to 27 so that the
            ' FKHon2 checks below still see 27.
            Select Case m_lNoRefType
                Case 7
                    MainOpus.objJr.rs.Fields("Refusjon").Value = GetItemData(cboRefOrto, cboRefOrto.SelectedIndex)
                    MainOpus.objJr.rs.Fields("Fordeling").Value = m_lNoRefType
                Case 27
                    ''''det vil være bedre å endre feltvert til refusjon fra æ til 503''''
                    m_lNoRefType = 16
                    MainOpus.objJr.rs.Fields("Refusjon").Value = GetItemData(cboRef, cboRef.SelectedIndex) + 75
                    MainOpus.objJr.rs.Fields("Fordeling").Value = m_lNoRefType
                    m_lNoRefType = 27
                Case Else
                    MainOpus.objJr.rs.Fields("Refusjon").Value = GetItemData(cboRef, cboRef.SelectedIndex)
                    MainOpus.objJr.rs.Fields("Fordeling").Value = m_lNoRefType
            End Select
            ' Runs after the Select above, so for tariff 501 the cboTid item data replaces
            ' whatever Refusjon was set to there.
            If lblRefTakstVerdi.Text = "501" Then  'Hvis 501 - Tidsenhet i stedet for refusjon
                MainOpus.objJr.rs.Fields("Refusjon").Value = GetItemData(cboTid, cboTid.SelectedIndex)
            End If

            ' Reads the coverage item data again rather than m_lNoRefType. In these four cases a
            ' checked free-card box wins over direct debiting.
            Select Case GetItemData(cboDekning, cboDekning.SelectedIndex)
                Case 9, 11, 12, 18
                    'Her må vi sjekke ut flere muligheter!!
                    If chkFrikort.CheckState = CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Debitering").Value = "F"
                    ElseIf chkDirekte.CheckState = CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Debitering").Value = "D"
                    Else
                        MainOpus.objJr.rs.Fields("Debitering").Value = System.DBNull.Value
                    End If
                Case Else
                    If chkDirekte.CheckState = CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Debitering").Value = "D"
                    Else
                        MainOpus.objJr.rs.Fields("Debitering").Value = System.DBNull.Value
                    End If
            End Select

            ' ForhojdErs is written only under IS2011; other insurance systems leave the field
            ' unchanged.
            Select Case InsuranceSystem
                Case Norsk.OpusNInsuranceSystem.IS2011
                    If PasProsent = 100 Then
                        ''''Forhøyd sats''''
                        MainOpus.objJr.rs.Fields("ForhojdErs").Value = True ' - IS = 2011
                    Else
                        MainOpus.objJr.rs.Fields("ForhojdErs").Value = False ' - IS = 2011
                    End If
                Case Else
                    'do nothing
            End Select

            ' The additional charge applies only to the time tariff. For example, surcharge index
            ' 2 with the specialist box checked gives 4; no surcharge with the specialist box
            ' gives 5; any other tariff type gives 0. The value is stored as text.
            Dim iAdditionalCharge As Integer
            If optPriceType(0).Checked = True Then
                ' FkHonTime is written only when the office time tariff is positive; otherwise the
                ' old value stays.
                If m_lNoOffTimeTakst > 0 Then
                    MainOpus.objJr.rs.Fields("FkHonTime").Value = m_lNoOffTimeTakst
                End If

                iAdditionalCharge = 0
                If cboTimeTillegg.SelectedIndex > 0 Then
                    iAdditionalCharge = cboTimeTillegg.SelectedIndex
                    If chkTilleggSpesialist.CheckState = CheckState.Checked Then
                        iAdditionalCharge = iAdditionalCharge + 2
                    End If
                ElseIf chkTilleggSpesialist.CheckState = CheckState.Checked Then
                    iAdditionalCharge = 5
                End If
            Else
                iAdditionalCharge = 0
            End If

            MainOpus.objJr.rs.Fields("AdditionalCharge").Value = CStr(iAdditionalCharge)

            ' The scaled SFU amount goes into FKHon for direct debiting and into FKHon1 otherwise.
            ' The other field is nulled, so at most one of the two holds a value.
            If VB.IsNumeric(txtDKSFU.Text) Then
                If chkDirekte.CheckState = CheckState.Checked Then
                    MainOpus.objJr.rs.Fields("FKHon").Value = CDbl(txtDKSFU.Text)
                    MainOpus.objJr.rs.Fields("FKHon1").Value = System.DBNull.Value
                Else
                    MainOpus.objJr.rs.Fields("FKHon1").Value = CDbl(txtDKSFU.Text)
                    MainOpus.objJr.rs.Fields("FKHon").Value = System.DBNull.Value
                End If
            Else
                MainOpus.objJr.rs.Fields("FKHon").Value = System.DBNull.Value
                MainOpus.objJr.rs.Fields("FKHon1").Value = System.DBNull.Value
            End If

            '--- Behandlingsplan_Orto verdi må være 0 hvis det er Ytre del dekning
            If VB.IsNumeric(txtDKdanmark.Text) Then
                ' The IS2011, IS2012 and IS2013 branches do the same thing. For coverage 27,
                ' FKHon2 takes the SFU amount when not direct and the danmark amount when direct;
                ' every other case takes the danmark amount. Only txtDKdanmark is tested as
                ' numeric, so the SFU text is handed to BNum as it is.
                If InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2011 Then 'Hvis IS = 2011
                    If m_lNoRefType = 27 Then
                        ' Hvis verdien er innskrevet for "Ytre del" dekning setter vi verdi for Behandlingsplan_Orto feltet vi den valgte verdien
                        ' av type Behandlingsplan_Orto
                        If chkDirekte.Checked = False Then
                            MainOpus.objJr.rs.Fields("FKHon2").Value = BNum(txtDKSFU.Text) ' Avlastning, Beh.grad i spes. tilfelle,
                        Else
                            MainOpus.objJr.rs.Fields("FKHon2").Value = BNum(txtDKdanmark.Text) 'Prioritert tann i fast tanntapsekvens
                        End If
                    Else
                        MainOpus.objJr.rs.Fields("FKHon2").Value = BNum(txtDKdanmark.Text)
                    End If
                ElseIf InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2012 Then
                    'Dette ble gjort fordi innføringen av IS = 2012
                    If m_lNoRefType = 27 Then
                        ' Hvis verdien er innskrevet for "Ytre del" dekning setter vi verdi for Behandlingsplan_Orto feltet vi den valgte verdien
                        ' av type Behandlingsplan_Orto
                        If chkDirekte.Checked = False Then
                            MainOpus.objJr.rs.Fields("FKHon2").Value = BNum(txtDKSFU.Text) ' Avlastning, Beh.grad i spes. tilfelle,
                        Else
                            MainOpus.objJr.rs.Fields("FKHon2").Value = BNum(txtDKdanmark.Text) 'Prioritert tann i fast tanntapsekvens
                        End If
                    Else
                        MainOpus.objJr.rs.Fields("FKHon2").Value = BNum(txtDKdanmark.Text)
                    End If
                ElseIf InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2013 Then
                    If m_lNoRefType = 27 Then
                        ' Hvis verdien er innskrevet for "Ytre del" dekning setter vi verdi for Behandlingsplan_Orto feltet vi den valgte verdien
                        ' av type Behandlingsplan_Orto
                        If chkDirekte.Checked = False Then
                            MainOpus.objJr.rs.Fields("FKHon2").Value = BNum(txtDKSFU.Text) ' Avlastning, Beh.grad i spes. tilfelle,
                        Else
                            MainOpus.objJr.rs.Fields("FKHon2").Value = BNum(txtDKdanmark.Text) 'Prioritert tann i fast tanntapsekvens
                        End If
                    Else
                        MainOpus.objJr.rs.Fields("FKHon2").Value = BNum(txtDKdanmark.Text)
                    End If
                Else
                    MainOpus.objJr.rs.Fields("FKHon2").Value = BNum(txtDKdanmark.Text)
                End If
            Else
                ' A non-numeric danmark amount leaves FKHon2 null no matter which insurance system
                ' is in use.
                MainOpus.objJr.rs.Fields("FKHon2").Value = System.DBNull.Value
            End If
        Else

            ' Without coverage, ForhojdErs is set to False rather than null. Takst, TidsDebTid,
            ' RefHon, RefBel, CodeX and Debitering are not touched here, while TakstID and
            ' TakstIDText, which the other branch never writes, are cleared.
            MainOpus.objJr.rs.Fields("Fordeling").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("TakstIDRef").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("Refusjon").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("Fordeling").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("ForhojdErs").Value = False
            MainOpus.objJr.rs.Fields("AdditionalCharge").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("FKHon").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("FKHon1").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("FKHon2").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("FkHonTime").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("TakstID").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("TakstIDText").Value = System.DBNull.Value
        End If

    End Sub

End Class
