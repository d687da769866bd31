' Writes the refund and coverage choices made on this form into the current record of the shared
' recordset MainOpus.objJr.rs. When a coverage other than index 0 is selected, it first requires a
' public tariff number and then maps the price type, time, fees, refund code, debit mode,
' additional charge and amount fields. Otherwise it clears the refund-related fields. Along the
' way it rewrites the txtDKdanmark and txtDKSFU texts in place and sets m_lNoRefType, which the
' later amount logic reads.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports ADODB
Imports Norsk
Imports System
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General
Imports Rallavik.BusinessLogic


Partial Friend Class frmNoEndreRefusjon
	Inherits frmBase

	Private Sub LagreNorsk14()
		' Index 0 of cboDekning means no coverage, which sends control to the clearing branch at
		' the end.
		If cboDekning.SelectedIndex > 0 Then
			MainOpus.objJr.rs.Fields("InsuranceSystem").Value = InsuranceSystem
			If lblRefTakstVerdi.Text <> "" Then 'the de1 or de2 chech is already made; no other valuse than 5xx can be here.
				MainOpus.objJr.rs.Fields("TakstIDRef").Value = lblRefTakstVerdi.Text
			Else
				' Exiting here leaves InsuranceSystem already written to the record, while every
				' other field keeps its previous value.
				UserMessage.ShowWarning(Me, "Off. takstnummer må angis")
				Exit Sub
			End If

			' If no price type is checked, Takst keeps its previous value.
			If optPriceType(1).Checked = True Then
				MainOpus.objJr.rs.Fields("Takst").Value = "H"
			ElseIf optPriceType(2).Checked = True Then
				MainOpus.objJr.rs.Fields("Takst").Value = "M"
			ElseIf optPriceType(3).Checked = True Then
				MainOpus.objJr.rs.Fields("Takst").Value = "L"
			ElseIf optPriceType(4).Checked = True Then
				MainOpus.objJr.rs.Fields("Takst").Value = "E"
			ElseIf optPriceType(0).Checked = True Then
				MainOpus.objJr.rs.Fields("Takst").Value = "T"
			End If

			If optPriceType(0).Checked Then
				' CShort throws on non-numeric text or values above 32767. Empty text leaves the
				' stored time unchanged.
				If txtMin.Text <> "" Then MainOpus.objJr.rs.Fields("TidsDebTid").Value = CShort(txtMin.Text)
			Else
				MainOpus.objJr.rs.Fields("TidsDebTid").Value = DBNull.Value
			End If

			MainOpus.objJr.rs.Fields("RefHon").Value = Ref_
			MainOpus.objJr.rs.Fields("RefBel").Value = Hon_


			'sjekk om den tannteknikkfaktura
			Dim Con As Double
			' A nonzero dental-technician amount replaces the RefHon written just above, and zero
			' stores null. Non-numeric text would make CDbl throw.
			If txtTandTeknik.Visible = True Then
				If Trim(txtTandTeknik.Text) <> "" Then
					Con = CDbl(Trim(txtTandTeknik.Text))
					If Con <> 0 Then MainOpus.objJr.rs.Fields("RefHon").Value = Con Else MainOpus.objJr.rs.Fields("RefHon").Value = DBNull.Value
				End If
			End If


			' Both amount textboxes are multiplied in place, so 250 with quantity 3 becomes 750.
			' Because the text itself changes, calling this method again multiplies it again.
			If cboAntall.Text <> "" And IsNumeric(cboAntall.Text) Then
				MainOpus.objJr.rs.Fields("CodeX").Value = cboAntall.Text
				If IsNumeric(txtDKdanmark.Text) Then txtDKdanmark.Text = CDbl(txtDKdanmark.Text) * CDbl(cboAntall.Text)
				If IsNumeric(txtDKSFU.Text) Then txtDKSFU.Text = CDbl(txtDKSFU.Text) * CDbl(cboAntall.Text)
			End If

			' For type 27, Fordeling is stored as 16 and Refusjon as the cboRef item data plus 75,
			' so item data 3 gives 78. m_lNoRefType is then put back to 27 so the FKHon2 branch
			' below still sees it.
			m_lNoRefType = VB6.GetItemData(cboDekning, cboDekning.SelectedIndex)
			Select Case m_lNoRefType
				Case 7
					MainOpus.objJr.rs.Fields("Refusjon").Value = VB6.GetItemData(cboRefOrto, cboRefOrto.SelectedIndex)
					MainOpus.objJr.rs.Fields("Fordeling").Value = m_lNoRefType
				Case 27
					m_lNoRefType = 16 'Return m_lNoRefType to normal
					MainOpus.objJr.rs.Fields("Refusjon").Value = VB6.GetItemData(cboRef, cboRef.SelectedIndex) + 75
					MainOpus.objJr.rs.Fields("Fordeling").Value = m_lNoRefType
					m_lNoRefType = 27
				Case Else
					MainOpus.objJr.rs.Fields("Refusjon").Value = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
					MainOpus.objJr.rs.Fields("Fordeling").Value = m_lNoRefType
			End Select

			' Tariff 501 overrides whatever Refusjon was chosen above with the item data from
			' cboTid.
			If lblRefTakstVerdi.Text = "501" Then MainOpus.objJr.rs.Fields("Refusjon").Value = VB6.GetItemData(cboTid, cboTid.SelectedIndex)

			' Only coverages 9, 11, 12 and 18 allow the free-card value F, and it takes precedence
			' over direct debit D.
			Select Case VB6.GetItemData(cboDekning, cboDekning.SelectedIndex)
				Case 9, 11, 12, 18
					If chkFrikort.CheckState = System.Windows.Forms.CheckState.Checked Then  'Fr.kort
						MainOpus.objJr.rs.Fields("Debitering").Value = "F"
					ElseIf chkDirekte.CheckState = System.Windows.Forms.CheckState.Checked Then    'Skal det være direkte debitering?
						MainOpus.objJr.rs.Fields("Debitering").Value = "D"
					Else
						MainOpus.objJr.rs.Fields("Debitering").Value = DBNull.Value
					End If
				Case Else
					If chkDirekte.CheckState = System.Windows.Forms.CheckState.Checked Then 'Skal det være direkte debitering?
						MainOpus.objJr.rs.Fields("Debitering").Value = "D"
					Else
						MainOpus.objJr.rs.Fields("Debitering").Value = DBNull.Value
					End If
			End Select

			Select Case Me.InsuranceSystem
				Case OpusNInsuranceSystem.IS2014
					' ForhojdErs is set only under IS2014. Other systems leave the field as it
					' was.
					If (PasProsent = 100) Then
						MainOpus.objJr.rs.Fields("ForhojdErs").Value = True
					Else
						MainOpus.objJr.rs.Fields("ForhojdErs").Value = False
					End If
			End Select

			Dim lAdditionalCharge As Integer

			' The charge is the cboTimeTillegg index, plus 2 with the specialist box, or 5 for the
			' specialist box alone. For example, index 2 with the specialist box gives 4, and
			' non-time price types give 0.
			If optPriceType(0).Checked = True Then
				If m_lNoOffTimeTakst > 0 Then MainOpus.objJr.rs.Fields("FkHonTime").Value = m_lNoOffTimeTakst

				lAdditionalCharge = 0
				If cboTimeTillegg.SelectedIndex > 0 Then
					lAdditionalCharge = cboTimeTillegg.SelectedIndex
					If chkTilleggSpesialist.CheckState = System.Windows.Forms.CheckState.Checked Then lAdditionalCharge = lAdditionalCharge + 2
				ElseIf chkTilleggSpesialist.CheckState = System.Windows.Forms.CheckState.Checked Then
					lAdditionalCharge = 5
				End If

			Else
				lAdditionalCharge = 0
			End If

			MainOpus.objJr.rs.Fields("AdditionalCharge").Value = CStr(lAdditionalCharge)

			' With a numeric amount, exactly one of FKHon and FKHon1 holds it, chosen by direct
			' debit, and the other is null.
			If IsNumeric(txtDKSFU.Text) Then
				If chkDirekte.CheckState = System.Windows.Forms.CheckState.Checked Then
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
			' Under IS2011 to IS2014, type 27 without direct debit stores the SFU amount in
			' FKHon2. All other cases store the danmark amount. Both amounts have already been
			' multiplied by the quantity.
			If IsNumeric(txtDKdanmark.Text) Then
				If InsuranceSystem = OpusNInsuranceSystem.IS2011 Then
					'If utenlandske takst, credit note
					If m_lNoRefType = 27 Then
						If chkDirekte.Checked = False Then
							MainOpus.objJr.rs.Fields("FKHon2").Value = mod_Tekniker.BNum(txtDKSFU.Text)
						Else
							MainOpus.objJr.rs.Fields("FKHon2").Value = mod_Tekniker.BNum(txtDKdanmark.Text)
						End If
					Else
						MainOpus.objJr.rs.Fields("FKHon2").Value = mod_Tekniker.BNum(txtDKdanmark.Text)
					End If
				ElseIf InsuranceSystem = OpusNInsuranceSystem.IS2012 Then
					If m_lNoRefType = 27 Then
						If chkDirekte.Checked = False Then
							MainOpus.objJr.rs.Fields("FKHon2").Value = mod_Tekniker.BNum(txtDKSFU.Text)
						Else
							MainOpus.objJr.rs.Fields("FKHon2").Value = mod_Tekniker.BNum(txtDKdanmark.Text)
						End If
					Else
						MainOpus.objJr.rs.Fields("FKHon2").Value = mod_Tekniker.BNum(txtDKdanmark.Text)
					End If
				ElseIf InsuranceSystem = OpusNInsuranceSystem.IS2013 Then
					If m_lNoRefType = 27 Then
						If chkDirekte.Checked = False Then
							MainOpus.objJr.rs.Fields("FKHon2").Value = mod_Tekniker.BNum(txtDKSFU.Text)
						Else
							MainOpus.objJr.rs.Fields("FKHon2").Value = mod_Tekniker.BNum(txtDKdanmark.Text)
						End If
					Else
						MainOpus.objJr.rs.Fields("FKHon2").Value = mod_Tekniker.BNum(txtDKdanmark.Text)
					End If
				ElseIf InsuranceSystem = OpusNInsuranceSystem.IS2014 Then
					If m_lNoRefType = 27 Then
						If chkDirekte.Checked = False Then
							MainOpus.objJr.rs.Fields("FKHon2").Value = mod_Tekniker.BNum(txtDKSFU.Text)
						Else
							MainOpus.objJr.rs.Fields("FKHon2").Value = mod_Tekniker.BNum(txtDKdanmark.Text)
						End If
					Else
						MainOpus.objJr.rs.Fields("FKHon2").Value = mod_Tekniker.BNum(txtDKdanmark.Text)
					End If
				Else
					MainOpus.objJr.rs.Fields("FKHon2").Value = mod_Tekniker.BNum(txtDKdanmark.Text)
				End If
			Else
				MainOpus.objJr.rs.Fields("FKHon2").Value = System.DBNull.Value
			End If
		Else
			' TakstID and TakstIDText are cleared only on this path, and ForhojdErs becomes False
			' rather than null. Takst, TidsDebTid, RefHon, RefBel, CodeX and Debitering are left
			' untouched.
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
