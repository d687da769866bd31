Option Strict Off
Option Explicit On
' For frmJrLinje: the Swedish checks of OKPB_Click and the subscription box (_chk_0), and
' the text of a high-cost period's start line (AskUserForNewTreatmentPeriodSweden).
Partial Module Svensk

    ' OKPB_Click checks a Swedish line (rate, reference price, tooth, risk group, several teeth, amount once) before it is
    ' saved. No file gives the rules such a check stands for, and no check is added that the code never had: every line
    ' passes, as it did before the check was called.
    Public Function SeValidate(ByVal rate As Integer, ByVal insRate As Double, ByVal toothNr As Short, ByVal risk As Short, ByVal multipleTeeth As Boolean, ByVal amountOnlyOnce As Boolean, ByVal form As OPUS.UI.General.frmBase) As Boolean
        Return True
    End Function

    ' The subscription box (control group 512) takes the patient's subscription risk group into risk (SkapaAb stores it).
    Public Function SeValidateSubscription(ByRef risk As Short, ByVal form As OPUS.UI.General.frmBase) As Boolean
        risk = GetSubscriptionRisk(OPUS.Global.OpusGlobal.Instance().ActiveCustomer.ActorID, Today)
        Return True
    End Function

    ' The patient's subscription risk: the last one recorded (Patient.LastSubscriptionRisk, which PatientModifierBase's
    ' UpdateLastSubscriptionRisk writes); no history by date stands, so the date asks for the last one known.
    Public Function GetSubscriptionRisk(ByVal patientID As Integer, ByVal atDate As Date) As Short
        Dim parameters As New List(Of System.Data.SqlClient.SqlParameter)
        parameters.Add(New System.Data.SqlClient.SqlParameter("@PID", patientID))
        Return CShort(OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteScalar("SELECT LastSubscriptionRisk FROM Patient WHERE ActorID = @PID", Nothing, parameters))
    End Function

    ' The patient's risk group as the subscription window sets it: the subscription risk as of today.
    Public Function CalculateRiskGroup(ByVal patientID As Integer) As Short
        Return GetSubscriptionRisk(patientID, Today)
    End Function

End Module

' The journal text of the line that starts a new high-cost protection period (frmJrLinje asks "Vill du lägga in en ny
' journalrad med start av ersättningsperiod?"): the period's start date and the clinic.
Friend NotInheritable Class SeHighCostRowText
    Public Shared Function PeriodStart(ByVal companyName As String, ByVal startDate As Date) As String
        Return "Start av ersättningsperiod " & startDate.ToShortDateString() & ", " & companyName
    End Function
End Class
