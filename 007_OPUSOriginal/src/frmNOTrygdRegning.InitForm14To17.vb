Option Strict Off
Option Explicit On


Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Imports Opus.DataAccess
Imports Opus.Common

Partial Friend Class frmNOTrygdRegning
  Inherits OPUS.UI.General.frmBase

#Region "Private procedures for Form initialization"





  ''' <summary>
  ''' Puts the controls into the IS2008 state. The listed option buttons are cleared and disabled,
  ''' both coverage lists are emptied, the date list is hidden and the BehForm inputs are disabled.
  ''' </summary>
  Private Sub ResetValues08()

    Me.Frame7.Visible = True

    ' Only these indices are cleared. Any other optType08 element keeps its Checked and Enabled
    ' state. Each one is unchecked before it is disabled, so no disabled option stays selected.
    Me.optType08(3).Checked = False
    Me.optType08(3).Enabled = False
    Me.optType08(17).Checked = False
    Me.optType08(17).Enabled = False
    Me.optType08(15).Checked = False
    Me.optType08(15).Enabled = False
    Me.optType08(14).Checked = False
    Me.optType08(14).Enabled = False
    Me.optType08(12).Checked = False
    Me.optType08(12).Enabled = False
    Me.optType08(11).Checked = False
    Me.optType08(11).Enabled = False
    Me.optType08(9).Checked = False
    Me.optType08(9).Enabled = False
    Me.optType08(16).Checked = False
    Me.optType08(16).Enabled = False
    Me.optType08(18).Checked = False
    Me.optType08(18).Enabled = False
    Me.optType08(7).Checked = False
    Me.optType08(7).Enabled = False
    Me.optType08(19).Checked = False
    Me.optType08(19).Enabled = False
    Me.optType08(20).Checked = False
    Me.optType08(20).Enabled = False
    Me.optType08(21).Checked = False
    Me.optType08(21).Enabled = False
    Me.optType08(4).Checked = False
    Me.optType08(4).Enabled = False
    Me.optType08(5).Checked = False
    Me.optType08(5).Enabled = False
    Me.optType08(22).Checked = False
    Me.optType08(22).Enabled = False
    Me.optType08(23).Checked = False
    Me.optType08(23).Enabled = False
    Me.optType08(24).Checked = False
    Me.optType08(24).Enabled = False
    Me.optType08(25).Checked = False
    Me.optType08(25).Enabled = False
    ' For IS2008, options 25 and 26 are also hidden, whereas ResetValues09 makes them visible
    ' again.
    Me.optType08(25).Visible = False

    Me.optType08(26).Checked = False
    Me.optType08(26).Enabled = False
    Me.optType08(26).Visible = False

    ' These checkboxes are only disabled, not unchecked, so a checked value stays checked.
    Me.chkFrikort08(12).Enabled = False 'Aldersgrense
    Me.chkFrikort08(11).Enabled = False 'Øvre aldersgrense
    Me.chkFrikort08(9).Enabled = False 'Helt frikort(merknad)
    Me.chkFrikort08(16).Enabled = False 'Tenner
    Me.chkFrikort08(18).Enabled = False 'Behandlingsform
    Me.chkFrikort08(19).Enabled = False 'Periodisk undersøkelse
    Me.chkFrikort08(20).Enabled = False 'Periodisk undersøkelse
    Me.chkFrikort08(21).Enabled = False 'Periodisk undersøkelse
    Me.chkFrikort08(22).Enabled = False 'Utvidet undersøkelse
    Me.chkFrikort08(24).Enabled = False 'Type behandling

    ' The lists are emptied so no coverage entries from another system remain.
    Me.lstDekningsgrad08.Items.Clear()
    Me.lstDekningsgrad08.Enabled = False

    Me.lstDekningsgrad08F.Items.Clear()
    Me.lstDekningsgrad08F.Enabled = False

    Me.lstDato.Visible = False

    ' The combo is only disabled here, and its Visible setting is left to the calling init method.
    Me.lblBehForm.Visible = False
    Me.cboBehForm.Enabled = False

    Me.lblSykdomslistepunkt.Visible = False
    Me.txtSykdomslistepunkt.Enabled = False

  End Sub

  ''' <summary>
  ''' Same clearing as ResetValues08, except options 25 and 26 stay visible, the date list depends
  ''' on DirekteOppgjor, and the BehForm and Sykdomslistepunkt inputs are enabled.
  ''' </summary>
  Private Sub ResetValues09()

    'Clean values of optType08 (these are not used for 2009)
    Me.Frame7.Visible = True

    Me.optType08(3).Checked = False
    Me.optType08(3).Enabled = False
    Me.optType08(17).Checked = False
    Me.optType08(17).Enabled = False
    Me.optType08(15).Checked = False
    Me.optType08(15).Enabled = False
    Me.optType08(14).Checked = False
    Me.optType08(14).Enabled = False
    Me.optType08(12).Checked = False
    Me.optType08(12).Enabled = False
    Me.optType08(11).Checked = False
    Me.optType08(11).Enabled = False
    Me.optType08(9).Checked = False
    Me.optType08(9).Enabled = False
    Me.optType08(16).Checked = False
    Me.optType08(16).Enabled = False
    Me.optType08(18).Checked = False
    Me.optType08(18).Enabled = False
    Me.optType08(7).Checked = False
    Me.optType08(7).Enabled = False
    Me.optType08(19).Checked = False
    Me.optType08(19).Enabled = False
    Me.optType08(20).Checked = False
    Me.optType08(20).Enabled = False
    Me.optType08(21).Checked = False
    Me.optType08(21).Enabled = False
    Me.optType08(4).Checked = False
    Me.optType08(4).Enabled = False
    Me.optType08(5).Checked = False
    Me.optType08(5).Enabled = False
    Me.optType08(22).Checked = False
    Me.optType08(22).Enabled = False
    Me.optType08(23).Checked = False
    Me.optType08(23).Enabled = False
    Me.optType08(24).Checked = False
    Me.optType08(24).Enabled = False
    Me.optType08(25).Checked = False
    Me.optType08(25).Enabled = False
    ' Visible but unchecked and disabled, so they show without being selectable.
    Me.optType08(25).Visible = True
    Me.optType08(26).Checked = False
    Me.optType08(26).Enabled = False
    Me.optType08(26).Visible = True

    Me.chkFrikort08(12).Enabled = False 'Aldersgrense
    Me.chkFrikort08(11).Enabled = False 'Øvre aldersgrense
    Me.chkFrikort08(9).Enabled = False 'Helt frikort(merknad)
    Me.chkFrikort08(16).Enabled = False 'Tenner
    Me.chkFrikort08(18).Enabled = False 'Behandlingsform
    Me.chkFrikort08(19).Enabled = False 'Periodisk undersøkelse
    Me.chkFrikort08(20).Enabled = False 'Periodisk undersøkelse
    Me.chkFrikort08(21).Enabled = False 'Periodisk undersøkelse
    Me.chkFrikort08(22).Enabled = False 'Utvidet undersøkelse
    Me.chkFrikort08(24).Enabled = False 'Type behandling

    Me.lstDekningsgrad08.Items.Clear()
    Me.lstDekningsgrad08.Enabled = False

    Me.lstDekningsgrad08F.Items.Clear()
    Me.lstDekningsgrad08F.Enabled = False

    ' Without DirekteOppgjor, lstDato is not hidden and keeps its previous visibility.
    If DirekteOppgjor Then
      Me.lstDato.Visible = True
    End If

    ' Only Enabled is set here. Whether these controls are visible is decided by the calling init
    ' method.
    Me.cboBehForm.Enabled = True
    Me.txtSykdomslistepunkt.Enabled = True

  End Sub

