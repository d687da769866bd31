' UpgradeSupport.FinnInitialer (the SIG and student columns of Journal's grid), moved here unchanged from the left-out
' UpgradeSupport.Initials.vb once 022's DSControlFiller.GetEmployeeInitialsByLicenseID stands.
Imports OPUS.UI.Main
Imports Application = System.Windows.Forms.Application

Partial Module UpgradeSupport
    Public Function FinnInitialer(ByVal bid As Integer) As String
        Return OPUS.Global.OpusGlobal.Instance.DSControlFiller.GetEmployeeInitialsByLicenseID(bid)
    End Function

End Module
