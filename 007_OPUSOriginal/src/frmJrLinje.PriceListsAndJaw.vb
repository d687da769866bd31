' Adapts the journal-line form to the active language setting, group code and rate value: it shows
' or hides the price-type, invoicing, specialist and jaw controls. It rebuilds a text from the
' material grid and reacts to changes in the treatment grid and the pricelist, treatment and
' insurance combos by calling HentData or SettPriser. It also manages the coverage-lock banner,
' which grows the form and pushes controls down. The accumulated banner offset is kept in
' _coverageBannerShift, so showing and hiding the banner must go through SetCoverageBanner to stay
' balanced.
#Region "Imports Directives"
Option Explicit On

Imports OPUS.Finance
Imports OPUS.UI.General
Imports System.Security
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
#End Region

#Region "Each PartialClass of Partial class frmJrLinje"
Partial Public Class frmJrLinje
	Inherits OPUS.UI.General.frmBase

#Region " Windows Form Designer generated code "

#Region " Methods "

#Region " Private Methods "




	''' <summary>
	''' optPriceType0 is always made visible. Only the Norwegian paths change the other four
	''' options. A rate value of 81 outside insurance system 200807 forces option 0 checked and
	''' hides the rest. For other languages, visibility is left as it was.
	''' </summary>
	Private Sub SetDebit()
		Try

			optPriceType0.Visible = True
			If UpgradeSupport.OpusLang = UsedLanguage.Norwegian And _insuranceSystem <> 200807 Then
				If Val(Me.TakstVerdiL.Text) = 81 Then
					optPriceType0.Visible = True
					optPriceType0.Checked = True
					ShowPriceOptions(False)
				Else
					ShowPriceOptions(True)
				End If
			ElseIf UpgradeSupport.OpusLang = UsedLanguage.Norwegian Then
			ShowPriceOptions(True)
			End If

		Catch ex As Exception
			VisErr(Me, ex, "frmJrLinje.SetDebit")
		End Try

	End Sub

	''' <summary>
	''' chkCreateTVR2008 appears only if Ctrl is held at the moment this runs. On every other path,
	''' both boxes are unchecked before being hidden, so a hidden box never keeps a checked state.
	''' </summary>
	Private Sub ShowInvoiced()

		Try
			If GrpCode = 24100 And UpgradeSupport.OpusLang = UsedLanguage.Norwegian And Not optPriceType0.Checked Then
				chkFakturerad.Visible = True
				If System.Windows.Forms.Control.ModifierKeys = System.Windows.Forms.Keys.Control Then
					Me.chkCreateTVR2008.Visible = True
				End If
			Else
				Me.chkFakturerad.CheckState = System.Windows.Forms.CheckState.Unchecked
				Me.chkFakturerad.Visible = False
				Me.chkCreateTVR2008.CheckState = System.Windows.Forms.CheckState.Unchecked
				Me.chkCreateTVR2008.Visible = False
			End If
		Catch ex As Exception
			VisErr(Me, ex, "frmJrLinje.ShowInvoiced")
		End Try


	End Sub

	''' <summary>
	''' Only the SwedishFinland setting acts here. The frame is hidden first and reshown only when a
	''' selected row qualifies. A specialist rate selects item 0 of the refilled combo. Otherwise, a
	''' positive HygRefund with a hygienist as active employee selects item 1. Both depend on the
	''' order FillcboFiDebitering fills it in.
	''' </summary>
	Private Sub ShowSpecialist()
		Try

			Select Case UpgradeSupport.OpusLang
				Case UsedLanguage.SwedishFinland

					DebiteringsFrame.Visible = False
					If _rowSelected = True Then
						If txtIncuranceCode.Visible = True Then
							If OPUS.[Global].OpusGlobal.Instance().App.UsesInsuranceSystem = True Then

								If IsSpecialistRate(UpgradeSupport.pubWID, UCase(DataKonv.IkkeNull(_selectedRow("InsuranceCode")))) = True Then
									DebiteringsFrame.Visible = True
									FillcboFiDebitering(cboDebitering)
									cboDebitering.SelectedIndex = 0
								Else
									If (DataKonv.IkkeNullTall(_selectedRow("HygRefund")) > 0 And OPUS.[Global].OpusGlobal.Instance().ActiveEmployee.EmployeeType = EmployeeType.Hygienist) = True Then
										DebiteringsFrame.Visible = True
										FillcboFiDebitering(cboDebitering)
										cboDebitering.SelectedIndex = 1
									End If
								End If
							End If
						End If
					End If
			End Select

		Catch ex As Exception
			VisErr(Me, ex, "frmJrLinje.ShowSpecialist")
		End Try

	End Sub

	''' <summary>
	''' Toggles the four non-default price options together with their labels; optPriceType0 is
	''' handled by the callers.
	''' </summary>
	Private Sub ShowPriceOptions(ByRef bVisible As Boolean)
		Try

			optPriceType1.Visible = bVisible
			optPriceType2.Visible = bVisible
			optPriceType3.Visible = bVisible
			optPriceType4.Visible = bVisible

			lblPriceType1.Visible = bVisible
			lblPriceType2.Visible = bVisible
			lblPriceType3.Visible = bVisible
			lblPriceType4.Visible = bVisible

		Catch ex As Exception
			VisErr(Me, ex, "frmJrLinje.ShowPriceOptions")
		End Try
	End Sub


	''' <summary>
	''' Builds one line per grid row. Cell values go into Value by each column's visible header
	''' position, so the text follows the on-screen column order. Empty cells are skipped, and
	''' Amount and Measurement are appended last. Example: Material "A" at position 0, Color "B" at
	''' 2, Amount "2", Measurement "mm" gives "A, B 2 mm". Visible positions must stay within 0 to
	''' 11 to fit the array.
	''' </summary>
	Private Function BuildDynamicText() As String

		Try
			BuildDynamicText = ""
			Dim Value(11) As String
			Dim Separator As String = ""

			If GrpCode = 29401 Then ' GrpCode Ortho with special separator
				BuildDynamicText = String.Empty
				Exit Function
			End If

			' Value is not cleared between rows; the nine assignments below overwrite the same
			' slots on every row.
			For i As Short = 0 To grdTTekst.Rows.Count - 1
				Value(grdTTekst.DisplayLayout.Bands(0).Columns("Material").Header.VisiblePosition) = grdTTekst.Rows(i).Cells("Material").Text
				Value(grdTTekst.DisplayLayout.Bands(0).Columns("Bonding").Header.VisiblePosition) = grdTTekst.Rows(i).Cells("Bonding").Text
				Value(grdTTekst.DisplayLayout.Bands(0).Columns("Etch").Header.VisiblePosition) = grdTTekst.Rows(i).Cells("Etch").Text
				Value(grdTTekst.DisplayLayout.Bands(0).Columns("Liner").Header.VisiblePosition) = grdTTekst.Rows(i).Cells("Liner").Text
				Value(grdTTekst.DisplayLayout.Bands(0).Columns("Color").Header.VisiblePosition) = grdTTekst.Rows(i).Cells("Color").Text
				Value(grdTTekst.DisplayLayout.Bands(0).Columns("Cement").Header.VisiblePosition) = grdTTekst.Rows(i).Cells("Cement").Text
				Value(grdTTekst.DisplayLayout.Bands(0).Columns("System").Header.VisiblePosition) = grdTTekst.Rows(i).Cells("System").Text
				Value(grdTTekst.DisplayLayout.Bands(0).Columns("Irrigation").Header.VisiblePosition) = grdTTekst.Rows(i).Cells("Irrigation").Text
				Value(grdTTekst.DisplayLayout.Bands(0).Columns("TopFilling").Header.VisiblePosition) = grdTTekst.Rows(i).Cells("TopFilling").Text

				If BuildDynamicText.Length > 0 Then
					BuildDynamicText = BuildDynamicText & Environment.NewLine
				End If

				For k As Short = 0 To Value.Length - 1
					If Not Value(k) Is Nothing Then
						If Value(k).Length > 0 Then
							BuildDynamicText = BuildDynamicText & Separator & Value(k)
							Separator = ", "
						End If
					End If
				Next

				' Reset so the next row's first value gets no leading comma.
				Separator = ""
				BuildDynamicText = BuildDynamicText & " " & grdTTekst.Rows(i).Cells("Amount").Text & " " & grdTTekst.Rows(i).Cells("Measurement").Text

			Next i
		Catch ex As Exception
			VisErr(Me, ex, "frmJrLinje.BuildTheTextHomer")
		End Try

	End Function

	Private Sub dgvTreatments_SelectionChanged(sender As Object, e As EventArgs)
		
		If IsLoadingNewTexts = True Or bLoaded = False Then
			Exit Sub
		End If

		' Keys.Shift, Control and Alt are 0x10000, 0x20000 and 0x40000, so dividing by 65536 gives
		' Shift = 1, Ctrl = 2 and Ctrl+Shift = 3. Example: holding Ctrl gives 0x20000 \ 65536 = 2.
		Dim Selector As Short = CShort(System.Windows.Forms.Control.ModifierKeys \ 65536) ' Integer division, remove the 16 bits

		' Punkttekst legges p†:
		On Error GoTo _errHand

		' Ctrl+Shift appends the treatment text on the same line; Ctrl appends it on a new line.
		' Any other combination replaces the text through SettAvListe.
		Select Case Selector
			Case 3
				Me.tTekst.Text = Me.tTekst.Text & " " & Me.dgvTreatments(2, dgvTreatments.CurrentRow.Index).Value.ToString
			Case 2
				Me.tTekst.Text = Me.tTekst.Text & ControlChars.CrLf & Me.dgvTreatments(2, dgvTreatments.CurrentRow.Index).Value.ToString
			Case Else
				SettAvListe()
		End Select

		' Normalizes to exactly one trailing space so the next appended text is separated.
		Me.tTekst.Text = Trim(Me.tTekst.Text) & " "
		If BuildText = True Then
			grdTTekst.Rows(0).Cells("Tekst").Value = Trim(Me.tTekst.Text) & " "
			grdTTekst.Refresh()
			grdTTekst.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
		End If
		Me.tTekst.SelectionStart = Len(Me.tTekst.Text) ' Set cursor to last in text
		Me.tTekst.SelectionLength = 0
		Me.tTekst.Focus()

		cboDekning.Enabled = True
		If UpgradeSupport.OpusLang = CShort(UsedLanguage.InsuranceNo) Then
			_treatmentChosen = True
			ApplyCoverageLock()
		End If

		' SetTVR2008 runs only on a plain selection (no modifier keys), and never for group 24600.
		If Selector = 0 AndAlso GrpCode <> 24600 Then
			SetTVR2008()
		End If

		Exit Sub
