' Left out (frm* and the *.Waiting.vb pattern): members moved unchanged out of frmDigitalNorrador.2.2.vb. SetPermission (the newer copy): Entity.Kassakompis and Permission.KassakompisSettings stand nowhere (no entity row in 070's seeds; Permission has no free bit); the older copy (Clinic, Write) builds in frmDigitalNorrador.vb.
Option Strict Off
Option Explicit On

Imports OPUS.Kassa
Imports OPUS.UI.General
Imports IvNumber
Imports OPUS.Global
Imports OPUS.Main

Partial Friend Class frmDigitalNorrador
    ''' <summary>
    ''' Both copy buttons follow the KassakompisSettings permission on the Kassakompis entity.
    ''' </summary>
    Private Sub SetPermission()
        'kassakompis
        PermissionProvider.SetState(cmdCopyFrom, True)
        PermissionProvider.SetEntity(cmdCopyFrom, OPUS.Main.Entity.Kassakompis)
        PermissionProvider.SetPermission(cmdCopyFrom, OPUS.Main.Permission.KassakompisSettings)

        PermissionProvider.SetState(cmdCopyTo, True)
        PermissionProvider.SetEntity(cmdCopyTo, OPUS.Main.Entity.Kassakompis)
        PermissionProvider.SetPermission(cmdCopyTo, OPUS.Main.Permission.KassakompisSettings)

    End Sub
End Class
