' Part of the frmNOTrygdRegning form that keeps track of which settlement grid rows are left out,
' shows or hides date fields as check boxes change, and lays out the form for newer insurance
' systems. Double-clicking a grid row toggles that row's ID in the m_IkkeTaMed collection through
' OppdaterIkkeTaMed. It then redraws the grid with the VisData routine that matches
' InsuranceSystem and, outside direct settlement, runs the EEA check. InitForm08 and InitForm13
' reset values for the current system and then move, hide and relabel controls. UpdateCollection
' and CSVFromCol work on keyed Collection objects whose keys are the string form of each stored
' value.
Option Strict Off
Option Explicit On

Imports C1.Win.C1TrueDBGrid
Imports OPUS.UI.General
Imports Opus.Common
Imports Rallavik.UI.Main
Imports OpusGlobal
Imports System.Windows.Forms
Imports OPUS.Kassa
Imports System.Xml.XPath
Imports Rallavik.BusinessLogic.ParameterHandler

Partial Friend Class frmNOTrygdRegning
  Inherits UI.General.frmBase


  ''' <summary>
  ''' Adds Val to Col or removes it, using CStr(Val) as the key, so the value 5 is stored under the
  ''' key "5". Adding a value that is already present and removing one that is absent both do
  ''' nothing.
  ''' </summary>
  Private Sub UpdateCollection(ByRef Col As Collection, ByVal Val As Object, ByVal add As Boolean)
    On Error GoTo FError

    ' The Contains checks keep the key unique. Without them, a second add of 5 would raise runtime
    ' error 457 (duplicate key).
    If add = True Then
      If Col.Contains(CStr(Val)) Then Exit Sub
      Col.Add(Val, CType(Val, String))
    Else
      If Col.Contains(CStr(Val)) Then Col.Remove(CType(Val, String))
    End If

    Exit Sub

FError:

    ' Error 457 is the duplicate-key error of a VB Collection. Any other error number also falls
    ' through to End Sub, so the sub returns without raising the error.
    Select Case Err.Number
      Case 457
        Exit Sub
    End Select


  End Sub

  ''' <summary>
  ''' Joins every item of Col into one comma-separated string in enumeration order. For items 3, 7
  ''' and 9 the result is "3,7,9", and an empty collection gives "".
  ''' </summary>
  Private Function CSVFromCol(ByVal Col As Collection) As String
    Dim Str As String = ""
    Dim iter As Object
    Dim firstrun As Boolean

    For Each iter In Col
      ' firstrun starts False, so the first item is appended with no leading comma. After that the
      ' flag is True and each later item gets a comma in front.
      If firstrun Then
        Str = Str & "," & CStr(iter)
      Else
        Str = Str & CStr(iter)
        firstrun = True
      End If
    Next
    CSVFromCol = Str
  End Function





  Private Sub chkVedtakTilsagn_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVedtakTilsagn.CheckStateChanged
    ' Only a fully checked box shows the decision date; the Unchecked and Indeterminate states
    ' both hide it.
    If Me.chkVedtakTilsagn.CheckState = CheckState.Checked Then
      Me.cboDatoVedtakTilsagn.Visible = True
    Else
      Me.cboDatoVedtakTilsagn.Visible = False
    End If
  End Sub


  Private Sub chkTilleggssøknad_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTilleggssøknad.CheckStateChanged
    If Me.chkTilleggssøknad.CheckState = CheckState.Checked Then
      Me.cboDatoVedtakTilleggssøknad.Visible = True
    Else
      Me.cboDatoVedtakTilleggssøknad.Visible = False
    End If
  End Sub


  Private Sub chkDeloppgjør_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDeloppgjør.CheckStateChanged
    ' From IS2008 on, the partial-settlement box only enables or disables the final-settlement
    ' box, and the date of the previous partial settlement stays hidden. Older systems instead
    ' show that date field while the box is checked.
    If InsuranceSystem >= Norsk.OpusNInsuranceSystem.IS2008 Then
      If Me.chkDeloppgjør.Checked Then
        Me.chkSluttOppgjor.Enabled = True
      Else
        Me.chkSluttOppgjor.Enabled = False
      End If
      Me.cboDatoForrigeDeloppgjør.Visible = False
    Else
      If Me.chkDeloppgjør.CheckState = CheckState.Checked Then
        Me.cboDatoForrigeDeloppgjør.Visible = True
      Else
        Me.cboDatoForrigeDeloppgjør.Visible = False
      End If
    End If
  End Sub





  ''' <summary>
  ''' Adds ID to m_IkkeTaMed (add True) or removes it (add False), keyed by the string form of ID.
  ''' Excluding an ID that is already in the collection raises error 457, which the handler below
  ''' swallows.
  ''' </summary>
  Private Sub OppdaterIkkeTaMed(ByVal ID As Integer, ByVal add As Boolean)
    On Error GoTo FError

    If add = True Then
      m_IkkeTaMed.Add(ID, CType(ID, String))

      ' When every grid row is excluded, the user is informed and the ID is taken out of the
      ' collection again.
      If m_IkkeTaMed.Count = CType(TDBGrid, C1.Win.C1TrueDBGrid.BaseGrid.Frame).RowCount Then
        UserMessage.ShowInformation("Minst 1 linje må være valgt!")
        m_IkkeTaMed.Remove(CType(ID, String))
      End If
    Else
      m_IkkeTaMed.Remove(CType(ID, String))
    End If

    Exit Sub