_errHand:
		ErrMod.VisErr("frmJrLinje.SelectTreatement")
		Err.Clear()

	End Sub

	''' <summary>
	''' Reverting SelectedIndex raises this handler again at once, before the flag check below. The
	''' flag therefore alternates between the nested and outer call, which shows the message once
	''' per refused change and leaves the flag false afterwards.
	''' </summary>
	Private Sub cboPricelist_SelectedIndexChanged(sender As Object, e As EventArgs)

		If Not bFormLoaded Then
			Return
		End If

		If _canChangePricelist = False Then

			cboPricelist.SelectedIndex = _loadedPricelistIndex
			If _displayedWarningChangePricelist = False Then
				UserMessage.ShowInformation(ProjectResources.NYJRREG_MissingAccessToChangePricelist)
				_displayedWarningChangePricelist = True
			Else
				_displayedWarningChangePricelist = False
			End If
		Else
			HandleListChoice()
		End If

	End Sub

	Private Sub cboTreatmentlist_SelectedIndexChanged(sender As Object, e As EventArgs)

		If Not bFormLoaded Then
			Return
		End If

		HandleListChoice()

	End Sub

	''' <summary>
	''' Both the pricelist and treatment-list combos funnel into this single reload.
	''' </summary>
	Private Sub HandleListChoice()

		HentData()

	End Sub

	Private Sub cboInsurancelist_SelectedIndexChanged(sender As Object, e As EventArgs)

		If bFormLoaded = False Then
			Exit Sub
		End If

		_referencePriceListLoaded = False

		' The treatment-grid selection is remembered across HentData and restored by row index.
		' This assumes the reloaded grid still has a row at that index.
		Dim selectedIndex As Integer = -1

		If dgvTreatments.SelectedRows.Count > 0 Then
			selectedIndex = dgvTreatments.SelectedRows(0).Index
		End If

		HentData()

		If selectedIndex > -1 Then
			dgvTreatments.Rows(selectedIndex).Selected = True
		End If

	End Sub
