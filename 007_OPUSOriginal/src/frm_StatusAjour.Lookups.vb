' frm_StatusAjour: what its grids and print data (SettGrid1, SettGrid2, SettPrintDS, the cell tooltips) call.
' The names come from the tables the form itself fills its combos from
' (WorkerGroup, BehandlingsGruppe); the next booking and recall follow frm_StatusSok's search (the patient's bookings from
' today at the business, his latest NextRecall). PID is the patient's ActorID, KID the clinic's BusinessLicenseID.
Imports System.Data.SqlClient
Imports OPUS.BusinessLogic

Partial Public Class frm_StatusAjour

    ' SettGrid1/SettGrid2 keep the data set they loaded the grid from.
    Private rsMain_StatusAjoron As DataSet
    Private rsMain_StatusAjoron2 As DataSet

    Private Shared Function HentTabell(ByVal sql As String, ByVal ParamArray prms() As SqlParameter) As DataTable
        Return DA.DatabaseFactory.ExecuteDataSet(sql, Nothing, New List(Of SqlParameter)(prms), Nothing, 30, CommandType.Text).Tables(0)
    End Function

    ''' <summary>The worker group's name (WorkerGroup.WkrGroupName), "" when there is none.</summary>
    Private Function FinnBehGruppeNavn(ByVal WGID As Integer) As String
        Dim t As DataTable = HentTabell("SELECT WkrGroupName FROM WorkerGroup WHERE WGID = @WGID", New SqlParameter("@WGID", WGID))
        If t.Rows.Count = 0 Then Return ""
        Return t.Rows(0)("WkrGroupName").ToString()
    End Function

    ''' <summary>The name of a main or sub group (BehandlingsGruppe.BehGrpNavn), "" when there is none.</summary>
    Private Function FinnUHGruppeNavn(ByVal BehGrpID As Integer) As String
        Dim t As DataTable = HentTabell("SELECT BehGrpNavn FROM BehandlingsGruppe WHERE BehGrpID = @BehGrpID", New SqlParameter("@BehGrpID", BehGrpID))
        If t.Rows.Count = 0 Then Return ""
        Return t.Rows(0)("BehGrpNavn").ToString()
    End Function

    ' The patient's bookings from today at the clinic, earliest first, with the responsible employee's number.
    Private Function HentNesteAvtaler(ByVal PID As Integer, ByVal KID As Integer) As DataTable
        Return HentTabell("SELECT b.Start, e.EmployeeNo FROM Booking b INNER JOIN Business k ON b.Business_ID = k.ActorID " &
                          "LEFT JOIN Employee e ON b.RespEmployee_ID = e.ActorID " &
                          "WHERE b.Actor_ID = @PID AND k.BusinessLicenseID = @KID AND b.Start >= @Today ORDER BY b.Start",
                          New SqlParameter("@PID", PID), New SqlParameter("@KID", KID), New SqlParameter("@Today", Date.Today))
    End Function

    ' One booking as frm_StatusSok lists it: the date (yyyy-mm-dd) and the four-digit employee number.
    Private Shared Function AvtaleTekst(ByVal r As DataRow) As String
        Dim s As String = CDate(r("Start")).ToString("yyyy-MM-dd")
        If Not IsDBNull(r("EmployeeNo")) Then s &= " " & Strings.Right("0000" & r("EmployeeNo").ToString(), 4)
        Return s
    End Function

    ''' <summary>The date of the patient's next booking at the clinic, "" when there is none.</summary>
    Private Function FinnNAvtale(ByVal PID As Integer, ByVal KID As Integer) As String
        Dim t As DataTable = HentNesteAvtaler(PID, KID)
        If t.Rows.Count = 0 Then Return ""
        Return CDate(t.Rows(0)("Start")).ToShortDateString()
    End Function

    ''' <summary>The next booking with its responsible employee (IsKI), "" when there is none.</summary>
    Private Function FinnNAvtaleDateAndResponsibleTreater(ByVal PID As Integer, ByVal KID As Integer) As String
        Dim t As DataTable = HentNesteAvtaler(PID, KID)
        If t.Rows.Count = 0 Then Return ""
        Return AvtaleTekst(t.Rows(0))
    End Function

    ''' <summary>Every booking from today, one a line (the IsKI column and its tooltip).</summary>
    Private Function FinnNAvtaleReturnAll(ByVal PID As Integer, ByVal KID As Integer) As String
        Dim l As New List(Of String)
        For Each r As DataRow In HentNesteAvtaler(PID, KID).Rows
            l.Add(AvtaleTekst(r))
        Next
        Return String.Join(vbLf, l)
    End Function

    ''' <summary>The patient's latest recall date at the clinic, Nothing when there is none.</summary>
    Private Function FinnNRecall(ByVal PID As Integer, ByVal KID As Integer) As Object
        Dim t As DataTable = HentTabell("SELECT TOP 1 r.NextRecall FROM Recall r INNER JOIN Business k ON r.Business_ID = k.ActorID " &
                                        "WHERE r.Patient_ID = @PID AND k.BusinessLicenseID = @KID ORDER BY r.NextRecall DESC",
                                        New SqlParameter("@PID", PID), New SqlParameter("@KID", KID))
        If t.Rows.Count = 0 OrElse IsDBNull(t.Rows(0)("NextRecall")) Then Return Nothing
        Return t.Rows(0)("NextRecall")
    End Function

End Class
