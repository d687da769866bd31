' Left out: moved unchanged out of UpgradeSupport.vb; 022's DSControlFiller.GetBusinessInitialsByLicenseID/GetEmployeeInitialsByLicenseID stand nowhere (its cached Business/Employee lists carry no initials).
Imports OPUS.UI.Main
Imports Application = System.Windows.Forms.Application

Partial Module UpgradeSupport
    Public Function FinnInitialer(ByVal bid As Integer) As String
        Return OPUS.Global.OpusGlobal.Instance.DSControlFiller.GetEmployeeInitialsByLicenseID(bid)
    End Function

    Function GetBusinessInitialsByLicenseID(ByVal rid As Integer) As String
        Return OPUS.Global.OpusGlobal.Instance.DSControlFiller.GetBusinessInitialsByLicenseID(rid)
    End Function
End Module
