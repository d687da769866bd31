' Left out: members moved unchanged out of Journal.19.vb; they wait for 022's eQulan service proxy (OPUS.BusinessLogic.ServiceEQulan, left out of 022: its data contracts are not in the first commit).
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Coordinators
Imports OPUS.BusinessLogic.Controllers
Imports OPUS.BusinessLogic.DA
Imports OPUS.BusinessLogic.Entities
Imports OPUS.BusinessLogic.Enums
Imports OPUS.BusinessLogic.EventArg.OpenView
Imports OPUS.Global
Imports OPUS.UI.General
Imports System.Data.SqlClient
Imports OPUS.Util
Imports System.Windows.Forms
Imports ADODB

Partial Public Class Journal

    Private Function eQulanLogin(ByRef eQulanService As OPUS.BusinessLogic.ServiceEQulan.eQulanOpusPortTypeClient) As String
        Dim username As String = OpusGlobal.Instance.ActiveUser.UserName
        Dim personalIdentityNumber As String = OpusGlobal.Instance.ActiveUser.PersonalIdentityNumber
        ' "0" means no session. The same value comes back when the user has no personal identity
        ' number, so callers need only test for "0".
        Dim sessionId As String = "0"

        If personalIdentityNumber <> "" Then
            sessionId = eQulanService.Login(username, personalIdentityNumber)
            ' The service returns "0" when login fails.
            If sessionId = "0" Then
                ' The message shows both the user name and the identity number that were sent.
                UserMessage.ShowInformation(String.Format(ProjectResources.eQulanErrorLogin, username, personalIdentityNumber))
            End If
        Else
            UserMessage.ShowInformation(ProjectResources.eQulanErrorLogin1)
        End If

        Return sessionId
    End Function

End Class
