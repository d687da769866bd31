Imports System.Reflection
Imports OPUS.Original
Imports Xunit

' The classic service (Service) as 056 and the other parts create it: it follows the active patient, so its screens open
' for the patient the main window changed to (GLBPID), and a new patient's cached list choices are looked up again.
Public Class ServiceActivePatientTests

    <Fact>
    Public Sub ServiceFollowsTheActivePatient()
        Dim svc As New Service()
        UpgradeSupport.GLBPID = 4711
        MainOpus.JrRegPID = 4711
        MainOpus.JrRegTreatmentListID = 5
        Dim changed = CType(GetType(OPUS.Global.OpusGlobal).GetField("ActiveCustomerChanged", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(OPUS.Global.OpusGlobal.Instance()), [Delegate])
        changed.DynamicInvoke(Nothing, New OPUS.Global.OpusCustomerChangedEventArgs(False, False))
        Assert.Equal(UpgradeSupport.objPas.ActorID, UpgradeSupport.GLBPID)
        Assert.NotEqual(4711, UpgradeSupport.GLBPID)
        Assert.Equal(-1, MainOpus.JrRegTreatmentListID)
    End Sub

End Class