FError:

    Select Case Err.Number
      Case 457
        Exit Sub
    End Select
  End Sub

  Private Sub TDBGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TDBGrid.DoubleClick
    ' Only for systems later than IS2008 under direct settlement: a row whose column 12 is empty
    ' cannot be toggled, and the handler stops before any change or redraw.
    If InsuranceSystem > Norsk.OpusNInsuranceSystem.IS2008 AndAlso DirekteOppgjor Then
      TDBGrid.Row = TDBGrid.DestinationRow
      If CStr(DataKonv.IkkeNull(TDBGrid.Columns(12).Value)) = "" Then
        UserMessage.ShowInformation("Det er ikke mulig å slå av linjer når elektronisk innsending benyttes.")
        Exit Sub
      End If
    End If

    ' When RegnID is positive, rows are neither toggled nor redrawn.
    If RegnID > 0 Then Exit Sub
    If IsNumeric(TDBGrid.DestinationRow) Then
      TDBGrid.Row = TDBGrid.DestinationRow
      ' Column 0 holds the row's type ID, which is the key used in m_IkkeTaMed. Column 1 shows "+"
      ' for a row that is currently included.
      Dim regtype As Integer = CInt(DataKonv.IkkeNullTall(TDBGrid.Columns(0).Value))
      Dim doHide As Boolean
      'sett/slå av linjer
      If TDBGrid.Columns(1).Value = "+" Then
        ' A "+" row is being switched off, so its ID goes into the exclusion collection; any other
        ' marker puts the row back.
        doHide = True
      Else
        doHide = False
      End If

      OppdaterIkkeTaMed(regtype, doHide)
    End If

    ' The grid is redrawn with the routine for the active system, so the toggle shows at once.
    ' System value 0 and IS2007 use VisData, IS2008 uses VisData08, and IS2009 through IS2011
    ' share VisData09. From IS2012 on, each year has its own routine. Any other value skips the
    ' redraw.
    Select Case InsuranceSystem
      Case 0, Norsk.OpusNInsuranceSystem.IS2007
        VisData(m_RegnType)
      Case Norsk.OpusNInsuranceSystem.IS2008
        VisData08(m_RegnType)
      Case Norsk.OpusNInsuranceSystem.IS2009
        If DirekteOppgjor Then
          ' Under direct settlement the date selected in lstDato is passed on, so an item must be
          ' selected there; otherwise an empty string is passed.
          VisData09(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData09(m_RegnType, InsuranceSystem, "", False)
        End If
        ' DoEvents lets pending window messages run, such as the repaint of the redrawn grid,
        ' before the EEA check below.
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2010
        If DirekteOppgjor Then
          VisData09(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData09(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2011
        If DirekteOppgjor Then
          VisData09(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData09(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2012
        If DirekteOppgjor Then
          VisData12(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData12(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2013
        If DirekteOppgjor Then
          VisData13(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData13(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2014
        If DirekteOppgjor Then
          VisData14(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData14(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2015
        If DirekteOppgjor Then
          VisData15(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData15(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2016
        If DirekteOppgjor Then
          VisData16(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData16(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2017
        If DirekteOppgjor Then
          VisData17(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData17(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2018
        If DirekteOppgjor Then
          VisData18(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData18(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2019
        If DirekteOppgjor Then
          VisData19(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData19(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2020
        If DirekteOppgjor Then
          VisData20(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData20(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2021
        If DirekteOppgjor Then
          VisData21(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData21(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2022
        If DirekteOppgjor Then
          VisData22(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData22(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2023
        If DirekteOppgjor Then
          VisData23(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData23(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2024
        If DirekteOppgjor Then
          VisData24(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData24(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2025
        If DirekteOppgjor Then
          VisData25(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData25(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2026
        If DirekteOppgjor Then
          VisData26(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData26(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
    End Select


    If DirekteOppgjor = False Then
      'Hvis dette systemet benyttes må vi ta en sjekk mot innsendelse mot EØS-land:
      Me.ApplyEeaSettlementCheck()
    End If
  End Sub

  ''' <summary>
  ''' Resets values for the current system: IS2008 uses ResetValues08, and IS2009 through IS2012 use
  ''' ResetValues09. Any other system keeps its values. It then rearranges the form for these
  ''' systems.
  ''' </summary>
  Private Sub InitForm08()
    Select Case InsuranceSystem
      Case Norsk.OpusNInsuranceSystem.IS2008
        Me.ResetValues08()
      Case Norsk.OpusNInsuranceSystem.IS2009
        Me.ResetValues09()
      Case Norsk.OpusNInsuranceSystem.IS2010
        Me.ResetValues09()
      Case Norsk.OpusNInsuranceSystem.IS2011
        Me.ResetValues09()
      Case Norsk.OpusNInsuranceSystem.IS2012
        Me.ResetValues09()
    End Select
    Frame1.Height = 107
    Me.chkNyPasient.Visible = False
    Line4.Visible = False
    Me.lblTidlKommune.Visible = False
    Me.txtTidlKommune.Visible = False
    Me.cmdTidlKommune.Visible = False
    Me.Line12.Visible = False
    Me.lblForrigeTannlege.Visible = False
    Me.txtForrigeTannlege.Visible = False
    Me.cmdForrigeTannlege.Visible = False
    ' Order matters here: the own-share fields first take the diagnosis row's position, and only
    ' then does the diagnosis row move up into the slot of the hidden previous-municipality row.
    ' Swapping the two groups would put both rows at the same height.
    Me.lblEgenandelDato.Top = Me.lblDiagnose.Top
    Me.lblEgenandelTK.Top = Me.lblDiagnose.Top
    Me.cmdGetEgenandelTK.Top = Me.cmdGetICD10.Top
    Me.cboEgenandelDato.Top = Me.txtDiagnose.Top
    Me.txtEgenandelTK.Top = Me.txtDiagnose.Top
    Me.lblDiagnose.Top = Me.lblTidlKommune.Top
    Me.lblICD10.Top = Me.lblTidlKommune.Top
    Me.txtDiagnose.Top = Me.txtTidlKommune.Top
    Me.txtICD10.Top = Me.txtTidlKommune.Top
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
    ' Frame8 takes the place of the hidden Frame6. Without direct settlement, Frame9 is stacked 4
    ' units below Frame8.
    Me.Frame8.Top = Me.Frame6.Top
    Me.Frame8.Left = Me.Frame6.Left
    Me.Frame9.Left = Me.Frame6.Left
    If DirekteOppgjor = False Then
      Me.Frame9.Top = Me.Frame8.Top + Me.Frame8.Height + 4
      Me.Frame9.Visible = True
    End If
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
    ' The treatment-form and disease-list fields only apply from IS2009 on, and the treatment-form
    ' list is filled with the Ingen reference type.
    If InsuranceSystem >= Norsk.OpusNInsuranceSystem.IS2009 Then
      Me.lblBehForm.Visible = True
      Me.cboBehForm.Visible = True
      Me.lblSykdomslistepunkt.Visible = True
      Me.txtSykdomslistepunkt.Visible = True
      Me.FillNoBehForm(Norsk.OpusNRefType14.Ingen)
    End If

    ' The age check compares calendar years only. A patient born in December 2004 counts as 21
    ' throughout 2025, even before the birthday, and so gets optRettighet(1). Without a valid
    ' birth date neither option is set.
    If IsDate(objPas.PasFDato) Then
      If Year(Now) - Year(objPas.PasFDato) < 21 Then
        Me.optRettighet(0).Checked = True
      Else
        Me.optRettighet(1).Checked = True
      End If
    End If

  End Sub

  ''' <summary>
  ''' Same layout as InitForm08 except in a few places. Values are reset only for IS2013, and
  ''' frameYrke is placed below Frame8 but kept hidden. Frame9 is aligned left but never moved down
  ''' or shown, and the partial-settlement box is disabled.
  ''' </summary>
  Private Sub InitForm13()
    Select Case InsuranceSystem
      Case Norsk.OpusNInsuranceSystem.IS2013
        Me.ResetValues13()
    End Select
    Frame1.Height = 107
    Me.chkNyPasient.Visible = False
    Line4.Visible = False
    Me.lblTidlKommune.Visible = False
    Me.txtTidlKommune.Visible = False
    Me.cmdTidlKommune.Visible = False
    Me.Line12.Visible = False
    Me.lblForrigeTannlege.Visible = False
    Me.txtForrigeTannlege.Visible = False
    Me.cmdForrigeTannlege.Visible = False
    ' As in InitForm08, the own-share fields must copy the diagnosis row's positions before the
    ' diagnosis row itself is moved up.
    Me.lblEgenandelDato.Top = Me.lblDiagnose.Top
    Me.lblEgenandelTK.Top = Me.lblDiagnose.Top
    Me.cmdGetEgenandelTK.Top = Me.cmdGetICD10.Top
    Me.cboEgenandelDato.Top = Me.txtDiagnose.Top
    Me.txtEgenandelTK.Top = Me.txtDiagnose.Top
    Me.lblDiagnose.Top = Me.lblTidlKommune.Top
    Me.lblICD10.Top = Me.lblTidlKommune.Top
    Me.txtDiagnose.Top = Me.txtTidlKommune.Top
    Me.txtICD10.Top = Me.txtTidlKommune.Top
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
    ' frameYrke sits directly below Frame8, with no gap, and stays hidden here.
    Me.frameYrke.Top = Me.Frame8.Top + Me.Frame8.Height
    Me.frameYrke.Visible = False
    txtYrkeTenner.TextAlign = HorizontalAlignment.Left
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
    ' Partial settlement cannot be chosen on this layout, so its CheckStateChanged handler cannot
    ' be triggered from the box.
    Me.chkDeloppgjør.Enabled = False
    If InsuranceSystem >= Norsk.OpusNInsuranceSystem.IS2009 Then
      Me.lblBehForm.Visible = True
      Me.cboBehForm.Visible = True
      Me.lblSykdomslistepunkt.Visible = True
      Me.txtSykdomslistepunkt.Visible = True
      Me.FillNoBehForm(Norsk.OpusNRefType14.Ingen)
    End If

    ' Same calendar-year age rule as in InitForm08: a year difference under 21 selects
    ' optRettighet(0), anything else selects optRettighet(1).
    If IsDate(objPas.PasFDato) Then
      If Year(Now) - Year(objPas.PasFDato) < 21 Then
        Me.optRettighet(0).Checked = True
      Else
        Me.optRettighet(1).Checked = True
      End If
    End If

  End Sub

End Class
