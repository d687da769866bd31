' Decides whether the frm_KjeveOrt form shows its Facad tab page, when that page's XML is loaded
' and which buttons it disables, checks the error result from fcHelper, and registers the command
' buttons with PermissionProvider. ActivateFacadIfInstalled reads the GlbXRayLink(19) command: if
' the command is empty, tab index 8 is removed; otherwise the XML is loaded and that tab is
' selected. Later tab changes go through ssTab_SelectedIndexChanged, which loads the XML only
' while _facadLoaded is False.
Imports OPUS.Original
Imports OPUS.BusinessLogic.Helpers


Namespace Global.OPUS.Original
Partial Class frm_KjeveOrt
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Returns True only when the error_msg column in the first row from fcHelper.CheckForErrors
    ''' equals Ok; any other text, including an empty one, gives False. Both column values are
    ''' copied into the text boxes whatever the result. The result must have at least one row,
    ''' because Rows(0) is read without a check.
    ''' </summary>
    Private Function CheckFacadErrors() As Boolean
        Dim lResult As Boolean = False
        Dim lError As Object

        ' lError is typed Object, so Rows and Item are resolved only at run time.
        lError = fcHelper.CheckForErrors()

        txtPatientFound.Text = lError.Rows(0).Item("patient_found").ToString
        txtErrorMessage.Text = lError.Rows(0).Item("error_msg").ToString
        If txtErrorMessage.Text = "Ok" Then
            lResult = True
        Else
            lResult = False
        End If

        Return lResult
    End Function

    ''' <summary>
    ''' The page is removed from the collection, not just hidden; the Contains check skips a page
    ''' that is already gone.
    ''' </summary>
    Private Sub HideTabPage(ByVal tp As TabPage)
        If ssTab.TabPages.Contains(tp) Then ssTab.TabPages.Remove(tp)
    End Sub

    Private Sub ssTab_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ssTab.SelectedIndexChanged

        ' Once HideTabPage has removed the page, this whole block is skipped, so cmdSave2 and
        ' cmdNew keep their current state.
        If ssTab.Contains(_ssTab_TabPage8) Then
            ' Both buttons are off while the Facad page is selected and on for any other page. For
            ' example, leaving the Facad page for any other tab re-enables both.
            If ssTab.SelectedTab.Name = _ssTab_TabPage8.Name Then
                cmdSave2.Enabled = False
                cmdNew.Enabled = False
            Else
                cmdSave2.Enabled = True
                cmdNew.Enabled = True
            End If


            ' Loads on first selection. _facadLoaded is not set here, so the load repeats on every
            ' visit unless other code sets it.
            If ssTab.SelectedTab.Name = _ssTab_TabPage8.Name And _facadLoaded = False Then
                LoadFacadXML()
            End If
        End If

    End Sub

    Private Sub ActivateFacadIfInstalled()
        ' A null or empty command keeps the tab hidden, and any other value makes it active.
        If String.IsNullOrEmpty(modDigitalNorrador.GlbXRayLink(19).Cmd) Then
            HideTabPage(ssTab.TabPages(8))
        Else
            LoadFacadXML()
            ' Changing SelectedIndex raises SelectedIndexChanged only if a different tab was
            ' selected before. If index 8 is _ssTab_TabPage8, that handler disables cmdSave2 and
            ' cmdNew, and it calls LoadFacadXML again if _facadLoaded is still False.
            ssTab.SelectedIndex = 8
        End If
    End Sub

    Private Sub SetPermission()
        ' Each button is given the PASIENT_VIS entity and the WRITE permission before anything is
        ' applied.
        PermissionProvider.SetEntity(cmdSave2, Main.Entity.PASIENT_VIS)
        PermissionProvider.SetPermission(cmdSave2, Main.Permission.WRITE)

        PermissionProvider.SetEntity(cmdNew, Main.Entity.PASIENT_VIS)
        PermissionProvider.SetPermission(cmdNew, Main.Permission.WRITE)

        PermissionProvider.SetEntity(cmdSave, Main.Entity.PASIENT_VIS)
        PermissionProvider.SetPermission(cmdSave, Main.Permission.WRITE)

        cmdKasus_Standard.HasAccess = True

        PermissionProvider.SetPermission(cmdClose, Main.Permission.WRITE)

        PermissionProvider.SetEntity(cmdPrintKasus, Main.Entity.PASIENT_VIS)
        cmdPrintKasus.HasAccess = True
        PermissionProvider.SetPermission(cmdPrintKasus, Main.Permission.WRITE)

        PermissionProvider.SetEntity(cmdOverfor2, Main.Entity.PASIENT_VIS)
        cmdOverfor2.HasAccess = True
        PermissionProvider.SetPermission(cmdOverfor2, Main.Permission.WRITE)

        PermissionProvider.SetEntity(cmdKasus_TLTekster, Main.Entity.PASIENT_VIS)
        cmdKasus_TLTekster.HasAccess = True
        PermissionProvider.SetPermission(cmdKasus_TLTekster, Main.Permission.WRITE)

        PermissionProvider.SetEntity(cmdKasus_TilbakemeldF, Main.Entity.PASIENT_VIS)
        cmdKasus_TilbakemeldF.HasAccess = True
        PermissionProvider.SetPermission(cmdKasus_TilbakemeldF, Main.Permission.WRITE)

        PermissionProvider.SetEntity(cmdKasus_Tilbakemeld, Main.Entity.PASIENT_VIS)
        cmdKasus_Tilbakemeld.HasAccess = True
        PermissionProvider.SetPermission(cmdKasus_Tilbakemeld, Main.Permission.WRITE)

        PermissionProvider.SetEntity(cmdKasus_Tekster, Main.Entity.PASIENT_VIS)
        cmdKasus_Tekster.HasAccess = True
        PermissionProvider.SetPermission(cmdKasus_Tekster, Main.Permission.WRITE)


        PermissionProvider.SetEntity(cmdOverfor, Main.Entity.PASIENT_VIS)
        cmdOverfor.HasAccess = True
        PermissionProvider.SetPermission(cmdOverfor, Main.Permission.WRITE)

        PermissionProvider.SetEntity(cmdKasus_Standard, Main.Entity.PASIENT_VIS)
        cmdKasus_Standard.HasAccess = True

        PermissionProvider.SetEntity(cmdKasus_Analyse, Main.Entity.PASIENT_VIS)
        cmdKasus_Analyse.HasAccess = True
        PermissionProvider.SetPermission(cmdKasus_Analyse, Main.Permission.WRITE)

        PermissionProvider.SetEntity(cmdKlinisk1_HentTekst, Main.Entity.PASIENT_VIS)
        cmdKlinisk1_HentTekst.HasAccess = True
        PermissionProvider.SetPermission(cmdKlinisk1_HentTekst, Main.Permission.WRITE)

        PermissionProvider.SetEntity(cmdKlinisk_Tekster, Main.Entity.PASIENT_VIS)
        cmdKlinisk_Tekster.HasAccess = True
        PermissionProvider.SetPermission(cmdKlinisk_Tekster, Main.Permission.WRITE)

        PermissionProvider.SetEntity(cmdModell_HentKlinisk, Main.Entity.PASIENT_VIS)
        cmdModell_HentKlinisk.HasAccess = True
        PermissionProvider.SetPermission(cmdModell_HentKlinisk, Main.Permission.WRITE)

        PermissionProvider.SetEntity(cmdModell_Tekster, Main.Entity.PASIENT_VIS)
        cmdModell_Tekster.HasAccess = True
        PermissionProvider.SetPermission(cmdModell_Tekster, Main.Permission.WRITE)

        PermissionProvider.SetEntity(cmdRontgen_Tekster, Main.Entity.PASIENT_VIS)
        cmdRontgen_Tekster.HasAccess = True
        PermissionProvider.SetPermission(cmdRontgen_Tekster, Main.Permission.WRITE)

        PermissionProvider.SetEntity(cmdProfil_Endre, Main.Entity.PASIENT_VIS)
        cmdProfil_Endre.HasAccess = True
        PermissionProvider.SetPermission(cmdProfil_Endre, Main.Permission.WRITE)

        PermissionProvider.SetEntity(cmdProfil_Lagre, Main.Entity.PASIENT_VIS)
        cmdProfil_Lagre.HasAccess = True
        PermissionProvider.SetPermission(cmdProfil_Lagre, Main.Permission.WRITE)

        PermissionProvider.SetEntity(cmdProfil_SettStandard, Main.Entity.PASIENT_VIS)
        cmdProfil_SettStandard.HasAccess = True
        PermissionProvider.SetPermission(cmdProfil_SettStandard, Main.Permission.WRITE)

        PermissionProvider.SetEntity(cmdDFP, Main.Entity.PASIENT_VIS)
        cmdDFP.HasAccess = True
        PermissionProvider.SetPermission(cmdDFP, Main.Permission.WRITE)


        PermissionProvider.SetEntity(cmdProfil_Tekster, Main.Entity.PASIENT_VIS)
        cmdProfil_Tekster.HasAccess = True
        PermissionProvider.SetPermission(cmdProfil_Tekster, Main.Permission.WRITE)

        PermissionProvider.SetEntity(cmdFunk_Tekster, Main.Entity.PASIENT_VIS)
        cmdFunk_Tekster.HasAccess = True
        PermissionProvider.SetPermission(cmdFunk_Tekster, Main.Permission.WRITE)

        PermissionProvider.SetEntity(cmdBeh_Tekster, Main.Entity.PASIENT_VIS)
        cmdBeh_Tekster.HasAccess = True
        PermissionProvider.SetPermission(cmdBeh_Tekster, Main.Permission.WRITE)

        ' Runs once, after every button above has been registered, so it covers all of their
        ' settings together.
        PermissionProvider.ApplyPermissions()
    End Sub

End Class
End Namespace
