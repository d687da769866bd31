' Handles the coverage combo and the price type option buttons on this form, keeping the shown
' hourly rate, reference tariff and price fields in step with the user's choice. A coverage change
' first resolves a reference tariff, then shows or hides controls according to the active
' insurance system, and finally reprices the amount unless the form is still starting up. A price
' type change recomputes the hourly rate, sets one text box's background and reprices the same
' way. Option Strict Off permits the late-bound Checked read on the event sender and assigning the
' number 0 to a Text property.
Option Strict Off
Option Explicit On

Imports StorForms
Imports syFField
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports Rallavik.BusinessLogic.Service.RuleEngine

Partial Friend Class frmNoEndreRefusjon
	Inherits OPUS.UI.General.frmBase
	
	
	''' <summary>
	''' When True, the coverage handler skips looking up, loading and showing a reference tariff.
	''' </summary>
	Private bSettPriser As Boolean

	
	

    Private Sub SettDeb()
        ' Blank or zero amount, or non-numeric or zero minutes, clears the rate.
        If BNum(tBel.Text) <> 0 And IsNumeric(txtMin.Text) And Val(txtMin.Text) <> 0 Then

            ' Turns an amount for the given minutes into an amount per hour; for example 450 over
            ' 30 minutes gives 450 * 60 / 30 = 900, shown without decimals.
            lblPriceType(0).Text = VB6.Format(BNum(tBel.Text) * 60 / Val(txtMin.Text), "####0")

        Else
            lblPriceType(0).Text = ""
        End If
    End Sub

    Private Sub cboDekning_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDekning.SelectedIndexChanged
        With cboDekning
            'frikort
            If VB6.GetItemData(cboDekning, .SelectedIndex) = 0 Then
                ' Item data 0 hides the tariff display and skips the lookup entirely.
                VisNoTrRef(False)
            Else
                If Not bSettPriser Then
                    'VIS VERDI
                    If lblRefTakstVerdi.Text = "" Then
                        ' A lookup is made only when no tariff is shown yet, so an existing value
                        ' is kept.
                        VelgNoTrRef(VB6.GetItemData(cboDekning, .SelectedIndex))
                    End If
                    If lblRefTakstVerdi.Text = "" Then
                        ' With no tariff chosen, the selection falls back to the first entry; if
                        ' that changes the index, this handler runs again for that entry.
                        .SelectedIndex = 0
                    Else
                        VB6.GetItemData(cboDekning, .SelectedIndex)
                    End If
                    If BNum(lblRefTakstVerdi.Text) > 0 Then
                        ' Details are loaded only for a positive tariff value; a blank label
                        ' counts as zero and skips this.
                        HentNoTrRef(lblRefTakstVerdi.Text)
                    End If
                    If VB6.GetItemData(cboDekning, .SelectedIndex) <> 0 Then
                        VisNoTrRef(True)
                    End If
                End If
            End If
            ' The chosen type is stored in the shared field before the display routines below use
            ' it.
            m_lNoRefType = VB6.GetItemData(cboDekning, .SelectedIndex)
            VisDirekte(m_lNoRefType)

            Select Case InsuranceSystem
                ' Only these systems show the two lines and the working-time check box, and only
                ' for a non-zero type; every branch unchecks the box.
                Case Norsk.OpusNInsuranceSystem.HTYPE, Norsk.OpusNInsuranceSystem.IS2007
                    If VB6.GetItemData(cboDekning, .SelectedIndex) = 0 Then
                        Line3.Visible = False
                        Line6.Visible = False
                        chkNoArbTid.Checked = False
                        chkNoArbTid.Visible = False
                    Else
                        Line3.Visible = True
                        Line6.Visible = True
                        chkNoArbTid.Checked = False
                        chkNoArbTid.Visible = True
                    End If
                    VisFrikort(m_lNoRefType)
                Case Norsk.OpusNInsuranceSystem.IS2008
                    Line3.Visible = False
                    Line6.Visible = False
                    chkNoArbTid.Checked = False
                    chkNoArbTid.Visible = False
                    ' From 2008 on the controls stay hidden and the type is cast to the enum of
                    ' its rule period before the matching display routine.
                    VisFrikort08(CType(m_lNoRefType, Norsk.OpusNRefType08))
                Case Norsk.OpusNInsuranceSystem.IS2009
                    Line3.Visible = False
                    Line6.Visible = False
                    chkNoArbTid.Checked = False
                    chkNoArbTid.Visible = False
                    VisFrikort09(CType(m_lNoRefType, Norsk.OpusNRefType09))
                Case Norsk.OpusNInsuranceSystem.IS2010
                    Line3.Visible = False
                    Line6.Visible = False
                    chkNoArbTid.Checked = False
                    chkNoArbTid.Visible = False
                    VisFrikort09(CType(m_lNoRefType, Norsk.OpusNRefType09))

                Case Norsk.OpusNInsuranceSystem.IS2011, Norsk.OpusNInsuranceSystem.IS2012, Norsk.OpusNInsuranceSystem.IS2013
                    Line3.Visible = False
                    Line6.Visible = False
                    chkNoArbTid.Checked = False
                    chkNoArbTid.Visible = False
                    VisFrikort09(CType(m_lNoRefType, Norsk.OpusNRefType09))
                Case Norsk.OpusNInsuranceSystem.IS2014
                    Line3.Visible = False
                    Line6.Visible = False
                    chkNoArbTid.Checked = False
                    chkNoArbTid.Visible = False
                    ' 2014 has its own display routine but still uses the 2009 enum.
                    VisFrikort14(CType(m_lNoRefType, Norsk.OpusNRefType09))

                Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018 _
                 , Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020, Norsk.OpusNInsuranceSystem.IS2021, Norsk.OpusNInsuranceSystem.IS2022 _
                 , Norsk.OpusNInsuranceSystem.IS2023
                    Line3.Visible = False
                    Line6.Visible = False
                    chkNoArbTid.Checked = False
                    chkNoArbTid.Visible = False
                    VisFrikort15(CType(m_lNoRefType, Norsk.OpusNRefType15))

                Case Norsk.OpusNInsuranceSystem.IS2024, Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                    Line3.Visible = False
                    Line6.Visible = False
                    chkNoArbTid.Checked = False
                    chkNoArbTid.Visible = False
                    ' 2024 onward reuses the 2015 enum with a separate routine; systems not listed
                    ' here change nothing in this block.
                    VisFrikort24(CType(m_lNoRefType, Norsk.OpusNRefType15))
            End Select


            VisBelopNavn(CType(VB6.GetItemData(cboDekning, .SelectedIndex), Norsk.OpusNRefType))
            ' Skipped during startup so that loading the form does not reprice.
            If Not bStartup Then
                VisRefCombo(m_lNoRefType)

                Dim value As Double
                If IsNumeric(tBel.Text) Then
                    value = CDbl(tBel.Text)
                    SettNoPriser(value, BStr(lblRefTakstVerdi.Text))
                Else
                    If tBel.Text <> "" Then
                        ' Non-numeric text such as "abc" is replaced by 0, repriced, then focused
                        ' and selected so the user can retype it.
                        tBel.Text = 0
                        value = CDbl(tBel.Text)
                        SettNoPriser(value, BStr(lblRefTakstVerdi.Text))
                        tBel.Focus()
                        selText(tBel)
                    Else
                        value = 0
                        ' An empty amount reprices with zero for both arguments, ignoring the
                        ' tariff label.
                        SettNoPriser(value, 0)
                    End If
                End If
            End If
        End With
    End Sub

    Private Sub optPriceType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPriceType.CheckedChanged
        ' CheckedChanged also fires for the button being unchecked; only the newly checked one
        ' acts.
        If eventSender.Checked Then
            Dim Index As Short = optPriceType.GetIndex(eventSender)

            ShowToothTechnique()

            ' The hourly rate depends on the price type, so it is recomputed here.
            SettDeb()
            Select Case Index
                Case 0
                    ' The field stays read-only for every index; only the background differs:
                    ' index 0 copies txtDKSFU's colour, 1 to 4 are white.
                    txtDKdanmark.ReadOnly = True
                    txtDKdanmark.BackColor = txtDKSFU.BackColor
                Case 1, 2, 3, 4
                    txtDKdanmark.ReadOnly = True
                    txtDKdanmark.BackColor = System.Drawing.Color.White
            End Select
            ' Same repricing as the coverage handler: a numeric amount is used, non-numeric text
            ' is reset to 0, and an empty amount gives zero.
            If Not bStartup Then
                Dim value As Double

                If IsNumeric(tBel.Text) Then
                    value = CDbl(tBel.Text)
                    SettNoPriser(value, BStr(lblRefTakstVerdi.Text))
                Else
                    If tBel.Text <> "" Then
                        tBel.Text = 0
                        value = CDbl(tBel.Text)
                        SettNoPriser(value, BStr(lblRefTakstVerdi.Text))
                        tBel.Focus()
                        selText(tBel)
                    Else
                        value = 0
                        SettNoPriser(value, 0)
                    End If
                End If
            End If
        End If
    End Sub

End Class