#End Region




  ''' <summary>
  ''' Lays out the claim screen and sets the entitlement option. Only IS2014 gets ResetValues09
  ''' here. Other systems keep whatever optType08, coverage-list and BehForm state they already had.
  ''' </summary>
  Private Sub InitForm14()

    ' Any system other than IS2014 skips the reset, even though IS2009 to IS2013 still get the
    ' BehForm fields shown further down.
    Select Case Me.InsuranceSystem
      Case Norsk.OpusNInsuranceSystem.IS2014
        Call ResetValues09()
    End Select

    Me.Frame1.Height = 107 'Changed 43,71342,75
    ' The previous-municipality and previous-dentist rows are hidden, and their positions are
    ' reused below. The egenandel controls first take the diagnose row's Top, and only then do the
    ' diagnose and ICD10 controls move up to the TidlKommune row. Swapping those two groups would
    ' put both rows at the same height.
    Me.chkNyPasient.Visible = False
    Me.Line4.Visible = False
    Me.lblTidlKommune.Visible = False
    Me.txtTidlKommune.Visible = False
    Me.cmdTidlKommune.Visible = False
    Me.Line12.Visible = False
    Me.lblForrigeTannlege.Visible = False
    Me.txtForrigeTannlege.Visible = False
    Me.cmdForrigeTannlege.Visible = False

    'UPGRADE_WARNING: Couldn't resolve default property of object LabelEgenandel2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.lblEgenandelDato.Top = Me.lblDiagnose.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object LabelEgenandel2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.lblEgenandelTK.Top = Me.lblDiagnose.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object cmdGetKode2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.cmdGetEgenandelTK.Top = Me.cmdGetICD10.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object cboEgenandelDato2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.cboEgenandelDato.Top = Me.txtDiagnose.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object txtEgenandelTK2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.txtEgenandelTK.Top = Me.txtDiagnose.Top

    'UPGRADE_WARNING: Couldn't resolve default property of object lblDiagnose.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.lblDiagnose.Top = Me.lblTidlKommune.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object lblKode.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.lblICD10.Top = Me.lblTidlKommune.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object txtDiagnose.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.txtDiagnose.Top = Me.txtTidlKommune.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object txtKode.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.txtICD10.Top = Me.txtTidlKommune.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object cmdGetDiagnose.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.cmdGetICD10.Top = Me.cmdTidlKommune.Top

    Me.lblTidlKommune.Visible = False

    ' These controls are hidden at this point, so this Left and Width only show once something
    ' makes them visible.
    Me.lblForrigeTannlege.Left = 840
    Me.txtForrigeTannlege.Left = 780
    Me.txtForrigeTannlege.Width = 6195

    Me.lblEgenandelDato.Visible = True
    Me.Line15.Visible = True
    Me.lblEgenandelTK.Visible = True
    Me.txtEgenandelTK.Visible = True
    Me.cmdGetEgenandelTK.Visible = True
    Me.lblDiagnose.Visible = True
    Me.txtDiagnose.Visible = True
    Me.lblICD10.Visible = True
    Me.txtICD10.Visible = True
    Me.cmdGetICD10.Visible = True

    ' Frame8 takes Frame6's slot, and Frame6 is hidden below, so only one of them shows there.
    ' frameYrke stacks directly under Frame8 and must be placed after Frame8 has moved. For
    ' example, Top 120 and Height 90 put frameYrke at 210.
    Me.Frame8.Visible = True
    Me.Frame8.Top = Me.Frame6.Top
    Me.Frame8.Left = Me.Frame6.Left
    Me.frameYrke.Left = Me.Frame6.Left
    Me.frameYrke.Top = Me.Frame8.Top + Me.Frame8.Height
    Me.frameYrke.Visible = False
    Me.txtYrkeTenner.TextAlign = 0 '0 = left align, 1 = Right Align, 2 = Center
    Me.Frame9.Left = Me.Frame6.Left

    Dim hasDirekteOppgjor As Boolean = DirekteOppgjor

    Me.Frame4.Visible = False
    Me.Frame6.Visible = False

    Me.lstDekningsgrad08.Visible = False
    Me.lstDekningsgrad08F.Visible = False

    Me.Line10.Visible = False
    Me.Line11.Visible = False
    Me.Line13.Visible = False

    Me.Label3.Visible = False
    Me.Label4.Visible = False

    Me.txtAnbefaltBeløpTilsagn.Visible = False
    Me.txtAnbefaltBeløpTilleggssøknad.Visible = False

    ' The three sum boxes are relabelled as fee, refund and patient share regardless of the
    ' earlier captions.
    Me.lblSum2.Visible = True
    Me.lblSum2.Text = "Sum honorar"
    Me.txtSum2.Visible = True
    Me.lblSum3.Visible = True
    Me.lblSum3.Text = "Sum refusjon"
    Me.txtSum3.Visible = True
    Me.lblSum4.Visible = True
    Me.lblSum4.Text = "Sum egenandel"
    Me.txtSum4.Visible = True

    Me.Line8.Visible = False
    Me.Line2.Visible = False
    Me.Line9.Visible = False
    Me.lblFakturaForrigeDeloppgjør.Visible = False
    Me.cboDatoForrigeDeloppgjør.Visible = False
    Me.lblTidligereFakturert.Visible = False
    Me.txtBeløpTidligereFakturert.Visible = False

    ' The partial-settlement fields above are hidden and chkDeloppgjør is disabled, which leaves
    ' only the final-settlement checkbox usable.
    Me.chkSluttOppgjor.Visible = True
    Me.chkDeloppgjør.Enabled = False

    ' The treatment-form list is refilled with the Ingen reference type only after its controls
    ' are made visible. Systems outside this list leave the BehForm controls as the last reset
    ' left them.
    Select Case Me.InsuranceSystem
      Case Norsk.OpusNInsuranceSystem.IS2009, Norsk.OpusNInsuranceSystem.IS2010, Norsk.OpusNInsuranceSystem.IS2011, Norsk.OpusNInsuranceSystem.IS2012 _
         , Norsk.OpusNInsuranceSystem.IS2013, Norsk.OpusNInsuranceSystem.IS2014
        Me.lblBehForm.Visible = True
        Me.cboBehForm.Visible = True
        Me.lblSykdomslistepunkt.Visible = True
        Me.txtSykdomslistepunkt.Visible = True
        Call FillNoBehForm(Norsk.OpusNRefType14.Ingen)
    End Select

    ' If PasFDato is not a date, neither option is touched and the previous selection stays.
    If IsDate(objPas.PasFDato) Then
      ' Only calendar years are compared, not the birthday. A patient born on 31 December 2004
      ' counts as 21 on 1 January 2025 and gets optRettighet(1), although still 20.
      If DateAndTime.Year(Now) - DateAndTime.Year(objPas.PasFDato) < 21 Then
        Me.optRettighet(0).Checked = True
      Else
        Me.optRettighet(1).Checked = True
      End If
    End If

  End Sub

  ''' <summary>
  ''' Same layout as InitForm14. The reset runs only for IS2015 and IS2016, while the BehForm fields
  ''' are shown for IS2015 to IS2018.
  ''' </summary>
  Private Sub InitForm15()

    Select Case Me.InsuranceSystem
      Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016
        Call ResetValues09()
    End Select

    Me.Frame1.Height = 107 'Changed 43.71342
    Me.chkNyPasient.Visible = False
    Me.Line4.Visible = False
    Me.lblTidlKommune.Visible = False
    Me.txtTidlKommune.Visible = False
    Me.cmdTidlKommune.Visible = False
    Me.Line12.Visible = False
    Me.lblForrigeTannlege.Visible = False
    Me.txtForrigeTannlege.Visible = False
    Me.cmdForrigeTannlege.Visible = False

    'UPGRADE_WARNING: Couldn't resolve default property of object LabelEgenandel2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.lblEgenandelDato.Top = Me.lblDiagnose.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object LabelEgenandel2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.lblEgenandelTK.Top = Me.lblDiagnose.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object cmdGetKode2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.cmdGetEgenandelTK.Top = Me.cmdGetICD10.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object cboEgenandelDato2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.cboEgenandelDato.Top = Me.txtDiagnose.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object txtEgenandelTK2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.txtEgenandelTK.Top = Me.txtDiagnose.Top

    'UPGRADE_WARNING: Couldn't resolve default property of object lblDiagnose.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.lblDiagnose.Top = Me.lblTidlKommune.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object lblKode.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.lblICD10.Top = Me.lblTidlKommune.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object txtDiagnose.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.txtDiagnose.Top = Me.txtTidlKommune.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object txtKode.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.txtICD10.Top = Me.txtTidlKommune.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object cmdGetDiagnose.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.cmdGetICD10.Top = Me.cmdTidlKommune.Top

    Me.lblTidlKommune.Visible = False

    Me.lblForrigeTannlege.Left = 840
    Me.txtForrigeTannlege.Left = 780
    Me.txtForrigeTannlege.Width = 6195

    Me.lblEgenandelDato.Visible = True
    Me.Line15.Visible = True
    Me.lblEgenandelTK.Visible = True
    Me.txtEgenandelTK.Visible = True
    Me.cmdGetEgenandelTK.Visible = True
    Me.lblDiagnose.Visible = True
    Me.txtDiagnose.Visible = True
    Me.lblICD10.Visible = True
    Me.txtICD10.Visible = True
    Me.cmdGetICD10.Visible = True

    Me.Frame8.Visible = True
    Me.Frame8.Top = Me.Frame6.Top
    Me.Frame8.Left = Me.Frame6.Left
    Me.frameYrke.Left = Me.Frame6.Left
    Me.frameYrke.Top = Me.Frame8.Top + Me.Frame8.Height
    Me.frameYrke.Visible = False
    Me.txtYrkeTenner.TextAlign = 0 '0 = left align, 1 = Right Align, 2 = Center
    Me.Frame9.Left = Me.Frame6.Left

    Dim hasDirekteOppgjor = DirekteOppgjor

    Me.Frame4.Visible = False
    Me.Frame6.Visible = False

    Me.lstDekningsgrad08.Visible = False
    Me.lstDekningsgrad08F.Visible = False

    Me.Line10.Visible = False
    Me.Line11.Visible = False
    Me.Line13.Visible = False

    Me.Label3.Visible = False
    Me.Label4.Visible = False

    Me.txtAnbefaltBeløpTilsagn.Visible = False
    Me.txtAnbefaltBeløpTilleggssøknad.Visible = False

    Me.lblSum2.Visible = True
    Me.lblSum2.Text = "Sum honorar"
    Me.txtSum2.Visible = True
    Me.lblSum3.Visible = True
    Me.lblSum3.Text = "Sum refusjon"
    Me.txtSum3.Visible = True
    Me.lblSum4.Visible = True
    Me.lblSum4.Text = "Sum egenandel"
    Me.txtSum4.Visible = True

    Me.Line8.Visible = False
    Me.Line2.Visible = False
    Me.Line9.Visible = False
    Me.lblFakturaForrigeDeloppgjør.Visible = False
    Me.cboDatoForrigeDeloppgjør.Visible = False
    Me.lblTidligereFakturert.Visible = False
    Me.txtBeløpTidligereFakturert.Visible = False

    Me.chkSluttOppgjor.Visible = True
    Me.chkDeloppgjør.Enabled = False

    ' IS2017 and IS2018 reach this point without the reset above, so their optType08 and coverage
    ' lists keep their earlier state.
    Select Case Me.InsuranceSystem
      Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018
        Me.lblBehForm.Visible = True
        Me.cboBehForm.Visible = True
        Me.lblSykdomslistepunkt.Visible = True
        Me.txtSykdomslistepunkt.Visible = True
        Call FillNoBehForm(Norsk.OpusNRefType14.Ingen)
    End Select

    ' Same calendar-year age rule as in InitForm14. An unparsable birth date leaves the selection
    ' unchanged.
    If IsDate(objPas.PasFDato) Then
      If DateAndTime.Year(Now) - DateAndTime.Year(objPas.PasFDato) < 21 Then
        Me.optRettighet(0).Checked = True
      Else
        Me.optRettighet(1).Checked = True
      End If
    End If

  End Sub

  ''' <summary>
  ''' Resets the values for the current insurance system, then applies a compact layout: Frame1 is
  ''' 85 high instead of 107, and Frame8 and Frame2 sit directly under Frame1. The BehForm fields
  ''' depend on the system value and DirekteOppgjor.
  ''' </summary>
  Private Sub InitForm17()

    'Make sure that all Values are in a good state
    Select Case Me.InsuranceSystem
      ' Each system has its own reset. An enum value not listed here gets no reset at all and runs
      ' the layout with its old option state.
      Case Norsk.OpusNInsuranceSystem.IS2008
        Call ResetValues08()
      Case Norsk.OpusNInsuranceSystem.IS2009 _
        , Norsk.OpusNInsuranceSystem.IS2010, Norsk.OpusNInsuranceSystem.IS2011 _
        , Norsk.OpusNInsuranceSystem.IS2012
        Call ResetValues09()
      Case Norsk.OpusNInsuranceSystem.IS2013
        Call ResetValues13()
      Case Norsk.OpusNInsuranceSystem.IS2014
        Call ResetValues14()
      Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018 _
            , Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020, Norsk.OpusNInsuranceSystem.IS2021, Norsk.OpusNInsuranceSystem.IS2022 _
            , Norsk.OpusNInsuranceSystem.IS2023, Norsk.OpusNInsuranceSystem.IS2024
        Call ResetValues15()
      Case Norsk.OpusNInsuranceSystem.IS2025
        Call ResetValues25()
      Case Norsk.OpusNInsuranceSystem.IS2026
        Call ResetValues26()
    End Select

    'Initialize Basic Values

    Me.Frame1.Height = 85 'Changed 43.71342
    Me.chkNyPasient.Visible = False
    Me.Line4.Visible = False
    Me.lblTidlKommune.Visible = False
    Me.txtTidlKommune.Visible = False
    Me.cmdTidlKommune.Visible = False
    Me.Line12.Visible = False
    Me.lblForrigeTannlege.Visible = False
    Me.txtForrigeTannlege.Visible = False
    Me.cmdForrigeTannlege.Visible = False

    'UPGRADE_WARNING: Couldn't resolve default property of object LabelEgenandel2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.lblEgenandelDato.Top = Me.lblDiagnose.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object LabelEgenandel2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.lblEgenandelTK.Top = Me.lblDiagnose.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object cmdGetKode2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.cmdGetEgenandelTK.Top = Me.cmdGetICD10.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object cboEgenandelDato2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.cboEgenandelDato.Top = Me.txtDiagnose.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object txtEgenandelTK2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.txtEgenandelTK.Top = Me.txtDiagnose.Top

    'UPGRADE_WARNING: Couldn't resolve default property of object lblDiagnose.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.lblDiagnose.Top = Me.lblTidlKommune.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object lblKode.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.lblICD10.Top = Me.lblTidlKommune.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object txtDiagnose.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.txtDiagnose.Top = Me.txtTidlKommune.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object txtKode.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.txtICD10.Top = Me.txtTidlKommune.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object cmdGetDiagnose.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.cmdGetICD10.Top = Me.cmdTidlKommune.Top

    Me.lblTidlKommune.Visible = False

    Me.lblForrigeTannlege.Left = 840
    Me.txtForrigeTannlege.Left = 780
    Me.txtForrigeTannlege.Width = 6195

    Me.lblEgenandelDato.Visible = True
    Me.Line15.Visible = True
    Me.lblEgenandelTK.Visible = True
    Me.txtEgenandelTK.Visible = True
    Me.cmdGetEgenandelTK.Visible = True
    Me.lblDiagnose.Visible = True
    Me.txtDiagnose.Visible = True
    Me.lblICD10.Visible = True
    Me.txtICD10.Visible = True
    Me.cmdGetICD10.Visible = True

    Me.Frame8.Visible = True
    ' Unlike InitForm14 and InitForm15, Frame8 goes directly below Frame1 rather than onto
    ' Frame6's position. This depends on Frame1.Height already being set to 85 above.
    Me.Frame8.Top = Me.Frame1.Top + Me.Frame1.Height 'Changed 43.71342
    Me.Frame8.Left = Me.Frame6.Left
    ' Frame2 must be aligned before gbMerknad is computed from it. gbMerknad starts at Frame2's
    ' bottom edge with Frame2's width. For example, Top 85 and Height 200 put gbMerknad at 285, 80
    ' high.
    Me.Frame2.Top = Me.Frame8.Top 'Changed 43.71342
    Me.gbMerknad.Left = Me.Frame2.Left
    Me.gbMerknad.Top = Me.Frame2.Top + Me.Frame2.Height
    Me.gbMerknad.Width = Me.Frame2.Width
    Me.gbMerknad.Height = 80
    Me.frameYrke.Left = Me.Frame6.Left
    Me.frameYrke.Top = Me.Frame8.Top + Me.Frame8.Height
    Me.frameYrke.Visible = False
    Me.txtYrkeTenner.TextAlign = 0 '0 = left align, 1 = Right Align, 2 = Center
    Me.Frame9.Left = Me.Frame6.Left

    Me.Frame4.Visible = False
    Me.Frame6.Visible = False

    Me.lstDekningsgrad08.Visible = False
    Me.lstDekningsgrad08F.Visible = False

    Me.Line10.Visible = False
    Me.Line11.Visible = False
    Me.Line13.Visible = False

    Me.Label3.Visible = False
    Me.Label4.Visible = False

    Me.txtAnbefaltBeløpTilsagn.Visible = False
    Me.txtAnbefaltBeløpTilleggssøknad.Visible = False

    Me.lblSum2.Visible = True
    Me.lblSum2.Text = "Sum honorar"
    Me.txtSum2.Visible = True
    Me.lblSum3.Visible = True
    Me.lblSum3.Text = "Sum refusjon"
    Me.txtSum3.Visible = True
    Me.lblSum4.Visible = True
    Me.lblSum4.Text = "Sum egenandel"
    Me.txtSum4.Visible = True

    Me.Line8.Visible = False
    Me.Line2.Visible = False
    Me.Line9.Visible = False
    Me.lblFakturaForrigeDeloppgjør.Visible = False
    Me.cboDatoForrigeDeloppgjør.Visible = False
    Me.lblTidligereFakturert.Visible = False
    Me.txtBeløpTidligereFakturert.Visible = False

    Me.chkSluttOppgjor.Visible = True
    Me.chkDeloppgjør.Enabled = False

    'Behandlingsform, henvisningsdato og sykdomslistepunkt
    If Me.InsuranceSystem >= 201501 AndAlso DirekteOppgjor Then
      ' Reached only when the numeric value of InsuranceSystem is at least 201501 and
      ' DirekteOppgjor is true. Otherwise these controls keep whatever visibility the reset gave
      ' them.
      Me.lblBehForm.Visible = True
      Me.cboBehForm.Visible = True
      Me.lblSykdomslistepunkt.Visible = True
      Me.txtSykdomslistepunkt.Visible = True
      ' AndAlso stops at the first False, so objWkr.KjOrt and objPas.KjOrt are read only when
      ' _isOrthodontist is set.
      If _isOrthodontist AndAlso objWkr.KjOrt AndAlso objPas.KjOrt Then
        ' The referral date may be Nothing, and it is passed on unchanged.
        Dim henvisningsDato As System.Nullable(Of Date) = GetHenvisningsDato()
        Call ActivateHenvisningsDato(henvisningsDato)
      End If
      ' The treatment-form list is filled whether or not the referral date was activated.
      Call FillNoBehForm(Norsk.OpusNRefType14.Ingen)
    End If

    ' Same calendar-year age rule as in InitForm14. An unparsable birth date leaves the selection
    ' unchanged.
    If IsDate(objPas.PasFDato) Then
      If DateAndTime.Year(Now) - DateAndTime.Year(objPas.PasFDato) < 21 Then
        Me.optRettighet(0).Checked = True
      Else
        Me.optRettighet(1).Checked = True
      End If
    End If

  End Sub

End Class
