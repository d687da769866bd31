Imports System.Text
Imports log4net
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.BusinessLogic
Imports OPUS.Global
Imports OPUS.UI.General

Partial Public Class frmJrLinje
	Inherits OPUS.UI.General.frmBase











	''' <summary>
	''' Shared handler for the price-type radio buttons, which tells them apart by each button's Tag
	''' index; only the button that becomes checked does any work, because unchecking the old one
	''' raises this event too.
	''' </summary>
	Private Sub optPriceType_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs)
		If eventSender.Checked Then

			Dim Index As Short = eventSender.Tag
			Dim sTempPris As String = ""
			Dim sTempMin As String = ""

			Select Case Index
				' Index 0 is the time rate: the time-rate controls are shown, and the minutes
				' field gets "30" once the handler reaches its end.
				Case 0 'Spesialtakst
					sTempPris = ""
					sTempMin = "30"
					pbTimetakster.Visible = True
					Select Case OpusLang
						Case 0
							lstHon.Visible = True
						Case 2
							cboTimeDeb.Visible = True
						Case Else
							lstHon.Visible = True
					End Select

					lTimetakst.Visible = True
					lMin.Visible = True
					txtMin.Visible = True

					'The update of technique list should be done before the update of price list; the update of price
					'list might reset the technique list
					Call ShowToothTechnique()
					Call SettTimepriser()
					Call SettDeb()

				Case 1, 2, 3, 4
					sTempMin = ""
					pbTimetakster.Visible = False
					lstHon.Visible = False
					cboTimeDeb.Visible = False
					lTimetakst.Visible = False
					lMin.Visible = False
					txtMin.Visible = False
					' For types 1 to 4 the amount comes from the matching label, lblPriceType1 to
					' lblPriceType4; a label that is empty, a single space or "0" leaves the
					' amount empty.
					Dim pricetype As String = Me.PanelPriceType.Controls.Item("lblPriceType" & Index.ToString).Text

					If pricetype = "" Or pricetype = " " Or pricetype = "0" Then
						sTempPris = ""
					Else
						sTempPris = Me.PanelPriceType.Controls.Item("lblPriceType" & Index.ToString).Text

					End If

					Call ShowToothTechnique()

			End Select
			' The amount is written before the country-specific repricing below, which reads tBel.
			tBel.Text = sTempPris

			If OpusLang = 1 And bFormLoaded Then
				Call UpdateSio10T()
			End If

			If OpusLang = 0 And bFormLoaded Then
				Call SettNoNavPriser()

			ElseIf OpusLang = 4 And bFormLoaded Then
				' Language 4 prices from tBel: text that is not a number becomes 0 and is selected
				' for correction, and empty text prices with 0.
				Dim Fee1 As Double
				If IsNumeric(tBel.Text) = True Then
					Fee1 = tBel.Text
					Call SettIsPriser(Fee1)
				ElseIf tBel.Text <> "" Then
					tBel.Text = 0
					Fee1 = tBel.Text
					Call SettIsPriser(Fee1)
					tBel.Focus()
					SelText(tBel)
				Else
					Fee1 = 0
					Call SettIsPriser(Fee1)
				End If
			End If

			txtMin.Text = sTempMin

			' ShowInvoiced runs last because its result depends on whether price type 0 is
			' checked.
			ShowInvoiced()

		End If

	End Sub
End Class
