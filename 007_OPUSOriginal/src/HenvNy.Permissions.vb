' HenvNy's SetPermissions and SetModified: the constructor sets the permissions once; the load and the save call
' SetModified with whether the referral may be saved (a new one, or one made today and not yet signed, "unlocked on
' change"). The save and print buttons take the journal's referral registration and printout rights (022
' Entity.Journal_ReferralRegistration/_ReferralPrintout, Yes rights in 070's permission table), as the load and save
' enable the print button through the PermissionProvider.
Partial Friend Class HenvNy

    Private Sub SetPermissions()
        PermissionProvider.SetEntity(cmdSave, Main.Entity.Journal_ReferralRegistration)
        PermissionProvider.SetPermission(cmdSave, Main.Permission.Yes)
        PermissionProvider.SetState(cmdSave, True)
        PermissionProvider.SetEntity(cmdPrint, Main.Entity.Journal_ReferralPrintout)
        PermissionProvider.SetPermission(cmdPrint, Main.Permission.Yes)
        PermissionProvider.SetState(cmdPrint, True)
        PermissionProvider.ApplyPermissions()
    End Sub

    Private Sub SetModified(ByVal modified As Boolean)
        PermissionProvider.SetState(cmdSave, modified)
        PermissionProvider.ApplyPermissions()
    End Sub
End Class
