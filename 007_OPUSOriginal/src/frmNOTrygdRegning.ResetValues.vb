' Puts the form's option area back into a neutral state: Frame7 is shown, a fixed set of optType08
' options is unchecked and disabled, a matching set of chkFrikort08 boxes is disabled, and both
' lstDekningsgrad08 lists are emptied and disabled. The five routines share this body and differ
' only in which option indices they set visible. ResetValues13 reveals index 28 and the others
' reveal 29, while ResetValues25 and ResetValues26 also hide or show index 17. Nothing here
' enables any option button or checkbox again, so after a call they stay disabled until other code
' changes them. cboBehForm and txtSykdomslistepunkt always end enabled, and lstDato is shown only
' when DirekteOppgjor is True.
Imports OPUS.UI.General

Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Unchecks and disables optType08 indices 3, 4, 5, 7, 9, 11, 12, 14 to 26 and 28, and forces
    ''' 25, 26 and 28 visible. Unlike the other four routines, it never touches index 29, so 29
    ''' keeps whatever visibility it had before the call.
    ''' </summary>
    Private Sub ResetValues13()
        ' Frame7 is made visible unconditionally, and none of these routines ever hides it.
        Frame7.Visible = True
        ' Each option is unchecked before it is disabled, so no disabled option is left holding a
        ' selection that the user could no longer clear but a later read of Checked would still
        ' report.
        optType08(3).Checked = False
        optType08(3).Enabled = False
        optType08(17).Checked = False
        optType08(17).Enabled = False
        optType08(15).Checked = False
        optType08(15).Enabled = False
        optType08(14).Checked = False
        optType08(14).Enabled = False
        optType08(12).Checked = False
        optType08(12).Enabled = False
        optType08(11).Checked = False
        optType08(11).Enabled = False
        optType08(9).Checked = False
        optType08(9).Enabled = False
        optType08(16).Checked = False
        optType08(16).Enabled = False
        optType08(18).Checked = False
        optType08(18).Enabled = False
        optType08(7).Checked = False
        optType08(7).Enabled = False
        optType08(19).Checked = False
        optType08(19).Enabled = False
        optType08(20).Checked = False
        optType08(20).Enabled = False
        optType08(21).Checked = False
        optType08(21).Enabled = False
        optType08(4).Checked = False
        optType08(4).Enabled = False
        optType08(5).Checked = False
        optType08(5).Enabled = False
        optType08(22).Checked = False
        optType08(22).Enabled = False
        optType08(23).Checked = False
        optType08(23).Enabled = False
        optType08(24).Checked = False
        optType08(24).Enabled = False
        optType08(25).Checked = False
        optType08(25).Enabled = False
        ' Only indices 25, 26 and 28 have Visible set, and it is set to True. Every other option
        ' keeps its current visibility, so an option hidden earlier by other code stays hidden
        ' after this reset.
        optType08(25).Visible = True
        optType08(26).Checked = False
        optType08(26).Enabled = False
        optType08(26).Visible = True
        optType08(28).Checked = False
        optType08(28).Enabled = False
        optType08(28).Visible = True
        ' The chkFrikort08 boxes are disabled, but their Checked state is left as it was, so a
        ' tick set before the reset survives. Their indices (9, 11, 12, 16, 18 to 22, 24) are a
        ' subset of the option indices cleared above.
        chkFrikort08(12).Enabled = False
        chkFrikort08(11).Enabled = False
        chkFrikort08(9).Enabled = False
        chkFrikort08(16).Enabled = False
        chkFrikort08(18).Enabled = False
        chkFrikort08(19).Enabled = False
        chkFrikort08(20).Enabled = False
        chkFrikort08(21).Enabled = False
        chkFrikort08(22).Enabled = False
        chkFrikort08(24).Enabled = False
        ' Items are cleared before the list is disabled, leaving lstDekningsgrad08 empty and
        ' unusable until code elsewhere refills and enables it.
        lstDekningsgrad08.Items.Clear()
        lstDekningsgrad08.Enabled = False
        ' lstDekningsgrad08F gets the same clear-then-disable treatment, so both lists end empty
        ' whichever one was in use before.
        lstDekningsgrad08F.Items.Clear()
        lstDekningsgrad08F.Enabled = False
        ' lstDato is only ever shown here, never hidden. When DirekteOppgjor is False, its
        ' visibility stays whatever it was before the call.
        If DirekteOppgjor Then lstDato.Visible = True
        ' cboBehForm and txtSykdomslistepunkt end enabled, unlike all the option controls above,
        ' so after the reset they are the only inputs this routine leaves open.
        cboBehForm.Enabled = True
        txtSykdomslistepunkt.Enabled = True

    End Sub

    ''' <summary>
    ''' Differs from ResetValues13 only in the last option it forces visible: index 29 instead of
    ''' 28. Index 28 is left as found.
    ''' </summary>
    Private Sub ResetValues14()
        Frame7.Visible = True
        optType08(3).Checked = False
        optType08(3).Enabled = False
        optType08(17).Checked = False
        optType08(17).Enabled = False
        optType08(15).Checked = False
        optType08(15).Enabled = False
        optType08(14).Checked = False
        optType08(14).Enabled = False
        optType08(12).Checked = False
        optType08(12).Enabled = False
        optType08(11).Checked = False
        optType08(11).Enabled = False
        optType08(9).Checked = False
        optType08(9).Enabled = False
        optType08(16).Checked = False
        optType08(16).Enabled = False
        optType08(18).Checked = False
        optType08(18).Enabled = False
        optType08(7).Checked = False
        optType08(7).Enabled = False
        optType08(19).Checked = False
        optType08(19).Enabled = False
        optType08(20).Checked = False
        optType08(20).Enabled = False
        optType08(21).Checked = False
        optType08(21).Enabled = False
        optType08(4).Checked = False
        optType08(4).Enabled = False
        optType08(5).Checked = False
        optType08(5).Enabled = False
        optType08(22).Checked = False
        optType08(22).Enabled = False
        optType08(23).Checked = False
        optType08(23).Enabled = False
        optType08(24).Checked = False
        optType08(24).Enabled = False
        optType08(25).Checked = False
        optType08(25).Enabled = False
        optType08(25).Visible = True
        optType08(26).Checked = False
        optType08(26).Enabled = False
        optType08(26).Visible = True
        ' Index 29 takes the place of 28 here. In this routine and the three that follow, 29 is
        ' unchecked, disabled and revealed, while 28's checked, enabled and visible state is not
        ' touched.
        optType08(29).Checked = False
        optType08(29).Enabled = False
        optType08(29).Visible = True
        chkFrikort08(12).Enabled = False
        chkFrikort08(11).Enabled = False
        chkFrikort08(9).Enabled = False
        chkFrikort08(16).Enabled = False
        chkFrikort08(18).Enabled = False
        chkFrikort08(19).Enabled = False
        chkFrikort08(20).Enabled = False
        chkFrikort08(21).Enabled = False
        chkFrikort08(22).Enabled = False
        chkFrikort08(24).Enabled = False
        lstDekningsgrad08.Items.Clear()
        lstDekningsgrad08.Enabled = False
        lstDekningsgrad08F.Items.Clear()
        lstDekningsgrad08F.Enabled = False
        If DirekteOppgjor Then lstDato.Visible = True
        cboBehForm.Enabled = True
        txtSykdomslistepunkt.Enabled = True

    End Sub

    ''' <summary>
    ''' Performs exactly the same assignments as ResetValues14, in the same order, so calling either
    ''' one leaves every control in an identical state.
    ''' </summary>
    Private Sub ResetValues15()
        Frame7.Visible = True
        optType08(3).Checked = False
        optType08(3).Enabled = False
        optType08(17).Checked = False
        optType08(17).Enabled = False
        optType08(15).Checked = False
        optType08(15).Enabled = False
        optType08(14).Checked = False
        optType08(14).Enabled = False
        optType08(12).Checked = False
        optType08(12).Enabled = False
        optType08(11).Checked = False
        optType08(11).Enabled = False
        optType08(9).Checked = False
        optType08(9).Enabled = False
        optType08(16).Checked = False
        optType08(16).Enabled = False
        optType08(18).Checked = False
        optType08(18).Enabled = False
        optType08(7).Checked = False
        optType08(7).Enabled = False
        optType08(19).Checked = False
        optType08(19).Enabled = False
        optType08(20).Checked = False
        optType08(20).Enabled = False
        optType08(21).Checked = False
        optType08(21).Enabled = False
        optType08(4).Checked = False
        optType08(4).Enabled = False
        optType08(5).Checked = False
        optType08(5).Enabled = False
        optType08(22).Checked = False
        optType08(22).Enabled = False
        optType08(23).Checked = False
        optType08(23).Enabled = False
        optType08(24).Checked = False
        optType08(24).Enabled = False
        optType08(25).Checked = False
        optType08(25).Enabled = False
        optType08(25).Visible = True
        optType08(26).Checked = False
        optType08(26).Enabled = False
        optType08(26).Visible = True
        optType08(29).Checked = False
        optType08(29).Enabled = False
        optType08(29).Visible = True
        chkFrikort08(12).Enabled = False
        chkFrikort08(11).Enabled = False
        chkFrikort08(9).Enabled = False
        chkFrikort08(16).Enabled = False
        chkFrikort08(18).Enabled = False
        chkFrikort08(19).Enabled = False
        chkFrikort08(20).Enabled = False
        chkFrikort08(21).Enabled = False
        chkFrikort08(22).Enabled = False
        chkFrikort08(24).Enabled = False
        lstDekningsgrad08.Items.Clear()
        lstDekningsgrad08.Enabled = False
        lstDekningsgrad08F.Items.Clear()
        lstDekningsgrad08F.Enabled = False
        If DirekteOppgjor Then lstDato.Visible = True
        cboBehForm.Enabled = True
        txtSykdomslistepunkt.Enabled = True

    End Sub

    ''' <summary>
    ''' Matches ResetValues15 except that it also hides optType08(17) after unchecking and disabling
    ''' it.
    ''' </summary>
    Private Sub ResetValues25()
        Frame7.Visible = True
        optType08(3).Checked = False
        optType08(3).Enabled = False
        optType08(17).Checked = False
        optType08(17).Enabled = False
        ' Index 17 is hidden only in this routine. ResetValues26 sets it visible again, while
        ' ResetValues13, 14 and 15 leave its visibility unchanged, so after this call it stays
        ' hidden until ResetValues26 or other code shows it.
        optType08(17).Visible = False
        optType08(15).Checked = False
        optType08(15).Enabled = False
        optType08(14).Checked = False
        optType08(14).Enabled = False
        optType08(12).Checked = False
        optType08(12).Enabled = False
        optType08(11).Checked = False
        optType08(11).Enabled = False
        optType08(9).Checked = False
        optType08(9).Enabled = False
        optType08(16).Checked = False
        optType08(16).Enabled = False
        optType08(18).Checked = False
        optType08(18).Enabled = False
        optType08(7).Checked = False
        optType08(7).Enabled = False
        optType08(19).Checked = False
        optType08(19).Enabled = False
        optType08(20).Checked = False
        optType08(20).Enabled = False
        optType08(21).Checked = False
        optType08(21).Enabled = False
        optType08(4).Checked = False
        optType08(4).Enabled = False
        optType08(5).Checked = False
        optType08(5).Enabled = False
        optType08(22).Checked = False
        optType08(22).Enabled = False
        optType08(23).Checked = False
        optType08(23).Enabled = False
        optType08(24).Checked = False
        optType08(24).Enabled = False
        optType08(25).Checked = False
        optType08(25).Enabled = False
        optType08(25).Visible = True
        optType08(26).Checked = False
        optType08(26).Enabled = False
        optType08(26).Visible = True
        optType08(29).Checked = False
        optType08(29).Enabled = False
        optType08(29).Visible = True
        chkFrikort08(12).Enabled = False
        chkFrikort08(11).Enabled = False
        chkFrikort08(9).Enabled = False
        chkFrikort08(16).Enabled = False
        chkFrikort08(18).Enabled = False
        chkFrikort08(19).Enabled = False
        chkFrikort08(20).Enabled = False
        chkFrikort08(21).Enabled = False
        chkFrikort08(22).Enabled = False
        chkFrikort08(24).Enabled = False
        lstDekningsgrad08.Items.Clear()
        lstDekningsgrad08.Enabled = False
        lstDekningsgrad08F.Items.Clear()
        lstDekningsgrad08F.Enabled = False
        If DirekteOppgjor Then lstDato.Visible = True
        cboBehForm.Enabled = True
        txtSykdomslistepunkt.Enabled = True

    End Sub

    ''' <summary>
    ''' Identical to ResetValues25 except that optType08(17) is made visible instead of hidden.
    ''' Switching between the two therefore toggles only that option's visibility, and every other
    ''' control ends in the same state.
    ''' </summary>
    Private Sub ResetValues26()
        Frame7.Visible = True
        optType08(3).Checked = False
        optType08(3).Enabled = False
        optType08(17).Checked = False
        optType08(17).Enabled = False
        ' Setting Visible to True undoes the hiding done by ResetValues25. The option is still
        ' left unchecked and disabled, so it shows but cannot be picked.
        optType08(17).Visible = True
        optType08(15).Checked = False
        optType08(15).Enabled = False
        optType08(14).Checked = False
        optType08(14).Enabled = False
        optType08(12).Checked = False
        optType08(12).Enabled = False
        optType08(11).Checked = False
        optType08(11).Enabled = False
        optType08(9).Checked = False
        optType08(9).Enabled = False
        optType08(16).Checked = False
        optType08(16).Enabled = False
        optType08(18).Checked = False
        optType08(18).Enabled = False
        optType08(7).Checked = False
        optType08(7).Enabled = False
        optType08(19).Checked = False
        optType08(19).Enabled = False
        optType08(20).Checked = False
        optType08(20).Enabled = False
        optType08(21).Checked = False
        optType08(21).Enabled = False
        optType08(4).Checked = False
        optType08(4).Enabled = False
        optType08(5).Checked = False
        optType08(5).Enabled = False
        optType08(22).Checked = False
        optType08(22).Enabled = False
        optType08(23).Checked = False
        optType08(23).Enabled = False
        optType08(24).Checked = False
        optType08(24).Enabled = False
        optType08(25).Checked = False
        optType08(25).Enabled = False
        optType08(25).Visible = True
        optType08(26).Checked = False
        optType08(26).Enabled = False
        optType08(26).Visible = True
        optType08(29).Checked = False
        optType08(29).Enabled = False
        optType08(29).Visible = True
        chkFrikort08(12).Enabled = False
        chkFrikort08(11).Enabled = False
        chkFrikort08(9).Enabled = False
        chkFrikort08(16).Enabled = False
        chkFrikort08(18).Enabled = False
        chkFrikort08(19).Enabled = False
        chkFrikort08(20).Enabled = False
        chkFrikort08(21).Enabled = False
        chkFrikort08(22).Enabled = False
        chkFrikort08(24).Enabled = False
        lstDekningsgrad08.Items.Clear()
        lstDekningsgrad08.Enabled = False
        lstDekningsgrad08F.Items.Clear()
        lstDekningsgrad08F.Enabled = False
        If DirekteOppgjor Then lstDato.Visible = True
        cboBehForm.Enabled = True
        ' txtSykdomslistepunkt is enabled regardless of DirekteOppgjor, as in the other four
        ' routines, so its state never depends on which reset was called.
        txtSykdomslistepunkt.Enabled = True

    End Sub

End Class
