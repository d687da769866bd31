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


End Class