#End Region

#End Region

#End Region

#Region " Event Handlers "

#Region " dropdowns, option and checkbox events "







	''' <summary>
	''' Keeps at least one material row: removing the last remaining row is followed by adding a
	''' blank one. Delete(False) removes without a confirmation prompt.
	''' </summary>
	Private Sub cmdRemoveMaterialRow_Click(sender As Object, e As EventArgs)
		If grdTTekst.Rows.All.Length > 1 Then
			grdTTekst.Rows(grdTTekst.Rows.All.Length - 1).Delete(False)
		Else
			grdTTekst.Rows(grdTTekst.Rows.All.Length - 1).Delete(False)
			grdTTekst.Rows.Band.AddNew()
		End If
	End Sub

	Private Sub cmdAddMaterialRow_Click(sender As Object, e As EventArgs)
		grdTTekst.Rows.Band.AddNew()
	End Sub



	Private Sub chkTilleggSpesialistIs_CheckedChanged(sender As Object, e As EventArgs)
		If bFormLoaded = False Then Exit Sub
		SettPriser()
	End Sub

	Private Sub cboRefIs_SelectedIndexChanged(sender As Object, e As EventArgs)
		If bFormLoaded = False Then Exit Sub
		SettPriser()
	End Sub

	Private Sub txtTandTeknik_Enter(sender As Object, e As EventArgs)
		Try
			If txtTandTeknik.Text <> "" Then
				txtTandTeknik.SelectionStart = 0
				txtTandTeknik.SelectionLength = Len(txtTandTeknik.Text)
			End If
		Catch ex As Exception
			VisErr(Me, ex, "frmJrLinje.txtTandTeknik_Enter")
		End Try
	End Sub


    ''' <summary>
    ''' m_dTekniker holds the technician amount currently included in tBel. Each edit subtracts that
    ''' old amount and adds the new one. Example: tBel 1000, previous amount 200, new text 350 gives
    ''' 1000 - 200 + 350 = 1150, and 350 becomes the stored amount. Non-numeric input removes the
    ''' old amount and stores 0.
    ''' </summary>
    Private Sub txtTandTeknik_TextChanged(sender As Object, e As EventArgs)

	    If UpgradeSupport.OpusLang <> UsedLanguage.Swedish Then Exit Sub

        ' Amount and teknik is decided by the txtTandTeknik and is removed from tBel
        ' in opt-events below
			If IsNumeric(Trim(txtTandTeknik.Text)) And IsNumeric(Trim(tBel.Text)) Then
				If m_dTekniker < BNum(txtTandTeknik.Text) Then
					tBel.Text = CStr(BNum(tBel.Text) - m_dTekniker + BNum(txtTandTeknik.Text))
				Else
					tBel.Text = CStr(BNum(tBel.Text) - m_dTekniker + BNum(txtTandTeknik.Text))
				End If
                m_dTekniker = BNum(txtTandTeknik.Text)
            Else
				tBel.Text = CStr(BNum(tBel.Text) - m_dTekniker)
				m_dTekniker = 0
			End If
	End Sub

	''' <summary>
	''' Every column read by BuildDynamicText, plus Amount and Measurement, is restricted to
	''' drop-down list picks.
	''' </summary>
	Private Sub grdTTekst_InitializeLayout(sender As Object, e As InitializeLayoutEventArgs)
		Dim Layout As UltraGridLayout = e.Layout

		Layout.Bands(0).Columns("Material").Style = ColumnStyle.DropDownList
		Layout.Bands(0).Columns("Bonding").Style = ColumnStyle.DropDownList
		Layout.Bands(0).Columns("Etch").Style = ColumnStyle.DropDownList
		Layout.Bands(0).Columns("Liner").Style = ColumnStyle.DropDownList
		Layout.Bands(0).Columns("Cement").Style = ColumnStyle.DropDownList
		Layout.Bands(0).Columns("System").Style = ColumnStyle.DropDownList
		Layout.Bands(0).Columns("Irrigation").Style = ColumnStyle.DropDownList
		Layout.Bands(0).Columns("TopFilling").Style = ColumnStyle.DropDownList

		Layout.Bands(0).Columns("Color").Style = ColumnStyle.DropDownList
		Layout.Bands(0).Columns("Measurement").Style = ColumnStyle.DropDownList
		Layout.Bands(0).Columns("Amount").Style = ColumnStyle.DropDownList

	End Sub

	''' <summary>
	''' Same coverage handling as in the selection handler, for clicks that do not change the
	''' selection.
	''' </summary>
	Private Sub dgvTreatments_Click(sender As Object, e As EventArgs)

		If UpgradeSupport.OpusLang = CShort(UsedLanguage.InsuranceNo) Then
			cboDekning.Enabled = True
			_treatmentChosen = True
			ApplyCoverageLock()
		End If

	End Sub

	''' <summary>
	''' Nothing happens until a treatment has been chosen. Index 0 of cboDekning skips the lock
	''' lookup, and an empty banner text hides the banner.
	''' </summary>
	Private Sub ApplyCoverageLock()

		If Not _treatmentChosen Then
			Return
		End If

		Dim coverageLock As OPUS.BusinessLogic.Helpers.EeaCoverageLock = Nothing

		If cboDekning.SelectedIndex > 0 Then
			coverageLock = GetCoverageLock()
		End If

		If coverageLock Is Nothing Then
			SetCoverageBanner("")
		Else
			Dim bannerText = OPUS.BusinessLogic.Helpers.EeaMessages.ForCoverageLock(coverageLock, "dd.MM.yyyy")
			SetCoverageBanner(bannerText)
		End If

	End Sub



	''' <summary>
	''' An empty text hides the banner and reverses the whole accumulated shift. Otherwise, the
	''' label gets right padding wide enough for the button and a height of at least 32. It is
	''' placed at cboTn's unshifted top (current top minus the shift). Content then moves by the
	''' difference between the label bottom and the shift already applied.
	''' </summary>
	Private Sub SetCoverageBanner(bannerText As String)

		If bannerText = "" Then
			lblCoverageLock.Visible = False
			btnEeaFillInPersonalia.Visible = False
			ShiftCoverageBannerContent(-_coverageBannerShift)
		Else
			btnEeaFillInPersonalia.Text = UpgradeSupport.LoadResString("NYJRREG_EeaFillInPersonalia")
			Dim btnSize As Size = btnEeaFillInPersonalia.GetPreferredSize(Size.Empty)
			Dim pad As Integer = lblCoverageLock.Padding.Left
			lblCoverageLock.Padding = New Padding(pad, pad, 2 * pad + btnSize.Width, pad)
			lblCoverageLock.Text = "⚠ " & bannerText
			Dim bannerLeft As Integer = Me.frameText.Left
			Dim bannerWidth As Integer = Me.cboTn.Right - bannerLeft
			Dim labelTextHeight As Integer = lblCoverageLock.GetPreferredSize(New Size(bannerWidth, 0)).Height
			Dim totalHeight As Integer = Math.Max(32, Math.Max(labelTextHeight, btnSize.Height + lblCoverageLock.Padding.Vertical))
			lblCoverageLock.Bounds = New Rectangle(bannerLeft, Me.cboTn.Top - _coverageBannerShift, bannerWidth, totalHeight)
			' Example: cboTn at 100 and a 40-high label give bottom 140, so a first call shifts by
			' 140. Repeating with the same height finds cboTn at 240, places the label back at 100
			' and shifts by 0.
			ShiftCoverageBannerContent(lblCoverageLock.Bottom - _coverageBannerShift)
			lblCoverageLock.Visible = True
			lblCoverageLock.BringToFront()
			' Centers the button vertically: a label at top 100 and height 40 with a 24-high
			' button puts it at 100 + 8 = 108.
			btnEeaFillInPersonalia.Location = New Point(lblCoverageLock.Right - pad - btnSize.Width, lblCoverageLock.Top + (lblCoverageLock.Height - btnSize.Height) \ 2)
			btnEeaFillInPersonalia.Visible = True
			btnEeaFillInPersonalia.BringToFront()
		End If

	End Sub

	''' <summary>
	''' Grows the client area by the shift and moves top-anchored direct child controls down by the
	''' same amount. Controls also anchored at the bottom were already stretched by the resize, so
	''' removing the shift from their height keeps their size. The banner label and button are
	''' skipped because SetCoverageBanner places them itself.
	''' </summary>
	Private Sub ShiftCoverageBannerContent(shift As Integer)

		If shift = 0 Then
			Return
		End If

		_coverageBannerShift += shift
		Me.ClientSize = New Size(Me.ClientSize.Width, Me.ClientSize.Height + shift)

		For Each c As Control In Me.Controls()

			If c Is lblCoverageLock OrElse c Is btnEeaFillInPersonalia Then Continue For

			If (c.Anchor And AnchorStyles.Top) <> 0 Then
				c.Top += shift
				If (c.Anchor And AnchorStyles.Bottom) <> 0 Then
					c.Height -= shift
				End If
			End If

		Next c

	End Sub

