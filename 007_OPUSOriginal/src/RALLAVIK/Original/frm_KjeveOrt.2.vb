Imports OPUS.Original
Imports OPUS.BusinessLogic.Helpers


Namespace Global.OPUS.Original
Partial Class frm_KjeveOrt
    Inherits OPUS.UI.General.frmBase


    ''' <summary>
    ''' Checks Contains first, so calling this again for a page already removed does nothing.
    ''' </summary>
    Private Sub HideTabPage(ByVal tp As TabPage)
        If ssTab.TabPages.Contains(tp) Then ssTab.TabPages.Remove(tp)
    End Sub



    ''' <summary>
    ''' Most buttons are tied to the PASIENT_VIS entity at WRITE level. Nothing takes effect until
    ''' ApplyPermissions runs at the end, so any new button must be registered above that call.
    ''' </summary>
    Private Sub SetPermission()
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

        PermissionProvider.ApplyPermissions()
    End Sub

End Class
End Namespace
