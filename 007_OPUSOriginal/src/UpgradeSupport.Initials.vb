' Left out: moved unchanged out of UpgradeSupport.vb; 022's DSControlFiller.GetBusinessInitialsByLicenseID stands nowhere (its cached
' Business list carries no initials and no names to take them from). FinnInitialer builds in UpgradeSupport.FinnInitialer.vb.
Imports OPUS.UI.Main
Imports Application = System.Windows.Forms.Application

Partial Module UpgradeSupport

    Function GetBusinessInitialsByLicenseID(ByVal rid As Integer) As String
        Return OPUS.Global.OpusGlobal.Instance.DSControlFiller.GetBusinessInitialsByLicenseID(rid)
    End Function
End Module