#End Region

#Region " DataGrid Events "

#End Region

#End Region


	''' <summary>
	''' Decides jaw-combo and "amount only once" visibility per language. bMustEnterJaw is reset on
	''' each call and set only on the Norwegian rate-value path.
	''' </summary>
	Private Sub ShowJaw()
		' du er tvunget til ˆ velge kjeve hvis du velger behandling for sˆyle, rot, krone, 
		' murekoste eller kirurgi
		' Hvis man har valgt sˆyle, rot eller Kirurgi skal det bare tillegges kr. 400,-,
		' hvis det er tillagt en sˆyle eller rot p† samme kjeve. Hvis det er i underkjeven 
		' tillegges det kr. 200,- (for hver sˆyle og rot). Denne funksjonaliteten settes i 
		' settTekst/settAvliste

		Dim bSyle As Boolean
		Dim bRot As Boolean
		Dim i As Short
		Dim j As Short
		Dim s As String
		Dim kj As Short

		Try

			bMustEnterJaw = False
			Select Case UpgradeSupport.OpusLang
				Case UsedLanguage.InsuranceNo
					lblJaw.Visible = False
					cboJaw.Visible = False
					cboJaw.Enabled = False
				Case UsedLanguage.Norwegian
					' Under insurance system 200807, the jaw combo is driven by group code and
					' defaults to the item whose data is 0.
					If _insuranceSystem = 200807 Then
						Select Case GrpCode
							Case 26200, 27000, 28100
								lblJaw.Visible = True
								cboJaw.Visible = True
								cboJaw.Enabled = True
								chkAmountOnlyOnce.Visible = True
								chkAmountOnlyOnce.Text = UpgradeSupport.LoadResString(4131)
							Case 26400
								chkAmountOnlyOnce.Visible = True
								chkAmountOnlyOnce.Text = UpgradeSupport.LoadResString(4130)

							Case 29100

								lblJaw.Visible = True
								cboJaw.Visible = True
								cboJaw.Enabled = True

						End Select

						If GrpCode >= 29200 And GrpCode < 29400 Then
							lblJaw.Visible = True
							cboJaw.Visible = True
							cboJaw.Enabled = True
						End If

						If cboJaw.Visible = True Then
							For i = 0 To cboJaw.Items.Count - 1
								If GetItemData(cboJaw, i) = 0 Then
									cboJaw.SelectedIndex = i
									Exit For
								End If
							Next
						End If
					Else
						' Outside 200807, the listed rate values require a jaw. A default jaw is
						' derived from the text before the first space of each tooth item, so
						' every displayed name needs a space.
						Select Case Val(TakstVerdiL.Text)
							Case 71 To 76, 84 To 85, 89, 881 To 887, 33 To 35
								bMustEnterJaw = True
								lblJaw.Visible = True
								cboJaw.Visible = True
								For i = 0 To cboTn.Items.Count - 1
									j = CShort(InStr(1, (CType(cboTn.Items.Item(i), comboItemMarkedTeeth)).Displayedname, " ", CompareMethod.Text))
									s = Mid((CType(cboTn.Items.Item(i), comboItemMarkedTeeth)).Displayedname, 1, j - 1)
									' Comparisons are textual, so two-digit values order
									' numerically but shorter or longer strings can also fall
									' inside these ranges.
									If (s >= CStr(11) And s <= CStr(28)) Or (s >= CStr(51) And s <= CStr(55)) Or (s >= CStr(61) And s <= CStr(65)) Then
										bSyle = True
									ElseIf (s >= CStr(31) And s <= CStr(48)) Or (s >= CStr(71) And s <= CStr(75)) Or (s >= CStr(81) And s <= CStr(85)) Then
										bRot = True
									End If
								Next
								' Items in the first group only give 1, items in the second group
								' only give 2, both give 3 and none give 0. The jaw item with
								' matching item data is then selected.
								If bSyle = True And bRot = True Then
									kj = 3
								ElseIf bSyle = True Then
									kj = 1
								ElseIf bRot = True Then
									kj = 2
								Else
									kj = 0
								End If

								For i = 0 To cboJaw.Items.Count - 1
									If GetItemData(cboJaw, i) = kj Then
										cboJaw.SelectedIndex = i
										Exit For
									End If
								Next
							Case Else
								lblJaw.Visible = False
								cboJaw.Visible = False
						End Select

						' When the tooth combo is hidden or shows resource 322, the jaw stays
						' editable with text 4131. Any other tooth choice locks the jaw and shows
						' text 4130.
						If cboJaw.Visible = True Then
							If cboTn.Visible = False Then
								chkAmountOnlyOnce.Text = UpgradeSupport.LoadResString(4131)
								chkAmountOnlyOnce.Visible = True
								cboJaw.Enabled = True
							Else
								If (CType(cboTn.Items.Item(cboTn.SelectedIndex), comboItemMarkedTeeth)).Displayedname = UpgradeSupport.LoadResString(322) Then
									chkAmountOnlyOnce.Text = UpgradeSupport.LoadResString(4131)
									chkAmountOnlyOnce.Visible = True
									cboJaw.Enabled = True
								Else
									chkAmountOnlyOnce.Text = UpgradeSupport.LoadResString(4130)
									chkAmountOnlyOnce.Visible = True
									cboJaw.Enabled = False
								End If
							End If
						Else
							If cboTn.Visible = False Then
								chkAmountOnlyOnce.Visible = False
								cboJaw.Enabled = False
							Else
								If (CType(cboTn.Items.Item(cboTn.SelectedIndex), comboItemMarkedTeeth)).Displayedname = UpgradeSupport.LoadResString(322) Then
									chkAmountOnlyOnce.Visible = False
									cboJaw.Enabled = False
								Else
									If GrpMain = "U" Or GrpMain = "P" Then
										chkAmountOnlyOnce.Text = UpgradeSupport.LoadResString(4130)
										chkAmountOnlyOnce.Visible = True
										cboJaw.Enabled = False
									End If
								End If
							End If
						End If
					End If

				' For Swedish, the jaw combo is shown only when the tooth combo is hidden or shows
				' resource 322. In that case "amount only once" is hidden, and otherwise the
				' reverse applies.
				Case UsedLanguage.Swedish

					If cboTn.Visible = False Then
						chkAmountOnlyOnce.Visible = False
						lblJaw.Visible = True
						cboJaw.Visible = True
						cboJaw.Enabled = True
					Else
						If (CType(cboTn.Items.Item(cboTn.SelectedIndex), comboItemMarkedTeeth)).Displayedname = UpgradeSupport.LoadResString(322) Then
							chkAmountOnlyOnce.Visible = False
							lblJaw.Visible = True
							cboJaw.Visible = True
							cboJaw.Enabled = True
						Else
							chkAmountOnlyOnce.Visible = True
							lblJaw.Visible = False
							cboJaw.Visible = False
							cboJaw.Enabled = False
						End If
					End If

				' For Finnish settings, only the "amount only once" box is toggled; jaw controls
				' are left unchanged.
				Case UsedLanguage.Finnish, UsedLanguage.SwedishFinland
					If cboTn.Visible = False Then
						chkAmountOnlyOnce.Visible = False
					Else
						If (CType(cboTn.Items.Item(cboTn.SelectedIndex), comboItemMarkedTeeth)).Displayedname = UpgradeSupport.LoadResString(322) Then
							chkAmountOnlyOnce.Visible = False
						Else
							chkAmountOnlyOnce.Visible = True
						End If
					End If 'cboTn.Visible = False
			End Select

		Catch ex As Exception
			VisErr(Me, ex, "frmJrLinje.ShowJaw")
		End Try

	End Sub
End Class
#End Region
